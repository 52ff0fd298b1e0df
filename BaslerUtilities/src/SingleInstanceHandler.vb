Imports System.Collections.ObjectModel
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports Microsoft.Win32

''' <summary>
''' Keeps a program to one running copy per user. The first copy listens on a loopback port that it
''' records under HKCU\RegistryKey (value named by UniqueIdentifier); a later launch hands its command
''' line to that copy and returns from Run at once. StartUpEvent is raised in the first copy once with
''' NewInstance True (inside Run, on the calling thread), then once per later launch with NewInstance
''' False. Later launches are queued until Initialized is set; from then on they are posted to the
''' thread that set it when it has a message loop, else raised on the listening thread.
''' </summary>
Public Class SingleInstanceHandler

    Private Const CONNECT_TIMEOUT_MS As Integer = 2000

    Private ReadOnly log As TracerX.Logger = TracerX.Logger.GetLogger("Basler.Utilities.SingleInstanceHandler")
    Private ReadOnly _lock As New Object
    Private ReadOnly _pending As New List(Of ReadOnlyCollection(Of String))
    Private _listener As TcpListener
    Private _initialized As Boolean
    Private _context As SynchronizationContext

    Public Event StartUpEvent(ByVal sender As Object, ByVal e As StartUpEventArgs)

    ''' <summary>The registry key (under HKEY_CURRENT_USER) where the running copy leaves its port.</summary>
    Public Property RegistryKey As String = String.Empty

    ''' <summary>Identifies the program: only launches with the same identifier are handed over.</summary>
    Public Property UniqueIdentifier As String = String.Empty

    ''' <summary>
    ''' Set once the program can take other launches' arguments; the queued ones are delivered then.
    ''' </summary>
    Public Property Initialized As Boolean
        Get
            Return _initialized
        End Get
        Set(ByVal value As Boolean)
            Dim queued As List(Of ReadOnlyCollection(Of String))
            SyncLock _lock
                _initialized = value
                If Not value Then Return
                _context = SynchronizationContext.Current
                queued = New List(Of ReadOnlyCollection(Of String))(_pending)
                _pending.Clear()
            End SyncLock
            For Each args As ReadOnlyCollection(Of String) In queued
                Deliver(args)
            Next
        End Set
    End Property

    ''' <summary>
    ''' Hands the arguments to a running copy, or becomes the running copy: then StartUpEvent runs the
    ''' program and Run returns when it ends.
    ''' </summary>
    Public Sub Run(ByVal args As ReadOnlyCollection(Of String))
        If HandOver(args) Then
            log.Info("Arguments handed to the running instance.")
            Return
        End If

        _listener = New TcpListener(IPAddress.Loopback, 0)
        _listener.Start()
        Dim port As Integer = CType(_listener.LocalEndpoint, IPEndPoint).Port
        Try
            Using key As RegistryKey = Registry.CurrentUser.CreateSubKey(RegistryKey)
                key.SetValue(UniqueIdentifier, port.ToString)
            End Using
        Catch ex As Exception
            log.Warn("Single instance port not recorded: ", ex.Message)
        End Try
        Dim listenThread As New Thread(AddressOf Listen) With {.IsBackground = True, .Name = "SingleInstanceHandler"}
        listenThread.Start()

        Try
            RaiseEvent StartUpEvent(Me, New StartUpEventArgs(True, args))
        Finally
            _listener.Stop()
            Try
                Using key As RegistryKey = Registry.CurrentUser.OpenSubKey(RegistryKey, True)
                    If key IsNot Nothing AndAlso CStr(key.GetValue(UniqueIdentifier, "")) = port.ToString Then
                        key.DeleteValue(UniqueIdentifier, False)
                    End If
                End Using
            Catch ex As Exception
                log.Warn("Single instance port not removed: ", ex.Message)
            End Try
        End Try
    End Sub

    ''' <summary>True when a running copy took the arguments.</summary>
    Private Function HandOver(ByVal args As ReadOnlyCollection(Of String)) As Boolean
        Dim port As Integer
        Try
            Using key As RegistryKey = Registry.CurrentUser.OpenSubKey(RegistryKey, False)
                If key Is Nothing OrElse Not Integer.TryParse(CStr(key.GetValue(UniqueIdentifier, "")), port) Then Return False
            End Using
            Using client As New TcpClient()
                If Not client.ConnectAsync(IPAddress.Loopback, port).Wait(CONNECT_TIMEOUT_MS) Then Return False
                client.ReceiveTimeout = CONNECT_TIMEOUT_MS
                Dim stream As NetworkStream = client.GetStream()
                Dim writer As New BinaryWriter(stream)
                writer.Write(UniqueIdentifier)
                writer.Write(args.Count)
                For Each arg As String In args
                    writer.Write(arg)
                Next
                writer.Flush()
                Return stream.ReadByte() = 1
            End Using
        Catch ex As Exception
            ' No copy answers at the recorded port (it ended without removing it).
            Return False
        End Try
    End Function

    Private Sub Listen()
        Do
            Dim client As TcpClient
            Try
                client = _listener.AcceptTcpClient()
            Catch ex As Exception
                Return ' the listener was stopped
            End Try
            Try
                Using client
                    client.ReceiveTimeout = CONNECT_TIMEOUT_MS
                    Dim stream As NetworkStream = client.GetStream()
                    Dim reader As New BinaryReader(stream)
                    If reader.ReadString() <> UniqueIdentifier Then Continue Do
                    Dim args As New List(Of String)
                    For i As Integer = 1 To reader.ReadInt32()
                        args.Add(reader.ReadString())
                    Next
                    stream.WriteByte(1)
                    Dim received As New ReadOnlyCollection(Of String)(args)
                    SyncLock _lock
                        If Not _initialized Then
                            _pending.Add(received)
                            Continue Do
                        End If
                    End SyncLock
                    Deliver(received)
                End Using
            Catch ex As Exception
                log.Warn("Bad single instance message: ", ex.Message)
            End Try
        Loop
    End Sub

    Private Sub Deliver(ByVal args As ReadOnlyCollection(Of String))
        Dim context As SynchronizationContext = _context
        If context IsNot Nothing Then
            context.Post(Sub(state) RaiseEvent StartUpEvent(Me, New StartUpEventArgs(False, args)), Nothing)
        Else
            RaiseEvent StartUpEvent(Me, New StartUpEventArgs(False, args))
        End If
    End Sub

End Class
