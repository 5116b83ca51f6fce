''' <summary>
''' Lists the languages of Resources/Languages/Languages.xml; clicking one makes it the session
''' language and closes the dialog with OK.
''' </summary>
Partial Public Class mnuLanguages

    Private Sub mnuLanguages_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim objLang As New JALNOREL.Languages.clsLanguages
        For Each row As DataRow In objLang.GetDataSetLanguage().Tables(0).Rows
            lstLanguages.Items.Add(row("name"))
        Next
    End Sub

    Private Sub lstLanguages_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstLanguages.Click
        If lstLanguages.SelectedItem Is Nothing Then Return
        Sessions.Sessions.Language = lstLanguages.SelectedItem
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub
End Class
