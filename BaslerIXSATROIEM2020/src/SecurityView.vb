''' <summary>
''' A security form view that forwards all of its UI events to a SecurityController. Initialize
''' stores the controller both in a typed field and in the base Controller property. Each handler
''' passes its sender and arguments unchanged. Initialize must run before any event fires, because
''' every handler calls through _controller.
''' </summary>
Public Class SecurityView
    Inherits AppView

    Private _controller As SecurityController

#Region " Constructor "

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

#Region " BaseView Overidden Methods "

    Public Overrides Sub Initialize(ByVal controller As MainLibrary.BaseController)
        ' CType throws InvalidCastException if the controller passed in is not a
        ' SecurityController.
        _controller = CType(controller, SecurityController)
        Me.Controller = controller
    End Sub

#End Region

#Region " Event Handlers "

    Private Sub uiClose_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles uiClose.Click

        _controller.Close_Click(sender, e)

    End Sub

    ''' <summary>
    ''' Despite its name, this handles selection changes in uiPasswordLevels.
    ''' </summary>
    Private Sub uiUsers_SelectedIndexChanged(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles uiPasswordLevels.SelectedIndexChanged

        _controller.Users_SelectedIndexChanged(sender, e)

    End Sub

    Private Sub uiSaveUserInfo_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles uiSavePassword.Click

        _controller.SaveUserInfo_Click(sender, e)

    End Sub

    Private Sub uiUsers_ColumnClick(ByVal sender As Object, _
        ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles uiPasswordLevels.ColumnClick

        _controller.Users_ColumnClick(sender, e)

    End Sub

#End Region

End Class
