' The form edits a custom curve: it turns WinForms and ZedGraph control events into its own
' events, most of them declared by ICustomCurveView, and exposes its grid, graph, message label,
' save button and curve table so a controller can read and drive them. The form holds no point
' logic itself; handlers of its events do that work. Initialize must run before the form is used,
' because it stores the controller and locks the grid's bound view against new rows.
Imports Basler.IXSATRO.MainLibrary

Public Class UELCustomCurve
    Inherits BaseSettingsView
    Implements ICustomCurveView

    ''' <summary>
    ''' These two public events are outside the interface and are raised for a curve selector change
    ''' and a sort button click.
    ''' </summary>
    Public Event CurveSelectionChange()
    Public Event SortPointsClick()

    Protected Event AddPointClick As ICustomCurveView.AddPointClickEventHandler Implements ICustomCurveView.AddPointClick
    Protected Event CopyClick As ICustomCurveView.CopyClickEventHandler Implements ICustomCurveView.CopyClick
    Protected Event DataGrid_EditingControlShowing As ICustomCurveView.DataGrid_EditingControlShowingEventHandler Implements ICustomCurveView.DataGrid_EditingControlShowing
    Protected Event DataGrid_TabPressed As ICustomCurveView.DataGrid_TabPressedEventHandler Implements ICustomCurveView.DataGrid_TabPressed
    Protected Event DeletePointClick As ICustomCurveView.DeletePointClickEventHandler Implements ICustomCurveView.DeletePointClick
    Protected Event ViewFormClosing As ICustomCurveView.ViewFormClosingEventHandler Implements ICustomCurveView.ViewFormClosing
    Protected Event Graph_MouseDown As ICustomCurveView.Graph_MouseDownEventHandler Implements ICustomCurveView.Graph_MouseDown
    Protected Event Graph_MouseMove As ICustomCurveView.Graph_MouseMoveEventHandler Implements ICustomCurveView.Graph_MouseMove
    Protected Event Graph_MouseUp As ICustomCurveView.Graph_MouseUpEventHandler Implements ICustomCurveView.Graph_MouseUp
    Protected Event PasteClick As ICustomCurveView.PasteClickEventHandler Implements ICustomCurveView.PasteClick
    Protected Event PrintCurve_Click As ICustomCurveView.PrintCurve_ClickEventHandler Implements ICustomCurveView.PrintCurve_Click
    Protected Event SaveCurve_Click As ICustomCurveView.SaveCurve_ClickEventHandler Implements ICustomCurveView.SaveCurve_Click

    ''' <summary>
    ''' The cast chain expects the grid's data source, as resolved through the form's binding
    ''' context, to be a CurrencyManager over a DataView. Binding a DataTable gives that shape; any
    ''' other source throws InvalidCastException here.
    ''' </summary>
    Public Overrides Sub Initialize(ByVal Controller As BaseController)

        MyBase.Controller = Controller

        ' The principal policy applies to the whole app domain, not just this form. Threads then
        ' report the current Windows user as their principal.
        AppDomain.CurrentDomain.SetPrincipalPolicy(System.Security.Principal.PrincipalPolicy.WindowsPrincipal)

        'Prevent the user from being able to add a new row to the view
        DirectCast(DirectCast(Me.BindingContext(uiDataGrid.DataSource), CurrencyManager).List, DataView).AllowNew = False
    End Sub


    ''' <summary>
    ''' The CancelEventArgs is passed through unchanged, so a handler can set Cancel to keep the
    ''' form open.
    ''' </summary>
    Private Sub CustomCurve_FormClosing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyClass.FormClosing
        RaiseEvent ViewFormClosing(sender, e)
    End Sub

    Private Sub uiCurveSelection_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiCurveSelection.SelectedIndexChanged
        RaiseEvent CurveSelectionChange()
    End Sub

    ''' <summary>
    ''' Returning False tells ZedGraph the event is not fully handled, so its built-in mouse
    ''' behaviour still runs after the handler.
    ''' </summary>
    Private Function uiZedGraphControl_MouseDownEvent(ByVal sender As ZedGraph.ZedGraphControl, ByVal e As System.Windows.Forms.MouseEventArgs) As Boolean Handles uiZedGraphControl.MouseDownEvent
        RaiseEvent Graph_MouseDown(e)
        Return False
    End Function

    Private Function uiZedGraphControl_MouseMoveEvent(ByVal sender As ZedGraph.ZedGraphControl, ByVal e As System.Windows.Forms.MouseEventArgs) As Boolean Handles uiZedGraphControl.MouseMoveEvent
        RaiseEvent Graph_MouseMove(e)
        Return False
    End Function

    Private Function uiZedGraphControl_MouseUpEvent(ByVal sender As ZedGraph.ZedGraphControl, ByVal e As System.Windows.Forms.MouseEventArgs) As Boolean Handles uiZedGraphControl.MouseUpEvent
        RaiseEvent Graph_MouseUp(e)
        Return False
    End Function

    ''' <summary>
    ''' Builds the hover tooltip for a point, for example X=1.5 and Y=0.2 gives "(1.5, 0.2)". The
    ''' numbers are formatted with the current culture. The tag is compared through ToString, so any
    ''' tag whose text is "Disabled" suppresses the tooltip.
    ''' </summary>
    Private Function uiZedGraphControl_PointValueEvent(ByVal sender As ZedGraph.ZedGraphControl, ByVal pane As ZedGraph.GraphPane, ByVal curve As ZedGraph.CurveItem, ByVal iPt As Integer) As String Handles uiZedGraphControl.PointValueEvent

        Dim Pt As ZedGraph.PointPair = curve(iPt)

        'Disable the tooltip
        If Pt.Tag IsNot Nothing AndAlso Pt.Tag.ToString() = "Disabled" Then
            Return ""
        End If

        Return String.Format("({0}, {1})", Pt.X, Pt.Y)
    End Function

    Private Sub uiCopy_Click(sender As Object, e As EventArgs) Handles uiCopy.Click
        RaiseEvent CopyClick()
    End Sub

    Private Sub uiPaste_Click(sender As Object, e As EventArgs) Handles uiPaste.Click
        RaiseEvent PasteClick()
    End Sub

    ''' <summary>
    ''' Leaving the grid after validation raises the same event as pressing Tab. A Tab that moves
    ''' focus out of the grid can therefore fire it twice.
    ''' </summary>
    Private Sub uiDataGrid_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiDataGrid.Validated
        RaiseEvent DataGrid_TabPressed()
    End Sub
    Private Sub uiDataGrid_TabPressed() Handles uiDataGrid.TabPressed
        RaiseEvent DataGrid_TabPressed()
    End Sub

    Private Sub uiSaveCurve_Click(sender As Object, e As EventArgs) Handles uiSaveCurve.Click
        RaiseEvent SaveCurve_Click()
    End Sub

    Private Sub uiPrintCurve_Click(sender As Object, e As EventArgs) Handles uiPrintCurve.Click
        RaiseEvent PrintCurve_Click()
    End Sub

    ''' <summary>
    ''' This sub has no Handles clause, so it only runs once it has been attached with AddHandler.
    ''' </summary>
    Private Sub uiDataGrid_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs)
        RaiseEvent DataGrid_EditingControlShowing(sender, e)
    End Sub

    ''' <summary>
    ''' The method is renamed to avoid clashing with Control.CreateGraphics. Each call returns a new
    ''' Graphics for the form, which the caller must dispose.
    ''' </summary>
    Protected Function CreateGraphics1() As System.Drawing.Graphics Implements ICustomCurveView.CreateGraphics
        Return Me.CreateGraphics()
    End Function

    ''' <summary>
    ''' This property explicitly exposes the form's own CurveDataTable member through the interface.
    ''' </summary>
    Private ReadOnly Property ICustomCurveView_CurveDataTable As System.Data.DataTable Implements ICustomCurveView.CurveDataTable
        Get
            Return CurveDataTable
        End Get
    End Property

    Protected ReadOnly Property DataGridControl As Basler.IXSATRO.CustomControls.BaslerDataGrid Implements ICustomCurveView.DataGridControl
        Get
            Return uiDataGrid
        End Get
    End Property

    Protected ReadOnly Property MessageLabel As System.Windows.Forms.Label Implements ICustomCurveView.MessageLabel
        Get
            Return uiMsgLabel
        End Get
    End Property

    Protected ReadOnly Property SaveCurveButton As Basler.IXSATRO.CustomControls.BaslerButton Implements ICustomCurveView.SaveCurveButton
        Get
            Return uiSaveCurve
        End Get
    End Property

    Protected ReadOnly Property ZedGraphControl As ZedGraph.ZedGraphControl Implements ICustomCurveView.ZedGraphControl
        Get
            Return uiZedGraphControl
        End Get
    End Property

    ''' <summary>
    ''' The method toggles every editing and output control together. It leaves uiCurveSelection in
    ''' whatever state it already has.
    ''' </summary>
    Protected Sub SetEnable_AllControls(ByVal state As Boolean) Implements ICustomCurveView.SetEnable_AllControls
        uiSortPoints.Enabled = state
        uiDataGrid.Enabled = state
        uiCopy.Enabled = state
        uiPaste.Enabled = state
        uiSaveCurve.Enabled = state
        uiPrintCurve.Enabled = state
        uiZedGraphControl.Enabled = state
    End Sub

    ''' <summary>
    ''' The Load handler is empty; all setup happens in Initialize.
    ''' </summary>
    Private Sub CustomCurve_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub

    ''' <summary>
    ''' Sorting is left to SortPointsClick subscribers; this view does not reorder any rows itself.
    ''' </summary>
    Private Sub uiSortPoints_Click(sender As Object, e As EventArgs) Handles uiSortPoints.Click
        RaiseEvent SortPointsClick()
    End Sub
End Class
