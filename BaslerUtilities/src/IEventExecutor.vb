''' <summary>
''' An object that reports what it does through events instead of writing to the log itself; the
''' owner decides where messages go (the events list, the log file or an exception report).
''' </summary>
Public Interface IEventExecutor
    Event AddEventToEventsList(ByVal message As String)
    Event AddEventToLog(ByVal message As String)
    Event AddExceptionToLog(ByVal ex As Exception, ByVal addStackTrace As Boolean)
End Interface
