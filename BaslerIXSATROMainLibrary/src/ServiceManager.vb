' Manages the application's link to a device: for each connection it builds a new communications
' object, protocol and ConnectionHandler. It then waits for the handler's connect or disconnect
' event, checks the device model, syncs data and starts a RealTimeThread to poll the device. Bulk
' protocol operations pause the real-time service and put back the earlier pause state afterwards.
' Disconnect requests from the comm object, the handler and the real-time thread all go through
' HandleRequestDisconnect, which is guarded by the _disconnectRequested latch. When the device
' enables it, an auto-reconnect loop calls CreateConnection again in reconnect mode. Initialize
' must run before any other member, since it sets _app and the first protocol.
Imports System.Threading
Imports Basler.Utilities

Public Class ServiceManager : Implements IServiceManager

    Private ReadOnly log As Basler.TracerX.Logger = TracerX.Logger.GetLogger("Basler.IXSATRO.MainLibrary.ServiceManager")

#Region " Events "

    Public Event EventOccurredForTesting() Implements IServiceManager.EventOccurredForTesting

    ''' <summary>
    ''' Raised by CreateConnection just before the connection handler is asked to connect, and only
    ''' when a comm object exists.
    ''' </summary>
    Public Event ConnectingToDevice() Implements IServiceManager.ConnectingToDevice

    ''' <summary>
    ''' Occurs when we have successfully connected to a device.
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Public Event DeviceConnected(ByVal e As Communications.ConnectedEventArgs) Implements IServiceManager.DeviceConnected

    ''' <summary>
    ''' Occurs when DeviceConnected event has completed, client is safe to send/receive messages from device.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Public Event DeviceConnectionCreated(ByVal sender As Object, ByVal e As EventArgs) Implements IServiceManager.DeviceConnectionCreated

    ''' <summary>
    ''' Occurs when the link we want to disconnect is closed manually by a user.
    ''' </summary>
    ''' <remarks></remarks>
    Public Event DisconnectRequestedByUser() Implements IServiceManager.DisconnectRequestedByUser

    ''' <summary>
    ''' Raised when the connection handler reports a destroyed connection, and also by AutoReconnect
    ''' with DisconnectedEventArgs(False, False) after a failed reconnect attempt.
    ''' </summary>
    Public Event ConnectionDestroyed(ByVal e As Communications.DisconnectedEventArgs) Implements IServiceManager.ConnectionDestroyed

    ''' <summary>
    ''' Raised when the connection handler asks for the threads to stop, after StopThreads has run.
    ''' </summary>
    Public Event ClearRTSettings() Implements IServiceManager.ClearRTSettings

    Public Event LowLevelReceiveTimeOut() Implements IServiceManager.LowLevelReceiveTimeOut

    Public Event FileTransferComplete(ByVal e As EventArgs) Implements IServiceManager.FileTransferComplete

    ''' <summary>
    ''' Forward the SaveRTSetting event from the Real-Time thread.
    ''' </summary>
    ''' <param name="address"></param>
    ''' <param name="value"></param>
    ''' <param name="isRealTimeSetting">True if the setting to save is a Real Time Setting, false if it is another setting type.</param>
    ''' <remarks></remarks>
    Public Event SavingRTSetting(ByVal address As String, ByVal value As Byte(), ByVal isRealTimeSetting As Boolean) Implements IServiceManager.SavingRTSetting

