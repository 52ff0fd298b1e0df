Imports System.IO
Imports Basler.Utilities
Imports Basler.DeviceDataLibrary
Imports Basler.Communications.IConnection

''' <summary>Object that handles sending languages and firmware to a device.</summary>
Public Class FirmwareManager : Implements Basler.Utilities.IEventExecutor

  ''' <summary>Maximum number of attempts to connect to the device prior to sending the firmware.</summary>
  Public Const MAX_NUM_OF_CONNECT_ATTEMPTS As Integer = 2

  ''' <summary>Wait time between connect attempts.</summary>
  Public Const PRECONNECT_ATTEMPT_WAITTIME_MS As Integer = 10000

  ''' <summary>Code that is written to the REPROGRAM key to get the devioce into the bootloader as it reboots.</summary>
  Public Const REQUEST_BOOTLOADER_REPROGRAM_VALUE As String = "43605"

#Region " Events "
  ''' <summary>Event used to get device specific keys associated with the firmware update.</summary>
  Friend Event SetFMArgsKeys(ByVal fmArgs As IFirmwareManagerEventArgs, _
                                ByRef status As IStatusView.StatusMessages, _
                                ByRef success As Boolean, _
                                ByVal owner As Form)


  ''' <summary>Event that requests that the device be logged in.</summary>
  Friend Event RequestLogin(ByRef status As IStatusView.StatusMessages, _
                          ByVal owner As Form, _
                              ByRef success As Boolean)
#End Region

#Region " Class variables "
  Private _status As IStatusView.StatusMessages = Nothing
  Private _fmArgs As IFirmwareManagerEventArgs
#End Region

#Region " Const strings - for status messages "
  ''' <summary>Message that will be displayed when firmware is being written to a device.</summary>
  Public Shared ReadOnly Property SEND_FIRMWARE_MESS() As String
    Get
      Return MLString.ml_string(744, "Sending Firmware File...")
    End Get
  End Property

  ''' <summary>Message that will be displayed when a language module is being written to a device.</summary>
  Public Shared ReadOnly Property SEND_LANGUAGE_MESS() As String
    Get
      Return MLString.ml_string(745, "Sending Language File...")
    End Get
  End Property
#End Region

#Region " Single event execution methods "

  ''' <summary>Event that adds an event message to events log on the form.</summary>
  Public Event AddEventToEventsList(ByVal message As String) Implements IEventExecutor.AddEventToEventsList

  ''' <summary>Event that adds an event message to the event log.</summary>
  Public Event AddEventToLog(ByVal message As String) Implements IEventExecutor.AddEventToLog

  ''' <summary>Event that adds an exception to the event log.</summary>
  Public Event AddExceptionToLog(ByVal ex As Exception, ByVal addStackTrace As Boolean) Implements IEventExecutor.AddExceptionToLog

  ''' <summary>Event handler that adds an event to the 'events list'.</summary>
  Private Sub AddEventToEventsList_Handler(ByVal message As String)
    RaiseEvent AddEventToEventsList(message)
  End Sub

  ''' <summary>Event handler that adds an event to the 'event log'.</summary>
  Private Sub AddEventToLog_Handler(ByVal message As String)
    RaiseEvent AddEventToLog(message)
  End Sub

  ''' <summary>Event handler that adds an exception message to the 'event log'.</summary>
  Private Sub AddExceptionToLog_Handler(ByVal ex As Exception, ByVal addStackTrace As Boolean)
    RaiseEvent AddExceptionToLog(ex, addStackTrace)
  End Sub

#End Region

