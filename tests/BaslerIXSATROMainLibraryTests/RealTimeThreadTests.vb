' Runs the metering worker RealTimeThread against a fake protocol that no device answers: every
' request it starts either throws or comes back marked as failed. The fake records each command it
' is asked to start, under a lock, because the worker sends from its own thread while the test
' polls the record. One test expects repeated failures to raise a request to close communications
' and to leave the worker paused. The other expects custom reads to make the worker send a general
' interrogation without stopping. Each test unpauses the worker to start it and stops it in a
' Finally block.
Imports System.Threading
Imports System.Windows.Forms
Imports Basler.DeviceLibrary
Imports Basler.IXSATRO.MainLibrary

''' <summary>The metering worker with a protocol that reaches no device.</summary>
Public Class RealTimeThreadTests

    ''' <summary>Every request fails at its start: it throws, or it is marked as failed.</summary>
    Private NotInheritable Class NoDeviceProtocol
        Inherits BaseBEProtocol

        ''' <summary>
        ''' When True, InitRequest throws after recording the command; when False, it marks the
        ''' request's response as having an error instead.
        ''' </summary>
        Public Throws As Boolean
        Private ReadOnly _commands As New List(Of Basler.IXSATRO.Communications.CommandPacket.Commands)

        ''' <summary>
        ''' Polled by the test thread; the lock keeps it from reading the list while the worker is
        ''' adding to it.
        ''' </summary>
        Public Function Sent(ByVal command As Basler.IXSATRO.Communications.CommandPacket.Commands) As Boolean
            SyncLock _commands
                Return _commands.Contains(command)
            End SyncLock
        End Function

        ''' <summary>
        ''' The command is recorded before failing, so it counts as sent even when the call then
        ''' throws.
        ''' </summary>
        Public Overrides Sub InitRequest(ByVal request As Basler.IXSATRO.Communications.RequestParameters, ByVal command As Basler.IXSATRO.Communications.CommandPacket.Commands,
                                         ByVal deviceDescription As String, ByVal bypassSecurity As Boolean)
            SyncLock _commands
                _commands.Add(command)
            End SyncLock
            If Throws Then Throw New InvalidOperationException("no device")
            request.ResponseHadError = True
        End Sub

        ''' <summary>
        ''' The tests do not reach the members below, which throw NotSupportedException on any call.
        ''' </summary>
        Public Overrides Function GetSettingName(ByVal key As String) As String
            Throw New NotSupportedException()
        End Function

        Public Overrides Function GetErrorCode(ByVal errorCodeValue As Integer) As ErrorCodeCollection.ErrorCode
            Throw New NotSupportedException()
        End Function

        Public Overrides Sub SaveDataToMemory(ByVal data As Basler.IXSATRO.Communications.SendDataEventArgs.DeviceData())
            Throw New NotSupportedException()
        End Sub

        Public Overrides Function PromptForLogOn(ByVal owner As ContainerControl, ByVal e As RequestEventArgs, Optional ByVal promptText As String = "*EMPTY*") As Boolean
            Throw New NotSupportedException()
        End Function
    End Class

    <Fact>
    Public Sub TooManyErrorsWithNoAnswer_PauseTheWorkerAndAskToClose()
        Dim proto As New NoDeviceProtocol With {.Throws = True}
        Dim rt As New RealTimeThread(New BaseCommunications(1000), proto, Nothing, Nothing, 1000, 0)
        Dim closeAsked As New ManualResetEventSlim(False)
        AddHandler rt.UserRequestToCloseComms, Sub() closeAsked.Set()
        Try
            ' Clearing the pause lets the worker start sending requests, each of which throws
            ' here.
            rt.PauseTask = False
            ' Waits up to ten seconds for the close request; after it, the worker is expected to
            ' have paused itself.
            Assert.True(closeAsked.Wait(10000), "the worker asked for no disconnect")
            Assert.True(rt.PauseTask)
        Finally
            ' Stopping in Finally ends the worker's thread even when an assertion fails.
            rt.StopTask()
        End Try
    End Sub

    <Fact>
    Public Sub CustomReadsTurnedOnBeforeAnyKeys_KeepTheWorkerRunning()
        Dim proto As New NoDeviceProtocol
        Dim rt As New RealTimeThread(New BaseCommunications(1000), proto, Nothing, Nothing, 1000, 10)
        Dim stopped As New ManualResetEventSlim(False)
        AddHandler rt.RealTimeThreadStopped, Sub() stopped.Set()
        Try
            ' Custom reads are turned on before the worker is unpaused, so they are active from
            ' its first pass.
            rt.DisableCustomReads = False
            rt.PauseTask = False
            ' Polls every 50 ms for up to five seconds and leaves early once the interrogation is
            ' recorded or the worker reports that it stopped.
            Dim deadline As DateTime = DateTime.Now.AddSeconds(5)
            While Not proto.Sent(Basler.IXSATRO.Communications.CommandPacket.Commands.GeneralInterrogation) AndAlso Not stopped.IsSet AndAlso DateTime.Now < deadline
                Thread.Sleep(50)
            End While
            Assert.True(proto.Sent(Basler.IXSATRO.Communications.CommandPacket.Commands.GeneralInterrogation), "no custom read was asked")
            ' Having sent the interrogation, the worker must still be running rather than have
            ' stopped itself.
            Assert.False(stopped.IsSet, "the worker stopped on its own")
        Finally
            rt.StopTask()
        End Try
    End Sub

End Class
