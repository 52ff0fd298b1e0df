Imports Basler.IXSATRO.Communications
Imports Basler.DeviceLibrary
Imports Basler.TracerX
Imports Basler.Utilities.CustomThreading
Imports System.Threading
Imports Basler.Utilities
Imports System.Timers
Imports System.Windows.Forms

''' <summary>
''' Worker that repeatedly polls the device at three punt rates and, on a timer, for
''' user-selected keys. It starts paused and is driven by PauseTask, StopTask and the timeout
''' and exception prompts.
''' </summary>
Public Class RealTimeThread
    Inherits ThreadWrapperBase

#Region "Constants"

    Public Const DEFAULT_ABORT_TIMEOUT_MS As Integer = 10000
    Public Const DEFAULT_TIME_OUT_MS As Integer = 5000
    Public Const MAX_EXCEPTIONS As Integer = 10
    ''' <summary>
    ''' Applies to consecutive timeouts; the third in a row triggers TimeOutOccurred.
    ''' </summary>
    Public Const MAX_TIMEOUTS As Integer = 3
    ''' <summary>
    ''' Milliseconds, 60 s, from the end of one custom read until the timer requests the next.
    ''' </summary>
    Public Const CUSTOM_READ_TIME_DELAY As Integer = 60000

#End Region

#Region "Enums"

    ''' <summary>
    ''' Real time packet request frequencies.
    ''' </summary>
    Public Enum PacketType
        Hi = 0
        HiMedium
        HiLow
    End Enum

#End Region

#Region "Events"

    ''' <summary>
    ''' Event raised when informing a user they should close communications
    ''' </summary>
    ''' <remarks>Because the RealTimeThread class is part of the communications
    ''' manager, it only watches the data that comes back and down the pipe.
    ''' It does not have any info about devices directly, or when a disconnect
    ''' between the device and the comm library occur.  But as a utility, it could
    ''' be useful.</remarks>
    Public Event UserRequestToCloseComms()

    ''' <summary>
    ''' Event raised when too many timeouts in a row occurred
    ''' </summary>
    ''' <remarks></remarks>
    Public Event TimeOutOccurred()

    ''' <summary>
    ''' Event raised when RealTimeThread.StopTask() method call completes.
    ''' </summary>
    ''' <remarks></remarks>
    Public Event RealTimeThreadStopped()

    ''' <summary>
    ''' Event raised when a setting comes back from the device on a settings request.
    ''' </summary>
    ''' <param name="address"></param>
    ''' <param name="value"></param>
    ''' <remarks></remarks>
    Public Event SaveRTSetting(ByVal address As String, ByVal value() As Byte, ByVal isRealTimeSetting As Boolean)

    ''' <summary>
    ''' result is ByRef. Callers pre-set a default that stands if no handler writes it.
    ''' </summary>
    Public Event ShowMessage(ByVal message As String, ByVal messageDetails As String,
                             ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon,
                             ByVal wrapMessageDetails As Boolean, ByRef result As DialogResult)

    ''' <summary>
    ''' Raised when the thread needs to query for a new set of keys/datatypes.
    ''' </summary>

    Public Event GetCustomRealTimeKeys(ByVal keys As List(Of String),
                ByVal dataTypes As List(Of DeviceDataType))

#End Region

