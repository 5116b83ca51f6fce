' Form logic for deleting gallery items, reordering tree nodes, storing theme settings and
' exporting the project as linked HTML pages. Gallery deletion edits the gallery block in
' txtPreview and renumbers the matching "g_" files in K_ROOT_STORE_PATH so list positions and file
' numbers stay aligned. Icon handlers copy a chosen image into the store, then
' loadIconAndBackground reloads every preview, and a stored copy takes precedence over the
' packaged default. Color, size and margin handlers write straight to objConfig. Export flattens
' the tree into lines and writes one page per line, a menu page and a frameset index, then opens
' the index.
#Region " Namespaces "
Imports System.IO

Imports System.Data
Imports System.Text.RegularExpressions
Imports System.Runtime.InteropServices.Marshal
Imports System.Runtime.InteropServices
#End Region

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows Form In Code "


#Region " Member Variables And Class References "


#End Region

#End Region

#Region " Controls "

#End Region

#Region " Gallery "

    ''' <summary>
    ''' Gallery entries are named "&lt;fileName&gt;_&lt;n&gt;", where n is the 1-based list
    ''' position. The selected entry is removed from the text and its file is deleted, later files
    ''' are shifted down by one, and the block is rebuilt. On Error Resume Next means a failed
    ''' lookup or file operation is skipped rather than stopping the handler.
    ''' </summary>
    Private Sub picItemDelete2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picItemDelete2.Click
        On Error Resume Next

        If picGalleryPreview.Image IsNot Nothing Then
            picGalleryPreview.Image.Dispose()
            picGalleryPreview.Image = Nothing
        End If
        grpGalleryPreview.Visible = False

        Dim iEnd, iStart, iCounter As Integer
        Dim strNewText As String
        ' For example, file name "abc" with the third item selected (SelectedIndex 2) gives
        ' "abc_3".
        Dim strItemName As String = getSelectedIndex(NodePart.FileName) & "_" & (lstGallery.SelectedIndex + 1)
        iStart = txtPreview.Text.IndexOf(strItemName & "*")
        iEnd = txtPreview.Text.IndexOf("|", iStart + 2)
        Dim strItem As String = txtPreview.Text.Substring(iStart, iEnd - iStart)
        ' Removes "name*title|" in one step. It only matches when the title is made of word
        ' characters, digits, whitespace and the punctuation listed in the class.
        txtPreview.Text = Regex.Replace(txtPreview.Text, strItemName & "\*[\^\&\$\#\;\'\s\d\%\w\-\.\(\)]*\|", "")

        If File.Exists(K_ROOT_STORE_PATH & "g_" & strItemName & ".g") Then
            File.Delete(K_ROOT_STORE_PATH & "g_" & strItemName & ".g")
        End If

        Dim strNewFile, strOldFile As String
        ' Closes the gap left by the deleted file. If item 2 of 4 was deleted, g_x_3 becomes g_x_2
        ' and g_x_4 becomes g_x_3. A rename is skipped when its target name already exists.
        For i As Integer = lstGallery.SelectedIndex + 2 To lstGallery.Items.Count
            strOldFile = K_ROOT_STORE_PATH & "g_" & getSelectedIndex(NodePart.FileName) & "_" & i & ".g"
            strNewFile = K_ROOT_STORE_PATH & "g_" & getSelectedIndex(NodePart.FileName) & "_" & (i - 1) & ".g"
            If Not File.Exists(strNewFile) Then
                File.Move(strOldFile, strNewFile)
            End If
        Next

        strNewText = txtPreview.Text
        While strNewText.IndexOf(K_GALLERY_CHAR_SEP) > -1
            strNewText = strNewText.Substring(strNewText.IndexOf(K_GALLERY_CHAR_SEP) + 1)
        End While
        ' In VB, & binds more loosely than -, so Count - 1 is computed first. Four items give
        ' separator, "3", separator.
        strNewText = K_GALLERY_CHAR_SEP & lstGallery.Items.Count - 1 & K_GALLERY_CHAR_SEP

        ' Walks the old list, skips the deleted row and numbers the survivors consecutively.
        ' Deleting B from A, B, C, D gives "x_1*A|x_2*C|x_3*D|". A row is only added when its
        ' renumbered file exists.
        iCounter = 1
        Dim strName, strTitle As String
        For j As Integer = 0 To lstGallery.Items.Count - 1
            If Not j = lstGallery.SelectedIndex Then
                strName = getSelectedIndex(NodePart.FileName) & "_" & iCounter
                If File.Exists(K_ROOT_STORE_PATH & "g_" & strName & ".g") Then
                    strTitle = lstGallery.Items(j)
                    strNewText &= strName & "*" & lstGallery.Items(j) & "|"
                    iCounter += 1
                End If
            End If
        Next

        ' The preview text is replaced by the rebuilt block, and fillGalleryListBox is then called
        ' to refresh the list.
        txtPreview.Text = strNewText
        fillGalleryListBox()
    End Sub

