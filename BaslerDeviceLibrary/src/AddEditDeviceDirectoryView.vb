''' <summary>
''' Forwards the form's OK and Cancel clicks and its connect-method and model selection changes to
''' the controller set by Initialize, adding no logic of its own.
''' </summary>
Public Class AddEditDeviceDirectoryView

    ''' <summary>
    ''' Stays Nothing until Initialize runs, so any handler below that fires earlier throws a
    ''' NullReferenceException.
    ''' </summary>
    Private _controller As AddEditDeviceDirectoryController
    ''' <summary>
    ''' Initialization
    ''' </summary>
    Public Sub Initialize(ByRef controller As AddEditDeviceDirectoryController)
        ' controller is passing an AddEditDeviceDirectoryController
        _controller = controller
    End Sub

    Private Sub uiCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiCancel.Click
        _controller.uiCancel_Click()
    End Sub

    ''' <summary>
    ''' SelectedIndexChanged also fires when code changes the selection, so the controller is called
    ''' then too.
    ''' </summary>
    Private Sub uiDefaultConnectMethod_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiDefaultConnectMethod.SelectedIndexChanged
        _controller.uiDefaultConnectMethod_SelectedIndexChanged()
    End Sub

    Private Sub uiOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiOK.Click
        _controller.uiOK_Click()
    End Sub

    Private Sub uiModel_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiModel.SelectedIndexChanged
        _controller.uiModel_SelectedIndexChanged()

    End Sub
End Class