#Region "Variables"

    Private ReadOnly _comm As ICommunications

    Private WithEvents _proto As BaseBEProtocol

    ''' <summary>
    ''' Thread pause flag
    ''' </summary>
    ''' <remarks></remarks>
    Private Shared _stopThreadSync As New Object

    ''' <summary>
    ''' Thread slep flag
    ''' </summary>
    ''' <remarks></remarks>
    Private _pauseMe As Integer = 1

    ''' <summary>
    ''' Custom Read being sent to the device
    ''' </summary>
    ''' <remarks></remarks>
    Private _doCustomRead As Integer = 2

    ''' <summary>
    ''' Flag to stop thread
    ''' </summary>
    ''' <remarks></remarks>
    Private _stopTask As Boolean

    ''' <summary>
    ''' Number of exceptions from handling
    ''' </summary>
    ''' <remarks>Set up to give the user the option to not kill the communications connection.</remarks>
    Private _exCounter As Integer

    ''' <summary>
    ''' Number of timeouts since the tool started receiving real-time data.
    ''' </summary>
    ''' <remarks></remarks>
    Private _totalTimeOuts As Long = 0

    ''' <summary>
    ''' Number of timeouts in a row, set here to give the user the option
    ''' to not kill the communications connection
    ''' </summary>
    ''' <remarks></remarks>
    Private _timeOutCounter As Integer

    ''' <summary>
    ''' Disable RT Thread
    ''' </summary>
    ''' <remarks></remarks>
    Private _disableCustomReads As Boolean = False

    ''' <summary>
    ''' Flag to keep track if this thread is paused
    ''' </summary>
    ''' <remarks></remarks>
    Private _pauseTask As Boolean = True

    ''' <summary>
    ''' Time out length to wait for a response on the packets.
    ''' </summary>
    ''' <remarks></remarks>
    Private _timeOutMs As Integer = DEFAULT_TIME_OUT_MS

    ''' <summary>
    ''' The amount of time to wait for the thread to end...if paused.
    ''' Prevents tool from locking completely.
    ''' </summary>
    ''' <remarks></remarks>
    Private _abortTimeOutMs As Integer = DEFAULT_ABORT_TIMEOUT_MS

    ''' <summary>
    ''' Flag to know if the thread should show all of the packets it gets.
    ''' </summary>
    ''' <remarks></remarks>
    Private _raiseTxRxEvents As Boolean = True

    Private WithEvents _parser As New Parser
    ''' <summary>
    ''' Pause after every request. It counts as part of the sub-task, so PauseTask and
    ''' StopThread also wait through it.
    ''' </summary>
    Private _postRequestSleepTimeMs As Integer
    ''' <summary>
    ''' RT Thread is getting or parsing packets
    ''' </summary>
    ''' <remarks></remarks>
    Private _subTaskInProgress As Boolean

    Private _stopThreadStopped As Boolean
    ''' <summary>
    ''' For when we are a this thread is actively stopping or being stopped.
    ''' </summary>
    ''' <remarks>A "disable" does a thread stop and start call.  In some cases
    ''' this interrupt flag is used to watch for a disconnect...see StopTask().</remarks>
    Private _interruptingThread As Boolean

    Private WithEvents _customReadTimer As Timers.Timer

    ''' <summary>
    ''' 10000 ms is the longest StopThread waits for a running sub-task to finish.
    ''' </summary>
    Private WithEvents _stopTimer As New Timers.Timer(10000)

    Private _disconnectRequested As Boolean

    ''' <summary>
    ''' Flag to signal that the user is requesting a disconnect with the device.
    ''' </summary>
    Public Property DisconnectRequested() As Boolean
        Get
            Return _disconnectRequested
        End Get
        Set(value As Boolean)
            _disconnectRequested = value
        End Set
    End Property

    ''' <summary>
    ''' Flag to signal that the user want IXSATRO to automatically reconnect after a timeout
    ''' </summary>
    Private _autoReconnect As Boolean

    ''' <summary>
    ''' Object to syncrhonize access to _rtKeys/_rtTypes
    ''' </summary>
    Private ReadOnly _syncObject As New Object

    ''' <summary>
    ''' Keys containing interesting variables for custom real time data punt
    ''' This gets set by GetCustomRealTimeData whenever the Image Viewer is active.
    ''' </summary>
    Private _rtKeys As List(Of String)

    ''' <summary>
    ''' Datatypes corresponding to the interesting keys.
    ''' </summary>
    Private _rtTypes As List(Of DeviceDataType)

    Private ReadOnly log As TracerX.Logger =
        TracerX.Logger.GetLogger("Basler.IXSATRO.MainLibrary.RealTimeThread")

#End Region

