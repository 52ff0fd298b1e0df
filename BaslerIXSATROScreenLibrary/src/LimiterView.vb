' Relays user input from the ZedGraph chart, the save and print buttons and the point list as the
' view's own events, so a listener reacts to them without handling the controls directly. The
' chart's mouse events are passed on with their mouse arguments, while button clicks and selection
' changes are raised without any arguments.
Partial Public Class LimiterView
    Inherits Basler.IXSATRO.MainLibrary.BaseSettingsView

    ''' <summary>
    ''' The graph mouse events pass on only the mouse arguments, not the sending control.
    ''' </summary>
    Public Event Graph_MouseMove(ByVal e As System.Windows.Forms.MouseEventArgs)
    Public Event Graph_MouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)

    Public Event Graph_MouseUp(ByVal e As System.Windows.Forms.MouseEventArgs)
    ''' <summary>
    ''' These events carry no arguments, so the sender and EventArgs of the control events are
    ''' dropped.
    ''' </summary>
    Public Event SaveCurve_Click()
    Public Event PointPairList_SelectedIndexChanged()
    Public Event PrintCurve_Click()

#Region " Event Handlers "
    ''' <summary>
    ''' Returning False tells ZedGraphControl the event was not handled, so its built-in mouse
    ''' behaviour still runs after listeners have been notified.
    ''' </summary>
    Private Function uiZedGraphControl_MouseDownEvent(ByVal sender As ZedGraph.ZedGraphControl, ByVal e As System.Windows.Forms.MouseEventArgs) As Boolean Handles uiZedGraphControl.MouseDownEvent
        RaiseEvent Graph_MouseDown(e)
        Return False
    End Function

    ''' <summary>
    ''' Same relay for movement; this also returns False so the chart's default handling continues.
    ''' </summary>
    Private Function uiZedGraphControl_MouseMoveEvent(ByVal sender As ZedGraph.ZedGraphControl, ByVal e As System.Windows.Forms.MouseEventArgs) As Boolean Handles uiZedGraphControl.MouseMoveEvent
        RaiseEvent Graph_MouseMove(e)
        Return False
    End Function

    Private Function uiZedGraphControl_MouseUpEvent(ByVal sender As ZedGraph.ZedGraphControl, ByVal e As System.Windows.Forms.MouseEventArgs) As Boolean Handles uiZedGraphControl.MouseUpEvent
        RaiseEvent Graph_MouseUp(e)
        Return False
    End Function
    Private Sub uiSaveCurve_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiSaveCurve.Click
        RaiseEvent SaveCurve_Click()
    End Sub
    Private Sub uiPointPairList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiPointPairList.SelectedIndexChanged
        RaiseEvent PointPairList_SelectedIndexChanged()
    End Sub
    Private Sub uiPrintCurve_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiPrintCurve.Click
        RaiseEvent PrintCurve_Click()
    End Sub
#End Region

End Class
