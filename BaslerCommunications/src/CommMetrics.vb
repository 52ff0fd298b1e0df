Option Strict On
Option Explicit On

''' <summary>
''' This class is intended to carry information that 
''' passes between layers about the state of the communication
''' </summary>
''' <remarks></remarks>
Public Class CommMetrics

#Region " Class Structures "

    ''' <summary>
    ''' Defines stateinformation: StateContainer.NewState as NewState
    ''' StateContainer.PrevState as PrevState
    ''' </summary>
    ''' <remarks></remarks>
    Public Structure StateContainer
        ''' <summary>
        ''' Fields declared with Dim in a Structure are public. A new StateContainer holds
        ''' Unknown in both fields, because Unknown is 0.
        ''' </summary>
        Dim PrevState As CommState
        Dim NewState As CommState
    End Structure

#End Region

#Region " Constructors/Destructors "

#End Region

#Region " Public Delegates "

    ''' <summary>
    ''' Signature used by StateChanged. Listeners get the old and new state as two separate
    ''' arguments rather than as a StateContainer.
    ''' </summary>
    Public Delegate Sub StateChangedEventHandler _
        (ByVal prevState As CommState, ByVal newState As CommState)

#End Region

#Region " Class Members "

    ''' <summary>
    ''' Every counter and size below starts at -1, meaning no value has been reported yet, so 0
    ''' stays distinct from never measured. Anyone adding to a counter must first replace -1
    ''' with 0: adding one packet to -1 gives 0, which is one short.
    ''' </summary>
    Private _txBytes As Long = -1

    Private _txPackets As Long = -1

    ''' <summary>
    ''' Totals are Long so cumulative byte and packet counts do not wrap at Integer's
    ''' 2,147,483,647. Per-read sizes and times stay Integer.
    ''' </summary>
    Private _totalBytes As Long = -1
    Private _totalPackets As Long = -1
    Private _totalErrorPackets As Long = -1
    Private _totalKeepAlivePackets As Long = -1
    Private _totalFinalPackets As Long = -1

    Private _sizeOfLastPacket As Integer = -1
    Private _lastReadTime As Integer = -1
    Private _peakReadTime As Integer = -1

    Private _totalInvalidTrans As Long = -1
    Private _totalValidTrans As Long = -1

    Private _connSizeOfLastRead As Integer = -1
    Private _connSizeOfLastLLRead As Integer = -1
    Private _connLastLLReadTotal As Integer = -1
    Private _connLastLLTotalToRead As Integer = -1
    Private _connLLReadCount As Long = -1
    ''' <summary>
    ''' Reset does not restore this field, so a maximum read size that was set once survives
    ''' later resets.
    ''' </summary>
    Private _connMaxReadSize As Integer = -1

    Private _connSizeOfLastWrite As Integer = -1
    Private _connSizeOfLastLLWrite As Integer = -1
    Private _connLLWriteCount As Long = -1

    ''' <summary>
    ''' Only the State setter and Reset change this field.
    ''' </summary>
    Private _commState As CommState = CommState.Unknown

    ''' <summary>
    ''' Holds the state replaced by the last State assignment. No property here exposes it.
    ''' </summary>
    Private _prevState As CommState = CommState.Unknown
    ''' <summary>
    ''' Lock object used only by the State setter, so the previous and current state are updated
    ''' as a pair.
    ''' </summary>
    Private _syncCommStateChanged As New Object

    ''' <summary>
    ''' The timing fields start at 0 instead of -1, and Reset leaves them untouched. Their
    ''' timestamps start at the local time this object was created, not the time of any
    ''' measurement.
    ''' </summary>
    Private _maxDataAckTime As Double = 0
    Private _maxDataAckTimeTS As DateTime = Now
    Private _lastDataAckTime As Double = 0
    Private _maxRTDataAckTime As Double = 0
    Private _maxDataRxTime As Double = 0
    Private _maxDataRxTimeTS As DateTime = Now
    Private _lastDataRxTime As Double = 0

#End Region

