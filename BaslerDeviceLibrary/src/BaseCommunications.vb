' Wraps a connection object from the communications library behind the ICommunications and
' IBEProtocolService interfaces. Initialize builds the connection for the chosen method and device
' parameters. Connect, Disconnect and ResetDeviceComms drive that connection, and its events are
' raised again to this class's subscribers. One metrics object records a lifecycle state that
' every step updates: Opening, then Open or ReadOnly in Initialize; Connecting, Disconnecting or
' Resetting on requests; and Connected, Disconnected or Failed when the connection reports back.
' Initialize must run before Connect or Disconnect.
Imports Basler.IXSATRO.Communications
Imports System.ComponentModel
Imports Basler.TracerX

Public Class BaseCommunications
  Implements ICommunications
  Implements IBEProtocolService

  Private ReadOnly log As TracerX.Logger = TracerX.Logger.GetLogger("Basler.DeviceLibrary.BaseCommunications")

#Region "Events"
    Public Event EventOccurredForTesting(ByVal sender As Object, ByVal args As TestingEventArgs) Implements ICommunications.EventOccurredForTesting
    Public Event DeviceConnected(ByVal args As ConnectedEventArgs) Implements ICommunications.DeviceConnected
    Public Event DeviceDisconnected(ByVal args As DisconnectedEventArgs) Implements ICommunications.DeviceDisconnected
    Public Event OnError(ByVal args As ErrorEventArgs) Implements ICommunications.OnError
    Public Event RequestDisconnect As ICommunications.RequestDisconnectEventHandler Implements ICommunications.RequestDisconnect
    Public Event LowLevelReceiveTimeOut As ICommunications.LowLevelReceiveTimeOutEventHandler Implements ICommunications.LowLevelReceiveTimeOut
    Public Event StartConnectionTimer As ICommunications.StartConnectionTimerEventHandler Implements ICommunications.StartConnectionTimer
    Public Event DataReceived As ICommunications.DataReceivedEventHandler Implements ICommunications.DataReceived
    Public Event AccessRequested As ICommunications.AccessRequestedEventHandler Implements ICommunications.AccessRequested
#End Region

#Region "Properties"
    ''' <summary>
    ''' Declared WithEvents so the Handles clauses below bind to whichever connection Initialize
    ''' assigns. Replacing the object moves those handlers to the new instance.
    ''' </summary>
    Private WithEvents _connection As Basler.IXSATRO.Communications.IConnection

    Public ReadOnly Property Connection As Basler.IXSATRO.Communications.IConnection Implements ICommunications.Connection
        Get
            Return _connection
        End Get
    End Property

    Private _deviceInfo As DeviceInfo = New DeviceInfo
    Public ReadOnly Property DeviceInfo As DeviceInfo Implements ICommunications.DeviceInfo
        Get
            Return _deviceInfo
        End Get
    End Property

    Private _connectMethod As Basler.IXSATRO.Communications.IConnection.ConnectionMethod


    Public Property ShowRxBufferAsHex As Boolean Implements IBEProtocolService.ShowRxBufferAsHex
        Get
            Return _showRxBufferAsHex
        End Get
        Set(ByVal value As Boolean)
            _showRxBufferAsHex = value
        End Set
    End Property

    Public ReadOnly Property ConnectMethod As IConnection.ConnectionMethod Implements IBEProtocolService.ConnectMethod
        Get
            Return _connectMethod
        End Get
    End Property

    ''' <summary>
    ''' Created once per instance and reused across every Initialize call. Callers holding the
    ''' Metrics reference keep seeing the current state.
    ''' </summary>
    Private _commMetrics As New Basler.IXSATRO.Communications.CommMetrics
    Public ReadOnly Property Metrics As CommMetrics Implements IBEProtocolService.Metrics
        Get
            Return _commMetrics
        End Get
    End Property

    Private _commonKeys As ICommonKeys
    Public ReadOnly Property CommonKeys As ICommonKeys Implements IBEProtocolService.CommonKeys
        Get
            Return _commonKeys
        End Get
    End Property

    ''' <summary>
    ''' Fixed by the constructor and handed to the connection in Initialize.
    ''' </summary>
    Private _appMaxTxLimit As Integer

    Public ReadOnly Property AppMaxTxLimit As Integer Implements ICommunications.GetProtocolMaxTxLimit
        Get
            Return _appMaxTxLimit
        End Get
    End Property

    Private _showRxBuffer As Boolean ' Hmmm, temporary we hope.
    Private _showRxBufferAsHex As Boolean ' When False and _showRxBuffer is True, Rx Buf is shown as ASCII, not Hex.

    Private _allowModemToReset As Boolean
    ''' <summary> Characteristic of the device - does it allow cycling of power to modem for reset </summary>
    Public Property AllowModemToReset As Boolean Implements IBEProtocolService.AllowModemToReset
        Get
            Return _allowModemToReset
        End Get
        Set(ByVal value As Boolean)
            Me._allowModemToReset = value
        End Set
    End Property

