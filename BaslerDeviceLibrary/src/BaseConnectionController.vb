' Manages a device-directory connection view. It keeps a collection of device entries keyed by
' description, shows them in a BaslerListView, and saves and restores them as ';'-separated
' strings in settings. The view is never touched directly: this class raises events to push values
' and control states, and the view's handlers hand the current user values back. A derived class
' calls InitializeBase to supply the connect method, the model table and the USB-via-serial flag,
' then calls View_Load to restore settings and View_Closing to save them. Shared helpers map
' between the flag enum of connection methods, combobox indices and display labels; an index is a
' position among the single methods set in the connection list, in ascending enum order.
Imports System.ComponentModel
Imports System.Security.Principal
Imports Basler.IXSATRO
Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.Communications.Connection
Imports Basler.IXSATRO.CustomControls
Imports Basler.TracerX
Imports Basler.Utilities

Public MustInherit Class BaseConnectionController
#Region "Variables"

    ''' <summary>
    ''' Model table passed to the add/edit dialogs and used to look up a default IP port when a list
    ''' row has none. Only InitializeBase sets it, so those paths need InitializeBase to run first.
    ''' </summary>
    Protected _availableDevices As AvailableDevices
    ''' <summary>
    ''' Form-level values such as the connect category. View_Load restores them and View_Closing
    ''' saves them. GetRestoredUserValues may replace this reference with the settings object it is
    ''' given.
    ''' </summary>
    Private _userValues As DeviceDirectoryFormConfigSettings
    ''' <summary>Connection related values from previous logon which are saved and restored over application sessions.</summary>
    Private ReadOnly _userDevices As DeviceDirectoryConfigSettings

    ''' <summary>
    ''' Device entries keyed by Description. This stays Nothing until a restore succeeds or an add
    ''' creates it, and SaveDeviceDirectory writes nothing while it is Nothing.
    ''' </summary>
    Private _devices As DeviceDirectoryCollection
    ''' <summary>
    ''' Starting method offered by the add dialog for a new entry. InitializeBase or
    ''' SetConnectMethod sets it.
    ''' </summary>
    Private _connectMethod As IConnection.ConnectionMethod = IConnection.ConnectionMethod.Unknown
    Private _selectedDevice As DeviceDirectory
    Private _selectedCategory As IConnection.ConnectionCategory = IConnection.ConnectionCategory.Unknown

    ''' <summary>Name of installed plugin using the reusable ViewController</summary>
    Private ReadOnly _pluginName As String = String.Empty
    ''' <summary>
    ''' Flag set of offered methods. The constructor always overwrites this default. Its single set
    ''' flags, in ascending enum order, define every combobox index this class uses.
    ''' </summary>
    Private ReadOnly _connMethodsList As IConnection.ConnectionMethod = IConnection.ConnectionMethod.Ethernet Or IConnection.ConnectionMethod.USB Or IConnection.ConnectionMethod.Serial Or IConnection.ConnectionMethod.Modem
    ''' <summary>
    ''' Passed to the dialogs and to the label conversion. Only InitializeBase sets it, and it is
    ''' separate from the IsUsbViaSerial property, which reads CommSettings.
    ''' </summary>
    Private _isUsbViaSerial As Boolean = False
    ''' <summary>
    ''' Captured from commSettings at construction. It enables or disables the
    ''' download-after-initial-connect option in the advanced properties dialog.
    ''' </summary>
    Private ReadOnly _initConnectOptionEnable As Boolean
    Private ReadOnly _commSettings As CommSettings

    Private ReadOnly log As Logger = Logger.GetLogger("Basler.DeviceLibrary.BaseConnectionController")

    Private Const COL_DESC_WIDTH As Integer = 150
    Private Const COL_SUBSTAT_WIDTH As Integer = 100
    Private Const COL_SERIAL_WIDTH As Integer = 100
    Private Const COL_MODEL_WIDTH As Integer = 75
    Private Const COL_IPADDR_WIDTH As Integer = 100
    Private Const COL_COMPORT_WIDTH As Integer = 50
    Private Const COL_PHONE_WIDTH As Integer = 75
    Private Const COL_DEF_CONN_WIDTH As Integer = 75
    ''' <summary>
    ''' Separates fields in a persisted device string. A field that contains this character would
    ''' shift every later field when the string is parsed back.
    ''' </summary>
    Private Const SEP_DEVICE_ITEM As String = ";"
    ''' <summary>
    ''' Minimum field count for a persisted entry: description through default connect method. A
    ''' 10th field (modem COM port) and an 11th (modem init string) are optional.
    ''' </summary>
    Private Const NUM_OF_DEVICE_ATTRIBUTES As Integer = 9
    ''' <summary>
    ''' Joins phone number, modem COM port and optional init string in one list cell, so
    ''' GetDeviceInfoFromSelectedItem can split them back out.
    ''' </summary>
    Private Const MODEM_DESC_SPLITTER As Char = "@"c

#End Region

#Region "Properties"

    ''' <summary>
    ''' Header caption for the first list column. InitListView adds these shared captions in the
    ''' column order that UpdateListViewFromDeviceDirectory fills and GetDeviceInfoFromSelectedItem
    ''' reads back.
    ''' </summary>
    Public Shared ReadOnly Property DESCRIPTION() As String
        Get
            Return ml_string(5, "Description")
        End Get
    End Property

    Public Shared ReadOnly Property MODEL() As String
        Get
            Return ml_string(6, "Model")
        End Get
    End Property

    Public Shared ReadOnly Property [SUBSTATION]() As String
        Get
            Return ml_string(118, "Substation")
        End Get
    End Property

    Public Shared ReadOnly Property [SERIAL]() As String
        Get
            Return ml_string(32, "Serial Number")
        End Get
    End Property

    Public Shared ReadOnly Property IPADDRESS() As String
        Get
            Return ml_string(119, "IP Address")
        End Get
    End Property

    Public Shared ReadOnly Property [COMPORT]() As String
        Get
            Return ml_string(11, "COM Port")
        End Get
    End Property

    Public Shared ReadOnly Property [PHONENUM]() As String
        Get
            Return ml_string(10, "Phone Number")
        End Get
    End Property

    Public Shared ReadOnly Property [DEF_CONN_METHOD]() As String
        Get
            Return ml_string(120, "Default Connect")
        End Get
    End Property

    Public ReadOnly Property [CommSettings]() As CommSettings
        Get
            Return _commSettings
        End Get
    End Property

    Protected ReadOnly Property [ConnectMethod]() As IConnection.ConnectionMethod
        Get
            Return [_connectMethod]
        End Get
    End Property

    Public ReadOnly Property [Devices]() As DeviceDirectoryCollection
        Get
            Return [_devices]
        End Get
    End Property

    ''' <summary>
    ''' Reads CommSettings, not _isUsbViaSerial, so it can differ from the flag the list and dialogs
    ''' use once InitializeBase has run.
    ''' </summary>
    Protected ReadOnly Property [IsUsbViaSerial]() As Boolean
        Get
            Return CommSettings.IsUsbViaSerial
        End Get
    End Property

    Protected ReadOnly Property PluginName As String
        Get
            Return [_pluginName]
        End Get
    End Property

    Protected ReadOnly Property SelectedCategory As IConnection.ConnectionCategory
        Get
            Return [_selectedCategory]
        End Get
    End Property

    Protected ReadOnly Property SelectedDevice As DeviceDirectory
        Get
            Return [_selectedDevice]
        End Get
    End Property

    Protected ReadOnly Property [UserValues]() As DeviceDirectoryFormConfigSettings
        Get
            Return [_userValues]
        End Get
    End Property

