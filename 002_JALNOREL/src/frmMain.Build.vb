Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.Threading
Imports System.Text.RegularExpressions
Imports System.Windows.Forms.TreeNode
Imports JALNOREL.Utilities.FileAPI
Imports Translator
Imports System.IO
Imports System.Text

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


#Region " Build Option "


    ''' <summary>
    ''' Builds the package in a fixed order. It validates the inputs, then empties and refills the
    ''' Output folder beside the executable with stored data, glyph images, package files, the
    ''' manifest and content.txt. It then runs jm.exe there, waits for the jar and copies it to the
    ''' chosen folder. The outer Finally runs on every exit, the early Exit Sub returns included, so
    ''' content files are rolled back and the tree is saved each time.
    ''' </summary>
    Private Sub build_project()
        ' The count of .tdb page files is recorded first, so it is stored even when validation
        ' below stops the build.
        objConfig.setValue("NumberOfPages", System.IO.Directory.GetFiles(K_ROOT_STORE_PATH, "*.tdb").Length)
        Try
            Try

                'clear item
                Me.renameContentFiles()
                Me.lstResult.Items.Clear()
                ' Read before spaces are replaced in the text box further down, so the folder is
                ' created and the jar copied under the path as it was typed.
                Dim strFile As String = Me.txtJarFolder.Text

                If strFile = "" Then
                    Me.lstResult.Items.Add("Invalid file name...")
                    MsgBox("لطفا مسير ذخيره فايل Jar را مشخص نماييد")
                    Exit Sub
                End If

                ''first check applicaiton name
                If Me.txtApplicationName.Text = "" Then
                    Me.lstResult.Items.Add("Application Name is empty...")
                    Me.txtApplicationName.Focus()
                    MsgBox("نام برنامه خالی است")
                    Exit Sub
                End If

                Me.txtJarFolder.Text = Me.txtJarFolder.Text.Replace(" ", "-")
                Me.setProgress(10)
                'check for Directory
                Me.lstResult.Items.Add("Check for directory name...")
                If Not System.IO.Directory.Exists(strFile) Then
                    Me.lstResult.Items.Add("Create directory of '" & strFile & "'...")
                    System.IO.Directory.CreateDirectory(strFile)
                End If
                Me.setProgress(20)

                'save menu.dat
                Me.lstResult.Items.Add("Save menu...")
                SaveMenu()

                Me.setProgress(30)

                ''clear output
                Me.lstResult.Items.Add("Clear output directory...")
                ' Output is emptied first because the copy loop below calls File.Copy without
                ' overwrite, which throws on a name already there. A file that cannot be deleted
                ' ends the build after its message, still passing through Finally.
                For Each s As String In System.IO.Directory.GetFiles(System.Windows.Forms.Application.StartupPath & "\Output")
                    Try
                        System.IO.File.Delete(s)
                    Catch exp As Exception
                        MsgBox(exp.Message)
                        Exit Sub
                    End Try
                Next

                Me.setProgress(40)
                Me.lstResult.Items.Add("Move Content Of Folder Data To Output...")
                ''move content of folder data to output folder
                For Each st As String In System.IO.Directory.GetFiles(K_ROOT_STORE_PATH)
                    ' Each top-level file of the store, menu.dat and the .tdb pages included, is
                    ' copied flat into Output under its own name. Subfolders are not copied.
                    Dim info As New IO.FileInfo(st)
                    Me.lstResult.Items.Add("Move '" & st & "' to '" & System.Windows.Forms.Application.StartupPath & "\Output\" & info.Name & "'..")
                    System.IO.File.Copy(st, System.Windows.Forms.Application.StartupPath & "\Output\" & info.Name)
                Next

                Me.setProgress(50)
                Me.lstResult.Items.Add("Generator charecters...")
                ' menu.dat is rendered first, then every page, all into Output. saveCharImage
                ' skips a glyph file that already exists, so a character shared by the menu and
                ' the pages is drawn once per font.
                generateCharacters(getContentOfFile(K_ROOT_STORE_PATH & "menu.dat"))

                For Each strContentFile As String In System.IO.Directory.GetFiles(K_ROOT_STORE_PATH, "*.tdb")
                    ' generateCharacters swallows its own errors and returns True, so this loop
                    ' goes through every page.
                    If generateCharacters(getContentOfFile(strContentFile)) = False Then
                        Exit Sub
                    End If
                Next

                Me.setProgress(60)

                Me.lstResult.Items.Add("Move package files...")
                ' Package files join the data and glyphs in Output, so the archive command's *
                ' picks up all of them together.
                copyFolders(System.Windows.Forms.Application.StartupPath & "\Package", System.Windows.Forms.Application.StartupPath & "\Output")

                Me.setProgress(70)
                Dim objFile As New clsFileAPI
                ' Every [APPLICATION-NAME] placeholder in the template manifest becomes the
                ' entered name before the manifest is written into Output.
                Dim strContent As String = objFile.GetFileContent(System.Windows.Forms.Application.StartupPath & "\Package\MANIFEST.MF", "", False).ToString
                strContent = strContent.Replace("[APPLICATION-NAME]", Me.txtApplicationName.Text)
                objFile.SaveFileContent(System.Windows.Forms.Application.StartupPath & "\Output\MANIFEST.MF", strContent, False, False)

                Dim objContentFile As New clsFileAPI
                ' The editor's raw text goes into the archive as content.txt.
                objContentFile.SaveFileContent(System.Windows.Forms.Application.StartupPath & "\Output\content.txt", Me.txtPreview.Text, False, True)

                Me.setProgress(80)
                Me.lstResult.Items.Add("Making Jar file...")
                ''Make Jar File
                Dim objProcess As New System.Diagnostics.Process()
                ' Arguments are -cvfm, the quoted jar name and MANIFEST.MF, then * for every file
                ' in the working directory. Double quotes are stripped from the name so they
                ' cannot break that quoting. Example: the name Demo gives -cvfm "Demo.jar"
                ' MANIFEST.MF *.
                Dim objStartInfo As New System.Diagnostics.ProcessStartInfo("jm.exe", "-cvfm """ & Me.txtApplicationName.Text.Replace("""", "") & ".jar"" MANIFEST.MF *")
                objStartInfo.WorkingDirectory = Path.Combine(System.Windows.Forms.Application.StartupPath, "Output")
                ' UseShellExecute must be False for the three redirects to work, and
                ' CreateNoWindow keeps a console window from appearing.
                objStartInfo.UseShellExecute = False
                objStartInfo.RedirectStandardInput = True
                objStartInfo.RedirectStandardOutput = True
                objStartInfo.RedirectStandardError = True
                objStartInfo.CreateNoWindow = True
                objProcess.StartInfo = objStartInfo
                objProcess.Start()

                Dim sIn As StreamWriter = objProcess.StandardInput
                Dim sOut As StreamReader = objProcess.StandardOutput
                Dim serr As StreamReader = objProcess.StandardError

                ' Standard output is read to its end, then standard error, and both are added to
                ' the result list as one text.
                Dim strOutput As String = sOut.ReadToEnd()
                strOutput &= serr.ReadToEnd()
                ' Each piece has CR and LF removed, so the result list shows one clean line per
                ' entry whichever separator Split used.
                For Each strError As String In strOutput.Split(vbNewLine)
                    Me.lstResult.Items.Add(strError.Replace(vbCr, "").Replace(Chr(10), "").Replace(vbNewLine, ""))
                Next
                objProcess.WaitForExit()

                objProcess.Close()

                ' Polls for the jar every 200 ms. After the 11th failed check and sleep (i reaches
                ' 11, about 2.2 seconds), the build is reported as failed.
                Dim i As Integer = 0
                Do While Not System.IO.File.Exists(System.Windows.Forms.Application.StartupPath & "\Output\" & Me.txtApplicationName.Text & ".jar")
                    System.Threading.Thread.Sleep(200)
                    i += 1
                    If i > 10 Then
                        MsgBox("Build failed")
                        Exit Sub
                    End If
                Loop


                Me.lstResult.Items.Add("Moving Jar file to '" & strFile & "\" & Me.txtApplicationName.Text & ".jar'...")
                ' A jar of the same name already in the target folder is overwritten.
                System.IO.File.Copy(System.Windows.Forms.Application.StartupPath & "\Output\" & Me.txtApplicationName.Text & ".jar", strFile & "\" & Me.txtApplicationName.Text & ".jar", True)


                ''End Progress Bar
                Me.lstResult.Items.Add("Bulding progress has been successfully done.")
                Me.setProgress(90)

                ''renameback
                Me.rollbackRenameContentFiles()
                Me.setProgress(100)

                ''open folder
                Dim stInfo As New ProcessStartInfo
                ' The message box is shown before the folder is opened through the shell, so the
                ' folder window appears only after the box is dismissed.
                MsgBox("فايل با موفقيت ذخيره شد")
                stInfo.UseShellExecute = True
                stInfo.FileName = strFile

                System.Diagnostics.Process.Start(stInfo)

                ''select last item
                Me.lstResult.SelectedIndex = Me.lstResult.Items.Count - 1
            Catch exp As Exception
                ''renameback
                Me.rollbackRenameContentFiles()
                ' Any exception in the steps above lands here after a rollback. Finally still runs
                ' afterwards, rolling back again and saving the tree.
                MsgBox("Error in building..." & vbNewLine & exp.Message)
            End Try
        Finally
            Me.rollbackRenameContentFiles()
            Me.SaveTree()
        End Try
    End Sub

    ''' <summary>
    ''' ProgressBar.Value throws outside the bar's range, so the build only ever passes the steps 10
    ''' to 100.
    ''' </summary>
    Private Sub setProgress(ByVal percentage As Integer)
        Me.prgBarBuild.Value = percentage
        Me.lblBuildResult.Text = percentage & "% has been finished."
    End Sub

    Private Sub btnBuild_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBuild.Click
        Me.build_project()
    End Sub

    ''' <summary>
    ''' Copies the DLL from the program folder into the system folder only when none is there, then
    ''' starts regsvr32 on it without waiting. Any failure, such as no write access to that folder,
    ''' is ignored.
    ''' </summary>
    Private Sub regSrv()
        Try
            Dim strFileName As String = Environment.ExpandEnvironmentVariables("%SystemRoot%/System32/MSVCP71.DLL")
            If File.Exists(strFileName) = False Then
                File.Copy(System.Windows.Forms.Application.StartupPath & "/MSVCP71.DLL", strFileName)
                Dim objProcess As New Process
                Dim objProcessInfo As New System.Diagnostics.ProcessStartInfo("regsvr32.exe", "MSVCP71.DLL")
                objProcess.StartInfo = objProcessInfo
                objProcess.Start()
            End If
        Catch exp As Exception
        End Try
    End Sub

    Private Sub picBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picBrowse.Click
        ' Only OK changes the jar folder; cancelling keeps the previous path.
        If Me.FolderBrowserDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
        Dim stFolder As String = Me.FolderBrowserDialog1.SelectedPath
        If stFolder IsNot Nothing Then
            Me.txtJarFolder.Text = stFolder
        End If
    End Sub


