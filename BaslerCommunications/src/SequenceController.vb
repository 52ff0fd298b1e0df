''' <summary>
''' Tracks the state of a sequenced exchange: a transmit sequence number that alternates between 0
''' and 1, the last received sequence number, a retransmission count and the bytes of the previous
''' data frame request. ResetAll puts everything back to its starting values, with transmit 0,
''' receive 1, a zero retransmit count and the null buffer. MaxRetransmissionsReached also clears
''' the counter when it reports the limit, so each limit check that returns True starts a fresh
''' count. SetDataFrameRequest stores the array reference it is given, so later changes to that
''' array show through PrevDataFrameRequest.
''' </summary>
Public Class SequenceController
    Public Const MAX_RETRANSMIT_COUNT As Integer = 2
    Public Const MAX_SEQ_COUNT As Integer = 1

    Private _retransmitCounter As Integer = 0
    Private _txSeqCounter As Integer = 0
    Private _rxSeqCounter As Integer = 1
    Private _prevDataFrameRequest() As Byte = Utilities.BinaryUtils.GetNullBuffer()

    Public ReadOnly Property RetransmitCount() As Integer
        Get
            Return _retransmitCounter
        End Get
    End Property

    Public ReadOnly Property TxSeqCount() As Integer
        Get
            Return _txSeqCounter
        End Get
    End Property

    Public ReadOnly Property RxSeqCount() As Integer
        Get
            Return _rxSeqCounter
        End Get
    End Property

    Public ReadOnly Property PrevDataFrameRequest() As Byte()
        Get
            Return _prevDataFrameRequest
        End Get
    End Property

    Public Sub ResetAll()
        Me.ResetRetransmitCounter()
        _txSeqCounter = 0
        _rxSeqCounter = 1
        _prevDataFrameRequest = Utilities.BinaryUtils.GetNullBuffer()
    End Sub

    Public Sub IncrementTxSeqCount()
        _txSeqCounter += 1
        ' With MAX_SEQ_COUNT at 1, successive calls give 1, 0, 1, 0 and so on.
        If _txSeqCounter > SequenceController.MAX_SEQ_COUNT Then
            _txSeqCounter = 0
        End If
    End Sub

    Public Sub SetRxSeqCount(ByVal seqCount As Integer)
        _rxSeqCounter = seqCount
    End Sub

    Public Sub IncrementRetransmitCount()
        _retransmitCounter += 1
    End Sub

    Public Sub SetDataFrameRequest(ByVal frame() As Byte)
        _prevDataFrameRequest = frame
    End Sub

    Public Function MaxRetransmissionsReached() As Boolean
        ' After two IncrementRetransmitCount calls this returns True and resets the count to 0,
        ' while after only one call it returns False and leaves the count alone.
        If _retransmitCounter >= SequenceController.MAX_RETRANSMIT_COUNT Then
            Me.ResetRetransmitCounter()
            Return True
        Else
            Return False
        End If
    End Function

    Public Sub ResetRetransmitCounter()
        _retransmitCounter = 0
    End Sub
End Class
