Partial Public Class TreeViewDataAccess
    Partial Public Structure TreeViewData

        ''' <summary>
        ''' Records every node of the tree, roots and children alike, in the fields that
        ''' ToTreeNode and PopulateTree read back.
        ''' </summary>
        Public Sub New(ByVal treeview As TreeView)
            Nodes = FromTreeNodes(treeview.Nodes)
        End Sub

        Private Shared Function FromTreeNodes(ByVal treeNodes As TreeNodeCollection) As TreeNodeData()
            Dim data(treeNodes.Count - 1) As TreeNodeData
            For iX As Integer = 0 To treeNodes.Count - 1
                Dim node As TreeNode = treeNodes(iX)
                data(iX).Text = node.Text
                data(iX).ImageIndex = node.ImageIndex
                data(iX).SelectedImageIndex = node.SelectedImageIndex
                data(iX).Checked = node.Checked
                data(iX).Expanded = node.IsExpanded
                data(iX).Tag = node.Tag
                data(iX).Selected = node.IsSelected
                data(iX).Nodes = FromTreeNodes(node.Nodes)
            Next
            Return data
        End Function
    End Structure
End Class
