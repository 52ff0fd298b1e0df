''' <summary>
''' Window whose handlers hold no logic: each button click and each change to the command or key
''' selection is passed to a method of the same name on a PacketArchitectController. Closing the
''' window asks the controller to destroy the view.
''' </summary>
Public Class PacketArchitectView

    Private _controller As PacketArchitectController

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Binding happens here rather than in the constructor. Until this runs, _controller is
    ''' Nothing, so every handler below would fail.
    ''' </summary>
    Public Sub Initialize(ByVal controller As PacketArchitectController)
        _controller = controller
    End Sub

    Private Sub uiClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiClose.Click
        _controller.uiClose_Click()
    End Sub

    Private Sub uiSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiSend.Click
        _controller.uiSend_Click()
    End Sub

    Private Sub uiAddKvpButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiAddKvpButton.Click
        _controller.uiAddKvpButton_Click()
    End Sub

    Private Sub uiShowKvpButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiShowKvpButton.Click
        _controller.uiShowKvpButton_Click()
    End Sub

    Private Sub uiNewButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiNewButton.Click
        _controller.uiNewButton_Click()
    End Sub

    Private Sub uiCommand_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiCommand.SelectedIndexChanged
        _controller.uiCommand_SelectedIndexChanged()
    End Sub

    Private Sub uiKey_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiKey.SelectedIndexChanged
        _controller.uiKey_SelectedIndexChanged()
    End Sub

    ''' <summary>
    ''' This handler leaves e untouched, so the close is never cancelled here, and teardown is left
    ''' to the controller.
    ''' </summary>
    Private Sub PacketArchitectView_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        _controller.DestroyView()
    End Sub

End Class
