Imports System.Threading
Imports System.ComponentModel
Imports Basler.Communications
Imports Basler.Communications.IConnection
Imports Basler.Utilities
Imports Basler.IXSATRO.DataLibrary
Imports Basler.DeviceDataLibrary

''' <summary>
''' Class for handling connection requests such as initializations and terminations.
''' This holds the power to create and/or destroy an object.
''' </summary>
''' <CreateDate>Jan. 7,2008</CreateDate>
''' ---------------------------------------------------------------------------------------------
Partial Public MustInherit Class BaseConnectionHandler
    Implements ITransaction

#Region "Class Level Variables"

    Private _trans As New Transaction(False)
    Private _transList As TransactionList
#End Region

#Region "Public Events"

#End Region

#Region "ITransaction Implementation"

    Private Sub StartNewTransaction() Implements ITransaction.StartNewTransaction
        _trans = New Transaction(False)
    End Sub

#End Region


#Region "Class Properties"

    ''' <summary>
    ''' The current transaction
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Protected ReadOnly Property Transaction() As Transaction
        Get
            Return _trans
        End Get
    End Property

    ''' <summary>
    ''' The model name of the device connected
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property ModelName() As String
        Get
            Return _modelName
        End Get
    End Property

    Protected ReadOnly Property Comm() As ICommunications
        Get
            Return _comm
        End Get
    End Property

    Private Function IsValidComms() As Boolean
        Return IsValidComms(_comm)
    End Function

    ''' <summary>
    ''' Returns if we are in the process of closing a connection
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property DestroyingConnection() As Boolean
        Get
            Return _destroyingConnection
        End Get
    End Property

    Protected ReadOnly Property TransList() As TransactionList
        Get
            Return _transList
        End Get
    End Property

    ''' <summary>
    ''' The owner form for this instance
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Protected Property Owner() As Windows.Forms.Form
        Get
            Return _owner
        End Get
        Set(ByVal value As Windows.Forms.Form)
            _owner = value
        End Set
    End Property

#End Region

