' A meter run statistics form that hands field validation and the upload click to its controller,
' so Initialize must run before these events fire.
Imports Basler.IXSATRO.MainLibrary

Public Class MeterRunStatisticsEditor
    Inherits BaseSettingsView

    Private _controller As MeterRunStatisticsEditorController

    Public Overrides Sub Initialize(controller As BaseController)
        ' DirectCast throws if another controller type is passed; Me.Controller holds the same
        ' object.
        _controller = DirectCast(controller, MeterRunStatisticsEditorController)
        Me.Controller = controller
    End Sub

    ''' <summary>
    ''' The six hour and minute boxes share one check, and the controller may set e.Cancel.
    ''' </summary>
    Private Sub NumericTextBox_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles uiTotalTimeMin.Validating, uiTotalTimeHr.Validating, uiUnloadedTimeMin.Validating, uiUnloadedTimeHr.Validating, uiLoadedTimeHr.Validating, uiLoadedTimeMin.Validating
        _controller.NumericTextBox_Validating(sender, e)
    End Sub

    ''' <summary>
    ''' These three fields go to a separate controller check from the time boxes.
    ''' </summary>
    Private Sub NumericTextBoxAndLabel_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles uiNumberOfStarts.Validating, uiHrsTilMntnce.Validating, uiTotalKwh.Validating
        _controller.NumericTextBoxAndLabel_Validating(sender, e)
    End Sub
    Private Sub uiClose_Click(sender As Object, e As EventArgs) Handles uiClose.Click
        ' Closing does not call the controller, so this path uploads nothing.
        Me.Close()
    End Sub
    Private Sub uiUploadData_Click(sender As Object, e As EventArgs) Handles uiUploadData.Click
        _controller.uiUploadData_Click()
    End Sub

End Class
