' Acts as a two-way relay between the connection dialog and the shared connection logic in
' BaseConnectionController. Events the base raises on Me are forwarded as calls onto the view.
' Events the view raises are forwarded to base methods. Requests that need an answer travel as
' ByRef event arguments, which the handler fills in before control returns to the raiser.
' Initialize creates the view, so it must run before ShowView or any forwarding handler, because
' every handler dereferences _view. Callers read the outcome through ConnectMethod and
' SelectedDevice, which only expose the base values.
Imports Basler.IXSATRO
Imports Basler.IXSATRO.Communications
Imports Basler.TracerX

Public Class NewConnectionController
    Inherits BaseConnectionController
    Implements IConnectionController

    ''' <summary>
    ''' Shadows hides the base class logger, so this class logs under its own category name.
    ''' </summary>
    Private Shadows ReadOnly log As Logger = Logger.GetLogger("Basler.DeviceLibrary.NewConnectionController")
    Dim _connectMethod As IConnection.ConnectionMethod = IConnection.ConnectionMethod.NONE
    ''' <summary>
    ''' WithEvents makes the Handles _view.X clauses below attach whenever this field is assigned;
    ''' it stays Nothing until Initialize runs.
    ''' </summary>
    Private WithEvents _view As IConnectionView
    ''' <summary>
    ''' Flag set of the allowed connection methods; it is handed to the view and used to build the
    ''' method drop-down items.
    ''' </summary>
    Dim _connList As IConnection.ConnectionMethod = IConnection.ConnectionMethod.CONN_ALL
    Dim _downloadAfterInitConnect As Boolean

    ''' <summary>
    ''' Keeps its own copy of the allowed methods after passing the same values to the base
    ''' constructor.
    ''' </summary>
    Public Sub New(pluginName As String, connList As IConnection.ConnectionMethod,
                       commSettings As CommSettings)
        MyBase.New(pluginName, connList, commSettings)
        _connList = connList
        _downloadAfterInitConnect = commSettings.DownloadAfterInitConnect
    End Sub

    Public Sub Initialize(defaultConnection As IConnection.ConnectionMethod, availableDevices As AvailableDevices,
                              Optional viewTitle As String = "*EMPTY*",
                              Optional connectButtonText As String = "*EMPTY*",
                              Optional allowModem As Boolean = True
                             ) Implements IConnectionController.Initialize
        ' "*EMPTY*" is a sentinel meaning the caller gave no text, so the localized default from
        ' the string table is used instead.
        If viewTitle = "*EMPTY*" Then
            viewTitle = MLString.ml_string(92, "Basler Device Connection")
        End If
        If connectButtonText = "*EMPTY*" Then
            connectButtonText = MLString.ml_string(42, "Connect")
        End If

        ' Assigned before InitializeBase, since any Handles Me forwarding handler that fires from
        ' then on calls _view without a null check.
        _view = New ConnectionView()

        InitializeBase(defaultConnection, availableDevices, MyBase.CommSettings.IsUsbViaSerial)

        Dim ipPort As String
        If String.IsNullOrEmpty(PluginName) = False Then
            ipPort = availableDevices(PluginName).Conn_IPPort
        End If

        _view.Initialize(viewTitle, connectButtonText, _connList, PluginName, CommSettings)
    End Sub
    Public Event AddEventToEventsList As IConnectionController.AddEventToEventsListEventHandler Implements IConnectionController.AddEventToEventsList
    Public Event AddEventToLog As IConnectionController.AddEventToLogEventHandler Implements IConnectionController.AddEventToLog
    Public Event AddExceptionToLog As IConnectionController.AddExceptionToLogEventHandler Implements IConnectionController.AddExceptionToLog
    ''' <summary>
    ''' Shadows rather than Overrides: the interface member only reports the base value, so callers
    ''' see whatever method the base recorded during the dialog.
    ''' </summary>
    Public Shadows ReadOnly Property ConnectMethod As IConnection.ConnectionMethod Implements IConnectionController.ConnectMethod
        Get
            Return MyBase.ConnectMethod
        End Get
    End Property

    Public Shadows ReadOnly Property SelectedDevice As DeviceDirectory Implements IConnectionController.SelectedDevice
        Get
            Return MyBase.SelectedDevice
        End Get
    End Property

    ''' <summary>
    ''' Has nothing to release; it satisfies the interface, and NewConnectionSelector still calls it
    ''' after every dialog.
    ''' </summary>
    Public Sub Destroy() Implements IConnectionController.Destroy

    End Sub

    ''' <summary>
    ''' Returns the view's DialogResult; NewConnectionSelector reads ConnectMethod and
    ''' SelectedDevice only when this is OK.
    ''' </summary>
    Public Function ShowView(Optional owner As ContainerControl = Nothing) As DialogResult Implements IConnectionController.ShowView
        Return _view.ShowView(owner)
    End Function

    ''' <summary>
    ''' From here to GetConnectCategoryValue_Handler, each event raised by the base class is relayed
    ''' one-to-one to the matching view method.
    ''' </summary>
    Private Sub SetViewDefaultUserValues_Handler() Handles Me.SetViewDefaultUserValues
        _view.SetViewDefaultUserValues()
    End Sub

    Private Sub SetViewConnectMethod_Handler(ByVal index As Integer) Handles Me.SetViewConnectMethod
        _view.SetViewConnectMethod(index)
    End Sub

    Private Sub SetViewConnectCategory_Handler(ByVal category As IConnection.ConnectionCategory) Handles Me.SetViewConnectCategory
        _view.SetViewConnectCategory(category)
    End Sub
    Private Sub GetViewUserValues_Handler(ByVal userValues As DeviceDirectoryFormConfigSettings) Handles Me.GetViewUserValues
        _view.GetViewUserValues(userValues)
    End Sub

    Private Sub SetViewUserValues_Handler(ByVal userValues As DeviceDirectoryFormConfigSettings) Handles Me.SetViewUserValues
        _view.SetViewUserValues(userValues)
    End Sub
    Private Sub UpdateViewControlStates_Handler() Handles Me.UpdateViewControlStates
        _view.UpdateViewControlStates()
    End Sub
    Private Sub UpdateViewListView_Handler() Handles Me.UpdateViewListView
        _view.UpdateViewListView()
    End Sub

    ''' <summary>
    ''' The view writes into the ByRef argument, so the base class gets the category value back once
    ''' the event returns.
    ''' </summary>
    Private Sub GetConnectCategoryValue_Handler(ByRef connectCategory As Integer) Handles Me.GetConnectCategoryValue
        _view.GetConnectCategoryValue(connectCategory)
    End Sub

#Region " Form Methods "
    ''' <summary>
    ''' Handlers in this region run the other way: view events are passed unchanged to the base
    ''' methods of the same name.
    ''' </summary>
    Private Sub _view_ViewClosing() Handles _view.ViewClosing
        MyBase.View_Closing()
    End Sub

    Private Sub _view_ViewLoading() Handles _view.ViewLoading
        MyBase.View_Load()
    End Sub

    Private Sub _view_AddDevice(ByVal listView As CustomControls.BaslerListView) Handles _view.AddDevice
        MyBase.AddDevice(listView)
    End Sub

    Private Sub _view_DeleteSelectedDevice(ByVal listView As CustomControls.BaslerListView) Handles _view.DeleteSelectedDevice
        MyBase.DeleteSelectedDevice(listView)
    End Sub

    Private Sub _view_EditSelectedDevice(ByVal listView As CustomControls.BaslerListView) Handles _view.EditSelectedDevice
        MyBase.EditSelectedDevice(listView)
    End Sub
    Private Sub _view_InitListView(ByVal listView As CustomControls.BaslerListView) Handles _view.InitListView
        MyBase.InitListView(listView)
    End Sub

    Private Sub _view_SetConnectMethod(ByVal method As IConnection.ConnectionMethod) Handles _view.SetConnectMethod
        MyBase.SetConnectMethod(method)
    End Sub

    Private Sub _view_SetSelectedCategory(ByVal category As IConnection.ConnectionCategory) Handles _view.SetSelectedCategory
        MyBase.SetSelectedCategory(category)
    End Sub

    Private Sub _view_SetSelectedDevice(ByVal device As DeviceDirectory) Handles _view.SetSelectedDevice
        MyBase.SetSelectedDevice(device)
    End Sub

    Private Sub _view_UpdateSelectedDeviceFromListView(ByVal listView As CustomControls.BaslerListView) Handles _view.UpdateSelectedDeviceFromListView
        MyBase.UpdateSelectedDeviceFromListView(listView)
    End Sub
    Private Sub _view_UpdateListViewFromDeviceDirectory(ByVal listView As CustomControls.BaslerListView) Handles _view.UpdateListViewFromDeviceDirectory
        MyBase.UpdateListViewFromDeviceDirectory(listView)
    End Sub

    Private Sub _view_AddDiscoveredDevice(model As String, ipAddress As String, port As String, deviceID As String, serialNumber As String) Handles _view.AddDiscoveredDevice
        MyBase.AddDiscoveredDevice(model, ipAddress, port, deviceID, serialNumber)
    End Sub

    Private Sub _view_AddDiscoveredUSBDevice(model As String, serialNumber As String) Handles _view.AddDiscoveredUSBDevice
        MyBase.AddDiscoveredUSBDevice(model, serialNumber)
    End Sub

    ''' <summary>
    ''' Query events answer through their ByRef parameter, and the view reads the value after
    ''' RaiseEvent returns.
    ''' </summary>
    Private Sub _view_GetConnectMethod(ByRef method As IConnection.ConnectionMethod) Handles _view.GetConnectMethod
        method = MyBase.ConnectMethod
    End Sub

    ''' <summary>
    ''' Overloads the previous handler by signature; it answers GetConnectMethodByIndex by turning a
    ''' drop-down position into a method.
    ''' </summary>
    Private Sub _view_GetConnectMethod(ByRef method As IConnection.ConnectionMethod, index As Integer) Handles _view.GetConnectMethodByIndex
        method = GetConnectMethodByIndex(index)
    End Sub

    Private Sub _view_GetDeviceCount(ByRef count As Integer) Handles _view.GetDeviceCount
        ' Reports zero when the base has no device collection yet, instead of failing on Nothing.
        If Devices Is Nothing Then
            count = 0
        Else
            count = Devices.Count
        End If
    End Sub

    Private Sub _view_GetDeviceInfoFromSelectedItem(lstView As CustomControls.BaslerListView, ByRef deviceInfo As DeviceDirectory) Handles _view.GetDeviceInfoFromSelectedItem
        deviceInfo = MyBase.GetDeviceInfoFromSelectedItem(lstView)
    End Sub

    Private Sub _view_GetConnectMethodItems(ByRef items As String()) Handles _view.GetConnectMethodItems
        ' The shared helper builds the display strings from the allowed-method set and the
        ' USB-via-serial flag.
        items = BaseConnectionController.GetConnectMethodItems(_connList, IsUsbViaSerial)
    End Sub

    Private Sub _view_IsValidDeviceInfo(deviceInfo As DeviceDirectory, ByRef isValid As Boolean) Handles _view.IsValidDeviceInfo
        isValid = MyBase.IsValidDeviceInfo(deviceInfo)
    End Sub

    Private Sub _view_GetIndexOfConnectMethod(ByRef index As Integer, method As IConnection.ConnectionMethod) Handles _view.GetIndexOfConnectMethod
        index = MyBase.GetIndexOfConnectMethod(method)
    End Sub

    Private Sub _view_OpenAdvancedProperties(advProperties As AdvancedConnectionProperties) Handles _view.OpenAdvancedProperties
        MyBase.OpenAdvancedProperties(advProperties)
    End Sub

#End Region

End Class
