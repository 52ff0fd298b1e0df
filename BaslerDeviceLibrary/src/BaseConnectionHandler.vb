' Manages one device connection on top of an ICommunications object and a shared
' connection-parameter record: it opens the connection, checks the device model, times out slow
' attempts and tears the connection down. Opening and closing each run on a separate worker
' thread. Meanwhile the calling thread polls a flag in 50 ms steps and pumps window messages, so a
' modal wait dialog stays responsive. The communications object drives the flow through its
' events: StartConnectionTimer arms the timeout, DeviceConnected stores the arguments that the
' open worker later checks, and DeviceDisconnected triggers teardown and a reset of the
' parameters. Derived classes supply FinalizeWithDevice, which the close worker runs before the
' device is disconnected, and they may override the connect, init and handling steps.
Imports System.ComponentModel
Imports System.Threading
Imports Basler.IXSATRO.Communications
Imports Basler.TracerX
Imports Basler.Utilities


Public MustInherit Class BaseConnectionHandler
    Implements IConnectionHandler

    ''' <summary>
    ''' Replaces whatever timeout the constructor receives when the method is RS232 or Modem, so
    ''' those links get 17500 ms instead of the 7500 ms default.
    ''' </summary>
    Private Const RS232_CONNECTION_TIMEOUT_MS As Integer = 17500 ' 17.5 seconds

    Public Event DeviceConnected(ByVal e As ConnectedEventArgs)
    Public Event ConnectionDestroyed(ByVal e As DisconnectedEventArgs)
    Public Event StartThreads()
    Public Event StopThreads()
    ''' <summary>
    ''' Raised when the connect timer expires during an attempt; the handlers of this event must do
    ''' the actual teardown, because the timer callback only clears the in-process flag.
    ''' </summary>
    Public Event RequestDisconnect()

    ''' <summary>
    ''' WithEvents so that _connectTimer_Elapsed is wired automatically; the handle is recreated by
    ''' InitializeTimer and is started only by StartConnectionTimer_Handler.
    ''' </summary>
    Private WithEvents _connectTimer As Timers.Timer
    ''' <summary>
    ''' WithEvents ties the StartConnectionTimer, DeviceConnected and DeviceDisconnected events of
    ''' this object to the handlers near the end of the class.
    ''' </summary>
    Private WithEvents _comm As ICommunications
    Private _requestDisconnect As Boolean
    Private _connParams As Connector.ConnectionParameters
    ''' <summary>
    ''' Re-entrancy guard: set for the whole private DestroyConnection run, and the public
    ''' DestroyConnection returns False while it is set.
    ''' </summary>
    Private _destroyingConnection As Boolean
    Private _modelName As String = ""
    ''' <summary>
    ''' Set by HandleValidDeviceConnection and cleared on disconnect; OnConnectionAttemptComplete
    ''' treats Nothing here as "the device never reported a connection".
    ''' </summary>
    Private _connectedArgs As ConnectedEventArgs
    Private _disConnectedArgs As DisconnectedEventArgs
    ''' <summary>
    ''' Cross-thread signal: the Connect wait loop aborts the open worker once this turns False, and
    ''' the timer, the worker and OnConnectionAttemptComplete can each clear it.
    ''' </summary>
    Private _openConnectionInProcess As Boolean
    ''' <summary>
    ''' Cleared by CloseConnection_Handler when it finishes; Disconnect polls it to know when to
    ''' stop waiting.
    ''' </summary>
    Private _closeConnectionInProcess As Boolean
    ''' <summary>
    ''' Written by ForceDisconnect and read later by the close worker to decide whether
    ''' FinalizeWithDevice runs before DisconnectDevice.
    ''' </summary>
    Private _finalizeWithDevice As Boolean = True
    ''' <summary>
    ''' Starts True so that an Elapsed event that arrives before the timer is armed, or after it is
    ''' stopped, is ignored; DeviceConnected_Handler also reads it as "an attempt is in progress".
    ''' </summary>
    Private _connectTimerStopped As Boolean = True
    Private _owner As ContainerControl


    Private ReadOnly _proto As BaseBEProtocol
    Private ReadOnly log As TracerX.Logger = TracerX.Logger.GetLogger("Basler.DeviceLibrary.BaseConnectionHandler")

    Public ReadOnly Property ModelName() As String Implements IConnectionHandler.ModelName
        Get
            Return _modelName
        End Get
    End Property

    Protected ReadOnly Property Comm() As ICommunications
        Get
            Return _comm
        End Get
    End Property

    Public ReadOnly Property DestroyingConnection() As Boolean
        Get
            Return _destroyingConnection
        End Get
    End Property

    Protected Property Owner() As ContainerControl
        Get
            Return _owner
        End Get
        Set(ByVal value As ContainerControl)
            _owner = value
        End Set
    End Property

    ''' <summary>
    ''' Stores the collaborators and builds the connect timer; the timer is only created here, not
    ''' started.
    ''' </summary>
    Public Sub New(comm As ICommunications, proto As BaseBEProtocol, connParams As Connector.ConnectionParameters, connMethod As IConnection.ConnectionMethod, owner As ContainerControl, Optional connectTimeOutMS As Integer = 7500)
        _comm = comm
        _proto = proto
        _connParams = connParams
        _owner = owner
        ' shortened timeout for RS232 and Modem Connections 
        If connMethod = IConnection.ConnectionMethod.RS232 Or connMethod = IConnection.ConnectionMethod.Modem Then
            connectTimeOutMS = RS232_CONNECTION_TIMEOUT_MS
        End If
        InitializeTimer(connectTimeOutMS)
    End Sub

    ''' <summary>
    ''' Returns True only when the object, its Connection and IsOpen all hold, so Nothing at either
    ''' level counts as invalid rather than throwing.
    ''' </summary>
    Public Shared Function IsValidComms(comm As ICommunications) As Boolean
        Dim isValid As Boolean = False
        If comm IsNot Nothing AndAlso comm.Connection IsNot Nothing Then
            If comm.Connection.IsOpen Then
                isValid = True
            End If
        End If
        Return isValid
    End Function

    ''' <summary>
    ''' Runs the private CreateConnection worker either inside a new modal WaitView owned by _owner
    ''' or directly on the caller's thread with the given view. It then decides success from the
    ''' live connection state rather than from params.Success. DeviceConnected is raised with the
    ''' stored arguments only on success.
    ''' </summary>
    Public Overridable Function CreateConnection(ByVal connMethod As IConnection.ConnectionMethod, ByVal deviceParams As DeviceDirectory, Optional view As IStatusView = Nothing, Optional hideFailMessage As Boolean = False) As Boolean Implements IConnectionHandler.CreateConnection
        Dim success As Boolean = True
        Try
            Dim params As New CreateConnectionParams(success, connMethod, deviceParams)
            Dim message As String = MLString.ml_string(759, "Connecting to Device")

            If view Is Nothing Then
                Using waitView As New WaitView()
                    waitView.Initialize("*EMPTY*", message, "*EMPTY*", False, 100, 1, False, AddressOf CreateConnection, params, False)
                    waitView.ShowDialog(_owner)
                    ' output from createConnectionDelegate will be saved to params.Success. 
                End Using
            Else
                view.UpdateMessage1(message)
                CreateConnection(Nothing, view, params)
            End If

            ' Rereads the state after the attempt, because the worker may have been aborted or
            ' timed out without updating params.
            success = _comm.Connection.Metrics.State = CommMetrics.CommState.Open

            If Not success Then
                ' These two USB device names suppress the failure dialog, but the connection is
                ' still destroyed through HandleConnectionFailure.
                If deviceParams.USBDeviceName = "USBNoDevicePresent" OrElse deviceParams.USBDeviceName = "USBUserCancel" Then
                    hideFailMessage = True
                End If
                HandleConnectionFailure(deviceParams, view, hideFailMessage)
            End If
        Catch ex As Exception
            log.Error(ex)
            success = False
        End Try

        If success Then
            RaiseEvent DeviceConnected(_connectedArgs)
        End If

        Return success
    End Function

    ''' <summary>
    ''' Destroys the connection even when it is no longer valid, so that a new attempt can start. By
    ''' default it goes through a "Disconnecting" wait dialog; with showDisconnectStatus False it
    ''' runs the private overload inline. Exceptions are logged and reported as False.
    ''' </summary>
    Public Overridable Function DestroyConnection(ByVal e As DisconnectedEventArgs, Optional ByVal showDisconnectStatus As Boolean = True, Optional view As IStatusView = Nothing) As Boolean Implements IConnectionHandler.DestroyConnection
        Dim success As Boolean = True
        Try
            If _destroyingConnection Then
                Return False
            End If

            ' Connection may not be valid but it should be destroyed so we can try to connect again.
            If _comm IsNot Nothing Then
                If showDisconnectStatus Then
                    DestroyConnectionAndShowStatus(e, view)
                Else
                    DestroyConnection(Nothing, Nothing, e)
                End If
            End If
        Catch ex As Exception
            log.Error(ex)
            success = False
        End Try
        Return success
    End Function

    ''' <summary>
    ''' Builds DisconnectedEventArgs from the flags and routes them through the public
    ''' DestroyConnection with status display. A False finalizeWithDevice skips the device
    ''' finalization step in CloseConnection_Handler.
    ''' </summary>
    Public Overridable Sub ForceDisconnect(ByVal description As String, Optional ByVal requested As Boolean = True, Optional ByVal showMessage As Boolean = True, Optional ByVal finalizeWithDevice As Boolean = True)
        Using log.VerboseCall()
            Dim e As DisconnectedEventArgs = New DisconnectedEventArgs(requested, showMessage)
            _finalizeWithDevice = finalizeWithDevice
            e.Description = description
            log.InfoFormat("BaseConnectionHandler.ForceDisconnect:  {0}", description)
            DestroyConnection(e)
        End Using
    End Sub

