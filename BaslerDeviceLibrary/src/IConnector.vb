Imports Basler.IXSATRO.Communications

''' <summary>
''' What Connector needs to open and close a device link on its own: BaseConnectionHandler does the
''' connecting (IConnectionHandler); a connector adds its protocol, its security and its connect
''' state, and raises the handler's events again through this interface.
''' </summary>
Public Interface IConnector
    Inherits IConnectionHandler

    Event DeviceConnected(ByVal e As ConnectedEventArgs)
    Event ConnectionDestroyed(ByVal e As DisconnectedEventArgs)

    ReadOnly Property BaseProtocol() As BaseBEProtocol
    ReadOnly Property IsConnected() As Boolean
    ReadOnly Property Security() As ISecurity

End Interface

''' <summary>Opening and closing the link, as BaseConnectionHandler does it.</summary>
Public Interface IConnectionHandler

    ReadOnly Property ModelName() As String

    Function CreateConnection(ByVal connMethod As IConnection.ConnectionMethod, ByVal deviceParams As DeviceDirectory,
                              Optional ByVal view As IStatusView = Nothing, Optional ByVal hideFailMessage As Boolean = False) As Boolean
    Function DestroyConnection(ByVal e As DisconnectedEventArgs, Optional ByVal showDisconnectStatus As Boolean = True,
                               Optional ByVal view As IStatusView = Nothing) As Boolean

End Interface
