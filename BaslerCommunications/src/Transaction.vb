Option Strict On
Option Explicit On
Imports System.Threading
Imports System.Windows.Forms
Imports Basler.Communications.CommandPacket
Imports CommandPacket.CommandHeader
Imports Basler.Communications.CommUtils

''' <summary>
''' Tracks one numbered request: the packets sent with its ID and a queue of received parameters,
''' which a caller polls until the final packet arrives or time runs out.
''' </summary>
Public Class Transaction

#Region "nested classes"

    Public Structure TxParameters
        Public CmdHeader As CommandHeader
        Public Buffer() As Byte
    End Structure

#End Region

#Region "ivars"
    ''' <summary>
    ''' Synchronized wrapper, so Enqueue and Dequeue calls from different threads do not corrupt the
    ''' queue.
    ''' </summary>
    Private ReadOnly _paramQueue As Queue = Queue.Synchronized(New Queue)
    Private _txPackets() As Parameters
    Private _txTransID As Integer
    Private _isWaiting As Boolean
    Private _finalPacketReceived As Boolean
    Private _keepAlivePacketReceived As Boolean
    Private _id As Integer = -1
    Private _expectingFinalPacket As Boolean = True
    Private ReadOnly _isRealTime As Boolean
    ''' <summary>
    ''' 0/1 completion flag, changed only through Interlocked. It becomes 1 only when params are
    ''' enqueued while FinalPacketReceived is already True.
    ''' </summary>
    Private _paramsAvailable As Integer
#End Region

#Region "properties"

    ReadOnly Property IsWaiting() As Boolean
        Get
            Return _isWaiting
        End Get
    End Property

    ReadOnly Property TxTransID() As Integer
        Get
            Return _txTransID
        End Get
    End Property
    ReadOnly Property TxPackets() As Parameters()
        Get
            Return _txPackets
        End Get
    End Property

    ReadOnly Property IsRealTime() As Boolean
        Get
            Return _isRealTime
        End Get
    End Property

    Public Property ExpectingFinalPacket() As Boolean
        Get
            Return _expectingFinalPacket
        End Get
        Set(value As Boolean)
            _expectingFinalPacket = value
        End Set
    End Property

    Public Property FinalPacketReceived() As Boolean
        Get
            Return _finalPacketReceived
        End Get
        Set(value As Boolean)
            _finalPacketReceived = value
        End Set
    End Property

    Public Property KeepAlivePacketReceived() As Boolean
        Get
            Return _keepAlivePacketReceived
        End Get
        Set(value As Boolean)
            _keepAlivePacketReceived = value
        End Set
    End Property

    Public Property Id() As Integer
        Get
            Return _id
        End Get
        Set(value As Integer)
            _id = value
        End Set
    End Property
#End Region

#Region "methods"
    Public Sub New(Optional ByVal isRealTimeTransaction As Boolean = False)
        _isRealTime = isRealTimeTransaction
    End Sub

    Public Sub AddTxPackets(ByVal transID As Integer, ByVal packets() As Parameters)
        _txTransID = transID
        _txPackets = packets
    End Sub

    ''' <summary>
    ''' Setting FinalPacketReceived after the last params are enqueued does not raise the completion
    ''' flag. The final packet's params must arrive with the flag already set.
    ''' </summary>
    Public Sub AddRxParams(ByVal params As Parameters)
        _paramQueue.Enqueue(params)
        If _finalPacketReceived Then
            Interlocked.Exchange(_paramsAvailable, 1)
        End If
    End Sub

    Public Sub Reset()
        Interlocked.Exchange(_paramsAvailable, 0)
        ClearRxParams()
        _finalPacketReceived = False
        _isWaiting = False
    End Sub

    Public Sub SignalComplete()
        _expectingFinalPacket = True
        _isWaiting = False
    End Sub

    Public Function ValidTransactionID(ByVal transID As UInt16) As Boolean
        Return (_txTransID = Convert.ToInt32(transID))

    End Function

    Public Function GetRxParams() As Parameters()
        ' An empty queue gives an upper bound of -1, which is a zero-length array.
        Dim count As Integer = _paramQueue.Count
        Dim params(count - 1) As Parameters
        For iter As Integer = 0 To count - 1
            params(iter) = CType(_paramQueue.Dequeue(), Parameters)
        Next

        Return params
    End Function

    Public Function GetOldestRxParam() As Parameters
        ' Dequeue on an empty queue throws InvalidOperationException, so check ParamsAvailable
        ' first.
        Return CType(_paramQueue.Dequeue(), Parameters)

    End Function
    Public Function ParamsAvailable() As Integer
        Return _paramQueue.Count
    End Function

    ''' <summary>
    ''' Returns True once the transaction is done and False after waitTimeMs. Each pass sleeps about
    ''' 10 ms. A keep-alive resets timeWaited to 0, so regular keep-alives can extend the wait
    ''' without limit.
    ''' </summary>
    Public Function WaitForRxParams(ByVal waitTimeMs As Integer) As Boolean

        _isWaiting = True
        Dim timeOutValExceeded As Boolean = False
        Dim timeWaited As Integer = 0

        Do

            If _keepAlivePacketReceived Then
                timeWaited = 0
                _keepAlivePacketReceived = False
            ElseIf _expectingFinalPacket = False Then
                 'real time or back door who's final packet has already been received
                 If _paramQueue.Count <= 0 Then
                     If Not WaitAndCheckTransComplete(10) Then   'not done wainting
                         timeOutValExceeded = False
                     Else                                        'done waiting
                         timeOutValExceeded = True
                     End If
                 Else
                     ' With no final packet expected, any queued params end the wait at once.
                     timeOutValExceeded = True
                 End If
             Else
                 'not real time, continue to wait until final packet has been received
                 If _paramQueue.Count > 0 And _finalPacketReceived = True Then
                     ' Queued params alone are not enough here; the final packet must also have
                     ' been seen.
                     timeOutValExceeded = True
                 Else    'no packet in the queue or all packets and final packet has not been received
                     If Not WaitAndCheckTransComplete(10) Then   'not done wainting
                         timeOutValExceeded = False
                     Else                                        'done waiting
                         timeOutValExceeded = True
                     End If
                 End If
            End If


            If Not timeOutValExceeded Then  'keeps track of waitTime
                timeWaited += 10
            End If
            ' Runs every 25 passes. For example, waitTimeMs 1000 pumps messages at 250, 500, 750
            ' and 1000 ms. It also runs on a finishing pass whose timeWaited is a multiple of 250,
            ' including 0.
            ' Only a thread that owns windows (the UI thread) pumps: on a worker thread Mono's DoEvents
            ' would handle the UI thread's window events there, which Windows never does.
            If timeWaited Mod 250 = 0 AndAlso TypeOf SynchronizationContext.Current Is WindowsFormsSynchronizationContext Then
                'allows socket message loop to be processed and thus notifiers to be called before the transaction times out  
                Application.DoEvents()
            End If
        Loop Until timeOutValExceeded Or timeWaited >= waitTimeMs

        ' On success _isWaiting stays True until SignalComplete, Reset or ClearRxParams clears it.
        If timeWaited >= waitTimeMs Then
            _isWaiting = False
        End If

        Return timeOutValExceeded
    End Function

    Public Sub ClearRxParams()
        _paramQueue.Clear()
        _isWaiting = False
    End Sub

    Private Function WaitAndCheckTransComplete(ByVal waitTimeMs As Integer) As Boolean
        Thread.Sleep(waitTimeMs)
        Return TransComplete()
    End Function


    Private Function TransComplete() As Boolean
        Return (_paramsAvailable = 1)
    End Function

#End Region
End Class
