' Runs a modal Windows Forms dialog in which the user picks how to reach a device: from a
' directory list, by a typed IPv4 address over Ethernet, or over USB. The view holds no device
' logic of its own. It raises events to a listening controller, which returns answers through
' ByRef parameters (counts, indexes, validity, device records) and fills the list control it is
' handed. Initialize must run before ShowView. Load fills the connect-method combo, then the list,
' then the button states. Connect builds a DeviceDirectory for the chosen category, has the
' controller validate it, reports device and method, and closes with OK. The advanced properties
' object is shared between saved settings, the connected device and discovery.
Option Explicit On 

Public Class EthernetUsbConnectionView
    Implements IConnectionView

    ''' <summary>
    ''' Port text taken from Initialize and never edited by the view; it is copied unchanged into
    ''' saved settings, into Ethernet-direct devices and into the discovery controller.
    ''' </summary>
    Private _conn_IPPort As String = String.Empty
    ''' <summary>
    ''' Plugin name handed to discovery; Initialize stores the "*EMPTY*" sentinel as an empty
    ''' string.
    ''' </summary>
    Private _pluginName As String = String.Empty
    ''' <summary>
    ''' Advanced connection settings for the whole dialog: loaded in SetViewUserValues, edited in
    ''' place through OpenAdvancedProperties, copied out to settings and to the connected device,
    ''' and passed to discovery.
    ''' </summary>
    Private _advancedProperties As New AdvancedConnectionProperties

    ''' <summary>
    ''' These events are the view's only link to its controller. Each one implements the matching
    ''' member of IConnectionView. Raising an event that has no handler does nothing.
    ''' </summary>
    Friend Event AddEventToEventsList(ByVal eventID As UInteger, ByVal eventMsg As String) Implements IConnectionView.AddEventToEventsList
    Friend Event AddEventToLog(ByVal msg As String) Implements IConnectionView.AddEventToLog
    Friend Event AddExceptionToLog(ByVal ex As System.Exception, ByVal showMsgBox As Boolean) Implements IConnectionView.AddExceptionToLog
    Friend Event InitListView(ByVal listView As Basler.IXSATRO.CustomControls.BaslerListView) Implements IConnectionView.InitListView
    Friend Event ViewLoading() Implements IConnectionView.ViewLoading
    Friend Event ViewClosing() Implements IConnectionView.ViewClosing
    Friend Event SetSelectedDevice(ByVal info As DeviceDirectory) Implements IConnectionView.SetSelectedDevice
    Friend Event SetConnectMethod(ByVal method As Communications.IConnection.ConnectionMethod) Implements IConnectionView.SetConnectMethod
    Friend Event SetSelectedCategory(ByVal category As Communications.IConnection.ConnectionCategory) Implements IConnectionView.SetSelectedCategory
    Friend Event UpdateSelectedDeviceFromListView(ByVal listView As Basler.IXSATRO.CustomControls.BaslerListView) Implements IConnectionView.UpdateSelectedDeviceFromListView
    Friend Event UpdateListViewFromDeviceDirectory(ByVal listView As Basler.IXSATRO.CustomControls.BaslerListView) Implements IConnectionView.UpdateListViewFromDeviceDirectory
    Friend Event AddDevice(ByVal listView As Basler.IXSATRO.CustomControls.BaslerListView) Implements IConnectionView.AddDevice
    Friend Event EditSelectedDevice(ByVal listView As Basler.IXSATRO.CustomControls.BaslerListView) Implements IConnectionView.EditSelectedDevice
    Friend Event DeleteSelectedDevice(ByVal listView As Basler.IXSATRO.CustomControls.BaslerListView) Implements IConnectionView.DeleteSelectedDevice
    Friend Event AddDiscoveredDevice(ByVal model As String, ByVal ipAddress As String, ByVal port As String, ByVal deviceID As String) Implements IConnectionView.AddDiscoveredDevice
    ''' <summary>
    ''' Events with ByRef parameters act as queries. The view seeds a default, raises the event, and
    ''' then uses whatever a handler wrote back. With no handler attached the seeded default is
    ''' kept.
    ''' </summary>
    Friend Event GetDeviceCount(ByRef count As Integer) Implements IConnectionView.GetDeviceCount
    Friend Event GetConnectMethod(ByRef method As Communications.IConnection.ConnectionMethod) Implements IConnectionView.GetConnectMethod
    Friend Event GetConnectMethodByIndex(ByRef method As Communications.IConnection.ConnectionMethod, ByVal index As Integer) Implements IConnectionView.GetConnectMethodByIndex
    Friend Event GetIndexOfConnectMethod(ByRef index As Integer, ByVal method As Communications.IConnection.ConnectionMethod) Implements IConnectionView.GetIndexOfConnectMethod
    Friend Event GetDeviceInfoFromSelectedItem(ByVal listView As Basler.IXSATRO.CustomControls.BaslerListView, ByRef device As DeviceDirectory) Implements IConnectionView.GetDeviceInfoFromSelectedItem
    Friend Event GetConnectMethodItems(ByRef items As String()) Implements IConnectionView.GetConnectMethodItems
    Friend Event IsValidDeviceInfo(ByVal device As DeviceDirectory, ByRef isValid As Boolean) Implements IConnectionView.IsValidDeviceInfo
    Friend Event OpenAdvancedProperties(ByVal properties As AdvancedConnectionProperties) Implements IConnectionView.OpenAdvancedProperties

    ''' <summary>
    ''' WithEvents wires AddDiscoveredDevice_Handler automatically whenever a controller is
    ''' assigned. The field holds a controller only during one discovery click.
    ''' </summary>
    Private WithEvents _discoController As DiscoveryController

    ''' <summary>
    ''' Must be called before ShowView, because the port and plugin name set here are read by
    ''' Connect and by discovery.
    ''' </summary>
    Friend Sub Initialize(ByVal viewTitle As String, ByVal connectButtonText As String, ByVal connList As Communications.IConnection.ConnectionMethod, ByVal pluginName As String, ByVal connIPPort As String, Optional ByVal showAdvancedProperties As Boolean = False) Implements IConnectionView.Initialize
        Me.Text = viewTitle
        uiConnect.Text = connectButtonText
        _conn_IPPort = connIPPort
        uiAdvanced.Visible = showAdvancedProperties

        If pluginName = "*EMPTY*" Then
            _pluginName = String.Empty
        Else
            _pluginName = pluginName
        End If
    End Sub

    ''' <summary>
    ''' Blocks until the form closes. The result is OK only after a successful connect or discovery.
    ''' </summary>
    Friend Function ShowView(Optional ByVal owner As Form = Nothing) As System.Windows.Forms.DialogResult Implements IConnectionView.ShowView
        Return MyBase.ShowDialog(owner)
    End Function

    ''' <summary>
    ''' Resets only the four octet boxes; the category and method selections are left as they are.
    ''' </summary>
    Friend Sub SetViewDefaultUserValues() Implements IConnectionView.SetViewDefaultUserValues
        uiIPAddress1.Text = ""
        uiIPAddress2.Text = ""
        uiIPAddress3.Text = ""
        uiIPAddress4.Text = ""
    End Sub

    ''' <summary>
    ''' The guard skips the call while the combo is still empty, before Load fills it. A non-empty
    ''' list with an out-of-range index still throws ArgumentOutOfRangeException.
    ''' </summary>
    Friend Sub SetViewConnectMethod(ByVal index As Integer) Implements IConnectionView.SetViewConnectMethod
        If uiConnectMethod.Items.Count > 0 Then
            uiConnectMethod.SelectedIndex = index
        End If
    End Sub

    ''' <summary>
    ''' Checking a radio button raises its CheckedChanged handler, which reports the category and
    ''' adjusts controls, but only if the button was not already checked. Any category other than
    ''' the two direct ones selects the directory option.
    ''' </summary>
    Friend Sub SetViewConnectCategory(ByVal category As Communications.IConnection.ConnectionCategory) Implements IConnectionView.SetViewConnectCategory
        Select Case category
            Case Communications.IConnection.ConnectionCategory.EthernetDirect
                uiEthernetDirect.Checked = True
            Case Communications.IConnection.ConnectionCategory.UsbDirect
                uiUsbDirect.Checked = True
            Case Else
                uiAllowUserToSelectFromDirectory.Checked = True
        End Select
    End Sub

    Friend Sub GetViewUserValues(ByVal userValues As DeviceDirectoryFormConfigSettings) Implements IConnectionView.GetViewUserValues
        ' The seed of 0 is always overwritten, because every branch of GetConnectCategoryValue
        ' assigns a value.
        Dim connectCategory As Integer = 0

        GetConnectCategoryValue(connectCategory)

        With userValues
            .FormWidth = Me.Width
            .FormHeight = Me.Height
            .ConnectCategory = connectCategory
            ' Octets are trimmed before the controller helper joins them.
            ' GetDeviceInfoFromSettings, by contrast, joins the raw text.
            .IPAddress = BaseConnectionController.GetIPAddress(uiIPAddress1.Text.Trim, uiIPAddress2.Text.Trim, uiIPAddress3.Text.Trim, uiIPAddress4.Text.Trim)
            .IPPort = _conn_IPPort
        End With

        ' Advanced properties are written into the same settings object after the basic fields.
        _advancedProperties.CopyTo(userValues)
    End Sub

    ''' <summary>
    ''' Restores size, IP address and advanced properties. The category is not restored here;
    ''' SetViewConnectCategory does that.
    ''' </summary>
    Friend Sub SetViewUserValues(ByVal userValues As DeviceDirectoryFormConfigSettings) Implements IConnectionView.SetViewUserValues
        With userValues
            Me.Width = .FormWidth
            Me.Height = .FormHeight
            SetViewIPAddress(.IPAddress)

            _advancedProperties.CopyFrom(userValues)
        End With
    End Sub

    Friend Sub SetViewIPAddress(ByVal address As String)
        Dim token As Char = "."c
        ' The address must not be Nothing, or Split raises a NullReferenceException.
        Dim values As String() = address.Split(token)

        ' Only exactly four dot-separated parts are applied. For example "a.b.c" gives 3 parts and
        ' "a.b.c.d.e" gives 5, so both leave the boxes unchanged. The octet contents are not
        ' checked.
        If values.Length = 4 Then
            uiIPAddress1.Text = values(0)
            uiIPAddress2.Text = values(1)
            uiIPAddress3.Text = values(2)
            uiIPAddress4.Text = values(3)
        End If
    End Sub

    ''' <summary>
    ''' Lets the controller refresh button states, for example after it changes the directory.
    ''' </summary>
    Friend Sub UpdateViewControlStates() Implements IConnectionView.UpdateViewControlStates
        UpdateOtherControlStates()
    End Sub

    Friend Sub UpdateViewListView() Implements IConnectionView.UpdateViewListView
        ' The view hands over its list control and the controller fills it.
        RaiseEvent UpdateListViewFromDeviceDirectory(Me.uiDeviceDirectory)
    End Sub

    ''' <summary>
    ''' Checked in a fixed order, so directory mode wins if more than one option is checked, and it
    ''' is also the fallback when none is. Enum values are returned as Integer.
    ''' </summary>
    Friend Sub GetConnectCategoryValue(ByRef connectCategory As Integer) Implements IConnectionView.GetConnectCategoryValue
        If uiAllowUserToSelectFromDirectory.Checked Then
            connectCategory = Communications.IConnection.ConnectionCategory.DirectoryList
        ElseIf uiEthernetDirect.Checked Then
            connectCategory = Communications.IConnection.ConnectionCategory.EthernetDirect
        ElseIf uiUsbDirect.Checked Then
            connectCategory = Communications.IConnection.ConnectionCategory.UsbDirect
        Else
            connectCategory = Communications.IConnection.ConnectionCategory.DirectoryList
        End If
    End Sub

    Public Sub SetAvailableComPorts()

    End Sub

