' Turns this settings screen into a passive view for editing custom curves: each control event
' (button clicks, grid validation and Tab, graph mouse actions, form closing) is re-raised as an
' event declared by ICustomCurveView, and the grid, graph, message label and save button are
' exposed through interface properties. Whoever subscribes to those events after Initialize does
' the real work of editing, saving and printing. The form itself only blocks new rows in the grid,
' formats point tooltips and switches its editing controls on or off together.
Imports System.ComponentModel
Imports Basler.IXSATRO
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.ScreenLibrary
Imports ZedGraph


Public Class _49TCCustomCurve
    Inherits BaseSettingsView
    Implements ICustomCurveView


    '********************************************************************************************************************
    '   Allows tabbing out of custom curve view
    '********************************************************************************************************************
    Public Overrides Sub Initialize(ByVal controller As BaseController)
        ' Reaches the DataView behind the grid through the form's BindingContext and turns off
        ' AllowNew, so the grid shows no blank new-row line. Rows can then only be added through
        ' AddPointClick. The cast throws if the grid's data source is not a DataView-backed list,
        ' and this is done before the base class initializes.
        CType(CType(BindingContext(uiDataGrid.DataSource), CurrencyManager).List, DataView).AllowNew = False
        MyBase.Initialize(controller)

    End Sub


    '********************************************************************************************************************
    '   Cacncel curve edit upon right clicking main screen tab at top
    '********************************************************************************************************************
    Private Sub _49TCCustomCurve_FormClosing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.FormClosing
        ' Passes the same CancelEventArgs on, so a subscriber that sets Cancel keeps the form
        ' open, for example while a curve edit is being abandoned.
        RaiseEvent ViewFormClosing(sender, e)
    End Sub

    '******************************************************************************************************************************
    '   Handles add point button clicks
    '**************************************************************************************************************************** 
    Private Sub uiAddPoint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiAddPoint.Click
        RaiseEvent AddPointClick()
    End Sub

    Private Sub uiDeletePoint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiDeletePoint.Click
        RaiseEvent DeletePointClick()
    End Sub


    '******************************************************************************************************************************
    '   Drawing in ZEDGraph control
    '**************************************************************************************************************************** 
    Private Function uiZedGraphControl_MouseDownEvent(ByVal sender As ZedGraph.ZedGraphControl, ByVal e As System.Windows.Forms.MouseEventArgs) As Boolean Handles uiZedGraphControl.MouseDownEvent
        ' Returning False tells ZedGraph the event was not fully handled, so its built-in mouse
        ' behaviour still runs after the subscriber has seen the press.
        RaiseEvent Graph_MouseDown(e)
        Return False
    End Function

    Private Function uiZedGraphControl_MouseMoveEvent(ByVal sender As ZedGraph.ZedGraphControl, ByVal e As System.Windows.Forms.MouseEventArgs) As Boolean Handles uiZedGraphControl.MouseMoveEvent
        ' Same pass-through as MouseDown: the subscriber sees every move, and ZedGraph keeps its
        ' own handling.
        RaiseEvent Graph_MouseMove(e)
        Return False
    End Function


    Private Function uiZedGraphControl_MouseUpEvent(ByVal sender As ZedGraph.ZedGraphControl, ByVal e As System.Windows.Forms.MouseEventArgs) As Boolean Handles uiZedGraphControl.MouseUpEvent
        ' Ends the press/move/release sequence the subscriber follows, again without suppressing
        ' ZedGraph's default processing.
        RaiseEvent Graph_MouseUp(e)
        Return False
    End Function

    Private Function uiZedGraphControl_PointValueEvent(ByVal sender As ZedGraph.ZedGraphControl, ByVal pane As ZedGraph.GraphPane, ByVal curve As ZedGraph.CurveItem, ByVal iPt As Integer) As String Handles uiZedGraphControl.PointValueEvent
        ' ZedGraph calls this to get tooltip text for the point at index iPt of the hovered curve.
        Dim myPt As PointPair = curve(iPt)

        ' A point whose Tag text equals the localized string for id 136 (default "Disabled") gets
        ' an empty tooltip instead of its coordinates. Points with no Tag always show coordinates.
        If myPt.Tag IsNot Nothing AndAlso _
           myPt.Tag.ToString = MLString.ml_string(136, "Disabled") Then

            Return ""
        Else
            ' For a point at X=10, Y=2.5 this yields "(10, 2.5)", with the numbers formatted in
            ' the current culture.
            Return String.Format("({0}, {1})", myPt.X, myPt.Y)
        End If

    End Function

    ''' <summary>
    ''' Declared outside the interface region, so only code holding this concrete class, not just
    ''' ICustomCurveView, can subscribe to it.
    ''' </summary>
    Public Event CopyCurveToButton_Click()

    '********************************************************************************************************************
    '   Handles copy label button clicks
    '********************************************************************************************************************
    Private Sub uiCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RaiseEvent CopyClick()
    End Sub

    Private Sub uiCopyCurveTo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiCopyCurveTo.Click
        RaiseEvent CopyCurveToButton_Click()
    End Sub

    '********************************************************************************************************************
    '   Handles paste label button clicks
    '********************************************************************************************************************
    Private Sub uiPaste_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiPaste.Click
        RaiseEvent PasteClick()
    End Sub

    '********************************************************************************************************************
    '   Handles tab from datagrid 
    '********************************************************************************************************************

    Private Sub uiDataGrid_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiDataGrid.Validated
        ' Leaving the grid after validation and pressing Tab inside it raise the same event, so
        ' the subscriber treats both as the user finishing grid input.
        RaiseEvent DataGrid_TabPressed()
    End Sub

    Private Sub uiDataGrid_TabPressed() Handles uiDataGrid.TabPressed
        RaiseEvent DataGrid_TabPressed()
    End Sub

    Private Sub uiSaveCurve_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiSaveCurve.Click
        RaiseEvent SaveCurve_Click()
    End Sub

    Private Sub uiPrintCurve_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiPrintCurve.Click
        RaiseEvent PrintCurve_Click()
    End Sub

    Private Sub uiDataGrid_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles uiDataGrid.EditingControlShowing
        ' Forwards the original sender and args so the subscriber can reach the editing control
        ' (e.FreeControl style access via e.Control) and attach its own handlers before the cell
        ' is edited.
        RaiseEvent DataGrid_EditingControlShowing(sender, e)
    End Sub

