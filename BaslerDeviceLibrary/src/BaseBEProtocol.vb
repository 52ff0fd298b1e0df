' Sends read, edit, save, activate and file-transfer requests to a device through an
' IBEProtocolService that also acts as an ICommunications, and records timing and size metrics for
' each exchange. Initialize stores the service. Each request then goes through InitRequest, then
' GetPacket, which runs the connection's ExecuteRequest and updates its Metrics, and then a
' response check. Edits pass through SendEditRequest, which uses HandleErrors to turn device error
' codes into retries, login prompts or diagnostics. File reads and sends wrap the same read and
' edit calls in tasks started by a modal status view, and pass inputs and results through a
' TransferFileParams object.
Imports System.Windows.Forms
Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.Communications.SendDataEventArgs
Imports Basler.Communication
Imports Basler.Communication.BinaryProtocol

''' <summary>
''' Holds one service, one connection and one status view at a time in its fields, so requests on
''' one instance share them and later calls overwrite what earlier ones set.
''' </summary>
Public MustInherit Class BaseBEProtocol
    Public Const UNKNOWN_STRING As String = "<UNKNOWN>"
    ''' <summary>
    ''' Sentinel default for optional text parameters: when a caller omits the text, ReadFile and
    ''' SendFile swap this value for their own default, while a caller passing an empty string keeps
    ''' it empty.
    ''' </summary>
    Private Const EMPTY_STRING As String = "*EMPTY*"
    'Max retry attempts and delay between retries
    Private Const _MAX_RETRY_ATTEMPTS As Integer = 10
    ''' <summary>
    ''' Base delay between edit retries; SendEditRequest uses it for the third and fourth retries,
    ''' while the other retries use fixed waits from 500 to 2500 ms.
    ''' </summary>
    Private Const _RETRY_WAITTIME_MS As Integer = 1000

    ''' <summary>
    ''' Occurs when Raw Tx Rx Packet Event Occurs
    ''' </summary>
    ''' <remarks></remarks>
    Public Event PacketsReceived(ByVal request As RequestParameters, ByVal startTime As DateTime)
    ''' <summary>
    ''' Occurs when file bytes have been received
    ''' </summary>
    ''' <param name="buffer"></param>
    ''' <remarks></remarks>
    Public Event FileBytesReceived(ByVal buffer() As Byte)

    ''' <summary>
    ''' Declared WithEvents so _service_AccessRequested is bound to whichever connection object is
    ''' assigned here; reassigning it in Initialize or InitRequest moves the handler to the new
    ''' object, and Nothing leaves no handler bound.
    ''' </summary>
    Private WithEvents _comm As ICommunications = Nothing
    ''' <summary>
    ''' Status view passed to the connection's ExecuteRequest in GetPacket; ReadFile, SendFile and
    ''' both transfer tasks set it, and it stays in place for later requests.
    ''' </summary>
    Private _view As Utilities.IStatusView = Nothing
    Private _services As IBEProtocolService
    Protected ReadOnly log As TracerX.Logger = TracerX.Logger.GetLogger("Basler.DeviceLibrary.BaseBEProtocol")
#Region "Abstract Functions"
    ''' ----------------------------------------------------------------------------
    ''' <summary>
    ''' Gets the Setting Name From the setting key
    ''' </summary>
    ''' <param name="key"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' ----------------------------------------------------------------------------
    Public MustOverride Function GetSettingName(ByVal key As String) As String
    Public MustOverride Function GetErrorCode(ByVal errorCodeValue As Integer) As ErrorCodeCollection.ErrorCode
    Public MustOverride Sub SaveDataToMemory(ByVal data As SendDataEventArgs.DeviceData())
    Public MustOverride Function PromptForLogOn(ByVal owner As System.Windows.Forms.ContainerControl, ByVal e As RequestEventArgs, Optional ByVal promptText As String = EMPTY_STRING) As Boolean
#End Region

#Region "Properties"

    ''' <summary>
    ''' False until Initialize has supplied a service; afterwards it reports the service's own open
    ''' state.
    ''' </summary>
    Public ReadOnly Property IsCommsOpen() As Boolean
        Get
            If _services Is Nothing Then
                Return False
            Else
                Return _services.IsCommsOpen
            End If
        End Get
    End Property

    ''' ----------------------------------------------------------------------------
    ''' <summary>
    ''' Passes all services up to the base class.  Used in derived class as well.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' ----------------------------------------------------------------------------
    Public ReadOnly Property Services() As IBEProtocolService
        Get
            Return _services
        End Get
    End Property

#End Region

#Region "Initialize"
    ''' ----------------------------------------------------------------------------
    ''' <summary>
    ''' Must call this to initialize the BE Protocol.
    ''' </summary>
    ''' <param name="services"></param>
    ''' <remarks></remarks>
    ''' ----------------------------------------------------------------------------
    Public Sub Initialize(ByVal services As IBEProtocolService)
        _services = services
        ' A file sent as the first request reads the connection before InitRequest binds it.
        _comm = TryCast(services, ICommunications)
        ' The services argument must not be Nothing, because this log call reads its transmit
        ' limit.
        log.VerboseFormat("BE Protocol Initialized with max packet limit of {0} bytes.", _services.GetProtocolMaxTxLimit)
    End Sub
#End Region