#Region "Properties"

    ''' <summary>
    ''' Flag to pause the RT Thread
    ''' </summary>
    ''' <remarks>Used to lock the user in our special way (see FullLock).</remarks>
    Public Property PauseTask() As Boolean
        Get
            Return _pauseTask
        End Get
        Set(ByVal value As Boolean)
            If _pauseTask <> value Then
                _pauseTask = value
                ' Pausing also stops custom reads, and unpausing re-arms one, unless
                ' DisableCustomReads already has them off.
                If Not DisableCustomReads Then DoDisableCustomReads(value)
                If value Then
                    log.Verbose("RT Thread Paused")
                    Interlocked.Exchange(_pauseMe, 1)
                    ' The worker may be mid-request, so this waits for that request and its
                    ' post-request sleep to finish. DoEvents keeps the calling thread's
                    ' messages moving meanwhile, in 10 ms steps, when that thread owns windows
                    ' (under Mono a worker's DoEvents would handle the UI thread's).
                    While _subTaskInProgress ' Wait until current thread subtask is done.
                        If TypeOf SynchronizationContext.Current Is WindowsFormsSynchronizationContext Then Application.DoEvents()
                        Threading.Thread.Sleep(MAX_EXCEPTIONS)
                    End While
                Else
                    log.Verbose("RT Thread Unpaused")
                    ' The worker notices this within the 50 ms WaitUntilUnpaused poll.
                    Interlocked.Exchange(_pauseMe, 0)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Property to test if disabling the RT request
    ''' </summary>
    ''' <value>Set to true to disable this class.</value>
    Public Property DisableCustomReads() As Boolean
        Get
            Return _disableCustomReads
        End Get
        Set(ByVal value As Boolean)
            If _disableCustomReads <> value Then
                _disableCustomReads = value
                DoDisableCustomReads(value)
            End If
        End Set
    End Property

    Private Sub DoDisableCustomReads(ByVal disable As Boolean)
        If disable Then
            log.Verbose("RT Thread Custom Read Task Disabled")
            Interlocked.Exchange(_doCustomRead, 0)
            ' Also stops a pending timer so it cannot set the flag back to 1.
            If _customReadTimer IsNot Nothing Then _customReadTimer.Enabled = False
        Else
            log.Verbose("RT Thread Custom Read Task Enabled")
            ' Only sets the flag, so a read follows on the next unpaused cycle. DoTask
            ' restarts the timer after that read.
            Interlocked.Exchange(_doCustomRead, 1)
        End If
    End Sub

    ''' <summary>
    ''' Flag for showing all of the packets the thread gets.
    ''' </summary>
    ''' <remarks></remarks>
    Public Property ShowEvents() As Boolean
        Get
            Return _raiseTxRxEvents
        End Get
        Set(ByVal value As Boolean)
            _raiseTxRxEvents = value
        End Set
    End Property

    ''' <summary>
    ''' Running total of timeouts from both periodic and custom reads; it is never reset.
    ''' </summary>
    Public ReadOnly Property TotalTimeOuts() As Long
        Get
            Return _totalTimeOuts
        End Get
    End Property

    ''' <summary>
    ''' Flag to signal that the user wants IXSATRO to automatically reconnect after a timeout
    ''' </summary>
    Public Property AutoReconnect() As Boolean
        Get
            Return _autoReconnect
        End Get
        Set(ByVal value As Boolean)
            _autoReconnect = value
        End Set
    End Property
