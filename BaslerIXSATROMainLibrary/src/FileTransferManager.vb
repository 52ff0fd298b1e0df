' Moves files between the PC and a connected device by key, and drives the device-side steps
' around each transfer. TransferFile pauses the real-time service, runs the task method for the
' chosen FileTransferType, then sets the service running again. Each task method opens a
' FileTransferView and clears _fileTransferView once ShowView returns. The Friend methods
' (SendRemoteModuleFirmware, SendLogic, TransferUnknownFile) dereference _fileTransferView without
' checks, so they only work while a view is set. They store the path in _fileName before
' GetFileAndSend or CheckForFileTransfer read it, and _transferFailed carries a remote module
' failure back to its task method. ReadFile fills _buffer, which is exposed through Buffer.
Option Explicit On
Option Strict On

Imports Basler.Utilities
Imports Basler.IXSATRO.Communications
Imports System.IO
Imports System.Threading

Public Class FileTransferManager

#Region "Members"

  ''' <summary>
  ''' Every transfer outcome shown in the view is also written here, so a transfer can be traced
  ''' after the view is gone.
  ''' </summary>
  Private ReadOnly log As TracerX.Logger = TracerX.Logger.GetLogger( _
  "Basler.IXSATRO.MainLibrary.FileTransferManager")

  ''' <summary>
  ''' Ten seconds; the default packet wait for ReadFile and ReadReportFile, and the request timeout
  ''' for packet sends, activation, restore and flash status reads.
  ''' </summary>
  Public Const TIMEOUT_FIRMWARE_SAVE As Integer = 10000 ' ms

  Public Const DEFAULT_MAX_TRANSFER_SIZE As Integer = 4096 ' bytes

  ''' <summary>Messages to signal to the testing enviornment that an event has occurred</summary>
  Public Event EventOccurredForTesting(ByVal message As String)

#End Region

  ''' <summary>
  ''' Every device request goes through this application's ServiceManager, and its IsConnected flag
  ''' gates each public entry point.
  ''' </summary>
  Private _app As IApplication
  ''' <summary>
  ''' Handed to Protocol.ReadFile by ReadFile; for downloads TransferUnknownFile later writes it to
  ''' disk with SaveDataToFile.
  ''' </summary>
  Private _buffer() As Byte
  Private _lowLevelReadTimeOutOccurred As Boolean = False
  ''' <summary>
  ''' For uploads this is the source file, which must exist. For downloads it is the destination,
  ''' and CheckForFileTransfer does not check it.
  ''' </summary>
  Private _fileName As String = ""
  ''' <summary>
  ''' Set by a task method only while its ShowView call runs and reset to Nothing afterwards.
  ''' </summary>
  Private _fileTransferView As IFileTransferView

#Region "TYPE DEFINITIONS"
  ''' <summary>
  ''' Values double as array indexes in GetFileTypeItems, so members must stay contiguous from zero
  ''' in declaration order.
  ''' </summary>
  Public Enum FileType
    Unknown
    Firmware
    LanguageModule
  End Enum

  ''' <summary>
  ''' Indexes into the GetFirmwareTypeItems array; adding a member without a matching assignment
  ''' leaves that slot Nothing.
  ''' </summary>
  Public Enum FirmwareType
    Unknown
    ApplicationCode
    BootCode
    RemoteModule
  End Enum

  ''' <summary>
  ''' Selects the task method in TransferFile and is passed to the view's Initialize.
  ''' TransferUnknownFile puts its ToString name into status text, so renaming a member changes what
  ''' the user sees.
  ''' </summary>
  Public Enum FileTransferType
    UploadUnknownFile
    FirmwareUpgrade
    UploadLogic
    UploadLanguageModule
    RMFirmwareUpgrade
    DownloadUnknownFile
  End Enum

  ''' <summary>
  ''' Indexes the GetLanguageModuleTypeItems array, so member order fixes slot order.
  ''' </summary>
  Public Enum LanguageModuleType
    Unknown
    [Default]
    Alternate
  End Enum

  Public Structure FileMetaData
    Dim DeviceName As String
    Dim Description As String
    Dim FileType As FileType
    Dim FileSubType As Integer
    Dim Version As String
    Dim BuildDate As String
  End Structure
#End Region

#Region "FIELDS"

  ''' <summary>
  ''' Read by SendFirmware to decide whether to close the connection.
  ''' </summary>
  Private _rebootSuccessful As Boolean = False
  ''' <summary>
  ''' Reset by TransferFile before each task. Set by SendRemoteModuleFirmware when activation,
  ''' status or restore fails. Read by SendRemoteModuleFirmwareTask after the view closes.
  ''' </summary>
  Private _transferFailed As Boolean = False

  ''' <summary>
  ''' System.Timers.Timer with a 1000 ms interval. Its Elapsed handler stops it, so once started it
  ''' fires at most once per start, on a thread-pool thread.
  ''' </summary>
  Private WithEvents _waitTimer As New System.Timers.Timer(1000)

#End Region

#Region "PROPERTIES"

  Public ReadOnly Property FileName() As String
    Get
      Return _fileName
    End Get
  End Property

  ''' <summary>
  ''' Returns the array itself, so callers see later reads into _buffer.
  ''' </summary>
  Public ReadOnly Property Buffer() As Byte()
    Get
      Return _buffer
    End Get
  End Property

  Public ReadOnly Property App() As IApplication
    Get
      Return _app
    End Get
  End Property

  Public Property LowLevelReadTimeOutOccurred() As Boolean
    Get
      Return _lowLevelReadTimeOutOccurred
    End Get
    Set(ByVal value As Boolean)
      _lowLevelReadTimeOutOccurred = value
    End Set
  End Property

#End Region

