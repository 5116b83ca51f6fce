' Shows the icon stored under frmMain.K_ROOT_STORE_PATH and lets the user replace it. Clicking the
' edit picture opens a file dialog and hands the chosen path and the icon path to
' ImageAPI.saveFile. Any failure is shown in a message box, and the picture is then reloaded.
Partial Public Class frmIcon

    Private Sub frmIcon_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        showForm()
    End Sub
    Private Sub showForm()
        picTheme1.ImageLocation = frmMain.K_ROOT_STORE_PATH & "JALNOREL_icon.png"
    End Sub
    Private Sub saveTheme(ByVal themeNo As Integer)
        If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then Return
        Dim path As String = OpenFileDialog1.FileName
        If path = "" Then
            Return
        End If
        Try
            Call ImageAPI.saveFile(path, frmMain.K_ROOT_STORE_PATH & "JALNOREL_icon.png")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        ' The picture reloads even after a failed save, so it shows whatever file is now at the
        ' icon path.
        showForm()

    End Sub
    Private Sub picThemeEdit1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picThemeEdit1.Click
        saveTheme(1)
    End Sub
End Class