#End Region

#Region " Menu "

    ''' <summary>
    ''' Swaps the text and children with the previous sibling instead of moving the node objects.
    ''' Nothing moves unless SelectedNode is set and has a Parent.
    ''' </summary>
    Sub MoveUp_tree_item()
        ' Index > 0 guarantees that a previous sibling exists. The node objects stay in place, so
        ' only their Text and child collections change hands.
        If TreeView1.SelectedNode IsNot Nothing AndAlso TreeView1.SelectedNode.Parent IsNot Nothing AndAlso TreeView1.SelectedNode.Index > 0 AndAlso TreeView1.SelectedNode.Parent.Nodes.Count > 1 Then
            Dim strText As String = TreeView1.SelectedNode.Text
            Dim NodeToSwitch As Windows.Forms.TreeNode = TreeView1.SelectedNode.Parent.Nodes(TreeView1.SelectedNode.Index - 1)

            TreeView1.SelectedNode.Text = NodeToSwitch.Text
            NodeToSwitch.Text = strText

            ' arrSelectedChilds actually collects NodeToSwitch's children, and
            ' arrNodeToSwitchSubChilds collects the selected node's children. Each list is then
            ' added to the other node.
            Dim arrSelectedChilds As New ArrayList
            Dim arrNodeToSwitchSubChilds As New ArrayList

            For i = 0 To NodeToSwitch.Nodes.Count - 1
                arrSelectedChilds.Add(NodeToSwitch.Nodes(i))
            Next
            ' Both collections are cleared before anything is re-added, because WinForms refuses
            ' to add a TreeNode that still belongs to another collection.
            NodeToSwitch.Nodes.Clear()

            For i = 0 To TreeView1.SelectedNode.Nodes.Count - 1
                arrNodeToSwitchSubChilds.Add(TreeView1.SelectedNode.Nodes(i))
            Next
            TreeView1.SelectedNode.Nodes.Clear()

            For i = 0 To arrSelectedChilds.Count - 1
                TreeView1.SelectedNode.Nodes.Add(arrSelectedChilds(i))
            Next

            For i = 0 To arrNodeToSwitchSubChilds.Count - 1
                NodeToSwitch.Nodes.Add(arrNodeToSwitchSubChilds(i))
            Next
            ' Selection moves to the node that now carries the moved text, so repeated clicks keep
            ' moving the same item. SaveTree then persists the new order.
            TreeView1.SelectedNode = NodeToSwitch
            SaveTree()
        End If
    End Sub

    ''' <summary>
    ''' Mirror of MoveUp_tree_item for the next sibling. Index + 1 &lt; Count ensures there is a
    ''' node below, and the text and child swap is identical.
    ''' </summary>
    Sub MoveDown_tree_item()
        If TreeView1.SelectedNode IsNot Nothing AndAlso TreeView1.SelectedNode.Parent IsNot Nothing AndAlso TreeView1.SelectedNode.Index + 1 < TreeView1.SelectedNode.Parent.Nodes.Count AndAlso TreeView1.SelectedNode.Parent.Nodes.Count > 1 Then
            Dim strText As String = TreeView1.SelectedNode.Text
            Dim NodeToSwitch As Windows.Forms.TreeNode = TreeView1.SelectedNode.Parent.Nodes(TreeView1.SelectedNode.Index + 1)

            TreeView1.SelectedNode.Text = NodeToSwitch.Text
            NodeToSwitch.Text = strText

            Dim arrSelectedChilds As New ArrayList
            Dim arrNodeToSwitchSubChilds As New ArrayList

            For i = 0 To NodeToSwitch.Nodes.Count - 1
                arrSelectedChilds.Add(NodeToSwitch.Nodes(i))
            Next
            NodeToSwitch.Nodes.Clear()

            For i = 0 To TreeView1.SelectedNode.Nodes.Count - 1
                arrNodeToSwitchSubChilds.Add(TreeView1.SelectedNode.Nodes(i))
            Next
            TreeView1.SelectedNode.Nodes.Clear()

            For i = 0 To arrSelectedChilds.Count - 1
                TreeView1.SelectedNode.Nodes.Add(arrSelectedChilds(i))
            Next

            For i = 0 To arrNodeToSwitchSubChilds.Count - 1
                NodeToSwitch.Nodes.Add(arrNodeToSwitchSubChilds(i))
            Next
            TreeView1.SelectedNode = NodeToSwitch
            SaveTree()
        End If
    End Sub

    Private Sub picMoveUpMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picMoveUpMenu.Click
        MoveUp_tree_item()
    End Sub

    Private Sub picMoveDownMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picMoveDownMenu.Click
        MoveDown_tree_item()
    End Sub

