' Finds networked devices and shows the filtered results in a list on a DiscoveryView, where the
' user can inspect, configure, connect to or add them. Discovery is either a local multicast query
' or, when a gateway is active, a remote discovery run through the given connection. Initialize
' must be called first: it builds the view, stores the filters, then runs DiscoverDevices and
' UpdateDiscoveryList before it returns. DiscoverDevices runs DiscoverDevicesHelper on a
' background thread that fills _deviceResponses, keyed by "IP:Port", while the calling thread
' pumps messages and advances a wait dialog. The list rows carry that same "IP:Port" text in their
' second column, so the details, configure and add handlers use it to look the record back up.
Imports Basler.IXSATRO.Communications
Imports Basler.Communication
Imports Basler.TracerX
Imports Basler.Utilities

''' <summary>
''' Controller for staring off a IED Discovery
''' </summary>
Public Class DiscoveryController
    Private ReadOnly log As Logger = Logger.GetLogger("Basler.DeviceLibrary.DiscoveryController")

    ''' <summary>
    ''' A filter holding exactly this value skips its comparison in DiscoverDevicesHelper; any other
    ''' value must match exactly.
    ''' </summary>
    Public Const FILTER_ALLOW_ALL As String = "*"  'Allow all filters when passed as the filter

#Region "Events"
    ''' <summary>
    ''' Raised by AddDeviceFromList once per device added, with the fields copied from the stored
    ''' discovery record.
    ''' </summary>
    Public Event AddDiscoveredDevice(ByVal model As String, _
                                     ByVal ipAddress As String, _
                                     ByVal port As String, _
                                     ByVal deviceID As String, _
                                     ByVal serialNumber As String)

#End Region

#Region "Private Variables"

    ''' <summary>
    ''' Declared WithEvents so the Handles clauses below bind to the view's button and list events;
    ''' replacing it rebinds them to the new view.
    ''' </summary>
    Private WithEvents _view As DiscoveryView

    Private Const TIMEOUT_SEC As Integer = 5
    ''' <summary>
    ''' The wait dialog gets PERIODS_PER_SECOND * TIMEOUT_SEC = 20 progress steps. The polling loop
    ''' advances one step every MULTICAST_INTERVAL (250 ms), which is 4 steps a second, so the bar
    ''' spans about the 5 second timeout.
    ''' </summary>
    Private Const PERIODS_PER_SECOND As Integer = 4
    Private Const MULTICAST_INTERVAL As Integer = 250             ' Wait interval to make sure it send the discovery cast to all devices.
    ''' <summary>
    ''' Multicast group address passed to the local discovery together with PORT, TTL and
    ''' MULTICAST_MESSAGE.
    ''' </summary>
    Private REMOTEADDRESS As System.Net.IPAddress = System.Net.IPAddress.Parse("224.0.6.232")
    Private Const PORT As Integer = 7021
    Private Const TTL As Integer = 50        ' The Number of Hops that the IP Packet will travel. Keep it sufficiently high.
    Private Const MULTICAST_MESSAGE As String = "BASLER_DEVICE_DISCOVERY"
    Private Const MULTICAST_RESPONSE As String = "BASLER_DEVICE_REPLY"

    ''' <summary>
    ''' Filled on the discovery thread and read on the UI thread only after that thread ends. Keys
    ''' are "IP:Port" strings matching the list's second column.
    ''' </summary>
    Private _deviceResponses As Dictionary(Of String, EthernetDiscoveryResponseInfo)
    Private _selectedDevice As DeviceDirectory
    Private _isTestMode As Boolean
    Private _connIPPortFilter As String = FILTER_ALLOW_ALL 'Allow all filters as default
    Private _pluginNameFilter As String = FILTER_ALLOW_ALL   'Allow all filters as default
    Private _advancedProperties As AdvancedConnectionProperties = Nothing   'Advanced properties as default
    ''' <summary>
    ''' -1 means no column sorted yet, so the first header click always starts ascending.
    ''' </summary>
    Private _sortColumn As Integer = -1
    Private _sortOrder As SortOrder = System.Windows.Forms.SortOrder.Ascending

    ''' <summary>
    ''' Holds the info for a IXSATRO connection
    ''' </summary>
    Private _conn As Basler.IXSATRO.Communications.Comm

    ''' <summary>
    ''' Flag that records if the discovery is from the connected device or from IXSATRO
    ''' </summary>
    Private _isRemoteDiscovery As Boolean

#End Region

#Region "Public Properties"
    ''' <summary>
    ''' Column indexes of the device list, in the order UpdateDiscoveryList fills the sub-items.
    ''' </summary>
    Public Enum DeviceListColumns As Integer
        SerialNumber
        IpAddress
        IDName
    End Enum

    Public ReadOnly Property SelectedDevice() As DeviceDirectory
        Get
            Return _selectedDevice
        End Get
    End Property

    Public Property View() As DiscoveryView
        Get
            Return _view
        End Get
        Set(ByVal value As DiscoveryView)
            _view = value

        End Set
    End Property
