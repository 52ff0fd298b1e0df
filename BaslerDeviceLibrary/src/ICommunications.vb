Imports Basler.IXSATRO.Communications

''' <summary>
''' The device link a connection handler drives (BaseCommunications implements it): it opens and
''' closes the connection and passes the connection's events on. It carries the protocol services
''' too, since BaseConnectionHandler initializes the link through this type.
''' </summary>
Public Interface ICommunications
    Inherits IBEProtocolService

    Delegate Sub RequestDisconnectEventHandler()
    Delegate Sub LowLevelReceiveTimeOutEventHandler()
    Delegate Sub StartConnectionTimerEventHandler()
    Delegate Sub DataReceivedEventHandler(ByVal data() As Byte)
    Delegate Sub AccessRequestedEventHandler(ByVal e As CancelEventArgs)

    Event EventOccurredForTesting(ByVal sender As Object, ByVal args As TestingEventArgs)
    Event DeviceConnected(ByVal args As ConnectedEventArgs)
    Event DeviceDisconnected(ByVal args As DisconnectedEventArgs)
    Event OnError(ByVal args As ErrorEventArgs)
    Event RequestDisconnect As RequestDisconnectEventHandler
    Event LowLevelReceiveTimeOut As LowLevelReceiveTimeOutEventHandler
    Event StartConnectionTimer As StartConnectionTimerEventHandler
    Event DataReceived As DataReceivedEventHandler
    Event AccessRequested As AccessRequestedEventHandler

    ReadOnly Property Connection() As Basler.IXSATRO.Communications.IConnection
    ReadOnly Property DeviceInfo() As DeviceInfo
    Shadows ReadOnly Property ActivateKey() As String

    Sub ConnectDevice()
    Sub DisconnectDevice()

End Interface
