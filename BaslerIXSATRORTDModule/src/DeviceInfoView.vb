' Form view that keeps a typed controller and hands drag-enter and drag-drop events on the
' application version control to it.
Imports Basler.IXSATRO.MainLibrary

Public Class DeviceInfoView
    Inherits BaseSettingsView

#Region "Variables"

    Private _controller As DeviceInfoController

#End Region




    ''' <summary>
    ''' Initializes the view 
    ''' </summary>
    ''' <param name="controller">View contorller</param>
    Public Overrides Sub Initialize(ByVal controller As BaseController)
        ' CType throws if the controller is not a DeviceInfoController; Initialize must run before
        ' any drag event, since both handlers dereference _controller.
        _controller = CType(controller, DeviceInfoController)
        MyBase.Controller = controller
    End Sub

    ''' <summary>
    ''' Sender and event arguments pass through unchanged, so the controller decides what the drop
    ''' does.
    ''' </summary>
    Private Sub uiAppVersion_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles uiAppVersion.DragDrop
        _controller.uiAppVersion_DragDrop(sender, e)
    End Sub

    Private Sub uiAppVersion_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles uiAppVersion.DragEnter
        _controller.uiAppVersion_DragEnter(sender, e)
    End Sub

End Class
