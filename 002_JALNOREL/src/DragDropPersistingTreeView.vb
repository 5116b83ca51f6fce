''' <summary>
''' A TreeView on which a node is dragged onto another node and moves there with its children,
''' never into its own subtree. The DragDrop event is still raised after the move.
''' </summary>
Public Class DragDropPersistingTreeView
    Inherits System.Windows.Forms.TreeView

    Protected Overrides Sub OnItemDrag(ByVal e As ItemDragEventArgs)
        MyBase.OnItemDrag(e)
        DoDragDrop(e.Item, DragDropEffects.Move)
    End Sub

    Protected Overrides Sub OnDragEnter(ByVal e As DragEventArgs)
        MyBase.OnDragEnter(e)
        e.Effect = DragDropEffects.Move
    End Sub

    Protected Overrides Sub OnDragOver(ByVal e As DragEventArgs)
        MyBase.OnDragOver(e)
        e.Effect = DragDropEffects.Move
    End Sub

    Protected Overrides Sub OnDragDrop(ByVal e As DragEventArgs)
        Dim dragged As TreeNode = e.Data.GetData(GetType(TreeNode))
        Dim target As TreeNode = GetNodeAt(PointToClient(New Point(e.X, e.Y)))
        ' Walking up from the target meets the dragged node when the target is that node or lies
        ' in its subtree.
        Dim ancestor As TreeNode = target
        Do While ancestor IsNot Nothing AndAlso ancestor IsNot dragged
            ancestor = ancestor.Parent
        Loop
        If dragged IsNot Nothing AndAlso target IsNot Nothing AndAlso ancestor Is Nothing Then
            dragged.Remove()
            target.Nodes.Add(dragged)
            target.Expand()
        End If
        MyBase.OnDragDrop(e)
    End Sub
End Class
