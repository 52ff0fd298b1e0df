Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports System.Windows.Forms
Imports System.Timers

Imports Basler
Imports Basler.Communications
Imports Basler.Utilities
Imports Basler.DeviceDataLibrary

#Region "Multicaster Class"
''' <summary>
''' Class used to communicate with several BE Devices over 
''' a UDP port using a MultiCast Address
''' </summary>
''' <remarks></remarks>
Public Class Multicaster
    ''' <summary>
    ''' Create some constants for the class
    ''' </summary>
    ''' <remarks></remarks>
    Private Const PERIODS_PER_SECOND As Integer = 4

#Region " Member Variables "
    Private _client As Socket
    Private _remoteAddr As IPAddress = IPAddress.Parse("0.0.0.0")
    Private _port As Integer = 0
    Private _timeToLive As Integer
    Private _endPt As IPEndPoint
    Private WithEvents _multiCastTimer As System.Timers.Timer
    Private _sendThread As Thread
    Private _isFinished As Boolean = False
    Private _timeOutPeriods As Integer = 0
    Private _currentTime As Integer = 0
    Private _finishedLock As New Object
    Private _responsesLock As New Object
    Private _message As String = "BASLER_DISCOVERY"
    Private _sendBytes As Byte()
    Private _responses As ArrayList
    Private _recievedBytes As ArrayList
    Private _status As New WaitView
#End Region

#Region " Properties "
    ''' <summary>
    ''' Allows you to get or set the Remote IP Address.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property RemoteAddress() As IPAddress
        Get
            Return _remoteAddr
        End Get
        Set(ByVal value As IPAddress)
            _remoteAddr = value
        End Set
    End Property


    ''' <summary>
    ''' Allows you to get or set the Port on which data will be sent and recieved.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Port() As Integer
        Get
            Return _port
        End Get
        Set(ByVal Value As Integer)
            _port = Value
        End Set
    End Property

    ''' <summary>
    ''' Allows you to get or set the TTL (time to live) for the Multicast Messages
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property TimeToLive() As Integer
        Get
            Return _timeToLive
        End Get
        Set(ByVal Value As Integer)
            _timeToLive = Value
        End Set
    End Property
#End Region

#Region " Public Methods "
    ''' <summary>
    ''' Required call to initialize all internal variable and set the 
    ''' IP Address and Port for the client to communicate with.
    ''' </summary>
    ''' <param name="remoteAddress">The IP address to communicate with.</param>
    ''' <param name="port">The port used to communicate.</param>
    ''' <param name="timeOutSec">The number of seconds to keep searching.</param>
    ''' <param name="timeToLive">The time to live for the Multicast</param>
    ''' <remarks></remarks>
    Public Sub Initialize(ByVal remoteAddress As IPAddress, ByVal port As Integer, Optional ByVal timeOutSec As Integer = 10, Optional ByVal timeToLive As Integer = 50, Optional ByVal showWaitView As Boolean = True, Optional ByVal waitViewDescription As String = "")
        Try
            ' Listens on all local addresses at the same port number the query is sent to.
            ' Replies must come back on that port for Send to read them.
            Dim localEp As New System.Net.IPEndPoint(IPAddress.Any, port)

            _remoteAddr = remoteAddress
            _port = port

            ' Create the end point (address and port) which the client
            ' will connect to and communicate with.
            _endPt = New IPEndPoint(_remoteAddr, _port)

            ' Create a new timer for the multicast poll
            _multiCastTimer = New System.Timers.Timer(1000 / PERIODS_PER_SECOND)

            ' Set the timeout in terms of periods instead of seconds
            _timeOutPeriods = timeOutSec * PERIODS_PER_SECOND

            ' Set the time to live
            _timeToLive = timeToLive

            ' Create the socket for the communications
            _client = New Socket(AddressFamily.InterNetwork, SocketType.Dgram, ProtocolType.IP)

            ' Bind the socket to the UDP client
            _client.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReuseAddress, 1)
            _client.Bind(localEp)
            ' Socket.Ttl is a Short, so a timeToLive above 32767 makes CShort throw before the
            ' wait view is set up.
            _client.Ttl = CShort(_timeToLive)
            _client.SetSocketOption(SocketOptionLevel.IP, SocketOptionName.MulticastTimeToLive, _timeToLive)

            If showWaitView Then
                ' An empty description falls back to the localized default text.
                If waitViewDescription = String.Empty Then
                    waitViewDescription = ml_string(829, "Scanning Network for Connected Devices")
                End If
                ' The wait view gets the same period count that Multicast's wait loop steps
                ' through, one step per interval.
                _status.Initialize("", waitViewDescription, "*EMPTY*", True, _timeOutPeriods, 1, True, Nothing, Nothing, False)
                _status.Show()
            End If
        Catch ex As Exception
            ' Failures are logged and swallowed. Multicast then runs with whatever fields were
            ' set before the error.
            AddExceptionToEventLog(ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Sends a string out over the the MultiCastAddress and Port that was set
    ''' in Intialize() and waits for a response.  If a response is not detected
    ''' within a specific time, then it returns the current list of responses.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Multicast(ByVal message As String) As ArrayList
        ' Starts empty, so a failure before the wait still returns an empty list, not Nothing.
        Dim retList As New ArrayList

        Try
            _responses = New ArrayList
            _recievedBytes = New ArrayList
            _message = message
            ' Send transmits _sendBytes, so the string is converted once here.
            _sendBytes = BinaryUtils.AsciiToByteArray(_message)

            ' Clear any responses and start the multicast send thread
            _responses.Clear()
            ' This thread also receives, and it stays in a blocking Receive until the timer
            ' aborts it. Marking it as background keeps it from holding the process open.
            _sendThread = New Thread(AddressOf Send)
            _sendThread.IsBackground = True
            _sendThread.Start()

            ' Set the timer to the 0, then enable it to start the 
            ' timeout.
            _currentTime = 0
            SyncLock (_finishedLock)
                _isFinished = False
            End SyncLock
            ' The timer fires on a thread-pool thread. _currentTime is reset first so each
            ' call gets the full timeout.
            _multiCastTimer.Start()

            ' Wait for the response here before sending back a list
            ' of current responses
            Do
                ' This loop holds the calling thread, so DoEvents lets its forms, including
                ' the wait view, repaint while replies collect.
                Application.DoEvents()

                ' Sleep for the Timer Interval
                Thread.Sleep(CInt(_multiCastTimer.Interval))

                ' Increment the progress.
                _status.PerformProgressStep(-1)
            Loop Until _isFinished

            ' Empty the message
            _message = ""
            _status.Close()

            SyncLock _responsesLock
                ' The live list is returned, not a copy.
                retList = _responses
            End SyncLock
        Catch ex As Exception
            AddExceptionToEventLog(ex, True)
        Finally
            ' The socket is closed on every path, so each Initialize supports a single
            ' Multicast call.
            _client.Close()
        End Try

        Return retList
    End Function

    ''' <summary>
    ''' Sends a Byte array out over the the MultiCastAddress and Port 
    ''' that were set in Intialize() and waits for a response. If a 
    ''' response is not detected within a specific time, then returns 
    ''' the current list of responses.
    ''' </summary>
    ''' <param name="message"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Multicast(ByVal message As Byte()) As ArrayList
        Dim retList As New ArrayList

        Try
            _responses = New ArrayList
            _recievedBytes = New ArrayList
            _message = ""
            _sendBytes = message

            ' Clear any responses and start the multicast send thread
            _responses.Clear()
            _sendThread = New Thread(AddressOf Send)
            _sendThread.IsBackground = True
            _sendThread.Start()

            ' Set the timer to the 0, then enable it to start the 
            ' timeout.
            _currentTime = 0
            SyncLock (_finishedLock)
                _isFinished = False
            End SyncLock
            _multiCastTimer.Start()

            ' Wait for the response here before sending back a list
            ' of current responses
            Do
                Application.DoEvents()

                ' Sleep for the Timer Interval
                Thread.Sleep(CInt(_multiCastTimer.Interval))

                ' Increment the progress.
                _status.PerformProgressStep(-1)
            Loop Until _isFinished

            ' Clean up message and close the status screen.
            _message = ""
            _status.Close()

            SyncLock _responsesLock
                ' This overload returns the raw datagrams. The string overload returns the
                ' same replies decoded as ASCII.
                retList = _recievedBytes
            End SyncLock

        Catch ex As Exception
            AddExceptionToEventLog(ex, True)
        Finally
            _client.Close()
        End Try

        Return retList
    End Function

#End Region

#Region " Private Methods "
    ''' <summary>
    ''' This routine is used for running in a separate thread for sending the message
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Send()
        Try
            Dim hostName As String = Dns.GetHostName()
            Dim hostEntry As IPHostEntry = Dns.GetHostEntry(hostName)
            Dim addr As IPAddress()
            Dim recAddr As IPAddress
            Dim membershipAddr As IPAddress
            Dim multiCastOption As MulticastOption

            ' Joins the group and sends the query once per local IPv4 address, so every
            ' attached network receives it. Replies from all of them land on this one socket.
            addr = hostEntry.AddressList
            For Each recAddr In addr
                ' Only IPv4 entries qualify, matching the InterNetwork socket.
                If recAddr.AddressFamily() = AddressFamily.InterNetwork Then
                    ' Set the membership option and add it to the socket 
                    membershipAddr = CType(recAddr, IPAddress)
                    multiCastOption = New MulticastOption(_remoteAddr, membershipAddr)
                    _client.SetSocketOption(SocketOptionLevel.IP, SocketOptionName.AddMembership, multiCastOption)

                    'Set options on the client.
                    _client.SetSocketOption(SocketOptionLevel.IP, SocketOptionName.MulticastInterface, membershipAddr.GetAddressBytes)

                    'Send the message.
                    _client.SendTo(_sendBytes, 0, _sendBytes.Length, SocketFlags.None, CType(_endPt, System.Net.EndPoint))
                End If
            Next

            While True
                ' VB array bounds are inclusive, so this holds ReceiveBufferSize + 1 bytes,
                ' e.g. 8193 for a buffer size of 8192.
                Dim receiveBuffer(_client.ReceiveBufferSize) As Byte
                ' No receive timeout is set. Receive blocks until a datagram arrives, the
                ' thread is aborted or the socket fails, and only those exceptions leave this
                ' loop.
                Dim readBytes As Integer = _client.Receive(receiveBuffer)
                ' An upper bound of readBytes - 1 gives exactly readBytes bytes. A zero-length
                ' datagram yields an empty array.
                Dim responseBytes As Byte() = New Byte(readBytes - 1) {}

                Array.Copy(receiveBuffer, responseBytes, readBytes)
                Dim reply As String = BinaryUtils.ByteArrayToAscii(responseBytes)

                ' Both lists are filled under one lock, so index i refers to the same reply in
                ' each.
                SyncLock _responsesLock
                    _recievedBytes.Add(responseBytes)
                    _responses.Add(reply)
                End SyncLock
            End While

        Catch socketExcept As SocketException
            AddEventToEventLog(String.Format("Error Code: {0}", socketExcept.ErrorCode.ToString))
            AddExceptionToEventLog(socketExcept, True)
        Catch terminationExcept As ThreadAbortException
            ' An abort from the timer ends every search, so it is only recorded as a testing
            ' event. The runtime re-raises it after this block.
            AddEventForTesting(String.Format("{0}{1}", terminationExcept.Message, terminationExcept.StackTrace))
        Catch pException As Exception
            AddExceptionToEventLog(pException, True)
        End Try
    End Sub

    ''' <summary>
    ''' This event is called on each event of the multi-cast
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub _multiCastTimer_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles _multiCastTimer.Elapsed
        Try
            ' With the defaults the timer ticks every 1000 / 4 = 250 ms and _timeOutPeriods is
            ' 10 * 4 = 40. Ticks 1 to 40 only count up, and tick 41 ends the search about
            ' 10.25 s after the start.
            If _currentTime >= _timeOutPeriods Then
                ' Disable the timer and abort sending 
                ' process since a response can no longer
                ' be allowed.
                _multiCastTimer.Enabled = False
                ' Ends the receive loop in Send, so replies arriving after this are not
                ' collected.
                _sendThread.Abort()

                ' Indicated we are finished.
                SyncLock (_finishedLock)
                    _isFinished = True
                End SyncLock
            Else
                _currentTime = _currentTime + 1
            End If
        Catch TEx As ThreadAbortException
            ' Do nothing on this exception.
        Catch Ex As Exception
            AddExceptionToEventLog(Ex, True)
        End Try
    End Sub

#End Region

End Class
#End Region
