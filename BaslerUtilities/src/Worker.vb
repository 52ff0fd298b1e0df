Imports System.Threading
Imports Basler.Utilities.Events

Namespace Worker

    ''' <summary>
    ''' What the pool does with worker 2 when worker 1 finishes (AsyncManagerPool.WorkerDone).
    ''' </summary>
    Public Enum DependencyType
        StartWorker2WhenComplete_Async
        StopWorker2WhenComplete
        StartWhenAllJobsComplete_Async
    End Enum

    ''' <summary>
    ''' Work an AsyncManager runs on its own thread.
    ''' </summary>
    Public Interface IWorker
        ReadOnly Property InterruptionRequested As Boolean
        ''' <summary>Asks the work to stop; the work polls InterruptionRequested.</summary>
        Sub RequestInterruption()
        ''' <summary>Clears the interruption flag and runs the work, giving its result.</summary>
        Function Execute() As Object
    End Interface

    ''' <summary>
    ''' Base of a worker: DoWork gets the user object given to the constructor and returns the
    ''' result the manager reports in WorkerDone.
    ''' </summary>
    Public MustInherit Class WorkerBase(Of TUserType, TResultType, TProgressType)
        Implements IWorker

        Private ReadOnly _userObject As TUserType
        Private _interruptionRequested As Boolean

        Protected Sub New(ByVal userObject As TUserType)
            _userObject = userObject
        End Sub

        Public ReadOnly Property InterruptionRequested As Boolean Implements IWorker.InterruptionRequested
            Get
                Return _interruptionRequested
            End Get
        End Property

        Public Sub RequestInterruption() Implements IWorker.RequestInterruption
            _interruptionRequested = True
        End Sub

        Public Function Execute() As Object Implements IWorker.Execute
            _interruptionRequested = False
            Return DoWork(_userObject)
        End Function

        Protected MustOverride Function DoWork(ByVal objUser As TUserType) As TResultType

    End Class

    ''' <summary>
    ''' Runs one worker and raises WorkerDone with its result, its exception (if it threw) and
    ''' whether it was asked to stop. Only one run at a time: StartWorker does nothing while busy.
    ''' </summary>
    Public Class AsyncManager(Of TProgressType, TResultType)

        Private ReadOnly _identity As String
        Private ReadOnly _worker As IWorker
        Private _busy As Boolean
        Private ReadOnly _lock As New Object

        Public Event WorkerDone(ByVal sender As Object, ByVal e As WorkerDoneEventArgs(Of TResultType))
        ''' <summary>Progress reports of the worker, relayed for handlers that show them.</summary>
        Public Event WorkerProgress(ByVal sender As Object, ByVal e As WorkerProgressEventArgs(Of TProgressType))

        Public Sub New(ByVal identity As String, ByVal worker As IWorker)
            _identity = identity
            _worker = worker
        End Sub

        Public ReadOnly Property Identity As String
            Get
                Return _identity
            End Get
        End Property

        Public ReadOnly Property IsWorkerBusy As Boolean
            Get
                Return _busy
            End Get
        End Property

        Public Function GetWorker() As IWorker
            Return _worker
        End Function

        ''' <summary>
        ''' With async the work runs on a background thread that takes the selected UI culture;
        ''' otherwise it runs, and WorkerDone is raised, before this returns.
        ''' </summary>
        Public Sub StartWorker(ByVal async As Boolean)
            SyncLock _lock
                If _busy Then Return
                _busy = True
            End SyncLock
            If async Then
                Dim t As New Thread(AddressOf Run) With {.IsBackground = True, .Name = "AsyncManager " & _identity,
                                                         .CurrentUICulture = SelectedLanguage.SelectedCulture}
                t.Start()
            Else
                Run()
            End If
        End Sub

        Public Sub StopWorker()
            _worker.RequestInterruption()
        End Sub

        Private Sub Run()
            Dim result As TResultType = Nothing
            Dim failure As Exception = Nothing
            Try
                result = CType(_worker.Execute(), TResultType)
            Catch ex As Exception
                failure = ex
            End Try
            ' Cleared before the event so that handlers may start this worker again.
            _busy = False
            RaiseEvent WorkerDone(Me, New WorkerDoneEventArgs(Of TResultType)(_identity, result, failure, _worker.InterruptionRequested))
        End Sub

    End Class

End Namespace