#Region "Constructor, Initialization, and Destruction"

    ''' <summary>
    ''' Constructor for base communications
    ''' </summary>
    ''' <param name="comm">Base communication</param>
    ''' <param name="proto">BE protocol</param>
    ''' <param name="transList">transaction list</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal comm As ICommunications, _
                   ByVal proto As BaseBEProtocol, _
                   ByVal transList As TransactionList, _
                   ByVal connParams As Connector.ConnectionParameters, _
                   ByVal connMethod As Basler.Communications.IConnection.ConnectionMethod, _
                   ByVal owner As Windows.Forms.Form, _
                   Optional ByVal connectTimeOutMS As Integer = 7500)

        _comm = comm
        _proto = proto
        _transList = transList
        _connParams = connParams
        _owner = owner

        ' Serial and 3G links always get 17500 ms, whatever timeout the caller passed.
        If connMethod = ConnectionMethod.Serial Or connMethod = ConnectionMethod.Wireless3G Then
            connectTimeOutMS = 17500
        End If

        InitializeTimer(connectTimeOutMS)

    End Sub

    ''' <summary>
    ''' initializes the connect timer object
    ''' </summary>
    ''' <param name="connectTimeOutMS"></param>
    ''' <remarks></remarks>
    Private Sub InitializeTimer(Optional ByVal connectTimeOutMS As Integer = 7500)
        _connectTimer = Nothing
        ' A System.Timers.Timer interval is in milliseconds and Elapsed runs on a pool thread. The
        ' timer is not started here; only the comm's StartConnectionTimer event starts it.
        _connectTimer = New Timers.Timer(connectTimeOutMS)
    End Sub

    Private Sub _connectTimer_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles _connectTimer.Elapsed
        ' Exit the method if the connect timer was stopped.
        If _connectTimerStopped Then Exit Sub

        StopConnectionTimer()

        'Reached the connection time out
        Dim args As New DisConnectedEventArgs()
        ' Interval is a Double; for example, a serial link logs 17500.
        Dim value As Integer = CInt(_connectTimer.Interval)
        args.Description = String.Format(MLString.ml_string(93, "Connection time out after {0}ms"), value)
        args.StatusCode = 27
        EventUtils.AddEventToEventLog( _
           String.Format("{0} Disconnected {1} : {2}", _connParams.Method.ToString(), args.StatusCode, args.Description))

        ' Clearing the flag releases Connect's wait loop. The DisConnectedEventArgs built here are
        ' only logged; listeners receive RequestDisconnect.
        _openConnectionInProcess = False
        RaiseEvent RequestDisconnect()
    End Sub

    Public Shared Function IsValidComms(ByVal comm As ICommunications) As Boolean
        Dim retVal As Boolean = False
        ' AndAlso keeps the later checks from touching a missing comm or connection.
        If comm IsNot Nothing AndAlso comm.Connection IsNot Nothing AndAlso comm.Connection.IsOpen Then
            retVal = True
        End If
        Return retVal
    End Function

#End Region


#Region "Connection"


#Region "Connect"
    ''' <summary>
    ''' Carries the connection inputs to the wait-view worker and its results back to the caller.
    ''' </summary>
    Public Class CreateConnectionParams
        Public Sub New(ByVal success As Boolean, ByVal connMethod As IConnection.ConnectionMethod, ByVal deviceParams As DeviceDirectory)
            Me.Success = success
            _connMethod = connMethod
            _deviceParams = deviceParams
        End Sub
        Public Property Success() As Boolean = True
        Public Property AnotherDeviceConnected() As Boolean
        Private _connMethod As IConnection.ConnectionMethod = 0
        Public ReadOnly Property ConnMethod() As IConnection.ConnectionMethod
            Get
                Return _connMethod
            End Get
        End Property
        Private _deviceParams As DeviceDirectory
        Public ReadOnly Property DeviceParams() As DeviceDirectory
            Get
                Return _deviceParams
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Initiate device connection.
    ''' </summary>
    ''' <param name="deviceParams">The device parameter bundle</param>
    ''' <param name="view">Wait view</param>
    ''' <param name="hideFailMessage">flag indicating if user wants to show fail message or not during reconnection attempts after unexpected signal loss. </param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable Function CreateConnection( _
                        ByVal connMethod As IConnection.ConnectionMethod, _
                        ByVal deviceParams As DeviceDirectory, _
                        Optional ByVal view As IStatusView = Nothing, _
                        Optional ByVal hideFailMessage As Boolean = False) As Boolean

        Dim retVal As Boolean = True
        Try
            'Attempt to connect to the basler device
            Dim args As New CreateConnectionParams(retVal, connMethod, deviceParams)
            Dim msg As String = MLString.ml_string(759, "Connecting to Device")
            If view Is Nothing Then
                ' The modal wait view is given the private CreateConnection and args; ShowDialog
                ' returns once that routine closes the form through its close delegate.
                Using waitForm As New WaitView
                    waitForm.Initialize(EMPTY_STRING, msg, _
                                EMPTY_STRING, False, 100, 1, False, _
                                New WaitView.WaitViewDelegate(AddressOf CreateConnection), args, False)
                    waitForm.ShowDialog(_owner)
                End Using
            Else
                ' ask base view to update dialog message
                view.UpdateMessage1(msg)
                ' execute a wait view operation and specify to start connection with device. 
                CreateConnection(Nothing, view, args)
            End If

            ' The worker writes its result into args; Success keeps its starting True unless the
            ' worker sets it.
            retVal = args.Success
            'Failed to communicate to device
            If Not retVal Then
                HandleConnectionFailure(deviceParams, view, hideFailMessage, args.AnotherDeviceConnected)
            End If

        Catch ex As Exception
            EventUtils.AddExceptionToEventLog(ex, True)
            retVal = False
        End Try
        Return retVal
    End Function

    ''' <summary>
    ''' Attempt to open a connection.  This method brings up the wait view form and
    ''' calls the handler
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CreateConnection(ByVal closeFormDelegate As WaitView.CloseFormDelegate, _
                                 ByVal statusView As IStatusView, _
                                 ByVal state As Object)
        Try
            Dim args As CreateConnectionParams = DirectCast(state, CreateConnectionParams)
            With args
                Try
                    _comm.Initialize(.ConnMethod, .DeviceParams, _transList)

                    If _comm Is Nothing Then
                        .Success = False
                        Exit Sub
                    End If

                    .Success = Connect(statusView)
                    ' Read after Connect so HandleConnectionFailure can report that the link is in
                    ' use.
                    .AnotherDeviceConnected = _comm.AnotherDeviceIsConnected
                Catch ex As Exception
                    EventUtils.AddExceptionToEventLog(ex, True)
                    .Success = False
                End Try
            End With
        Finally
            If closeFormDelegate IsNot Nothing Then closeFormDelegate()
        End Try
    End Sub

    ''' <summary>
    ''' Connects to the device
    ''' </summary>
    ''' <param name="statusView">Window used to update status</param>
    ''' <returns>True if connecting to the device was successful</returns>
    ''' <remarks></remarks>
    Private Function Connect(ByVal statusView As IStatusView) As Boolean
        Dim openOK As Boolean = True
        Try
            ' start request connection thread.
            Dim openConnectionThread As New Threading.Thread( _
                               New ParameterizedThreadStart( _
                                   AddressOf OpenConnection_Handler))

            Dim loopCount As Integer = 0
            Const sleepMs As Integer = 50
            ' Set before the thread starts so the wait loop below cannot see False before the
            ' thread has run.
            _openConnectionInProcess = True
            'Entering dangerous territory here, if dialing into the device usually takes longer
            'than 30 seconds.  For now this will work, but we need a better solution
            'once the device takes longer to dial in due to a slower connection over the PSTN.
            openConnectionThread.Start(statusView)
            ' This loop has no timeout of its own. It ends only when _openConnectionInProcess is
            ' cleared: by OpenConnection_Handler, by the Finally in OnConnectionAttemptComplete,
            ' or by the connect timer's Elapsed handler. loopCount counts milliseconds, so
            ' DoEvents runs every 250 ms (every fifth 50 ms sleep).
            While _openConnectionInProcess
                If loopCount Mod 250 = 0 Then Application.DoEvents()
                System.Threading.Thread.Sleep(sleepMs)
                loopCount += sleepMs
            End While
            ' if we are not connected, but another device is connected, no need to call ondissconnect event.
            If Not _comm.AnotherDeviceIsConnected AndAlso IsValidComms() Then
                RaiseEvent DeviceConnected(_connectedArgs)
            Else
                openOK = False
            End If
        Catch ex As Exception
            EventUtils.AddExceptionToEventLog(ex, True)
            openOK = False
        End Try
        Return openOK
    End Function

    ''' <summary>
    ''' Start a possible connection.  If no connection is found, communication
    ''' disconnect event is fired.  This is where the connection timer is started.
    ''' </summary>
    ''' <param name="state"></param>
    ''' <remarks></remarks>
    Protected Overridable Sub OpenConnection_Handler(ByVal state As Object)
        ' A background thread does not keep the process alive on exit. The culture is set so that
        ' ml_string text built on this thread uses the selected language.
        Thread.CurrentThread.IsBackground = True
        Thread.CurrentThread.CurrentUICulture = SelectedLanguage.SelectedCulture
        ' A thread name can be set only once. An unnamed thread's Name is Nothing, which VB treats
        ' as equal to "".
        If Thread.CurrentThread.Name = "" Then
            System.Threading.Thread.CurrentThread.Name = "OpenConnection Thread"
        End If
        ' start wait thread
        ConnectToDevice()
        Thread.Sleep(250)   'Add delay to allow the _comm.AnotherDeviceIsConnected flag to be set.
        ' if we are not connected, but another device is connected, no need to call ondissconnect event.
        If Not _comm.AnotherDeviceIsConnected Then
            _requestDisconnect = False
            OnConnectionAttemptComplete(state)
        Else
            ' OnConnectionAttemptComplete is skipped on this branch, so the wait flag must be
            ' cleared here or Connect would wait forever.
            _openConnectionInProcess = False
        End If
        ' Cleared on both branches, after the attempt has finished.
        _comm.IsConnecting = False
    End Sub

    ''' <summary>
    ''' Runs on the open-connection thread; overrides may block until the link answers or fails.
    ''' </summary>
    Protected Overridable Sub ConnectToDevice()
        _comm.Connect()
    End Sub

    ''' <summary>
    ''' Tries to open the device connection and start the
    ''' initialization process
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub OnConnectionAttemptComplete(ByVal state As Object)
        ' Built before Try so the Finally can release it.
        Dim reqArgs As New RequestEventArgs(_trans, _transList, Nothing, True, _connParams.Description)
        Try
            Dim view As IStatusView = DirectCast(state, IStatusView)

            ' Exiting inside Try still runs the Finally, which clears the wait flag.
            If Not Me.IsValidComms Then Exit Sub

            'If we have a valid connection on this method, set initial device properties,
            'else we have failed to connect in which case we should clean up 
            If _connectedArgs IsNot Nothing Then
                EventUtils.AddEventToEventLog( _
                    String.Format("{0}, {1}", _connParams.Method.ToString(), _connectedArgs.Description))
            Else
                _openConnectionInProcess = False
                Exit Sub
            End If

            ' InitWithDevice fills _modelName through ByRef. The link is checked again afterwards
            ' because it can drop during the model request.
            If InitWithDevice(reqArgs, _modelName, view.ThisForm, True) AndAlso Me.IsValidComms Then
                'Successfully communicated with the device
            Else
                'Failed to communicate with device, close open connection
                ForceDisconnect(MLString.ml_string(96, "Failed Connection Initialization With Device"), True, False)
            End If

        Catch ex As Exception
            EventUtils.AddExceptionToEventLog(ex, True)
        Finally
            _openConnectionInProcess = False
            reqArgs = Nothing
        End Try
    End Sub

#End Region

#Region "Connection Handling"
    ''' <summary>
    ''' Handles the reponses from communications and disconnect handshakes from the device
    ''' </summary>
    ''' <param name="e">RequestEventArgs to hold our transactions</param>
    ''' <param name="modelName">Output model name for the connected device.</param>
    ''' <param name="owner">Private owner form to display any message to user.</param>
    ''' <returns>True if successful</returns>
    ''' <remarks>For serial ports, we cannot rely on the connect event fired
    ''' from comms as it happens before we receive the response.  So for serial
    ''' ports we look for a frame start / end.  For Ethernet ports, we rely on
    ''' the connect event fired from comms as it happens after we have successfully
    ''' connected and InitWithDevice may be unsuccessful</remarks>
    Protected Overridable Function InitWithDevice(ByVal e As RequestEventArgs, _
                                        ByRef modelName As String, _
                                        ByVal owner As Windows.Forms.Form, _
                                        Optional ByVal doDeviceCheck As Boolean = True) As Boolean

        Dim initOK As Boolean = True
        Try
            'Extract the model name data from the device
            Dim transData As SendDataEventArgs.DeviceData = _
                    New SendDataEventArgs.DeviceData("", "0", DeviceDataType.EthernetModel)
            e.Request = New RequestParameters("Request Model Name", _
                                              transData, 10000, True, True, False)
            If _proto.RequestCommandKey(e, CommandPacket.Commands.ModelName, True, True) Then
                ' The model name is taken from the first key/value pair of the reply.
                modelName = e.Request.GetKVP(0).Value
                ' After ResetConnectionParams, Model is empty, so with doDeviceCheck any non-empty
                ' reported name fails here. Model must be set before connecting.
                If doDeviceCheck AndAlso modelName <> _connParams.Model Then
                    Dim msg As String = String.Format(MLString.ml_string(760, "The device you are communicating with is not a {0}."), _connParams.Model)
                    Dim caption As String = MLString.ml_string(761, "Wrong Device Type")
                    Utilities.CustomMessageBoxController.ShowMessage(owner, msg, "", caption, _
                                               MessageBoxButtons.OK, MessageBoxIcon.Warning, False)
                    initOK = False
                End If
            Else
                initOK = False
            End If
        Catch ex As Exception
            CommUtils.AddExceptionToEventLog(ex, True)
            initOK = False
        End Try

        Return initOK

    End Function


    ''' <summary>
    ''' Used for disconnection procedure. Call this method to force 
    ''' disconnects.  This ensures the "_requestDisconnect" flag is set
    ''' when a disconnect is forced during an operation or from the 
    ''' communications class.
    ''' </summary>
    ''' <remarks></remarks>
    Public Overridable Sub ForceDisconnect(ByVal description As String, Optional ByVal requested As Boolean = True, _
                                                                        Optional ByVal showMessage As Boolean = True,
                                                                        Optional ByVal finalizeWithDevice As Boolean = True)
        Dim args As New DisConnectedEventArgs(requested, showMessage)
        ' Kept in a field because CloseConnection_Handler reads it on another thread. The value
        ' also holds for later DestroyConnection calls that do not go through ForceDisconnect.
        _finalizeWithDevice = finalizeWithDevice
        args.Description = description
        EventUtils.AddEventForTesting( _
            String.Format("BaseConnectionHandler.ForceDisconnect:  {0}", description))
        DestroyConnection(args)
    End Sub

