''' <summary>
''' Passes the settings screen's dial-out list events on to a modem settings controller and marks
''' container size changes on the base view. Initialize must run before any list event, because the
''' handlers call through the typed controller it stores.
''' </summary>
Public Class ModemSettingsView
    Inherits MainLibrary.BaseSettingsView

    Private _controller As BaseModemSettingsController

#Region "Public Function"

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Initializes the screen, setting the controller.
    ''' </summary>
    ''' <param name="controller">The controller.</param>
    ''' -----------------------------------------------------------------------------
    Public Overrides Sub Initialize(ByVal controller As MainLibrary.BaseController)
        ' DirectCast throws if the controller is not a BaseModemSettingsController, so a wrong
        ' controller fails here and not later.
        _controller = DirectCast(controller, BaseModemSettingsController)
        Me.Controller = controller
    End Sub

#End Region

#Region "Private Function"

    Private Sub ContainerSizeChangedEvent() Handles uiPanel1.ContainerSizeChanged
        Me.ContainerSizeChanged = True
    End Sub

    Private Sub uiDialoutList_ItemCheck(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles uiDialoutList.ItemCheck
        ' ItemCheck fires before the check state changes, so the controller reads the pending
        ' state from e.
        _controller.uiDialoutList_SelectedIndexChanged(e)
    End Sub

    Private Sub uiDialoutList_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiDialoutList.Enter
        _controller.uiDialoutList_Enter()
    End Sub

#End Region

End Class
