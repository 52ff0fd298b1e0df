''' <summary>Connect, read the model, disconnect: the library's connectors against the stand-in.</summary>
Public Class ConnectionTests

    ''' <summary>The shell's quick connection (File New from a device) reads the model and closes again.</summary>
    <Fact>
    Public Sub QuickConnectorReadsTheModelName()
        Using sim As Simulator = StartSimulator()
            Dim quick As New QuickConnector(DeviceFor(sim), IConnection.ConnectionMethod.Ethernet)
            Assert.Equal(MODEL, quick.ModelName)
        End Using
    End Sub

    ''' <summary>
    ''' Connector over a connection handler opens the link, reads the model while connecting,
    ''' keeps the link open until Disconnect, and then closes it.
    ''' </summary>
    <Fact>
    Public Sub ConnectorConnectsReadsTheModelAndDisconnects()
        Using sim As Simulator = StartSimulator(), owner As New Form
            owner.CreateControl()
            Dim comm As New BaseCommunications(512)
            Dim proto As New TestProtocol(sim)
            proto.Initialize(comm)
            Dim handler As New TestConnector(comm, proto, owner)
            Dim connector As New Connector(handler)
            Dim modelName As String = Nothing

            Assert.True(connector.Connect(DeviceFor(sim), IConnection.ConnectionMethod.Ethernet, modelName, False, False))
            Assert.Equal(MODEL, modelName)
            Assert.True(handler.IsConnected)

            Assert.True(connector.Disconnect())
            Assert.False(handler.IsConnected)
        End Using
    End Sub

    ''' <summary>A device that does not answer fails the connect without a model name.</summary>
    <Fact>
    Public Sub ConnectorReportsAFailedConnect()
        ' A port on this machine that nothing listens on.
        Dim free As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        free.Start()
        Dim port As Integer = CType(free.LocalEndpoint, Net.IPEndPoint).Port
        free.Stop()
        Using owner As New Form
            owner.CreateControl()
            Dim comm As New BaseCommunications(512)
            Dim proto As New TestProtocol(Nothing)
            proto.Initialize(comm)
            Dim connector As New Connector(New TestConnector(comm, proto, owner))
            Dim device As New DeviceDirectory With {.IPAddress = "127.0.0.1", .IPPort = port.ToString(), .DefaultConnectMethod = IConnection.ConnectionMethod.Ethernet}
            Dim modelName As String = String.Empty

            Assert.False(connector.Connect(device, IConnection.ConnectionMethod.Ethernet, modelName, False, False))
            Assert.Equal(String.Empty, modelName)
        End Using
    End Sub

    ''' <summary>
    ''' Disconnect on a connector that has not connected returns at once, as when the firmware
    ''' upload releases the program's link before opening its own.
    ''' </summary>
    <Fact>
    Public Sub ConnectorNotConnectedDisconnectsAtOnce()
        Using owner As New Form
            owner.CreateControl()
            Dim comm As New BaseCommunications(512)
            Dim proto As New TestProtocol(Nothing)
            proto.Initialize(comm)
            Dim connector As New Connector(New TestConnector(comm, proto, owner))

            Dim disconnect As Task(Of Boolean) = Task.Run(Function() connector.Disconnect())
            Assert.True(disconnect.Wait(10000))
            Assert.True(disconnect.Result)
        End Using
    End Sub

End Class
