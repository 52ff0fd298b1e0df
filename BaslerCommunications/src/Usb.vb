' Implements IConnection for a single USB device by delegating to a UsbDeviceController and
' turning its results into connection events. Initialize must run before Connect, because it
' stores the CommMetrics that Connect reuses when it rebuilds the controller and that Read and
' Write update with transfer sizes. Connect runs discovery, accepts only exactly one device, and
' raises either OnConnected or OnError plus OnDisconnected. Disconnect and the connect-error path
' drop the controller, so the next Connect starts from a fresh instance. Framing, low-level events
' and the packet-state notifications are empty for this transport.
Imports Basler.Communications.CommUtils


Public Class Usb
    Implements IConnection

#Region "ivars"

    Private _isOpen As Boolean
    Private _testBuffer As IConnection.TxRxBuffer
    ''' <summary>
    ''' Created with the instance. Disconnect and HandleConnectError set it to Nothing, and
    ''' Connect re-creates it when needed.
    ''' </summary>
    Private _usbController As UsbDeviceController = New UsbDeviceController()
    ''' <summary>
    ''' Passed to the controller's Connect to choose which device to open; Connect still requires
    ''' discovery to report exactly one device.
    ''' </summary>
    Private _deviceIndex As Integer
    Private _metrics As CommMetrics
    Private _highLevelResetRequested As Boolean

#End Region

#Region "properties"

    Public ReadOnly Property DeviceIndex() As Integer
        Get
            Return _deviceIndex
        End Get
    End Property

    Public ReadOnly Property Controller() As UsbDeviceController
        Get
            Return _usbController
        End Get
    End Property

#End Region

#Region "events"

    Public Event EventOccurredForTesting As IConnection.EventOccurredForTestingEventHandler Implements IConnection.EventOccurredForTesting

    Public Event OnConnected As IConnection.OnConnectedEventHandler Implements IConnection.OnConnected

    Public Event OnDisconnected As IConnection.OnDisconnectedEventHandler Implements IConnection.OnDisconnected

    Public Event OnError As IConnection.OnErrorEventHandler Implements IConnection.OnError

    Public Event StartConnectionTimer As IConnection.StartConnectionTimerEventHandler Implements IConnection.StartConnectionTimer

#End Region


