' Handles the editor side of the main form. It manages a selected-font list of at most three
' entries and edits txtPreview (date and time, clipboard, print preview). It imports media and
' documents into the text as separator-wrapped markers, and opens and saves projects by mirroring
' files between the project folder and K_ROOT_STORE_PATH. Spell checking runs on a background
' thread that shares form fields with Timer1_Tick, which polls them to lock the editor and show
' suggestions. Gallery images are stored as "g_<node>_<n>.g" files whose numbering must match the
' order of the gallery text and lstGallery.
Imports System
Imports System.Data
Imports System.Collections
Imports System.IO
Imports System.Windows.Forms
Imports System.Threading
Imports JALNOREL.OfficeFileReader
Imports System.Text.Encoding
Imports System.Text.RegularExpressions

Imports System.Drawing.Drawing2D


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shown by Timer1_Tick when a misspelled range is pending, and hidden again by the ignore,
    ''' confirm and cancel handlers.
    ''' </summary>
    Private WithEvents panelSuggestion As Panel

#Region "Fonts Settings"

    ''' <summary>
    ''' Adds the chosen font and size as one entry, e.g. "Tahoma(13)". The visibility guard lets
    ''' double-click follow the same limits as the button, so additions through here stop at three
    ''' entries.
    ''' </summary>
    Private Sub AddFont()
        If picAddFont.Visible = False Then Exit Sub
        ' With nothing picked, the first font in the list is used.
        If lstAllFonts.SelectedIndex = -1 Then
            lstAllFonts.SelectedIndex = 0
        End If
        lstSelectedFonts.Items.Add(lstAllFonts.SelectedItem & "(" & lstFontSize.SelectedItem & ")")
        fillFontList()
        ' For example, after the third add the count is 3, so the add button hides and the remove
        ' button shows.
        picRemoveFont.Visible = (lstSelectedFonts.Items.Count > 1)
        picAddFont.Visible = (lstSelectedFonts.Items.Count < 3)
    End Sub

    ''' <summary>
    ''' Removes the selected entry, or the first one if none is selected. The remove button is
    ''' hidden at one entry, so these handlers cannot empty the list.
    ''' </summary>
    Private Sub RemoveFont()
        If picRemoveFont.Visible = False Then Exit Sub
        If lstSelectedFonts.SelectedIndex = -1 Then
            lstSelectedFonts.SelectedIndex = 0
        End If
        lstSelectedFonts.Items.RemoveAt(lstSelectedFonts.SelectedIndex)
        fillFontList()
        picRemoveFont.Visible = (lstSelectedFonts.Items.Count > 1)
        picAddFont.Visible = (lstSelectedFonts.Items.Count < 3)
    End Sub

    Private Sub picAddFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picAddFont.Click
        AddFont()
    End Sub

    Private Sub picRemoveFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picRemoveFont.Click
        RemoveFont()
    End Sub

    ''' <summary>
    ''' Double-click goes through the same guarded path as the add button.
    ''' </summary>
    Private Sub lstAllFonts_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstAllFonts.DoubleClick
        AddFont()
    End Sub

    Private Sub lstSelectedFonts_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstSelectedFonts.DoubleClick
        RemoveFont()
    End Sub
#End Region

