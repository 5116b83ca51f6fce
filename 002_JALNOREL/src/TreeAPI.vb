''' <summary>
''' Turns tree nodes into lines of text and builds nodes back from such lines. The writer outputs
''' each node's FullPath depth-first, one per line. The reader treats the number of '-'-separated
''' parts in a line as its depth and the text after the last '-' as its title. It recurses into the
''' last added node whenever a line goes deeper.
''' </summary>
Public Class TreeAPI
	''' <summary>
	''' Convert TreeNode to String
	''' </summary>
	''' <param name="oTreeNode"></param>
	''' <returns>String</returns>
	''' <remarks></remarks>
	Public Function ConvertTreeToString(ByVal oTreeNode As TreeNodeCollection) As String
		Dim strTree As String = ""
		For Each everyTreeNode As TreeNode In oTreeNode
			' Each child follows its parent straight away because the recursion runs before the
			' next sibling.
			strTree &= everyTreeNode.FullPath.Trim & vbCrLf
			strTree &= ConvertTreeToString(everyTreeNode.Nodes)
		Next
		Return strTree
	End Function

	''' <summary>
	''' Convert String To TreeNode
	''' </summary>
	''' <param name="strTree"></param>
	''' <param name="oTreeNode"></param>
	''' <param name="iIndex"></param>
	''' <param name="iLastLength"></param>
	''' <returns>Int32</returns>
	''' <remarks></remarks>
	Public Function ConvertTextToTree(ByVal strTree As String, ByRef oTreeNode As TreeNodeCollection, Optional ByVal iIndex As Int32 = 0, Optional ByVal iLastLength As Int32 = 1) As Int32
		' This holds the index of the last piece, so the loop below visits every piece.
		Dim iTotalLines As Int32 = strTree.Split(vbCrLf).Length - 1
		Dim strNode As String
		Dim iCounter As Int32 = iIndex
		Dim iNodeCount As Int32 = 0
		While iCounter <= iTotalLines
			strNode = strTree.Split(vbCrLf)(iCounter)
			strNode = strNode.Replace(vbCrLf, "").Replace(vbLf, "").Replace(vbCr, "").Trim
			' A shallower line ends this level; returning the previous index lets the caller's
			' increment resume at this same line.
			If strNode.Split("-").Length < iLastLength Then
				Return iCounter - 1
			ElseIf strNode.Split("-").Length > iLastLength Then
				' A deeper line becomes a child of the last added node: after 'Root', the line
				' 'Root-Child' has 2 parts and recurses into Root's Nodes. A returned 0, the
				' default when a nested call runs off the end, stops this level too.
				iCounter = ConvertTextToTree(strTree, oTreeNode(iNodeCount - 1).Nodes, iCounter, strNode.Split("-").Length)
				If iCounter = 0 Then
					Exit While
				End If
			Else
				Dim Title As String = strNode
				' 'Root-Child' gives the title 'Child'; an empty title adds nothing but still
				' counts toward iNodeCount.
				If Title.IndexOf("-") > -1 Then Title = Title.Substring(Title.LastIndexOf("-") + 1)
				If Title <> "" Then oTreeNode.Add(Title.Trim)
				iNodeCount += 1
				iLastLength = strNode.Split("-").Length
			End If
			iCounter += 1
		End While
	End Function
End Class