#End Region

    Public Sub New(ByVal comm As ICommunications, ByVal proto As BaseBEProtocol,
                   ByVal CustomReadKeys As List(Of String),
                   ByVal CustomReadDataTypes As List(Of DeviceDataType),
                   ByVal rtServiceTimeOut As Integer, Optional postRequestSleepTimeMs As Integer = 250)
        MyBase.New()
        _comm = comm
        _proto = proto
        _postRequestSleepTimeMs = postRequestSleepTimeMs
        ' Used only for the periodic punts; custom reads use DEFAULT_TIME_OUT_MS.
        _timeOutMs = rtServiceTimeOut
        ' _pauseTask already starts True, so the setter body does not run here. The initial
        ' _pauseMe of 1 is what holds the new thread in WaitUntilUnpaused until PauseTask is
        ' set False.
        PauseTask = True
        ThisThread.Name = "RealTimeThread"
        _customReadTimer = New Timers.Timer(CUSTOM_READ_TIME_DELAY) With {.Enabled = False}
        ' Disable the custom read timer until it is needed.  Customers are having issues with
        ' The punt going out at a rate too fast for thier equipment.  Increasing the frequency 
        ' at which the timer sends the custom read packet to do a punt would slow things down.
        ' This is the solution issue 2144

        _rtKeys = CustomReadKeys
        _rtTypes = CustomReadDataTypes

        ' If the lists were non-null when the thread was created, 
        ' start doing a custom read.  Otherwise, listen for lists when the thread starts running.
        If _rtKeys IsNot Nothing Then
            ' A custom read goes out on the first unpaused cycle.
            Interlocked.Exchange(_doCustomRead, 1)
        Else
            ' With no timer there are no periodic custom reads. Custom reads stay disabled until
            ' lists are handed (UpdateCustomRealTimeKeys) and DisableCustomReads is turned off,
            ' as RegisteredMeteringController.Connect does; unpausing alone arms no read. Every
            ' timer use checks for Nothing.
            _customReadTimer.Dispose()
            _customReadTimer = Nothing
            Interlocked.Exchange(_doCustomRead, 0)
            _disableCustomReads = True
        End If

        ' Started last, so every field is set before DoTask runs.
        Start()
    End Sub

    ''' <summary>
    ''' Runs the tasks of this thread forever, does not update the UI.
    ''' When PauseTask is false, the thread will sleep.
    ''' </summary>
    Public Overrides Sub DoTask()
        Try
            _stopThreadStopped = False
            _interruptingThread = False

            log.Verbose("RT Thread Ready, Waiting to start...")

            Do

                ' One cycle polls Hi, Med, Lo, Med, so the medium-rate punt goes out twice per
                ' cycle. OrElse stops at the first False, which DoSubTask returns only once
                ' _stopTask is set. With the default 250 ms post-request sleep, a cycle takes
                ' at least 1 s plus response times.
                If Not DoSubTask(CommandPacket.Commands.HiPeriodPunt) OrElse
                   Not DoSubTask(CommandPacket.Commands.MedPeriodPunt) OrElse
                   Not DoSubTask(CommandPacket.Commands.LoPeriodPunt) OrElse
                   Not DoSubTask(CommandPacket.Commands.MedPeriodPunt) Then Exit Do

                ' Custom read packet
                If Interlocked.CompareExchange(_doCustomRead, 0, 1) = 1 Then
                    ' This is safe (ie, doesn't lock up), since this flag cannot be set if the
                    ' thread is killed.  Also, it's not a big deal if the tool locks up
                    ' while doing a punt, since you technically cannot unplug the device
                    ' while getting this packet from the device.
                    Dim keys As New List(Of String)
                    Dim dataTypes As New List(Of DeviceDataType)
                    ' The lists are copied under the lock and sent from the copies.
                    ' UpdateCustomRealTimeKeys can then change the keys during the slow device
                    ' request without blocking or changing this read.
                    SyncLock _syncObject
                        If _rtKeys IsNot Nothing Then keys.AddRange(_rtKeys)
                        If _rtTypes IsNot Nothing Then dataTypes.AddRange(_rtTypes)
                    End SyncLock
                    ' The compare-exchange above has already put the flag back to 0. One read
                    ' runs each time the flag is set to 1, whether by the constructor, a pause
                    ' or enable change, or the timer.
                    DoReadCustomRealTimeDataTask(keys, dataTypes)

                    If _customReadTimer IsNot Nothing Then
                        ' The 60 s countdown starts only after the read finishes. Timer-driven
                        ' reads are therefore at least CUSTOM_READ_TIME_DELAY apart, plus the
                        ' time the read itself takes.
                        _customReadTimer.Enabled = True
                    End If
                End If

            Loop Until _stopTask
            log.Verbose("RT Thread Stopped")
        Catch ex As ThreadAbortException
            log.Verbose("RT Thread Aborted and Stopped")
        Catch ex As ThreadInterruptedException
            log.Verbose("RT Thread Interrupted and Stopped")
        Catch ex As Exception
            ' Any other exception ends the loop for good after HandleException counts it.
            HandleException(ex)
        Finally
            _stopThreadStopped = True
            ' Raised on every exit, including abort and interrupt.
            RaiseEvent RealTimeThreadStopped()
        End Try
    End Sub

    ''' <summary>
    ''' Resets the timeout counter to zero.
    ''' </summary>
    Public Sub ResetTimeOutCounter()
        _timeOutCounter = 0
    End Sub

    Public Sub RunOnce()
        Using log.VerboseCall()
            ' Runs only while paused, so its requests never overlap with the loop's.
            If Not PauseTask Then Exit Sub

            Try
                GetPackets(CommandPacket.Commands.HiPeriodPunt)
                GetPackets(CommandPacket.Commands.MedPeriodPunt)
                GetPackets(CommandPacket.Commands.LoPeriodPunt)

                ' Holds the lock through the whole device request, so UpdateCustomRealTimeKeys
                ' blocks until it finishes.
                SyncLock _syncObject
                    If _rtKeys IsNot Nothing Then GetCustomReadPackets(_rtKeys, _rtTypes)
                End SyncLock
            Catch ex As Exception
                HandleException(ex)
            End Try
        End Using
    End Sub

    Public Overrides Function StopTask() As Boolean
        ' Set before queuing StopThread, so the wait below cannot see it already False and
        ' return before StopThread has run.
        _interruptingThread = True ' Watch for disconnect
        If _customReadTimer IsNot Nothing Then
            _customReadTimer.Enabled = False
            ' Disable the custom read timer when the thread is paused or killed.
            ' The timer will be enabled when the user is seeing custom keys.
        End If

        log.Verbose("RT Thread.StopTask: Queuing StopThread...")
        ThreadPool.QueueUserWorkItem(AddressOf StopThread)
        Dim delayMs As Integer = 0
        Dim sleepMs As Integer = 50

        ' StopThread clears the flag in its Finally, so this returns when StopThread ends.
        ' That is at once after an interrupt, or after up to about 10 s while a sub-task runs.
        ' This loop has no timeout of its own.
        While _interruptingThread

            ' With 50 ms steps, delayMs reaches a multiple of 1000 every 20th pass. Messages
            ' are pumped on the first pass and about once a second after that.
            If delayMs Mod 1000 = 0 Then
                Application.DoEvents()
            End If

            Thread.Sleep(sleepMs)
            delayMs += sleepMs

        End While

        log.Verbose("RT Thread.StopTask: Done waiting for StopThread!")

        ' Always returns True, even though the worker may still be finishing a request.
        ' RealTimeThreadStopped marks the real end of DoTask.
        Return True


    End Function

    ''' <summary>
    ''' Sets the real time keys to be sent down on the next punt.  The real time keys
    ''' are updated since the keys being shown in real-time could have been changed
    ''' by a change the datasource, etc...
    ''' </summary>
    Public Sub UpdateCustomRealTimeKeys(ByVal keys As IEnumerable(Of String),
                               ByVal dataTypes As IEnumerable(Of DeviceDataType))
        SyncLock _syncObject
            If _rtKeys Is Nothing Then
                _rtKeys = New List(Of String)
            Else
                _rtKeys.Clear()
            End If

            If _rtTypes Is Nothing Then
                _rtTypes = New List(Of DeviceDataType)
            Else
                _rtTypes.Clear()
            End If

            ' Clears and refills the same list objects. Keys and data types are paired by
            ' index, so both sequences must have the same count.
            _rtKeys.AddRange(keys)
            _rtTypes.AddRange(dataTypes)
        End SyncLock
    End Sub