#End Region

#End Region

#Region "Disconnection"

    ''' <summary>
    ''' initiate the destruction of the current connection
    ''' </summary>
    ''' <param name="e">parameters to start disconnection with.  </param>
    ''' <param name="showDisconnectStatus">flag indicating if we should display disconnection status to user.  Default is true.</param>
    ''' <param name="view">Status view active during the disconnciton process.</param>
    ''' <returns>Boolean indicating Success if destroy connection call was successful.</returns>
    ''' <remarks>This method is throttled by the destroying connection flag.  It is not
    ''' recommended that we immediately display information related to the destroyed
    ''' connection as there will be contention for the messagebox.  This method does not
    ''' throw a contention exception (no access to transactions in comm). </remarks>
    Public Overridable Function DestroyConnection(ByVal e As DisconnectedEventArgs, Optional ByVal showDisconnectStatus As Boolean = True, Optional ByVal view As IStatusView = Nothing) As Boolean
        Dim result As Boolean = True
        Try
            ' A destroy is already under way; this call does nothing.
            If _destroyingConnection Then
                'Cannot create a connection to the device at this time
                Return False
            End If

            ' With no comm there is nothing to destroy, and True is still returned.
            If _comm IsNot Nothing Then
                If showDisconnectStatus Then
                    DestroyConnectionAndShowStatus(e, view)
                Else
                    ' No dialog is shown; the destroy runs on the caller's thread.
                    DestroyConnection(Nothing, Nothing, e)
                End If
            End If
        Catch ex As Exception
            EventUtils.AddExceptionToEventLog(ex, True)
            result = False
            _destroyingConnection = False
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Attempt to disconnect the device.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DestroyConnectionAndShowStatus(ByVal e As DisconnectedEventArgs, ByVal view As IStatusView)
        Dim msg As String = MLString.ml_string(98, "Disconnecting from Device")
        If view Is Nothing Then
            If _owner IsNot Nothing AndAlso _owner.InvokeRequired Then
                ' Re-enters this method on the owner form's thread so the wait dialog is created
                ' there; Invoke blocks until it returns.
                _owner.Invoke(New DestroyConnectionDelegate(AddressOf DestroyConnectionAndShowStatus), e, view)
            Else
                Using waitForm As New WaitView
                    waitForm.Initialize(EMPTY_STRING, msg, EMPTY_STRING, False, 100, 1, False, New WaitView.WaitViewDelegate(AddressOf DestroyConnection), e, False)
                    waitForm.ShowDialog(_owner)
                End Using
            End If
        Else
            ' ask base view to update dialog message
            view.UpdateMessage1(msg)
            ' execute a wait view operation and specify to destroy connection with device. 
            DestroyConnection(Nothing, view, e)
        End If
    End Sub

    ''' <summary>
    ''' Destroy the current connection
    ''' </summary>
    ''' <remarks>This method is throttled by the destroying connection flag.  It is not
    ''' recommended that we immediately display information related to the destroyed
    ''' connection as there will be contention for the messagebox.  This method does not
    ''' throw a contention exception (no access to transactions in comm). </remarks>
    Private Sub DestroyConnection(ByVal closeFormDelegate As WaitView.CloseFormDelegate, ByVal statusView As IStatusView, ByVal state As Object)
        Try
            Dim e As DisconnectedEventArgs = CType(state, DisconnectedEventArgs)
            ' Set first so that any re-entrant call made while the disconnect runs returns False
            ' in the public DestroyConnection. It stays True while ConnectionDestroyed handlers
            ' run.
            _destroyingConnection = True
            If _comm.Connection.IsOpen Then

                If e.Requested Then
                    _requestDisconnect = True
                End If
                ' Listeners stop sending and receiving before the device finalization and
                ' disconnect run.
                RaiseEvent StopThreads()
                Disconnect()
            End If
            ' Destroy is called even when the connection was already closed.
            _comm.Connection.Destroy()

            ' Raised while _destroyingConnection is still True, so handlers that call
            ' DestroyConnection get False.
            RaiseEvent ConnectionDestroyed(e)
        Catch ex As Exception
            EventUtils.AddExceptionToEventLog(ex, True)
        Finally
            _destroyingConnection = False
            If closeFormDelegate IsNot Nothing Then closeFormDelegate()
        End Try
    End Sub

    ''' <summary>
    ''' Closes the given connection, performing a finalization with the device first.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Disconnect()
        EventUtils.AddEventForTesting("starting Disconnect")
        Try

            ' Set before the thread starts so the wait loop below does not exit at once.
            _closeConnectionInProcess = True
            EventUtils.AddEventForTesting("DISCONNECT: Disconnect.cc.BeginInvoke called...")
            Dim closeConnectionThread As New Threading.Thread(New ThreadStart( _
                                                                  AddressOf CloseConnection_Handler))
            Dim loopCount As Integer = 0
            Const sleepMs As Integer = 50
            Const DISCONNECT_TIMEOUT As Integer = 10000
            'DO NOT make this a modeless wait view as the call to DoEvents() below could cause issues
            closeConnectionThread.Start()
            ' The wait is capped at 10000 ms, which is 200 sleeps of 50 ms, with DoEvents every
            ' 500 ms. If the close thread is still running at the cap, the caller goes on to
            ' destroy the connection anyway.
            While _closeConnectionInProcess And loopCount < DISCONNECT_TIMEOUT
                If loopCount Mod (sleepMs * 10) = 0 Then Application.DoEvents()
                System.Threading.Thread.Sleep(sleepMs)
                loopCount += sleepMs
            End While
            EventUtils.AddEventForTesting("DISCONNECT: Disconnect._closeConnectionInProcess wait loop completed...")
        Catch ex As Exception
            EventUtils.AddExceptionToEventLog(ex, True)
        Finally
            EventUtils.AddEventForTesting("DISCONNECT: Disconnect complete!")
        End Try
    End Sub

    ''' <summary>
    ''' Runs on the close thread started by Disconnect.
    ''' </summary>
    Protected Overridable Sub CloseConnection_Handler()
        EventUtils.AddEventForTesting("starting CloseConnection_Handler")
        Try
            Thread.CurrentThread.IsBackground = True
            If Thread.CurrentThread.Name = "" Then
                Thread.CurrentThread.Name = "CloseConnection Thread"
            End If

            Dim success As Boolean = True
            If _finalizeWithDevice Then
                EventUtils.AddEventForTesting("DISCONNECT: CloseConnection_Handler calling FinalizeWithDevice...")
                success = FinalizeWithDevice()
            End If
        Catch ex As Exception
            EventUtils.AddExceptionToEventLog(ex, True)
        End Try

        ' A separate Try, so comm threads stop and comm disconnects even if finalization threw.
        Try
            If _comm IsNot Nothing Then
                _proto.Services.StopCommThreads()
                _comm.Disconnect()
            End If
        Catch ex As Exception
            EventUtils.AddExceptionToEventLog(ex, True)
        Finally
            ' Always cleared so Disconnect's wait loop ends before its timeout.
            _closeConnectionInProcess = False
            EventUtils.AddEventForTesting("finishing CloseConnection_Handler")
        End Try

    End Sub

    ''' <summary>
    ''' Finalizes the communication with the device
    ''' </summary>
    ''' <returns>True if successful</returns>
    ''' <remarks></remarks>
    Protected MustOverride Function FinalizeWithDevice() As Boolean

