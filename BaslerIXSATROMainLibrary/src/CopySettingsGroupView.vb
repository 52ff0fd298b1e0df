Public Class CopySettingsGroupView

    Private _controller As CopySettingsGroupController

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Call before showing the dialog; both click handlers use _controller without checking it.
    ''' </summary>
    Public Sub Initialize(ByVal controller As CopySettingsGroupController)
        Me._controller = controller
    End Sub

    Private Sub uiOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiOK.Click
        _controller.uiOK_Click()
    End Sub

    ''' <summary>
    ''' uiCancel's DialogResult also closes the dialog once this returns.
    ''' </summary>
    Private Sub uiCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiCancel.Click
        _controller.uiCancel_Click()
    End Sub

End Class