#End Region

#Region "Public Methods"
    Public Sub Initialize(ByVal owner As ContainerControl, _
                           Optional ByVal isTestMode As Boolean = False, _
                           Optional ByVal connIPPortFilter As String = FILTER_ALLOW_ALL, _
                           Optional ByVal pluginNameFilter As String = FILTER_ALLOW_ALL, _
                           Optional ByVal advancedProperties As AdvancedConnectionProperties = Nothing, _
                           Optional ByVal connection As Comm = Nothing, _
                           Optional ByVal gatewayActive As Boolean = False)

        ' A new view is always created here, replacing any view assigned through View beforehand.
        _view = New DiscoveryView()
        ' Called before any rows exist, so the device buttons and Configure start disabled.
        SetDeviceButtonsState(False)

        _deviceResponses = New Dictionary(Of String, EthernetDiscoveryResponseInfo)()
        _isTestMode = isTestMode

        _conn = connection
        _isRemoteDiscovery = gatewayActive

        'determine if a connection IP:Port or plugin name filter exists and set the filter method
        If Not String.IsNullOrWhiteSpace(connIPPortFilter) Then
            ' Null, empty or whitespace-only filters leave the "*" default, so both filters always
            ' hold a non-empty value.
            _connIPPortFilter = connIPPortFilter
        End If

        If Not String.IsNullOrWhiteSpace(pluginNameFilter) Then
            _pluginNameFilter = pluginNameFilter
        End If

        'determine if advanced connect properties exist
        _advancedProperties = advancedProperties

        ' Discovery runs synchronously here, so Initialize blocks its caller for about the timeout
        ' while the wait dialog shows.
        DiscoverDevices(owner)

        UpdateDiscoveryList()


    End Sub
#End Region

#Region "Private Methods"