#Region "GLOBAL SHARED FUNCTIONS"

  ''' <summary>
  ''' Builds a display list whose index equals the enum value. The array length comes from the
  ''' enum's member count. Example: Alternate is 2, so the array has three slots and items(2) holds
  ''' the Alternate text.
  ''' </summary>
  Public Shared Function GetLanguageModuleTypeItems() As Object()
    Dim items(System.Enum.GetValues(GetType(LanguageModuleType)).Length - 1) As Object
    items(LanguageModuleType.Unknown) = MLString.ml_string(678, "Unknown")
    items(LanguageModuleType.Default) = MLString.ml_string(698, "Default")
    items(LanguageModuleType.Alternate) = MLString.ml_string(763, "Alternate")
    Return items
  End Function

  ''' <summary>
  ''' Same scheme as GetLanguageModuleTypeItems: three members give a three-slot array indexed by
  ''' FileType value.
  ''' </summary>
  Public Shared Function GetFileTypeItems() As Object()
    Dim items(System.Enum.GetValues(GetType(FileType)).Length - 1) As Object
    items(FileType.Unknown) = MLString.ml_string(678, "Unknown")
    items(FileType.Firmware) = MLString.ml_string(699, "Firmware")
    items(FileType.LanguageModule) = MLString.ml_string(700, "Language Module")
    Return items
  End Function

  ''' <summary>
  ''' Four FirmwareType members give a four-slot array; RemoteModule lands in items(3).
  ''' </summary>
  Public Shared Function GetFirmwareTypeItems() As Object()
    Dim items(System.Enum.GetValues(GetType(FirmwareType)).Length - 1) As Object
    items(FirmwareType.Unknown) = MLString.ml_string(678, "Unknown")
    items(FirmwareType.ApplicationCode) = MLString.ml_string(701, "Application Code")
    items(FirmwareType.BootCode) = MLString.ml_string(702, "Boot Code")
    items(FirmwareType.RemoteModule) = MLString.ml_string(703, "Remote Module")
    Return items
  End Function

  ''' <summary>
  ''' Delegates to FileUtils with the view used for any message. Callers treat False as the signal
  ''' to abort before touching device state.
  ''' </summary>
  Public Shared Function CheckFileName(ByVal fileName As String, ByVal view As IStatusView) As Boolean
    Return FileUtils.CheckFileName(fileName, view)
  End Function

#End Region

#Region "GLOBAL FINAL STATUS MESSAGES"

  ''' <summary>
  ''' Properties rather than constants, so each read looks the text up again through MLString.
  ''' </summary>
  Public Shared ReadOnly Property FIRM_FLASH_CANCELLED_FAILED_MESS() As String
    Get
      Return MLString.ml_string(682, "Firmware File Transfer Was Cancelled or Failed in Device!")
    End Get
  End Property

  Public Shared ReadOnly Property FIRM_FLASH_RESTORE_FAILED_MESS() As String
    Get
      Return MLString.ml_string(683, "Firmware Flash Restore Failed in Device!")
    End Get
  End Property

  ' (to use when an error occurs but is not a device failure, e.g., no com port open)
  Public Shared ReadOnly Property FIRM_FLASH_FAILED_MESS() As String
    Get
      Return MLString.ml_string(684, "Firmware Flash Failed in Device!")
    End Get
  End Property

  Public Shared ReadOnly Property FIRM_FLASH_SAVE_FAILED_MESS() As String
    Get
      Return MLString.ml_string(685, "Firmware Flash Save Failed in Device!")
    End Get
  End Property

  Public Shared ReadOnly Property FIRM_FLASH_STATUS_FAILED_MESS() As String
    Get
      Return MLString.ml_string(686, "Firmware Flash Status Is Invalid in Device!")
    End Get
  End Property

  Public Shared ReadOnly Property DEVICE_REBOOT_FAILED_MESS() As String
    Get
      Return MLString.ml_string(687, "Device Reboot Failed in Device!")
    End Get
  End Property

  Public Shared ReadOnly Property FIRM_FLASH_SUCCESSFUL() As String
    Get
      Return MLString.ml_string(688, "Firmware Upgrade Successful (Device is Rebooting)!")
    End Get
  End Property

  Public Shared ReadOnly Property RM_FIRM_FLASH_CANCELLED_FAILED_MESS() As String
    Get
      Return MLString.ml_string(689, "Remote Module File Transfer Was Cancelled or Failed in Device!")
    End Get
  End Property

  Public Shared ReadOnly Property RM_FIRM_FLASH_RESTORE_FAILED_MESS() As String
    Get
      Return MLString.ml_string(690, "Remote Module Flash Restore Failed in Device!")
    End Get
  End Property

  Public Shared ReadOnly Property RM_FIRM_FLASH_FAILED_MESS() As String
    Get
      Return MLString.ml_string(691, "Remote Module Firmware Upgrade Failed in Device!")
    End Get
  End Property

  Public Shared ReadOnly Property RM_FIRM_FLASH_ACTIVATE_FAILED_MESS() As String
    Get
      Return MLString.ml_string(692, "Remote Module Flash Activation Failed in Device!")
    End Get
  End Property

  Public Shared ReadOnly Property RM_FIRM_FLASH_SUCCESSFUL() As String
    Get
      Return MLString.ml_string(693, "Remote Module Firmware Upgrade Successful!")
    End Get
  End Property


  Public Shared ReadOnly Property LOGIC_SUCCESSFUL() As String
    Get
      Return MLString.ml_string(694, "Logic File Transfer Successful!")
    End Get
  End Property

  Public Shared ReadOnly Property LOGIC_FAILED() As String
    Get
      Return MLString.ml_string(695, "Logic File Transfer Failed!")
    End Get
  End Property

  Public Shared ReadOnly Property LANG_MOD_SUCCESSFUL() As String
    Get
      Return MLString.ml_string(696, "Transfer Successful!")
    End Get
  End Property

  Public Shared ReadOnly Property LANG_MOD_FAILED() As String
    Get
      Return MLString.ml_string(697, "Transfer Failed!")
    End Get
  End Property

  Public Shared ReadOnly Property SEND_UNKNOWN_FILE_SUCCESSFUL() As String
    Get
      Return MLString.ml_string(679, "Unknown File Transfer Successful!")
    End Get
  End Property

  Public Shared ReadOnly Property SEND_UNKNOWN_FILE_FAILED() As String
    Get
      Return MLString.ml_string(680, "Unknown File Transfer Failed!")
    End Get
  End Property

  Public Shared ReadOnly Property SEND_UNKNOWN_FILE_SAVE_FAILED() As String
    Get
      Return MLString.ml_string(681, "Unknown File Save Failed in Device!")
    End Get
  End Property

#End Region

#Region "CONSTRUCTORS"

  ''' <summary>
  ''' The application reference is kept for the instance's lifetime; no method works without it.
  ''' </summary>
  Public Sub New(ByRef app As IApplication)
    _app = app
  End Sub

