Imports Basler.IXSATRO.MainLibrary
Imports System.Net
Imports System.Windows.Forms
Imports Basler.IXSATRO.CustomControls
Imports System.Collections.Generic
Imports Basler.IXSATRO.Communications.Commands
Imports Basler.IXSATRO.Communications
Imports Basler.Utilities

''' <summary>
''' This controller is a little different than the others since it needs to handle two
''' separate groups of settings (Ethernet 1 settings and Ethernet 2 settings) within
''' the same dialog.
''' </summary>
''' <remarks></remarks>
Public Class EthernetConfigurationController

#Region " Member Variables "

    ''' <summary>
    ''' A new view is created on each Initialize. WithEvents moves the handlers below to that
    ''' instance.
    ''' </summary>
    Private WithEvents _view As EthernetConfigurationView

    Private WithEvents _app As IEthernetApp

    ''' <summary>
    ''' This variable holds the redundant ethernet checkbox's current state.  We need to know
    ''' this on a device when we toggle the redundant ethernet checkbox or not.
    ''' </summary>
    ''' <remarks></remarks>
    Private _redundantEthernetCurrentState As Boolean

    ''' <summary>
    ''' Only SendSettingsCheck sets this, and it resets it to False on each call. An earlier "Yes"
    ''' therefore never causes a later send to disconnect.
    ''' </summary>
    Private _forceDisconnect As Boolean = False

    ''' <summary>
    ''' The connection address is filled only for Ethernet connections. SendSettingsCheck reads it
    ''' only in that case.
    ''' </summary>
    Private _state As New State

    ''' <summary>
    ''' These are baselines from the last download. SendSettingsCheck compares them with the view to
    ''' detect a change to the port in use.
    ''' </summary>
    Private _savedEth0Settings As New EthernetSettings
    Private _savedEth1Settings As New EthernetSettings

    Private log As TracerX.Logger = _
        TracerX.Logger.GetLogger("Basler.IXSATRO.DGC-2020HD.EthernetConfigurationController")

#End Region

#Region " Public Methods "

    ''' <summary>
    ''' The dialog is shown modally only after a successful download. The DHCP checks must follow
    ''' the download because they read the downloaded checkbox states.
    ''' </summary>
    Public Sub Initialize(ByVal app As IEthernetApp, ByVal owner As ContainerControl)

        Using log.VerboseCall

            _app = app
            _view = New EthernetConfigurationView

            'initialize the view with the current ethernet settings downloaded from the device...

            If DownloadSettings(owner) = True Then
                CheckEth0Settings()
                CheckEth1Settings()

                ' The connection method and address are captured once, before the dialog opens. A
                ' later Download click does not refresh them.
                _state.connMethod = _app.ServiceManager.Comm.ConnectMethod
                If (_state.connMethod = IConnection.ConnectionMethod.Ethernet) Then
                    _state.connIPAddress = IPAddress.Parse(_app.SelectedDevice.IPAddress)
                End If

                'show the view...
                _view.ShowDialog(owner)

            End If

            _app = Nothing
            _view.Dispose()
            _view = Nothing

        End Using

    End Sub

#End Region

#Region " View Event Handlers "

    ''' <summary>
    ''' Here we allow the user to reload settings.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub _view_DownloadClick() Handles _view.DownloadClick
        ' A reload replaces the view values, both port baselines and the redundancy baseline, so
        ' later sends are compared against this read. On a failed read DownloadSettings closes the
        ' view.
        DownloadSettings(_view)
    End Sub

    Private Sub _view_RedundantEthernetCheckedChanged(ByVal sender As Object, ByVal e As EventArgs) _
        Handles _view.RedundantEthernetCheckedChanged
        ' Redundancy decides whether Eth1 DHCP can be selected, so the Eth1 fields are
        ' re-evaluated.
        CheckEth1Settings()
    End Sub

    Private Sub _view_SendClick() Handles _view.SendClick

        If SendSettingsCheck() Then

            'Create list of setting groups that should be saved.
            'When redundant ethernet is being modified, all the settings under the
            'Redundant Ethernet group need to be updated, including the redundant
            'ethernet setting "500000015"...
            Dim lsSettingGroups As New ArrayList
            ' The keys and alValues must line up index for index: Eth0 IP, gateway, subnet, DHCP,
            ' then the same for Eth1, then redundancy. The active-address keys are read in
            ' DownloadSettings but never sent.
            lsSettingGroups.Add("600110000")
            lsSettingGroups.Add("600110002")
            lsSettingGroups.Add("600110001")
            lsSettingGroups.Add("600110003")
            lsSettingGroups.Add("600110100")
            lsSettingGroups.Add("600110102")
            lsSettingGroups.Add("600110101")
            lsSettingGroups.Add("600110103")
            lsSettingGroups.Add("500000015")

            Dim alValues As New ArrayList
            With _view

                alValues.Add(.uiEth0IpAddr.DeviceData)
                alValues.Add(.uiEth0Gateway.DeviceData)
                alValues.Add(.uiEth0Subnet.DeviceData)
                ' Flags go out as "1"/"0" strings. DownloadSettings reads them back with CBool.
                If .uiEth0UseDhcp.Checked Then
                    alValues.Add("1")
                Else
                    alValues.Add("0")
                End If

                alValues.Add(.uiEth1IpAddr.DeviceData)
                alValues.Add(.uiEth1Gateway.DeviceData)
                alValues.Add(.uiEth1Subnet.DeviceData)
                If .uiEth1UseDhcp.Checked Then
                    alValues.Add("1")
                Else
                    alValues.Add("0")
                End If

                If .uiRedundantEthernet.Checked Then
                    alValues.Add("1")
                Else
                    alValues.Add("0")
                End If
                '...Add force reset value
            End With

            ' The save key is appended last with value "1", so both lists end at 10 entries.
            lsSettingGroups.Add(_app.SaveKey)
            alValues.Add("1")

            Dim saveResult = _app.SaveAndSendDataToDevice(alValues, lsSettingGroups, _view, _
                                                          MLString.ml_string(11684, "Ethernet Configuration Settings"), True, _
                                                          False, False, True, False, True)
            ' The redundancy baseline moves only after a successful save. The next send then warns
            ' only if it differs from what was just written.
            If saveResult Then
                ' record the fact that we have changed the redundant ethernet mode and will need to Restart
                _redundantEthernetCurrentState = _view.uiRedundantEthernet.Checked
            End If

            ' The device is disconnected only when the save succeeded and the user accepted a
            ' disconnect warning in SendSettingsCheck.
            If saveResult AndAlso _forceDisconnect Then
                _app.ServiceManager.ForceDisconnect( _
                    MLString.ml_string(11685, "User closed the connection to device."), True, False, True)
            End If

        End If

    End Sub

    Private Sub _view_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _view.Shown
        ' this makes the tab order sensible, and keeps the labels and MaskedTextboxes in sync

        _view.uiEth0Group.RefreshContainer(True)
        _view.uiEth1Group.RefreshContainer(True)

        _view.uiClose.ForceResize()
        _view.uiDownload.ForceResize()
        _view.uiSend.ForceResize()

    End Sub

    Private Sub _view_UseDhcpCheckedChanged(sender As Object, e As EventArgs) Handles _view.UseDhcpCheckedChanged
        ' Respond to a change to either of the checkboxes that toggle DHCP
        ' Note these are on the Eth0/1 groupboxes, not the display controls.  So it's easer to hand these 
        ' events than the VALUE_CHANGED events from the controls.

        Dim checkBox As BaslerCheckBox
        ' A sender that is not a BaslerCheckBox is ignored. Matching is by Name, so the two DHCP
        ' checkboxes must have distinct names.
        checkBox = TryCast(sender, BaslerCheckBox)
        If checkBox IsNot Nothing Then
            Select Case checkBox.Name
                Case _view.uiEth0UseDhcp.Name
                    CheckEth0Settings()
                Case _view.uiEth1UseDhcp.Name
                    CheckEth1Settings()
            End Select
        End If
    End Sub
#End Region

#Region " Application Event Handlers "

    ''' <summary>
    ''' Conditionally close the view if we become disconnected.
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub _app_ConnectionDestroyed(ByVal e As DisconnectedEventArgs) Handles _app.ConnectionDestroyed
        ' Disconnection can be raised off the UI thread. Invoke re-enters this method on the
        ' view's thread, where InvokeRequired is False and the view is closed.
        If _view.InvokeRequired Then
            _view.Invoke(New _app_ConnectionDetroyedDelegate(AddressOf _app_ConnectionDestroyed), e)
        Else
            _view.Close()
        End If
    End Sub

    Private Delegate Sub _app_ConnectionDetroyedDelegate(ByVal e As DisconnectedEventArgs)
#End Region

#Region " Private Methods "

    ''' <summary>
    ''' The static address fields can be edited only while DHCP is off.
    ''' </summary>
    Private Sub CheckEth0Settings()

        With _view

            Dim enabled As Boolean = Not .uiEth0UseDhcp.Checked

            .uiEth0IpAddr.Enabled = enabled
            .uiEth0Subnet.Enabled = enabled
            .uiEth0Gateway.Enabled = enabled

        End With

    End Sub

    Private Sub CheckEth1Settings()

        With _view

            ' RedundantEthernet checkbox requires ethernet#1 cabling & config, so we make 
            ' DHCP not selectable when redundant ethernet is selected
            .uiEth1UseDhcp.Enabled = Not .uiRedundantEthernet.Checked

            ' When redundancy is on, the DHCP box and all three Eth1 address fields are disabled.
            ' The DHCP checked state is left as is and is still sent.
            Dim enabled As Boolean = .uiEth1UseDhcp.Enabled And Not .uiEth1UseDhcp.Checked

            .uiEth1IpAddr.Enabled = enabled
            .uiEth1Subnet.Enabled = enabled
            .uiEth1Gateway.Enabled = enabled

        End With

    End Sub

    ''' <summary>
    ''' Real-time polling is paused for the read and resumed in Finally, even if reading or parsing
    ''' throws. Returns True only when all 11 values were read and applied. An exception is logged
    ''' and shown, the view is closed, and False is returned.
    ''' </summary>
    Private Function DownloadSettings(owner As ContainerControl) As Boolean
        _app.ServiceManager.PauseRealTimeService = True
        Dim success As Boolean = False
        Try
            Dim settings As New ArrayList
            ' Indices into data follow this order: 0 to 4 for Eth0, 5 to 9 for Eth1, 10 for
            ' redundancy.
            settings.Add("600110000") 'eth0IpAddr
            settings.Add("600110002") 'eth0Gateway
            settings.Add("600110001") 'eth0Subnet
            settings.Add("600110003") 'eth0UseDhcp
            settings.Add("600110005") 'eth0ActiveIpAddr

            settings.Add("600110100") 'eth1IpAddr
            settings.Add("600110102") 'eth1Gateway
            settings.Add("600110101") 'eth1Subnet
            settings.Add("600110103") 'eth1UseDhcp
            settings.Add("600110105") 'eth1ActiveIpAddr

            settings.Add("500000015") 'Redundant Ethernet

            Dim data As SendDataEventArgs.DeviceData() = _
                                             _app.ReadDataFromDevice(settings, _
                                                                     MLString.ml_string(11686, "Reading Ethernet Configuration Settings"))

            If data Is Nothing Then
                CustomMessageBoxController.ShowMessage(owner, MLString.ml_string(11687, "Error Downloading Ethernet Configuration Settings"), _
                                                           "", MLString.ml_string(5247, "Download Error"), MessageBoxButtons.OK, _
                                                           MessageBoxIcon.Exclamation, False, True)
                ' When called from Initialize, the view has not been shown yet at this point.
                _view.Close()
            Else

                With _view

                    .uiEth0IpAddr.DeviceData = data(0).Value
                    .uiEth0Gateway.DeviceData = data(1).Value
                    .uiEth0Subnet.DeviceData = data(2).Value
                    .uiEth0UseDhcp.Checked = CBool(data(3).Value)
                    ' The active addresses are used only to find which port the connection runs
                    ' through. A value that will not parse throws and is caught below.
                    _state.eth0ActiveIPAddress = IPAddress.Parse(data(4).Value)

                    .uiEth1IpAddr.DeviceData = data(5).Value
                    .uiEth1Gateway.DeviceData = data(6).Value
                    .uiEth1Subnet.DeviceData = data(7).Value
                    .uiEth1UseDhcp.Checked = CBool(data(8).Value)
                    _state.eth1ActiveIPAddress = IPAddress.Parse(data(9).Value)

                    .uiRedundantEthernet.Checked = CBool(data(10).Value)
                    .Refresh()

                    ' Lets split up the first and second halves of the above list
                    ' Shortly we can start using these instead of repeating the .uiThingThing.Checked, 
                    ' .uiThingThing.DeviceData tests every time we want to see if a comms setting has changed.
                    ' These checks will be in the SendSettingsCheck() routine.
                    _savedEth0Settings = GetEth0SettingsFromView()
                    _savedEth1Settings = GetEth1SettingsFromView()

                    _redundantEthernetCurrentState = .uiRedundantEthernet.Checked

                End With

                success = True

            End If
        Catch ex As Exception
            log.Error(ex)
            CustomMessageBoxController.ShowMessage(owner, MLString.ml_string(11687, "Error Downloading Ethernet Configuration Settings"), _
                                                       "", MLString.ml_string(5247, "Download Error"), MessageBoxButtons.OK, _
                                                       MessageBoxIcon.Exclamation, False, True)
            _view.Close()
        Finally
            _app.ServiceManager.PauseRealTimeService = False
        End Try

        Return success

    End Function

    Private Function GetEth0SettingsFromView() As EthernetSettings
        Dim settings As New EthernetSettings

        With _view
            ' IPAddress.Parse throws on text that is not a valid address.
            settings.IPAddress = IPAddress.Parse(.uiEth0IpAddr.IPAddressText)
            settings.GatewayAddress = IPAddress.Parse(.uiEth0Gateway.IPAddressText)
            settings.SubnetMask = IPAddress.Parse(.uiEth0Subnet.IPAddressText)
            settings.DHCPEnabled = .uiEth0UseDhcp.Checked
        End With
        Return settings
    End Function

    Private Function GetEth1SettingsFromView() As EthernetSettings
        Dim settings As New EthernetSettings

        With _view
            settings.IPAddress = IPAddress.Parse(.uiEth1IpAddr.IPAddressText)
            settings.GatewayAddress = IPAddress.Parse(.uiEth1Gateway.IPAddressText)
            settings.SubnetMask = IPAddress.Parse(.uiEth1Subnet.IPAddressText)

            settings.DHCPEnabled = .uiEth1UseDhcp.Checked
        End With

        Return settings
    End Function

    ''' <summary>
    ''' This function checks for what changes being written to the device will cause the controller to
    ''' restart and drop our connection
    ''' </summary>
    ''' <returns>TRUE if changes have to be uploaded, false if user backs down.</returns>
    ''' <remarks></remarks>
    Private Function SendSettingsCheck() As Boolean

        ' Returns True when the send should proceed. A "No" to either warning returns False, and
        ' nothing is sent.
        Dim settingsOK As Boolean = False

        ' If we change the mind of the user that it's alright to drop our connection to the device and 
        ' restart on IP address change, we won't warn them if they want to download an additional setting, 
        ' such as a PCM or PT ratio change

        ' We don't warn "generally" or "just this once"
        _forceDisconnect = False

        Dim msg1 As String = MLString.ml_string(11688, "Sending these settings will cause the device to reboot.") ' Msg #1
        Dim msg2 As String = MLString.ml_string(11689, "This will cause connection to the device to be closed.") ' Msg #2
        Dim msg3 As String = MLString.ml_string(11690, "Do you want to proceed with uploading these settings?") ' Msg #3

        ' See if our redundant ethernet flag has changes
        If Not _redundantEthernetCurrentState.Equals(_view.uiRedundantEthernet.Checked) Then

            If MessageBox.Show(_view, String.Format("{0}  {1}  {2}", msg1, msg2, msg3), _
                                  "", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                ' where open Device found FRONT or REAR ethernet port, user chose Yes continue to send the setting
                ' we will restart and reconnect, and close any open device.
                settingsOK = True
                _forceDisconnect = True
            End If

        Else

            ' OK, even the current ethernet redundancy mode setting is not being changed. Not reported here
            ' Now, did we make a change in port settings while we are connected on the same front or rear Ethernet(s) ?
            ' 
            ' To simplify the test a little, we only need test if the Eth0/1 settings "port" matches the currently open port
            ' as far as which one gets tested, because we already tested that the setting have not changed when we wrote them
            ' so we know the OTHER control port didn't change

            If _state.connMethod = IConnection.ConnectionMethod.Ethernet Then
                Dim settingsMatch As Boolean = False

                ' Only the port whose active address equals the connection address is compared.
                ' Changes to the other port never warn, and if neither port matches, nothing is
                ' compared.
                If _state.connIPAddress.Equals(_state.eth0ActiveIPAddress) Then
                    ' Downloaded settings can be compared
                    Dim viewSettings As EthernetSettings = GetEth0SettingsFromView()
                    ' settingsMatch becomes True when any of the four fields differs from its
                    ' baseline.
                    If Not viewSettings.IPAddress.Equals(_savedEth0Settings.IPAddress) _
                        OrElse Not viewSettings.GatewayAddress.Equals(_savedEth0Settings.GatewayAddress) _
                        OrElse Not viewSettings.SubnetMask.Equals(_savedEth0Settings.SubnetMask) _
                        OrElse Not viewSettings.DHCPEnabled.Equals(_savedEth0Settings.DHCPEnabled) Then
                        ' connected via this front/rear port. This port's settings got uploaded...
                        settingsMatch = True
                    End If

                ElseIf _state.connIPAddress.Equals(_state.eth1ActiveIPAddress) Then
                    ' Downloaded settings can be compared
                    Dim viewSettings As EthernetSettings = GetEth1SettingsFromView()
                    If Not viewSettings.IPAddress.Equals(_savedEth1Settings.IPAddress) _
                        OrElse Not viewSettings.GatewayAddress.Equals(_savedEth1Settings.GatewayAddress) _
                        OrElse Not viewSettings.SubnetMask.Equals(_savedEth1Settings.SubnetMask) _
                        OrElse Not viewSettings.DHCPEnabled.Equals(_savedEth1Settings.DHCPEnabled) Then
                        ' connected via this front/rear port. This port's settings got uploaded...
                        settingsMatch = True
                    End If

                Else
                    ' Legacy from DGC-2010, this should never happen, you can't have an Ethernet connection
                    ' without an IP address
                End If

                ' This warning omits the reboot line and mentions only the dropped connection.
                If settingsMatch Then
                    ' Warn the user that the port we are using got changed, and it appears we uploaded a change
                    ' to it's surrent settings.
                    If MessageBox.Show(_view, String.Format("{0}  {1}", msg2, msg3), _
                                          "", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                        ' where open Device found FRONT or REAR ethernet port and connection exists on an ethernet port
                        ' and user chose Yes continued to send the setting
                        ' we will restart and reconnect, and close any open device.
                        settingsOK = True
                        _forceDisconnect = True
                    End If

                Else
                    ' The connected port is unchanged, so the send goes ahead without a warning.
                    settingsOK = True
                End If
            Else
                ' Over a non-Ethernet connection, port changes never warn and never force a
                ' disconnect.
                settingsOK = True
                _forceDisconnect = False
            End If
        End If

        Return settingsOK

    End Function

#End Region

#Region " Private Classes "

    ''' <summary>
    ''' Temporary data holder class.
    ''' </summary>
    ''' <remarks></remarks>
    Private Class EthernetSettings
        Public Property IPAddress As IPAddress
        Public Property GatewayAddress As IPAddress
        Public Property SubnetMask As IPAddress
        Public Property DHCPEnabled As Boolean
    End Class

    ''' <summary>
    ''' Because this is a structure held in a field, property sets through _state modify that field
    ''' in place.
    ''' </summary>
    Private Structure State

        Public Property eth0ActiveIPAddress As IPAddress
        Public Property eth1ActiveIPAddress As IPAddress


        Public Property connMethod As IConnection.ConnectionMethod
        Public Property connIPAddress As IPAddress
    End Structure

#End Region

End Class