#Region "thread methods"

    ''' <summary>
    ''' Executes a command with its necessary exception handling
    ''' </summary>
    '''
    Private Function DoSubTask(ByVal command As CommandPacket.Commands) As Boolean

        ' Waits before raising the flag, so a pause request does not wait on a worker that is
        ' only parked.
        WaitUntilUnpaused()

        _subTaskInProgress = True

        Try
            GetPackets(command)
            System.Threading.Thread.Sleep(_postRequestSleepTimeMs)
        Catch ex As Exception
            HandleException(ex)
        Finally
            ' Cleared in Finally, so an exception cannot leave PauseTask or StopThread waiting
            ' on it.
            _subTaskInProgress = False
        End Try


        If _stopTask Then Return False
        Return True
    End Function


    Private Function DoReadCustomRealTimeDataTask(ByVal customReadKeys As List(Of String),
                                                  ByVal customReadDataTypes As List(Of DeviceDataType)) As Boolean

        WaitUntilUnpaused()

        _subTaskInProgress = True

        Try
            log.Info("Request Metering Custom Read")
            GetCustomReadPackets(customReadKeys, customReadDataTypes)
            System.Threading.Thread.Sleep(_postRequestSleepTimeMs)
        Catch ex As Exception
            HandleException(ex)
        Finally
            _subTaskInProgress = False
        End Try

        If _stopTask Then Return False
        Return True
    End Function

    ''' <summary>
    ''' If the thread is flagged to stop, the function will simply sleep
    ''' until the PauseTask is set to false.
    ''' </summary>
    ''' <remarks></remarks>
    Private Function WaitUntilUnpaused() As Boolean
        Const timeBtwnSleeps As Integer = 50
        ' Thread.Sleep is interruptible, which is how StopThread ends a paused worker.
        While Not _pauseMe.Equals(0)
            System.Threading.Thread.Sleep(timeBtwnSleeps)
        End While
    End Function

    ''' <summary>
    ''' Stops the Task strangely.  This method reorders some steps to interrupt the sleeping
    ''' thread in a specific way.
    ''' </summary>
    Private Sub StopThread(ByVal state As Object)
        Thread.CurrentThread.IsBackground = True
        ' Set first, so the loop exits at its next _stopTask check whichever branch follows.
        _stopTask = True
        Try
            If _pauseTask OrElse Not _pauseMe.Equals(0) Then
                log.Verbose("RT Thread.StopThread: _pauseTask = True")
                ' While paused, the worker sleeps inside WaitUntilUnpaused. The interrupt
                ' wakes it with ThreadInterruptedException, which DoTask catches to end. If
                ' the worker is not blocked yet, the interrupt is delivered at its next sleep
                ' or wait.
                Me.ThisThread.Interrupt()

            Else
                log.Verbose("RT Thread.StopThread: _pauseTask = False")
                ' The thread is not sleeping...the thread is trying to read packets 
                ' or it is read for a thread interrupt if things get messed up.
                ' Just let the thread try to read packets or try the interrupt again.
                ' The most common reason we lock with a pause on is that switching
                ' from online offline and communications is started again can lock and 
                ' the interrupt before it is ready.  In such a case, interrupt will be called
                ' per loop around... if thread is ready, tool locks no more.
                If _subTaskInProgress Then
                    ' Disabling and then starting restarts the 10 s countdown. The Elapsed
                    ' handler clears Enabled, which ends the wait below.
                    _stopTimer.Enabled = False
                    _stopTimer.Start()

                    ' Wait for 10 seconds before cancelling the GetPackets
                    While _subTaskInProgress And _stopTimer.Enabled
                        ' Waits until the running request finishes or 10 s pass, whichever
                        ' comes first. After that the worker is left to see _stopTask on its
                        ' own.
                        Thread.Sleep(50)
                    End While
                End If
                ' This is where the thread does not read a packet on a CTS loss or Timeout
                ' But the process above will be cancelled by the thread, and this loop
                ' will exit and end the thread.
                ' Processing thresholds turned on by default, therefore processing
                ' settings coming back from a device should be fast when thresholds
                ' are turned off, there could be a 35 second turnaround time.


            End If
        Catch ex As Exception
            log.ErrorFormat("RT Thread.StopThread: {0}", ex.Message)
            log.Error(ex)
        Finally
            _stopThreadStopped = True
            ' Always cleared, even after an exception, so StopTask's wait ends whenever
            ' StopThread does.
            _interruptingThread = False
        End Try

    End Sub

    Private Sub RequestDisconnectThread(ByVal state As Object)
        RaiseEvent UserRequestToCloseComms()
    End Sub

    ''' <summary>
    ''' Gets a full packet of data from the device.
    ''' </summary>
    Private Sub GetPackets(ByVal command As CommandPacket.Commands)
        Const silentMode As Boolean = False
        Dim args As New SendDataEventArgs
        Dim reqDesc As String = String.Format("Request {0}", command.ToString)
        Dim reqParams As New RequestParameters(reqDesc, args.ToDeviceDataArray,
                                               _timeOutMs, silentMode)

        Dim reqArgs As RequestEventArgs = GetNewRequestArgs(reqParams)

        _proto.InitRequest(reqArgs.Request, command, reqArgs.DeviceDescription, True)

        If reqArgs.Request.ResponseHadError Then
            log.WarnFormat("Error initializing RT Packet {0}", reqArgs.Request.Description)
            args = Nothing
            reqParams = Nothing
            reqArgs = Nothing
            Exit Sub
        End If

        Dim state = _proto.GetPacket(reqArgs.Request, _raiseTxRxEvents).ResponseState

        Select Case state
            Case CommMetrics.CommState.ResponseTimeOut_NoResponse
                ' _totalTimeOuts is never reset. _timeOutCounter counts timeouts in a row, and
                ' any good response clears it.
                _totalTimeOuts += 1
                _timeOutCounter += 1
                ' On the third timeout in a row, the event and prompt run and the count
                ' restarts. The next prompt needs three more.
                If _timeOutCounter >= MAX_TIMEOUTS Then
                    RaiseEvent TimeOutOccurred()
                    TimeOutOccurred_Handler()
                    ResetTimeOutCounter()
                End If
            Case CommMetrics.CommState.CTSDropped_NoResponse, CommMetrics.CommState.ValidationError
                log.WarnFormat("Error sending RT Packet {0}", reqArgs.Request.Description)

                ' not "Else", this is separate from the if statement above
                If state = CommMetrics.CommState.ValidationError Then
                    ' With auto reconnect on, no dialog is shown. The disconnect request below
                    ' is queued either way.
                    If Not _autoReconnect Then
                        HandleCommErr()
                        ' Leaving pause blank here
                        ' If _autoReconnect is true, the user is standing to disconnect with the device
                        ' and the thread should NOT be paused!

                    End If

                End If

                ' Queued on the thread pool, so this thread returns to its loop without
                ' waiting on the event's handlers. Both a CTS loss and a validation error ask
                ' to close communications.
                ThreadPool.QueueUserWorkItem(AddressOf RequestDisconnectThread)
            Case Else
                ' Only a response without an error resets the consecutive-timeout count.
                ' Errors that are not timeouts leave the count unchanged.
                If Not reqArgs.Request.ResponseHadError Then
                    ResetTimeOutCounter()  ' a valid, complete packet with no timeouts was returned
                    ProcessPackets(reqArgs.Request)
                End If

        End Select

        args = Nothing
        reqParams = Nothing
        reqArgs = Nothing

    End Sub

    ''' <summary>
    ''' Gets all of the packet service data that the user is currently showing
    ''' in the real-time data view.
    ''' </summary>
    Private Sub GetCustomReadPackets(ByVal customReadKeys As List(Of String),
                                     ByVal customReadDataTypes As List(Of DeviceDataType))

        ' Task 109 Real Time Data when active should send the currently active metering keys
        Const silentMode As Boolean = False
        Dim args As New SendDataEventArgs
        Const maxPackets As Integer = 30
        Dim request As Integer = 0
        Dim i As Integer
        Dim keyCount As Integer = 0

        ' Sends the keys in batches of up to maxPackets per GeneralInterrogation request. For
        ' 65 keys that is 30, 30 and 5, named Packet1 to Packet3. The body runs at least once,
        ' so an empty key list still sends one request with no data.
        Do ' for each _RTKeyList with max of 1
            args.RemoveAllDeviceData()
            keyCount = 0
            ' i is not reset between batches, so each batch continues where the last one
            ' stopped. customReadDataTypes needs an entry for every key index.
            While i < customReadKeys.Count
                args.AddDeviceData("", customReadKeys(i), customReadDataTypes(i))
                keyCount += 1
                i += 1
                If keyCount >= maxPackets Then
                    Exit While
                End If
            End While

            request += 1
            Dim reqDesc As String = String.Format("Request Custom Real Time Data Packet{0}", request)
            ' Custom reads always use the 5000 ms default, not the constructor's
            ' rtServiceTimeOut.
            Dim reqParams As New RequestParameters(reqDesc, args.ToDeviceDataArray,
                                                   DEFAULT_TIME_OUT_MS, silentMode)
            Dim reqArgs As RequestEventArgs = GetNewRequestArgs(reqParams)

            _proto.InitRequest(reqArgs.Request, CommandPacket.Commands.GeneralInterrogation, reqArgs.DeviceDescription, True)

            If reqArgs.Request.ResponseHadError Then
                log.WarnFormat("Error initializing RT Packet {0}", reqArgs.Request.Description)
                args = Nothing
                reqParams = Nothing
                reqArgs = Nothing
                ' The remaining batches are left unsent.
                Exit Sub
            End If

            Dim sendOk As Boolean = True
            Dim state = _proto.GetPacket(reqArgs.Request, _raiseTxRxEvents).ResponseState

            Select Case state
                Case CommMetrics.CommState.CTSDropped_NoResponse, CommMetrics.CommState.ValidationError
                    log.WarnFormat("Error sending RT Packet {0}", reqArgs.Request.Description)
                    sendOk = False
                    ' At this point stop periodic punts
                    ' Keyboard focus might be lost in some field, do an extra save before we disconnect.                                                
                    If (state = CommMetrics.CommState.CTSDropped_NoResponse) Then
                        ' Only a CTS loss asks to close communications; a validation error
                        ' just ends this read.
                        ThreadPool.QueueUserWorkItem(AddressOf RequestDisconnectThread)
                    End If

                    Exit Do

                Case Else
                    If reqArgs.Request.ResponseHadError Then
                        sendOk = False
                    Else
                        ResetTimeOutCounter()
                        ProcessPackets(reqArgs.Request)
                    End If

                    ' Here any response with an error counts toward the timeout limit, not
                    ' only a no-response timeout.
                    If Not sendOk Then
                        _totalTimeOuts += 1
                        _timeOutCounter += 1
                        If _timeOutCounter >= MAX_TIMEOUTS Then
                            RaiseEvent TimeOutOccurred()
                            TimeOutOccurred_Handler()
                            ResetTimeOutCounter()
                        End If
                    End If
            End Select
            reqParams = Nothing
            reqArgs = Nothing
        Loop Until i >= customReadKeys.Count
        args = Nothing

    End Sub

    Private Function GetNewRequestArgs(Optional ByVal request As RequestParameters = Nothing,
                                       Optional ByVal showTxEvents As Boolean = True) As RequestEventArgs
        Return New RequestEventArgs(request, showTxEvents, _comm.DeviceInfo.Description)
    End Function

    Private Sub ProcessPackets(ByVal packets As RequestParameters)
        ' The parser raises SaveSetting for each saved value, which is forwarded as
        ' SaveRTSetting.
        _parser.SaveFromParams(packets, True)
    End Sub

    Private Sub HandleCommErr()
        ' No message is shown while a user disconnect is under way.
        If Not _disconnectRequested Then
            Dim result As DialogResult = System.Windows.Forms.DialogResult.No
            RaiseEvent ShowMessage(ml_string(576, "Communications Closing..."),
                                   ml_string(577, "Communications Service is about to disconnect " &
                                                  "due to an invalid device response."),
                                   ml_string(578, "Disconnecting From Device"), MessageBoxButtons.OK,
                                   MessageBoxIcon.Exclamation, True, result)
        End If
    End Sub

    Private Sub HandleException(ByVal ex As System.Exception)
        ' The prompt comes only once the count exceeds MAX_EXCEPTIONS. Exceptions 1 to 11 are
        ' logged and counted, and the 12th shows the dialog instead of being logged.
        If _exCounter > MAX_EXCEPTIONS Then
            ' No is the default. If no ShowMessage handler sets the result, the worker pauses
            ' and asks for a disconnect.
            Dim decision As DialogResult = DialogResult.No
            ' During a user disconnect the prompt is skipped and treated as Yes, so no dialog
            ' appears while closing.
            If _disconnectRequested Then
                decision = DialogResult.Yes
            Else
                RaiseEvent ShowMessage(ml_string(532, "Problem receiving real-time data from device!"),
                                       ml_string(651, "Do you want to attempt to continue " &
                                       "receiving real-time data?  (Selecting 'No' will close " &
                                       "communications.)"),
                                       ml_string(534, "Continue Receiving Real-Time Data?"),
                                       MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, True, decision)
            End If

            If decision = DialogResult.Yes Then
                ' The count is cleared only here. Successful requests in between do not reset
                ' it, so the exceptions need not come in a row.
                _exCounter = 0
            Else
                If Thread.CurrentThread Is ThisThread Then _subTaskInProgress = False
                PauseTask = True
                log.Warn("RT Thread.HandleException: calling RequestDisconnectThread")
                ThreadPool.QueueUserWorkItem(AddressOf RequestDisconnectThread)
            End If
        Else
            log.ErrorFormat("RealTimeThread Exception #{0}", _exCounter)
            log.Error(ex)
            _exCounter += 1
        End If
    End Sub

    Private Sub TimeOutOccurred_Handler()

        ' During a user disconnect, the loop is stopped instead of prompting and pausing.
        If _disconnectRequested Then
            _stopTask = True
            Return
        End If

        Dim decision As Windows.Forms.DialogResult

        If (Not _autoReconnect) Then
            RaiseEvent ShowMessage(ml_string(532, "Problem receiving real-time data from device!"),
                  ml_string(535, "Communications will be closed.  Check your communication cables, " &
                  "verify device is in a valid running state and reconnect to the device."),
                  ml_string(536, "Please Reconnect to Device"), MessageBoxButtons.OK,
                  MessageBoxIcon.Exclamation, True, decision)
        End If

        If _customReadTimer IsNot Nothing Then
            _customReadTimer.Enabled = False
            ' Disable the custom read timer when the thread is paused or killed.
            ' The timer will be enabled when the user is seeing custom keys.
        End If

        ' Stops custom reads until something sets the flag again.
        Interlocked.Exchange(_doCustomRead, 0)
        ' Disable custom reads.

        ' Two options for timeouts.  The thread is paused if the user is to confirm
        ' a reconnect to the device and then the thread pause is disabled for a background
        ' auto reconnect
        log.Info("RT Thread Paused")
        ' Sets the pause flag directly rather than through PauseTask. When this runs inside a
        ' sub-task, the PauseTask setter would wait on the _subTaskInProgress flag that this
        ' same thread holds. _pauseTask is left unchanged.
        Interlocked.Exchange(_pauseMe, 1)
        log.Warn("RT Thread.TimeOutOccurred_Handler: calling RequestDisconnectThread")
        ThreadPool.QueueUserWorkItem(AddressOf RequestDisconnectThread)
    End Sub

    Private Sub SaveSetting_Handler(ByVal address As String, ByVal value() As Byte, ByVal isRealTimeSetting As Boolean) _
        Handles _parser.SaveSetting
        ' RaiseEvent is synchronous, so handlers run on the requesting thread, usually the
        ' worker. Slow handlers delay the next request.
        RaiseEvent SaveRTSetting(address, value, isRealTimeSetting)
    End Sub

    Private Sub _stopTimer_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) _
        Handles _stopTimer.Elapsed

        ' Clearing Enabled also stops the timer repeating and ends StopThread's wait.
        _stopTimer.Enabled = False
    End Sub

    Private Sub _customReadTimer_Elapsed(ByVal sender As Object, ByVal e As ElapsedEventArgs) Handles _customReadTimer.Elapsed
        ' Fires once per read; DoTask re-enables it after the read it triggers.
        _customReadTimer.Enabled = False
        Interlocked.Exchange(_doCustomRead, 1)
        ' Set flag to send custom read packet
    End Sub

#End Region


End Class
