Imports System.Text
Imports ICSharpCode.SharpZipLib.Zip
Imports JALNOREL
Imports NPOI.HSSF.UserModel
Imports UglyToad.PdfPig.Core
Imports UglyToad.PdfPig.Fonts.Standard14Fonts
Imports UglyToad.PdfPig.Writer

<TestFixture>
Public Class ImportAndBuildTests
    ''' <summary>
    ''' One temp folder is emptied and made again before each test, so the empty-folder check in the
    ''' refusal test sees no files from earlier runs.
    ''' </summary>
    Private strDir As String = Path.Combine(Path.GetTempPath(), "jalnorel-tests")

    <SetUp>
    Public Sub MakeFolder()
        If Directory.Exists(strDir) Then Directory.Delete(strDir, True)
        Directory.CreateDirectory(strDir)
    End Sub

    ''' <summary>
    ''' Writes the bytes under strDir and returns the full path, which the tests give as the file
    ''' dialog's answer.
    ''' </summary>
    Private Function MakeFile(ByVal strName As String, ByVal bytes As IEnumerable(Of Byte)) As String
        Dim strFile As String = Path.Combine(strDir, strName)
        File.WriteAllBytes(strFile, bytes.ToArray())
        Return strFile
    End Function

    <Test>
    Public Sub WindowLoadsAndAddsItsFolderToThePathOnce()
        Using frm As New frmMain
            frm.Show()
            Dim strFolder As String = Application.StartupPath & "/"
            ' CheckEnvVar is called again after the window has loaded; the count of exactly 1
            ' below shows that a second call adds no duplicate entry.
            Call New EnvVars().CheckEnvVar(strFolder)
            Dim strPath As String = ""
            ' WMI's Win32_Environment gives the stored Path variable, not the process's own PATH,
            ' which is checked separately below.
            For Each env As System.Management.ManagementObject In New System.Management.ManagementObjectSearcher("SELECT * FROM Win32_Environment").Get()
                If env("Name") = "Path" Then strPath = env("VariableValue")
            Next
            ' The stored Path is split on ';' and exact matches are counted; both a missing entry
            ' (0) and a duplicate (2) fail.
            Assert.That(strPath.Split(";"c).Count(Function(s) s = strFolder), [Is].EqualTo(1))
            ' The folder goes only into the stored variable; this process's PATH must not contain
            ' it.
            Assert.That(Environment.GetEnvironmentVariable("PATH"), Does.Not.Contain(strFolder))
        End Using
    End Sub

    <Test>
    Public Sub ImportsDocumentsWebPagesPicturesAndMedia()
        ' NPOI builds a real .xls workbook in memory, so the Excel import gets a valid file
        ' holding one known cell.
        Dim book As New HSSFWorkbook()
        book.CreateSheet("S").CreateRow(0).CreateCell(0).SetCellValue("Sheet text")
        Dim stream As New MemoryStream()
        book.Write(stream)
        ' PdfPig writes a one-page PDF with Helvetica, a standard 14 font, so the text can be
        ' extracted.
        Dim pdf As New PdfDocumentBuilder()
        pdf.AddPage(200, 100).AddText("PDF text", 12, New PdfPoint(10, 50), pdf.AddStandard14Font(Standard14Font.Helvetica))
        Using frm As New frmMain
            frm.Show()
            ' Imports are made with the first page selected, and each imported text is then looked
            ' for in txtPreview.
            frm.TreeView1.SelectedNode = frm.TreeView1.Nodes(0).Nodes(0)
            ' Word and PowerPoint keep their text as UTF-16 or as single bytes among binary data.
            Dim documents As New Dictionary(Of PictureBox, String()) From {
                {frm.picAddWord, {MakeFile("a.doc", New Byte() {&HD0, &HCF, 0, 1}.Concat(Encoding.Unicode.GetBytes("Word text"))), "Word text"}},
                {frm.picAddPowerpoint, {MakeFile("a.ppt", New Byte() {0, 2}.Concat(Encoding.ASCII.GetBytes("Slide text"))), "Slide text"}},
                {frm.picAddExcel, {MakeFile("a.xls", stream.ToArray()), "Sheet text"}},
                {frm.picAddPDF, {MakeFile("a.pdf", pdf.Build()), "PDF text"}}}
            ' Each key is the button to click, Value(0) is the file that answers its dialog, and
            ' Value(1) is the text that must show in the preview.
            For Each pair In documents
                Answering(Sub() ClickOn(pair.Key), pair.Value(0))
                Assert.That(frm.txtPreview.Text, Does.Contain(pair.Value(1)))
            Next

            ' Entities, even beyond 65535, and line breaks are kept, the title and the tags dropped.
            Answering(Sub() ClickOn(frm.picAddHtml), MakeFile("a.html", Encoding.UTF8.GetBytes("<html><title>T</title><body>Web<br>&#1587;&#128512;</body></html>")))
            ' Entity 128512 is above 65535, so the expected text is built with ConvertFromUtf32,
            ' which gives a surrogate pair instead of one UTF-16 unit.
            Assert.That(frm.txtPreview.Text, [Is].EqualTo("Web" & vbCrLf & "س" & Char.ConvertFromUtf32(128512) & vbCrLf))
            ' The picture file holds a single byte; the checks look only at its name in the text,
            ' its copy in the store and the img tag.
            Answering(Sub() ClickOn(frm.picAddPic), MakeFile("p.png", {1}))
            Assert.That(frm.txtPreview.Text, Does.Contain(ChrW(65001) & "p.png" & ChrW(65001)))
            Assert.That(File.Exists(frmMain.K_ROOT_STORE_PATH & "p.png"), [Is].True)
            ' The page preview is written under temp as the node's full path plus .html, and its
            ' img tag must point at the copy in temp-project.
            Dim strPreview As String = Application.StartupPath & "/temp/" & frm.TreeView1.SelectedNode.FullPath & ".html"
            Assert.That(File.ReadAllText(strPreview), Does.Contain("<img src='file:///" & Path.Combine(Application.StartupPath, "temp-project", "p.png") & "'>"))

            ' A Movie or Music page asks for its file at once.
            frm.ddlPageType.SelectedIndex = 2
            frm.txtItem.Text = "Film"
            Answering(Sub() ClickOn(frm.picItemAdd), MakeFile("m.mp4", {1}))
            Assert.That(frm.txtPreview.Text, [Is].EqualTo(ChrW(65003) & "m.mp4" & ChrW(65003)))
            frm.ddlPageType.SelectedIndex = 3
            frm.txtItem.Text = "Song"
            Answering(Sub() ClickOn(frm.picItemAdd), MakeFile("s.mid", {1}))
            Assert.That(frm.txtPreview.Text, [Is].EqualTo(ChrW(65002) & "s.mid" & ChrW(65002)))
            Assert.That(File.Exists(frmMain.K_ROOT_STORE_PATH & "s.mid"), [Is].True)
            ' Cancelling the next page's file dialog adds no file, not even the one picked before.
            frm.txtItem.Text = "Silent"
            Answering(Sub() ClickOn(frm.picItemAdd))
            ' An empty text shows that the file picked for the earlier page was not reused.
            Assert.That(frm.txtPreview.Text, [Is].Empty)
        End Using
    End Sub

    ''' <summary>
    ''' Maps each .tdb file in the store to its content, so a snapshot taken before a build can be
    ''' compared with one taken after it.
    ''' </summary>
    Private Function PageFiles() As Dictionary(Of String, String)
        Return Directory.GetFiles(frmMain.K_ROOT_STORE_PATH, "*.tdb").ToDictionary(Function(f) f, Function(f) File.ReadAllText(f))
    End Function

    <Test>
    Public Sub BuildWritesTheJarToTheJarFolderAndKeepsEveryPageFile()
        Using frm As New frmMain
            frm.Show()
            For Each node As TreeNode In frm.TreeView1.Nodes(0).Nodes
                frm.TreeView1.SelectedNode = node
                frm.txtPreview.Text = "Text of " & node.Text
            Next
            ' The snapshot is taken after every page's text has been typed, so the build must
            ' neither rewrite nor delete those files.
            Dim pages As Dictionary(Of String, String) = PageFiles()
            frm.txtApplicationName.Text = "TestApp"
            frm.txtJarFolder.Text = strDir
            ' The success message, then the error that opening the jar folder raises under Mono.
            Answering(Sub() ClickOn(frm.btnBuild), DialogResult.OK, DialogResult.OK)

            ' The jar is read as a zip archive, and its manifest must carry the application name
            ' as MIDlet-Name.
            Using jar As New ZipFile(Path.Combine(strDir, "TestApp.jar"))
                Using reader As New StreamReader(jar.GetInputStream(jar.GetEntry("META-INF/MANIFEST.MF")))
                    Assert.That(reader.ReadToEnd(), Does.Contain("MIDlet-Name: TestApp"))
                End Using
                ' There must be one .tdb entry for each of the three pages typed above.
                Assert.That(jar.Cast(Of ZipEntry).Count(Function(e) e.Name.EndsWith(".tdb")), [Is].EqualTo(3))
            End Using
            Assert.That(PageFiles(), [Is].EqualTo(pages))
            ' The store's menu.dat reads back into the same tree, as Open reads it.
            Dim objTreeAPI As New TreeAPI, tree As New TreeView With {.PathSeparator = frm.TreeView1.PathSeparator}
            objTreeAPI.ConvertTextToTree(File.ReadAllText(frmMain.K_ROOT_STORE_PATH & "menu.dat"), tree.Nodes)
            ' menu.dat is read into a fresh tree, and both trees are turned back into strings to
            ' compare them.
            Assert.That(objTreeAPI.ConvertTreeToString(tree.Nodes), [Is].EqualTo(objTreeAPI.ConvertTreeToString(frm.TreeView1.Nodes)))
        End Using
    End Sub

    <Test>
    Public Sub BuildRefusesAnEmptyJarFolderOrApplicationName()
        Using frm As New frmMain
            frm.Show()
            frm.TreeView1.SelectedNode = frm.TreeView1.Nodes(0).Nodes(0)
            frm.txtPreview.Text = "kept"
            Dim pages As Dictionary(Of String, String) = PageFiles()
            ' The first build runs with no jar folder set, and one OK closes its message box.
            Answering(Sub() ClickOn(frm.btnBuild), DialogResult.OK)
            Assert.That(frm.lstResult.Items, Has.Member("Invalid file name..."))
            ' With a folder set but no application name, the build must refuse for the name
            ' instead.
            frm.txtJarFolder.Text = strDir
            Answering(Sub() ClickOn(frm.btnBuild), DialogResult.OK)
            Assert.That(frm.lstResult.Items, Has.Member("Application Name is empty..."))
            ' No files in strDir and unchanged page files show that neither refused build wrote or
            ' removed anything.
            Assert.That(Directory.GetFiles(strDir), [Is].Empty)
            Assert.That(PageFiles(), [Is].EqualTo(pages))
        End Using
    End Sub
End Class
