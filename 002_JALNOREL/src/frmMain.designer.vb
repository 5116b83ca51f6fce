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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ImageList1 = New ImageList(Me.components)
        Me.ToolTip1 = New ToolTip(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.rmnuTree = New ContextMenuStrip(Me.components)
        Me.FolderBrowserDialog1 = New FolderBrowserDialog
        Me.folderSaver = New FolderBrowserDialog
        Me.ColorDialog1 = New ColorDialog
        Me.PrintDialog1 = New PrintDialog
        Me.OpenFileDialog1 = New OpenFileDialog
        Me.OpenFileDialog_Gallery = New OpenFileDialog
        Me.FileToolStripMenuItem = New ToolStripMenuItem
        Me.mnuNew = New ToolStripMenuItem
        Me.mnuOpenProject = New ToolStripMenuItem
        Me.mnuSaveProject = New ToolStripMenuItem
        Me.mnuSaveAsProject = New ToolStripMenuItem
        Me.ToolStripSeparator1 = New ToolStripSeparator
        Me.mnuExport = New ToolStripMenuItem
        Me.ToolStripSeparator2 = New ToolStripSeparator
        Me.mnuExit = New ToolStripMenuItem
        Me.mnuLanguage = New ToolStripMenuItem
        Me.mnuLang = New ToolStripMenuItem
        Me.mnuParentBuild = New ToolStripMenuItem
        Me.mnuBuild = New ToolStripMenuItem
        Me.mnuHelp = New ToolStripMenuItem
        Me.mnuHelpCHM = New ToolStripMenuItem
        Me.ToolStripSeparator3 = New ToolStripSeparator
        Me.mnuAbout = New ToolStripMenuItem
        Me.rmnuMoveUp = New ToolStripMenuItem
        Me.rmnuMoveDown = New ToolStripMenuItem
        Me.MenuStrip1 = New MenuStrip
        Me.picBackground = New PictureBox
        Me.picExport = New PictureBox
        Me.tabMain = New TabControl
        Me.tabPreview = New TabPage
        Me.tabLogos = New TabPage
        Me.tabTheme = New TabPage
        Me.tabSetting = New TabPage
        Me.tabBuild = New TabPage
        Me.tabNotepad = New TabPage
        Me.SplitContainer1 = New SplitContainer
        Me.GroupBox2 = New GroupBox
        Me.lblIndex = New Label
        Me.txtItem = New TextBox
        Me.ddlPageType = New ComboBox
        Me.picItemAdd = New PictureBox
        Me.btnAddTreeItem = New Button
        Me.picItemDelete = New PictureBox
        Me.picMoveUpMenu = New PictureBox
        Me.picMoveDownMenu = New PictureBox
        Me.TreeView1 = New DragDropPersistingTreeView
        Me.GroupBox1 = New GroupBox
        Me.picCut = New PictureBox
        Me.picCopy = New PictureBox
        Me.picPaste = New PictureBox
        Me.picInsertDate = New PictureBox
        Me.picInsertTime = New PictureBox
        Me.picRtl = New PictureBox
        Me.picLtr = New PictureBox
        Me.picAddPic = New PictureBox
        Me.picAddHtml = New PictureBox
        Me.picAddWord = New PictureBox
        Me.picAddPowerpoint = New PictureBox
        Me.picAddExcel = New PictureBox
        Me.picAddPDF = New PictureBox
        Me.picPrint = New PictureBox
        Me.picSpellChecker = New PictureBox
        Me.picEdit = New PictureBox
        Me.picPreview = New PictureBox
        Me.PictureBox1 = New PictureBox
        Me.PictureBox4 = New PictureBox
        Me.PictureBox11 = New PictureBox
        Me.PictureBox16 = New PictureBox
        Me.picWaiting = New PictureBox
        Me.picSuggestionDone = New PictureBox
        Me.txtPreview = New TextBox
        Me.browser1 = New WebBrowser
        Me.lstGallery = New ListBox
        Me.picItemAdd2 = New PictureBox
        Me.picItemDelete2 = New PictureBox
        Me.grpGalleryPreview = New GroupBox
        Me.picClose = New PictureBox
        Me.picGalleryPreview = New PictureBox
        Me.panelSuggestion = New Panel
        Me.picConfirmSuggestion = New PictureBox
        Me.picIgnoreSuggestion = New PictureBox
        Me.picCancelSuggestion = New PictureBox
        Me.lstSuggestion = New ListBox
        Me.GroupBox9 = New GroupBox
        Me.Label6 = New Label
        Me.btnMenuFontColor = New Button
        Me.Label7 = New Label
        Me.btnForeColor = New Button
        Me.lstFontSize = New ComboBox
        Me.GroupBox6 = New GroupBox
        Me.btnBackColor = New Button
        Me.change_icons = New GroupBox
        Me.picBackButton = New PictureBox
        Me.picNextPage = New PictureBox
        Me.picPrevPage = New PictureBox
        Me.picHelp = New PictureBox
        Me.picFind = New PictureBox
        Me.picCancelFind = New PictureBox
        Me.picOpenNode = New PictureBox
        Me.picCloseNode = New PictureBox
        Me.picEmptyNode = New PictureBox
        Me.picNextPicture = New PictureBox
        Me.picPrevPicture = New PictureBox
        Me.picPlayPicture = New PictureBox
        Me.picPausePicture = New PictureBox
        Me.picClosePicture = New PictureBox
        Me.GroupBox3 = New GroupBox
        Me.Label4 = New Label
        Me.lstAllFonts = New ListBox
        Me.Label1 = New Label
        Me.lstSelectedFonts = New ListBox
        Me.picAddFont = New PictureBox
        Me.picRemoveFont = New PictureBox
        Me.lblPreview = New Label
        Me.GroupBox7 = New GroupBox
        Me.picIconPreview = New PictureBox
        Me.picIconEdit = New PictureBox
        Me.GroupBox8 = New GroupBox
        Me.picBackgroundPreview = New PictureBox
        Me.picBackgroundEdit = New PictureBox
        Me.GroupBox5 = New GroupBox
        Me.Label5 = New Label
        Me.txtGallery_Interval = New TextBox
        Me.GroupBox10 = New GroupBox
        Me.txtSideMargin = New TextBox
        Me.GroupBox4 = New GroupBox
        Me.Label3 = New Label
        Me.txtApplicationName = New TextBox
        Me.Label2 = New Label
        Me.txtJarFolder = New TextBox
        Me.picBrowse = New PictureBox
        Me.btnBuild = New Button
        Me.prgBarBuild = New ProgressBar
        Me.lblBuildResult = New Label
        Me.grpResult = New GroupBox
        Me.lstResult = New ListBox
        Me.MenuStrip1.SuspendLayout()
        Me.tabMain.SuspendLayout()
        Me.tabPreview.SuspendLayout()
        Me.tabLogos.SuspendLayout()
        Me.tabTheme.SuspendLayout()
        Me.tabSetting.SuspendLayout()
        Me.tabBuild.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.grpGalleryPreview.SuspendLayout()
        Me.panelSuggestion.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.change_icons.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.grpResult.SuspendLayout()
        Me.rmnuTree.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 300
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Text = "File"
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New ToolStripItem() {Me.mnuNew, Me.mnuOpenProject, Me.mnuSaveProject, Me.mnuSaveAsProject, Me.ToolStripSeparator1, Me.mnuExport, Me.ToolStripSeparator2, Me.mnuExit})
        Me.mnuNew.Name = "mnuNew"
        Me.mnuNew.Text = "New"
        Me.mnuOpenProject.Name = "mnuOpenProject"
        Me.mnuOpenProject.Text = "Open"
        Me.mnuSaveProject.Name = "mnuSaveProject"
        Me.mnuSaveProject.Text = "Save"
        Me.mnuSaveAsProject.Name = "mnuSaveAsProject"
        Me.mnuSaveAsProject.Text = "Save As"
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.mnuExport.Name = "mnuExport"
        Me.mnuExport.Text = "Export"
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.mnuExit.Name = "mnuExit"
        Me.mnuExit.Text = "Exit"
        Me.mnuLanguage.Name = "mnuLanguage"
        Me.mnuLanguage.Text = "Language"
        Me.mnuLanguage.DropDownItems.AddRange(New ToolStripItem() {Me.mnuLang})
        Me.mnuLang.Name = "mnuLang"
        Me.mnuLang.Text = "Change language"
        Me.mnuParentBuild.Name = "mnuParentBuild"
        Me.mnuParentBuild.Text = "Build"
        Me.mnuParentBuild.DropDownItems.AddRange(New ToolStripItem() {Me.mnuBuild})
        Me.mnuBuild.Name = "mnuBuild"
        Me.mnuBuild.Text = "Build"
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Text = "Help"
        Me.mnuHelp.DropDownItems.AddRange(New ToolStripItem() {Me.mnuHelpCHM, Me.ToolStripSeparator3, Me.mnuAbout})
        Me.mnuHelpCHM.Name = "mnuHelpCHM"
        Me.mnuHelpCHM.Text = "Help"
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.mnuAbout.Name = "mnuAbout"
        Me.mnuAbout.Text = "About"
        Me.rmnuTree.Items.AddRange(New ToolStripItem() {Me.rmnuMoveUp, Me.rmnuMoveDown})
        Me.rmnuTree.Name = "rmnuTree"
        Me.rmnuTree.Size = New Size(130, 48)
        Me.rmnuMoveUp.Name = "rmnuMoveUp"
        Me.rmnuMoveUp.Text = "Move up"
        Me.rmnuMoveDown.Name = "rmnuMoveDown"
        Me.rmnuMoveDown.Text = "Move down"
        Me.OpenFileDialog_Gallery.Filter = "Images|*.jpg;*.jpeg;*.png;*.gif;*.bmp"
        Me.OpenFileDialog_Gallery.Multiselect = True
        Me.MenuStrip1.Items.AddRange(New ToolStripItem() {Me.FileToolStripMenuItem, Me.mnuLanguage, Me.mnuParentBuild, Me.mnuHelp})
        Me.MenuStrip1.Location = New Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New Size(992, 24)
        Me.picBackground.BorderStyle = BorderStyle.FixedSingle
        Me.picBackground.Location = New Point(6, 28)
        Me.picBackground.Name = "picBackground"
        Me.picBackground.Size = New Size(20, 20)
        Me.picExport.BorderStyle = BorderStyle.FixedSingle
        Me.picExport.Location = New Point(30, 28)
        Me.picExport.Name = "picExport"
        Me.picExport.Size = New Size(20, 20)
        Me.tabMain.Location = New Point(0, 52)
        Me.tabMain.Name = "tabMain"
        Me.tabMain.Size = New Size(992, 614)
        Me.tabMain.Anchor = CType(AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right, AnchorStyles)
        Me.tabMain.Controls.Add(Me.tabPreview)
        Me.tabMain.Controls.Add(Me.tabLogos)
        Me.tabMain.Controls.Add(Me.tabTheme)
        Me.tabMain.Controls.Add(Me.tabSetting)
        Me.tabMain.Controls.Add(Me.tabBuild)
        Me.tabMain.SelectedIndex = 0
        Me.tabPreview.Controls.Add(Me.SplitContainer1)
        Me.tabPreview.Name = "tabPreview"
        Me.tabPreview.Size = New Size(984, 588)
        Me.tabPreview.Text = "Content"
        Me.tabLogos.AutoScroll = True
        Me.tabLogos.Name = "tabLogos"
        Me.tabLogos.Text = "Logos"
        Me.tabTheme.Name = "tabTheme"
        Me.tabTheme.Text = "Theme"
        Me.tabSetting.Controls.Add(Me.GroupBox3)
        Me.tabSetting.Controls.Add(Me.GroupBox7)
        Me.tabSetting.Controls.Add(Me.GroupBox8)
        Me.tabSetting.Controls.Add(Me.GroupBox5)
        Me.tabSetting.Controls.Add(Me.GroupBox10)
        Me.tabSetting.Controls.Add(Me.GroupBox9)
        Me.tabSetting.Controls.Add(Me.GroupBox6)
        Me.tabSetting.Controls.Add(Me.change_icons)
        Me.tabSetting.Name = "tabSetting"
        Me.tabSetting.Text = "Settings"
        Me.tabBuild.Controls.Add(Me.GroupBox4)
        Me.tabBuild.Controls.Add(Me.btnBuild)
        Me.tabBuild.Controls.Add(Me.prgBarBuild)
        Me.tabBuild.Controls.Add(Me.lblBuildResult)
        Me.tabBuild.Controls.Add(Me.grpResult)
        Me.tabBuild.Name = "tabBuild"
        Me.tabBuild.Text = "Build"
        Me.tabNotepad.Name = "tabNotepad"
        Me.tabNotepad.Text = "Notepad"
        Me.SplitContainer1.Dock = DockStyle.Fill
        Me.SplitContainer1.FixedPanel = FixedPanel.Panel1
        Me.SplitContainer1.Location = New Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Panel1.Controls.Add(Me.GroupBox2)
        Me.SplitContainer1.Panel1.Name = "Panel1"
        Me.SplitContainer1.Panel2.Controls.Add(Me.GroupBox1)
        Me.SplitContainer1.Panel2.Name = "Panel2"
        Me.SplitContainer1.Size = New Size(984, 588)
        Me.SplitContainer1.SplitterDistance = 250
        Me.GroupBox2.Controls.Add(Me.lblIndex)
        Me.GroupBox2.Controls.Add(Me.txtItem)
        Me.GroupBox2.Controls.Add(Me.ddlPageType)
        Me.GroupBox2.Controls.Add(Me.picItemAdd)
        Me.GroupBox2.Controls.Add(Me.btnAddTreeItem)
        Me.GroupBox2.Controls.Add(Me.picItemDelete)
        Me.GroupBox2.Controls.Add(Me.picMoveUpMenu)
        Me.GroupBox2.Controls.Add(Me.picMoveDownMenu)
        Me.GroupBox2.Controls.Add(Me.TreeView1)
        Me.GroupBox2.Dock = DockStyle.Fill
        Me.GroupBox2.Size = New Size(250, 588)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Text = "Pages"
        Me.lblIndex.AutoSize = True
        Me.lblIndex.Location = New Point(6, 20)
        Me.lblIndex.Name = "lblIndex"
        Me.lblIndex.Text = "Index"
        Me.lblIndex.Visible = False
        Me.txtItem.Location = New Point(6, 20)
        Me.txtItem.Name = "txtItem"
        Me.txtItem.Size = New Size(120, 20)
        Me.ddlPageType.Location = New Point(130, 20)
        Me.ddlPageType.Name = "ddlPageType"
        Me.ddlPageType.Size = New Size(80, 21)
        Me.ddlPageType.DropDownStyle = ComboBoxStyle.DropDownList
        Me.ddlPageType.Items.AddRange(New Object() {"Text", "Gallery", "Movie", "Music"})
        Me.picItemAdd.BorderStyle = BorderStyle.FixedSingle
        Me.picItemAdd.Location = New Point(6, 47)
        Me.picItemAdd.Name = "picItemAdd"
        Me.picItemAdd.Size = New Size(20, 20)
        Me.btnAddTreeItem.Location = New Point(30, 45)
        Me.btnAddTreeItem.Name = "btnAddTreeItem"
        Me.btnAddTreeItem.Size = New Size(50, 23)
        Me.btnAddTreeItem.Text = "Add"
        Me.picItemDelete.BorderStyle = BorderStyle.FixedSingle
        Me.picItemDelete.Location = New Point(86, 47)
        Me.picItemDelete.Name = "picItemDelete"
        Me.picItemDelete.Size = New Size(20, 20)
        Me.picMoveUpMenu.BorderStyle = BorderStyle.FixedSingle
        Me.picMoveUpMenu.Location = New Point(110, 47)
        Me.picMoveUpMenu.Name = "picMoveUpMenu"
        Me.picMoveUpMenu.Size = New Size(20, 20)
        Me.picMoveDownMenu.BorderStyle = BorderStyle.FixedSingle
        Me.picMoveDownMenu.Location = New Point(134, 47)
        Me.picMoveDownMenu.Name = "picMoveDownMenu"
        Me.picMoveDownMenu.Size = New Size(20, 20)
        Me.TreeView1.AllowDrop = True
        Me.TreeView1.Anchor = CType(AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right, AnchorStyles)
        Me.TreeView1.HideSelection = False
        Me.TreeView1.LabelEdit = True
        Me.TreeView1.Location = New Point(6, 74)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.PathSeparator = " - "
        Me.TreeView1.Size = New Size(234, 502)
        Me.GroupBox1.Controls.Add(Me.panelSuggestion)
        Me.GroupBox1.Controls.Add(Me.grpGalleryPreview)
        Me.GroupBox1.Controls.Add(Me.lstGallery)
        Me.GroupBox1.Controls.Add(Me.picItemAdd2)
        Me.GroupBox1.Controls.Add(Me.picItemDelete2)
        Me.GroupBox1.Controls.Add(Me.picCut)
        Me.GroupBox1.Controls.Add(Me.picCopy)
        Me.GroupBox1.Controls.Add(Me.picPaste)
        Me.GroupBox1.Controls.Add(Me.picInsertDate)
        Me.GroupBox1.Controls.Add(Me.picInsertTime)
        Me.GroupBox1.Controls.Add(Me.picRtl)
        Me.GroupBox1.Controls.Add(Me.picLtr)
        Me.GroupBox1.Controls.Add(Me.picAddPic)
        Me.GroupBox1.Controls.Add(Me.picAddHtml)
        Me.GroupBox1.Controls.Add(Me.picAddWord)
        Me.GroupBox1.Controls.Add(Me.picAddPowerpoint)
        Me.GroupBox1.Controls.Add(Me.picAddExcel)
        Me.GroupBox1.Controls.Add(Me.picAddPDF)
        Me.GroupBox1.Controls.Add(Me.picPrint)
        Me.GroupBox1.Controls.Add(Me.picSpellChecker)
        Me.GroupBox1.Controls.Add(Me.picEdit)
        Me.GroupBox1.Controls.Add(Me.picPreview)
        Me.GroupBox1.Controls.Add(Me.PictureBox1)
        Me.GroupBox1.Controls.Add(Me.PictureBox4)
        Me.GroupBox1.Controls.Add(Me.PictureBox11)
        Me.GroupBox1.Controls.Add(Me.PictureBox16)
        Me.GroupBox1.Controls.Add(Me.picWaiting)
        Me.GroupBox1.Controls.Add(Me.picSuggestionDone)
        Me.GroupBox1.Controls.Add(Me.txtPreview)
        Me.GroupBox1.Controls.Add(Me.browser1)
        Me.GroupBox1.Dock = DockStyle.Fill
        Me.GroupBox1.Size = New Size(730, 588)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Text = "Editor"
        Me.picCut.BorderStyle = BorderStyle.FixedSingle
        Me.picCut.Location = New Point(6, 18)
        Me.picCut.Name = "picCut"
        Me.picCut.Size = New Size(20, 20)
        Me.picCopy.BorderStyle = BorderStyle.FixedSingle
        Me.picCopy.Location = New Point(30, 18)
        Me.picCopy.Name = "picCopy"
        Me.picCopy.Size = New Size(20, 20)
        Me.picPaste.BorderStyle = BorderStyle.FixedSingle
        Me.picPaste.Location = New Point(54, 18)
        Me.picPaste.Name = "picPaste"
        Me.picPaste.Size = New Size(20, 20)
        Me.picInsertDate.BorderStyle = BorderStyle.FixedSingle
        Me.picInsertDate.Location = New Point(78, 18)
        Me.picInsertDate.Name = "picInsertDate"
        Me.picInsertDate.Size = New Size(20, 20)
        Me.picInsertTime.BorderStyle = BorderStyle.FixedSingle
        Me.picInsertTime.Location = New Point(102, 18)
        Me.picInsertTime.Name = "picInsertTime"
        Me.picInsertTime.Size = New Size(20, 20)
        Me.picRtl.BorderStyle = BorderStyle.FixedSingle
        Me.picRtl.Location = New Point(126, 18)
        Me.picRtl.Name = "picRtl"
        Me.picRtl.Size = New Size(20, 20)
        Me.picLtr.BorderStyle = BorderStyle.FixedSingle
        Me.picLtr.Location = New Point(150, 18)
        Me.picLtr.Name = "picLtr"
        Me.picLtr.Size = New Size(20, 20)
        Me.picAddPic.BorderStyle = BorderStyle.FixedSingle
        Me.picAddPic.Location = New Point(174, 18)
        Me.picAddPic.Name = "picAddPic"
        Me.picAddPic.Size = New Size(20, 20)
        Me.picAddHtml.BorderStyle = BorderStyle.FixedSingle
        Me.picAddHtml.Location = New Point(198, 18)
        Me.picAddHtml.Name = "picAddHtml"
        Me.picAddHtml.Size = New Size(20, 20)
        Me.picAddWord.BorderStyle = BorderStyle.FixedSingle
        Me.picAddWord.Location = New Point(222, 18)
        Me.picAddWord.Name = "picAddWord"
        Me.picAddWord.Size = New Size(20, 20)
        Me.picAddPowerpoint.BorderStyle = BorderStyle.FixedSingle
        Me.picAddPowerpoint.Location = New Point(246, 18)
        Me.picAddPowerpoint.Name = "picAddPowerpoint"
        Me.picAddPowerpoint.Size = New Size(20, 20)
        Me.picAddExcel.BorderStyle = BorderStyle.FixedSingle
        Me.picAddExcel.Location = New Point(270, 18)
        Me.picAddExcel.Name = "picAddExcel"
        Me.picAddExcel.Size = New Size(20, 20)
        Me.picAddPDF.BorderStyle = BorderStyle.FixedSingle
        Me.picAddPDF.Location = New Point(294, 18)
        Me.picAddPDF.Name = "picAddPDF"
        Me.picAddPDF.Size = New Size(20, 20)
        Me.picPrint.BorderStyle = BorderStyle.FixedSingle
        Me.picPrint.Location = New Point(318, 18)
        Me.picPrint.Name = "picPrint"
        Me.picPrint.Size = New Size(20, 20)
        Me.picSpellChecker.BorderStyle = BorderStyle.FixedSingle
        Me.picSpellChecker.Location = New Point(342, 18)
        Me.picSpellChecker.Name = "picSpellChecker"
        Me.picSpellChecker.Size = New Size(20, 20)
        Me.picEdit.BorderStyle = BorderStyle.FixedSingle
        Me.picEdit.Location = New Point(366, 18)
        Me.picEdit.Name = "picEdit"
        Me.picEdit.Size = New Size(20, 20)
        Me.picPreview.BorderStyle = BorderStyle.FixedSingle
        Me.picPreview.Location = New Point(390, 18)
        Me.picPreview.Name = "picPreview"
        Me.picPreview.Size = New Size(20, 20)
        Me.PictureBox1.BorderStyle = BorderStyle.FixedSingle
        Me.PictureBox1.Location = New Point(414, 18)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New Size(20, 20)
        Me.PictureBox4.BorderStyle = BorderStyle.FixedSingle
        Me.PictureBox4.Location = New Point(438, 18)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New Size(20, 20)
        Me.PictureBox11.BorderStyle = BorderStyle.FixedSingle
        Me.PictureBox11.Location = New Point(462, 18)
        Me.PictureBox11.Name = "PictureBox11"
        Me.PictureBox11.Size = New Size(20, 20)
        Me.PictureBox16.BorderStyle = BorderStyle.FixedSingle
        Me.PictureBox16.Location = New Point(486, 18)
        Me.PictureBox16.Name = "PictureBox16"
        Me.PictureBox16.Size = New Size(20, 20)
        Me.picWaiting.BorderStyle = BorderStyle.FixedSingle
        Me.picWaiting.Location = New Point(510, 18)
        Me.picWaiting.Name = "picWaiting"
        Me.picWaiting.Size = New Size(20, 20)
        Me.picWaiting.Visible = False
        Me.picSuggestionDone.BorderStyle = BorderStyle.FixedSingle
        Me.picSuggestionDone.Location = New Point(534, 18)
        Me.picSuggestionDone.Name = "picSuggestionDone"
        Me.picSuggestionDone.Size = New Size(20, 20)
        Me.picSuggestionDone.Visible = False
        Me.txtPreview.Location = New Point(6, 44)
        Me.txtPreview.Name = "txtPreview"
        Me.txtPreview.Size = New Size(718, 532)
        Me.txtPreview.AcceptsReturn = True
        Me.txtPreview.Anchor = CType(AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right, AnchorStyles)
        Me.txtPreview.Multiline = True
        Me.txtPreview.ScrollBars = ScrollBars.Vertical
        Me.browser1.Location = New Point(6, 44)
        Me.browser1.Name = "browser1"
        Me.browser1.Size = New Size(718, 532)
        Me.browser1.Anchor = CType(AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right, AnchorStyles)
        Me.browser1.Visible = False
        Me.lstGallery.Location = New Point(514, 44)
        Me.lstGallery.Name = "lstGallery"
        Me.lstGallery.Size = New Size(210, 290)
        Me.lstGallery.Anchor = CType(AnchorStyles.Top Or AnchorStyles.Right, AnchorStyles)
        Me.lstGallery.Visible = False
        Me.picItemAdd2.BorderStyle = BorderStyle.FixedSingle
        Me.picItemAdd2.Location = New Point(514, 340)
        Me.picItemAdd2.Name = "picItemAdd2"
        Me.picItemAdd2.Size = New Size(20, 20)
        Me.picItemAdd2.Anchor = CType(AnchorStyles.Top Or AnchorStyles.Right, AnchorStyles)
        Me.picItemAdd2.Visible = False
        Me.picItemDelete2.BorderStyle = BorderStyle.FixedSingle
        Me.picItemDelete2.Location = New Point(538, 340)
        Me.picItemDelete2.Name = "picItemDelete2"
        Me.picItemDelete2.Size = New Size(20, 20)
        Me.picItemDelete2.Anchor = CType(AnchorStyles.Top Or AnchorStyles.Right, AnchorStyles)
        Me.picItemDelete2.Visible = False
        Me.grpGalleryPreview.Controls.Add(Me.picClose)
        Me.grpGalleryPreview.Controls.Add(Me.picGalleryPreview)
        Me.grpGalleryPreview.Location = New Point(150, 60)
        Me.grpGalleryPreview.Name = "grpGalleryPreview"
        Me.grpGalleryPreview.Size = New Size(340, 320)
        Me.grpGalleryPreview.Visible = False
        Me.grpGalleryPreview.Text = ""
        Me.picClose.BorderStyle = BorderStyle.FixedSingle
        Me.picClose.Location = New Point(6, 16)
        Me.picClose.Name = "picClose"
        Me.picClose.Size = New Size(20, 20)
        Me.picGalleryPreview.BorderStyle = BorderStyle.FixedSingle
        Me.picGalleryPreview.Location = New Point(6, 42)
        Me.picGalleryPreview.Name = "picGalleryPreview"
        Me.picGalleryPreview.Size = New Size(328, 272)
        Me.picGalleryPreview.SizeMode = PictureBoxSizeMode.Zoom
        Me.panelSuggestion.Controls.Add(Me.picConfirmSuggestion)
        Me.panelSuggestion.Controls.Add(Me.picIgnoreSuggestion)
        Me.panelSuggestion.Controls.Add(Me.picCancelSuggestion)
        Me.panelSuggestion.Controls.Add(Me.lstSuggestion)
        Me.panelSuggestion.Location = New Point(300, 44)
        Me.panelSuggestion.Name = "panelSuggestion"
        Me.panelSuggestion.Size = New Size(210, 210)
        Me.panelSuggestion.Anchor = CType(AnchorStyles.Top Or AnchorStyles.Right, AnchorStyles)
        Me.panelSuggestion.Visible = False
        Me.picConfirmSuggestion.BorderStyle = BorderStyle.FixedSingle
        Me.picConfirmSuggestion.Location = New Point(0, 0)
        Me.picConfirmSuggestion.Name = "picConfirmSuggestion"
        Me.picConfirmSuggestion.Size = New Size(20, 20)
        Me.picIgnoreSuggestion.BorderStyle = BorderStyle.FixedSingle
        Me.picIgnoreSuggestion.Location = New Point(24, 0)
        Me.picIgnoreSuggestion.Name = "picIgnoreSuggestion"
        Me.picIgnoreSuggestion.Size = New Size(20, 20)
        Me.picCancelSuggestion.BorderStyle = BorderStyle.FixedSingle
        Me.picCancelSuggestion.Location = New Point(48, 0)
        Me.picCancelSuggestion.Name = "picCancelSuggestion"
        Me.picCancelSuggestion.Size = New Size(20, 20)
        Me.lstSuggestion.Location = New Point(0, 24)
        Me.lstSuggestion.Name = "lstSuggestion"
        Me.lstSuggestion.Size = New Size(210, 186)
        Me.GroupBox9.Controls.Add(Me.Label6)
        Me.GroupBox9.Controls.Add(Me.btnMenuFontColor)
        Me.GroupBox9.Controls.Add(Me.Label7)
        Me.GroupBox9.Controls.Add(Me.btnForeColor)
        Me.GroupBox9.Controls.Add(Me.lstFontSize)
        Me.GroupBox9.Location = New Point(480, 148)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New Size(260, 110)
        Me.GroupBox9.Text = "Menu"
        Me.Label6.AutoSize = True
        Me.Label6.Location = New Point(6, 22)
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "Menu font color"
        Me.btnMenuFontColor.Location = New Point(170, 17)
        Me.btnMenuFontColor.Name = "btnMenuFontColor"
        Me.btnMenuFontColor.Size = New Size(80, 23)
        Me.btnMenuFontColor.UseVisualStyleBackColor = False
        Me.Label7.AutoSize = True
        Me.Label7.Location = New Point(6, 51)
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "Selected menu color"
        Me.btnForeColor.Location = New Point(170, 46)
        Me.btnForeColor.Name = "btnForeColor"
        Me.btnForeColor.Size = New Size(80, 23)
        Me.btnForeColor.UseVisualStyleBackColor = False
        Me.lstFontSize.Location = New Point(170, 76)
        Me.lstFontSize.Name = "lstFontSize"
        Me.lstFontSize.Size = New Size(80, 21)
        Me.lstFontSize.DropDownStyle = ComboBoxStyle.DropDownList
        Me.lstFontSize.Items.AddRange(New Object() {"10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20"})
        Me.GroupBox6.Controls.Add(Me.btnBackColor)
        Me.GroupBox6.Location = New Point(480, 264)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New Size(260, 50)
        Me.GroupBox6.Text = "Background"
        Me.btnBackColor.Location = New Point(170, 17)
        Me.btnBackColor.Name = "btnBackColor"
        Me.btnBackColor.Size = New Size(80, 23)
        Me.btnBackColor.UseVisualStyleBackColor = False
        Me.change_icons.Controls.Add(Me.picBackButton)
        Me.change_icons.Controls.Add(Me.picNextPage)
        Me.change_icons.Controls.Add(Me.picPrevPage)
        Me.change_icons.Controls.Add(Me.picHelp)
        Me.change_icons.Controls.Add(Me.picFind)
        Me.change_icons.Controls.Add(Me.picCancelFind)
        Me.change_icons.Controls.Add(Me.picOpenNode)
        Me.change_icons.Controls.Add(Me.picCloseNode)
        Me.change_icons.Controls.Add(Me.picEmptyNode)
        Me.change_icons.Controls.Add(Me.picNextPicture)
        Me.change_icons.Controls.Add(Me.picPrevPicture)
        Me.change_icons.Controls.Add(Me.picPlayPicture)
        Me.change_icons.Controls.Add(Me.picPausePicture)
        Me.change_icons.Controls.Add(Me.picClosePicture)
        Me.change_icons.Location = New Point(480, 320)
        Me.change_icons.Name = "change_icons"
        Me.change_icons.Size = New Size(260, 80)
        Me.change_icons.Text = "Icons"
        Me.picBackButton.BorderStyle = BorderStyle.FixedSingle
        Me.picBackButton.Location = New Point(6, 20)
        Me.picBackButton.Name = "picBackButton"
        Me.picBackButton.Size = New Size(20, 20)
        Me.picBackButton.SizeMode = PictureBoxSizeMode.Zoom
        Me.picNextPage.BorderStyle = BorderStyle.FixedSingle
        Me.picNextPage.Location = New Point(30, 20)
        Me.picNextPage.Name = "picNextPage"
        Me.picNextPage.Size = New Size(20, 20)
        Me.picNextPage.SizeMode = PictureBoxSizeMode.Zoom
        Me.picPrevPage.BorderStyle = BorderStyle.FixedSingle
        Me.picPrevPage.Location = New Point(54, 20)
        Me.picPrevPage.Name = "picPrevPage"
        Me.picPrevPage.Size = New Size(20, 20)
        Me.picPrevPage.SizeMode = PictureBoxSizeMode.Zoom
        Me.picHelp.BorderStyle = BorderStyle.FixedSingle
        Me.picHelp.Location = New Point(78, 20)
        Me.picHelp.Name = "picHelp"
        Me.picHelp.Size = New Size(20, 20)
        Me.picHelp.SizeMode = PictureBoxSizeMode.Zoom
        Me.picFind.BorderStyle = BorderStyle.FixedSingle
        Me.picFind.Location = New Point(102, 20)
        Me.picFind.Name = "picFind"
        Me.picFind.Size = New Size(20, 20)
        Me.picFind.SizeMode = PictureBoxSizeMode.Zoom
        Me.picCancelFind.BorderStyle = BorderStyle.FixedSingle
        Me.picCancelFind.Location = New Point(126, 20)
        Me.picCancelFind.Name = "picCancelFind"
        Me.picCancelFind.Size = New Size(20, 20)
        Me.picCancelFind.SizeMode = PictureBoxSizeMode.Zoom
        Me.picOpenNode.BorderStyle = BorderStyle.FixedSingle
        Me.picOpenNode.Location = New Point(150, 20)
        Me.picOpenNode.Name = "picOpenNode"
        Me.picOpenNode.Size = New Size(20, 20)
        Me.picOpenNode.SizeMode = PictureBoxSizeMode.Zoom
        Me.picCloseNode.BorderStyle = BorderStyle.FixedSingle
        Me.picCloseNode.Location = New Point(6, 46)
        Me.picCloseNode.Name = "picCloseNode"
        Me.picCloseNode.Size = New Size(20, 20)
        Me.picCloseNode.SizeMode = PictureBoxSizeMode.Zoom
        Me.picEmptyNode.BorderStyle = BorderStyle.FixedSingle
        Me.picEmptyNode.Location = New Point(30, 46)
        Me.picEmptyNode.Name = "picEmptyNode"
        Me.picEmptyNode.Size = New Size(20, 20)
        Me.picEmptyNode.SizeMode = PictureBoxSizeMode.Zoom
        Me.picNextPicture.BorderStyle = BorderStyle.FixedSingle
        Me.picNextPicture.Location = New Point(54, 46)
        Me.picNextPicture.Name = "picNextPicture"
        Me.picNextPicture.Size = New Size(20, 20)
        Me.picNextPicture.SizeMode = PictureBoxSizeMode.Zoom
        Me.picPrevPicture.BorderStyle = BorderStyle.FixedSingle
        Me.picPrevPicture.Location = New Point(78, 46)
        Me.picPrevPicture.Name = "picPrevPicture"
        Me.picPrevPicture.Size = New Size(20, 20)
        Me.picPrevPicture.SizeMode = PictureBoxSizeMode.Zoom
        Me.picPlayPicture.BorderStyle = BorderStyle.FixedSingle
        Me.picPlayPicture.Location = New Point(102, 46)
        Me.picPlayPicture.Name = "picPlayPicture"
        Me.picPlayPicture.Size = New Size(20, 20)
        Me.picPlayPicture.SizeMode = PictureBoxSizeMode.Zoom
        Me.picPausePicture.BorderStyle = BorderStyle.FixedSingle
        Me.picPausePicture.Location = New Point(126, 46)
        Me.picPausePicture.Name = "picPausePicture"
        Me.picPausePicture.Size = New Size(20, 20)
        Me.picPausePicture.SizeMode = PictureBoxSizeMode.Zoom
        Me.picClosePicture.BorderStyle = BorderStyle.FixedSingle
        Me.picClosePicture.Location = New Point(150, 46)
        Me.picClosePicture.Name = "picClosePicture"
        Me.picClosePicture.Size = New Size(20, 20)
        Me.picClosePicture.SizeMode = PictureBoxSizeMode.Zoom
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.lstAllFonts)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.lstSelectedFonts)
        Me.GroupBox3.Controls.Add(Me.picAddFont)
        Me.GroupBox3.Controls.Add(Me.picRemoveFont)
        Me.GroupBox3.Controls.Add(Me.lblPreview)
        Me.GroupBox3.Location = New Point(6, 6)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New Size(460, 250)
        Me.GroupBox3.Text = "Fonts"
        Me.Label4.AutoSize = True
        Me.Label4.Location = New Point(6, 18)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "All fonts"
        Me.lstAllFonts.Location = New Point(6, 36)
        Me.lstAllFonts.Name = "lstAllFonts"
        Me.lstAllFonts.Size = New Size(180, 160)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New Point(250, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Selected fonts"
        Me.lstSelectedFonts.Location = New Point(250, 36)
        Me.lstSelectedFonts.Name = "lstSelectedFonts"
        Me.lstSelectedFonts.Size = New Size(180, 160)
        Me.picAddFont.BorderStyle = BorderStyle.FixedSingle
        Me.picAddFont.Location = New Point(210, 70)
        Me.picAddFont.Name = "picAddFont"
        Me.picAddFont.Size = New Size(20, 20)
        Me.picRemoveFont.BorderStyle = BorderStyle.FixedSingle
        Me.picRemoveFont.Location = New Point(210, 100)
        Me.picRemoveFont.Name = "picRemoveFont"
        Me.picRemoveFont.Size = New Size(20, 20)
        Me.lblPreview.AutoSize = True
        Me.lblPreview.Location = New Point(6, 210)
        Me.lblPreview.Name = "lblPreview"
        Me.lblPreview.Text = "Preview"
        Me.GroupBox7.Controls.Add(Me.picIconPreview)
        Me.GroupBox7.Controls.Add(Me.picIconEdit)
        Me.GroupBox7.Location = New Point(480, 6)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New Size(150, 80)
        Me.GroupBox7.Text = "Icon"
        Me.picIconPreview.BorderStyle = BorderStyle.FixedSingle
        Me.picIconPreview.Location = New Point(10, 20)
        Me.picIconPreview.Name = "picIconPreview"
        Me.picIconPreview.Size = New Size(48, 48)
        Me.picIconPreview.SizeMode = PictureBoxSizeMode.Zoom
        Me.picIconEdit.BorderStyle = BorderStyle.FixedSingle
        Me.picIconEdit.Location = New Point(70, 20)
        Me.picIconEdit.Name = "picIconEdit"
        Me.picIconEdit.Size = New Size(20, 20)
        Me.GroupBox8.Controls.Add(Me.picBackgroundPreview)
        Me.GroupBox8.Controls.Add(Me.picBackgroundEdit)
        Me.GroupBox8.Location = New Point(640, 6)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New Size(150, 80)
        Me.GroupBox8.Text = "Background"
        Me.picBackgroundPreview.BorderStyle = BorderStyle.FixedSingle
        Me.picBackgroundPreview.Location = New Point(10, 20)
        Me.picBackgroundPreview.Name = "picBackgroundPreview"
        Me.picBackgroundPreview.Size = New Size(48, 48)
        Me.picBackgroundPreview.SizeMode = PictureBoxSizeMode.Zoom
        Me.picBackgroundEdit.BorderStyle = BorderStyle.FixedSingle
        Me.picBackgroundEdit.Location = New Point(70, 20)
        Me.picBackgroundEdit.Name = "picBackgroundEdit"
        Me.picBackgroundEdit.Size = New Size(20, 20)
        Me.GroupBox5.Controls.Add(Me.Label5)
        Me.GroupBox5.Controls.Add(Me.txtGallery_Interval)
        Me.GroupBox5.Location = New Point(480, 92)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New Size(150, 50)
        Me.GroupBox5.Text = "Gallery"
        Me.Label5.AutoSize = True
        Me.Label5.Location = New Point(6, 22)
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "Interval"
        Me.txtGallery_Interval.Location = New Point(80, 18)
        Me.txtGallery_Interval.Name = "txtGallery_Interval"
        Me.txtGallery_Interval.Size = New Size(60, 20)
        Me.GroupBox10.Controls.Add(Me.txtSideMargin)
        Me.GroupBox10.Location = New Point(640, 92)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New Size(150, 50)
        Me.GroupBox10.Text = "Side margin"
        Me.txtSideMargin.Location = New Point(10, 18)
        Me.txtSideMargin.Name = "txtSideMargin"
        Me.txtSideMargin.Size = New Size(60, 20)
        Me.GroupBox4.Controls.Add(Me.Label3)
        Me.GroupBox4.Controls.Add(Me.txtApplicationName)
        Me.GroupBox4.Controls.Add(Me.Label2)
        Me.GroupBox4.Controls.Add(Me.txtJarFolder)
        Me.GroupBox4.Controls.Add(Me.picBrowse)
        Me.GroupBox4.Location = New Point(6, 6)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New Size(460, 80)
        Me.GroupBox4.Text = "Application"
        Me.Label3.AutoSize = True
        Me.Label3.Location = New Point(6, 22)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Application name"
        Me.txtApplicationName.Location = New Point(130, 18)
        Me.txtApplicationName.Name = "txtApplicationName"
        Me.txtApplicationName.Size = New Size(250, 20)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New Point(6, 50)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Jar folder"
        Me.txtJarFolder.Location = New Point(130, 46)
        Me.txtJarFolder.Name = "txtJarFolder"
        Me.txtJarFolder.Size = New Size(250, 20)
        Me.picBrowse.BorderStyle = BorderStyle.FixedSingle
        Me.picBrowse.Location = New Point(388, 46)
        Me.picBrowse.Name = "picBrowse"
        Me.picBrowse.Size = New Size(20, 20)
        Me.btnBuild.Location = New Point(6, 92)
        Me.btnBuild.Name = "btnBuild"
        Me.btnBuild.Size = New Size(75, 23)
        Me.btnBuild.Text = "Build"
        Me.prgBarBuild.Location = New Point(90, 92)
        Me.prgBarBuild.Name = "prgBarBuild"
        Me.prgBarBuild.Size = New Size(376, 23)
        Me.lblBuildResult.AutoSize = True
        Me.lblBuildResult.Location = New Point(6, 122)
        Me.lblBuildResult.Name = "lblBuildResult"
        Me.lblBuildResult.Text = ""
        Me.grpResult.Controls.Add(Me.lstResult)
        Me.grpResult.Location = New Point(6, 145)
        Me.grpResult.Name = "grpResult"
        Me.grpResult.Size = New Size(460, 300)
        Me.grpResult.Text = "Result"
        Me.lstResult.Location = New Point(6, 19)
        Me.lstResult.Name = "lstResult"
        Me.lstResult.Size = New Size(448, 275)
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = AutoScaleMode.Font
        Me.ClientSize = New Size(992, 666)
        Me.Controls.Add(Me.tabMain)
        Me.Controls.Add(Me.picExport)
        Me.Controls.Add(Me.picBackground)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmMain"
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Text = "JALNOREL"
        Me.rmnuTree.ResumeLayout(False)
        Me.grpResult.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.change_icons.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.panelSuggestion.ResumeLayout(False)
        Me.grpGalleryPreview.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.tabBuild.ResumeLayout(False)
        Me.tabSetting.ResumeLayout(False)
        Me.tabTheme.ResumeLayout(False)
        Me.tabLogos.ResumeLayout(False)
        Me.tabPreview.ResumeLayout(False)
        Me.tabMain.ResumeLayout(False)
        Me.MenuStrip1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
