Imports System.Threading
Imports System.Text
Imports Basler.IXSATRO.Communications
Imports Basler.DeviceLibrary
Imports Basler.TracerX
Imports Basler.Utilities

''' <summary>
''' New DECS-150 class added to handle the new firmware upload. 
''' </summary>
''' <remarks></remarks>
Public Class FirmwareUploadController
  Inherits Basler.DeviceLibrary.FirmwareColdFireGenI
  ' Log instance variable.
  Private ReadOnly log As Logger = Logger.GetLogger("Basler.IXSATRO.DECS-150.FormwareUploadController")

#Region "---  Constants  ---"

  '' Commands and responses for the Bootloader
  Public Const BT_LD_USB_PROMPT As String = "?Hello" & vbLf  'Prompt for connecting to the bootloader using usb cable
  ''' <summary>
  ''' The bootloader's reply is the prompt text without the leading question mark. Both end in a
  ''' line feed.
  ''' </summary>
  Public Const BT_LD_USB_PROMPT_RESPONSE As String = "Hello" & vbLf   'Prompt response from the bootloader
  ''' <summary>
  ''' A colon means the whole image was accepted. SendFile treats an asterisk as acceptance of one
  ''' record and keeps sending.
  ''' </summary>
  Private Const BT_LD_PROGRAM_USB_RESPONSE As String = ":"  'Response from the boot loader when a packet is successfully received.
  Private Const BT_LD_REBOOT_CMD As String = "R"

  ' Constants used 
  Private Const MAX_NUM_OF_CONNECT_ATTEMPTS As Integer = 5

#End Region

#Region "---  Firmware Download Variables  ---"
  ' Status Interface variable.
  Private _view As IStatusView

  ' The instance of the Comm object that will be used to communicate with the device.
  Private _connection As Comm

  ' Communication Metrics
  Private _commMetrics As CommMetrics

#End Region

  Public Sub New()
    _commMetrics = New CommMetrics
  End Sub

