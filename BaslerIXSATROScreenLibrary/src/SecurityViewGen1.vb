''' <summary>
''' A settings view that forwards its close, save, selection-change and column-click events
''' unchanged to a SecurityControllerGen1 and holds no logic of its own. Initialize must run before
''' any of these events fire, because every handler calls through _controller.
''' </summary>
Public Class SecurityViewGen1
    Inherits Basler.IXSATRO.MainLibrary.BaseSettingsView

    Private _controller As SecurityControllerGen1

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Public Overrides Sub Initialize(ByVal controller As MainLibrary.BaseController)

        ' CType throws InvalidCastException for any other controller type, before the base
        ' Controller is set.
        _controller = CType(controller, SecurityControllerGen1)
        MyBase.Controller = controller

    End Sub

    Private Sub uiClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiClose.Click

        _controller.Close_Click(sender, e)

    End Sub

    ''' <summary>
    ''' Despite its name, this handles uiPasswordLevels.
    ''' </summary>
    Private Sub uiUsers_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiPasswordLevels.SelectedIndexChanged

        _controller.Users_SelectedIndexChanged(sender, e)

    End Sub

    Private Sub uiSaveUserInfo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiSavePassword.Click

        _controller.SaveUserInfo_Click(sender, e)

    End Sub

    Private Sub uiUsers_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles uiPasswordLevels.ColumnClick

        _controller.Users_ColumnClick(sender, e)

    End Sub

End Class