#Region "Editor Menu"
    Private Sub picInsertDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picInsertDate.Click
        ' Inserts at the caret without replacing any selected text, by rebuilding the whole Text.
        txtPreview.Text = txtPreview.Text.Insert(txtPreview.SelectionStart, Now.ToLongDateString())
    End Sub

    Private Sub picInsertTime_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picInsertTime.Click
        txtPreview.Text = txtPreview.Text.Insert(txtPreview.SelectionStart, Now.ToLongTimeString())
    End Sub

    Private Sub picSpellChecker_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picSpellChecker.Click
        ' The checker receives the current text and the form. It runs on its own thread, and
        ' Timer1_Tick picks up its progress from shared form fields rather than from callbacks.
        objSpellChecker = New spellChecker(txtPreview.Text, Me)
        threadSpellChecker = New Thread(AddressOf objSpellChecker.check)

        threadSpellChecker.Start()
    End Sub

    Private Sub picNewPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Only an OK answer clears the text and both lists.
        If MessageBox.Show("مطمین هستید که میخواهید همه محتوای این آیتم را پاک کنید؟", "Clear Content", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.OK Then
            txtPreview.Text = ""
            lstGallery.Items.Clear()
            lstResult.Items.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Stores the colour as six hex digits, RRGGBB. For example, R=255, G=8, B=0 gives "FF" &amp;
    ''' "08" &amp; "00" = "FF0800", and PadLeft keeps single-digit bytes two characters wide.
    ''' </summary>
    Private Sub picBackColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim strRed, strGreen, strBlue, strHex As String
        ColorDialog1.ShowDialog()

        txtPreview.BackColor = ColorDialog1.Color

        strRed = ColorDialog1.Color.R.ToString("X").PadLeft(2, "0")
        strGreen = ColorDialog1.Color.G.ToString("X").PadLeft(2, "0")
        strBlue = ColorDialog1.Color.B.ToString("X").PadLeft(2, "0")

        strHex = strRed & strGreen & strBlue

        objConfig.setValue("theme-backcolor", strHex)
    End Sub

    ''' <summary>
    ''' Runs on the UI thread and acts as the meeting point for background spell checking and
    ''' deferred tree saving.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' The done icon needs both a finished check and a live thread reference, which the cancel
        ' handler clears.
        If bolSuggestionEnd And Not threadSpellChecker Is Nothing Then
            picSuggestionDone.Visible = True
        Else
            picSuggestionDone.Visible = False
        End If

        ' DragDrop only raises this flag, so SaveTree runs on a later tick rather than inside the
        ' drop event.
        If bolDragDropOccured Then
            SaveTree()
            bolDragDropOccured = False
        End If

        ' While bolSuggestionEnd is False, the editor stays read-only and the waiting icon stays
        ' visible.
        txtPreview.ReadOnly = Not bolSuggestionEnd
        picWaiting.Visible = Not bolSuggestionEnd


        ' A value above -1 means the checker has reported a word range and is waiting for the
        ' user.
        If iStartSelect > -1 Then
            ' Spins on the UI thread until the suggestion collection has been assigned.
            While arrSuggestions Is Nothing

            End While
            ' The checker is held while the suggestion panel is open and resumed by the ignore, confirm
            ' or cancel handlers.
            If Not threadSpellChecker Is Nothing Then threadSpellChecker.Suspend()

            panelSuggestion.Visible = True
            txtPreview.Focus()
            txtPreview.Select(iStartSelect, iLengthSelect)
            lstSuggestion.Items.Clear()
            ' The enumerator type means arrSuggestions is a StringCollection.
            Dim itm As Specialized.StringEnumerator = arrSuggestions.GetEnumerator()
            Dim strItem As String
            While itm.MoveNext()
                strItem = itm.Current
                lstSuggestion.Items.Add(strItem)
            End While
            ' Clearing the collection makes the next report wait for fresh suggestions. The range
            ' is copied to the holder fields for the confirm handler, and resetting iStartSelect
            ' to -1 keeps the next tick from reopening the panel.
            arrSuggestions = Nothing
            iStartSelectHolder = iStartSelect
            iLengthSelectHolder = iLengthSelect
            iStartSelect = -1
            iLengthSelect = -1
        End If
    End Sub

    Private Sub picIgnoreSuggestion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picIgnoreSuggestion.Click
        ' Lets the checker move past the word and leaves the text as it is.
        threadSpellChecker.Resume()
        panelSuggestion.Visible = False
    End Sub

    Private Sub picConfirmSuggestion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picConfirmSuggestion.Click
        If lstSuggestion.SelectedItem Is Nothing Then
            MsgBox("Please select an item")
            Exit Sub
        End If

        txtPreview.Text = txtPreview.Text.Remove(iStartSelectHolder, iLengthSelectHolder)
        txtPreview.Text = txtPreview.Text.Insert(iStartSelectHolder, lstSuggestion.SelectedItem)

        threadSpellChecker.Resume()
        panelSuggestion.Visible = False


    End Sub

    ''' <summary>
    ''' The checker is switched off and resumed, so its thread ends. Setting bolSuggestionEnd makes
    ''' the next tick unlock the editor, and clearing threadSpellChecker keeps the done icon hidden.
    ''' </summary>
    Private Sub picCancelSuggestion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picCancelSuggestion.Click
        objSpellChecker.bolActivate = False
        threadSpellChecker.Resume()
        threadSpellChecker = Nothing
        bolSuggestionEnd = True
        panelSuggestion.Visible = False
    End Sub

    Private Sub picCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picCut.Click
        Dim strContent As String = txtPreview.Text
        ' Takes the selected slice; the empty check keeps an empty selection off the clipboard.
        strContent = strContent.Substring(txtPreview.SelectionStart, txtPreview.SelectionLength)
        If strContent <> "" Then Clipboard.SetText(strContent)
        ' The selection is removed by rebuilding Text from the remaining characters.
        txtPreview.Text = txtPreview.Text.Remove(txtPreview.SelectionStart, txtPreview.SelectionLength)
    End Sub

    Private Sub picCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picCopy.Click
        Dim strContent As String = txtPreview.Text
        strContent = strContent.Substring(txtPreview.SelectionStart, txtPreview.SelectionLength)
        If strContent <> "" Then Clipboard.SetText(strContent)
        txtPreview.SelectionStart = txtPreview.SelectionStart
    End Sub

    Private Sub picPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picPaste.Click
        ' Pastes at the caret without replacing the selection; with no text on the clipboard,
        ' GetText returns an empty string.
        txtPreview.Text = txtPreview.Text.Insert(txtPreview.SelectionStart, Clipboard.GetText())
    End Sub

    Private Sub picPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picPrint.Click
        ' The editor text goes into the HTML body unescaped, so any markup in it is rendered. The
        ' file beside the executable is overwritten on each print.
        Dim strPath As String = Application.StartupPath & "/temp.print.htm"
        Dim objStreamWriter As New StreamWriter(strPath, False, UTF8)
        objStreamWriter.Write("<html><head><title>JALNOREL Print Preview</title></head><body>" & txtPreview.Text & "<BR><BR><BR><a href='javascript:void(0);return false;' onclick='javascript:window.print();' style='color:#565656;font-family:tahoma;font-size:10px;'>print</font></a></body></html>")
        objStreamWriter.Flush()
        objStreamWriter.Close()

        Dim objStartInfo As New System.Diagnostics.ProcessStartInfo
        ' Shell execution opens the .htm with its associated program, where the "print" link calls
        ' window.print().
        objStartInfo.UseShellExecute = True
        objStartInfo.FileName = strPath
        System.Diagnostics.Process.Start(objStartInfo)
    End Sub

    Private Sub picMenuColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim objMenuColor As MenuColor = New MenuColor()
        objMenuColor.ShowDialog()
    End Sub


#End Region

#Region "Add media"

    ''' <summary>
    ''' Copies the chosen file into the store under its own name, overwriting a same-named file. The
    ''' whole editor text is replaced by the name wrapped in K_MUSIC_CHAR_SEP on both sides.
    ''' </summary>
    Private Sub AddMusic()
        OpenFileDialog1.Filter = "Audio files(wav,jts,mid,amr,awb,kar)|*.wav;*.jts;*.mid;*.amr;*.awb;*.kar"
        If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
        If OpenFileDialog1.FileName = "" Then Exit Sub

        Dim objFileInfo As New FileInfo(OpenFileDialog1.FileName)
        File.Copy(OpenFileDialog1.FileName, K_ROOT_STORE_PATH & objFileInfo.Name, True)

        txtPreview.Text = K_MUSIC_CHAR_SEP & objFileInfo.Name & K_MUSIC_CHAR_SEP
    End Sub


    ''' <summary>
    ''' Works like AddMusic but with K_VIDEO_CHAR_SEP. Pictures, by contrast, are inserted at the
    ''' caret.
    ''' </summary>
    Private Sub AddMovie()
        OpenFileDialog1.Filter = "Video files(mp4,mpg,3gp)|*.mp4;*.mpg;*.3gp"
        If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub

        If OpenFileDialog1.FileName = "" Then Exit Sub

        Dim objFileInfo As New FileInfo(OpenFileDialog1.FileName)
        File.Copy(OpenFileDialog1.FileName, K_ROOT_STORE_PATH & objFileInfo.Name, True)

        txtPreview.Text = K_VIDEO_CHAR_SEP & objFileInfo.Name & K_VIDEO_CHAR_SEP

    End Sub

    ''' <summary>
    ''' The text the reader puts into strResult replaces the whole editor content. The PowerPoint,
    ''' Excel and PDF handlers follow the same pattern.
    ''' </summary>
    Private Sub picAddWord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picAddWord.Click
        OpenFileDialog1.Filter = "Word Document(doc)|*.doc"
        If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
        If OpenFileDialog1.FileName = "" Then Exit Sub
        Dim objReader As New OfficeFileReader.OfficeFileReader
        Dim strResult As String = ""
        objReader.GetText(OpenFileDialog1.FileName, strResult)
        txtPreview.Text = strResult
    End Sub

    Private Sub picAddPowerpoint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picAddPowerpoint.Click
        OpenFileDialog1.Filter = "Microsoft PowerPoint(.ppt)|*.ppt"
        If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
        If OpenFileDialog1.FileName = "" Then Exit Sub
        Dim objReader As New OfficeFileReader.OfficeFileReader
        Dim strResult As String = ""
        objReader.GetText(OpenFileDialog1.FileName, strResult)
        txtPreview.Text = strResult
    End Sub

    Private Sub picAddExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picAddExcel.Click
        OpenFileDialog1.Filter = "Microsoft Excel(.xls)|*.xls"
        If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
        If OpenFileDialog1.FileName = "" Then Exit Sub
        Dim objReader As New OfficeFileReader.OfficeFileReader
        Dim strResult As String = ""
        objReader.GetText(OpenFileDialog1.FileName, strResult)
        txtPreview.Text = strResult
    End Sub

    ''' <summary>
    ''' Reads the whole file in the system default code page; this StreamReader constructor still
    ''' honours a byte-order mark if one is present.
    ''' </summary>
    Private Function getStringFromFile(ByVal strPath As String) As String
        Dim objStreamReader = New StreamReader(strPath, System.Text.Encoding.Default)
        Dim allLines As String = objStreamReader.ReadToEnd
        objStreamReader.Close()
        Return allLines
    End Function


    ''' <summary>
    ''' Turns a web page into plain text in a fixed order. Decimal entities are decoded first, then
    ''' line breaks are set, title and script blocks are dropped with their contents, the remaining
    ''' tags are stripped, and finally blank lines and line ends are tidied.
    ''' </summary>
    Private Sub picAddHtml_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picAddHtml.Click
        OpenFileDialog1.Filter = "Web Page|*.html;*.htm"
        If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
        If OpenFileDialog1.FileName = "" Then Exit Sub

        Dim allLines As String = getStringFromFile(OpenFileDialog1.FileName)

        ' Decimal entities such as "&#1587;" become the character with that code; hex entities
        ' like "&#x41;" are not matched and stay as they are.
        Dim objReg As New System.Text.RegularExpressions.Regex("(&#\d*;)", RegexOptions.IgnoreCase)
        Dim objMatch As MatchCollection
        objMatch = objReg.Matches(allLines)
        Dim i As Integer
        For i = 0 To objMatch.Count - 1
            ' Replace swaps every copy of the entity at once, so later matches of the same text
            ' find nothing left to change. Values outside the Unicode range make ConvertFromUtf32
            ' throw.
            allLines = allLines.Replace(objMatch(i).Groups(0).Value, Char.ConvertFromUtf32(Val(objMatch(i).Groups(0).Value.Replace("&#", "").Replace(";", ""))))
        Next
        ' Matches <br>, </br>, <br/> and <br /> case-sensitively; "<BR>" is left for the generic
        ' tag stripping below, which removes it without adding a line break.
        allLines = Regex.Replace(allLines, "</?br\s?\/?>", vbCrLf)
        Dim intFindEndExp, intFindStartExp As Integer

        ' Searches a lowercased copy so that "<TITLE" is found too. For example,
        ' "<title>Home</title>Hi" has start 0 and end 11, so 11 - 0 + 8 = 19 characters go and
        ' "Hi" remains.
        Do While allLines.ToLower.IndexOf("<title") > -1
            intFindStartExp = allLines.ToLower.IndexOf("<title")
            intFindEndExp = allLines.ToLower.IndexOf("</title>")
            ' Without a closing tag the loop stops; the opening tag is later stripped, but its
            ' text stays.
            If intFindEndExp = -1 Then Exit Do
            allLines = allLines.Remove(intFindStartExp, intFindEndExp - intFindStartExp + "</title>".Length).Replace(vbTab, "").Trim

        Loop

        Do While allLines.ToLower.IndexOf("<script") > -1
            intFindStartExp = allLines.ToLower.IndexOf("<script")
            intFindEndExp = allLines.ToLower.IndexOf("</script>")
            If intFindEndExp = -1 Then Exit Do
            allLines = allLines.Remove(intFindStartExp, intFindEndExp - intFindStartExp + "</script>".Length).Replace(vbTab, "").Trim

        Loop

        ' The closing ">" is searched from the "<" onward, so a stray ">" earlier in the text is
        ' not used.
        Do While allLines.IndexOf("<") > -1
            intFindStartExp = allLines.IndexOf("<")
            intFindEndExp = allLines.IndexOf(">", intFindStartExp)
            ' An unclosed "<" ends stripping and leaves the rest of the text as it is.
            If intFindEndExp = -1 Then Exit Do
            allLines = allLines.Remove(intFindStartExp, intFindEndExp - intFindStartExp + ">".Length).Replace(vbTab, "").Trim
        Loop

        ' One pass is not repeated, so four line breaks in a row become two rather than one.
        allLines = Replace(allLines, vbCrLf & vbCrLf, vbCrLf)

        Dim strResult As String = ""
        ' Splitting on CR leaves each LF at the start of the next piece, which is removed below.
        ' Every line is trimmed and ends with CRLF, including the last.
        Dim arrLines As String() = allLines.Split(vbCr)
        Dim strLine As String
        Dim j As Integer
        For j = 0 To arrLines.Length - 1
            strLine = arrLines(j)
            strLine = strLine.Replace(vbCr, "").Replace(vbLf, "").Replace(vbCrLf, "")
            strResult &= strLine.Trim & vbCrLf
        Next

        allLines = strResult


        txtPreview.Text = allLines
    End Sub

    Private Sub picAddPDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picAddPDF.Click
        OpenFileDialog1.Filter = "Adobe PDF|*.pdf"
        If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
        If OpenFileDialog1.FileName = "" Then Exit Sub
        Dim objReader As New OfficeFileReader.OfficeFileReader
        Dim strResult As String = ""
        objReader.GetText(OpenFileDialog1.FileName, strResult)
        txtPreview.Text = strResult

    End Sub

    ''' <summary>
    ''' Unlike audio and video, the picture marker is inserted at the caret and the existing text is
    ''' kept.
    ''' </summary>
    Private Sub picAddPic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picAddPic.Click
        OpenFileDialog1.Filter = "All Images(jpg,gif,png,bmp)|*.jpg;*.gif;*.png;*.bmp"
        If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
        If OpenFileDialog1.FileName = "" Then Exit Sub

        Dim objFileInfo As New FileInfo(OpenFileDialog1.FileName)
        File.Copy(OpenFileDialog1.FileName, K_ROOT_STORE_PATH & objFileInfo.Name, True)

        txtPreview.Text = txtPreview.Text.Insert(txtPreview.SelectionStart, K_IMAGE_CHAR_SEP & objFileInfo.Name & K_IMAGE_CHAR_SEP)
    End Sub
#End Region

#Region "Left Menu"

    Private Sub picLogo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        tabMain.SelectedTab = tabLogos
    End Sub

    ''' <summary>
    ''' After the modal language dialog closes, LabelChanger relabels the form and iLangCounter is
    ''' reset.
    ''' </summary>
    Private Sub picLanguage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim objLanguageMnu As mnuLanguages = New mnuLanguages
        objLanguageMnu.ShowDialog()
        LabelChanger(Me)
        iLangCounter = 0
    End Sub
#End Region

#Region "Project File Control"
    Private Sub mnuOpenProject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOpenProject.Click
        ' The caller's filter is saved so it can be restored at the end, whether or not a project
        ' was opened.
        Dim strFilterSave As String = OpenFileDialog1.Filter
        OpenFileDialog1.Filter = "M-CMS Project|*.jalnorel"
        ' Cancelling blanks FileName, so the loading block below is skipped.
        If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then OpenFileDialog1.FileName = ""


        If Not OpenFileDialog1.FileName = "" Then
            ' Unselected first: Mono keeps a cleared node as SelectedNode, which the refresh below reads.
            TreeView1.SelectedNode = Nothing
            TreeView1.Nodes.Clear()
            ' Image.FromFile keeps its file locked, so the preview is released before the store
            ' files are deleted.
            If Not picGalleryPreview.Image Is Nothing Then picGalleryPreview.Image.Dispose() : picGalleryPreview.Image = Nothing
            Dim fi As FileInfo
            fi = New FileInfo(OpenFileDialog1.FileName)
            ' Only the folder of the chosen .jalnorel file is used; its contents are not read
            ' here.
            project_path = fi.DirectoryName

            ' Clears the top-level files of the store before copying the project in; subfolders
            ' are not touched by this loop.
            Dim arrFiles() As String = Directory.GetFiles(K_ROOT_STORE_PATH)
            Dim strFile As String
            Dim i As Integer
            For i = 0 To arrFiles.Length - 1
                strFile = arrFiles(i)
                File.Delete(strFile)
            Next
            copyFolders(project_path, K_ROOT_STORE_PATH)
            loadProject()
            switchView(False)
        End If
        OpenFileDialog1.Filter = strFilterSave
    End Sub

    ''' <summary>
    ''' End stops the process at once, without raising the form's closing events.
    ''' </summary>
    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        End
    End Sub

    Private Sub mnuSaveProject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSaveProject.Click
        If (txtApplicationName.Text = "") Then
            MsgBox("نام برنامه وارد نشده است")
            txtApplicationName.Focus()
            Exit Sub
        Else

            ' The first save asks for a parent folder and appends the application name; later
            ' saves reuse project_path. Save As always asks.
            If project_path = "" Then
                If folderSaver.ShowDialog() <> DialogResult.OK Then Exit Sub
                If folderSaver.SelectedPath = "" Then Exit Sub
                project_path = folderSaver.SelectedPath & "/" & txtApplicationName.Text
            End If
            saveProject()
        End If

    End Sub

    Private Sub mnuSaveAsProject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSaveAsProject.Click
        If (txtApplicationName.Text = "") Then
            MsgBox("نام برنامه وارد نشده است")
            txtApplicationName.Focus()
            Exit Sub
        Else

            If folderSaver.ShowDialog() <> DialogResult.OK Then Exit Sub
            If folderSaver.SelectedPath = "" Then Exit Sub
            project_path = folderSaver.SelectedPath & "/" & txtApplicationName.Text
            saveProject()
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the store into project_path: its top-level files are deleted first, then copyFolders
    ''' copies the store across.
    ''' </summary>
    Private Sub saveProject()
        'Clear the content of the project
        If Not picGalleryPreview.Image Is Nothing Then picGalleryPreview.Image.Dispose() : picGalleryPreview.Image = Nothing

        If Not Directory.Exists(project_path) Then Directory.CreateDirectory(project_path)
        Dim arrFiles() As String = Directory.GetFiles(project_path)
        Dim strFile As String
        Dim i As Integer
        For i = 0 To arrFiles.Length - 1
            strFile = arrFiles(i)
            File.Delete(strFile)
        Next

        copyFolders(K_ROOT_STORE_PATH, project_path)
        'Save project name
        Dim objStreamWriter As New StreamWriter(project_path & "/project.jalnorel", False)
        ' project.jalnorel holds only the application name.
        objStreamWriter.Write(txtApplicationName.Text)
        objStreamWriter.Flush()
        objStreamWriter.Close()

        switchView(False)
        MsgBox("Saved successfully")

    End Sub

    Private Sub mnuLang_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLang.Click
        Dim objLanguageMnu As mnuLanguages = New mnuLanguages
        objLanguageMnu.ShowDialog()
        LabelChanger(Me)
        iLangCounter = 0
    End Sub
    ''' <summary>
    ''' Renames the node's file in the store to match the new label. e.Label is Nothing when the
    ''' edit is cancelled, and then no file is moved.
    ''' </summary>
    Private Sub TreeView1_AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.NodeLabelEditEventArgs) Handles TreeView1.AfterLabelEdit
        Try
            Dim strNodeInfoFilePath As String = K_ROOT_STORE_PATH & getSelectedIndex(NodePart.FileName) & file_ext
            If File.Exists(strNodeInfoFilePath) AndAlso e.Label IsNot Nothing Then
                Dim strSelectedIndex = getSelectedIndex(NodePart.FileName)
                ' Keeps everything up to one character past the last "-". For example, "12-3Old"
                ' has its last "-" at 2, so Substring(0, 4) gives "12-3" and the label "New" makes
                ' "12-3New".
                strSelectedIndex = strSelectedIndex.Substring(0, strSelectedIndex.LastIndexOf("-") + 2) & e.Label
                File.Move(strNodeInfoFilePath, K_ROOT_STORE_PATH & strSelectedIndex & file_ext)
            End If
        Catch ex As System.Exception

        End Try
        ' The tree is saved even if the rename failed, because the exception is swallowed above.
        ' The node takes its new label only after this event, so the label is put in first.
        If e.Label IsNot Nothing Then e.Node.Text = e.Label
        SaveTree()
    End Sub

    Private Sub TreeView1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TreeView1.DragDrop
        ' The save is left to Timer1_Tick.
        bolDragDropOccured = True
    End Sub
#End Region

#Region "Left Menu"

    Private Sub picIcon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        tabMain.SelectedTab = tabSetting
    End Sub

    Private Sub picBackground_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picBackground.Click
        tabMain.SelectedTab = tabSetting
    End Sub

    ''' <summary>
    ''' Tahoma is offered only at sizes 13 and 15; other fonts get 10 through 20. Selecting 13 works
    ''' for both lists because the items are added as Integers.
    ''' </summary>
    Private Sub lstAllFonts_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstAllFonts.SelectedIndexChanged
        Try
            lstFontSize.Items.Clear()
            Dim ifont As Integer
            If (lstAllFonts.SelectedItem.ToString.ToLower = "tahoma") Then
                lstFontSize.Items.Add(13)
                lstFontSize.Items.Add(15)
            Else
                For ifont = 10 To 20
                    lstFontSize.Items.Add(ifont)
                Next

            End If
            lstFontSize.SelectedItem = 13
            ' The preview is sized in pixels. Any failure, such as no selected item or an unusable
            ' font, is swallowed and the preview is left unchanged.
            lblPreview.Font = New Font(lstAllFonts.SelectedItem.ToString, System.Convert.ToSingle(lstFontSize.SelectedItem), Drawing.FontStyle.Bold, GraphicsUnit.Pixel)
        Catch ex As System.Exception
        End Try

    End Sub

    Private Sub lstSelectedFonts_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstSelectedFonts.SelectedIndexChanged
        Try

            ' This preview uses a fixed 10 points, not the size stored in the entry.
            lblPreview.Font = New Font(lstSelectedFonts.SelectedItem.ToString, 10, Drawing.FontStyle.Bold, GraphicsUnit.Point)
        Catch ex As System.Exception
        End Try
    End Sub

    Private Sub picTheme_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        tabMain.SelectedTab = tabTheme
    End Sub


    Private Sub picGallery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        showGalleryPage()
    End Sub

    ''' <summary>
    ''' Builds the gallery marker as the separator, the file count, the separator, and then one
    ''' "node_n*name|" item per file, with n starting at 1. For example, two files on node X give
    ''' SEP 2 SEP X_1*a.jpg|X_2*b.png|, which replaces the editor text. Each file is copied to
    ''' "g_X_n.g" in the store.
    ''' </summary>
    Private Sub showGalleryPage()
        If OpenFileDialog_Gallery.ShowDialog() <> DialogResult.OK Then Exit Sub
        If OpenFileDialog_Gallery.FileNames.Length = 0 Then Exit Sub
        Dim objFilePath As String
        Dim objFile As FileInfo
        lstGallery.Items.Clear()
        Dim strGalleryText As String = K_GALLERY_CHAR_SEP & OpenFileDialog_Gallery.FileNames.Length & K_GALLERY_CHAR_SEP
        Dim j As Integer
        For j = 0 To OpenFileDialog_Gallery.FileNames.Length - 1
            objFilePath = OpenFileDialog_Gallery.FileNames(j)
            objFile = New FileInfo(objFilePath)

            ' An older .g file with a higher number than the new count is not removed.
            File.Copy(objFilePath, K_ROOT_STORE_PATH & "g_" & getSelectedIndex(NodePart.FileName) & "_" & j + 1 & ".g", True)


            strGalleryText &= getSelectedIndex(NodePart.FileName) & "_" & j + 1 & "*" & objFile.Name & "|"
            lstGallery.Items.Add(objFile.Name)
        Next
        txtPreview.Text = strGalleryText

        lstGallery.Visible = True

        picItemAdd2.Visible = True
        picItemDelete2.Visible = True
    End Sub

    ''' <summary>
    ''' Appends images while keeping the existing items. Numbering continues from
    ''' lstGallery.Items.Count + 1, so the list must match the text. For example, with two items,
    ''' one added file becomes number 3 and the prefix is rebuilt as SEP 3 SEP.
    ''' </summary>
    Private Sub picItemAdd2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picItemAdd2.Click
        If OpenFileDialog_Gallery.ShowDialog() <> DialogResult.OK Then Exit Sub
        If OpenFileDialog_Gallery.FileNames.Length = 0 Then Exit Sub
        Dim strContent As String = txtPreview.Text
        ' Each pass drops the text up to and one character past the next separator, leaving what
        ' follows the last one: the existing item list.
        While (strContent.IndexOf(K_GALLERY_CHAR_SEP) > -1)
            strContent = strContent.Substring(strContent.IndexOf(K_GALLERY_CHAR_SEP) + 1)
        End While
        Dim strGalleryText As String = ""
        Dim j As Integer
        For j = 0 To OpenFileDialog_Gallery.FileNames.Length - 1
            Dim objFilePath As String = OpenFileDialog_Gallery.FileNames(j)
            Dim objFile As New FileInfo(objFilePath)
            File.Copy(objFilePath, K_ROOT_STORE_PATH & "g_" & getSelectedIndex(NodePart.FileName) & "_" & lstGallery.Items.Count + 1 & ".g", True)


            strGalleryText &= getSelectedIndex(NodePart.FileName) & "_" & lstGallery.Items.Count + 1 & "*" & objFile.Name & "|"
            lstGallery.Items.Add(objFile.Name)
        Next
        strContent = K_GALLERY_CHAR_SEP & lstGallery.Items.Count & K_GALLERY_CHAR_SEP & strContent & strGalleryText
        txtPreview.Text = strContent


    End Sub


    ''' <summary>
    ''' Rebuilds lstGallery from the items after the last separator. The empty piece after the
    ''' trailing "|" has no "*" and is skipped.
    ''' </summary>
    Private Sub fillGalleryListBox()
        Dim strText As String = txtPreview.Text
        While strText.IndexOf(K_GALLERY_CHAR_SEP) > -1
            strText = strText.Substring(strText.IndexOf(K_GALLERY_CHAR_SEP) + 1)
        End While

        lstGallery.Items.Clear()
        Dim strGalleryItem As String = ""
        Dim arrItm As String()
        Dim strItm As String
        Dim j As Integer
        arrItm = strText.Split("|")
        For j = 0 To arrItm.Length - 1
            strItm = arrItm(j)
            If strItm.IndexOf("*") > -1 Then
                lstGallery.Items.Add(strItm.Split("*")(1))
            End If

        Next
    End Sub


    Private Sub lstGallery_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstGallery.SelectedIndexChanged
        Try

            grpGalleryPreview.Visible = True

            ' Disposes the previous image first, so its .g file is not held while another is
            ' opened.
            If Not picGalleryPreview.Image Is Nothing Then picGalleryPreview.Image.Dispose() : picGalleryPreview.Image = Nothing
            ' Files are numbered by list position plus one. With no selection the index is -1,
            ' which gives "_0.g"; no such file is written above, so no image is shown.
            Dim strFilePath As String = K_ROOT_STORE_PATH & "g_" & getSelectedIndex(NodePart.FileName) & "_" & lstGallery.SelectedIndex + 1 & ".g"
            If File.Exists(strFilePath) Then picGalleryPreview.Image = Drawing.Image.FromFile(strFilePath)

        Catch ex As System.Exception

        End Try
    End Sub

    Private Sub picClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picClose.Click
        ' Disposing releases the lock that Image.FromFile holds on the .g file.
        If Not picGalleryPreview.Image Is Nothing Then picGalleryPreview.Image.Dispose() : picGalleryPreview.Image = Nothing
        grpGalleryPreview.Visible = False
    End Sub

#End Region

End Class
