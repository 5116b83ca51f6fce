' Declares the main window's controls, its working state and its construction and teardown, as one
' part of a partial Form class. The WithEvents control fields stay Nothing until the constructor
' calls InitializeComponent, which creates the controls and assigns them to these fields. The
' other fields hold project, language, tree-view, spell-check, selection and suggestion state for
' the class, and several start at fixed values such as -1, empty strings, True or False. The
' separator constants use code points from U+FDD0 to U+FDEF, a block Unicode reserves as
' noncharacters, so they should not clash with ordinary text used as data. A shell32
' file-operation function is declared for native calls, and Dispose releases the designer's
' component container before the base form.
Imports System.IO
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports System.Threading

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are WithEvents, assigning a new control to one detaches its
    ''' Handles-bound event handlers from the old instance and attaches them to the new one.
    ''' </summary>
    Friend WithEvents tabNotepad As System.Windows.Forms.TabPage
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOpenProject As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSaveProject As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSaveAsProject As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuLanguage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents folderSaver As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents tabMain As System.Windows.Forms.TabControl
    Friend WithEvents tabLogos As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents picBrowse As System.Windows.Forms.PictureBox
    Friend WithEvents txtJarFolder As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtApplicationName As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents tabPreview As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtItem As System.Windows.Forms.TextBox
    Friend WithEvents picItemAdd As System.Windows.Forms.PictureBox
    Friend WithEvents picItemDelete As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' TreeView1 is typed as DragDropPersistingTreeView rather than the stock TreeView, so any code
    ''' that assigns this field must supply that type.
    ''' </summary>
    Friend WithEvents TreeView1 As DragDropPersistingTreeView
    Friend WithEvents btnAddTreeItem As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents picSuggestionDone As System.Windows.Forms.PictureBox
    Friend WithEvents picWaiting As System.Windows.Forms.PictureBox
    Friend WithEvents picCancelSuggestion As System.Windows.Forms.PictureBox
    Friend WithEvents picConfirmSuggestion As System.Windows.Forms.PictureBox
    Friend WithEvents picIgnoreSuggestion As System.Windows.Forms.PictureBox
    Friend WithEvents lstSuggestion As System.Windows.Forms.ListBox
    Friend WithEvents picPreview As System.Windows.Forms.PictureBox
    Friend WithEvents picEdit As System.Windows.Forms.PictureBox
    Friend WithEvents browser1 As System.Windows.Forms.WebBrowser
    Friend WithEvents txtPreview As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents picCut As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox11 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox16 As System.Windows.Forms.PictureBox
    Friend WithEvents picPrint As System.Windows.Forms.PictureBox
    Friend WithEvents picSpellChecker As System.Windows.Forms.PictureBox
    Friend WithEvents picCopy As System.Windows.Forms.PictureBox
    Friend WithEvents picAddHtml As System.Windows.Forms.PictureBox
    Friend WithEvents picAddWord As System.Windows.Forms.PictureBox
    Friend WithEvents picAddPowerpoint As System.Windows.Forms.PictureBox
    Friend WithEvents picAddPDF As System.Windows.Forms.PictureBox
    Friend WithEvents picInsertTime As System.Windows.Forms.PictureBox
    Friend WithEvents picPaste As System.Windows.Forms.PictureBox
    Friend WithEvents picAddExcel As System.Windows.Forms.PictureBox
    Friend WithEvents picRtl As System.Windows.Forms.PictureBox
    Friend WithEvents picLtr As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents picInsertDate As System.Windows.Forms.PictureBox
    Friend WithEvents picAddPic As System.Windows.Forms.PictureBox
    Friend WithEvents tabSetting As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents lstAllFonts As System.Windows.Forms.ListBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lstSelectedFonts As System.Windows.Forms.ListBox
    Friend WithEvents picAddFont As System.Windows.Forms.PictureBox
    Friend WithEvents picRemoveFont As System.Windows.Forms.PictureBox
    Friend WithEvents tabBuild As System.Windows.Forms.TabPage

    ''' <summary>
    ''' strDir starts as an empty string rather than Nothing, so string calls on it do not fail
    ''' before it is given another value.
    ''' </summary>
    Dim strDir As String = ""


