''' <summary>
''' The background thread that moves queued events into the event list.
''' </summary>
Public Class EventDequeueThreadTests

    <Fact>
    Public Sub EventsStillArriveAfterTheListFailedOnce()
        Dim queue As New EventQueue()
        Dim shown As New List(Of String)
        Dim calls As Integer = 0
        ' The append delegate throws on its first call only. The test expects the dequeue thread
        ' to survive that failure and still deliver the next event.
        Dim append As EventDequeueThread.AppendTextToEventListDelegate =
            Sub(text As String)
                calls += 1
                If calls = 1 Then Throw New InvalidOperationException("list not ready")
                ' The delegate runs on the dequeue thread, so shown is locked both here and in the
                ' polling check.
                SyncLock shown
                    shown.Add(text)
                End SyncLock
            End Sub
        Dim dequeue As New EventDequeueThread(queue, New Queue(), append, 20)
        Try
            queue.Enqueue("first event")
            ' The test waits for the failing call before enqueuing again, so the second event
            ' comes after the failure.
            Threading.SpinWait.SpinUntil(Function() calls >= 1, 5000)
            queue.Enqueue("second event")

            Assert.True(Threading.SpinWait.SpinUntil(Function()
                                                          SyncLock shown
                                                              Return shown.Any(Function(s) s.Contains("second event"))
                                                          End SyncLock
                                                      End Function, 5000))
        Finally
            ' The task is stopped in Finally so the background thread ends even when the assert
            ' fails.
            dequeue.StopTask()
        End Try
    End Sub

End Class
