Imports System.IO
Imports System.IO.Ports
Imports System.Threading
Imports Basler.Utilities
Imports System.Timers

''' <summary>
''' Frames a serial link with numbered data frames, ACKs and a reset frame. Reads and writes
''' coordinate through SyncFlags and polling loops rather than locks. Bytes received past what a
''' caller asked for are kept in _remainingRxData and handed out first on the next read.
''' </summary>
Public Class SerialProtocolFraming
  Implements IProtocolFraming
  Implements IProtocolFramingEvents

  Public Const ACK_TIMEOUT_VALUE As Integer = 1000
  Public Const ACK_TIMEOUT_VALUE_LONG_PROCESS As Integer = 1000
  Public Const PRE_RECEIVER_SLEEP_DELAY As Integer = 10
  Public Const RECEIVER_SLEEP_TIMEOUT As Integer = 200
  Public Const DATA_FRAME_DESC As String = "Data"
  Public Const ACK_FRAME_DESC As String = "ACK"

  ''' <summary>
  ''' These flags are polled in sleep loops on caller threads and changed by timer callbacks. A wait
  ''' ends only when some other path changes the flag it watches.
  ''' </summary>
  Public Structure SyncFlags
    Public BlockSender As Boolean
    Public BlockReceiver As Boolean
    Public AckReceived As Boolean
    Public AckExpected As Boolean
    Public SendAck As Boolean
    Public Retransmitting As Boolean
    Public FinalRequestSent As Boolean
    Public ReceivingData As Boolean
  End Structure

  ' ******* connnection and metrics *****
  Private _conn As SerialPort
  Private _metrics As CommMetrics

  ' ******* tracking variables *********
  Private WithEvents _framingMethods As New ProtocolFramingMethods()
  Private _remainingRxData() As Byte
  Private _readBuffer As MemoryStream
  Private _seq As New SequenceController()
  Private WithEvents _ackTimer As System.Timers.Timer
  ''' <summary>
  ''' When this 200 ms timer elapses it clears ReceivingData. That lets WaitUntilSenderUnblocked
  ''' stop waiting while a ReadUntilSize is parked between frames.
  ''' </summary>
  Private WithEvents _receiverSleepTimer As New System.Timers.Timer(RECEIVER_SLEEP_TIMEOUT)
  Private _waitingForAck As Boolean = True
  Private _syncFlags As New SyncFlags
  ''' <summary>
  ''' Set only by StartNewConnection. ReadUntilSize (with waitUntilReady) blocks until it is set.
  ''' </summary>
  Private _startReading As Boolean = False
  Private _showSenderReceiverEvents As Boolean = False
  Private _highLevelResetRequested As Boolean = False
  Private _receiverSleepTimerEnabled As Boolean = False
  Private _connIsClosing As Object = Nothing

  ' ******* events *********
  Public Event DataFrameReceived(ByVal dataFrame() As Byte, ByVal timeStamp As DateTime) Implements IProtocolFramingEvents.DataFrameReceived
  Public Event AckFrameReceived(ByVal ackFrame() As Byte, ByVal timeStamp As DateTime) Implements IProtocolFramingEvents.AckFrameReceived
  Public Event DataFrameSent(ByVal dataFrame() As Byte, ByVal timeStamp As DateTime) Implements IProtocolFramingEvents.DataFrameSent
  Public Event AckFrameSent(ByVal ackFrame() As Byte, ByVal timeStamp As DateTime) Implements IProtocolFramingEvents.AckFrameSent
  Public Event RetransmitSent(ByVal retransmitFrame() As Byte, ByVal timeStamp As DateTime) Implements IProtocolFramingEvents.RetransmitSent
  Public Event ResetFrameSent(ByVal resetFrame() As Byte, ByVal timeStamp As DateTime) Implements IProtocolFramingEvents.ResetFrameSent
  Public Event InvalidFrameSizeReceived(ByVal invalidFrame() As Byte, ByVal timeStamp As DateTime) Implements IProtocolFramingEvents.InvalidFrameSizeReceived
  Public Event SofNotFound(ByVal invalidFrame() As Byte, ByVal timeStamp As DateTime) Implements IProtocolFramingEvents.SofNotFound

  Public Property HighLevelResetRequested() As Boolean Implements IProtocolFraming.HighLevelResetRequested
    Get
      Return _highLevelResetRequested
    End Get
    Set(ByVal value As Boolean)
      _highLevelResetRequested = value
    End Set
  End Property

  Public Property ShowLLEvents() As Boolean
    Get
      Return _showSenderReceiverEvents
    End Get
    Set(ByVal value As Boolean)
      _showSenderReceiverEvents = value
    End Set
  End Property

  ''' <summary>
  ''' On a normal read the result counts the offset as well as the new bytes. For example, offset 4
  ''' plus a 10 byte payload returns 14. When stored extra bytes fully cover the request, it returns
  ''' size and touches no serial data.
  ''' </summary>
  Public Function ReadFrame(ByRef data() As Byte, ByVal offset As Integer, ByVal size As Integer) As Integer Implements IProtocolFraming.ReadFrame
    ' Receives a Frame. All data received will be stored in the data() buffer starting
    ' at the offset position.
    ' Returns the number of bytes received and stored in the data buffer.
    ' Returns -1 on error.

    Dim bytesRead As Integer = -1

    Try
      Dim numExtraDataBytes As Integer
      Dim rval As Integer = CheckRemainingData(data, offset, size, numExtraDataBytes)
      If rval > -1 Then Return rval

      WaitUntilReceiverUnblocked()

      BlockSender()

      ' An ACK still owed for the last write has to be consumed first. Otherwise that ACK frame
      ' would be read as the data frame.
      If _syncFlags.AckExpected Then
        _syncFlags.AckReceived = ReadUntilAck(True)
        _syncFlags.AckExpected = False
        If Not _syncFlags.AckReceived Then Exit Try
      End If

      ' numExtraDataBytes is nonzero only when stored bytes covered part of the request. For
      ' example, 3 stored and 8 requested puts new data at offset + 3.
      Dim postDataOffset As Integer = offset + numExtraDataBytes

      bytesRead = ReceiveData(data, postDataOffset, size)

    Catch ex As System.Threading.ThreadAbortException
      ' do nothing here.
    Catch ex As System.Threading.ThreadInterruptedException
      ' do nothing here
    Catch ex As Exception
      EventUtils.AddExceptionToEventLog(ex, True)
    Finally
      ' This runs on every exit, including the early return with stored data.
      UnblockSender()
    End Try

    Return bytesRead

  End Function

  ''' <summary>
  ''' Unlike ReadFrame, this keeps reading frames until size bytes are gathered. It does not unblock
  ''' the sender on exit, except before a requested reset.
  ''' </summary>
  Public Function ReadUntilSize(ByRef buffer() As Byte, ByVal offset As Integer, ByVal size As Integer, Optional ByVal waitUntilReady As Boolean = True) As Integer Implements IProtocolFraming.ReadUntilSize
    ' Receives a Frame. All data received will be stored in the data() buffer starting
    ' at the offset position.
    ' Returns the number of bytes received and stored in the data buffer.
    ' Returns -1 on error.
    ' Note that although size indicates the total amount of data to be read,
    ' if the LI value is not large enough to *include* size, the resulting
    ' message size returned will be less than the size indicated.

    Dim bytesRead As Integer = -1

    Try
      Dim numExtraDataBytes As Integer
      Dim rval As Integer = CheckRemainingData(buffer, offset, size, numExtraDataBytes)
      If rval > -1 Then Return rval

      Dim noAckReceived As Boolean = False

      Dim postDataOffset As Integer = offset + numExtraDataBytes

      ' Wait for the command to be ready to be read
      If waitUntilReady Then
        WaitUntilReadyToRead()
      End If

      Dim retried As Boolean = False
      Do

        WaitUntilReceiverReadyForData(noAckReceived)

        If noAckReceived Then
          Return -1
        Else
          StopReceiverSleepTimer()
          _syncFlags.ReceivingData = True

          retried = False
          ShowSenderReceiverEvent("Receiver is getting data...")
          bytesRead = ReceiveDataUntilSize(buffer, postDataOffset, size, retried)

          ' A reset requested while waiting cancels this read. After a successful reset the whole
          ' wait-and-read starts over.
          If _highLevelResetRequested Then
            ' must be processing previous write's ACK and got a reset request to cancel
            ' this read request.... we'll honor the request!
            _highLevelResetRequested = False
            UnblockSender()
            Dim resetSuccess As Boolean = RequestReset()
            If resetSuccess Then
              Continue Do
            End If
            Return -1
          ElseIf retried Then
            Continue Do
          End If
        End If

        Exit Do
      Loop
    Catch ex As System.Threading.ThreadAbortException
      ' do nothing here.
    Catch ex As System.Threading.ThreadInterruptedException
      ' do nothing here
    Catch ex As Exception
      EventUtils.AddExceptionToEventLog(ex, True)
    Finally
    End Try

    Return bytesRead

  End Function

  ''' <summary>
  ''' Returns the payload length, not the framed length on the wire. With waitUntilAck this blocks,
  ''' with no timeout, until a reader sets AckReceived.
  ''' </summary>
  Public Function WriteFrame(ByVal data() As Byte, ByVal dataOffset As Integer, ByVal dataSize As Integer, Optional ByVal waitUntilAck As Boolean = True) As Integer Implements IProtocolFraming.WriteFrame
    ' Sends or writes the Frame. All data will be stored in the data() buffer starting
    ' at the offset position.
    ' Returns the number of bytes written (sent) or -1 on error
    Dim bytesWritten As Integer = -1
    Try
      _metrics.State = CommMetrics.CommState.SerialFraming_WriteFrame
      WaitUntilSenderUnblocked()

      BlockSender()
      BlockReceiver()
      _syncFlags.AckExpected = True
      _syncFlags.FinalRequestSent = False
      ShowSenderReceiverEvent("Sender is sending data...")
      bytesWritten = SendDataFrame(data)
    Catch ex As Exception
      CommUtils.AddExceptionToEventLog(ex, True)
    Finally
      'after a write do we force the receiver to wait till the ACK is RXed
      UnblockReceiver()
      If waitUntilAck Then
        WaitUntilAckReceived()
        ShowSenderReceiverEvent("Sender is done waiting for Receiver to get ACK")
        ' Cleared so the next write waits for its own ACK. The retransmit count restarts per
        ' frame.
        _syncFlags.AckReceived = False
        _seq.ResetRetransmitCounter()
      End If
    End Try
    Return bytesWritten
  End Function

  Public Function RequestReset(Optional ByVal waitForSender As Boolean = True) As Boolean Implements IProtocolFraming.RequestReset

    Dim success As Boolean = True

    Try
      If waitForSender Then
        WaitUntilSenderUnblocked()
      End If

      BlockReceiver()
      BlockSender()
      success = SendResetFrame()

      ' Sleep for a moment to let other side process the reset request.
      Thread.Sleep(750)

      ' Read the ACK-to-Reset frame here.
      If Not ReadUntilAck(False, False) Then
        success = False
      End If

    Catch ex As Exception
      success = False
      CommUtils.AddExceptionToEventLog(ex, True)
    Finally
      UnblockReceiver()
      UnblockSender()
    End Try

    Return success

  End Function

  Public Sub StartNewConnection() Implements IProtocolFraming.StartNewConnection
    _waitingForAck = True
    _syncFlags.BlockSender = False
    _syncFlags.BlockReceiver = True
    _syncFlags.AckReceived = False
    _syncFlags.AckExpected = False
    _syncFlags.SendAck = False
    _syncFlags.Retransmitting = False
    ' True here so the early exit in WaitUntilSenderUnblocked cannot apply until a write clears
    ' it.
    _syncFlags.FinalRequestSent = True
    _syncFlags.ReceivingData = False
    BlockReceiver()
    _startReading = True
    ShowSenderReceiverEvent("SerialProtocolFraming.Receiver is ready to Read")
  End Sub

  Public Sub UnblockReceiver() Implements IProtocolFraming.UnblockReceiver
    _syncFlags.BlockReceiver = False
    ShowSenderReceiverEvent("Receiver is Unblocked")
  End Sub

  Public Sub UnblockSender() Implements IProtocolFraming.UnblockSender
    _syncFlags.BlockSender = False
    ShowSenderReceiverEvent("Sender is Unblocked")
  End Sub

  Public Sub BlockReceiver() Implements IProtocolFraming.BlockReceiver
    _syncFlags.BlockReceiver = True
    ShowSenderReceiverEvent("Receiver is Blocked")
  End Sub

  Public Sub BlockSender() Implements IProtocolFraming.BlockSender
    _syncFlags.BlockSender = True
    ShowSenderReceiverEvent("Sender is Blocked")
  End Sub

  Public Sub FinalRequestSent() Implements IProtocolFraming.FinalRequestSent
    _syncFlags.FinalRequestSent = True
  End Sub

  Public Sub Initialize(ByVal conn As SerialPort, ByVal metrics As CommMetrics, ByVal connIsClosing As Object, Optional ByVal isModem As Boolean = False)
    _connIsClosing = connIsClosing
    _conn = conn
    _metrics = metrics
    ClearRemainingData()
    If isModem Then
      _ackTimer = New System.Timers.Timer(ACK_TIMEOUT_VALUE)
    Else
      _ackTimer = New System.Timers.Timer(ACK_TIMEOUT_VALUE)
    End If
    _readBuffer = New MemoryStream()
  End Sub

  ''' <summary>
  ''' After this, ReadByte always reports no data because _readBuffer is Nothing.
  ''' </summary>
  Public Sub Destroy()
    _readBuffer.Close()
    _readBuffer = Nothing
  End Sub

  Public Sub ResetConnection(ByVal conn As SerialPort)
    _conn = conn
  End Sub

  Public Sub ClearRemainingData()
    _remainingRxData = BinaryUtils.GetNullBuffer()
  End Sub

  Private Sub ShowSenderReceiverEvent(ByVal message As String)
    If _showSenderReceiverEvents Then
      EventUtils.AddEventForTesting(message)
    End If
  End Sub

  Private Function CheckRemainingData(ByVal data() As Byte, ByVal dataOffset As Integer, ByVal dataSize As Integer, ByRef remainingDataSize As Integer) As Integer
    ' This function will check to see if there is any existing data
    ' remaining from a previous ReadUntilSize operation.
    ' If there is, that data will be stored at (data + dataOffset).
    ' Returns either the amount of data read, or -1 if no data remains.
    If _remainingRxData.Length > 0 Then
      Dim dataToCopy() As Byte = BinaryUtils.GetNewBuffer(_remainingRxData, _remainingRxData.Length, 0, 0)

      Array.Copy(dataToCopy, 0, data, dataOffset, Math.Min(dataToCopy.Length, dataSize))
      If dataToCopy.Length > dataSize Then
        Dim startIndex As Integer = dataToCopy.Length - dataSize
        _remainingRxData = BinaryUtils.GetNewBuffer(dataToCopy, startIndex, dataSize, 0)
      Else
        _remainingRxData = BinaryUtils.GetNullBuffer()

        If dataSize > dataToCopy.Length Then
          remainingDataSize = dataToCopy.Length
          Return -1
        End If
      End If
      ShowSenderReceiverEvent("Remaining Data:  " & BinaryUtils.ByteArrayToHex(dataToCopy, False))
      Return dataSize
    End If
    Return -1
  End Function

  ''' <summary>
  ''' Takes the last extraDataSize bytes of buffer. For example, a 12 byte buffer with 4 extra
  ''' starts at index 8.
  ''' </summary>
  Private Sub SaveRemainingData(ByVal buffer As Byte(), ByVal extraDataSize As Integer)
    Dim extraData(extraDataSize - 1) As Byte

    Dim existingDataLength As Integer = _remainingRxData.Length
    Dim dataStartIndex As Integer = buffer.Length - extraDataSize

    extraData = BinaryUtils.GetNewBuffer(buffer, extraDataSize, dataStartIndex, 0)
    _remainingRxData = BinaryUtils.GetNewBuffer(extraData, existingDataLength + extraDataSize, 0, existingDataLength)
  End Sub

  ''' <summary>
  ''' Returns -1 on a read error, a requested reset, or a frame that fails to parse. Without
  ''' waitUntilDataIsAvailable, it returns whatever raw bytes arrived so far with eofFound False.
  ''' returnFullFrame skips parsing so the caller can reassemble and parse the frame itself.
  ''' </summary>
  Private Function ReadUntilEndOfFrame(ByRef buffer() As Byte, Optional ByVal waitUntilDataIsAvailable As Boolean = True, Optional ByVal returnFullFrame As Boolean = False, Optional ByRef eofFound As Boolean = False, Optional ByVal description As String = "", Optional ByRef duplicateReceived As Boolean = False) As Integer
    Dim stream As New MemoryStream()
    Dim byteRead As Integer = 0

    Dim escapeFoundLastTime As Boolean = False
    Dim value As Byte

    eofFound = False
    While Not eofFound
      byteRead = ReadByte(value)
      If byteRead = 1 Then
        ' we have the next byte in the stream, so process it.
        If escapeFoundLastTime Then
          ' escape still needs to be prepended, so write it here...
          stream.WriteByte(value)
          escapeFoundLastTime = False
        ElseIf ProtocolFramingMethods.IsEndOfFrame(value, stream, escapeFoundLastTime) Then
          eofFound = True
        End If
      ElseIf byteRead = 0 Then
        ' no data is *currently* available.
        If Not waitUntilDataIsAvailable Then
          Exit While
        End If

        WaitUntilDataAvailable()
        ' A reset request is the only thing that ends this wait without data.
        If _highLevelResetRequested Then
          Return -1
        End If
      End If
      If byteRead < 0 Then
        ' Exception of some kind occurred.
        Return -1
      End If

      byteRead = 0
    End While

    Dim message() As Byte = stream.ToArray()
    Dim data() As Byte = New Byte() {}
    If eofFound Then
      If description = DATA_FRAME_DESC Then
        RaiseEvent DataFrameReceived(message, Now())
      ElseIf description = ACK_FRAME_DESC Then
        RaiseEvent AckFrameReceived(message, Now())
      End If
      If returnFullFrame Then
        data = message
      Else
        Dim options As Byte
        If _framingMethods.ParseFrame(message, data, options) Then
          ParseForSequence(options, True, duplicateReceived)
        Else
          CommUtils.AddEventForTesting("Failed parsing frame. data is length: " & data.Length)
          Return -1
        End If
      End If

    Else
      data = message
    End If

    buffer = data

    stream.Flush()
    stream.Close()
    stream = Nothing

    Return buffer.Length

  End Function

  Private Sub WaitUntilDataAvailable()
    Const onePass As Integer = 5
    Dim bytesWaiting As Integer = 0

    If _conn.IsOpen Then
      bytesWaiting = _conn.BytesToRead
    End If

    Do While bytesWaiting <= 0
      Thread.Sleep(onePass)
      If _conn.IsOpen Then
        bytesWaiting = _conn.BytesToRead
        If _highLevelResetRequested Then
          Return
        End If
      End If
    Loop
  End Sub

  Private Sub WaitUntilDataAvailableOrAckExpected()
    Const onePass As Integer = 5
    Dim bytesWaiting As Integer = 0

    If _conn.IsOpen Then
      bytesWaiting = _conn.BytesToRead
    End If

    Do While bytesWaiting <= 0 And Not _syncFlags.AckExpected
      Thread.Sleep(onePass)
      If _conn.IsOpen Then
        bytesWaiting = _conn.BytesToRead
      End If
    Loop
  End Sub

  Private Function IsDataAvailable(ByVal maxNumOfOneMsWaits As Integer) As Boolean
    Dim dataAvailable As Boolean = False
    For i As Integer = 1 To maxNumOfOneMsWaits
      If _conn.BytesToRead > 0 Then
        dataAvailable = True
        Exit For
      End If
      Thread.Sleep(1)
    Next
    Return dataAvailable
  End Function

  Private Function ParseForSequence(ByVal options As Byte, Optional ByVal incTxSeqCount As Boolean = True, Optional ByRef duplicateReceived As Boolean = False) As Boolean
    Dim sequenceOkay As Boolean = False
    Dim optionType As Integer
    ' Bit 0 is the sequence bit and bits 7..6 are the option type. For example, &HC1 gives type 3
    ' with sequence 1.
    Dim rxSeq As Integer = options And &H1    ' only first bit is important here
    optionType = options And &HC0
    optionType >>= 6

    ' We use the leftmost two bits of the option byte to denote the type of option this is.
    Select Case optionType
      Case ProtocolFramingMethods.OptionTypes.AckFrame
        ' We only care about the sequence bit at this point.
        If rxSeq = _seq.TxSeqCount Then
          sequenceOkay = True
          If incTxSeqCount Then
            _seq.IncrementTxSeqCount()
          End If
        Else
          If Not _seq.MaxRetransmissionsReached() Then
            RetransmitRequest()
          End If
        End If

      Case ProtocolFramingMethods.OptionTypes.DataFrame
        ' This is a DataFrame, so check the sequence.
        ' If the rx seq is not the one expected, send an ack with the
        ' expected sequence and don't touch the data in the frame.
        ' Otherwise, increment the sequence count, send an ACK
        ' and process the frame.
        If Not _syncFlags.AckExpected Then
          If rxSeq = _seq.RxSeqCount Then
            ' We already got this one, and sent an ACK,
            ' but we must've missed the ACK, so send it again
            SendAckFrame()
            duplicateReceived = True
          Else
            _seq.SetRxSeqCount(rxSeq)
            SendAckFrame()
          End If
        End If

      Case ProtocolFramingMethods.OptionTypes.Reset
        sequenceOkay = True

      Case Else
        ' An unknown option type waits out the ACK timer and reports failure.
        WaitUntilAckTimerDone()

    End Select

    Return sequenceOkay

  End Function

  Private Function ReadUntilAck(Optional ByVal incTxSeqCount As Boolean = True, Optional ByVal retransmitIfNeeded As Boolean = True) As Boolean
    Dim ackProcessed As Boolean = False
    Dim endOfFrameFound As Boolean = False
    Dim remainingBuffer() As Byte = New Byte() {}
    Dim data() As Byte = New Byte() {}
    Dim stream As New MemoryStream()
    StartAckTimer()
    ' The loop ends when the timer's Elapsed handler disables it, or when a full frame is seen.
    ' Partial chunks are joined in stream and parsed once as one frame.
    While _ackTimer.Enabled And Not endOfFrameFound
      Dim buffer() As Byte = New Byte() {}
      If ReadUntilEndOfFrame(buffer, False, True, endOfFrameFound, ACK_FRAME_DESC) < 0 Then
        Return False
      End If
      If buffer.Length > 0 Then
        stream.Write(buffer, 0, buffer.Length)
      End If
    End While
    If endOfFrameFound Then
      Dim options As Byte
      data = stream.ToArray
      If _framingMethods.ParseFrame(data, remainingBuffer, options) Then
        ackProcessed = ParseForSequence(options, incTxSeqCount)
      Else
        WaitUntilAckTimerDone()
      End If

      If ackProcessed Then  'See If we got the ACK for last command
        _syncFlags.AckExpected = False
      Else
        ' Reaching the retransmit limit clears AckExpected, which ends the retry loop in
        ' WaitUntilReceiverReadyForData. A retransmit sets AckExpected again and keeps that loop
        ' running.
        If _seq.MaxRetransmissionsReached() Then
          _syncFlags.AckExpected = False
        Else
          If retransmitIfNeeded Then
            RetransmitRequest()
          End If
        End If
      End If
    Else ' timed out
      'this assumes that the input buffer will be emptied when the retransmit request happens.
      If _seq.MaxRetransmissionsReached() Then
        _syncFlags.AckExpected = False
      Else
        If retransmitIfNeeded Then
          RetransmitRequest()
        End If
      End If
    End If

    stream.Flush()
    stream.Close()
    stream = Nothing
    Return ackProcessed
  End Function

  Private Sub WaitUntilAckReceived()
    While Not _syncFlags.AckReceived
      Thread.Sleep(1)
    End While
  End Sub

  Private Sub WaitUntilAckTimerDone()
    While _ackTimer.Enabled
      Thread.Sleep(1)
    End While
  End Sub

  Private Sub WaitUntilSenderUnblocked()
    While _syncFlags.BlockSender
      ' This loop has no sleep. It spins until the sender flag is cleared or the ReadUntilSize
      ' case below applies.
      If (Not _syncFlags.FinalRequestSent) _
        AndAlso (Not _syncFlags.ReceivingData) _
        AndAlso (Not _receiverSleepTimerEnabled) Then
        ' In this case, we are in the process of
        ' doing a ReadUntilSize and we have written something without
        ' receiving the next part of what we just wrote before
        ' the ReadUntilSize timer expired
        ' We need to exit here so that we know something
        ' was written to know what to read next...
        Exit While
      End If
    End While
  End Sub

  Private Sub WaitUntilReceiverUnblocked()
    While _syncFlags.BlockReceiver
      Thread.Sleep(1)
    End While
  End Sub

  Private Sub WaitUntilReadyToRead()
    While Not _startReading
      Thread.Sleep(1)
    End While
  End Sub

  Private Sub WaitUntilReceiverReadyForData(ByRef noAckReceived As Boolean)
    noAckReceived = False
    Do
      WaitUntilReceiverUnblocked()
      If _syncFlags.AckExpected Then
        Dim ackReceived As Boolean = False
        ShowSenderReceiverEvent("Receiver is getting ACK...")
        ' This exits only once AckExpected is cleared, by an accepted ACK or by the retransmit
        ' limit. ackReceived holds the result of the last attempt only.
        While _syncFlags.AckExpected
          ' We should make sure that we get the ACK before starting the
          ' data.  Retransmit if not successful and keep trying
          ' until received ack.
          ackReceived = ReadUntilAck()
        End While

        ' Set even when no ACK arrived, so a writer blocked in WaitUntilAckReceived is released.
        _syncFlags.AckReceived = True
        If ackReceived Then
          Exit Do
        Else
          UnblockSender()
          ' The loop repeats after the reset. noAckReceived carries the reset result to the caller
          ' once the loop exits.
          If RequestReset() Then
            noAckReceived = False
          Else
            noAckReceived = True
          End If
        End If

      Else
        StartReceiverSleepTimer()
        ShowSenderReceiverEvent("Receiver is waiting (sleeping)...")
        ' This wakes on incoming bytes or on a writer setting AckExpected. In the latter case the
        ' loop goes back to read that ACK before any data.
        WaitUntilDataAvailableOrAckExpected()
        If Not _syncFlags.AckExpected Then
          Exit Do
        End If
      End If
    Loop
  End Sub

  Private Sub SendAckFrame()
    Try
      Dim ackFrame() As Byte = New Byte() {}
      Dim remainingBuffer() As Byte = New Byte() {}
      If Not ProtocolFramingMethods.FormatFrame(remainingBuffer, ackFrame, _seq.RxSeqCount, ProtocolFramingMethods.OptionTypes.AckFrame) Then
        Return
      End If

      _conn.Write(ackFrame, 0, ackFrame.Length)
      RaiseEvent AckFrameSent(ackFrame, Now())
      _syncFlags.SendAck = False
    Catch ex As Exception
      CommUtils.AddExceptionToEventLog(ex, True)
    End Try
  End Sub

  Private Function SendDataFrame(ByVal data() As Byte) As Integer
    Dim bytesWritten As Integer = -1
    Try
      Dim dataFrame() As Byte = New Byte() {}
      If Not ProtocolFramingMethods.FormatFrame(data, dataFrame, _seq.TxSeqCount, ProtocolFramingMethods.OptionTypes.DataFrame) Then
        Return -1
      End If

      _conn.Write(dataFrame, 0, dataFrame.Length)
      RaiseEvent DataFrameSent(dataFrame, Now())
      ' The framed bytes are stored so RetransmitRequest can resend them unchanged.
      _seq.SetDataFrameRequest(dataFrame)
      bytesWritten = data.Length
      _syncFlags.AckExpected = True
    Catch ex As Exception
      CommUtils.AddExceptionToEventLog(ex, True)
      bytesWritten = -1
    End Try
    Return bytesWritten
  End Function

  Private Function SendResetFrame() As Boolean
    Dim success As Boolean = True
    Try
      Dim resetFrame() As Byte = New Byte() {}
      Dim remainingBuffer() As Byte = New Byte() {}
      If Not ProtocolFramingMethods.FormatFrame(remainingBuffer, resetFrame, 0, ProtocolFramingMethods.OptionTypes.Reset) Then
        Return False
      End If

      ' Stale bytes are dropped from the port buffers so they cannot be taken as the reply to the
      ' reset.
      _conn.DiscardInBuffer()
      _conn.DiscardOutBuffer()

      _conn.Write(resetFrame, 0, resetFrame.Length)
      RaiseEvent ResetFrameSent(resetFrame, Now())
      ' The reset frame is built with sequence 0. It becomes the frame a retransmit would resend.
      _seq.ResetAll()
      _seq.SetDataFrameRequest(resetFrame)
      _syncFlags.AckExpected = False
    Catch ex As Exception
      success = False
      CommUtils.AddExceptionToEventLog(ex, True)
    End Try
    Return success

  End Function

  Private Function ReceiveData(ByRef data() As Byte, ByVal offset As Integer, ByVal size As Integer) As Integer
    ' this function takes care of the LL portion
    ' and returns the data that has been read from LL
    ' ready for top layers to receive and process.
    Dim totalDataReceived As Integer = offset
    Dim bytesRead As Integer
    Dim viData() As Byte
    Dim remainingBuffer() As Byte
    Dim eofFound As Boolean

    ' Read the next message here.
    Dim envelope As Integer = offset
    bytesRead = 0

    ' viData keeps the caller's buffer length, and its existing bytes are copied in. Bytes beyond
    ' that length go to SaveRemainingData instead.
    ReDim viData(0 To data.Length - 1)

    ReDim remainingBuffer(0 To viData.Length - envelope - 1)
    eofFound = False
    If data.Length > 0 Then
      Array.Copy(data, viData, data.Length)
    End If

    ' The first attempt waits for a full frame. A failed attempt is retried with waiting.
    bytesRead = ReadUntilEndOfFrame(remainingBuffer, , , eofFound, DATA_FRAME_DESC)

    Do While bytesRead < 0
      ' Extra bytes were found in the stream, so keep reading...
      bytesRead = ReadUntilEndOfFrame(remainingBuffer, , , eofFound, DATA_FRAME_DESC)

    Loop
    ' If we get to this point we have a complete message in the stream
    ' no reading of extra bytes will occur more than once
    _metrics.ConnLLReadCount += 1
    _metrics.ConnSizeOfLastLLRead = bytesRead 'here is where we can add all the data bytes that come back
    _syncFlags.SendAck = False

    ' we got data
    If bytesRead < 0 Then
      data = BinaryUtils.GetNullBuffer()
      Return -1
    Else
      totalDataReceived += bytesRead
      _metrics.ConnLastLLReadTotal = totalDataReceived
      Dim dataStartIndex As Integer, extraDataSize As Integer
      If totalDataReceived > viData.Length Then
        extraDataSize = totalDataReceived - viData.Length
        SaveRemainingData(remainingBuffer, extraDataSize)
        remainingBuffer = BinaryUtils.GetNewBuffer(remainingBuffer, bytesRead - extraDataSize, 0, 0)
      End If

      ' For example, with a 16 byte buffer, offset 4 and a 10 byte payload, the total is 14 and
      ' the payload lands at index 4.
      dataStartIndex = totalDataReceived - bytesRead
      Dim lengthToCopy As Integer = viData.Length - dataStartIndex

      If bytesRead < lengthToCopy Then
        lengthToCopy = bytesRead
      End If

      Array.Copy(remainingBuffer, 0, viData, dataStartIndex, lengthToCopy)

      remainingBuffer = Nothing

    End If

    data = viData
    Return Math.Min(totalDataReceived, viData.Length)
  End Function

  ''' <summary>
  ''' Returns size once enough bytes are gathered, even when the last frame brought more. The excess
  ''' is saved for the next read. Returns 0 on a reset request or a duplicate frame.
  ''' </summary>
  Private Function ReceiveDataUntilSize(ByRef buffer() As Byte, ByVal offset As Integer, ByVal size As Integer, Optional ByRef duplicateReceived As Boolean = False) As Integer
    Dim totalDataReceived As Integer = offset
    Dim bytesRead As Integer = 0
    Dim viData() As Byte

    ReDim viData(0 To buffer.Length - 1)

    Dim eofFound As Boolean = False
    If buffer.Length > 0 Then
      Array.Copy(buffer, viData, buffer.Length)
    End If

    Do While totalDataReceived < size

      WaitUntilDataAvailable()

      ' Read the next message here.
      Dim envelope As Integer = totalDataReceived

      Dim remainingBuffer() As Byte

      ' ReadUntilEndOfFrame replaces this array, so its length does not cap the frame. Overflow is
      ' handled by the totalDataReceived check below.
      ReDim remainingBuffer(0 To viData.Length - envelope - 1)
      eofFound = False

      bytesRead = ReadUntilEndOfFrame(remainingBuffer, , , eofFound, DATA_FRAME_DESC, duplicateReceived)
      Do While bytesRead < 0
        ' Extra bytes were found in the stream, so keep reading...
        bytesRead = ReadUntilEndOfFrame(remainingBuffer, , , eofFound, DATA_FRAME_DESC, duplicateReceived)
      Loop

      If _highLevelResetRequested OrElse duplicateReceived Then
        Return 0
      End If

      _metrics.ConnLLReadCount += 1
      _metrics.ConnSizeOfLastLLRead = bytesRead 'here is where we can add all the data bytes that come back
      _syncFlags.SendAck = False

      ' we got data
      If bytesRead < 0 Then
        buffer = BinaryUtils.GetNullBuffer()
        Return -1
      Else
        totalDataReceived += bytesRead
        _metrics.ConnLastLLReadTotal = totalDataReceived
        Dim dataStartIndex, extraDataSize As Integer
        If totalDataReceived > viData.Length Then
          extraDataSize = totalDataReceived - viData.Length
          SaveRemainingData(remainingBuffer, extraDataSize)
          remainingBuffer = BinaryUtils.GetNewBuffer(remainingBuffer, bytesRead - extraDataSize, 0, 0)
        End If

        dataStartIndex = totalDataReceived - bytesRead
        Dim lengthToCopy As Integer = viData.Length - dataStartIndex

        If bytesRead < lengthToCopy Then
          lengthToCopy = bytesRead
        End If

        Array.Copy(remainingBuffer, 0, viData, dataStartIndex, lengthToCopy)

        remainingBuffer = Nothing

      End If
    Loop

    buffer = viData
    Return size
  End Function

  Private Sub RetransmitRequest()
    Try
      SendAckFrame()
      Dim prevBuffer() As Byte = _seq.PrevDataFrameRequest
      _conn.DiscardInBuffer()
      _conn.DiscardOutBuffer()

      _conn.Write(prevBuffer, 0, prevBuffer.Length)

      RaiseEvent RetransmitSent(prevBuffer, Now())

      _syncFlags.AckExpected = True
      CommUtils.AddEventToEventLog(String.Format("RetransmitRequest:  {0}", BinaryUtils.ByteArrayToHex(prevBuffer, False)))
    Catch ex As Exception
      CommUtils.AddExceptionToEventLog(ex, True)
    Finally
      ' Counted in Finally, so failed resend attempts also move toward the retransmit limit.
      _seq.IncrementRetransmitCount()
    End Try
  End Sub

  ''' <summary>
  ''' On a 0 result, value is set to 0 and carries no data.
  ''' </summary>
  Private Function ReadByte(ByRef value As Byte) As Integer
    ' This function will attempt to get one byte from the data stream
    ' and store it in the data() buffer starting at the index value.
    ' Returns -1 on an error. 
    ' Returns the number of bytes read (0 or 1) on success.

    Dim bytesRead() As Byte = New Byte(0) {}
    Dim success As Integer = 0
    Try

      If _readBuffer Is Nothing Then
        success = 0
        Exit Try
      End If

      ' The port is read again only after the current chunk is fully consumed.
      If _readBuffer.Length <= 0 OrElse _readBuffer.Position >= _readBuffer.Length Then
        ' The input buffer is empty.
        Dim fillSuccess As Boolean = FillReadBuffer()
        If Not fillSuccess Then
          success = 0
          Exit Try
        End If
      End If

      If _readBuffer.Length > 0 Then
        _readBuffer.Read(bytesRead, 0, 1)
        success = 1
      End If
    Catch ex As Exception
      success = -1
    End Try

    If success < 0 Then
      Return -1
    Else
      value = bytesRead(0)
      Return success
    End If

  End Function

  ''' <summary>
  ''' Pulls everything currently queued on the port into a fresh stream. Nothing is read once
  ''' _connIsClosing is nonzero. When no bytes are queued the buffer is empty and the call reports
  ''' False.
  ''' </summary>
  Private Function FillReadBuffer() As Boolean
    Dim success As Boolean = False
    Try
      If CInt(_connIsClosing) = 0 Then
        If _conn.IsOpen Then

          Dim dataSize As Integer = _conn.BytesToRead
          Dim buf(0 To dataSize - 1) As Byte
          Dim dataRead As Integer = 0

          dataRead = _conn.Read(buf, 0, dataSize)

          If dataRead > 0 Then
            _readBuffer.Close()
            _readBuffer = Nothing
            _readBuffer = New MemoryStream(buf, 0, buf.Length)
            _readBuffer.Position = 0
            success = True
          End If
        End If
      End If
    Catch ex As Exception
      success = False
    End Try

    Return success
  End Function

  ''' <summary>
  ''' Disabling in the handler makes the timer fire once per start. ReadUntilAck watches Enabled to
  ''' detect the timeout.
  ''' </summary>
  Private Sub _ackTimer_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles _ackTimer.Elapsed
    StopAckTimer()
  End Sub

  Private Sub StopAckTimer()
    _ackTimer.Enabled = False
  End Sub

  Private Sub StartAckTimer()
    ' Stopping first makes each start begin a full interval.
    StopAckTimer()
    _ackTimer.Start()
  End Sub

  Private Sub _receiverSleepTimer_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles _receiverSleepTimer.Elapsed
    StopReceiverSleepTimer()
    _syncFlags.ReceivingData = False
  End Sub

  Private Sub StopReceiverSleepTimer()
    _receiverSleepTimer.Enabled = False
    _receiverSleepTimerEnabled = False
  End Sub

  Private Sub StartReceiverSleepTimer()
    StopReceiverSleepTimer()
    _receiverSleepTimer.Start()
    _receiverSleepTimerEnabled = True
  End Sub

  Private Sub _framingMethods_InvalidFrameSize(ByVal invalidFrame() As Byte, ByVal timeStamp As Date) Handles _framingMethods.InvalidFrameSize
    RaiseEvent InvalidFrameSizeReceived(invalidFrame, timeStamp)
  End Sub

  Private Sub _framingMethods_SofNotFound(ByVal invalidFrame() As Byte, ByVal timeStamp As Date) Handles _framingMethods.SofNotFound
    RaiseEvent SofNotFound(invalidFrame, timeStamp)
  End Sub
End Class
