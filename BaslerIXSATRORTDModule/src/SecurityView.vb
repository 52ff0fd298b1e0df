' A settings form that hands every button and list event on to a SecurityController and holds no
' logic of its own. Initialize must run before any event fires, because each handler calls through
' the controller field that Initialize sets.
Imports Basler.IXSATRO.MainLibrary

Partial Public Class SecurityView

    Inherits Basler.IXSATRO.MainLibrary.BaseSettingsView

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#Region " Private Variables "

    Private _controller As SecurityController

#End Region

#Region " Overridden "

    ''' <summary>
    ''' Initialize the view
    ''' </summary>
    Public Overrides Sub Initialize(ByVal controller As BaseController)
        ' The cast throws InvalidCastException if the controller is not a SecurityController. It
        ' also keeps a typed reference, so handlers need not cast MyBase.Controller.
        _controller = CType(controller, SecurityController)
        MyBase.Controller = controller
    End Sub

#End Region

#Region " Event Handlers "

    Private Sub uiClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiClose.Click
        _controller.Close_Click(sender, e)
    End Sub

    ''' <summary>
    ''' This handler and the column click below both come from the password-level list, though the
    ''' controller methods they call are named for users.
    ''' </summary>
    Private Sub uiUsers_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiPasswordLevels.SelectedIndexChanged
        _controller.Users_SelectedIndexChanged(sender, e)
    End Sub

    Private Sub uiSaveUserInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiSavePassword.Click
        _controller.SaveUserInfo_Click(sender, e)
    End Sub

    Private Sub uiUsers_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles uiPasswordLevels.ColumnClick
        _controller.Users_ColumnClick(sender, e)
    End Sub

#End Region

End Class