#End Region

    'used to check if button message is to tell connection handler to stop connecting
    Private Const USB_NO_DEVICE_PRESENT As String = "USBNoDevicePresent"
    ''' <summary>
    ''' These sentinel names are compared with the current device's USBDeviceName so that a failed
    ''' USB connect with no device present, or cancelled by the user, shows no "Unable to connect"
    ''' message.
    ''' </summary>
    Private Const USB_USER_CANCEL As String = "USBUserCancel"


#Region " Members "

    ''' <summary>
    ''' Created only by StartThreads when this field is Nothing. It is cleared by
    ''' RealTimeThreadStopped_Handler and DestroyConnectionObjects, so every access first checks for
    ''' Nothing.
    ''' </summary>
    Private WithEvents _rtThread As RealTimeThread
    ''' <summary>
    ''' Remembered pause state, returned by PauseRealTimeService only while no real-time thread
    ''' exists.
    ''' </summary>
    Private _pauseRT As Boolean
    ''' <summary>
    ''' When True it overrides callers: setting the pause state or DisableCustomReads always pushes
    ''' True to the thread.
    ''' </summary>
    Private _disableRT As Boolean
    ''' <summary>
    ''' Copied to the thread's ShowEvents when StartThreads creates it.
    ''' </summary>
    Private _showRTEvents As Boolean

    Private _showLowLevelRxBuffer As Boolean
    ''' <summary>
    ''' Replaced on every connection by InitConnectionObjects; because it is WithEvents, the
    ''' RequestDisconnect, OnError and LowLevelReceiveTimeOut handlers follow each new instance.
    ''' </summary>
    Private WithEvents _comm As Basler.DeviceLibrary.ICommunications
    Private WithEvents _fileTransferManager As FileTransferManager

    Private _iAmDeveloping As Boolean
    ''' <summary>
    ''' Set through UserRequestDisconnect, by the real-time thread's close request and by
    ''' HandleRequestDisconnect, and cleared when CreateConnection starts; HandleRequestDisconnect
    ''' uses it to choose between the user-requested and the invalid-response disconnect.
    ''' </summary>
    Private _requestDisconnect As Boolean
    ''' <summary>
    ''' Set from the device's AutoReconnectEnable once the model check passes; it gates
    ''' StartAutoReconnect, the failure prompt in Communications_RequestDisconnect and the last
    ''' argument to ReadAllSettings.
    ''' </summary>
    Private _requestReconnect As Boolean
    Private _connParams As Basler.DeviceLibrary.Connector.ConnectionParameters
    Private _destroyingConnection As Boolean
    Private WithEvents _connectTimer As New System.Timers.Timer(15000)

    Private _app As IApplication
    Private _deviceInfo As Basler.DeviceLibrary.DeviceInfo
    Private WithEvents _proto As BEProtocol
    Private WithEvents _connHandler As ConnectionHandler
    ''' <summary>
    ''' Set True by the DeviceConnected handler; CreateConnection's wait loop ends on this flag or
    ''' on _disconnected.
    ''' </summary>
    Private _connectedToDevice As Boolean
    ''' <summary>
    ''' Starts True so that no connection exists at startup; DestroyConnection and ForceDisconnect
    ''' do nothing while it is True, and the ConnectionDestroyed handler sets it back.
    ''' </summary>
    Private _disconnected As Boolean = True
    ''' <summary>
    ''' Latch set through SetDisconnectRequestedState; it stops repeated disconnects in
    ''' HandleRequestDisconnect, ForceDisconnect and DestroyConnection until a new connection clears
    ''' it.
    ''' </summary>
    Private _disconnectRequested As Boolean
    Private _currentDevice As Communications.DeviceDirectory
    ''' <summary>
    ''' Used only by DoDelayWithSleepOption; its Elapsed handler stops it, and that is what ends the
    ''' wait loop.
    ''' </summary>
    Private WithEvents _delayTimer As New System.Timers.Timer()

    ''' <summary>
    ''' Maps a connection method to the poll delay handed to a new RealTimeThread; methods not in
    ''' the map get 250 ms.
    ''' </summary>
    Private _specialRTThreadDelaysMs As Dictionary(Of Communications.IConnection.ConnectionMethod, Integer)

    'these three vars are used for Auto Reconnect
    Private _autoReconnectMaxAttempts As Integer
    ''' <summary>
    ''' Filled by GetCustomRealTimeKeys on each connect and set to Nothing, along with the data
    ''' types, when the application supplies no keys; both lists are passed to the RealTimeThread
    ''' constructor.
    ''' </summary>
    Private _customReadKeys As List(Of String)
    Private _customReadDataTypes As List(Of Utilities.DeviceDataType)


    ''' <summary>
    ''' Overwritten by each CreateConnection call and reused by AutoReconnect, so a reconnect keeps
    ''' the timeout of the last connection.
    ''' </summary>
    Private _rtServiceTimeOut As Integer = 5000

    'busy flag used for Auto reconnect
    Private _autoReconnectingBusyFlag As Integer

    'maps parameter isReconnect here.  This is used to pass
    'reconnect state between ServiceManager and ConnectionHandler as they
    'both need this information
    Private _isReconnect As Boolean

#End Region

#Region " Properties "

    Public ReadOnly Property ConnectionParams() As Basler.DeviceLibrary.Connector.ConnectionParameters _
    Implements IServiceManager.ConnectionParams
        Get
            Return _connParams
        End Get
    End Property

    ''' <summary>
    ''' Delegates to the application object, so it needs Initialize to have run.
    ''' </summary>
    Public ReadOnly Property Dac() As BaseDac Implements IServiceManager.Dac
        Get
            Return _app.Dac
        End Get
    End Property

    Public ReadOnly Property Comm() As Basler.DeviceLibrary.ICommunications _
    Implements IServiceManager.Comm
        Get
            Return _comm
        End Get
    End Property

    Public ReadOnly Property Protocol() As BEProtocol Implements IServiceManager.Protocol
        Get
            Return _proto
        End Get
    End Property

    ''' <summary>
    ''' Returns the same instance as Protocol, typed as the base class; StartThreads passes this to
    ''' the real-time thread.
    ''' </summary>
    Public ReadOnly Property BaseProtocol() As Basler.DeviceLibrary.BaseBEProtocol Implements IServiceManager.BaseProtocol
        Get
            Return _proto
        End Get
    End Property

    Public ReadOnly Property FileTransferManager() As FileTransferManager Implements IServiceManager.FileTransferManager
        Get
            Return _fileTransferManager
        End Get
    End Property

    ''' <summary>
    ''' Setting this True before a disconnect makes HandleRequestDisconnect treat it as
    ''' user-requested, with no failure prompt.
    ''' </summary>
    Public Property UserRequestDisconnect() As Boolean _
    Implements IServiceManager.UserRequestDisconnect
        Get
            Return _requestDisconnect
        End Get
        Set(ByVal Value As Boolean)
            _requestDisconnect = Value
        End Set
    End Property

    Public Property UserRequestReconnect() As Boolean _
    Implements IServiceManager.UserRequestReconnect
        Get
            Return _requestReconnect
        End Get
        Set(ByVal Value As Boolean)
            _requestReconnect = Value
        End Set
    End Property

    Public Property DisableCustomReads() As Boolean _
    Implements IServiceManager.DisableCustomReads
        Get
            ' With no thread the getter reports False, and the setter below drops the value
            ' without storing it.
            If _rtThread IsNot Nothing Then
                Return _rtThread.DisableCustomReads
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            If _rtThread IsNot Nothing Then
                If _disableRT Then
                    _rtThread.DisableCustomReads = True
                Else
                    _rtThread.DisableCustomReads = value
                End If
            End If
        End Set
    End Property

    Public Property PauseRealTimeService() As Boolean Implements IServiceManager.PauseRealTimeService
        Get
            ' Reports the thread's actual state when a thread exists, otherwise the remembered
            ' flag.
            If _rtThread IsNot Nothing Then
                Return _rtThread.PauseTask
            Else
                Return _pauseRT
            End If
        End Get
        Set(ByVal Value As Boolean)
            ' Stored even with no thread, so the getter reflects it; a newly created thread is not
            ' given this value, because CreateConnection sets PauseTask from _disableRT after
            ' StartThreads.
            _pauseRT = Value
            If _rtThread IsNot Nothing Then
                ' A disabled service stays paused whatever value the caller asks for.
                If _disableRT Then
                    _rtThread.PauseTask = True
                Else
                    _rtThread.PauseTask = Value
                End If
            End If
        End Set
    End Property

    Public Property DisableRealTimeService() As Boolean _
    Implements IServiceManager.DisableRealTimeService
        Get
            Return _disableRT
        End Get
        Set(ByVal value As Boolean)
            _disableRT = value
            ' Routed through PauseRealTimeService so that disabling also pauses; re-enabling
            ' passes False and so also lifts any earlier pause.
            PauseRealTimeService = value
        End Set
    End Property

    Public ReadOnly Property DeviceInfo() As Basler.DeviceLibrary.DeviceInfo Implements IServiceManager.DeviceInfo
        Get
            Return _deviceInfo
        End Get
    End Property

    Public ReadOnly Property DisconnectRequested() As Boolean _
    Implements IServiceManager.DisconnectRequested
        Get
            Return _disconnectRequested
        End Get
    End Property

#End Region

