' Downloads a firmware file to a device through its serial boot loader and reports progress to a
' status view. Initialize must run first: it checks that the connection is RS-232, stores the
' arguments and picks the file type from the extension. For .shx, SendFirmware opens the
' boot-loader link and sends the erase and program commands, awaiting each echo. For .shx2, it
' awaits the ready prompt. Both paths end in SendFile, where a writer thread streams the file and
' a reader thread counts one-byte acknowledgements. Meanwhile the calling thread polls their
' shared flags until done, failed or timed out.
Imports Basler.IXSATRO.Communications
Imports System.IO
Imports System.Threading
Imports Basler.Utilities
Imports Basler.TracerX

Public Class FirmwareColdFireGenI

    ''' <summary>
    ''' The file types this class can download
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum SupportedFileTypes

        ''' <summary>
        ''' Unknown file type
        ''' </summary>
        ''' <remarks></remarks>
        Unknown

        ''' <summary>
        ''' Show file type
        ''' </summary>
        ''' <remarks></remarks>
        SHX

        ''' <summary>
        ''' S19 file type
        ''' </summary>
        ''' <remarks></remarks>
        S19


        ''' <summary>
        ''' SHOW2 file type (OS + many other type of files)
        ''' </summary>
        ''' <remarks></remarks>
        SHX2

    End Enum