#End Region

    ''' <summary>
    ''' Wraps the current selection in a tag marker at the same position. Example: in abcd with bc
    ''' selected, tag B gives a[B:bc]d. With nothing selected, an empty [B:] goes in at the caret.
    ''' Each assignment to Text raises TextChanged, so the node is saved and the preview rebuilt
    ''' twice.
    ''' </summary>
    Private Sub AddTag(ByVal tag As String)
        Dim strChar As String = Me.txtPreview.Text.Substring(Me.txtPreview.SelectionStart, Me.txtPreview.SelectionLength)
        Dim intIndex As Integer = Me.txtPreview.SelectionStart
        Me.txtPreview.Text = Me.txtPreview.Text.Remove(intIndex, Me.txtPreview.SelectionLength)
        Me.txtPreview.Text = Me.txtPreview.Text.Insert(intIndex, String.Format("[{0}:{1}]", tag, strChar))
    End Sub


    Private Sub picBold_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.AddTag("B")
    End Sub


    Private Sub picUnderline_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.AddTag("U")
    End Sub


    Private Sub picItalic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.AddTag("I")
    End Sub


    ''' <summary>
    ''' Reads the plain text of a .doc file through late-bound Word automation. It shows a message
    ''' and returns an empty string when Word cannot be created, or when the file is not .doc or
    ''' will not open.
    ''' </summary>
    Private Function ReadMSWord(ByVal filePath As String) As String
        ' Careful, running this code can leave a long-running process in the Task Manager
        Dim wrdApp As Object
        Try
            wrdApp = CreateObject("Word.Application")
        Catch exp As Exception
            MsgBox("متاسفانه هيج نسخه نرم افزار ورد روي کامپبوتر شما يافت نشد")
            Return ""
        End Try

        Try
            ' A path without .doc is thrown into the same Catch as a failed open, so Word is quit
            ' in both cases.
            If Not filePath.ToLower.EndsWith(".doc") Then
                Throw New Exception("")
            End If
            wrdApp.Documents.Open(FileName:=filePath, ConfirmConversions:=False, _
                    ReadOnly:=False, AddToRecentFiles:=False, PasswordDocument:="", _
                    PasswordTemplate:="", Revert:=False, WritePasswordDocument:="", _
                    WritePasswordTemplate:="", Format:=0)
        Catch exp As Exception
            MsgBox("متاسفانه فايل مورد نظر غير قابل خواندن مي باشد")
            wrdApp.Quit()
            Return ""
        End Try

        ' Open makes the document the active one, so its whole text is read from ActiveDocument.
        ' The document is then closed without saving before Word quits.
        Dim strText As String = wrdApp.ActiveDocument.Content.Text
        wrdApp.ActiveDocument.Close(False)
        wrdApp.Quit()
        Return strText
    End Function

    Private Sub picSavePreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.SaveSelectedNode()
    End Sub

    ''' <summary>
    ''' The view is switched before the newly selected node's content is loaded into the editor.
    ''' </summary>
    Private Sub TreeView1_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        Me.switchView(False)
        Me.loadSelectedNode()
    End Sub

    Private Sub txtPreview_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPreview.KeyPress
        ' Character 1 is what Ctrl+A produces in KeyPress. The box selects everything, and Handled
        ' stops the character from being inserted.
        If e.KeyChar = ChrW(1) Then
            CType(sender, TextBox).SelectAll()
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Every edit saves the selected node and regenerates the preview HTML. Exceptions are
    ''' swallowed, so a failing save or file write does not interrupt typing.
    ''' </summary>
    Private Sub txtPreview_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPreview.TextChanged
        Try
            Me.SaveSelectedNode()
            Me.switchView(True)
        Catch exp As Exception
        End Try
    End Sub


    Private Sub switchView(ByVal isPreview As Boolean)
        isPreview = True
        Me.grpGalleryPreview.Visible = False
        ' The gallery picture is disposed before it is dropped, so its GDI resources are released
        ' each time the view changes.
        If Me.picGalleryPreview.Image IsNot Nothing Then
            Me.picGalleryPreview.Image.Dispose()
            Me.picGalleryPreview.Image = Nothing
        End If
        If isPreview Then
            Me.saveAndRefreshBrowser()
        Else
            Me.txtPreview.Visible = True
            Me.browser1.Visible = False
            Me.picEdit.Visible = False
            Me.picPreview.Visible = True
        End If
    End Sub

    Private Sub picEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picEdit.Click
        Me.switchView(False)
    End Sub

    Private Sub picPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picPreview.Click
        Me.switchView(True)
    End Sub

    Private Function translateImages(ByVal input As String) As String
        Dim objReg As New System.Text.RegularExpressions.Regex(K_IMAGE_CHAR_SEP & "([\w|\.|\-]*)" & K_IMAGE_CHAR_SEP, RegexOptions.IgnoreCase)
        Dim _coll As MatchCollection = objReg.Matches(input)

        Dim intColl As Integer = 0
        For intColl = 0 To _coll.Count - 1

            ' String.Replace changes every copy of the match at once, so a repeated marker is
            ' handled on its first match and later matches find nothing left to change.
            input = input.Replace(_coll(intColl).Groups(0).Value, "<img src='file:///" & K_ROOT_STORE_PATH & _coll(intColl).Groups(1).Value & "'>")
        Next

        objReg = New System.Text.RegularExpressions.Regex(K_MUSIC_CHAR_SEP & "([\w|\.|\-]*)" & K_MUSIC_CHAR_SEP, RegexOptions.IgnoreCase)
        _coll = objReg.Matches(input)

        intColl = 0
        For intColl = 0 To _coll.Count - 1

            ' Music markers become a fixed music.png icon from the program folder; the captured
            ' name is not used.
            input = input.Replace(_coll(intColl).Groups(0).Value, "<BR><BR><div align='center'><img src='file:///" & System.Windows.Forms.Application.StartupPath & "/music.png'></div>")
        Next

        objReg = New System.Text.RegularExpressions.Regex(K_VIDEO_CHAR_SEP & "([\w|\.|\-]*)" & K_VIDEO_CHAR_SEP, RegexOptions.IgnoreCase)
        _coll = objReg.Matches(input)

        intColl = 0
        For intColl = 0 To _coll.Count - 1

            ' Video markers likewise become a fixed video.gif icon, and their name is dropped.
            input = input.Replace(_coll(intColl).Groups(0).Value, "<BR><BR><div align='center'><img src='file:///" & System.Windows.Forms.Application.StartupPath & "/video.gif'></div>")
        Next

        Return input
    End Function
    ''<IMAGE:menu.gif>U+FDE9menu.gifU+FDE9
    Private Sub saveAndRefreshBrowser()
        If Me.TreeView1 Is Nothing Then
            Exit Sub
        End If
        Dim objTranslator As New Translator.clsTranslator(K_ROOT_STORE_PATH)
        ' CRLF pairs turn into <BR> before translation, so line breaks survive into the HTML.
        ' Media markers are expanded only after translation.
        Dim stHtml As String = objTranslator.translate(Me.txtPreview.Text.Replace(Chr(13) & Chr(10), "<BR>"))
        stHtml = translateImages(stHtml)
        Dim strDirectionTd As String = ""
        Dim strAlignTd As String = ""
        ' Only ltr and rtl set the cell's dir and align; any other value leaves both attributes
        ' empty.
        If strDirection = "ltr" Then
            strDirectionTd = "ltr"
            strAlignTd = "left"
        ElseIf strDirection = "rtl" Then
            strDirectionTd = "rtl"
            strAlignTd = "right"
        End If
        stHtml = "<table width='100%' border='0' >" + "<tr>" + "<td dir='" + strDirectionTd + "' align='" + strAlignTd + "'>" + stHtml + "</td>" + "</tr>" + "</table>"
        If Not Me.TreeView1.SelectedNode Is Nothing Then
            Dim strSelected As String = Me.getSelectedIndex(NodePart.FileName)
            ' There is one preview file per node, named by the node's file-name part, under temp
            ' beside the executable. That folder must already exist, because StreamWriter does not
            ' create it.
            Dim stFile As String = System.Windows.Forms.Application.StartupPath & "/temp/" & strSelected & ".html"

            ' The file is written as UTF-8 and closed before Navigate, so the browser reads it
            ' complete.
            Dim sw1 As New System.IO.StreamWriter(stFile, False, System.Text.Encoding.UTF8)
            sw1.Write("<html><head><title>Preview</title><style>td,h,u,i,b{font-size:8.25 pt;font-family:tahoma;}</style></head><body bottomMargin='0' leftMargin='0' topMargin='0' rightMargin='0'>" & stHtml & "</body></html>")
            sw1.Flush()
            sw1.Close()
            Me.browser1.Navigate(stFile)
        End If

    End Sub

    Private Sub picLtr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picLtr.Click
        ' saveAndRefreshBrowser reads the direction set here when it builds the table cell around
        ' the preview.
        strDirection = "ltr"
        txtPreview.TextAlign = HorizontalAlignment.Left
        Me.SaveSelectedNode()
    End Sub
    Private Sub picRtl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picRtl.Click
        strDirection = "rtl"
        txtPreview.TextAlign = HorizontalAlignment.Right
        Me.SaveSelectedNode()
    End Sub
    ''' <summary>
    ''' Lists in lstAllFonts the installed families not already chosen, compared case-insensitively.
    ''' When nothing is chosen yet, Tahoma moves to the chosen list with the suffix (13), the pixel
    ''' size that generateCharacters parses back out.
    ''' </summary>
    Private Sub fillFontList()
        Dim lst As New InstalledFontCollection
        Dim family As FontFamily
        Me.lstAllFonts.Items.Clear()

        For Each family In lst.Families
            Dim blnExists As Boolean = False
            For Each f As String In Me.lstSelectedFonts.Items
                If f.ToLower = family.Name.ToLower Then
                    blnExists = True
                End If
            Next
            If Not blnExists Then
                Me.lstAllFonts.Items.Add(family.Name)
            End If
        Next
        If Me.lstAllFonts.Items.Count > 0 And Me.lstSelectedFonts.Items.Count = 0 Then
            Dim intIndex As Integer = 0
            Dim intLoop As Integer
            For intLoop = 0 To Me.lstAllFonts.Items.Count - 1
                If LCase(Me.lstAllFonts.Items(intLoop)) = "tahoma" Then
                    intIndex = intLoop
                    Me.lstSelectedFonts.Items.Add(Me.lstAllFonts.Items(intLoop) & "(13)")
                    Exit For
                End If
            Next
            Me.lstAllFonts.Items.RemoveAt(intIndex)
        End If
    End Sub

    ''' <summary>
    ''' Draws one character to a PNG named by size and character code in a fixed folder, replacing
    ''' any file already there. Its sizing rules are the same as saveCharImage's.
    ''' </summary>
    Private Sub saveCharImage2(ByVal ch As Char, ByVal fnt As Font, ByVal g As Graphics, ByVal intSize As Integer)
        Dim strPath As String = "C:\galnerex\fonts\"
        If Not Directory.Exists(strPath) Then
            Directory.CreateDirectory(strPath)
        End If
        strPath = strPath & "fonts_" & intSize & "_" & AscW(ch).ToString & ".png"

        Dim objBrush As System.Drawing.Brush = New System.Drawing.SolidBrush(Me.btnMenuFontColor.BackColor)
        Dim objRec As RectangleF = MeasureCharacterRangesRegions(g, ch.ToString, fnt)
        If ch = ChrW(1613) Or ch = ChrW(1616) Or ch = ChrW(1621) Then
            objBrush = System.Drawing.Brushes.Red
            objRec = New RectangleF(2, 17, 5, 19)
        ElseIf ch > ChrW(1610) And ch < ChrW(1621) Then
            objBrush = System.Drawing.Brushes.Red
            objRec = New RectangleF(2, 2, 5, 19)
        ElseIf Not ch = Chr(32) Then
            If objRec.Width = 0 Then
                Exit Sub
            End If
        Else

            objRec = New RectangleF(0, 0, 4, 15)
        End If
        Dim intWidth As Integer = 0
        If ch = ChrW(65268) Or ch = ChrW(65267) Or ch = ChrW(65175) Or ch = ChrW(65176) Then
            intWidth = 0
        End If

        ''prepare output directory 
        Dim objBitmap As New Bitmap(round(objRec.Width), round(objRec.Height))
        Dim _g As Graphics = Graphics.FromImage(objBitmap)
        _g.FillRectangle(Brushes.Transparent, 0, 0, round(objRec.Width), round(objRec.Height))
        _g.DrawString(ch, fnt, objBrush, CSng(intWidth), 0, StringFormat.GenericTypographic)
        objBitmap.Save(strPath)
    End Sub

    ''' <summary>
    ''' Renders one character as an image in Output named fonts_&lt;fontId&gt;_&lt;code&gt;.font.
    ''' Example: font 1 and a space (code 32) give fonts_1_32.font. An existing file is kept as it
    ''' is, so each character is drawn once per font per build.
    ''' </summary>
    Private Sub saveCharImage(ByVal ch As Char, ByVal fnt As Font, ByVal g As Graphics, ByVal fontId As Integer)
        Dim strPath As String = Application.StartupPath & "/Output/"
        If Not Directory.Exists(strPath) Then
            Directory.CreateDirectory(strPath)
        End If
        strPath = strPath & "fonts_" & fontId & "_" & AscW(ch).ToString & ".font"
        If File.Exists(strPath) Then
            Exit Sub
        End If
        Dim objBrush As System.Drawing.Brush = New System.Drawing.SolidBrush(Me.btnMenuFontColor.BackColor)
        ' The box comes from the measured bounds of the character alone. Only its width and height
        ' size the bitmap, and drawing always starts at the bitmap's top-left.
        Dim objRec As RectangleF = MeasureCharacterRangesRegions(g, ch.ToString, fnt)
        ' Codes 1613, 1616 and 1621 take the first fixed 5 by 19 box, and the other codes from
        ' 1611 to 1620 take the second. Both are drawn in red instead of the menu font colour.
        If ch = ChrW(1613) Or ch = ChrW(1616) Or ch = ChrW(1621) Then
            objBrush = System.Drawing.Brushes.Red
            objRec = New RectangleF(2, 17, 5, 19)
        ElseIf ch > ChrW(1610) And ch < ChrW(1621) Then
            objBrush = System.Drawing.Brushes.Red
            objRec = New RectangleF(2, 2, 5, 19)
        ElseIf Not ch = Chr(32) Then
            ' Any other non-space character that measures zero wide gets no file at all.
            If objRec.Width = 0 Then
                Exit Sub
            End If
        Else

            ' The space gets a fixed 4 by 15 box instead of its measurement.
            objRec = New RectangleF(0, 0, 4, 15)
        End If

        Dim intWidth As Integer = 0
        If ch = ChrW(65268) Or ch = ChrW(65267) Or ch = ChrW(65175) Or ch = ChrW(65176) Then
            intWidth = 0
        End If

        ''prepare output directory 
        Dim objBitmap As New Bitmap(round(objRec.Width), round(objRec.Height))
        Dim _g As Graphics = Graphics.FromImage(objBitmap)
        ' A new bitmap starts fully transparent, and filling it with Transparent leaves it so, so
        ' only the glyph's pixels are painted.
        _g.FillRectangle(Brushes.Transparent, 0, 0, round(objRec.Width), round(objRec.Height))
        _g.DrawString(ch, fnt, objBrush, CSng(intWidth), 0, StringFormat.GenericTypographic)
        ' Image.Save without a format writes PNG for a new bitmap, whatever the .font extension
        ' suggests.
        objBitmap.Save(strPath)
        _g.Dispose()
        objBitmap.Dispose()
    End Sub

    ''convert single to integer
    Private Function round(ByVal value As Single) As Integer
        If value.ToString.IndexOf(".") > -1 Then
            Return value.ToString.Substring(0, value.ToString.IndexOf("."))
        End If
        Return Math.Round(value)
    End Function

    ''' <summary>
    ''' Renders every character of the text, in its shaped form, once for each chosen font. An entry
    ''' like Tahoma(13) splits into the name Tahoma and pixel size 13, and an entry without brackets
    ''' uses 12. The font's 1-based position in the list becomes the fontId in the file names.
    ''' </summary>
    Private Function generateCharacters(ByVal strTextToGenerate As String) As Boolean
        For intTempIndex As Integer = 0 To Me.lstSelectedFonts.Items.Count - 1
            Dim fontName As String = Me.lstSelectedFonts.Items(intTempIndex)
            Dim fontSize As Integer = 12
            If fontName.EndsWith(")") Then
                fontSize = fontName.Substring(fontName.LastIndexOf("(")).Replace("(", "").Replace(")", "")
                fontName = fontName.Substring(0, fontName.LastIndexOf("("))
            End If

            ' The padding means a space glyph is saved for every text. A space joins nothing, so
            ' the letters at both ends keep the forms they would have without it.
            Dim strText As String = " " & strTextToGenerate & " "
            ' decisionChar replaces each letter with the code of its presentation form, so the
            ' files are named by the glyph actually shown.
            Dim arr() As Integer = clsChrManagement.decisionChar(strText)
            Try
                Dim fnt1 As New Font(fontName, Convert.ToSingle(fontSize), GraphicsUnit.Pixel)
                For Each intChar As Integer In arr
                    Try
                        ' A fresh Graphics from the form is used only for measuring and is
                        ' disposed after each character. A failure on one character skips only
                        ' that character.
                        Using g As Graphics = Me.CreateGraphics
                            Me.saveCharImage(ChrW(intChar), fnt1, g, intTempIndex + 1)
                        End Using
                    Catch exp As Exception
                    End Try
                Next
            Catch exp As Exception
            End Try
        Next
        ' Errors are swallowed above, so every path returns True.
        Return True
    End Function
End Class