#Region "General Communication Functions"

    ''' ----------------------------------------------------------------------------
    ''' <summary>
    ''' Initializes the packet request.  Sets the comm property to V2ProtoService.
    ''' </summary>
    ''' <param name="request"></param>
    ''' <param name="command"></param>
    ''' <remarks></remarks>
    ''' ----------------------------------------------------------------------------
    Public Overridable Sub InitRequest(ByVal request As RequestParameters, ByVal command As CommandPacket.Commands, ByVal deviceDescription As String, ByVal bypassSecurity As Boolean)
        ' Rebinds the connection on every request. This CType throws if the service does not
        ' implement ICommunications, whereas the TryCast in Initialize does not; deviceDescription
        ' and bypassSecurity are not read by this base version.
        _comm = CType(Me.Services(), ICommunications)
        ' Clearing ResponseHadError means the base version never triggers the early False return
        ' in the Request methods; only an override that sets the flag does.
        If request IsNot Nothing Then
            request.Command = command
            request.ResponseHadError = False
        End If
    End Sub

    ''' ----------------------------------------------------------------------------
    ''' <summary>
    ''' Gets the packet and returns the total time it took to receive the response.
    ''' </summary>
    ''' <param name="request"></param>
    ''' <returns>Total time to receive response, -9 if response failed</returns>
    ''' <remarks></remarks>
    ''' ----------------------------------------------------------------------------
    Public Function GetPacket(ByVal request As RequestParameters, ByVal ShowTxRxEvent As Boolean) As IConnection.ResponseParameters
        ' The Tx summary starts with a line break that is stripped again before it is stored in
        ' Metrics.TXinfo, so the stored text is one line such as "Tx (ReadFile) READ 1 Keys".
        Dim sb As New System.Text.StringBuilder
        sb.AppendLine()
        With request
            Select Case .Command
                Case CommandPacket.Commands.Read
                    If String.IsNullOrWhiteSpace(request.Description) Then
                        sb.Append(String.Format("Tx (*NO DESCRIPTION*) READ {0} Keys", .KVPairs.Length))
                    Else
                        sb.Append(String.Format("Tx ({0}) READ {1} Keys", request.Description, .KVPairs.Length))
                    End If
                Case CommandPacket.Commands.Edit
                    If String.IsNullOrWhiteSpace(request.Description) Then
                        sb.Append(String.Format("Tx (*NO DESCRIPTION*) EDIT {0} Keys", .KVPairs.Length))
                    Else
                        sb.Append(String.Format("Tx ({0}) EDIT {1} Keys", request.Description, .KVPairs.Length))
                    End If
                ' Commands other than Read and Edit log only the command name, without a
                ' description or key count.
                Case Else
                    sb.Append("Tx " & request.Command.ToString)
            End Select
        End With
        'Time the packet
        Dim startTime As DateTime = DateTime.Now
        ' Requires _comm to have been set by Initialize or InitRequest; the stored view is passed
        ' along with the request.
        Dim response As IConnection.ResponseParameters = _comm.Connection.ExecuteRequest(request, _view)
        If response.ResponseHadError Then
            Me.GetErrorCodeMessage(response.ResponseCode) 'MUST Call this function to close logs
        End If
        Dim finishTime As DateTime = DateTime.Now
        Dim timeSpan As TimeSpan = finishTime.Subtract(startTime)
        ' Elapsed time is rounded to whole milliseconds and covers ExecuteRequest plus the
        ' error-code lookup, not the building of the Tx summary.
        Dim totalTimeMs As Integer = CInt(timeSpan.TotalMilliseconds)
        'populate metrics
        Dim ppSizeTx As Integer = request.RxBuffers.Count 'different each time
        With _comm.Connection.Metrics
            .SizeOfLastPacket = ppSizeTx
            .WaitTimeMs = request.WaitTimeMs
            .TXinfo = sb.ToString.Replace(vbCrLf, String.Empty)
            .State = response.ResponseState
            .TotalRequests += 1
            ' Edit sends update only the write size; every other command counts as a read and
            ' updates read size, last read time and peak. Example: reads of 900, 1200 and 400 ms
            ' leave PeakReadTime at 1200 and LastReadTime at 400.
            If request.Command = CommandPacket.Commands.Edit Then
                .SizeOfLastWrite = ppSizeTx
            Else
                .SizeOfLastRead = ppSizeTx
                .LastReadTime = totalTimeMs
                If totalTimeMs > .PeakReadTime Then 'track slow reads
                    .PeakReadTime = totalTimeMs
                End If
            End If
            Dim resultStr As String = "success"
            ' The Rx text reports "failed" or "success" from request.ResponseHadError.
            If request.ResponseHadError Then
                resultStr = "failed"
            Else
                resultStr = "success"
            End If
            .RXinfo = String.Format("Rx ({0})", resultStr).Replace(vbCrLf, String.Empty)
            ' Metrics are updated on every call; ShowTxRxEvent only decides whether the Tx and Rx
            ' lines are also written to the verbose log.
            If ShowTxRxEvent Then
                log.Verbose(.TXinfo)
                log.Verbose(String.Format(.RXinfo))
            End If
        End With
        Return response
    End Function

    Public Function GetRxBuffersAsHex(ByVal request As RequestParameters) As String
        ' ToArray(GetType(Byte)) builds a typed Byte array from the received buffer list, so each
        ' entry must be a Byte, and the array is then rendered as one hex string.
        Return Utilities.BinaryUtils.ByteArrayToHex(CType(request.RxBuffers.ToArray(GetType(Byte)), Byte()), False)
    End Function

#End Region

