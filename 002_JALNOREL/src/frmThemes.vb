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
        ' Under Mono a visible Form joins Application.OpenForms before it has a window. Without one
        ' (Theme tab never opened) the application model waits on it once frmMain closes, and the
        ' program never ends; with its window made now, it closes along with frmMain.
        Me.CreateHandle()
    End Sub
End Class
