Imports Basler.TracerX

''' <summary>
''' Listens for trace messages and routes them to an instance of <see cref="SystemEventLogTraceListener" /> 
''' just in case we haven't read the event log configuration settings yet.
''' </summary>
''' <remarks></remarks>
Public Class NotWinNtGotThisFarTraceListener
    Inherits TraceListener

    ''' <summary>
    ''' We log to an event log because now it should be running on Windows NT-based systems,
    ''' and the Application log may have new entries for us (since we've got this far).
    ''' The default is Warning if we have encountered any problems in the program.  If not,
    ''' we don't write anything else to the event log (default = Off).
    ''' </summary>
    ''' <remarks></remarks>
    Private m_SystemEventLogTraceListener As SystemEventLogTraceListener


    Public Sub New(ByVal initializeData As String)
        MyBase.new(initializeData)
    End Sub

    ''' <summary>
    ''' Fail and Write are ignored. Only ProcessMessage forwards.
    ''' </summary>
    Public Overrides Sub Fail(ByVal message As String)
    End Sub

    Public Overrides Sub Fail(ByVal message As String, ByVal detailMessage As String)
    End Sub

    Public Overrides Sub Write(ByVal message As String)
    End Sub

    ''' <summary>
    ''' Adds the given message to the list of <c>TraceMessage</c> objects.
    ''' </summary>
    ''' <param name="msg">The given trace message.</param>
    ''' <remarks></remarks>
    Public Overrides Sub ProcessMessage(ByVal msg As TraceMessage)

        ' Created on the first message, with empty initialize data. Constructing this listener
        ' never touches the event log.
        If m_SystemEventLogTraceListener Is Nothing Then
            m_SystemEventLogTraceListener = New SystemEventLogTraceListener("")
        End If

        ' Every message is forwarded unfiltered. Any level filtering is left to
        ' SystemEventLogTraceListener.
        m_SystemEventLogTraceListener.ProcessMessage(msg)

    End Sub

End Class