#End Region

#Region "PRIVATE METHODS VIA TASKS ONLY"

  ''' <summary>
  ''' Handler attached only while LaunchPackageController's dialog is open. It replaces the ByRef
  ''' argument so the controller receives new event args bound to this application.
  ''' </summary>
  Private Sub pc_NewFMArgsRequested(ByRef FMArgs As DeviceLibrary.IFirmwareManagerEventArgs2)
    FMArgs = New FirmwareManagerEventArgs2(Me.App)
  End Sub

  Private Sub pc_updatePackageMRUList(ByVal filename As String)
    _app.UpdateMRUPath(DeviceMRUList.KeyTypes.PackageFiles, Path.GetDirectoryName(filename))
  End Sub

#End Region

#Region "TASK METHODS"

  ''' <summary>
  ''' Returns False only when no device is connected; the view's outcome does not change the result.
  ''' </summary>
  Private Function SendFirmwareTask() As Boolean
    Dim success As Boolean = True
    If (Not _app.IsConnected) Then
      Return False
    End If
    _fileTransferView = New FileTransferView
    With _fileTransferView
      .Initialize(Me, FileTransferType.FirmwareUpgrade)
      .ShowView()
    End With

    _fileTransferView = Nothing

    Return success
  End Function

  ''' <summary>
  ''' Unlike the other task methods, the result depends on _transferFailed, which
  ''' SendRemoteModuleFirmware sets while the view is open.
  ''' </summary>
  Private Function SendRemoteModuleFirmwareTask() As Boolean
    If (Not _app.IsConnected) Then
      Return False
    End If
    _fileTransferView = New FileTransferView
    With _fileTransferView
      .Initialize(Me, FileTransferType.RMFirmwareUpgrade)
      .ShowView()
    End With
    _fileTransferView = Nothing
    If _transferFailed Then
      Return False
    End If

    Return True
  End Function

  ''' <summary>
  ''' The logic send result is reported only inside the view; this returns True whenever a device
  ''' was connected.
  ''' </summary>
  Private Function SendLogicTask() As Boolean
    If (Not _app.IsConnected) Then
      Return False
    End If

    _fileTransferView = New FileTransferView
    With _fileTransferView
      .Initialize(Me, FileTransferType.UploadLogic)
      .ShowView()
    End With

    _fileTransferView = Nothing

    Return True
  End Function

  ''' <summary>
  ''' Only the two unknown-file types open the view; any other type returns False without showing
  ''' it.
  ''' </summary>
  Private Function TransferUnknownFileTask(ByVal transferType As FileTransferType) As Boolean
    If (Not _app.IsConnected) Then
      Return False
    End If

    _fileTransferView = New FileTransferView
    With _fileTransferView
      Select Case transferType
        Case FileTransferType.UploadUnknownFile
          .Initialize(Me, FileTransferType.UploadUnknownFile)
        Case FileTransferType.DownloadUnknownFile
          .Initialize(Me, FileTransferType.DownloadUnknownFile)
        Case Else
          Return False
      End Select
      .ShowView()
    End With

    _fileTransferView = Nothing

    Return True
  End Function

#End Region

  ''' <summary>
  ''' Reads the file stored under key into _buffer and returns the protocol's success flag.
  ''' bypassSecurity, the wait per packet and the status view are passed straight to
  ''' Protocol.ReadFile.
  ''' </summary>
  Public Function ReadFile( _
              ByVal key As String, _
              Optional ByVal bypassSecurity As Boolean = False, _
              Optional ByVal statusMessage As String = "*EMPTY*", _
              Optional ByVal packetWaitTimeMs As Integer = TIMEOUT_FIRMWARE_SAVE, _
              Optional ByVal statusView As IStatusView = Nothing, _
              Optional ByVal appendDataToBuffer As Boolean = True) As Boolean
    ' "*EMPTY*" marks an omitted message, which lets a caller pass an empty string on purpose;
    ' only the marker is replaced with the default reading text.
    If statusMessage = "*EMPTY*" Then
      statusMessage = MLString.ml_string(467, "Reading File...")
    End If
    ' A fresh request argument object is taken from the service manager on every read.
    Dim FileEventArgs As DeviceLibrary.RequestEventArgs = _app.ServiceManager.GetNewRequestArgs

    Return _app.ServiceManager.Protocol.ReadFile(FileEventArgs, key, _buffer, bypassSecurity, _
                                          packetWaitTimeMs, statusMessage, , statusView, , _
                                          appendDataToBuffer)
  End Function

  ''' <summary> ReadFile but with a specific error message </summary>
  ''' <returns>Returns success</returns>
  Public Function ReadReportFile(ByVal key As String, ByVal statusMsg As String, ByVal successMsg As String, ByVal failMsg As String, _
                                 Optional ByVal statusView As IStatusView = Nothing, _
                                 Optional ByVal packetWaitTimeMs As Integer = TIMEOUT_FIRMWARE_SAVE, _
                                 Optional ByVal appendDataToBuffer As Boolean = True) As Boolean
    ' Returns before touching the real-time service when disconnected, so nothing needs restoring.
    If Not _app.IsConnected Then
      Return False
    End If

    ' Stop the real time updater from running while we read the file
    Dim rt As Boolean = _app.ServiceManager.PauseRealTimeService
    ' The earlier state is kept in rt and written back afterwards. If a caller had already paused
    ' the service, it stays paused after this read rather than being resumed.
    _app.ServiceManager.PauseRealTimeService = True

    ' Assigning the function name sets the return value without leaving, so the service state is
    ' still restored below. bypassSecurity keeps its default of False.
    ReadReportFile = Me.ReadFile(key, statusMessage:=statusMsg, packetWaitTimeMs:=packetWaitTimeMs, statusView:=statusView, appendDataToBuffer:=appendDataToBuffer)
    If ReadReportFile Then
      log.VerboseFormat("ReadFile (KEY = {0}): {1}", key, successMsg)
    Else
      log.VerboseFormat("ReadFile (KEY = {0}): {1}", key, failMsg)
    End If

    ' Return the service to its previous state
    _app.ServiceManager.PauseRealTimeService = rt

  End Function

  ''' <summary> Parameter is TransferType </summary>
  Public Function TransferFile(ByVal transferType As FileTransferType) As Boolean
    Dim success As Boolean = True

    If (Not _app.IsConnected) Then
      Return False
    End If

    ' Unlike ReadReportFile, the earlier pause state is not saved: RestartOtherTasks always sets
    ' the pause flag back to False.
    PauseOtherTasks()
    ' Cleared so a remote module failure from an earlier transfer cannot affect this one's result.
    _transferFailed = False
    ' UploadLanguageModule has no case, so for it nothing runs and success stays True.
    Select Case transferType
      Case FileTransferType.FirmwareUpgrade
        success = SendFirmwareTask()
      Case FileTransferType.RMFirmwareUpgrade
        success = SendRemoteModuleFirmwareTask()
      Case FileTransferType.UploadLogic
        success = SendLogicTask()
      Case FileTransferType.UploadUnknownFile
        success = TransferUnknownFileTask(FileTransferType.UploadUnknownFile)
      Case FileTransferType.DownloadUnknownFile
        success = TransferUnknownFileTask(FileTransferType.DownloadUnknownFile)
    End Select
    RestartOtherTasks()
    ' Lets pending window messages be handled before control returns to the caller.
    Application.DoEvents()
    Return success
  End Function

  ''' <summary>Launches the package file editor. </summary>
  Public Sub LaunchPackageController(Optional ByVal mode As DeviceLibrary.BasePackageController2.PackageModes = 0)
    ' Starts as Nothing so the Finally block can tell whether the controller was created before
    ' detaching handlers.
    Dim pc As DeviceLibrary.BasePackageController2 = Nothing
    Dim [resume] As Boolean

    Try
      ' The earlier pause state is restored in Finally. If reading it throws, [resume] is still
      ' False and the service ends up unpaused.
      [resume] = _app.ServiceManager.PauseRealTimeService
      _app.ServiceManager.PauseRealTimeService = True 'pause RT service
      pc = New DeviceLibrary.BasePackageController2(New PackageControllerHelper(App), mode, App.ProgramData.DeviceName, "", "")
      ' Handlers are attached before ShowDialog so the dialog can raise them, and detached in
      ' Finally before Dispose.
      AddHandler pc.UpdatePackageMRUList, AddressOf pc_updatePackageMRUList
      AddHandler pc.NewFMArgsRequested, AddressOf pc_NewFMArgsRequested
      pc.ShowDialog()

    Catch ex As Exception
      ' Exceptions are logged but not rethrown, so the caller cannot tell whether the dialog ran.
      log.Error(ex)
    Finally
      _app.ServiceManager.PauseRealTimeService = [resume] 'resume RT service
      If pc IsNot Nothing Then
        RemoveHandler pc.UpdatePackageMRUList, AddressOf pc_updatePackageMRUList
        RemoveHandler pc.NewFMArgsRequested, AddressOf pc_NewFMArgsRequested
        pc.Dispose()
        pc = Nothing
      End If
    End Try
  End Sub

  ''' <summary>For use by downloading outside this instance</summary>
  Public Sub SignalFileBytesReceived(ByVal buffer As Byte())
    ' A VB event can only be raised from its declaring class, so other code raises
    ' FileBytesReceived through this method.
    RaiseEvent FileBytesReceived(buffer)
  End Sub

  ''' <summary>
  ''' When _rebootSuccessful is set, it closes the connection as a requested disconnect with a
  ''' reboot description and returns False. Otherwise it leaves the connection open and returns
  ''' True.
  ''' </summary>
  Friend Function SendFirmware() As Boolean
    Dim requestArgs As DisconnectedEventArgs
    If _rebootSuccessful Then
      requestArgs = New DisconnectedEventArgs
      requestArgs.Requested = True
      requestArgs.Description = MLString.ml_string(477, "Firmware Flash Successful, Device Rebooting")
      _app.ServiceManager.DestroyConnection(requestArgs)
      Return False
    End If
    Return True
  End Function

  ''' <summary>
  ''' Runs while a remote module transfer view is open. The file is validated, sent, activated, and
  ''' its flash progress polled; a failed or cancelled send asks the device to restore instead. If
  ''' CheckFileName fails, it exits before the buttons are disabled; every other path re-enables
  ''' them at the end.
  ''' </summary>
  Friend Sub SendRemoteModuleFirmware()

    Dim fileName As String
    Dim key As String
    Dim fileSize As Integer = 0
    Dim success As Boolean = False

    fileName = _fileTransferView.FileName
    key = _fileTransferView.FileKey

    If CheckFileName(fileName, _fileTransferView.StatusView) = False Then
      Exit Sub
    End If

    ' GetFileAndSend reads the path from _fileName, not from a parameter, so this must come first.
    _fileName = fileName    ' used in below function call
    With _fileTransferView
      .SetButtonStates(False, False, False)
      .RefreshView()
      Try
        ' fileSize is ByRef and receives the file length, which later becomes the progress maximum
        ' while the module reprograms. An exception leaves success False and takes the restore
        ' path.
        success = GetFileAndSend(key, statusMessage:="*EMPTY*", fileSize:=fileSize)
      Catch ex As Exception
        log.Error(ex)
      End Try
      With _fileTransferView
        .StatusMessage1 = ""
        .StatusMessage2 = MLString.ml_string(135, "(Please Wait...)")
        .ProgressCtl.Visible = False
        .RefreshView()
      End With

      If success Then
        Dim successful As Boolean = True

        ' REQUEST REMOTE MODULE FIRMWARE FLASH ACTIVATE
        With _fileTransferView
          .StatusMessage1 = MLString.ml_string(471, "Requesting Remote Module Firmware Flash Activation...")
          .RefreshView()
        End With

        ' Only after activation succeeds is the status read; a failed activation skips it and is
        ' reported on its own.
        If RequestRemoteModuleActivate() Then
          ' REQUEST CHECK REMOTE MODULE FIRMWARE FLASH PROGRESS
          With _fileTransferView
            .StatusMessage1 = MLString.ml_string(472, "Requesting Remote Module Firmware Flash Status...")
            .RefreshView()
          End With
          If Not RequestRMFirmwareFlashStatus(fileSize) Then
            ' ERROR, Remote Module Firmware Upgrade Failed!
            successful = False
            _fileTransferView.StatusMessage1 = RM_FIRM_FLASH_FAILED_MESS
            log.Info(RM_FIRM_FLASH_FAILED_MESS)
          End If
        Else
          ' ERROR, Remote Module Activation Failed!
          successful = False
          _fileTransferView.StatusMessage1 = RM_FIRM_FLASH_ACTIVATE_FAILED_MESS
          log.Info(RM_FIRM_FLASH_ACTIVATE_FAILED_MESS)
        End If

        If successful Then
          ' Remote Module Firmware Upgrade Successful!
          _fileTransferView.StatusMessage1 = RM_FIRM_FLASH_SUCCESSFUL
          log.Info(RM_FIRM_FLASH_SUCCESSFUL)

          ' Note: no need to reboot the device
        Else
          _transferFailed = True
        End If
      Else
        ' The cancelled-or-failed message is shown whatever the restore result. _transferFailed is
        ' set only when the restore request itself fails.
        If Not RequestRestore() Then
          _transferFailed = True
          log.Info(RM_FIRM_FLASH_RESTORE_FAILED_MESS)
        End If
        ' ERROR, Remote Module Firmware File Transfer Was Cancelled or Failed
        _fileTransferView.StatusMessage1 = RM_FIRM_FLASH_CANCELLED_FAILED_MESS
        log.Info(RM_FIRM_FLASH_CANCELLED_FAILED_MESS)
      End If
      .SetButtonStates(True, False, True)     'better have exit button enabled!!
      .StatusMessage2 = ""
    End With
  End Sub

  ''' <summary>
  ''' Same guard and button sequence as SendRemoteModuleFirmware, but with no device-side steps
  ''' after the send. The outcome goes only to the view and the log.
  ''' </summary>
  Friend Sub SendLogic()
    Dim fileName As String
    Dim key As String
    Dim success As Boolean = False

    fileName = _fileTransferView.FileName
    key = _fileTransferView.FileKey

    If CheckFileName(fileName, _fileTransferView.StatusView) = False Then
      Exit Sub
    End If

    _fileName = fileName
    With _fileTransferView     'used within file transfer manager
      .SetButtonStates(False, False, False)
      .RefreshView()
      ' SEND FILE
      success = GetFileAndSend(key, statusMessage:="*EMPTY*")
      ' Logic File Transfer <<Successful>> or <<Failed>>!
      With _fileTransferView
        .ProgressCtl.Visible = False
        .RefreshView()
        If success Then
          _fileTransferView.StatusMessage1 = LOGIC_SUCCESSFUL
          log.Info(LOGIC_SUCCESSFUL)
        Else
          _fileTransferView.StatusMessage1 = LOGIC_FAILED
          log.Info(LOGIC_FAILED)
        End If
        .SetButtonStates(True, False, True)     'better have exit button enabled!!
        .StatusMessage2 = ""
        .RefreshView()
      End With
    End With
  End Sub

  ''' <summary>
  ''' Always reports failure: success is set to False and the returned string is empty.
  ''' </summary>
  Friend Function GetModuleInfoFromDevice(ByRef success As Boolean) As String
    Dim value As New System.Text.StringBuilder

    success = False
    Return value.ToString
  End Function

  ''' <summary>
  ''' For downloads, reads the file by key with security bypassed, then writes _buffer to fileName.
  ''' For uploads, sends the file and then asks whether the device should save it. The final status
  ''' text combines the transfer type name and the key, such as "UploadUnknownFile Successful, key".
  ''' </summary>
  Friend Sub TransferUnknownFile(ByVal fileName As String, ByVal key As String)
    Dim transferType As FileTransferType = _fileTransferView.TransferType

    _fileName = fileName    ' used in below function call

    ' When validation fails, the message from CheckForFileTransfer stays in the view and the
    ' buttons are left unchanged.
    If CheckForFileTransfer(transferType, key) Then
      Dim transferSuccess As Boolean = False

      With _fileTransferView     'used within file transfer manager
        If transferType = FileTransferType.DownloadUnknownFile Then
          ' REQUEST READ UNKNOWN FILE (VIA KEY)
          transferSuccess = ReadFile(key, True, "*EMPTY*", TIMEOUT_FIRMWARE_SAVE, _fileTransferView.StatusView, True)
        Else
          ' TRANSFER UNKNOWN FILE  (VIA KEY)
          transferSuccess = GetFileAndSend(key, _fileTransferView.StatusView, "*EMPTY*")
        End If
        _fileTransferView.ProgressCtl.Visible = False
        'success(continued): note, a unknown file does NOT have to be saved to the device; thus, ask the user to save the file in the device.
        .SetButtonStates(False, False, False)
        .RefreshView()
        Try
          If transferSuccess Then
            If transferType <> FileTransferType.DownloadUnknownFile Then
              ' PROMPT FOR FILE SAVE!
              If Not PromptForFileUploadSave() Then
                _fileTransferView.StatusMessage1 = String.Format(MLString.ml_string(473, "{0} Save Failed In Device"), transferType.ToString)
                log.InfoFormat("{0} Save Failed In Device", transferType.ToString)
                ' Exit Sub inside Try still runs the Finally block, so the buttons are re-enabled
                ' even on this path.
                Exit Sub
              End If
            Else
              ' For a download, success now depends on the local write rather than only on the
              ' device read.
              transferSuccess = SaveDataToFile(fileName, _buffer)
            End If
          End If

          ' INITIAL FILE TRANSFER FINAL STATUS MESSAGES
          If transferSuccess Then
            _fileTransferView.StatusMessage1 = String.Format(MLString.ml_string(474, "{0} Successful, {1}"), transferType.ToString, key)
            log.InfoFormat("{0} Successful, {1}", transferType.ToString, key)
          Else
            _fileTransferView.StatusMessage1 = String.Format(MLString.ml_string(475, "{0} Failed, {1}"), transferType.ToString, key)
            log.InfoFormat("{0} Failed, {1}", transferType.ToString, key)
          End If
        Catch ex As Exception
          log.Error(ex)
        Finally
          .SetButtonStates(True, False, True)     'better have exit button enabled!!
          .StatusMessage2 = ""
          .RefreshView()

        End Try

      End With ' view
    End If
  End Sub

  ''' <summary>
  ''' Stopping inside the handler makes the timer one-shot per start.
  ''' </summary>
  Private Sub _waitTimer_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles _waitTimer.Elapsed
    _waitTimer.Stop()
  End Sub

#Region "PRIVATE METHODS"

#Region "FILE TRANSFERS"

  ''' <summary>
  ''' Key text is required for every type. An existing file is required for every type except
  ''' DownloadUnknownFile. Example: an upload with key "" and an existing file still fails with the
  ''' key message.
  ''' </summary>
  Private Function CheckForFileTransfer(ByVal transferType As FileTransferType, ByVal key As String) As Boolean
    ' CHECK FOR FILE TRANSFER
    If transferType = FileTransferType.DownloadUnknownFile Then
      ' do nothing; _fileName is the folder path
    Else
      If Not File.Exists(_fileName) Then
        _fileTransferView.StatusMessage1 = MLString.ml_string(476, "File does not exist!!  Please select a different file.")
        Return False
      End If
    End If
    If key = "" Then
      _fileTransferView.StatusMessage1 = MLString.ml_string(481, "You must enter a KEY in order to transfer the file.")
      Return False
    End If

    Return True
  End Function

  ''' <summary>
  ''' saveStatus starts True, so answering No counts as success. Only Yes sends RequestSave with a
  ''' 3000 ms timeout, and its result is returned.
  ''' </summary>
  Private Function PromptForFileUploadSave() As Boolean
    ' If 'Yes', then...
    Dim saveStatus As Boolean = True

    With _fileTransferView
      .StatusMessage1 = MLString.ml_string(480, "Requesting Unknown File Save...")
      .RefreshView()

      ' Do you want to save the unknown file in the device?  Save Unknown File?
      Dim message As String = MLString.ml_string(479, "Do you want to save the Unknown File in the device?")
      Dim cap As String = MLString.ml_string(478, "Save Unknown File?")
      Dim result As DialogResult = CustomMessageBoxController.ShowMessage(_fileTransferView.ThisForm, _
                message, "", cap, MessageBoxButtons.YesNo, MessageBoxIcon.Question, False, True)
      If result = Windows.Forms.DialogResult.Yes Then
        ' REQUEST SAVE (VIA 'X SAVE' KEY)
        Dim FileEventArgs As DeviceLibrary.RequestEventArgs = _app.ServiceManager.GetNewRequestArgs()
        saveStatus = _app.ServiceManager.Protocol.RequestSave(FileEventArgs, False, False, True, 3000, False)
      End If
    End With
    Return saveStatus
  End Function

  ''' <summary>
  ''' Turns any exception from FileUtils.CreateFile into a logged False, so TransferUnknownFile can
  ''' report the failure as a normal status.
  ''' </summary>
  Private Function SaveDataToFile(ByVal fileName As String, ByVal buffer As Byte()) As Boolean
    Dim result As Boolean = True

    Try
      FileUtils.CreateFile(buffer, fileName)
    Catch ex As Exception
      result = False
      log.Error(ex)
    End Try

    Return result
  End Function