#Region " Constants "
    Private ReadOnly log As Basler.TracerX.Logger = TracerX.Logger.GetLogger(Reflection.MethodBase.GetCurrentMethod.DeclaringType.ToString)
    Public Const BT_LD_PROMPT As String = "P: Program" & vbCrLf & "E: Erase" & vbCrLf
    Public Const BT_LD_ERASE_CMD As String = "E"
    Public Const BT_LD_PROGRAM_CMD As String = "P"
    Public Const BT_LD_RESPONSE As String = "*"
    ''' <summary>
    ''' The device acknowledges each block of this many bytes with one BT_LD_RESPONSE character;
    ''' SendFile derives both the expected ack count and the progress value from it.
    ''' </summary>
    Public Const SHX_FILE_ARRAY_SIZE As Integer = 132

    ''' <summary>
    ''' The prompt that must arrive before a .shx2 file is streamed.
    ''' </summary>
    Private Const BT_LD_READY_FOR_SETTINGS_RESPONSE As String = vbCrLf & ">>" & vbCrLf
    Private Const BT_LD_PROG_ERR_RESPONSE As String = "&"
    Private Const BT_LD_COM_ERR_RESPONSE As String = "#"
    Private Const BT_LD_COMM_ERR_TIMEOUT_RESPONSE As String = "D"
    ''' <summary>
    ''' The full text expected after an erase: the echoed command, the ack character and the menu
    ''' prompt again, with each line ended by CR LF.
    ''' </summary>
    Private Const BT_LD_ERASE_CMD_RESPONSE As String = "E" & vbCrLf & "*" & vbCrLf & BT_LD_PROMPT
    Private Const BT_LD_PROGRAM_CMD_RESPONSE As String = "P" & vbCrLf
    ''' <summary>
    ''' The longest allowed gap, in ms, since SendFile started or since the last ack, before the
    ''' transfer is abandoned.
    ''' </summary>
    Private Const DEFAULT_READ_TIMEOUT_MS As Integer = 45000
#End Region

#Region " Properties  "

    Private _view As Basler.Utilities.IStatusView
    Protected FMArgs As IFirmwareManagerEventArgs2 = Nothing
    Protected PCHelper As IPackageControllerHelper = Nothing
    Protected iConnection As IConnection
    ''' <summary>
    ''' The reader and writer threads write these fields during SendFile, and the calling thread
    ''' polls them; SendFile resets them before starting the threads.
    ''' </summary>
    Private _dataReceivedTimestamp As DateTime
    Private _numSendFileAcksExpected As Integer = 0
    Private _numSendFileAcksReceived As Integer = 0
    Private _fileError As Boolean = False
    Private _fileSent As Boolean = False
    ''' <summary>
    ''' Initialize replaces this default; Unknown makes SendFirmware fail without touching the
    ''' connection.
    ''' </summary>
    Private _fileType As SupportedFileTypes = SupportedFileTypes.SHX

#End Region

#Region " Public "

#Region " Interface "

    Public Shared ReadOnly Property UPLOAD_FAILED_MESS() As String
        Get
            Return MLString.ml_string(723, "Upload Failed!")
        End Get
    End Property

#End Region


#End Region

#Region " Protected and Friend "

#Region " Methods "

    ''' <summary>
    ''' Throws from CheckConnMethod before any field is set if the connection is not RS-232. The
    ''' file type comes from the upper-cased extension, so "fw.Shx" and "fw.SHX" both give SHX,
    ''' while any other extension, or none, gives Unknown. Always returns True.
    ''' </summary>
    Public Overridable Function Initialize(ByVal e As IFirmwareManagerEventArgs2, ByVal conn As IConnection, ByVal packageHelper As IPackageControllerHelper) As Boolean
        CheckConnMethod(conn)
        FMArgs = e
        PCHelper = packageHelper
        iConnection = conn

        Select Case IO.Path.GetExtension(FMArgs.File.NameAndPath).ToUpper()
            Case ".SHX"
                _fileType = SupportedFileTypes.SHX
            Case ".SHX2"
                _fileType = SupportedFileTypes.SHX2
            Case ".S19"
                _fileType = SupportedFileTypes.S19
            Case Else
                _fileType = SupportedFileTypes.Unknown
        End Select

        Return True
    End Function

    ''' <summary>
    ''' Overridable, so a derived class can accept a different connection method.
    ''' </summary>
    Protected Overridable Sub CheckConnMethod(ByVal conn As IConnection)
        If conn.ConnMethod <> IConnection.ConnectionMethod.SerialRS232 Then
            Throw New Exception(String.Format(MLString.ml_string(874, "Invalid connection type.  Should be SerialRS232, was {0}."), conn.ConnMethod))
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when the chosen path completes; exceptions are logged and give False. The
    ''' status becomes Successful only on True; otherwise it keeps whatever the reader thread set.
    ''' </summary>
    Public Overridable Function SendFirmware(ByVal view As Basler.Utilities.IStatusView) As Boolean
        Dim rtn As Boolean = True

        Try
            _view = view
            _view.UpdateMessage2("")
            _view.Status = Basler.Utilities.IStatusView.StatusMessages.InProgress

            Select Case _fileType
                Case SupportedFileTypes.SHX
                    _view.UpdateMessage1(MLString.ml_string(741, "Starting Boot Loader..."))
                    log.Info("Starting Boot Loader...")
                    rtn = InitBootLoaderConnection()
                    rtn = rtn AndAlso SendFirmwareFile()
                    ' The connection is closed on failure or for standard firmware. Otherwise it
                    ' stays open and DeviceIsInBoot is left unchanged.
                    If Not rtn OrElse FMArgs.ColdFireGenIFirmwareType = FirmwareSerialConnectionType.Standard Then
                        Disconnect()
                    End If
                Case SupportedFileTypes.SHX2
                    ' The .shx2 path always disconnects and then waits 5 s, whether or not the
                    ' send succeeded.
                    rtn = rtn AndAlso SendFirmwareSettingsFile()
                    Me.Disconnect()
                    PCHelper.DoDelayWithSleepOption(5000, False)
                Case Else
                    rtn = False
            End Select

        Catch ex As Exception
            log.Error(ex)
            rtn = False
        End Try

        Try
            If rtn Then
                _view.Status = Basler.Utilities.IStatusView.StatusMessages.Successful
            End If
            Application.DoEvents()
            Thread.Sleep(100)
        Catch ex As Exception
            log.Error(ex)
        End Try

        Return rtn

    End Function

    ''' <summary>
    ''' Clears DeviceIsInBoot even when there is no connection to close.
    ''' </summary>
    Public Overridable Sub Disconnect()
        If iConnection IsNot Nothing Then
            iConnection.Disconnect()
        End If
        FMArgs.DeviceIsInBoot = False
    End Sub

    ''' <summary>
    ''' Waits 4 s, opens the serial link if it is closed, then waits 3 s before any command is sent;
    ''' any exception gives False.
    ''' </summary>
    Private Function InitBootLoaderConnection() As Boolean
        Try
            PCHelper.DoDelayWithSleepOption(4000, True)

            If Not iConnection.IsOpen Then
                iConnection.ConnectSerialLL(False, True)
            End If

            PCHelper.DoDelayWithSleepOption(3000, True)

            log.Info("Boot Loader Connection Initialized...")
        Catch ex As Exception
            log.Error(ex)
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' The erase must finish before programming starts. Each ReadTo blocks until the exact echo
    ''' arrives, so a missing or different reply surfaces as an exception, which is logged here and
    ''' gives False.
    ''' </summary>
    Private Function SendFirmwareFile() As Boolean
        Dim rtn As Boolean = False

        Try
            _view.UpdateMessage1(MLString.ml_string(742, "Erasing Application Code..."))
            log.Info("Erasing Application Code...")
            iConnection.Write(System.Text.Encoding.ASCII.GetBytes(BT_LD_ERASE_CMD), 0, System.Text.Encoding.ASCII.GetBytes(BT_LD_ERASE_CMD).Length)
            iConnection.ReadTo(BT_LD_ERASE_CMD_RESPONSE)

            _view.UpdateMessage1(MLString.ml_string(743, "Beginning application programming..."))
            log.Info("Beginning application programming...")
            iConnection.Write(System.Text.Encoding.ASCII.GetBytes(BT_LD_PROGRAM_CMD), 0, System.Text.Encoding.ASCII.GetBytes(BT_LD_PROGRAM_CMD).Length)
            iConnection.ReadTo(BT_LD_PROGRAM_CMD_RESPONSE)

            rtn = SendFile(FMArgs.File.NameAndPath)
        Catch ex As Exception
            log.Error(ex)
        End Try

        Return rtn
    End Function

    ''' <summary>
    ''' This path sends no commands: it waits for the device's ready prompt and then streams the
    ''' file.
    ''' </summary>
    Private Function SendFirmwareSettingsFile() As Boolean
        Dim rtn As Boolean = False

        Try
            _view.UpdateMessage1(MLString.ml_string(772, "Continuing application programming..."))
            log.Info("Continuing application programming...")

            iConnection.ReadTo(BT_LD_READY_FOR_SETTINGS_RESPONSE)

            rtn = SendFile(FMArgs.File.NameAndPath)
        Catch ex As Exception
            log.Error(ex)
        End Try

        Return rtn
    End Function

    ''' <summary>
    ''' Returns True only when every expected ack arrived with no error. For example, a 1320-byte
    ''' file gives 1320/132 = 10 acks. CInt rounds the fractional quotient, so 1400 bytes gives
    ''' 10.6, rounded to 11, and 1386 bytes gives 10.5, rounded to the even 10.
    ''' </summary>
    Private Function SendFile(ByVal fileName As String) As Boolean
        Dim fileData As Byte() = FileUtils.GetFileBytes(FMArgs.File.NameAndPath)
        Dim msSinceLastResponse As Double = 0
        _fileSent = False
        _fileError = False
        _dataReceivedTimestamp = DateTime.Now
        _numSendFileAcksExpected = CInt(fileData.Length / SHX_FILE_ARRAY_SIZE)
        _numSendFileAcksReceived = 0

        _view.UpdateMessage1(FirmwareManager2.SEND_FIRMWARE_MESS)
        _view.UpdateProgressMax(fileData.Length)

        'Start the thread that will send the file data to the device
        Dim sendFileThread As New Thread(AddressOf Me.SendFileThread)
        sendFileThread.CurrentUICulture = SelectedLanguage.SelectedCulture
        sendFileThread.IsBackground = True
        sendFileThread.Start(fileData)

        'Start the thread that will process the response data that comes back
        Dim serialDataReceivedThread As New Thread(AddressOf Me.SerialDataReceivedThread)
        serialDataReceivedThread.CurrentUICulture = SelectedLanguage.SelectedCulture
        serialDataReceivedThread.IsBackground = True
        serialDataReceivedThread.Start()

        'Process until we receive an ack for every 132 bytes sent or the read timeout elapses without receiving an ack or an error occurs
        While Not _fileSent AndAlso Not _fileError AndAlso (msSinceLastResponse <= DEFAULT_READ_TIMEOUT_MS)
            Application.DoEvents()
            Thread.Sleep(250)
            msSinceLastResponse = DateTime.Now.Subtract(_dataReceivedTimestamp).TotalMilliseconds
            _view.SetProgressValue(_numSendFileAcksReceived * SHX_FILE_ARRAY_SIZE)
        End While

        'Cleanup threads
        If sendFileThread.IsAlive Then sendFileThread.Abort()
        If serialDataReceivedThread.IsAlive Then serialDataReceivedThread.Abort()
        Thread.Sleep(1000)

        Return _fileSent AndAlso Not _fileError
    End Function

    ''' <summary>
    ''' Writes the whole file in one call while the reader thread counts acks. A write failure sets
    ''' _fileError, which stops both the reader loop and the polling loop.
    ''' </summary>
    Private Sub SendFileThread(ByVal fileData As Object)
        Try
            Dim abyFileData As Byte() = CType(fileData, Byte())
            iConnection.Write(abyFileData, 0, abyFileData.Length)
        Catch ex As Exception
            log.Error(ex)
            _fileError = True
        End Try
    End Sub

    ''' <summary>
    ''' Reads one byte at a time. Each '*' is an ack that refreshes the timeout timestamp, and the
    ''' last expected ack sets _fileSent. Any other byte is an error, and a negative count means the
    ''' device is not responding. Reading zero bytes simply loops again. The loop stops on
    ''' completion, on an error or when the connection closes.
    ''' </summary>
    Private Sub SerialDataReceivedThread()
        Dim response(0) As Byte

        'Loop while we have not sent the file and are not in an error state
        While Not _fileSent AndAlso Not _fileError AndAlso iConnection.IsOpen
            Dim bytesRead As Integer = iConnection.Read(response, 0, response.Length)

            If bytesRead > 0 Then
                Dim responseString As String = Convert.ToChar(response(0))

                If responseString = BT_LD_RESPONSE Then
                    _dataReceivedTimestamp = DateTime.Now
                    _numSendFileAcksReceived += 1
                    If _numSendFileAcksReceived = _numSendFileAcksExpected Then _fileSent = True
                Else
                    _fileError = True
                    _view.Status = Basler.Utilities.IStatusView.StatusMessages.Stopped
                    log.InfoFormat("Received invalid response '{0}' while sending the file.", responseString)
                End If

            ElseIf bytesRead < 0 Then
                _fileError = True
                _view.Status = Basler.Utilities.IStatusView.StatusMessages.Stopped
                log.InfoFormat("Device is not responding.")
            End If

        End While
    End Sub

#End Region

#End Region

End Class
