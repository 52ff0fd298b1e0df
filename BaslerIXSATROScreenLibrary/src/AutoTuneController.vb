' Runs an automatic tuning session on the connected device and shows its progress in an
' AutoTuneView. A run writes self-tune modes to the device, polls real-time sample batches through
' a ReadRTMData reader, and decodes each channel's hex samples into points, which are kept in two
' lists and plotted on the loop-gain graphs and then on the step-response graphs. A change in the
' device-reported mode moves the run through DetermineNextStep from gain to step response and
' then, after a timed delay, to a swarm analysis on a background thread. That analysis estimates
' time constants, from which GetPIDGains computes gains the user can save. _currentState is shared
' by the UI thread, the reader callbacks and the swarm thread, and each of them checks it to
' decide whether to continue.
Imports System.Threading
Imports Basler.IXSATRO.CustomControls
Imports ZedGraph
Imports System.Windows.Forms
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.AutoGenLibrary
Imports Basler.IXSATRO.LogicLibrary2
Imports Basler.ConfigSettings
Imports System.Globalization
Imports Basler.Utilities

Public Class AutoTuneController
    Inherits BaseMeterController

    ''' <summary>
    ''' Name of the curve that DrawGraphPoints and Swarm_DataAnalyzed write to. RunAutoTune sets it
    ''' to the raw-sample curve and RunSwarmAnalysis switches it to the swarm curve, so the
    ''' estimates are drawn beside the raw data rather than over it.
    ''' </summary>
    Public GphCurveName As String
    Public GphSymbolType As SymbolType = SymbolType.Default
    Public GphCurveColor As Color = Color.Black
    Public GphOptionAppendPoints As Boolean = True
    ''' <summary>
    ''' When set, each draw scrolls the x axis to the newest point.
    ''' </summary>
    Public GphAutoScroll As Boolean = True
    Public GphResetIfValuesAreNothing As Boolean = True
    ''' <summary>
    ''' Passed to every AddPoints call that draws live or swarm data.
    ''' </summary>
    Public GphMovingWindowSize As Integer = 0
    Public GphResetToZeroAfterXValue As Integer = -1
    Public GphResetWindowSize As Single = 100

#Region "Member Variables"
    ''' <summary>
    ''' The curve that holds raw samples. SyncGraphPoints, ClipResultsForSwarm, TrimPointsStart and
    ''' DoSwarm all read it back by this name, so it must stay the same for the whole run.
    ''' </summary>
    Private Const _DEFAULTCURVENAME As String = "curve"
    Private Const _SWARMCURVENAME As String = "swarmcurve"
    Private Const NUMFMT3 As String = "{0:0.000}"
    Private Const NUMFMT2 As String = "{0:0.00}"
    ''' <summary>
    ''' Status text shown whenever starting a run or its gain phase throws.
    ''' </summary>
    Private AUTOTUNEERRMSG As String = ml_string(8205, "An error occurred running autotune")
    ''' <summary>
    ''' Inclusive upper bound of the swarm loop, so 300 gives iterations 0 to 300. The view's
    ''' SetSwarmIterations event can replace it.
    ''' </summary>
    Private _swarmiterations As Integer = 300
    Private _swarmpts As Integer = 10
    ''' <summary>
    ''' Running total of every adjustment AdjustProgressBar applies while a run is active.
    ''' </summary>
    Private progressCounter As Integer
    ''' <summary>
    ''' Index into the trimmed time-constant curves where the swarm analysis starts.
    ''' ClipResultsForSwarm sets it to one second of samples, DoSwarm refines it to the detected
    ''' step start, and GetSwarmResults uses it to shift the estimates along x.
    ''' </summary>
    Private _nSwarmCurveOffset As Integer = 0
    ''' <summary>
    ''' Number of samples from the end of the step data to the step, as read from the device's
    ''' StepOffsetFromEnd setting.
    ''' </summary>
    Private _nStepOffset As Integer = 0
    Private _pollrate As Integer
    ''' <summary>
    ''' Seconds between samples. It is added to x for every decoded sample, and its reciprocal gives
    ''' samples per second. For example, 0.01 gives 100 samples per second.
    ''' </summary>
    Private _firmwareSampleRate As Single
    ''' <summary>
    ''' Width in seconds of the x range that ClearTCGraphs sets.
    ''' </summary>
    Private _DefTCWindowSize As Integer = 10

#End Region

#Region " Enumerations "

    ''' <summary>
    ''' Phase of a run. Gain and StepResponse hold while the reader runs, SWARM holds while the
    ''' background analysis runs, and None means idle. Termination marks a stop request during
    ''' SWARM, so that the swarm loop leaves at its next check.
    ''' </summary>
    Private Enum AutoTuneSubState
        None
        Gain
        StepResponse
        SWARM
        Termination
    End Enum

#End Region

#Region "Properties "
    ''' <summary>
    ''' Device mode the controller currently expects. Samples tagged with any other mode are stored
    ''' but not drawn, and a batch reporting a different mode triggers the next phase or the end of
    ''' reading.
    ''' </summary>
    Private _currentMode As AutoTune_SelfTuneMode
    ''' <summary>
    ''' Written from the UI thread, from the reader callbacks and from the swarm thread, and read by
    ''' all three to decide whether to continue.
    ''' </summary>
    Private _currentState As AutoTuneSubState
    Private WithEvents _view As AutoTuneView
    Private WithEvents _autoTuneData As ReadRTMData
    Private WithEvents _atSwarm As AutoTuneSwarmAnalysis

    ''' <summary>
    ''' Graphs that the reader's batches are plotted on. They point at the loop-gain graphs during
    ''' the gain phase and at the time-constant graphs during the step phase.
    ''' </summary>
    Private _vrGraph As ZedGraphControl
    Private _vtGraph As ZedGraphControl
    ''' <summary>
    ''' Running x positions for each channel, passed by reference so that every batch continues
    ''' where the last one ended.
    ''' </summary>
    Private _vrX As Single
    Private _vtX As Single

    Private _app As IApplication
    Private _regApp As IRegulation
    Private _autoTuneApp As IAutoTune
    Private _GainsSaved As Boolean = False
    ''' <summary>
    ''' Per combo box name, whether the next update should mark its work object dirty. See
    ''' UpdateComboBoxControlData.
    ''' </summary>
    Private _comboBoxesDict As New Dictionary(Of String, Boolean)
    ''' <summary>
    ''' Every decoded sample of the run from both phases, in arrival order, including samples that
    ''' were not drawn because their mode tag did not match.
    ''' </summary>
    Private _vtGraphPoints As New List(Of ZGphPoint)
    Private _vrGraphPoints As New List(Of ZGphPoint)
    ''' <summary>
    ''' Count of samples collected before the step phase began. SyncGraphPoints replots only the
    ''' samples from this index on.
    ''' </summary>
    Private _stepModeStartIndex As Integer = 0
    ''' <summary>
    ''' Set from the view. When True, ClipResultsForSwarm keeps the whole step curve.
    ''' </summary>
    Private _IgnoreClip As Boolean
#End Region

#Region "New()"
    ''' <summary>
    ''' The same application object is held as its application, regulation and auto-tune interfaces,
    ''' so it must implement all three. The sample period and poll rate are read once here and used
    ''' for every later run. The graphs are set up before the buttons and settings are enabled, and
    ''' the settings are enabled only when a device is connected.
    ''' </summary>
    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        Me._view = DirectCast(Me.View, AutoTuneView)
        Me._app = app
        Me._regApp = app
        _autoTuneApp = app

        ' Later x spacing, trimming and step detection all scale by this value.
        _firmwareSampleRate = CType(_autoTuneApp.GetAutoTuneSampleRateInSec, Single)
        _pollrate = _autoTuneApp.GetAutoTunePollRateInMs

        InitGraphs()
        TryEnableAutoTuneButton(True)
        TryEnableSavePIDGainsButton(False)
        EnableSettings(Me._app.IsConnected)
        ' The tab control shows its selected page; the base refresh, which shows every control it passes, leaves it
        ' alone, or a refresh during a run (a mode written to the device) put the Loop Gain page over Step Response.
        IgnoredRefreshControls.Add(_view.uiTabAutoTune.Name)

        MyBase.Initialize(app, viewNameSuffix, viewText)
        MyBase.ViewActive = True
        MyBase.Initialized = True
    End Sub
#End Region