#Region " Class Properties "

    ''' <summary>
    ''' Members after Unknown are numbered implicitly from 1 in declaration order. Inserting or
    ''' reordering a member changes the number of every later one, so add new members at the end
    ''' if the number is stored or compared.
    ''' </summary>
    Public Enum CommState
        Unknown = 0
        ''' <summary>
        ''' The brackets are needed because Exception is also a type name; the member is still
        ''' written CommState.Exception.
        ''' </summary>
        [Exception]
        Reset
        ResettingDevice
        Connecting
        Connected
        Disconnecting
        DisconnectRequested
        Disconnected
        InitializingConnection
        InitializingCommThreads
        StartingCommThreads
        StoppingCommThreads
        TimeOutOccurred
        ErrorOccurred
        SerialFraming_ReadUntilSize
        SerialFraming_WriteFrame
        HighLevelResetRequested
        ' States of the request layer (Basler.IXSATRO.Communications.Comm) and of its callers.
        Opening
        Open
        [ReadOnly]
        Resetting
        Failed
        Transmitting
        Waiting
        WaitingOnPacketWait
        Scanning
        GettingLastRxByteTime
        BekoOpMode
        TryingDeviceMode2
        ConnectionTimeout
        RequestTimeout
        ResponseTimeOut_NoResponse
        CTSDropped_NoResponse
        ValidationError
    End Enum

    ' General device

    ''' <summary>
    ''' Total of transmitted bytes on the communication channel.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property TxBytes() As Long
        Get
            Return _txBytes
        End Get
        Set(ByVal Value As Long)
            _txBytes = Value
        End Set
    End Property

    ''' <summary>
    ''' Number of Firewire isochronous packets transmitted.
    ''' This information is not available with IEEE1394 OHCI-1.1.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property TxPackets() As Long
        Get
            Return _txPackets
        End Get
        Set(ByVal Value As Long)
            _txPackets = Value
        End Set
    End Property

    ' IEEE1394 specific

    ''' <summary>
    ''' Number of bytes received by the IEE1394 driver.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property TotalBytes() As Long
        Get
            Return _totalBytes
        End Get
        Set(ByVal Value As Long)
            _totalBytes = Value
        End Set
    End Property

    ''' <summary>
    ''' Total of received isochronous packets (that passed correctly
    ''' the CRC check (OHCI_NONE_ERROR). This includes packets that
    ''' were kept alive in the active isochronous queue (Chario). Packets
    ''' that generated a read timeout and were then found in the active 
    ''' queue count as one packet.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property TotalPackets() As Long
        Get
            Return _totalPackets
        End Get
        Set(ByVal Value As Long)
            _totalPackets = Value
        End Set
    End Property

    ''' <summary>
    ''' Total of received isopacket packets that were flagged as error (CRC error) 
    ''' or that were discarded because they took too much time to get to
    ''' the computer.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property TotalErrorPackets() As Long
        Get
            Return _totalErrorPackets
        End Get
        Set(ByVal Value As Long)
            _totalErrorPackets = Value
        End Set
    End Property

    ''' <summary>
    ''' Number of received isochronous keep alive packets. They are isopackets 
    ''' that contains only the physical address and no data
    ''' ( D0-31 not included in the packet ).
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property TotalKeepAlivePackets() As Long
        Get
            Return _totalKeepAlivePackets
        End Get
        Set(ByVal Value As Long)
            _totalKeepAlivePackets = Value
        End Set
    End Property

    ''' <summary>
    ''' Number of received isopackets that were flagged as final (last packet 
    ''' of block since maximim usable packet size is 2048 bytes).
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property TotalFinalPackets() As Long
        Get
            Return _totalFinalPackets
        End Get
        Set(ByVal Value As Long)
            _totalFinalPackets = Value
        End Set
    End Property

    ''' <summary>
    ''' Size of the last packet read. For Serial it is always 1 byte,
    ''' for IEEE1394 it is normally 2048 bytes.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property SizeOfLastPacket() As Integer
        Get
            Return _sizeOfLastPacket
        End Get
        Set(ByVal Value As Integer)
            _sizeOfLastPacket = Value
        End Set
    End Property

    ''' <summary>
    ''' the number of milliseconds (50 ticks per milliseconds)
    ''' for the last call. Resolution is within 5ms because the
    ''' callback is only called every 5ms if no packets are added.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property LastReadTime() As Integer
        Get
            Return _lastReadTime
        End Get
        Set(ByVal Value As Integer)
            _lastReadTime = Value
        End Set
    End Property

    ''' <summary>
    ''' the number of milliseconds (50 ticks per milliseconds)
    ''' that the read call holds the CPU. It decrements when
    ''' Windows depacketizes the received packet and sends it 
    ''' to a waiting read call. This time is usually small
    ''' because it takes Windows about 250us to depacketize
    ''' the received data in our tests.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property PeakReadTime() As Integer
        Get
            Return _peakReadTime
        End Get
        Set(ByVal Value As Integer)
            _peakReadTime = Value
        End Set
    End Property

    ''' <summary>
    ''' Total of invalid transactions (D0-31 not found 
    ''' in CCR Register).
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property TotalInvalidTrans() As Long
        Get
            Return _totalInvalidTrans
        End Get
        Set(ByVal Value As Long)
            _totalInvalidTrans = Value
        End Set
    End Property

    ''' <summary>
    ''' Total of valid data trans.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property TotalValidTrans() As Long
        Get
            Return _totalValidTrans
        End Get
        Set(ByVal Value As Long)
            _totalValidTrans = Value
        End Set
    End Property

    ' connection metrics

    ''' <summary>
    ''' Size of the last read
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ConnSizeOfLastRead() As Integer
        Get
            Return _connSizeOfLastRead
        End Get
        Set(ByVal Value As Integer)
            _connSizeOfLastRead = Value
        End Set
    End Property

    ''' <summary>
    ''' Size of the last low level read
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ConnSizeOfLastLLRead() As Integer
        Get
            Return _connSizeOfLastLLRead
        End Get
        Set(ByVal Value As Integer)
            _connSizeOfLastLLRead = Value
        End Set
    End Property

    ''' <summary>
    ''' The accumulated read/re-read total for a given low level read
    ''' Passed LowLevelRead function
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ConnLastLLReadTotal() As Integer
        Get
            Return _connLastLLReadTotal
        End Get
        Set(ByVal value As Integer)
            _connLastLLReadTotal = value
        End Set
    End Property

    ''' <summary>
    ''' The size of the data needing to be read
    ''' Passed LowLevelRead function
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ConnLastLLTotalToRead() As Integer
        Get
            Return _connLastLLTotalToRead
        End Get
        Set(ByVal value As Integer)
            _connLastLLTotalToRead = value
        End Set
    End Property

    ''' <summary>
    ''' Total of low level reads
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ConnLLReadCount() As Long
        Get
            Return _connLLReadCount
        End Get
        Set(ByVal Value As Long)
            _connLLReadCount = Value
        End Set
    End Property

    ''' <summary>
    '''  Maximum length to attempt to read (in one pass)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ConnMaxReadSize() As Integer
        Get
            Return _connMaxReadSize
        End Get
        Set(ByVal Value As Integer)
            _connMaxReadSize = Value
        End Set
    End Property

    ' connection write metrics

    ''' <summary>
    ''' Size of the last write
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ConnSizeOfLastWrite() As Integer
        Get
            Return _connSizeOfLastWrite
        End Get
        Set(ByVal Value As Integer)
            _connSizeOfLastWrite = Value
        End Set
    End Property

    ''' <summary>
    ''' Size of the last low level write
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ConnSizeOfLastLLWrite() As Integer
        Get
            Return _connSizeOfLastLLWrite
        End Get
        Set(ByVal Value As Integer)
            _connSizeOfLastLLWrite = Value
        End Set
    End Property

    ''' <summary>
    ''' Total of low level writes
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ConnLLWriteCount() As Long
        Get
            Return _connLLWriteCount
        End Get
        Set(ByVal Value As Long)
            _connLLWriteCount = Value
        End Set
    End Property

    ''' <summary>
    ''' Current state of the communication
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property State() As CommState
        Get
            ' Read without taking the lock; the lock only orders writers against each other.
            Return _commState
        End Get
        Set(ByVal value As CommState)
            Dim previous As CommState
            SyncLock _syncCommStateChanged
                ' The previous state must be captured before the overwrite; swapping these two
                ' lines would record the new state as its own predecessor. Assigning the
                ' current state again makes the previous state equal to it.
                _prevState = _commState
                _commState = value
                previous = _prevState
            End SyncLock
            RaiseEvent StateChanged(previous, value)
        End Set
    End Property

    Public Property MaxDataAckTime() As Double
        Get
            Return _maxDataAckTime
        End Get
        Set(ByVal value As Double)
            _maxDataAckTime = value
        End Set
    End Property

    ''' <summary>
    ''' This class never updates the timestamp when MaxDataAckTime changes, so whoever records a
    ''' new maximum must set both.
    ''' </summary>
    Public Property MaxDataAckTimeTS() As DateTime
        Get
            Return _maxDataAckTimeTS
        End Get
        Set(ByVal Value As DateTime)
            _maxDataAckTimeTS = Value
        End Set
    End Property

    Public Property LastDataAckTime() As Double
        Get
            Return _lastDataAckTime
        End Get
        Set(ByVal value As Double)
            _lastDataAckTime = value
        End Set
    End Property

    Public Property MaxRTDataAckTime() As Double
        Get
            Return _maxRTDataAckTime
        End Get
        Set(ByVal Value As Double)
            _maxRTDataAckTime = Value
        End Set
    End Property

    Public Property MaxDataRxTime() As Double
        Get
            Return _maxDataRxTime
        End Get
        Set(ByVal value As Double)
            _maxDataRxTime = value
        End Set
    End Property

    ''' <summary>
    ''' Same pairing as MaxDataAckTimeTS: this value is set separately from MaxDataRxTime and is
    ''' not kept in step automatically.
    ''' </summary>
    Public Property MaxDataRxTimeTS() As DateTime
        Get
            Return _maxDataRxTimeTS
        End Get
        Set(ByVal Value As DateTime)
            _maxDataRxTimeTS = Value
        End Set
    End Property

    Public Property LastDataRxTime() As Double
        Get
            Return _lastDataRxTime
        End Get
        Set(ByVal Value As Double)
            _lastDataRxTime = Value
        End Set
    End Property

    ' Request-level figures, kept by the protocol layer for each request and shown by the
    ' metrics view. Sizes and times start at -1 like the counters above; TotalRequests starts at
    ' 0 because callers add to it directly.
    Public Property TotalRequests() As Long = 0
    Public Property TXinfo() As String = String.Empty
    Public Property RXinfo() As String = String.Empty
    Public Property ERRinfo() As String = String.Empty
    Public Property WaitTimeMs() As Integer = -1
    Public Property SizeOfLastRead() As Integer = -1
    Public Property SizeOfLastWrite() As Integer = -1
    Public Property MaxTxLimit() As Integer = -1
    Public Property ImplementsFraming() As Boolean

#End Region

#Region " Public Methods "

    '''<summary>
    ''' resets some of the metrics
    '''</summary>
    '''<remarks></remarks>
    Public Sub Reset()

        ' Returns counters and sizes to -1, the not-yet-measured value. ConnMaxReadSize, the
        ' ack and receive timings, and their timestamps keep their values.
        _txBytes = -1
        _txPackets = -1

        _totalBytes = -1
        _totalPackets = -1
        _totalErrorPackets = -1
        _totalKeepAlivePackets = -1
        _totalFinalPackets = -1

        _sizeOfLastPacket = -1
        _lastReadTime = -1
        _peakReadTime = -1

        _totalInvalidTrans = -1
        _totalValidTrans = -1

        _connSizeOfLastRead = -1
        _connSizeOfLastLLRead = -1
        _connLastLLReadTotal = -1
        _connLastLLTotalToRead = -1
        _connLLReadCount = -1

        _connSizeOfLastWrite = -1
        _connSizeOfLastLLWrite = -1
        _connLLWriteCount = -1

        ' Written directly rather than through State, so it skips the lock and leaves the
        ' recorded previous state as it was.
        _commState = CommState.Reset

    End Sub

#End Region

#Region " Class Events "

    ''' <summary>Publicize state change public event</summary>
    ''' <remarks></remarks>
    Public Event StateChanged As StateChangedEventHandler

#End Region

End Class
