' Runs a modal Windows Forms dialog where the user picks how to reach a device: from a device
' directory list, by a direct Ethernet address, or through a serial or modem COM port. The form
' makes few decisions itself. It raises IConnectionView events for list contents, connect-method
' items and indexes, device counts and validation, and an external handler fills in the ByRef
' arguments. Initialize builds the COM port list, and the later default and saved-value setters
' rely on its leading "N/A" entry. On Connect the form builds a DeviceDirectory from the chosen
' mode, merges the advanced properties into it, reports it and closes with OK only when it is
' valid. Ethernet discovery opens a nested DiscoveryController dialog and forwards the devices it
' finds through this form's own events.
Imports System.ComponentModel
Imports System.IO

Public Class USBViaRS232EthernetConnectionView
    Inherits System.Windows.Forms.Form
    Implements Basler.DeviceLibrary.IConnectionView

    ''' <summary>
    ''' Declared WithEvents so AddDiscoveredDevice_Handler is attached to each controller assigned
    ''' here. It is set only inside uiEthernetDiscovery_Click and reset to Nothing there, which also
    ''' detaches the handler.
    ''' </summary>
    Private WithEvents _discoController As DiscoveryController
    ''' <summary>
    ''' Port supplied by Initialize. Every directly entered Ethernet device gets this port, and it
    ''' is passed on to discovery. The IP port text box is not read when building a device.
    ''' </summary>
    Private _connIPPort As String = String.Empty
    ''' <summary>
    ''' Plugin name handed to the discovery controller. Initialize turns the "*EMPTY*" marker into
    ''' an empty string.
    ''' </summary>
    Private _pluginName As String = String.Empty
    ''' <summary>
    ''' Advanced settings kept for the life of the dialog. SetViewUserValues fills them from saved
    ''' values, while GetViewUserValues and uiConnect_Click copy them back out, and discovery and
    ''' the Advanced button receive this same object.
    ''' </summary>
    Private _advancedProperties As AdvancedConnectionProperties = New AdvancedConnectionProperties

    Public Sub New()
        InitializeComponent()
    End Sub