#Region "Manage Control  "
    ''' <summary>
    ''' Every control is read/write, whether the device is online or offline.
    ''' </summary>
    Protected Overrides Function GetControlState(ByVal ctl As Control) As BaseMeterController.ControlStateEnum
        Return ControlStateEnum.ReadWrite
    End Function
    Protected Overrides Function GetOfflineControlState(ByVal ctl As System.Windows.Forms.Control) As BaseMeterController.ControlStateEnum
        Return ControlStateEnum.ReadWrite
    End Function
    ''' <summary>
    ''' The first update for a control name only records True and leaves workObject as it is. The
    ''' next update copies that True into IsDirty and stores False, and every update after that sets
    ''' IsDirty to False. So only the second update of each combo box marks it dirty.
    ''' </summary>
    Protected Overrides Sub UpdateComboBoxControlData(ByVal ctl As System.Windows.Forms.Control, ByVal comboBox As CustomControls.IComboBox, ByVal workObject As ScreenObjectCollection.ScreenObjectItem)
        Dim ctl_isDirty As Boolean

        If _comboBoxesDict.TryGetValue(ctl.Name, ctl_isDirty) Then
            workObject.IsDirty = ctl_isDirty
            _comboBoxesDict(ctl.Name) = False
        Else
            _comboBoxesDict(ctl.Name) = True
        End If

        MyBase.UpdateComboBoxControlData(ctl, comboBox, workObject)
    End Sub

    ''' <summary>
    ''' All controls are refreshed before the base load handling runs.
    ''' </summary>
    Protected Overrides Sub ViewOnLoad()
        UpdateAllControls()
        MyBase.ViewOnLoad()
    End Sub
#End Region


#Region "Graph "
    ''' <summary>
    ''' Gives both loop-gain graphs a 2-second scroll window and the time-constant graphs a fixed 0
    ''' to 4 second range. It is called at startup and again at the start of each run.
    ''' </summary>
    Private Sub InitGraphs()
        ' Init the Graph
        InitLGGraph(_view.uiATGphLG1, GetGenVGraphTitle(), 1, 2) 'AutoTune Generator Voltage
        InitLGGraph(_view.uiATGphLG2, GetRegOutputGraphTitle(), 2, 2) 'AutoTune Regulator Output

        InitTCGraphs(4)
        _view.RefreshScreen()
    End Sub
    Private Sub InitXAxis(ByVal zGph As ZedGraphControl, ByVal sec As Integer)
        ZGphUtils.InitHScroll(zGph, 0, sec)
    End Sub
    ''' <summary>
    ''' Shows the time-constant panel that RunAutoTune hid, and switches both time-constant graphs
    ''' back to automatic x scaling in place of the fixed range TrimPointsStart set.
    ''' </summary>
    Private Sub SwarmAnalysisGraphInit()
        Me._view.uiTCPanel.Visible = True
        UpdateStatusLabel(ml_string(4709, "Analyzing Time Contants"))
        ZGphUtils.SetAutoXMinMax(GetGraph_TC1, True)
        ZGphUtils.SetAutoXMinMax(GetGraph_TC2, True)
        ZGphUtils.Refresh(GetGraph_TC1)
        ZGphUtils.Refresh(GetGraph_TC2)
    End Sub
    ''' <summary>
    ''' Initializes the look and feel of the LiveGraph (LG for short) graph 
    ''' </summary>
    ''' <param name="zGph"></param>
    ''' <param name="title"></param>
    ''' <remarks></remarks>
    Private Sub InitLGGraph(ByVal zGph As ZedGraphControl, ByVal title As String, ByVal id As Integer, ByVal sec As Integer)
        Dim theLinearGradient As New Fill(Color.White, Color.Gainsboro, 45.0F)

        InitXAxis(zGph, sec)
        ZGphUtils.SetAutoYMinMax(zGph, True)
        ZGphUtils.FormatGraph(zGph, theLinearGradient, AddressOf StyleGraph, True)
        If title <> String.Empty Then
            Basler.Utilities.ZGphUtils.SetTitle(zGph, title)
        End If
        Basler.Utilities.ZGphUtils.Line.ShowGridLines(zGph, True)

        zGph.IsEnableHPan = True
        zGph.IsEnableHZoom = True
        zGph.IsEnableVPan = True
        zGph.IsEnableVZoom = True
        zGph.IsShowContextMenu = True
    End Sub

    ''' <summary>
    ''' The time-constant graphs start with a fixed x range from 0 to sec seconds and an automatic y
    ''' range. Step-phase data is drawn here before SyncGraphPoints replots it.
    ''' </summary>
    Private Sub InitTCGraphs(ByVal sec As Integer)
        With _view
            Dim theLinearGradient As New Fill(Color.White, Color.Gainsboro, 45.0F)

            Basler.Utilities.ZGphUtils.SetTitle(.uiATGphTC1, Me.GetGenVGraphTitle)
            Basler.Utilities.ZGphUtils.SetTitle(.uiATGphTC2, Me.GetRegOutputGraphTitle)

            Basler.Utilities.ZGphUtils.FormatGraph(.uiATGphTC1, theLinearGradient, AddressOf StyleGraphTC, True)
            Basler.Utilities.ZGphUtils.FormatGraph(.uiATGphTC2, theLinearGradient, AddressOf StyleGraphTC, True)
        End With

        For Each gph As ZedGraphControl In GetGraph_TC()
            Basler.Utilities.ZGphUtils.SetXMinMax(gph, 0, sec)
            Basler.Utilities.ZGphUtils.SetAutoXMinMax(gph, False)
            Basler.Utilities.ZGphUtils.SetAutoYMinMax(gph, True)
        Next
    End Sub
    '''<summary>This routine is a delegate used to customize the appearance of the graph.</summary>
    '''<param name="gphPane">A reference to the GraphPane object.</param>
    '''<returns>The GraphPane object.</returns>
    Private Function StyleGraph(ByVal gphPane As GraphPane) As GraphPane
        With gphPane
            .Title.IsVisible = True
            .Title.FontSpec.Size = 10
            .Legend.IsVisible = False
            Dim chartFill As New Fill(Color.White)
            .Chart.Fill = chartFill
            .XAxis.Title.IsVisible = False
            .YAxis.Title.IsVisible = False
            .YAxis.Scale.FontSpec.Size = 10
            .XAxis.Scale.FontSpec.Size = 10
            .IsFontsScaled = False
        End With

        Return gphPane
    End Function
    '''<summary>This routine is a delegate used to customize the appearance of the graph.</summary>
    '''<param name="gphPane">A reference to the GraphPane object.</param>
    '''<returns>The GraphPane object.</returns>
    Private Function StyleGraphTC(ByVal gphPane As GraphPane) As GraphPane
        Dim clr As Color = gphPane.Fill.Color

        With gphPane
            .Title.IsVisible = True
            .Title.FontSpec.Size = 10
            .Legend.IsVisible = False
            Dim chartFill As New Fill(Color.White)
            .Chart.Fill = chartFill
            .XAxis.Title.IsVisible = False
            .YAxis.Title.IsVisible = False
            .YAxis.Scale.FontSpec.Size = 10
            .XAxis.Scale.FontSpec.Size = 10
            .IsFontsScaled = False

            .YAxis.Scale.MagAuto = False
            .YAxis.Scale.FormatAuto = False
            .YAxis.Scale.Format = "g4"
        End With

        Return gphPane
    End Function
#End Region

#Region "Auto Tuning"
    ''' <summary>
    ''' Initializes the mode to zero in the device
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function InitializeModeInDevice() As Boolean
        Return Me.SaveSettingValueToDevice("SelfTuneMode", CType(AutoTune_SelfTuneMode.InitializeParameters, Integer).ToString("d"), True, True)
    End Function

    ''' <summary>
    ''' Stops the device's self-tune, waits a second, then reinitializes it. The sleep blocks the
    ''' calling thread, which is the UI thread when a run starts.
    ''' </summary>
    Private Sub ClearDataBuffersInDevice()
        Me.SaveSettingValueToDevice("SelfTuneMode", CType(AutoTune_SelfTuneMode.StopOperation, Integer).ToString("d"), True, True)
        'This pause is long enough to at least triger an effort for the device to start filling up the buffers with new data
        Thread.Sleep(1000)
        InitializeModeInDevice()
    End Sub

    Private Sub ClearLocalDataBuffers()
        _vtGraphPoints.Clear()
        _vrGraphPoints.Clear()
    End Sub

    ''' <summary>
    ''' Runs only if CanStartAutoTune agrees, and that check may fill tempMessage with a reason. It
    ''' clears old results and graphs, locks the settings and menus, puts the device in its initial
    ''' mode and starts the gain phase. Any exception only updates the status label.
    ''' </summary>
    Protected Sub RunAutoTune() Handles _view.RunAutoTune
        Try
            Dim tempMessage As String = String.Empty
            If _autoTuneApp.CanStartAutoTune(Me, tempMessage) Then
                Me._GainsSaved = False
                ' Page 0 holds the loop-gain graphs. DetermineNextStep later switches to page 1
                ' for the step response.
                Me._view.uiTabAutoTune.SelectedIndex = 0
                ResetProgressBar()
                ShowStatusPanel(True)
                ShowTimeConstStatusPanel(False)
                Me._view.uiATResultsKd.Text = String.Empty
                Me._view.uiATResultsKg.Text = String.Empty
                Me._view.uiATResultsKi.Text = String.Empty
                Me._view.uiATResultsKp.Text = String.Empty
                Me._view.uiResultsTe.Text = String.Empty
                Me._view.uiResultsTdo.Text = String.Empty
                InitGraphs()
                ClearAutoTuneGraphs()

                TryEnableAutoTuneButton(True)
                TryEnableSavePIDGainsButton(False)
                ' Settings and menus stay locked until StopAutoTuneGUI re-enables them.
                EnableSettings(False)
                TryEnableMenus(False)
                ShowStatusPanel(True)
                ShowTimeConstStatusPanel(False)

                InitializeModeInDevice()

                ' A previous run leaves the name set to the swarm curve, so it is reset before any
                ' samples are drawn.
                GphCurveName = _DEFAULTCURVENAME
                GetGainData()
            Else
                _view.SetAutoTuneButtonText(AutoTuneView.ButtonText.Start)
                ' CanStartAutoTune may give no reason, so a default message is used.
                If String.IsNullOrWhiteSpace(tempMessage) Then
                    tempMessage = ml_string(8303, "Failed to start Auto Tune.")
                End If
                MsgBox(tempMessage, MsgBoxStyle.Information)
                Exit Sub
            End If
        Catch ex As Exception
            UpdateStatusLabel(AUTOTUNEERRMSG)
        End Try
    End Sub

    ''' <summary>
    ''' Stops whichever phase is running, then always resets the controls and tries to return the
    ''' device to its initial mode.
    ''' </summary>
    Protected Sub StopAutoTune() Handles _view.StopAutoTune
        Select Case Me._currentState
            Case AutoTuneSubState.StepResponse, AutoTuneSubState.Gain
                ' The reader is Nothing once it has finished and its termination handler has run.
                If (_autoTuneData IsNot Nothing) Then
                    _autoTuneData.AbortRTMRead = True
                End If
                ' With the state at None, DetermineNextStep matches no case if the reader's
                ' termination handler calls it, so no next phase starts.
                Me._currentState = AutoTuneSubState.None
            Case AutoTuneSubState.SWARM
                ' DoSwarm stops at its next iteration once the state is no longer SWARM.
                Me._currentState = AutoTuneSubState.Termination
        End Select
        ' StopAutoTuneGUI also sets the state to None, which stops the swarm loop just as
        ' Termination does.
        StopAutoTuneGUI()
        StopAutoTuneDevice()
    End Sub

    ''' <summary>
    ''' Does nothing if the device already reports the initial mode. Otherwise it makes up to 10
    ''' write-then-read attempts and stops early if a write fails. If the first write fails,
    ''' bStillTuning is still True and the error box is shown.
    ''' </summary>
    Public Sub StopAutoTuneDevice()
        If Me.GetSettingValueFromDevice("SelfTuneMode", False) <> CType(AutoTune_SelfTuneMode.InitializeParameters, Integer).ToString("d") Then
            'Try to stop AutoTune in the device if we think we have a values to retrieve...
            'Do not retrieve anymore since we are stoping
            Dim count As Integer = 0
            Dim bStillTuning As Boolean = True
            Do Until count >= 10 OrElse bStillTuning = False
                'At this point, try to write regardless to device
                If Not InitializeModeInDevice() Then
                    'If we cannot communicate to the device, stop trying
                    Exit Do
                End If
                bStillTuning = Me.GetSettingValueFromDevice("SelfTuneMode", False) <> CType(AutoTune_SelfTuneMode.InitializeParameters, Integer).ToString("d")
                count += 1
            Loop

            If bStillTuning Then
                MessageBox.Show(ml_string(8304, "Failed to stop Auto Tuning, Please check equipment."), ml_string(4682, "Auto Tune Error"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
    End Sub

    ''' <summary>
    ''' May be called from the swarm thread, so it re-runs itself on the UI thread first. The Save
    ''' button is only enabled if a device is connected and all four result boxes hold text.
    ''' </summary>
    Private Sub StopAutoTuneGUI()
        'Pass through do to communication to toolbar
        If Me._view.InvokeRequired Then
            Me._view.Invoke(New MethodInvoker(AddressOf StopAutoTuneGUI))
            Exit Sub
        End If

        Me.ResetProgressBar()
        _view.SetAutoTuneButtonText(AutoTuneView.ButtonText.Start)
        TryEnableAutoTuneButton(True)
        TryEnableSavePIDGainsButton(True)
        EnableSettings(True)
        TryEnableMenus(True)
        Me._currentState = AutoTuneSubState.None
    End Sub

    ''' <summary>
    ''' An active run is stopped before the save prompt, so the prompt never appears while the
    ''' device is still tuning.
    ''' </summary>
    Private Sub CloseFormHandler(ByVal e As FormClosingEventArgs) Handles _view.CloseForm
        If Me._currentState <> AutoTuneSubState.None Then
            Me.StopAutoTune()
        End If

        Me.CloseForm()
    End Sub

    ''' <summary>
    ''' Asks only when Save is enabled and no save has succeeded since the last run started.
    ''' RunAutoTune clears _GainsSaved and a successful SavePIDSettings sets it.
    ''' </summary>
    Private Sub CloseForm()
        If _view.uiSavePIDSettings.Enabled And _GainsSaved = False Then
            Dim iAnswer As Integer = 0
            iAnswer = MsgBox(ml_string(8206, "Save Gains?"), MsgBoxStyle.YesNo, String.Empty)

            If iAnswer = MsgBoxResult.Yes Then
                SavePIDSettings()
            End If
        End If
    End Sub

#Region "Find System Loop Gain"

    ''' <summary>
    ''' Resets both x positions and the step index, so the new run's first sample lands at one
    ''' sample period. For example, with a 0.01 s period it lands at x = 0.01. The gain phase starts
    ''' only when the device reads back the FindSystemLoopGain mode.
    ''' </summary>
    Private Sub GetGainData()
        Try
            Me._currentState = AutoTuneSubState.Gain

            _vtX = 0
            _vrX = 0
            _stepModeStartIndex = 0
            ClearDataBuffersInDevice()
            ClearLocalDataBuffers()

            If (WaitUntilValidDeviceMode(CType(AutoTune_SelfTuneMode.FindSystemLoopGain, Integer).ToString("d")) = AutoTune_Result.Ok) Then
                FindSystemLoopGain()
            End If

        Catch ex As Exception
            UpdateStatusLabel(AUTOTUNEERRMSG)
        End Try
    End Sub

    ''' <summary>
    ''' Always writes FindSystemLoopGain, whatever waitFor is, then reads the mode back and compares
    ''' it exactly as a string. Reads happen at loopCtr 0, 1, 2 and 3, with a 100 ms sleep after
    ''' each of the first three misses, so the wait gives up after four reads and about 300 ms. A
    ''' failed write and a timeout both return NoLoopGainMode.
    ''' </summary>
    Private Function WaitUntilValidDeviceMode(ByVal waitFor As String) As AutoTune_Result
        ' Do loop to delay the AT Start until the FW clears the existing Grph data
        Dim resultData() As SendDataEventArgs.DeviceData = Nothing
        Dim loopCtr As Integer = 0
        Dim dataKeys As New ArrayList

        dataKeys.Add(Me._autoTuneApp.GetSelfTuneModeKey)
        If Not Me.SaveSettingValueToDevice("SelfTuneMode", CType(AutoTune_SelfTuneMode.FindSystemLoopGain, Integer).ToString("d"), True, True) Then
            Return AutoTune_Result.NoLoopGainMode
        Else
            Do
                resultData = Me._app.ReadDataFromDevice(dataKeys, String.Empty)
                ' Only one key was requested, so the first result is the mode.
                If StrComp(resultData(0).Value, waitFor) = 0 Then
                    Return AutoTune_Result.Ok
                End If

                If loopCtr < 3 Then
                    loopCtr += 1
                    Thread.Sleep(100)
                Else
                    Return AutoTune_Result.NoLoopGainMode
                End If
            Loop
        End If
    End Function

    ''' <summary>
    ''' The bar runs from 0 to 4000 and each batch adds 2, one per channel. Plotting goes to the
    ''' loop-gain graphs, and only samples tagged with this mode are drawn. The reader must be
    ''' started last, because its batches depend on the graphs and the mode set here.
    ''' </summary>
    Private Sub FindSystemLoopGain()
        Me.ResetProgressBar(0, 4000)
        Me._currentState = AutoTuneSubState.Gain
        Me._currentMode = AutoTune_SelfTuneMode.FindSystemLoopGain
        Me._view.uiStatus.Text = ml_string(8207, "Retrieving Gain")
        Me._vtGraph = Me._view.uiATGphLG1
        Me._vrGraph = Me._view.uiATGphLG2
        Me.StartReadingData()
    End Sub

#End Region

#Region "Step Response"

    ''' <summary>
    ''' Records how many samples the gain phase produced, so the step data can later be cut out of
    ''' the lists. For example, after 350 VT and 350 VR samples the index is 350. The reader keeps
    ''' running, and only the plot targets, the expected mode and the progress range (0 to 1800)
    ''' change.
    ''' </summary>
    Private Sub SetupStepResponse()
        _stepModeStartIndex = Math.Max(_vtGraphPoints.Count, _vrGraphPoints.Count)
        Me.ResetProgressBar(0, 1800)
        Me._currentState = AutoTuneSubState.StepResponse
        Me._currentMode = AutoTune_SelfTuneMode.StepResponse
        Me._view.uiStatus.Text = ml_string(8208, "Performing Step")
        Me._vtGraph = Me._view.uiATGphTC1
        Me._vrGraph = Me._view.uiATGphTC2
    End Sub

    ''' <summary>
    ''' Called from the reader's callback and its termination handler, so it moves itself to the UI
    ''' thread first. In the Gain state it shows the device's Kg estimate to three decimals and sets
    ''' up the step phase. In the StepResponse state it reads the step offset, resets the device,
    ''' and schedules the swarm analysis one second later on the view's timer.
    ''' </summary>
    Private Sub DetermineNextStep()
        If Me._view.InvokeRequired Then
            Me._view.Invoke(New MethodInvoker(AddressOf DetermineNextStep))
            Exit Sub
        End If

        Select Case Me._currentState
            Case AutoTuneSubState.Gain
                Dim tmpKg As String = Me.GetSettingValueFromDevice("KgEstimate", False)
                Me._view.uiATResultsKg.Text = String.Format(NUMFMT3, CType(tmpKg, Double))
                Me._view.uiTabAutoTune.SelectedIndex = 1
                SetupStepResponse()
            Case AutoTuneSubState.StepResponse
                If Not Int32.TryParse(Me.GetSettingValueFromDevice("StepOffsetFromEnd", False), _nStepOffset) Then
                    MsgBox(ml_string(7870, "Step Response Error: unable to find start of step"))
                Else
                    ResetProgressBar(0, 240)
                    InitializeModeInDevice()
                    ' The bar is set to 0 to 240 for the swarm phase. Swarm_DataAnalyzed adds 1
                    ' per screen update, which comes to 222 updates for 300 iterations.
                    CallFunctionWithDelay(AddressOf RunSwarmAnalysis, 1000)
                End If
        End Select
    End Sub


#End Region

#Region "Start, Stop and Process Data"

    ''' <summary>
    ''' The key order sets the positions in every batch: 0 is VT, 1 is VR and 2 is the mode.
    ''' ProcessAutoTuneData depends on these indexes. A new reader is created at the start of the
    ''' gain phase.
    ''' </summary>
    Private Sub StartReadingData()
        Dim dataKeys As New ArrayList()

        dataKeys.Add(_autoTuneApp.GetVtDataKey)
        dataKeys.Add(_autoTuneApp.GetVrDataKey)
        dataKeys.Add(_autoTuneApp.GetSelfTuneModeKey)

        Me._autoTuneData = New ReadRTMData(Me._app, dataKeys, _autoTuneApp.GetAutoTunePollRateInMs)
        Me._autoTuneData.StartReadingRawData()
    End Sub

    ''' <summary>
    ''' Processes data recieved from the device
    ''' </summary>
    ''' <param name="rawData">An array of DeviceData containing the collected RTM values
    ''' for the headstart and VT/GenV. Gets copied to two new arrays by the function.</param>
    ''' <returns>found only for historical purposes. No longer used/cared about</returns>
    ''' <remarks></remarks>
    Protected Overridable Function ProcessAutoTuneData(ByVal rawData() As SendDataEventArgs.DeviceData) As Boolean Handles _autoTuneData.DataToProcess

        Dim tempVT(1) As SendDataEventArgs.DeviceData
        Dim tempVR(1) As SendDataEventArgs.DeviceData

        tempVT(0) = rawData(0)
        tempVT(1) = rawData(2)
        tempVR(0) = rawData(1)
        tempVR(1) = rawData(2)

        ConvertDataAndPlot(Me._autoTuneData, Me._vtGraph, Me._vtX, tempVT, _vtGraphPoints)
        ConvertDataAndPlot(Me._autoTuneData, Me._vrGraph, Me._vrX, tempVR, _vrGraphPoints)

        ' A change to StepResponse starts the step phase while the reader keeps going. Any other
        ' change ends reading, and the reader's DataReadTerminated event then leads back to
        ' DetermineNextStep.
        Dim currentMode As AutoTune_SelfTuneMode = CType(rawData(2).Value, Integer)
        If (currentMode <> Me._currentMode) Then

            If currentMode = AutoTune_SelfTuneMode.StepResponse Then
                ' Determine the next mode
                DetermineNextStep()
            Else
                ' We are done reading the data
                ' Terminate the thread
                Me._autoTuneData.AbortRTMRead = True
            End If
        End If

        Me._autoTuneData.DataConsumed = True
    End Function

    ''' <summary>
    ''' converts the dataPairs of VT and VR values to x/y coordinates and plots them on the respective auto tune graphs
    ''' </summary>
    ''' <param name="dataThread">The current thread that is reading data from the device</param>
    ''' <param name="ctl">The graph to draw the resulting data to</param>
    ''' <param name="time">a global variable for use to keep track of a time for each new data point. 
    ''' It will retain/hold onto it's value between calls to this function</param>
    ''' <param name="rawData">a DeviceData() containing the raw data that came from the device</param>
    ''' <param name="pointsList">a list to keep the data in for later manipulations</param>
    ''' <remarks> the parser assumes the data is hex encoded, IEEE754 Big Endian floating point values</remarks>
    Private Sub ConvertDataAndPlot(ByVal dataThread As ReadRTMData, ByRef ctl As ZedGraphControl, ByRef time As Single,
                                   ByVal rawData() As SendDataEventArgs.DeviceData, ByVal pointsList As List(Of ZGphPoint))
        Try
            Dim dataPairs As String = rawData(0).Value
            Dim mode As String = rawData(1).Value
            Dim newPoints As New List(Of ZGphPoint)
            If ParseGphPointHex(dataPairs, time, newPoints, Me._firmwareSampleRate) Then
                pointsList.AddRange(newPoints)
                If CType(mode, Integer) = Me._currentMode Then
                    'When writing vr and vt in one message the mode is set last. If it is not the correct mode we will not graphics the results
                    DrawGraphPoints(ctl, newPoints)
                End If

            End If
            AdjustProgressBar(1) ' Increment by 1 second.
        Catch ex As Exception
            Log.Error(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Convert HEX String(Big Endian) format to a single value. 
    ''' </summary>
    ''' <param name="hexValue"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Shared Function ConvertHexToSingle(ByVal hexValue As String) As Single
        Dim ret As Single

        Try
            ' Convert the hex string to a 4 byte array
            Dim j As Integer = 0
            Dim jj As Integer = 0
            Dim aB(3) As Byte

            For j = 0 To hexValue.Length - 1 Step 2
                aB(jj) = Byte.Parse(hexValue(j) + hexValue(j + 1), NumberStyles.HexNumber)
                jj += 1
            Next

            ' Reverse our byte string since the hex strings are in Big Endian format
            Array.Reverse(aB)

            ' Convert the byte array to a single value.
            ret = BitConverter.ToSingle(aB, 0)
        Catch ex As Exception
            ret = 0.0F
        End Try

        Return ret
    End Function

    ''' <summary>
    ''' Each sample is 8 hex characters, and a trailing partial chunk is ignored. x is advanced
    ''' before each point is added. For example, 20 characters with x at 0 and an increment of 0.01
    ''' give points at 0.01 and 0.02, and the last 4 characters are skipped. An empty string adds
    ''' nothing and returns True.
    ''' </summary>
    Private Function ParseGphPointHex(ByVal val As String, ByRef x As Single, ByRef y As List(Of ZGphPoint), ByVal xincrement As Single) As Boolean
        Dim chunk As Integer = 8

        Try
            For i As Integer = 0 To val.Length - 1 Step chunk
                If i + chunk > val.Length Then Exit For
                Dim yvalue As Single = ConvertHexToSingle(val.Substring(i, chunk))
                x += xincrement
                y.Add(New ZGphPoint(x, yvalue))
            Next
        Catch ex As Exception
            Return False
        End Try

        Return True
    End Function

    Private Sub DrawGraphPoints(ByVal zGph As ZedGraphControl, ByVal pts As List(Of ZGphPoint))
        ' Called from the reader thread: the graph is measured and drawn on the UI thread.
        If Me._view.InvokeRequired Then
            Me._view.Invoke(New MethodInvoker(Sub() DrawGraphPoints(zGph, pts)))
            Exit Sub
        End If
        ' If the append is flagged then add the new points to the GraphLine.
        Basler.Utilities.ZGphUtils.Line.AddPoints(zGph, pts, GphCurveName, GphCurveColor, GphSymbolType, GphMovingWindowSize)
        ' In all cases the color needs to be refreshed.
        Basler.Utilities.ZGphUtils.Line.SetColor(zGph, GphCurveName, GphCurveColor)
        Basler.Utilities.ZGphUtils.Refresh(zGph)
        ' If auto-scroll is flagged then auto-scroll to the last data points on the curve (a read
        ' that brought no samples leaves the curve where it is).
        If GphAutoScroll AndAlso pts.Count > 0 Then Basler.Utilities.ZGphUtils.AutoScrollX(zGph, pts.Item(pts.Count - 1).X)
        Basler.Utilities.ZGphUtils.Refresh(zGph)
    End Sub

    ''' <summary>
    ''' Handles the DataReadTerminated event of the _autoTuneData control.
    ''' </summary>
    Private Sub AutoTuneDataDataReadTerminated() Handles _autoTuneData.DataReadTerminated
        Me._autoTuneData = Nothing
        DetermineNextStep()
    End Sub

