' Drives a serial link, either direct or through a dial-up modem, behind the IConnection and
' ISerialComPort interfaces. The constructor records the port settings, Initialize builds the
' SerialPort and the SerialProtocolFraming object, and Connect opens the port. With framing on,
' Connect also sends a probe command and, if it fails, sweeps baud rates from 115200 down to 1200
' until the expected reply comes back. Reads and writes either pass through the framing object or
' go straight to the port, and most of them update the shared CommMetrics. Disconnect closes the
' port and discards the framing object, so Initialize must run again before the next Connect.
Imports Basler.Utilities
Imports System.Threading
Imports System.Timers
Imports System.Reflection
Imports System.IO.Ports
Imports System.Windows.Forms

Public Class Rs232

    Implements IConnection
    Implements ISerialComPort

    Public Const DEFAULT_CONNECT_TIMEOUT_MS As Integer = 10000
    Public Const DEFAULT_DISCONNECT_TIMEOUT_MS As Integer = 5000
    Public Const DEFAULT_READ_TIMEOUT_MS As Integer = 5000
    Public Const DEFAULT_END_OF_MESS As String = "> "
    Public Const DEFAULT_WAIT_TIME_MS As Integer = 0
    Public Const DEFAULT_LONG_PROC_SLEEP_TIME_MS As Integer = 0

    Public Const DEFAULT_PORT_NAME As String = "COM1"
    ''' <summary>
    ''' Besides being the constructor default, this rate is the reference in ConnectionIsValid's
    ''' wait formula: at 9600 baud each expected reply byte earns one 25 ms step, or 50 ms through a
    ''' modem.
    ''' </summary>
    Public Const DEFAULT_BAUD As Integer = 9600
    Public Const DEFAULT_DATABITS As Integer = 8

    Public Const CONNECTION_TIMEOUT_MS As Integer = 17500

    ' The echo command is an 8 byte message, see RS232.xls Defect 9315
    Public Const PROTO_ECHO_COMMAND_SIZE As Integer = 8
    ''' <summary>
    ''' Default pre-read sleep for ReadUntilStringFound; zero skips the sleep entirely.
    ''' </summary>
    Public Const DEFAULT_READ_STRING_WAITTIME_MS As Integer = 0

