''' <summary>
''' Windows Forms view that handles no grid, button, combo box or context-menu event itself, passing
''' each one with its original sender and event arguments to a DebugRTsettingsController. Initialize
''' must run after construction to supply the controller and turn on hide-instead-of-pass-on
''' handling of window message 16.
''' </summary>
Public Class DebugRTsettingsView
    ''' <summary>
    ''' Stays Nothing until Initialize runs, so any forwarded event raised before then throws a
    ''' NullReferenceException.
    ''' </summary>
    Private _controller As DebugRTsettingsController
    ''' <summary>
    ''' Set only by Initialize, so message 16 reaches the base form unchanged until a controller is
    ''' attached.
    ''' </summary>
    Private _isDebugRTsettingsViewer As Boolean

    Public Sub New()
        Me.InitializeComponent()
    End Sub

    ''' <summary>
    ''' Stores the controller and the flag together, so the view never hides on message 16 without a
    ''' controller attached.
    ''' </summary>
    Public Sub Initialize(ByVal controller As DebugRTsettingsController)
        Me._controller = controller
        Me._isDebugRTsettingsViewer = True
    End Sub

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' Hiding instead of calling the base handler skips the base form's handling of message 16
        ' and keeps the form instance, with its grid contents, available to show again.
        If _isDebugRTsettingsViewer = True AndAlso m.Msg = 16 Then
            Hide()
        Else
            MyBase.WndProc(m)
        End If
    End Sub


    ''' <summary>
    ''' Begin-edit and end-edit are forwarded as a pair, and the cancel arguments pass through
    ''' unchanged, so the controller can veto an edit.
    ''' </summary>
    Private Sub dgRT_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles dgRT.CellBeginEdit
        Me._controller.dgRT_CellBeginEdit(sender, e)
    End Sub

    Private Sub dgRT_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgRT.CellEndEdit
        Me._controller.dgRT_CellEndEdit(sender, e)
    End Sub

    Private Sub btnFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFilter.Click
        Me._controller.btnFilter_Click(sender, e)
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Me._controller.btnRefresh_Click(sender, e)
    End Sub

    Private Sub cboViews_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboViews.SelectedIndexChanged
        Me._controller.cboViews_SelectedIndexChanged(sender, e)
    End Sub

    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        Me._controller.btnExport_Click(sender, e)
    End Sub

    Private Sub btnImport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnImport.Click
        Me._controller.btnImport_Click(sender, e)
    End Sub

    Private Sub btnRestoreDefaults_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRestoreDefaults.Click
        Me._controller.btnRestoreDefaults_Click(sender, e)
    End Sub

    ''' <summary>
    ''' The CancelEventArgs is forwarded so the controller can stop the status-bits menu from
    ''' opening.
    ''' </summary>
    Private Sub mnuStatusBits_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuStatusBits.Opening
        Me._controller.mnuStatusBits_Opening(sender, e)
    End Sub

    ''' <summary>
    ''' The four set and clear menu handlers forward their clicks directly to the controller.
    ''' </summary>
    Private Sub SetBinaryPointToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SetBinaryPointToolStripMenuItem.Click
        Me._controller.SetBinaryPointToolStripMenuItem_Click(sender, e)
    End Sub

    Private Sub ClearBinaryPointToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ClearBinaryPointToolStripMenuItem.Click
        Me._controller.ClearBinaryPointToolStripMenuItem_Click(sender, e)
    End Sub

    Private Sub SetBitMappedPointToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SetBitMappedPointToolStripMenuItem.Click
        Me._controller.SetBitMappedPointToolStripMenuItem_Click(sender, e)
    End Sub

    Private Sub ClearBitMappedPointToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ClearBitMappedPointToolStripMenuItem.Click
        Me._controller.ClearBitMappedPointToolStripMenuItem_Click(sender, e)
    End Sub
End Class
