Imports Basler.IXSATRO.CustomControls
Imports ZedGraph

''' <summary>
''' Graphs built by the shared GraphHandler: a new pane and the curves added to it.
''' </summary>
Public Class GraphHandlerTests

    <Fact>
    Public Sub ACurveAddedToANewGraphIsDrawnOverTheWholeXRange()
        Using view As New SenderCurveView(), graph As New BaslerZedGraphControl()
            view.Controls.Add(graph)
            GraphHandler.CreateGraph(view, graph, "Timing Curve", "Multiple of Pick-Up", 1.0, 3.0, "Time", "0.000")
            Dim points As New PointPairList()
            points.Add(3, 1)
            points.Add(1, 2)

            ' The new pane still holds its first, empty curve.
            GraphHandler.AddCurve(graph, points, Color.Blue)

            Assert.Equal(2, graph.GraphPane.CurveList.Count)
            Assert.Same(points, graph.GraphPane.CurveList(1).Points)
            Assert.Equal(0.9, graph.GraphPane.XAxis.Scale.Min, 6)
            Assert.Equal(3.3, graph.GraphPane.XAxis.Scale.Max, 6)
        End Using
    End Sub

End Class
