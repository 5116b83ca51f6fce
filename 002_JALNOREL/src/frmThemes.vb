''' <summary>
''' The Theme tab's icon editor: frmIcon made to sit inside a tab page.
''' </summary>
Public Class frmThemes
    Inherits frmIcon

    Public Sub New()
        MyBase.New()
        Me.TopLevel = False
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Visible = True
        Me.CreateHandle()
    End Sub
End Class