#Region " ICustomCurveView Form Implementation "

    ''' <summary>
    ''' Shadows hides the base CreateGraphics here, but the interface method still returns a
    ''' Graphics for this form. The caller owns that object and must dispose it.
    ''' </summary>
    Protected Shadows Function CreateGraphics1() As System.Drawing.Graphics Implements ICustomCurveView.CreateGraphics
        Return MyBase.CreateGraphics()
    End Function

    ''' <summary>
    ''' Private implementation, so CurveDataTable is reachable only through the ICustomCurveView
    ''' reference.
    ''' </summary>
    Private ReadOnly Property CurveDataTable1() As System.Data.DataTable Implements ICustomCurveView.CurveDataTable
        Get
            Return CurveDataTable
        End Get
    End Property

    Protected ReadOnly Property DataGridControl() As BaslerDataGrid Implements ICustomCurveView.DataGridControl
        Get
            Return uiDataGrid
        End Get
    End Property

    Protected ReadOnly Property MessageLabel() As System.Windows.Forms.Label Implements ICustomCurveView.MessageLabel
        Get
            Return uiMsgLabel
        End Get
    End Property

    Protected ReadOnly Property SaveCurveButton() As BaslerButton Implements ICustomCurveView.SaveCurveButton
        Get
            Return uiSaveCurve
        End Get
    End Property

    Protected ReadOnly Property ZedGraphControl() As ZedGraph.ZedGraphControl Implements ICustomCurveView.ZedGraphControl
        Get
            Return uiZedGraphControl
        End Get
    End Property


#Region " Events "

    ''' <summary>
    ''' These events are Protected on the class, but subscribers attach through ICustomCurveView,
    ''' which is how the controller receives every event raised above.
    ''' </summary>
    Protected Event AddPointClick() Implements ICustomCurveView.AddPointClick
    Protected Event CopyClick() Implements ICustomCurveView.CopyClick
    Protected Event DataGrid_EditingControlShowing(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs) Implements ICustomCurveView.DataGrid_EditingControlShowing
    Protected Event DataGrid_TabPressed() Implements ICustomCurveView.DataGrid_TabPressed
    Protected Event DeletePointClick() Implements ICustomCurveView.DeletePointClick
    Protected Event ViewFormClosing(ByVal sender As Object, ByVal e As CancelEventArgs) Implements ICustomCurveView.ViewFormClosing
    Protected Event Graph_MouseDown(ByVal e As MouseEventArgs) Implements ICustomCurveView.Graph_MouseDown
    Protected Event Graph_MouseMove(ByVal e As MouseEventArgs) Implements ICustomCurveView.Graph_MouseMove
    Protected Event Graph_MouseUp(ByVal e As MouseEventArgs) Implements ICustomCurveView.Graph_MouseUp
    Protected Event PasteClick() Implements ICustomCurveView.PasteClick
    Protected Event PrintCurve_Click() Implements ICustomCurveView.PrintCurve_Click
    Protected Event SaveCurve_Click() Implements ICustomCurveView.SaveCurve_Click

#End Region

    ''' <summary>
    ''' Switches every editing control with one flag, so the form never shows a mix of enabled and
    ''' disabled curve tools.
    ''' </summary>
    Protected Sub SetEnable_AllControls(ByVal state As Boolean) Implements ICustomCurveView.SetEnable_AllControls

        uiCurve1.Enabled = state
        uiCurve2.Enabled = state
        uiCurve3.Enabled = state

        uiCopyCurveTo.Enabled = state

        ' Enabled gives the three legend lines red, blue and green in order. Disabled greys all
        ' three out together with the controls.
        If state = True Then
            BaslerLine1.ForeColor = Color.Red
            BaslerLine2.ForeColor = Color.Blue
            BaslerLine3.ForeColor = Color.Green
        Else
            BaslerLine1.ForeColor = Color.Gray
            BaslerLine2.ForeColor = Color.Gray
            BaslerLine3.ForeColor = Color.Gray
        End If
        uiAddPoint.Enabled = state 'AddPointButton
        uiDeletePoint.Enabled = state 'DeletePointButton
        uiDataGrid.Enabled = state 'DataGrid
        uiCopy.Enabled = state 'CopyButton
        uiPaste.Enabled = state 'PasteButton
        uiSaveCurve.Enabled = state 'SaveCurveButton
        uiPrintCurve.Enabled = state 'PrintCurve
        ' The curve selection group box is toggled last, together with the buttons and grid above.
        uiEditCurveGroup.Enabled = state 'SelectCurveGroupBox

    End Sub

#End Region

End Class
