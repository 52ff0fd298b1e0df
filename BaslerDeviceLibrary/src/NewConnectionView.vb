' A Windows Forms dialog that lets the user choose how to reach a device: pick an entry from a
' device directory list, connect straight to USB, or use a serial port or modem. It makes almost
' no decisions itself. Lookups, validation and list handling go out as IConnectionView events, and
' handlers answer query events by writing into ByRef arguments. On load, the connect-method combo
' is filled first, then InitListView and ViewLoading are raised, and finally the button states are
' set. Connect builds a DeviceDirectory from the chosen category, has it validated, copies in the
' shared advanced properties and reports the device and method before closing with OK. Ethernet
' discovery runs a separate DiscoveryController dialog and forwards the devices it finds.
Imports Basler.Communications
Imports Basler.Communications.IConnection

Partial Public Class NewConnectionView
    Implements IConnectionView

#Region "Invoked Events"
    ''' <summary>
    ''' Events with a ByRef argument are queries whose handler fills the value in. If no handler is
    ''' attached, RaiseEvent does nothing and the caller keeps its preset value, such as 0 or
    ''' ConnectionMethod.None.
    ''' </summary>
    Friend Event AddEventToEventsList(ByVal eventString As String) Implements IConnectionView.AddEventToEventsList
    Friend Event AddEventToLog(ByVal key As String, ByVal eventMessage As String) Implements IConnectionView.AddEventToLog
    Friend Event AddExceptionToLog(ByVal ex As System.Exception, ByVal showUserMsgBox As Boolean) Implements IConnectionView.AddExceptionToLog
    Friend Event InitListView(ByVal list As System.Windows.Forms.ListView) Implements IConnectionView.InitListView
    Friend Event ViewLoading() Implements IConnectionView.ViewLoading
    Friend Event ViewClosing() Implements IConnectionView.ViewClosing


    Friend Event SetSelectedDevice(ByVal device As Basler.DeviceLibrary.DeviceDirectory) Implements IConnectionView.SetSelectedDevice
    Friend Event SetConnectMethod(ByVal mode As Basler.Communications.IConnection.ConnectionMethod) Implements IConnectionView.SetConnectMethod
    Friend Event SetSelectedCategory(ByVal category As Basler.Communications.IConnection.ConnectionCategory) Implements IConnectionView.SetSelectedCategory
    Friend Event UpdateSelectedDeviceFromListView(ByVal list As System.Windows.Forms.ListView) Implements IConnectionView.UpdateSelectedDeviceFromListView
    Friend Event UpdateListViewFromDeviceDirectory(ByVal list As System.Windows.Forms.ListView) Implements IConnectionView.UpdateListViewFromDeviceDirectory
    Friend Event AddDevice(ByVal list As System.Windows.Forms.ListView) Implements IConnectionView.AddDevice
    Friend Event EditSelectedDevice(ByVal list As System.Windows.Forms.ListView) Implements IConnectionView.EditSelectedDevice
    Friend Event DeleteSelectedDevice(ByVal list As System.Windows.Forms.ListView) Implements IConnectionView.DeleteSelectedDevice
    Friend Event AddDiscoveredDevice(ByVal model As String, ByVal ipAddress As String, ByVal port As String, ByVal deviceID As String) Implements IConnectionView.AddDiscoveredDevice
    Friend Event GetDeviceCount(ByRef count As Integer) Implements IConnectionView.GetDeviceCount
    Friend Event GetConnectMethod(ByRef connectMethod As Basler.Communications.IConnection.ConnectionMethod) Implements IConnectionView.GetConnectMethod
    Friend Event GetConnectMethodByIndex(ByRef connectMethod As Basler.Communications.IConnection.ConnectionMethod, ByVal index As Integer) Implements IConnectionView.GetConnectMethodByIndex
    Friend Event GetIndexOfConnectMethod(ByRef index As Integer, ByVal connectMethod As Basler.Communications.IConnection.ConnectionMethod) Implements IConnectionView.GetIndexOfConnectMethod
    Friend Event GetDeviceInfoFromSelectedItem(ByVal list As System.Windows.Forms.ListView, ByRef device As Basler.DeviceLibrary.DeviceDirectory) Implements IConnectionView.GetDeviceInfoFromSelectedItem
    Friend Event GetConnectMethodItems(ByRef connectMethodItems() As String) Implements IConnectionView.GetConnectMethodItems
    Friend Event IsValidDeviceInfo(ByVal deviceInfo As Basler.DeviceLibrary.DeviceDirectory, ByRef isValid As Boolean) Implements IConnectionView.IsValidDeviceInfo
    Friend Event OpenAdvancedProperties(ByVal advancedProperties As AdvancedConnectionProperties) Implements IConnectionView.OpenAdvancedProperties


#End Region

#Region "Discovery Controller"

    ''' <summary>
    ''' WithEvents lets AddDiscoveredDevice_Handler receive this controller's events. The field
    ''' holds a value only while uiEthernetDiscovery_Click is running.
    ''' </summary>
    Private WithEvents _discoController As DiscoveryController

#End Region

#Region "Members"
    Private _conn_IPPort As String = String.Empty
    ''' <summary>
    ''' One instance lasts for the life of the form. SetViewUserValues loads it, GetViewUserValues
    ''' saves it, uiConnect copies it into the chosen device, and it is passed to discovery and to
    ''' the advanced-properties handler.
    ''' </summary>
    Dim _advancedProperties As New AdvancedConnectionProperties

