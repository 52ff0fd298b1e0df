' Forwards drag-and-drop on uiAppVersion to the DeviceInfoController that Initialize stores, so
' Initialize must run before any drag event reaches these handlers.
Imports Basler.IXSATRO.MainLibrary


Public Class DeviceInfoView

    Private _controller As DeviceInfoController


    Public Overrides Sub Initialize(controller As BaseController)

        ' DirectCast throws InvalidCastException unless the passed controller is a
        ' DeviceInfoController.
        _controller = DirectCast(controller, DeviceInfoController)
        MyBase.Controller = controller

    End Sub

#Region "Events"

    Private Sub uiAppVersion_DragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles uiAppVersion.DragDrop
        _controller.uiAppVersion_DragDrop(sender, e)
    End Sub

    Private Sub uiAppVersion_DragEnter(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles uiAppVersion.DragEnter
        _controller.uiAppVersion_DragEnter(sender, e)
    End Sub

#End Region

End Class
