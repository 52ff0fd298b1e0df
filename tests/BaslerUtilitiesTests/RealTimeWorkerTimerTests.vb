''' <summary>
''' The worker that waits and then calls back.
''' </summary>
Public Class RealTimeWorkerTimerTests

    <Fact>
    Public Sub TheCallbackIsCalledWhenTheWorkRuns()
        Dim calls As Integer = 0
        Dim manager As New Worker.AsyncManager(Of Integer, Integer)("timer", New RealTimeWorker_Timer(Sub() calls += 1, 1))
        manager.StartWorker(False)
        Assert.Equal(1, calls)
    End Sub

End Class