#End Region

#Region "Connection and Disconnection Handlers"
    ''' <summary>
    ''' Handle a device disconnection event.
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overridable Sub HandleDeviceDisconnection(ByVal e As DisconnectedEventArgs)
        Try
            'Stop the connect timer
            StopConnectionTimer()

            EventUtils.AddEventForTesting("DISCONNECT: HandleDeviceDisconnection...")

            ' Kept so HandleConnectionFailure can show the disconnect reason.
            _disConnectedArgs = e
            'Disconnect the device
            _connectedArgs = Nothing
            With e
                ' While an open is under way, the connection is not destroyed here. The failure
                ' path in CreateConnection calls HandleConnectionFailure, which destroys it using
                ' the args stored above.
                If Not _openConnectionInProcess Then
                    DestroyConnection(e)
                End If
                EventUtils.AddEventForTesting( _
                    String.Format("{0}, {1}", _connParams.Method.ToString(), e.Description))
            End With

            ' Runs whether or not the connection was destroyed here; it also clears _modelName.
            ResetConnectionParams()
        Catch ex As Exception
            EventUtils.AddExceptionToEventLog(ex, True)
        End Try

    End Sub

    Private Sub DeviceConnected_Handler(ByVal e As ConnectedEventArgs) Handles _comm.DeviceConnected
        If e.StatusCode = 0 Then
            ' Only a zero status arriving while the timer is still running counts as a valid
            ' connection. If it arrives after the timeout, _connectedArgs stays Nothing and
            ' OnConnectionAttemptComplete gives up.
            If Not _connectTimerStopped Then
                StopConnectionTimer()
                HandleValidDeviceConnection(e)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Handle a device disconnection event.
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub DeviceDisconnected_Handler(ByVal e As DisconnectedEventArgs) Handles _comm.DeviceDisconnected
        HandleDeviceDisconnection(e)
    End Sub

    Private Sub StartConnectionTimer_Handler() Handles _comm.StartConnectionTimer
        ' Stopping first makes a restart count the full interval again.
        StopConnectionTimer()
        _connectTimer.Enabled = True
        _connectTimerStopped = False
        _connectTimer.Start()

    End Sub

    Private Sub StopConnectionTimer()
        ' The flag goes with Enabled so any queued Elapsed event is ignored.
        _connectTimer.Enabled = False
        _connectTimerStopped = True
    End Sub

