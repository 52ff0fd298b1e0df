Imports DevExpress.XtraCharts

Partial Class InverterLog

    ''' <summary>Points of hours or days that logged an error are drawn in the error colour.</summary>
    Private Sub uiChart_CustomDrawSeriesPoint(ByVal sender As Object, ByVal e As CustomDrawSeriesPointEventArgs)
        If _controller IsNot Nothing Then _controller.CustomDrawSeriesPoint(e)
    End Sub

    ''' <summary>The series keep the colour of their view.</summary>
    Private Sub uiChart_CustomDrawSeries(ByVal sender As Object, ByVal e As CustomDrawSeriesEventArgs)
        If e.Series IsNot Nothing AndAlso e.Series.View IsNot Nothing AndAlso Not e.Series.View.Color.IsEmpty Then
            e.SeriesDrawOptions.Color = e.Series.View.Color
        End If
    End Sub

End Class