#End Region

#Region "Events"

    Public Event SetViewDefaultUserValues()

    ''' <summary>
    ''' Carries a position in the list built by GetConnectMethodItems, or -1 when the method is not
    ''' offered.
    ''' </summary>
    Public Event SetViewConnectMethod(ByVal index As Integer)

    Public Event SetViewConnectCategory(ByVal category As IConnection.ConnectionCategory)

    Public Event UpdateViewControlStates()

    Public Event UpdateViewListView()

    ''' <summary>
    ''' Handlers fill the passed settings object with the view's current values. SaveUserValues
    ''' saves whatever is left in it.
    ''' </summary>
    Public Event GetViewUserValues(ByVal userValues As DeviceDirectoryFormConfigSettings)

    Public Event SetViewUserValues(ByVal userValues As DeviceDirectoryFormConfigSettings)

    Public Event GetConnectCategoryValue(ByRef connectCategory As Integer)

#End Region

#Region " Constructor "
    ''' <summary>
    ''' An empty plugin name selects parameterless settings. Otherwise the settings are scoped to
    ''' the plugin and seeded with the reconnect and download flags of commSettings. commSettings is
    ''' read unconditionally, so it must not be Nothing.
    ''' </summary>
    Public Sub New(ByVal pluginName As String, ByVal connList As IConnection.ConnectionMethod, ByVal commSettings As CommSettings)
        _pluginName = pluginName
        _connMethodsList = connList

        _commSettings = commSettings
        _initConnectOptionEnable = commSettings.InitConnectOptionEdit

        If _pluginName = String.Empty Then
            _userValues = New DeviceDirectoryFormConfigSettings()
            _userDevices = New DeviceDirectoryConfigSettings()
        Else
            _userValues = New DeviceDirectoryFormConfigSettings(_pluginName, commSettings.AutoReconnectEnable, commSettings.DownloadAfterReconnect, commSettings.DownloadAfterInitConnect)
            _userDevices = New DeviceDirectoryConfigSettings(_pluginName)
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Gets an array of all connection options as strings so they can be used to populate the connection method combobox.
    ''' </summary>
    ''' <param name="connList">Connection list</param>
    ''' <param name="isUsbViaSerial">Set to TRUE if <c>USB via Serial RS232</c> is supported</param>
    ''' <returns>Array of connection method descriptions</returns>
    Public Shared Function GetConnectMethodItems(ByVal connList As IConnection.ConnectionMethod, ByVal isUsbViaSerial As Boolean) As String()
        Dim items As ArrayList = New ArrayList()
        ' Enum.GetValues returns members in ascending value order, and GetConnectMethodsList uses
        ' the same filter. So index i in the label list and index i in the method list always name
        ' the same method.
        For Each value As IConnection.ConnectionMethod In [Enum].GetValues(GetType(IConnection.ConnectionMethod)).Cast(Of IConnection.ConnectionMethod)().Distinct()
            ' A member is kept only when all its bits are set in connList, and Unknown is
            ' never offered.
            ' The enum gives one method several names and names sets of methods: each single method is listed once.
            If value <> IConnection.ConnectionMethod.Unknown AndAlso (connList And value) = value AndAlso (value And (value - 1)) = 0 Then items.Add(ConvertEnumToString(value, isUsbViaSerial))
        Next
        ' When nothing qualifies, the upper bound is -1 and the array is empty, so any index
        ' lookup on it throws.
        Dim cMethods(items.Count - 1) As String
        Array.Copy(items.ToArray, cMethods, cMethods.Length)

        Return cMethods
    End Function

    ''' <summary>
    ''' Converts a connection method to a string so it can be displayed in the ConnectionMethod combobox.
    ''' </summary>
    ''' <param name="connectMethod">Connection method to convert</param>
    ''' <param name="isUsbViaSerial">Set to TRUE if <c>USB via Serial RS232</c> supported</param>
    ''' <returns>String representation of the connection method</returns>
    Public Shared Function ConvertEnumToString(ByVal connectMethod As IConnection.ConnectionMethod, isUsbViaSerial As Boolean) As String
        Dim methodDescription As String
        ' Only single methods get a label. A combined flag value falls to Case Else and yields an
        ' empty string.
        Select Case connectMethod
            Case IConnection.ConnectionMethod.Unknown : methodDescription = ml_string(121, "Unknown")
            Case IConnection.ConnectionMethod.Ethernet : methodDescription = ml_string(64, "Ethernet")
            Case IConnection.ConnectionMethod.USB : methodDescription = ml_string(61, "USB")
            Case IConnection.ConnectionMethod.Serial
                If isUsbViaSerial Then
                    methodDescription = ml_string(62, "USB via Serial RS232")
                Else
                    methodDescription = ml_string(53, "Serial RS232")
                End If
            Case IConnection.ConnectionMethod.Modem : methodDescription = ml_string(54, "Modem")
            Case Else : methodDescription = String.Empty
        End Select

        Return methodDescription
    End Function

    ''' <summary>
    ''' Gets the description of the connection method at the given index of the connection list.
    ''' </summary>
    ''' <param name="connList">Connection list</param>
    ''' <param name="index">Index of the connection method</param>
    ''' <param name="isUsbViaSerial">Set to TRUE if <c>USB via Serial RS232</c> is supported</param>
    Public Shared Function GetConnectMethodItemByIndex(ByVal connList As IConnection.ConnectionMethod, index As Integer, ByVal isUsbViaSerial As Boolean) As String
        ' Rebuilds the whole list on each call. An index outside 0 to count-1 throws
        ' IndexOutOfRangeException, which is not caught here.
        Return GetConnectMethodItems(connList, isUsbViaSerial)(index)
    End Function

    ''' <summary>
    ''' Inverse of ConvertEnumToString over the same ml_string texts. Both serial labels map to
    ''' Serial, and any text that matches none of them gives Unknown.
    ''' </summary>
    Public Shared Function GetConnectMethodByDescription(ByVal description As String) As IConnection.ConnectionMethod
        Select Case description
            Case ml_string(64, "Ethernet")
                Return IConnection.ConnectionMethod.Ethernet
            Case ml_string(61, "USB")
                Return IConnection.ConnectionMethod.USB
            Case ml_string(62, "USB via Serial RS232"), ml_string(53, "Serial RS232")
                Return IConnection.ConnectionMethod.Serial
            Case ml_string(54, "Modem")
                Return IConnection.ConnectionMethod.Modem
            Case Else
                Return IConnection.ConnectionMethod.Unknown
        End Select
    End Function

    Public Shared Function GetConnectMethodByIndex(ByVal connList As IConnection.ConnectionMethod, index As Integer) As IConnection.ConnectionMethod
        ' Maps a combobox position back to its method. For example, if connList holds two methods,
        ' index 0 is the one with the lower enum value. An out-of-range index throws.
        Return GetConnectMethodsList(connList)(index)
    End Function

    ''' <summary>
    ''' Gets the connection methods contained in the connection list.
    ''' </summary>
    ''' <param name="connList">Connection list</param>
    ''' <returns>Array of connection methods</returns>
    Public Shared Function GetConnectMethodsList(ByVal connList As IConnection.ConnectionMethod) As IConnection.ConnectionMethod()
        Dim items As ArrayList = New ArrayList()
        For Each value As IConnection.ConnectionMethod In [Enum].GetValues(GetType(IConnection.ConnectionMethod)).Cast(Of IConnection.ConnectionMethod)().Distinct()
            ' The enum gives one method several names and names sets of methods: each single method is listed once.
            If value <> IConnection.ConnectionMethod.Unknown AndAlso (connList And value) = value AndAlso (value And (value - 1)) = 0 Then items.Add(value)
        Next
        Dim cMethods(items.Count - 1) As IConnection.ConnectionMethod
        Array.Copy(items.ToArray, cMethods, cMethods.Length)

        Return cMethods
    End Function

    ''' <summary>
    ''' Joins four parts with dots and does no checking. AddDiscoveredDevice performs the reverse
    ''' split.
    ''' </summary>
    Public Shared Function GetIPAddress(ByVal field1 As String, ByVal field2 As String, ByVal field3 As String, ByVal field4 As String) As String
        Return String.Format("{0}.{1}.{2}.{3}", field1, field2, field3, field4)
    End Function