#Region "Class Variables"
    ' ModemFlag set True (and IsHardwareFlowControl automatically set True) if you
    ' want to connect via a modem instead of a direct connection to the UPT module.
    Private _isModem As Boolean
    ''' <summary>
    ''' Only matters in modem mode: SetOptions raises DTR and RTS only when both this flag and
    ''' _isModem are True.
    ''' </summary>
    Private _isHardwareFlowControl As Boolean = True

    Private _readTimeOutMs As Integer = DEFAULT_READ_TIMEOUT_MS
    Private _waitTimeMs As Integer = DEFAULT_WAIT_TIME_MS
    Private _eol As String = vbCrLf
    Private _eolB As Byte() = BinaryUtils.AsciiToByteArray(vbCrLf)
    Private _eom As String = DEFAULT_END_OF_MESS
    Private _isDefaultReadTimeOutMs As Boolean = True
    Private _previousEom As String = _eom

    ''' <summary>
    ''' Shared statistics object supplied by Initialize; every update below is guarded because it
    ''' may be Nothing.
    ''' </summary>
    Private _metrics As CommMetrics

    ' Create the serial connection
    Dim WithEvents _serialConn As SerialPort

    ''' <summary>
    ''' Built here and again in Initialize after Disconnect sets it to Nothing; framed reads,
    ''' writes, resets and the connection probe all go through it.
    ''' </summary>
    Dim _protoFraming As SerialProtocolFraming = New SerialProtocolFraming()

    ''' <summary>
    ''' Its interval is replaced by each StartGeneralTimer call, and its Elapsed handler only turns
    ''' it off.
    ''' </summary>
    Private WithEvents _generalTimer As System.Timers.Timer = New System.Timers.Timer(1250)
    ''' <summary>
    ''' Backs DoDelayWithSleepOption: the wait loop runs until the Elapsed handler, on a pool
    ''' thread, disables this timer.
    ''' </summary>
    Private WithEvents _delayTimer As System.Timers.Timer = New System.Timers.Timer(1250)
    ''' <summary>
    ''' Fixed two-second bound for OpenPort and ClosePort; StartPortTimer never changes this
    ''' interval.
    ''' </summary>
    Private WithEvents _portTimer As System.Timers.Timer = New System.Timers.Timer(2000)

    ''' <summary>
    ''' Exists only in modem mode; its DoDelay, CloseConnection and ClearBuffer events are routed to
    ''' this class's delay, Disconnect and Flush.
    ''' </summary>
    Dim WithEvents _modem As Modem
    Dim _phoneNumber As String = ""

    Dim _readBuffer As ArrayList = New ArrayList
    Dim _writeBuffer As ArrayList = New ArrayList

    Dim _testBuffer As IConnection.TxRxBuffer

    ''' <summary>
    ''' Holds the configured port values; SetOptions copies them onto the SerialPort, and
    ''' BaudRateIsValid overwrites Baud with each rate it tries.
    ''' </summary>
    Dim _userComPortSettings As RS232UserCommSettings = New RS232UserCommSettings()

    Dim _highLevelResetRequested As Boolean = False
    Dim _allowModemToReset As Boolean = False

    Dim _implementFraming As Boolean = True
    ''' <summary>
    ''' Boxed 0/1 closing flag: Initialize resets it to 0 and passes it to the framing object, and
    ''' Disconnect sets it to 1 before closing the port.
    ''' </summary>
    Dim _connIsClosing As Object = 0 ' Set this from within OnDisconnected

    ''' <summary>
    ''' Set only by the constructor; the Modem value is what switches on modem mode.
    ''' </summary>
    Dim _connMethod As IConnection.ConnectionMethod = IConnection.ConnectionMethod.Unknown

#End Region

#Region "Properties"

    Public Property IsHardwareFlowControl() As Boolean Implements ISerialComPort.IsHardwareFlowControl
        Get
            Return _isHardwareFlowControl
        End Get
        Set(ByVal Value As Boolean)
            _isHardwareFlowControl = Value
            ' SetOptions pushes the new value straight onto the SerialPort, which exists only
            ' after Initialize, so setting this earlier throws.
            SetOptions()
        End Set
    End Property

    Public Property PortName() As String Implements ISerialComPort.PortName
        Get
            Return _userComPortSettings.PortName
        End Get
        Set(ByVal Value As String)
            _userComPortSettings.PortName = Value
            ' SerialPort refuses a new name while open, so change the port only while it is
            ' closed; SetOptions rethrows the error.
            SetOptions()
        End Set
    End Property

    Public Property Baud() As Integer Implements ISerialComPort.Baud
        Get
            ' The settings keep the rate in a form CInt converts; the constructor stores it with
            ' CType(baud, String).
            Return CInt(_userComPortSettings.Baud)
        End Get
        Set(ByVal Value As Integer)
            _userComPortSettings.Baud = Value
            SetOptions()
        End Set
    End Property

    Public ReadOnly Property IsModem() As Boolean Implements ISerialComPort.IsModem
        Get
            Return _isModem
        End Get
    End Property

    Public ReadOnly Property NumOfBytesAvailable() As Integer Implements ISerialComPort.NumOfBytesAvailable
        Get
            ' Before Initialize there is no port, so zero is reported instead of an exception.
            If _serialConn Is Nothing Then
                Return 0
            Else
                Return _serialConn.BytesToRead
            End If
        End Get
    End Property

    Public Property ReadTimeOutMs() As Integer Implements ISerialComPort.ReadTimeOutMs
        Get
            Return _readTimeOutMs
        End Get
        Set(ByVal Value As Integer)
            _readTimeOutMs = Value
        End Set
    End Property

    Public Property WaitTimeMs() As Integer Implements ISerialComPort.WaitTimeMs
        Get
            Return _waitTimeMs
        End Get
        Set(ByVal Value As Integer)
            _waitTimeMs = Value
        End Set
    End Property

    Public Property EndOfMessage() As String Implements ISerialComPort.EndOfMessage
        Get
            Return _eom
        End Get
        Set(ByVal Value As String)
            _eom = Value
        End Set
    End Property

    Public Property IsDefaultReadTimeOutMs() As Boolean Implements ISerialComPort.IsDefaultReadTimeOutMs
        Get
            Return _isDefaultReadTimeOutMs
        End Get
        Set(ByVal Value As Boolean)
            _isDefaultReadTimeOutMs = Value
        End Set
    End Property

    Public ReadOnly Property Modem() As Modem Implements ISerialComPort.Modem
        Get
            Return _modem
        End Get
    End Property

    Public ReadOnly Property ReadBuffer() As ArrayList Implements ISerialComPort.ReadBuffer
        Get
            Return _readBuffer
        End Get
    End Property

    Public ReadOnly Property WriteBuffer() As ArrayList Implements ISerialComPort.WriteBuffer
        Get
            Return _writeBuffer
        End Get
    End Property

#End Region

#Region "Public Methods"

    Public Sub Flush() Implements ISerialComPort.Flush
        Try
            If _serialConn Is Nothing Then Return
            ' Discards only bytes already received; pending output is untouched. Failures are
            ' logged, not thrown, so callers such as Write carry on.
            _serialConn.DiscardInBuffer()
        Catch ex As Exception
            CommUtils.AddExceptionToEventLog(ex, True)
        End Try
    End Sub

#End Region

#Region "Events"

    Public Event EventOccurredForTesting As IConnection.EventOccurredForTestingEventHandler Implements IConnection.EventOccurredForTesting
    Public Event OnConnected As IConnection.OnConnectedEventHandler Implements IConnection.OnConnected
    Public Event OnDisconnected As IConnection.OnDisconnectedEventHandler Implements IConnection.OnDisconnected
    Public Event OnError As IConnection.OnErrorEventHandler Implements IConnection.OnError
    Public Event StartConnectionTimer As IConnection.StartConnectionTimerEventHandler Implements IConnection.StartConnectionTimer

#End Region

#Region "Properties"

    Public Property TestBuffer As IConnection.TxRxBuffer Implements IConnection.TestBuffer
        Get
            Return _testBuffer
        End Get
        Set(ByVal value As IConnection.TxRxBuffer)
            _testBuffer = value
        End Set
    End Property

    Public Property HighLevelResetRequested As Boolean Implements IConnection.HighLevelResetRequested
        Get
            ' Disconnect sets the framing object to Nothing; until Initialize rebuilds it, the
            ' locally stored flag answers.
            If _protoFraming Is Nothing Then
                Return _highLevelResetRequested
            End If

            Return _protoFraming.HighLevelResetRequested
        End Get
        Set(ByVal value As Boolean)
            ' Also stored locally so the value survives while no framing object exists.
            _highLevelResetRequested = value
            If Not _protoFraming Is Nothing Then
                _protoFraming.HighLevelResetRequested = value
            End If
        End Set
    End Property

    Public ReadOnly Property IsOpen As Boolean Implements IConnection.IsOpen
        Get
            If _serialConn Is Nothing Then Return False
            Return _serialConn.IsOpen()
        End Get
    End Property

    Public ReadOnly Property Metrics As CommMetrics Implements IConnection.Metrics
        Get
            Return _metrics
        End Get
    End Property

    Public ReadOnly Property ConnMethod As IConnection.ConnectionMethod Implements IConnection.ConnMethod
        Get
            Return _connMethod
        End Get
    End Property

    Public ReadOnly Property FramingEvents As IProtocolFramingEvents Implements IConnection.FramingEvents
        Get
            Return _protoFraming
        End Get
    End Property

    Public Property ImplementFraming As Boolean Implements IConnection.ImplementFraming
        Get
            Return _implementFraming
        End Get
        Set(value As Boolean)
            _implementFraming = value
        End Set
    End Property

    Public Property ShowLLEvents As Boolean Implements IConnection.ShowLLEvents
        Get
            ' Delegates with no Nothing check, so it needs the framing object that Initialize
            ' creates.
            Return _protoFraming.ShowLLEvents()
        End Get
        Set
            _protoFraming.ShowLLEvents = value
        End Set
    End Property

#End Region

#Region "Public Methods"

    ' Called immediately after object is instantiated
    Public Sub Initialize(ByVal metrics As CommMetrics, Optional ByVal implementFraming As Boolean = True) Implements IConnection.Initialize

        Try
            ' Clears the flag left at 1 by a previous Disconnect before the framing object
            ' receives it below.
            Interlocked.Exchange(_connIsClosing, 0)

            ' A fresh SerialPort on every call; the previous instance is replaced, not reused.
            _serialConn = New SerialPort
            ' Disconnect leaves the framing object as Nothing, so a reconnect rebuilds it here.
            If _protoFraming Is Nothing Then _protoFraming = New SerialProtocolFraming()
            _metrics = metrics
            _implementFraming = implementFraming

            _protoFraming.Initialize(_serialConn, _metrics, _connIsClosing, _isModem)

            _userComPortSettings.Initialize()
            _userComPortSettings.Save()

            ' Must follow the settings Initialize because SetOptions reads the settings to
            ' configure the new port.
            SetOptions()

            ' The modem shares this SerialPort, so it can only be created once the port exists.
            If _isModem Then _modem = New Modem(_phoneNumber, _serialConn)
        Catch ex As Exception
            ' Failures are logged and swallowed, leaving whatever parts were built before the
            ' error.
            CommUtils.AddEventForTesting(MLString.ml_string(31, "RS232.Initialize ERROR"))
            CommUtils.AddExceptionToEventLog(ex, True)
        End Try
    End Sub

    ' This code opens the comport.  A valid connection is then determined by observing the reply after sending a command.
    Public Sub Connect() Implements IConnection.Connect
        Dim expectedHexResponse As String
        Dim hexCommand As String

        Try
            ' A modem must be dialled before any probe: open the port, then let the Modem connect;
            ' either failure shows a message, raises OnDisconnected and stops here.
            If _isModem Then
                Dim modemDisconnectArgs As DisconnectedEventArgs
                modemDisconnectArgs = New DisconnectedEventArgs()
                If Not OpenPort() Then
                    modemDisconnectArgs.Description = String.Format(MLString.ml_string(36, "Connect Error:  Failed to open {0}."), _serialConn.PortName)
                    Basler.Utilities.CustomMessageBoxController.ShowMessage(String.Format(MLString.ml_string(37, "Failed to connect to modem via {0}"), _serialConn.PortName), "", "IXSATROPlus Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, False)
                    RaiseEvent OnDisconnected(modemDisconnectArgs)
                    Return
                Else
                    ' If OpenPort succeeded, attempt to connect a modem.
                    If Not _modem.DoModemConnection Then
                        ' Hang up, give the modem half a second while pumping events, then release
                        ' the port before reporting.
                        _modem.DoModemDisconnection()
                        DoDelay(500, False)
                        ClosePort()
                        modemDisconnectArgs.Description = String.Format(MLString.ml_string(38, "Connect Error:  Failed to initialize modem via {0}."), _serialConn.PortName)
                        RaiseEvent OnDisconnected(modemDisconnectArgs)
                        Basler.Utilities.CustomMessageBoxController.ShowMessage(String.Format(MLString.ml_string(39, "Failed to initialize modem via {0}"), _serialConn.PortName), MLString.ml_string(40, "Local user may already be connected, or there was a problem connecting remotely."), "IXSATROPlus Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, False)
                        Return
                    End If
                End If
            End If

            ' Probe command and the exact bytes the device must send back; ConnectionIsValid
            ' compares the start of the reply against the second value.
            hexCommand = "8000000600000008"
            expectedHexResponse = "0080000600000008"

            If _implementFraming Then
                ' With framing: test this rate, sweep all rates on failure, and reset framing
                ' first. The Boolean result is ignored because OpenAndTestConnection closes the
                ' port on failure and HandleNewConnection reads the port state instead.
                OpenAndTestConnection(True, , True, hexCommand, expectedHexResponse, True)
            Else
                ' Without framing the port is only opened: no probe and no baud sweep.
                OpenAndTestConnection(False, , False, "", "", True)
            End If

            ' Raises OnConnected if the port ended up open, otherwise OnDisconnected.
            HandleNewConnection()

            ' Initialize the ConnMaxReadSize
            If Not _metrics Is Nothing Then
                ' Restarts this statistic at -1 for the new connection.
                _metrics.ConnMaxReadSize = -1
            End If
        Catch exp As Exception
            ' On any exception the port is closed and pending UI messages are pumped; no
            ' OnDisconnected is raised from this path.
            EventUtils.AddExceptionToEventLog(exp, True)
            StopGeneralTimer()
            ClosePort()
            Application.DoEvents()
        End Try
    End Sub


    ' Determine if the RS232 port is still open for communication.  If not, then fire off event that comm was lost.
    Public Sub Disconnect() Implements IConnection.Disconnect

        Dim disconnectArgs As DisconnectedEventArgs = New DisconnectedEventArgs()

        Try
            StopGeneralTimer()

            ' Has not initially connected
            If Not _serialConn.IsOpen Then
                ' This early Return still runs the Finally block, where HandleConnectionClose
                ' finds the port closed and replaces this description with the "Disconnected from"
                ' text.
                disconnectArgs.Description = String.Format(MLString.ml_string(41, "Already disconnected from {0}."), _serialConn.PortName)
                Return
            End If

            ' Hang up first so the modem is released while the port still works.
            If _isModem Then _modem.DoModemDisconnection()
            RaiseEvent EventOccurredForTesting("RS232.Disconnect, calling _serialConn.Close...")
            ' Mark the close atomically before the port goes away; the framing object received
            ' this flag in Initialize.
            Interlocked.Exchange(_connIsClosing, 1)
            Flush()
            ' 200 ms, sleeping in 100 ms steps while pumping events, so traffic in flight settles
            ' before the stream is finalized.
            DoDelay(200, True)
            FinalizeInternalStream()
            _serialConn.Close()
            RaiseEvent EventOccurredForTesting("RS232.Disconnect, _serialConn.Close complete")

            ' Optional 25-second pause behind a wait view so the modem has time to reset after
            ' hang-up.
            If _isModem AndAlso _allowModemToReset Then
                WaitForModemToReset()
            End If

            StartGeneralTimer(DEFAULT_DISCONNECT_TIMEOUT_MS)
        Catch exp As Exception
            RaiseEvent EventOccurredForTesting(exp.Message & vbCrLf & exp.StackTrace)
            StopGeneralTimer()
            ' Half-second pause after a failure before the Finally cleanup runs.
            DoDelay(500, False)
        Finally
            DestroyAnalyzer()
            ' From here on _protoFraming is Nothing until Initialize builds a new one.
            ' HighLevelResetRequested checks for that case.
            _protoFraming = Nothing
            ' Repeated here because the early Return or an exception may have skipped the earlier
            ' call.
            FinalizeInternalStream()

            ' Close again in case the Try block failed before reaching its own Close.
            If Not _serialConn Is Nothing AndAlso _serialConn.IsOpen Then
                _serialConn.Close()
            End If
            ' OnDisconnected is raised on every path through Disconnect.
            HandleConnectionClose(disconnectArgs)
            disconnectArgs = Nothing
        End Try
    End Sub

    Public Sub FinalPacketNotReceived() Implements IConnection.FinalPacketNotReceived
    End Sub

    Public Sub FinalPacketReceived() Implements IConnection.FinalPacketReceived
        ' The FinalPacket and ResetDevice calls need the framing object; after Disconnect they
        ' require Initialize first.
        _protoFraming.UnblockSender()
    End Sub

    Public Sub FinalPacketSent() Implements IConnection.FinalPacketSent
        _protoFraming.FinalRequestSent()
    End Sub

    Public Sub ResetDevice() Implements IConnection.ResetDevice
        _protoFraming.RequestReset(False)
    End Sub

    ''' <summary>
    ''' SetOptions never touches Handshake, so a value set here stays in force across later settings
    ''' changes.
    ''' </summary>
    Public Sub SetXonXoffState(handshakeState As Handshake)
        With _serialConn
            .Handshake = handshakeState
        End With
    End Sub
    Public Function Read(ByRef data As Byte(), ByVal offset As Integer, ByVal size As Integer) As Integer Implements IConnection.Read
        Dim bytesRead As Integer = -1

        ' Framed reads let the framing layer gather size bytes; unframed reads use the blocking
        ' loop in ReadBytesUntilSize.
        If _implementFraming Then
            bytesRead = _protoFraming.ReadUntilSize(data, offset, size, True)
        Else
            bytesRead = ReadBytesUntilSize(data, offset, size)
        End If

        ' Statistics on RS232
        If Not _metrics Is Nothing Then
            _metrics.ConnSizeOfLastRead = bytesRead
        End If

        Return bytesRead
    End Function

    Public Function ReadBytes(ByVal data() As Byte, ByVal offset As Integer, ByVal size As Integer) As Integer
        Dim bytesRead As Integer = -1

        ' A single SerialPort.Read returns once some bytes are available, so the count can be
        ' below size.
        bytesRead = _serialConn.Read(data, offset, size)

        ' Statistics on RS232
        If Not _metrics Is Nothing Then
            _metrics.ConnSizeOfLastRead = bytesRead
        End If

        Return bytesRead
    End Function

    ' Reads bytes until we've read in size bytes.  Accumulate the bytes as we go over timeouts.  Blocking.
    Public Function ReadBytesUntilSize(ByRef buffer As Byte(), ByVal offset As Integer, ByVal size As Integer) As Integer
        Dim bytesRead As Integer = 0
        Dim bytesActuallyRead As Integer = 0
        ' Starts as the caller's own array, so bytes land directly in it until a growth step swaps
        ' in a larger copy.
        Dim workingBuffer As Byte() = buffer

        Try
            ' Statistics on RS232
            If Not _metrics Is Nothing Then
                _metrics.ConnLastLLTotalToRead = size
            End If

            Do While bytesRead < size
                Dim chunkBuffer As Byte()
                'wait for all the bytes to really come in
                Do While _serialConn.IsOpen() AndAlso (_serialConn.BytesToRead() <= 0)
                    ' Poll every 10 ms with no time limit; the wait also ends if the port closes,
                    ' which the next check turns into -1.
                    Thread.Sleep(10)
                Loop

                If (Not _serialConn Is Nothing) AndAlso (Not _serialConn.IsOpen) Then
                    ' Closed port: hand back an empty array and -1, dropping any bytes gathered so
                    ' far.
                    Dim newEmptyResult(-1) As Byte
                    buffer = newEmptyResult
                    Return -1
                Else
                    ' Ask only for the bytes still missing, so no read goes past size.
                    ReDim chunkBuffer(size - bytesRead - 1)
                    bytesActuallyRead = _serialConn.Read(chunkBuffer, 0, chunkBuffer.Length)

                    If Not _metrics Is Nothing Then
                        _metrics.ConnLLReadCount += 1
                        _metrics.ConnSizeOfLastLLRead = bytesActuallyRead
                    End If

                    ' Example: a 10-byte buffer, offset 4, size 8. A first read of 5 fits
                    ' (5+0+4=9) and fills indexes 4 to 8; a second read of 3 needs 12, so the
                    ' array grows to 12 and the copy fills 9 to 11.
                    If bytesActuallyRead < 0 Then
                        ' No more things to read - we must have an end of message coming
                        Dim newEmptyResult(-1) As Byte
                        buffer = newEmptyResult
                        Return -1
                    ElseIf bytesActuallyRead + bytesRead + offset > workingBuffer.Length Then
                        ' See if we have to reallocate the array of bytes
                        ReDim Preserve workingBuffer(bytesActuallyRead + bytesRead + offset - 1)
                    End If

                    'Copy from the network stream to the receiving buffer
                    Array.Copy(chunkBuffer, 0, workingBuffer, bytesRead + offset, bytesActuallyRead)
                    bytesRead = bytesRead + bytesActuallyRead

                    ' Statistics on RS232
                    If Not _metrics Is Nothing Then
                        _metrics.ConnLastLLReadTotal = bytesRead
                    End If

                    chunkBuffer = Nothing
                End If
            Loop

            ' Reached only after size bytes; replacing the ByRef argument matters when ReDim
            ' Preserve made a new array.
            buffer = workingBuffer
        ' Will happen if you change the com port while a Basler.Protocol.Send() is on an active Receive() cycle
        Catch exp As Threading.ThreadAbortException
        Catch exp As ThreadInterruptedException
        Catch ex As Exception
            CommUtils.AddExceptionToEventLog(ex, True)
        End Try

        ' After an abort, an interrupt or a logged error the partial count is returned and buffer
        ' is not reassigned, though bytes may already sit in it.
        Return bytesRead
    End Function


    Public Function ReadUntilStringFound(ByVal match As String, ByRef found As Boolean, Optional ByVal waitTimeMs As Integer = DEFAULT_READ_STRING_WAITTIME_MS) As String

        Dim answer As String

        ' Optional head start so more of the reply has arrived before the single read below.
        If waitTimeMs > 0 Then
            Thread.Sleep(waitTimeMs)
        End If

        ' Waits with no limit until at least one byte is buffered.
        Do While _serialConn.BytesToRead <= 0
            Thread.Sleep(10)
        Loop

        ' Make a reply string out of the buffer
        Dim replyBuffer As Byte() = New Byte((_serialConn.BytesToRead - 1)) {}
        _serialConn.Read(replyBuffer, 0, replyBuffer.Length)
        answer = BinaryUtils.ByteArrayToAscii(replyBuffer)

        ' Only this one batch is searched: a match arriving in a later chunk, or split across
        ' chunks, gives found = False, and the text read is returned either way.
        If answer.Contains(match) Then
            found = True
        Else
            found = False
        End If

        Return answer
    End Function


    Public Function Write(ByRef data As Byte(), ByVal offset As Integer, ByVal size As Integer) As Integer Implements IConnection.Write
        Dim bytesWritten As Integer = -1

        ' Drop unread input first so anything read after this write belongs to it.
        Flush()

        If _implementFraming Then
            bytesWritten = _protoFraming.WriteFrame(data, offset, size, True)
        Else
            _serialConn.Write(data, offset, size)
            ' SerialPort.Write returns no count, so the full size is reported as written.
            bytesWritten = size
        End If

        ' Statistics on RS232
        If Not _metrics Is Nothing Then
            _metrics.ConnLLWriteCount += 1
            _metrics.ConnSizeOfLastWrite = bytesWritten
            _metrics.ConnSizeOfLastLLWrite = bytesWritten
        End If

        Return bytesWritten
    End Function

    ''' <summary>
    ''' Unframed write that ignores _implementFraming, with the same flush and metrics as Write.
    ''' </summary>
    Public Function WriteBytes(ByVal data() As Byte, ByVal offset As Integer, ByVal size As Integer) As Integer
        Dim bytesWritten As Integer = -1

        Flush()
        _serialConn.Write(data, offset, size)
        bytesWritten = size

        ' Statistics on RS232
        If Not _metrics Is Nothing Then
            _metrics.ConnLLWriteCount += 1
            _metrics.ConnSizeOfLastWrite = bytesWritten
            _metrics.ConnSizeOfLastLLWrite = bytesWritten
        End If

        Return bytesWritten
    End Function


    ' IDisposable
    Private disposedValue As Boolean = False        ' To detect redundant calls

    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            ' Cleanup here finalizes the internal stream, then releases the port itself.
            FinalizeInternalStream()
            ' The SerialPort is disposed only on an explicit Dispose call; the stream finalization
            ' above runs either way.
            If disposing AndAlso Not _serialConn Is Nothing Then
                _serialConn.Dispose()
            End If
        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        ' Dispose(True) has already released the port, so finalization of this object is skipped.
        GC.SuppressFinalize(Me)
    End Sub