#Region " Internal functions/events "

    ''' <summary>
    ''' Reads the model name into the ByRef argument (the caller passes _modelName). An empty name
    ''' fails silently. When doDeviceCheck is set, a name that differs from _connParams.Model shows
    ''' a "Wrong Device Type" warning and fails. For example, expected "X" and read "Y" produces the
    ''' dialog and returns False. Any exception also yields False.
    ''' </summary>
    Protected Overridable Function InitWithDevice(e As RequestEventArgs, ByRef modelName As String, owner As ContainerControl, Optional ByVal doDeviceCheck As Boolean = True) As Boolean
        Dim result As Boolean = True
        Try
            modelName = Me.Comm.Connection.GetModelName
            If modelName = "" Then
                result = False
            ElseIf doDeviceCheck AndAlso Not modelName = _connParams.Model Then 'Bad Model
                Dim message As String = String.Format(MLString.ml_string(760, "The device you are communicating with is not a {0}."), _connParams.Model)
                Dim title As String = MLString.ml_string(761, "Wrong Device Type")

                CustomMessageBoxController.ShowMessage(owner, message, "", title, MessageBoxButtons.OK, MessageBoxIcon.Warning, False, True)
                result = False
            End If
        Catch ex As Exception
            log.Error(ex)
            result = False
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Overridable hook that the open worker thread calls; in this class it only asks the
    ''' communications object to connect.
    ''' </summary>
    Protected Overridable Sub ConnectToDevice()
        _comm.ConnectDevice()
    End Sub

    Private Function IsValidComms() As Boolean
        Return IsValidComms(_comm)
    End Function

