''' <summary>
''' Form that stores its controller as the statistics editor controller, closes on uiClose and
''' passes uiUploadData clicks to that controller, so Initialize must run before an upload.
''' </summary>
Public Class MeterRunStatisticsEditor
    Inherits AppView

    '** Put local variables here **
    '******************************

    Dim _controller As MeterRunStatisticsEditorController

    Public Overrides Sub Initialize(ByVal controller As MainLibrary.BaseController)

        ' DirectCast throws on any other controller type, and the base Initialize is then skipped.
        _controller = DirectCast(controller, MeterRunStatisticsEditorController)

        MyBase.Initialize(controller)

    End Sub

    Private Sub uiClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiClose.Click
        Me.Close()

    End Sub

    Private Sub uiUploadData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiUploadData.Click

        _controller.uiUploadData_Click()

    End Sub

End Class
