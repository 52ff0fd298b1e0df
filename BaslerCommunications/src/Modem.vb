Imports System.IO.Ports

''' <summary>
''' Dials and hangs up a Hayes-compatible modem on an open serial port. Waits go through the
''' DoDelay event so the owner (Rs232) keeps its message pump running; a carrier lost after the
''' call is up raises CloseConnection.
''' </summary>
Public Class Modem

    Public Const RESET_COMMAND As String = "ATZ"
    Public Const DIAL_COMMAND As String = "ATDT"
    Public Const ESCAPE_SEQUENCE As String = "+++"
    Public Const HANG_UP_COMMAND As String = "ATH0"
    Public Const COMMAND_TIMEOUT_MS As Integer = 3000
    Public Const DIAL_TIMEOUT_MS As Integer = 60000
    ''' <summary>The modem needs this much silence before and after the escape sequence.</summary>
    Public Const GUARD_TIME_MS As Integer = 1100
    Private Const POLL_MS As Integer = 100

    Private ReadOnly _phoneNumber As String
    Private WithEvents _port As SerialPort
    Private _connected As Boolean

    Public Event DoDelay(ByVal delayTimeMs As Integer, ByVal sleepWhileWaiting As Boolean)
    Public Event CloseConnection()
    Public Event ClearBuffer()

    Public Sub New(ByVal phoneNumber As String, ByVal port As SerialPort)
        _phoneNumber = phoneNumber
        _port = port
    End Sub

    ''' <summary>
    ''' Resets the modem and dials. True once the modem reports CONNECT.
    ''' </summary>
    Public Function DoModemConnection() As Boolean
        _connected = False
        RaiseEvent ClearBuffer()
        If SendCommand(RESET_COMMAND, COMMAND_TIMEOUT_MS) <> "OK" Then
            Return False
        End If
        _connected = SendCommand(DIAL_COMMAND & _phoneNumber, DIAL_TIMEOUT_MS) = "CONNECT"
        Return _connected
    End Function

    ''' <summary>
    ''' Leaves data mode with the escape sequence and hangs up.
    ''' </summary>
    Public Sub DoModemDisconnection()
        _connected = False
        If Not _port.IsOpen Then Return
        RaiseEvent DoDelay(GUARD_TIME_MS, True)
        _port.Write(ESCAPE_SEQUENCE)
        RaiseEvent DoDelay(GUARD_TIME_MS, True)
        SendCommand(HANG_UP_COMMAND, COMMAND_TIMEOUT_MS)
    End Sub

    ''' <summary>
    ''' Writes a command and returns the first result code the modem answers with, or an empty
    ''' string when none came within timeoutMs.
    ''' </summary>
    Private Function SendCommand(ByVal command As String, ByVal timeoutMs As Integer) As String
        Dim results() As String = {"OK", "CONNECT", "ERROR", "NO CARRIER", "BUSY", "NO DIALTONE", "NO ANSWER"}
        Dim reply As String = String.Empty
        _port.Write(command & vbCr)
        For waited As Integer = 0 To timeoutMs Step POLL_MS
            RaiseEvent DoDelay(POLL_MS, True)
            reply &= _port.ReadExisting()
            For Each result As String In results
                If reply.Contains(result) Then
                    CommUtils.AddEventForTesting(String.Format("Modem: {0} -> {1}", command, result))
                    Return result
                End If
            Next
        Next
        CommUtils.AddEventToEventLog(String.Format("Modem: no reply to {0}", command))
        Return String.Empty
    End Function

    Private Sub _port_PinChanged(ByVal sender As Object, ByVal e As SerialPinChangedEventArgs) Handles _port.PinChanged
        If _connected AndAlso e.EventType = SerialPinChange.CDChanged AndAlso Not _port.CDHolding Then
            _connected = False
            RaiseEvent CloseConnection()
        End If
    End Sub

End Class
