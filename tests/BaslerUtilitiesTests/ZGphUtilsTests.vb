''' <summary>
''' Curves read back from the tab-separated text the graphs' Export Data writes.
''' </summary>
Public Class ZGphUtilsTests

    <Fact>
    Public Sub ImportPoints_GivesEachCurveOnlyItsOwnPoints_AndReportsSuccess()
        Dim file As String = IO.Path.GetTempFileName()
        Try
            IO.File.WriteAllLines(file, {"X1" & vbTab & "Y1" & vbTab & "X2" & vbTab & "Y2" & vbTab,
                                         "0" & vbTab & "1" & vbTab & "0" & vbTab & "5" & vbTab,
                                         "1" & vbTab & "2" & vbTab & "1" & vbTab & "6" & vbTab})
            Using graph As New ZedGraph.ZedGraphControl
                Assert.True(ZGphUtils.ImportPoints(graph, file))
                Assert.Equal({1.0F, 2.0F}, ZGphUtils.GetPoints(graph, "curve0").Select(Function(p) p.Y))
                Assert.Equal({5.0F, 6.0F}, ZGphUtils.GetPoints(graph, "curve1").Select(Function(p) p.Y))

                ' A second import takes the curves' place instead of adding to them.
                IO.File.WriteAllLines(file, {"X1" & vbTab & "Y1" & vbTab, "0" & vbTab & "9" & vbTab})
                Assert.True(ZGphUtils.ImportPoints(graph, file))
                Assert.Equal({9.0F}, ZGphUtils.GetPoints(graph, "curve0").Select(Function(p) p.Y))
            End Using
        Finally
            IO.File.Delete(file)
        End Try
    End Sub

End Class