#End Region

#End Region

#Region "PAUSE & RESTART PRIVATE METHODS"

  ''' <summary>
  ''' Pairs with RestartOtherTasks around every TransferFile call.
  ''' </summary>
  Private Sub PauseOtherTasks()
    _app.ServiceManager.PauseRealTimeService = True
  End Sub

  Private Sub RestartOtherTasks()
    _app.ServiceManager.PauseRealTimeService = False
  End Sub


#End Region

#Region "PRIVATE FILE-RELATED METHODS"

  ''' <summary>
  ''' Loads the whole of _fileName into memory and sends it in one call under key. Progress goes to
  ''' _fileTransferView.StatusView, so a transfer view must be set.
  ''' </summary>
  Private Function GetFileAndSend(ByVal key As String, Optional ByVal statusView As IStatusView = Nothing, _
                                                Optional ByVal statusMessage As String = "*EMPTY*", _
                                                Optional ByRef fileSize As Integer = -1) As Boolean
    If statusMessage = "*EMPTY*" Then
      statusMessage = MLString.ml_string(482, "Sending File...")
    End If

    ' GET FILE INFORMATION
    Dim fileStream As FileStream = File.OpenRead(_fileName)
    ' Written before reading, so the ByRef caller gets the length even when the send fails. CInt
    ' throws OverflowException for files over Integer.MaxValue bytes.
    fileSize = CInt(fileStream.Length)

    ' An empty file gives fileSize 0, so this declares buffer(-1), an empty array. Read then
    ' returns 0, the check below passes, and an empty payload is sent.
    Dim buffer(fileSize - 1) As Byte
    Dim bytesRead As Integer = fileStream.Read(buffer, 0, fileSize)
    fileStream.Close()

    ' FileStream.Read is called once and may return fewer bytes than requested; a short read
    ' abandons the transfer and raises FileSendFailed instead of retrying.
    If bytesRead < fileSize Then
      RaiseEvent FileSendFailed(_fileName)

      log.InfoFormat("Failed to get all information for {0}", _fileName)

      Return False
    End If

    ' SEND FILE
    Return _app.ServiceManager.BaseProtocol.SendFile(_app.ServiceManager.GetNewRequestArgs(), _
                                    key, buffer, False, 5000, statusMessage, "*EMPTY*", _fileTransferView.StatusView, Nothing, False, False)
  End Function

  ''' <summary>
  ''' Progress is counted in whole kilobytes with a step of one. Example: kBTotal 12 shows "Sent 0
  ''' kB of 12 kB" with the bar maximum at 12.
  ''' </summary>
  Private Sub InitViewForFileTransfer(ByVal kBTotal As Integer, ByVal statusMessage As String)
    With _fileTransferView
      .SetButtonStates(False, True, False)
      .StatusMessage1 = statusMessage
      .StatusMessage2 = String.Format(MLString.ml_string(484, "Sent 0 kB of {0} kB"), kBTotal.ToString)
      .ProgressCtl.Maximum = kBTotal
      .ProgressCtl.Value = 0
      .ProgressCtl.Step = 1
      .ProgressCtl.Visible = True
      .RefreshView()
    End With
  End Sub

  ''' <summary>
  ''' Writes one chunk of data to key as a File-type edit with every save option off. Any exception
  ''' is logged and the method returns False.
  ''' </summary>
  Private Function SendFilePacket(ByVal key As String, ByVal data As String, ByVal packetNum As Integer, ByVal kBytesSent As Integer, _
                                  Optional ByVal bypassSecurity As Boolean = False) As Boolean
    Dim success As Boolean = False
    Dim rp As RequestParameters
    Try
      ' The request name records the packet and running total. Example: packetNum 3 with
      ' kBytesSent 8 gives "SendFilePacket#3(8 kB Sent)".
      rp = New RequestParameters("SendFilePacket#" & packetNum.ToString & "(" & kBytesSent & " kB Sent)", New SendDataEventArgs.DeviceData(data, key, DeviceDataType.File), TIMEOUT_FIRMWARE_SAVE, True)
      Dim requestargs = _app.ServiceManager.GetNewRequestArgs(rp, True)
      Dim saveArgs As New DeviceLibrary.BaseBEProtocol.RequestSaveArgs(False, False, False, False)
      success = _app.ServiceManager.BaseProtocol.RequestEditKey(requestargs, saveArgs, bypassSecurity, True, Nothing)
      rp = Nothing
      requestargs = Nothing   'clean up
      ' Window messages are handled after each packet so the view keeps repainting during long
      ' transfers.
      Application.DoEvents()
    Catch ex As Exception
      log.Error(ex)
    End Try
    Return success
  End Function

#End Region

#Region "PRIVATE CHANGING CRITICAL KEY VALUES AND CHECK VALUES METHODS"

  ''' <summary>
  ''' Writes the value "1" as uint8 to the RemoteModuleActivate key through Protocol, with every
  ''' save option off.
  ''' </summary>
  Private Function RequestRemoteModuleActivate() As Boolean

    ' FORMAT KEY
    Dim rp = New RequestParameters("RequestRemoteModuleActivate", New SendDataEventArgs.DeviceData("1", _app.CommonKeys.RemoteModuleActivate, DeviceDataType.uint8), TIMEOUT_FIRMWARE_SAVE, True)
    Dim FileEventArgs = _app.ServiceManager.GetNewRequestArgs(rp, True)

    ' WRITE KEY
    Dim saveArgs As New DeviceLibrary.BaseBEProtocol.RequestSaveArgs(False, False, False, False)
    Return _app.ServiceManager.Protocol.RequestEditKey(FileEventArgs, saveArgs, False, True, Nothing)
  End Function

  ''' <summary>
  ''' Writes the value "1" as uint8 to the Restore key through BaseProtocol, with every save option
  ''' off.
  ''' </summary>
  Private Function RequestRestore() As Boolean

    ' FORMAT KEY
    Dim rp = New RequestParameters("RequestRestore", New SendDataEventArgs.DeviceData("1", _app.CommonKeys.Restore, DeviceDataType.uint8), TIMEOUT_FIRMWARE_SAVE, True)
    Dim FileEventArgs = _app.ServiceManager.GetNewRequestArgs(rp, True)

    ' WRITE KEY
    Dim saveArgs As New DeviceLibrary.BaseBEProtocol.RequestSaveArgs(False, False, False, False)
    Return _app.ServiceManager.BaseProtocol.RequestEditKey(FileEventArgs, saveArgs, False, True, Nothing)
  End Function

  ' GET CRITICAL KEY FOR FIRMWARE STATUS BEFORE READING FILE -- ideally this is required before requesting read/sends
  Private Function RequestFirmwareFlashStatus() As Boolean
    Dim success As Boolean = False

    ' FORMAT KEY
    Dim settingDataType As DeviceDataType = _app.GetSettingDataType(_app.CommonKeys.FirmwareFlashStatus)
    Dim rp = New RequestParameters( _
        "RequestFirmwareFlashStatus", _
        New SendDataEventArgs.DeviceData(String.Empty, _app.CommonKeys.FirmwareFlashStatus, settingDataType), _
        TIMEOUT_FIRMWARE_SAVE, _
        True)
    Dim FileEventArgs = _app.ServiceManager.GetNewRequestArgs(rp, True)

    ' READ KEY
    success = _app.ServiceManager.BaseProtocol.RequestReadKey(FileEventArgs, False, True)
    ' Only the exact text "1" passes. A successful read that returns "0" or any other value still
    ' yields False.
    If success AndAlso rp.GetKVP(0).Value <> "1" Then
      success = False
    End If

    Return success
  End Function

  ' GET CRITICAL KEY FOR REMOTE MODULE FIRMWARE FLASH STATUS BEFORE READING FILE -- ideally this is required before requesting read/sends
  Private Function RequestRMFirmwareFlashStatus(ByVal firmwareSize As Integer) As Boolean
    Dim success As Boolean = True

    ' FORMAT KEY
    Dim rp = New RequestParameters( _
    "RequestRMFirmwareFlashStatus", _
    New SendDataEventArgs.DeviceData(String.Empty, _app.CommonKeys.RemoteModuleStatus, DeviceDataType.uint64), _
    TIMEOUT_FIRMWARE_SAVE, _
    True)
    Dim FileEventArgs = _app.ServiceManager.GetNewRequestArgs(rp, True)

    ' READ KEY
    ' NOTE: WAIT A BIT SINCE DEVICE MIGHT BE DOING A FLASH COMMIT RESET TEST, ETC
    Thread.Sleep(1000)

    If Not _app.ServiceManager.Protocol.RequestReadKey(FileEventArgs, True, True) Then
      ' ERROR, Remote Module Firmware Flash Progressing Check Failed!
      success = False
    Else
      ' CType converts the key's text value to the enum's number; for example "1" maps to
      ' whichever member has value 1.
      Dim statusValue As RemoteModuleController.ProgrammingModeStatus = CType(rp.GetKVP(0).Value, RemoteModuleController.ProgrammingModeStatus)
      Select Case statusValue
        Case RemoteModuleController.ProgrammingModeStatus.ProgrammingInProgress
          If Not CheckRMFirmwareFlashProgress(firmwareSize) Then
            ' ERROR, Remote Module Firmware Flash Progressing Check Failed!
            success = False
            log.Info("ERROR, Checking Remote Module Firmware Flash Progress")
          End If
        Case Else
          ' ERROR, Remote Module Firmware Flash Progressing Status Is Invalid
          success = False
          log.InfoFormat(String.Format("ERROR, Remote Module Firmware Flash Status is {0}({1})", statusValue, CInt(statusValue)))
      End Select
    End If

    Return success
  End Function

  ''' <summary>
  ''' Polls the device until the module status leaves ProgrammingInProgress, showing bytes
  ''' programmed against firmwareSize. Each pass reads the byte count, sleeps 250 ms, then reads the
  ''' status. The loop ends only on a status change or a failed read.
  ''' </summary>
  Private Function CheckRMFirmwareFlashProgress(ByVal firmwareSize As Integer) As Boolean
    Dim progressBytesProgrammed As Integer = 0
    Dim waitView As New WaitView()
    Dim rmStatus As RemoteModuleController.ProgrammingModeStatus = _
        RemoteModuleController.ProgrammingModeStatus.ProgrammingInProgress
    ' One request argument object is reused; its Request is swapped before each read.
    Dim sme As DeviceLibrary.RequestEventArgs = _app.ServiceManager.GetNewRequestArgs(Nothing, True)
    Dim rp As RequestParameters
    Dim success As Boolean = True

    Try
      waitView.Initialize("*EMPTY*", _
          MLString.ml_string(486, "Remote Module Is Re-programming..."), _
             "*EMPTY*", True, firmwareSize, 1, True, Nothing, Nothing, False)
      waitView.Show()

      While rmStatus = RemoteModuleController.ProgrammingModeStatus.ProgrammingInProgress
        ' Format "bytes programmed" key 
        rp = Nothing
        rp = New RequestParameters( _
               "RequestRMFirmwareByteCount", _
               New SendDataEventArgs.DeviceData(String.Empty, _app.CommonKeys.RMFirmwareByteCount, _app.GetSettingDataType(_app.CommonKeys.RMFirmwareByteCount)), _
               4000, True)
        sme.Request = rp

        ' Acquire "bytes programmed" value
        If Not _app.ServiceManager.Protocol.RequestReadKey(sme, True, True) Then
          ' ERROR, getting RM firmware flash progress bytes count
          success = False
          log.Info("ERROR, Getting Remote Module Firmware Flash Byte Count")
          ' GoTo DONE leaves the Try block, so Finally still closes and disposes the wait view.
          GoTo DONE
        Else
          ' Example: 5120 bytes gives 5120 / 1024 = 5.0, shown as "5.0 kB Programmed" through the
          ' "#,##0.0" format.
          progressBytesProgrammed = CInt(rp.GetKVP(0).Value)
          waitView.SetProgressValue(progressBytesProgrammed)
          waitView.UpdateMessage2(String.Format(MLString.ml_string(487, "{0} kB Programmed"), Format(CSng(progressBytesProgrammed / 1024), "#,##0.0")))
          Thread.Sleep(250)
        End If

        ' Format "remote modules are still being reprogrammed" key
        rp = Nothing
        rp = New RequestParameters( _
              "CheckRMFirmwareFlashProgress", _
              New SendDataEventArgs.DeviceData(String.Empty, _app.CommonKeys.RemoteModuleStatus, DeviceDataType.uint64), _
              4000, True)
        sme.Request = rp


        ' Acquire "remote modules are still being reprogrammed" value
        If Not _app.ServiceManager.Protocol.RequestReadKey(sme, True, True) Then
          ' ERROR, getting firmware flash progress
          success = False
          log.Info("ERROR, Getting Remote Module Firmware Flash Status")
          GoTo DONE
        Else
          rmStatus = CType(rp.GetKVP(0).Value, RemoteModuleController.ProgrammingModeStatus)
        End If

      End While

      ' Any status other than ProgrammingInProgress ends the loop, but only DownloadComplete
      ' counts as success.
      If rmStatus <> RemoteModuleController.ProgrammingModeStatus.DownloadComplete Then
        success = False
        log.InfoFormat("ERROR, Remote Module Firmware Post-Flash Status Invalid, {0}({1})", rmStatus, CInt(rmStatus))
      End If
    Catch ex As Exception
      log.Error(ex)
      ' Finally runs before this return, so the wait view is always closed.
      Return False
    Finally
      waitView.Close()
      waitView.Dispose()
    End Try

DONE:

    Return success
  End Function

#End Region

  ''' <summary>
  ''' FileBytesReceived is raised only through SignalFileBytesReceived. FileSendFailed is raised
  ''' when GetFileAndSend reads fewer bytes than the file's length.
  ''' </summary>
  Public Event FileBytesReceived(ByVal buffer As Byte())
  Public Event FileSendFailed(ByVal fileName As String)


End Class
