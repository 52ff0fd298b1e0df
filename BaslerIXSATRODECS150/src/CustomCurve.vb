' A settings form that shows a custom curve as an editable point grid next to a ZedGraph plot, and
' holds no curve logic of its own. Each button click, grid event, graph mouse action and the
' closing of the form is passed on as an event, either one of the ICustomCurveView events or a
' public one. The controller given to Initialize handles these events. Through the same interface
' it gets direct access to the grid, graph, message label and save button, and it can enable or
' disable the editing controls as a group. The form itself decides only the point tooltip text.
Imports System.ComponentModel
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.Communications
Imports Basler.DeviceLibrary
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.CustomControls
Imports System.Security.Principal
Imports System.Drawing.Printing
Imports ZedGraph


Public Class CustomCurve
    Inherits BaseSettingsView
    Implements ICustomCurveView


#Region "Public Events"
    ''' <summary>
    ''' Fires when the information in the curve datagrid is changed
    ''' </summary>
    Public Event CurveSelectionChange()

    ''' <summary>
    ''' Fires when the Sort Points button is clicked
    ''' </summary>
    Public Event SortPointsClick()
#End Region 'Public Events


#Region "Interface Events"
    ''' <summary>
    ''' These events are Protected and are bound to the interface members, so a subscriber can reach
    ''' them only through an ICustomCurveView reference and not through the concrete form.
    ''' </summary>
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
#End Region 'Interface Events


#Region "Public Methods"
    ''' <summary>
    ''' Initializes this instance.
    ''' </summary>
    Public Overrides Sub Initialize(controller As BaseController)
        MyBase.Controller = controller
        ' The principal policy makes threads in this application domain carry a WindowsPrincipal
        ' for the current Windows user. The step after it requires the grid's DataSource to be
        ' bound already, and its list must be a DataView, such as a bound DataTable, or the
        ' DirectCast throws InvalidCastException.
        AppDomain.CurrentDomain.SetPrincipalPolicy(PrincipalPolicy.WindowsPrincipal)
        'Do not allow the add row properly to add more rows to the datagrid
        DirectCast(DirectCast(Me.BindingContext.Item(Me.uiDataGrid.DataSource), CurrencyManager).List, DataView).AllowNew = False
    End Sub
#End Region 'Public Methods


#Region "Form Events"
    ''' <summary>
    ''' Fires when the display should be closing. This is required to catch the error thrown when the selected screen is changed while the active cell is in edit state
    ''' </summary>
    ''' <param name="sender">The sender.</param>
    ''' <param name="e">The <see cref="System.ComponentModel.CancelEventArgs" /> instance containing the event data.</param>
    Private Sub CustomCurve_FormClosing(sender As Object, e As CancelEventArgs) Handles MyBase.FormClosing
        ' The original sender and CancelEventArgs are passed on unchanged, so a subscriber can set
        ' e.Cancel to keep the form open, for example while a grid cell is still in edit state.
        RaiseEvent ViewFormClosing(sender, e)
    End Sub

    Private Sub CustomCurve_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    End Sub
#End Region


