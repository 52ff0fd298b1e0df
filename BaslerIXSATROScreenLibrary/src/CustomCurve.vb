' A Windows Forms view for editing a curve through a point grid, a ZedGraph chart and a row of
' buttons. Its handlers do no curve work: each one re-raises a matching ICustomCurveView event for
' whatever controller subscribes after Initialize. The controller reaches the grid, chart, message
' label, save button and curve table through the interface properties, and changes them directly.
' Tooltip text for chart points is the only thing this view works out itself.
Imports Basler.IXSATRO.MainLibrary
Imports ZedGraph

Public Class CustomCurve
    Inherits BaseSettingsView
    Implements ICustomCurveView

    #Region "required overrides on inherited base"

    Public Overrides Sub Initialize(controller As BaseController)
        ' The grid's DataSource must be bound so that its CurrencyManager list is a DataView, or
        ' this cast throws. Turning off AllowNew removes the grid's blank new-row line, so points
        ' are added only through the AddPointClick path. It runs before the base Initialize so the
        ' grid is already restricted when the controller is attached.
        CType(CType(Me.BindingContext(Me.uiDataGrid.DataSource), CurrencyManager).List, DataView).AllowNew = False
        MyBase.Initialize(controller)
    End Sub

    #End Region 'under "BaseSettingsView"

    ''' <summary>
    ''' Connects some events from the controls to make the form respond to user interaction
    ''' </summary>
    Private Sub CustomCurve_FormClosing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.FormClosing
        ' The CancelEventArgs is passed on unchanged, so a subscriber can set Cancel to keep the
        ' form open.
        RaiseEvent ViewFormClosing(sender, e)
    End Sub

    Private Sub uiAddPoint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiAddPoint.Click
        RaiseEvent AddPointClick()
    End Sub

    Private Sub uiDeletePoint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiDeletePoint.Click
        RaiseEvent DeletePointClick()
    End Sub

    Private Function uiZedGraphControl_MouseDownEvent(ByVal sender As ZedGraphControl, ByVal e As System.Windows.Forms.MouseEventArgs) As Boolean Handles uiZedGraphControl.MouseDownEvent
        RaiseEvent Graph_MouseDown(e)
        ' Returning False tells ZedGraph the event was not fully handled, so its own mouse
        ' behaviour, such as zoom or pan, still runs after the controller is notified.
        Return False
    End Function

    Private Function uiZedGraphControl_MouseMoveEvent(ByVal sender As ZedGraphControl, ByVal e As System.Windows.Forms.MouseEventArgs) As Boolean Handles uiZedGraphControl.MouseMoveEvent
        RaiseEvent Graph_MouseMove(e)
        Return False
    End Function

    Private Function uiZedGraphControl_MouseUpEvent(ByVal sender As ZedGraphControl, ByVal e As System.Windows.Forms.MouseEventArgs) As Boolean Handles uiZedGraphControl.MouseUpEvent
        RaiseEvent Graph_MouseUp(e)
        Return False
    End Function

    Private Function uiZedGraphControl_PointValueEvent(ByVal sender As ZedGraphControl, ByVal pane As GraphPane, ByVal curve As CurveItem, ByVal iPt As Integer) As String Handles uiZedGraphControl.PointValueEvent
        ' The handler builds tooltip text for the point under the cursor, looked up by its index
        ' in the hovered curve.
        Dim pnt As PointPair = curve(iPt)

        ' A point whose Tag reads "Disabled" gets an empty tooltip. Any other point, for example X
        ' 2.5 and Y 10, shows "(2.5, 10)".
        If pnt.Tag IsNot Nothing AndAlso pnt.Tag.ToString = "Disabled" Then
            Return ""
        Else
            Return String.Format("({0}, {1})", pnt.X, pnt.Y)
        End If
    End Function

    Private Sub uiCopy_Click(sender As System.Object, e As System.EventArgs) Handles uiCopy.Click
        RaiseEvent CopyClick()
    End Sub

    Private Sub uiPaste_Click(sender As System.Object, e As System.EventArgs) Handles uiPaste.Click
        RaiseEvent PasteClick()
    End Sub


    Private Sub uiDataGrid_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiDataGrid.Validated
        ' Leaving the grid after validation raises the same event as pressing Tab. The controller
        ' therefore runs its Tab logic on either path and cannot tell which one occurred.
        RaiseEvent DataGrid_TabPressed()
    End Sub

    Private Sub uiDataGrid_TabPressed() Handles uiDataGrid.TabPressed
        RaiseEvent DataGrid_TabPressed()
    End Sub

    Private Sub uiSaveCurve_Click(sender As System.Object, e As System.EventArgs) Handles uiSaveCurve.Click
        RaiseEvent SaveCurve_Click()
    End Sub

    Private Sub uiPrintCurve_Click(sender As System.Object, e As System.EventArgs) Handles uiPrintCurve.Click
        RaiseEvent PrintCurve_Click()
    End Sub

    Private Sub uiDataGrid_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles uiDataGrid.EditingControlShowing
        ' The editing control is passed through, so the subscriber can attach handlers to the cell
        ' editor while it is shown.
        RaiseEvent DataGrid_EditingControlShowing(sender, e)
    End Sub

    #Region "ICustomCurveView Implementation "

    Protected Event AddPointClick() Implements ICustomCurveView.AddPointClick
    Protected Event CopyClick() Implements ICustomCurveView.CopyClick
    Protected Event DataGrid_EditingControlShowing(sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs) Implements ICustomCurveView.DataGrid_EditingControlShowing
    Protected Event DataGrid_TabPressed() Implements ICustomCurveView.DataGrid_TabPressed
    Protected Event DeletePointClick() Implements ICustomCurveView.DeletePointClick
    Protected Event ViewFormClosing(sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Implements ICustomCurveView.ViewFormClosing
    Protected Event Graph_MouseDown(e As MouseEventArgs) Implements ICustomCurveView.Graph_MouseDown
    Protected Event Graph_MouseMove(e As MouseEventArgs) Implements ICustomCurveView.Graph_MouseMove
    Protected Event Graph_MouseUp(e As MouseEventArgs) Implements ICustomCurveView.Graph_MouseUp
    Protected Event PasteClick() Implements ICustomCurveView.PasteClick
    Protected Event PrintCurve_Click() Implements ICustomCurveView.PrintCurve_Click
    Protected Event SaveCurve_Click() Implements ICustomCurveView.SaveCurve_Click

    ''' <summary>
    ''' The interface property returns the form's CurveDataTable member under the interface name.
    ''' </summary>
    Private ReadOnly Property ICustomCurveView_CurveDataTable As DataTable Implements ICustomCurveView.CurveDataTable
        Get
            Return Me.CurveDataTable
        End Get
    End Property
    ''' <summary>
    ''' This is named CreateGraphics1 because the form already has a CreateGraphics. It returns a
    ''' new Graphics for the form, and the caller is responsible for disposing it.
    ''' </summary>
    Protected Function CreateGraphics1() As Graphics Implements ICustomCurveView.CreateGraphics
        Return MyBase.CreateGraphics()
    End Function

    Protected ReadOnly Property DataGridControl As CustomControls.BaslerDataGrid Implements ICustomCurveView.DataGridControl
        Get
            Return Me.uiDataGrid
        End Get
    End Property
    Protected ReadOnly Property MessageLabel As System.Windows.Forms.Label Implements ICustomCurveView.MessageLabel
        Get
            Return Me.uiMsgLabel
        End Get
    End Property
    Protected ReadOnly Property SaveCurveButton As CustomControls.BaslerButton Implements ICustomCurveView.SaveCurveButton
        Get
            Return Me.uiSaveCurve
        End Get
    End Property
    Protected ReadOnly Property ZedGraphControl As ZedGraphControl Implements ICustomCurveView.ZedGraphControl
        Get
            Return Me.uiZedGraphControl
        End Get
    End Property

    ''' <summary>
    ''' These eight controls are enabled or disabled together. The message label is not touched, so
    ''' it stays usable for showing status while input is locked.
    ''' </summary>
    Protected Sub SetEnable_AllControls(state As Boolean) Implements ICustomCurveView.SetEnable_AllControls
        Me.uiAddPoint.Enabled = state
        Me.uiDeletePoint.Enabled = state
        Me.uiDataGrid.Enabled = state
        Me.uiCopy.Enabled = state
        Me.uiPaste.Enabled = state
        Me.uiSaveCurve.Enabled = state
        Me.uiPrintCurve.Enabled = state
        Me.uiZedGraphControl.Enabled = state
    End Sub

#End Region

End Class
