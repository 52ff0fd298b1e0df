' Lets the user pick per-device defaults for the loader: the default connection method and its
' Ethernet, USB, serial and modem details, the settings-file folders, and the upload and security
' credentials. Initialize must run first. It stores the program data and the DeviceSettings
' object, shows only the connection groups the device's connection flags allow, fills the COM port
' list, and then loads the stored defaults into the controls through ApplyDeviceDefaults. After
' that, each control's event handler writes its value straight back into DeviceSettings, so the
' caller sees the edits in that same object without a separate save step.
Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.MainLibrary
Imports Basler.DeviceLibrary
Imports Basler.TracerX
Imports System.ComponentModel
Imports System.IO
Imports System.IO.Ports
Imports System.Net

Friend Class ConfigOptions

#Region "Global Members"
    ''' <summary>
    ''' Set in Initialize. The modem enable logic and the serial-properties dialog read its
    ''' CommSettings, so it must be assigned before any of those handlers can run.
    ''' </summary>
    Private _programData As IProgramData
    Private _localSerialPortProperties As SerialPortSettings
    Private ReadOnly log As Logger = Logger.GetLogger("IXSATROPlusLoaderTool.ConfigOptions")
#End Region

    ''' <summary>
    ''' Every handler writes into this object in place. It is the same instance that
    ''' ApplyDeviceDefaults reads from, so changing a control during load writes the loaded value
    ''' back unchanged.
    ''' </summary>
    Public Property DeviceSettings As AppOptions.DeviceSettings

#Region "Methods"

    Public Sub Initialize(programData As IProgramData, ByVal deviceSettings As AppOptions.DeviceSettings)
        Using log.VerboseCall()

            ' Detaches the connection-mode handlers while the visibility and checked states are
            ' arranged, so that setting up the radios does not write half-built choices into
            ' DeviceSettings. Removing them first also keeps a second Initialize call from
            ' attaching them twice.
            AddOrRemoveHandlers(False)

            ' Assigned before any control is touched, because uiModem_CheckedChanged is wired with
            ' Handles and can fire from the uiModem.Checked assignment further down. That handler
            ' writes to DeviceSettings.
            Me.DeviceSettings = deviceSettings

            ' Also must be set before uiModem can be checked below, since
            ' UpdateSerialModemConnectMode reads _programData.CommSettings.
            _programData = programData

            If _programData.DeviceName = "DGC-2020" OrElse _programData.DeviceName = "IEM-2020" OrElse
                _programData.DeviceName = "DGC-2020ES" OrElse _programData.DeviceName = "RTD Module" OrElse
                _programData.DeviceName = "Load Share Module" Then
                '[DGC-2020ES] - This device is protected and has no user name or password requirement. [62787]
                Label3.Hide()
                uiUploadSettingsUserName.Hide()
                Label5.Hide()
                uiUploadSecurityUserName.Hide()
            End If

            ' ConnList is a bit set of connection methods, and each Show flag tests one bit. For
            ' example, with Ethernet Or Serial, showEthernet and showSerialModem are true, while
            ' the modem bit is clear, so the modem radio and phone fields are hidden below.
            Dim programDataConList As IConnection.ConnectionMethod = programData.ConnList
            Dim showEthernet As Boolean = (CInt(programDataConList) And CInt(IConnection.ConnectionMethod.Ethernet)) <> 0
            uiEthernetGroup.Visible = showEthernet
            ' The USB tray and the USB-via-serial option are mutually exclusive through
            ' CommSettings.IsUsbViaSerial, so at most one kind of USB UI appears.
            Dim showUsbTray As Boolean = ((CInt(programDataConList) And CInt(IConnection.ConnectionMethod.USB)) <> 0) And (Not programData.CommSettings.IsUsbViaSerial)
            uiUsbDirectGroup.Visible = showUsbTray
            Dim showUsbSerial = ((CInt(programDataConList) And CInt(IConnection.ConnectionMethod.USBViaSerial)) <> 0) And programData.CommSettings.IsUsbViaSerial
            Dim showSerialModem As Boolean = ((CInt(programDataConList) And CInt(IConnection.ConnectionMethod.Serial)) <> 0) OrElse ((CInt(programDataConList) And CInt(IConnection.ConnectionMethod.Modem)) <> 0)
            ' The serial group also hosts USB-via-serial, so it is shown when either serial or
            ' modem is allowed, or when the device uses USB via serial.
            uiSerialGroup.Visible = If(showSerialModem, True, showUsbSerial)
            uiSerialProperties.Visible = programData.CommSettings.ShowSerialPortProperties
            ' In USB-via-serial mode, the serial group is relabeled as USB but keeps the same
            ' controls and COM port list.
            If showUsbSerial Then
                uiSerial.Text = ml_string(153, "USB")
                uiSerialModemDirect.Text = ml_string(154, "USB via Serial RS232")
            End If
            'Setup the standard Serial/Modem Options
            If (showSerialModem OrElse showUsbSerial) Then
                ' Modem is a single bit, so comparing the masked value to the flag is the same as
                ' testing that the bit is set.
                If (CInt(programDataConList) And CInt(IConnection.ConnectionMethod.Modem)) <> CInt(IConnection.ConnectionMethod.Modem) Then
                    'Modem not supported
                    uiModem.Visible = False
                    uiPhoneNumber.Visible = False
                    uiPhoneNumberLabel.Visible = False
                End If
                If showSerialModem Then
                    ' When only the modem bit is set, the serial radio is hidden and modem is
                    ' preselected. That assignment raises uiModem_CheckedChanged even though the
                    ' connection-mode handlers are still detached.
                    If (programDataConList And CType(IConnection.ConnectionMethod.Serial, IConnection.ConnectionMethod)).Equals(CType(IConnection.ConnectionMethod.Serial, IConnection.ConnectionMethod)) = False Then
                        uiSerial.Visible = False
                        uiModem.Checked = True
                    End If
                End If
                SetAvailableComPorts()
            End If

            ' Reattached before the defaults are applied, so that checking the stored radio runs
            ' ConnectMode_CheckedChanged. That handler enables the IP or serial group that matches
            ' the stored method.
            AddOrRemoveHandlers(True)

            ApplyDeviceDefaults(deviceSettings)

        End Using
    End Sub

    Private Sub AddOrRemoveHandlers(ByVal addHandlers As Boolean)

        If addHandlers Then
            AddHandler uiAlwaysPrompt.CheckedChanged, AddressOf ConnectMode_CheckedChanged
            AddHandler uiEthernetDirect.CheckedChanged, AddressOf ConnectMode_CheckedChanged
            AddHandler uiUsbDirect.CheckedChanged, AddressOf ConnectMode_CheckedChanged
            AddHandler uiSerialModemDirect.CheckedChanged, AddressOf ConnectMode_CheckedChanged

        Else

            RemoveHandler uiAlwaysPrompt.CheckedChanged, AddressOf ConnectMode_CheckedChanged
            RemoveHandler uiEthernetDirect.CheckedChanged, AddressOf ConnectMode_CheckedChanged
            RemoveHandler uiUsbDirect.CheckedChanged, AddressOf ConnectMode_CheckedChanged
            RemoveHandler uiSerialModemDirect.CheckedChanged, AddressOf ConnectMode_CheckedChanged

        End If

    End Sub

    Private Sub ApplyDeviceDefaults(ByVal deviceSettings As AppOptions.DeviceSettings)
        Using log.VerboseCall()

            ' With no settings object, the controls keep their designer values.
            If (deviceSettings IsNot Nothing) Then
                log.VerboseFormat(("Default connection: {0}"), _
                    deviceSettings.DefaultConnectionMethod)

                ' All four top-level radios are set explicitly rather than relying on grouping,
                ' because ConnectMode_CheckedChanged keeps them exclusive by hand. Clearing the
                ' other radios also runs its unchecked branch, which disables their detail
                ' controls.
                Select Case deviceSettings.DefaultConnectionMethod
                    Case AppOptions.ConnectionMethod.AlwaysPrompt
                        uiAlwaysPrompt.Checked = True
                        uiEthernetDirect.Checked = False
                        uiUsbDirect.Checked = False
                        uiSerialModemDirect.Checked = False

                    Case AppOptions.ConnectionMethod.Ethernet
                        uiAlwaysPrompt.Checked = False
                        uiEthernetDirect.Checked = True
                        uiUsbDirect.Checked = False
                        uiSerialModemDirect.Checked = False

                    Case AppOptions.ConnectionMethod.USB
                        uiAlwaysPrompt.Checked = False
                        uiEthernetDirect.Checked = False
                        uiUsbDirect.Checked = True
                        uiSerialModemDirect.Checked = False

                    ' In the Serial and Modem cases, the connection-mode handler first writes
                    ' Modem or Serial from uiModem's current state. The uiSerial and uiModem
                    ' assignments that follow then correct it through uiModem_CheckedChanged.
                    Case AppOptions.ConnectionMethod.Serial
                        uiAlwaysPrompt.Checked = False
                        uiEthernetDirect.Checked = False
                        uiUsbDirect.Checked = False
                        uiSerialModemDirect.Checked = True
                        uiSerial.Checked = True
                        uiModem.Checked = False

                    Case AppOptions.ConnectionMethod.Modem
                        uiAlwaysPrompt.Checked = False
                        uiEthernetDirect.Checked = False
                        uiUsbDirect.Checked = False
                        uiSerialModemDirect.Checked = True
                        uiSerial.Checked = False
                        uiModem.Checked = True

                End Select

                ' The combo index is used as the SettingsFileFolderOptions value, so the item
                ' order must match the enum. Setting it raises SelectedIndexChanged, which writes
                ' the same value back and enables or disables the location field.
                uiSettingsFileFolderOption.SelectedIndex = deviceSettings.SettingsFileFolderOption
                uiSettingsFileLocation.Text = deviceSettings.DefaultSettingsFilePath
                uiUploadSettingsUserName.Text = deviceSettings.UploadCredentials.UserName
                uiUploadSettingsPassword.Text = deviceSettings.UploadCredentials.Password
                uiSettingsFilesShowWarnings.Checked = deviceSettings.ShowWarnings
                ' Raises uiSaveAfterUploadEnable_CheckedChanged. That handler reads
                ' SaveSettingsFileFolderOption, which is already present because this
                ' deviceSettings is the object the handlers write to.
                uiSaveAfterUploadEnable.Checked = deviceSettings.SaveAfterUploadEnabled
                uiSaveSettingsFileFolderOption.SelectedIndex = deviceSettings.SaveSettingsFileFolderOption
                uiSaveFileLocation.Text = deviceSettings.DefaultSettingsFileSavePath
                uiUploadSecurityEnable.Checked = deviceSettings.UploadSecurityEnabled
                uiUploadSecurityUserName.Text = deviceSettings.SecurityCredentials.UserName
                uiUploadSecurityPassword.Text = deviceSettings.SecurityCredentials.Password


                ' Text fields such as these are only written back by their Validated handlers,
                ' that is, when focus leaves a control after an edit.
                uiIpAddress.IPAddressText = deviceSettings.IPAddress.ToString
                uiIpAddress.IpPortValue = deviceSettings.IPPort
                uiPhoneNumber.Text = deviceSettings.PhoneNumber
                uiComPort.Text = deviceSettings.ComPort
            End If

        End Using
    End Sub

    ''' <summary>
    ''' Gets a list of the current COM ports and addes them to the available list.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetAvailableComPorts()

        ' Port names are sorted by their numbers rather than as text, so COM10 comes after COM3. A
        ' name without "COM", or whose remainder isn't numeric, becomes -1. That sorts it to the
        ' front, and the add loop then skips it.
        Dim strCOMPorts() As String = SerialPort.GetPortNames
        Dim comPortValue As String
        Dim sortableCOMPorts As Int32() = New Int32(0 To strCOMPorts.Length - 1) {}
        For i As Int32 = 0 To strCOMPorts.Length - 1
            If strCOMPorts(i).Contains("COM") Then
                comPortValue = strCOMPorts(i).Replace("COM", "")
                If IsNumeric(comPortValue) Then
                    ' Every "COM" in the name is removed before the numeric test. For example,
                    ' names {"COM10","COM3","ttyS0"} become {10,3,-1}, sort to {-1,3,10}, and the
                    ' list ends up as "N/A","3","10".
                    sortableCOMPorts(i) = CType(comPortValue, Int32)
                Else
                    sortableCOMPorts(i) = -1
                End If
            Else
                sortableCOMPorts(i) = -1
            End If
        Next
        Array.Sort(sortableCOMPorts)

        uiComPort.Items.Clear()
        ' "N/A" is always the first entry, and ports are listed by number alone, so
        ' DeviceSettings.ComPort stores values such as "3" or "N/A".
        uiComPort.Items.Add("N/A")
        For Each ComPort As Int32 In sortableCOMPorts
            If ComPort <> -1 Then
                uiComPort.Items.Add(ComPort.ToString)
            End If
        Next

    End Sub

    Private Sub UpdateSerialModemConnectMode()

        ' The phone number only applies to modem connections. For a modem, the serial port
        ' properties button is disabled when the program's CommSettings asks for special modem
        ' handling. For a plain serial connection it is always enabled.
        If uiModem.Checked Then
            uiPhoneNumber.Enabled = True
            uiPhoneNumberLabel.Enabled = True
            uiSerialProperties.Enabled = Not _programData.CommSettings.UseSpecialModemHandling
        Else
            uiPhoneNumber.Enabled = False
            uiPhoneNumberLabel.Enabled = False
            uiSerialProperties.Enabled = True
        End If

    End Sub

#End Region

#Region "Event Handlers"

    Private Sub ConnectMode_CheckedChanged(sender As Object, e As System.EventArgs)

        Try
            ' The four radios are kept mutually exclusive here by hand. Checking one clears the
            ' others, and each of those clears re-enters this handler through its unchecked
            ' branch, which disables the matching IP or serial controls.
            Dim radioButton As RadioButton = TryCast(sender, RadioButton)
            If radioButton IsNot Nothing Then
                If Not String.IsNullOrWhiteSpace(radioButton.Name) Then
                    If radioButton.Checked Then
                        ' Cases are matched by control name, so the designer names of these radios
                        ' must stay unique.
                        Select Case radioButton.Name
                            Case uiAlwaysPrompt.Name
                                uiEthernetDirect.Checked = False
                                uiUsbDirect.Checked = False
                                uiSerialModemDirect.Checked = False

                                'set the setting for this control
                                DeviceSettings.DefaultConnectionMethod = AppOptions.ConnectionMethod.AlwaysPrompt

                            Case uiEthernetDirect.Name
                                uiIpAddress.Enabled = True
                                uiAlwaysPrompt.Checked = False
                                uiUsbDirect.Checked = False
                                uiSerialModemDirect.Checked = False

                                'set the setting for this control
                                DeviceSettings.DefaultConnectionMethod = AppOptions.ConnectionMethod.Ethernet

                            Case uiUsbDirect.Name
                                uiAlwaysPrompt.Checked = False
                                uiEthernetDirect.Checked = False
                                uiSerialModemDirect.Checked = False

                                'set the setting for this control
                                DeviceSettings.DefaultConnectionMethod = AppOptions.ConnectionMethod.USB

                            Case uiSerialModemDirect.Name
                                uiSerialModemGroup.Enabled = True
                                ' The enable state of the phone and serial-property controls is
                                ' refreshed from the modem radio before the method is chosen,
                                ' because the group is being re-enabled here.
                                UpdateSerialModemConnectMode()
                                uiAlwaysPrompt.Checked = False
                                uiEthernetDirect.Checked = False
                                uiUsbDirect.Checked = False

                                'set the setting for this control
                                If uiModem.Checked Then
                                    DeviceSettings.DefaultConnectionMethod = AppOptions.ConnectionMethod.Modem
                                Else
                                    DeviceSettings.DefaultConnectionMethod = AppOptions.ConnectionMethod.Serial
                                End If
                        End Select
                    Else
                        Select Case radioButton.Name
                            Case uiEthernetDirect.Name
                                uiIpAddress.Enabled = False

                            Case uiSerialModemDirect.Name
                                uiSerialModemGroup.Enabled = False
                        End Select
                    End If
                End If
            End If

        Catch ex As Exception
            ' The exception is logged and then rethrown unchanged to the caller of the event.
            log.Error(ex)
            Throw
        End Try

    End Sub

    Private Sub uiModem_CheckedChanged(sender As Object, e As EventArgs) Handles uiModem.CheckedChanged
        UpdateSerialModemConnectMode()
        ' Any change of the modem radio, the user's or ApplyDeviceDefaults' (made after uiSerialModemDirect), sets the setting.
        If uiSerialModemDirect.Checked Then DeviceSettings.DefaultConnectionMethod = If(uiModem.Checked, AppOptions.ConnectionMethod.Modem, AppOptions.ConnectionMethod.Serial)
    End Sub

    Private Sub uiSerialProperties_Click(sender As Object, e As EventArgs) Handles uiSerialProperties.Click
        ' The dialog gets the program's CommSettings and a copy of the five stored port values.
        ' DeviceSettings is updated only when the dialog returns OK, so Cancel leaves the stored
        ' values as they were.
        Dim serialPortProperties As New AdvancedSerialPortProperties() With
            {.CommSettings = _programData.CommSettings}
        serialPortProperties.SelectedSerialPortSettings = New SerialPortSettings() With
            {.BaudRate = Me.DeviceSettings.BaudRate,
             .DataBits = Me.DeviceSettings.DataBits,
             .FlowControlEnabled = Me.DeviceSettings.FlowControlEnabled,
             .Parity = Me.DeviceSettings.Parity,
             .StopBits = Me.DeviceSettings.StopBits}
        Using serialPortProperties
            If serialPortProperties.ShowDialog(Me) = DialogResult.OK Then
                Me.DeviceSettings.BaudRate = serialPortProperties.SelectedSerialPortSettings.BaudRate
                Me.DeviceSettings.DataBits = serialPortProperties.SelectedSerialPortSettings.DataBits
                Me.DeviceSettings.FlowControlEnabled = serialPortProperties.SelectedSerialPortSettings.FlowControlEnabled
                Me.DeviceSettings.Parity = serialPortProperties.SelectedSerialPortSettings.Parity
                Me.DeviceSettings.StopBits = serialPortProperties.SelectedSerialPortSettings.StopBits
            End If
        End Using


    End Sub

    Private Sub uiIpAddress_Validated(sender As Object, e As EventArgs) Handles uiIpAddress.Validated
        'set the setting for this control
        Me.DeviceSettings.IPAddress = IPAddress.Parse(uiIpAddress.IPAddressText)
        Me.DeviceSettings.IPPort = CInt(uiIpAddress.IpPortValue)
    End Sub

    Private Sub uiPhoneNumber_Validated(sender As Object, e As EventArgs) Handles uiPhoneNumber.Validated
        'set the setting for this control
        Me.DeviceSettings.PhoneNumber = uiPhoneNumber.Text
    End Sub

    ''' <summary>
    ''' The checkbox sets the stored flag and enables both save controls. The save folder option
    ''' then has the final say on whether the location field is enabled.
    ''' </summary>
    Private Sub uiSaveAfterUploadEnable_CheckedChanged(sender As Object, e As EventArgs) Handles uiSaveAfterUploadEnable.CheckedChanged
        Dim enabled As Boolean = uiSaveAfterUploadEnable.Checked

        'set the setting for this control
        DeviceSettings.SaveAfterUploadEnabled = enabled

        uiSaveFileLocation.Enabled = enabled
        uiSaveSettingsFileFolderOption.Enabled = enabled

        ' The save location follows the folder option and is disabled for UseUploadFolder (save beside the uploaded file).
        Select Case DeviceSettings.SaveSettingsFileFolderOption
            Case AppOptions.SettingsFileFolderOptions.UseUploadFolder
                uiSaveFileLocation.Enabled = False
            Case Else
                uiSaveFileLocation.Enabled = True
        End Select
    End Sub

    ''' <summary>
    ''' One handler serves the browse buttons of both folder fields, and the sender's name picks
    ''' which setting is read and written.
    ''' </summary>
    Private Sub uiSaveFileLocation_ButtonClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles uiSettingsFileLocation.ButtonClick, uiSaveFileLocation.ButtonClick
        ' The browse dialog starts in the field's current setting, or in My Documents when that
        ' setting is blank.
        Dim selectedPath As String = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)

        Select Case CType(sender, Control).Name
            Case uiSaveFileLocation.Name
                If Not String.IsNullOrWhiteSpace(DeviceSettings.DefaultSettingsFileSavePath) Then
                    selectedPath = DeviceSettings.DefaultSettingsFileSavePath
                End If
            Case uiSettingsFileLocation.Name
                If Not String.IsNullOrWhiteSpace(DeviceSettings.DefaultSettingsFilePath) Then
                    selectedPath = DeviceSettings.DefaultSettingsFilePath
                End If
        End Select

        Dim startPath As String = selectedPath

        Using widgetFolderSelector As New FolderBrowserDialog With {.SelectedPath = selectedPath}
            ' If the dialog is cancelled, or the chosen folder no longer exists, selectedPath
            ' keeps its starting value. That value is still written back below, so a blank setting
            ' becomes the My Documents path.
            If widgetFolderSelector.ShowDialog() = Windows.Forms.DialogResult.OK Then
                If Directory.Exists(widgetFolderSelector.SelectedPath) Then
                    selectedPath = widgetFolderSelector.SelectedPath
                End If
            End If
        End Using

        Select Case CType(sender, Control).Name
            Case uiSaveFileLocation.Name
                'update the control
                uiSaveFileLocation.Text = selectedPath

                'set the setting for this control
                DeviceSettings.DefaultSettingsFileSavePath = selectedPath

            Case uiSettingsFileLocation.Name
                'update the control
                uiSettingsFileLocation.Text = selectedPath

                'set the setting for this control
                DeviceSettings.DefaultSettingsFilePath = selectedPath
        End Select

    End Sub

    Private Sub uiSaveFileLocation_Validated(sender As Object, e As EventArgs) Handles uiSaveFileLocation.Validated
        'set the setting for this control
        DeviceSettings.DefaultSettingsFileSavePath = uiSaveFileLocation.Text
    End Sub

    Private Sub uiSaveSettingsFileFolderOption_SelectedIndexChanged(sender As Object, e As EventArgs) Handles uiSaveSettingsFileFolderOption.SelectedIndexChanged
        ' SelectedIndex is cast directly to the enum, so the combo items must follow the enum
        ' order. A -1 index, meaning nothing selected, falls to Case Else and leaves the location
        ' field enabled.
        Dim option_value As AppOptions.SettingsFileFolderOptions = uiSaveSettingsFileFolderOption.SelectedIndex

        'set the setting for this control
        DeviceSettings.SaveSettingsFileFolderOption = option_value

        Select Case option_value
            Case AppOptions.SettingsFileFolderOptions.UseUploadFolder
                uiSaveFileLocation.Enabled = False
            Case Else
                uiSaveFileLocation.Enabled = True
        End Select
    End Sub

    ''' <summary>
    ''' Mirrors the save-folder handler, except that here UseSavedFolder is the option that disables
    ''' the settings-file location field.
    ''' </summary>
    Private Sub uiSettingsFileFolderOption_SelectedIndexChanged(sender As Object, e As EventArgs) Handles uiSettingsFileFolderOption.SelectedIndexChanged
        Dim option_value As AppOptions.SettingsFileFolderOptions = uiSettingsFileFolderOption.SelectedIndex

        'set the setting for this control
        DeviceSettings.SettingsFileFolderOption = uiSettingsFileFolderOption.SelectedIndex

        Select Case option_value
            Case AppOptions.SettingsFileFolderOptions.UseSavedFolder
                uiSettingsFileLocation.Enabled = False
            Case Else
                uiSettingsFileLocation.Enabled = True

        End Select


    End Sub

    Private Sub uiSettingsFileLocation_Validated(sender As Object, e As EventArgs) Handles uiSettingsFileLocation.Validated
        'set the setting for this control
        DeviceSettings.DefaultSettingsFilePath = uiSettingsFileLocation.Text
    End Sub

    Private Sub uiUploadSecurityEnable_CheckedChanged(sender As Object, e As EventArgs) Handles uiUploadSecurityEnable.CheckedChanged
        Dim checked As Boolean = uiUploadSecurityEnable.Checked

        'set the setting for this control
        DeviceSettings.UploadSecurityEnabled = checked

        ' The credential fields are only enabled while upload security is on, but their stored
        ' values are kept when it is turned off.
        uiUploadSecurityCredentials.Enabled = checked

    End Sub

    ''' <summary>
    ''' These four credential handlers write into the nested credential objects of DeviceSettings,
    ''' so those objects must already exist.
    ''' </summary>
    Private Sub uiUploadSecurityPassword_Validated(sender As Object, e As EventArgs) Handles uiUploadSecurityPassword.Validated
        'set the setting for this control
        DeviceSettings.SecurityCredentials.Password = uiUploadSecurityPassword.Text
    End Sub

    Private Sub uiUploadSecurityUserName_Validated(sender As Object, e As EventArgs) Handles uiUploadSecurityUserName.Validated
        'set the setting for this control
        DeviceSettings.SecurityCredentials.UserName = uiUploadSecurityUserName.Text
    End Sub

    Private Sub uiUploadSettingsPassword_Validated(sender As Object, e As EventArgs) Handles uiUploadSettingsPassword.Validated
        'set the setting for this control
        DeviceSettings.UploadCredentials.Password = uiUploadSettingsPassword.Text
    End Sub

    Private Sub uiUploadSettingsUserName_Validated(sender As Object, e As EventArgs) Handles uiUploadSettingsUserName.Validated
        'set the setting for this control
        DeviceSettings.UploadCredentials.UserName = uiUploadSettingsUserName.Text
    End Sub

    ''' <summary>
    ''' Detaches the connection-mode handlers that Initialize attached. The controls declared with
    ''' Handles need no such step.
    ''' </summary>
    Private Sub ConfigOptions_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        AddOrRemoveHandlers(False)
    End Sub

    Private Sub uiSettingsFilesShowWarnings_CheckedChanged(sender As Object, e As EventArgs) Handles uiSettingsFilesShowWarnings.CheckedChanged
        ' The sender is cast to a DevExpress CheckEdit, so this handler only works for that
        ' control type.
        DeviceSettings.ShowWarnings = CType(sender, DevExpress.XtraEditors.CheckEdit).Checked
    End Sub

    Private Sub uiComPort_SelectedIndexChanged(sender As Object, e As EventArgs) Handles uiComPort.SelectedIndexChanged

        Using log.VerboseCall()

            ' Stores the displayed text, a bare port number or "N/A", rather than the index.
            DeviceSettings.ComPort = uiComPort.Text

        End Using

    End Sub

#End Region

End Class
