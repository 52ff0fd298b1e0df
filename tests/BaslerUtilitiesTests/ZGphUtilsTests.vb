''' <summary>
''' Curves read back from the tab-separated text the graphs' Export Data writes.
''' </summary>
Public Class ZGphUtilsTests

    ''' <summary>
    ''' Columns come in X/Y pairs, one pair per curve, named curve0, curve1 and so on in column
    ''' order. Each curve must get only its own Y values.
    ''' </summary>
    <Fact>
    Public Sub ImportPoints_GivesEachCurveOnlyItsOwnPoints_AndReportsSuccess()
        Dim file As String = IO.Path.GetTempFileName()
        Try
            ' Every line ends with a tab, so the last field on each line is empty.
            IO.File.WriteAllLines(file, {"X1" & vbTab & "Y1" & vbTab & "X2" & vbTab & "Y2" & vbTab,
                                         "0" & vbTab & "1" & vbTab & "0" & vbTab & "5" & vbTab,
                                         "1" & vbTab & "2" & vbTab & "1" & vbTab & "6" & vbTab})
            Using graph As New ZedGraph.ZedGraphControl
                Assert.True(ZGphUtils.ImportPoints(graph, file))
                Assert.Equal({1.0F, 2.0F}, ZGphUtils.GetPoints(graph, "curve0").Select(Function(p) p.Y))
                Assert.Equal({5.0F, 6.0F}, ZGphUtils.GetPoints(graph, "curve1").Select(Function(p) p.Y))

                ' A second import takes the curves' place instead of adding to them.
                IO.File.WriteAllLines(file, {"X1" & vbTab & "Y1" & vbTab, "0" & vbTab & "9" & vbTab})
                ' The second file has one pair, so curve0 is replaced by its single point and
                ' curve1 is removed.
                Assert.True(ZGphUtils.ImportPoints(graph, file))
                Assert.Equal({9.0F}, ZGphUtils.GetPoints(graph, "curve0").Select(Function(p) p.Y))
                Assert.Null(ZGphUtils.FindCurve(graph, "curve1"))
            End Using
        Finally
            IO.File.Delete(file)
        End Try
    End Sub

    ''' <summary>
    ''' Curve b has more points than curve a. Its values 100 and 0 give the extremes, and the
    ''' expected range is 0 to 110, ten above the largest value.
    ''' </summary>
    <Fact>
    Public Sub AutoSizeYAxis_ScansEveryPointOfALongerLaterCurve()
        Using graph As New ZedGraph.ZedGraphControl
            ZGphUtils.Line.AddPoints(graph, {New ZGphPoint(0, 1), New ZGphPoint(1, 2)}.ToList(), "a")
            ZGphUtils.Line.AddPoints(graph, {New ZGphPoint(0, 100), New ZGphPoint(1, 0), New ZGphPoint(2, 1), New ZGphPoint(3, 2)}.ToList(), "b")
            ZGphUtils.AutoSizeYAxis(graph, 0)
            Assert.Equal(0.0, graph.GraphPane.YAxis.Scale.Min)
            Assert.Equal(110.0, graph.GraphPane.YAxis.Scale.Max)
        End Using
    End Sub

    <Fact>
    Public Sub MoveAndScaleVertical_ShortOverloadFactorScalesASecondCurveAlike()
        Using graph As New ZedGraph.ZedGraphControl
            ZGphUtils.Line.AddPoints(graph, {New ZGphPoint(0, 0), New ZGphPoint(1, 10)}.ToList(), "a")
            ZGphUtils.Line.AddPoints(graph, {New ZGphPoint(0, 0), New ZGphPoint(1, 20)}.ToList(), "b")
            ' factor is shared by both calls, so b is scaled the same way as a. b's Y values of 0
            ' and 20 are expected to become -1 and -3.
            Dim factor As Double = 0
            ZGphUtils.Line.MoveAndScaleVertical(graph, "a", factor)
            Assert.Equal({-1.0F, -3.0F}, ZGphUtils.Line.MoveAndScaleVertical(graph, "b", factor).Select(Function(p) p.Y))
        End Using
    End Sub

    <Fact>
    Public Sub GetXSnapPoint_PastEveryPoint_SnapsToTheLastPoint()
        Dim pts As New List(Of ZGphPoint) From {New ZGphPoint(0, 5), New ZGphPoint(1, 5), New ZGphPoint(2, 5)}
        ' An x of 5 lies beyond every point, so the snap is expected at the last point's X of 2.
        Assert.Equal(2.0F, ZGphUtils.GetXSnapPoint(pts, 5))
    End Sub

End Class
