Imports System.IO.Ports
Imports Basler.IXSATRO.Communications
Imports Basler.TracerX
Imports Basler.IXSATRO.CustomControls
Imports System.Management

Public Class ConnectionView
    Implements IConnectionView

#Region "Events"
    Private Event AddEventToEventsList As IConnectionView.AddEventToEventsListEventHandler Implements IConnectionView.AddEventToEventsList
    Private Event AddEventToLog As IConnectionView.AddEventToLogEventHandler Implements IConnectionView.AddEventToLog

    Private Event AddExceptionToLog As IConnectionView.AddExceptionToLogEventHandler Implements IConnectionView.AddExceptionToLog

    Friend Event InitListView As IConnectionView.InitListViewEventHandler Implements IConnectionView.InitListView
    Friend Event ViewLoading As IConnectionView.ViewLoadingEventHandler Implements IConnectionView.ViewLoading
    Friend Event ViewClosing As IConnectionView.ViewClosingEventHandler Implements IConnectionView.ViewClosing

    Friend Event SetSelectedDevice As IConnectionView.SetSelectedDeviceEventHandler Implements IConnectionView.SetSelectedDevice
    Friend Event SetConnectMethod As IConnectionView.SetConnectMethodEventHandler Implements IConnectionView.SetConnectMethod
    Friend Event SetSelectedCategory As IConnectionView.SetSelectedCategoryEventHandler Implements IConnectionView.SetSelectedCategory
    Friend Event UpdateSelectedDeviceFromListView As IConnectionView.UpdateSelectedDeviceFromListViewEventHandler Implements IConnectionView.UpdateSelectedDeviceFromListView
    Friend Event UpdateListViewFromDeviceDirectory As IConnectionView.UpdateListViewFromDeviceDirectoryEventHandler Implements IConnectionView.UpdateListViewFromDeviceDirectory
    Friend Event AddDevice As IConnectionView.AddDeviceEventHandler Implements IConnectionView.AddDevice
    Friend Event EditSelectedDevice As IConnectionView.EditSelectedDeviceEventHandler Implements IConnectionView.EditSelectedDevice
    Friend Event DeleteSelectedDevice As IConnectionView.DeleteSelectedDeviceEventHandler Implements IConnectionView.DeleteSelectedDevice
    Friend Event AddDiscoveredDevice As IConnectionView.AddDiscoveredDeviceEventHandler Implements IConnectionView.AddDiscoveredDevice
    Friend Event AddDiscoveredUSBDevice As IConnectionView.AddDiscoveredUSBDeviceEventHandler Implements IConnectionView.AddDiscoveredUSBDevice


    Friend Event GetDeviceCount As IConnectionView.GetDeviceCountEventHandler Implements IConnectionView.GetDeviceCount
    Friend Event GetConnectMethod As IConnectionView.GetConnectMethodEventHandler Implements IConnectionView.GetConnectMethod
    Friend Event GetConnectMethodByIndex As IConnectionView.GetConnectMethodByIndexEventHandler Implements IConnectionView.GetConnectMethodByIndex

    Friend Event GetIndexOfConnectMethod As IConnectionView.GetIndexOfConnectMethodEventHandler Implements IConnectionView.GetIndexOfConnectMethod

    Friend Event GetDeviceInfoFromSelectedItem As IConnectionView.GetDeviceInfoFromSelectedItemEventHandler Implements IConnectionView.GetDeviceInfoFromSelectedItem
    Friend Event GetConnectMethodItems As IConnectionView.GetConnectMethodItemsEventHandler Implements IConnectionView.GetConnectMethodItems

    Friend Event IsValidDeviceInfo As IConnectionView.IsValidDeviceInfoEventHandler Implements IConnectionView.IsValidDeviceInfo
    Friend Event OpenAdvancedProperties As IConnectionView.OpenAdvancedPropertiesEventHandler Implements IConnectionView.OpenAdvancedProperties

#End Region

