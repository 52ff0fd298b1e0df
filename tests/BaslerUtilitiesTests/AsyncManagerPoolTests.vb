' Runs two gated workers under one pool id and checks that the pool's AllWorkIsDone event fires
' only after the slower one has finished. The quick worker's gate starts set, while the slow one
' blocks until the test sets its gate. The handler records slow.Finished each time the event
' fires, under a lock because it may run on worker threads.
Imports System.Threading
Imports Basler.Utilities.Worker

''' <summary>
''' A pool of workers reports all work done only when none of them is still busy.
''' </summary>
Public Class AsyncManagerPoolTests

    Private Class GatedWorker
        Inherits WorkerBase(Of ManualResetEvent, Integer, Integer)

        Public Finished As Boolean

        Public Sub New(ByVal gate As ManualResetEvent)
            MyBase.New(gate)
        End Sub

        Protected Overrides Function DoWork(ByVal gate As ManualResetEvent) As Integer
            gate.WaitOne()
            Finished = True
            Return 1
        End Function
    End Class

    <Fact>
    Public Sub AllWorkIsDoneWaitsForEveryWorkerOfTheSameId()
        Dim pool As New AsyncManagerPool()
        Dim quick As New GatedWorker(New ManualResetEvent(True))
        Dim gate As New ManualResetEvent(False)
        Dim slow As New GatedWorker(gate)
        Dim slowFinishedAtAllDone As New List(Of Boolean)
        Dim allDone As New ManualResetEvent(False)
        AddHandler pool.AllWorkIsDone, Sub()
                                           SyncLock slowFinishedAtAllDone
                                               slowFinishedAtAllDone.Add(slow.Finished)
                                           End SyncLock
                                           allDone.Set()
                                       End Sub
        pool.AddWorker("read", quick)
        pool.AddWorker("read", slow)

        pool.StartWork("read")
        ' Waits until the quick worker finishes, then allows 300 ms in which an early event would
        ' fire, before releasing the slow worker.
        SpinWait.SpinUntil(Function() quick.Finished, 5000)
        Thread.Sleep(300)
        gate.Set()

        Assert.True(allDone.WaitOne(5000))
        SyncLock slowFinishedAtAllDone
            ' A False entry would mean the event fired while the slow worker was still blocked.
            Assert.DoesNotContain(False, slowFinishedAtAllDone)
        End SyncLock
    End Sub

End Class