#Region "Internal Event Handlers"
    ''' <summary>
    ''' Forwards the discovery controller's event unchanged, so the view's own listener receives
    ''' discovered devices.
    ''' </summary>
    Private Sub AddDiscoveredDevice_Handler(ByVal model As String, ByVal ipAddress As String, ByVal port As String, ByVal deviceID As String) Handles _discoController.AddDiscoveredDevice
        RaiseEvent AddDiscoveredDevice(model, ipAddress, port, deviceID)
    End Sub

#End Region

#Region "UI Event Handlers"

    ''' <summary>
    ''' The method combo is filled before InitListView and ViewLoading, so any SelectedIndex set
    ''' while they run finds items. Button states come last, once the list exists. Any failure is
    ''' logged with a message box and the form still opens.
    ''' </summary>
    Private Sub View_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            InitConnectMethodControl()

            RaiseEvent InitListView(Me.uiDeviceDirectory)
            RaiseEvent ViewLoading()

            UpdateOtherControlStates()
        Catch ex As Exception
            RaiseEvent AddExceptionToLog(ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Only notifies the controller; the CancelEventArgs is not passed on, so closing cannot be
    ''' cancelled from there.
    ''' </summary>
    Private Sub View_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        RaiseEvent ViewClosing()
    End Sub

    ''' <summary>
    ''' Runs on both checking and unchecking, so DirectoryList is reported even when the user leaves
    ''' this option. The newly checked option's handler then reports its own category.
    ''' </summary>
    Private Sub uiAllowUserToSelectFromDirectory_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiAllowUserToSelectFromDirectory.CheckedChanged
        Try
            RaiseEvent SetSelectedCategory(Communications.IConnection.ConnectionCategory.DirectoryList)

            If Not uiAllowUserToSelectFromDirectory.Checked Then
                Me.uiDeviceDirectoryGroup.Enabled = False
                uiConnectMethodLabel.Visible = False
                uiConnectMethod.Visible = False
            Else
                Me.uiDeviceDirectoryGroup.Enabled = True
                uiConnectMethodLabel.Visible = True
                uiConnectMethod.Visible = True
                ' On return to directory mode, re-syncs the controller's selected device with the
                ' current list selection.
                RaiseEvent UpdateSelectedDeviceFromListView(Me.uiDeviceDirectory)
            End If

            UpdateOtherControlStates()
        Catch ex As Exception
            RaiseEvent AddExceptionToLog(ex, True)
        End Try
    End Sub

    Private Sub uiAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiAdd.Click
        RaiseEvent AddDevice(Me.uiDeviceDirectory)
    End Sub

    Private Sub uiEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiEdit.Click
        RaiseEvent EditSelectedDevice(Me.uiDeviceDirectory)
    End Sub

    Private Sub uiDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiDelete.Click
        RaiseEvent DeleteSelectedDevice(Me.uiDeviceDirectory)
    End Sub

    ''' <summary>
    ''' For a modal dialog, Close without setting DialogResult makes ShowView return Cancel.
    ''' </summary>
    Private Sub uiCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Unlike the USB handler, this one also enables or disables the IP group, because leaving
    ''' Ethernet mode must lock the octet boxes.
    ''' </summary>
    Private Sub uiEthernetDirect_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiEthernetDirect.CheckedChanged
        Try
            RaiseEvent SetSelectedCategory(Communications.IConnection.ConnectionCategory.EthernetDirect)

            If uiEthernetDirect.Checked Then
                Dim connectMethodIndex As Integer = 0

                Me.uiIPAddressGroup.Enabled = True

                RaiseEvent GetIndexOfConnectMethod(connectMethodIndex, Communications.IConnection.ConnectionMethod.Ethernet)

                ' The index comes from the controller, or stays 0 if no handler answers. An empty
                ' combo or an out-of-range index throws, and the error is logged.
                uiConnectMethod.SelectedIndex = connectMethodIndex
            Else
                Me.uiIPAddressGroup.Enabled = False
            End If
        Catch ex As Exception
            RaiseEvent AddExceptionToLog(ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the controller's selected device in step with every change of list selection.
    ''' </summary>
    Private Sub uiDeviceDirectory_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiDeviceDirectory.SelectedIndexChanged
        RaiseEvent UpdateSelectedDeviceFromListView(Me.uiDeviceDirectory)
    End Sub

    Private Sub uiConnect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiConnect.Click
        ' isValid decides whether the dialog closes; isValidDevice is the verdict from
        ' GetDeviceInfoFromSettings.
        Dim isValid As Boolean = True
        Dim isValidDevice As Boolean = False

        Try
            Dim device As DeviceDirectory = GetDeviceInfoFromSettings(isValidDevice)

            'copy advanced properties to device selected from dir
            If device IsNot Nothing Then _advancedProperties.CopyTo(device)

            ' The device is Nothing only when GetDeviceInfoFromSettings caught an exception, in
            ' which case isValidDevice is also False.
            If Not isValidDevice Then
                ' While it is also possible that nothing is selected in the deviceDirectory,
                ' combo box, we say in this case the user chooses to connect using ip4 settings.
                isValid = False
                Exit Try
            End If

            ' Nothing on an enum is its zero member, and it stays so if no handler answers.
            Dim defaultMethod As Communications.IConnection.ConnectionMethod = Nothing

            RaiseEvent SetSelectedDevice(device)
            ' Uses the combo's current index. For direct categories GetDeviceInfoFromSettings has
            ' just set it to the matching method; with no selection the index is -1.
            RaiseEvent GetConnectMethodByIndex(defaultMethod, uiConnectMethod.SelectedIndex)
            RaiseEvent SetConnectMethod(defaultMethod)

        Catch ex As Exception
            RaiseEvent AddExceptionToLog(ex, True)
            isValid = False
        End Try

        If isValid Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            ' None keeps the modal dialog open so the user can correct the input.
            Me.DialogResult = System.Windows.Forms.DialogResult.None
        End If
    End Sub

    ''' <summary>
    ''' The inner Try logs failures. The outer Finally always drops the controller, which ends the
    ''' event relay whether or not discovery succeeded.
    ''' </summary>
    Private Sub uiEthernetDiscovery_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiEthernetDiscovery.Click
        Try
            Try
                _discoController = New DiscoveryController

                ' The wait cursor covers only Initialize; if Initialize throws, the last line
                ' restores the cursor.
                Me.Cursor = Cursors.WaitCursor
                _discoController.Initialize(False, _conn_IPPort, _pluginName, _advancedProperties)
                Me.Cursor = Cursors.Default

                Dim result As DialogResult = _discoController.View.ShowDialog(Me)

                Select Case result
                    ' On OK the address boxes and the selected device are updated. Setting
                    ' DialogResult then closes this modal dialog without going through
                    ' uiConnect_Click, so SetConnectMethod is not raised on this path.
                    Case Windows.Forms.DialogResult.OK
                        ' update view with values from controller
                        SetViewIPAddress(_discoController.SelectedDevice.IPAddress)
                        ' set selected device to be returned to framework
                        RaiseEvent SetSelectedDevice(_discoController.SelectedDevice)
                        ' close the view
                        Me.DialogResult = Windows.Forms.DialogResult.OK
                End Select
            Catch ex As Exception
                RaiseEvent AddExceptionToLog(ex, True)
            End Try
        Finally
            _discoController = Nothing
        End Try

        Me.Cursor = Cursors.Default
    End Sub

#End Region

#Region "Private Methods"
    ''' <summary>
    ''' In either direct mode, Connect is enabled and Add, Edit and Delete are disabled. In
    ''' directory mode the first item is selected and the buttons follow the controller's count. For
    ''' example, a count of 0 leaves only Add enabled, and 3 enables all four.
    ''' </summary>
    Private Sub UpdateOtherControlStates()

        If Not uiAllowUserToSelectFromDirectory.Checked Then
            uiConnect.Enabled = True
            uiAdd.Enabled = False
            uiEdit.Enabled = False
            uiDelete.Enabled = False
        Else
            If Me.uiDeviceDirectory.Items.Count > 0 Then
                ' Selecting item 0 raises SelectedIndexChanged when the selection actually
                ' changes, which syncs the controller's device.
                Me.uiDeviceDirectory.Items(0).Selected = True
            End If

            Dim directoryCount As Integer = 0

            ' Uses the controller's count, not Items.Count, so the buttons follow the directory
            ' even if the list is out of step.
            RaiseEvent GetDeviceCount(directoryCount)

            If directoryCount > 0 Then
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

    Private Sub InitConnectMethodControl()
        ' Cleared first so that repeated loads do not duplicate entries. If no handler supplies
        ' items, AddRange receives Nothing and throws, and View_Load logs the error.
        uiConnectMethod.Items.Clear()

        Dim items As String() = Nothing

        RaiseEvent GetConnectMethodItems(items)

        uiConnectMethod.Items.AddRange(items)
    End Sub

    Private Sub InitConnectionMethodMode()
        uiConnectMethod.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Builds a device for the checked category and returns the controller's verdict through
    ''' isValid. On any exception it returns Nothing with isValid False.
    ''' </summary>
    Private Function GetDeviceInfoFromSettings(ByRef isValid As Boolean) As DeviceDirectory
        Dim deviceInfo As DeviceDirectory = New DeviceDirectory

        ' True seeds the IsValidDeviceInfo query, so with no handler the device is accepted.
        isValid = True

        Try
            With deviceInfo
                ' In directory mode the controller replaces deviceInfo through ByRef with the
                ' selected item's record; the new DeviceDirectory is only a fallback.
                If uiAllowUserToSelectFromDirectory.Checked Then
                    ' retrieve info from selected item in listview
                    RaiseEvent GetDeviceInfoFromSelectedItem(Me.uiDeviceDirectory, deviceInfo)
                ElseIf uiEthernetDirect.Checked Then
                    ' get default connect method, user can't select connect method here
                    .DefaultConnectMethod = Communications.IConnection.ConnectionMethod.Ethernet

                    ' If any box is empty, the address is set to an empty string and
                    ' IsValidDeviceInfo judges it. The text is not trimmed here, and Or evaluates
                    ' all four tests.
                    If uiIPAddress1.Text = "" Or uiIPAddress2.Text = "" Or uiIPAddress3.Text = "" Or uiIPAddress4.Text = "" Then
                        .IPAddress = ""
                    Else
                        ' ipAddress is stored as aaa.bbb.ccc.ddd
                        .IPAddress = uiIPAddress1.Text & "." & uiIPAddress2.Text & "." & uiIPAddress3.Text & "." & uiIPAddress4.Text
                    End If

                    .IPPort = _conn_IPPort

                    ' description is just ipAddress in case of EthernetDirect connections
                    .Description = .IPAddress

                    ' set the connect method to be the same as the default connect method
                    Dim methodIndex As Integer = 0

                    RaiseEvent GetIndexOfConnectMethod(methodIndex, .DefaultConnectMethod)

                    ' Forces the combo to the Ethernet entry, so that GetConnectMethodByIndex in
                    ' uiConnect_Click returns Ethernet.
                    uiConnectMethod.SelectedIndex = methodIndex

                ElseIf uiUsbDirect.Checked Then
                    ' get default connect method, user can't select connect method here
                    .DefaultConnectMethod = Communications.IConnection.ConnectionMethod.USB
                    ' there is no IPAddress for Usb Direct Connections
                    .Description = "USB Port"

                    ' set the connect method to be the same as the default connect method
                    Dim methodIndex As Integer = 0

                    RaiseEvent GetIndexOfConnectMethod(methodIndex, .DefaultConnectMethod)

                    ' Forces the combo to the USB entry for the same reason.
                    uiConnectMethod.SelectedIndex = methodIndex
                End If
            End With

            ' Raised for every category, including when no option is checked and deviceInfo is
            ' still blank.
            RaiseEvent IsValidDeviceInfo(deviceInfo, isValid)
        Catch ex As Exception
            RaiseEvent AddExceptionToLog(ex, True)
            isValid = False
            deviceInfo = Nothing
        End Try

        Return deviceInfo
    End Function

#End Region

    ''' <summary>
    ''' Mirrors the Ethernet handler but leaves the IP group alone. That group is disabled when the
    ''' Ethernet handler sees itself unchecked.
    ''' </summary>
    Private Sub uiUsbDirect_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiUsbDirect.CheckedChanged
        Try
            RaiseEvent SetSelectedCategory(Communications.IConnection.ConnectionCategory.UsbDirect)

            If uiUsbDirect.Checked Then
                Dim connectMethodIndex As Integer = 0

                RaiseEvent GetIndexOfConnectMethod(connectMethodIndex, Communications.IConnection.ConnectionMethod.USB)

                uiConnectMethod.SelectedIndex = connectMethodIndex
            End If
        Catch ex As Exception
            RaiseEvent AddExceptionToLog(ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' The controller edits the shared object in place, so its changes reach saved settings, the
    ''' next connect and discovery.
    ''' </summary>
    Private Sub uiAdvanced_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiAdvanced.Click
        RaiseEvent OpenAdvancedProperties(_advancedProperties)
    End Sub

End Class
