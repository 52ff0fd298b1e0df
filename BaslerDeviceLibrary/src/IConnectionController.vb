' Declares a controller interface for the device connection dialog that inherits IController and
' adds no members of its own. Its only body is a block of event declarations inside #If False, so
' the compiler never sees them. Those signatures match the events NewConnectionView declares
' through IConnectionView.
Imports Basler.Communications.IConnection.ConnectionMethod
Imports Basler.Communications.IConnection.ConnectionCategory

#Region "Interface Definition"

''' <summary>
''' An implementer only needs IController's members, because nothing between here and End Interface
''' is compiled.
''' </summary>
Public Interface IConnectionController
    Inherits IController

#Region "Invoked Events"
    ' The view raises these through IConnectionView now (NewConnectionController handles them there),
    ' so the controller no longer declares them.
#If False Then
    Event SetSelectedDevice(ByVal device As DeviceDirectory)
    Event SetConnectMethod(ByVal connectMethod As Basler.Communications.IConnection.ConnectionMethod)

    Event SetSelectedCategory(ByVal category As ConnectionCategory)

    Event UpdateSelectedDeviceFromListView(ByVal list As ListView)
    Event UpdateListViewFromDeviceDirectory(ByVal list As ListView)

    Event AddDevice(ByVal list As ListView)
    Event EditSelectedDevice(ByVal list As ListView)
    Event DeleteSelectedDevice(ByVal list As ListView)

    Event AddDiscoveredDevice(ByVal model As String, ByVal ipAddress As String, ByVal port As String, ByVal deviceID As String)

    ''' <summary>
    ''' In these query-style declarations the ByRef parameter is how a handler hands its answer back
    ''' to the code that raised the event.
    ''' </summary>
    Event GetDeviceCount(ByRef count As Integer)

    Event GetConnectMethod(ByRef connectMethod As ConnectionMethod)
    Event GetConnectMethodByIndex(ByRef connectMethod As ConnectionMethod, ByVal index As Integer)
    Event GetIndexOfConnectMethod(ByRef index As Integer, ByVal connectMethod As ConnectionMethod)
    Event GetDeviceInfoFromSelectedItem(ByVal list As ListView, ByRef device As DeviceDirectory)
    Event GetConnectMethodItems(ByRef connectMethodItems As String())

    'If the DeviceInfo specified is NOT valid, return FALSE
    Event IsValidDeviceInfo(ByVal deviceInfo As DeviceDirectory, ByRef isValid As Boolean)

    Event OpenAdvancedProperties(ByVal advancedProperties As AdvancedConnectionProperties)
#End If
#End Region


End Interface

#End Region