#Region "Delegates"
    ''' <summary>
    ''' Buttons and the list are disabled because DiscoverDevices calls Application.DoEvents.
    ''' Without this, clicks handled during the scan could act on a dictionary the background thread
    ''' is clearing and refilling.
    ''' </summary>
    Private Sub Refresh_Click() Handles _view.Refresh_Click
        SetFormControlButtonsState(False)
        SetDeviceButtonsState(False)
        _view.uiDeviceList.Enabled = False
        DiscoverDevices(_view)
        UpdateDiscoveryList()
        _view.uiDeviceList.Enabled = True
        SetFormControlButtonsState(True)

    End Sub

    Private Sub Details_Click() Handles _view.Details_Click
        If (_view.uiDeviceList.SelectedIndices.Count > 0) Then
            'Get the IP:port key
            Dim mac As String = _view.uiDeviceList.SelectedItems(0).SubItems((DeviceListColumns.IpAddress)).Text
            Dim record As EthernetDiscoveryResponseInfo = _deviceResponses(mac)
            Dim detailsDialog As DiscoveryDetails = New DiscoveryDetails(record.SerialNumber, _
                                                                         record.MacAddress, _
                                                                         record.IpAddress, _
                                                                         record.Port, _
                                                                         record.IDName, _
                                                                         record.AppVer, _
                                                                         record.BootVer, _
                                                                         record.ModelNum, _
                                                                         record.StyleNum, _
                                                                         record.NetworkOptions)
            ' The dialog is shown modally over the view and then disposed, so nothing from it
            ' outlives this handler.
            detailsDialog.ShowDialog(_view)
            detailsDialog.Close()
            detailsDialog.Dispose()
        End If
    End Sub

    Private Sub DeviceList_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles _view.DeviceList_ColumnClick
        _view.uiDeviceList.BeginUpdate()

        ' Serial number and ID name sort as text; the "IP:Port" column uses the comparer's
        ' address-with-port mode.
        If (e.Column = DeviceListColumns.SerialNumber Or e.Column = DeviceListColumns.IDName) Then
            SortListView(e.Column, ListViewItemComparer.SortType.String)
        Else
            SortListView(e.Column, ListViewItemComparer.SortType.IP4Address_wPort)
        End If

        _view.uiDeviceList.EndUpdate()
    End Sub

    Private Sub DeviceList_DoubleClick() Handles _view.DeviceList_DoubleClick
        Details_Click()
    End Sub

    ''' <summary>
    ''' Any selection enables the device buttons; Configure additionally depends on the record's
    ''' CanConfigure flag through CheckCanConfigure.
    ''' </summary>
    Private Sub DeviceList_SelectedIndexChanged() Handles _view.DeviceList_SelectedIndexChanged
        If _view.uiDeviceList.SelectedItems.Count <> 0 Then
            SetDeviceButtonsState(True)
        Else
            SetDeviceButtonsState(False)
        End If

    End Sub

    Private Sub Connect_Click() Handles _view.Connect_Click
        ConnectToDiscoveredDevice()
    End Sub

    Private Sub Configure_Click() Handles _view.Configure_Clicked
        ConfigureDiscoveredDevice()
    End Sub

    Private Sub Add_Click() Handles _view.AddItem_Click
        AddSelectedDeviceFromList()
    End Sub

    Private Sub AddAll_Click() Handles _view.AddAll_Click
        AddAllDevicesFromList()
    End Sub

    ''' <summary>
    ''' Only sets the view's result to Cancel; no discovery state is cleared.
    ''' </summary>
    Public Sub Cancel_Click() Handles _view.Cancel_Click
        'Close out the window with cancel
        _view.DialogResult = DialogResult.Cancel
    End Sub