#End Region

#Region "  Public Methods  "

    ''' <summary>
    ''' The state moves to Opening before any work starts. If anything in the Try block throws, the
    ''' error is logged and the state becomes ReadOnly rather than Open. No exception reaches the
    ''' caller, so callers must check Metrics.State or IsCommsOpen to learn whether Initialize
    ''' succeeded.
    ''' </summary>
    Public Sub Initialize(ByVal connectMethod As IXSATRO.Communications.IConnection.ConnectionMethod, ByVal deviceParams As IXSATRO.Communications.DeviceDirectory) Implements IBEProtocolService.Initialize
        Try
            _commMetrics.State = CommMetrics.CommState.Opening
            _connectMethod = connectMethod
            _connection = New Basler.IXSATRO.Communications.Comm(connectMethod, deviceParams)
            ' The metrics are reset only after the new connection exists and before it receives
            ' them, so the connection starts from freshly reset counters.
            _commMetrics.Reset()
            If _connection IsNot Nothing Then
                ' The connection receives the shared metrics object and the transmit limit fixed
                ' by the constructor.
                _connection.Initialize(_commMetrics, _appMaxTxLimit)
            End If
            _commMetrics.State = CommMetrics.CommState.Open
        Catch ex As Exception
            Dim desc As String = String.Format("Error initializing {0} connection!", connectMethod.ToString)
            log.Error(desc)
            log.Error(ex)
            _commMetrics.State = CommMetrics.CommState.ReadOnly
        End Try
    End Sub

    ''' <summary>
    ''' The value is stored as given, including Nothing, and the result is always True.
    ''' DeviceDescription copes with a Nothing value.
    ''' </summary>
    Public Function SetDeviceInfo(ByVal info As DeviceInfo) As Boolean Implements IBEProtocolService.SetDeviceInfo
        _deviceInfo = info
        Return True
    End Function

    ''' <summary>
    ''' Requires an earlier Initialize. Otherwise _connection is Nothing and the call throws. The
    ''' state stays Connecting until the connection raises OnConnected or OnError.
    ''' </summary>
    Public Sub Connect() Implements ICommunications.ConnectDevice
        _commMetrics.State = CommMetrics.CommState.Connecting
        _connection.Connect()
    End Sub

    ''' <summary>
    ''' Like Connect, requires an earlier Initialize. The final Disconnected state is set only when
    ''' the connection raises OnDisconnected.
    ''' </summary>
    Public Sub Disconnect() Implements ICommunications.DisconnectDevice
        _commMetrics.State = CommMetrics.CommState.Disconnecting
        _connection.Disconnect()
    End Sub

    ''' <summary>
    ''' The transmit string of a protocol that when sent to a device, causes the device 
    ''' to activate its serial port.
    ''' </summary>
    Public ReadOnly Property ActivateKey() As String Implements ICommunications.ActivateKey, IBEProtocolService.ActivateKey
        Get
            ' Reads from the keys given to the two-argument constructor. After the constructor
            ' that takes only the limit, _commonKeys is Nothing and reading this property throws.
            Return _commonKeys.Activate
        End Get
    End Property

    Public ReadOnly Property SaveKey() As String Implements IBEProtocolService.SaveKey
        Get
            Return _commonKeys.Save
        End Get
    End Property

    Public ReadOnly Property IsCommsOpen() As Boolean Implements IBEProtocolService.IsCommsOpen
        Get
            Return IsValidComms(Me)
        End Get
    End Property

    Public ReadOnly Property DeviceDescription As String Implements IBEProtocolService.DeviceDescription
        Get
            ' Covers the case where no DeviceInfo is present, including after
            ' SetDeviceInfo(Nothing).
            If _deviceInfo Is Nothing Then
            Else
                Return _deviceInfo.Description
            End If

            Return String.Empty  ' Sometimes when Receiving Errors with MultiDropMgr during initialization it would rag this VAriable before we have Assigned it.
        End Get
    End Property

    ''' <summary>
    ''' Does nothing at all, not even a state change, when Initialize has not created a connection.
    ''' </summary>
    Public Sub ResetDeviceComms() Implements ICommunications.ResetDeviceComms
        If _connection IsNot Nothing Then
            _commMetrics.State = CommMetrics.CommState.Resetting
            _connection.ResetDevice()
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when all three hold: the object exists, it has a connection, and that
    ''' connection reports IsOpen. For example, Nothing gives False, a created but closed connection
    ''' gives False, and an open one gives True.
    ''' </summary>
    Public Shared Function IsValidComms(ByVal comm As ICommunications) As Boolean
        Dim result As Boolean = True

        If comm IsNot Nothing Then
            If comm.Connection Is Nothing OrElse Not comm.Connection.IsOpen Then
                result = False
            End If
        Else
            result = False
        End If

        Return result
    End Function
