' Holds the current language name in one shared field for the whole process; it stays empty until
' something sets it.
Namespace Sessions
Public Class Sessions
	Private Shared strLanguage As String = ""
	Public Shared Property Language() As Object
		Get
            Return strLanguage
		End Get
		Set(ByVal Value As Object)
            strLanguage = Value
		End Set
	End Property
	

End Class
End Namespace
