Imports System.ComponentModel
Imports System.IO.Ports
Imports System.Net.Sockets
Imports System.Threading
Imports Basler.Communications
Imports Basler.Utilities

Namespace Global.Basler.IXSATRO.Communications

    ''' <summary>
    ''' The connection to one device. Over Ethernet it holds a TCP socket and sends the packets
    ''' bare; over a serial port or modem it uses Rs232 and its framing, over USB the Usb class.
    ''' Requests run through Basler.Communications' packet layer: CommandPacket builds the
    ''' packets, Sender writes them, a receive thread runs Receiver, which parses each reply
    ''' (Parser) and hands it to its Transaction in the TransactionList. The low-level opens
    ''' (ConnectSerialLL, ConnectUSBLL) leave that layer stopped, so Read and Write reach the
    ''' port directly.
    ''' </summary>
    Public Class Comm
        Implements IConnection

        Public Const CONNECT_TIMEOUT_MS As Integer = 7500
        Public Const MODEL_NAME_WAIT_MS As Integer = 10000
        Public Const READ_TO_TIMEOUT_MS As Integer = Rs232.DEFAULT_READ_TIMEOUT_MS
        ''' <summary>A packet's total length travels in 16 bits.</summary>
        Private Const MAX_PACKET_SIZE As Integer = UInt16.MaxValue
        Private Const KVP_HEADER_SIZE As Integer = CommandPacket.NumOfBytes.LENGTH_AND_KEY
        Private Const PACKET_HEADER_SIZE As Integer = CommandPacket.NumOfBytes.COMMAND_HEADER
        Private Const NO_USB_DEVICE As String = "USBNoDevicePresent"
        Private Const WAIT_SLICE_MS As Integer = 250
        ''' <summary>The key GetSecurityKeys reads (&amp;H80010040).</summary>
        Public Const SECURITY_KEYS_KEY As String = "2147549248"

        ''' <summary>Writes every packet sent and received to the testing event list.</summary>
        Public Shared Property LogTxRxEvents() As Boolean

        Private ReadOnly _connMethod As IConnection.ConnectionMethod
        Private ReadOnly _device As DeviceDirectory
        Private _metrics As Global.Basler.Communications.CommMetrics = New CommMetrics()
        Private _maxTxLimit As Integer
        Private _implementFraming As Boolean = True
        Private _testBuffer As Global.Basler.Communications.IConnection.TxRxBuffer
        Private _highLevelResetRequested As Boolean
        Private _showLLEvents As Boolean

        ' Ethernet
        Private _client As TcpClient
        Private _stream As NetworkStream
        Private _socketFailed As Boolean
        ' Serial, modem and USB
        Private WithEvents _link As Global.Basler.Communications.IConnection

        ' The packet layer
        Private _sender As Sender
        Private WithEvents _receiver As Receiver
        Private WithEvents _transactions As TransactionList
        Private _receiveThread As Thread
        Private _stopReceiving As Boolean
        Private _disconnecting As Boolean
        Private ReadOnly _requestLock As New Object

#Region "Events"

        Public Event OnConnected(ByVal e As ConnectedEventArgs) Implements IConnection.OnConnected
        Public Event OnDisconnected(ByVal e As DisconnectedEventArgs) Implements IConnection.OnDisconnected
        Public Event OnError(ByVal e As ErrorEventArgs) Implements IConnection.OnError
        Public Event AccessRequested(ByVal e As CancelEventArgs) Implements IConnection.AccessRequested
        Public Event EventOccurredForTesting(ByVal message As String) Implements Global.Basler.Communications.IConnection.EventOccurredForTesting
        Public Event StartConnectionTimer() Implements Global.Basler.Communications.IConnection.StartConnectionTimer

        ' The transport contract's events carry Basler.Communications' argument types; they are
        ' raised with the same objects as the events above.
        Private Event TransportConnected(ByVal e As Global.Basler.Communications.ConnectedEventArgs) Implements Global.Basler.Communications.IConnection.OnConnected
        Private Event TransportDisconnected(ByVal e As Global.Basler.Communications.DisconnectedEventArgs) Implements Global.Basler.Communications.IConnection.OnDisconnected
        Private Event TransportError(ByVal e As Global.Basler.Communications.ErrorEventArgs) Implements Global.Basler.Communications.IConnection.OnError