#Region "File Transfer Functions"
    ''' <summary>
    ''' Reads a file using the RT-EVM-05 DNP File Transfer Protocol
    ''' </summary>
    ''' <param name="e"></param>
    ''' <param name="key">Protocol file class key for the file.</param>
    ''' <param name="buffer"></param>
    ''' <param name="bypassSecurity"></param>
    ''' <param name="packetWaitTimeMs"></param>
    ''' <param name="statusMessage"></param>
    ''' <param name="requestDesc"></param>
    ''' <param name="view"></param>
    ''' <param name="owner"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ReadFile(ByVal e As RequestEventArgs, ByVal key As String, ByRef buffer() As Byte, _
                            Optional ByVal bypassSecurity As Boolean = False, _
                            Optional ByVal packetWaitTimeMs As Integer = 5000, _
                            Optional ByVal statusMessage As String = EMPTY_STRING, _
                            Optional ByVal requestDesc As String = EMPTY_STRING, _
                            Optional ByVal view As Utilities.IStatusView = Nothing, _
                            Optional ByVal owner As System.Windows.Forms.ContainerControl = Nothing, _
                            Optional ByVal appendDataToBuffer As Boolean = True) As Boolean
        ' The caller's view is stored for GetPacket; a Nothing view is stored too, which clears
        ' any view left by an earlier call until ReceiveFileTask stores the wait view.
        _view = view
        If statusMessage = EMPTY_STRING Then statusMessage = ml_string(81, "Reading File...")
        If requestDesc = EMPTY_STRING Then requestDesc = "ReadFile"
        Dim success As Boolean = False
        Dim waitView As Utilities.IStatusView = Nothing
        Try
            ' The request carries one File-typed pair holding the file's key and a buffer from
            ' GetNullBuffer; ReceiveFileTask later takes the file bytes from this first pair.
            Dim readData As DeviceData = New DeviceData(Utilities.BinaryUtils.GetNullBuffer, key, Utilities.DeviceDataType.File)
            Dim request As New RequestParameters(requestDesc, readData, packetWaitTimeMs, True)
            ' Stored on the event args because the transfer task receives e only through
            ' TransferFileParams and reads the request from there.
            e.Request = request
            Dim newBuffer(-1) As Byte
            ' The ByRef buffer is replaced by an empty array up front, so on failure the caller
            ' sees zero bytes rather than its old contents.
            buffer = newBuffer

            ' Without a caller view, a WaitView is created here and disposed after the transfer; a
            ' caller's view is never disposed.
            If view Is Nothing Then
                waitView = New Utilities.WaitView()
            Else
                waitView = view
            End If
            ' Parameters for background thread worker
            Dim transferParams As New TransferFileParams() With {.EventArgs = e, .BypassSecurity = bypassSecurity, .Success = False, .Buffer = buffer, .AppendDataToBuffer = appendDataToBuffer}

            ' Display the dialog and start execution of the thread.
            If (waitView IsNot Nothing) Then
                ' When the view is already showing, the task runs on the current thread with a
                ' Nothing close delegate, so nothing closes the caller's form when the task ends.
                If (waitView.ThisForm.Visible) Then
                    waitView.InitializeStatus(EMPTY_STRING, statusMessage, "", False, 100, 1, False, Nothing, Nothing, False)
                    ReceiveFileTask(Nothing, waitView, transferParams)
                Else
                    ' Otherwise the view is given ReceiveFileTask and its parameters and shown
                    ' modally; the task invokes the close delegate in its Finally block, which
                    ' lets the dialog close so the code below reads the finished results.
                    waitView.InitializeStatus(EMPTY_STRING, statusMessage, "", False, 100, 1, False, AddressOf ReceiveFileTask, transferParams, False)
                    waitView.ThisForm.ShowDialog(CType(owner, System.Windows.Forms.IWin32Window))
                End If
            End If

            If view Is Nothing AndAlso waitView IsNot Nothing Then waitView.ThisForm.Dispose()
            ' Return Success variable and buffer bytes
            success = transferParams.Success
            ' Buffer is copied back only on success; otherwise the caller keeps the empty array
            ' set above.
            If success Then
                buffer = transferParams.Buffer
            End If
        Catch ex As Exception
            ' Any exception, including one from view setup or the dialog, is logged and reported
            ' as False rather than rethrown.
            log.Error(ex)
            success = False
        End Try
        Return success
    End Function

    ''' <summary>
    ''' Sends a file using the DNP File Transfer Protocol
    ''' </summary>
    ''' <param name="e"></param>
    ''' <param name="key">Class key for the file protocol setting.</param>
    ''' <param name="buffer"></param>
    ''' <param name="bypassSecurity"></param>
    ''' <param name="packetWaitTimeMs"></param>
    ''' <param name="statusMessage"></param>
    ''' <param name="requestDesc"></param>
    ''' <param name="view"></param>
    ''' <param name="owner"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SendFile(ByVal e As RequestEventArgs, ByVal key As String, ByVal buffer() As Byte, _
                            Optional ByVal bypassSecurity As Boolean = False, _
                            Optional ByVal packetWaitTimeMs As Integer = 5000, _
                            Optional ByVal statusMessage As String = EMPTY_STRING, _
                            Optional ByVal requestDesc As String = EMPTY_STRING, _
                            Optional ByVal view As Utilities.IStatusView = Nothing, _
                            Optional ByVal owner As System.Windows.Forms.ContainerControl = Nothing, _
                            Optional ByVal sendSave As Boolean = False, _
                            Optional ByVal sendActivate As Boolean = False) As Boolean

        ' View handling matches ReadFile: the view is stored for GetPacket and replaced by a local
        ' WaitView when Nothing.
        _view = view
        If statusMessage = EMPTY_STRING Then statusMessage = ml_string(83, "Sending File...")
        If requestDesc = EMPTY_STRING Then requestDesc = "SendFile"
        Dim success As Boolean = False

        Try
            Dim sendData As New SendDataEventArgs()
            ' The whole file goes into a single File-typed pair under the given key.
            sendData.AddDeviceData(buffer, key, Utilities.DeviceDataType.File)

            ' ReadFile always passes True for ShowTxEvent, but this request takes the setting from
            ' e.ShowTxEvents.
            Dim request As New RequestParameters(requestDesc, sendData.ToDeviceDataArray(), packetWaitTimeMs, e.ShowTxEvents)
            sendData = Nothing
            e.Request = request
            ' The file length is handed to the status view where ReadFile passes 100.
            Dim totalBytes As Integer = buffer.Length

            Dim waitView As Utilities.IStatusView
            If view Is Nothing Then
                waitView = New Utilities.WaitView()
            Else
                waitView = view
            End If

            'Parameters for background thread worker
            Dim transferParams As New TransferFileParams() With {.EventArgs = e, .BypassSecurity = bypassSecurity, .Success = False, .SaveArgs = New RequestSaveArgs With {.RequestSave = sendSave, .RequestActivate = sendActivate}}
            Dim saveArgs As New RequestSaveArgs(False, sendActivate, sendSave, False)

            If waitView IsNot Nothing Then
                'Display the dialog and start execution of the thread.
                If waitView.ThisForm.Visible Then
                    ' Runs inline for an already visible view and modally otherwise, as in
                    ' ReadFile.
                    waitView.InitializeStatus(EMPTY_STRING, statusMessage, "", True, totalBytes, 1, False, Nothing, Nothing, False)
                    SendFileTask(Nothing, waitView, transferParams)
                Else
                    waitView.InitializeStatus(EMPTY_STRING, statusMessage, "", True, totalBytes, 1, False, AddressOf SendFileTask, transferParams, False)
                    waitView.ThisForm.ShowDialog(CType(owner, System.Windows.Forms.IWin32Window))
                End If
            End If

            'Get Success Bool and error response From Transfer Parameters                
            success = transferParams.Success
            ' Status is set on whichever view was used, including a caller's view, so that form
            ' shows the final outcome.
            If success Then
                waitView.Status = Utilities.IStatusView.StatusMessages.Success
            Else
                waitView.Status = Utilities.IStatusView.StatusMessages.Failed
            End If
            ' Only a locally created WaitView is disposed.
            If view Is Nothing Then waitView.ThisForm.Dispose()
        Catch ex As Exception
            'Return false.
            log.Error(ex)
            success = False
        End Try
        Return success
    End Function

