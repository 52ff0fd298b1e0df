Partial Public Class AnalysisViewController

    ''' <summary>
    ''' Moves every saved graph buffer left by the X of graph 0's oldest kept point, so the redrawn
    ''' graphs start at 0 s (the rolling buffers drop old points but keep their times).
    ''' </summary>
    Private Sub RebaseXtoZero()
        If SavedPoints(0).Count = 0 Then Return
        Dim offset As Double = SavedPoints(0)(0).X
        If offset = 0 Then Return
        For Each pts As ZedGraph.RollingPointPairList In SavedPoints
            If pts Is Nothing Then Continue For
            For i As Integer = 0 To pts.Count - 1
                pts(i).X -= offset
            Next
        Next
    End Sub

End Class
