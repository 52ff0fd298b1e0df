Imports Basler.IXSATRO.Communications

''' <summary>
''' A connection dialog's controller as NewConnectionSelector uses it: set it up, show it, and read
''' back the chosen method and device.
''' </summary>
Public Interface IController

    Event AddEventToEventsList(ByVal eventString As String)
    Event AddEventToLog(ByVal key As String, ByVal eventMessage As String)
    Event AddExceptionToLog(ByVal ex As Exception, ByVal showUserMsgBox As Boolean)

    ReadOnly Property ConnectMethod() As IConnection.ConnectionMethod
    ReadOnly Property SelectedDevice() As DeviceDirectory

    Sub Initialize(ByVal defaultConnection As IConnection.ConnectionMethod, ByVal availableDevices As AvailableDevices,
                   Optional ByVal viewTitle As String = "*EMPTY*", Optional ByVal connectButtonText As String = "*EMPTY*",
                   Optional ByVal allowModem As Boolean = True)
    Function ShowView(Optional ByVal owner As ContainerControl = Nothing) As DialogResult
    Sub Destroy()

End Interface
