Imports Basler.IXSATRO.MainLibrary

Public Class MeterRunStatistics
    Inherits BaseMeterView

    ''' <summary>
    ''' Reference to the controller for this view
    ''' </summary>
    Dim _controller As MeterRunStatisticsController

    ''' <summary>
    ''' Initialize the base properties.  Responsibility of the child form do this.
    ''' Required by the parent
    ''' </summary>
    ''' <param name="controller"></param>
    ''' <remarks></remarks>
    Public Overrides Sub Initialize(controller As BaseController)
        ' DirectCast throws InvalidCastException unless a MeterRunStatisticsController is passed;
        ' the typed reference lets the click handlers call its methods.
        _controller = DirectCast(controller, MeterRunStatisticsController)
        Me.Controller = controller                    ' Initialize the base class's properties
    End Sub

    ''' <summary>
    ''' Initialize must run first, as _controller stays Nothing until then.
    ''' </summary>
    Private Sub uiEditRunStats_Click(sender As Object, e As EventArgs) Handles uiEditRunStats.Click
        _controller.uiEditRunStats_Click()
    End Sub

    Private Sub uiEditComDate_Click(sender As Object, e As EventArgs) Handles uiEditComDate.Click
        _controller.uiEditComDate_Click()
    End Sub

End Class
