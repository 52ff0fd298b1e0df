' Modal dialog that prefills the name and IP address boxes from a given device entry and, when OK
' is clicked, exposes a new entry built from the edited text through Device.
Namespace DeviceLoader

    Friend Class AddDeviceDialog

        Public Property Device As DeviceInfoCollection.DeviceInfo

        Public Overloads Function ShowDialog(owner As IWin32Window, deviceInfo As DeviceInfoCollection.DeviceInfo) As DialogResult
            Me.Device = deviceInfo
            uiDevice.Text = deviceInfo.Name
            uiAddress.Text = deviceInfo.IPAddress
            Me.Text = MLString.ml_string(13326, "Edit Device")
            Return MyBase.ShowDialog(owner)
        End Function

        Private Sub uiCancel_Click(sender As Object, e As EventArgs) Handles uiCancel.Click
            Me.DialogResult = DialogResult.Cancel
        End Sub

        Private Sub uiOK_Click(sender As Object, e As EventArgs) Handles uiOK.Click
            ' A new object is built instead of editing the entry passed to ShowDialog, so that
            ' entry stays unchanged and the caller decides whether to swap it in; after Cancel,
            ' Device still holds the original entry.
            Me.Device = New DeviceInfoCollection.DeviceInfo With {.Name = uiDevice.Text, .IPAddress = uiAddress.Text}
            Me.DialogResult = DialogResult.OK
        End Sub

    End Class

End Namespace
