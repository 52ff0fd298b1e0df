' Declares the connection and protocol services of one application, which the manager receives
' through Initialize(app); Destroy is the matching teardown call. It exposes the connection
' parameters, communications, protocol objects and FileTransferManager. It offers whole-device
' read and edit calls for settings, logic and security, and calls to create, sync, reconnect and
' drop connections. Events are declared for connecting, connection creation, disconnects, file
' transfers and real-time saves. PauseRealTimeService and DisableRealTimeService are separate
' settable switches, and DisconnectRequested is read-only beside the settable
' UserRequestDisconnect.
Imports Basler.DeviceLibrary
Imports Basler.IXSATRO.DataLibrary

''' <summary>
''' The connection and protocol services of an application (implemented by ServiceManager).
''' </summary>
Public Interface IServiceManager
    Event EventOccurredForTesting()
    Event ConnectingToDevice()
    Event DeviceConnected(ByVal e As Communications.ConnectedEventArgs)
    Event DeviceConnectionCreated(ByVal sender As Object, ByVal e As EventArgs)
    Event DisconnectRequestedByUser()
    Event ConnectionDestroyed(ByVal e As Communications.DisconnectedEventArgs)
    Event ClearRTSettings()
    Event LowLevelReceiveTimeOut()
    Event FileTransferComplete(ByVal e As EventArgs)
    ''' <summary>
    ''' Carries the same three arguments as SaveRTSetting below: address, raw bytes and the
    ''' real-time flag.
    ''' </summary>
    Event SavingRTSetting(ByVal address As String, ByVal value As Byte(), ByVal isRealTimeSetting As Boolean)
    ReadOnly Property ConnectionParams As Basler.DeviceLibrary.Connector.ConnectionParameters
    ReadOnly Property Dac As BaseDac
    ReadOnly Property Comm As Basler.DeviceLibrary.ICommunications
    ReadOnly Property Protocol As BEProtocol
    ReadOnly Property BaseProtocol As Basler.DeviceLibrary.BaseBEProtocol
    ReadOnly Property FileTransferManager As FileTransferManager
    Property UserRequestDisconnect As Boolean
    Property UserRequestReconnect As Boolean
    Property DisableCustomReads As Boolean
    Property PauseRealTimeService As Boolean
    Property DisableRealTimeService As Boolean
    ReadOnly Property DeviceInfo As Basler.DeviceLibrary.DeviceInfo
    ReadOnly Property DisconnectRequested As Boolean
    Sub Initialize(ByVal app As IApplication)
    Sub Destroy()
    Function ReadAllSettings(ByVal readLogic As Boolean) As Boolean
    Function EditAllSettings(Optional ByVal sendLogic As Boolean = False) As Boolean
    Function ReadAllLogic() As Boolean
    Function EditAllLogic() As Boolean
    Function ReadAllSecurity() As Boolean
    Function EditAllSecurity() As Boolean
    Function ReadDeviceInfo() As Boolean
    ''' <summary>
    ''' cancelled is ByRef and optional, so only a caller that passes a variable can see it.
    ''' promptForSave defaults to True.
    ''' </summary>
    Function RequestSave( Optional ByVal promptForSave As Boolean = True, Optional ByRef cancelled As Boolean = False, Optional ByVal owner As ContainerControl = Nothing) As Boolean
    Function GetTotalRTTimeouts() As Long
    Function CreateConnection(ByVal deviceParams As Communications.DeviceDirectory) As Boolean
    ''' <summary>
    ''' Unlike the overload that takes only a DeviceDirectory, this one names the connection method.
    ''' Its defaults are a fresh connect (isReconnect False), no settings compare or file data, and
    ''' an rtServiceTimeOut of 5000.
    ''' </summary>
    Function CreateConnection(ByVal connMethod As Communications.IConnection.ConnectionMethod, ByVal selectedDevice As Communications.DeviceDirectory, Optional ByVal isSettingsCompare As Boolean = False, Optional ByVal fileData As DataLibrary.SettingsFileData = Nothing, Optional ByVal isReconnect As Boolean = False, Optional ByVal rtServiceTimeOut As Integer = 5000) As Boolean
    Function DestroyConnection(ByVal e As Communications.DisconnectedEventArgs) As Boolean
    Function IsValidComms() As Boolean
    ''' <summary>
    ''' enableRTServiceOnComplete defaults to True and downloadAfterConnect to False.
    ''' </summary>
    Function SyncDataWithDevice(Optional ByVal isSettingsCompare As Boolean = False, Optional ByVal fileData As IXSATRO.DataLibrary.SettingsFileData = Nothing, Optional ByVal enableRTServiceOnComplete As Boolean = True, Optional ByVal downloadAfterConnect As Boolean = False) As Boolean
    ''' <summary>
    ''' By default the disconnect is treated as not requested, a message is shown, and
    ''' finalizeWithDevice is True.
    ''' </summary>
    Sub ForceDisconnect(ByVal description As String, Optional ByVal requested As Boolean = False, Optional ByVal displayMessage As Boolean = True, Optional ByVal finalizeWithDevice As Boolean = True)
    Sub SaveRTSetting(ByVal address As String, ByVal value As Byte(), ByVal isRealTimeSetting As Boolean)
    Function AutoReconnect() As Boolean
    Sub DoDelayWithSleepOption(ByVal delayTimeMs As Integer, Optional ByVal sleepWhileWaiting As Boolean = False)
    Sub RunRTServiceOnce()
    Sub UpdateCustomRealTimeKeys(ByVal keys As IEnumerable(Of String), ByVal dataTypes As IEnumerable(Of Utilities.DeviceDataType))
    ''' <summary>
    ''' request defaults to Nothing and showTxEvents to True.
    ''' </summary>
    Function GetNewRequestArgs(Optional ByVal request As Communications.RequestParameters = Nothing, Optional ByVal showTxEvents As Boolean = True) As DeviceLibrary.RequestEventArgs
End Interface