#End Region

    ''' <summary>
    ''' Call this to initiate the discovery process
    ''' </summary>
    ''' <returns>True or false depending on if an error occured</returns>
    Friend Function DiscoverDevices(ByVal owner As ContainerControl) As Boolean
        ' Stays True when the background scan itself fails, because DiscoverDevicesHelper logs its
        ' own exceptions. Only failures on this thread, such as showing the wait form, return
        ' False.
        Dim returnValue As Boolean = True


        Using waitForm As New WaitView()
            Try
                Cursor.Current = Cursors.WaitCursor
                waitForm.Initialize("", MLString.ml_string(829, "Scanning Network for Connected Devices"), "*EMPTY*", True, PERIODS_PER_SECOND * TIMEOUT_SEC, 1, True, Nothing, Nothing, False)
                waitForm.Show(owner)

                'Start the enumeration thread
                Dim ethernetDiscoverThread As New Threading.Thread(AddressOf DiscoverDevicesHelper) With {.IsBackground = True, .Name = "Ethernet Discovery"}
                ' A background thread will not keep the process alive if the application exits
                ' mid-scan.
                ethernetDiscoverThread.Start()

                ' Polls rather than joining, so Application.DoEvents keeps the wait form and owner
                ' repainting. The progress step runs every 250 ms until the thread ends.
                While ethernetDiscoverThread.IsAlive
                    Application.DoEvents()
                    Threading.Thread.Sleep(MULTICAST_INTERVAL)
                    waitForm.PerformProgressStep(-1)
                End While

            Catch e As Exception
                log.Error(e)
                returnValue = False
            Finally
                Cursor.Current = Cursors.Default
                waitForm.Close()
            End Try

        End Using

        Return returnValue
    End Function

    ''' <summary>
    ''' Actually initiates the communication site
    ''' </summary>
    Private Sub DiscoverDevicesHelper()
        ' Runs on the worker thread started by DiscoverDevices; it must not touch the view.
        Dim discoveryResponseDictKey As String

        Try
            ' Cleared at the start of every scan, so devices that no longer reply vanish on
            ' Refresh.
            _deviceResponses.Clear()

            Dim discoveredDevices As EthernetDiscoveryResponseInfo() = DoDiscovery()

            For Each discoveredDevice As EthernetDiscoveryResponseInfo In discoveredDevices

                'Found a matching plugin name filter
                If _pluginNameFilter = FILTER_ALLOW_ALL OrElse _pluginNameFilter = discoveredDevice.ModelNum Then
                    'first check if devices matches connection IP:Port filter (allow all filters)
                    If _connIPPortFilter = FILTER_ALLOW_ALL OrElse _connIPPortFilter = discoveredDevice.Port Then
                        'then add filtered device to list.  Example discovery key string -> "10.128.64.44:5001"
                        discoveryResponseDictKey = String.Format("{0}:{1}", discoveredDevice.IpAddress, discoveredDevice.Port)
                        ' If two replies share the same IP and port, the first one kept wins and
                        ' later ones are dropped.
                        If Not _deviceResponses.ContainsKey(discoveryResponseDictKey) Then
                            _deviceResponses.Add(discoveryResponseDictKey, discoveredDevice)
                        End If
                    End If
                End If
            Next
        Catch e As Exception
            log.Error(e)
        End Try

    End Sub

    ''' <summary>
    ''' Do the remote or the local discovery based on where the code is running from
    ''' </summary>
    Private Function DoDiscovery() As EthernetDiscoveryResponseInfo()

        ' The remote path gives the connection 5000 ms (TIMEOUT_SEC * 1000) plus a 10 second
        ' TimeSpan. The local path passes the timeout in seconds.
        If _isRemoteDiscovery Then
            'This is the connected device doing a remote discovery

            Return _conn.RemoteDiscoveryAndParse(TIMEOUT_SEC * 1000, True, New TimeSpan(0, 0, 10))
        Else
            'Local discovery from IXSATRO

            Return EthernetDeviceDiscovery.EthernetDiscovery(REMOTEADDRESS, PORT, MULTICAST_MESSAGE, TIMEOUT_SEC, TTL, _isTestMode)
        End If
    End Function
#End Region

