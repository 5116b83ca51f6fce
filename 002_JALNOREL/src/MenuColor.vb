''' <summary>
''' Opened only by frmMain.picMenuColor_Click, which no control raises.
''' </summary>
Public Class MenuColor
    Inherits System.Windows.Forms.Form
End Class