#End Region

        ''' <summary>
        ''' connectMethod picks the transport; UserDirectory or Unknown take the device's
        ''' DefaultConnectMethod. The device gives address and port, COM port, modem and serial
        ''' profiles.
        ''' </summary>
        Public Sub New(ByVal connectMethod As IConnection.ConnectionMethod, ByVal device As DeviceDirectory)
            _connMethod = connectMethod
            _device = If(device, New DeviceDirectory())
        End Sub

#Region "Properties"

        Public ReadOnly Property ConnMethod() As Global.Basler.Communications.IConnection.ConnectionMethod Implements Global.Basler.Communications.IConnection.ConnMethod
            Get
                Return _connMethod
            End Get
        End Property

        Public ReadOnly Property Metrics() As Global.Basler.Communications.CommMetrics Implements Global.Basler.Communications.IConnection.Metrics
            Get
                Return _metrics
            End Get
        End Property

        Public ReadOnly Property IsOpen() As Boolean Implements Global.Basler.Communications.IConnection.IsOpen
            Get
                If _link IsNot Nothing Then Return _link.IsOpen
                Return _client IsNot Nothing AndAlso _client.Connected AndAlso Not _socketFailed
            End Get
        End Property

        Public ReadOnly Property FramingEvents() As IProtocolFramingEvents Implements Global.Basler.Communications.IConnection.FramingEvents
            Get
                Return If(_link Is Nothing, Nothing, _link.FramingEvents)
            End Get
        End Property

        Public Property ImplementFraming() As Boolean Implements Global.Basler.Communications.IConnection.ImplementFraming
            Get
                Return _implementFraming
            End Get
            Set(ByVal value As Boolean)
                _implementFraming = value
            End Set
        End Property

        Public Property TestBuffer() As Global.Basler.Communications.IConnection.TxRxBuffer Implements Global.Basler.Communications.IConnection.TestBuffer
            Get
                Return _testBuffer
            End Get
            Set(ByVal value As Global.Basler.Communications.IConnection.TxRxBuffer)
                _testBuffer = value
            End Set
        End Property

        Public Property HighLevelResetRequested() As Boolean Implements Global.Basler.Communications.IConnection.HighLevelResetRequested
            Get
                If _link IsNot Nothing Then Return _link.HighLevelResetRequested
                Return _highLevelResetRequested
            End Get
            Set(ByVal value As Boolean)
                _highLevelResetRequested = value
                If _link IsNot Nothing Then _link.HighLevelResetRequested = value
            End Set
        End Property

        Public Property ShowLLEvents() As Boolean Implements Global.Basler.Communications.IConnection.ShowLLEvents
            Get
                Return _showLLEvents
            End Get
            Set(ByVal value As Boolean)
                _showLLEvents = value
                If TypeOf _link Is Rs232 AndAlso _link.IsOpen Then _link.ShowLLEvents = value
            End Set
        End Property

        ''' <summary>File sends report progress in data bytes sent instead of in percent.</summary>
        Public Property UseAltProgressCalculation() As Boolean Implements IConnection.UseAltProgressCalculation

        ''' <summary>Kept for the firmware rules; the USB link here raises no plug-and-play events.</summary>
        Public Property DisableUSBPNPEvents() As Boolean Implements IConnection.DisableUSBPNPEvents

        ''' <summary>The TCP link carries the packets in the clear.</summary>
        Public ReadOnly Property IsSecure() As Boolean Implements IConnection.IsSecure
            Get
                Return False
            End Get
        End Property

#End Region

