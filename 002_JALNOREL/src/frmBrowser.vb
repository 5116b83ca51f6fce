' A user control for picking one file: clicking the browse picture opens a dialog filtered by
' FilterFile, shows the chosen path in the text box, stores it as SelectedPath and raises
' OnSelectFile. Reading SelectedContentFile rereads the file at the stored path every time. If the
' file cannot be opened, the previous builder is returned unchanged.
Partial Public Class frmBrowser
    Inherits System.Windows.Forms.UserControl

    Private strFilterFile As String

    Private strSelectedPath As String
    Private objSelectedContentFile As New Text.StringBuilder

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
    Private Sub frmBrowser_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub
    Public Property FilterFile() As String
        Get
            Return strFilterFile
        End Get
        Set(ByVal Value As String)
            strFilterFile = Value
        End Set
    End Property
    Public Property SelectedPath() As String
        Get
            Return strSelectedPath
        End Get
        Set(ByVal Value As String)
            strSelectedPath = Value
        End Set
    End Property
    Private Sub ReadContentOfFile(ByVal path As String)
        Try
            Dim objStreamReader As IO.StreamReader = New IO.StreamReader(path)
            ' The new builder is created only after the reader opens, so a path that cannot be
            ' opened keeps the earlier content.
            objSelectedContentFile = New Text.StringBuilder
            objSelectedContentFile.Append(objStreamReader.ReadToEnd())
            objStreamReader.Close()
        Catch ex As Exception

        End Try


    End Sub
    Public Property SelectedContentFile() As Text.StringBuilder
        Get
            ' Each get goes back to disk. With no path selected, the reader throws, the catch
            ' swallows it, and the old content is returned.
            ReadContentOfFile(strSelectedPath)
            Return objSelectedContentFile
        End Get
        Set(ByVal Value As Text.StringBuilder)
            objSelectedContentFile = Value
        End Set
    End Property

    Public Delegate Sub _OnSelectFile()
    Public Event OnSelectFile As _OnSelectFile

    Private Sub picBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picBrowse.Click
        ' The filter is assigned on every click, so a changed FilterFile takes effect on the next
        ' browse.
        OpenFileDialog1.Filter = strFilterFile
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            txtSimpleFilePath.Text = OpenFileDialog1.FileName
            ' The path is stored before the event is raised, so handlers that read SelectedPath or
            ' SelectedContentFile see the new file.
            strSelectedPath = OpenFileDialog1.FileName
            RaiseEvent OnSelectFile()
        End If
    End Sub
End Class
