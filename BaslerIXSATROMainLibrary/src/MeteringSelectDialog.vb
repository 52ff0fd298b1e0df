' Presents a checkable copy of a caller's tree, pruned to the views whose collection entry has
' PrintScreen set, and returns the names of the nodes the user leaves checked. InitTreeView must
' run before the dialog is shown: it clones the tree, prunes it, sets the initial checks and only
' then attaches the AfterCheck handler. When the user changes a check, the change cascades to all
' descendants, and checking a node also checks its ancestors. OK walks the whole tree, collects
' every checked node's Name into CheckedItems and closes the dialog.
Imports System.Windows.Forms
Imports Basler.IXSATRO.DataView
Imports Basler.IXSATRO.DataLibrary
Imports System.Collections.Generic

Public Class MeteringSelectDialog

    Private _checkedItems As New List(Of String)
    Private _collectionData As TreeViewCollection

    Public ReadOnly Property CheckedItems As String()
        Get
            Return _checkedItems.ToArray()
        End Get
    End Property

    Public Sub InitTreeView(ByVal tree As Windows.Forms.TreeView, ByVal collectionData As TreeViewCollection, ByVal checkedItems() As String, ByVal uncheckedItems() As String)
        _collectionData = collectionData
        ' Only the first root node is copied, with its subtree, so pruning and checking never
        ' alter the caller's tree.
        Dim newTreeCopy As TreeNode = CType(tree.Nodes(0).Clone, TreeNode)
        uiTreeView.Nodes.Add(newTreeCopy)

        ' Views are looked up by each child's Tag; the root itself is never removed.
        RemoveNonPrintableViews(newTreeCopy)

        ' When a list of checked names is supplied, only those nodes are checked, found by Name at
        ' any depth. Otherwise everything starts checked and the listed unchecked names are
        ' cleared, with unknown names skipped.
        If (Not checkedItems Is Nothing) Then
            For Each checkedItem As String In checkedItems
                uiTreeView.Nodes.Find(checkedItem, True)(0).Checked = True
            Next
        Else
            newTreeCopy.Checked = True
            CheckChildren(newTreeCopy, True)
            'Loop through the uncheckedItems, if any
            If Not (uncheckedItems Is Nothing) Then
                For Each uncheckedItem As String In uncheckedItems
                    Dim nodes As TreeNode() = uiTreeView.Nodes.Find(uncheckedItem, True)
                    If (Not nodes Is Nothing) AndAlso (nodes.Length > 0) Then
                        nodes(0).Checked = False
                    End If
                Next
            End If
        End If

        ' Attached last so the initial checks above don't cascade to parents or children.
        AddHandler uiTreeView.AfterCheck, AddressOf uiTreeView_AfterCheck
    End Sub

    Private Sub RemoveNonPrintableViews(node As TreeNode)
        Dim idx As Integer = 0
        ' The index only advances when a node is kept, because Remove shifts later siblings down
        ' into the current slot.
        While idx < node.Nodes.Count
            Dim childNode As TreeNode = node.Nodes(idx)
            If (Not _collectionData.Item(childNode.Tag.ToString).PrintScreen) Then
                childNode.Remove()
            Else
                idx += 1
                RemoveNonPrintableViews(childNode)
            End If
        End While
    End Sub

    Private Sub CheckChildren(node As TreeNode, check As Boolean)
        For Each childNode As TreeNode In node.Nodes
            childNode.Checked = check
            CheckChildren(childNode, check)
        Next
    End Sub

    Private Sub CheckParent(node As TreeNode)
        If (Not node Is Nothing) Then
            node.Checked = True
            CheckParent(node.Parent)
        End If
    End Sub

    ''' <summary>
    ''' Pre-order walk, so a parent's name comes before its descendants' names in CheckedItems.
    ''' </summary>
    Private Sub FillCheckedItems()
        For Each n As TreeNode In uiTreeView.Nodes
            If (n.Checked) Then
                _checkedItems.Add(n.Name)
            End If
            FillCheckedItems(n)
        Next
    End Sub

    Private Sub FillCheckedItems(node As TreeNode)
        For Each childNode As TreeNode In node.Nodes
            If (childNode.Checked) Then
                _checkedItems.Add(childNode.Name)
            End If
            FillCheckedItems(childNode)
        Next
    End Sub

    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles uiOkButton.Click
        FillCheckedItems()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles uiCloseButton.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub uiTreeView_AfterCheck(sender As Object, e As System.Windows.Forms.TreeViewEventArgs)
        ' Detached while cascading so the Checked changes made below don't re-enter this handler
        ' for every node touched.
        RemoveHandler uiTreeView.AfterCheck, AddressOf uiTreeView_AfterCheck
        CheckChildren(e.Node, e.Node.Checked)
        ' Unchecking a node leaves its ancestors checked; only checking propagates upward.
        If (e.Node.Checked) Then
            CheckParent(e.Node.Parent)
        End If
        AddHandler uiTreeView.AfterCheck, AddressOf uiTreeView_AfterCheck
    End Sub
End Class
