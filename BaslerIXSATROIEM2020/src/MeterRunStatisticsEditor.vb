Imports Basler.IXSATRO.MainLibrary

''' <summary>
''' Dialog in which the run statistics (starts, hours until maintenance, total run time) are
''' edited and sent to the device; MeterRunStatisticsEditorController does the work.
''' </summary>
Public Class MeterRunStatisticsEditor
    Inherits BaseSettingsView

    Private _controller As MeterRunStatisticsEditorController

    Public Overrides Sub Initialize(controller As BaseController)
        _controller = DirectCast(controller, MeterRunStatisticsEditorController)
        Me.Controller = controller
    End Sub

    Private Sub NumericTextBoxAndLabel_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles uiNumberOfStarts.Validating, uiHrsTilMntnce.Validating, uiTotalTimeHr.Validating, uiTotalTimeMin.Validating
        _controller.NumericTextBoxAndLabel_Validating(sender, e)
    End Sub

    Private Sub uiClose_Click(sender As Object, e As EventArgs) Handles uiClose.Click
        Me.Close()
    End Sub

    Private Sub uiUploadData_Click(sender As Object, e As EventArgs) Handles uiUploadData.Click
        _controller.uiUploadData_Click()
    End Sub
End Class
