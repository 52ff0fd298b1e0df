' Defines both directions between the connection dialog and its controller. Events carry the
' view's requests and queries out to the controller, and the Subs and Functions let the controller
' push values, control states and list refreshes back into the view. The list-view events pass the
' BaslerListView itself, so the handler works on the control the view hands it. Initialize's last
' three arguments match the Name, ConnectionMethods and CommSettings of a DevicePlugins.Plugin.
Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.CustomControls

''' <summary>
''' The connection dialog as NewConnectionController drives it (ConnectionView implements it). The
''' events are the view's requests; those with a ByRef argument get their answer written into it.
''' </summary>
Public Interface IConnectionView

    Event AddEventToEventsList(ByVal eventString As String)
    Event AddEventToLog(ByVal key As String, ByVal eventMessage As String)
    Event AddExceptionToLog(ByVal ex As Exception, ByVal showUserMsgBox As Boolean)

    Event InitListView(ByVal listView As BaslerListView)
    Event ViewLoading()
    Event ViewClosing()
    Event SetSelectedDevice(ByVal device As DeviceDirectory)
    Event SetConnectMethod(ByVal method As IConnection.ConnectionMethod)
    Event SetSelectedCategory(ByVal category As IConnection.ConnectionCategory)
    Event UpdateSelectedDeviceFromListView(ByVal listView As BaslerListView)
    Event UpdateListViewFromDeviceDirectory(ByVal listView As BaslerListView)
    Event AddDevice(ByVal listView As BaslerListView)
    Event EditSelectedDevice(ByVal listView As BaslerListView)
    Event DeleteSelectedDevice(ByVal listView As BaslerListView)
    Event AddDiscoveredDevice(ByVal model As String, ByVal ipAddress As String, ByVal port As String, ByVal deviceID As String, ByVal serialNumber As String)
    Event AddDiscoveredUSBDevice(ByVal model As String, ByVal serialNumber As String)
    ''' <summary>
    ''' With no handler attached, a ByRef argument keeps the value the view put in it before raising
    ''' the event, so that value is the default answer; the same holds for the other Get and IsValid
    ''' events below.
    ''' </summary>
    Event GetDeviceCount(ByRef count As Integer)
    Event GetConnectMethod(ByRef method As IConnection.ConnectionMethod)
    ''' <summary>
    ''' This event and the next convert between a position in the method list and a method; the
    ''' position is the index that SetViewConnectMethod takes.
    ''' </summary>
    Event GetConnectMethodByIndex(ByRef method As IConnection.ConnectionMethod, ByVal index As Integer)
    Event GetIndexOfConnectMethod(ByRef index As Integer, ByVal method As IConnection.ConnectionMethod)
    Event GetDeviceInfoFromSelectedItem(ByVal listView As BaslerListView, ByRef deviceInfo As DeviceDirectory)
    Event GetConnectMethodItems(ByRef items As String())
    Event IsValidDeviceInfo(ByVal deviceInfo As DeviceDirectory, ByRef isValid As Boolean)
    Event OpenAdvancedProperties(ByVal advProperties As AdvancedConnectionProperties)

    Sub Initialize(ByVal viewTitle As String, ByVal connectButtonText As String, ByVal connList As IConnection.ConnectionMethod, ByVal pluginName As String, ByVal commSettings As CommSettings)
    Function ShowView(ByVal owner As ContainerControl) As DialogResult
    Sub SetViewDefaultUserValues()
    Sub SetViewConnectMethod(ByVal index As Integer)
    Sub SetViewConnectCategory(ByVal category As IConnection.ConnectionCategory)
    Sub GetViewUserValues(ByVal userValues As DeviceDirectoryFormConfigSettings)
    Sub SetViewUserValues(ByVal userValues As DeviceDirectoryFormConfigSettings)
    Sub UpdateViewControlStates()
    Sub UpdateViewListView()
    ''' <summary>
    ''' The category comes back as an Integer through the ByRef argument, while
    ''' SetViewConnectCategory takes the ConnectionCategory enum, so callers convert between the
    ''' two.
    ''' </summary>
    Sub GetConnectCategoryValue(ByRef connectCategory As Integer)

End Interface