#End Region

#End Region

#Region "SWARM Analysis"

    ''' <summary>
    ''' Runs from the delay timer after the step phase. The raw step data is replotted and clipped,
    ''' and only when clipping succeeds does the state become SWARM and the analysis thread start.
    ''' The curve name changes, so the estimates go on their own curve.
    ''' </summary>
    Private Sub RunSwarmAnalysis()
        SyncGraphPoints()

        If ClipResultsForSwarm() Then
            Me._currentState = AutoTuneSubState.SWARM
            Me.GphCurveName = _SWARMCURVENAME
            SwarmAnalysisGraphInit()
            Dim objThread As New Threading.Thread(AddressOf DoSwarm)
            objThread.Start()
            _view.uiStatus.Text = ml_string(8209, "Estimating Time Contants")
            TryEnableAutoTuneButton(True)
        End If
    End Sub

    ''' <summary>
    ''' Uses GetRange from _stepModeStartIndex to the end of each list, so only step-phase samples
    ''' reach the time-constant graphs, as one continuous curve.
    ''' </summary>
    Private Sub SyncGraphPoints()
        'remove the existing data points from the Time Constant graphs which were plotted without the
        'benefit of flow control
        ZGphUtils.RemoveCurve(GetGraph_TC1, _DEFAULTCURVENAME)
        ZGphUtils.RemoveCurve(GetGraph_TC2, _DEFAULTCURVENAME)

        'now plot the data again so that the data set is all in the same curve for accurate processing
        ZGphUtils.Line.AddPoints(GetGraph_TC1, _vtGraphPoints.GetRange(_stepModeStartIndex, _vtGraphPoints.Count - _stepModeStartIndex), _DEFAULTCURVENAME, 0)
        ZGphUtils.Line.AddPoints(GetGraph_TC2, _vrGraphPoints.GetRange(_stepModeStartIndex, _vrGraphPoints.Count - _stepModeStartIndex), _DEFAULTCURVENAME, 0)
    End Sub

#Region "TC Calculation on SWARM"

    ''' <summary>
    ''' Runs on its own thread. It reads the clipped curves back from the graphs, locates the step,
    ''' derives the start and end levels, then runs the swarm loop until it fails, is stopped or
    ''' finishes. PID gains are computed only after a fully successful loop, and the controls are
    ''' reset in every case.
    ''' </summary>
    Private Sub DoSwarm()

        Try

            Dim frmGraphPoints As List(Of ZGphPoint) = Basler.Utilities.ZGphUtils.GetPoints(Me.GetGraph_TC2, _DEFAULTCURVENAME, 0)
            Dim genVGraphPoints As List(Of ZGphPoint) = Basler.Utilities.ZGphUtils.GetPoints(Me.GetGraph_TC1, _DEFAULTCURVENAME, 0)
            ' The step tolerance is 10% of the first regulator-output sample. For example, a first
            ' value of 2.0 gives 0.2.
            Dim deltaAbsTolerance As Single = frmGraphPoints(0).Y * 0.1F

            'find the beginning of the step in the data collected
            Dim nStartLimit As Integer = 0
            ' The step search starts 0.1 s of samples before the current offset. For example, with
            ' a 0.01 s period that is 10 samples, so an offset of 100 starts the search at 90.
            ' Offsets of 10 or less search from 0.
            If _nSwarmCurveOffset > CType(0.1 / _firmwareSampleRate, Integer) Then
                nStartLimit = _nSwarmCurveOffset - CType(0.1 / _firmwareSampleRate, Integer)
            End If
            Dim stepStartIndex As Integer = PtsAnalysisUtils.FindStepBeginning(frmGraphPoints, nStartLimit, deltaAbsTolerance)
            ' -1 means no step was found, and the offset from clipping is kept.
            If stepStartIndex <> -1 Then
                Me._nSwarmCurveOffset = stepStartIndex
            End If

            'first find the points with the highest y that will be used for the analysis
            Dim vtMaxStart As Single = 0
            Dim vrMax As Single = 0
            Dim vtMaxEnd As Single = 0
            Dim singleValue As Single = Nothing
            ' These single-point values are fallbacks. Each is replaced whenever the matching
            ' GetAverage call succeeds.
            If frmGraphPoints.Count > 0 Then vtMaxStart = frmGraphPoints(0).Y
            If genVGraphPoints.Count > 0 Then vrMax = genVGraphPoints(genVGraphPoints.Count - 1).Y
            If genVGraphPoints.Count > 0 Then vtMaxEnd = frmGraphPoints(frmGraphPoints.Count - 1).Y
            If PtsAnalysisUtils.GetAverage(frmGraphPoints, 0, _nSwarmCurveOffset - 1, singleValue) Then _
                vtMaxStart = singleValue
            If PtsAnalysisUtils.GetAverage(genVGraphPoints, 0, genVGraphPoints.Count - 100, singleValue) Then _
                vrMax = singleValue
            If PtsAnalysisUtils.GetAverage(frmGraphPoints, 0, frmGraphPoints.Count - 100, singleValue) Then _
                vtMaxEnd = singleValue

            ' Both curves are read from the step offset on, so the analysis sees only data from
            ' the step start onward.
            Dim sampleData As List(Of ZGphPoint) = ZGphUtils.GetPoints(GetGraph_TC1(), _DEFAULTCURVENAME, _nSwarmCurveOffset)
            Dim outputData As List(Of ZGphPoint) = ZGphUtils.GetPoints(GetGraph_TC2(), _DEFAULTCURVENAME, _nSwarmCurveOffset)

            'Send VT, VtEndStep, VR, VrEndStep, initial VtStartStep, KG, VrefForStep 
            'to SwarmArray.PrepFields
            Dim Kg As Single = CType(Me.GetSettingValueFromDevice("KgEstimate", True), Single)
            Dim vrefForStep As Single = CType(Me.GetSettingValueFromDevice("VrefForStep", True), Single)
            _atSwarm = New AutoTuneSwarmAnalysis()
            ' Note the argument order: the regulator-output graph (TC2) data comes before the
            ' generator-voltage graph (TC1) data.
            _atSwarm.Initialize(outputData, sampleData, Kg, _swarmpts, vtMaxStart, vrMax, vtMaxEnd, vrefForStep, _regApp.FieldSelection)

            'call swarm analysis for teTime to find Best TE for each swarm member.
            Dim iResult As AutoTuneSwarmAnalysis.AnalysisResults
            ' The bound is inclusive, so 300 configured iterations mean 301 calls to Analyze.
            ' The state is checked before each call, so a stop request takes effect between
            ' iterations.
            For i As Integer = 0 To _swarmiterations
                If _currentState <> AutoTuneSubState.SWARM Then
                    iResult = AutoTuneSwarmAnalysis.AnalysisResults.Aborted

                    Exit For
                End If

                iResult = _atSwarm.Analyze(i)
                If iResult <> AutoTuneSwarmAnalysis.AnalysisResults.Success Then
                    Exit For
                End If
            Next

            ' An aborted or failed loop skips the gains, but the controls are still reset below.
            If iResult = AutoTuneSwarmAnalysis.AnalysisResults.Success Then
                GetPIDGains()
            End If

            Me._currentState = AutoTuneSubState.None

            StopAutoTuneGUI()
            _atSwarm = Nothing

        Catch ex As Exception
            Log.Error(ex)
            ' A view already closed has nothing left to re-enable.
            If Not _view.IsDisposed Then StopAutoTuneGUI()
        End Try

    End Sub

#End Region

    ''' <summary>
    ''' Handles the DataAnalyzed event of the _atSwarm control. At arbitrary points updates the necessary graphs and screen elements
    ''' </summary>
    ''' <param name="iteration">the current iteration of the loop.</param>
    Private Sub Swarm_DataAnalyzed(ByVal iteration As Integer) _
        Handles _atSwarm.DataAnalyzed

        Dim updateData As List(Of ZGphPoint)
        Dim loadData As Boolean

        Try
            If Me._view.InvokeRequired Then
                Me._view.Invoke(New SwarmUpdateDelegate(AddressOf Swarm_DataAnalyzed), iteration)
            Else

                'Refresh graph 1 and graph 2 every update interval
                Dim updateInterval As Integer = 5 'every 5 iterations
                If (iteration = 0) Then
                    'always update the very first data point
                    loadData = True
                ElseIf iteration >= 99 Then
                    'always update the last data point
                    loadData = True
                ElseIf iteration Mod updateInterval = 0 Then
                    'update every updateInterval iterations
                    loadData = True
                Else
                    loadData = False
                End If

                If loadData = True Then
                    ' For each graph, the previous swarm curve is removed and the latest estimate
                    ' is drawn in blue.
                    For i As Integer = 1 To 2
                        Select Case i
                            Case 1
                                updateData = Me.GetSwarmResults(1, _nSwarmCurveOffset)
                                If updateData IsNot Nothing Then
                                    ZGphUtils.RemoveCurve(Me._view.uiATGphTC1, Me.GphCurveName)
                                    ZGphUtils.Line.AddPoints(Me._view.uiATGphTC1, updateData, Me.GphCurveName, Color.Blue, Me.GphSymbolType, Me.GphMovingWindowSize)
                                    ZGphUtils.Line.SetColor(Me._view.uiATGphTC1, Me.GphCurveName, Color.Blue)
                                    ZGphUtils.Refresh(Me._view.uiATGphTC1)
                                    If Me.GphAutoScroll Then
                                        ZGphUtils.AutoScrollX(Me._view.uiATGphTC1, updateData(updateData.Count - 1).X)
                                    End If
                                    ZGphUtils.Refresh(Me._view.uiATGphTC1)
                                    Me._view.uiATGphTC1.Refresh()
                                End If
                            Case 2
                                updateData = Me.GetSwarmResults(2, _nSwarmCurveOffset)
                                If updateData IsNot Nothing Then
                                    ZGphUtils.RemoveCurve(Me._view.uiATGphTC2, Me.GphCurveName)
                                    ZGphUtils.Line.AddPoints(Me._view.uiATGphTC2, updateData, Me.GphCurveName, Color.Blue, Me.GphSymbolType, Me.GphMovingWindowSize)
                                    ZGphUtils.Line.SetColor(Me._view.uiATGphTC2, Me.GphCurveName, Color.Blue)
                                    ZGphUtils.Refresh(Me._view.uiATGphTC2)
                                    If Me.GphAutoScroll Then
                                        ZGphUtils.AutoScrollX(Me._view.uiATGphTC2, updateData(updateData.Count - 1).X)
                                    End If
                                    ZGphUtils.Refresh(Me._view.uiATGphTC2)
                                    Me._view.uiATGphTC2.Refresh()
                                End If
                        End Select
                    Next
                    Me._view.uiSwarmIteration.Text = iteration.ToString
                    Me._view.uiSwarmIteration.Refresh()
                    Me._view.uiSwarmEstIdx.Text = Me._atSwarm.GetEstIdx().ToString

                    'Set TE and TPDO
                    If Me._regApp.FieldSelection = 0 Then
                        Me._view.uiResultsTe.Text = String.Format(NUMFMT3, Me._atSwarm.GetBestTe())
                    Else
                        Me._view.uiResultsTe.Text = String.Format(NUMFMT3, 0.0)
                    End If
                    Me._view.uiResultsTdo.Text = String.Format(NUMFMT3, Me._atSwarm.GetBestTpdo())

                    ' The bar advances only while a run is active.
                    Me.AdjustProgressBar(1)
                End If
            End If
        Catch ex As Exception
            Log.Error(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Places each estimate at (i + xStart) sample periods, so it lines up with the trimmed raw
    ''' curve. For example, with xStart 100 and a 0.01 s period, the first point lands at 1.0 s.
    ''' </summary>
    Public Function GetSwarmResults(ByVal id As Integer, ByVal xStart As Integer) As List(Of ZGphPoint)
        Dim pScopePts As List(Of Single) = Me._atSwarm.GetResults(id)
        Dim ptsList As New List(Of ZGphPoint)(1000)
        Dim delta As Single = Me._firmwareSampleRate

        For i As Integer = 0 To pScopePts.Count - 1
            ptsList.Add(New ZGphPoint(CType(i * delta + xStart * delta, Single), pScopePts.Item(i)))
        Next

        Return ptsList
    End Function

#End Region

#Region "Save PID Gains/  Get gain data"

    ''' <summary>
    ''' Calculates the PID Gains 
    ''' </summary>
    ''' <remarks>Recalculates the PID if the FiledSelection or Config Specification Method is changed</remarks>
    Private Sub GetPIDGains()

        ' Called from the swarm thread, so the work is moved to the UI thread.
        If Me._view.InvokeRequired Then
            Me._view.Invoke(New MethodInvoker(AddressOf GetPIDGains))
            Return
        End If

        Try
            Dim tdo As Single
            Dim te As Single
            Dim Kg As Single

            Dim Kp As Single
            Dim Ki As Single
            Dim Kd As Single

            Const NUMFMT2 As String = "{0:0.00}"
            Dim risingTime As Single = 0.2
            With Me._view
                tdo = CType(.uiResultsTdo.Text, Single)
                te = CType(.uiResultsTe.Text, Single)
                Kg = CType(.uiATResultsKg.Text, Single)
                Dim designMethod As Integer = CType(Me.GetSettingValueFromDevice("uiConfigDesignMethod", False), Integer)
                risingTime = CType(Me.GetSettingValueFromDevice("RisingTime", True), Single)

                SwarmUtils.CalPIDGains(Kg, _regApp.FieldSelection, designMethod, tdo, te, Kp, Ki, Kd, risingTime)

                If Kd < 0 Then
                    Kd = 0
                End If

                .uiATResultsKp.Text = String.Format(NUMFMT2, CDbl(Kp))
                .uiATResultsKi.Text = String.Format(NUMFMT2, CDbl(Ki))
                .uiATResultsKd.Text = String.Format(NUMFMT2, CDbl(Kd))

                TryEnableSavePIDGainsButton(True)
            End With
        Catch ex As Exception
            MsgBox(ml_string(8210, "Unable to calculate PID Gains: ") + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Updates the device settings for the PID Gains
    ''' </summary>
    Private Sub SavePIDSettings() Handles _view.SavePIDGains
        Try
            Dim screen = Me._view
            Dim errorMessage = String.Empty
            If errorMessage = String.Empty AndAlso Not IsInRange("AvrKgPri", screen.uiATResultsKg.Text) Then
                errorMessage = ml_string(5483, "Ka Estimate")
            End If
            If errorMessage = String.Empty AndAlso Not IsInRange("AvrKpPri", screen.uiATResultsKp.Text) Then
                errorMessage = ml_string(5481, "Kp Estimate")
            End If
            If errorMessage = String.Empty AndAlso Not IsInRange("AvrKiPri", screen.uiATResultsKi.Text) Then
                errorMessage = ml_string(5482, "Ki Estimate")
            End If
            If errorMessage = String.Empty AndAlso Not IsInRange("AvrKdPri", screen.uiATResultsKd.Text) Then
                errorMessage = ml_string(5484, "Kd Estimate")
            End If
            If errorMessage <> String.Empty Then
                Dim str As String = String.Format(ml_string(8211, "Unable to save gains. {0} is out of range"), errorMessage)
                MsgBox(str, MsgBoxStyle.Critical, String.Empty)
                Exit Sub
            End If

            Dim keysAL As New ArrayList
            Dim valuesAL As New ArrayList

            keysAL.Add(Me.GetSettingKey("AvrKgPri"))
            valuesAL.Add(Me._view.uiATResultsKg.Text)

            keysAL.Add(Me.GetSettingKey("AvrKpPri"))
            valuesAL.Add(Me._view.uiATResultsKp.Text)

            keysAL.Add(Me.GetSettingKey("AvrKiPri"))
            valuesAL.Add(Me._view.uiATResultsKi.Text)

            keysAL.Add(Me.GetSettingKey("AvrKdPri"))
            valuesAL.Add(Me._view.uiATResultsKd.Text)

            Me.SaveAndSendDataToDevice(valuesAL, keysAL, True, True)
            _GainsSaved = True
            screen = Nothing
        Catch ex As Exception
            ' Do nothing if we cannot save the setting.
        End Try
    End Sub

