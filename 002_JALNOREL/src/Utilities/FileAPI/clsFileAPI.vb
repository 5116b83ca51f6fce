' Reads and writes whole text files. Encoding is UTF-8 by default, or the stream default when utf8
' is False.
Imports System.IO

Namespace Utilities.FileAPI
	Public Class clsFileAPI
		Public Function GetFileContent(ByVal path As String, Optional ByVal defText As String = "", Optional ByVal utf8 As Boolean = True) As Text.StringBuilder
			Dim strContent As New Text.StringBuilder
			' A missing file is not an error; the default text comes back instead.
			If Not File.Exists(path) Then Return New Text.StringBuilder(defText)
			Dim strm As StreamReader
			If utf8 Then
				strm = New StreamReader(path, Text.Encoding.UTF8)
			Else
				strm = New StreamReader(path)
			End If
			strContent.Append(strm.ReadToEnd)
			strm.Close()
			Return strContent
		End Function
		''' <summary>
		''' bolAppend adds to the end of an existing file instead of overwriting it.
		''' </summary>
		Public Sub SaveFileContent(ByVal path As String, ByVal strFileContent As String, Optional ByVal bolAppend As Boolean = False, Optional ByVal utf8 As Boolean = True)
			Try
				Dim objStreamWriter As StreamWriter
				If utf8 Then
					objStreamWriter = New StreamWriter(path, bolAppend, Text.Encoding.UTF8)

				Else
					objStreamWriter = New StreamWriter(path, bolAppend)
				End If
				objStreamWriter.Write(strFileContent)
				objStreamWriter.Flush()
				objStreamWriter.Close()
			Catch ex As Exception
				' Every write failure is replaced by a generic exception naming the path, and the
				' original exception is not attached.
				Throw New Exception("Cannot write to path '" & path & "'" & vbCrLf & "Please set the write permission for network service user")
			End Try
		End Sub
	End Class
End Namespace
