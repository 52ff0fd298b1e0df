Public Class EventUtils

    ' Events to notifiy foreground GUI events glue objects as to when to add events to the 
    ' log list and how to add exceptions to the GUI if attempting to log an event throws an exception.
    Public Shared Event AddEventToLog(ByVal message As String)
    Public Shared Event AddExceptionToLog(ByVal ex As Exception, ByVal addStackTrace As Boolean)
    Public Shared Event AddEventToEventsList(ByVal message As String)

    ''' <summary>
    ''' Shared events keep their handlers until they are removed. With no handler attached, raising
    ''' them does nothing.
    ''' </summary>
    Public Shared Sub AddEventToEventLog(ByVal message As String)
        RaiseEvent AddEventToLog(message)
    End Sub

    Public Shared Sub AddExceptionToEventLog(ByVal ex As Exception, Optional ByVal addStackTrace As Boolean = False)
        RaiseEvent AddExceptionToLog(ex, addStackTrace)
    End Sub

    ' Used when the Test Forms need to simulate a message just added to the EventQueue so the EventDequeueThread
    ' can handle it in the same manner that has been defined without really adding anything to the EventQueue.
    Public Shared Sub AddEventForTesting(ByVal message As String)
        ' Goes straight to events-list subscribers, with no queue, timestamp, app info or log file
        ' write.
        RaiseEvent AddEventToEventsList(message)
    End Sub

End Class
