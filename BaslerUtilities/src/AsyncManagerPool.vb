Imports Basler.Utilities.Events
Imports Basler.Utilities.Worker

''' <summary>
''' AsyncManagerPool allows you to create and manage multiple Asyncronous workers (objects derived from WorkerBase) 
''' and manage their dependencies. AsyncManagerPool is used when you have multiple workers,
''' with dependencies between them, to be managed by a single AsyncManager.  AsyncManagerPool is responsible for processing
''' the dependencies between workers.  AsyncManagerPool creates the underlying AsyncManager for each individual Worker.
''' </summary>
''' <summary>
''' Runs named workers in parallel, each under its own AsyncManager. When one finishes it stops
''' or starts dependents, and it raises AllWorkIsDone when no other worker is busy.
''' </summary>
Public Class AsyncManagerPool

#Region "Dependency Properties"
    Protected Class AcyncMgrDependency
        Public IdWk1 As String
        Public IdWk2 As String
        Public DependType As DependencyType
        ''' <summary>
        ''' AddDependency leaves this False, so by default an interrupted worker triggers none
        ''' of its dependents.
        ''' </summary>
        Public IgnoreInterruptEvent As Boolean = False
    End Class

    Protected Class AsyncMgr
        Public Id As String
        Public Mgr As AsyncManager(Of Integer, Integer)
    End Class

#End Region

#Region "Instance Variables"
    Protected _results As New Dictionary(Of String, WorkerDoneEventArgs(Of Integer))
    ''' <summary>
    ''' Passing this id to StopWork stops every manager whatever its id.
    ''' </summary>
    Private Const ALLIDS As String = "-1"
    Protected _dependencies As New List(Of AcyncMgrDependency)
    Private _amgrs As New List(Of AsyncMgr) ' Contains the set of async mgrs
#End Region

#Region "Initialization"

    ''' <summary>
    ''' ClearWorkers unhooks the handlers, so managers from an earlier run that finish later no
    ''' longer add results here.
    ''' </summary>
    Public Sub Init()
        ClearDependencies()
        ClearResults()
        ClearWorkers()
    End Sub

#End Region

#Region "Control"

    Public Event AllWorkIsDone()

    ''' <summary>
    ''' AddWorker allows the same id more than once, and every manager with that id is started.
    ''' </summary>
    Public Sub StartWork(ByVal id As String)
        ' Starts all workers with same Id in parallel threads. Warning: you will not get a delegate
        ' call-back when they are finished unless you call AddWorker

        For Each wk In _amgrs
            If wk.Id = id Then
                wk.Mgr.StartWorker(True)
            End If
        Next

    End Sub

    Public Sub StopWork()
        StopWork(ALLIDS)
    End Sub

    Public Sub StopWork(ByVal id As String)
        For Each wk In _amgrs
            If wk.Id = id Or id = ALLIDS Then
                wk.Mgr.StopWorker()
            End If
        Next
    End Sub

#End Region