#End Region

#Region " connect timeout "
    ''' <summary>
    ''' Only sets the interval; Enabled stays at its default until StartConnectionTimer_Handler arms
    ''' it.
    ''' </summary>
    Private Sub InitializeTimer(Optional ByVal connectTimeOutMS As Integer = 7500)
        _connectTimer = Nothing
        _connectTimer = New Timers.Timer(connectTimeOutMS)
    End Sub

    ''' <summary>
    ''' Timers.Timer raises this event on a thread-pool thread, and it keeps repeating while
    ''' enabled, hence the stopped flag check and the immediate StopConnectionTimer. The args built
    ''' here are only logged, with status &amp;H1B and the interval text; they are not passed on.
    ''' Clearing _openConnectionInProcess makes the Connect loop abort the open worker.
    ''' </summary>
    Private Sub _connectTimer_Elapsed(ByVal sender As Object, ByVal e As Timers.ElapsedEventArgs) Handles _connectTimer.Elapsed
        If _connectTimerStopped Then
            Return
        End If

        ' We've timed out the connect attempt so disconnect and report failure
        StopConnectionTimer()

        Dim ce As New DisconnectedEventArgs()
        Dim interval As Integer = CInt(_connectTimer.Interval)
        ce.Description = String.Format(MLString.ml_string(93, "Connection time out after {0}ms"), interval)
        ce.StatusCode = &H1B

        log.VerboseFormat("{0} Disconnected {1} : {2}", _connParams.Method.ToString, ce.StatusCode, ce.Description)
        _openConnectionInProcess = False
        RaiseEvent RequestDisconnect()
    End Sub
