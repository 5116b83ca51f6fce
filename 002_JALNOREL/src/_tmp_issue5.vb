' TEMPORARY placeholders (issue 5); delete each as its real code is written.
Public Class clsChrManagement
    Public Shared Function decisionChar(ByVal text As String) As Integer()
        Return New Integer() {}
    End Function
End Class
Public Module TmpMeasure
    Public Function MeasureCharacterRangesRegions(ByVal g As Graphics, ByVal text As String, ByVal font As Font) As RectangleF
        Return RectangleF.Empty
    End Function
End Module
Namespace Word
    Public Class SpellCheck
        Public Function CheckSpelling(ByVal word As String) As Boolean
            Return True
        End Function
        Public Function GetSpellingSuggestions(ByVal word As String) As System.Collections.Specialized.StringCollection
            Return New System.Collections.Specialized.StringCollection
        End Function
    End Class
End Namespace
