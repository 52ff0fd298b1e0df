' Wraps AsyncManagerPool for RealTimeWorker jobs. StartWork hands the shared DataSource to a
' worker, registers it under an id and starts it at once. Stop, dependency and result calls pass
' straight through to the pool, and the pool's AllWorkIsDone is re-raised as WorkComplete.
Imports Basler.Utilities.Events
Imports Basler.Utilities.Worker


Public Class RealTimeFramework

    Dim WithEvents _asyncMgrPool As New AsyncManagerPool
    Public DataSource As Object

    Public Sub StartWork(ByVal worker As RealTimeWorker, Optional ByVal rtid As String = "")

        Static w As Integer = 0
        ' w keeps its value between calls on this instance and supplies the id when rtid is empty,
        ' so the first two unnamed calls get "0" and "1". It also advances on named calls, so
        ' unnamed ids can skip numbers.
        Dim id = CStr(IIf(rtid <> "", rtid, w.ToString))

        ' Pass the datasource to the worker
        worker.DataSource = DataSource

        ' Add the worker params and start it.
        _asyncMgrPool.AddWorker(id.ToString, worker)
        _asyncMgrPool.StartWork(id.ToString)

        w += 1

    End Sub

    Public Sub StopWork()
        _asyncMgrPool.StopWork()
    End Sub

    Public Sub StopWork(ByVal id As String)
        _asyncMgrPool.StopWork(id)
    End Sub

    Public Event WorkComplete()
    ''' <summary>
    ''' The pool raises this before it clears its results, so a handler here can still read
    ''' GetResults or WasWorkSuccessful for the finished run.
    ''' </summary>
    Protected Sub AllWorkIsDone() Handles _asyncMgrPool.AllWorkIsDone
        RaiseEvent WorkComplete()
    End Sub

    Public Function IsRunning() As Boolean
        Return _asyncMgrPool.IsRunning
    End Function

    Public Sub AddDependency(ByVal idWk1 As String, ByVal idWk2 As String, ByVal dependType As DependencyType)
        _asyncMgrPool.AddDependency(idWk1, idWk2, dependType)
    End Sub

    Public Sub ClearDependencies()
        _asyncMgrPool.ClearDependencies()
    End Sub

    Public Sub ClearResults()
        _asyncMgrPool.ClearResults()
    End Sub

    Public Function GetResult(ByVal id As String) As Integer
        Return _asyncMgrPool.GetResult(id)
    End Function

    Public Function GetException(ByVal id As String) As Exception
        Return _asyncMgrPool.GetException(id)
    End Function

    Public Function WasInterrupted(ByVal id As String) As Boolean
        Return _asyncMgrPool.WasInterrupted(id)
    End Function

    Public Function GetResults() As Dictionary(Of String, WorkerDoneEventArgs(Of Integer))
        Return _asyncMgrPool.GetAllResults()
    End Function

    Public Sub Init()
        _asyncMgrPool.Init()
    End Sub

    ''' <summary>
    ''' Stops at the first result with an exception, copying out its message, or with a Result other
    ''' than Success. With no results it returns True.
    ''' </summary>
    Public Function WasWorkSuccessful(Optional ByRef exceptionMessage As String = "") As Boolean
        For Each keyValuePair In GetResults()
            If keyValuePair.Value.Exception IsNot Nothing Then
                exceptionMessage = keyValuePair.Value.Exception.Message
                Return False
            End If

            If keyValuePair.Value.Result <> RealTimeWorker.DoWorkStatus.Success Then
                Return False
            End If
        Next
        Return True
    End Function

End Class

Public Class RealTimeWorker : Inherits WorkerBase(Of Object, Integer, Integer)

    Public Enum DoWorkStatus
        Failure = -1
        Success = 0
    End Enum

    Public DataSource As Object

    Public Sub New()
        MyBase.New(Nothing)
    End Sub

    Protected Overrides Function DoWork(objUser As Object) As Integer

        Return DoWorkStatus.Success

    End Function

End Class