#End Region

#Region " conncect "

#Region " create connection "

    ''' <summary>
    ''' Callback target for WaitView and for the inline path. It initializes the communications
    ''' object from the packed params, runs Connect, and writes the open state back into
    ''' params.Success. The Finally block always calls closeFormDelegate, so the modal dialog closes
    ''' even on an exception.
    ''' </summary>
    Private Sub CreateConnection(ByVal closeFormDelegate As WaitView.CloseFormDelegate, ByVal waitview As IStatusView, ByVal state As Object)
        Try
            Dim params As CreateConnectionParams = state

            _comm.Initialize(params.ConnMethod, params.DeviceParams)

            If _comm Is Nothing Then
                params.Success = False
            Else
                Connect(waitview)
                params.Success = _comm.Connection.Metrics.State = CommMetrics.CommState.Open
            End If
            params = Nothing
        Catch ex As Exception
            log.Error(ex)
        Finally
            If closeFormDelegate IsNot Nothing Then
                closeFormDelegate()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Starts OpenConnection_Handler on a new thread, passing the view as its state, then blocks
    ''' until that thread ends. Each 50 ms pass checks the in-process flag and aborts the worker
    ''' once it is False. This is how a timeout cuts a hung attempt short. Returns False only when
    ''' the loop itself throws.
    ''' </summary>
    Private Function Connect(waitview As IStatusView) As Boolean
        Dim success As Boolean = True
        Try
            Dim brdr As New Thread(AddressOf OpenConnection_Handler)
            Dim elapsedMs As Integer = 0
            Dim sleepMS As Integer = 50
            _openConnectionInProcess = True
            brdr.Start(waitview)
            While brdr.IsAlive
                ' With 50 ms sleeps, messages are pumped every fifth pass (250 ms), keeping
                ' the waiting UI responsive; only on a thread that owns windows (see
                ' Transaction.WaitForRxParams), as the wait dialog's worker owns none.
                If elapsedMs Mod 250 = 0 AndAlso TypeOf SynchronizationContext.Current Is WindowsFormsSynchronizationContext Then
                    Application.DoEvents()
                End If
                Thread.Sleep(sleepMS)
                elapsedMs += sleepMS
                If Not _openConnectionInProcess Then
                    ' We are to abort
                    brdr.Abort()
                End If
            End While
        Catch ex As Exception
            log.Error(ex)
            success = False
        End Try
        Return success
    End Function

    ''' <summary>
    ''' Builds the failure text from the device record. A non-empty Description wins; otherwise the
    ''' text depends on the default method, for example TCPIP with address A gives "Failed
    ''' connecting to A". Stored disconnect args with ShowMessage move that text into the title and
    ''' use their own Description as the body. The connection is always destroyed afterwards,
    ''' whether or not the dialog is shown.
    ''' </summary>
    Private Sub HandleConnectionFailure(ByVal deviceParams As DeviceDirectory, Optional view As IStatusView = Nothing, Optional hideFailMessage As Boolean = False)
        Dim description As String = String.Empty
        Dim messageTitle As String = MLString.ml_string(762, "Connection Failed!")
        With deviceParams
            If .Description = String.Empty Then
                Select Case .DefaultConnectMethod
                    Case IConnection.ConnectionMethod.TCPIP
                        description = String.Format(MLString.ml_string(763, "Failed connecting to {0}"), .IPAddress)
                    Case IConnection.ConnectionMethod.Modem
                        description = String.Format(MLString.ml_string(764, "Failed connecting {0} via {1}"), .PhoneNumber, .ModemComPort)
                    Case IConnection.ConnectionMethod.RS232
                        description = String.Format(MLString.ml_string(765, "Failed connecting to {0}"), .ComPort)
                    Case IConnection.ConnectionMethod.USB
                        description = MLString.ml_string(766, "Failed connecting to USB")
                    Case Else
                        description = MLString.ml_string(767, "Failed connecting to Basler Device")
                End Select
            Else
                description = String.Format(MLString.ml_string(765, "Failed connecting to {0}"), .Description)
            End If
        End With

        If _disConnectedArgs IsNot Nothing AndAlso _disConnectedArgs.ShowMessage Then
            messageTitle = description
            description = _disConnectedArgs.Description
        End If
        Dim ownerForm As ContainerControl = Nothing
        If view IsNot Nothing Then
            ownerForm = view.ThisForm
        End If
        If Not hideFailMessage Then
            CustomMessageBoxController.ShowMessage(ownerForm, description, "", messageTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning, False, True)
        End If
        DestroyConnection(_disConnectedArgs)
    End Sub

    ''' <summary>
    ''' Runs on the open worker after ConnectToDevice. It proceeds only if the connection is open
    ''' and DeviceConnected_Handler has already stored the arguments. It then initializes with the
    ''' device, and a failed init or a connection lost during init forces a requested, silent
    ''' disconnect with finalization. The Finally block clears the in-process flag so Connect stops
    ''' waiting.
    ''' </summary>
    Private Sub OnConnectionAttemptComplete(ByVal state As Object)
        Dim e As RequestEventArgs = New RequestEventArgs(Nothing, True, _connParams.Description)
        Try
            Dim view As IStatusView = state

            If IsValidComms() Then
                Dim cea As ConnectedEventArgs = _connectedArgs
                If cea IsNot Nothing Then
                    log.InfoFormat("{0}, {1}", _connParams.Method.ToString, cea.Description)
                Else
                    _openConnectionInProcess = False
                    Return
                End If
                If Not InitWithDevice(e, _modelName, view.ThisForm) OrElse Not IsValidComms() Then
                    ' Didn't Init
                    ForceDisconnect(MLString.ml_string(96, "Failed Connection Initialization With Device"), True, False, True)
                End If
            End If
        Catch ex As Exception
            log.Error(ex)
        Finally
            _openConnectionInProcess = False
            e = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Stopping first turns a repeat request into a restart. Both Enabled and the stopped flag are
    ''' set, so Elapsed is not ignored.
    ''' </summary>
    Private Sub StartConnectionTimer_Handler() Handles _comm.StartConnectionTimer
        StopConnectionTimer()
        _connectTimer.Enabled = True
        _connectTimerStopped = False
        _connectTimer.Start()
    End Sub

    ''' <summary>
    ''' Sets the flag alongside disabling, so that an Elapsed event already queued on the thread
    ''' pool returns without acting.
    ''' </summary>
    Private Sub StopConnectionTimer()
        _connectTimer.Enabled = False
        _connectTimerStopped = True
    End Sub

    ''' <summary>
    ''' Carries the method and device record into the worker callback, which receives only an Object
    ''' state, and carries Success back out.
    ''' </summary>
    Public Class CreateConnectionParams
        Public Property Success As Boolean = True
        Private ReadOnly _connMethod As IConnection.ConnectionMethod = 0
        Private ReadOnly _deviceParams As DeviceDirectory

        Public ReadOnly Property ConnMethod As IConnection.ConnectionMethod
            Get
                Return _connMethod
            End Get
        End Property

        Public ReadOnly Property DeviceParams As DeviceDirectory
            Get
                Return _deviceParams
            End Get
        End Property

        Public Sub New(ByVal success As Boolean, ByVal connMethod As IConnection.ConnectionMethod, ByVal deviceParams As DeviceDirectory)
            Me.Success = success
            _connMethod = connMethod
            _deviceParams = deviceParams
        End Sub
    End Class