#End Region

#Region "GUI UTILS "

#Region "Change view components state"

    ''' <summary>
    ''' Disabling always succeeds. Enabling depends on the connection, and the return value is the
    ''' state actually set.
    ''' </summary>
    Private Function TryEnableAutoTuneButton(ByVal enable As Boolean) As Boolean
        If Not enable Then
            Me._view.EnableAutoTuneButton(False)
            Return True
        Else
            Dim tempEnable As Boolean = IsAutoTuneAvailable()
            Me._view.EnableAutoTuneButton(tempEnable)
            Return tempEnable
        End If

    End Function

    ''' <summary>
    ''' Enabling needs a connection and all four result boxes non-blank after trimming. So after
    ''' RunAutoTune clears them, the button stays off until GetPIDGains fills them.
    ''' </summary>
    Private Function TryEnableSavePIDGainsButton(ByVal enable As Boolean) As Boolean
        If Not enable Then
            Me._view.uiSavePIDSettings.Enabled = False
            Return True
        Else
            Dim tempEnable As Boolean = IsAutoTuneAvailable()
            If tempEnable Then
                With Me._view
                    tempEnable = Not (String.IsNullOrEmpty(.uiATResultsKp.Text.Trim) Or
                                      String.IsNullOrEmpty(.uiATResultsKi.Text.Trim) Or _
                                      String.IsNullOrEmpty(.uiATResultsKd.Text.Trim) Or _
                                      String.IsNullOrEmpty(.uiATResultsKg.Text.Trim))
                End With
            End If

            Me._view.uiSavePIDSettings.Enabled = tempEnable
            Return tempEnable
        End If


    End Function

    ''' <summary>
    ''' Auto-tune is available whenever a device is connected.
    ''' </summary>
    Private Function IsAutoTuneAvailable() As Boolean
        Return MyBase.App.IsConnected

    End Function

    Private Sub ShowTimeConstStatusPanel(ByVal show As Boolean)
        Me._view.uiTCPanel.Visible = show
    End Sub
    Private Sub ShowStatusPanel(ByVal show As Boolean)
        Me._view.uiStatusPanel.Visible = show
    End Sub

    Private Delegate Sub ResetProgressBarDelegate(ByVal min As Integer, ByVal max As Integer)
    ''' <summary>
    ''' Moves itself to the UI thread when needed, then sets the new range and puts the value back
    ''' to its minimum.
    ''' </summary>
    Private Sub ResetProgressBar(Optional ByVal min As Integer = 0, Optional ByVal max As Integer = 100)
        If Me._view.InvokeRequired Then
            Me._view.Invoke(New ResetProgressBarDelegate(AddressOf ResetProgressBar), min, max)
        Else
            Me._view.uiStatusProgressBar.Minimum = min
            Me._view.uiStatusProgressBar.Maximum = max
            Me._view.uiStatusProgressBar.Value = min
            Me._view.uiStatusProgressBar.Refresh()
        End If
    End Sub

    Private Delegate Sub AdjustProgressBarDelegate(ByVal adjustment As Integer)
    ''' <summary>
    ''' Ignored while no run is active. A value that would reach or pass the maximum wraps to the
    ''' minimum, so the bar cycles. For example, in a range of 0 to 240, a value of 239 plus 1
    ''' becomes 0.
    ''' </summary>
    Private Sub AdjustProgressBar(ByVal adjustment As Integer)
        If Me._view.InvokeRequired Then
            Me._view.Invoke(New AdjustProgressBarDelegate(AddressOf AdjustProgressBar), adjustment)
        Else
            If Me._currentState <> AutoTuneSubState.None Then
                With Me._view.uiStatusProgressBar
                    Dim tempValue As Integer = .Value + adjustment
                    Me.progressCounter += adjustment
                    If tempValue < .Minimum Then
                        .Value = .Minimum
                    ElseIf tempValue >= .Maximum Then
                        .Value = .Minimum
                    Else
                        .Value = tempValue
                    End If
                End With
            End If
        End If
    End Sub

    ''' <summary>
    ''' These are the three configuration controls locked during a run.
    ''' </summary>
    Private Sub EnableSettings(ByVal enable As Boolean)
        Me._view.uiConfigDesignMethod.Enabled = enable
        Me._view.uiConfigGeneratorExciter.Enabled = enable
        Me._view.uiConfigPowerInputType.Enabled = enable
    End Sub

    Private Function TryEnableMenus(ByVal enable As Boolean) As Boolean

        If Not enable Then
            Me._view.uiMnuFile.Enabled = False
            Me._view.uiMnuDiagnostics.Enabled = False
            Return True
        Else
            Dim tempEnable As Boolean = IsAutoTuneAvailable()
            Me._view.uiMnuFile.Enabled = tempEnable
            Me._view.uiMnuDiagnostics.Enabled = tempEnable
            Return tempEnable
        End If

    End Function

    Private Delegate Sub UpdateStatusLabelDelegate(ByVal msg As String)
    ''' <summary>
    ''' Any exception here, for example from a view that is already closed, is swallowed so that a
    ''' status update can never interrupt a run.
    ''' </summary>
    Private Sub UpdateStatusLabel(ByVal msg As String)
        Try
            If Me._view.InvokeRequired Then
                Me._view.Invoke(New UpdateStatusLabelDelegate(AddressOf UpdateStatusLabel), msg)
            Else
                Me._view.uiAutoTuneStatus.Text = msg
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Delegate Sub SetAutoTuneButtonTextDelegate(ByVal x As AutoTuneView.ButtonText)
    ''' <summary>
    ''' Matches Swarm_DataAnalyzed's signature, so it can be invoked on the UI thread.
    ''' </summary>
    Private Delegate Sub SwarmUpdateDelegate(ByVal msg As Integer)

