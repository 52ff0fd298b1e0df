''' <summary>
''' A user control that adapts its legend, label and unrestrained-graph check box to an app style
''' and reports check box changes to a caller's delegate. Initialize stores the style and sets the
''' check box, then stores the delegate, and sets the initialized flag last. SetAppStyle can
''' re-apply the style at any later time.
''' </summary>
Public Class PhaseDiffOpChartUC
    Private _initialized As Boolean
    Private _isMAppStyle As Boolean

    Public Event ShowUnrestrainedGraphChange(show As Boolean)

    Public Sub Initialize(isMAppStyle As Boolean, showUnrestrainedGraph As Boolean, updateGraph As UpdateGraphDelegate)
        _isMAppStyle = isMAppStyle
        SetupGraphPerAppStyle()

        uiShowUnrestrainedGraph.Checked = showUnrestrainedGraph

        _updateGraph = updateGraph

        ' Set last so that the CheckedChanged fired by assigning Checked above returns early
        ' rather than invoking the still-unset delegate.
        _initialized = True
    End Sub

    Public Sub SetAppStyle(isMAppStyle As Boolean)
        _isMAppStyle = isMAppStyle
        SetupGraphPerAppStyle()
    End Sub

    Private Sub SetupGraphPerAppStyle()
        ' M app style hides all three controls; any other style shows them.
        uiUTripLegend.Visible = Not _isMAppStyle
        uiUTripLabel.Visible = Not _isMAppStyle
        uiShowUnrestrainedGraph.Visible = Not _isMAppStyle
    End Sub

    Private Sub uiHelp_Click(sender As System.Object, e As System.EventArgs) Handles uiHelp.Click
        ' The dialog is modal and gets the current style, and Using disposes it once closed.
        Using gr As New _87GraphHelp()
            gr.Init(_isMAppStyle)
            gr.ShowDialog()
        End Using

    End Sub

    ''' <summary>
    ''' Signature for the <see cref="_updateGraph"></see> delegate
    ''' </summary>
    ''' <param name="showUnrestrainedGraph"></param>
    Public Delegate Sub UpdateGraphDelegate(showUnrestrainedGraph As Boolean)
    Private _updateGraph As UpdateGraphDelegate

    ''' <summary>
    ''' Reports the user has changed the state of the show unrestrained graph check box.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub uiShowUnrestrainedGraph_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles uiShowUnrestrainedGraph.CheckedChanged
        If Not _initialized Then
            Exit Sub
        End If

        _updateGraph.Invoke(uiShowUnrestrainedGraph.Checked)

    End Sub

End Class