#End Region

#Region " open connection "
    ''' <summary>
    ''' Open the connection in a separate thread and wait for it to complete. 
    ''' </summary>
    Protected Overridable Sub OpenConnection_Handler(ByVal state As Object)
        ' Marks the worker as a background thread and gives it the application's selected UI
        ' culture, since a new thread would not have it otherwise.
        System.Threading.Thread.CurrentThread.IsBackground = True ' In case user closes the app before the thread finishes.
        Thread.CurrentThread.CurrentUICulture = SelectedLanguage.SelectedCulture
        If Thread.CurrentThread.Name = Nothing Then
            Thread.CurrentThread.Name = "OpenConnection Thread"
        End If
        ' Called in this order because OnConnectionAttemptComplete relies on the connected
        ' arguments that the connect call's events have stored.
        ConnectToDevice()
        OnConnectionAttemptComplete(state)
        _openConnectionInProcess = False
    End Sub
#End Region

#Region " close connection "

    ''' <summary>
    ''' Close connection in a separate thread. 
    ''' </summary>
    Protected Overridable Sub CloseConnection_Handler()
        log.Verbose("starting CloseConnection_Handler")
        Try
            ' FinalizeWithDevice and DisconnectDevice are in separate Try blocks, so a failing
            ' finalization still lets the device disconnect.
            System.Threading.Thread.CurrentThread.IsBackground = True ' In case user closes the app before the thread finishes.
            If Thread.CurrentThread.Name = Nothing Then
                Thread.CurrentThread.Name = "CloseConnection Thread"
            End If
            If _finalizeWithDevice Then
                log.Verbose("DISCONNECT: CloseConnection_Handler calling FinalizeWithDevice...")
                FinalizeWithDevice()
            End If
        Catch ex As Exception
            log.Error(ex)
        End Try

        Try
            If _comm IsNot Nothing Then
                _comm.DisconnectDevice()
            End If
        Catch ex As Exception
            log.Error(ex)
        Finally
            ' Clearing this in Finally ends the Disconnect wait loop even when DisconnectDevice
            ' throws.
            _closeConnectionInProcess = False
            log.Verbose("finishing CloseConnection_Handler")
        End Try
    End Sub

    ''' <summary>
    ''' Device-specific closing step that runs on the close worker before DisconnectDevice, unless
    ''' ForceDisconnect turned it off.
    ''' </summary>
    Protected MustOverride Function FinalizeWithDevice() As Boolean