#Region "Global Vars"
    '-----Moltaghat shode
    Public Const file_ext As String = ".tdb"

    ''---Object Of "Config"
    Private objConfig As New Config

    ''----------Langauge Variables:------------
    ''---Language key array
    Private hashLangKeys As New Hashtable

    ''--- Language Counter
    Private iLangCounter As Integer = 0

    ''---Load From Array Status:
    Private bolLoadFromArray As Boolean = False

#End Region

    ''---Current Project Path:
    Dim project_path As String = ""


    ''-----------Tree View -------------
    Private iNodeIndex As Integer = 0


    ''--------------Gallery-------------
    Private arrSameLevelNodes As ArrayList

#Region "Char Constants"
    ''Constant image char sep
    Private Const K_IMAGE_CHAR_SEP As Char = ChrW(&HFDE9)

    ''Constant direc char sep
    Private Const K_DIREC_CHAR_SEP As Char = ChrW(&HFDED)

    ''Constant music char sep
    Private Const K_MUSIC_CHAR_SEP As Char = ChrW(&HFDEA)

    ''Constant video char sep
    Private Const K_VIDEO_CHAR_SEP As Char = ChrW(&HFDEB)

    ''Constant gallery
    Private Const K_GALLERY_CHAR_SEP As Char = ChrW(&HFDEE)

#End Region

    ''' <summary>
    ''' hashFileName has no instance here and stays Nothing until a Hashtable is assigned to it.
    ''' </summary>
    Private hashFileName As Hashtable

    ''---names
    Private strDirection As String = "rtl"

    ''---Spell Checker
    Private threadSpellChecker As Thread
    ''' <summary>
    ''' Both spell-check fields are only declared, so they stay Nothing until assigned, and a Thread
    ''' does nothing until it is created and started.
    ''' </summary>
    Private objSpellChecker As spellChecker

    ''' <summary>
    ''' Both this holder pair and the public pair below start at -1, a value that no real selection
    ''' start or length can take, so -1 means nothing has been stored yet.
    ''' </summary>
    Private iStartSelectHolder As Integer = -1
    Private iLengthSelectHolder As Integer = -1

    Public iStartSelect As Integer = -1
    Public iLengthSelect As Integer = -1

#Region "Suggestion"
    ''---Root folder for store items
    Public Shared K_ROOT_STORE_PATH As String = Application.StartupPath & "/temp-project/"
    ''' <summary>
    ''' arrSuggestions is not created here, so it stays Nothing until assigned, while
    ''' bolSuggestionEnd starts as True.
    ''' </summary>
    Public arrSuggestions As System.Collections.Specialized.StringCollection
    Public bolSuggestionEnd As Boolean = True
#End Region


    ''' <summary>
    ''' The drag-drop flag starts False.
    ''' </summary>
    Private bolDragDropOccured As Boolean = False

#Region "Free Version"
    ''' <summary>
    ''' The free-version flag defaults to False, and the fixed Persian message text below is kept
    ''' beside it.
    ''' </summary>
    Private bolIsFreeVersion As Boolean = False
    Private strMsgFreeVersion As String = "استفاده نماييد M-CMS براي استفاده از اين امكان ميبايست از نسخه كامل نرم افزار"
#End Region

    ''' <summary>
    ''' arrSaveLevelNodes, like arrSameLevelNodes, has no ArrayList until one is assigned.
    ''' </summary>
    Private arrSaveLevelNodes As ArrayList

    ''' <summary>
    ''' The Alias binds the VB name to the ANSI export SHFileOperationA in shell32.dll, and the
    ''' operation structure is passed ByVal.
    ''' </summary>
    Private Declare Function SHFileOperation Lib "shell32.dll" Alias "SHFileOperationA" (ByVal lpFileOp As SHFILEOPSTRUCT) As Long

    ''' <summary>
    ''' Instance field initializers such as objConfig and hashLangKeys run before this body, after
    ''' the base constructor. The shared K_ROOT_STORE_PATH is computed once from
    ''' Application.StartupPath when the type is first initialized.
    ''' </summary>
    Public Sub New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only when disposing is True, meaning Dispose was called
        ' directly. On the finalizer path those objects may already have been finalized.
        If disposing Then
            ' components is Nothing if no container was created, and the check prevents a
            ' NullReferenceException in that case.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base call comes last, so the form's own resources are released after the component
        ' container.
        MyBase.Dispose(disposing)
    End Sub

End Class
