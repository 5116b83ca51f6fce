' TEMPORARY placeholder (issue 3); delete when frmMain's InitializeComponent exists.
Partial Public Class frmMain
    Private Sub InitializeComponent()
    End Sub
End Class
