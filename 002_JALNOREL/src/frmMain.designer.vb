Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents grpResult As System.Windows.Forms.GroupBox
    Friend WithEvents lstResult As System.Windows.Forms.ListBox
    Friend WithEvents btnBuild As System.Windows.Forms.Button
    Friend WithEvents picBackground As System.Windows.Forms.PictureBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lblPreview As System.Windows.Forms.Label
    Friend WithEvents OpenFileDialog_Gallery As System.Windows.Forms.OpenFileDialog
    Friend WithEvents lstGallery As System.Windows.Forms.ListBox
    Friend WithEvents picItemAdd2 As System.Windows.Forms.PictureBox
    Friend WithEvents picItemDelete2 As System.Windows.Forms.PictureBox
    Friend WithEvents lblIndex As System.Windows.Forms.Label
    Friend WithEvents picGalleryPreview As System.Windows.Forms.PictureBox
    Friend WithEvents grpGalleryPreview As System.Windows.Forms.GroupBox
    Friend WithEvents picClose As System.Windows.Forms.PictureBox
    Friend WithEvents picMoveDownMenu As System.Windows.Forms.PictureBox
    Friend WithEvents picMoveUpMenu As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtGallery_Interval As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents btnBackColor As System.Windows.Forms.Button
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents picIconEdit As System.Windows.Forms.PictureBox
    Friend WithEvents picIconPreview As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents picBackgroundEdit As System.Windows.Forms.PictureBox
    Friend WithEvents picBackgroundPreview As System.Windows.Forms.PictureBox
    Friend WithEvents tabTheme As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents btnForeColor As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lstFontSize As System.Windows.Forms.ComboBox
    Friend WithEvents btnMenuFontColor As System.Windows.Forms.Button
    Friend WithEvents mnuParentBuild As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBuild As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents prgBarBuild As System.Windows.Forms.ProgressBar
    Friend WithEvents lblBuildResult As System.Windows.Forms.Label
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents ddlPageType As System.Windows.Forms.ComboBox
    Friend WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents rmnuTree As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents rmnuMoveUp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents rmnuMoveDown As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents change_icons As System.Windows.Forms.GroupBox

    Friend WithEvents picBackButton As System.Windows.Forms.PictureBox
    Friend WithEvents picNextPage As System.Windows.Forms.PictureBox
    Friend WithEvents picNextPicture As System.Windows.Forms.PictureBox
    Friend WithEvents picPausePicture As System.Windows.Forms.PictureBox
    Friend WithEvents picCancelFind As System.Windows.Forms.PictureBox
    Friend WithEvents picPlayPicture As System.Windows.Forms.PictureBox
    Friend WithEvents picPrevPicture As System.Windows.Forms.PictureBox
    Friend WithEvents picClosePicture As System.Windows.Forms.PictureBox
    Friend WithEvents picFind As System.Windows.Forms.PictureBox
    Friend WithEvents picHelp As System.Windows.Forms.PictureBox
    Friend WithEvents picPrevPage As System.Windows.Forms.PictureBox
    Friend WithEvents picEmptyNode As System.Windows.Forms.PictureBox

End Class