#End Region

#Region "CONTROL AND DIALOG BOX EVENTS"

    ''' <summary>
    ''' Must run before the form is shown, because it fills the COM port list that
    ''' SetViewDefaultUserValues and SetViewUserValues index into. connList is tested as a bit set,
    ''' so the modem option and the phone number controls stay visible only when the Modem bit is
    ''' present.
    ''' </summary>
    Friend Overloads Sub Initialize(ByVal viewTitle As String, ByVal connectButtonText As String, _
                                        ByVal connList As IConnection.ConnectionMethod, ByVal pluginName As String, _
                                        ByVal connIPPort As String, _
                                        Optional ByVal showAdvancedProperties As Boolean = False) _
                                    Implements IConnectionView.Initialize

        Me.Text = viewTitle
        Me.uiConnect.Text = connectButtonText
        _conn_IPPort = connIPPort
        uiAdvanced.Visible = showAdvancedProperties

        ' Remove the Modem button if it is not allowed
        If (connList And ConnectionMethod.Modem) <> ConnectionMethod.Modem Then
            uiModem.Visible = False
            uiPhoneNumber.Visible = False
            uiPhoneNumberLabel.Visible = False
        End If

        ' Set local com port list
        Me.SetAvailableComPorts()
    End Sub

    ''' <summary>
    ''' Shows the form modally and blocks until it closes. The result is OK only after a valid
    ''' Connect or a successful discovery.
    ''' </summary>
    Friend Overloads Function ShowView(Optional ByVal owner As Form = Nothing) As DialogResult Implements IConnectionView.ShowView
        Return MyBase.ShowDialog(owner)
    End Function

    ''' <summary>
    ''' Index 0 is the "N/A" entry that SetAvailableComPorts always adds first. If the list were
    ''' still empty, setting SelectedIndex would throw.
    ''' </summary>
    Friend Sub SetViewDefaultUserValues() Implements IConnectionView.SetViewDefaultUserValues
        uiComPort.SelectedIndex = 0
        uiPhoneNumber.Text = ""
    End Sub

    ''' <summary>
    ''' The guard only covers an empty combo. An index beyond the item count would still throw.
    ''' </summary>
    Friend Sub SetViewConnectMethod(ByVal index As Integer) Implements IConnectionView.SetViewConnectMethod

        If Me.uiConnectMethod.Items.Count > 0 Then
            Me.uiConnectMethod.SelectedIndex = index
        End If

    End Sub

    ''' <summary>
    ''' Any category other than UsbDirect or SerialModemDirect selects the directory option.
    ''' Checking a radio button here fires the matching CheckedChanged handler below.
    ''' </summary>
    Friend Sub SetViewConnectCategory(ByVal category As Basler.Communications.IConnection.ConnectionCategory) Implements IConnectionView.SetViewConnectCategory
        Select Case category
            Case IConnection.ConnectionCategory.UsbDirect
                uiUsbDirect.Checked = True

            Case IConnection.ConnectionCategory.SerialModemDirect
                uiSerialModemDirect.Checked = True

            Case Else
                uiAllowUserToSelectFromDirectory.Checked = True
        End Select
    End Sub

    ''' <summary>
    ''' The IP fields are blanked, and ComPort holds the combo text exactly as shown, for example
    ''' "3" or "N/A" rather than "COM3". That is the form SetViewUserValues looks up again.
    ''' </summary>
    Friend Sub GetViewUserValues(ByVal userValues As DeviceDirectoryFormConfigSettings) Implements IConnectionView.GetViewUserValues
        Dim connectCategory As Integer = 0
        GetConnectCategoryValue(connectCategory)

        With userValues
            .FormWidth = Me.Width
            .FormHeight = Me.Height
            .ConnectCategory = connectCategory
            .IPAddress = ""
            .IPPort = ""
            .ComPort = Me.uiComPort.SelectedItem
            .PhoneNumber = Me.uiPhoneNumber.Text
        End With

        _advancedProperties.CopyTo(userValues)
    End Sub

    ''' <summary>
    ''' Restores size, phone number and port, then reloads the shared advanced properties from the
    ''' same settings object.
    ''' </summary>
    Friend Sub SetViewUserValues(ByVal userValues As DeviceDirectoryFormConfigSettings) Implements IConnectionView.SetViewUserValues

        With userValues
            Me.Width = .FormWidth
            Me.Height = .FormHeight
            Me.uiPhoneNumber.Text = .PhoneNumber

            ' If the com port specified is unavailable, use the first port in the list
            Set_uiComPort_SelectedIndex(.ComPort)

            _advancedProperties.CopyFrom(userValues)
        End With

    End Sub

    Friend Sub UpdateViewControlStates() Implements IConnectionView.UpdateViewControlStates
        UpdateOtherControlStates()
    End Sub

    ''' <summary>
    ''' The handler fills uiDeviceDirectory from its device directory. This form never adds list
    ''' items itself.
    ''' </summary>
    Friend Sub UpdateViewListView() Implements IConnectionView.UpdateViewListView

        RaiseEvent UpdateListViewFromDeviceDirectory(uiDeviceDirectory)

    End Sub

    ''' <summary>
    ''' When none of the three category buttons is checked, the value falls back to
    ''' DeviceDirectoryUser, the same as the directory option.
    ''' </summary>
    Friend Sub GetConnectCategoryValue(ByRef connectCategory As Integer) Implements IConnectionView.GetConnectCategoryValue
        If uiAllowUserToSelectFromDirectory.Checked = True Then
            connectCategory = Basler.Communications.IConnection.ConnectionCategory.DeviceDirectoryUser
        ElseIf uiUsbDirect.Checked = True Then
            connectCategory = Basler.Communications.IConnection.ConnectionCategory.UsbDirect
        ElseIf uiSerialModemDirect.Checked = True Then
            connectCategory = Basler.Communications.IConnection.ConnectionCategory.SerialModemDirect
        Else
            connectCategory = Basler.Communications.IConnection.ConnectionCategory.DeviceDirectoryUser
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Builds the port list from the system's serial port names. For names {"COM10","COM2","ttyS0"}
    ''' the array becomes [10,2,-1], sorts to [-1,2,10], and the combo shows "N/A","2","10". Sorting
    ''' the numbers rather than the strings puts COM10 after COM2.
    ''' </summary>
    Public Sub SetAvailableComPorts()

        ' Get the list of valid COM ports on this PC
        Dim comList() As String = IO.Ports.SerialPort.GetPortNames
        ' With no ports, comList.Length - 1 is -1, which gives an empty array, so only "N/A" is
        ' added.
        Dim portArray(comList.Length - 1) As Integer
        For n As Integer = 0 To comList.Length - 1
            If comList(n).Contains("COM") Then
                Dim comNum As String = comList(n).Replace("COM", "")
                If IsNumeric(comNum) Then
                    ' IsNumeric has already passed, so the implicit string-to-Integer conversion
                    ' succeeds. Names that are not a number once "COM" is stripped are marked -1
                    ' and dropped later.
                    portArray(n) = comNum
                Else
                    portArray(n) = -1
                End If
            Else
                portArray(n) = -1
            End If
        Next

        ' Sort the ports from lowest to highest number
        Array.Sort(portArray)

        ' Add all the valid ports to the uiComPort control
        Me.uiComPort.Items.Clear()
        ' "N/A" always sits at index 0. GetDeviceInfoFromSettings relies on this: only an index
        ' above 0 gets the "COM" prefix.
        Me.uiComPort.Items.Add("N/A")
        For Each comNum As Integer In portArray
            If comNum <> -1 Then
                Me.uiComPort.Items.Add(comNum.ToString)
            End If
        Next

    End Sub