#End Region

    Public Sub Destroy() Implements IConnection.Destroy
        ' Finalizes the internal stream only; the SerialPort is neither closed nor disposed here.
        FinalizeInternalStream()
    End Sub

#End Region


#Region "Private Methods"

    ''' <summary>
    ''' Records settings and mode only; the SerialPort does not exist until Initialize, which must
    ''' run before any property setter or Connect.
    ''' </summary>
    Public Sub New(ByVal portName As String, ByVal connMethod As IConnection.ConnectionMethod,
                   Optional ByVal baud As Integer = DEFAULT_BAUD, Optional ByVal parity As Parity = Parity.None,
                   Optional ByVal dataBits As Integer = DEFAULT_DATABITS,
                   Optional ByVal stopbits As StopBits = StopBits.One,
                   Optional ByVal phoneNumber As String = "",
                   Optional ByVal allowModemToReset As Boolean = False)

        _connMethod = connMethod

        With _userComPortSettings
            .PortName = portName
            ' Baud and DataBits are stored as strings, Parity and StopBits as Int32 values;
            ' SetOptions converts them back.
            .Baud = CType(baud, String)
            .Parity = CType(parity, Int32)
            .DataBits = CType(dataBits, String)
            .StopBits = CType(stopbits, Int32)
        End With

        ' Modem mode follows solely from the connection method; the Modem object itself is created
        ' in Initialize.
        If _connMethod = IConnection.ConnectionMethod.Modem Then
            _isModem = True
        Else
            _isModem = False
        End If

        _allowModemToReset = allowModemToReset
        _phoneNumber = phoneNumber

    End Sub

    ' Open the serial port
    Public Function OpenPort() As Boolean
        Dim portOpen As Boolean = True

        Try
            ' Starts the two-second bound; the timer's Elapsed handler runs on a pool thread and
            ' disables it, which ends the wait loop.
            StartPortTimer()
            If Not _serialConn.IsOpen Then
                _serialConn.Open()
            End If

            ' SerialPort.Open is synchronous, so this loop normally exits at once; it pumps UI
            ' messages while it waits.
            Do While Not (_serialConn.IsOpen) And (_portTimer.Enabled)
                Application.DoEvents()
            Loop

            ' A still-enabled timer means the port opened in time; a disabled one means the two
            ' seconds ran out.
            If _portTimer.Enabled Then
                StopPortTimer()
            Else
                portOpen = False
            End If
        Catch ex As Exception
            CommUtils.AddEventForTesting("OpenPort() ERROR: " & ex.Message & vbCrLf & ex.StackTrace)
            ' Open errors, such as a port that is in use or does not exist, are recorded as a test
            ' event and reported as False.
            portOpen = False
        End Try

        Return portOpen

    End Function

    Public Function OpenAndTestConnection(Optional ByVal tryAllBaudRates As Boolean = True,
                                          Optional ByRef cancel As Boolean = False,
                                          Optional ByVal testThisPortConnection As Boolean = False,
                                          Optional ByVal hexCommand As String = "",
                                          Optional ByVal expectedHexResponse As String = "",
                                          Optional ByVal resetProtoFraming As Boolean = True) As Boolean

        Dim returnVal As Boolean = False

        ' Start the connection timer to prevent connection from trying too long
        ' Stop it when you have connected
        RaiseEvent StartConnectionTimer()

        ' First try the rate already configured; only if that fails, sweep the rates or give up.
        If OpenConnection(resetProtoFraming, False, testThisPortConnection, hexCommand, expectedHexResponse) Then
            returnVal = True
        Else
            ' The sweep leaves the port open at the first working rate; if none works, or no sweep
            ' is allowed, the port is closed so HandleNewConnection reports a disconnect.
            If tryAllBaudRates Then
                '   Try all the baud rates as we normally would
                If BaudRateIsValid(hexCommand, expectedHexResponse, resetProtoFraming) Then
                    returnVal = True
                Else
                    ClosePort()
                End If
            Else
                ' Try the only the specific baud rate that has been set by the user
                ClosePort()
            End If
        End If

        Return returnVal

    End Function

    Public Sub HandleNewConnection()
        ' Are we really communicating with the UPT?
        If _serialConn.IsOpen() Then

            Dim connArgs As ConnectedEventArgs = New ConnectedEventArgs()
            ' Stop the general timer that Disconnect may have left running.
            StopGeneralTimer()

            ' Discard bytes left from the probe or from failed rates before framing starts its new
            ' session.
            Flush()

            ' Save our state
            If _implementFraming Then _protoFraming.StartNewConnection()

            ' send an event to the user
            connArgs.Description = String.Format(MLString.ml_string(44, "Connected to {0}"),
                $"{_serialConn.PortName}, {_serialConn.BaudRate} BAUD")
            ' After this event the settings are saved, so a rate found by the baud sweep becomes
            ' the stored one.
            RaiseEvent OnConnected(connArgs)

            ' Store baud rate 
            _userComPortSettings.Save()
        Else
            ' The port did not stay open, for example after every probe failed, so a disconnect is
            ' reported instead.
            HandleConnectionClose(New DisconnectedEventArgs())
        End If

    End Sub


    ' Close the comPort
    Private Function ClosePort() As Boolean
        Dim portClose As Boolean = True
        Try
            StartPortTimer()
            If _serialConn.IsOpen Then
                _serialConn.Close()
            End If

            ' Mirror of OpenPort: wait up to two seconds for IsOpen to drop, pumping UI messages.
            Do While _serialConn.IsOpen And (_portTimer.Enabled)
                Application.DoEvents()
            Loop

            If _portTimer.Enabled Then
                StopPortTimer()
            Else
                portClose = False
            End If
        Catch ex As Exception
            CommUtils.AddEventForTesting("ClosePort() ERROR: " & ex.Message & vbCrLf & ex.StackTrace)
            portClose = False
        End Try

        Return portClose
    End Function

    Private Function OpenConnection(Optional ByVal resetProtoFraming As Boolean = True,
                                    Optional ByRef cancel As Boolean = False,
                                    Optional ByVal testThisPortConnection As Boolean = False,
                                    Optional ByVal hexCommand As String = "",
                                    Optional ByVal expectedHexResponse As String = "") As Boolean

        Dim connOpen As Boolean = False

        If Not OpenPort() Then
            CommUtils.AddEventForTesting("OpenConnection() Error:  Failed OpenPort()")
            ' cancel tells BaudRateIsValid to stop sweeping, since no other rate helps a port that
            ' will not open.
            cancel = True
            Return False
        Else
            If _implementFraming Then
                If resetProtoFraming Then
                    ' A framing reset failure returns False without setting cancel, so the sweep
                    ' moves on to the next rate.
                    If (Not _protoFraming.RequestReset(False)) Then
                        CommUtils.AddEventForTesting($"Failed to Reset Framing at BAUD {_userComPortSettings.Baud}")
                        Return False
                    End If
                End If
            End If

            If testThisPortConnection Then
                ' Send UTC CLOCK command to validate baud rate 
                connOpen = TestPortConnection(hexCommand, expectedHexResponse)
            Else
                ' Without a test, an opened port counts as a connection.
                connOpen = True
            End If
        End If
        Return connOpen
    End Function

    ' Send the command to the UPT and see if we get the ECHO response back
    Private Function TestPortConnection(hexCommand As String, expectedHexResponse As String) As Boolean

        ' Send UTCCLOCK and check return for valid data to verify Port Connection
        Dim returnVal As Boolean = False

        ' Both hex strings become raw bytes; the expected response's byte length later sets the
        ' reply length and the wait time.
        Dim hexCommandB As Byte() = BinaryUtils.HexToByteArray(hexCommand, 0)
        Dim hexResponseB As Byte() = BinaryUtils.HexToByteArray(expectedHexResponse, 0)

        ' Send UTCCLOCK command and receive ECHO to validate port connection
        CommUtils.AddEventForTesting($"Port is Open at BAUD {_userComPortSettings.Baud}, attempting to validate conn with device...")
        returnVal = ConnectionIsValid(hexCommandB, hexResponseB)

        Return returnVal
    End Function

    Private Function ConnectionIsValid(command As Byte(), expectedResponse As Byte()) As Boolean
        Dim returnVal As Boolean = False

        ' Modem (via Dial-up connection) may require twice as long to receive a response.
        Dim responseWaitMs As Integer
        If _isModem Then
            ' The wait grows with the reply length and shrinks with the rate, at least one step:
            ' an 8-byte reply at 9600 gives 8 steps, 200 ms direct or 400 ms by modem; at 115200
            ' the 0.67 rounds to 1 step, 25 ms; at 1200, 64 steps, 1600 ms.
            responseWaitMs = Math.Max(1, CInt(expectedResponse.Length * DEFAULT_BAUD / CInt(_userComPortSettings.Baud))) * 50
        Else
            responseWaitMs = Math.Max(1, CInt(expectedResponse.Length * DEFAULT_BAUD / CInt(_userComPortSettings.Baud))) * 25
        End If

        ' Only the unframed path waits responseWaitMs; the framed path waits for exactly the
        ' expected number of bytes.
        Dim response As Byte() = SendCommandAndGetResponse(command, responseWaitMs, expectedResponse.Length)

        ' We should have a Command Response message by this point.  Compare the expected response to the actual response.  If found, we have a valid connection to the UPT
        Dim hexStrTempResp As String = String.Empty
        Dim hexStrDefaultResp As String = BinaryUtils.ByteArrayToHex(expectedResponse, False)
        ' A short reply leaves the compared string empty, so it cannot match a non-empty expected
        ' value; bytes beyond the expected length are ignored.
        If (response.Length >= expectedResponse.Length) Then
            Dim verifyResponse As Byte() = New Byte((expectedResponse.Length - 1)) {}
            Array.Copy(response, 0, verifyResponse, 0, verifyResponse.Length)
            hexStrTempResp = BinaryUtils.ByteArrayToHex(verifyResponse, False)
        End If

        If hexStrTempResp = hexStrDefaultResp Then
            CommUtils.AddEventForTesting($"SerialConn is valid at BAUD {_userComPortSettings.Baud}")
            returnVal = True
        Else
            CommUtils.AddEventForTesting($"SerialConn failed after {responseWaitMs}ms at BAUD {_userComPortSettings.Baud}, response = {hexStrTempResp}")
            returnVal = False
        End If

        Return returnVal

    End Function

    ' Must make sure that proto Framing has been restarted before calling this
    Private Function SendCommandAndGetResponse(ByVal command As Byte(), ByVal responseWaitMs As Integer, ByVal responseLength As Integer) As Byte()
        Dim numCommandBytes As Integer = command.Length
        Dim numWrittenBytes As Integer = 0

        ' This empty array is the result when the port is closed or the write comes up short.
        Dim response As Byte() = New Byte(-1) {}

        If Not _serialConn.IsOpen Then
            Return response
        End If

        ' ASCII type command strings will attempt to frame with Modbus checksum.
        If _implementFraming Then
            'Framing will guarantee the number of bytes read and written.
            _protoFraming.ResetConnection(_serialConn)
            ' Framing is reset against the current port before each probe, since the baud sweep
            ' closes and reopens it between attempts.
            numWrittenBytes = _protoFraming.WriteFrame(command, 0, numCommandBytes, False)
        Else
            'No framing, so need to check the actual number of bytes written.
            _serialConn.Write(command, 0, numCommandBytes)
            numWrittenBytes = command.Length
        End If


        If numWrittenBytes <> numCommandBytes Then
            Return response
        End If

        If _implementFraming Then
            Dim responseBuff = New Byte(responseLength - 1) {}
            ' The framed read asks for exactly responseLength bytes; its returned count is stored
            ' but not checked.
            numWrittenBytes = _protoFraming.ReadUntilSize(responseBuff, 0, responseLength, False)
            response = responseBuff
        Else
            ' Unframed: wait the computed time while pumping events, then take whatever has
            ' arrived, which may be more or fewer bytes than expected.
            DoDelayWithSleepOption(responseWaitMs)
            ' Make a reply string out of the buffer
            Dim bytesToRead As Integer = _serialConn.BytesToRead()
            ' Sized from the first BytesToRead sample; bytes arriving after it stay buffered.
            Dim readBuff As Byte() = New Byte(bytesToRead - 1) {}
            If _serialConn.BytesToRead > 0 Then numWrittenBytes = _serialConn.Read(readBuff, 0, bytesToRead)

            response = readBuff
        End If

        Return response
    End Function

    ' If we cannot open the port or maintain a connection, this function will try other settings
    '   This function was designed to allow for trying lower baud rates (115200->57600->38400->19200->9600->4800->2400->1200)
    Private Function BaudRateIsValid(ByVal hexCommand As String, expectedHexResponse As String, Optional ByVal resetProtoFraming As Boolean = False) As Boolean

        ' these are possible baud rates 
        Dim baudRates(7) As String
        ' Start at index 7, the fastest rate, and walk down toward 1200.
        Dim baudNum As Integer = baudRates.Length - 1
        Dim validBaud As Boolean = False
        Dim cancel As Boolean = False

        Try
            baudRates(7) = "115200"
            baudRates(6) = "57600"
            baudRates(5) = "38400"
            baudRates(4) = "19200"
            baudRates(3) = "9600"
            baudRates(2) = "4800"
            baudRates(1) = "2400"
            baudRates(0) = "1200"

            Do While baudNum >= 0
                Select Case baudNum
                    Case 0 To baudRates.Length - 1
                        ' close and then reopen connection with different baud rate
                        _userComPortSettings.Baud = baudRates(baudNum)
                        ' The rate goes into the settings so SetOptions applies it and, on
                        ' success, HandleNewConnection saves it; the port is closed first and
                        ' given 125 ms before reopening.
                        ClosePort()
                        SetOptions()
                        Thread.Sleep(125)
                        ' Probe at this rate; success leaves the loop with the port open.
                        If OpenConnection(resetProtoFraming, cancel, True, hexCommand, expectedHexResponse) Then
                            validBaud = True
                            ' Connection and protocol are setup correctly now
                            Exit Do
                        Else
                            ' cancel is set only when the port itself failed to open, which ends
                            ' the sweep at once.
                            If cancel Then
                                validBaud = False
                                Exit Do
                            Else
                                ' If every rate fails, baudNum falls to -1, the loop ends with
                                ' validBaud False, and the settings are left at 1200.
                                baudNum -= 1
                            End If
                        End If
                    Case Else
                        ' Somehow got a baud number we didn't expect
                        baudNum = 0
                        validBaud = False
                        Beep()
                        Exit Do
                End Select
            Loop

        Catch exp As Exception
            ' An exception, such as SetOptions rethrowing a port error, ends the sweep and is
            ' logged, and the result is False.
            CommUtils.AddExceptionToEventLog(exp, True)
        End Try

        Return validBaud
    End Function

    ' Build comport settings into a string
    Private Function GetUserComPortSettings() As String

        Dim messageText As String = ""
        With _userComPortSettings
            messageText = String.Format("{0}, BAUD: {1}, Parity: {2}, DataBits: {3}, StopBits: {4}", .PortName, .Baud, .Parity, .DataBits, .StopBits)
        End With

        Return messageText
    End Function

    Private Sub ShowAnalyzer()
    End Sub


    Private Sub DestroyAnalyzer()
    End Sub

    Private Sub WaitForModemToReset()
        Dim message As String = MLString.ml_string(45, "Waiting for modem to reset.")
        ' Shows a wait view for the fixed 25-second delay; the delay pumps messages so the view
        ' stays responsive.
        Dim waitView As New WaitView()
        waitView.Initialize("*EMPTY*", message, "*EMPTY*", False, 100, 1, True, Nothing, Nothing, False)
        EventUtils.AddEventForTesting(message)
        waitView.Show()
        DoDelay(25000, True)
        waitView.Close()
    End Sub

    ''' <summary>
    ''' Always raises OnDisconnected; the text says the disconnect failed if the port is still open,
    ''' that it succeeded if closed, and is left as given when there is no port.
    ''' </summary>
    Private Sub HandleConnectionClose(ByVal newDisconnArgs As DisconnectedEventArgs)

        'Already disconnected from com port.
        If Not _serialConn Is Nothing AndAlso _serialConn.IsOpen Then
            With newDisconnArgs
                .Description = String.Format(MLString.ml_string(42, "Unable to disconnect from {0}."), _serialConn.PortName)
            End With
            RaiseEvent OnDisconnected(newDisconnArgs)
        ElseIf Not _serialConn Is Nothing Then
            With newDisconnArgs
                .Description = String.Format(MLString.ml_string(43, "Disconnected from {0}"), _serialConn.PortName)
            End With
            RaiseEvent OnDisconnected(newDisconnArgs)
        Else
            RaiseEvent OnDisconnected(newDisconnArgs)
        End If
    End Sub


    ' Returns True if there are bytes available
    Private Function BytesAvailable() As Boolean
        Dim RetVal As Boolean = True

        Try
            If NumOfBytesAvailable <= 0 Then
                RetVal = False
            End If
        Catch ex As Exception
            RetVal = False
        End Try

        Return RetVal
    End Function


    ' Handler for generalTimer
    Private Sub _generalTimer_Elapsed(ByVal sender As System.Object, ByVal e As System.Timers.ElapsedEventArgs) Handles _generalTimer.Elapsed
        ' Elapsed runs on a pool thread and only turns the timer off; nothing else is tied to it.
        StopGeneralTimer()
    End Sub

    ' Stop the general timer
    Private Sub StopGeneralTimer()
        _generalTimer.Enabled = False
    End Sub

    ' Start the general timer
    Private Sub StartGeneralTimer(ByVal timeIntervalMs As Integer)
        ' Stopping first makes the countdown restart from the new interval.
        StopGeneralTimer()
        _generalTimer.Interval = timeIntervalMs
        _generalTimer.Start()
    End Sub

    Private Sub SetOptions()
        Dim newPortName As String
        Dim baudRate As Integer
        Dim newParity As Parity
        Dim dataBits As Integer
        Dim newStopBits As StopBits

        Try
            newPortName = _userComPortSettings.PortName
            ' CType turns the stored strings back into numbers; a non-numeric value throws here
            ' and is rethrown.
            baudRate = CType(_userComPortSettings.Baud, Integer)
            newParity = CType(_userComPortSettings.Parity, Int32)
            dataBits = CType(_userComPortSettings.DataBits, Integer)
            newStopBits = CType(_userComPortSettings.StopBits, Int32)

            ' PortName is reassigned only when it differs, since SerialPort refuses a PortName
            ' change while open. So a new port name needs the port closed, as BaudRateIsValid
            ' does by calling ClosePort first.
            With _serialConn
                If .PortName <> newPortName Then .PortName = newPortName
                .BaudRate = baudRate
                .Parity = newParity
                .DataBits = dataBits
                .StopBits = newStopBits


                ' DTR and RTS are raised only for a modem with hardware flow control and dropped
                ' in every other case, including after flow control is switched off.
                If _isModem And _isHardwareFlowControl Then
                    ' If a modem is connected, we will want to use hardware handskaing with the device
                    .DtrEnable = True
                    .RtsEnable = True

                Else
                    .DtrEnable = False
                    .RtsEnable = False

                End If
            End With

        Catch ex As Exception
            ' Rethrown so callers learn that the port rejected a setting; property setters pass it
            ' up, while Initialize and BaudRateIsValid catch and log it.
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Also handles the modem's DoDelay event, so the modem's waits use the same message-pumping
    ''' delay.
    ''' </summary>
    Private Sub DoDelay(ByVal delayTimeMs As Integer, ByVal sleepWhileWaiting As Boolean) Handles _modem.DoDelay
        DoDelayWithSleepOption(delayTimeMs, sleepWhileWaiting)
    End Sub

    Private Sub DoDelayWithSleepOption(ByVal delayTimeMs As Integer, Optional ByVal sleepWhileWaiting As Boolean = False)
        ' delayTimeMs must be positive, since System.Timers.Timer rejects an interval of zero or
        ' less.
        StartDelayTimer(delayTimeMs)
        Do
            ' Sleeping in 100 ms steps means a wait can overrun by up to about 100 ms; without
            ' sleep the loop spins on DoEvents. The body always runs at least once.
            If sleepWhileWaiting Then
                Thread.Sleep(100)
            End If

            ' This lets events get released such as frmReceivingFirmware being shown
            Application.DoEvents()
        Loop While _delayTimer.Enabled
    End Sub

    Private Sub _delayTimer_Elapsed(ByVal sender As System.Object, ByVal e As System.Timers.ElapsedEventArgs) Handles _delayTimer.Elapsed
        StopDelayTimer()
    End Sub

    ' Stop the delay timer
    Private Sub StopDelayTimer()
        _delayTimer.Enabled = False
    End Sub

    ' Start the delay timer
    Private Sub StartDelayTimer(ByVal delayTimeMs As Integer)
        StopDelayTimer()
        _delayTimer.Interval = delayTimeMs

        _delayTimer.Start()
    End Sub

    ' We don't want the port to really time out ever, set to 2 seconds
    ' this timer is for open, close and flush uses
    Private Sub _portTimer_Elapsed(ByVal sender As System.Object, ByVal e As System.Timers.ElapsedEventArgs) Handles _portTimer.Elapsed
        StopPortTimer()
    End Sub

    Private Sub StopPortTimer()
        _portTimer.Enabled = False
    End Sub

    Private Sub StartPortTimer()
        ' Stop then Start resets the two-second countdown; the interval itself is never changed.
        StopPortTimer()
        _portTimer.Start()
    End Sub

    Private Sub FinalizeInternalStream()

        Try
            ' Problem with RTS and DTR after closing port: it does PoolBreak behind the scenes. 
            ' http://support.microsoft.com/default.aspx?scid=kb;EN-US;958070. 
            ' Invoke Finalize on internalSerialStream explicitly served as a temporary solution in most cases 
            ' The ideal solution is to have PerformAllTasksNeededToOpenConnection invoke the IConnection and use the 
            '  Rs232 instance to build up extension methods in Abstraction to do simple tasks
            Dim finalizeField As FieldInfo
            Dim finalizeMethod As MethodInfo
            ' Reflection reaches SerialPort's private internalSerialStream field; if the field or
            ' method is absent, the resulting exception is logged rather than thrown.
            Dim serialPortType = GetType(SerialPort)

            ' Unfortunately, reflection requires hard coded values
            finalizeField = serialPortType.GetField("internalSerialStream", BindingFlags.Instance Or BindingFlags.NonPublic)
            finalizeMethod = finalizeField.FieldType.GetMethod("Finalize", BindingFlags.Instance Or BindingFlags.NonPublic)

            ' With no stream the field is Nothing and the Finalize call is skipped.
            If finalizeField.GetValue(_serialConn) IsNot Nothing Then
                finalizeMethod.Invoke(finalizeField.GetValue(_serialConn), New Object() {})
            End If

        Catch exp As Exception
            CommUtils.AddExceptionToEventLog(exp, True)
        End Try

    End Sub

    Private Sub _modem_CloseConnection() Handles _modem.CloseConnection
        ' The modem's CloseConnection event runs the full Disconnect sequence, including
        ' OnDisconnected.
        Disconnect()
    End Sub

    Private Sub _modem_ClearBuffer() Handles _modem.ClearBuffer
        ' The modem's ClearBuffer event discards received input through Flush.
        Flush()
    End Sub

#End Region

End Class