#Region "Open and close"

        Public Sub Initialize(ByVal metrics As Global.Basler.Communications.CommMetrics, Optional ByVal implementFraming As Boolean = True) Implements Global.Basler.Communications.IConnection.Initialize
            Initialize(metrics, 0, implementFraming)
        End Sub

        Public Sub Initialize(ByVal metrics As Global.Basler.Communications.CommMetrics, ByVal maxTxLimit As Integer, Optional ByVal implementFraming As Boolean = True) Implements IConnection.Initialize
            If metrics IsNot Nothing Then _metrics = metrics
            _maxTxLimit = maxTxLimit
            _implementFraming = implementFraming
            _metrics.MaxTxLimit = maxTxLimit
        End Sub

        ''' <summary>
        ''' Opens the transport and starts the packet layer. Success raises OnConnected and leaves
        ''' Metrics.State at Open; failure raises OnError and OnDisconnected and leaves it Failed.
        ''' </summary>
        Public Sub Connect() Implements Global.Basler.Communications.IConnection.Connect
            RaiseEvent StartConnectionTimer()
            _disconnecting = False
            Dim method As IConnection.ConnectionMethod = EffectiveMethod()
            Dim opened As Boolean
            If (method And IConnection.ConnectionMethod.Ethernet) <> 0 Then
                opened = OpenSocket()
            ElseIf (method And IConnection.ConnectionMethod.USB) <> 0 Then
                opened = OpenUsb()
            Else
                opened = OpenSerial(_implementFraming)
            End If

            If opened Then
                StartPacketLayer()
                RaiseConnected()
                _metrics.State = CommMetrics.CommState.Open
            Else
                _metrics.State = CommMetrics.CommState.Failed
            End If
        End Sub

        ''' <summary>
        ''' Opens the serial port (or modem) without the packet layer, for boot loaders that
        ''' speak their own protocol through Read, Write and ReadTo.
        ''' </summary>
        Public Sub ConnectSerialLL(ByVal implementFraming As Boolean, ByVal raiseConnectedEvent As Boolean) Implements IConnection.ConnectSerialLL
            _disconnecting = False
            _implementFraming = implementFraming
            If OpenSerial(implementFraming) AndAlso raiseConnectedEvent Then RaiseConnected()
        End Sub

        ''' <summary>Opens the USB device without the packet layer.</summary>
        Public Sub ConnectUSBLL() Implements IConnection.ConnectUSBLL
            _disconnecting = False
            If OpenUsb() Then RaiseConnected()
        End Sub

        Public Sub Disconnect() Implements Global.Basler.Communications.IConnection.Disconnect
            Dim wasOpen As Boolean = IsOpen
            _disconnecting = True
            StopPacketLayer()
            CloseTransport()
            RaiseDisconnected(New DisconnectedEventArgs(True, False) With {
                .Description = If(wasOpen, String.Format("Disconnected from {0}", Target()), String.Format("Already disconnected from {0}", Target()))})
        End Sub

        Public Sub Destroy() Implements Global.Basler.Communications.IConnection.Destroy
            _disconnecting = True
            StopPacketLayer()
            CloseTransport()
            If _link IsNot Nothing Then
                _link.Destroy()
                _link = Nothing
            End If
        End Sub

        ''' <summary>
        ''' Drops the requests still waiting for an answer and, on a framed serial link, resets
        ''' the framing.
        ''' </summary>
        Public Sub ResetDevice() Implements Global.Basler.Communications.IConnection.ResetDevice
            If _transactions IsNot Nothing Then _transactions.ClearTransactions()
            If _link IsNot Nothing Then _link.ResetDevice()
            If IsOpen Then _metrics.State = CommMetrics.CommState.Open
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Destroy()
        End Sub

        Private Function EffectiveMethod() As IConnection.ConnectionMethod
            If _connMethod = IConnection.ConnectionMethod.Unknown OrElse _connMethod = IConnection.ConnectionMethod.UserDirectory Then
                Return _device.DefaultConnectMethod
            End If
            Return _connMethod
        End Function

        Private Function Target() As String
            If _link IsNot Nothing OrElse String.IsNullOrEmpty(_device.IPAddress) Then
                Return If(_device.ComPort, EffectiveMethod().ToString())
            End If
            Return String.Format("{0}:{1}", _device.IPAddress, _device.IPPort)
        End Function

        Private Function OpenSocket() As Boolean
            CloseTransport()
            Dim port As Integer
            Try
                If Not Integer.TryParse(_device.IPPort, port) Then
                    Throw New ArgumentException(String.Format("Invalid IP port '{0}'", _device.IPPort))
                End If
                _client = New TcpClient() With {.NoDelay = True}
                If Not _client.ConnectAsync(_device.IPAddress, port).Wait(CONNECT_TIMEOUT_MS) Then
                    Throw New TimeoutException(String.Format("No answer within {0} ms", CONNECT_TIMEOUT_MS))
                End If
                _stream = _client.GetStream()
                _socketFailed = False
                Return True
            Catch ex As Exception
                Dim reason As Exception = If(TypeOf ex Is AggregateException, ex.GetBaseException(), ex)
                CloseTransport()
                ReportConnectFailure(String.Format("Unable to connect to {0}: {1}", Target(), reason.Message))
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Tries the device's serial profiles in turn (or the port's defaults when it has none)
        ''' until one opens. Rs232 itself tests the link and falls back through the baud rates.
        ''' </summary>
        Private Function OpenSerial(ByVal implementFraming As Boolean) As Boolean
            Dim isModem As Boolean = (EffectiveMethod() And IConnection.ConnectionMethod.Modem) <> 0
            Dim portName As String = If(isModem, _device.ModemComPort, _device.ComPort)
            If String.IsNullOrEmpty(portName) Then portName = Rs232.DEFAULT_PORT_NAME
            Dim profiles As New List(Of SerialPortSettings)(If(_device.SerialPortParameters, New List(Of SerialPortSettings)))
            If profiles.Count = 0 Then profiles.Add(New SerialPortSettings())

            For Each profile As SerialPortSettings In profiles
                Dim baud As Integer = CInt(profile.BaudRate)
                If baud <= 0 OrElse profile.BaudRate = SerialPortSettings.BaudRates.Max Then baud = Rs232.DEFAULT_BAUD
                Dim serial As New Rs232(portName, If(isModem, IConnection.ConnectionMethod.Modem, IConnection.ConnectionMethod.SerialRS232),
                                        baud, profile.Parity, CInt(profile.DataBits), profile.StopBits, If(_device.PhoneNumber, ""))
                serial.Initialize(_metrics, implementFraming)
                serial.IsHardwareFlowControl = profile.FlowControlEnabled
                _link = serial
                serial.Connect()
                If serial.IsOpen Then
                    _metrics.ImplementsFraming = implementFraming
                    If implementFraming Then serial.ShowLLEvents = _showLLEvents
                    Return True
                End If
                _link = Nothing
                serial.Destroy()
            Next
            Return False
        End Function

        Private Function OpenUsb() As Boolean
            Dim usbLink As New Usb(0)
            usbLink.Initialize(_metrics, False)
            _link = usbLink
            usbLink.Connect()
            If usbLink.IsOpen Then
                _device.USBDeviceName = usbLink.ConnMethod.ToString()
                Return True
            End If
            _device.USBDeviceName = NO_USB_DEVICE
            _link = Nothing
            Return False
        End Function

        Private Sub CloseTransport()
            If _link IsNot Nothing AndAlso _link.IsOpen Then _link.Disconnect()
            If _stream IsNot Nothing Then _stream.Close()
            If _client IsNot Nothing Then _client.Close()
            _stream = Nothing
            _client = Nothing
        End Sub

        Private Sub ReportConnectFailure(ByVal description As String)
            CommUtils.AddEventToEventLog(description)
            Dim errorArgs As New ErrorEventArgs With {.Description = description, .StatusCode = 50}
            RaiseEvent OnError(errorArgs)
            RaiseEvent TransportError(errorArgs)
            RaiseDisconnected(New DisconnectedEventArgs(False, True) With {.Description = description})
        End Sub

        Private Sub RaiseConnected()
            Dim args As New ConnectedEventArgs With {.Description = String.Format("Connected to {0}", Target())}
            RaiseEvent OnConnected(args)
            RaiseEvent TransportConnected(args)
        End Sub

        Private Sub RaiseDisconnected(ByVal args As DisconnectedEventArgs)
            RaiseEvent OnDisconnected(args)
            RaiseEvent TransportDisconnected(args)
        End Sub

        ''' <summary>
        ''' The link was lost while connected (socket closed by the device, port gone, or a reply
        ''' the packet layer could not follow).
        ''' </summary>
        Private Sub LinkLost(ByVal reason As String)
            If _disconnecting Then Return
            _disconnecting = True
            _stopReceiving = True
            CloseTransport()
            CommUtils.AddEventToEventLog(reason)
            RaiseDisconnected(New DisconnectedEventArgs(False, True) With {.Description = reason})
        End Sub

        ' Rs232 and Usb report their own opening and closing. Failures to open and losses of the
        ' link are passed on; a close this class asked for is reported by Disconnect itself.
        Private Sub _link_OnDisconnected(ByVal e As Global.Basler.Communications.DisconnectedEventArgs) Handles _link.OnDisconnected
            If _disconnecting Then Return
            If _receiveThread IsNot Nothing Then
                LinkLost(e.Description)
            Else
                RaiseDisconnected(New DisconnectedEventArgs(e.Requested, e.ShowMessage) With {.Description = e.Description, .StatusCode = e.StatusCode})
            End If
        End Sub

        Private Sub _link_OnError(ByVal e As Global.Basler.Communications.ErrorEventArgs) Handles _link.OnError
            Dim args As New ErrorEventArgs With {.Description = e.Description, .StatusCode = e.StatusCode}
            RaiseEvent OnError(args)
            RaiseEvent TransportError(args)
        End Sub

        Private Sub _link_EventOccurredForTesting(ByVal message As String) Handles _link.EventOccurredForTesting
            RaiseEvent EventOccurredForTesting(message)
        End Sub

#End Region

#Region "Packet layer"

        Private Sub StartPacketLayer()
            _transactions = New TransactionList()
            _sender = New Sender()
            _sender.Initialize(Me)
            _receiver = New Receiver()
            _receiver.Initialize(Me, _transactions)
            _stopReceiving = False
            _receiveThread = New Thread(AddressOf ReceiveLoop) With {.IsBackground = True, .Name = "Comm receiver"}
            _receiveThread.Start()
        End Sub

        Private Sub StopPacketLayer()
            _stopReceiving = True
            Dim worker As Thread = _receiveThread
            _receiveThread = Nothing
            If worker Is Nothing OrElse worker Is Thread.CurrentThread Then Return
            ' Closing the transport ends a blocked read; a framed serial read can wait on a closed
            ' port, so that thread is aborted.
            CloseTransport()
            If Not worker.Join(2000) Then worker.Abort()
        End Sub

        ''' <summary>
        ''' Receives packets until told to stop. A packet the Receiver cannot follow leaves the
        ''' byte stream out of step, so it ends the connection like a closed socket does.
        ''' </summary>
        Private Sub ReceiveLoop()
            Try
                While Not _stopReceiving
                    If Not _receiver.ReceivePacket() AndAlso Not _stopReceiving Then
                        LinkLost(String.Format("Connection to {0} lost", Target()))
                    End If
                End While
            Catch ex As ThreadAbortException
                Thread.ResetAbort()
            Catch ex As Exception
                CommUtils.AddExceptionToEventLog(ex, True)
                LinkLost(String.Format("Connection to {0} lost: {1}", Target(), ex.Message))
            End Try
        End Sub

        Private Sub _receiver_InvalidCommandHeaderReceived() Handles _receiver.InvalidCommandHeaderReceived
            LinkLost(String.Format("Invalid reply from {0}; connection closed", Target()))
        End Sub

        Private Sub _transactions_InvalidTransactionReceived(ByVal transID As Integer, ByVal packet() As Byte, ByVal isFinalPacket As Boolean) Handles _transactions.InvalidTransactionReceived
            _metrics.ERRinfo = String.Format("Reply for unknown transaction {0}", transID)
        End Sub

        Public Function Read(ByRef data() As Byte, ByVal offset As Integer, ByVal size As Integer) As Integer Implements Global.Basler.Communications.IConnection.Read
            If _link IsNot Nothing Then Return _link.Read(data, offset, size)
            If _stream Is Nothing Then Return -1
            Try
                Dim count As Integer = _stream.Read(data, offset, size)
                If count <= 0 Then _socketFailed = True
                _metrics.ConnSizeOfLastRead = count
                Return If(count > 0, count, -1)
            Catch ex As Exception When TypeOf ex Is IO.IOException OrElse TypeOf ex Is ObjectDisposedException
                _socketFailed = True
                Return -1
            End Try
        End Function

        Public Function Write(ByRef data() As Byte, ByVal offset As Integer, ByVal size As Integer) As Integer Implements Global.Basler.Communications.IConnection.Write
            If _link IsNot Nothing Then Return _link.Write(data, offset, size)
            If _stream Is Nothing Then Return -1
            Try
                _stream.Write(data, offset, size)
                _metrics.ConnSizeOfLastWrite = size
                Return size
            Catch ex As Exception When TypeOf ex Is IO.IOException OrElse TypeOf ex Is ObjectDisposedException
                _socketFailed = True
                Return -1
            End Try
        End Function

        Public Sub FinalPacketSent() Implements Global.Basler.Communications.IConnection.FinalPacketSent
            If _link IsNot Nothing Then _link.FinalPacketSent()
        End Sub

        Public Sub FinalPacketReceived() Implements Global.Basler.Communications.IConnection.FinalPacketReceived
            If _link IsNot Nothing Then _link.FinalPacketReceived()
        End Sub

        Public Sub FinalPacketNotReceived() Implements Global.Basler.Communications.IConnection.FinalPacketNotReceived
            If _link IsNot Nothing Then _link.FinalPacketNotReceived()
        End Sub

#End Region

#Region "Requests"

        ''' <summary>
        ''' Sends the request and waits up to request.WaitTimeMs for the device's final packet.
        ''' Read-type answers are written into the request's pairs (Buffer and Value); every pair
        ''' returned is kept in request.RxKeyValuePairs. An error reply sets ResponseHadError,
        ''' ResponseCode and errorKeys.
        ''' </summary>
        Public Function ExecuteRequest(ByVal request As RequestParameters, ByVal view As IStatusView) As IConnection.ResponseParameters Implements IConnection.ExecuteRequest
            Dim response As New IConnection.ResponseParameters With {.ResponseState = CommMetrics.CommState.Open, .errorKeys = New List(Of KeyValuePair)}
            request.RxBuffers.Clear()
            request.RxKeyValuePairs.Clear()
            request.ResponseHadError = False

            SyncLock _requestLock
                If Not IsOpen OrElse _transactions Is Nothing Then
                    Return Failed(request, response, CommMetrics.CommState.ConnectionTimeout, "Not connected")
                End If

                Dim limit As Integer = If(_maxTxLimit > PACKET_HEADER_SIZE + KVP_HEADER_SIZE, Math.Min(_maxTxLimit, MAX_PACKET_SIZE), MAX_PACKET_SIZE)
                Dim pairs() As Global.Basler.Communications.CommandPacket.KeyValuePair
                Try
                    pairs = BuildPairs(request, limit)
                Catch ex As Exception When TypeOf ex Is FormatException OrElse TypeOf ex Is OverflowException OrElse TypeOf ex Is InvalidCastException
                    CommUtils.AddExceptionToEventLog(ex, True)
                    Return Failed(request, response, CommMetrics.CommState.Open, ex.Message)
                End Try

                Dim header As New Global.Basler.Communications.CommandPacket.CommandHeader With {.Command = request.Command, .RequestFlag = CommandPacket.RequestFlags.Key}
                If request.HasKvpOptions Then header.RequestFlag = header.RequestFlag Or CommandPacket.RequestFlags.KvpOptions
                Dim transaction As New Transaction()
                Dim transID As UInt16 = _transactions.AddTransaction(transaction)
                Dim packets() As Parameters = Nothing
                If Not CommandPacket.CreatePackets(packets, header, pairs, transID, limit) Then
                    _transactions.RemoveTransaction(transID)
                    Return Failed(request, response, CommMetrics.CommState.Open, "The request could not be built")
                End If
                transaction.AddTxPackets(transID, packets)

                _sender.SetTxEventState(LogTxRxEvents)
                _receiver.SetRxEventState(LogTxRxEvents)
                _metrics.WaitTimeMs = request.WaitTimeMs
                _metrics.State = CommMetrics.CommState.Transmitting
                Dim dataSent As Integer = 0
                For index As Integer = 0 To packets.Length - 1
                    Dim packet As New CommandPacket.SenderObject With {.Buffer = packets(index).TxBuffer, .IsFinalPacket = (index = packets.Length - 1)}
                    If _sender.SendPacket(packet) < 0 Then
                        _transactions.RemoveTransaction(transID)
                        LinkLost(String.Format("Connection to {0} lost while sending", Target()))
                        Return Failed(request, response, CommMetrics.CommState.ConnectionTimeout, "Write failed")
                    End If
                    dataSent += packet.Buffer.Length - PACKET_HEADER_SIZE
                    If view IsNot Nothing Then
                        view.SetProgressValue(If(UseAltProgressCalculation, dataSent, CInt(100 * (index + 1) / packets.Length)))
                    End If
                Next

                If Not request.WaitUntilFinalPacket Then
                    _transactions.RemoveTransaction(transID)
                    _metrics.State = CommMetrics.CommState.Open
                    Return response
                End If

                ' Waits in slices so a lost link ends the wait; a keep-alive from the device
                ' restarts the count, as it does inside WaitForRxParams.
                _metrics.State = CommMetrics.CommState.Waiting
                Dim complete As Boolean = False
                Dim waited As Integer = 0
                Do While Not complete AndAlso waited < request.WaitTimeMs AndAlso IsOpen
                    Dim keepAlives As Long = _metrics.TotalKeepAlivePackets
                    Dim slice As Integer = Math.Min(WAIT_SLICE_MS, request.WaitTimeMs - waited)
                    complete = transaction.WaitForRxParams(slice)
                    waited = If(_metrics.TotalKeepAlivePackets <> keepAlives, 0, waited + slice)
                Loop
                Dim received() As Parameters = transaction.GetRxParams()
                If Not complete Then
                    _transactions.RemoveTransaction(transID)
                    If Not IsOpen Then
                        Return Failed(request, response, CommMetrics.CommState.ConnectionTimeout, "Connection lost")
                    End If
                    Return Failed(request, response, If(received.Length = 0, CommMetrics.CommState.ResponseTimeOut_NoResponse, CommMetrics.CommState.RequestTimeout),
                                  String.Format("No complete reply within {0} ms", request.WaitTimeMs))
                End If

                ReadReply(request, received, response)
                _metrics.State = response.ResponseState
            End SyncLock
            Return response
        End Function

        ''' <summary>
        ''' Asks the device for its model name. Empty when it does not answer.
        ''' </summary>
        Public Function GetModelName() As String Implements IConnection.GetModelName
            Dim request As New RequestParameters("Request Model Name",
                New SendDataEventArgs.DeviceData("", CommandPacket.NULL_KEY, DeviceDataType.EthernetModel), MODEL_NAME_WAIT_MS) With {
                .Command = CommandPacket.Commands.ModelName}
            If ExecuteRequest(request, Nothing).ResponseHadError OrElse request.KVPairs(0).Value Is Nothing Then
                Return String.Empty
            End If
            Return request.KVPairs(0).Value.TrimEnd(ChrW(0))
        End Function

        ''' <summary>
        ''' Reads until value arrives and returns the text before it, like SerialPort.ReadTo.
        ''' Throws TimeoutException when nothing arrives for READ_TO_TIMEOUT_MS.
        ''' </summary>
        Public Function ReadTo(ByVal value As String) As String Implements IConnection.ReadTo
            Dim text As New Text.StringBuilder()
            Dim one(0) As Byte
            Dim idleMs As Integer = 0
            Do
                If BytesAvailable() Then
                    If Read(one, 0, 1) <= 0 Then Throw New IO.IOException("The connection closed while reading")
                    text.Append(ChrW(one(0)))
                    idleMs = 0
                    If text.Length >= value.Length AndAlso text.ToString(text.Length - value.Length, value.Length) = value Then
                        Return text.ToString(0, text.Length - value.Length)
                    End If
                Else
                    If idleMs >= READ_TO_TIMEOUT_MS Then Throw New TimeoutException(String.Format("'{0}' not received", value))
                    Thread.Sleep(10)
                    idleMs += 10
                End If
            Loop
        End Function

        ''' <summary>
        ''' Asks the device where it keeps its certificates: one Read of SECURITY_KEYS_KEY, whose value is
        ''' big-endian u32s: the certificate type (IConnection.CertType), the private key page, the
        ''' certificate page, then the trusted-certificate pages (each page a file key). False when the
        ''' device refuses the read or the link is down.
        ''' </summary>
        Public Function GetSecurityKeys(ByRef certType As IConnection.CertType, ByRef privateKeyPage As UInteger, ByRef certificatePage As UInteger, ByRef certPages As List(Of UInteger)) As Boolean Implements IConnection.GetSecurityKeys
            certType = IConnection.CertType.None
            certPages = New List(Of UInteger)
            Dim request As New RequestParameters("Request Security Keys", New SendDataEventArgs.DeviceData("", SECURITY_KEYS_KEY, DeviceDataType.File)) With {
                .Command = CommandPacket.Commands.Read}
            Dim value() As Byte = If(ExecuteRequest(request, Nothing).ResponseHadError, Nothing, request.KVPairs(0).Buffer)
            If value Is Nothing OrElse value.Length < 12 OrElse value.Length Mod 4 <> 0 Then
                CommUtils.AddEventToEventLog("The device named no certificate pages")
                Return False
            End If
            Dim words As List(Of UInteger) = Enumerable.Range(0, value.Length \ 4).Select(Function(i) CUInt(value(4 * i)) << 24 Or CUInt(value(4 * i + 1)) << 16 Or CUInt(value(4 * i + 2)) << 8 Or value(4 * i + 3)).ToList()
            certType = CType(words(0), IConnection.CertType)
            privateKeyPage = words(1)
            certificatePage = words(2)
            certPages = words.Skip(3).ToList()
            Return True
        End Function

        ''' <summary>
        ''' Discovery through a connected gateway device. How a gateway is asked is not in the
        ''' code, so none is found; the log says so.
        ''' </summary>
        Public Function RemoteDiscoveryAndParse(ByVal timeoutMs As Integer, ByVal parse As Boolean, ByVal gatewayTimeout As TimeSpan) As Global.Basler.Communication.EthernetDiscoveryResponseInfo()
            CommUtils.AddEventToEventLog(String.Format("Remote discovery through {0} is not supported by this link", Target()))
            Return New Global.Basler.Communication.EthernetDiscoveryResponseInfo() {}
        End Function

        Private Function BytesAvailable() As Boolean
            If TypeOf _link Is Rs232 Then Return CType(_link, Rs232).NumOfBytesAvailable > 0
            If _link IsNot Nothing Then Return _link.IsOpen
            Return _client IsNot Nothing AndAlso _client.Available > 0
        End Function

        Private Function Failed(ByVal request As RequestParameters, ByVal response As IConnection.ResponseParameters, ByVal state As CommMetrics.CommState, ByVal reason As String) As IConnection.ResponseParameters
            response.ResponseHadError = True
            response.ResponseState = state
            request.ResponseHadError = True
            _metrics.ERRinfo = reason
            If IsOpen Then _metrics.State = state
            Return response
        End Function

        ''' <summary>
        ''' The pairs to send. Edits carry their values, converted by type; the other commands
        ''' send keys only. A value too long for one packet is split into several pairs under the
        ''' same key, as SendDataEventArgs.AddDeviceData splits it.
        ''' </summary>
        Private Function BuildPairs(ByVal request As RequestParameters, ByVal limit As Integer) As Global.Basler.Communications.CommandPacket.KeyValuePair()
            Dim pairs As New List(Of Global.Basler.Communications.CommandPacket.KeyValuePair)
            If request.KVPairs Is Nothing Then Return pairs.ToArray()
            For Each data As SendDataEventArgs.DeviceData In request.KVPairs
                Dim value() As Byte = New Byte() {}
                If request.Command = CommandPacket.Commands.Edit Then
                    value = If(data.DataIsByteArray, If(data.Buffer, New Byte() {}), BinaryUtils.ConvertAsciiToByteArray(data.Value, data.Type, True))
                End If
                Dim optionBytes As Integer = If(request.HasKvpOptions, CInt(data.Options.Length), 0)
                Dim chunks As New SendDataEventArgs()
                chunks.AddDeviceData(value, data.Key, data.Type, PACKET_HEADER_SIZE + KVP_HEADER_SIZE + optionBytes + value.Length > limit, limit - optionBytes)
                For Each chunk As SendDataEventArgs.DeviceData In chunks.ToDeviceDataArray()
                    pairs.Add(New Global.Basler.Communications.CommandPacket.KeyValuePair With {
                        .Key = Convert.ToUInt32(data.Key),
                        .Value = chunk.Buffer,
                        .Length = Convert.ToUInt16(KVP_HEADER_SIZE + optionBytes + chunk.Buffer.Length),
                        .HasOptions = request.HasKvpOptions,
                        .Options = data.Options})
                Next
            Next
            Return pairs.ToArray()
        End Function

        ''' <summary>
        ''' Collects the reply packets: error entries into the response, returned pairs into the
        ''' request. For every command but Edit each requested key gets the bytes returned for it
        ''' (joined, when a file came in several pairs) and their text by the key's type.
        ''' </summary>
        Private Sub ReadReply(ByVal request As RequestParameters, ByVal received() As Parameters, ByRef response As IConnection.ResponseParameters)
            Dim errors As New List(Of Global.Basler.Communications.CommandPacket.ErrorValuePair)
            For Each packet As Parameters In received
                request.RxBuffers.AddRange(packet.RxBuffer)
                If (packet.RxCommandHeader.ResponseFlag And CommandPacket.ResponseFlags.ErrorFlag) <> 0 Then
                    Global.Basler.Communications.Parser.HandleErrorPacket(packet)
                    If packet.RxErrorValuePairs IsNot Nothing Then errors.AddRange(packet.RxErrorValuePairs)
                ElseIf packet.RxKeyValuePairs IsNot Nothing Then
                    request.RxKeyValuePairs.AddRange(packet.RxKeyValuePairs)
                End If
                If packet.Errors <> Global.Basler.Communications.IConnection.ErrorFlags.None Then
                    response.ResponseState = CommMetrics.CommState.ValidationError
                End If
            Next

            If errors.Count > 0 OrElse received.Any(Function(p) (p.RxCommandHeader.ResponseFlag And CommandPacket.ResponseFlags.ErrorFlag) <> 0) Then
                response.ResponseHadError = True
                request.ResponseHadError = True
                If errors.Count > 0 Then response.ResponseCode = errors(0).ErrorCode
                For Each entry As Global.Basler.Communications.CommandPacket.ErrorValuePair In errors
                    If entry.Data.Length > 0 Then response.errorKeys.Add(New KeyValuePair(entry.Data))
                Next
                _metrics.ERRinfo = CommandPacket.GetErrorCodes(errors.ToArray())
            End If

            If request.Command = CommandPacket.Commands.Edit OrElse request.KVPairs Is Nothing Then Return
            ' A key asked for once gets all its answers joined (a value sent in pieces); a key asked for several times
            ' in one request (the points of a table) gets its n-th answer in its n-th item.
            Dim taken As New Dictionary(Of UInteger, Integer)
            Dim asks = request.KVPairs.GroupBy(Function(d) Convert.ToUInt32(d.Key)).ToDictionary(Function(g) g.Key, Function(g) g.Count())
            Dim answersByKey = request.RxKeyValuePairs.ToLookup(Function(p) p.Key)
            For Each data As SendDataEventArgs.DeviceData In request.KVPairs
                Dim key As UInteger = Convert.ToUInt32(data.Key)
                Dim bytes As New List(Of Byte)
                Dim answers = answersByKey(key).ToList()
                If asks(key) = 1 Then
                    answers.ForEach(Sub(pair) bytes.AddRange(pair.Value))
                Else
                    Dim n As Integer = 0
                    taken.TryGetValue(key, n)
                    taken(key) = n + 1
                    If n < answers.Count Then bytes.AddRange(answers(n).Value)
                End If
                If bytes.Count = 0 AndAlso Not answersByKey.Contains(key) Then Continue For
                data.Buffer = bytes.ToArray()
                Try
                    ' An empty value stays empty: ByteArrayToHex gives "00" for no bytes, which reads as a NUL.
                    data.Value = If(data.Buffer.Length = 0, String.Empty, BinaryUtils.ConvertHexToAscii(BinaryUtils.ByteArrayToHex(data.Buffer, False), data.Type, True))
                Catch ex As Exception
                    CommUtils.AddEventToEventLog(String.Format("{0}: value of key {1} does not convert to {2}", request.Description, data.Key, data.Type))
                End Try
            Next
        End Sub

#End Region

    End Class

End Namespace
