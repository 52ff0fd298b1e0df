' Meter view that passes its edit-statistics and session-navigation button clicks straight to a
' MeterRunStatisticsController, which Initialize must supply before any click.
Imports Basler.IXSATRO.CustomControls

Partial Public Class MeterRunStatistics
    Inherits Basler.IXSATRO.MainLibrary.BaseMeterView
    Private _controller As MeterRunStatisticsController

    Public Overrides Sub Initialize(ByVal controller As MainLibrary.BaseController)
        ' CType throws InvalidCastException for any other controller type; until this runs,
        ' _controller is Nothing and each click handler would raise NullReferenceException.
        _controller = CType(controller, MeterRunStatisticsController)
        MyBase.Initialize(controller)
    End Sub

    Private Sub uiEditRunStats_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiEditRunStats.Click
        _controller.uiEditRunStats_Click()
    End Sub

    ''' <summary>
    ''' These four navigation handlers do no checks of their own; session order and bounds are
    ''' handled by the controller.
    ''' </summary>
    Private Sub uiSelectNextSession_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uiSelectNextSession.Click
        _controller.SelectNextSession()
    End Sub

    Private Sub uiSelectPreviousSession_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uiSelectPreviousSession.Click
        _controller.SelectPreviousSession()
    End Sub

    Private Sub uiSelectLastSession_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uiSelectLastSession.Click
        _controller.SelectLastSession()
    End Sub

    Private Sub uiSelectFirstSession_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uiSelectFirstSession.Click
        _controller.SelectFirstSession()
    End Sub
End Class