#Region " Methods called by Main() "

    ''' <summary>
    ''' This method is called immediately after the Service Manager instance is created.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Initialize(ByVal app As IApplication) Implements IServiceManager.Initialize
        _app = app
        _iAmDeveloping = Basler.Utilities.Development.RunningOnDevMachine()

        _fileTransferManager = New FileTransferManager(_app)
        ' Gives Protocol a value before any connection exists; InitConnectionObjects replaces it
        ' for each connection.
        _proto = New BEProtocol(_app, Nothing)
        _deviceInfo = New Basler.DeviceLibrary.DeviceInfo
        ' Keeps the application's dictionary reference; StartThreads looks up the current
        ' connection method in it.
        _specialRTThreadDelaysMs = app.SpecialRTThreadDelaysMs
    End Sub

    Public Sub Destroy() _
    Implements IServiceManager.Destroy
        ' Disconnects as user-requested without a message box, because the application is closing.
        If IsValidComms() Then
            'force a disconnect because the application is closing.  we can't catch this disconnect
            'b/c we won't be listening for events anymore
            ForceDisconnect(ml_string(571, "Application is closing, disconnecting from device."), True, False)
        End If
        ' The connection is disposed even when IsValidComms was False, as long as a comm object
        ' exists.
        If _comm IsNot Nothing Then _comm.Connection.Dispose()
        ' Lets queued UI messages run before the references below are dropped.
        Application.DoEvents()
        ' Assigning Nothing to these WithEvents fields also detaches their event handlers.
        _rtThread = Nothing
        _connHandler = Nothing
        _comm = Nothing
        _proto = Nothing
        _deviceInfo = Nothing
        _connParams = Nothing
        _currentDevice = Nothing
        _connectTimer = Nothing
        _fileTransferManager = Nothing
        _app = Nothing
    End Sub

#End Region