#Region "DIALOG BOX EVENTS"

    'Bubbles up the events coming from the DiscoveryController.
    Private Sub AddDiscoveredDevice_Handler(ByVal model As String, ByVal ipAddress As String, ByVal port As String, ByVal deviceID As String) Handles _discoController.AddDiscoveredDevice
        ' Re-raises each device found by the discovery dialog so that the handlers of this view
        ' can add it.
        RaiseEvent AddDiscoveredDevice(model, ipAddress, port, deviceID)
    End Sub

    ''' <summary>
    ''' The order matters. The combo must hold its method items before ViewLoading lets the
    ''' controller pick an index, and the button states are set last because no list item is
    ''' selected yet. Any failure is logged and shown in a message box instead of stopping the form
    ''' from loading.
    ''' </summary>
    Private Sub View_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            'Add methods, interfaces, and protocols to form.
            Call InitConnectMethodControl()

            'Subscribe to view specific events.
            RaiseEvent InitListView(uiDeviceDirectory)

            'Tell the controller to continue (or initialize).
            RaiseEvent ViewLoading()

            'When the form initially shows up, no items in the list will be selected,
            'hence set the enable state manually.
            Call UpdateOtherControlStates()

        Catch ex As Exception
            RaiseEvent AddExceptionToLog(ex, True)
        End Try
    End Sub

    Private Sub View_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Raised on every close, whether from Cancel, Connect or the window's own close box.
        RaiseEvent ViewClosing()
    End Sub

    Private Sub uiAllowUserToSelectFromDirectory_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiAllowUserToSelectFromDirectory.CheckedChanged
        Try
            ' Raised whether this button was just checked or just cleared, so the controller also
            ' gets DeviceDirectoryUser when the user switches away from the directory.
            RaiseEvent SetSelectedCategory(ConnectionCategory.DeviceDirectoryUser)

            If uiAllowUserToSelectFromDirectory.Checked = False Then
                uiDeviceDirectoryGroup.Enabled = False
                uiConnectMethodLabel.Visible = False
                Me.uiConnectMethod.Visible = False
            Else
                uiDeviceDirectoryGroup.Enabled = True
                uiConnectMethodLabel.Visible = True
                Me.uiConnectMethod.Visible = True
                ' On returning to directory mode, the controller's selected device is synced again
                ' with whatever the list currently has selected.
                RaiseEvent UpdateSelectedDeviceFromListView(uiDeviceDirectory)
            End If

            Call UpdateOtherControlStates()
        Catch ex As Exception
            RaiseEvent AddExceptionToLog(ex, True)
        End Try
    End Sub

    Private Sub uiAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiAdd.Click
        RaiseEvent AddDevice(uiDeviceDirectory)
    End Sub

    Private Sub uiEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiEdit.Click
        RaiseEvent EditSelectedDevice(uiDeviceDirectory)
    End Sub

    Private Sub uiDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiDelete.Click
        RaiseEvent DeleteSelectedDevice(uiDeviceDirectory)
    End Sub


    Private Sub uiCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiCancel.Click
        ' DialogResult is not set here. A modal form closed this way reports Cancel from
        ' ShowDialog.
        Me.Close()
    End Sub

    Private Sub uiSerialModemDirect_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiSerialModemDirect.CheckedChanged
        Try
            'Notify the controller of the user selected category (used when we close the form).
            RaiseEvent SetSelectedCategory(ConnectionCategory.SerialModemDirect)

            If uiSerialModemDirect.Checked Then
                ' The serial/modem group is usable only in this category. The combo selection is
                ' moved to Serial or Modem to match the sub-option.
                uiSerialModemGroup.Enabled = True
                ' The user selection will determine which of the two will be selected
                ' When the form opens, it should default to the lowest supported mode
                UpdateSerialModemConnectMode()
            Else
                uiSerialModemGroup.Enabled = False
            End If
        Catch ex As Exception
            RaiseEvent AddExceptionToLog(ex, True)
        End Try
    End Sub

    Private Sub uiModem_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiModem.CheckedChanged
        Try
            ' When the form opens, it should default to the lowest supported mode
            UpdateSerialModemConnectMode()

        Catch ex As Exception
            RaiseEvent AddExceptionToLog(ex, True)
        End Try
    End Sub

    Private Sub uiUsbDirect_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiUsbDirect.CheckedChanged
        Try
            'Notify the controller of the user selected category (used when we close the form).
            RaiseEvent SetSelectedCategory(ConnectionCategory.UsbDirect)

            If uiUsbDirect.Checked Then

                Dim tmpIndex As Integer = 0
                ' Asks the controller where Usb_HID sits in the combo. With no handler the index
                ' stays 0.
                RaiseEvent GetIndexOfConnectMethod(tmpIndex, IConnection.ConnectionMethod.Usb_HID)
                uiConnectMethod.SelectedIndex = tmpIndex
            End If
        Catch ex As Exception
            RaiseEvent AddExceptionToLog(ex, True)
        End Try
    End Sub

    Private Sub uiDeviceDirectory_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiDeviceDirectory.SelectedIndexChanged
        RaiseEvent UpdateSelectedDeviceFromListView(uiDeviceDirectory)
    End Sub

    Private Sub uiConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiConnect.Click
        'Get data from the listview items telling us the current state of the UI.
        Dim formIsValid As Boolean = True
        Dim isValidDevice As Boolean = False
        Dim deviceInfo As Basler.DeviceLibrary.DeviceDirectory

        Try
            ' May return Nothing with isValidDevice False after an exception. The check below
            ' stops CopyTo from being called on Nothing.
            deviceInfo = GetDeviceInfoFromSettings(isValidDevice)

            'Ensure that the device info is valid so we don't start the communication device
            'with an incorrect config.
            If isValidDevice = False Then
                formIsValid = False
                ' Exit Try jumps past the events below with formIsValid False, so the form stays
                ' open.
                Exit Try
            End If
            _advancedProperties.CopyTo(deviceInfo)

            Dim connMethod As ConnectionMethod = ConnectionMethod.None
            RaiseEvent SetSelectedDevice(deviceInfo)
            ' Reads the method from the combo's current index. For the direct categories,
            ' GetDeviceInfoFromSettings has just moved that index to match the device.
            RaiseEvent GetConnectMethodByIndex(connMethod, uiConnectMethod.SelectedIndex)
            RaiseEvent SetConnectMethod(connMethod)

        Catch ex As Exception
            RaiseEvent AddExceptionToLog(ex, True)
            formIsValid = False
        End Try

        'Only let the form properly close if we have a valid DeviceDirectory object.
        If formIsValid Then
            ' On a modal form, setting DialogResult to OK already ends ShowDialog.
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            ' None keeps the modal dialog open so the user can correct the input.
            Me.DialogResult = Windows.Forms.DialogResult.None
        End If

    End Sub

    'Opens up the Ethernet Device Discovery dialog.
    Private Sub uiEthernetDiscovery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiEthernetDiscovery.Click

        Try
            ' A new controller is made on every click and released in Finally, so no discovery
            ' state carries over between runs.
            _discoController = New DiscoveryController

            Me.Cursor = Windows.Forms.Cursors.WaitCursor

            'Initialize the discovery.
            _discoController.Initialize(False, "*", "*", _advancedProperties)

            Me.Cursor = Windows.Forms.Cursors.Default

            'Show the Discovery GUI and wait for it to time-out or user-stop.
            Dim dialogResult As System.Windows.Forms.DialogResult = _discoController.View.ShowDialog(Me)

            Select Case dialogResult

                'If we have a selected device, set it in psuedo-registration.
                'The .DialogResult should get automatically set to OK by the ShowDialog() call.
                Case Windows.Forms.DialogResult.OK
                    RaiseEvent SetSelectedDevice(_discoController.SelectedDevice)
                    ' Setting OK here also closes this dialog. The path skips IsValidDeviceInfo
                    ' and SetConnectMethod; only SetSelectedDevice is raised.
                    Me.DialogResult = System.Windows.Forms.DialogResult.OK
            End Select
        Catch ex As Exception
            RaiseEvent AddExceptionToLog(ex, True)
        Finally
            _discoController = Nothing
        End Try

        ' Resets the cursor again in case an exception left the wait cursor set before the reset
        ' inside the Try.
        Me.Cursor = Windows.Forms.Cursors.Default
    End Sub