#End Region

#Region "Request Functions"

    ''' <summary>
    ''' Sends a command packet and always asks InitRequest to bypass security, regardless of the
    ''' caller; showTxEvents controls only logging, and verifyKeyIsNull is not read.
    ''' </summary>
    Public Overridable Function RequestCommandKey(ByVal e As RequestEventArgs, _
                                        ByVal command As CommandPacket.Commands, _
                                        Optional ByVal showTxEvents As Boolean = True, _
                                        Optional ByVal verifyKeyIsNull As Boolean = True _
                                        ) As Boolean
        Me.InitRequest(e.Request, command, e.DeviceDescription, True)
        If Not e.Request.ResponseHadError Then
            Dim result As Boolean = True
            Dim state As CommMetrics.CommState = Me.GetPacket(e.Request, showTxEvents).ResponseState
            ' A connection or request timeout fails the call and resets device comms through the
            ' service; other errors fail without a reset.
            If state = CommMetrics.CommState.ConnectionTimeout OrElse state = CommMetrics.CommState.RequestTimeout Then
                result = False
                RestartCommThreads()
            ElseIf e.Request.ResponseHadError Then
                result = False
            End If

            Return result
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Same flow as RequestCommandKey but for Read, passing the caller's bypassSecurity to
    ''' InitRequest; the read values are left on e.Request for the caller.
    ''' </summary>
    Public Overridable Function RequestReadKey(ByVal e As RequestEventArgs, _
                                               Optional ByVal bypassSecurity As Boolean = False, _
                                               Optional ByVal showTxEvents As Boolean = True) As Boolean
        Me.InitRequest(e.Request, CommandPacket.Commands.Read, e.DeviceDescription, bypassSecurity)
        If Not e.Request.ResponseHadError Then
            Dim result As Boolean = True
            Dim state As CommMetrics.CommState = Me.GetPacket(e.Request, showTxEvents).ResponseState
            If state = CommMetrics.CommState.ConnectionTimeout OrElse state = CommMetrics.CommState.RequestTimeout Then
                result = False
                RestartCommThreads()
            ElseIf e.Request.ResponseHadError Then
                result = False
            End If

            Return result
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Succeeds exactly when the request's error flag is clear; e is not read here.
    ''' </summary>
    Public Overridable Function HandleReadResponse(ByVal packets As RequestParameters, _
                                        ByVal e As RequestEventArgs) As Boolean
        Return Not packets.ResponseHadError
    End Function

    ''' <summary>
    ''' Decodes each pair's raw buffer into its text Value, first converting it to hex and then to
    ''' text according to the pair's DeviceDataType.
    ''' </summary>
    Public Overridable Function HandleMultiReadKeyPacket(ByVal request As RequestParameters) As Boolean
        'Loop through values returned to params
        Dim success As Boolean = True

        If Not request.ResponseHadError Then
            For i As Integer = 0 To request.KVPairs.Length - 1
                ' The Exit For at the end of the body ends this inner loop on its first pass, so j
                ' always equals i and each pair's buffer is decoded into that same pair.
                For j As Integer = i To request.KVPairs.Length - 1
                    Dim key As String = ""
                    Dim hexValue As String = ""
                    Dim type As Utilities.DeviceDataType = Utilities.DeviceDataType.Text
                    Dim asciiValue As String = ""

                    Try
                        key = request.KVPairs(j).Key
                        hexValue = Utilities.BinaryUtils.ByteArrayToHex(request.KVPairs(i).Buffer, False)
                        type = request.KVPairs(j).Type
                        asciiValue = Utilities.BinaryUtils.ConvertHexToAscii(hexValue, type, True)
                        ' File and Character values are appended to the existing Value, so
                        ' decoding the same request again adds to the earlier text; other types
                        ' replace it. Example: a File pair holding "AB" that decodes to "CD" ends
                        ' as "ABCD".
                        If type = Utilities.DeviceDataType.File Or type = Utilities.DeviceDataType.Character Then
                            request.KVPairs(j).Value &= asciiValue
                        Else
                            request.KVPairs(j).Value = asciiValue
                        End If
                        ' A Character whose decoded text is a single NUL character is stored as
                        ' "0".
                        If type = Utilities.DeviceDataType.Character AndAlso asciiValue = ChrW(0) Then
                            request.KVPairs(j).Value = "0"
                        End If
                    Catch ex As Exception
                        ' A failing pair is logged with its key and hex, and the loop moves on to
                        ' the next pair.
                        log.Verbose(String.Format("{0}: HandleMultiReadKeyPacket ERROR, Key = {1}, Value = &H{2}.", request.Description, key, hexValue))
                        log.Error(ex)
                    End Try
                    Exit For
                Next
            Next

        Else
            log.InfoFormat("{0}: ERROR, Packet Did Not Contain KeyValuePair(s).", request.Description)
        End If

        ' The result is True in every case; decode errors and an errored request show only in the
        ' log.
        Return success
    End Function

    ''' ----------------------------------------------------------------------------
    ''' <summary>
    ''' Requests a write of all keyvalues (settings) to the device
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' ----------------------------------------------------------------------------
    Public Class RequestSaveArgs

        ''' <summary>
        ''' All four flags default to False, which is what RequestActivate and RequestSave pass, so
        ''' RequestEditKey adds no save or activate key and saves nothing to memory.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Argument order is saveInMemory, requestActivate, requestSave, promptForSave, with
        ''' activate before save, so positional calls must follow it.
        ''' </summary>
        Public Sub New(ByVal saveInMemory As Boolean, ByVal requestActivate As Boolean, _
                       ByVal requestSave As Boolean, ByVal promptForSave As Boolean)
            _saveInMemory = saveInMemory
            _requestActivate = requestActivate
            _requestSave = requestSave
            _promptForSave = promptForSave
        End Sub

        Private _saveInMemory As Boolean
        Private _requestActivate As Boolean
        Private _requestSave As Boolean
        Private _promptForSave As Boolean

        ''' <summary>
        ''' When True, RequestEditKey passes the caller's original pairs to SaveDataToMemory after a
        ''' successful send.
        ''' </summary>
        Public Property SaveInMemory() As Boolean
            Get
                Return _saveInMemory
            End Get
            Set(ByVal value As Boolean)
                _saveInMemory = value
            End Set
        End Property

        ''' <summary>
        ''' When True, RequestEditKey appends the activate key with value "1" as the last pair.
        ''' </summary>
        Public Property RequestActivate() As Boolean
            Get
                Return _requestActivate
            End Get
            Set(ByVal value As Boolean)
                _requestActivate = value
            End Set
        End Property

        ''' <summary>
        ''' When True, RequestEditKey appends the save key, placed before any activate key.
        ''' </summary>
        Public Property RequestSave() As Boolean
            Get
                Return _requestSave
            End Get
            Set(ByVal value As Boolean)
                _requestSave = value
            End Set
        End Property

        ''' <summary>
        ''' When True, SavePrompt is shown first; any answer other than Yes omits the save key but
        ''' still sends the remaining pairs.
        ''' </summary>
        Public Property PromptForSave() As Boolean
            Get
                Return _promptForSave
            End Get
            Set(ByVal value As Boolean)
                _promptForSave = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Sends the request's pairs as an edit, optionally adding save and activate keys, and can
    ''' store the original pairs in memory once the edit succeeds.
    ''' </summary>
    Public Overridable Function RequestEditKey(ByVal e As RequestEventArgs, _
                                               ByVal saveArgs As RequestSaveArgs, _
                                               Optional ByVal bypassSecurity As Boolean = False, _
                                               Optional ByVal showTxEvents As Boolean = True, _
                                               Optional ByVal owner As System.Windows.Forms.ContainerControl = Nothing) As Boolean
        Dim success As Boolean = True

        Try
            ' Snapshots the caller's pairs before any keys are appended. Example: three settings
            ' with save and activate requested are sent as five pairs (settings, save, activate),
            ' while SaveDataToMemory gets only the three.
            Dim allSendData(e.Request.KVPairs.Length - 1) As DeviceData
            e.Request.KVPairs.CopyTo(allSendData, 0)

            If saveArgs.RequestSave Then
                Dim save As DialogResult = DialogResult.Yes
                If saveArgs.PromptForSave Then save = SavePrompt()
                If save = DialogResult.Yes Then
                    ' Append save key
                    Dim tempList(e.Request.KVPairs.Length) As DeviceData
                    e.Request.KVPairs.CopyTo(tempList, 0)
                    tempList(e.Request.KVPairs.Length) = New DeviceData("1", Services.SaveKey, Utilities.DeviceDataType.Unsigned8Bit)
                    With e.Request
                        ' A new RequestParameters is built with the same description, wait time
                        ' and ShowTxEvent, and e.Request now points to it, so the sent request is
                        ' a different object from the one the caller set.
                        e.Request = New RequestParameters(.Description, tempList, .WaitTimeMs, .ShowTxEvent)
                    End With
                End If
            End If
            If saveArgs.RequestActivate Then
                ' Append activate key
                Dim tempList(e.Request.KVPairs.Length) As DeviceData
                e.Request.KVPairs.CopyTo(tempList, 0)
                tempList(e.Request.KVPairs.Length) = New DeviceData("1", Services.ActivateKey, Utilities.DeviceDataType.Unsigned8Bit)
                With e.Request
                    e.Request = New RequestParameters(.Description, tempList, .WaitTimeMs, .ShowTxEvent)
                End With
            End If

            success = SendEditRequest(e, bypassSecurity, showTxEvents, owner)
            ' Memory is updated only after the device accepted the edit, including after any
            ' retries.
            If success AndAlso saveArgs.SaveInMemory Then
                SaveDataToMemory(allSendData)
            End If
        Catch ex As Exception
            ' Exceptions from anything above, such as a Nothing saveArgs or e.Request, are logged
            ' and returned as False.
            log.Error(ex)
            success = False
        End Try

        Return success
    End Function

    Public Overridable Function HandleEditResponse(ByVal response As IConnection.ResponseParameters, _
                                                   ByVal e As RequestEventArgs) As Boolean
        ' The mapped error is recorded in e.Diagnostics so that HandleErrors can act on it; the
        ' derived GetErrorCode maps the response code.
        If response.ResponseHadError Then
            e.Diagnostics.AddDeviceError(Me.GetErrorCode(response.ResponseCode))
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Sends the activate key alone as an edit with a fixed 10000 ms wait and an empty
    ''' RequestSaveArgs, so no further keys are appended.
    ''' </summary>
    Public Overridable Function RequestActivate(ByVal e As RequestEventArgs, _
                                                Optional ByVal bypassSecurity As Boolean = False, _
                                                Optional ByVal showTxEvents As Boolean = True) As Boolean
        Dim value As Boolean = True
        Try
            Dim activateSendData As DeviceData = New DeviceData("1", Services.ActivateKey, Utilities.DeviceDataType.Unsigned8Bit)
            Dim request As New RequestParameters("RequestActivate", activateSendData, 10000, showTxEvents)
            log.VerboseFormat("{0} activated", e.DeviceDescription)
            e.Request = request
            value = Me.RequestEditKey(e, New RequestSaveArgs(), bypassSecurity)
        Catch ex As Exception
            log.Error(ex)
            value = False
        End Try
        Return value
    End Function


    ''' <summary>
    ''' Writes the save key, after an optional Yes/No prompt, as a single-pair edit; canceled
    ''' separates a declined prompt from a failed send, since both return False.
    ''' </summary>
    Public Overridable Function RequestSave(ByVal e As RequestEventArgs, _
                                            Optional ByRef canceled As Boolean = False, _
                                            Optional ByVal bypassSecurity As Boolean = False, _
                                            Optional ByVal showTxEvents As Boolean = True, _
                                            Optional ByVal waitTimeMs As Integer = 3000, _
                                            Optional ByVal promptForSave As Boolean = True, _
                                            Optional ByVal owner As System.Windows.Forms.ContainerControl = Nothing) As Boolean

        ' Reset first, so an exception or a failed send leaves canceled False.
        canceled = False

        Dim value As Boolean
        Try
            ' ask about saving the settings to be permanent and do it
            Dim save As DialogResult = DialogResult.Yes
            If promptForSave Then save = SavePrompt()
            If save = DialogResult.Yes Then

                Dim activateSendData As DeviceData = New DeviceData("1", Services.SaveKey, Utilities.DeviceDataType.Unsigned8Bit)
                Dim request As New RequestParameters("RequestSave", activateSendData, waitTimeMs, showTxEvents)
                log.VerboseFormat("Data Saved in {0}.", e.DeviceDescription)
                e.Request = request
                value = Me.RequestEditKey(e, New RequestSaveArgs(), bypassSecurity, showTxEvents, owner)
            Else
                canceled = True
                value = False
            End If
        Catch ex As Exception
            log.Error(ex)
            value = False
        End Try
        Return value
    End Function

#End Region
#Region "Private Methods"

    ''' <summary>
    ''' Returns the answer to the save question; RequestEditKey and RequestSave send the save key
    ''' only on Yes.
    ''' </summary>
    Public Overridable Function SavePrompt() As DialogResult
        Return Utilities.CustomMessageBoxController.ShowMessage(ml_string(85, "Would you like to save the device settings?"), ml_string(86, "This will save all device settings to non-volatile memory."), _
                                                           ml_string(754, "Save Settings In Device?"), MessageBoxButtons.YesNo, MessageBoxIcon.Question, True, True)
    End Function

    ''' ----------------------------------------------------------------------------
    ''' <summary>
    ''' Restarts the Rx and Tx thread.
    ''' </summary>
    ''' <remarks></remarks>
    ''' ----------------------------------------------------------------------------
    Protected Overridable Sub RestartCommThreads()
        ' Called after timeouts in the request methods and in SendEditRequest.
        Me._services.ResetDeviceComms()
    End Sub

    ''' <summary>
    ''' Cancels the connection's access request unless PromptForLogOn returns True; the prompt gets
    ''' no owner and no request args.
    ''' </summary>
    Private Sub _service_AccessRequested(ByVal e As System.ComponentModel.CancelEventArgs) Handles _comm.AccessRequested
        e.Cancel = Not (PromptForLogOn(Nothing, Nothing, "Log In"))
    End Sub

    Private Function GetErrorCodeMessage(ByVal errcode As Integer) As String
        ' The derived GetErrorCode does the lookup; an unknown code or a blank name yields an
        ' empty string without logging.
        Dim ec As ErrorCodeCollection.ErrorCode = Me.GetErrorCode(errcode)
        If ec Is Nothing OrElse String.IsNullOrWhiteSpace(ec.Name) Then
            Return ""
        Else
            log.Error(String.Format("Error code {0}: Name = {1}, Description = {2}", errcode, ec.Name, ec.Description))
            Return ec.Name
        End If
    End Function

    ''' <summary>
    ''' Sends an edit and retries while HandleErrors reports the error as dealt with, for at most
    ''' ten sends in all.
    ''' </summary>
    Private Function SendEditRequest(ByVal e As RequestEventArgs, Optional ByVal bypassSecurity As Boolean = False, Optional ByVal showTxEvents As Boolean = True, Optional ByVal owner As System.Windows.Forms.ContainerControl = Nothing) As Boolean
        Dim success As Boolean = False
        Dim shouldRetry As Boolean = False
        Dim retries As Integer = 0

        Do
            ' Both flags are reset on each pass so a retry decision from the previous attempt
            ' cannot carry over.
            success = False : shouldRetry = False
            Me.InitRequest(e.Request, CommandPacket.Commands.Edit, e.DeviceDescription, bypassSecurity)
            ' An error flagged by InitRequest ends the loop at once with False.
            If e.Request.ResponseHadError Then Exit Do
            ' An earlier attempt's device errors are dropped, so HandleErrors reads this reply's.
            e.Diagnostics.ClearDeviceErrors()

            Dim resp As IConnection.ResponseParameters = Me.GetPacket(e.Request, showTxEvents)
            ' Only a request timeout resets comms here, and shouldRetry stays False so the loop
            ' ends with False; a connection timeout goes through HandleEditResponse and
            ' HandleErrors instead.
            If resp.ResponseState = CommMetrics.CommState.RequestTimeout Then 'timeout
                success = False
                RestartCommThreads()
            Else
                If Me.HandleEditResponse(resp, e) Then
                    success = True
                Else
                    ' The response's errorKeys let HandleErrors name the out-of-range settings.
                    shouldRetry = Me.HandleErrors(e, owner, resp.errorKeys)
                    If shouldRetry AndAlso retries < _MAX_RETRY_ATTEMPTS Then
                        retries += 1
                        Dim retryWait As Integer
                        'Use different waittime for each different retry attempt
                        Select Case retries
                            Case 1, 2 : retryWait = 500
                            Case 3, 4 : retryWait = _RETRY_WAITTIME_MS
                            Case 5, 6 : retryWait = 1500
                            Case 7, 8 : retryWait = 2000
                            Case 9, 10 : retryWait = 2500
                            Case Else : retryWait = _RETRY_WAITTIME_MS
                        End Select
                        System.Threading.Thread.Sleep(retryWait)
                        log.InfoFormat("SendEditRequest Retry Attempt #{0}", retries)
                    End If
                End If
            End If
        Loop While (Not success) AndAlso (shouldRetry AndAlso retries < _MAX_RETRY_ATTEMPTS)

        Return success
    End Function


    ''' <summary>
    ''' Checks whether a diagnostic error occurred, and handles the errors accordingly. 
    ''' </summary>
    ''' <returns>True if errors were handled and retry is required, False if no errors occurred or retry is not possible</returns>
    Private Function HandleErrors(ByVal e As RequestEventArgs, _
                                  Optional ByVal owner As System.Windows.Forms.ContainerControl = Nothing, _
                                  Optional ByVal errorKeys As List(Of KeyValuePair) = Nothing) As Boolean
        ' Returns True only when an ACCESS ERROR is followed by a login that succeeds and is not
        ' cancelled, or when SAVING IN PROGRESS is met, in either case before the scan stops.
        Dim handled As Boolean = False
        If e.Diagnostics.DeviceErrorCount > 0 Then
            For Each ec As ErrorCodeCollection.ErrorCode In e.Diagnostics.DeviceErrorCodes
                ' Names are matched after trimming and upper-casing, so differences in case or
                ' padding in the device's error name still match.
                Select Case ec.Name.Trim.ToUpper
                    ' The scan stops at the first access error either way, so later codes in the
                    ' list are not examined.
                    Case "ACCESS ERROR"
                        If PromptForLogOn(owner, e) AndAlso Not e.Cancelled Then
                            ' bypass the access error
                            handled = True
                            Exit For
                        End If
                        Exit For
                    Case "SAVING IN PROGRESS"
                        handled = True ' bypass the saving in progress, this is automatic and doesn't need to be logged
                        Exit For
                    ' LOGIN FAILED and OTHER RESTRICTED USER ONLINE stop the scan with no retry
                    ' and no diagnostic added.
                    Case "LOGIN FAILED"
                        Exit For
                    Case "OTHER RESTRICTED USER ONLINE"
                        Exit For
                    ' OPERATION NOT PERMITTED and unrecognised codes add an unhandled error with
                    ' their description, and the scan continues.
                    Case "OPERATION NOT PERMITTED"
                        e.Diagnostics.AddUnhandledError(ec.Description, True)
                    ' Pickup and settings-group-change errors show a warning box and mark the
                    ' request cancelled, which also blocks an access-error retry later in the same
                    ' scan.
                    Case "PICKUP ERROR"
                        Dim strTitle As String = ml_string(755, "Settings Group Change Request Not Allowed")
                        Dim strHeader1 As String = ml_string(756, "A system Pickup is in process.")
                        Dim strHeader2 As String = ml_string(757, "Please try again in a few minutes.")
                        Dim strMessage As String = String.Format("{0}  {1}", strHeader1, strHeader2)
                        Utilities.CustomMessageBoxController.ShowMessage(owner, strMessage, _
                                                                         "", strTitle, _
                                                                         MessageBoxButtons.OK, _
                                                                         MessageBoxIcon.Warning, False, True)
                        e.Cancelled = True
                    Case "SGC ON ERROR"
                        Dim strTitle As String = ml_string(755, "Settings Group Change Request Not Allowed")
                        Dim strHeader1 As String = ml_string(758, "A system Settings Group change is already in process.")
                        Dim strHeader2 As String = ml_string(757, "Please try again in a few minutes.")
                        Dim strMessage As String = String.Format("{0}  {1}", strHeader1, strHeader2)
                        Utilities.CustomMessageBoxController.ShowMessage(owner, strMessage, _
                                                                         "", strTitle, _
                                                                         MessageBoxButtons.OK, _
                                                                         MessageBoxIcon.Warning, False, True)
                        e.Cancelled = True
                    Case "OUT OF RANGE"
                        ' OUT OF RANGE adds a heading and then one line per rejected setting,
                        ' using the derived display name; without errorKeys nothing is added.
                        If errorKeys IsNot Nothing Then
                            e.Diagnostics.AddUnhandledError("The following settings are out of range.", False)
                            Dim keysListString As New System.Text.StringBuilder
                            For Each kvp As KeyValuePair In errorKeys
                                keysListString.AppendLine(GetSettingName(kvp.Key.ToString))
                            Next
                            e.Diagnostics.AddUnhandledError(keysListString.ToString, False)
                        End If
                    Case Else
                        e.Diagnostics.AddUnhandledError(ec.Description, True)
                End Select
            Next
        End If

        Return handled
    End Function

    ''' <summary>
    ''' Carries inputs and results between ReadFile or SendFile and their tasks; the task writes
    ''' Success and, for reads, Buffer, and the caller reads them after the view returns.
    ''' </summary>
    Public Class TransferFileParams
        Public EventArgs As RequestEventArgs
        Public BypassSecurity As Boolean
        Public Success As Boolean
        Public Buffer() As Byte
        Public SaveArgs As RequestSaveArgs
        ''' <summary>
        ''' Defaults to True; ReadFile sets it from its appendDataToBuffer argument.
        ''' </summary>
        Private _appendDataToBuffer As Boolean = True

        Public Property AppendDataToBuffer() As Boolean
            Get
                Return _appendDataToBuffer
            End Get
            Set(ByVal value As Boolean)
                _appendDataToBuffer = value
            End Set
        End Property
    End Class

