Imports Basler.TracerX
Imports System.Reflection

''' <summary>
''' Listens for trace messages and routes them to an in-memory list until a permanent, more
''' permanent trace listener is available.
''' </summary>
''' <remarks></remarks>
Public Class StartupTraceListener
    Inherits TraceListener

    Private Shared s_Listeners As List(Of TraceMessage)

    Private Shared s_AppName As String

    Private Shared s_log As Logger = Logger.GetLogger("SystemEventLogTraceListener")



    ''' <summary>
    ''' Defines the maximum number of startup trace messages to save.
    ''' When that number is exceeded, subsequent messages are ignored.
    ''' </summary>
    ''' <remarks></remarks>
    Private Shared s_MaxTraceMessages As Integer = 100

    ''' <summary>
    ''' Defines the maximum number of startup trace messages to save.  
    ''' When that number is exceeded, subsequent messages are ignored.
    ''' </summary>
    ''' <value>Integer - maximum number of startup trace messages to save.</value>
    ''' <remarks></remarks>
    Public Shared Property MaxTraceMessages() As Integer
        Get
            Return s_MaxTraceMessages
        End Get
        Set(ByVal value As Integer)
            s_MaxTraceMessages = value
        End Set
    End Property

    Private Shared _StartupTraceMessagesFile As String
    Public Shared Property StartupTraceMessagesFile() As String
        Get
            Return _StartupTraceMessagesFile
        End Get
        Set(ByVal value As String)
            _StartupTraceMessagesFile = value
        End Set
    End Property


    ''' <summary>
    ''' Populates <see cref="StartupTraceListener.Listeners" /> with <c>TraceMessage</c> objects 
    ''' as they occur.
    ''' </summary>
    ''' <value>collection - A collection of TraceMessage objects</value>
    ''' <remarks></remarks>
    Public Shared ReadOnly Property StartupTraceMessages() As Collections.Queue
        Get
            ' Created on first access, so ProcessMessage and the drain method work without any
            ' prior setup. The queue is shared by every instance.
            If s_TraceMessages Is Nothing Then
                s_TraceMessages = New Collections.Queue
            End If
            Return s_TraceMessages
        End Get
    End Property
    Private Shared s_TraceMessages As Collections.Queue

    ''' <summary>
    ''' The namespace for reading/writing AppSettings for this class and its properties.
    ''' </summary>
    ''' <remarks></remarks>
    Private Shared s_Namespace As String

    ''' <summary>
    ''' Takes the namespace from the type that declares this constructor, which is this class.
    ''' </summary>
    Shared Sub New()
        Dim method As System.Reflection.MethodBase = _
            System.Reflection.MethodInfo.GetCurrentMethod()

        s_Namespace = method.ReflectedType.Namespace

    End Sub

    Public Sub New(ByVal initializeData As String)
        MyBase.new(initializeData)

        ' Only the first instance creates these shared fields. Later instances reuse them.
        If s_Listeners Is Nothing Then
            s_Listeners = New List(Of TraceMessage)
        End If

        If s_AppName Is Nothing Then
            s_AppName = FileUtils.GetApplicationName()
        End If

        ' Runs on every construction and rewrites the shared path from whatever value it currently
        ' holds.
        StartupTraceMessagesFile = FileUtils.AddUserProfileToPath(StartupTraceMessagesFile)
    End Sub

    ''' <summary>
    ''' Fail and Write are ignored. Only ProcessMessage buffers anything.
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

        With StartupTraceMessages
            ' Keeps the earliest messages and drops the rest. With the default of 100, message 101
            ' onward is discarded until the queue is drained. A limit of 0 or less stores nothing.
            If .Count < s_MaxTraceMessages Then      ' Until we reach the limit...
                .Enqueue(msg)                        '   add the message
            End If
        End With

    End Sub

    ''' <summary>
    ''' Delivers messages in arrival order and removes each one, so a second call sends nothing.
    ''' Each message is dequeued before it is handed on, so if the listener throws, that message is
    ''' lost and the rest stay queued.
    ''' </summary>
    Public Shared Sub MoveStartupTraceMessagesTolistener(ByVal listener As TraceListener)
        If StartupTraceMessages.Count > 0 Then
            While StartupTraceMessages.Count > 0
                Dim message As TraceMessage = DirectCast(StartupTraceMessages.Dequeue(), TraceMessage)
                listener.ProcessMessage(message)
            End While
        End If

    End Sub

    Public Shared Sub RemoveStartupTrace()
        ' Only unregisters the listener. Messages still queued are not cleared.
        LogMgr.Listeners.Remove(LogMgr.StartupTraceListener)
    End Sub

End Class