#Region "methods"
    Public Sub New(ByVal deviceIndex As Integer)
        _deviceIndex = deviceIndex
    End Sub


    ''' <summary>
    ''' implementFraming is ignored, and ImplementFraming always reports False. The controller
    ''' created with the instance is initialized here with the same fixed flags that Connect uses
    ''' when it recreates it.
    ''' </summary>
    Public Sub Initialize(ByVal metrics As CommMetrics, Optional ByVal implementFraming As Boolean = True) Implements IConnection.Initialize
        _metrics = metrics
        _usbController.Initialize(metrics, True, False, True)
    End Sub

    Public Property TestBuffer() As IConnection.TxRxBuffer Implements IConnection.TestBuffer
        Get
            Return _testBuffer
        End Get
        Set(ByVal value As IConnection.TxRxBuffer)
            _testBuffer = value
        End Set
    End Property

    Public Property HighLevelResetRequested() As Boolean Implements IConnection.HighLevelResetRequested
        Get

            Return _highLevelResetRequested
        End Get
        Set(ByVal value As Boolean)
            _highLevelResetRequested = value
        End Set
    End Property

    Public ReadOnly Property IsOpen() As Boolean Implements IConnection.IsOpen
        Get
            Return _isOpen
        End Get
    End Property

    Public ReadOnly Property Metrics() As CommMetrics Implements IConnection.Metrics
        Get
            Return _metrics
        End Get
    End Property

    Public ReadOnly Property ConnMethod() As IConnection.ConnectionMethod Implements IConnection.ConnMethod
        Get
            Return IConnection.ConnectionMethod.USB
        End Get
    End Property

    ''' <summary>
    ''' No framing layer exists for USB, so callers get Nothing.
    ''' </summary>
    Public ReadOnly Property FramingEvents As IProtocolFramingEvents Implements IConnection.FramingEvents
        Get
            Return Nothing
        End Get
    End Property

    Public Property ImplementFraming As Boolean Implements IConnection.ImplementFraming
        Get
            Return False
        End Get
        Set(value As Boolean)
            'prevent compile warning 'property set does nothing'
        End Set
    End Property

    Public Property ShowLLEvents As Boolean Implements IConnection.ShowLLEvents
        Get
            Return False
        End Get
        Set(value As Boolean)
            ' prevent compile warnings
        End Set
    End Property

    Public Sub Connect() Implements IConnection.Connect
        Dim args As New ConnectedEventArgs
        Try
            Dim numDevices As Integer = 0

            RaiseEvent StartConnectionTimer()
            _isOpen = False
            ' Disconnect or an earlier connect error leaves the controller as Nothing. It is
            ' rebuilt here with the stored metrics.
            If _usbController Is Nothing Then
                _usbController = New UsbDeviceController()
                _usbController.Initialize(_metrics, True, False, True)
            End If
            If _usbController.Discover(numDevices) Then

                ' Zero devices and several devices both fail. With 2 devices found, the log
                ' records the count and the disconnect message below says more than one device may
                ' be present. With 0 it says the device may not be present.
                If numDevices = 1 Then
                    If _usbController.Connect(DeviceIndex) AndAlso _usbController.IsOpen Then
                        _isOpen = True
                    End If
                Else
                    AddEventToEventLog(String.Format("USB Discovery returned invalid # of devices: {0}", numDevices))
                End If
             End If

            ' _isOpen is True only when Discover, Connect and the controller's IsOpen all
            ' succeeded.
            If _isOpen Then
                With args
                    .Description = MLString.ml_string(46, "Connected to Basler USB Device")
                    .StatusCode = CShort(0)
                End With
                RaiseEvent OnConnected(args)
            Else
                ' On failure, listeners get OnError with status 50 first, then OnDisconnected with
                ' Requested False and ShowMessage True. The controller is already Nothing by then.
                HandleConnectError()
                Dim disconnectargs As New DisconnectedEventArgs()
                With disconnectargs
                    If numDevices > 1 Then
                        .Description = MLString.ml_string(51, "Error Connecting To Device; More than one device may be present.")
                    Else
                        .Description = MLString.ml_string(47, "Error Connecting To Device; Device May Not Be Present.")
                    End If
                    .StatusCode = CShort(0)
                    .Requested = False
                    .ShowMessage = True
                End With
                RaiseEvent OnDisconnected(disconnectargs)
            End If

        Catch ex As Exception
            ' An exception raises only OnError, without the OnDisconnected that a plain failed
            ' attempt produces.
            HandleConnectError(ex)
        End Try
    End Sub


    Public Sub Disconnect() Implements IConnection.Disconnect
        Dim args As New DisconnectedEventArgs()
        Try
            Dim success As Boolean = False
            ' When no controller exists, success stays False, so a second Disconnect raises
            ' OnError with status 51 before the usual OnDisconnected.
            If _usbController IsNot Nothing Then
                success = _usbController.Disconnect()
                ' The controller is dropped whether or not its Disconnect succeeded.
                _usbController = Nothing
            End If
            _isOpen = False
            If Not success Then
                HandleDisconnectError()
            End If

            With args
                .Description = MLString.ml_string(48, "Disconnected from Basler USB Device")
                .StatusCode = CShort(0)
            End With
            RaiseEvent OnDisconnected(args)
        Catch ex As Exception
            HandleDisconnectError(ex)
            If _usbController IsNot Nothing Then
                _usbController = Nothing
            End If
        End Try

    End Sub

    ''' <summary>
    ''' The packet-state notifications and ResetDevice do nothing for this transport.
    ''' </summary>
    Public Sub FinalPacketNotReceived() Implements IConnection.FinalPacketNotReceived

    End Sub

    Public Sub FinalPacketReceived() Implements IConnection.FinalPacketReceived

    End Sub

    Public Sub FinalPacketSent() Implements IConnection.FinalPacketSent

    End Sub

    Public Sub ResetDevice() Implements IConnection.ResetDevice

    End Sub

    Public Function Read(ByRef data() As Byte, ByVal offset As Integer, ByVal size As Integer) As Integer Implements IConnection.Read
        Dim numread As Integer = -1
        Try
            ' A negative count from the controller closes the connection. After Disconnect the
            ' controller is Nothing, so further reads throw, are reported through
            ' AddEventForTesting and return -1.
            numread = _usbController.ReadUntilSize(data, offset, size)
            _metrics.ConnSizeOfLastRead = numread
            If numread < 0 Then
                Disconnect()
            End If
        Catch ex As Exception
            AddEventForTesting(ex.Message + vbTab + ex.StackTrace)
        End Try

        Return numread
    End Function

    Public Function Write(ByRef data() As Byte, ByVal offset As Integer, ByVal size As Integer) As Integer Implements IConnection.Write
        Dim numwrite As Integer = 0
        Try
            ' On an exception the result stays 0 and ConnSizeOfLastWrite is not updated; unlike
            ' Read, no result here triggers a disconnect.
            numwrite = _usbController.WriteUntilSize(data, offset, size)
            _metrics.ConnSizeOfLastWrite = numwrite
        Catch ex As Exception
            AddEventForTesting(ex.Message + vbTab + ex.StackTrace)

        End Try

        Return numwrite
    End Function

    Private disposedValue As Boolean 'To detect redundant calls

    'IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' Closes the controller if it is still connected.
        If Not Me.disposedValue Then
            ' Only an open connection is closed, and only when disposing is True. disposedValue is
            ' set even when nothing was closed, so later calls do nothing.
            If disposing AndAlso _isOpen AndAlso _usbController IsNot Nothing Then
                _usbController.Disconnect()
                _usbController = Nothing
                _isOpen = False
            End If
        End If
        Me.disposedValue = True
    End Sub


#Region " IDisposable Support "
    ' Do not change or add Overridable to these methods.
    ' Put cleanup code in Dispose(ByVal disposing As Boolean).
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    Public Sub Destroy() Implements IConnection.Destroy

    End Sub
#End Region


#End Region

#Region "helper functions"

    ''' <summary>
    ''' Connect calls this, passing an exception only from its Catch. With ex as Nothing the {0}
    ''' slot is left empty. Dropping the controller makes the next Connect build a new one.
    ''' </summary>
    Private Sub HandleConnectError(Optional ByVal ex As Exception = Nothing)
        Dim args As New ErrorEventArgs()
        Dim exMsg As String = ""
        If ex IsNot Nothing Then
            exMsg = vbNewLine + ex.Message + vbNewLine + ex.StackTrace
        End If
        _isOpen = False
        With args
            .Description = String.Format(MLString.ml_string(49, "Error connecting to Basler USB Device: {0}"), exMsg)
            .StatusCode = CShort(50)
        End With
        RaiseEvent OnError(args)

        _usbController = Nothing
    End Sub

    ''' <summary>
    ''' Unlike HandleConnectError, this keeps the controller reference, because Disconnect clears it
    ''' itself.
    ''' </summary>
    Private Sub HandleDisconnectError(Optional ByVal ex As Exception = Nothing)
        Dim args As New ErrorEventArgs()
        Dim exMsg As String = ""
        If ex IsNot Nothing Then
            exMsg = vbNewLine + ex.Message + vbNewLine + ex.StackTrace
        End If
        _isOpen = False
        With args
            .Description = String.Format(MLString.ml_string(50, "Error disconnecting from Basler USB Device: {0}"), exMsg)
            .StatusCode = CShort(51)
        End With
        RaiseEvent OnError(args)
    End Sub

    Private Function ClearBuffer() As Byte()
        ' An upper bound of -1 gives a zero-length array, not Nothing.
        Dim data((-1)) As Byte
        Return data
    End Function

#End Region

End Class