#End Region

#Region " Configuration "


    ''' <summary>
    ''' Val keeps only the leading number: "12ab" becomes 12 and "abc" becomes 0. Writing it back
    ''' re-enters this handler once with text that Val leaves unchanged. The parsed number is stored
    ''' as "GalleryInterval".
    ''' </summary>
    Private Sub txtGallery_Interval_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtGallery_Interval.TextChanged

        txtGallery_Interval.Text = Val(txtGallery_Interval.Text)
        objConfig.setValue("GalleryInterval", Val(txtGallery_Interval.Text))

    End Sub

    ' end config
#Region " Tab Design"

    ''' <summary>
    ''' Copies the chosen image into the store under picName, which overrides the default icon. A
    ''' failed save is reported and the previews are reloaded either way.
    ''' </summary>
    Private Sub change_custom_icons(ByVal picName As String)

        ' A cancelled dialog leaves the stored image untouched and skips the reload.
        If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
        Dim strPath As String = OpenFileDialog1.FileName

        If strPath = "" Then
            Exit Sub
        End If

        Try
            ' Overwrites any earlier custom copy with the same name. An error is shown in a
            ' message box, and the previews below are reloaded anyway.
            ImageAPI.saveFile(strPath, K_ROOT_STORE_PATH & picName)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        loadIconAndBackground()

    End Sub

    ''' <summary>
    ''' The application icon goes to a fixed store name. loadIconAndBackground reads it only from
    ''' the store, with no packaged fallback.
    ''' </summary>
    Private Sub picIconEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picIconEdit.Click

        If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
        Dim strPath As String = OpenFileDialog1.FileName

        If strPath = "" Then Exit Sub

        Try
            ImageAPI.saveFile(strPath, K_ROOT_STORE_PATH & "JALNOREL_icon.png")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        loadIconAndBackground()

    End Sub

    ''' <summary>
    ''' Setting ImageLocation makes each PictureBox load its image from that path. Icon and
    ''' background come only from the store. Every button icon goes through
    ''' getPathFirstDefaultThenCustom, so a custom copy saved by change_custom_icons replaces the
    ''' default.
    ''' </summary>
    Private Sub loadIconAndBackground()

        picIconPreview.ImageLocation = K_ROOT_STORE_PATH & "JALNOREL_icon.png"
        picBackgroundPreview.ImageLocation = K_ROOT_STORE_PATH & "background.png"
        picBackButton.ImageLocation = getPathFirstDefaultThenCustom("back.png")
        picHelp.ImageLocation = getPathFirstDefaultThenCustom("help.png")
        picFind.ImageLocation = getPathFirstDefaultThenCustom("find.png")
        picCancelFind.ImageLocation = getPathFirstDefaultThenCustom("cancel_find.png")
        picNextPage.ImageLocation = getPathFirstDefaultThenCustom("next_page.png")
        picPrevPage.ImageLocation = getPathFirstDefaultThenCustom("prev_page.png")
        picOpenNode.ImageLocation = getPathFirstDefaultThenCustom("plus.png")
        picCloseNode.ImageLocation = getPathFirstDefaultThenCustom("minus.png")
        picEmptyNode.ImageLocation = getPathFirstDefaultThenCustom("bullet.png")
        picNextPicture.ImageLocation = getPathFirstDefaultThenCustom("control_fastforward.png")
        picPrevPicture.ImageLocation = getPathFirstDefaultThenCustom("control_rewind.png")
        picPlayPicture.ImageLocation = getPathFirstDefaultThenCustom("control_play.png")
        picPausePicture.ImageLocation = getPathFirstDefaultThenCustom("control_pause.png")
        picClosePicture.ImageLocation = getPathFirstDefaultThenCustom("cancel.png")
    End Sub

    ''' <summary>
    ''' Despite the name, the store is checked first. "back.png" resolves to K_ROOT_STORE_PATH &amp;
    ''' "back.png" when that file exists, and otherwise to the Package folder under
    ''' Application.StartupPath.
    ''' </summary>
    Private Function getPathFirstDefaultThenCustom(ByVal picName As String) As String
        If (File.Exists(K_ROOT_STORE_PATH & picName)) Then
            Return K_ROOT_STORE_PATH & picName
        Else
            Return Application.StartupPath & "\Package\" & picName
        End If
    End Function

    Private Sub picBackgroundEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picBackgroundEdit.Click
        If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
        Dim strPath As String = OpenFileDialog1.FileName

        If strPath = "" Then Exit Sub

        Try
            ImageAPI.saveFile(strPath, K_ROOT_STORE_PATH & "background.png")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        loadIconAndBackground()

    End Sub

