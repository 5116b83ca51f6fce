' Copies an image file to a new path and converts its format when the destination's three-letter
' extension differs from the source's.
Imports System.Drawing.Imaging
Imports System.IO
Public Class ImageAPI

	Public Shared Sub saveFile(ByVal source As String, ByVal dest As String)
		' Matching extensions skip decoding and copy the file as is, e.g. 'a.JPG' to 'b.jpg';
		' 'x.jpeg' ends in 'peg' and so goes to the default case.
		If source.Substring(source.Length - 3).ToLower = dest.Substring(dest.Length - 3).ToLower Then
			File.Copy(source, dest, True)
			Exit Sub
		End If
		Dim type As String = dest.Substring(dest.Length - 3).ToLower
		Using img As Drawing.Image = Drawing.Image.FromFile(source)
			If File.Exists(dest) Then
				File.Delete(dest)
			End If
			' Any other extension keeps the source's own image format.
			Select Case type
				Case "gif"
					img.Save(dest, ImageFormat.Gif)
				Case "png"
					img.Save(dest, ImageFormat.Png)
				Case "jpg"
					img.Save(dest, ImageFormat.Jpeg)
				Case "bmp"
					img.Save(dest, ImageFormat.Bmp)
				Case Else
					img.Save(dest)
			End Select
		End Using
	End Sub
End Class