#Region "---  Firmware Download Code  ---"
  ''' <summary>
  ''' Initialize
  ''' </summary>
  ''' <param name="e"></param>
  ''' <param name="conn"></param>
  ''' <param name="pcHelper"></param>
  ''' <returns>Return True if successfully Initialize</returns>
  ''' <remarks></remarks>
  Public Overrides Function Initialize(ByVal e As IFirmwareManagerEventArgs2, ByVal conn As IConnection, ByVal pcHelper As IPackageControllerHelper) As Boolean
    ' The base call's result is not checked, so this always returns True. The connection is kept
    ' because InitBootLoaderConnection reads its IsOpen first, so it must not be Nothing.
    MyBase.Initialize(e, conn, pcHelper)

    _connection = conn
    Return True
  End Function

  ''' <summary>
  ''' Checks for USB Connection Method.
  ''' </summary>
  ''' <param name="conn">Connection information </param>
  ''' <remarks></remarks>
  Protected Overrides Sub CheckConnMethod(ByVal conn As IConnection)
    ' Firmware upload is USB only, which matches CONN_LIST_FIRMWARE_UPLOAD in ProgramData. Any
    ' other method throws, and the message names the method found.
    If conn.ConnMethod <> IConnection.ConnectionMethod.USB Then
      Throw New Exception(String.Format("Invalid connection type.  Should be USB, was {0}.", conn.ConnMethod))
    End If
  End Sub

  ''' <summary>
  '''   Sends a settings file to the device.  
  ''' </summary>
  ''' <param name="view"></param>
  ''' <returns>True if successful, False otherwise</returns>
  ''' <remarks></remarks>
  Public Overrides Function SendFirmware(ByVal view As Utilities.IStatusView) As Boolean
    'Clear the status message
    Dim retVal As Boolean = True
    Try
      _view = view

      _view.UpdateMessage2("")

      ' Visually update users that the BootLoader has begun
      _view.Status = IStatusView.StatusMessages.Sending
      _view.UpdateMessage1(MLString.ml_string(7002, "Starting Boot Loader..."))
      log.Info("Starting Boot Loader...")


      retVal = InitBootLoaderConnection()
      ' AndAlso skips the file transfer when the bootloader connection never opened. Disconnect
      ' runs in both cases.
      retVal = retVal AndAlso SendFirmwareFile()
      Disconnect()

      ' This flag is set whenever this point is reached, whether or not the transfer succeeded.
      ' It is only set for application firmware sent under the UploadFirmware file ID.
      If FMArgs.File.ID = "UploadFirmware" Then
        If FMArgs.ColdFireGenIFirmwareType = IDeviceData.ColdFireGenIFirmwareTypes.AppFirmware Then
          FMArgs.DeviceIsInBoot = True
        End If
      End If

    Catch ex As Exception
      log.Error(ex)
      retVal = False
    End Try

    'Clear the status message
    Try
      ' Only clear the status message if the upload process was successful
      If retVal Then
        ' On failure the Error status set by SendFile stays on screen rather than being cleared.
        _view.Status = IStatusView.StatusMessages.CleanStatus
      End If
      ' Lets the window repaint the final status before returning.
      Application.DoEvents()
      Thread.Sleep(100)
    Catch ex As Exception
      log.Error(ex)
    End Try

    Return retVal
  End Function
  ''' <summary>
  ''' Initialize the boot loader connection.
  ''' </summary>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Private Function InitBootLoaderConnection() As Boolean
    Dim attempts As Integer = 0

    ' Waits 4000 ms before the first attempt and again after each failed one. Five failures add
    ' up to about 24 s of waiting before giving up.
    PCHelper.DoDelayWithSleepOption(4000, True)

    ' loop until we've connected or tried the max number of times
    While attempts < MAX_NUM_OF_CONNECT_ATTEMPTS AndAlso Not _connection.IsOpen

      Try
        If Not _connection.IsOpen Then
          ' Each attempt builds a fresh Comm, replacing the connection passed to Initialize.
          _connection = New Comm(FMArgs.ConnMethod, FMArgs.SelectedDevice)
          _connection.Initialize(_commMetrics, FMArgs.MaxTxPacketSize, True)
          _connection.ConnectUSBLL()
        End If
      Catch ex As Exception
        log.Error(ex)
        'ignore exception, and try again
        PCHelper.DoDelayWithSleepOption(4000, True)
      End Try

      attempts += 1
    End While

    ' False after MAX_NUM_OF_CONNECT_ATTEMPTS tries without an open connection.
    Return _connection.IsOpen
  End Function

  ''' <summary>
  ''' Send firmware file.
  ''' </summary>
  ''' <returns> Returns false if there is an Error.</returns>
  ''' <remarks></remarks>
  Private Function SendFirmwareFile() As Boolean
    Dim retVal As Boolean = False

    Dim eraseAppCode() As Byte = Encoding.ASCII.GetBytes("E") ' E
    Dim beginApp() As Byte = Encoding.ASCII.GetBytes("P")     ' P

    Try
      'Send app code download instruction
      _view.UpdateMessage1(MLString.ml_string(7003, "Erasing Application Code..."))
      log.Info("Erasing Application Code...")

      ' Erase must come before the program command. The one-byte reply is read into the command
      ' buffer, and its value is not checked.
      _connection.Write(eraseAppCode, 0, eraseAppCode.Length)
      _connection.Read(eraseAppCode, 0, 1)


      _view.UpdateMessage1(MLString.ml_string(7004, "Beginning application programming..."))
      log.Info("Beginning application programming...")

      ' The program command is sent only after the erase step. Again, only one reply byte is
      ' read.
      _connection.Write(beginApp, 0, beginApp.Length)
      _connection.Read(beginApp, 0, 1)

      'Set Main Status bar to percentage of process completed
      Return SendFile(FMArgs.File.NameAndPath)

    Catch ex As Exception
      log.Error(ex)
    End Try

    ' Only reached after a caught exception, so the result here is always False.
    Return retVal
  End Function

  ' Send file to the device via Boot Loader.
  Private Function SendFile(ByVal fileName As String) As Boolean
    Dim retVal As Boolean

    Dim reboot() As Byte = Encoding.ASCII.GetBytes(BT_LD_REBOOT_CMD)
    ' 500 ticks of 100 ns each, so every pause between writes lasts 50 microseconds.
    Dim waitTime As New TimeSpan(500)

    'Convert file to bytes
    Dim driveFile As Byte() = FileUtils.GetFileBytes(fileName)

    ' The file is sent as-is in 132-byte records: 128 data bytes followed by a 4-byte checksum
    ' already stored in the file. Each record goes out as two 64-byte writes plus one checksum
    ' write. Example: a 13,200-byte file is 100 records.
    Const PACKET_SIZE_WITHOUT_CS As Integer = 128
    Const CS_SIZE As Integer = 4
    Const TX_PACKET_SIZE As Integer = 64
    Const SYNC_CYCLE As Integer = 10
    Const PACKET_SIZE_INCLUDING_CS As Integer = PACKET_SIZE_WITHOUT_CS + CS_SIZE

    Dim successfullyWroteAllPackets As Boolean = False
    Dim hadErrorResponseWhileWritingPackets As Boolean = False

    'Set Main Status bar to percentage/return process completed
    _view.UpdateMessage1(FirmwareManager2.SEND_FIRMWARE_MESS)

    _view.UpdateProgressMax(driveFile.Length)

    'Send file packet by packet, waiting for response after each by sending SYNC
    For fileIndex As Integer = 0 To driveFile.Length - 1 Step PACKET_SIZE_INCLUDING_CS
      ' One byte, which is the length of both the colon reply and the asterisk reply.
      Dim response As Byte() = New Byte(BT_LD_PROGRAM_USB_RESPONSE.Length - 1) {}
      For i As Integer = 0 To PACKET_SIZE_WITHOUT_CS - 1 Step TX_PACKET_SIZE
        ' Send the individual packets
        _connection.Write(driveFile, fileIndex + i, TX_PACKET_SIZE)
        ' pause for a moment to give the instrument a chance to respond
        Thread.Sleep(waitTime)
      Next

      ' and send the checksum of the entire packet
      _connection.Write(driveFile, fileIndex + PACKET_SIZE_WITHOUT_CS, CS_SIZE)

      ' A negative read count is taken as no reply. The upload stops and the view shows Error.
      If _connection.Read(response, 0, 1) < 0 Then
        hadErrorResponseWhileWritingPackets = True
        _view.Status = IStatusView.StatusMessages.Error
        log.Verbose("No response from device while sending the file.")
        retVal = False
        Return retVal
      End If

      Dim strResponse As String = Encoding.ASCII.GetString(response)
      ' A colon ends the transfer: the reboot command is sent and the connection is closed. An
      ' asterisk accepts the record and the loop continues. Any other reply aborts with False.
      If strResponse = BT_LD_PROGRAM_USB_RESPONSE Then
        successfullyWroteAllPackets = True

        ' Send the actual reboot commmand.
        _connection.Write(reboot, 0, reboot.Length)
        _connection.Disconnect()
      ElseIf strResponse <> "*" Then
        hadErrorResponseWhileWritingPackets = True
        _view.Status = IStatusView.StatusMessages.Error
        log.VerboseFormat("Received invalid response '{0}' while sending the file.", strResponse)
        retVal = successfullyWroteAllPackets AndAlso (Not hadErrorResponseWhileWritingPackets)
        Return retVal
      End If

      ' Progress moves every ten records, at offsets 0, 1320, 2640 and so on.
      If fileIndex Mod (PACKET_SIZE_INCLUDING_CS * SYNC_CYCLE) = 0 Then
        _view.SetProgressValue(fileIndex)
      End If
    Next


    ' True only if a colon reply was seen. A file whose records all drew asterisks returns
    ' False.
    retVal = successfullyWroteAllPackets AndAlso (Not hadErrorResponseWhileWritingPackets)

    Return retVal
  End Function
  '--- End Firmware Download ----
#End Region

End Class
