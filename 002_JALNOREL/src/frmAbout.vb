' When the about form loads, it asks the shell to open the home page address in the default
' browser.
Imports Microsoft.VisualBasic
Imports System
Imports System.Windows.Forms
Partial Public Class frmAbout

    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Visit Our Home Page
        Dim visitHomePage As System.Diagnostics.ProcessStartInfo = New System.Diagnostics.ProcessStartInfo
        ' Shell execution lets Process.Start open a web address instead of expecting an executable
        ' file.
        visitHomePage.UseShellExecute = True
        visitHomePage.FileName = "http://www.homepage.example"
        System.Diagnostics.Process.Start(visitHomePage)
    End Sub
End Class
