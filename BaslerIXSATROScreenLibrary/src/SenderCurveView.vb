Imports ZedGraph

''' <summary>
''' Screen of the sender curves (coolant temperature, oil pressure, fuel level): a grid of the
''' curve's points, the curve drawn beside it, and the buttons that load, create, copy, paste,
''' print and save the curve. Every control event is handed to the BaseSenderCurveController,
''' which holds the curve.
''' </summary>
Public Class SenderCurveView
    Inherits BaseSettingsView

    Private _controller As BaseSenderCurveController

    Public Overrides Sub Initialize(ByVal controller As BaseController)
        ' Bound now, so the grid has its columns and rows before the controller fills them.
        uiDataGrid.BindingContext = Me.BindingContext
        ' The grid shows the controller's points only: no new row may be added through it.
        CType(CType(Me.BindingContext(Me.uiDataGrid.DataSource), CurrencyManager).List, DataView).AllowNew = False
        _controller = CType(controller, BaseSenderCurveController)
        MyBase.Initialize(controller)
    End Sub

    Private Sub uiLoadCurve_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uiLoadCurve.Click
        _controller.uiLoadCurve_Click()
    End Sub

    Private Sub uiCreateCurve_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uiCreateCurve.Click
        _controller.uiCreateCurve_Click()
    End Sub

    Private Sub uiSendData_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uiSendData.Click
        _controller.uiSendData_Click()
    End Sub

    Private Sub uiCopy_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uiCopy.Click
        _controller.uiCopy_Click()
    End Sub

    Private Sub uiPaste_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uiPaste.Click
        _controller.uiPaste_Click()
    End Sub

    Private Sub uiPrint_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uiPrint.Click
        _controller.uiPrint_Click()
    End Sub

    Private Sub uiSlope_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles uiPositiveSlope.CheckedChanged, uiNegativeSlope.CheckedChanged
        If _controller IsNot Nothing Then _controller.uiSlopeCheckChanged(sender, e)
    End Sub

    Private Sub uiDataGrid_CellBeginEdit(ByVal sender As Object, ByVal e As DataGridViewCellCancelEventArgs) Handles uiDataGrid.CellBeginEdit
        _controller.uiDataGrid_CellBeginEdit(sender, e)
    End Sub

    Private Sub uiDataGrid_EditingControlShowing(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs) Handles uiDataGrid.EditingControlShowing
        _controller.uiDataGrid_EditingControlShowing(sender, e)
    End Sub

    ''' <summary>
    ''' Leaving the grid takes the edited values into the curve as Tab does.
    ''' </summary>
    Private Sub uiDataGrid_TabPressed() Handles uiDataGrid.TabPressed
        _controller.uiDataGrid_TabPressed()
    End Sub

    ''' <summary>
    ''' The grid makes its columns again when its handle is made: their headers and widths are set again.
    ''' </summary>
    Private Sub uiDataGrid_DataBindingComplete(ByVal sender As Object, ByVal e As DataGridViewBindingCompleteEventArgs) Handles uiDataGrid.DataBindingComplete
        If _controller IsNot Nothing Then _controller.InitializeDataGrid()
    End Sub

    Private Sub uiDataGrid_Validated(ByVal sender As Object, ByVal e As EventArgs) Handles uiDataGrid.Validated
        If _controller IsNot Nothing Then _controller.uiDataGrid_TabPressed()
    End Sub

    Private Sub uiZedGraphControl_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles uiZedGraphControl.Enter
        _controller.uiZedGraphControl_Enter()
    End Sub

    ''' <summary>
    ''' False lets ZedGraph go on with its own mouse handling after the controller's.
    ''' </summary>
    Private Function uiZedGraphControl_MouseDownEvent(ByVal sender As ZedGraphControl, ByVal e As MouseEventArgs) As Boolean Handles uiZedGraphControl.MouseDownEvent
        _controller.ZedGraphControl1_MouseDown(e)
        Return False
    End Function

    Private Function uiZedGraphControl_MouseMoveEvent(ByVal sender As ZedGraphControl, ByVal e As MouseEventArgs) As Boolean Handles uiZedGraphControl.MouseMoveEvent
        _controller.ZedGraphControl1_MouseMove(e)
        Return False
    End Function

    Private Function uiZedGraphControl_MouseUpEvent(ByVal sender As ZedGraphControl, ByVal e As MouseEventArgs) As Boolean Handles uiZedGraphControl.MouseUpEvent
        _controller.ZedGraphControl1_MouseUp(e)
        Return False
    End Function

End Class
