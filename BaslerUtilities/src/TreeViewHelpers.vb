''' <summary>
''' Helpers for trees whose nodes are keyed by dotted tree addresses ("2", "2.1", "2.1.3").
''' </summary>
Public Class TreeViewHelpers

    ''' <summary>
    ''' The collection a node with this address belongs in: the root collection for "2", the
    ''' child nodes of "2" for "2.1", and so on. Nodes are found by key, so each node must have
    ''' been added with its address as key. Returns Nothing when a parent is missing.
    ''' </summary>
    ''' <param name="level">The address part that nodes holds; 0 for the tree's root collection.</param>
    Public Shared Function GetTreeNodeCollection(ByVal nodes As TreeNodeCollection, ByVal treeAddress As String, ByVal level As Integer) As TreeNodeCollection
        Dim parts() As String = treeAddress.Split("."c)
        If level >= parts.Length - 1 Then
            Return nodes
        End If
        Dim parentKey As String = String.Join(".", parts, 0, level + 1)
        Dim found() As TreeNode = nodes.Find(parentKey, False)
        If found.Length = 0 Then
            Return Nothing
        End If
        Return GetTreeNodeCollection(found(0).Nodes, treeAddress, level + 1)
    End Function

End Class
