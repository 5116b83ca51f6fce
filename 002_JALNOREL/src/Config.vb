''' <summary>
''' Keeps string settings as key=value lines in app.config, in the folder given by
''' frmMain.K_ROOT_STORE_PATH, and caches them in a Hashtable. Every read reloads the whole file
''' first. Every write saves the full table and then reloads it, so the file on disk stays the
''' source of truth.
''' </summary>
Public Class Config
	Dim hashValues As Hashtable
	Dim strPath As String
	Public Sub New()
		strPath = frmMain.K_ROOT_STORE_PATH & "app.config"
		hashValues = New Hashtable
		loadConfigs()
	End Sub
	Private Sub loadConfigs()
		hashValues = New Hashtable
		If Not System.IO.File.Exists(strPath) Then Return
		Dim objStreamReader As New IO.StreamReader(strPath)
		Dim strContent As String
		strContent = objStreamReader.ReadToEnd
		objStreamReader.Close()
		For Each strLine As String In strContent.Split(vbCrLf)
			Dim strKeyValue As String = strLine.Replace(vbCr, "").Replace(vbLf, "").Replace(vbCrLf, "")

			' Only the text up to the second '=' is kept, so 'a=b=c' gives key 'a' and value 'b';
			' a line with no '=' is skipped, and a key repeated in the file makes Add throw.
			Dim arr As String() = strKeyValue.Split("=")
			If arr.Length > 1 Then
				hashValues.Add(arr(0), arr(1))
			End If
		Next
	End Sub
	Public Function getValue(ByVal key As String) As String
		loadConfigs()
		If hashValues.Contains(key) Then
			Return hashValues(key)
		Else
			Return ""
		End If
	End Function
	Public Sub setValue(ByVal key As String, ByVal value As String)
		If hashValues.Contains(key) Then
			hashValues(key) = value
		Else
			hashValues.Add(key, value)
		End If
		save()
		loadConfigs()
	End Sub
	Public Sub save()
		Dim de As IDictionaryEnumerator
		Dim strKeys As String = ""
		de = hashValues.GetEnumerator
		While de.MoveNext
			Dim k As String = de.Key
			Dim v As String = de.Value
			strKeys &= k & "=" & v & vbCrLf
		End While
		Dim objStreamWriter As New IO.StreamWriter(strPath)
		objStreamWriter.Write(strKeys)
		objStreamWriter.Flush()
		objStreamWriter.Close()
	End Sub

End Class