#End Region

#Region "Connection Initialization and resetting helper routines"

    ''' <summary>
    ''' Handle a valid device connection
    ''' </summary>
    ''' <param name="e">parameters used to make connection.  
    ''' This rarely holds information of value.</param>
    ''' <remarks></remarks>
    Protected Overridable Sub HandleValidDeviceConnection(ByVal e As ConnectedEventArgs)
        ' clear transaction list
        If _transList IsNot Nothing Then
            ' Stale transactions are dropped before the comm threads start.
            _transList.ClearTransactions()
        End If

        ' start threads to start sending and receiving.
        _proto.Services.StartCommThreads()

        ' OnConnectionAttemptComplete treats a non-Nothing value as proof that the device
        ' connected.
        _connectedArgs = e
        _disConnectedArgs = Nothing

    End Sub

    ''' <summary>
    ''' Helper routine for resetting the connection parameters from the previously
    ''' used connection parameters
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overridable Sub ResetConnectionParams()

        ' after disconnection, connection parameters should be reset to default
        _connParams.Method = 0
        _connParams.Description = ""
        _connParams.MacAddress = ""
        _connParams.Model = ""
        _connParams.SerialNumber = ""
        _connParams.Substation = ""
        _modelName = ""

    End Sub

    Private Sub HandleConnectionFailure(ByVal deviceParams As DeviceDirectory, _
                                        Optional ByVal view As IStatusView = Nothing, _
                                        Optional ByVal hideFailMessage As Boolean = False, _
                                        Optional ByVal anotherDeviceIsConnected As Boolean = False)

        Dim msg As String = String.Empty
        Dim owner As Windows.Forms.Form
        Dim caption As String = MLString.ml_string(762, "Connection Failed!")

        With deviceParams
            If .Description = String.Empty Then
                Select Case .DefaultConnectMethod
                    Case ConnectionMethod.Ethernet
                        If anotherDeviceIsConnected Then
                            msg = String.Format("Failed connecting to {0}.  Connection is in use by another user.", .IPAddress)
                        Else
                            msg = String.Format(MLString.ml_string(763, "Failed connecting to {0}"), .IPAddress)
                        End If
                    Case ConnectionMethod.Wireless3G
                        msg = String.Format(MLString.ml_string(764, "Failed connecting {0} via {1}"), .PhoneNumber, .ComPort)
                    Case ConnectionMethod.Serial
                        msg = String.Format(MLString.ml_string(765, "Failed connecting to {0}"), .ComPort)
                    Case ConnectionMethod.Usb
                        msg = MLString.ml_string(766, "Failed connecting to USB")
                    Case Else
                        msg = MLString.ml_string(767, "Failed connecting to Basler Device")
                End Select
            Else
                ' The in-use wording applies only to Ethernet links.
                If .DefaultConnectMethod = ConnectionMethod.Ethernet AndAlso anotherDeviceIsConnected Then
                    msg = String.Format("Failed connecting to {0}.  Connection is in use by another user.", .Description)
                Else
                    msg = String.Format(MLString.ml_string(765, "Failed connecting to {0}"), .Description)
                End If
            End If
        End With

        ' set reason so that reason label gets the correct text and becomes visible.
        If _disConnectedArgs IsNot Nothing AndAlso _disConnectedArgs.ShowMessage Then
            caption = msg
            msg = _disConnectedArgs.Description
        End If

        owner = Nothing
        If view IsNot Nothing Then owner = view.ThisForm
        ' hideFailMessage suppresses only the message; the connection is still destroyed
        ' afterwards.
        If Not hideFailMessage Then
            Utilities.CustomMessageBoxController.ShowMessage(owner, msg, "", caption, _
                           MessageBoxButtons.OK, MessageBoxIcon.Exclamation, False)
        End If

        ' make sure base is cleaned up.  
        ' Routine checks for nothing as the _comm class may not yet be initialized
        DestroyConnection(If(_disConnectedArgs, New DisConnectedEventArgs()))

    End Sub

#End Region

End Class