#Region "UI Functions"

    Friend Sub UpdateDiscoveryList()
        ' The Graphics object measures text in the list's own font. It is disposed at the end of
        ' the method.
        Dim graphicsImage As Graphics = _view.uiDeviceList.CreateGraphics()
        ' Header text widths set the minimum width of each column, so a column never shrinks below
        ' its title.
        Dim maxColumnWidth As Single() = New Single(_view.uiDeviceList.Columns.Count - 1) {}
        For i As Integer = 0 To _view.uiDeviceList.Columns.Count - 1
            maxColumnWidth(i) = graphicsImage.MeasureString(_view.uiDeviceList.Columns(i).Text, _view.uiDeviceList.Font).Width
        Next i
        With _view.uiDeviceList
            .AutoResizeColumns(ColumnHeaderAutoResizeStyle.None)
            .BeginUpdate()
            .Items.Clear()
            Dim maxWidth As Single() = New Single(.Columns.Count - 1) {}
            Dim max As Single
            Dim i As Integer
            ' Rows appear in the dictionary's enumeration order; sorting happens only when a
            ' header is clicked.
            For Each record As EthernetDiscoveryResponseInfo In _deviceResponses.Values
                Dim listItem As New ListViewItem()

                'Serial Number
                listItem.SubItems(0).Text = record.SerialNumber
                'DeviceIP

                listItem.SubItems.AddRange(New String() {String.Format("{0}:{1}", record.IpAddress, record.Port), _
                                                         record.IDName})


                ' The port is kept in Tag so ConnectToDiscoveredDevice can read it without parsing
                ' the "IP:Port" text.
                listItem.Tag = record.Port           'Store the port ID
                .Items.Add(listItem)
                For i = 0 To .Columns.Count - 1
                    max = graphicsImage.MeasureString(listItem.SubItems(i).Text, listItem.SubItems(i).Font).Width
                    If max > maxWidth(i) Then
                        maxWidth(i) = max
                    End If
                Next i

            Next
            For i = 0 To .Columns.Count - 1
                ' Each column becomes the larger of header and widest cell plus 10 pixels. For
                ' example, a header of 60 and widest cell of 85.3 gives CInt(95.3) = 95.
                .Columns(i).Width = CInt(Math.Max(maxColumnWidth(i), maxWidth(i)) + 10)
            Next i
            .EndUpdate()
        End With
        graphicsImage.Dispose()
    End Sub

    ''' <summary>
    ''' Goes through AddDeviceFromList, so nothing is raised unless some row is currently selected,
    ''' even though the selection itself is not used.
    ''' </summary>
    Private Sub AddAllDevicesFromList()
        For Each record In _deviceResponses.Values
            AddDeviceFromList(String.Format("{0}:{1}", record.IpAddress, record.Port))
        Next
    End Sub

    Private Sub AddSelectedDeviceFromList()
        If _view.uiDeviceList.SelectedItems.Count > 0 Then
            AddDeviceFromList(_view.uiDeviceList.SelectedItems(0).SubItems((DeviceListColumns.IpAddress)).Text)
        End If
    End Sub

    Private Sub AddDeviceFromList(ByVal deviceResponseKey As String)
        ' The record is looked up by the key passed in, not by the selection; this check only
        ' decides whether to raise at all.
        If _view.uiDeviceList.SelectedItems.Count > 0 Then
            Dim record As EthernetDiscoveryResponseInfo = _deviceResponses(deviceResponseKey)
            RaiseEvent AddDiscoveredDevice(record.ModelNum, record.IpAddress, record.Port, record.IDName, record.SerialNumber)
        End If
    End Sub


    Private Sub ConnectToDiscoveredDevice()
        Try
            Dim device As New DeviceDirectory

            If _view.uiDeviceList.SelectedItems.Count > 0 Then
                'Create a temporary connect
                Dim item As ListViewItem = _view.uiDeviceList.SelectedItems(0)
                Dim model As String = ""
                ' Column 1 holds "IP:Port"; the IP part is split off below, and the port comes
                ' from Tag instead.
                Dim ipAddress As String = item.SubItems(1).Text
                Dim port As String = item.Tag.ToString
                Dim description As String = item.SubItems(2).Text

                'Strip out the IP:port
                If ipAddress.Contains(":") Then
                    ipAddress = ipAddress.Substring(0, ipAddress.IndexOf(":"))
                End If

                device.IPAddress = ipAddress
                device.IPPort = port
                ' Model stays empty here even though the discovery record has a model number.
                device.Model = model
                device.Description = description
                device.DefaultConnectMethod = IConnection.ConnectionMethod.TCP_IP

                ' Advanced properties are copied only when a specific plugin filter was given.
                ' With the "*" filter they are ignored even if supplied.
                If _pluginNameFilter <> FILTER_ALLOW_ALL AndAlso _advancedProperties IsNot Nothing Then
                    'If provided, transfer advanced connection properties
                    device.HasAdvancedConnectProp = True
                    _advancedProperties.CopyTo(device)
                End If

                ' Set before the dialog result, so a caller reading SelectedDevice after an OK
                ' result gets this device.
                _selectedDevice = device


                _view.DialogResult = DialogResult.OK
            Else
                CustomMessageBoxController.ShowMessage(MLString.ml_string(111, "No device was selected"), MLString.ml_string(112, "Please select a device and try again"), MLString.ml_string(113, "No device selected"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, True, True)
            End If


        Catch exp As Exception
            log.Error(exp)
        End Try

    End Sub

    Private Sub ConfigureDiscoveredDevice()

        Try
            If _view.uiDeviceList.SelectedItems.Count > 0 Then
                ' Uses the "IP:Port" text as the dictionary key, the same as Details_Click.
                Dim deviceKey As String = _view.uiDeviceList.SelectedItems(0).SubItems(1).Text()
                Dim record As EthernetDiscoveryResponseInfo = _deviceResponses.Item(deviceKey)
                Dim configCtrl As DiscoveryConfigureController = New DiscoveryConfigureController()

                ' DHCP counts as on whenever the network options text contains "DHCP" anywhere
                ' (case-sensitive).
                Dim isIPAddrDHCP As Boolean = record.NetworkOptions.Contains("DHCP")
                configCtrl.Initiaize(record.ModelNum, record.SerialNumber, record.IpAddress, record.Gateway, _
                                     record.Subnet, isIPAddrDHCP, record.DeviceSpecial, record.IDName, record.MacAddress)

            Else
                CustomMessageBoxController.ShowMessage(MLString.ml_string(111, "No device was selected"), MLString.ml_string(112, "Please select a device and try again"), MLString.ml_string(113, "No device selected"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, True, True)
            End If
        Catch exp As Exception
            log.Error(exp)
        End Try
    End Sub

    Private Sub CheckCanConfigure(ByVal state As Boolean)
        If state AndAlso _view.uiDeviceList.SelectedItems.Count > 0 Then
            Dim deviceKey As String = _view.uiDeviceList.SelectedItems(0).SubItems(1).Text
            Dim record As EthernetDiscoveryResponseInfo = _deviceResponses(deviceKey)
            ' Enabled only when the record's CanConfigure text equals "true" in any letter case.
            ' Any other text, such as "yes", leaves Configure disabled.
            _view.uiConfigure.Enabled = record.CanConfigure.ToUpper() = "TRUE"
        Else
            _view.uiConfigure.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Configure follows the same state, but CheckCanConfigure may still keep it disabled for the
    ''' selected record.
    ''' </summary>
    Private Sub SetDeviceButtonsState(ByVal state As Boolean)
        _view.uiAdd.Enabled = state
        _view.uiAddAll.Enabled = state
        _view.uiConnect.Enabled = state
        _view.uiDetails.Enabled = state

        CheckCanConfigure(state)
    End Sub

    Private Sub SetFormControlButtonsState(ByVal state As Boolean)
        _view.uiRefresh.Enabled = state
        _view.uiCancel.Enabled = state
    End Sub

    ''' <summary>
    ''' Sort the ListView according to the selected column.
    ''' </summary>
    Private Sub SortListView(ByVal columnIndex As Integer, _
                             Optional ByVal sortType As ListViewItemComparer.SortType = ListViewItemComparer.SortType.String)

        'Remove any sortings previously set
        _view.uiDeviceList.ListViewItemSorter = Nothing

        ' Clicking the same header again flips the order. A different header resets to ascending,
        ' so three clicks on one column give ascending, descending, ascending.
        If (columnIndex = _sortColumn) Then
            'This column is already sorted, just flip the order
            _sortOrder = If(_sortOrder = SortOrder.Ascending, SortOrder.Descending, SortOrder.Ascending)
        Else
            _sortColumn = columnIndex
            _sortOrder = SortOrder.Ascending
        End If

        ' Assigning a fresh comparer after clearing the old sorter makes the new column and order
        ' take effect before Sort runs.
        _view.uiDeviceList.ListViewItemSorter = New ListViewItemComparer(columnIndex, _sortOrder, sortType)
        _view.uiDeviceList.Sort()
    End Sub


#End Region

End Class
