' Manages the main form's page tree and the per-page content files kept under K_ROOT_STORE_PATH.
' Loading translates every control's text through the language labels and resets the store from
' the "default" folder next to the program. Tree edits are written to menu.dat through TreeAPI,
' and loadProject rebuilds the tree from that file. Each page's text is stored in a file named
' after the node's full path, so swapping nodes also moves their files. renameContentFiles renames
' content and gallery files to pre-order node numbers, recording the old names in hashFileName,
' and rollbackRenameContentFiles reads that table to restore the old names.
Imports System.IO
Imports System.Globalization
Imports System.Text.RegularExpressions
Imports JALNOREL.Utilities

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Closing this form starts a new Intro form in closing mode and shows it in place of this one.
    ''' </summary>
    Private Sub frmMain_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Dim objIntro As New Intro
        objIntro.IsClosingMode()
        objIntro.Show()
        Me.Hide()
    End Sub

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The logo and theme sub-forms are added before LabelChanger runs, so their controls are
        ' translated in the same recursive pass.
        tabLogos.Controls.Add(New frmLogos())
        tabTheme.Controls.Add(New frmThemes())
        LabelChanger(Me)
        fillFontList()
        clearProject()
        ' From here on, LabelChanger reads hashLangKeys by control name instead of adding to it,
        ' so the sub-forms rebuilt in loadProject are translated from the texts recorded on this
        ' first pass.
        bolLoadFromArray = True
        Dim objEnvVars As New EnvVars
        objEnvVars.CheckEnvVar(Application.StartupPath + "/")
    End Sub

    Private Sub clearProject()
        ' Resets the tree to a root named after lblIndex with three default child pages.
        TreeView1.Nodes.Clear()
        txtItem.Text = ""
        txtPreview.Text = ""
        TreeView1.Nodes.Add(lblIndex.Text)
        TreeView1.Nodes(0).Nodes.Add("صفحه اول")
        TreeView1.Nodes(0).Nodes.Add("صفحه دوم")
        TreeView1.Nodes(0).Nodes.Add("صفحه سوم")
        TreeView1.ExpandAll()

        If Directory.Exists(K_ROOT_STORE_PATH) Then
            ' A failed delete is ignored; any leftover files are replaced, because copyFolders
            ' copies with overwrite on.
            Try
                Directory.Delete(K_ROOT_STORE_PATH, True)
            Catch ex As Exception

            End Try

        End If
        Directory.CreateDirectory(K_ROOT_STORE_PATH)

        ' Copy failures are ignored. If the default folder is missing, Directory.GetFiles throws
        ' and the store stays empty.
        Try
            copyFolders(Application.StartupPath + "/default/", K_ROOT_STORE_PATH)
        Catch ex As Exception

        End Try

        ' Config is created only after the store is rebuilt, then loadKeys and
        ' loadIconAndBackground read their settings from it.
        objConfig = New Config
        loadKeys()
        loadIconAndBackground()
        ddlPageType.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Recursively translates a control and all its children. In one mode it records each control's
    ''' original text by name; in the other it reads that text back from hashLangKeys.
    ''' </summary>
    Private Sub LabelChanger(ByVal parentControl As System.Windows.Forms.Control)
        Dim objLang As New JALNOREL.Languages.clsLanguages
        ' The text direction is read from the "dir" label once and kept in strDir for every later
        ' call.
        If strDir = "" Then
            strDir = objLang.GetLabel("dir")
        End If

        parentControl.Text = objLang.GetLabel(parentControl.Text)

        For Each objControl As Control In parentControl.Controls()
            ' Each child has its own handler, so an error skips the rest of that child's steps,
            ' including its recursion and RightToLeft, but not its siblings.
            Try
                If bolLoadFromArray Then
                    objControl.Text = objLang.GetLabel(hashLangKeys(objControl.Name))
                    iLangCounter += 1
                Else
                    ' Hashtable.Add throws on a duplicate control name; the outer handler then
                    ' skips the rest of that control.
                    hashLangKeys.Add(objControl.Name, objControl.Text)
                    Dim strLabel As String = objLang.GetLabel(objControl.Text)
                    ' An empty label keeps the control's current text.
                    If strLabel <> "" Then
                        objControl.Text = strLabel
                    End If
                End If

                Try
                    ' With late binding, this assignment throws for anything other than a
                    ' PictureBox, so only picture boxes get a tooltip.
                    Dim objImage As PictureBox = objControl
                    Dim strToolTip As String = objLang.GetLabel(objControl.Name)
                    ' A "pic" prefix on the label is dropped from the tooltip, e.g. "picDelete"
                    ' shows as "Delete".
                    If strToolTip.StartsWith("pic") Then
                        ToolTip1.SetToolTip(objImage, strToolTip.Substring(3))
                    Else
                        ToolTip1.SetToolTip(objImage, strToolTip)
                    End If


                Catch ex As Exception

                End Try
                Try
                    ' Uses the same cast trick: only combo boxes reach the loop, and each item is
                    ' replaced by its label.
                    Dim objLst As ComboBox = objControl
                    For index As Integer = 0 To objLst.Items.Count - 1

                        objLst.Items(index) = objLang.GetLabel(objLst.Items(index))
                    Next
                Catch ex As Exception

                End Try


                If objControl.Controls.Count > 0 Then
                    LabelChanger(objControl)
                End If

                ' Compares case-insensitively, so "RTL" and "rtl" both give right-to-left.
                objControl.RightToLeft = If(LCase(strDir) = "rtl", System.Windows.Forms.RightToLeft.Yes, System.Windows.Forms.RightToLeft.No)
            Catch ex As Exception

            End Try
        Next

    End Sub

    Private Sub picItemDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picItemDelete.Click
        If MessageBox.Show("مطمین هستید که میخواهید همه محتوای این آیتم را پاک کنید؟", "Clear Content", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.OK Then
            ' With And, both sides are evaluated; getSelectedIndex returns "" when no node is
            ' selected, so the second test is just false. Only nodes whose path contains " - " can
            ' be deleted.
            If Not TreeView1.SelectedNode Is Nothing And getSelectedIndex(NodePart.NodeName).IndexOf(" - ") > -1 Then
                Dim strFile As String = K_ROOT_STORE_PATH & TreeView1.SelectedNode.FullPath & file_ext
                TreeView1.SelectedNode.Remove()
                If System.IO.File.Exists(strFile) Then
                    System.IO.File.Delete(strFile)
                End If
            End If
            ' The tree is saved whenever the user confirms, even if no node was removed.
            SaveTree()
        End If
    End Sub

    Private Sub picItemAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picItemAdd.Click, btnAddTreeItem.Click
        If bolIsFreeVersion Then
            ' The free version allows only page types 0 and 1.
            If ddlPageType.SelectedIndex > 1 Then
                MessageBox.Show(strMsgFreeVersion, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
        End If


        If Not TreeView1.SelectedNode Is Nothing Then
            ' Hyphens are dropped from the new name, e.g. "my-page" is added as "mypage".
            TreeView1.SelectedNode.Nodes.Add(txtItem.Text.Replace("-", ""))
            TreeView1.ExpandAll()
        Else
            MsgBox("لطفا یک آیتم را انتخاب نمایید")
            Exit Sub
        End If
        ' Selects the first node in pre-order whose text equals the added text, so an earlier node
        ' with the same name wins.
        TreeView1.SelectedNode = getSelectedNode(TreeView1.Nodes, txtItem.Text.Replace("-", ""))
        txtItem.Text = ""
        SaveTree()

        ' The list index is shifted by one: 1 opens the gallery page, 2 adds a movie, 3 adds
        ' music, and 0 only adds the node.
        Select Case ddlPageType.SelectedIndex - 1
            Case 0
                showGalleryPage()
            Case 1
                AddMovie()
            Case 2
                AddMusic()
        End Select
    End Sub

    Private Sub SaveTree()
        Dim objTreeAPI As New TreeAPI
        Dim objFileAPI As New FileAPI.clsFileAPI
        Dim treeToString As String = objTreeAPI.ConvertTreeToString(TreeView1.Nodes)
        ' Writes the whole serialised tree, which loadProject reads back from the same file.
        objFileAPI.SaveFileContent(K_ROOT_STORE_PATH & "menu.dat", treeToString, False, True)
    End Sub

    Private Sub loadProject()
        ' Any failing step is skipped and the remaining steps still run.
        On Error Resume Next
        Dim objTreeAPI As New TreeAPI
        Dim objFileAPI As New FileAPI.clsFileAPI
        Dim treeText As String = objFileAPI.GetFileContent(K_ROOT_STORE_PATH & "menu.dat", "", True).ToString
        ' The tree is cleared even when menu.dat is empty or missing, leaving it with no nodes.
        TreeView1.Nodes.Clear()
        If treeText <> "" Then
            objTreeAPI.ConvertTextToTree(treeText, TreeView1.Nodes, 0, 1)
        End If

        txtApplicationName.Text = getContentOfFile(K_ROOT_STORE_PATH & "project.jalnorel")
        objConfig = New Config
        loadKeys()
        loadIconAndBackground()
        ' The logo and theme forms are rebuilt so they pick up the loaded project, and only they
        ' are translated again.
        tabLogos.Controls.Clear()
        tabTheme.Controls.Clear()
        tabLogos.Controls.Add(New frmLogos())
        tabTheme.Controls.Add(New frmThemes())
        LabelChanger(tabLogos.Controls(0))
        LabelChanger(tabTheme.Controls(0))

    End Sub

    Private Sub loadKeys()
        On Error Resume Next
        ' Colours are stored as six hex digits RRGGBB, e.g. "FF8000" gives 255, 128, 0. Under
        ' Resume Next a short value such as "FF80" fails only at the blue Substring, so blue stays
        ' 0 and the colour is still set to 255, 128, 0.
        Dim strBack As String = objConfig.getValue("backcolor")
        If strBack <> "" Then
            Dim intRed As Integer = Integer.Parse(strBack.Substring(0, 2), NumberStyles.HexNumber)
            Dim intGreen As Integer = Integer.Parse(strBack.Substring(2, 2), NumberStyles.HexNumber)
            Dim intBlue As Integer = Integer.Parse(strBack.Substring(4, 2), NumberStyles.HexNumber)
            btnBackColor.BackColor = Color.FromArgb(intRed, intGreen, intBlue)
        End If

        Dim strCMenuFont As String = objConfig.getValue("selected-menu-color")
        If strCMenuFont <> "" Then
            Dim intR As Integer = Integer.Parse(strCMenuFont.Substring(0, 2), NumberStyles.HexNumber)
            Dim intG As Integer = Integer.Parse(strCMenuFont.Substring(2, 2), NumberStyles.HexNumber)
            Dim intB As Integer = Integer.Parse(strCMenuFont.Substring(4, 2), NumberStyles.HexNumber)
            btnForeColor.BackColor = Color.FromArgb(intR, intG, intB)
        End If

        Dim StrPreview As String = objConfig.getValue("theme-backcolor")
        If StrPreview <> "" Then
            Dim intR As Integer = Integer.Parse(StrPreview.Substring(0, 2), NumberStyles.HexNumber)
            Dim intG As Integer = Integer.Parse(StrPreview.Substring(2, 2), NumberStyles.HexNumber)
            Dim intB As Integer = Integer.Parse(StrPreview.Substring(4, 2), NumberStyles.HexNumber)
            txtPreview.BackColor = Color.FromArgb(intR, intG, intB)

        End If

        Dim strMenuColor As String = objConfig.getValue("MenuFontColor")
        If strMenuColor <> "" Then
            Dim intHexRed As Integer = Integer.Parse(strMenuColor.Substring(0, 2), NumberStyles.HexNumber)
            Dim intHexGreen As Integer = Integer.Parse(strMenuColor.Substring(2, 2), NumberStyles.HexNumber)
            Dim intHexBlue As Integer = Integer.Parse(strMenuColor.Substring(4, 2), NumberStyles.HexNumber)
            btnMenuFontColor.BackColor = Color.FromArgb(intHexRed, intHexGreen, intHexBlue)
        End If

        Dim strFontSize As String = objConfig.getValue("MenuFontSize")
        If strFontSize <> "" Then
            ' Selects the list item whose value equals the stored text.
            lstFontSize.SelectedItem = strFontSize
        End If

        ' Val gives 0 for an empty or non-numeric setting.
        txtGallery_Interval.Text = Val(objConfig.getValue("GalleryInterval"))
        txtSideMargin.Text = Val(objConfig.getValue("side-margin"))
        ' A side margin of 0, including a missing one, falls back to 3.
        If Val(txtSideMargin.Text) = 0 Then
            txtSideMargin.Text = 3
        End If

    End Sub

    ''' <summary>
    ''' Swaps two nodes, with their subtrees and content files, by rewriting the serialised tree and
    ''' rebuilding the TreeView from it.
    ''' </summary>
    Public Sub MoveTwoNode(ByVal firstNode As TreeNode, ByVal secondNode As TreeNode)

        Dim objTreeAPI As New TreeAPI
        Dim treeString As String = objTreeAPI.ConvertTreeToString(TreeView1.Nodes)
        Dim output As String = ""
        'i changed the content of treestring so i have tp rearrange the nodes again from string
        Dim arr As String() = treeString.Split("" & vbCrLf & "")
        ' Lines under neither node pass through unchanged, so every line keeps its position.
        For Each strNode As String In arr
            strNode = strNode.Trim()
            Dim tempString As String = strNode
            ' The first node's prefix is checked first. Each line under one node gets the other
            ' node's prefix, and its content file is moved to match, through a "~" name so the two
            ' nodes' files do not meet. With first "Index\A" and second "Index\B", "Index\A\x"
            ' becomes "Index\B\x".
            If strNode.StartsWith(firstNode.FullPath) Then
                tempString = secondNode.FullPath & strNode.Remove(0, firstNode.FullPath.Length)
                If File.Exists(K_ROOT_STORE_PATH & strNode & file_ext) Then File.Move(K_ROOT_STORE_PATH & strNode & file_ext, K_ROOT_STORE_PATH & tempString & file_ext & "~")
            ElseIf strNode.StartsWith(secondNode.FullPath) Then
                tempString = firstNode.FullPath & strNode.Remove(0, secondNode.FullPath.Length)
                If File.Exists(K_ROOT_STORE_PATH & strNode & file_ext) Then File.Move(K_ROOT_STORE_PATH & strNode & file_ext, K_ROOT_STORE_PATH & tempString & file_ext & "~")
            End If
            output &= tempString & vbCrLf

        Next
        ' Files are renamed back only after every line is handled, which removes the trailing "~".
        ' TrimEnd strips every trailing "~".
        For Each strFile As String In Directory.GetFiles(K_ROOT_STORE_PATH, "*" & file_ext & "~")
            File.Move(strFile, strFile.TrimEnd("~"c))
        Next

        ' Rebuilding from the edited text makes the tree match the renamed files.
        TreeView1.Nodes.Clear()
        objTreeAPI.ConvertTextToTree(output, TreeView1.Nodes, 0, 1)

    End Sub

    ''' <summary>
    ''' Joins the decimal character codes with no separator, e.g. "AB" gives "6566".
    ''' </summary>
    Private Function GetASCII(ByVal str As String) As String
        Dim output As String = ""
        For Each char1 As Char In str
            Dim int1 As Integer = Asc(char1)
            output &= int1
        Next

        Return output
    End Function

    Private Sub SaveMenu()
        Dim objFileAPI As New FileAPI.clsFileAPI
        Dim objTreeAPI As New TreeAPI
        Dim strOld As String = objFileAPI.GetFileContent(K_ROOT_STORE_PATH & "tree.xml", "", True).ToString
        Dim treeString As String = objTreeAPI.ConvertTreeToString(TreeView1.Nodes)

        Dim output As String = ""
        ' The lines are joined with nothing between them before being written over menu.dat.
        Dim arr As String() = treeString.Split("" & vbCrLf & "")
        For Each strNode As String In arr
            output &= strNode
        Next
        objFileAPI.SaveFileContent(K_ROOT_STORE_PATH & "menu.dat", output, False, True)
    End Sub

    Private Sub SaveSelectedNode()
        Dim objFileAPI As New FileAPI.clsFileAPI
        ' The file name is the node's full path with "_" turned into "-".
        Dim strIndex As String = getSelectedIndex(NodePart.FileName)
        ' Content files hold U+FDED, then the three-letter direction, then the page text. For
        ' example, U+FDED + "rtl" + "Hello" is stored, and loadSelectedNode strips the first 4
        ' characters when reading it back.
        objFileAPI.SaveFileContent(K_ROOT_STORE_PATH & strIndex & file_ext, K_DIREC_CHAR_SEP & strDirection & txtPreview.Text, False, True)
    End Sub

    ''' <summary>
    ''' Returns the selected node's full path with underscores turned into hyphens, e.g.
    ''' "Index\my_page" becomes "Index\my-page", or "" when nothing is selected.
    ''' </summary>
    Private Function getSelectedIndex(ByVal enmNodePart As NodePart) As String
        Dim strFullpath As String
        If TreeView1.SelectedNode Is Nothing Then
            Return ""
        End If
        strFullpath = TreeView1.SelectedNode.FullPath.Replace("_", "-")
        Return strFullpath
    End Function

    ''' <summary>
    ''' Returns the untrimmed lines of the serialised tree whose trimmed text starts with the given
    ''' prefix. An empty prefix gives an empty list.
    ''' </summary>
    Private Function getSameLevelNode(ByVal nodeToCompare As String) As ArrayList
        Dim strArray As New ArrayList
        Dim arr As String()
        If nodeToCompare = "" Then
            Return strArray
        End If
        Dim tm As New TreeAPI
        arr = tm.ConvertTreeToString(TreeView1.Nodes).Split("" & vbCrLf & "")
        For Each Item As String In arr
            If Item.Trim().StartsWith(nodeToCompare) Then
                strArray.Add(Item)
            End If
        Next
        Return strArray
    End Function

    ''' <summary>
    ''' Returns the selected node's 1-based pre-order position, counted in the shared iNodeIndex, or
    ''' 0 when no node's full path matches. For root "Index" with children A and B, "Index\B" gives
    ''' 3.
    ''' </summary>
    Private Function getSelectedNodeIndex(ByVal tree As TreeNodeCollection, ByVal path As String, Optional ByVal isFirst As Boolean = True) As Integer
        If isFirst Then
            iNodeIndex = 0
        End If

        For i As Integer = 0 To tree.Count - 1
            iNodeIndex += 1
            If tree(i).FullPath = path Then
                Return iNodeIndex
            End If
            ' The recursive call keeps counting in the same iNodeIndex, so a non-zero result means
            ' the counter already holds the match's position.
            If 0 < getSelectedNodeIndex(tree(i).Nodes, path, False) Then
                Return iNodeIndex
            End If
        Next
        Return 0
    End Function

    ''' <summary>
    ''' Matches on node text, not full path, and returns the first match in pre-order. It also
    ''' advances the shared iNodeIndex.
    ''' </summary>
    Private Function getSelectedNode(ByVal tree As TreeNodeCollection, ByVal path As String) As TreeNode
        For i As Integer = 0 To tree.Count - 1
            iNodeIndex += 1
            If tree(i).Text = path Then
                Return tree(i)
            End If
            Dim selectedNode As TreeNode = getSelectedNode(tree(i).Nodes, path)
            If Not selectedNode Is Nothing Then
                Return selectedNode
            End If
        Next
        Return Nothing
    End Function

    Private Sub loadSelectedNode()
        Dim strIndex As String
        Dim objFile As New FileAPI.clsFileAPI
        strIndex = getSelectedIndex(NodePart.FileName)
        txtPreview.Text = objFile.GetFileContent(K_ROOT_STORE_PATH & strIndex & file_ext, "", True).ToString

        ' A gallery marker anywhere in the content marks a gallery page and shows the gallery
        ' list and its add/delete buttons.
        If txtPreview.Text.IndexOf(K_GALLERY_CHAR_SEP) > -1 Then
            lstGallery.Visible = True
            picItemAdd2.Visible = True
            picItemDelete2.Visible = True
            fillGalleryListBox()
        Else
            lstGallery.Visible = False
            picItemAdd2.Visible = False
            picItemDelete2.Visible = False
        End If
        ' The first 4 characters, the marker plus three letters, are removed. Content without a
        ' marker is left as is and keeps the previous node's strDirection.
        If txtPreview.Text.StartsWith(K_DIREC_CHAR_SEP & "ltr") Then
            strDirection = "ltr"
            txtPreview.Text = txtPreview.Text.Substring(4)
            txtPreview.TextAlign = HorizontalAlignment.Left
        ElseIf txtPreview.Text.StartsWith(K_DIREC_CHAR_SEP & "rtl") Then
            strDirection = "rtl"
            txtPreview.Text = txtPreview.Text.Substring(4)
            txtPreview.TextAlign = HorizontalAlignment.Right
        End If
    End Sub

    Private Sub txtItem_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtItem.GotFocus
        ' Enter triggers the add button only while the item box has focus.
        AcceptButton = btnAddTreeItem
    End Sub

    Private Sub txtItem_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtItem.LostFocus
        AcceptButton = Nothing
    End Sub

    ''' <summary>
    ''' Returns the whole file as text, or "" when the file does not exist.
    ''' </summary>
    Private Function getContentOfFile(ByVal path As String) As String
        If Not File.Exists(path) Then
            Return ""
        End If
        Dim sr As New StreamReader(path)
        Dim strContent As String = sr.ReadToEnd()
        sr.Close()
        Return strContent
    End Function

    ''' <summary>
    ''' Copies a folder tree recursively, creating folders as needed and overwriting files that
    ''' already exist.
    ''' </summary>
    Private Sub copyFolders(ByVal source As String, ByVal destination As String)
        If Not Directory.Exists(destination) Then
            Directory.CreateDirectory(destination)
        End If
        For Each fileNames As String In Directory.GetFiles(source)
            Dim objFileInfo As New FileInfo(fileNames)
            File.Copy(fileNames, destination & "\" & objFileInfo.Name, True)
        Next
        For Each folders As String In Directory.GetDirectories(source)
            Dim objDirInfo As New DirectoryInfo(folders)
            copyFolders(folders, destination & "\" & objDirInfo.Name)
        Next
    End Sub

    ''' <summary>
    ''' Renames each content file to its node's pre-order number and its gallery images to match.
    ''' hashFileName maps "Index_" plus the number to the old name so the rename can be undone.
    ''' </summary>
    Private Sub renameContentFiles()
        On Error Resume Next
        hashFileName = New Hashtable
        For Each str As String In Directory.GetFiles(K_ROOT_STORE_PATH, "*.tdb")

            Dim contentFile As New FileInfo(str)
            Dim strIndex As String = contentFile.Name.Substring(0, contentFile.Name.LastIndexOf(file_ext))
            ' A name that matches no node's full path gets index 0.
            Dim intIndex As Integer = getSelectedNodeIndex(TreeView1.Nodes, strIndex)

            hashFileName.Add("Index_" & intIndex, strIndex)
            File.Move(K_ROOT_STORE_PATH & strIndex & file_ext, K_ROOT_STORE_PATH & intIndex & file_ext)

            For Each strImageFile As String In Directory.GetFiles(K_ROOT_STORE_PATH, "g_" & strIndex & "_*.g")
                Dim objImageFile As New FileInfo(strImageFile)
                ' For index 5, "g_Home_3.g" becomes "g_5_3.g"; the trailing image number is kept.
                File.Move(objImageFile.FullName, Regex.Replace(objImageFile.FullName, "g_(.)*_(\d*)\.g", "g_" & intIndex & "_$2.g"))
            Next


        Next

    End Sub

    ''' <summary>
    ''' Undoes renameContentFiles, using hashFileName to turn each numbered content and gallery file
    ''' back into its old name.
    ''' </summary>
    Private Sub rollbackRenameContentFiles()
        On Error Resume Next

        For Each str As String In Directory.GetFiles(K_ROOT_STORE_PATH, "*.tdb")
            Dim contentFile As New FileInfo(str)
            Dim strIndex As String = contentFile.Name.Substring(0, contentFile.Name.LastIndexOf(file_ext))
            If Not hashFileName.ContainsKey("Index_" & strIndex) Then Continue For ' not renamed, or already restored
            Dim strNewFileName As String = K_ROOT_STORE_PATH & hashFileName("Index_" & strIndex) & file_ext
            ' An existing file with the old name is deleted first, because File.Move throws when
            ' the target exists.
            If File.Exists(strNewFileName) Then
                File.Delete(strNewFileName)
            End If
            File.Move(K_ROOT_STORE_PATH & strIndex & file_ext, strNewFileName)

            For Each strImageFile As String In Directory.GetFiles(K_ROOT_STORE_PATH, "g_" & strIndex & "_*.g")
                Dim objImageFile As New FileInfo(strImageFile)
                ' For old name "Home", "g_5_3.g" goes back to "g_Home_3.g".
                File.Move(objImageFile.FullName, Regex.Replace(objImageFile.FullName, "g_\d*_(\d*)\.g", "g_" & hashFileName("Index_" & strIndex) & "_$1.g"))
            Next
        Next
    End Sub

End Class