#Region "Fields"


    Private WithEvents _discoController As DiscoveryController

    Private WithEvents _connectedUSB As ConnectedUSB
    ''' <summary>
    ''' These are the default ports from CommSettings, used on reset and for discovery.
    ''' </summary>
    Private _conn_IPPort As String = String.Empty
    Private _conn_GatewayPort As String = String.Empty

    Private _pluginName As String = String.Empty

    ' Declare private instance of advanced proterties
    Private ReadOnly _advancedProperties As AdvancedConnectionProperties = New AdvancedConnectionProperties()

    Private ReadOnly log As TracerX.Logger = TracerX.Logger.GetLogger(GetType(ConnectionView).FullName)

    Private _commSettings As CommSettings

    ''' <summary>
    ''' Baudnotset marks that the user has not set serial properties yet; GetDeviceInfoFromSettings
    ''' tests for it.
    ''' </summary>
    Private _selectedSerialPortSettings As SerialPortSettings = New SerialPortSettings() With {.BaudRate = SerialPortSettings.BaudRates.Baudnotset}

#End Region

#Region "Methods"
    Friend Sub Initialize(ByVal viewTitle As String, ByVal connectButtonText As String, ByVal connList As IConnection.ConnectionMethod, ByVal pluginName As String, ByVal commSettings As CommSettings)
        Me.Text = viewTitle
        uiConnect.Text = connectButtonText
        _conn_IPPort = commSettings.ConnIPPort
        _conn_GatewayPort = commSettings.GatewayIPPort
        _pluginName = pluginName

        uiAdvanced.Visible = commSettings.HasAdvancedConnectProp

        ' _connList and _commSettings must be set before SetAvailableComPorts below, because
        ' GetAvailableComPorts reads both.
        _connList = connList
        _commSettings = commSettings
        ' A GetConnectMethodItems handler must be attached before Initialize is called, because it
        ' supplies the items for this list.
        InitConnectMethodControl()

        Dim isEth As Boolean = CBool(connList And IConnection.ConnectionMethod.Ethernet)

        uiEthernetGroup.Visible = isEth
        uiDiscoveryGroup.Visible = isEth
        uiSelectedDeviceGroup.Visible = isEth
        uiDeviceDirectoryButtonGroup.Visible = isEth

        ' When USB is carried over serial, USB is offered through the serial group, so the
        ' separate USB option and USB discovery stay hidden; a list without the serial method
        ' (USB alone) keeps the USB option.
        Dim isUsb As Boolean = CBool(connList And IConnection.ConnectionMethod.Usb) And Not (commSettings.IsUsbViaSerial AndAlso CBool(connList And IConnection.ConnectionMethod.SerialRS232))
        uiUsbDirectGroup.Visible = isUsb

        uiUSBDiscovery.Visible = isUsb

        Dim isRs232 As Boolean = CBool(connList And IConnection.ConnectionMethod.SerialRS232) And commSettings.IsUsbViaSerial

        ' The serial group is shown if Serial or Modem connection is enabled
        ' for this device.
        Dim isPhysicalSerial As Boolean = CBool(connList And IConnection.ConnectionMethod.SerialRS232) OrElse
            CBool(connList And IConnection.ConnectionMethod.SerialRS232Modem)
        uiPhysicalRS232.Visible = commSettings.SupportsPhysicalRS232

        uiSerialGroup.Visible = If(isPhysicalSerial, True, isRs232)
        uiSerialProperties.Visible = _commSettings.ShowSerialPortProperties

        ' With USB over serial, the serial radio buttons are relabelled for USB; uiSerial then
        ' drives the filtered port query in GetAvailableComPorts.
        If isRs232 Then
            uiSerial.Text = MLString.ml_string(61, "USB")
            uiSerialModemDirect.Text = MLString.ml_string(62, "USB via Serial RS232")
        End If

        If isPhysicalSerial OrElse isRs232 Then
            'The IF statement below hides the modem option (even if the serial are options are configured) if only Serial is available
            If (connList And IConnection.ConnectionMethod.SerialRS232Modem) <> IConnection.ConnectionMethod.SerialRS232Modem Then
                'Modem is not an option so hide the modem option
                uiModem.Visible = False
                uiPhoneNumber.Visible = False
                uiPhoneNumberLabel.Visible = False
                uiModemInitString.Visible = False
                uiModemInitStringLabel.Visible = False
            End If

            'The IF statement below will remove Serial as an option if only Modem is needed.
            If isPhysicalSerial Then
                ' When only modem is allowed, the serial option is hidden and modem is checked so
                ' the phone fields are used.
                If Not (connList And IConnection.ConnectionMethod.SerialRS232).Equals(IConnection.ConnectionMethod.SerialRS232) Then
                    'Serial is not an option so hide the serial option
                    uiSerial.Visible = False
                    uiModem.Checked = True
                End If
            End If

            Me.SetAvailableComPorts()
        End If

        ' When the device offers only serial and/or modem, there is no other category to choose
        ' from, so the serial/modem radio button is hidden.
        If connList = IConnection.ConnectionMethod.SerialRS232Modem OrElse connList = IConnection.ConnectionMethod.SerialRS232 OrElse connList = (IConnection.ConnectionMethod.SerialRS232 Or IConnection.ConnectionMethod.SerialRS232Modem) Then
            uiSerialModemDirect.Visible = False
        End If

    End Sub

    Private Sub IConnectionView_Initialize(viewTitle As String, connectButtonText As String, connList As IConnection.ConnectionMethod, pluginName As String, commSettings As CommSettings) Implements IConnectionView.Initialize
        Initialize(viewTitle, connectButtonText, connList, pluginName, commSettings)
    End Sub

    ''' <summary>
    ''' Shows the view; may be overridden by implementations to provide alternate dialog operation.
    '''   In this sample implementation, the DialogResult value is returned.
    ''' </summary>
    ''' <param name="owner">Window that owns the dialog.</param>
    ''' <returns>DialogResult</returns>
    Friend Function ShowView(Optional owner As ContainerControl = Nothing) As DialogResult
        Return ShowDialog(owner)
    End Function

    Private Function IConnectionView_ShowView(owner As ContainerControl) As DialogResult Implements IConnectionView.ShowView
        Return ShowView(owner)
    End Function


    Friend Sub SetViewDefaultUserValues()

        ' Index 0 requires at least one item; the list from the designer or from
        ' SetAvailableComPorts always has one.
        uiComPort.SelectedIndex = 0
        uiPhoneNumber.Text = String.Empty
        uiIpAddress.IPAddressText = "0.0.0.0" 'NON-NLS
        uiGatewayAddress.IPAddressText = "0.0.0.0" 'NON-NLS
        uiIpAddress.IpPortValue = _conn_IPPort
        uiGatewayAddress.IpPortValue = _conn_GatewayPort

    End Sub

    Private Sub IConnectionView_SetViewDefaultUserValues() Implements IConnectionView.SetViewDefaultUserValues
        SetViewDefaultUserValues()
    End Sub

    Friend Sub SetViewConnectMethod(ByVal index As Integer)
        If uiConnectMethod.Items.Count > 0 Then
            uiConnectMethod.SelectedIndex = index
        End If
    End Sub

    Private Sub IConnectionView_SetViewConnectMethod(index As Integer) Implements IConnectionView.SetViewConnectMethod
        SetViewConnectMethod(index)
    End Sub

    Friend Sub SetViewConnectCategory(ByVal category As IConnection.ConnectionCategory)

        Dim setStateToCheckNextConnect As Boolean = False

        ' Set all controls to a default (unchecked/disabled) state before setting new state 
        uiIpAddress.Enabled = False
        uiGatewayConnection.Enabled = False
        uiGatewayAddress.Enabled = False


        uiSerialModemGroup.Enabled = False
        uiDeviceDirectoryGroup.Enabled = False

        Me.UpdateOtherControlStates()

        Dim connectCategory = category

        'Check and enable next really possible Connection method 
        'e.g. Ethernet - User Directory - Usb - Modem - Serial/Usb Serial - AC/DC - DC
        Select Case connectCategory
            Case IConnection.ConnectionCategory.Ethernet
                'If ethernet connection is possible, enable ethernet controls
                If CBool(_connList And IConnection.ConnectionMethod.Ethernet) Then
                    uiEthernetDirect.Checked = True
                Else
                    'Ethernet connection is not possible, Setstate needs to be called for next possible connection method
                    setStateToCheckNextConnect = True
                End If
            Case IConnection.ConnectionCategory.Usb
                'If Usb connection is possible, enable usb controls
                If CBool(_connList And IConnection.ConnectionMethod.Usb) Then
                    uiUsbDirect.Checked = True
                Else
                    'Usb connection is not possible, Setstate needs to be called for next possible connection method
                    setStateToCheckNextConnect = True
                End If
            Case IConnection.ConnectionCategory.SerialModem
                'If either Serial or Modem connection is possible, enable serial or modem controls
                If CBool(_connList And (IConnection.ConnectionMethod.SerialRS232 Or IConnection.ConnectionMethod.SerialRS232Modem)) Then
                    uiSerialModemDirect.Checked = True
                Else
                    'Serial or Modem connection is not possible, Setstate needs to be called for next possible connection method
                    setStateToCheckNextConnect = True
                End If
            ' This covers UserDirectory and any other category value; the directory is offered
            ' only when Ethernet is supported.
            Case Else
                'If user directory has any ethernet connected devices, then enable the user directory
                'Ethernet connnection is possible
                If CBool(_connList And IConnection.ConnectionMethod.Ethernet) Then
                    uiAllowUserToSelectFromDirectory.Checked = True
                Else
                    'Ethernet connection is not possible, Setstate needs to be called for next possible connection method
                    setStateToCheckNextConnect = True
                End If
        End Select

        ' If the requested category is not supported, the fallback order is Ethernet, then USB,
        ' then serial/modem. If none is supported, nothing is checked.
        If setStateToCheckNextConnect Then
            If CBool(_connList And IConnection.ConnectionMethod.Ethernet) Then
                uiEthernetDirect.Checked = True
            ElseIf CBool(_connList And IConnection.ConnectionMethod.Usb) Then
                uiUsbDirect.Checked = True
            ElseIf CBool(_connList And (IConnection.ConnectionMethod.SerialRS232 Or IConnection.ConnectionMethod.SerialRS232Modem)) Then
                uiSerialModemDirect.Checked = True
            End If
        End If

    End Sub
    Private Sub IConnectionView_SetViewConnectCategory(category As IConnection.ConnectionCategory) Implements IConnectionView.SetViewConnectCategory
        SetViewConnectCategory(category)
    End Sub

    ''' <summary>
    ''' Gets values from form
    ''' </summary>
    ''' <param name="userValues">Properties of device directory form settings</param>
    ''' <remarks>Only Accessed by Host</remarks>
    Friend Sub GetViewUserValues(ByVal userValues As DeviceDirectoryFormConfigSettings)
        Dim ConnectCategoryValue As Integer = 0
        Me.GetConnectCategoryValue(ConnectCategoryValue)

        'get values from form and update user values
        userValues.FormWidth = Me.Width
        userValues.FormHeight = Me.Height
        userValues.ConnectCategory = ConnectCategoryValue
        userValues.IPAddress = uiIpAddress.IPAddressText
        userValues.GatewayIPAddress = uiGatewayAddress.IPAddressText
        userValues.IPPort = uiIpAddress.IpPortValue
        userValues.GatewayIPPort = uiGatewayAddress.IpPortValue
        ' ComPort is saved as the bare item text, such as "3" or "N/A", so SetViewUserValues can
        ' match it against the items again.
        userValues.ComPort = CStr(uiComPort.SelectedItem)
        userValues.PhoneNumber = uiPhoneNumber.Text
        userValues.ModemInitializationString = uiModemInitString.Text

        'Repopulate serial port properties on the userValues object so the Comm object can get populated with the configured values.
        userValues.BaudRate = _selectedSerialPortSettings.BaudRate
        userValues.DataBits = _selectedSerialPortSettings.DataBits
        userValues.Parity = _selectedSerialPortSettings.Parity
        userValues.StopBits = _selectedSerialPortSettings.StopBits
        userValues.EnableFlowControl = _selectedSerialPortSettings.FlowControlEnabled

        _advancedProperties.CopyTo(userValues)
    End Sub

    Private Sub IConnectionView_GetViewUserValues(userValues As DeviceDirectoryFormConfigSettings) Implements IConnectionView.GetViewUserValues
        GetViewUserValues(userValues)
    End Sub


    ''' <summary>
    ''' Sets the values on the form
    ''' </summary>
    ''' <param name="userValues">Properties of device directory form settings</param>
    ''' <remarks></remarks>
    Friend Sub SetViewUserValues(userValues As DeviceDirectoryFormConfigSettings)
        With userValues
            If .FormWidth > 0 Then Me.Width = .FormWidth
            If .FormHeight > 0 Then Me.Height = .FormHeight
            uiIpAddress.IPAddressText = .IPAddress
            uiGatewayAddress.IPAddressText = .GatewayIPAddress

            ' A blank saved port keeps the current value, which is the CommSettings default set by
            ' SetViewDefaultUserValues.
            If Not String.IsNullOrWhiteSpace(.IPPort) Then
                uiIpAddress.IpPortValue = .IPPort
            End If

            If Not String.IsNullOrWhiteSpace(.GatewayIPPort) Then
                uiGatewayAddress.IpPortValue = .GatewayIPPort
            End If

            uiPhoneNumber.Text = .PhoneNumber
            uiModemInitString.Text = .ModemInitializationString
            Set_uiComPort_SelectedIndex(.ComPort)

            ' Fields are copied into the existing settings object, so the Baudnotset test in
            ' GetDeviceInfoFromSettings sees the saved baud rate.
            _selectedSerialPortSettings.BaudRate = .BaudRate
            _selectedSerialPortSettings.DataBits = .DataBits
            _selectedSerialPortSettings.Parity = .Parity
            _selectedSerialPortSettings.StopBits = .StopBits
            _selectedSerialPortSettings.FlowControlEnabled = .EnableFlowControl
        End With

        _advancedProperties.CopyFrom(userValues)
    End Sub

    Private Sub IConnectionView_SetViewUserValues(userValues As DeviceDirectoryFormConfigSettings) Implements IConnectionView.SetViewUserValues
        SetViewUserValues(userValues)
    End Sub

    ''' <summary>
    ''' Updates the enabled state and default values of various controls on the form based on the current state of the form and applicable app settings
    ''' </summary>
    Friend Sub UpdateViewControlStates()
        Me.UpdateOtherControlStates()
    End Sub

    Private Sub IConnectionView_UpdateViewControlStates() Implements IConnectionView.UpdateViewControlStates
        UpdateViewControlStates()
    End Sub


    Friend Sub UpdateViewListView()
        RaiseEvent UpdateListViewFromDeviceDirectory(uiDeviceDirectory)
    End Sub

    Private Sub IConnectionView_UpdateViewListView() Implements IConnectionView.UpdateViewListView
        UpdateViewListView()
    End Sub

    Friend Sub GetConnectCategoryValue(ByRef connectCategory As Integer)
        'This determines which connect method is set as what is checked!
        'If the user can change the selected item
        If uiAllowUserToSelectFromDirectory.Checked Then
            connectCategory = CInt(IConnection.ConnectionCategory.UserDirectory)
        ElseIf uiEthernetDirect.Checked Then
            connectCategory = CInt(IConnection.ConnectionCategory.Ethernet)
        ElseIf uiUsbDirect.Checked Then
            connectCategory = CInt(IConnection.ConnectionCategory.Usb)
        ElseIf uiSerialModemDirect.Checked Then
            connectCategory = CInt(IConnection.ConnectionCategory.SerialModem)
        Else
            ' When no category is checked, UserDirectory is reported.
            connectCategory = CInt(IConnection.ConnectionCategory.UserDirectory)
        End If
    End Sub

    Private Sub IConnectionView_GetConnectCategoryValue(ByRef connectCategory As Integer) Implements IConnectionView.GetConnectCategoryValue
        GetConnectCategoryValue(connectCategory)
    End Sub

    ''' <returns>A string array of all Serial Ports open on user's computer</returns>
    Private Function GetAvailableComPorts() As String()
        ' This is True only when the device takes USB through a serial port. In that case and with
        ' uiSerial checked, only ports whose WMI caption matches the pattern are listed; otherwise
        ' every port name known to the system is used.
        Dim isRs232 As Boolean = CBool(_connList And IConnection.ConnectionMethod.SerialRS232) And _commSettings.IsUsbViaSerial
        Dim comports() As String = New String() {}
        Try
            If (isRs232 AndAlso uiSerial.Checked) Then
                'Only CP210x device Ids are accepted here.
                Const orderByClause As String = "DeviceID" 'NON-NLS
                Using managementObjectQuery = New ManagementObjectSearcher("SELECT * FROM WIN32_SerialPort WHERE Caption LIKE '%CP210x%'") 'NON-NLS
                    Using queryResults = managementObjectQuery.[Get]()
                        ' The DeviceID property of each matching port supplies the port name, e.g. "COM4".
                        comports = queryResults.Cast(Of ManagementObject)().Select(Function(mgmtObj) CStr(mgmtObj(orderByClause))).ToArray()
                    End Using
                End Using
            Else
                comports = SerialPort.GetPortNames()
            End If
        Catch ex As Exception
            log.Error(ex)
            ' just use a hard coded list.
            Dim ports As New List(Of String)
            For i = 1 To 99
                ports.Add($"COM{i}") 'NON-NLS
            Next
            comports = ports.ToArray
        End Try

        Return comports
    End Function

    ''' <summary>
    ''' Adds the port numbers on the Windows PC to the available COM Port list box
    ''' </summary>
    Public Sub SetAvailableComPorts()
        Dim tempItems = GetAvailableComPorts()

        'Sort items in array so that they display in ascending order
        Dim sort(tempItems.Length - 1) As Integer
        For j As Integer = 0 To tempItems.Length - 1
            If tempItems(j).Contains("COM") Then 'NON-NLS
                Dim charName = tempItems(j).Replace("COM", "") 'NON-NLS
                If IsNumeric(charName) Then
                    sort(j) = CInt(charName)
                Else
                    sort(j) = -1
                End If
            Else
                sort(j) = -1
            End If
        Next
        Array.Sort(sort)

        ' Fill combo box with the sorted numbers.
        uiComPort.Items.Clear()
        ' Index 0 is always "N/A" after a refresh, and every other item is a bare port number
        ' without the "COM" prefix. GetDeviceInfoFromSettings adds the prefix back, and the saved
        ' ComPort value is the bare item text, so Set_uiComPort_SelectedIndex can find it again.
        uiComPort.Items.Add("N/A")
        For Each itm As Integer In sort
            If itm <> -1 Then
                uiComPort.Items.Add(itm.ToString)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Adds the Discovered Device to the List View
    ''' </summary>
    ''' <param name="model"></param>
    ''' <param name="ipAddress"></param>
    ''' <param name="port"></param>
    ''' <param name="deviceID"></param>
    ''' <param name="serialNumber"></param>
    Private Sub AddDiscoveredDevice_Handler(model As String,
                                          ipAddress As String, port As String, deviceID As String, serialNumber As String) Handles _discoController.AddDiscoveredDevice
        RaiseEvent AddDiscoveredDevice(model, ipAddress, port, deviceID, serialNumber)
    End Sub

    ''' <summary>
    ''' Adds the Discovered USB Device to the List View 
    ''' </summary>
    ''' <param name="model"></param>
    ''' <param name="serialNumber"></param>
    Private Sub AddDiscoveredUSBDevice_Handler(model As String, serialNumber As String) Handles _connectedUSB.AddDiscoveredDevice
        RaiseEvent AddDiscoveredUSBDevice(model, serialNumber)
    End Sub

#End Region

#Region "Control Events"

    Private Sub View_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Try
            ' Load must be the first one. Handlers inside use UI that must exist first.
            RaiseEvent InitListView(uiDeviceDirectory)
            RaiseEvent ViewLoading()
            UpdateOtherControlStates()
        Catch ex As Exception
            log.Error(ex)
        End Try
    End Sub


    Private Sub View_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        RaiseEvent ViewClosing()
    End Sub

    Private Sub uiAdd_Click(sender As Object, e As EventArgs) Handles uiAdd.Click
        RaiseEvent AddDevice(uiDeviceDirectory)
    End Sub

    Private Sub uiEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uiEdit.Click
        RaiseEvent EditSelectedDevice(uiDeviceDirectory)
    End Sub

    Private Sub uiDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uiDelete.Click
        RaiseEvent DeleteSelectedDevice(uiDeviceDirectory)
    End Sub

    Private Sub uiCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uiCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The four category radio buttons sit in separate panels, so Windows Forms does not make them
    ''' exclusive on its own. This handler unchecks the other three by hand. Each uncheck re-enters
    ''' this handler with Checked False, which disables that category's controls in the Else branch
    ''' below.
    ''' </summary>
    Private Sub ConnectMode_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles uiEthernetDirect.CheckedChanged, uiUsbDirect.CheckedChanged, uiSerialModemDirect.CheckedChanged, uiAllowUserToSelectFromDirectory.CheckedChanged
        Dim radioButton As RadioButton
        Try
            radioButton = TryCast(sender, RadioButton)
            If radioButton IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(radioButton.Name) Then
                If radioButton.Checked Then
                    Select Case radioButton.Name
                        'ex. USB - Ethernet - UserDirectory
                        Case uiEthernetDirect.Name
                            RaiseEvent SetSelectedCategory(IConnection.ConnectionCategory.Ethernet)
                            uiIpAddress.Enabled = True
                            uiGatewayConnection.Enabled = True
                            uiGatewayConnection.Enabled = True
                            If (uiGatewayConnection.Checked) Then
                                uiGatewayAddress.Enabled = True
                                uiGatewayDiscovery.Enabled = True
                            Else
                                uiGatewayAddress.Enabled = False
                                uiGatewayDiscovery.Enabled = False
                            End If
                            Dim connectMethodIndex As Integer
                            RaiseEvent GetIndexOfConnectMethod(connectMethodIndex, IConnection.ConnectionMethod.Ethernet)
                            ' The controller maps the method to its index in uiConnectMethod,
                            ' keeping the combo box in step with the checked category.
                            uiConnectMethod.SelectedIndex = connectMethodIndex
                            uiUsbDirect.Checked = False
                            uiSerialModemDirect.Checked = False
                            uiAllowUserToSelectFromDirectory.Checked = False
                        Case uiUsbDirect.Name
                            RaiseEvent SetSelectedCategory(IConnection.ConnectionCategory.Usb)
                            Dim connectMethodIndex As Integer
                            RaiseEvent GetIndexOfConnectMethod(connectMethodIndex, IConnection.ConnectionMethod.Usb)
                            uiConnectMethod.SelectedIndex = connectMethodIndex
                            uiEthernetDirect.Checked = False
                            uiSerialModemDirect.Checked = False
                            uiAllowUserToSelectFromDirectory.Checked = False
                        Case uiSerialModemDirect.Name
                            RaiseEvent SetSelectedCategory(IConnection.ConnectionCategory.SerialModem)
                            uiSerialModemGroup.Enabled = True
                            UpdateSerialModemConnectMode()
                            uiEthernetDirect.Checked = False
                            uiUsbDirect.Checked = False
                            uiAllowUserToSelectFromDirectory.Checked = False
                        Case uiAllowUserToSelectFromDirectory.Name
                            RaiseEvent SetSelectedCategory(IConnection.ConnectionCategory.UserDirectory)
                            uiDeviceDirectoryGroup.Enabled = True
                            ' The selected device is refreshed before UpdateOtherControlStates,
                            ' which then selects the first list item and sets the button states
                            ' from the device count.
                            RaiseEvent UpdateSelectedDeviceFromListView(uiDeviceDirectory)
                            UpdateOtherControlStates()
                            uiEthernetDirect.Checked = False
                            uiUsbDirect.Checked = False
                            uiSerialModemDirect.Checked = False
                    End Select
                Else
                    Select Case radioButton.Name
                        'ex. USB - Ethernet - UserDirectory
                        Case uiEthernetDirect.Name
                            uiIpAddress.Enabled = False
                            uiGatewayConnection.Enabled = False
                            uiGatewayAddress.Enabled = False
                            uiGatewayDiscovery.Enabled = False
                        Case uiSerialModemDirect.Name
                            uiSerialModemGroup.Enabled = False
                        Case uiAllowUserToSelectFromDirectory.Name
                            uiDeviceDirectoryGroup.Enabled = False
                            UpdateOtherControlStates()
                    End Select
                End If
            End If
        Catch ex As Exception
            log.Error(ex)
        End Try
    End Sub

    Private Sub uiModem_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles uiModem.CheckedChanged
        Try
            ' uiSerial, uiModem and uiPhysicalRS232 share one panel and are exclusive. Any change
            ' of selection among them checks or unchecks uiModem, so this single handler keeps the
            ' phone fields and the connect method in step.
            UpdateSerialModemConnectMode()
        Catch ex As Exception
            log.Error(ex)
        End Try
    End Sub

    Private Sub uiDeviceDirectory_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiDeviceDirectory.SelectedIndexChanged
        RaiseEvent UpdateSelectedDeviceFromListView(uiDeviceDirectory)
    End Sub

    Private Sub uiConnect_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uiConnect.Click
        Dim isValidd As Boolean = True
        Dim deviceInfoValid As Boolean = False

        Try
            Dim site As DeviceDirectory = GetDeviceInfoFromSettings(deviceInfoValid)

            ' Advanced properties travel with the site only when the device supports them;
            ' uiAdvanced is shown under the same condition.
            If _commSettings.HasAdvancedConnectProp Then
                _advancedProperties.CopyTo(site)
                site.HasAdvancedConnectProp = True
            Else
                site.HasAdvancedConnectProp = False
            End If
            If deviceInfoValid Then
                Dim connectMethod As IConnection.ConnectionMethod = 0

                RaiseEvent SetSelectedDevice(site)
                ' GetDeviceInfoFromSettings has already moved uiConnectMethod to the index of the
                ' checked category, so the method read here matches the radio button. In directory
                ' mode the index is whatever the user picked in the combo box.
                RaiseEvent GetConnectMethodByIndex(connectMethod, uiConnectMethod.SelectedIndex)
                RaiseEvent SetConnectMethod(connectMethod)
            Else
                isValidd = False
            End If
        Catch ex As Exception
            log.Error(ex)
            isValidd = False
        End Try

        If isValidd Then
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Else
            ' None keeps the modal dialog open so the user can correct the input. OK plus Close
            ' returns OK from ShowView.
            Me.DialogResult = DialogResult.None
        End If

    End Sub

    ''' <summary>
    ''' This holds the ConnectionMethod flags passed to Initialize; each supported method is tested
    ''' with a bitwise And.
    ''' </summary>
    Private _connList As IConnection.ConnectionMethod

    ''' <summary>
    ''' Handles the Ethernet Discovery button click
    ''' </summary>
    Private Sub uiEthernetDiscovery_Click(sender As System.Object, e As System.EventArgs) Handles uiEthernetDiscovery.Click


        Try


            _discoController = New DiscoveryController

            Me.Cursor = Cursors.WaitCursor
            _discoController.Initialize(Me, False, _conn_IPPort,
                                             _pluginName, _advancedProperties, Nothing, False)
            Me.Cursor = Cursors.Default

            Dim res As DialogResult = _discoController.View.ShowDialog(Me)
            If res = DialogResult.OK Then
                RaiseEvent SetSelectedDevice(_discoController.SelectedDevice)
                ' A device picked in discovery closes this dialog with OK directly, without going
                ' through the uiConnect validation.
                Me.DialogResult = DialogResult.OK
            End If
        Catch ex As Exception
            log.Error(ex)
        Finally
            ' Setting the WithEvents field to Nothing detaches AddDiscoveredDevice_Handler, so a
            ' later discovery starts with no leftover handler.
            _discoController = Nothing
        End Try
        Me.Cursor = Cursors.Default

    End Sub


    Private Sub uiGatewayDiscovery_Click(sender As System.Object, e As System.EventArgs) Handles uiGatewayDiscovery.Click

        Try
            Dim conn As Comm
            Dim metrics As CommMetrics = New CommMetrics()
            Dim site As DeviceDirectory
            Dim connectionMethod As IConnection.ConnectionMethod

            Dim validIO As Boolean = False
            site = GetDeviceInfoFromSettings(validIO)
            If Not validIO Then
                Return
            End If
            connectionMethod = 0
            RaiseEvent SetSelectedDevice(site)
            RaiseEvent GetConnectMethodByIndex(connectionMethod, uiConnectMethod.SelectedIndex)
            RaiseEvent SetConnectMethod(connectionMethod)

            ' Set Gateway Info - The gateway used not as device but Device Info
            site.IPAddress = site.GatewayIPAddress
            site.IPPort = site.GatewayIPPort
            site.GatewayActive = False ' gateway is not gateway of gateway
            conn = New Comm(connectionMethod, site)
            conn.Initialize(metrics, 4096, True)
            conn.Connect()

            _discoController = New DiscoveryController

            ' Turn on Gateway Active
            Me.Cursor = Cursors.WaitCursor
            site.GatewayActive = True
            _discoController.Initialize(Me, False, _conn_IPPort,
                                             _pluginName, _advancedProperties, conn, site.GatewayActive)
            Me.Cursor = Cursors.Default

            ' Adding or configuring devices is hidden in gateway mode; only selecting a device
            ' behind the gateway is offered.
            _discoController.View.uiAdd.Visible = False
            _discoController.View.uiAddAll.Visible = False
            _discoController.View.uiConfigure.Visible = False

            Dim res As DialogResult = _discoController.View.ShowDialog(Me)
            If res = DialogResult.OK Then
                RaiseEvent SetSelectedDevice(_discoController.SelectedDevice)
                ' The selected device is reached through the gateway, so it takes the gateway
                ' address, port and active flag from the site used above.
                _discoController.SelectedDevice.GatewayIPAddress = site.GatewayIPAddress
                _discoController.SelectedDevice.GatewayIPPort = site.GatewayIPPort
                _discoController.SelectedDevice.GatewayActive = site.GatewayActive
                Me.DialogResult = DialogResult.OK
            End If
        Catch ex As Exception
            log.Error(ex)
        Finally
            _discoController = Nothing
        End Try
        Me.Cursor = Cursors.Default

    End Sub

    Private Sub UpdateOtherControlStates()
        'When mode is UserDirectory, the connect button text is selectable
        'When mode is USB or Ethernet, don't allow the connect button text to be selected
        If Not uiAllowUserToSelectFromDirectory.Checked Then
            uiConnect.Enabled = True
            uiAdd.Enabled = False
            uiEdit.Enabled = False
            uiDelete.Enabled = False
            uiConnectMethod.Visible = False
            uiConnectMethodLabel.Visible = False
        Else
            'Makes the ConnectMethod Controls Visible if UserDirectory is selected.
            uiConnectMethod.Visible = True
            uiConnectMethodLabel.Visible = True
            'Set the selected index of the list view if devices exist in the list  
            If uiDeviceDirectory.Items.Count > 0 Then
                ' Selecting the first item raises SelectedIndexChanged, which updates the
                ' controller's selected device from the list.
                uiDeviceDirectory.Items(0).Selected = True
            End If

            'This controls if the directory is empty or not
            Dim deviceCount As Integer
            RaiseEvent GetDeviceCount(deviceCount)

            ' The count comes from the controller, not the list view. With an empty directory,
            ' only Add stays enabled so the user can create the first entry.
            If deviceCount > 0 Then
                uiConnect.Enabled = True
                uiAdd.Enabled = True
                uiEdit.Enabled = True
                uiDelete.Enabled = True
            Else
                uiConnect.Enabled = False
                uiAdd.Enabled = True
                uiEdit.Enabled = False
                uiDelete.Enabled = False
            End If
        End If
    End Sub

    Private Sub UpdateSerialModemConnectMode()

        Dim Modem As Boolean
        Dim connMeth As Integer

        Modem = uiModem.Checked
        uiPhoneNumber.Enabled = Modem
        uiPhoneNumberLabel.Enabled = Modem
        uiModemInitString.Enabled = Modem
        uiModemInitStringLabel.Enabled = Modem
        If Modem Then
            ' The combo box follows the serial/modem choice so that uiConnect reads the matching
            ' method.
            RaiseEvent GetIndexOfConnectMethod(connMeth, IConnection.ConnectionMethod.SerialRS232Modem)
        Else
            RaiseEvent GetIndexOfConnectMethod(connMeth, IConnection.ConnectionMethod.SerialRS232)
        End If
        uiConnectMethod.SelectedIndex = connMeth
        uiSerialProperties.Enabled = True
    End Sub

    Private Sub InitConnectMethodControl()
        uiConnectMethod.Items.Clear()
        Dim methodList As String() = Nothing
        RaiseEvent GetConnectMethodItems(methodList)
        uiConnectMethod.Items.AddRange(methodList)
    End Sub

    Private Sub InitConnectionMethodMode()

        Dim connectMethod As IConnection.ConnectionMethod = 0

        RaiseEvent GetConnectMethod(connectMethod)

        Dim connectMethodIndex As Integer
        Select Case connectMethod
            Case IConnection.ConnectionMethod.Ethernet
                uiUsbDirect.Visible = False
                uiSerialModemDirect.Visible = False
                uiSerialModemGroup.Visible = False
            Case IConnection.ConnectionMethod.Usb
                uiSerialModemDirect.Visible = False
                uiSerialModemGroup.Visible = False
            Case IConnection.ConnectionMethod.SerialRS232
                uiUsbDirect.Visible = False
                uiSerial.Checked = True
                uiModem.Enabled = False
            Case IConnection.ConnectionMethod.SerialRS232Modem
                uiUsbDirect.Visible = False
                uiModem.Checked = True
                uiSerial.Enabled = False
            Case IConnection.ConnectionMethod.UserDirectory 'Default
                'Do Nothing
        End Select
        RaiseEvent GetIndexOfConnectMethod(connectMethodIndex, connectMethod)
        uiConnectMethod.SelectedIndex = connectMethodIndex
    End Sub

    ''' <summary>
    ''' Retrieves all settings including what the user select and typed, etc.
    '''      form data controls.
    ''' </summary>
    ''' <param name="isValid"></param>
    ''' <returns></returns>
    Private Function GetDeviceInfoFromSettings(ByRef isValid As Boolean) As DeviceDirectory

        Dim site As New DeviceDirectory()

        isValid = True

        Try
            With site

                ' If a plugin name was provided, then add it to the site info.
                If Not String.IsNullOrWhiteSpace(_pluginName) Then
                    .Model = _pluginName
                End If

                If uiAllowUserToSelectFromDirectory.Checked Then
                    RaiseEvent GetDeviceInfoFromSelectedItem(uiDeviceDirectory, site)
                ElseIf uiSerialModemDirect.Checked Then
                    ' Index 0 is "N/A", so it is passed through unchanged; any higher index is a
                    ' bare number that gets the prefix, e.g. "3" becomes "COM3". If nothing is
                    ' selected, SelectedItem is Nothing, ToString throws, and the Catch below
                    ' returns Nothing with isValid False.
                    If uiComPort.SelectedIndex > 0 Then
                        .ComPort = "COM" & uiComPort.SelectedItem.ToString 'NON-NLS
                    Else
                        .ComPort = uiComPort.SelectedItem.ToString()
                    End If

                    .Description = .ComPort


                    If uiModem.Checked Then
                        ' Use site.description to hold the modem phone number.
                        .DefaultConnectMethod = IConnection.ConnectionMethod.SerialRS232Modem
                        .PhoneNumber = uiPhoneNumber.Text
                        ' The description becomes the port and the phone number, e.g. "COM3, "
                        ' followed by the number.
                        .Description &= ", " & .PhoneNumber
                        .ModemInitializationString = uiModemInitString.Text
                    Else
                        .DefaultConnectMethod = IConnection.ConnectionMethod.SerialRS232
                    End If

                    ' Keep the connect button text in sync with server type
                    Dim connMeth As Integer
                    RaiseEvent GetIndexOfConnectMethod(connMeth, .DefaultConnectMethod)
                    uiConnectMethod.SelectedIndex = connMeth

                ElseIf uiUsbDirect.Checked Then
                    .DefaultConnectMethod = IConnection.ConnectionMethod.Usb
                    .Description = "USB Port"
                    ' Keep the connect button text in sync with server type
                    Dim connMeth As Integer
                    RaiseEvent GetIndexOfConnectMethod(connMeth, .DefaultConnectMethod)
                    uiConnectMethod.SelectedIndex = connMeth
                ElseIf uiEthernetDirect.Checked Then
                    .DefaultConnectMethod = IConnection.ConnectionMethod.Ethernet
                    .GatewayActive = uiGatewayConnection.Checked
                    .IPAddress = uiIpAddress.IPAddressText
                    .IPPort = uiIpAddress.IpPortValue
                    .GatewayIPAddress = uiGatewayAddress.IPAddressText
                    .GatewayIPPort = uiGatewayAddress.IpPortValue
                    ' The description has the form "address:port", with the port taken from the
                    ' address control.
                    .Description = $"{.IPAddress}:{.IPPort}"
                    ' Keep the connect button text in sync with server type
                    Dim connMeth As Integer
                    RaiseEvent GetIndexOfConnectMethod(connMeth, .DefaultConnectMethod)
                    uiConnectMethod.SelectedIndex = connMeth
                End If

                ' Serial parameters are attached only for the two serial methods; USB and Ethernet
                ' sites get none. A BaudRate of Baudnotset means the user never confirmed the
                ' serial properties dialog, so the device's own parameter list is used. A hidden
                ' properties button also forces the device list. For modem,
                ' UseSpecialModemHandling forces the device's ModemParameters even after user
                ' edits.
                Select Case site.DefaultConnectMethod
                    Case IConnection.ConnectionMethod.SerialRS232
                        If _selectedSerialPortSettings.BaudRate = SerialPortSettings.BaudRates.Baudnotset OrElse Not _commSettings.ShowSerialPortProperties Then
                            ' No user interaction (usually because this settings dialog is first time being displayed)
                            ' so just copy from device capability.
                            site.SerialPortParameters.AddRange(_commSettings.SerialPortParameters)
                        Else
                            site.SerialPortParameters.Add(_selectedSerialPortSettings)
                        End If
                    Case IConnection.ConnectionMethod.SerialRS232Modem
                        If _selectedSerialPortSettings.BaudRate = SerialPortSettings.BaudRates.Baudnotset OrElse _commSettings.UseSpecialModemHandling Then
                            ' No user interaction (usually because this settings dialog is first time being displayed)
                            ' so just copy from device capability.
                            site.SerialPortParameters.AddRange(_commSettings.ModemParameters)
                        Else
                            site.SerialPortParameters.Add(_selectedSerialPortSettings)
                        End If
                End Select
            End With

            ' The controller has the final say on validity; a False result keeps the dialog open
            ' in uiConnect_Click.
            RaiseEvent IsValidDeviceInfo(site, isValid)

        Catch ex As Exception
            log.Error(ex)
            isValid = False
            ' On failure the caller receives Nothing together with isValid False.
            site = Nothing
        End Try
        Return site
    End Function

    Private Sub Set_uiComPort_SelectedIndex(comName As String)

        ' Find index of comName in combo box items, if present.
        Dim idx As Integer = uiComPort.Items.IndexOf(comName)
        ' When the name is not found, index 0 is chosen, which is "N/A" after a refresh. An empty
        ' list is left with no selection.
        If idx > -1 Then
            ' OK, item found - select it.
            uiComPort.SelectedIndex = idx
        Else
            ' Item not found.
            If uiComPort.Items.Count > 0 Then
                ' This should never happen.  If it does, at least we won't have an index error.
                uiComPort.SelectedIndex = 0
            End If
        End If

    End Sub

    ''' <summary>
    ''' The COM port dropdown is opening; refresh the port list while leaving the COM Port 
    ''' selection with the same COM port the user had.
    ''' </summary>
    Private Sub uiComPort_DropDown(ByVal sender As Object, ByVal e As EventArgs) Handles uiComPort.DropDown
        ' The previous selection is a bare number such as "3". It is reselected if that port still
        ' exists after the refresh; otherwise the selection falls back to index 0.
        Dim priorSelection As String
        priorSelection = CStr(uiComPort.SelectedItem)
        SetAvailableComPorts()
        Set_uiComPort_SelectedIndex(priorSelection)
    End Sub

    ''' <summary>
    ''' Handles the Advanced Connect button click event and launches the AdvancedConnectionProperties dialog
    ''' </summary>
    Private Sub uiAdvanced_Click(sender As System.Object, e As System.EventArgs) Handles uiAdvanced.Click
        RaiseEvent OpenAdvancedProperties(_advancedProperties)
    End Sub

    ''' <summary>
    ''' Handles validating the port number for the Ethernet  IP Address
    ''' </summary>
    Private Sub uiIpPort_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles uiIpAddress.Validating
        ' Cancelling keeps focus in the address control until a port is entered. Setting an empty
        ' error clears the error icon.
        If String.IsNullOrEmpty(uiIpAddress.IpPortValue) Then
            uiErrProvider.SetError(uiIpAddress, MLString.ml_string(845, "Port number cannot be left blank.")) 'NON-NLS
            e.Cancel = True
        Else
            uiErrProvider.SetError(uiIpAddress, String.Empty)
        End If
    End Sub

    ''' <summary>
    ''' Handles validating the port number for the Gateway 
    ''' </summary>
    Private Sub uiGatewayPort_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles uiGatewayAddress.Validating
        If String.IsNullOrEmpty(uiGatewayAddress.IpPortValue) Then
            uiErrProvider.SetError(uiGatewayAddress, MLString.ml_string(845, "Port number cannot be left blank.")) 'NON-NLS
            e.Cancel = True
        Else
            uiErrProvider.SetError(uiGatewayAddress, String.Empty)
        End If
    End Sub
    ''' <summary>
    ''' Shows the serial port settings dialog in response to the page 
    ''' clicking the serial port properties button.
    ''' </summary>
    Private Sub uiSerialProperties_Click(sender As System.Object, e As System.EventArgs) Handles uiSerialProperties.Click
        Using advancedSerialWindow As New AdvancedSerialPortProperties() With {.CommSettings = _commSettings, .SelectedSerialPortSettings = _selectedSerialPortSettings}
            ' The stored settings are replaced only on OK. Once replaced, BaudRate is no longer
            ' Baudnotset, so GetDeviceInfoFromSettings uses these settings instead of the device
            ' defaults.
            If advancedSerialWindow.ShowDialog(Me) = DialogResult.OK Then
                ' Save the serial port settings the user selected.
                _selectedSerialPortSettings = advancedSerialWindow.SelectedSerialPortSettings
            End If
        End Using
    End Sub

    ''' <summary>
    ''' User clicked the USB discovery button.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub uiUSBDiscovery_Click(sender As System.Object, e As System.EventArgs) Handles uiUSBDiscovery.Click
        Try
            Me.Cursor = Cursors.WaitCursor

            _connectedUSB = New ConnectedUSB()
            ' Connected USB devices are listed before the window is shown; the plugin name is
            ' passed along with them.
            Dim usbDeviceIndentifiers As Communication.BinaryProtocol.UsbDeviceIndentifier() = Communication.BinaryProtocol.BinaryProtocolConnection.GetConnectedUsb
            _connectedUSB.UpdateListView(usbDeviceIndentifiers, _pluginName)
            Dim res As DialogResult = _connectedUSB.ShowDialog(Me)
            If res = DialogResult.OK Then
                Dim site As DeviceDirectory = New DeviceDirectory() With {.Model = _connectedUSB.USBModelName,
                                                                          .SerialNumber = _connectedUSB.USBDeviceSerialNumber,
                                                                          .DefaultConnectMethod = IConnection.ConnectionMethod.Usb,
                                                                          .HasAdvancedConnectProp = False,
                                                                          .Description = _connectedUSB.USBDeviceSerialNumber}


                If _commSettings.HasAdvancedConnectProp Then
                    _advancedProperties.CopyTo(site)
                    site.HasAdvancedConnectProp = True
                End If
                RaiseEvent SetConnectMethod(IConnection.ConnectionMethod.Usb)
                RaiseEvent SetSelectedDevice(site)
                ' The USB device picked in the discovery window closes this dialog with OK. Its
                ' description is its serial number.
                Me.DialogResult = DialogResult.OK
            End If
        Catch ex As Exception
            log.Error(ex)
        Finally
            If _connectedUSB IsNot Nothing Then
                _connectedUSB.Dispose()
            End If
            _connectedUSB = Nothing
            Me.Cursor = Cursors.Default
        End Try

    End Sub


    ''' <summary>
    ''' Enables or disables the Gateway Option and Gateway Discovery
    ''' Based on whether the user selects the Gateway Active checkbox 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub uiGatewayConnection_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles uiGatewayConnection.CheckedChanged
        ' Ethernet selection in ConnectMode_CheckedChanged applies the same rule to the gateway
        ' controls.
        If uiGatewayConnection.Checked Then
            uiGatewayAddress.Enabled = True
            uiGatewayDiscovery.Enabled = True
        Else
            uiGatewayAddress.Enabled = False
            uiGatewayDiscovery.Enabled = False
        End If

    End Sub


#End Region
   
End Class