#Region "Control Events"
    ''' <summary>
    ''' Fires when the selected point pair array is changed
    ''' </summary>
    Private Sub uiCurveSelection_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiCurveSelection.SelectedIndexChanged
        ' No arguments are sent, so the subscriber has to read the new selection itself.
        RaiseEvent CurveSelectionChange()
    End Sub


    ''' <summary>
    ''' Returning False tells ZedGraph the event was not fully handled, so its built-in mouse
    ''' behaviour still runs after the interface event is raised. The move and up handlers below
    ''' follow the same rule.
    ''' </summary>
    Private Function uiZedGraphControl_MouseDownEvent(sender As ZedGraphControl, e As MouseEventArgs) As Boolean Handles uiZedGraphControl.MouseDownEvent
        RaiseEvent Graph_MouseDown(e)
        Return False
    End Function

    Private Function uiZedGraphControl_MouseMoveEvent(sender As ZedGraphControl, e As MouseEventArgs) As Boolean Handles uiZedGraphControl.MouseMoveEvent
        RaiseEvent Graph_MouseMove(e)
        Return False
    End Function

    Private Function uiZedGraphControl_MouseUpEvent(sender As ZedGraphControl, e As MouseEventArgs) As Boolean Handles uiZedGraphControl.MouseUpEvent
        RaiseEvent Graph_MouseUp(e)
        Return False
    End Function

    ''' <summary>
    ''' Returns the tooltip to be displayed when the mouse is over a point
    ''' </summary>
    Private Function uiZedGraphControl_PointValueEvent(sender As ZedGraphControl, pane As GraphPane, curve As CurveItem, iPt As Integer) As String Handles uiZedGraphControl.PointValueEvent
        'Get the PointPair that is under the mouse
        Dim pt As PointPair = curve(iPt)

        'If the point is disabled, don't return a label
        If pt.Tag IsNot Nothing AndAlso pt.Tag.ToString() = "Disabled" Then
            ' An empty string shows no tooltip. A point is treated as disabled only when its Tag's
            ' text is exactly "Disabled". Any other point, such as X=2.5 and Y=10, shows "(2.5,
            ' 10)".
            Return ""
        End If

        'Format and return the label
        Return String.Format("({0}, {1})", pt.X, pt.Y)
    End Function


    Private Sub uiCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiCopy.Click
        RaiseEvent CopyClick()
    End Sub

    Private Sub uiPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiPaste.Click
        RaiseEvent PasteClick()
    End Sub


    ''' <summary>
    ''' Leaving the grid raises the same DataGrid_TabPressed event as the Tab key, so both paths
    ''' reach one subscriber. When Tab moves focus out of the grid, that subscriber may be called
    ''' twice.
    ''' </summary>
    Private Sub uiDataGrid_Validated(ByVal sender As Object, ByVal e As EventArgs) Handles uiDataGrid.Validated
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
    ''' This sub has no Handles clause, so it runs only when it is attached with AddHandler. It
    ''' passes the editing control's args on so a subscriber can hook the cell editor.
    ''' </summary>
    Private Sub uiDataGrid_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs)
        RaiseEvent DataGrid_EditingControlShowing(sender, e)
    End Sub

    Private Sub uiSortPoints_Click(sender As Object, e As EventArgs) Handles uiSortPoints.Click
        RaiseEvent SortPointsClick()
    End Sub

#End Region


#Region "Interface Members"
    ''' <summary>
    ''' The name CreateGraphics1 avoids a clash with the form's own CreateGraphics while still
    ''' implementing the interface member of that name. Each call returns a new Graphics, which the
    ''' caller must dispose.
    ''' </summary>
    Protected Function CreateGraphics1() As Graphics Implements ICustomCurveView.CreateGraphics
        Return Me.CreateGraphics()
    End Function

    Private ReadOnly Property ICustomCurveView_CurveDataTable As DataTable Implements ICustomCurveView.CurveDataTable
        Get
            ' The data table is exposed under a private member name, so it can be reached only
            ' through the interface.
            Return CurveDataTable
        End Get
    End Property

    ''' <summary>
    ''' The controller gets the actual grid control and not a copy, so it can change columns, cells
    ''' and events directly.
    ''' </summary>
    Protected ReadOnly Property DataGridControl As BaslerDataGrid Implements ICustomCurveView.DataGridControl
        Get
            Return uiDataGrid
        End Get
    End Property

    Protected ReadOnly Property MessageLabel As System.Windows.Forms.Label Implements ICustomCurveView.MessageLabel
        Get
            Return uiMsgLabel
        End Get
    End Property

    Protected ReadOnly Property SaveCurveButton As BaslerButton Implements ICustomCurveView.SaveCurveButton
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
    ''' Exactly seven controls are switched here. uiCurveSelection is not among them, so the curve
    ''' choice stays usable while editing is disabled.
    ''' </summary>
    Protected Sub SetEnable_AllControls(state As Boolean) Implements ICustomCurveView.SetEnable_AllControls
        uiSortPoints.Enabled = state
        uiDataGrid.Enabled = state
        uiCopy.Enabled = state
        uiPaste.Enabled = state
        uiSaveCurve.Enabled = state
        uiPrintCurve.Enabled = state
        uiZedGraphControl.Enabled = state
    End Sub
#End Region


End Class