#Region "Background Tasks"
    ''' <summary>
    ''' Runs as the status view's task, or inline when the view is already visible; if state is not
    ''' a TransferFileParams, the task closes the form and returns without setting any results.
    ''' </summary>
    Private Sub ReceiveFileTask(ByVal closeFormDelegate As Utilities.WaitView.CloseFormDelegate, ByVal view As Utilities.IStatusView, ByVal state As Object)
        _view = view
        Dim params As TransferFileParams
        Try
            params = CType(state, TransferFileParams)
            params.Success = False
        Catch ex As Exception
            log.Error(ex)
            If closeFormDelegate IsNot Nothing Then closeFormDelegate.Invoke()
            Return
        End Try

        Try
            With params
                ' Tx events are always shown here, regardless of the caller's setting.
                .Success = RequestReadKey(.EventArgs, .BypassSecurity, True)
                If .Success Then
                    ' The file bytes come only from the first pair, the single File pair that
                    ' ReadFile built, and FileBytesReceived subscribers get that same array.
                    .Buffer = .EventArgs.Request.KVPairs(0).Buffer
                    RaiseEvent FileBytesReceived(.Buffer)
                End If
            End With
        Catch ex As Exception
            log.Error(ex)
            params.Success = False
        Finally
            ' The close delegate is invoked on every exit path so a modal view can close; it is
            ' Nothing in the inline case.
            If closeFormDelegate IsNot Nothing Then closeFormDelegate.Invoke()
        End Try
    End Sub


    ''' <summary>
    ''' Sends the file as an edit using the save and activate flags from SaveArgs, and switches the
    ''' connection to its alternate progress calculation during the send.
    ''' </summary>
    Private Sub SendFileTask(ByVal closeFormDelegate As Utilities.WaitView.CloseFormDelegate, ByVal view As Utilities.IStatusView, ByVal state As Object)
        _view = view
        Dim altProgress As Boolean = _comm.Connection.UseAltProgressCalculation
        ' The previous setting is saved first and restored in Finally, so the switch lasts only
        ' for this transfer.
        _comm.Connection.UseAltProgressCalculation = True
        Dim params As TransferFileParams
        Try
            params = CType(state, TransferFileParams)
            params.Success = False
        Catch ex As Exception
            log.Error(ex)
            If closeFormDelegate IsNot Nothing Then closeFormDelegate.Invoke()
            Return
        End Try

        Try
            With params
                ' No owner is passed, so any login prompt or warning box raised by HandleErrors
                ' during the send has no owner form.
                .Success = RequestEditKey(.EventArgs, .SaveArgs, .BypassSecurity, True, Nothing)
            End With


        Catch ex As Exception
            log.Error(ex)
            params.Success = False
        Finally
            _comm.Connection.UseAltProgressCalculation = altProgress
            If closeFormDelegate IsNot Nothing Then closeFormDelegate.Invoke()
        End Try
    End Sub
#End Region

#End Region

End Class
