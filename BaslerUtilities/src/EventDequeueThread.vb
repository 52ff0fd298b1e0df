Imports System.Threading
Imports Basler.Utilities.CustomThreading

''' <summary>
''' Takes events from the EventQueue, places them into the listQueue, and then empties the ListQueue and appends it into the EventLogForm's listBox.
''' </summary>
''' <remarks></remarks>
Public Class EventDequeueThread
    Inherits ThreadWrapperBase

    ''' <summary>
    ''' Default pause between polls. Each poll moves everything queued, so a burst of events
    ''' reaches the list about half a second late at most.
    ''' </summary>
    Public Const MAIN_SLEEP_TIME_MS As Integer = 500

    Private _exCounter As Integer = 0
    Private _stopTask As Boolean = False

    Private _queue As EventQueue
    Private _listQueue As Queue
    Private _running As Boolean = False
    Private _sleepTimeMs As Integer = MAIN_SLEEP_TIME_MS

    Private _appendTextDelegate As AppendTextToEventListDelegate

    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New(ByVal queue As EventQueue, ByVal listQueue As Queue, ByVal appendTextDelegate As AppendTextToEventListDelegate, Optional sleepTimeMs As Integer = MAIN_SLEEP_TIME_MS)
        MyBase.New()
        _queue = queue
        _listQueue = listQueue
        _appendTextDelegate = appendTextDelegate
        _sleepTimeMs = sleepTimeMs
        Me.ThisThread.Name = "EventDequeueThread"
        ' The thread starts inside the constructor, so every field it reads is assigned above
        ' this line. Callers get back an object whose thread is already running.
        Me.Start()
    End Sub

    Public Overrides Sub DoTask()
        Try
            _running = True
            Do
                ' The sleep comes before the stop check, so a stop requested during the sleep
                ' ends the loop without another pass.
                Thread.Sleep(_sleepTimeMs)
                If _stopTask Then
                    Exit Do
                End If
                Try
                    CheckForAvailableEvents()
                Catch pollEx As Exception
                    _exCounter += 1
                    System.Diagnostics.Trace.TraceError("EventDequeueThread poll failed (" & _exCounter.ToString() & "): " & pollEx.ToString())
                End Try
            Loop Until _stopTask
            ' _running is cleared here so that StopTask's wait loop can return.
            _running = False
            Thread.Sleep(75)
        Catch ex As Exception
            ' An exception outside a poll ends the loop for good. Clearing _running keeps StopTask from
            ' waiting forever.
            _running = False
        End Try
    End Sub

    ''' <summary>
    ''' A simple sub that sets _stopTask to True.  This is called when Stop() is called in the caller DoTask())
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Function StopTask() As Boolean
        _stopTask = True
        ' Blocks the caller until DoTask clears _running. DoEvents keeps the caller's message
        ' loop running during the wait.
        Do While _running
            Application.DoEvents()
            Thread.Sleep(50)
        Loop
    End Function

    ''' <summary>
    ''' Checks the eventQueue.  If events are available, it dequeues them and places them into the ListQueueue.
    ''' 
    ''' </summary>
    ''' <remarks></remarks>
    Public Event WriteEventToLogFile(ByVal eventMessage As String)
    Private Sub CheckForAvailableEvents()

        ' data from the CircularQueue is being written to a List and CircularQueue
        ' the datalogging or ADR controls can then display their logs asynchronously 
        ' from the performance of the event logging
        If _queue IsNot Nothing AndAlso _queue.Count > 0 Then

            Dim message As String
            ' Count is read once when the loop starts. Items enqueued during the loop wait for
            ' the next poll.
            For cnt As Integer = 0 To _queue.Count - 1
                message = _queue.DequeueString
                _listQueue.Enqueue(message)
                ' Raised on this background thread, once per message, so handlers run here and
                ' not on the UI thread.
                RaiseEvent WriteEventToLogFile(message)
            Next
        End If

        ' Runs on every poll, even when nothing new was dequeued, so items put in the list
        ' queue another way are still flushed.
        EmptyListQueueToEventList()
    End Sub


    ''' <summary>
    ''' Empties the _listQueue and dumps the contents into the events ListBox using the _appendTextDelegate
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub EmptyListQueueToEventList()
        ' this approach works best in terms of performance appending output to a listbox
        SyncLock _listQueue.SyncRoot
            Dim listQueue As Queue = Queue.Synchronized(_listQueue)
            If listQueue IsNot Nothing AndAlso listQueue.Count > 0 Then
                Dim sb As System.Text.StringBuilder = New Text.StringBuilder
                Dim message As String
                For cnt As Integer = 0 To listQueue.Count - 1
                    message = CStr(listQueue.Dequeue)
                    sb.Append(message)
                    sb.Append(vbNewLine)
                Next
                ' One delegate call per poll with every line joined; each line ends in a
                ' newline. For example, three messages arrive as one three-line string.
                _appendTextDelegate.Invoke(sb.ToString)
                sb = Nothing
            End If
        End SyncLock
    End Sub

    ''' <summary>
    ''' Invoked from the background thread, not the UI thread.
    ''' </summary>
    Public Delegate Sub AppendTextToEventListDelegate(ByVal output As String)
End Class
