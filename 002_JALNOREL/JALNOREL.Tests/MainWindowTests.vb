Imports System.Drawing.Imaging
Imports JALNOREL

''' <summary>The main window's own jobs, driven through its controls (jobs 1-3, 5, 7-9, 12, 14).</summary>
<TestFixture>
Public Class MainWindowTests
    Private frm As frmMain
    Private strStore As String = frmMain.K_ROOT_STORE_PATH
    ''' <summary>
    ''' This test's own temp folder, made again by Open before each test.
    ''' </summary>
    Private strDir As String = Path.Combine(Path.GetTempPath(), "jalnorel-main")

    <SetUp>
    Public Sub Open()
        If Directory.Exists(strDir) Then Directory.Delete(strDir, True)
        Directory.CreateDirectory(strDir)
        frm = New frmMain
        frm.Show()
    End Sub

    <TearDown>
    Public Sub Close()
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Writes a 2 by 2 PNG under strDir; the tests depend only on its name and on the file
    ''' existing.
    ''' </summary>
    Private Function MakeImage(ByVal strName As String) As String
        Dim strFile As String = Path.Combine(strDir, strName)
        Using bmp As New Bitmap(2, 2)
            bmp.Save(strFile, ImageFormat.Png)
        End Using
        Return strFile
    End Function

    ''' <summary>Selects the node and types the page's text.</summary>
    Private Function Write(ByVal node As TreeNode, ByVal strText As String) As String
        ' The node is selected before the text is typed so that the text goes to that page.
        frm.TreeView1.SelectedNode = node
        frm.txtPreview.Text = strText
        ' Returns the page's store path without an extension; a page "Y" under the root "X" gives
        ' strStore & "X - Y", and callers add ".tdb".
        Return strStore & node.FullPath
    End Function

    <Test>
    Public Sub WindowOpensWithTabsMenusAndANewProject()
        ' The five tab pages must come in exactly this order.
        Assert.That(frm.tabMain.TabPages.Cast(Of TabPage).Select(Function(t) t.Name), [Is].EqualTo({"tabPreview", "tabLogos", "tabTheme", "tabSetting", "tabBuild"}))
        Assert.That(frm.MenuStrip1.Items.Count, [Is].EqualTo(4))
        Assert.That(frm.tabLogos.Controls(0), [Is].InstanceOf(Of frmLogos))
        Assert.That(frm.TreeView1.Nodes(0).Text, [Is].EqualTo(frm.lblIndex.Text))
        ' A new project has three pages under the root.
        Assert.That(frm.TreeView1.Nodes(0).Nodes.Count, [Is].EqualTo(3))
        Assert.That(File.Exists(strStore & "background.png"), [Is].True)
        ' The editor and the tree keep their margins inside their group boxes at any window size.
        For Each sz As Size In {frm.Size, New Size(1280, 900)}
            frm.Size = sz
            Application.DoEvents()
            For Each ctl As Control In {frm.txtPreview, frm.TreeView1}
                ' A control's Bounds are in its parent's client coordinates, so Contains is true
                ' only if the whole control lies inside the group box.
                Assert.That(ctl.Parent.ClientRectangle.Contains(ctl.Bounds), [Is].True, ctl.Name & " " & ctl.Bounds.ToString())
            Next
        Next
    End Sub

    <Test>
    Public Sub PagesAreAddedDeletedMovedAndRenamed()
        Dim root As TreeNode = frm.TreeView1.Nodes(0)
        frm.TreeView1.SelectedNode = root
        ' Enter in the item box presses the add button.
        CallMember(frm.txtItem, "OnGotFocus", EventArgs.Empty)
        frm.txtItem.Text = "Added"
        CallMember(frm, "ProcessDialogKey", Keys.Enter)
        ' The new page becomes the selected node, which is how the test finds it.
        Dim added As TreeNode = frm.TreeView1.SelectedNode
        Assert.That(added.FullPath, [Is].EqualTo(root.Text & " - Added"))
        Assert.That(File.ReadAllText(strStore & "menu.dat"), Does.Contain(added.FullPath))

        ' Deleting a page deletes its own file, not the file of the page selected next.
        Dim strOther As String = Write(root.Nodes(2), "other")
        ' The added page is written last, so it is the selected page when Delete is clicked, and
        ' selection then moves to another page.
        Dim strAdded As String = Write(added, "added")
        Answering(Sub() ClickOn(frm.picItemDelete), DialogResult.OK)
        ' Deleting the added page brings the root back to its three pages.
        Assert.That(root.Nodes.Count, [Is].EqualTo(3))
        Assert.That(File.ReadAllText(strStore & "menu.dat"), Does.Not.Contain("Added"))
        Assert.That(File.Exists(strAdded & ".tdb"), [Is].False)
        Assert.That(File.Exists(strOther & ".tdb"), [Is].True)

        Dim strFirst As String = root.Nodes(0).Text, strSecond As String = root.Nodes(1).Text
        ' The top page has no parent to move within.
        frm.TreeView1.SelectedNode = root
        ' With the root selected, the click must change nothing, or the order checked below would
        ' be different.
        ClickOn(frm.picMoveUpMenu)
        frm.TreeView1.SelectedNode = root.Nodes(1)
        ' Moving the second page up swaps the first two, and menu.dat must list their paths on
        ' consecutive lines in the new order.
        ClickOn(frm.picMoveUpMenu)
        Assert.That(root.Nodes(0).Text, [Is].EqualTo(strSecond))
        Assert.That(File.ReadAllText(strStore & "menu.dat"), Does.Contain(root.Nodes(0).FullPath & vbCrLf & root.Nodes(1).FullPath))
        ' Move Down acts on the page that is still selected and puts it back at index 1.
        ClickOn(frm.rmnuMoveDown)
        Assert.That(root.Nodes(1).Text, [Is].EqualTo(strSecond))

        ' Renaming in place moves the page's file to the new name.
        Write(root.Nodes(0), "text")
        ' The label edit is raised with the new text, and the page file must then be named root
        ' text & " - Renamed.tdb".
        CallMember(frm.TreeView1, "OnAfterLabelEdit", New NodeLabelEditEventArgs(root.Nodes(0), "Renamed"))
        Assert.That(File.Exists(strStore & root.Text & " - Renamed.tdb"), [Is].True)
        ' A cancelled edit has no label and leaves the file as it is.
        CallMember(frm.TreeView1, "OnAfterLabelEdit", New NodeLabelEditEventArgs(root.Nodes(0)))
        ' After the cancelled edit, both the file and the menu entry keep the name "Renamed".
        Assert.That(File.Exists(strStore & root.Text & " - Renamed.tdb"), [Is].True)
        Assert.That(File.ReadAllText(strStore & "menu.dat"), Does.Contain(root.Text & " - Renamed"))
    End Sub

    <Test>
    Public Sub PageTextIsSavedWithItsDirectionAndPreviewedAsHtml()
        Dim node As TreeNode = frm.TreeView1.Nodes(0).Nodes(0)
        Dim strFile As String = Write(node, "[B:bold]")
        Dim strHtml As String = Application.StartupPath & "/temp/" & node.FullPath & ".html"
        ' The stored file starts with the character FDED, then the direction "rtl", then the raw
        ' markup; the HTML turns [B:bold] into a bold element in a right-aligned cell.
        Assert.That(File.ReadAllText(strFile & ".tdb"), [Is].EqualTo(ChrW(&HFDED) & "rtl[B:bold]"))
        Assert.That(File.ReadAllText(strHtml), Does.Contain("<td dir='rtl' align='right'><b>bold</b>"))

        ClickOn(frm.picLtr)
        ClickOn(frm.picInsertDate)
        ' After the direction switch and the date insert, the file starts with "ltr" and contains
        ' today's long date.
        Assert.That(File.ReadAllText(strFile & ".tdb"), Does.StartWith(ChrW(&HFDED) & "ltr").And.Contain(Now.ToLongDateString()))
        Assert.That(File.ReadAllText(strHtml), Does.Contain("<td dir='ltr' align='left'>"))

        ' Cut and copy with nothing selected leave the text as it is.
        Dim strText As String = frm.txtPreview.Text
        ' The selection is made empty before Copy and Cut, so both have nothing to act on.
        frm.txtPreview.SelectionLength = 0
        ClickOn(frm.picCopy)
        ClickOn(frm.picCut)
        Assert.That(frm.txtPreview.Text, [Is].EqualTo(strText))
        ' Cut takes the selected text out of the page.
        frm.txtPreview.SelectAll()
        ClickOn(frm.picCut)
        Assert.That(frm.txtPreview.Text, [Is].Empty)
    End Sub

    <Test>
    Public Sub GalleryPageKeepsItsImagesAndTheirCount()
        frm.TreeView1.SelectedNode = frm.TreeView1.Nodes(0)
        ' Index 1 is the page type used for this gallery page.
        frm.ddlPageType.SelectedIndex = 1
        frm.txtItem.Text = "Gallery"
        Dim q As String = Chr(34)
        ' The answer holds two quoted paths separated by a space, as a multi-select file dialog
        ' returns them.
        Answering(Sub() ClickOn(frm.picItemAdd), q & MakeImage("a.png") & q & " " & q & MakeImage("b.png") & q)
        ' Gallery files are named g_ plus the page's full path plus _ plus a number, so two images
        ' give a file ending in 2.g.
        Dim strImage As String = strStore & "g_" & frm.TreeView1.SelectedNode.FullPath & "_"
        Assert.That(frm.lstGallery.Items.Count, [Is].EqualTo(2))
        ' The text must start with the count wrapped in the character FDEE on both sides.
        Assert.That(frm.txtPreview.Text, Does.StartWith(ChrW(&HFDEE) & "2" & ChrW(&HFDEE)))
        Assert.That(File.Exists(strImage & "2.g"), [Is].True)

        ' The header counts every image of the gallery, not only the ones just added.
        Answering(Sub() ClickOn(frm.picItemAdd2), MakeImage("c.png"))
        Assert.That(frm.txtPreview.Text, Does.StartWith(ChrW(&HFDEE) & "3" & ChrW(&HFDEE)))
        Assert.That(File.Exists(strImage & "3.g"), [Is].True)

        frm.lstGallery.SelectedIndex = 0
        ' Selecting an image in the list shows the preview box with that image loaded.
        Assert.That(frm.grpGalleryPreview.Visible, [Is].True)
        Assert.That(frm.picGalleryPreview.Image, [Is].Not.Null)
        ' Saving lets go of the previewed image, which no longer stays in the box.
        frm.txtApplicationName.Text = "Gallery"
        frm.folderSaver.SelectedPath = strDir
        ' Two OK answers close the dialogs that the save raises.
        Answering(Sub() ClickOn(frm.mnuSaveAsProject), DialogResult.OK, DialogResult.OK)
        Assert.That(frm.picGalleryPreview.Image, [Is].Null)
        frm.lstGallery.SelectedIndex = 0
        ClickOn(frm.picItemDelete2)
        Assert.That(frm.lstGallery.Items, [Is].EqualTo({"b.png", "c.png"}))
        Assert.That(frm.txtPreview.Text, Does.StartWith(ChrW(&HFDEE) & "2" & ChrW(&HFDEE)))
        ' After deleting a.png, two images are left, and the file numbered 3 is gone, so the
        ' numbered files end at the new count.
        Assert.That(File.Exists(strImage & "3.g"), [Is].False)
    End Sub

    <Test>
    Public Sub PrintWritesThePageBeforeTheShellOpensIt()
        ' The file is deleted first so that the check reads a file written by this click.
        Dim strFile As String = Application.StartupPath & "/temp.print.htm"
        File.Delete(strFile)
        frm.txtPreview.Text = "to print"
        ' The exception is swallowed on purpose: only the written file is checked, not whether the
        ' shell could open it.
        Try
            ClickOn(frm.picPrint)
        Catch ex As Exception
        End Try
        Assert.That(File.ReadAllText(strFile), Does.Contain("<body>to print<BR>"))
    End Sub

    <Test>
    Public Sub FontsAreAddedAndRemoved()
        frm.tabMain.SelectedTab = frm.tabSetting
        ' n is the number of fonts already selected before this test adds any.
        Dim n As Integer = frm.lstSelectedFonts.Items.Count
        frm.lstAllFonts.SelectedIndex = 0
        Dim strFont As String = frm.lstAllFonts.SelectedItem
        ' Selecting a font in the full list previews it in lblPreview.
        Assert.That(frm.lblPreview.Font.Name, [Is].EqualTo(strFont))
        ClickOn(frm.picAddFont)
        ' Adding twice and then removing one must leave n + 2 - 1 = n + 1 fonts, each added entry
        ' being the name followed by "(13)".
        ClickOn(frm.picAddFont)
        Assert.That(frm.lstSelectedFonts.Items(n), [Is].EqualTo(strFont & "(13)"))
        frm.lstSelectedFonts.SelectedIndex = n
        ClickOn(frm.picRemoveFont)
        Assert.That(frm.lstSelectedFonts.Items.Count, [Is].EqualTo(n + 1))
    End Sub

    <Test>
    Public Sub ThemeSettingsAndIconsAreSaved()
        ' Open rebuilds the Theme tab; the menu, background and icon settings stay on the window.
        frm.txtApplicationName.Text = "Theme"
        frm.folderSaver.SelectedPath = strDir
        ' The project is saved and opened again so that the Theme tab is rebuilt before its group
        ' boxes are checked.
        Answering(Sub() ClickOn(frm.mnuSaveAsProject), DialogResult.OK, DialogResult.OK)
        Answering(Sub() ClickOn(frm.mnuOpenProject), strDir & "/Theme/project.jalnorel")
        ' Each of the three group boxes must still sit directly on one of the window's tab pages.
        For Each grp As GroupBox In {frm.GroupBox9, frm.GroupBox6, frm.change_icons}
            Assert.That(frm.tabMain.TabPages.Cast(Of TabPage), Has.Member(grp.Parent), grp.Name)
        Next
        ' The color RGB 255, 8, 0 is written in hex as FF0800, which the config lines below
        ' expect.
        frm.ColorDialog1.Color = Color.FromArgb(255, 8, 0)
        For Each btn As Button In {frm.btnBackColor, frm.btnForeColor, frm.btnMenuFontColor}
            Answering(Sub() ClickOn(btn), DialogResult.OK)
        Next
        frm.lstFontSize.SelectedIndex = 2
        frm.txtSideMargin.Text = "5"
        ' The typed value "7x" must be stored as 7.
        frm.txtGallery_Interval.Text = "7x"
        Dim strConfig As String = File.ReadAllText(strStore & "app.config")
        ' Each setting is checked as a whole line ending in CRLF, so a longer value such as 70
        ' would not match.
        For Each strLine As String In {"backcolor=FF0800", "selected-menu-color=FF0800", "MenuFontColor=FF0800", "MenuFontSize=12", "side-margin=5", "GalleryInterval=7"}
            Assert.That(strConfig, Does.Contain(strLine & vbCrLf))
        Next

        Answering(Sub() ClickOn(frm.picBackButton), MakeImage("back.png"))
        Assert.That(File.Exists(strStore & "back.png"), [Is].True)
        Assert.That(frm.picBackButton.ImageLocation, [Is].EqualTo(strStore & "back.png"))
        ' Cancel after that choice changes no picture.
        For Each pair In {Tuple.Create(frm.picHelp, "help.png"), Tuple.Create(frm.picIconEdit, "JALNOREL_icon.png"), Tuple.Create(frm.picBackgroundEdit, "background.png")}
            ' The file is snapshotted so the cancelled pick can be shown to leave its content
            ' unchanged.
            Dim before As String = ContentOf(strStore & pair.Item2)
            Answering(Sub() ClickOn(pair.Item1))
            Assert.That(ContentOf(strStore & pair.Item2), [Is].EqualTo(before), pair.Item2)
        Next
    End Sub

    <Test>
    Public Sub ProjectIsSavedAsAFolderOpenedAndRenewed()
        Dim root As TreeNode = frm.TreeView1.Nodes(0)
        frm.TreeView1.SelectedNode = root
        frm.txtItem.Text = "Saved"
        ClickOn(frm.picItemAdd)
        frm.txtApplicationName.Text = "Book"
        frm.folderSaver.SelectedPath = strDir
        ' Two OK answers close the dialogs that Save As raises.
        Answering(Sub() ClickOn(frm.mnuSaveAsProject), DialogResult.OK, DialogResult.OK)
        Dim strProject As String = strDir & "/Book/project.jalnorel"
        ' The project file holds only the application name.
        Assert.That(File.ReadAllText(strProject), [Is].EqualTo("Book"))

        ' The name is cleared and an unsaved page is added, so opening must bring back the saved
        ' name and drop that page.
        frm.txtApplicationName.Text = ""
        frm.TreeView1.SelectedNode = frm.TreeView1.Nodes(0)
        frm.txtItem.Text = "Unsaved"
        ClickOn(frm.picItemAdd)
        Answering(Sub() ClickOn(frm.mnuOpenProject), strProject)
        Assert.That(frm.txtApplicationName.Text, [Is].EqualTo("Book"))
        Assert.That(frm.TreeView1.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(t) t.Text), Has.Member("Saved").And.No.Member("Unsaved"))
        ' Cancelling Open keeps the work in hand.
        frm.TreeView1.SelectedNode = frm.TreeView1.Nodes(0)
        frm.txtItem.Text = "Unsaved"
        ClickOn(frm.picItemAdd)
        ' Open is cancelled, so the unsaved page must still be there.
        Answering(Sub() ClickOn(frm.mnuOpenProject))
        Assert.That(frm.TreeView1.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(t) t.Text), Has.Member("Unsaved"))

        ' New is confirmed, which resets the tree to the three default pages.
        Answering(Sub() ClickOn(frm.mnuNew), DialogResult.OK)
        Assert.That(frm.TreeView1.Nodes(0).Nodes.Count, [Is].EqualTo(3))
    End Sub

    <Test>
    Public Sub ExportWritesMenuIndexAndOnePagePerLine()
        Dim node As TreeNode = frm.TreeView1.Nodes(0).Nodes(0)
        Write(node, "exported")
        ClickOn(frm.picLtr)
        ClickOn(frm.mnuExport)
        ' The page's HTML name is the Base64 of the UTF-8 full path with "=" and "/" removed; for
        ' example "AB" gives "QUI=" and then "QUI".
        Dim strName As String = Convert.ToBase64String(System.Text.Encoding.UTF8.GetBytes(node.FullPath)).Replace("=", "").Replace("/", "")
        Assert.That(File.ReadAllText(strStore & "menu.htm"), Does.Contain("<a href='" & strName & ".html' target='main'>"))
        ' index.htm is a frameset that loads menu.htm in a frame.
        Assert.That(File.ReadAllText(strStore & "index.htm"), Does.Contain("<FRAME src='menu.htm'>"))
        Assert.That(File.ReadAllText(strStore & strName & ".html"), Does.Contain("<td dir='ltr' align='left'>exported</td>"))
    End Sub
End Class