#End Region

    Private Sub EvtIgnoreClip(val As Boolean) Handles _view.IgnoreClip
        _IgnoreClip = val
    End Sub
    ''' <summary>
    ''' When clipping is turned off, all samples are kept and the swarm offset keeps its earlier
    ''' value. Otherwise the offset becomes one second of samples, and the points before one second
    ''' ahead of the step are cut from both curves. For example, with 600 points, a step offset of
    ''' 200 and a 0.01 s period, the offset is 100 and lastPt is 300. That keeps points 300 to 599,
    ''' and the step lands at index 100.
    ''' </summary>
    Private Function ClipResultsForSwarm() As Boolean
        Dim nStart As Integer = 0

        If _IgnoreClip = True Then
            Return True
        End If

        Try
            Dim frmCurve As CurveItem = ZGphUtils.FindCurve(GetGraph_TC1, _DEFAULTCURVENAME)

            If frmCurve Is Nothing Then
                Return False
            End If

            Dim pts As List(Of ZGphPoint) = ZGphUtils.ConvertPoints(frmCurve.Points)
            ' CType rounds the reciprocal to the nearest integer.
            _nSwarmCurveOffset = CType(1 / _firmwareSampleRate, Integer)
            Dim lastPt As Integer = pts.Count - _nStepOffset - _nSwarmCurveOffset

            TrimPointsStart(GetGraph_TC1, lastPt)
            TrimPointsStart(GetGraph_TC2, lastPt)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns the index just before the first point after nStart that rises above nStart's value
    ''' times (1 + tolerance), or nStart if none does. For example, a start value of 2.0 with
    ''' tolerance 0.1 gives a threshold of 2.2, and a first crossing at index 15 returns 14.
    ''' </summary>
    Private Function GetRealStart(ByVal zgph As ZedGraphControl, ByVal nStart As Integer, ByVal tolerance As Single) As Integer

        Dim pts As List(Of ZGphPoint) = Basler.Utilities.ZGphUtils.GetPoints(zgph, _DEFAULTCURVENAME, 0)
        Dim baseAmount As Single = pts(nStart).Y + (pts(nStart).Y * tolerance)

        If pts.Count = 0 Then Return 0

        For i As Integer = nStart + 1 To pts.Count - 1
            If pts(i).Y > baseAmount Then Return i - 1
        Next

        Return nStart
    End Function

    ''' <summary>
    ''' Removes the front of a points so it only starts at the start passed
    ''' </summary>
    ''' ''' <param name="zgph">The graph to remove points from</param>
    ''' <param name="start">The first point to keep</param>
    ''' <remarks></remarks>
    Private Sub TrimPointsStart(ByVal zgph As ZedGraphControl, ByVal start As Integer)

        'first get the points
        Dim pts As List(Of ZGphPoint) = Basler.Utilities.ZGphUtils.GetPoints(zgph, _DEFAULTCURVENAME, 0)

        ' remove the points not wanted; those with point number < start
        If pts.Count = 0 Then Exit Sub
        pts.RemoveRange(0, start)

        'get the delta time between points so it can be added to each point.
        Dim deltaTime As Single = pts(1).X - pts(0).X
        Dim time As Single = 0
        For Each pt As ZGphPoint In pts
            pt.X = time
            time += deltaTime
        Next

        'refresh the graph so new points are displayed
        Basler.Utilities.ZGphUtils.RemoveCurve(zgph, _DEFAULTCURVENAME)
        Basler.Utilities.ZGphUtils.Line.AddPoints(zgph, pts, _DEFAULTCURVENAME, 0)
        Basler.Utilities.ZGphUtils.SetAutoXMinMax(zgph, False)
        Basler.Utilities.ZGphUtils.SetXMinMax(zgph, 0, time)

        Basler.Utilities.ZGphUtils.Refresh(zgph)
    End Sub

#End Region

#Region "Import Export Printing"

    ''' <summary>
    ''' All four graphs are loaded. The splitter ends at its original position after the nudge.
    ''' </summary>
    Private Sub Import() Handles _view.Import
        Basler.Utilities.ZGphUtilsRptIO.Import(GetImportExportGraphs, String.Empty)

        _view.uiSplitterGain.SplitPosition += 1
        _view.uiSplitterGain.SplitPosition -= 1
    End Sub
    Private Sub Export() Handles _view.Export
        Basler.Utilities.ZGphUtilsRptIO.Export(GetImportExportGraphs, "")
    End Sub
    ''' <summary>
    ''' Only graphs that have at least one curve go into the report.
    ''' </summary>
    Private Sub Print() Handles _view.Print
        Dim gphs As List(Of ZedGraph.ZedGraphControl) = GetPrintGraphs()
        Basler.Utilities.ZGphUtilsRptIO.GenerateReport(ml_string(8212, "Auto Tune Graphs"), gphs, False)
    End Sub
    Private Function GetImportExportGraphs() As List(Of ZedGraph.ZedGraphControl)
        Return New List(Of ZedGraph.ZedGraphControl) From
           {_view.uiATGphLG1, _view.uiATGphLG2, _view.uiATGphTC1, _view.uiATGphTC2}
    End Function
    Private Function GetPrintGraphs() As List(Of ZedGraph.ZedGraphControl)
        Dim gphs As New List(Of ZedGraph.ZedGraphControl)
        If _view.uiATGphLG1.GraphPane.CurveList.Count > 0 Then gphs.Add(_view.uiATGphLG1)
        If _view.uiATGphLG2.GraphPane.CurveList.Count > 0 Then gphs.Add(_view.uiATGphLG2)
        If _view.uiATGphTC1.GraphPane.CurveList.Count > 0 Then gphs.Add(_view.uiATGphTC1)
        If _view.uiATGphTC2.GraphPane.CurveList.Count > 0 Then gphs.Add(_view.uiATGphTC2)
        Return gphs
    End Function
#End Region

#Region "Graph Util functions"
    Private Function GetGraph_GeneratorVoltage() As ZedGraphControl
        Return Me._view.uiATGphLG1
    End Function

    Private Function GetGraph_RegulatorOutput() As ZedGraphControl
        Return Me._view.uiATGphLG2
    End Function


    Private Function GetGraph_TC1() As ZedGraphControl
        Return Me._view.uiATGphTC1
    End Function

    Private Function GetGraph_TC2() As ZedGraphControl
        Return Me._view.uiATGphTC2
    End Function

    ''' <summary>
    ''' Used where both time-constant graphs need the same setup.
    ''' </summary>
    Private Function GetGraph_TC() As List(Of ZedGraphControl)
        Return New List(Of ZedGraphControl) From {_view.uiATGphTC1, _view.uiATGphTC2}
    End Function
