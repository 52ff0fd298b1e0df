Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.LogicLibrary2.ER
Imports Basler.TracerX
Imports Basler.Utilities

Public Class EthernetController


#Region " Private Variables "

    Private WithEvents _view As EthernetView
    Private WithEvents _app As IEthernetApp

    Private ReadOnly log As Logger = Logger.GetLogger("Basler.IXSATRO.MainLibrary.EthernetController")

#End Region

#Region " Ethernet Controller "

    ''' <summary>
    '''     Initialize the EthernetController object.
    ''' </summary>
    ''' <param name="app">Interface to access objects from parent application.</param>
    ''' <param name="owner">Parent of the view so any message boxes will Show in front of that control.</param>
    Public Sub Initialize(ByVal app As IEthernetApp, ByVal owner As ContainerControl)
        _app = app
        _view = New EthernetView

        If DownloadSettings(owner) Then
            ' Check the DhcpCheckbox to update what is enabled.
            _view_UseDhcpCheckedChanged()

            ' Set the visibilty of the DNS Group
            ShowDNSSettings()

            ' If the download was successful, show the view.
            _view.ShowDialog(owner)
        End If

        _app = Nothing
        _view.Dispose()
        _view = Nothing
    End Sub

#End Region

#Region "EthernetView Methods"
    ''' <summary>
    ''' Handles when the user clicks the download settings button.
    ''' </summary>
    Private Sub _view_DownloadClick() Handles _view.DownloadClick
        DownloadSettings(_view)
    End Sub

    ''' <summary>
    '''     Download and display the Ethernet Settings.
    ''' </summary>
    ''' <param name="owner">Control to act as the owner of any MessageBox's.</param>
    ''' <returns>True if successful.</returns>
    Private Function DownloadSettings(ByVal owner As ContainerControl) As Boolean
        ' Pausing real-time polling keeps it off the link during the read; Finally resumes it
        ' on success, failure, early return or exception.
        _app.ServiceManager.PauseRealTimeService = True

        Try
            Dim keys As New ArrayList
            keys.Add(_app.IPAddrKey)
            keys.Add(_app.GatewayKey)
            keys.Add(_app.SubnetKey)
            keys.Add(_app.UseDhcpKey)

            ' Check for any DNS Keys.
            AddDNSKeys(keys)

            ' Read the data from the device.
            Dim data As SendDataEventArgs.DeviceData() = _app.ReadDataFromDevice(keys, ml_string(1213, "Reading Ethernet Configuration Settings"))

            If data Is Nothing Then
                Dim msg As String = ml_string(1214, "Error Downloading Ethernet Configuration Settings")
                Dim title As String = ml_string(1215, "Download Error")

                CustomMessageBoxController.ShowMessage(owner, msg, "", title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, False, True)

                ' Closing here also covers a download started from the open view; from
                ' Initialize the False result keeps the dialog from being shown.
                _view.Close()
                Return False
            End If

            ' Display the settings on the view.
            With _view
                ' Reads are positional: indexes 0 to 3 follow the order the keys were added
                ' above, so any change to that order must be made here too.
                .uiIpAddr.DeviceData = data(0).Value
                .uiGateway.DeviceData = data(1).Value
                .uiSubnet.DeviceData = data(2).Value
                .uiUseDhcp.Checked = CBool(data(3).Value)

                ' Get the values for the DNS fields (if any)
                ReadDNSValues(data, 4)

                .Refresh()
            End With

            ' If an exception is caught, the function returns without a value, which is False,
            ' so Initialize does not show the view.
            Return True
        Catch ex As Exception
            log.Error(ex)
            CustomMessageBoxController.ShowMessage(owner, ml_string(1214, "Error Downloading Ethernet Configuration Settings"), "", ml_string(1215, "Download Error"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, False, True)
            _view.Close()
        Finally
            _app.ServiceManager.PauseRealTimeService = False
        End Try

    End Function

#Region " DNS Settings "
    ''' <summary>
    ''' Sets the visibilty of the DNS Settings on the View. The Group or Services
    ''' classes should handle deciding what should be visible.
    ''' </summary>
    Private Sub ShowDNSSettings()
        ' A null DNS key list means the device has no DNS settings; the group stays hidden and
        ' no DNS data is read or sent.
        If (_app.GetDNSkeys Is Nothing) Then
            _view.uiDNSserverGroup.Visible = False
        Else
            _view.uiDNSserverGroup.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Adds the DNS keys to the array. If there are no DNS keys then it simply returns the original array.
    ''' </summary>
    ''' <param name="keys">Array of strings to read.</param>
    Private Sub AddDNSKeys(ByRef keys As ArrayList)
        Dim dnsKeys As String() = _app.GetDNSkeys

        If dnsKeys Is Nothing Then
            Exit Sub
        Else
            For Each key As String In dnsKeys
                keys.Add(key)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Adds the devicedata values to the ArrayList of values. If no DNS keys exits it returns the original array.
    ''' </summary>
    ''' <param name="values">Array of device data values to be added to.</param>
    Private Sub AddDNSValues(ByRef values As ArrayList)
        ' The same null check as AddDNSKeys, so keys and values stay equal in count.
        If _app.GetDNSkeys Is Nothing Then
            Exit Sub
        Else
            ' Values must be appended in the same order as the keys from AddDNSKeys, since
            ' keys and values are paired by position.
            values.Add(_view.uiDNSPreferred.DeviceData)
            values.Add(_view.uiDNSAlternate.DeviceData)
        End If
    End Sub

    ''' <summary>
    ''' Reads the values of the DNS form the string array of device data. The index is the index of the DNS keys in the string array.
    ''' </summary>
    ''' <param name="values">Array of strings of the data (should be returned from a read).</param>
    ''' <param name="index">The index in which the DNS keys start.</param>
    Private Sub ReadDNSValues(ByRef values As SendDataEventArgs.DeviceData(), ByVal index As Integer)
        If _app.GetDNSkeys Is Nothing Then
            Exit Sub
        Else
            _view.uiDNSPreferred.DeviceData = values(index).Value
            ' Exactly two DNS entries are read, at index and index + 1, in the same
            ' preferred-then-alternate order AddDNSValues writes them.
            _view.uiDNSAlternate.DeviceData = values(index + 1).Value
        End If

    End Sub