#Region " Properties "

  ''' <summary>Status of the firmware manager events.</summary>
  Public ReadOnly Property Status() As IStatusView.StatusMessages
    Get
      Return _status
    End Get
  End Property
#End Region

#Region " Public methods "

#Region " Constructor and Destructor "
  ''' <summary>Constructor.</summary>
  ''' <param name="e">Specifies reference to event args.</param>
  Public Sub New(ByVal e As IFirmwareManagerEventArgs)
    ' Every method reads _fmArgs, and it is Nothing after Destroy().
    _fmArgs = e
  End Sub

  'Note:  "If _fmArgs IsNot Nothing Then _fmArgs.Destroy()" is intentionally removed from this 
  'Destroy() method because destroying this data during garbage collection causes non-deterministic 
  'garbage collection problems (messy intermittent crashes during close of the app when app was 
  'connected, for example).  Instead use of this object should eventually call _fmArgs.Destroy() 
  'when disossal of _fmArgs is safe
  Public Sub Destroy()
    _fmArgs = Nothing
  End Sub
#End Region

  ''' <summary>Finds the appropriate device controller (if it exists) and calls SendFirmware.</summary>
  ''' <param name="firmwareType">Defines the type of firmware that is being handled.</param>
  ''' <param name="lastFileSentSuccessfully">
  ''' Returns True if all files have been successfully sent and the last file sent 
  ''' was successful, false if some of the preceding files failed or the last 
  ''' file did not succeed.</param>
  ''' <param name="view">Object that will display status to the user.</param>
  ''' <returns>Returns True if uploader was successful or a reboot is expected and false if there was an error.</returns>
  Public Overloads Function SendFirmware(ByVal firmwareType As IDeviceData.ProductTypes, _
                  ByVal lastFileSentSuccessfully As Boolean, _
                  ByVal view As IStatusView) As Boolean
    Dim success As Boolean = True
    ' The file name is checked before any device contact, so a bad path returns False without
    ' connecting.
    If FileUtils.CheckFileName(_fmArgs.File.NameAndPath, view) = False Then
      Return False
    End If

    Select Case firmwareType
    Case IDeviceData.ProductTypes.ColdFireGenI
      success = SendColdFireGenIFirmwareTask(view, Me.GetColdFireGenIFirmwareController(lastFileSentSuccessfully))
    Case IDeviceData.ProductTypes.ColdFireGenII
      ' success is ByRef and starts True. Handlers may clear it, and the Gen II send runs only
      ' while it stays True.
      RaiseEvent SetFMArgsKeys(_fmArgs, view.Status, success, view.ThisForm)
      If success = True Then
        success = SendColdFireGenIIFirmwareTask(view)
      End If
    Case Else
      Return False
    End Select
    Return success
  End Function

  ''' <summary>Finds the appropriate device controller (if it exists) and calls SendFirmware.</summary>
  ''' <param name="firmwareType">Defines the type of firmware that is being handled.</param>
  ''' <param name="lastFileSentSuccessfully">
  ''' Returns True if all files have been successfully sent and the last file sent 
  ''' was successful, false if some of the preceding files failed or the last 
  ''' file did not succeed.</param>
  ''' <returns>Returns True if uploader was successful or a reboot is expected and false if there was an error.</returns>
  Public Overloads Function SendFirmware(ByVal firmwareType As IDeviceData.ProductTypes, _
          ByVal lastFileSentSuccessfully As Boolean, _
          Optional ByVal owner As Form = Nothing) As Boolean
    Dim success As Boolean = True
    Dim statusView As IStatusView = New SimpleFileTransferView()
    If FileUtils.CheckFileName(_fmArgs.File.NameAndPath, statusView) = False Then
      Return False
    End If

    ' The status is reset so the Completed check below never sees a result from an earlier call.
    _status = 0
    Select Case firmwareType
    Case IDeviceData.ProductTypes.ColdFireGenI
      Dim coldFireFirmwareController As FirmwareColdFireGenI = Me.GetColdFireGenIFirmwareController(lastFileSentSuccessfully)
      If coldFireFirmwareController Is Nothing Then
        success = False
      Else
        ' The controller travels as state and is cast back in the delegate. Gen II passes
        ' Nothing because its task reads everything from _fmArgs.
        statusView.InitializeStatus("*EMPTY*", "*EMPTY*", "*EMPTY*", True, 100, 1, False, AddressOf SendColdFireGenIFirmwareDelegate, coldFireFirmwareController, False)
      End If
    Case IDeviceData.ProductTypes.ColdFireGenII
      statusView.InitializeStatus("*EMPTY*", "*EMPTY*", "*EMPTY*", True, 100, 1, False, AddressOf SendColdFireGenIIFirmwareDelegate, Nothing, False)
    Case Else
      _status = IStatusView.StatusMessages.NotCompatible
      success = False
    End Select

    If success = True Then
      ' If the upload rules return False, no dialog is shown and the status is set to Completed,
      ' so this overload returns True without running the send delegate.
      If _fmArgs.AppRules.FirmwareUploadRules(_fmArgs, Nothing) = False Then
        _status = IStatusView.StatusMessages.Completed
      Else
        ' This call blocks until the view closes. The delegates call closeFormDelegate once
        ' their task ends.
        statusView.ThisForm.ShowDialog(owner)
        ' The delegates throw away the task's return value, so the result comes only from the
        ' view's Status.
        _status = statusView.Status
      End If
    End If
    ' Any status other than Completed is a failure, including NotCompatible set above.
    If _status <> IStatusView.StatusMessages.Completed Then
      success = False
    End If
    If statusView IsNot Nothing Then
      statusView.ThisForm.Dispose()
      statusView = Nothing
    End If
    Return success
  End Function

  ''' <summary>Use to send a language module to a device.</summary>
  ''' <param name="view">Object that will display status to the user.</param>
  ''' <param name="key">Key passed on to the language module send.</param>
  ''' <returns>Returns True if uploader was successful or a reboot is expected and false if there was an error.</returns>
  Public Overloads Function SendLanguageModule(ByVal view As IStatusView, _
                                                  Optional ByVal key As String = "") As Boolean
    Dim success As Boolean = True
    success = Me.SendLanguageModule(Nothing, key, view)
    Return success
  End Function

  ''' <summary>Sends the language module that is currently set in app args.</summary>
  ''' <param name="owner">Specifies owner of newly-displayed form.</param>
  ''' <returns>Returns True if uploader was successful or a reboot is expected.</returns>
  Public Overloads Function SendLanguageModule(Optional ByVal owner As Form = Nothing, _
                                                  Optional ByVal key As String = "", _
                                                  Optional ByVal statusView As IStatusView = Nothing) As Boolean
    Dim success As Boolean = True
    Dim cancel As Boolean = False
    Dim statusView1 As IStatusView
    If statusView Is Nothing Then
      statusView1 = New SimpleFileTransferView()
    Else
      statusView1 = statusView
    End If
    Try
      If FileUtils.CheckFileName(_fmArgs.File.NameAndPath, statusView1) = False Then
        Return False
      End If

      _status = 0
      ' NotAuthorized is also returned when the app has no FileKey at all.
      If Me.CheckWriteAccessLevel(_fmArgs.FileKey) = False Then
        _status = IStatusView.StatusMessages.NotAuthorized
        Return False
      End If

      'check if cancel has been clicked - 2.a.6.5.1
      If cancel = True Then
        _status = IStatusView.StatusMessages.UploadCanceled
        Exit Try
      End If

      ' The return value is not used. The result is read from the view's Status.
      SendLanguageModuleTask(statusView1, owner)
      _status = statusView1.Status
      If statusView1 IsNot Nothing Then
        statusView1 = Nothing
      End If
    Catch ex As Exception
      RaiseEvent AddExceptionToLog(ex, True)
      success = False
      _status = IStatusView.StatusMessages.ExceptionOccurred
    End Try

    If _status <> IStatusView.StatusMessages.Completed Then
      success = False
    End If
    Return success
  End Function

  ''' <summary>Sends a language using the device file system (ColdFire Gen. II only).</summary>
  ''' <param name="selectedFile">The file to send.</param>
  ''' <param name="owner">The owner of the upload form.</param>
  ''' <returns>Returns True if successful.</returns>
  Public Overloads Function SendLanguageModuleAsCustom(ByVal selectedFile As BasePackageController.PackageFile, _
                                                         Optional ByVal owner As Form = Nothing) As Boolean
    Dim success As Boolean = True

    Try
      Using uploader As New CustomLanguageUploader()
        ' While the dialog is open, the uploader's SendLanguageModule event runs this manager's
        ' standard language send.
        AddHandler uploader.SendLanguageModule, AddressOf SendLanguageModule_Handler
        uploader.Initialize(selectedFile.Language, _fmArgs)
        uploader.ShowDialog(owner)
        RemoveHandler uploader.SendLanguageModule, AddressOf SendLanguageModule_Handler

        ' A user cancel counts as success with status UploadCanceled. An active module gives the
        ' same status but returns False.
        If uploader.UploadCanceled Then
          _status = IStatusView.StatusMessages.UploadCanceled
          Return True
        End If
        If uploader.ModuleIsActive Then
          _status = IStatusView.StatusMessages.UploadCanceled
          Return False
        End If
        If Not uploader.UploadSuccess Then
          _status = IStatusView.StatusMessages.NotCompatible
          Return False
        End If
      End Using
    Catch ex As Exception
      success = False
      _status = IStatusView.StatusMessages.ExceptionOccurred
      RaiseEvent AddExceptionToLog(ex, True)
    End Try

    ' Completed is reached only when none of the early returns ran.
    If success Then
      _status = IStatusView.StatusMessages.Completed
    End If
    Return success
  End Function

  ''' <summary>Connects to the device and sets the connector used for sending files.</summary>
  ''' <param name="waitPriorToConnect">Specifies whether to wait before each connect attempt.</param>
  ''' <param name="status">Returns the status of the connect request.</param>
  ''' <param name="view">Object that will display status to the user.</param>
  ''' <returns>Returns True if connected.</returns>
  Public Function ConnectAndSetConnector(Optional ByVal waitPriorToConnect As Boolean = False, _
                                         Optional ByRef status As IStatusView.StatusMessages = IStatusView.StatusMessages.Connected, _
                                         Optional ByVal view As IStatusView = Nothing) As Boolean
    Dim comm As ICommunications
    Dim requestArgs As RequestEventArgs
    Dim attempts As Integer
    Dim success As Boolean = False
    attempts = 0
    Try
      ' Methods left from an earlier session are dropped before choosing between the app's
      ' connection and a new connector.
      _fmArgs.DestroyConnectMethods()
      If _fmArgs.IsAppConnected Then
        _fmArgs.CreateNewConnectMethodsFromApp()
        success = True
      Else
        Do While success = False
          If waitPriorToConnect Then
            _fmArgs.DoDelayWithSleepOption(PRECONNECT_ATTEMPT_WAITTIME_MS, True)
          End If
          comm = New BaseCommunications(_fmArgs.MaxTxPacketSize)
          comm.DeviceInfo.SetDescription(_fmArgs.SelectedDevice.Description)
          requestArgs = _fmArgs.GetNewRequestArgs(Nothing, comm, False)
          If _fmArgs.CreateNewConnector(comm, _fmArgs.ConnMethod) = True Then
            Dim appDesc As String = String.Empty
            If _fmArgs.Connector.Connect(_fmArgs.SelectedDevice, _
                                         _fmArgs.ConnMethod, _
                                         appDesc, _
                                         False, False, view) = True Then
              ' The device must report the same application description as DeviceName. A
              ' mismatch stops retrying with InvalidDevice, because another attempt would reach
              ' the same device.
              If appDesc = _fmArgs.DeviceName Then
                success = True
                Exit Do
              End If
              RaiseEvent AddEventToLog(String.Format("Model is not a {0}", _fmArgs.DeviceName))
              _fmArgs.Connector.Disconnect(view)
              _fmArgs.DestroyConnectMethods()
              _fmArgs.DestroyConnector()
              status = IStatusView.StatusMessages.InvalidDevice
              Exit Do
            End If
            _fmArgs.Connector.Disconnect(view)
            _fmArgs.DestroyConnectMethods()
            _fmArgs.DestroyConnector()
            comm = Nothing
            requestArgs = Nothing
          End If
          attempts += 1
          ' A failed Connect counts as one attempt. Two attempts end with ConnectionFailed. With
          ' waitPriorToConnect, each attempt first waits 10000 ms, so two failures cost at least
          ' 20 s.
          If attempts = MAX_NUM_OF_CONNECT_ATTEMPTS Then
            _fmArgs.DestroyConnectMethods()
            status = IStatusView.StatusMessages.ConnectionFailed
            Exit Do
          End If
        Loop
      End If
    Catch ex As Exception
      RaiseEvent AddExceptionToLog(ex, True)
      _fmArgs.DestroyConnectMethods()
      success = False
      status = IStatusView.StatusMessages.ConnectionFailed
    End Try

    ' Connected is written only here, so a failure leaves InvalidDevice or ConnectionFailed in
    ' status.
    If success Then
      status = IStatusView.StatusMessages.Connected
    End If
    Return success
  End Function

  ''' <summary>Disconnects from the package uploader device.</summary>
  ''' <param name="requestLogout">Specifies whether a logout request should be sent first, if communication is done after error.  Default is true.</param>
  ''' <param name="requestPortConnStateChange">Specifies whether or not a request should be sent to notify the firmware that the communication
  ''' @port state has changed from open to closed.  Default is true.</param>
  ''' <param name="view">Object that will display status to the user.</param>
  ''' <returns>Returns true if successful.</returns>
  Public Function Disconnect(Optional ByVal requestLogout As Boolean = True, _
                    Optional ByVal requestPortConnStateChange As Boolean = True, _
                    Optional ByVal view As IStatusView = Nothing) As Boolean
    Try
      If requestLogout = True Then
        Me.Logout()
      End If
      ' The port-state key is set to "0" with a 5000 ms wait before the link goes down. This is
      ' skipped when no connect methods exist.
      If requestPortConnStateChange = True AndAlso _fmArgs.ConnectMethods IsNot Nothing Then
        Dim connKey As String = _fmArgs.Keys.PortConnection
        Dim dataType As DeviceDataType = _fmArgs.GetDataType(connKey)
        _fmArgs.ConnectMethods.RequestEditKey(connKey, "0", dataType, Nothing, 5000)
      End If

      'Disconnect communication.
      If _fmArgs.IsAppConnected = True Then
        Dim msg As String = "Package Uploader disconnect request"
        _fmArgs.AppDisconnect(msg, False, False, False)
      Else
        If _fmArgs.Connector IsNot Nothing Then
          _fmArgs.Connector.Disconnect(view)
          _fmArgs.DestroyConnector()
        End If
      End If
      ' _fmArgs is destroyed here rather than in Destroy(), as the note above Destroy()
      ' explains.
      _fmArgs.Destroy()
      Return True
    Catch ex As Exception
      RaiseEvent AddExceptionToLog(ex, True)
    End Try
  End Function
