Imports System.Text
Imports System.Threading
Imports System.Security.Principal

''' <summary>
''' An event queue object that is intended to help decoupled event logging from foreground or background
''' processing.  Events are enqueued in an in-memory collection.  They are dequeued on another thread which
''' will place the events on a second queue (or list) for temporary storage prior to entering into a UI by the foreground thread.
''' 
''' Example use...  In EventLogForm.vb, listBox1 (of class System.Windows.Forms.ListBox), if referred to as a test device and causes a read of
''' Metering values, an event could be added to the queue each time the values are read.  On the foreground thread, a timer control periodically
''' checks the size of the list of events and when triggered, the new events are added to the listBox1 and removed from the list.  If coded properly, 
''' only one thread should be allowed to dequeue events on a periodic basis.  In the case of multiple threads, such as communications threads, 
''' enqueueing an event should not impact the performance of these threads.  In addition, the data model ensures that only one thread would be able 
''' to enqueue, dequeue, or clear the queue at any given time.
''' </summary>
''' <remarks></remarks>
Public Class EventQueue

    ''' <summary>
    ''' Index is the queue length at enqueue time, not a running sequence number. For example,
    ''' enqueueing onto a queue that holds 2 items gives Index 2. It is not part of the dequeued
    ''' string.
    ''' </summary>
    Public Structure QueueItem
        Public Message As String
        Public Index As Integer
        Public Timestamp As String
        Public AppInfo As String
    End Structure

    Dim _appVersion As String = ""
    Dim _appName As String = ""
    Dim _settingsFileName As String = ""

    ''' <summary>
    ''' All access locks _queue.SyncRoot. The Synchronized wrappers share that same root.
    ''' </summary>
    Dim _queue As New Queue()

    ''' <summary>
    ''' The name of the Settings file: MT877.ini, MT-DGR.ini, 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property SettingsFileName() As String
        Get
            Return _settingsFileName
        End Get
    End Property

    ''' <summary>
    ''' Passes through to the Queue.Count property
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Count() As Integer
        Get
            ' A snapshot only. Another thread can change the count before the caller acts on
            ' it.
            Return Queue.Synchronized(_queue).Count
        End Get
    End Property

    ''' <summary>
    ''' Create a timestamp similar to Ungermann Bass Viewer format of 02/23/2007 9:32:07 pm
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetTimeStampNow() As String
        ' 02/23/2007 9:32:07 pm
        Dim timeStamp As String = String.Empty
        Dim sb As New StringBuilder
        Dim dt As Date = Date.Now
        With sb
            ' Spaces are removed from both parts, so the only space left separates date and
            ' time. For example, a culture giving "9:32:07 PM" yields "9:32:07PM". Both parts
            ' follow the current culture.
            .Append(dt.Date.ToShortDateString().Replace(" ", ""))
            .Append(" ")
            .Append(dt.ToLongTimeString().Replace(" ", ""))
        End With
        timeStamp = sb.ToString()
        sb = Nothing
        Return timeStamp
    End Function

    ''' <summary>
    ''' Constructs a QueueItem string based on the three input parameters.  A QueueItem is never actually created.
    ''' </summary>
    ''' <param name="timeStamp"></param>
    ''' <param name="appInfo"></param>
    ''' <param name="message"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetQueueItemString(ByVal timeStamp As String, ByVal appInfo As String, ByVal message As String) As String
        ' Always three tab-separated fields. An empty appInfo still leaves two adjacent tabs.
        Dim item As String = String.Empty
        Dim sb As New StringBuilder
        With sb
            .Append(timeStamp)
            .Append(vbTab)
            .Append(appInfo)
            .Append(vbTab)
            .Append(message)
        End With
        item = sb.ToString()
        sb = Nothing
        Return item
    End Function

    ''' <summary>
    ''' Creates a string providing an Exception event that can be added to a Log or ListQueue
    ''' </summary>
    ''' <param name="message"></param>
    ''' <param name="stackTrace"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetExceptionEvent(ByVal message As String, Optional stackTrace As String = "") As String
        Dim queuedEvent As StringBuilder = New StringBuilder
        queuedEvent.Append("   ==> ") ' separate from the rest of the event
        queuedEvent.Append(message)
        If stackTrace <> "" Then
            queuedEvent.Append(vbTab)
            ' Newlines become ";" so the event stays on one line. For example, "at A" +
            ' newline + "at B" becomes "at A;at B".
            queuedEvent.Append(stackTrace.Replace(vbNewLine, ";"))
        End If

        Return queuedEvent.ToString
    End Function

    ''' <summary>
    ''' Initialize the event queue with the application version and the current Windows user
    ''' The InitialzieApp event is committed with the Name, Version, Current User
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Initialize(ByVal appName As String, ByVal appVersion As String, Optional ByVal initialSettingsFileName As String = "")
        _appName = appName
        _appVersion = appVersion
        _settingsFileName = initialSettingsFileName

        Dim windowsUser As String = WindowsIdentity.GetCurrent.Name

        ' Name, version and settings file are stored first so that these two lines already
        ' carry app info.
        Me.Enqueue("================== Initializing... ======================")
        Me.Enqueue("Current Windows User: " & windowsUser)
    End Sub

    ''' <summary>
    ''' Clear all the elements in the event queue.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Clear()
        SyncLock _queue.SyncRoot
            Dim newQueue As Queue = Queue.Synchronized(_queue)
            newQueue.Clear()
        End SyncLock
    End Sub

    ''' <summary>
    ''' Enqueues a QueueItem given a message.
    ''' </summary>
    ''' <param name="message"></param>
    ''' <remarks></remarks>
    Public Sub Enqueue(ByVal message As String)
        SyncLock _queue.SyncRoot
            Dim newQueue As Queue = Queue.Synchronized(_queue)
            Dim appInfo As New StringBuilder
            With appInfo
                ' Each non-empty part gets a leading comma, so app info starts with a comma.
                ' For example, name "App", version "1.2" and no settings file give ",App,1.2".
                If _appName <> String.Empty Then
                    .Append(",")
                    .Append(_appName)
                End If

                If _appVersion <> String.Empty Then
                    .Append(",")
                    .Append(_appVersion)
                End If

                If _settingsFileName <> String.Empty Then
                    .Append(",")
                    .Append(_settingsFileName)
                End If
            End With

            Dim item As QueueItem
            item.Message = message
            item.Index = _queue.Count
            item.Timestamp = GetTimeStampNow()
            item.AppInfo = appInfo.ToString()
            appInfo = Nothing
            newQueue.Enqueue(item)
        End SyncLock
    End Sub

    ''' <summary>
    ''' Dequeues a QueueItem.  If it exists, it returns a String representation of the user
    ''' message.  If the queue is empty, "EventQueue Is Empty" is returned.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function DequeueString() As String
        Dim event_string As String = String.Empty

        SyncLock _queue.SyncRoot
            Dim newQueue As Queue = Queue.Synchronized(_queue)
            If newQueue.Count > 0 Then
                Dim item As QueueItem = CType(newQueue.Dequeue, QueueItem)
                event_string = GetQueueItemString(item.Timestamp, item.AppInfo, item.Message)
                Return event_string
            Else
                ' An empty queue returns this literal text rather than Nothing. A caller that
                ' skips the Count check logs it as an ordinary message.
                Return "EventQueue Is Empty"
            End If
        End SyncLock
    End Function

    ''' <summary>
    ''' Returns an array of the queued items.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetEvents() As Object()
        Dim events As Object()
        SyncLock _queue.SyncRoot
            Dim newQueue As Queue = Queue.Synchronized(_queue)
            ' Copies the QueueItem values in dequeue order without removing them.
            events = newQueue.ToArray
        End SyncLock
        Return events
    End Function

    ''' <summary>
    ''' Sets or changes the file name of the settings file: MT877.ini, MT-DGR.ini, etc
    ''' </summary>
    ''' <param name="fileName"></param>
    ''' <remarks></remarks>
    Public Sub UpdateSettingsFileName(ByVal fileName As String)
        ' Only later Enqueue calls pick up the new name. Items already queued keep their old
        ' app info.
        _settingsFileName = fileName
    End Sub

    ''' <summary>
    ''' Add an Exception event.  These events are laid out as a string of many lines.  They are written to the EventLog and appended to the EventsListBox with an indent.
    ''' </summary>
    ''' <param name="message"></param>
    ''' <param name="stackTrace"></param>
    ''' <remarks></remarks>
    Public Sub AddExceptionEvent(ByVal message As String, Optional stackTrace As String = "")
        Me.Enqueue(GetExceptionEvent(message, stackTrace))
    End Sub
End Class