#End Region

    ''' <summary>
    '''     Upload the settings to the device.
    ''' </summary>
    Private Sub _view_SendClick() Handles _view.SendClick
        If SendSettingsCheck() Then
            Dim keys As New ArrayList
            keys.Add(_app.IPAddrKey)
            keys.Add(_app.GatewayKey)
            keys.Add(_app.SubnetKey)
            keys.Add(_app.UseDhcpKey)

            ' Add the DNS Keys and values if available.
            AddDNSKeys(keys)

            Dim values As New ArrayList
            With _view
                values.Add(.uiIpAddr.DeviceData)
                values.Add(.uiGateway.DeviceData)
                values.Add(.uiSubnet.DeviceData)
                If .uiUseDhcp.Checked Then
                    ' The DHCP checkbox is sent as "1" or "0".
                    values.Add("1")
                Else
                    values.Add("0")
                End If
                AddDNSValues(values)
            End With

            ' Add the activate command at the end.
            keys.Add(_app.SaveKey)
            values.Add("1")

            ' Download the data.
            Dim ret As Boolean = _app.SaveAndSendDataToDevice(values, keys, _view, ml_string(1219, "Ethernet Configuration Settings"), True, False, False, True, False, True)

            ' The reboot is sent only if the settings send returned True.
            If ret And _app.ProgramData.DeviceRebootRequired Then
                ' Send reboot.
                ret = _app.SaveAndSendDataToDevice("1", _app.Activate_RebootKey, _view, ml_string(1220, "Reboot"), False, False, False, True, False, True)
            End If

            ' Check to see if the new settings effect the current connection and disconnect if necessary. This should be handled by the Service if I see errors here.
            If ret AndAlso _app.ServiceManager.Comm.ConnectMethod = IConnection.ConnectionMethod.Network Then
                _app.ServiceManager.ForceDisconnect(ml_string(559, "User closed the connection to device."), True, False, True)
            End If
        End If
    End Sub

    ''' <summary>
    '''     Checks if the current settings will send over the ethernet connection.
    ''' </summary>
    ''' <returns>True if ok to send settings OR if user wanted to send settings anyway.</returns>
    Private Function SendSettingsCheck() As Boolean
        Dim rslt As Boolean = False

        Dim devRebootStr As String = ml_string(1216, "Sending these settings will cause the device to reboot.")
        Dim disConStr As String = ml_string(1217, "This will cause connection to the device to be closed.")
        Dim sendStr As String = ml_string(1218, "Do you want to proceed with uploading these settings?")

        ' If connection is network and device requires a reboot, send network and reboot warning.        
        If _app.ServiceManager.Comm.ConnectMethod = IConnection.ConnectionMethod.Network Then
            If _app.ProgramData.DeviceRebootRequired Then
                If MessageBox.Show(_view, String.Format("{0}  {1}  {2}", devRebootStr, disConStr, sendStr), "", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                    rslt = True
                End If
            Else
                If MessageBox.Show(_view, String.Format("{0}  {1}", disConStr, sendStr), "", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    rslt = True
                End If
            End If
        Else
            If _app.ProgramData.DeviceRebootRequired Then
                If MessageBox.Show(_view, String.Format("{0}  {1}", devRebootStr, sendStr), "", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    rslt = True
                End If
            Else
                rslt = True
            End If
        End If

        Return rslt
    End Function

#End Region

    ''' <summary>
    ''' Handles when the user checks the UseDhcp box. This disables the other settings.
    ''' </summary>
    Private Sub _view_UseDhcpCheckedChanged() Handles _view.UseDhcpCheckedChanged
        With _view
            ' With DHCP on, the device assigns the address, so the manual fields are disabled.
            Dim unchecked As Boolean = Not .uiUseDhcp.Checked
            .uiIpAddr.Enabled = unchecked
            .uiSubnet.Enabled = unchecked
            .uiGateway.Enabled = unchecked
        End With
    End Sub

    Private Delegate Sub _app_ConnectionDetroyedDelegate(ByVal e As DisconnectedEventArgs)

    Private Sub _app_ConnectionDestroyed(ByVal e As DisconnectedEventArgs) Handles _app.ConnectionDestroyed

        ' The event may arrive on a thread other than the view's; Invoke runs this same
        ' handler again on the UI thread, where it closes the view.
        If _view.InvokeRequired Then
            Dim d As New _app_ConnectionDetroyedDelegate(AddressOf _app_ConnectionDestroyed)
            _view.Invoke(d, New Object() {e})
        Else
            _view.Close()
        End If

    End Sub

End Class