#End Region

#Region " Private methods "

  Private Sub SendLanguageModule_Handler(ByVal owner As Form, ByRef success As Boolean)
    success = Me.SendLanguageModule(owner)
  End Sub

  Private Sub SendLanguageModuleDelegate(ByVal closeFormDelegate As WaitView.CloseFormDelegate, ByVal view As IStatusView, ByVal state As Object)
    SendLanguageModuleTask(view)
    closeFormDelegate.Invoke()
  End Sub

  Private Function SendLanguageModuleTask(ByVal view As IStatusView, Optional ByVal owner As Form = Nothing) As Boolean
    Dim success As Boolean = True
    ' Configured is set first, so the caller's Completed check fails unless the send moves the
    ' status on.
    view.Status = IStatusView.StatusMessages.Configured
    If success = True Then
      Dim statusMessage As String = SEND_LANGUAGE_MESS
      Try
        ' fileSize is ByRef. A literal is passed here, so the size it reports is discarded.
        success = Me.GetFileAndSend(view, statusMessage, -1, owner)
      Catch ex As Exception
        ' The exception is logged and stops here, so the caller sees only False.
        RaiseEvent AddExceptionToLog(ex, True)
        success = False
      End Try
    End If
    Return success
  End Function

  ''' <summary>Returns FirmwareColdFireGenI object and connection object.</summary>
  Private Function InitColdFireGenIFirmwareUpload(ByRef connection As Basler.Communications.IConnection) As Boolean
    Dim success As Boolean = True
    Dim statusView As New Basler.Utilities.WaitView()
    Try
      Dim value As String = REQUEST_BOOTLOADER_REPROGRAM_VALUE
      statusView.Initialize("*EMPTY*", MLString.ml_string(747, "Initializing Firmware Upload..."), "*EMPTY*", False, 100, 1, True, Nothing, Nothing, False)
      statusView.Show()

      'connect to pacakge uploader
      _fmArgs.DestroyConnectMethods()
      _fmArgs.DoDelayWithSleepOption(2000, True)
      If _fmArgs.IsAppConnected Then
        _fmArgs.CreateNewConnectMethodsFromApp()
        connection = _fmArgs.AppComm.Connection
        ' The pre-upload rules run before login. A False result ends with ExceptionOccurred.
        If _fmArgs.AppRules.PreFirmwareUploadRules(_fmArgs, statusView) = False Then
          _status = IStatusView.StatusMessages.ExceptionOccurred
          Return False
        End If

        ' The order is login, then SetFMArgsKeys, then the REPROGRAM write. The write needs the
        ' device keys and the rights gained at login.
        If Me.Login(statusView) = True Then
          RaiseEvent SetFMArgsKeys(_fmArgs, _status, success, statusView)
          If success = True Then
            ' The REQUEST_BOOTLOADER_REPROGRAM_VALUE code is written to FileKey so the device
            ' comes up in its bootloader when it reboots.
            success = RequestReprogram(value)
          End If
        Else
          success = False
        End If
        If success = False Then
          Return success
        End If
        Dim disconnectArgs As New Basler.Communications.DisconnectedEventArgs
        Dim msg As String = MLString.ml_string(748, "Disconnecting main connection in order to send firmware...")
        disconnectArgs.Requested = True
        disconnectArgs.Description = msg
        statusView.UpdateMessLine1(msg)
        ' There is a 2500 ms pause with the message shown before the view closes and the app
        ' connection drops, then another 500 ms.
        _fmArgs.DoDelayWithSleepOption(2500, False)
        If statusView IsNot Nothing Then
          statusView.Close()
          statusView = Nothing
        End If
        _fmArgs.AppDisconnect(disconnectArgs.Description, True, True, False)
        _fmArgs.DoDelayWithSleepOption(500, False)
      Else
        'connect to communication
        Dim packetSize As Integer = 0
        Dim comm As ICommunications = New BaseCommunications(packetSize)
        comm.DeviceInfo.SetDescription(_fmArgs.SelectedDevice.Description)
        If _fmArgs.CreateNewConnector(comm, _fmArgs.ConnMethod) = True Then
          Dim appDesc As String = String.Empty
          ' An empty application description counts as a failed connect and leads to the
          ' recovery-code path below.
          If _fmArgs.Connector.Connect(_fmArgs.SelectedDevice, _
                                       _fmArgs.ConnMethod, _
                                       appDesc, _
                                       False, False, statusView) = True AndAlso appDesc <> String.Empty Then
            'Application has been found and remember the connection.
            RaiseEvent AddEventToEventsList(String.Format("Application Code found:  {0}", appDesc))
            ' The connection is remembered before the model check. A mismatch still hands it
            ' back through the ByRef parameter, but with success False.
            connection = comm.Connection
            If appDesc = _fmArgs.DeviceName Then
              If _fmArgs.AppRules.PreFirmwareUploadRules(_fmArgs, statusView) = False Then
                _status = IStatusView.StatusMessages.ExceptionOccurred
                success = False
              Else
                If Me.Login(statusView) = True Then
                  RaiseEvent SetFMArgsKeys(_fmArgs, _status, success, statusView)
                  If success = True Then
                    success = RequestReprogram(value)
                  End If
                Else
                  success = False
                End If
              End If
            Else
              RaiseEvent AddEventToEventsList(String.Format("Model is not a {0}", _fmArgs.DeviceName))
              success = False
            End If

            If _fmArgs.Connector.Disconnect(statusView) = False Then
              RaiseEvent AddEventToEventsList("InitColdFireGenIFirmwareUpload Error, _fmArgs.Connector.Disconnect() call failed.")
            End If
          Else
            'Special case for the VFD with recovery code.
            'Connect to the VFD with no info - default bitrate, parity and stop bits.
            Dim device As DeviceDirectory = _fmArgs.SelectedDevice
            Dim metrics As New Basler.Communications.CommMetrics
            ' Recovery path. RS232 opens directly at 9600 baud, no parity, 8 data bits and one
            ' stop bit, and only the pre-upload rules decide success. There is no login and no
            ' REPROGRAM request. RS422, TCP and USB always fail.
            Select Case device.DefaultConnectMethod
            Case ConnectionMethod.Rs232
              connection = New Basler.Communications.Rs232(device.ComPort, _
                                                              device.DefaultConnectMethod, _
                                                              9600, _
                                                              IO.Ports.Parity.None, _
                                                              8, _
                                                              IO.Ports.StopBits.One, _
                                                              "", _
                                                              False)
              connection.Initialize(metrics, False)
              connection.Connect()
              _fmArgs.SetConnection(connection)
              success = _fmArgs.AppRules.PreFirmwareUploadRules(_fmArgs, statusView)
            Case ConnectionMethod.Rs422
              success = False
            Case ConnectionMethod.Tcp
              success = False
            Case ConnectionMethod.Usb
              success = False
            End Select
            device = Nothing
          End If
        End If
        _fmArgs.DestroyConnector()
        comm = Nothing
      End If
    Catch ex As Exception
      RaiseEvent AddExceptionToLog(ex, True)
      success = False
    Finally
      ' On the app path the view was already closed and set to Nothing, so this is skipped.
      If statusView IsNot Nothing Then
        statusView.Close()
        statusView.Dispose()
        statusView = Nothing
      End If
    End Try

    Return success
  End Function

  Private Function Login(Optional ByVal owner As Form = Nothing) As Boolean
    Dim loggedIn As Boolean = False

    ' The handler sets loggedIn. With no handler attached it stays False and login fails.
    RaiseEvent RequestLogin(_status, owner, loggedIn)
    Return loggedIn
  End Function

  Private Function Logout() As Boolean
    ' With no connect methods there is nothing to log off, and that counts as success.
    If _fmArgs.ConnectMethods Is Nothing Then
      Return True
    End If
    Return _fmArgs.ConnectMethods.Security.RequestLogOff(False, False, "*EMPTY*")
  End Function

  Private Function RequestReprogram(ByVal value As String) As Boolean
    Dim success As Boolean = True
    ' A missing key fails without setting NotAuthorized. Both failures log "Reprogram command
    ' failed".
    If _fmArgs.AppContainsKey(_fmArgs.FileKey) = True Then
      Dim level As ISecurity.AccessLevels = _fmArgs.GetWriteAccess(_fmArgs.FileKey)
      If _fmArgs.ConnectMethods.Security.IsSecureKey(level) = True Then
        success = _fmArgs.ConnectMethods.RequestEditKey(_fmArgs.FileKey, value, _fmArgs.GetDataType(_fmArgs.FileKey), Nothing, 5000)
      Else
        _status = IStatusView.StatusMessages.NotAuthorized
        success = False
      End If
    Else
      success = False
    End If
    If success = False Then
      RaiseEvent AddEventToEventsList("Reprogram command failed")
    End If
    Return success
  End Function

  ''' <summary>Gets the cold fire gen I firmware controller.</summary>
  ''' <param name="lastFileSentSuccessfully">
  ''' Returns True if all files have been successfully sent and the last file sent 
  ''' was successful, false if some of the preceding files failed or the last 
  ''' file did not succeed.
  ''' </param>
  Private Function GetColdFireGenIFirmwareController(ByVal lastFileSentSuccessfully As Boolean) As FirmwareColdFireGenI
    Dim retVal As FirmwareColdFireGenI = Nothing

    Try
      Dim result As Boolean = False
      ' A previous successful file with a stored connection reuses that connection. This skips
      ' the pre-upload rules, login and the REPROGRAM request, so later files go over the link
      ' the first file opened.
      If lastFileSentSuccessfully = True AndAlso _fmArgs.Connection IsNot Nothing Then
        result = True
      Else
        Dim connection As Basler.Communications.IConnection = Nothing
        result = InitColdFireGenIFirmwareUpload(connection)
        ' The connection is stored even when initialization failed, so it may be Nothing
        ' afterwards.
        _fmArgs.SetConnection(connection)
      End If

      If result = True Then
        retVal = New FirmwareColdFireGenI()
        RaiseEvent AddEventToEventsList(String.Format("Connection State = {0}; FirmwareColdFireGenI object initializing...", _fmArgs.Connection.IsOpen))
        retVal.Initialize(_fmArgs, _fmArgs.Connection)
        ' The controller's log events are forwarded through this manager's own events.
        AddHandler retVal.AddEventToEventsList, AddressOf AddEventToEventsList_Handler
        AddHandler retVal.AddEventToLog, AddressOf AddEventToLog_Handler
        AddHandler retVal.AddExceptionToLog, AddressOf AddExceptionToLog_Handler
      Else
        RaiseEvent AddEventToEventsList("FirmwareManager.InitColdFireGenIFirmwareUpload() Failed.")
      End If
    Catch ex As Exception
      RaiseEvent AddExceptionToLog(ex, True)
      retVal = Nothing
    End Try

    Return retVal
  End Function

#Region " Cold Fire Gen I code "
  Private Sub SendColdFireGenIFirmwareDelegate(ByVal closeFormDelegate As WaitView.CloseFormDelegate, ByVal view As IStatusView, ByVal state As Object)
    ' DirectCast throws if state is any other type. Nothing passes through, and the task then
    ' returns False.
    Dim firmwareController As FirmwareColdFireGenI = DirectCast(state, FirmwareColdFireGenI)

    SendColdFireGenIFirmwareTask(view, firmwareController)
    closeFormDelegate.Invoke()
  End Sub

  Private Sub SendColdFireGenIIFirmwareDelegate(ByVal closeFormDelegate As WaitView.CloseFormDelegate, ByVal view As IStatusView, ByVal state As Object)
    SendColdFireGenIIFirmwareTask(view)
    closeFormDelegate.Invoke()
  End Sub

  Private Function SendColdFireGenIFirmwareTask(ByVal view As IStatusView, _
                                          ByVal controller As FirmwareColdFireGenI) As Boolean
    Dim success As Boolean = True
    If controller Is Nothing Then
      Return False
    End If
    success = controller.SendFirmware(view)
    Return success
  End Function
#End Region

#Region " Cold Fire Gen II code "
  Private Function SendColdFireGenIIFirmwareTask(ByVal view As IStatusView) As Boolean
    Dim success As Boolean = True
    Try
      Dim value As Integer = -1
      Dim connectStatus As IStatusView.StatusMessages = 0
      ' An existing connector is reused. A new connect happens only when there is none, and its
      ' failure status is copied into the view.
      If _fmArgs.Connector Is Nothing Then
        If ConnectAndSetConnector(False, connectStatus, view) = False Then
          view.Status = connectStatus
          Return False
        End If
      End If

      If _fmArgs.AppRules.PreFirmwareUploadRules(_fmArgs, view.ThisForm) = False Then
        view.Status = IStatusView.StatusMessages.UploadCanceled
        success = False
        Exit Try
      End If
      RaiseEvent SetFMArgsKeys(_fmArgs, view.Status, success, view.ThisForm)

      If success = False Then
        Return False
      End If

      If Me.Login(view.ThisForm) = False Then
        view.Status = IStatusView.StatusMessages.NotAuthorized
        success = False
        Exit Try
      End If

      ' value receives the file size ByRef. It is not used afterwards.
      success = Me.GetFileAndSend(view, SEND_FIRMWARE_MESS, value)
      If success Then
        'Request that the monitored status key flash status.
        If _fmArgs.IsPostStatus Then
          ' The flash counts as good only if the status key reads "1" within 15000 ms.
          success = RequestPostStatus(view, 15000)
          If success Then
            RaiseEvent AddEventToLog(String.Format("Firmware File '{0}' Flash Successful!", _fmArgs.File.ID))
          End If
        End If

        'Request that the device reboots
        If success AndAlso _fmArgs.IsPostReboot Then
          ' The reboot request waits up to 150000 ms, that is 150 s.
          success = RequestPostReboot(view, 150000)
          If success Then
            RaiseEvent AddEventToLog("Request To Reboot Device Was Successful!")
          End If
        End If
      End If
    Catch ex As Exception
      RaiseEvent AddExceptionToLog(ex, True)
      success = False
    Finally
      ' This message is shown on every outcome because it is inside Finally.
      view.UpdateMessage1(MLString.ml_string(750, "Requesting Reset Of Device Parameters...")) '2.a.6.5.2
      ' After a successful reboot request, no logout or port-state write is sent. Otherwise a
      ' full disconnect happens only after the last file, and earlier files leave the connection
      ' up for the next one.
      If success = True AndAlso _fmArgs.IsPostReboot Then
        Me.Disconnect(False, False, view)
      Else
        If _fmArgs.IsLastFile Then
          Me.Disconnect(True, True, view)
        End If
      End If
    End Try

    ' Only the Exit Try paths reach this point. They get NotCompatible here, replacing
    ' UploadCanceled or NotAuthorized. The Return paths above skip it and keep the status they
    ' set, for example the status from a failed connect.
    If success = False Then
      view.Status = IStatusView.StatusMessages.NotCompatible
    End If
    Return success
  End Function

#Region " Post Firmware file send methods "
  Private Function RequestPostStatus(ByVal view As IStatusView, _
                                          Optional ByVal waitTimeMs As Integer = 5000) As Boolean
    Dim success As Boolean = False
    Try
      view.UpdateMessage1(MLString.ml_string(751, "Requesting Firmware Flash Status...")) '2.a.6.5.2
      Dim key As String = _fmArgs.PostStatusKey
      Dim type As DeviceDataType = _fmArgs.GetDataType(key)
      Dim value As String = ""
      If _fmArgs.ConnectMethods.RequestReadKey(key, value, type, waitTimeMs) = True Then
        ' Only the exact value "1" means success. A failed read or timeout also returns False.
        If value = "1" Then
          success = True
          RaiseEvent AddEventToEventsList(String.Format("KEY {0}: Firmware File '{1}' Flash Successful!", key, _fmArgs.File.ID))
        Else
          RaiseEvent AddEventToEventsList(String.Format("KEY {0}: Firmware File '{1}' Flash Failed!", key, _fmArgs.File.ID))
        End If
      End If
    Catch ex As Exception
      RaiseEvent AddExceptionToLog(ex, True)
    End Try
    Return success
  End Function

  Private Function RequestPostReboot(ByVal view As IStatusView, _
                                          Optional ByVal waitTimeMs As Integer = 5000) As Boolean
    Dim success As Boolean = False
    Try
      view.UpdateMessage1(MLString.ml_string(752, "Requesting Device Reboot...")) '2.a.6.5.2
      Dim key As String = _fmArgs.PostRebootKey
      Dim type As DeviceDataType = _fmArgs.GetDataType(key)
      Dim value As String = "1"
      If _fmArgs.ConnectMethods.RequestEditKey(key, value, type, Nothing, waitTimeMs) = True Then
        success = True
        RaiseEvent AddEventToEventsList(String.Format("KEY {0}: Request To Reboot Device Was Successful!", key))
      Else
        RaiseEvent AddEventToEventsList(String.Format("KEY {0}: Request To Reboot Device Failed!", key))
      End If
    Catch ex As Exception
      RaiseEvent AddExceptionToLog(ex, True)
    End Try

    Return success
  End Function

#End Region

#End Region

#Region " Common private methods "
  ''' <summary>
  ''' Returns True only if the app has the key and its write level passes IsSecureKey.
  ''' </summary>
  Private Function CheckWriteAccessLevel(ByVal key As String) As Boolean
    Dim retVal As Boolean = False
    If _fmArgs.AppContainsKey(key) = True Then
      Dim level As ISecurity.AccessLevels = _fmArgs.GetWriteAccess(key)
      If _fmArgs.ConnectMethods.Security.IsSecureKey(level) = True Then
        retVal = True
      End If
    End If
    Return retVal
  End Function

  ''' <summary>Gets the appropriate application file and sends it to the device.</summary>
  ''' <param name="view">The status/wait view.</param>
  ''' <param name="statusMessage">The status message that will be displayed on the form.</param>
  ''' <param name="fileSize">Returns the size of the file that is being sent.</param>
  ''' <param name="owner">Specifies owner of forms created by this method.</param>
  Private Function GetFileAndSend(ByVal view As IStatusView, _
                          Optional ByVal statusMessage As String = "*EMPTY*", _
                          Optional ByRef fileSize As Integer = -1, _
                          Optional ByVal owner As Form = Nothing) As Boolean
    ' "*EMPTY*" means no message was given, so the localized default is used.
    If statusMessage = "*EMPTY*" Then
      statusMessage = MLString.ml_string(83, "Sending File...")
    End If
    With _fmArgs.File
      Dim numBytesRead As Integer
      Dim fs As FileStream = File.OpenRead(.NameAndPath)
      fileSize = CInt(fs.Length)
      ' The buffer is sized from the file length. For example, a 4096-byte file gives indices 0
      ' to 4095. CInt throws OverflowException above Integer.MaxValue.
      Dim fileBytes(0 To fileSize - 1) As Byte
      numBytesRead = fs.Read(fileBytes, 0, fileSize)
      fs.Close()
      ' A short read returns False and is logged to the event log, not the events list.
      If numBytesRead < fileSize Then
        Basler.Utilities.EventUtils.AddEventToEventLog("Failed to get all information for " & _fmArgs.File.NameAndPath)
        Return False
      End If
      RaiseEvent AddEventToEventsList(String.Format("KEY {0}: Sending File...", _fmArgs.FileKey))

      ' The device receives the file in packets of at most MaxTxPacketSize bytes.
      Dim success As Boolean = _fmArgs.ConnectMethods.SendFile(_fmArgs.FileKey, _
                                                                  fileBytes, _
                                                                  _fmArgs.MaxTxPacketSize, _
                                                                  view, _
                                                                  statusMessage)
      'Return True if file was successfully sent.
      Return success
    End With
  End Function
#End Region

#End Region

End Class
