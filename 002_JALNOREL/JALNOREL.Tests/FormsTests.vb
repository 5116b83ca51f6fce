Imports System.Drawing.Imaging
Imports JALNOREL

''' <summary>The main window's own forms: drag and drop, Theme and Logos tabs, language, Intro (jobs 2, 9-11, 15, 16).</summary>
<TestFixture>
Public Class FormsTests
    ''' <summary>
    ''' A new main window is made for each test in Open and disposed in Close, so no test sees the
    ''' tabs, dialogs or selection another test left behind.
    ''' </summary>
    Private frm As frmMain
    ''' <summary>
    ''' Tests append file names straight onto this store path, so the path must already end with its
    ''' separator.
    ''' </summary>
    Private strStore As String = frmMain.K_ROOT_STORE_PATH

    <SetUp>
    Public Sub Open()
        frm = New frmMain
        frm.Show()
    End Sub

    <TearDown>
    Public Sub Close()
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Every call writes to the same temp file name and overwrites the last picture, so tests give
    ''' each picture its own width (5, 4, 6) and read the width back to tell which one was stored.
    ''' </summary>
    Private Function MakeImage(ByVal w As Integer) As String
        Dim strFile As String = Path.Combine(Path.GetTempPath(), "jalnorel-forms.png")
        Using bmp As New Bitmap(w, 3)
            bmp.Save(strFile, ImageFormat.Png)
        End Using
        Return strFile
    End Function

    Private Function WidthOf(ByVal strFile As String) As Integer
        ' Read through File, which MONO_IOMAP lets take the store path's backslashes.
        Using bmp As New Bitmap(New MemoryStream(File.ReadAllBytes(strFile)))
            Return bmp.Width
        End Using
    End Function

    ''' <summary>Runs action; answer gets the first visible window of type T that it opens.</summary>
    Private Sub OnWindow(Of T As Form)(ByVal action As Action, ByVal answer As Action(Of T))
        ' Tick is raised on the UI thread, so it fires while action is blocked inside a modal
        ' dialog's message loop; polling every 100 ms finds the window soon after it shows.
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   Dim f As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) x.Visible)
                                   ' No visible window of type T yet, so the timer keeps ticking
                                   ' and tries again.
                                   If f Is Nothing Then Return
                                   ' The timer stops before answer runs, so the window is answered
                                   ' once even if it stays open while answer works.
                                   timer.Stop()
                                   answer(f)
                               End Sub
        timer.Start()
        Try
            action()
        Finally
            ' Disposing in Finally stops the polling when action throws or when no window of type
            ' T ever appeared.
            timer.Dispose()
        End Try
    End Sub

    ''' <summary>Drops the node on the target as a mouse drop does, at the target's screen point.</summary>
    Private Sub Drop(ByVal node As TreeNode, ByVal target As TreeNode)
        ' The point is 2 pixels inside the target's bounds, turned into screen coordinates because
        ' a mouse drop's DragEventArgs carries its X and Y in screen coordinates.
        Dim pt As Point = frm.TreeView1.PointToScreen(New Point(target.Bounds.X + 2, target.Bounds.Y + 2))
        CallMember(frm.TreeView1, "OnDragDrop", New DragEventArgs(New DataObject(node), 0, pt.X, pt.Y, DragDropEffects.Move, DragDropEffects.Move))
    End Sub

    <Test>
    Public Sub DroppedPageMovesUnderTheTargetAndStaysAfterLoading()
        Dim root As TreeNode = frm.TreeView1.Nodes(0)
        Dim first As TreeNode = root.Nodes(0), second As TreeNode = root.Nodes(1)
        Drop(first, second)
        ' Timer1 is ticked by hand before menu.dat is read, and the file must then list first
        ' under second's path, joined by " - ".
        CallMember(frm, "Timer1_Tick", frm.Timer1, EventArgs.Empty)
        Assert.That(File.ReadAllText(strStore & "menu.dat"), Does.Contain(second.FullPath & " - " & first.Text))

        ' Never into its own subtree, nor onto itself.
        Drop(second, first)
        Drop(second, second)
        Assert.That(first.Parent, [Is].SameAs(second))
        Assert.That(second.Parent, [Is].SameAs(root))

        ' After a reload from the store, first must again be the first child of the first page,
        ' which shows the move was saved.
        CallMember(frm, "loadProject")
        Assert.That(frm.TreeView1.Nodes(0).Nodes(0).Nodes(0).Text, [Is].EqualTo(first.Text))
    End Sub

    <Test>
    Public Sub ThemeTabIconEditorStoresTheIcon()
        ' The tab is selected before the editor is looked up, because the next assert needs the
        ' editor visible; Single fails if the tab holds no frmThemes or more than one.
        frm.tabMain.SelectedTab = frm.tabTheme
        Dim editor As frmThemes = frm.tabTheme.Controls.OfType(Of frmThemes)().Single()
        Assert.That(editor.Visible, [Is].True)
        ' The picked picture is 5 pixels wide, so a width of 5 read from JALNOREL_icon.png shows
        ' that this picture was stored.
        Answering(Sub() ClickOn(editor.picThemeEdit1), MakeImage(5))
        Assert.That(WidthOf(strStore & "JALNOREL_icon.png"), [Is].EqualTo(5))
        Assert.That(editor.picTheme1.ImageLocation, [Is].EqualTo(strStore & "JALNOREL_icon.png"))
        ' A name whose extension is none of the four still gets the picture.
        Dim strOther As String = Path.Combine(Path.GetTempPath(), "jalnorel-forms.jpeg")
        ' The width of 4 tells this copy apart from the 5-wide icon, because MakeImage reuses one
        ' temp file.
        ImageAPI.saveFile(MakeImage(4), strOther)
        Assert.That(WidthOf(strOther), [Is].EqualTo(4))
        File.Delete(strOther)
    End Sub

    <Test>
    Public Sub LogoIsSwitchedOnByATimeAndStoresItsImage()
        frm.tabMain.SelectedTab = frm.tabLogos
        ' Controls(0) is cast to frmLogos without a check, so the test fails if the tab's first
        ' control is anything else.
        Dim logos As frmLogos = frm.tabLogos.Controls(0)
        ' Switching a logo on gives it 3 seconds; the time typed then is kept.
        logos.chkActivateLogo2.Checked = True
        Assert.That(logos.txtTimeLogo2.Text, [Is].EqualTo("3"))
        logos.txtTimeLogo2.Text = "4"
        ' And evaluates both sides here, so the check holds only if the box is ticked and the
        ' picture is enabled.
        Assert.That(logos.chkActivateLogo2.Checked And logos.picTheme2.Enabled, [Is].True)
        ' A new Config reads the stored value, which shows that the typed time was saved and is
        ' not only held by the text box.
        Assert.That(New Config().getValue("TimeLogo2"), [Is].EqualTo("4"))
        logos.txtTimeLogo2.Text = "0"
        ' Or is False only if the box is unticked and the picture is disabled: a time of 0 turns
        ' both off.
        Assert.That(logos.chkActivateLogo2.Checked Or logos.picTheme2.Enabled, [Is].False)

        ' A stored time is kept when the tab shows it again, here after a new image.
        Call New Config().setValue("TimeLogo2", "5")
        ' The image for slot 3 is 6 pixels wide, which tells it apart from the pictures the
        ' earlier steps wrote.
        Answering(Sub() ClickOn(logos.picThemeEdit3), MakeImage(6))
        Assert.That(WidthOf(strStore & "logo3.png"), [Is].EqualTo(6))
        ' The joined string is "55" only if both the text box and the stored value read 5.
        Assert.That(logos.txtTimeLogo2.Text & New Config().getValue("TimeLogo2"), [Is].EqualTo("55"))
        ' Cancel keeps the slot's image, not the one picked before.
        Dim strLogo4 As String = strStore & "logo4.png"
        ' The file is snapshotted before the cancelled pick so the next check can compare
        ' contents.
        Dim before As String = ContentOf(strLogo4)
        Answering(Sub() ClickOn(logos.picThemeEdit4))
        Assert.That(ContentOf(strLogo4), [Is].EqualTo(before))
    End Sub

    Private Sub ChooseLanguage(ByVal strName As String)
        ' The language dialog is opened from the menu, and the handler sets the list's selection
        ' before clicking it.
        OnWindow(Of mnuLanguages)(Sub() ClickOn(frm.mnuLang), Sub(dlg)
                                                                 dlg.lstLanguages.SelectedItem = strName
                                                                 ClickOn(dlg.lstLanguages)
                                                             End Sub)
    End Sub

    <Test>
    Public Sub ChangeLanguageRelabelsTheWindow()
        ' The window comes up in Persian, right to left.
        Assert.That(frm.tabPreview.Text, [Is].EqualTo("محتوا"))
        Assert.That(frm.tabMain.RightToLeft, [Is].EqualTo(RightToLeft.Yes))
        ChooseLanguage("English")
        Assert.That(frm.tabPreview.Text, [Is].EqualTo("Content"))
        Assert.That(frm.ToolTip1.GetToolTip(frm.picCut), [Is].EqualTo("Cut"))
        ' Switching back to Farsi shows that both the tab label and the tooltip change in each
        ' direction.
        ChooseLanguage("Farsi")
        Assert.That(frm.tabPreview.Text, [Is].EqualTo("محتوا"))
        Assert.That(frm.ToolTip1.GetToolTip(frm.picCut), [Is].EqualTo("برش"))
    End Sub

    <Test>
    Public Sub AboutShowsIntroUntilClicked()
        ' Intro is captured inside the timer callback so it can still be checked after the click
        ' that hides it.
        Dim intro As Intro = Nothing
        OnWindow(Of Intro)(Sub() ClickOn(frm.mnuAbout), Sub(f)
                                                            intro = f
                                                            ClickOn(f)
                                                        End Sub)
        Assert.That(intro.Visible, [Is].False)
        ' The background image must be 398 by 529 pixels.
        Assert.That(intro.BackgroundImage.Size, [Is].EqualTo(New Size(398, 529)))
    End Sub

    <Test>
    Public Sub ClosingTheWindowShowsIntroWhichClosesItself()
        ' Closing the main window must leave exactly one Intro open and visible while the main
        ' window is hidden.
        frm.Close()
        Dim intro As Intro = Application.OpenForms.OfType(Of Intro)().Single()
        Assert.That(intro.Visible And Not frm.Visible, [Is].True)
        Dim watch As Diagnostics.Stopwatch = Diagnostics.Stopwatch.StartNew()
        ' DoEvents pumps messages so that Intro's own timing can run; the 6000 ms cap ends the
        ' loop if Intro never closes, and the range check then needs the close to happen between 2
        ' and 5 seconds.
        Do While Not intro.IsDisposed AndAlso watch.ElapsedMilliseconds < 6000
            Application.DoEvents()
        Loop
        Assert.That(intro.IsDisposed, [Is].True)
        Assert.That(watch.ElapsedMilliseconds, [Is].InRange(2000, 5000))
    End Sub
End Class
