' Windows form that does no editing work itself: command selection, the send, close and clear
' buttons, and the form's closing are all passed on to a DeviceEditorController. The controller
' must be supplied through Initialize before the form raises any of these events.
Imports System.ComponentModel
Public Class DeviceEditorView
    ''' <summary>
    ''' Set only by Initialize. Until then it is Nothing, and every forwarding handler below would
    ''' throw a NullReferenceException.
    ''' </summary>
    Private _controller As DeviceEditorController

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Sub Initialize(ByVal controller As DeviceEditorController)
        Me._controller = controller
    End Sub
    Private Sub uiCommand_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiCommand.SelectedIndexChanged
        Me._controller.uiCommand_SelectedIndexChanged(sender, e)
    End Sub
    Private Sub uiSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiSend.Click
        Me._controller.uiSend_Click(sender, e)
    End Sub
    Private Sub uiClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiClose.Click
        Me._controller.uiClose_Click(sender, e)
    End Sub
    ''' <summary>
    ''' Runs however the form is closed, so the controller always gets to tear down its view.
    ''' </summary>
    Private Sub DeviceEditorView_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles Me.Closing
        Me._controller.DestroyView()
    End Sub
    Private Sub uiClearButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiClearButton.Click
        Me._controller.uiClearButton_Click(sender, e)
    End Sub
    Private Sub uiUartProtocolSelection_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiUartProtocolSelection.SelectedIndexChanged

    End Sub
End Class