#Region " Protocol Methods "

    Public Function ReadAllSettings(ByVal readLogic As Boolean) As Boolean _
    Implements IServiceManager.ReadAllSettings
        Dim args As Basler.DeviceLibrary.RequestEventArgs = GetNewRequestArgs()
        ' The earlier pause state is saved so that a caller who had already paused the service
        ' keeps it paused afterwards.
        Dim oldPauseState As Boolean = Me.PauseRealTimeService
        ' Pauses real-time polling so that it does not run during the bulk read.
        Me.PauseRealTimeService = True
        ' Called directly here as well as through the protocol's CreateNewFile event; it only
        ' creates a file when CreateNewFileOnDownload is set.
        CreateNewFile_Handler()
        ' The last argument is False whenever auto-reconnect is enabled for the connection.
        Dim success As Boolean = _proto.ReadAllSettings(args, _app.MainView, , readLogic, False, Not _requestReconnect)
        ' The application is told the outcome whether the read succeeded or not; only success
        ' produces a message.
        _app.NotifyAllSettingsDownloadComplete(success)
        _app.RefreshActiveSettingsScreen(True, False)
        Me.PauseRealTimeService = oldPauseState

        Dim message As String = String.Empty
        If success Then
            If readLogic Then
                message = ml_string(768, "Successfully Read All Settings and Logic")
            Else
                message = ml_string(769, "Successfully Read All Settings")
            End If
            Dim icon As MessageBoxIcon = MessageBoxIcon.Information
            ' The prompt depends on ShowInformationPrompts, but the success message is logged
            ' either way.
            If _app.ShowInformationPrompts Then
                CustomMessageBoxController.ShowMessage(_app.MainView, message, "", "IXSATROPlus®", MessageBoxButtons.OK, icon)
            End If
            log.Info(message)
        End If
        Return success
    End Function

    Public Function EditAllSettings(Optional ByVal sendLogic As Boolean = False) As Boolean _
    Implements IServiceManager.EditAllSettings
        Dim args As Basler.DeviceLibrary.RequestEventArgs = GetNewRequestArgs()
        Dim oldPauseState As Boolean = Me.PauseRealTimeService
        Me.PauseRealTimeService = True
        Dim success As Boolean = _proto.EditAllSettings(args, _app.MainView, sendLogic)
        ' Stamped after every attempt, including failed ones.
        _app.SettingsLastSent = Date.Now
        _app.RefreshActiveSettingsScreen(True, False)
        Me.PauseRealTimeService = oldPauseState
        Dim message As String = ""
        If success Then
            ' Replaced by the settings-and-logic message when logic was sent too.
            message = ml_string(655, "Successfully Sent All Settings")
            If sendLogic Then
                message = ml_string(656, "Successfully Sent All Settings and Logic")
            End If
            If _app.ShowInformationPrompts Then
                CustomMessageBoxController.ShowMessage(_app.MainView, message, "", "IXSATROPlus®", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            log.Info(message)
        End If
        Return success
    End Function

    Public Function ReadAllLogic() As Boolean Implements IServiceManager.ReadAllLogic
        Dim args As Basler.DeviceLibrary.RequestEventArgs = GetNewRequestArgs()
        Dim oldPauseState As Boolean = Me.PauseRealTimeService
        Me.PauseRealTimeService = True
        Dim success As Boolean = _proto.ReadAllLogic(args, _app.MainView)
        _app.RefreshActiveSettingsScreen(True, False)
        Me.PauseRealTimeService = oldPauseState

        Dim message As String = ""
        If success Then
            message = ml_string(633, "Successfully Read All Logic")
            ' Shown without checking ShowInformationPrompts, unlike the settings paths.
            CustomMessageBoxController.ShowMessage(_app.MainView, message, "", "IXSATROPlus®", MessageBoxButtons.OK, MessageBoxIcon.Information)
            log.Info("Successfully Read All Logic")
        End If
        Return success
    End Function

    Public Function EditAllLogic() As Boolean Implements IServiceManager.EditAllLogic
        Dim args As Basler.DeviceLibrary.RequestEventArgs = GetNewRequestArgs()
        Dim oldPauseState As Boolean = Me.PauseRealTimeService
        Me.PauseRealTimeService = True
        Dim success As Boolean = _proto.EditAllLogic(args, _app.MainView)
        Me.PauseRealTimeService = oldPauseState
        Dim message As String = ""
        If success Then
            message = ml_string(659, "Successfully Sent All Logic")
            CustomMessageBoxController.ShowMessage(_app.MainView, message, "", "IXSATROPlus®", MessageBoxButtons.OK, MessageBoxIcon.Information)
            log.Info("Successfully Sent All Logic")
        End If
        Return success
    End Function

    Public Function ReadAllSecurity() As Boolean Implements IServiceManager.ReadAllSecurity
        Dim args As Basler.DeviceLibrary.RequestEventArgs = GetNewRequestArgs()
        Dim oldPauseState As Boolean = Me.PauseRealTimeService
        Me.PauseRealTimeService = True
        Dim success As Boolean = _proto.ReadAllSecurity(args, _app.MainView)
        ' Both operands of And are always evaluated; the message requires success and no
        ' cancellation recorded in the request arguments.
        If success And (Not args.Cancelled) Then
            Dim message As String = ml_string(635, "Successfully Read All Security")
            log.Info("Successfully Read All Security")
            CustomMessageBoxController.ShowMessage(message, "", "IXSATROPlus®", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        ' The screen is refreshed before the pause state is put back, with False as the first
        ' argument, unlike the settings and logic paths.
        _app.RefreshActiveSettingsScreen(False, False)
        Me.PauseRealTimeService = oldPauseState
        Return success
    End Function

    Public Function EditAllSecurity() As Boolean Implements IServiceManager.EditAllSecurity
        Dim args As Basler.DeviceLibrary.RequestEventArgs = GetNewRequestArgs()
        Dim oldPauseState As Boolean = Me.PauseRealTimeService
        Me.PauseRealTimeService = True
        Dim success As Boolean = _proto.EditAllSecurity(args, _app.MainView)
        ' As in ReadAllSecurity, success alone is not enough; a cancelled request shows no
        ' message.
        If success And (Not args.Cancelled) Then
            Dim message As String = ml_string(637, "Successfully Sent All Security")
            log.Info("Successfully Sent All Security")
            If _app.ShowInformationPrompts Then
                CustomMessageBoxController.ShowMessage(message, "", "IXSATROPlus®", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
        _app.RefreshActiveSettingsScreen(False, False)
        Me.PauseRealTimeService = oldPauseState
        Return success
    End Function

    Public Function ReadDeviceInfo() As Boolean Implements IServiceManager.ReadDeviceInfo
        Dim success As Boolean = False

        Try
            If IsValidComms() Then
                If _connHandler IsNot Nothing Then
                    ' Needs valid comms and an existing connection handler; either missing leaves
                    ' success False without an exception.
                    If _connHandler.RequestDeviceInfo(True, True, 10000) Then
                        success = True
                    End If
                End If
            End If
        Catch ex As Exception
            ' Any exception from the handler is logged and counted as failure.
            log.Error(ex)
        End Try

        If success Then
            ' On success the field is replaced with the comm object's DeviceInfo instance rather
            ' than updated in place.
            _deviceInfo = _comm.DeviceInfo
        End If
        Return success
    End Function

    Public Function RequestSave( _
            Optional ByVal promptForSave As Boolean = True, _
            Optional ByRef cancelled As Boolean = False, _
            Optional ByVal owner As ContainerControl = Nothing) As Boolean _
    Implements IServiceManager.RequestSave
        Dim success As Boolean = False

        Dim args As Basler.DeviceLibrary.RequestEventArgs = GetNewRequestArgs()
        Dim oldPauseState As Boolean = Me.PauseRealTimeService
        Try
            ' Dialogs default to the main view when the caller gives no owner.
            If owner Is Nothing Then
                owner = _app.MainView
            End If
            Me.PauseRealTimeService = True

            ' cancelled is ByRef and passed straight through, so the caller sees whether the
            ' protocol reports a cancelled save.
            success = _proto.RequestSave(args, cancelled, 3000, promptForSave, owner)
        Catch ex As Exception
            log.Error(ex)
        Finally
            ' Unlike the other protocol wrappers, the pause state is put back in Finally, so it is
            ' restored even when the save throws.
            Me.PauseRealTimeService = oldPauseState
        End Try
        Return success
    End Function

    Public Function GetTotalRTTimeouts() As Long _
    Implements IServiceManager.GetTotalRTTimeouts
        ' The count exists only as long as the thread does, so it reads 0 after the thread stops
        ' or is dropped.
        If _rtThread Is Nothing Then
            Return 0
        Else
            Return _rtThread.TotalTimeOuts
        End If
    End Function

#End Region

#Region " Create/Destroy Connection "

    ''' <summary>
    ''' Creates a new connection/comms link from the specified attributes.
    ''' </summary>
    ''' <param name="deviceParams"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CreateConnection(ByVal deviceParams As Communications.DeviceDirectory) As Boolean _
    Implements IServiceManager.CreateConnection
        ' Uses the device's default connect method, the application's timeout for that method, and
        ' non-reconnect mode with no settings compare.
        Return CreateConnection(deviceParams.DefaultConnectMethod, deviceParams, False, Nothing, False, _app.GetRTThreadTimeoutMsec(deviceParams.DefaultConnectMethod))
    End Function

    ''' <summary>
    ''' Creates a new connection/comms link from the specified attributes.
    ''' Will also attempt to connect/reconnect to the device and raise appropriate
    ''' events based on what happens in the process.
    ''' </summary>
    ''' <param name="connMethod"></param>
    ''' <param name="selectedDevice"></param>
    ''' <param name="isSettingsCompare"></param>
    ''' <param name="fileData"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CreateConnection(ByVal connMethod As Communications.IConnection.ConnectionMethod, _
                                     ByVal selectedDevice As Communications.DeviceDirectory, _
                                     Optional ByVal isSettingsCompare As Boolean = False, _
                                     Optional ByVal fileData As DataLibrary.SettingsFileData = Nothing, _
                                     Optional ByVal isReconnect As Boolean = False, _
                                     Optional ByVal rtServiceTimeOut As Integer = 5000) As Boolean _
    Implements IServiceManager.CreateConnection

        Dim success As Boolean = True
        Try
            ' _currentDevice must be set before InitConnectionObjects, which reads its
            ' Description.
            _currentDevice = selectedDevice
            _connParams.Method = connMethod
            _connParams.Model = selectedDevice.Model
            _rtServiceTimeOut = rtServiceTimeOut

            ' A new comm object, protocol and handler are built on every call, reconnects
            ' included.
            Me.InitConnectionObjects(connMethod)
            ' Stored in a field because SyncDataWithDevice, called later, reads it.
            _isReconnect = isReconnect
            If _comm Is Nothing Then
                success = False
            Else
                ' These flags are reset so that the wait loop and the disconnect guards start
                ' fresh for this attempt.
                _connectedToDevice = False
                _disconnected = False
                _disconnectRequested = False

                _requestDisconnect = False
                _requestReconnect = False

                RaiseEvent ConnectingToDevice()
                ' A True result only lets the wait loop below run; whether the device is actually
                ' connected comes from the handler's DeviceConnected or ConnectionDestroyed
                ' events.
                success = _connHandler.CreateConnection(connMethod, _currentDevice, Nothing, isReconnect)
            End If

            If success Then
                ' Pumps UI messages every 50 ms so that the handler's events can be processed;
                ' this loop has no timeout of its own.
                While Not _connectedToDevice And Not _disconnected
                    Application.DoEvents()
                    System.Threading.Thread.Sleep(50)
                End While

                If _connectedToDevice Then
                    Dim modelName As String = Me.Comm.Connection.GetModelName
                    ' A model mismatch forces a disconnect and returns False, but
                    ' DeviceConnectionCreated is still raised below.
                    If _currentDevice.Model <> modelName Then
                        Dim caption As String = ml_string(5059, "Wrong Device Type")
                        Dim msg As String = String.Format(ml_string(5060, "The device you are communicating with is not a {0}."), _connParams.Model)
                        Me.ForceDisconnect(msg, True)
                        CustomMessageBoxController.ShowMessage(msg, "", caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        success = False
                    Else
                        Dim download As Boolean
                        ' Download choice: a reconnect uses DownloadAfterReconnect; otherwise a
                        ' device with advanced connect properties uses DownloadAfterInitConnect;
                        ' otherwise the global comm setting applies. For example, a first connect
                        ' to a device without advanced properties follows the program setting.
                        If isReconnect Then
                            download = selectedDevice.DownloadAfterReconnect
                        ElseIf selectedDevice.HasAdvancedConnectProp Then
                            download = selectedDevice.DownloadAfterInitConnect
                        Else
                            download = _app.ProgramData.CommSettings.DownloadAfterInitConnect
                        End If

                        _requestReconnect = selectedDevice.AutoReconnectEnable

                        ' No thread exists yet at this point, so enabling the service here only
                        ' clears _pauseRT.
                        success = Me.SyncDataWithDevice(isSettingsCompare, fileData, True, download)

                        ' The custom keys must be gathered before StartThreads, because they are
                        ' passed to the thread constructor.
                        Me.GetCustomRealTimeKeys()

                        ' Threads are started even when the sync failed; the forced disconnect
                        ' that follows then goes through a running thread.
                        Me.StartThreads()
                        ' New threads run unpaused unless the service is disabled, whatever
                        ' _pauseRT says.
                        _rtThread.PauseTask = _disableRT
                        _rtThread.AutoReconnect = selectedDevice.AutoReconnectEnable
                        _autoReconnectMaxAttempts = selectedDevice.AutoReconnectMaxAttempts

                        If Not success Then
                            'if we were not successful initializing settings/additional info from the device
                            'then I feel we should tell the device we are disconnecting
                            Me.ForceDisconnect(ml_string(559, "User closed the connection to device."), True, False)
                        End If
                    End If
                End If

                ' Raised whenever the wait loop ended, including after a model mismatch or a
                ' connection that was destroyed before connecting.
                RaiseEvent DeviceConnectionCreated(Me, New System.EventArgs())
            Else
                ' During a reconnect, or for the USB sentinel names, the failure is silent.
                If _currentDevice.USBDeviceName <> USB_NO_DEVICE_PRESENT AndAlso _
                   _currentDevice.USBDeviceName <> USB_USER_CANCEL AndAlso _
                   Not isReconnect Then
                    'if we were not successful establishing a connection to the device,
                    'then display a message to the user
                    CustomMessageBoxController.ShowMessage(_app.MainView, _
                                        String.Format(ml_string(572, "Unable to connect to {0}"), _currentDevice.Description), "", _
                                        ml_string(573, "Connection Failed"), _
                                        MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
                success = False
            End If

        Catch ex As Exception
            ' An exception anywhere returns False without raising any connection event.
            log.Error(ex)

            success = False
        End Try

        Return success
    End Function

    Public Function DestroyConnection(ByVal e As Communications.DisconnectedEventArgs) As Boolean _
    Implements IServiceManager.DestroyConnection
        Dim success As Boolean = True
        Try
            ' Repeated calls after a disconnect has started or finished return True without
            ' touching the handler.
            If _disconnected Or _disconnectRequested Then
                Return True
            End If
            success = _connHandler.DestroyConnection(e, True, Nothing)
        Catch ex As Exception
            log.Error(ex)
            success = False
            ' Only this failure path clears the destroying flag.
            _destroyingConnection = False
        End Try
        Return success
    End Function

    Public Function IsValidComms() As Boolean _
    Implements IServiceManager.IsValidComms
        ' Checks whichever comm object the latest InitConnectionObjects created.
        Return DeviceLibrary.BaseConnectionHandler.IsValidComms(_comm)
    End Function

    Public Function GetNewRequestArgs(Optional ByVal request As Communications.RequestParameters = Nothing, Optional ByVal showTxEvents As Boolean = True) As DeviceLibrary.RequestEventArgs Implements IServiceManager.GetNewRequestArgs
        ' Every request is tagged with the current connection parameters' description.
        Dim args As New DeviceLibrary.RequestEventArgs(request, showTxEvents, _connParams.Description)

        Return args
    End Function

    Public Function SyncDataWithDevice(Optional ByVal isSettingsCompare As Boolean = False, _
        Optional ByVal fileData As IXSATRO.DataLibrary.SettingsFileData = Nothing, _
        Optional ByVal enableRTServiceOnComplete As Boolean = True, _
        Optional ByVal downloadAfterConnect As Boolean = False) As Boolean _
    Implements IServiceManager.SyncDataWithDevice
        Dim success As Boolean = False
        Try
            Dim request As New DeviceLibrary.RequestEventArgs(Nothing, True, _connParams.Description)

            'live mode always downloads
            Dim download As Boolean = _app.IsLiveMode Or isSettingsCompare Or downloadAfterConnect

            ' The download flag is the OR of live mode, settings compare and downloadAfterConnect;
            ' for example, with live mode off, no compare and downloadAfterConnect True, the
            ' protocol is asked to download.
            Application.DoEvents()
            ' The last argument is the inverse of the stored reconnect flag, so a reconnect passes
            ' False.
            If _proto.InitWithDevice(request, _app.MainView, download, _app.ProgramData.LogicIsEnabled, False, fileData, isSettingsCompare, Not _isReconnect) Then
                success = True

                ' A settings compare leaves the real-time state untouched and skips the screen
                ' refresh.
                If Not isSettingsCompare Then
                    If enableRTServiceOnComplete Then
                        ' Disabled service: the thread stays paused and _pauseRT is not cleared.
                        If _disableRT Then
                            If _rtThread IsNot Nothing Then
                                _rtThread.PauseTask = True
                            End If
                        Else
                            _pauseRT = False

                            If _rtThread IsNot Nothing Then
                                _rtThread.PauseTask = _pauseRT
                            End If
                        End If
                    End If
                End If
            End If

            ' The refresh also runs when InitWithDevice returns False.
            If Not isSettingsCompare Then
                _app.RefreshActiveSettingsScreen(True, False)
            End If

        Catch ex As Exception
            log.Error(ex)

            ' During a reconnect the failure is only logged, so that the auto-reconnect loop is
            ' not interrupted by a prompt.
            If Not _isReconnect Then
                CustomMessageBoxController.ShowMessage(ml_string(418, "Failed to initialize connection with device"), "", "IXSATROPlus®", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            success = False
        End Try
        Return success
    End Function

    Public Sub ForceDisconnect(ByVal description As String, Optional ByVal requested As Boolean = False, Optional ByVal displayMessage As Boolean = True, Optional ByVal finalizeWithDevice As Boolean = True) _
    Implements IServiceManager.ForceDisconnect
        ''  finalizeWithDevice: Set True when we happen to catch a disconnect when we are actively monitoring 
        ''                      the connection, we want to let the connection handler try to talk to 
        ''                      the device and initiate a clean 'logout' from the device.
        ''                      This is False when a request disconnect happens during the downloading 
        ''                      part of the SyncDataWithDevice() when we don't want to try to send
        ''                      commands to the device as this will cause communications issues with the device
        ''                      and we will never end up disconnecting.
        If _connHandler Is Nothing Then Exit Sub
        ' A second call while a disconnect is pending or complete does nothing.
        If Not _disconnected And Not _disconnectRequested Then
            ' Both flags are set before DisconnectRequestedByUser is raised, so its handlers
            ' already see the disconnect as pending.
            _requestDisconnect = True
            SetDisconnectRequestedState(True)
            If requested Then
                RaiseEvent DisconnectRequestedByUser()

                ' Only a requested disconnect in live mode with ActivateOnly operation writes the
                ' defaulted setting and saves it to flash before the link closes.
                If _app.IsLiveMode AndAlso _app.ProgramData.LiveModeOperation = IApplication.LiveModeOperations.ActivateOnly Then
                    ' user is closing the connection to the LIVE device
                    ' withuot saving settings and logic, so let's undo the RTS setting we made to activate the unit,
                    ' and save those RTS setting changes to Flash so we default the unit.
                    _app.CustomAppRules.WriteUnitDefaultedSetting()    ' send commands to device now to alter RTS setting

                    ' RequestSave pauses and then restores the real-time service around the save;
                    ' called with no arguments, it prompts.
                    RequestSave()  ' save unit default setting (and any other RTS setting changes) to flash

                End If
            End If


            ' The handler performs the actual disconnect; because _disconnectRequested is already
            ' set, DestroyConnection calls made after this return early.
            _connHandler.ForceDisconnect(description, requested, displayMessage, finalizeWithDevice)
        End If

    End Sub

#End Region

#Region " RTSettings Methods "

    Public Sub SaveRTSetting(ByVal address As String, ByVal value As Byte(), ByVal isRealTimeSetting As Boolean) Implements IServiceManager.SaveRTSetting
        ' Public route to the same event that the real-time thread's SaveRTSetting reaches through
        ' SaveSetting.
        RaiseEvent SavingRTSetting(address, value, isRealTimeSetting)
    End Sub


#End Region

#Region " Auto Reconnect "

    Public Function AutoReconnect() As Boolean Implements IServiceManager.AutoReconnect
        Dim success As Boolean = False
        Try
            If _currentDevice IsNot Nothing Then
                ' Reuses the last connection method and real-time timeout, in reconnect mode, so
                ' that failures raise no "Unable to connect" prompt.
                If CreateConnection(_connParams.Method, _currentDevice, _
                            False, Nothing, True, _rtServiceTimeOut) = False Then


                    log.Warn("Failed to auto-reconnect to device.")

                    ' Only the real-time thread reference is dropped before the
                    ' ConnectionDestroyed event is raised.
                    DestroyConnectionObjects()
                    Dim disconnectedArgs As Communications.DisconnectedEventArgs = _
                    New Communications.DisconnectedEventArgs(False, False)

                    ' The arguments are (False, False), whereas the handler-raised
                    ' ConnectionDestroyed event carries its own arguments.
                    RaiseEvent ConnectionDestroyed(disconnectedArgs)
                Else
                    success = True
                End If
            Else
                log.Warn("Failed to auto-reconnect to device.  _currentDevice is Null")
            End If

        Catch ex As Exception
            log.Error(ex)
        End Try
        Return success
    End Function

    Public Sub DoDelayWithSleepOption(ByVal delayTimeMs As Integer, Optional ByVal sleepWhileWaiting As Boolean = False) Implements IServiceManager.DoDelayWithSleepOption
        ' Disabling first restarts the timer cleanly if an earlier delay left it running.
        _delayTimer.Enabled = False
        _delayTimer.Interval = delayTimeMs
        _delayTimer.Start()
        ' Waits until the Elapsed handler stops the timer; with sleeping on, the check runs about
        ' every 100 ms, so a 500 ms delay takes about five passes.
        Do
            ' keep the CPU from hogging too much
            If sleepWhileWaiting Then System.Threading.Thread.Sleep(100)
            ' Keeps the UI responsive while the caller blocks on this loop.
            Application.DoEvents()
        Loop While _delayTimer.Enabled
    End Sub

    ''' <summary>
    ''' Step the Real Time Service through the next cycle.  This uses the "RunOnce()" method
    '''  of the RT Service.  If the Real Time Service is running in the background already,
    '''  this method will cause it to execute an extra cycle immediately.  If the RT Service is
    '''  not currently running, it will execute a single cycle and then block until that
    '''  cycle is complete.  
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub RunRTServiceOnce() Implements IServiceManager.RunRTServiceOnce
        ' Does nothing when no real-time thread exists.
        If _rtThread IsNot Nothing Then
            _rtThread.RunOnce()
        End If
    End Sub

#End Region

#Region "Real Time Methods"
    Public Sub UpdateCustomRealTimeKeys(ByVal keys As IEnumerable(Of String), ByVal dataTypes As IEnumerable(Of Utilities.DeviceDataType)) Implements IServiceManager.UpdateCustomRealTimeKeys
        ' The keys go only to the live thread and are not stored, so the next connection starts
        ' from the application's keys again.
        If _rtThread IsNot Nothing Then
            _rtThread.UpdateCustomRealTimeKeys(keys, dataTypes)
        End If
    End Sub
#End Region

#Region " Private Methods "

    Private Sub StartThreads()
        ' Runs only when no thread exists, so a StartThreads request from the handler is a no-op
        ' while a thread is alive.
        If _rtThread Is Nothing Then
            ' The delay is looked up by the comm connection's method, not by _connParams.Method.
            If _specialRTThreadDelaysMs.ContainsKey(_comm.Connection.ConnMethod) Then
                Dim interfacePollDelay As Integer = _specialRTThreadDelaysMs(_comm.Connection.ConnMethod)
                _rtThread = New RealTimeThread(_comm, BaseProtocol, _customReadKeys, _customReadDataTypes, _rtServiceTimeOut, interfacePollDelay)
            Else
                _rtThread = New RealTimeThread(_comm, BaseProtocol, _customReadKeys, _customReadDataTypes, _rtServiceTimeOut, 250)
            End If
            _rtThread.ShowEvents = _showRTEvents

        End If
    End Sub

    Private Sub StopThreads()
        log.Verbose("DISCONNECT: ServiceManager.StopThreads called")
        If _rtThread IsNot Nothing Then
            ' After the pause the field is checked again, because RealTimeThreadStopped_Handler
            ' sets it to Nothing.
            Thread.Sleep(150)
            If _rtThread IsNot Nothing Then
                ' The field is not cleared here; only the thread's stopped event or
                ' DestroyConnectionObjects clears it.
                If Not _rtThread.StopTask() Then
                    log.Warn("Unable to destroy the Real-Time Thread!")
                End If
            End If
        End If
    End Sub

    Private Sub InitConnectionObjects(ByVal connMethod As Communications.IConnection.ConnectionMethod)
        _pauseRT = False
        ' Device info is reset to its offline state before the new link is built.
        _deviceInfo.InitializeOffline()


        Dim comms As Basler.DeviceLibrary.BaseCommunications
        comms = New Basler.DeviceLibrary.BaseCommunications(_app.CommonKeys, _app.MaxTxPacketSize)
        _comm = comms
        ' Reads _currentDevice, which must already be set by the caller.
        _comm.DeviceInfo.SetDescription(_currentDevice.Description)

        ' A new protocol bound to the new comm object; the WithEvents field moves the
        ' CreateNewFile and FileBytesReceived handlers to it.
        _proto = New BEProtocol(_app, Nothing)
        _proto.Initialize(comms)

        ' Security is re-bound to the new protocol on every connection.
        _app.Security.Initialize(_proto)

        _connHandler = New ConnectionHandler(_comm, _proto, _app, _connParams, connMethod, _app.MainView)
    End Sub

    Private Sub DestroyConnectionObjects()
        ' Only drops the reference to the thread; it does not stop the thread and leaves the comm,
        ' protocol and handler in place.
        If _rtThread IsNot Nothing Then _rtThread = Nothing
    End Sub

    Private Sub SetDisconnectRequestedState(ByVal state As Boolean)
        ' Mirrored to the thread, if one exists, so that it also knows a disconnect is pending.
        _disconnectRequested = state
        If _rtThread IsNot Nothing Then
            _rtThread.DisconnectRequested = state
        End If
    End Sub

    ''' <summary>
    ''' Do processing for a request disconnect
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub HandleRequestDisconnect(ByVal showFailMessage As Boolean)

        Dim currentDevice As Communications.DeviceDirectory = Nothing

        ' The latch is checked and then set without locking, so the comm, handler and thread
        ' sources rely on it to ignore overlapping requests.
        If _disconnectRequested Then Exit Sub ' already processing a disconnect, so ignore this one

        SetDisconnectRequestedState(True)

        ' With auto-reconnect enabled the device entry is saved and its DefaultConnectMethod is
        ' set to the method in use; it is the same object as _currentDevice, so the change applies
        ' there too.
        If _requestReconnect Then
            currentDevice = _currentDevice
            currentDevice.DefaultConnectMethod = _connParams.Method
        End If

        ' This calls the handler directly, not Me.ForceDisconnect, so DisconnectRequestedByUser
        ' and the live-mode defaulting steps do not run; finalizeWithDevice is False on both
        ' branches.
        If (_requestDisconnect) Then
            _connHandler.ForceDisconnect(ml_string(575, "User Requested Disconnect"), True, False, False)
        Else

            ' Any later request in this sequence is then treated as user-requested.
            _requestDisconnect = True

            If showFailMessage Then
                CustomMessageBoxController.ShowMessage(_app.MainView, ml_string(576, "Communications Closing..."), _
                        ml_string(577, "Communications Service is about to disconnect due to an invalid device response."), _
                    ml_string(578, "Disconnecting From Device"), _
                        MessageBoxButtons.OK, MessageBoxIcon.Exclamation, True)
            End If

            _connHandler.ForceDisconnect(ml_string(579, "Comm Service requested disconnection from device, due to invalid device response."), False, False, False)
        End If
        ' Restores the saved device reference after the handler's disconnect, for
        ' StartAutoReconnect.
        If _requestReconnect Then
            _currentDevice = currentDevice
        End If
    End Sub

    Private Sub ConnectionHandler_RequestDisconnect() _
    Handles _connHandler.RequestDisconnect

        ' The handler's request gets no failure prompt and starts no auto-reconnect.
        Me.HandleRequestDisconnect(False)

    End Sub

    Private Sub Communications_RequestDisconnect() _
    Handles _comm.RequestDisconnect
        ' The invalid-response prompt is suppressed when auto-reconnect will follow; the reconnect
        ' starts after the disconnect has been handed off.
        Me.HandleRequestDisconnect(Not _requestReconnect)

        StartAutoReconnect()

    End Sub

    Private Sub GetCustomRealTimeKeys()
        ' The Finally block passes the lists to the application even if creating them throws.
        Try
            _customReadKeys = New List(Of String)
            _customReadDataTypes = New List(Of Utilities.DeviceDataType)
        Catch ex As Exception
            log.Error(ex)
        Finally
            _app.GetCustomRealTimeKeys(_customReadKeys, _customReadDataTypes)
        End Try

        ' Empty lists become Nothing before they reach the RealTimeThread constructor.
        If _customReadKeys.Count = 0 Then
            _customReadKeys = Nothing
            _customReadDataTypes = Nothing
        End If
    End Sub

#End Region

#Region " RT Service Event Handlers "

    Private Sub RTUser_RequestDisconnect() _
    Handles _rtThread.UserRequestToCloseComms
        ' Setting the flag first makes HandleRequestDisconnect take the user-requested branch,
        ' with no prompt.
        _requestDisconnect = True
        Me.HandleRequestDisconnect(False)

        ' Starts only when auto-reconnect is enabled and no sequence is already running.
        StartAutoReconnect()

    End Sub

    Private Sub _rtThread_ShowMessage(ByVal message As String, ByVal messageDetails As String, ByVal caption As String, ByVal buttons As System.Windows.Forms.MessageBoxButtons, ByVal icon As System.Windows.Forms.MessageBoxIcon, ByVal wrapMessageDetails As Boolean, ByRef result As System.Windows.Forms.DialogResult) Handles _rtThread.ShowMessage
        ' The thread's message request is shown with the main view as owner, and the result is
        ' returned through the ByRef argument.
        result = CustomMessageBoxController.ShowMessage(_app.MainView, message, messageDetails, caption, buttons, icon, wrapMessageDetails)
    End Sub

    Private Sub OnError_Handler(ByVal e As Basler.IXSATRO.Communications.ErrorEventArgs) _
    Handles _comm.OnError
        log.ErrorFormat("{0} = {1}", e.StatusCode, e.Description)
    End Sub

    Private Sub TimeOutOccurred_Handler() Handles _rtThread.TimeOutOccurred
        log.Warn("Real-Time Service, Time Out Occurred")
    End Sub

    Private Sub LowLevelReceiveTimeOut_Handler() _
   Handles _comm.LowLevelReceiveTimeOut
        ' Only sets a flag on the file transfer manager, when one exists.
        If _fileTransferManager IsNot Nothing Then
            _fileTransferManager.LowLevelReadTimeOutOccurred = True
        End If
    End Sub

#End Region

#Region " Connection Handler Event Handlers "

    Private Sub _connHandler_StartThreads() _
    Handles _connHandler.StartThreads
        ' Delegates to StartThreads, which keeps an existing thread.
        Me.StartThreads()
    End Sub

    Private Sub _connHandler_StopThreads() _
    Handles _connHandler.StopThreads
        Using log.VerboseCall()
            ' The thread is asked to stop before the RT settings are cleared and the tree views
            ' are updated.
            Me.StopThreads()
            RaiseEvent ClearRTSettings()
            _app.UpdateTreeViews()
        End Using
    End Sub

    Private Sub _connHandler_DeviceConnected(ByVal e As Communications.ConnectedEventArgs) _
    Handles _connHandler.DeviceConnected
        Using log.VerboseCall()
            ' These flags end CreateConnection's wait loop; they are set before DeviceConnected is
            ' raised, so subscribers already see a live connection.
            _disconnected = False
            _connectedToDevice = True
            ' Clears the latch so that the new connection can be disconnected again.
            Me.SetDisconnectRequestedState(False)
            _deviceInfo = _comm.DeviceInfo
            RaiseEvent DeviceConnected(e)
        End Using
    End Sub

    Private Sub _connHandler_ConnectionDestroyed(ByVal e As Communications.DisconnectedEventArgs) _
    Handles _connHandler.ConnectionDestroyed
        Using log.VerboseCall()
            ' The thread reference is dropped and the event raised before _disconnected is set, so
            ' ConnectionDestroyed handlers still see the earlier flag and the wait loop ends
            ' afterwards.
            Me.DestroyConnectionObjects()
            RaiseEvent ConnectionDestroyed(e)
            _disconnected = True
        End Using
    End Sub

#End Region

#Region " RT Thread Event Handlers "

    Private Sub RealTimeThreadStopped_Handler() Handles _rtThread.RealTimeThreadStopped
        Using log.VerboseCall()
            ' Clearing the field lets StartThreads create a fresh thread on the next connection.
            _rtThread = Nothing
        End Using
    End Sub

#End Region

#Region " Auto Reconnect Event Handlers "

    Private Sub StartAutoReconnect()
        ' Runs only when the connected device enabled auto-reconnect.
        If Not _requestReconnect Then
            ' reconnect not selected
            Exit Sub
        End If

        ' CompareExchange atomically sets the flag from 0 to 1 and returns the old value, so a
        ' result of 1 means another sequence owns it.
        If Interlocked.CompareExchange(_autoReconnectingBusyFlag, 1, 0) = 1 Then
            ' already auto reconnecting so don;t start another attempt
            Exit Sub
        End If

        Try
            log.InfoFormat("Starting auto-reconnect sequence. maxAttempts: {0}", _autoReconnectMaxAttempts)

            Dim success As Boolean = False
            ' Makes at most _autoReconnectMaxAttempts attempts; a maximum of 0 makes none and goes
            ' straight to the failure prompt. With 3, a user who cancels on attempt 2 ends the
            ' loop with no prompt.
            For Attempts As Integer = 1 To _autoReconnectMaxAttempts
                If _currentDevice Is Nothing Then
                    Exit For
                End If
                Dim dlgResult As Windows.Forms.DialogResult
                Using waitDialog As New WaitView
                    waitDialog.Initialize(ml_string(4827, "Auto Reconnect - Attempt #") & Attempts, _
                                   ml_string(4828, "Waiting to Auto Reconnect..."), _
                                   ml_string(135, "(Please Wait...)"), _
                                   True, 100, 1, True, _
                                   AddressOf WaitToReconnect, _
                           Nothing, True)
                    ' The modal wait dialog runs WaitToReconnect and closes when that method's
                    ' delay ends.
                    dlgResult = waitDialog.ShowDialog(_app.MainView)
                End Using
                If dlgResult = Windows.Forms.DialogResult.Cancel Then
                    ' A cancel is counted as success only to skip the failure prompt; no
                    ' connection exists.
                    success = True
                    log.Info("User canceled auto-reconnect.")
                    Exit For
                Else
                    If AutoReconnect() Then
                        success = True
                        Exit For
                    End If
                End If
            Next
            If success = False Then
                log.Warn("Failed to reconnect to device")
                CustomMessageBoxController.ShowMessage(ml_string(5061, "Auto-Reconnect attempts exceeded.  Failed to reconnect to device."), _
                                           "", _
                                         "IXSATROPlus®", _
                                         MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

        Finally
            ' Released in Finally so that an exception cannot leave auto-reconnect blocked for
            ' good.
            Interlocked.Exchange(Me._autoReconnectingBusyFlag, 0)
        End Try

    End Sub

    Private Sub WaitToReconnect(ByVal closeFormDelegate As WaitView.CloseFormDelegate, ByVal statusView As Utilities.IStatusView, ByVal state As Object)

        Try
            ' The delay is split into 100 steps; "/" gives a Double that is rounded to the
            ' Integer, so a 5000 ms delay sleeps 50 ms per step, about 5 s in all.
            Dim delay As Integer = _currentDevice.AutoReconnectDelay / 100
            For i As Integer = 1 To 100
                System.Threading.Thread.Sleep(delay)
                ' Stops early when the view is closing, for example after a cancel.
                If statusView Is Nothing OrElse statusView.IsClosing Then
                    Exit For
                End If
                statusView.PerformProgressStep(-1)
            Next
        Catch ex As Exception
            log.Error(ex)
        Finally
            ' Always closes the dialog, so ShowDialog in StartAutoReconnect returns even after an
            ' error.
            closeFormDelegate()
        End Try
    End Sub

#End Region

#Region " BEProtocol Event Handlers "

    Private Sub SaveSetting(ByVal address As String, ByVal value As Byte(), ByVal isRealTimeSetting As Boolean) _
    Handles _rtThread.SaveRTSetting
        ' Passes the real-time thread's SaveRTSetting on to subscribers unchanged.
        RaiseEvent SavingRTSetting(address, value, isRealTimeSetting)
    End Sub

    Private Sub CreateNewFile_Handler() _
    Handles _proto.CreateNewFile
        ' Depends on the application's CreateNewFileOnDownload setting, whether called from
        ' ReadAllSettings or raised by the protocol.
        If _app.ProgramData.CreateNewFileOnDownload Then
            _app.CreateNewFile("**EMPTY**")
        End If
    End Sub

#End Region

    Private Sub _delayTimer_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) _
            Handles _delayTimer.Elapsed
        ' Stopping the timer clears Enabled, which ends the wait loop in DoDelayWithSleepOption.
        _delayTimer.Stop()
    End Sub

    Private Sub _proto_FileBytesReceived(ByVal buffer As Byte()) Handles _proto.FileBytesReceived
        ' Received file bytes are dropped when no file transfer manager exists.
        If _fileTransferManager IsNot Nothing Then
            _fileTransferManager.SignalFileBytesReceived(buffer)
        End If
    End Sub
End Class
