' Tests that drive Comm over loopback TCP, and once over USB, against a Simulator started
' in-process with fixed keys, one login and two meter keys. Each test starts its own simulator
' with StartSimulator, opens a link with Connect, and sends requests through Execute. Execute
' hands the RequestParameters back by reference, so a test can read the values decoded into its
' KVPairs. Every check looks at the reply, the request, or the values the simulator stored,
' through sim.Device and sim.Server. The constructor fixes the culture, so decimal text formats
' and parses the same on any machine.
Imports System.Globalization
Imports System.Net
Imports System.Threading
Imports Basler.IXSATRO.Communications
Imports Basler.Utilities
Imports DeviceSimulator
Imports Xunit

''' <summary>
''' Requests through the code's own Comm (TCP, packet layer) against the device stand-in on
''' 127.0.0.1.
''' </summary>
Public Class CommTests

    ''' <summary>
    ''' These key strings are passed to the simulator as its login, save and port-access keys, and
    ''' FILE_KEY as its file key. Requests use the same strings to reach those roles.
    ''' </summary>
    Private Const LOGIN_KEY As String = "1000"
    Private Const SAVE_KEY As String = "1001"
    Private Const PORT_ACCESS_KEY As String = "1003"
    Private Const FILE_KEY As String = "43605"
    ''' <summary>
    ''' StartSimulator registers this with "=2" appended. Writing it to LOGIN_KEY logs the link in,
    ''' and edits made afterwards are accepted.
    ''' </summary>
    Private Const LOGIN As String = "OPER|abc"

    Public Sub New()
        ' xUnit builds a new instance for every test, so this runs before each one and "2.5" is
        ' written and read with a dot whatever the machine's locale is.
        Thread.CurrentThread.CurrentCulture = CultureInfo.InvariantCulture
    End Sub

    ''' <summary>
    ''' Port 0 lets the simulator take a free TCP port, which tests read back from sim.Server.Port.
    ''' maxReplyPacket becomes --max-packet; the long-transfer test lowers it to 128 so that replies
    ''' are split. Meter keys 2000 and 2001 are the keys the metering test expects back.
    ''' </summary>
    Private Shared Function StartSimulator(Optional ByVal maxReplyPacket As Integer = 1024) As Simulator
        Return Simulator.Start({"--quiet", "--model", "PCS-250", "--port", "0", "--discovery-port", "-1",
                                "--key", "Login=" & LOGIN_KEY, "--key", "Save=" & SAVE_KEY, "--key", "PortAccess=" & PORT_ACCESS_KEY,
                                "--login", LOGIN & "=2", "--file-key", FILE_KEY, "--meter-key", "2000", "--meter-key", "2001",
                                "--max-packet", maxReplyPacket.ToString()})
    End Function

    ''' <summary>
    ''' Initialize must come before Connect. maxTxLimit is handed to it, and the long-transfer test
    ''' passes 64 so one edit spans many request packets.
    ''' </summary>
    Private Shared Function Connect(ByVal sim As Simulator, Optional ByVal maxTxLimit As Integer = 1024) As Comm
        Dim device As New DeviceDirectory With {.IPAddress = IPAddress.Loopback.ToString(), .IPPort = sim.Server.Port.ToString()}
        Dim conn As New Comm(IConnection.ConnectionMethod.Ethernet, device)
        conn.Initialize(New CommMetrics(), maxTxLimit)
        conn.Connect()
        Return conn
    End Function

    ''' <summary>
    ''' Each call replaces request with a new one carrying the command and pairs. After
    ''' ExecuteRequest, its KVPairs hold the values the device returned.
    ''' </summary>
    Private Shared Function Execute(ByVal conn As Comm, ByVal command As CommandPacket.Commands, ByRef request As RequestParameters,
                                    ByVal ParamArray pairs() As SendDataEventArgs.DeviceData) As IConnection.ResponseParameters
        request = New RequestParameters("test", pairs, 5000) With {.Command = command}
        Return conn.ExecuteRequest(request, Nothing)
    End Function

    ''' <summary>
    ''' DeviceData takes the value first and the key second; Pair takes the key first so call sites
    ''' read as key-value.
    ''' </summary>
    Private Shared Function Pair(ByVal key As String, ByVal value As String, ByVal type As DeviceDataType) As SendDataEventArgs.DeviceData
        Return New SendDataEventArgs.DeviceData(value, key, type)
    End Function

    <Fact>
    Public Sub ConnectsAndReadsTheModelName()
        Using sim As Simulator = StartSimulator()
            ' Without this flag set, the GetModelName check below would have no answer to compare.
            sim.Device.AnswersModelName = True
            Dim connected As ConnectedEventArgs = Nothing
            Dim device As New DeviceDirectory With {.IPAddress = "127.0.0.1", .IPPort = sim.Server.Port.ToString()}
            ' TCPIP is used here, while Connect uses Ethernet; both reach the simulator on
            ' loopback at its chosen port.
            Using conn As New Comm(IConnection.ConnectionMethod.TCPIP, device)
                ' The handler is attached before Connect so it catches the OnConnected raised
                ' while connecting.
                AddHandler conn.OnConnected, Sub(e) connected = e
                conn.Initialize(New CommMetrics(), 1024)
                conn.Connect()

                Assert.True(conn.IsOpen)
                Assert.NotNull(connected)
                Assert.Equal(CommMetrics.CommState.Open, conn.Metrics.State)
                Assert.Equal("PCS-250", conn.GetModelName())
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub EditsKeysThenReadsThemBack()
        ' With two resources, Using disposes them in reverse order: conn closes before sim stops.
        Using sim As Simulator = StartSimulator(), conn As Comm = Connect(sim)
            Dim request As RequestParameters = Nothing
            ' The login comes first because the simulator refuses edits from a link that has not
            ' logged in, as ErrorRepliesReachTheCallerWithTheirCodes shows.
            Assert.False(Execute(conn, CommandPacket.Commands.Edit, request, Pair(LOGIN_KEY, LOGIN, DeviceDataType.String)).ResponseHadError)

            ' The save key travels in the same edit as the values, and the simulator counts it
            ' once in SaveCount.
            Dim edit As IConnection.ResponseParameters = Execute(conn, CommandPacket.Commands.Edit, request,
                Pair("3001", "1234", DeviceDataType.INT32), Pair("3002", "Feeder 1", DeviceDataType.String),
                Pair("3003", "2.5", DeviceDataType.Single), Pair(SAVE_KEY, "1", DeviceDataType.Unsigned8Bit))
            Assert.False(edit.ResponseHadError)
            ' 1234 is &H4D2, stored big-endian as four bytes: 00 00 04 D2.
            Assert.Equal(New Byte() {0, 0, 4, &HD2}, sim.Device.GetValue(3001))
            ' 2.5 as an IEEE 754 single is sign 0, exponent 128 and fraction .25, which gives
            ' &H40200000, stored big-endian.
            Assert.Equal(New Byte() {&H40, &H20, 0, 0}, sim.Device.GetValue(3003))
            Assert.Equal(1, sim.Device.SaveCount)

            Dim read As IConnection.ResponseParameters = Execute(conn, CommandPacket.Commands.Read, request,
                Pair("3001", "", DeviceDataType.INT32), Pair("3002", "", DeviceDataType.String),
                Pair("3003", "", DeviceDataType.Single), Pair(PORT_ACCESS_KEY, "", DeviceDataType.Unsigned8Bit))
            Assert.False(read.ResponseHadError)
            Assert.Equal(CommMetrics.CommState.Open, read.ResponseState)
            ' Values come back in request order. The port-access key reads "2" after the login
            ' above.
            Assert.Equal({"1234", "Feeder 1", "2.5", "2"}, request.KVPairs.Select(Function(p) p.Value).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub AnEmptyTextReadsBackEmpty_NotAsANul()
        Using sim As Simulator = StartSimulator(), conn As Comm = Connect(sim)
            ' A device with nothing stored for a text setting answers it with no bytes.
            sim.Device.SetValue(3004, New Byte() {})
            Dim request As RequestParameters = Nothing
            Assert.False(Execute(conn, CommandPacket.Commands.Read, request, Pair("3004", "", DeviceDataType.String)).ResponseHadError)
            ' A zero-length reply must decode to String.Empty, not to a one-character string.
            Assert.Equal(String.Empty, request.KVPairs(0).Value)
        End Using
    End Sub

    <Fact>
    Public Sub ErrorRepliesReachTheCallerWithTheirCodes()
        Using sim As Simulator = StartSimulator(), conn As Comm = Connect(sim)
            Dim request As RequestParameters = Nothing

            ' Not logged in: the device refuses the edit and keeps its value.
            Dim refused As IConnection.ResponseParameters = Execute(conn, CommandPacket.Commands.Edit, request, Pair("3001", "7", DeviceDataType.INT32))
            Assert.True(refused.ResponseHadError)
            ' The error flag is set on both the returned response and the request passed in.
            Assert.True(request.ResponseHadError)
            ' ResponseState stays Open, so a refusal from the device is kept apart from a link
            ' failure.
            Assert.Equal(CommMetrics.CommState.Open, refused.ResponseState)
            ' The code is looked up by name in the simulator's table, so the test does not fix a
            ' number.
            Assert.Equal(sim.Device.ErrorCodes("ACCESS ERROR"), refused.ResponseCode)
            Assert.Equal(3001UI, refused.errorKeys.Single().Key)
            ' GetValue returns Nothing for a key that was never stored, which proves the refused
            ' edit wrote nothing.
            Assert.Null(sim.Device.GetValue(3001))

            Dim wrongLogin As IConnection.ResponseParameters = Execute(conn, CommandPacket.Commands.Edit, request, Pair(LOGIN_KEY, "OPER|wrong", DeviceDataType.String))
            Assert.Equal(sim.Device.ErrorCodes("LOGIN FAILED"), wrongLogin.ResponseCode)

            Dim unknownKey As IConnection.ResponseParameters = Execute(conn, CommandPacket.Commands.Read, request, Pair("4242", "", DeviceDataType.INT32))
            Assert.True(unknownKey.ResponseHadError)
            Assert.Equal(sim.Device.ErrorCodes("INVALID KEY"), unknownKey.ResponseCode)
            Assert.Equal(4242UI, unknownKey.errorKeys.Single().Key)
            ' None of the three error replies closed the link.
            Assert.True(conn.IsOpen)
        End Using
    End Sub

    <Fact>
    Public Sub LongRequestAndReplyTravelInSeveralPackets()
        ' Replies are capped at 128 bytes and requests at 64, so both directions must be split and
        ' rejoined.
        Using sim As Simulator = StartSimulator(maxReplyPacket:=128), conn As Comm = Connect(sim, maxTxLimit:=64)
            Dim request As RequestParameters = Nothing
            ' The login result is not checked; the edit below only succeeds if the login did.
            Execute(conn, CommandPacket.Commands.Edit, request, Pair(LOGIN_KEY, LOGIN, DeviceDataType.String))
            ' An upper bound of 999 gives 1000 bytes.
            Dim file(999) As Byte
            For i As Integer = 0 To file.Length - 1
                ' This fills bytes 0 to 250 in a repeating run, so a lost or reordered chunk
                ' changes the comparison.
                file(i) = CByte(i Mod 251)
            Next
            Dim packetsBefore As Integer = sim.Server.RequestPackets
            Dim requestsBefore As Integer = sim.Server.Requests

            Dim send As IConnection.ResponseParameters = Execute(conn, CommandPacket.Commands.Edit, request,
                New SendDataEventArgs.DeviceData(file, FILE_KEY, DeviceDataType.File), Pair("3001", "5", DeviceDataType.INT32))
            Assert.False(send.ResponseHadError)
            ' Many packets still count as exactly one request on the server.
            Assert.Equal(requestsBefore + 1, sim.Server.Requests)
            ' 1000 \ 64 = 15 is a lower bound on the packets needed; headers only add to it.
            Assert.True(sim.Server.RequestPackets - packetsBefore >= 1000 \ 64, "the edit should span many packets")
            Assert.Equal(file, sim.Device.GetValue(CUInt(FILE_KEY)))

            Dim read As IConnection.ResponseParameters = Execute(conn, CommandPacket.Commands.Read, request,
                New SendDataEventArgs.DeviceData(BinaryUtils.GetNullBuffer(), FILE_KEY, DeviceDataType.File))
            Assert.False(read.ResponseHadError)
            Assert.Equal(file, request.KVPairs(0).Buffer)
        End Using
    End Sub

    <Fact>
    Public Sub MeteringPuntsDeliverChangingValuesToTheParser()
        Using sim As Simulator = StartSimulator(), conn As Comm = Connect(sim)
            Dim saved As New List(Of KeyValuePair(Of String, Byte()))
            Dim parser As New Parser()
            ' Only the address and value are kept; isRealTime is ignored.
            AddHandler parser.SaveSetting, Sub(address, value, isRealTime) saved.Add(New KeyValuePair(Of String, Byte())(address, value))
            Dim request As RequestParameters = Nothing

            For punt As Integer = 1 To 2
                ' The punt carries no pairs, and the reply holds the keys given to the simulator
                ' with --meter-key.
                Assert.False(Execute(conn, CommandPacket.Commands.HiPeriodPunt, request).ResponseHadError)
                ' SaveFromParams raises SaveSetting once for each pair in the request's reply.
                Assert.True(parser.SaveFromParams(request, True))
            Next

            ' Two punts, each yielding 2000 then 2001, in order.
            Assert.Equal({"2000", "2001", "2000", "2001"}, saved.Select(Function(s) s.Key).ToArray())
            ' Key 2000 reads differently in the two punts, so the simulator's metered values
            ' change between requests.
            Assert.NotEqual(saved(0).Value, saved(2).Value)
        End Using
    End Sub

    <Fact>
    Public Sub UsbConnectReportsThatNoDeviceIsPresent()
        Dim device As New DeviceDirectory()
        Using conn As New Comm(IConnection.ConnectionMethod.USB, device)
            Dim disconnected As DisconnectedEventArgs = Nothing
            AddHandler conn.OnDisconnected, Sub(e) disconnected = e
            conn.Initialize(New CommMetrics(), 1024)
            ' Connect does not throw when no USB device is present. The failure shows in the
            ' state, the event and the device name instead.
            conn.Connect()

            Assert.False(conn.IsOpen)
            Assert.Equal(CommMetrics.CommState.Failed, conn.Metrics.State)
            ' Connect writes into the DeviceDirectory that was passed in.
            Assert.Equal("USBNoDevicePresent", device.USBDeviceName)
            Assert.Contains("Not Be Present", disconnected.Description)
        End Using
    End Sub

    <Fact>
    Public Sub UsbLinkToTheDevice_StaysOpenWhileIdle_AndCarriesRequests()
        Using sim As Simulator = StartSimulator()
            sim.Device.AnswersModelName = True
            ' The USB driver stand-in offers one device, which hands its transfers on to the device stand-in named here.
            Environment.SetEnvironmentVariable(USBIOCOMInterOp.DeviceLinkStandIn.AddressVariable, "127.0.0.1:" & sim.Server.Port)
            ' Finally clears the variable so later tests in the same process do not find it set.
            Try
                Using conn As New Comm(IConnection.ConnectionMethod.USB, New DeviceDirectory())
                    conn.Initialize(New CommMetrics(), 1024)
                    conn.Connect()
                    Assert.True(conn.IsOpen)
                    ' Longer than a read waits for an answer the device owes (UsbDeviceController.ReadTimeoutMs): the packet
                    ' layer's receive loop reads on while nothing is asked.
                    Thread.Sleep(5500)
                    ' The link must still be open after idling longer than that read wait.
                    Assert.True(conn.IsOpen)
                    Assert.Equal("PCS-250", conn.GetModelName())
                End Using
            Finally
                Environment.SetEnvironmentVariable(USBIOCOMInterOp.DeviceLinkStandIn.AddressVariable, Nothing)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub LostLinkIsReportedAndLaterRequestsFail()
        ' The simulator is not in a Using block because the test disposes it partway through to
        ' cut the link.
        Dim sim As Simulator = StartSimulator()
        Using conn As Comm = Connect(sim)
            Dim lost As New ManualResetEvent(False)
            Dim args As DisconnectedEventArgs = Nothing
            AddHandler conn.OnDisconnected, Sub(e)
                                                args = e
                                                lost.Set()
                                            End Sub
            ' Closing the simulator drops the TCP link, and Comm has to notice this without any
            ' request being made.
            sim.Dispose()

            ' The event comes from Comm's receiving side; the test waits up to 5 seconds for it.
            Assert.True(lost.WaitOne(5000))
            ' The disconnect event reports Requested as False, since nothing was asked of conn.
            Assert.False(args.Requested)
            Assert.False(conn.IsOpen)
            ' On a closed link GetModelName returns an empty string rather than throwing.
            Assert.Equal(String.Empty, conn.GetModelName())
            Dim request As RequestParameters = Nothing
            ' A request on the dropped link reports ConnectionTimeout in its state.
            Assert.Equal(CommMetrics.CommState.ConnectionTimeout, Execute(conn, CommandPacket.Commands.Read, request, Pair("3001", "", DeviceDataType.INT32)).ResponseState)
        End Using
    End Sub

End Class
