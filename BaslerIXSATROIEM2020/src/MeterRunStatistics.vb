' Forwards this screen's two edit-button clicks to the MeterRunStatisticsController that
' Initialize stores, both in a typed field and as the base class's Controller.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary

Public Class MeterRunStatistics

    Private _controller As MeterRunStatisticsController

#Region "Controller Stuff"

    Public Overrides Sub Initialize(ByVal controller As BaseController)
        _controller = controller
        MyBase.Controller = controller
    End Sub

#End Region

#Region "Event Handlers"

    ''' <summary>
    ''' Both click handlers need Initialize to have run first; otherwise _controller is Nothing and
    ''' the call throws.
    ''' </summary>
    Private Sub uiEditRunStats_Click(sender As Object, e As EventArgs) Handles uiEditRunStats.Click
        _controller.uiEditRunStats_Click()
    End Sub

    Private Sub uiEditComDate_Click(sender As Object, e As EventArgs) Handles uiEditComDate.Click
        _controller.uiEditComDate_Click()
    End Sub


#End Region

End Class
