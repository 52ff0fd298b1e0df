''' <summary>
''' Shows a checkbox for the unrestrained graph and a help button. Once Initialize has stored a
''' callback, each checkbox change passes the new checked state to it.
''' </summary>
Public Class PhaseDiffOpChartUC

    Public Event ShowUnrestrainedGraphChange(ByVal show As Boolean)
    Public Delegate Sub UpdateGraphDelegate(ByVal showUnrestrainedGraph As Boolean)

    Private _initialized As Boolean
    Private _updateGraph As UpdateGraphDelegate

    Public Sub Initialize(ByVal showUnrestrainedGraph As Boolean, ByVal updateGraph As UpdateGraphDelegate)
        ' This may raise CheckedChanged, but _initialized is still False, so the callback is
        ' skipped for the starting value.
        Me.uiShowUnrestrainedGraph.Checked = showUnrestrainedGraph
        Me._updateGraph = updateGraph
        Me._initialized = True
    End Sub

    Private Sub uiHelp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uiHelp.Click
        Using screen87GraphHelp As New ScreenLibrary._87GraphHelp
            screen87GraphHelp.ShowDialog()
        End Using
    End Sub

    Private Sub uiShowUnrestrainedGraph_CheckedChanged(sender As Object, e As EventArgs) Handles uiShowUnrestrainedGraph.CheckedChanged
        ' Changes made before Initialize are ignored, which also avoids calling a Nothing
        ' delegate.
        If Me._initialized Then
            Me._updateGraph(Me.uiShowUnrestrainedGraph.Checked)
        End If
    End Sub


End Class