#End Region

#Region "PRIVATE OPERATIONS"

#Region "Standard Methods"

    ''' <summary>
    ''' Outside directory mode, only Connect is enabled. In directory mode the first list item is
    ''' preselected, and Connect, Edit and Delete depend on the count the controller reports; with a
    ''' count of 0, only Add stays enabled.
    ''' </summary>
    Private Sub UpdateOtherControlStates()
        If uiAllowUserToSelectFromDirectory.Checked = False Then
            uiConnect.Enabled = True
            uiAdd.Enabled = False
            uiEdit.Enabled = False
            uiDelete.Enabled = False
        Else
            'If there is at least one item in the device pool listview, then select the first item by default.
            If uiDeviceDirectory.Items.Count > 0 Then
                uiDeviceDirectory.Items(0).Selected = True
            End If

            'If there is at least one item selected in the listview, allow the user to go Edit/Delete/Connect
            'directly on that item without specifically needing to click on that item.

            '"Note the communication device pool in the listview can be empty, hence there is no such thing as the current communication device
            'Then, when the user hits the CONNECT button, we check the current setting of the communication device group."

            Dim count As Integer = 0
            ' The count comes from the handler, not from uiDeviceDirectory.Items. With no handler
            ' it stays 0.
            RaiseEvent GetDeviceCount(count)
            If count > 0 Then
                uiConnect.Enabled = True
                uiAdd.Enabled = True
                uiEdit.Enabled = True
                uiDelete.Enabled = True
            Else
                uiConnect.Enabled = False
                uiAdd.Enabled = True 'User may want to add more items to the pool
                uiEdit.Enabled = False
                uiDelete.Enabled = False
            End If
        End If
    End Sub

    Private Sub UpdateSerialModemConnectMode()

        Dim index As Integer = 0

        ' The phone number is editable only in modem mode, and the combo index moves to Modem or
        ' Serial to match.
        If uiModem.Checked Then
            Me.uiPhoneNumber.Enabled = True
            Me.uiPhoneNumberLabel.Enabled = True

            RaiseEvent GetIndexOfConnectMethod(index, ConnectionMethod.Modem)
            Me.uiConnectMethod.SelectedIndex = index
        Else
            Me.uiPhoneNumber.Enabled = False
            Me.uiPhoneNumberLabel.Enabled = False

            RaiseEvent GetIndexOfConnectMethod(index, ConnectionMethod.Serial)
            Me.uiConnectMethod.SelectedIndex = index
        End If
    End Sub

    Private Sub InitConnectMethodControl()

        Me.uiConnectMethod.Items.Clear()
        Dim strs() As String = Nothing
        ' strs is filled by the handler through ByRef. With no handler it stays Nothing, AddRange
        ' throws, and View_Load catches and logs the error.
        RaiseEvent GetConnectMethodItems(strs)
        Me.uiConnectMethod.Items.AddRange(strs)

    End Sub

    Private Sub InitConnectionMethodMode()
        Dim connMethod As ConnectionMethod = ConnectionMethod.None
        RaiseEvent GetConnectMethod(connMethod)

        'Turn off any options not allowed by the connection method.
        Select Case connMethod

            Case ConnectionMethod.TcpIp
                Me.uiUsbDirect.Visible = False
                Me.uiSerialModemDirect.Visible = False
                Me.uiSerialModemGroup.Visible = False

            Case ConnectionMethod.Usb_HID
                Me.uiSerialModemDirect.Visible = False
                Me.uiSerialModemGroup.Visible = False

            Case ConnectionMethod.Serial
                Me.uiUsbDirect.Visible = False
                Me.uiSerial.Checked = True
                Me.uiModem.Enabled = False

            Case ConnectionMethod.Modem
                Me.uiUsbDirect.Visible = False
                Me.uiModem.Checked = True
                Me.uiSerial.Enabled = False
        End Select

        Dim index As Integer = 0
        RaiseEvent GetIndexOfConnectMethod(index, connMethod)
        Me.uiConnectMethod.SelectedIndex = index
    End Sub

    ''' <summary>
    ''' Builds the device from the selected category. Directory mode lets the handler fill
    ''' deviceInfo ByRef. Serial turns item "3" into ComPort "COM3" and Description "COM3", and
    ''' modem appends ", " plus the phone text. USB uses Usb_HID with "USB Port". Direct modes also
    ''' move the combo to the matching method. isValid starts True, so it stays True unless a
    ''' handler clears it or an exception occurs, in which case Nothing is returned.
    ''' </summary>
    Private Function GetDeviceInfoFromSettings(ByRef isValid As Boolean) As Basler.DeviceLibrary.DeviceDirectory
        Dim deviceInfo As New Basler.DeviceLibrary.DeviceDirectory
        isValid = True

        Try
            With deviceInfo
                If uiAllowUserToSelectFromDirectory.Checked = True Then
                    RaiseEvent GetDeviceInfoFromSelectedItem(uiDeviceDirectory, deviceInfo)

                ElseIf uiSerialModemDirect.Checked Then
                    If Me.uiComPort.SelectedIndex > 0 Then
                        ' Index 0 is "N/A", which is stored as-is without the "COM" prefix.
                        .ComPort = "COM" + Me.uiComPort.SelectedItem.ToString
                    Else
                        .ComPort = Me.uiComPort.SelectedItem.ToString
                    End If

                    .Description = .ComPort

                    If uiModem.Checked Then 'modem mode
                        .DefaultConnectMethod = ConnectionMethod.Modem
                        .PhoneNumber = Me.uiPhoneNumber.Text
                        .Description &= ", " & .PhoneNumber
                    Else 'serial mode
                        .DefaultConnectMethod = ConnectionMethod.Serial
                    End If

                    Dim index As Integer = 0
                    RaiseEvent GetIndexOfConnectMethod(index, .DefaultConnectMethod)
                    Me.uiConnectMethod.SelectedIndex = index

                ElseIf uiUsbDirect.Checked Then
                    .DefaultConnectMethod = ConnectionMethod.Usb_HID
                    .Description = "USB Port"

                    Dim index As Integer = 0
                    RaiseEvent GetIndexOfConnectMethod(index, .DefaultConnectMethod)
                    Me.uiConnectMethod.SelectedIndex = index
                End If
            End With

            ' The handler can veto the device through the ByRef isValid. This applies in all three
            ' categories.
            RaiseEvent IsValidDeviceInfo(deviceInfo, isValid)

        Catch ex As Exception
            RaiseEvent AddExceptionToLog(ex, True)
            isValid = False
            deviceInfo = Nothing

        End Try

        Return deviceInfo
    End Function

    Private Sub Set_uiComPort_SelectedIndex(ByVal comName As String)
        ' Matches the exact item text, for example "3". An unknown name falls back to index 0
        ' ("N/A"), and an empty list leaves the selection alone.
        Dim ind As Integer = Me.uiComPort.Items.IndexOf(comName)
        If ind > -1 Then
            Me.uiComPort.SelectedIndex = ind
        ElseIf Me.uiComPort.Items.Count > 0 Then
            Me.uiComPort.SelectedIndex = 0
        End If
    End Sub

    Private Sub uiComPort_DropDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiComPort.DropDown
        ' The current selection is captured before SetAvailableComPorts clears the items. A port
        ' that has disappeared then falls back to "N/A".
        Dim comName As String = Me.uiComPort.SelectedItem

        'Add all the available ComPorts to the combobox 
        SetAvailableComPorts()


        Set_uiComPort_SelectedIndex(comName)
    End Sub

    Private Sub uiAdvanced_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiAdvanced.Click
        ' Passes the shared instance, the same one that GetViewUserValues and uiConnect later copy
        ' from.
        RaiseEvent OpenAdvancedProperties(_advancedProperties)
    End Sub

#End Region

#End Region


End Class