#End Region

#Region " New "
    Public Sub New(ByVal commonKeys As ICommonKeys, ByVal appMaxTxLimit As Integer)
        _commonKeys = commonKeys
        _appMaxTxLimit = appMaxTxLimit
    End Sub
    ''' <summary>
    ''' Initializes a new instance of the <see cref="BaseCommunications"/> class.
    ''' </summary>
    ''' <param name="appMaxTxLimit">The applicationmaximum transmit limit.</param>
    Public Sub New(ByVal appMaxTxLimit As Integer)
        ' With this constructor, ActivateKey and SaveKey cannot be read.
        _commonKeys = Nothing
        _appMaxTxLimit = appMaxTxLimit
    End Sub
#End Region

#Region "  Event Handlers  "

    ''' <summary>
    ''' Passes the same CancelEventArgs instance on, so a subscriber that sets Cancel changes the
    ''' object the connection later inspects.
    ''' </summary>
    Private Sub _connection_AccessRequested(ByVal e As System.ComponentModel.CancelEventArgs) Handles _connection.AccessRequested
        RaiseEvent AccessRequested(e)
    End Sub

    Private Sub ExceptionOccurred(ByVal ex As Exception)
        log.Error(ex)
    End Sub

    ''' <summary>
    ''' Handles the DeviceConnected event of the _connection control.
    ''' </summary>
    ''' <param name="e">The <see cref="Basler.IXSATRO.Communications.ConnectedEventArgs" /> instance containing the event data.</param>
    Private Sub _connection_DeviceConnected(ByVal e As Basler.IXSATRO.Communications.ConnectedEventArgs) Handles _connection.OnConnected
        ' Subscribers run before State changes, so inside their handlers Metrics.State still shows
        ' the earlier value, typically Connecting.
        RaiseEvent DeviceConnected(e)
        _commMetrics.State = CommMetrics.CommState.Connected
    End Sub

    Private Sub _connection_DeviceDisconnected(ByVal e As Basler.IXSATRO.Communications.DisconnectedEventArgs) Handles _connection.OnDisconnected
        ' As with connect, listeners see the earlier state, and only afterwards is it set to
        ' Disconnected.
        RaiseEvent DeviceDisconnected(e)
        _commMetrics.State = CommMetrics.CommState.Disconnected
    End Sub

    Private Sub _connection_OnError(ByVal e As Basler.IXSATRO.Communications.ErrorEventArgs) Handles _connection.OnError
        ' The error is raised to listeners first, and the state becomes Failed after they return,
        ' whatever state came before.
        RaiseEvent OnError(e)
        _commMetrics.State = CommMetrics.CommState.Failed
    End Sub

    Private Sub _connection_StartConnectionTimer() Handles _connection.StartConnectionTimer
        RaiseEvent StartConnectionTimer()
    End Sub

    Private Sub UpdateEventLog_Handler(ByVal message As String)

        log.Error(message)

    End Sub


#End Region

End Class
