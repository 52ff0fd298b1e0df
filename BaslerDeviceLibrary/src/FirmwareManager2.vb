Imports Basler.IXSATRO.Communications
Imports Basler.Utilities
Imports Basler.DeviceLibrary.BasePackageController2
Imports Basler.Utilities.IStatusView.StatusMessages
Imports System.IO

Public Class FirmwareManager2
   Inherits PackageUploadManager

#Region "Constants and class variables"
   Private ReadOnly log As TracerX.Logger = TracerX.Logger.GetLogger("Basler.IXSATRO.DeviceLibrary.FirmwareManager2")
   Private Const REQUEST_BOOTLOADER_REPROGRAM_VALUE As String = "43605"
   ''' <summary>
   ''' Progress texts are localized through MLString, with the English text as the fallback.
   ''' </summary>
   Public Shared ReadOnly Property SEND_FIRMWARE_MESS As String
      Get
         Return MLString.ml_string(744, "Sending Firmware File...")
      End Get
   End Property
   Public Shared ReadOnly Property SEND_LANGUAGE_MESS As String
      Get
         Return MLString.ml_string(745, "Sending Language File...")
      End Get
   End Property
   Public Shared ReadOnly Property SEND_FONT_MESS As String
      Get
         Return MLString.ml_string(872, "Sending Font File...")
      End Get
   End Property
#End Region

   Public Sub New(ByVal fmArgs As IFirmwareManagerEventArgs2, ByVal pcHelper As IPackageControllerHelper)
      MyBase.New(fmArgs, pcHelper)
   End Sub

#Region "Language Upload Methods"
   ''' <summary>
   ''' Used to send the uploaded language file.
   ''' </summary>
   ''' <param name="view"></param>
   ''' <returns></returns>
   Private Function SendLanguageModuleTask(ByVal view As IStatusView) As IStatusView.StatusMessages
      Dim status As IStatusView.StatusMessages
      Dim statusMess As String = SEND_LANGUAGE_MESS
      ' Font files use this same send path; only the progress text differs.
      If fmArgs.File.FileType = PackageFileTypes.Font Then
         statusMess = SEND_FONT_MESS
      End If
      ' Exceptions from reading or sending the file are logged and turned into InternalError
      ' instead of being passed on.
      Try
         status = GetFileAndSend(view, statusMess)
      Catch ex As Exception
         log.Error(ex)
         status = IStatusView.StatusMessages.InternalError
      End Try
      Return status
   End Function

   ''' <summary>
   ''' Steps run in a fixed order: connect, log in, check file compatibility, check the version for
   ''' the file type, then upload. The first failure returns its own status.
   ''' </summary>
   Friend Function UploadLanguage(ByVal package As PackageFile, ByVal owner As DevicePackageView) As IStatusView.StatusMessages
      Dim status As IStatusView.StatusMessages = IStatusView.StatusMessages.Success

      Dim isInBoot = False
      ' If the connection fails, this returns status as it stands at that point; it starts as
      ' Success unless ConnectAndSetConnector changes it.
      If Not ConnectAndSetConnector(isInBoot, status, Nothing, Nothing) Then Return status

      If Not Login(owner, False) Then
         Return IStatusView.StatusMessages.PasswordFailure
      Else
         If Not IsFileCompatible(package) Then
            Return IStatusView.StatusMessages.IncompatibleFile
         Else
            ' The version check depends on the file type: language files use the language version
            ' and fonts use the font version. Any other type skips the check.
            If (package.FileType = PackageFileTypes.Language AndAlso Not CheckLanguageVersionNumber(owner)) OrElse (package.FileType = PackageFileTypes.Font AndAlso Not CheckFontVersionNumber(owner)) Then
               Return IStatusView.StatusMessages.IncompatibleFileVersion
            Else
               ' The custom upload method is not caught here, so the NotImplementedException
               ' reaches the caller.
               If fmArgs.AppRules.GetLangFileUploadMethod(DeviceVersion) = LanguageUploadMethods.UploadAsCustom Then
                  Throw New NotImplementedException("Uploading Language Module as Custom is not supported.")
               Else
                  status = UploadLanguageAsNormal()
               End If
            End If
         End If
      End If
      Return status
   End Function

   Private Function UploadLanguageAsNormal() As IStatusView.StatusMessages
      ' Runs before fmArgs.FileKey is read by CheckWriteAccess and by the send.
      SetFMArgsKeys()
      ' Put together the status view.
      Dim view As IStatusView = New SimpleFileTransferView
      Dim status As IStatusView.StatusMessages

      If Not FileUtils.CheckFileName(fmArgs.File.NameAndPath, view) Then
         Return IStatusView.StatusMessages.BadFile
      Else
         ' CheckWriteAccess throws PasswordFailure when the key's write access is not secure. When
         ' the key is absent it falls through to the default False, which also returns
         ' PasswordFailure here.
         If CheckWriteAccess(fmArgs.FileKey) Then
            status = SendLanguageModuleTask(view)
         Else
            Return IStatusView.StatusMessages.PasswordFailure
         End If
      End If

      Return status
   End Function
