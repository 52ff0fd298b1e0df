''' <summary>
''' The receiving side of IEventExecutor: handlers that a parser or package controller wires to
''' the events of the objects it owns.
''' </summary>
Public Interface IEventHandler

    Sub AddEventForTesting(ByVal message As String)
    Sub AddEventToEventLog(ByVal message As String)
    Sub AddExceptionToEventLog(ByVal ex As Exception, Optional ByVal addStackTrace As Boolean = False)

End Interface
