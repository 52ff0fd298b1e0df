Imports System.Windows.Forms
Imports Basler.IXSATRO.Communications
''' <summary>
''' Management of the metrics view
''' </summary>
Public Class MetricsController
    Private ReadOnly log As TracerX.Logger = TracerX.Logger.GetLogger("Basler.IXSATRO.MainLibrary.MetricsController")

    Private _implementsFraming As Boolean = False   ' From CommMetrics
    Private _maxTXlimit As UShort = 0 ' From CommMetrics
    Private _txInfo As String = String.Empty
    Private _rxInfo As String = String.Empty
    Private _errInfo As String = String.Empty
    Private _lastReadTime As Integer = 0            ' Milliseconds
    Private _sizeOfLastRead As Integer = 0
    Private _sizeOfLastWrite As Integer = 0
    Private _peakReadTime As Integer = 0
    Private _waitTimeMs As Integer = 0
    Private _sizeOfLastPacket As Integer = 0
    Private _totalRequests As Integer = 0
    ''' <summary>
    ''' System.Timers.Timer raises Elapsed on a thread-pool thread every 750 ms. Every view
    ''' update from it must therefore go through UpdateViewControls, which marshals onto the UI
    ''' thread.
    ''' </summary>
    Private WithEvents _metricTimer As New System.Timers.Timer(750)
    Private WithEvents _metrics As CommMetrics
    Private _syncCommStateObj As New Object
    Private _commState As Integer = 0

    Private WithEvents _view As MetricsView

    Public ReadOnly Property View As MetricsView
        Get
            Return Me._view
        End Get
    End Property

    ''' <summary>
    ''' When enableMetricTimer is True, the timer runs from construction, before
    ''' InitializeMetrics is called. Polling does not need _metrics, because it reads the
    ''' service manager's Comm directly.
    ''' </summary>
    Public Sub New(ByVal serviceManager As IServiceManager, Optional ByVal enableMetricTimer As Boolean = True)
        MyBase.new()
        Me._serviceManager = serviceManager

        Me._view = New MetricsView

        Me._metricTimer.Enabled = enableMetricTimer
    End Sub

    Private _serviceManager As IServiceManager

    Public Sub HideView()
        Me._view.Hide()
    End Sub

    ''' <summary>
    ''' Initialization
    ''' </summary>
    Public Sub InitializeMetrics(ByVal metrics As CommMetrics)
        ' Assigning the WithEvents field moves the StateChanged handler to the new object and
        ' detaches it from the old one. Passing Nothing stops state-change updates.
        Me._metrics = metrics
    End Sub

    Public Sub StartMetricsTimer()
        Me._metricTimer.Enabled = True
    End Sub

    Public Sub StopMetricsTimer()
        Me._metricTimer.Enabled = False
    End Sub

    ''' <summary>
    ''' Places the RS-485 state on the metric view
    ''' Also writes to the TX log file based on the state.
    ''' </summary>
    Private Sub CommStateChanged_Handler(ByVal prevState As CommMetrics.CommState, ByVal newState As CommMetrics.CommState) Handles _metrics.StateChanged
        ' Any exception, including one from the label update, is swallowed, so the raiser of
        ' StateChanged never sees a failure from the view.
        Try
            SyncLock (Me._syncCommStateObj)
                Select Case newState
                    ' Verbose logging
                    Case CommMetrics.CommState.Scanning, _
                         CommMetrics.CommState.Waiting, _
                         CommMetrics.CommState.WaitingOnPacketWait, _
                         CommMetrics.CommState.Transmitting, _
                         CommMetrics.CommState.GettingLastRxByteTime
                        log.VerboseFormat("COMMUNICATIONS:  {0}", newState.ToString)

                    ' Don't log these
                    Case CommMetrics.CommState.BekoOpMode, CommMetrics.CommState.TryingDeviceMode2
                        ' Don't put these in the log, the extra data causes the system to bog down.

                    ' Info logging
                    Case Else
                        log.InfoFormat("COMMUNICATIONS:  {0}", newState.ToString)
                End Select

                Me._commState = CInt(newState)
                ' A window with no handle is never seen; the timer fills the label once it is shown.
                If Me._view.IsHandleCreated Then Me._view.BeginInvoke(New MethodInvoker(Sub() CType(Me._view.uiCommState, Label).Text = (CType(Me._commState, Communications.CommMetrics.CommState)).ToString()))
            End SyncLock ' (Me._syncCommStateObj)

        Catch ex As Exception
        End Try
    End Sub

    Private Sub UpdateViewControls()
        ' Invoke blocks the timer thread until the UI thread has finished the update. The
        ' re-entered call on the UI thread takes the Else branch. A window never shown has no
        ' handle (and no UI thread to update it on): its labels are filled once it is shown.
        If Not Me._view.IsHandleCreated Then Exit Sub
        If (Me._view.InvokeRequired = True) Then
            Me._view.Invoke(New MethodInvoker(AddressOf UpdateViewControls))
        Else
            With Me._view
                CType(.uiImplementsFraming, Label).Text = Me._implementsFraming.ToString()
                CType(.uiMaxTXlimit, Label).Text = Me._maxTXlimit.ToString()
                CType(.uiTXinfo, Label).Text = Me._txInfo
                CType(.uiRXinfo, Label).Text = Me._rxInfo
                CType(.uiERRinfo, Label).Text = Me._errInfo
                CType(.uiLastReadTime, Label).Text = Me._lastReadTime.ToString()
                CType(.uiSizeOfLastRead, Label).Text = Me._sizeOfLastRead.ToString()
                CType(.uiSizeOfLastWrite, Label).Text = Me._sizeOfLastWrite.ToString()
                CType(.uiPeakReadTime, Label).Text = Me._peakReadTime.ToString()
                CType(.uiWaitTimeMs, Label).Text = Me._waitTimeMs.ToString()
                CType(.uiSizeOfLastPacket, Label).Text = Me._sizeOfLastPacket.ToString()
                CType(.uiCommState, Label).Text = (CType(Me._commState, Communications.CommMetrics.CommState)).ToString()
                ' The local time is appended so that a changing label shows polling is alive
                ' even when the request count stays the same.
                CType(.uiTotalRequests, Label).Text = String.Concat(Me._totalRequests.ToString(), "(", Now.ToLongTimeString(), ")")
            End With ' (Me._view)
        End If
    End Sub

    Private Sub _metricTimer_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles _metricTimer.Elapsed
        ' Without a connection, only the state is reset to 0. The other fields keep their last
        ' polled values and are shown again.
        If Me._serviceManager.Comm IsNot Nothing Then
            With Me._serviceManager

                Me._implementsFraming = .Comm.Metrics.ImplementsFraming
                Me._maxTXlimit = .Comm.Metrics.MaxTxLimit
                Me._txInfo = .Comm.Metrics.TXinfo
                Me._rxInfo = .Comm.Metrics.RXinfo
                Me._errInfo = .Comm.Metrics.ERRinfo
                Me._lastReadTime = .Comm.Metrics.LastReadTime
                Me._sizeOfLastRead = .Comm.Metrics.SizeOfLastRead
                Me._sizeOfLastWrite = .Comm.Metrics.SizeOfLastWrite
                Me._peakReadTime = .Comm.Metrics.PeakReadTime
                Me._waitTimeMs = .Comm.Metrics.WaitTimeMs
                Me._sizeOfLastPacket = .Comm.Metrics.SizeOfLastPacket
                Me._commState = CInt(.Comm.Metrics.State)
                Me._totalRequests = .Comm.Metrics.TotalRequests

            End With ' (Me._serviceManager)
        Else
            Me._commState = 0
        End If ' (Me._serviceManager.Comm isNot nothing)

        Me.UpdateViewControls()
    End Sub ' _metricTimer_Elapsed
End Class 'MetricsController