#End Region

   Private Sub RequestReprogram()
      If Not (PCHelper.AppContainsKey(fmArgs.FileKey) _
              AndAlso fmArgs.ConnectMethods.Security.IsSecureKey(PCHelper.GetWriteAccess(fmArgs.FileKey)) _
              AndAlso fmArgs.ConnectMethods.RequestEditKey(fmArgs.FileKey, REQUEST_BOOTLOADER_REPROGRAM_VALUE, PCHelper.GetDataType(fmArgs.FileKey), Nothing, 5000)) Then
         Throw New PackageException(IStatusView.StatusMessages.PasswordFailure)
      End If
   End Sub

#Region "Send Firmware Tasks"
   ''' <summary>
   ''' Runs as the WaitView delegate while SendFirmware shows the dialog. Connection state and the
   ''' in-boot flag are kept in fmArgs, so a repeated upload can skip steps that already succeeded.
   ''' </summary>
   Private Sub SendColdFireGen1Firmware(ByVal closeDelegate As WaitView.CloseFormDelegate, ByVal view As IStatusView, ByVal state As Object)  '#1029
      ' Starts as InternalError, so a missing connection or a failed SendFirmware call also
      ' reports InternalError.
      Dim status As IStatusView.StatusMessages = IStatusView.StatusMessages.InternalError
      Try
         Dim fw = GetColdFireGen1Controller()

         If fw IsNot Nothing Then
            If fmArgs.Connection Is Nothing Then
               ' DeviceIsInBoot is passed ByRef. VB copies the property back, so it is set if
               ' ConnectToDevice fell back to a boot connection.
               fmArgs.Connection = SetupGen1Connection(fmArgs.DeviceIsInBoot)
            End If

            ' Set by SendFirmware after a switch from Gen II. The checks run once and the flag is
            ' cleared so the next call skips them.
            If fmArgs.ConnectionNeedsInitialized Then
               If Not fmArgs.AppRules.PreFirmwareUploadRules(fmArgs, view.ThisForm) Then
                  Throw New PackageException(SystemError)
               End If
               SetFMArgsKeys()
               fmArgs.ConnectionNeedsInitialized = False
               If Not (IsFileCompatible(fmArgs.File)) Then
                  Throw New PackageException(IncompatibleFile)
               End If
            End If

            ' With the application still running, the version check, login and reprogram request
            ' come first. The device is then reopened in boot and marked as in boot, so a retry
            ' goes straight to sending.
            If Not fmArgs.DeviceIsInBoot Then
               If Not CheckVersionNumber(view.ThisForm) Then
                  Throw New PackageException(IncompatibleFileVersion)
               End If

               If Not Login(view.ThisForm, False) Then
                  Throw New PackageException(PasswordFailure)
               End If

               RequestReprogram()

               fmArgs.Connection = ConnectToDeviceInBoot(Nothing)
               fmArgs.DeviceIsInBoot = True
            End If

            If fmArgs.Connection IsNot Nothing Then
               fw.Initialize(fmArgs, fmArgs.Connection, PCHelper)
               If fw.SendFirmware(view) Then
                  status = FirmwareSendSuccess
               End If
            End If
         Else
            status = SystemError
         End If
      Catch ex As PackageException
         log.Error(ex)
         status = ex.Status
         ' IncompatibleFile leaves the connection open; every other PackageException, and any
         ' other exception, disconnects.
         If ex.Status <> IncompatibleFile Then
            Disconnect(True, Nothing)
         End If
      Catch ex As Exception
         log.Error(ex)
         status = InternalError
         Disconnect(True, Nothing)
      Finally
         ' Always runs, so the dialog closes and SendFirmware sees the final status even after an
         ' exception.
         view.Status = status
         closeDelegate()
      End Try
   End Sub

   Private Sub SendColdFireGen2Firmware(ByVal closeFormDelegate As Utilities.WaitView.CloseFormDelegate, ByVal view As IStatusView, ByVal state As Object)
      Dim status As IStatusView.StatusMessages = IStatusView.StatusMessages.InternalError '#1029

      Try
         If fmArgs.Connector Is Nothing Then
            ' A Return inside the Try still runs the Finally block, so the status is shown and the
            ' disconnect rule applies on early exits too.
            If Not ConnectAndSetConnector(False, status, Nothing, Nothing) Then Return
         End If
         fmArgs.ConnectionNeedsInitialized = False

         SetFMArgsKeys()

         If Not fmArgs.AppRules.PreFirmwareUploadRules(fmArgs, view.ThisForm) Then
            status = SystemError
            Return
         End If

         If Not IsFileCompatible(fmArgs.File) Then
            status = IncompatibleFile
            Return
         End If

         If Not CheckVersionNumber(view.ThisForm) Then
            status = IncompatibleFileVersion
            Return
         End If

         ' The boot version is checked only when CheckBootCCOnFirmwareUpload is set.
         If fmArgs.CheckBootCCOnFirmwareUpload AndAlso Not CheckBootVersion(view.ThisForm) Then   '2021-06-30 #4335
            status = IncompatibleFileVersion
            Return
         End If

         If Not Login(view.ThisForm, False) Then
            status = PasswordFailure
            Return
         End If

         status = GetFileAndSend(view, SEND_FIRMWARE_MESS)
         ' The post steps run only after a successful send. A post status failure gives BadFile
         ' and skips the reboot. The reboot is requested only when post status is also enabled.
         If status = FirmwareSendSuccess Then
            If fmArgs.IsPostStatus Then
               If Not RequestPostStatus(view) Then
                  status = BadFile
                  Return
               End If
               If fmArgs.IsPostReboot Then
                  If Not RequestPostReboot(view) Then
                     status = BadFile
                  End If
               End If
            End If
         End If
      Catch ex As PackageException
         log.Error(ex)
         status = ex.Status
      Catch ex As Exception
         log.Error(ex)
         status = IStatusView.StatusMessages.InternalError
      Finally
         view.Status = status
         ' Disconnects on every result except IncompatibleFile, which still disconnects when
         ' RequestLogoutOnDisconnect is set.
         If status <> IncompatibleFile OrElse fmArgs.RequestLogoutOnDisconnect Then
            Disconnect(True, view)
         End If
         closeFormDelegate()
      End Try
   End Sub
