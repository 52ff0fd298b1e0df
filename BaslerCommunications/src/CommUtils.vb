''' <summary>
''' Class to hold various types of commonly used functions such as 
''' writing/reading from the event log.
''' </summary>
''' <remarks></remarks>
Public Class CommUtils

#Region " Class Utilities "
    'Event to add message to the events list (security/application/system
    Public Shared Event AddEventToLog(ByVal message As String)

    'Event to add exception to the events list (security/application/system
    Public Shared Event AddExceptionToLog(ByVal ex As Exception, _
        ByVal addStackTrace As Boolean)

    'Event to add message to testing events list
    Public Shared Event AddEventToEventsList(ByVal message As String)

#End Region

#Region "Shared Constants"

    'used to specify all available connection methods in a connection request
    Public Const AllConnectMethods As _
        IConnection.ConnectionMethod = (IConnection.ConnectionMethod. _
          ComPort Or IConnection.ConnectionMethod.CameraLink _
          Or IConnection.ConnectionMethod.TcpIpConnect _
          Or IConnection.ConnectionMethod.UsbConnect)

#End Region

#Region "Static Methods"

    ''' <summary>
    ''' Creates and adds an event to the event log
    ''' </summary>
    ''' <param name="message"></param>
    ''' <remarks></remarks>
    Public Shared Sub AddEventToEventLog(ByVal message As String)

        ' Shared event, so every listener attached anywhere in the process receives the message on
        ' the calling thread before this returns. When no listener is attached, the message is
        ' dropped.
        RaiseEvent AddEventToLog(message)

    End Sub

    ''' <summary>
    ''' Takes an exception an creates an event - sent to the 
    ''' event log
    ''' </summary>
    ''' <param name="ex"></param>
    ''' <remarks></remarks>
    Public Shared Sub AddExceptionToEventLog(ByVal ex As Exception, _
        Optional ByVal addStackTrace As Boolean = False)

        ' addStackTrace is passed through unchanged; only the listener decides whether the trace
        ' is written.
        RaiseEvent AddExceptionToLog(ex, addStackTrace)

    End Sub

    '''<summary>
    ''' Adds a test event to the events list and event log for testing
    '''</summary>
    '''<param name="message"></param>
    '''<remarks></remarks>
    Public Shared Sub AddEventForTesting(ByVal message As String)
        ' Reaches only AddEventToEventsList listeners, not the AddEventToLog ones.
        RaiseEvent AddEventToEventsList(message)
    End Sub

#End Region

End Class
