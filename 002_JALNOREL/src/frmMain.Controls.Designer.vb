Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents picCloseNode As System.Windows.Forms.PictureBox
    Friend WithEvents picOpenNode As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents txtSideMargin As System.Windows.Forms.TextBox
    Friend WithEvents picExport As System.Windows.Forms.PictureBox
    Friend WithEvents mnuExport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelpCHM As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuLang As System.Windows.Forms.ToolStripMenuItem
End Class