#End Region

    Private Sub btnBackColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBackColor.Click
        ' The dialog result is not checked, so ColorDialog1.Color is stored even after Cancel.
        ' ColorDialog1 is shared, so it opens on the last color picked by any of the three color
        ' buttons.
        ColorDialog1.ShowDialog()
        btnBackColor.BackColor = ColorDialog1.Color

        Dim R, G, B, Color As String
        ' ToString("X") gives uppercase hex without padding, so PadLeft keeps two digits per
        ' channel. (10, 255, 0) becomes "0A" + "FF" + "00" = "0AFF00", with no "#" prefix.
        R = ColorDialog1.Color.R.ToString("X").PadLeft(2, "0")
        G = ColorDialog1.Color.G.ToString("X").PadLeft(2, "0")
        B = ColorDialog1.Color.B.ToString("X").PadLeft(2, "0")
        Color = R + G + B

        objConfig.setValue("backcolor", Color)
    End Sub

    ''' <summary>
    ''' Reloads keys and repaints the preview whenever the tab control receives focus.
    ''' </summary>
    Private Sub tabMain_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabMain.GotFocus
        loadKeys()
        txtPreview.Refresh()
    End Sub

    Private Sub btnForeColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnForeColor.Click
        ColorDialog1.ShowDialog()
        btnForeColor.BackColor = ColorDialog1.Color

        Dim R, G, B, Color As String
        R = ColorDialog1.Color.R.ToString("X").PadLeft(2, "0")
        G = ColorDialog1.Color.G.ToString("X").PadLeft(2, "0")
        B = ColorDialog1.Color.B.ToString("X").PadLeft(2, "0")
        Color = R + G + B

        ' Same RRGGBB encoding as the background color, stored under "selected-menu-color".
        objConfig.setValue("selected-menu-color", Color)
    End Sub

    Private Sub btnMenuFontColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMenuFontColor.Click
        ColorDialog1.ShowDialog()
        btnMenuFontColor.BackColor = ColorDialog1.Color

        Dim R, G, B, Color As String
        R = ColorDialog1.Color.R.ToString("X").PadLeft(2, "0")
        G = ColorDialog1.Color.G.ToString("X").PadLeft(2, "0")
        B = ColorDialog1.Color.B.ToString("X").PadLeft(2, "0")
        Color = R + G + B

        ' Same RRGGBB encoding, stored under "MenuFontColor".
        objConfig.setValue("MenuFontColor", Color)

    End Sub

    Private Sub lstFontSize_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstFontSize.SelectedIndexChanged
        ' The selected list item is stored exactly as it appears in the list.
        objConfig.setValue("MenuFontSize", lstFontSize.SelectedItem)
    End Sub

    ' Top Menu
#Region " Top menu "

    Private Sub mnuBuild_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBuild.Click
        ' Switches to the build tab before the build starts.
        tabMain.SelectedTab = tabBuild
        build_project()
    End Sub

    Private Sub mnuNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNew.Click

        ' clearProject runs only when the user confirms with OK.
        If (MessageBox.Show("پروژه ذخیره نشده است، آیا ادامه میدهید؟", _
            "Not saved yet", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = DialogResult.OK) Then
            clearProject()
        End If

    End Sub

    Private Sub mnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbout.Click
        Dim frmIntro As New Intro
        frmIntro.IsAboutMode()
        frmIntro.ShowDialog()
    End Sub
    ' end menu
#End Region

#End Region

    ''' <summary>
    ''' Right-click opens the context menu at the pointer. The menu is disabled when
    ''' getSelectedIndex finds no node name. arrSaveLevelNodes is refreshed on every mouse-up from
    ''' the selected node's FullPath, or from "" when nothing is selected, for getReplacedItem to
    ''' use later.
    ''' </summary>
    Private Sub TreeView1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TreeView1.MouseUp
        'get for show right click
        If e.Button = MouseButtons.Right Then rmnuTree.Show(TreeView1, e.Location)
        If getSelectedIndex(NodePart.NodeName) = "" Then
            rmnuTree.Enabled = False
        Else
            rmnuTree.Enabled = True
        End If

        'end
        Dim path As String = ""
        If Not TreeView1.SelectedNode Is Nothing Then
            path = TreeView1.SelectedNode.FullPath
        End If
        arrSaveLevelNodes = getSameLevelNode(path)
    End Sub

    Private Sub rmnuMoveUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rmnuMoveUp.Click
        MoveUp_tree_item()
    End Sub

    Private Sub rmnuMoveDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rmnuMoveDown.Click
        MoveDown_tree_item()
    End Sub

    ''' <summary>
    ''' Serializes the whole tree to lines and passes each line through getReplacedItem. The tree is
    ''' then cleared and rebuilt from the edited text, so only lines matching arrSaveLevelNodes
    ''' change.
    ''' </summary>
    Private Sub rmnuMoveToParent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim oTree As New TreeAPI
        Dim arrStr As String() = oTree.ConvertTreeToString(TreeView1.Nodes).Split(vbCrLf)
        Dim strTree As String = "", strTempText As String = ""

        For Each strTempText In arrStr
            strTree &= getReplacedItem(strTempText) & vbCrLf
        Next

        TreeView1.Nodes.Clear()

        oTree.ConvertTextToTree(strTree, TreeView1.Nodes, 0, 1)
    End Sub

    ''' <summary>
    ''' ArrayList.Sort uses the default culture-aware string comparison. Every line in the result,
    ''' including the last, ends with vbCrLf.
    ''' </summary>
    Private Function sort_tree(ByVal strTree As String) As String
        Dim lst As New ArrayList

        For Each strTempText As String In strTree.Split(vbCrLf)
            lst.Add(strTempText)
        Next

        lst.Sort()

        Dim strOut As String = ""
        For Each itm As String In lst
            strOut &= itm & vbCrLf
        Next

        Return strOut
    End Function

    ''' <summary>
    ''' The first cached entry defines the prefixes. For "A-B-C", strTemp becomes "A-B" and
    ''' strParentWithNumber becomes "A". A line equal to a cached entry loses strTemp plus the next
    ''' character, and strParentWithNumber is prepended. Any other line is returned unchanged, as is
    ''' every line when the cache is empty or missing.
    ''' </summary>
    Private Function getReplacedItem(ByVal itm As String) As String
        Dim strTemp As String = ""

        If arrSaveLevelNodes Is Nothing Then Return itm
        If arrSaveLevelNodes.Count = 0 Then Return itm

        strTemp = arrSaveLevelNodes.Item(0)
        ' A top-level item, with no "-", has no parent to move to.
        If strTemp.IndexOf("-") = -1 Then Return itm
        Dim strParentWithNumber As String = strTemp.Substring(0, strTemp.LastIndexOf("-")).Trim
        If strTemp.IndexOf("-") > -1 Then
            strTemp = strTemp.Substring(0, strTemp.LastIndexOf("-")).Trim
        End If
        If strParentWithNumber.IndexOf("-") > -1 Then
            strParentWithNumber = strParentWithNumber.Substring(0, strParentWithNumber.LastIndexOf("-")).Trim
        End If

        For Each f As String In arrSaveLevelNodes
            If f = itm Then
                f = f.Substring(strTemp.Length + 1)
                f = strParentWithNumber & f
                Return f
            End If
        Next
        Return itm

    End Function

    Private Sub rmnuMoveTo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