#End Region

#Region "Send Firmware Setup"
   ''' <summary>
   ''' The file name is checked on fmArgs.File, while the worker is chosen by the package's
   ''' FirmwareType. Unknown types return BadFile before any dialog appears.
   ''' </summary>
   Friend Function SendFirmware(ByVal package As PackageFile, ByVal owner As DevicePackageView) As IStatusView.StatusMessages
      Dim view As IStatusView = New SimpleFileTransferView
      If Not FileUtils.CheckFileName(fmArgs.File.NameAndPath, view) Then Return BadFile

      Select Case CType(package, PackageFile).FirmwareType
         Case IDeviceData.ProductTypes.ColdFireGenI
            If fmArgs.PreviousType = IDeviceData.ProductTypes.ColdFireGenII Then
               fmArgs.ConnectionNeedsInitialized = True
            End If
            view.InitializeStatus("*EMPTY*", "*EMPTY*", "*EMPTY*", True, 100, 1, False, New WaitView.WaitViewDelegate(AddressOf SendColdFireGen1Firmware), Nothing, False)

         Case IDeviceData.ProductTypes.ColdFireGenII
            view.InitializeStatus("*EMPTY*", "*EMPTY*", "*EMPTY*", True, 100, 1, False, New WaitView.WaitViewDelegate(AddressOf SendColdFireGen2Firmware), Nothing, False)
            If Not fmArgs.ConnectionNeedsInitialized Then '2018-12-03 Moved Here from InitializeStatus #2786 Type Changer Login/Logout
               SetFMArgsKeys()
            End If
         Case Else
            Return BadFile
      End Select

      ' Recorded before the dialog runs, so the next call can detect a change of type even if this
      ' upload fails.
      fmArgs.PreviousType = package.FirmwareType 'from 2.0

      'If the file versions are identical and the file is incorrect, return IncompatibleFile.
      If (Not fmArgs.ConnectionNeedsInitialized AndAlso fmArgs.PreVersionKey = fmArgs.Keys.AppVersionInfo AndAlso Not IsFileCompatible(fmArgs.File)) Then
         view.Status = IncompatibleFile
         Return view.Status
      End If

      ' ShowDialog blocks until the worker calls its close delegate. The post rules then receive
      ' True only for FirmwareSendSuccess.
      view.ThisForm.ShowDialog(owner)
      fmArgs.AppRules.PostFirmwareUploadRules(Me, fmArgs, view.Status = FirmwareSendSuccess)
      view.ThisForm.Dispose()
      Return view.Status
   End Function

   Private Function SetupGen1Connection(ByRef isInBoot As Boolean) As IConnection
      Dim connection As IConnection = Nothing
      Dim waitView As WaitView = New WaitView

      Try
         ' A separate wait view shows progress while connecting, and the Finally block closes and
         ' disposes it whatever the outcome.
         waitView.Initialize("*EMPTY*", MLString.ml_string(747, "Initializing Firmware Upload..."), "*EMPTY*", False, 100, 1, True, Nothing, Nothing, False)
         waitView.Show()

         ' ConnectMethods is cleared before connecting. On the app-connected path ConnectToDevice
         ' then creates it again from the application.
         fmArgs.ConnectMethods = Nothing
         PCHelper.DoDelayWithSleepOption(2000, True)  'was waitView, formerly were 5000 and 15000.
         connection = ConnectToDevice(waitView, isInBoot)

      Catch expEx As PackageException
         ' PackageException keeps its own status. Any other exception is wrapped as InternalError
         ' for the worker's catch.
         Throw
      Catch ex As Exception
         Throw New PackageException("Error connecting to device.", ex, InternalError)
      Finally
         If waitView IsNot Nothing Then
            waitView.Close()
            waitView.Dispose()
            waitView = Nothing
         End If
      End Try
      Return connection
   End Function

   ''' <summary>
   ''' Returns True or throws; a key missing from the application returns the default False.
   ''' </summary>
   Private Function CheckWriteAccess(ByVal key As String) As Boolean
      If PCHelper.AppContainsKey(key) Then
         Dim group As ISecurity.AccessLevels = PCHelper.GetWriteAccess(key)

         If fmArgs.ConnectMethods.Security.IsSecureKey(group) Then
            Return True
         Else
            Throw New PackageException(PasswordFailure)
         End If
      End If
   End Function

   Private Function ConnectToDevice(ByVal view As WaitView, ByRef isInBoot As Boolean) As IConnection
      Dim firmwareConnection As IConnection = Nothing

      isInBoot = False
      ' Without an application connection, a new communications instance and connector are built
      ' for the upload. Otherwise the application's connection is reused.
      If Not fmArgs.IsAppConnected Then
         ' Create a communications instance for the upload of the firmware.
         Dim comm As ICommunications = New BaseCommunications(Nothing, fmArgs.MaxTxPacketSize)
         comm.DeviceInfo.SetDescription(fmArgs.SelectedDevice.Description)

         fmArgs.Connector = PCHelper.CreateNewConnector(comm, fmArgs.ConnMethod, fmArgs.Keys, fmArgs.ConnectMethods)

         If fmArgs.Connector IsNot Nothing AndAlso fmArgs.ConnectMethods IsNot Nothing Then
            Dim connectedName As String = String.Empty

            ' The device runs its application only when Connect succeeds and reports a name. A
            ' different name than fmArgs.DeviceName throws WrongDevice. Any other outcome is
            ' treated as a device already in boot.
            If fmArgs.Connector.Connect(fmArgs.SelectedDevice, fmArgs.ConnMethod, connectedName, False, True, view) AndAlso connectedName <> String.Empty Then
               firmwareConnection = comm.Connection

               If connectedName <> fmArgs.DeviceName Then
                  Throw New PackageException(WrongDevice)
               End If
            Else
               ' Now in boot.
               firmwareConnection = ConnectToDeviceInBoot(view)
               isInBoot = True
            End If
         End If
      Else 'app is connected, use it instead of starting a new connection.
         fmArgs.ConnectMethods = PCHelper.CreateNewConnectMethodsFromApp()
         firmwareConnection = fmArgs.AppComm.Connection 'set as an appcomm type connection to use "app" path
      End If

      Return firmwareConnection
   End Function

   Private Function ConnectToDeviceInBoot(ByVal view As WaitView) As IConnection
      Dim connection As IConnection

      ' The boot connection type follows the device's default connect method; any method other
      ' than USB or RS232 throws UnknownDevice.
      Select Case fmArgs.SelectedDevice.DefaultConnectMethod
         Case IConnection.ConnectionMethod.USB
            connection = CreateUSBconnection(view)

         Case IConnection.ConnectionMethod.RS232
            connection = CreateRS232connection(view)

         Case Else
            Throw New PackageException(UnknownDevice)
      End Select

      Return connection
   End Function

   Private Function CreateRS232connection(ByVal view As WaitView) As IConnection
      'Create a connection to the Serial port.
      If fmArgs.Connector IsNot Nothing Then
         fmArgs.Connector.Disconnect(Nothing)
      End If
      If fmArgs.AppComm IsNot Nothing AndAlso fmArgs.AppComm.Connection IsNot Nothing Then
         fmArgs.AppComm.Connection.Disconnect()
      End If

      Dim firmwareConnection As IConnection = New Comm(fmArgs.ConnMethod, fmArgs.SelectedDevice)

      firmwareConnection.Initialize(New CommMetrics(), CUShort(fmArgs.MaxTxPacketSize), False)

      If view IsNot Nothing Then view.UpdateMessage1(MLString.ml_string(875, "Connecting to Device."))

      PCHelper.DoDelayWithSleepOption(5000, False)

      firmwareConnection.ConnectSerialLL(False, True)
      ' A port that did not open is still returned; the user only sees a message, and the caller
      ' goes on with it.
      If Not firmwareConnection.IsOpen Then
         MessageBox.Show(MLString.ml_string(876, "Serial port failed to open.  Please wait before trying again."))
      End If

      Return firmwareConnection
   End Function

   Private Function CreateUSBconnection(ByVal view As WaitView) As IConnection
      ' Same order as the RS232 path: close existing connections, build and initialize Comm, wait,
      ' then open.
      If fmArgs.Connector IsNot Nothing Then
         fmArgs.Connector.Disconnect(Nothing)
      End If
      If fmArgs.AppComm IsNot Nothing AndAlso fmArgs.AppComm.Connection IsNot Nothing Then
         fmArgs.AppComm.Connection.Disconnect()
      End If

      Dim firmwareConnection As IConnection = New Comm(fmArgs.ConnMethod, fmArgs.SelectedDevice)

      ' Create a communications instance for the upload of the firmware.
      firmwareConnection.Initialize(New CommMetrics(), CUShort(fmArgs.MaxTxPacketSize), False)

      If view IsNot Nothing Then view.UpdateMessage1(MLString.ml_string(875, "Connecting to Device."))

      ' You have to do an active delay here.  The firmware section of the boot code uses the USB CPU to re-flash itself.  If you start sending data to
      '       the device over USB before it has had a chance to initialize the USB interface then you can get flash data corruption.
      PCHelper.DoDelayWithSleepOption(5000, False)

      firmwareConnection.ConnectUSBLL()
      If Not firmwareConnection.IsOpen Then
         MessageBox.Show(MLString.ml_string(877, "USB port failed to open.  Please wait before trying again."))
      End If
      Return firmwareConnection
   End Function

   Private Function GetColdFireGen1Controller() As FirmwareColdFireGenI
      Return fmArgs.AppRules.GetFirmwareUploadController()
   End Function

#End Region

#Region "Common File Methods"
   Private Function GetFileAndSend(ByVal view As IStatusView, ByVal statusMessage As String) As IStatusView.StatusMessages
      Dim fileBytes As Byte()
      Dim fileLength As Integer
      Dim amountRead As Integer

      ' The whole file is read in one Read call, and a short read returns BadFile. CInt throws
      ' OverflowException for files over Integer.MaxValue bytes. An empty file gives a zero-length
      ' array, which passes the check and is sent.
      Using fs = File.OpenRead(fmArgs.File.NameAndPath)
         fileLength = CInt(fs.Length)
         fileBytes = New Byte(fileLength - 1) {}
         amountRead = fs.Read(fileBytes, 0, fileLength)
      End Using

      If amountRead < fileLength Then
         log.InfoFormat("Failed to get all information for {0}", fmArgs.File.NameAndPath)
         Return IStatusView.StatusMessages.BadFile
      End If

      log.VerboseFormat("KEY {0}: Sending File...", fmArgs.FileKey)
      ' The same result mapping is used for language and font files, so their success is also
      ' FirmwareSendSuccess.
      If fmArgs.ConnectMethods.SendFile(fmArgs.FileKey, fileBytes, view, statusMessage, False, False) Then
         Return FirmwareSendSuccess
      Else
         Return BadFile
      End If
   End Function
#End Region


End Class
