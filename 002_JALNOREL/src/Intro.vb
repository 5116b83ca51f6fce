''' <summary>
''' The splash window. In about mode a click closes it; in closing mode it closes itself after
''' about three seconds or on a click.
''' </summary>
Partial Public Class Intro

    Public Sub IsAboutMode()
        Timer1.Enabled = False
    End Sub

    Public Sub IsClosingMode()
        Timer1.Enabled = True
    End Sub

    Private Sub Intro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Click
        Me.Close()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Timer1.Enabled = False
        Me.Close()
    End Sub
End Class