#Region " Tab Visual "

    Private Sub picBackButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picBackButton.Click
        change_custom_icons("back.png")
    End Sub

    Private Sub picHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picHelp.Click
        change_custom_icons("help.png")
    End Sub

    Private Sub picFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picFind.Click
        change_custom_icons("find.png")
    End Sub

    Private Sub picCancelFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picCancelFind.Click
        change_custom_icons("cancel_find.png")
    End Sub

    Private Sub picNextPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picNextPage.Click
        change_custom_icons("next_page.png")
    End Sub

    Private Sub picPrevPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picPrevPage.Click
        change_custom_icons("prev_page.png")
    End Sub

    Private Sub picOpenNode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picOpenNode.Click
        change_custom_icons("plus.png")
    End Sub

    Private Sub picCloseNode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picCloseNode.Click
        change_custom_icons("minus.png")
    End Sub

    Private Sub picEmptyNode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picEmptyNode.Click
        change_custom_icons("bullet.png")
    End Sub

    Private Sub picNextPicture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picNextPicture.Click
        change_custom_icons("control_fastforward.png")
    End Sub

    Private Sub picPrevPicture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picPrevPicture.Click
        change_custom_icons("control_rewind.png")
    End Sub

    Private Sub picPlayPicture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picPlayPicture.Click
        change_custom_icons("control_play.png")
    End Sub

    Private Sub picPausePicture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picPausePicture.Click
        change_custom_icons("control_pause.png")
    End Sub

    Private Sub picClosePicture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picClosePicture.Click
        change_custom_icons("cancel.png")
    End Sub