#Region "IConnectionView Event Members"
    'Event Members here to implement the event defined in the IConnectionView interface
    Friend Event AddEventToEventsList(ByVal e As InfoEventArgs) Implements Basler.DeviceLibrary.IConnectionView.AddEventToEventsList
    Friend Event AddEventToLog(ByVal logEvent As DeviceEvent) Implements Basler.DeviceLibrary.IConnectionView.AddEventToLog
    Friend Event AddExceptionToLog(ByVal ex As Exception, ByVal showDialog As Boolean) Implements Basler.DeviceLibrary.IConnectionView.AddExceptionToLog
    Friend Event InitListView(ByVal list As Basler.IXSATRO.CustomControls.BaslerListView) Implements Basler.DeviceLibrary.IConnectionView.InitListView
    Friend Event ViewLoading() Implements Basler.DeviceLibrary.IConnectionView.ViewLoading
    Friend Event ViewClosing() Implements Basler.DeviceLibrary.IConnectionView.ViewClosing
    Friend Event SetSelectedDevice(ByVal selectedDevice As Basler.DeviceLibrary.DeviceDirectory) Implements Basler.DeviceLibrary.IConnectionView.SetSelectedDevice
    Friend Event SetConnectMethod(ByVal connectMethod As Basler.Communications.IConnection.ConnectionMethod) Implements Basler.DeviceLibrary.IConnectionView.SetConnectMethod
    Friend Event SetSelectedCategory(ByVal category As Basler.Communications.IConnection.ConnectionCategory) Implements Basler.DeviceLibrary.IConnectionView.SetSelectedCategory
    Friend Event UpdateSelectedDeviceFromListView(ByVal list As Basler.IXSATRO.CustomControls.BaslerListView) Implements Basler.DeviceLibrary.IConnectionView.UpdateSelectedDeviceFromListView
    Friend Event UpdateListViewFromDeviceDirectory(ByVal list As Basler.IXSATRO.CustomControls.BaslerListView) Implements Basler.DeviceLibrary.IConnectionView.UpdateListViewFromDeviceDirectory
    Friend Event AddDevice(ByVal list As Basler.IXSATRO.CustomControls.BaslerListView) Implements Basler.DeviceLibrary.IConnectionView.AddDevice
    Friend Event EditSelectedDevice(ByVal list As Basler.IXSATRO.CustomControls.BaslerListView) Implements Basler.DeviceLibrary.IConnectionView.EditSelectedDevice
    Friend Event DeleteSelectedDevice(ByVal list As Basler.IXSATRO.CustomControls.BaslerListView) Implements Basler.DeviceLibrary.IConnectionView.DeleteSelectedDevice
    Friend Event AddDiscoveredDevice(ByVal model As String, ByVal ipAddress As String, ByVal port As String, ByVal deviceID As String) Implements IConnectionView.AddDiscoveredDevice
    ''' <summary>
    ''' For this and the other ByRef events, the handler writes its answer into the argument. If no
    ''' handler is attached, RaiseEvent does nothing and the caller keeps its starting value, such
    ''' as 0 for counts and indexes.
    ''' </summary>
    Friend Event GetDeviceCount(ByRef count As Integer) Implements Basler.DeviceLibrary.IConnectionView.GetDeviceCount
    Friend Event GetConnectMethod(ByRef ConnectMethod As Basler.Communications.IConnection.ConnectionMethod) Implements Basler.DeviceLibrary.IConnectionView.GetConnectMethod
    Friend Event GetConnectMethodByIndex(ByRef connectMethod As Basler.Communications.IConnection.ConnectionMethod, ByVal index As Integer) Implements Basler.DeviceLibrary.IConnectionView.GetConnectMethodByIndex
    Friend Event GetIndexOfConnectMethod(ByRef index As Integer, ByVal connectMethod As Basler.Communications.IConnection.ConnectionMethod) Implements Basler.DeviceLibrary.IConnectionView.GetIndexOfConnectMethod
    Friend Event GetDeviceInfoFromSelectedItem(ByVal list As Basler.IXSATRO.CustomControls.BaslerListView, ByRef deviceInfo As Basler.DeviceLibrary.DeviceDirectory) Implements Basler.DeviceLibrary.IConnectionView.GetDeviceInfoFromSelectedItem
    Friend Event GetConnectMethodItems(ByRef menuItems() As String) Implements Basler.DeviceLibrary.IConnectionView.GetConnectMethodItems
    Friend Event IsValidDeviceInfo(ByVal deviceInfo As DeviceDirectory, ByRef isValidDeviceValue As Boolean) Implements Basler.DeviceLibrary.IConnectionView.IsValidDeviceInfo
    Friend Event OpenAdvancedProperties(ByVal advancedProperties As AdvancedConnectionProperties) Implements IConnectionView.OpenAdvancedProperties
#End Region


#Region "IConnectionView Public Sub routine implementations"

    ''' <summary>
    ''' Shadows the base member and must run before the user values are set, because it rebuilds
    ''' uiComPort, whose index 0 those setters select.
    ''' </summary>
    Friend Shadows Sub Initialize(ByVal viewTitle As String, ByVal connectButtonText As String, _
                                  ByVal connList As Basler.Communications.IConnection.ConnectionMethod, ByVal pluginName As String, ByVal connIPPort As String, Optional ByVal showAdvancedProperties As Boolean = False) Implements Basler.DeviceLibrary.IConnectionView.Initialize
        Me.Text = viewTitle
        uiConnect.Text = connectButtonText

        _connIPPort = connIPPort
        uiAdvanced.Visible = showAdvancedProperties
        ' "*EMPTY*" is a marker meaning no plugin, so it is stored as an empty string rather than
        ' passed on literally.
        If pluginName = "*EMPTY*" Then
            _pluginName = String.Empty
        Else
            _pluginName = pluginName
        End If

        'Using a bitwise AND, our View knows if it should enable the Serial/Modem connect options
        If (connList And Basler.Communications.IConnection.ConnectionMethod.Modem) <> Basler.Communications.IConnection.ConnectionMethod.Modem Then
            ' Only the modem controls are hidden when the Modem flag is missing from connList; the
            ' serial and Ethernet controls stay visible either way.
            uiModem.Visible = False
            uiPhoneNumber.Visible = False
            uiPhoneNumberLabel.Visible = False
        End If

        SetAvailableComPorts()
    End Sub


    ''' <summary>
    ''' The result comes from whatever set DialogResult before closing: OK from a valid Connect or a
    ''' successful discovery, and Cancel when the form is closed otherwise.
    ''' </summary>
    Friend Shadows Function ShowView(Optional ByVal owner As Form = Nothing) As DialogResult Implements Basler.DeviceLibrary.IConnectionView.ShowView
        Return Me.ShowDialog(owner)
    End Function

    Friend Sub SetViewDefaultUserValues() Implements Basler.DeviceLibrary.IConnectionView.SetViewDefaultUserValues
        uiIPAddress1.Text = ""
        uiIPAddress2.Text = ""
        uiIPAddress3.Text = ""
        uiIPAddress4.Text = ""
        ' The port box is display only, since connecting uses _connIPPort rather than its text.
        uiIPPort.ReadOnly = True
        ' Assumes uiComPort already holds the "N/A" entry added by SetAvailableComPorts; on an
        ' empty list index 0 would throw.
        uiComPort.SelectedIndex = 0 'First in list is always a None selection
        uiPhoneNumber.Text = ""
    End Sub

    ''' <summary>
    ''' Nothing is selected when the combo has no items yet, for example before View_Load fills it.
    ''' An index beyond the item count still throws.
    ''' </summary>
    Friend Sub SetViewConnectMethod(ByVal index As Integer) Implements Basler.DeviceLibrary.IConnectionView.SetViewConnectMethod
        If uiConnectMethod.Items.Count > 0 Then
            uiConnectMethod.SelectedIndex = index
        End If
    End Sub

    ''' <summary>
    ''' Checking a radio fires its CheckedChanged handler, which raises SetSelectedCategory and
    ''' enables that mode's group. Any category other than Ethernet or USBViaRS232, User included,
    ''' falls back to directory selection.
    ''' </summary>
    Friend Sub SetViewConnectCategory(ByVal category As Basler.Communications.IConnection.ConnectionCategory) Implements Basler.DeviceLibrary.IConnectionView.SetViewConnectCategory
        Select Case category
            Case Basler.Communications.IConnection.ConnectionCategory.Ethernet
                uiEthernetDirect.Checked = True
            Case Basler.Communications.IConnection.ConnectionCategory.USBViaRS232
                uiSerialModemDirect.Checked = True
            Case Else
                uiAllowUserToSelectFromDirectory.Checked = True
        End Select
    End Sub

    ''' <summary>
    ''' Gathers the current inputs into userValues so they can be saved and restored later by
    ''' SetViewUserValues.
    ''' </summary>
    Friend Sub GetViewUserValues(ByVal userValues As DeviceDirectoryFormConfigSettings) Implements Basler.DeviceLibrary.IConnectionView.GetViewUserValues
        Dim connectCategory As Integer = 0

        GetConnectCategoryValue(connectCategory)

        With userValues
            .FormWidth = Me.Width
            .FormHeight = Me.Height
            .ConnectCategory = connectCategory
            ' The four octet boxes are trimmed and joined by BaseConnectionController.GetIPAddress
            ' instead of being concatenated here.
            .IPAddress = BaseConnectionController.GetIPAddress(uiIPAddress1.Text.Trim, uiIPAddress2.Text.Trim, uiIPAddress3.Text.Trim, uiIPAddress4.Text.Trim)
            .IPPort = uiIPPort.Text
            ' Stores the bare item text, such as "3" or "N/A", which is the form
            ' Set_uiComPort_SelectedIndex later searches for. It is Nothing when no item is
            ' selected.
            .ComPort = CType(uiComPort.SelectedItem, String)
            .PhoneNumber = uiPhoneNumber.Text
        End With

        'We copy the status of the advanced properties to user values so we don't lose the settings
        _advancedProperties.CopyTo(userValues)
    End Sub

    ''' <summary>
    ''' Restores size, phone number, IP boxes and COM port. The connect category is not applied
    ''' here; SetViewConnectCategory does that.
    ''' </summary>
    Friend Sub SetViewUserValues(ByVal userValues As DeviceDirectoryFormConfigSettings) Implements Basler.DeviceLibrary.IConnectionView.SetViewUserValues
        With userValues
            Me.Width = .FormWidth
            Me.Height = .FormHeight
            uiPhoneNumber.Text = .PhoneNumber
            SetViewIPAddress(.IPAddress)
            Set_uiComPort_SelectedIndex(.ComPort)
        End With

        'We copy the user values to the advanced properties so we can continue to store the settings
        _advancedProperties.CopyFrom(userValues)
    End Sub

    Friend Sub SetViewIPAddress(ByVal address As String)
        Dim delimiter() As Char = {"."c}
        Dim addressItems() As String

        addressItems = address.Split(delimiter)
        If addressItems.Length = 4 Then
            uiIPAddress1.Text = addressItems(0)
            uiIPAddress2.Text = addressItems(1)
            uiIPAddress3.Text = addressItems(2)
            uiIPAddress4.Text = addressItems(3)
        End If
    End Sub

    Friend Sub UpdateViewControlStates() Implements Basler.DeviceLibrary.IConnectionView.UpdateViewControlStates
        UpdateOtherControlStates()
    End Sub

    Friend Sub UpdateViewListView() Implements Basler.DeviceLibrary.IConnectionView.UpdateViewListView
        RaiseEvent UpdateListViewFromDeviceDirectory(uiDeviceDirectory)
    End Sub

    ''' <summary>
    ''' Checks the radios in a fixed order, and if none is checked the result is User, the same as
    ''' directory selection.
    ''' </summary>
    Friend Sub GetConnectCategoryValue(ByRef connectCategory As Integer) Implements Basler.DeviceLibrary.IConnectionView.GetConnectCategoryValue
        If uiAllowUserToSelectFromDirectory.Checked Then
            connectCategory = Basler.Communications.IConnection.ConnectionCategory.User
        ElseIf uiEthernetDirect.Checked Then
            connectCategory = Basler.Communications.IConnection.ConnectionCategory.Ethernet
        ElseIf uiSerialModemDirect.Checked Then
            connectCategory = Basler.Communications.IConnection.ConnectionCategory.USBViaRS232
        Else
            connectCategory = Basler.Communications.IConnection.ConnectionCategory.User
        End If
    End Sub