#End Region


    ''' <summary>
    ''' Recalculates only once a Kg estimate exists.
    ''' </summary>
    Private Sub ConfigDesignMethodChanged()
        If Not String.IsNullOrEmpty(_view.uiATResultsKg.Text.Trim) Then
            Me.GetPIDGains()
        End If
    End Sub
    ''' <summary>
    ''' Only the design-method box reacts to a selection change.
    ''' </summary>
    Protected Overrides Sub ControlSelectedIndexChanged(sender As Object, e As EventArgs)
        If sender Is _view.uiConfigDesignMethod Then ConfigDesignMethodChanged()
    End Sub
    ''' <summary>
    ''' The bounds are inclusive and come from the screen object's limits. Non-numeric text, or any
    ''' failure while reading the limits, returns False.
    ''' </summary>
    Public Function IsInRange(ByVal name As String, ByVal val As String) As Boolean
        Dim item As ScreenObjectCollection.ScreenObjectItem = MyBase.App.GetScreenObject(Me.View.Name, name, Me.View.ViewNameSuffix)
        Try
            If CDbl(val) <= item.ElementAttribute("").Maximum.Value And CDbl(val) >= item.ElementAttribute("").Minimum.Value Then
                Return True
            End If
        Catch
        End Try

        Return False
    End Function

    Private Sub ShowTestMenu() Handles _view.ShowTestMenu
        _view.mnuTest.Visible = True
    End Sub
    Private Sub ShowDiagnosticsMenu() Handles _view.ShowDiagnosticsMenu
        _view.uiMnuDiagnostics.Visible = True
    End Sub

    ''' <summary>
    ''' Clears both time-constant graphs and sets their x range to 0 through _DefTCWindowSize
    ''' seconds.
    ''' </summary>
    Private Sub ClearTCGraphs()
        ZGphUtils.ClearAll(GetGraph_TC1)
        ZGphUtils.ClearAll(GetGraph_TC2)

        ZGphUtils.SetAutoXMinMax(GetGraph_TC1, True)
        ZGphUtils.SetAutoXMinMax(GetGraph_TC2, True)
        ZGphUtils.SetXMinMax(GetGraph_TC1, 0, _DefTCWindowSize)
        ZGphUtils.SetXMinMax(GetGraph_TC2, 0, _DefTCWindowSize)

        ZGphUtils.Refresh(GetGraph_TC1)
        ZGphUtils.Refresh(GetGraph_TC2)
    End Sub

    Private Sub SetNumSwarmIterations(num As Integer) Handles _view.SetSwarmIterations
        _swarmiterations = num
    End Sub
    ''' <remarks>THIS IS A TEST ONLY ROUTINE</remarks>
    Protected Sub ResetAll() Handles _view.ResetAll
        Thread.Sleep(1000)

    End Sub

#Region "Clear Collections"
    ''' <summary>
    ''' Clears and redraws all four graphs. RunAutoTune calls it so a new run starts empty.
    ''' </summary>
    Private Sub ClearAutoTuneGraphs()
        ZGphUtils.ClearAll(GetGraph_GeneratorVoltage)
        ZGphUtils.ClearAll(GetGraph_RegulatorOutput)
        ZGphUtils.ClearAll(GetGraph_TC1)
        ZGphUtils.ClearAll(GetGraph_TC2)

        ZGphUtils.Refresh(GetGraph_GeneratorVoltage)
        ZGphUtils.Refresh(GetGraph_RegulatorOutput)
        ZGphUtils.Refresh(GetGraph_TC1)
        ZGphUtils.Refresh(GetGraph_TC2)
    End Sub

    ''' <summary>
    ''' Pauses the calling thread for a second and returns bIsInError, which stays False.
    ''' </summary>
    Public Function ClearDataBuffers() As Boolean
        Dim bIsInError As Boolean = False

        'This pause is long enough to at least triger an effort for the device to start filling up the buffers with new data
        Thread.Sleep(1000)

        Return bIsInError
    End Function
#End Region

    ''' <summary>
    ''' Converts between per-unit and primary values using the generator's rated voltage. e.Undo
    ''' selects the direction.
    ''' </summary>
    Private Function PerUnitGenVoltageConversion(controlName As String, e As SpecialConversionEventArgs) As Double
        Dim ratedVoltage = _regApp.GetRatedVoltage(IRegulation.RatingType.Generator)
        Return SettingDisplayFunctions.PerUnitConversion_PrimaryBase(e.Value, ratedVoltage, e.Undo)
    End Function

#Region "delay"
    ''' <summary>
    ''' Holds one pending callback. A second CallFunctionWithDelay before the tick replaces the
    ''' first.
    ''' </summary>
    Private _fnDelay As MethodInvoker
    ''' <summary>
    ''' Uses the view's timer rather than a sleep, so the calling thread is not blocked during the
    ''' delay.
    ''' </summary>
    Private Sub CallFunctionWithDelay(fn As MethodInvoker, delay As Integer)
        Me._fnDelay = fn
        Me._view.tmrDelay.Interval = delay
        Me._view.tmrDelay.Enabled = True
    End Sub
    Private Sub TimerDelayTick() Handles _view.TimerDelayTick
        ' The timer is switched off before the call, so each scheduled function runs once.
        Me._view.tmrDelay.Enabled = False
        Me._fnDelay.Invoke()
    End Sub
#End Region

#Region "TO BE OBSOLETED/overridden"
    ''' <summary>
    ''' Overridable, so a derived controller can give the generator-voltage graphs a different
    ''' title.
    ''' </summary>
    Public Overridable Function GetGenVGraphTitle() As String
        Return ml_string(145, "Generator Voltage")
    End Function
    Public Overridable Function GetRegOutputGraphTitle() As String
        Return ml_string(4698, "Regulator Output")
    End Function
#End Region

End Class