#End Region

    Private Sub txtSideMargin_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSideMargin.TextChanged
        txtSideMargin.Text = Val(txtSideMargin.Text)
        objConfig.setValue("side-margin", Val(txtSideMargin.Text))
    End Sub


    ''' <summary>
    ''' Overwrites the file in K_ROOT_STORE_PATH as UTF-8. With hasBody False, the content goes
    ''' straight under html without a body, which the frameset index needs. Close must finish before
    ''' Export launches the index.
    ''' </summary>
    Private Sub save_html_file(ByVal fileName As String, ByVal content As String, Optional ByVal hasBody As Boolean = True)
        Dim tw As New StreamWriter(K_ROOT_STORE_PATH & fileName, False, System.Text.Encoding.UTF8)

        If (hasBody) Then
            tw.Write("<html><head><title>JALNOREL Print Preview</title></head>" & "<body>" & content & "</body></html>")
        Else
            tw.Write("<html><head><title>JALNOREL Print Preview</title></head>" & content & "</html>")
        End If

        tw.Flush()
        tw.Close()
    End Sub

    ''' <summary>
    ''' Gives a stable file name per node text. "ab" becomes UTF-8 bytes, then Base64 "YWI=", then
    ''' "YWI" once "=" and "/" are removed. Because menu links and page files use the same call,
    ''' they always agree.
    ''' </summary>
    Private Function convert_name_to_file_name(ByVal name As String) As String
        Return Convert.ToBase64String(System.Text.Encoding.UTF8.GetBytes(name)).Replace("=", "").Replace("/", "").Replace("/", "")
    End Function

    Private Sub Export()
        ' Any failing node or file write is skipped and the export continues with the next
        ' statement.
        On Error Resume Next

        Dim html As String = ""
        Dim index_file As String = ""

        Dim strFirstPage As String = ""

        Dim oTree As New TreeAPI
        Dim arrStr As String() = oTree.ConvertTreeToString(TreeView1.Nodes).Split(vbCrLf)

        For Each t As String In arrStr
            ' Trim removes surrounding spaces and line-break characters, so the trimmed text is
            ' used for the link, the page name and the source file name.
            t = t.Trim

            ' The check repeats while strFirstPage is empty, so the first non-empty line becomes the
            ' start page.
            If (strFirstPage = "") Then
                strFirstPage = t
            End If

            ' The target 'main' matches the name given to the right-hand frame in index.htm, so
            ' menu clicks load pages there.
            html &= String.Format("<a href='{0}.html' target='main'>{1}</a><BR>", convert_name_to_file_name(t), t)
            ' The page content comes from the node's stored file K_ROOT_STORE_PATH & t & file_ext,
            ' converted to HTML.
            save_html_file(convert_name_to_file_name(t) & ".html", convert_file_to_html(getContentOfFile(K_ROOT_STORE_PATH & t & file_ext)))
        Next

        index_file = "menu.htm"
        save_html_file(index_file, html)

        index_file = "index.htm"
        ' Menu on the left at 20%, content at 80% opening on the first node's page. It is written
        ' without a body because a frameset replaces the body.
        save_html_file(index_file, "<FRAMESET cols='20%, 80%'><FRAME src='menu.htm'><FRAME src='" & convert_name_to_file_name(strFirstPage) & ".html' dir=rtl name=main></FRAMESET>", False)

        Dim startInfo As New ProcessStartInfo
        startInfo.UseShellExecute = True
        ' index_file now holds "index.htm". UseShellExecute opens it with whatever program the
        ' system associates with that file type.
        startInfo.FileName = K_ROOT_STORE_PATH & index_file


        Process.Start(startInfo)
    End Sub


    ''' <summary>
    ''' Line breaks become &lt;BR&gt; before translation. Images are then converted and the marker
    ''' characters stripped. The result is wrapped in one table cell whose dir and align follow
    ''' strDirection, and both attributes stay empty unless it is "ltr" or "rtl".
    ''' </summary>
    Private Function convert_file_to_html(ByVal content As String) As String
        Dim oTrans As New Translator.clsTranslator(K_ROOT_STORE_PATH)
        content = oTrans.translate(content.Replace(vbCrLf, "<BR>"))

        content = translateImages(content)

        Dim strDir As String = "", strAlign = ""


        If strDirection = "ltr" Then
            strDir = "ltr"
            strAlign = "left"
        ElseIf strDirection = "rtl" Then
            strDir = "rtl"
            strAlign = "right"
        End If

        content = content.Replace(K_DIREC_CHAR_SEP, "")
        content = content.Replace(K_GALLERY_CHAR_SEP, "")
        content = content.Replace(K_IMAGE_CHAR_SEP, "")
        content = content.Replace(K_MUSIC_CHAR_SEP, "")
        content = content.Replace(K_VIDEO_CHAR_SEP, "")

        ' After the markers are stripped, a leading "ltr" or "rtl" word left from the direction
        ' marker is dropped from the visible text.
        If content.StartsWith("ltr") Or content.StartsWith("rtl") Then
            content = content.Substring(3)
        End If

        content = "<table width='100%' border='0' >" & "<tr>" & "<td dir='" & strDir & "' align='" & strAlign & "'>" & content & "</td>" & "</tr>" & "</table>"

        Return content
    End Function
    Private Sub mnuExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExport.Click
        Export()
    End Sub

    Private Sub picExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picExport.Click
        Export()
    End Sub

    Private Sub mnuHelpCHM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpCHM.Click
        Dim startInfo As New ProcessStartInfo
        startInfo.UseShellExecute = True
        ' The help file is expected in the application's startup folder and is opened through the
        ' shell.
        startInfo.FileName = Application.StartupPath & "/JALNOREL_persia.chm"

        Process.Start(startInfo)
    End Sub

    ''' <summary>
    ''' Selects which part of the selected node getSelectedIndex returns: the displayed name or the
    ''' backing file name used in store paths.
    ''' </summary>
    Private Enum NodePart As Integer
        NodeName = 0
        FileName = 1
    End Enum

    Private Enum SHFILEOPSTRUCT As Integer
        hwnd = 0
        wFunc = 1
        pFrom = 2
        pTo = 3
        fFlags = 4
        fAnyOperationsAborted = 5
        hNameMappings = 6
        lpszProgressTitle = 7
    End Enum
End Class