#End Region


#Region " Device Disconnected "

    ''' <summary>
    ''' Reacts to the communications object reporting a disconnect: it stops the timer, swaps the
    ''' stored args, destroys the connection unless an open attempt is still running, then clears
    ''' the parameter record. Exceptions are only logged.
    ''' </summary>
    Protected Overridable Sub HandleDeviceDisconnection(ByVal e As DisconnectedEventArgs)
        Try
            StopConnectionTimer()
            log.Verbose("DISCONNECT: HandleDeviceDisconnection...")
            _disConnectedArgs = e
            _connectedArgs = Nothing
            If Not _openConnectionInProcess Then
                ' If _openConnectionInProcess then we should not be here.
                DestroyConnection(e)
            End If
            log.VerboseFormat("{0}, {1}", _connParams.Method.ToString, e.Description)
            ResetConnectionParams()
        Catch ex As Exception
            log.Error(ex)
        End Try
    End Sub

#End Region

#Region " device connected "
    ''' <summary>
    ''' The stored args mark a good connection; OnConnectionAttemptComplete and
    ''' HandleConnectionFailure read these two fields.
    ''' </summary>
    Protected Overridable Sub HandleValidDeviceConnection(ByVal e As ConnectedEventArgs)
        _connectedArgs = e
        _disConnectedArgs = Nothing
    End Sub
#End Region

#End Region

#Region " Destroy Connection "

    ''' <summary>
    ''' Shows a "Disconnecting" wait dialog around the private DestroyConnection. When called off
    ''' the UI thread with no view, it re-invokes itself synchronously on the owner's thread, where
    ''' InvokeRequired is False, so the dialog is created there. A supplied view only gets its
    ''' message updated, and the work runs inline.
    ''' </summary>
    Private Sub DestroyConnectionAndShowStatus(ByVal e As DisconnectedEventArgs, view As IStatusView)
        Dim message As String = MLString.ml_string(98, "Disconnecting from Device")
        If view Is Nothing Then
            ' View isn't specified so instantiate a waitview here. 
            If _owner IsNot Nothing AndAlso _owner.InvokeRequired Then
                ' If called from a background thread, invoke this function on the ui thread.
                ' The waitview will present a view on a background thread and cause the application to hang. 
                _owner.Invoke(New DestroyConnectionDelegate(AddressOf DestroyConnectionAndShowStatus), New Object() {e, view})
            Else
                Using waitView As New WaitView()
                    waitView.Initialize("*EMPTY*", message, "*EMPTY*", False, 100, 1, False, AddressOf DestroyConnection, e, False)
                    waitView.ShowDialog(_owner)
                End Using
            End If
        Else
            view.UpdateMessage1(message)
            DestroyConnection(Nothing, view, e)
        End If
    End Sub

    ''' <summary>
    ''' Stops the consumer threads and closes the link only when the connection is open.
    ''' Connection.Destroy and the ConnectionDestroyed event happen in every case, including after a
    ''' timeout. The Finally block clears the guard and closes any wait dialog.
    ''' </summary>
    Private Sub DestroyConnection(ByVal closeFormDelegate As WaitView.CloseFormDelegate, ByVal waitview As IStatusView, ByVal state As Object)
        Try
            Dim e As DisconnectedEventArgs = state
            _destroyingConnection = True
            Using log.VerboseCall()
                If e IsNot Nothing Then
                    log.VerboseFormat("Description: {0}", e.Description)
                End If

                If _comm.Connection.IsOpen Then
                    If e IsNot Nothing AndAlso e.Requested Then
                        _requestDisconnect = True
                    End If

                    RaiseEvent StopThreads() ' Threads are using te comm connection so stop them before issuing a disconnect. 
                    Disconnect()
                End If

                _comm.Connection.Destroy()
                RaiseEvent ConnectionDestroyed(e)
            End Using
        Catch ex As Exception
            log.Error(ex)
        Finally
            _destroyingConnection = False
            If closeFormDelegate IsNot Nothing Then
                closeFormDelegate()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Starts CloseConnection_Handler and waits at most 10000 ms, in 50 ms steps (200 passes), for
    ''' it to clear _closeConnectionInProcess. It pumps messages every tenth pass (500 ms). After
    ''' the timeout it returns while the worker may still be running.
    ''' </summary>
    Private Sub Disconnect()
        ' Called from private DestroyConnection()
        log.Verbose("starting Disconnect")
        Try
            _closeConnectionInProcess = True
            log.Verbose("DISCONNECT: Disconnect.cc.BeginInvoke called...")
            Dim brdr As New Thread(AddressOf CloseConnection_Handler)
            Dim elapsedMs As Integer = 0
            Dim sleepMS As Integer = 50
            Dim timeoutMS As Integer = 10000
            brdr.Start()
            While _closeConnectionInProcess And elapsedMs < timeoutMS
                If elapsedMs Mod 500 = 0 Then
                    Application.DoEvents()
                End If
                Thread.Sleep(sleepMS)
                elapsedMs += sleepMS
            End While

            log.Verbose("DISCONNECT: Disconnect._closeConnectionInProcess wait loop completed...")
        Catch ex As Exception
            log.Error(ex)
        Finally
            log.Verbose("DISCONNECT: Disconnect complete!")
        End Try
    End Sub

    ''' <summary>
    ''' Blanks the method, identity and model fields of the shared parameter record and the cached
    ''' model name, so nothing from the previous device stays in them.
    ''' </summary>
    Protected Overridable Sub ResetConnectionParams()
        With _connParams
            .Method = 0
            .Description = ""
            .MacAddress = ""
            .Model = ""
            .SerialNumber = ""
            .Substation = ""
        End With
        _modelName = ""
    End Sub
#End Region

#Region " Handlers "

    ''' <summary>
    ''' Accepts the report only when its status is 0 and the connect timer is running, that is,
    ''' during an attempt. A late report after a timeout, or any non-zero status, is ignored, and
    ''' OnConnectionAttemptComplete then sees no connected args.
    ''' </summary>
    Private Sub DeviceConnected_Handler(e As ConnectedEventArgs) Handles _comm.DeviceConnected

        If e.StatusCode = 0 AndAlso Not _connectTimerStopped Then
            StopConnectionTimer()
            HandleValidDeviceConnection(e)
        Else
            Exit Sub
        End If

    End Sub

    Private Sub DeviceDisconnected_Handler(e As DisconnectedEventArgs) Handles _comm.DeviceDisconnected
        HandleDeviceDisconnection(e)
    End Sub

#End Region

#Region " Delegates "
    Private Delegate Sub OwnerDelegate(owner As ContainerControl, message As String, title As String)
    ''' <summary>
    ''' Signature that Control.Invoke uses to marshal DestroyConnectionAndShowStatus onto the UI
    ''' thread.
    ''' </summary>
    Private Delegate Sub DestroyConnectionDelegate(e As DisconnectedEventArgs, view As IStatusView)
#End Region

End Class