#Region "Methods"

    Protected Overridable Sub AddDevice(ByVal lstView As BaslerListView)
        ' Creates the collection on the first add, so the dialog has a target even when nothing
        ' was restored.
        If _devices Is Nothing Then _devices = New DeviceDirectoryCollection()
        OpenAddEditDeviceView(ml_string(88, "Add Device Directory Entry"), lstView, Nothing)
    End Sub

    Protected Overridable Sub EditSelectedDevice(ByVal lstView As BaslerListView)
        ' Does nothing without a selection. The entry is rebuilt from the row's cell text, not
        ' fetched from _devices.
        If lstView.SelectedItems.Count > 0 Then
            Dim dev As DeviceDirectory = GetDeviceInfoFromSelectedItem(lstView)
            OpenAddEditDeviceView(ml_string(89, "Edit Device Directory Entry"), lstView, dev)
        End If
    End Sub

    Protected Overridable Sub DeleteSelectedDevice(ByVal lstView As BaslerListView)
        If lstView.SelectedItems.Count > 0 Then
            Dim dev As DeviceDirectory = GetDeviceInfoFromSelectedItem(lstView)
            If MessageBox.Show(String.Format(ml_string(90, "Are you sure you want to delete Device {0}?"), dev.Description),
                               String.Format(ml_string(91, "Delete Device {0}?"), dev.Description),
                               MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                ' Removes by Description, the collection key, then persists and redraws. Control
                ' states are refreshed even when the user answers No.
                _devices.Remove(dev.Description)
                SaveDeviceDirectory()
                UpdateListViewFromDeviceDirectory(lstView)
            End If
            RaiseEvent UpdateViewControlStates()
        End If
    End Sub

    Protected Overridable Sub InitListView(ByVal lstView As BaslerListView)
        Dim listView As ListView = lstView
        listView.BeginUpdate()

        'define the properties of lstView
        listView.Columns.Clear()
        ' Width -2 sizes each column to its header, but the fixed widths assigned below replace
        ' that at once.
        listView.Columns.Add(DESCRIPTION, -2, HorizontalAlignment.Left)
        listView.Columns.Add(MODEL, -2, HorizontalAlignment.Left)
        listView.Columns.Add(SERIAL, -2, HorizontalAlignment.Left)
        listView.Columns.Add(IPADDRESS, -2, HorizontalAlignment.Left)
        listView.Columns.Add(COMPORT, -2, HorizontalAlignment.Center)
        listView.Columns.Add(PHONENUM, -2, HorizontalAlignment.Left)
        listView.Columns.Add(DEF_CONN_METHOD, -2, HorizontalAlignment.Left)

        listView.Columns(0).Width = COL_DESC_WIDTH
        listView.Columns(1).Width = COL_MODEL_WIDTH
        listView.Columns(2).Width = COL_SERIAL_WIDTH
        listView.Columns(3).Width = COL_IPADDR_WIDTH
        listView.Columns(4).Width = COL_COMPORT_WIDTH
        listView.Columns(5).Width = COL_PHONE_WIDTH
        listView.Columns(6).Width = COL_DEF_CONN_WIDTH

        listView.View = View.Details
        listView.LabelEdit = False
        listView.AllowColumnReorder = True
        listView.CheckBoxes = False
        listView.FullRowSelect = True
        listView.GridLines = False

        listView.EndUpdate()
    End Sub

    Protected Overridable Sub UpdateListViewFromDeviceDirectory(ByVal lstView As BaslerListView)
        ' Header caption widths are measured first so each column ends up at least as wide as its
        ' caption.
        Using g As System.Drawing.Graphics = lstView.CreateGraphics()
            Dim tempWidth As Single()
            Dim sizeF As System.Drawing.SizeF
            ReDim tempWidth(lstView.Columns.Count - 1)
            For i As Integer = 0 To lstView.Columns.Count - 1
                sizeF = g.MeasureString(lstView.Columns(i).Text, lstView.Font)
                tempWidth(i) = sizeF.Width
            Next

            Dim maxWidth As Single()
            ReDim maxWidth(lstView.Columns.Count - 1)

            Dim bLstView As BaslerListView = lstView
            CType(bLstView, ListView).AutoResizeColumns(ColumnHeaderAutoResizeStyle.None)
            bLstView.BeginUpdate()
            bLstView.ClearBaslerItems()

            ' Each row holds: description, model, serial, IP (as "address:port" only when both are
            ' set), COM port, modem cell and default-connect label. GetDeviceInfoFromSelectedItem
            ' reads the row back by these positions.
            If _devices IsNot Nothing AndAlso _devices.Count > 0 Then
                Dim currKey As DictionaryEntry
                Dim width As Single = 0
                For Each currKey In _devices
                    Dim key As String = CType(currKey.Key, String)
                    Dim listItem As ListViewItem = New ListViewItem()

                    bLstView.CreateNewBaslerSubItems()
                    bLstView.AddBaslerSubItem(_devices.Item(key).Description, Nothing)
                    bLstView.AddBaslerSubItem(_devices.Item(key).Model, Nothing)
                    bLstView.AddBaslerSubItem(_devices.Item(key).SerialNumber, Nothing)
                    If _devices.Item(key).IPAddress = "" OrElse _devices.Item(key).IPPort = "" Then
                        bLstView.AddBaslerSubItem(_devices.Item(key).IPAddress, Nothing)
                    Else
                        bLstView.AddBaslerSubItem(String.Format("{0}:{1}", _devices.Item(key).IPAddress, _devices.Item(key).IPPort.Trim()), Nothing)
                    End If
                    bLstView.AddBaslerSubItem(_devices.Item(key).ComPort, Nothing)

                    If Not String.IsNullOrEmpty(_devices.Item(key).PhoneNumber) Then
                        Dim desc As String = String.Format("{0}{2}{1}", _devices.Item(key).PhoneNumber, _devices.Item(key).ModemComPort, MODEM_DESC_SPLITTER)
                        If Not String.IsNullOrWhiteSpace(_devices.Item(key).ModemInitializationString) Then
                            desc = desc & "@" & _devices.Item(key).ModemInitializationString
                        End If
                        bLstView.AddBaslerSubItem(desc, Nothing)
                    Else
                        bLstView.AddBaslerSubItem(String.Empty, Nothing)
                    End If

                    ' The default method converted to Integer picks the label from the offered
                    ' list. The same integer is stored as the cell's object, and
                    ' GetDeviceInfoFromSelectedItem passes it to GetConnectMethodByIndex.
                    Dim connMethodIndex As Integer = CInt(_devices.Item(key).DefaultConnectMethod)
                    Dim conMethodItem As String = GetConnectMethodItemByIndex(_connMethodsList, connMethodIndex, _isUsbViaSerial)
                    bLstView.AddBaslerSubItem(conMethodItem, connMethodIndex)
                    bLstView.AddItemWithBaslerSubItems(listItem)

                    ' Measure width of items for resizeing
                    For i As Integer = 0 To bLstView.Columns.Count - 1
                        ' Runs after the row is added, so each cell's text can be measured. The
                        ' widest cell seen so far is kept per column.
                        sizeF = g.MeasureString(listItem.SubItems(i).Text, listItem.SubItems(i).Font)
                        width = sizeF.Width
                        If width > maxWidth(i) Then
                            maxWidth(i) = width
                        End If
                    Next
                    listItem = Nothing
                Next
            End If

            bLstView.Sorting = SortOrder.Ascending

            'Resize Columns
            If _devices Is Nothing OrElse _devices.Count = 0 Then
                For i As Integer = 0 To bLstView.Columns.Count - 1
                    bLstView.Columns(i).Width = tempWidth(i) + 10
                Next
            Else
                For i As Integer = 0 To bLstView.Columns.Count - 1
                    If tempWidth(i) < maxWidth(i) Then
                        bLstView.Columns(i).Width = maxWidth(i) + 10
                    Else
                        bLstView.Columns(i).Width = tempWidth(i) + 10
                    End If
                Next
            End If
            bLstView.EndUpdate()
            bLstView = Nothing
        End Using
        ' After every refresh, the view's connect method selection goes back to the first offered
        ' method.
        RaiseEvent SetViewConnectMethod(0) 'sets the ConnectionMethod Combobox to 0
    End Sub

    ''' <summary>
    ''' Needs a selected row. It rebuilds an entry from cell text in the column order written by
    ''' UpdateListViewFromDeviceDirectory.
    ''' </summary>
    Protected Overridable Function GetDeviceInfoFromSelectedItem(ByVal lstView As BaslerListView) As DeviceDirectory
        Dim dev As DeviceDirectory = New DeviceDirectory()
        Dim subItems() As BaslerListViewSubItem = lstView.GetBaslerSubItems(lstView.SelectedItems(0))

        With dev
            .Description = subItems(0).Text
            .Model = subItems(1).Text
            .SerialNumber = subItems(2).Text

            Dim colon As String = ":"
            Dim ipParts As String() = subItems(3).Text.Split(colon.ToCharArray)
            ' "address:port" splits into exactly two parts. Otherwise the whole cell is the
            ' address, and the port is the model's default from _availableDevices, which
            ' InitializeBase must have supplied.
            If ipParts.Length = 2 Then
                .IPAddress = ipParts(0).Trim
                .IPPort = ipParts(1).Trim
            Else
                .IPAddress = subItems(3).Text.Trim
                .IPPort = _availableDevices.Item(.Model).Conn_IPPort
            End If

            .ComPort = subItems(4).Text
            Dim dtModem As String = subItems(5).Text
            If Not String.IsNullOrEmpty(dtModem) Then
                ' Part 1 exists whenever the cell came from the list refresh, because that always
                ' inserts the splitter. A third part, when present, is the init string.
                Dim splitModemProps As String() = dtModem.Split(MODEM_DESC_SPLITTER)
                .PhoneNumber = splitModemProps(0)

                .ModemConnectionComPort = splitModemProps(1)
                If splitModemProps.Length > 2 Then
                    .ModemInitializationString = splitModemProps(2)
                End If
            End If

            ' The cell object holds the list index stored during refresh. An index that is out of
            ' range becomes Unknown through the instance GetConnectMethodByIndex.
            Dim index As Integer = CInt(subItems(6).BaslerObject)
            .DefaultConnectMethod = GetConnectMethodByIndex(index)
        End With
        Return dev
    End Function

    ''' <summary>
    ''' Instance wrapper over the shared lookup using _connMethodsList. Any exception is logged and
    ''' turned into Unknown instead of being thrown.
    ''' </summary>
    Protected Overridable Function GetConnectMethodByIndex(ByVal index As Integer) As IConnection.ConnectionMethod
        Dim method As IConnection.ConnectionMethod
        Try
            method = GetConnectMethodByIndex(_connMethodsList, index)
        Catch ex As Exception
            log.Error(ex)
            method = IConnection.ConnectionMethod.Unknown
        End Try
        Return method
    End Function

    Protected Overridable Function GetIndexOfConnectMethod(ByVal method As IConnection.ConnectionMethod) As Integer
        Dim idx As Integer

        Try
            ' IndexOf returns -1 when the method is not among the offered single methods, for
            ' example Unknown or a method left out of _connMethodsList.
            idx = Array.IndexOf(GetConnectMethodsList(_connMethodsList), method)
        Catch ex As Exception
            log.Error(ex)
            idx = -1
        End Try

        Return idx
    End Function

    ''' <summary>
    ''' Checks only the field that the entry's default method needs and shows a warning on the first
    ''' failure. USB and any other method pass without checks.
    ''' </summary>
    Protected Overridable Function IsValidDeviceInfo(ByVal device As DeviceDirectory) As Boolean
        ' Validate
        With device
            Select Case .DefaultConnectMethod
                Case IConnection.ConnectionMethod.Ethernet
                    If (.IPAddress = "") Then
                        MessageBox.Show(ml_string(70, "Please enter a valid IP Address."), ml_string(71, "Invalid IP Address"), _
                                        MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If
                Case IConnection.ConnectionMethod.Serial
                    Dim portNumber As String = .ComPort
                    ' For example, "COM3" becomes "3" and passes, while "COM" leaves an empty
                    ' string and "COMx" is not numeric, so both fail.
                    portNumber = portNumber.Replace("COM", "")
                    If (portNumber = String.Empty OrElse Not IsNumeric(portNumber)) Then
                        MessageBox.Show(ml_string(72, "Please select a valid COM Port."), ml_string(73, "Invalid COM Port"), _
                                        MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If
                Case IConnection.ConnectionMethod.Modem
                    If (.PhoneNumber = "") Then
                        MessageBox.Show(ml_string(74, "Please enter a valid Phone Number."), ml_string(75, "Invalid Phone Number"), _
                                        MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If
            End Select
        End With

        Return True
    End Function

    Protected Overridable Sub UpdateSelectedDeviceFromListView(ByVal lstView As BaslerListView)
        ' Errors while reading the selection are logged, not rethrown, so a bad row does not break
        ' the view.
        Try
            If lstView.SelectedItems.Count > 0 Then
                Dim DeviceInfo As DeviceDirectory = GetDeviceInfoFromSelectedItem(lstView)

                ' Update device information so it is accessible throughout the application
                SetSelectedDevice(DeviceInfo)

                ' Update Connection method
                Dim index As Integer = GetIndexOfConnectMethod(DeviceInfo.DefaultConnectMethod)
                ' Passes -1 when the entry's default method is not offered.
                RaiseEvent SetViewConnectMethod(index)
            End If
        Catch ex As Exception
            log.Error(ex)
        End Try
    End Sub

    Protected Overridable Sub View_Load()
        Using log.VerboseCall()
            Try
                ' Set Default User Values by View
                RaiseEvent SetViewDefaultUserValues()

                Dim user As WindowsIdentity = WindowsIdentity.GetCurrent
                ' Persisted form values are loaded before the events that push them to the view.
                _userValues.Initialize()
                log.VerboseFormat("Category {0}", CType(_userValues.ConnectCategory, IConnection.ConnectionCategory))
                RaiseEvent SetViewConnectCategory(CType(_userValues.ConnectCategory, IConnection.ConnectionCategory))
                RaiseEvent SetViewUserValues(_userValues)
                log.InfoFormat("{0} Device Directory Values used.", user.Name)

                ' Initialize device directory
                _userDevices.Initialize()
                ParseRestoredDevices(_userDevices)
                RaiseEvent UpdateViewListView()
            Catch ex As Exception
                log.Error(ex)
            End Try
        End Using
    End Sub

    Protected Overridable Sub View_Closing()
        Try
            ' Pulls the view's current values and persists them. A failure is logged so that
            ' closing still goes on.
            SaveUserValues()
        Catch ex As Exception
            log.Error(ex)
        End Try
    End Sub

    Protected Overridable Sub SetConnectMethod(ByVal method As IConnection.ConnectionMethod)
        Me._connectMethod = method
    End Sub

    Protected Overridable Sub SetSelectedCategory(ByVal category As IConnection.ConnectionCategory)
        Me._selectedCategory = category
    End Sub

    Protected Overridable Sub SetSelectedDevice(ByVal device As DeviceDirectory)
        _selectedDevice = device
    End Sub

    ''' <summary>
    ''' Pre-fills the add dialog from a discovered device. Whatever the dialog result, the directory
    ''' is then saved and the view is told to redraw the list and control states.
    ''' </summary>
    Protected Overridable Sub AddDiscoveredDevice(ByVal model As String, ByVal ipAddress As String, ByVal port As String,
                                      Optional ByVal description As String = "", Optional ByVal serialNumber As String = "")
        Try
            If _devices Is Nothing Then _devices = New DeviceDirectoryCollection()

            Dim controller As AddEditDeviceDirectoryController = New AddEditDeviceDirectoryController
            Dim view As AddEditDeviceDirectoryView = New AddEditDeviceDirectoryView

            controller.Initialize(ml_string(88, "Add Device Directory Entry"), _devices, IConnection.ConnectionMethod.Ethernet,
                                  _availableDevices, _connMethodsList, _isUsbViaSerial, Nothing, "")
            view = controller.View
            With view
                .uiModel.Text = model
                .uiSerialNumber.Text = serialNumber

                ' The four address fields are filled only when the address splits into exactly
                ' four parts. Otherwise they are left to the dialog.
                Dim ipArr As String() = ipAddress.Split("."c)
                If ipArr.Length = 4 Then
                    .uiIPAddress1.Text = ipArr(0)
                    .uiIPAddress2.Text = ipArr(1)
                    .uiIPAddress3.Text = ipArr(2)
                    .uiIPAddress4.Text = ipArr(3)
                End If

                .uiIPPort.Text = port
                ' The port stays editable so the user can change the discovered port.
                .uiIPPort.ReadOnly = False

                If description <> "" Then .uiDescription.Text = description
            End With

            view.ShowDialog()
            view.Dispose()
            SaveDeviceDirectory()
            RaiseEvent UpdateViewListView()
            RaiseEvent UpdateViewControlStates()
        Catch ex As Exception
            log.Error(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Unlike AddDiscoveredDevice, this has no Try, so exceptions reach the caller. The model also
    ''' fills the description.
    ''' </summary>
    Protected Sub AddDiscoveredUSBDevice(ByVal model As String, ByVal serialNumber As String)
        If _devices Is Nothing Then _devices = New DeviceDirectoryCollection()

        Dim controller As AddEditDeviceDirectoryController = New AddEditDeviceDirectoryController
        Dim view As AddEditDeviceDirectoryView = New AddEditDeviceDirectoryView

        controller.Initialize(ml_string(88, "Add Device Directory Entry"), _devices, IConnection.ConnectionMethod.USB, _availableDevices,
                              _connMethodsList, _isUsbViaSerial, Nothing, "")
        view = controller.View
        With view
            .uiModel.Text = model
            .uiSerialNumber.Text = serialNumber
            .uiDescription.Text = model
        End With

        view.ShowDialog()
        view.Dispose()
        SaveDeviceDirectory()
        RaiseEvent UpdateViewListView()
        RaiseEvent UpdateViewControlStates()
    End Sub

    ''' <summary>
    ''' Values are copied into the dialog and written back only on OK, so Cancel leaves
    ''' advProperties unchanged. Finally disposes the dialog even if the write-back throws.
    ''' </summary>
    Public Overridable Sub OpenAdvancedProperties(ByVal advProperties As AdvancedConnectionProperties)
        Dim advView As AdvancedConnectionPropertiesView = New AdvancedConnectionPropertiesView()
        With advView
            .AutoReconnectAttempts = advProperties.AutoReconnectMaxAttempts
            .AutoReconnectDelay = advProperties.AutoReconnectDelay
            .AutoReconnectEnable = advProperties.AutoReconnectEnable
            .DownloadAfterInitConnect = advProperties.DownloadAfterInitConnect
            .DownloadAfterReconnect = advProperties.DownloadAfterReconnect
            .DownloadAfterInitConnectEnable = Me._initConnectOptionEnable
        End With

        Try
            If (advView.ShowDialog() = DialogResult.OK) Then
                advProperties.AutoReconnectEnable = advView.AutoReconnectEnable
                advProperties.AutoReconnectDelay = advView.AutoReconnectDelay
                advProperties.AutoReconnectMaxAttempts = advView.AutoReconnectAttempts
                advProperties.DownloadAfterReconnect = advView.DownloadAfterReconnect
                advProperties.DownloadAfterInitConnect = advView.DownloadAfterInitConnect
            End If
        Finally
            If advView IsNot Nothing Then advView.Dispose()
        End Try
    End Sub

#Region "Protected Methods"

    ''' <summary>
    ''' Must run before the list or dialogs are used, because it supplies the model table and the
    ''' USB-via-serial flag they read.
    ''' </summary>
    Protected Overridable Sub InitializeBase(ByVal connectionMethod As IConnection.ConnectionMethod, ByVal availableDevices As AvailableDevices,
                                             ByVal isUsbViaSerial As Boolean)
        Me._connectMethod = connectionMethod
        Me._availableDevices = availableDevices
        Me._isUsbViaSerial = isUsbViaSerial
    End Sub

    ''' <summary>
    ''' Parses the restored devices and populates the _devices object.
    ''' </summary>
    ''' <param name="restoredDevices">List of devices deserialized from the file.</param>
    ''' <remarks>
    ''' Once restored devices are verified as being valid, they should be assigned to the _devices object.
    ''' A valid device contains no errors and no items are null.
    ''' </remarks>
    ''' <returns>True if the restored devices were valid.</returns>
    Protected Overridable Function ParseRestoredDevices(ByVal restoredDevices As DeviceDirectoryConfigSettings) As Boolean
        Try
            Dim noDevices As DeviceDirectoryCollection = Nothing     'set null before initializing in case validation eoll
            Dim user As WindowsIdentity = WindowsIdentity.GetCurrent
            Dim index As Integer = 0
            Dim currDevice As DeviceDirectory

            ' Starts cleared so a failed parse leaves no partial directory behind.
            _devices = noDevices
            ' A Nothing array returns False. An empty array returns True and leaves _devices
            ' Nothing.
            If restoredDevices.Devices IsNot Nothing Then
                If restoredDevices.Devices.Length > 0 Then
                    _devices = New DeviceDirectoryCollection()
                    ' Each entry is split on ';'. For example, "d;m;s;ip;port;mac;com;phone;1"
                    ' gives 9 fields with method 1, and one more field also sets the modem COM
                    ' port. An entry with fewer than 9 fields discards the whole directory and
                    ' returns False.
                    For index = 0 To restoredDevices.Devices.Length - 1
                        currDevice = New DeviceDirectory()
                        Dim stringArray As String() = restoredDevices.Devices(index).Split(SEP_DEVICE_ITEM.ToCharArray)
                        If stringArray.Length >= NUM_OF_DEVICE_ATTRIBUTES Then
                            With currDevice
                                .Description = stringArray(0).Trim()
                                .Model = stringArray(1).Trim()
                                .SerialNumber = stringArray(2).Trim()
                                .IPAddress = stringArray(3).Trim()
                                .IPPort = stringArray(4).Trim()
                                .MacAddress = stringArray(5).Trim()
                                .ComPort = stringArray(6).Trim()
                                .PhoneNumber = stringArray(7).Trim()
                                ' CType from String to an enum converts numeric text, which
                                ' matches the number CreateUserDeviceDirectory writes. Non-numeric
                                ' text throws, and the Catch below sets _devices to Nothing.
                                .DefaultConnectMethod = CType(stringArray(8).Trim(), IConnection.ConnectionMethod)
                                If stringArray.Length >= NUM_OF_DEVICE_ATTRIBUTES + 1 Then
                                    .ModemConnectionComPort = stringArray(9).Trim()
                                End If
                                If stringArray.Length >= NUM_OF_DEVICE_ATTRIBUTES + 2 Then
                                    .ModemInitializationString = stringArray(10).Trim()
                                End If
                            End With
                            _devices.Add(currDevice.Description, currDevice)
                        Else
                            _devices = noDevices
                            log.InfoFormat("{0} Device Directory Item not valid.  New Directory created.", user.Name)
                            Return False
                        End If
                        currDevice = Nothing
                    Next
                End If
            Else
                log.InfoFormat("{0} Device Directory not valid.  New Directory created.", user.Name)
                Return False
            End If

            log.InfoFormat("{0} Device Directory used.", user.Name)

        Catch ex As Exception
            log.Error(ex)
            _devices = Nothing
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Sets the StringCollection to populate in the config setting that contains the list of devices.
    ''' </summary>
    ''' <remarks>Contains a delimited list of attribues to be saved/restored over application sessions.</remarks>
    Protected Overridable Function CreateUserDeviceDirectory() As Boolean
        Try
            If _devices.Count >= 0 Then
                Dim currDevice As DictionaryEntry
                Dim serializedDevices(_devices.Count - 1) As String
                Dim count As Integer = 0

                For Each currDevice In _devices
                    Dim key As String = CType(currDevice.Key, String)
                    Dim project As DeviceDirectory = _devices.Item(key)
                    ' Writes 11 fields in the order ParseRestoredDevices reads them. The method is
                    ' written as its number through CType to String, and field 10 comes from
                    ' ModemComPort.
                    serializedDevices(count) = project.Description & SEP_DEVICE_ITEM & project.Model & SEP_DEVICE_ITEM &
                        project.SerialNumber & SEP_DEVICE_ITEM & project.IPAddress & SEP_DEVICE_ITEM & project.IPPort & SEP_DEVICE_ITEM &
                        project.MacAddress & SEP_DEVICE_ITEM & project.ComPort & SEP_DEVICE_ITEM & project.PhoneNumber & SEP_DEVICE_ITEM &
                        CType(project.DefaultConnectMethod, String) & SEP_DEVICE_ITEM & project.ModemComPort & SEP_DEVICE_ITEM & project.ModemInitializationString
                    project = Nothing
                    count = count + 1
                Next
                _userDevices.Devices = serializedDevices
            Else
                Dim emptyDevices(-1) As String
                _userDevices.Devices = emptyDevices
            End If
        Catch ex As Exception
            log.Error(ex)
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Does nothing while _devices is Nothing. Settings are saved only when serialization returned
    ''' True.
    ''' </summary>
    Protected Overridable Sub SaveDeviceDirectory()
        If _devices IsNot Nothing Then
            If CreateUserDeviceDirectory() Then
                _userDevices.Save()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Error checks the restored values and populates the UI with the valid options.
    ''' </summary>
    ''' <returns>True if the restored values were applied.</returns>
    Protected Overridable Function GetRestoredUserValues(ByVal restoredValues As DeviceDirectoryFormConfigSettings) As Boolean
        Using log.VerboseCall()
            Try
                Dim user As WindowsIdentity = WindowsIdentity.GetCurrent
                ' Keeps the passed object itself as _userValues, then raises the category before
                ' the full values.
                _userValues = restoredValues
                log.VerboseFormat("Category {0}", CType(_userValues.ConnectCategory, IConnection.ConnectionCategory))
                RaiseEvent SetViewConnectCategory(CType(_userValues.ConnectCategory, IConnection.ConnectionCategory))       'triggers UI events
                RaiseEvent SetViewUserValues(_userValues)       'populates UI
                log.InfoFormat("{0} Device Directory Values used.", user.Name)
            Catch ex As Exception
                log.Error(ex)
                Return False
            End Try
            Return True
        End Using
    End Function

    ''' <summary>
    ''' A fresh default settings object is filled by the view's handlers. With no handler attached,
    ''' the defaults are what gets saved.
    ''' </summary>
    Protected Overridable Sub SaveUserValues()
        Dim settings As DeviceDirectoryFormConfigSettings = New DeviceDirectoryFormConfigSettings()
        RaiseEvent GetViewUserValues(settings)
        SaveUserValues(settings)
    End Sub

    Protected Overridable Sub SaveUserValues(ByVal userValues As DeviceDirectoryFormConfigSettings)
        ' Values go into the existing _userValues, and that instance is the one saved.
        _userValues.CopyFrom(userValues)
        _userValues.Save()         'Save user values
    End Sub

#End Region

#Region "Private Methods"

    ''' <summary>
    ''' An add starts from the current _connectMethod, while an edit starts from the entry's default
    ''' method. After the dialog closes, the directory is saved and the list redrawn, whatever the
    ''' outcome.
    ''' </summary>
    Private Sub OpenAddEditDeviceView(ByVal title As String, ByVal lstView As BaslerListView, ByVal selectedDevice As DeviceDirectory)
        Dim controller As AddEditDeviceDirectoryController = New AddEditDeviceDirectoryController
        Dim method As IConnection.ConnectionMethod = _connectMethod

        If selectedDevice IsNot Nothing Then method = selectedDevice.DefaultConnectMethod

        controller.Initialize(title, _devices, method, _availableDevices, _connMethodsList, _isUsbViaSerial,
                              selectedDevice, _pluginName)
        controller.View.ShowDialog()
        controller.View.Dispose()
        SaveDeviceDirectory()
        UpdateListViewFromDeviceDirectory(lstView)
        RaiseEvent UpdateViewControlStates()
    End Sub

#End Region

#End Region

End Class
