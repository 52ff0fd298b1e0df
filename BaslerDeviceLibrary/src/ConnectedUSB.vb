' Shows the USB devices passed to UpdateListView as model and serial rows. OK and Add are enabled
' only while a row is selected. OK, or a double-click, copies that row into the two read-only
' properties and ends a modal showing with DialogResult.OK. Add raises AddDiscoveredDevice with
' the same two values.
Imports Basler.Communication.BinaryProtocol

''' <summary>
''' Lists the devices found on USB for the connection dialog. OK takes the selected device; Add
''' puts it in the device directory (AddDiscoveredDevice) and leaves the window open.
''' </summary>
Public Class ConnectedUSB
    Inherits Form

    Public Event AddDiscoveredDevice(ByVal model As String, ByVal serialNumber As String)

    Friend WithEvents uiDeviceList As New ListView
    Friend WithEvents uiOK As New Button
    Friend WithEvents uiAdd As New Button
    Friend WithEvents uiCancel As New Button

    ''' <summary>
    ''' Both stay empty until OK picks a row, so after Cancel the caller reads empty strings.
    ''' </summary>
    Public ReadOnly Property USBModelName As String = String.Empty
    Public ReadOnly Property USBDeviceSerialNumber As String = String.Empty

    Public Sub New()
        Text = "Connected USB Devices"
        ClientSize = New Size(420, 260)
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        MinimizeBox = False
        MaximizeBox = False
        With uiDeviceList
            .View = View.Details
            .FullRowSelect = True
            .MultiSelect = False
            .HideSelection = False
            .SetBounds(8, 8, 404, 210)
            .Columns.Add("Model", 200)
            .Columns.Add("Serial Number", 190)
        End With
        uiAdd.Text = "Add"
        uiAdd.SetBounds(170, 226, 76, 26)
        uiOK.Text = "OK"
        uiOK.SetBounds(254, 226, 76, 26)
        uiCancel.Text = "Cancel"
        uiCancel.SetBounds(336, 226, 76, 26)
        ' On a modal form this button closes it with Cancel, and CancelButton makes Escape do the
        ' same.
        uiCancel.DialogResult = DialogResult.Cancel
        CancelButton = uiCancel
        Controls.AddRange(New Control() {uiDeviceList, uiAdd, uiOK, uiCancel})
        ' The list starts with nothing selected, so this leaves OK and Add disabled.
        UpdateButtons()
    End Sub

    ''' <summary>Shows the devices found; with none, the list stays empty and only Cancel is enabled.</summary>
    Public Sub UpdateListView(ByVal devices As UsbDeviceIndentifier(), ByVal pluginName As String)
        ' Clearing the items also drops the selection, which the UpdateButtons call below then
        ' reflects.
        uiDeviceList.Items.Clear()
        If Not String.IsNullOrEmpty(pluginName) Then Text = String.Format("{0} - {1}", Text, pluginName)
        If devices IsNot Nothing Then
            For Each device As UsbDeviceIndentifier In devices
                ' Model goes in column 0 and serial in column 1; the OK and Add handlers read the
                ' sub-items in this order.
                uiDeviceList.Items.Add(New ListViewItem(New String() {device.ModelName, device.SerialNumber}))
            Next
        End If
        UpdateButtons()
    End Sub

    Private Sub UpdateButtons()
        Dim selected As Boolean = uiDeviceList.SelectedItems.Count > 0
        uiOK.Enabled = selected
        uiAdd.Enabled = selected
    End Sub

    Private Sub uiDeviceList_SelectedIndexChanged(sender As Object, e As EventArgs) Handles uiDeviceList.SelectedIndexChanged
        UpdateButtons()
    End Sub

    ''' <summary>
    ''' A double-click can happen with no row selected, so the guard below is needed.
    ''' </summary>
    Private Sub uiOK_Click(sender As Object, e As EventArgs) Handles uiOK.Click, uiDeviceList.DoubleClick
        If uiDeviceList.SelectedItems.Count = 0 Then Return
        _USBModelName = uiDeviceList.SelectedItems(0).SubItems(0).Text
        _USBDeviceSerialNumber = uiDeviceList.SelectedItems(0).SubItems(1).Text
        DialogResult = DialogResult.OK
    End Sub

    Private Sub uiAdd_Click(sender As Object, e As EventArgs) Handles uiAdd.Click
        If uiDeviceList.SelectedItems.Count = 0 Then Return
        With uiDeviceList.SelectedItems(0)
            ' DialogResult is not set here, so the dialog stays open for further picks.
            RaiseEvent AddDiscoveredDevice(.SubItems(0).Text, .SubItems(1).Text)
        End With
    End Sub

End Class
