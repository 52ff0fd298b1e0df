' Declares what the protocol layer reads from or sets on the link: two settable switches,
' read-only keys, metrics and link facts, and three calls that configure or reset the link.
Imports Basler.IXSATRO.Communications

''' <summary>
''' What BaseBEProtocol needs from the device link it sends its requests over.
''' </summary>
Public Interface IBEProtocolService

    Property ShowRxBufferAsHex() As Boolean
    Property AllowModemToReset() As Boolean
    ReadOnly Property ConnectMethod() As IConnection.ConnectionMethod
    ReadOnly Property Metrics() As CommMetrics
    ReadOnly Property CommonKeys() As ICommonKeys
    ReadOnly Property ActivateKey() As String
    ReadOnly Property SaveKey() As String
    ReadOnly Property IsCommsOpen() As Boolean
    ReadOnly Property DeviceDescription() As String
    ReadOnly Property GetProtocolMaxTxLimit() As Integer

    ''' <summary>
    ''' ConnectMethod is read-only here, so Initialize is the only member of this interface that
    ''' hands the link its connection method.
    ''' </summary>
    Sub Initialize(ByVal connectMethod As IConnection.ConnectionMethod, ByVal deviceParams As DeviceDirectory)
    Function SetDeviceInfo(ByVal info As DeviceInfo) As Boolean
    Sub ResetDeviceComms()

End Interface