#End Region
    
#Region "Helper Methods"
    ''' <summary>
    ''' Turns names like "COM3" and "COM10" into the integers 3 and 10 and sorts them numerically,
    ''' so COM10 follows COM9 instead of COM1. Names that do not parse become -1, sort to the front
    ''' and are skipped. With no ports the array is empty and only "N/A" is added.
    ''' </summary>
    Public Sub SetAvailableComPorts()
        Dim ports As String()
        Dim portList() As Integer
        Dim portIdx As Integer

        ports = System.IO.Ports.SerialPort.GetPortNames
        ReDim portList(0 To ports.Length - 1)

        For portIdx = 0 To ports.Length - 1
            ' Contains, not StartsWith, is used, and Replace strips every "COM" occurrence; the
            ' remainder must still be numeric to be kept.
            If ports(portIdx).Contains("COM") Then
                Dim portNumber As String = ports(portIdx).Replace("COM", "")

                If IsNumeric(portNumber) Then
                    portList(portIdx) = CType(portNumber, Integer)
                Else
                    portList(portIdx) = -1
                End If
            Else
                portList(portIdx) = -1
            End If
        Next

        Array.Sort(portList)
        'Remove All items from Combobox entry (Design time placeholders)
        uiComPort.Items.Clear()
        'First entry reserved for none
        uiComPort.Items.Add("N/A")
        For Each port As Integer In portList
            If port <> -1 Then
                ' Only the number is stored in the combo. GetDeviceInfoFromSettings puts the "COM"
                ' prefix back when building a device.
                uiComPort.Items.Add(port.ToString)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Re-raises devices reported by the nested discovery controller through this view's own event,
    ''' so the same external handler that owns the directory receives them.
    ''' </summary>
    Private Sub AddDiscoveredDevice_Handler(ByVal model As String, ByVal ipAddress As String, ByVal port As String, ByVal deviceID As String) Handles _discoController.AddDiscoveredDevice
        RaiseEvent AddDiscoveredDevice(model, ipAddress, port, deviceID)
    End Sub
#End Region

#Region "Control Event Handlers"

    ''' <summary>
    ''' Fills the connect-method items before the list view and ViewLoading handlers run, so indexes
    ''' those handlers set already have items to select. Any exception is logged and shown rather
    ''' than stopping the load.
    ''' </summary>
    Private Sub View_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            InitConnectMethodControl()
            RaiseEvent InitListView(uiDeviceDirectory)
            RaiseEvent ViewLoading()

            UpdateOtherControlStates()
        Catch ex As Exception
            RaiseEvent AddExceptionToLog(ex, True)
        End Try
    End Sub

    Private Sub View_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        RaiseEvent ViewClosing()
    End Sub


    ''' <summary>
    ''' CheckedChanged fires both when this radio gains and when it loses the check, so
    ''' SetSelectedCategory(User) is raised on leaving this mode too. The newly checked radio then
    ''' raises its own category from its handler.
    ''' </summary>
    Private Sub uiAllowUserToSelectFromDirectory_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiAllowUserToSelectFromDirectory.CheckedChanged
        Try
            'Every time the category changes, update the selected category
            RaiseEvent SetSelectedCategory(Basler.Communications.IConnection.ConnectionCategory.User)
            If Not uiAllowUserToSelectFromDirectory.Checked Then
                uiDeviceDirectoryGroup.Enabled = False
                uiConnectMethodLabel.Visible = False
                uiConnectMethod.Visible = False
            Else
                uiDeviceDirectoryGroup.Enabled = True
                uiConnectMethodLabel.Visible = True
                uiConnectMethod.Visible = True
                ' Re-sends the list's current selection so the external selected device matches
                ' the list again after returning to directory mode.
                RaiseEvent UpdateSelectedDeviceFromListView(uiDeviceDirectory)
            End If

            UpdateOtherControlStates()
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

    ''' <summary>
    ''' Close on a modal form without a DialogResult makes ShowView return Cancel.
    ''' </summary>
    Private Sub uiCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiCancel.Click
        Me.Close()
    End Sub

    Private Sub uiSerialModemDirect_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiSerialModemDirect.CheckedChanged
        Try
            RaiseEvent SetSelectedCategory(Basler.Communications.IConnection.ConnectionCategory.USBViaRS232)
            If uiSerialModemDirect.Checked Then
                uiSerialModemGroup.Enabled = True
                ' Syncs the connect-method combo with whichever of serial or modem is chosen.
                UpdateSerialModemConnectMode()
            Else
                uiSerialModemGroup.Enabled = False
            End If
        Catch ex As Exception
            RaiseEvent AddExceptionToLog(ex, True)
        End Try
    End Sub

    Private Sub uiEthernetDirect_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiEthernetDirect.CheckedChanged
        Try
            RaiseEvent SetSelectedCategory(Basler.Communications.IConnection.ConnectionCategory.Ethernet)

            If uiEthernetDirect.Checked Then
                Dim index As Integer = 0

                uiIPAddressGroup.Enabled = True
                ' The handler maps Ethernet to its combo position; with no handler the index stays
                ' 0.
                RaiseEvent GetIndexOfConnectMethod(index, Basler.Communications.IConnection.ConnectionMethod.Ethernet)
                uiConnectMethod.SelectedIndex = index
            Else
                uiIPAddressGroup.Enabled = False
            End If

        Catch ex As Exception
            RaiseEvent AddExceptionToLog(ex, True)
        End Try
    End Sub

    Private Sub uiModem_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiModem.CheckedChanged
        Try
            UpdateSerialModemConnectMode()
        Catch ex As Exception
            RaiseEvent AddExceptionToLog(ex, True)
        End Try
    End Sub

    Private Sub uiDeviceDirectory_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiDeviceDirectory.SelectedIndexChanged
        RaiseEvent UpdateSelectedDeviceFromListView(uiDeviceDirectory)
    End Sub

    ''' <summary>
    ''' Closes with OK only when the device was built and judged valid and no exception occurred.
    ''' Otherwise it sets DialogResult to None, which keeps the modal dialog open so the user can
    ''' correct the input.
    ''' </summary>
    Private Sub uiConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiConnect.Click
        Dim isValid As Boolean = True
        Dim isDeviceValid As Boolean = False
        Dim deviceInfo As DeviceDirectory
        Dim connectMethod As Basler.Communications.IConnection.ConnectionMethod = Communications.IConnection.ConnectionMethod.User

        Try
            deviceInfo = GetDeviceInfoFromSettings(isDeviceValid)
            If isDeviceValid Then
                'We copy the advanced properties to the settings here incase Advanced button was never open in this dialog
                _advancedProperties.CopyTo(deviceInfo)

                RaiseEvent SetSelectedDevice(deviceInfo)

                ' For direct modes GetDeviceInfoFromSettings has already moved the combo to the
                ' device's DefaultConnectMethod, so this reads back that method. In directory mode
                ' the user's own combo choice is sent.
                RaiseEvent GetConnectMethodByIndex(connectMethod, uiConnectMethod.SelectedIndex)
                RaiseEvent SetConnectMethod(connectMethod)
            Else
                isValid = False
            End If
        Catch ex As Exception
            RaiseEvent AddExceptionToLog(ex, True)
            isValid = False
        End Try

        If isValid Then
            DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            DialogResult = System.Windows.Forms.DialogResult.None
        End If
    End Sub

    ''' <summary>
    ''' The inner Try logs any failure from creating, initializing or showing discovery. The outer
    ''' Finally drops the controller whatever happens, which detaches its WithEvents handler.
    ''' </summary>
    Private Sub uiEthernetDiscovery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiEthernetDiscovery.Click
        Try
            Try
                _discoController = New DiscoveryController

                'Show animation during initialize - before view is created
                Me.Cursor = Cursors.WaitCursor
                ' False and the shared _advancedProperties are passed as the first and last
                ' arguments. The wait cursor covers only this call and is not restored here if it
                ' throws, which is why it is reset again at the end.
                _discoController.Initialize(False, _connIPPort, _pluginName, _advancedProperties)
                Me.Cursor = Cursors.Default

                ' Owned by this form so the discovery dialog stays on top of it while modal.
                Dim viewResult As DialogResult = _discoController.View.ShowDialog(Me)
                Select Case viewResult
                    Case Windows.Forms.DialogResult.OK
                        'We got a valid selected device from our DeviceInfo View
                        Me.SetViewIPAddress(_discoController.SelectedDevice.IPAddress)

                        RaiseEvent SetSelectedDevice(_discoController.SelectedDevice)
                        ' Assigning OK to a modal form's DialogResult also closes it, so ShowView
                        ' returns OK without going through uiConnect_Click. On this path its
                        ' CopyTo and SetConnectMethod steps are not taken.
                        Me.DialogResult = viewResult
                End Select
            Catch ex As Exception
                RaiseEvent AddExceptionToLog(ex, True)
            End Try
        Finally
            _discoController = Nothing
        End Try

        'Animation is done here since we show the animation during _discoController.Initialize() and we
        'have to turn it as Default when all work is finished.
        Me.Cursor = Cursors.Default
    End Sub

#End Region

#Region "Private Helper Methods"
    ''' <summary>
    ''' In direct modes Connect is always enabled and directory editing is off. In directory mode
    ''' the first list item is reselected on every call, and the buttons follow the device count the
    ''' handler reports.
    ''' </summary>
    Private Sub UpdateOtherControlStates()
        If Not uiAllowUserToSelectFromDirectory.Checked Then
            uiConnect.Enabled = True
            uiAdd.Enabled = False
            uiEdit.Enabled = False
            uiDelete.Enabled = False

            Exit Sub
        End If

        If uiDeviceDirectory.Items.Count > 0 Then
            ' Selecting an item fires SelectedIndexChanged, which raises
            ' UpdateSelectedDeviceFromListView, so the external selection follows this first item.
            uiDeviceDirectory.Items.Item(0).Selected = True
        End If

        Dim deviceCount As Integer = 0
        ' With no handler the count stays 0, leaving only Add enabled.
        RaiseEvent GetDeviceCount(deviceCount)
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

    End Sub

    ''' <summary>
    ''' The phone fields are enabled only for modem. The combo moves to the Modem or UsbViaRs232
    ''' position returned by the handler.
    ''' </summary>
    Private Sub UpdateSerialModemConnectMode()
        Dim index As Integer = 0

        If uiModem.Checked Then
            uiPhoneNumber.Enabled = True
            uiPhoneNumberLabel.Enabled = True

            RaiseEvent GetIndexOfConnectMethod(index, Basler.Communications.IConnection.ConnectionMethod.Modem)
            uiConnectMethod.SelectedIndex = index
        Else
            uiPhoneNumber.Enabled = False
            uiPhoneNumberLabel.Enabled = False

            RaiseEvent GetIndexOfConnectMethod(index, Basler.Communications.IConnection.ConnectionMethod.UsbViaRs232)
            uiConnectMethod.SelectedIndex = index
        End If
    End Sub

    ''' <summary>
    ''' The item order supplied by the handler defines the positions that GetIndexOfConnectMethod
    ''' and GetConnectMethodByIndex translate. If the handler leaves menuItems as Nothing, AddRange
    ''' throws, and View_Load logs it.
    ''' </summary>
    Private Sub InitConnectMethodControl()
        uiConnectMethod.Items.Clear()

        Dim menuItems() As String = Nothing
        RaiseEvent GetConnectMethodItems(menuItems)
        uiConnectMethod.Items.AddRange(menuItems)
    End Sub

    ''' <summary>
    ''' Locks the dialog to one transport: it hides the other mode and disables the other
    ''' serial/modem option, then selects the matching combo entry. For User or any other method
    ''' only the combo index is set.
    ''' </summary>
    Private Sub InitConnectionMethodMode()
        Dim connectMethod As Basler.Communications.IConnection.ConnectionMethod = Communications.IConnection.ConnectionMethod.User

        'Get connect Method
        RaiseEvent GetConnectMethod(connectMethod)

        'Based on Connection Method, set our connect mode options and visibility
        Select Case connectMethod
            Case Communications.IConnection.ConnectionMethod.Ethernet
                uiSerialModemDirect.Visible = False
                uiSerialModemGroup.Visible = False
            Case Communications.IConnection.ConnectionMethod.UsbViaRs232
                uiEthernetDirect.Visible = False
                uiIPAddressGroup.Visible = False
                uiSerial.Checked = True
                uiModem.Enabled = False
            Case Communications.IConnection.ConnectionMethod.Modem
                uiEthernetDirect.Visible = False
                uiIPAddressGroup.Visible = False
                uiModem.Checked = True
                uiSerial.Enabled = False
        End Select

        Dim index As Integer = 0
        RaiseEvent GetIndexOfConnectMethod(index, connectMethod)
        uiConnectMethod.SelectedIndex = index
    End Sub

    ''' <summary>
    ''' Builds a device for the checked mode and lets the IsValidDeviceInfo handler make the final
    ''' decision. Any exception logs, marks the result invalid and returns Nothing.
    ''' </summary>
    Private Function GetDeviceInfoFromSettings(ByRef isValid As Boolean) As DeviceDirectory
        Dim deviceInfo As New DeviceDirectory

        isValid = True
        Try
            With deviceInfo
                'If user is selecting from the device directory, simply use the selected device from our list
                If uiAllowUserToSelectFromDirectory.Checked Then
                    ' deviceInfo is passed ByRef, so the handler may replace the new object with
                    ' the directory's own entry.
                    RaiseEvent GetDeviceInfoFromSelectedItem(uiDeviceDirectory, deviceInfo)
                ElseIf uiEthernetDirect.Checked Then
                    .DefaultConnectMethod = Communications.IConnection.ConnectionMethod.Ethernet
                    ' One blank octet empties the whole address; for example, "10", "0", "" and
                    ' "5" give "", which is left for IsValidDeviceInfo to reject.
                    If (uiIPAddress1.Text = "") Or (uiIPAddress2.Text = "") Or (uiIPAddress3.Text = "") Or (uiIPAddress4.Text = "") Then
                        .IPAddress = ""
                    Else
                        .IPAddress = uiIPAddress1.Text & "." & uiIPAddress2.Text & "." & uiIPAddress3.Text & "." & uiIPAddress4.Text
                    End If
                    .IPPort = _connIPPort
                    .Description = .IPAddress
                    Dim index As Integer = 0
                    RaiseEvent GetIndexOfConnectMethod(index, .DefaultConnectMethod)
                    uiConnectMethod.SelectedIndex = index
                ElseIf uiSerialModemDirect.Checked Then
                    ' Index 0 is "N/A" and is kept verbatim. An item "3" at index 2 becomes
                    ' "COM3". With no selection, SelectedItem is Nothing, the ToString call
                    ' throws, and the Catch marks the result invalid.
                    If uiComPort.SelectedIndex > 0 Then 'Skip "N/A" selection
                        .ComPort = "COM" & uiComPort.SelectedItem.ToString
                    Else
                        .ComPort = uiComPort.SelectedItem.ToString
                    End If
                    .Description = .ComPort
                    If uiModem.Checked Then
                        .DefaultConnectMethod = Communications.IConnection.ConnectionMethod.Modem
                        .PhoneNumber = uiPhoneNumber.Text
                        ' For a modem the description becomes the port plus the phone number, such
                        ' as "COM3, " followed by the number typed.
                        .Description &= ", " & .PhoneNumber
                    Else
                        .DefaultConnectMethod = Communications.IConnection.ConnectionMethod.UsbViaRs232
                    End If
                    Dim index As Integer = 0
                    RaiseEvent GetIndexOfConnectMethod(index, .DefaultConnectMethod)
                    uiConnectMethod.SelectedIndex = index
                End If
            End With

            ' isValid starts True above, so with no handler attached any device built here counts
            ' as valid.
            RaiseEvent IsValidDeviceInfo(deviceInfo, isValid)
        Catch ex As Exception
            RaiseEvent AddExceptionToLog(ex, True)
            isValid = False
            deviceInfo = Nothing
        End Try

        Return deviceInfo
    End Function

    ''' <summary>
    ''' Matches the stored text exactly, such as "3", not "COM3". A name no longer present falls
    ''' back to "N/A" at index 0.
    ''' </summary>
    Private Sub Set_uiComPort_SelectedIndex(ByVal comName As String)
        Dim index As Integer = uiComPort.Items.IndexOf(comName)

        If index > -1 Then
            uiComPort.SelectedIndex = index
        ElseIf uiComPort.Items.Count > 0 Then
            uiComPort.SelectedIndex = 0 'First entry is always N/A
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Rescans ports each time the list opens, so devices plugged in later appear. The previous
    ''' choice is kept if it still exists, and otherwise "N/A" is selected.
    ''' </summary>
    Private Sub uiComPort_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiComPort.DropDown
        Dim currentComName As String = CType(uiComPort.SelectedItem, String)

        Me.SetAvailableComPorts()
        Set_uiComPort_SelectedIndex(currentComName)
    End Sub

    ''' <summary>
    ''' Hands the dialog's advanced-properties object to the external handler. Whatever settings it
    ''' holds afterwards are what GetViewUserValues and uiConnect_Click copy onward.
    ''' </summary>
    Private Sub uiAdvanced_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiAdvanced.Click
        RaiseEvent OpenAdvancedProperties(_advancedProperties)
    End Sub

End Class
