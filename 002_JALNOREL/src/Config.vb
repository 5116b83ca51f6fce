''' <summary>
''' Holds key=value settings from app.config under the root store path; every read reloads the file.
''' </summary>
Public Class Config
	Dim vec As Hashtable
	Dim K_Path As String
	Public Sub New()
		K_Path = frmMain.K_ROOT_STORE_PATH & "app.config"
		vec = New Hashtable
		loadConfigs()
	End Sub
	Private Sub loadConfigs()
		vec = New Hashtable
		If Not System.IO.File.Exists(K_Path) Then Return
		Dim fflstrem As New IO.StreamReader(K_Path)
		Dim strm As String
		strm = fflstrem.ReadToEnd
		fflstrem.Close()
		' The string separator converts to its first character, CR, so each later line keeps a
		' leading LF that the next step strips.
		For Each tmp As String In strm.Split(vbCrLf)
			Dim tmp2 As String
			tmp2 = tmp
			tmp2 = tmp2.Replace(vbCr, "").Replace(vbLf, "").Replace(vbCrLf, "")

			' Lines without '=' are skipped; for "a=b=c" the value stored is "b". A key repeated
			' in the file makes Add throw.
			Dim arr As String() = tmp2.Split("=")
			If arr.Length > 1 Then
				vec.Add(arr(0), arr(1))
			End If
		Next
	End Sub
	Public Function getValue(ByVal key As String) As String
		' Reloads on every call, so the file on disk decides the value.
		loadConfigs()
		If vec.Contains(key) Then
			Return vec(key)
		Else
			Return ""
		End If
	End Function
	Public Sub setValue(ByVal key As String, ByVal value As String)
		If vec.Contains(key) Then
			vec(key) = value
		Else
			vec.Add(key, value)
		End If
		' Writes the whole table back, then rereads it from the file.
		save()
		loadConfigs()
	End Sub
	Public Sub save()
		Dim de As IDictionaryEnumerator
		Dim KEYS As String = ""
		de = vec.GetEnumerator
		While de.MoveNext
			Dim k As String = de.Key
			Dim v As String = de.Value
			KEYS &= k & "=" & v & vbCrLf
		End While
		Dim hj As New IO.StreamWriter(K_Path)
		hj.Write(KEYS)
		hj.Flush()
		hj.Close()
	End Sub

End Class
