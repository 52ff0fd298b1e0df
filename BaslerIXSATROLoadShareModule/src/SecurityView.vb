' Window whose close, password-level selection, save and column-click events are all forwarded to
' a SecurityController, which Initialize must supply before any of these events fire.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.DeviceLibrary

Public Class SecurityView
    Inherits BaseSettingsView

    Private _controller As SecurityController

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Overrides Sub Initialize(ByVal controller As BaseController)
        ' CType throws unless the controller is a SecurityController; the typed reference lets the
        ' handlers call its event methods.
        _controller = CType(controller, SecurityController)
        ' The same object is also handed to the base view.
        MyBase.Controller = controller
    End Sub

    Private Sub uiClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uiClose.Click
        _controller.Close_Click(sender, e)
    End Sub
    ''' <summary>
    ''' Both list handlers listen to uiPasswordLevels.
    ''' </summary>
    Private Sub uiUsers_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles uiPasswordLevels.SelectedIndexChanged
        _controller.Users_SelectedIndexChanged(sender, e)
    End Sub
    Private Sub uiSaveUserInfo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uiSavePassword.Click
        _controller.SaveUserInfo_Click(sender, e)
    End Sub
    Private Sub uiUsers_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles uiPasswordLevels.ColumnClick
        _controller.Users_ColumnClick(sender, e)
    End Sub
End Class