#Region "Worker Management"

    Public Sub AddWorker(ByVal id As String, ByVal worker As IWorker)

        Dim wkamgr As New AsyncManager(Of Integer, Integer)(id, worker)
        Dim tmpmgr = New AsyncMgr() With {.Id = id, .Mgr = wkamgr}

        AddHandler wkamgr.WorkerDone, AddressOf WorkerDone
        AddHandler wkamgr.WorkerProgress, AddressOf WorkerProgress
        _amgrs.Add(tmpmgr)

    End Sub

    Public Sub ClearWorkers()

        For Each wk In _amgrs
            RemoveHandler wk.Mgr.WorkerDone, AddressOf WorkerDone
            RemoveHandler wk.Mgr.WorkerProgress, AddressOf WorkerProgress
        Next
        _amgrs.Clear()

    End Sub

    ''' <summary>
    ''' Order matters. Stops run before starts, then the last-finisher check, so workers started
    ''' here count as still running.
    ''' </summary>
    Protected Overridable Sub WorkerDone(ByVal sender As Object, ByVal e As WorkerDoneEventArgs(Of Integer))
        Try

            ' Remember if this worker was cancelled or interrupted as we go back through and start the
            ' dependent work.

            ' Add the results to the results dictionary
            _results(e.Identity) = e

            ' We now have to scan through our list of dependencies and start/stop anyone
            ' who has a dependency where the important work gets done via a job done callback

            ' 1. Scan through the list of dependencies. If this worker is
            ' complete, then look and see if there are any dependent jobs
            ' who want us to stop them when we are done.
            For Each req In _dependencies
                If req.IdWk1 = e.Identity Then  ' This worker is done
                    If req.DependType = DependencyType.StopWorker2WhenComplete Then
                        If Not req.IgnoreInterruptEvent Then
                            If e.Interrupted Then Continue For
                        End If

                        Dim wk = GetManager(req.IdWk2)
                        If wk IsNot Nothing AndAlso wk.IsWorkerBusy Then
                            wk.StopWorker()
                        End If
                    End If
                End If
            Next

            ' 2. Scan through the list of dependencies. If this worker is
            ' complete, then look and see if there are any dependent
            ' workers that need to start up.
            For Each req In _dependencies
                If req.IdWk1 = e.Identity Then  ' This worker is done
                    If req.DependType = DependencyType.StartWorker2WhenComplete_Async Then
                        If Not req.IgnoreInterruptEvent Then
                            If e.Interrupted Then Continue For
                        End If

                        Dim wk = GetManager(req.IdWk2)
                        If wk IsNot Nothing AndAlso Not wk.IsWorkerBusy Then
                            wk.StartWorker(True)
                        End If
                    End If
                End If
            Next

            'Otherwise, see if we are the last one to finish.
            ' If there are any other threads still in progress,
            ' we are done for right now.
            For Each wk In _amgrs
                ' The finishing worker itself is skipped. Any other busy manager, including
                ' one just started above, means this is not the last completion.
                If wk.Mgr IsNot sender Then
                    If wk.Mgr.IsWorkerBusy Then
                        Return
                    End If
                End If
            Next

            ' Aha! This is the last worker to finish.  All workers are now done.
            ' So, we are either all done or we will start another set of 
            ' workers based on our dependency list.

            AllWorkersAreDone()

            ' Must come after AllWorkersAreDone so event handlers still see this run's
            ' results. Later readers get an empty set.
            ClearResults()  'Do not clear the list of results before you finish processing the work in this function!

            ' Run through the dependency list and start any workers
            ' that should be started when all ofthe jobs complete.
            For Each req In _dependencies
                ' These dependencies ignore IdWk1 and the interrupt flag and fire on every
                ' full completion. If the started worker completes while no other worker is
                ' busy, all-done fires again and so does this start.
                If req.DependType = DependencyType.StartWhenAllJobsComplete_Async Then
                    ' Find the manager for the worker that needs to be started.
                    Dim wk = GetManager(req.IdWk2)
                    If wk IsNot Nothing AndAlso Not wk.IsWorkerBusy Then
                        wk.StartWorker(True)
                    End If
                End If
            Next

        Catch exp As Exception
        End Try

    End Sub

    Protected Sub AllWorkersAreDone()
        RaiseEvent AllWorkIsDone()
    End Sub

    Protected Overridable Sub WorkerProgress(ByVal sender As Object, ByVal e As WorkerProgressEventArgs(Of Integer))
    End Sub

    Public Function IsRunning() As Boolean
        For Each item In _amgrs
            If item.Mgr.IsWorkerBusy Then
                Return True
            End If
        Next
        Return False
    End Function

#End Region

#Region "Dependency Management"

    ''' <summary>
    ''' Dependencies take effect only in WorkerDone, so they must be added before the first
    ''' worker starts, or that worker's completion misses them.
    ''' </summary>
    Public Sub AddDependency(ByVal idWk1 As String, ByVal idWk2 As String, ByVal dependType As DependencyType)
        Dim req = New AcyncMgrDependency() With {.IdWk1 = idWk1, .IdWk2 = idWk2, .DependType = dependType}
        _dependencies.Add(req)
    End Sub

    Public Function GetWorker(ByVal id As String) As IWorker
        For Each mgr In _amgrs
            If mgr.Id = id Then
                Return mgr.Mgr.GetWorker
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' An unknown id returns Nothing.
    ''' </summary>
    Public Function GetManager(ByVal id As String) As AsyncManager(Of Integer, Integer)
        For Each mgr In _amgrs
            If mgr.Id = id Then
                Return mgr.Mgr
            End If
        Next
        Return Nothing
    End Function


    Public Sub ClearDependencies()
        _dependencies.Clear()
    End Sub


    Public Sub ClearResults()
        _results.Clear()
    End Sub


#End Region

#Region "Result Management"
    ''' <summary>
    ''' Returns the live dictionary, so ClearResults empties what the caller holds.
    ''' </summary>
    Public Function GetAllResults() As Dictionary(Of String, WorkerDoneEventArgs(Of Integer))
        Return _results
    End Function


    Public Function GetResult(ByVal id As String) As Integer
        If _results.ContainsKey(id) Then
            Return _results(id).Result
        End If
        Return 0
    End Function


    Public Function GetException(ByVal id As String) As Exception
        If _results.ContainsKey(id) Then
            Return _results(id).Exception
        End If
        ' Without a stored result this returns a new exception rather than Nothing, so a
        ' missing id is not reported as success.
        Return New System.Exception
    End Function


    Public Function WasInterrupted(ByVal id As String) As Boolean
        If _results.ContainsKey(id) Then
            Return _results(id).Interrupted
        End If
        Return False
    End Function

#End Region

End Class
