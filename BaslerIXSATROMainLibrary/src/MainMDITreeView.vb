' Turns a mouse press or Enter key on a tree node into a delayed TreeItemSelected event. MouseDown
' and KeyUp record the node and how it was picked, then start a 100 ms timer. An expand or
' collapse before the tick clears the recorded node, so toggling a branch raises nothing. The tick
' raises the event once and clears the node for the next press.
Partial Public Class MainMDITreeView
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent
#Region " User-Defined "

    Sub New()
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Public Event TreeItemSelected(ByVal sender As Object, ByVal e As TreeViewEventArgs)

#End Region

#Region " Abstract DockContent Overrides "

    Protected Overrides Function GetPersistString() As String
        ' Tag must be set before the docking layout is saved, or this throws.
        Return Tag.ToString
    End Function

#End Region

#Region "Tree Events"

    Private Sub uiTreeView_MouseDown(sender As Object, e As MouseEventArgs) Handles uiTreeView.MouseDown
        ' While a selection is pending, further presses are ignored. A press on empty space
        ' records Nothing, so the tick raises nothing.
        If _node Is Nothing Then
            _node = uiTreeView.GetNodeAt(e.X, e.Y)
            _action = TreeViewAction.ByMouse
            _clickTimer.Interval = 100
            _clickTimer.Enabled = True
        End If
    End Sub

    Private Sub uiTreeView_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles uiTreeView.KeyUp
        MyBase.OnKeyUp(e)
        If e.KeyCode = Keys.Enter AndAlso _node Is Nothing Then
            _node = uiTreeView.SelectedNode
            _action = TreeViewAction.ByKeyboard
            _clickTimer.Interval = 100
            _clickTimer.Enabled = True
        End If
    End Sub

    Private Sub uiTreeView_AfterCollapse(sender As Object, e As System.Windows.Forms.TreeViewEventArgs) Handles uiTreeView.AfterCollapse
        _node = Nothing
    End Sub

    Private Sub uiTreeView_AfterExpand(sender As Object, e As System.Windows.Forms.TreeViewEventArgs) Handles uiTreeView.AfterExpand
        _node = Nothing
    End Sub

    Private Sub clickTimer_Tick(sender As Object, e As EventArgs) Handles _clickTimer.Tick
        _clickTimer.Enabled = False
        ' A tree rebuilt meanwhile (BaseMainMDIViewController.UpdateTreeView, as a connect does) holds new nodes under the same names.
        If _node IsNot Nothing AndAlso _node.TreeView Is Nothing Then _node = uiTreeView.Nodes.Find(_node.Name, True).FirstOrDefault()
        If _node IsNot Nothing Then
            Dim treviewArgs = New TreeViewEventArgs(_node, _action)
            RaiseEvent TreeItemSelected(uiTreeView, treviewArgs)
            ' Clearing the node lets MouseDown and KeyUp record the next selection.
            _node = Nothing
        End If

    End Sub
    Private WithEvents _clickTimer As New Timer
    Private _node As TreeNode
    Private _action As TreeViewAction = TreeViewAction.Unknown
#End Region

End Class
