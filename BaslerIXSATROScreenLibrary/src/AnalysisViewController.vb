' Drives a real-time analysis screen that shows a grid of parameter graphs, built from user
' display options held in one shared RTMUserDisplayOptions object. Initialize must run first: it
' reads the app settings, sizes the per-graph rolling buffers and titles to the maximum graph
' count, and builds the grid. Start creates an RTMGraphPoints reader whose events deliver one
' point list per possible graph. ProcessPoints moves each batch onto the UI thread, appends it to
' the buffers and plots it on the displayed graphs. The buffers are redrawn after Stop, after a
' layout change or after a graph file is opened. The screen also opens at most one frequency, step
' and time response window each, and keeps the scrolling of all graphs in step.
Imports System.Threading
Imports DevExpress.Utils
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraBars

Imports Basler.IXSATRO.AutoGenLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.Utilities
Imports ZedGraph

Partial Public Class AnalysisViewController
    Inherits BaseMeterController

#Region "Class Members"

#Region "Constants"

    ''' <summary>
    ''' Name of the single curve on each graph; every add, find, remove and import lookup uses it,
    ''' so an imported file only fills the buffers if its curves carry this name.
    ''' </summary>
    Private Const CURVE As String = "curve"
    ''' <summary>
    ''' Upper zoom limit passed to every displayed graph's SetZoomXMax each time the window size is
    ''' applied.
    ''' </summary>
    Private Const ZOOM_X_MAX As Integer = 256

#End Region

#Region "Other Controllers"

    ''' <summary>
    ''' Each response-test controller is Nothing while its window is closed; Show* sets it and its
    ''' close event clears it, and EnableTestMenuButtons reads these fields to enable the matching
    ''' buttons.
    ''' </summary>
    Private WithEvents _ctlFreq As FrequencyResponseController
    Private WithEvents _ctlTime As TimeResponseController
    Private WithEvents _ctlStep As StepResponseController

#End Region

#Region "Properties"

    Private WithEvents _view As AnalysisView

    ''' <summary>
    ''' Non-Nothing only while a reader exists. StartMonitoring sets it, and the termination handler
    ''' or Destroy clears it. EnableTestMenuButtons keeps Start disabled while it is set.
    ''' </summary>
    Private WithEvents _graphPoints As RTMGraphPoints
    ''' <summary>
    ''' Loaded from app settings in Initialize; the options dialog edits this same instance, and
    ''' ShowOptions then writes its fields back to the app.
    ''' </summary>
    Private WithEvents _displayOptions As RTMUserDisplayOptions
    ''' <summary>
    ''' One rolling buffer per possible graph (_maxNumGraphs), not per displayed graph, so data
    ''' outlives a smaller layout; index i matches graph i in the table and list i in each point
    ''' batch.
    ''' </summary>
    Private SavedPoints() As RollingPointPairList
    Private SavedTitles() As String
    ''' <summary>
    ''' Stored Y min/max per device data ID; may be Nothing, so every reader checks it first.
    ''' </summary>
    Private _paramRanges As List(Of IRTM.ParameterDeviceData) ' (Parameter Value, Device Data ID)
    Private _maxPointsToSave As Integer

    ''' <summary>
    ''' Point limit used when redrawing from the saved buffers; set by CalculateTotalPointsToSave
    ''' from the history length.
    ''' </summary>
    Private _dataPointsToSave As Integer
    ''' <summary>
    ''' Point limit for the live curve during monitoring; set in InitializeWindowSizeControl from
    ''' the last window-size choice.
    ''' </summary>
    Private _maxDataPointsInWindow As Integer
    Private _maxseconds As Integer = (60 * 60 * 24) ' 60 minutes * 60 seconds per minute * 24 hours = 86400 seconds
    ''' <summary>
    ''' Upper bound on graphs; NumGraphsDisplayed is clamped to it in CreateTableCells.
    ''' </summary>
    Private _maxNumGraphs As Integer ' = _rtmApp.GetNumberOfGraphs
    ''' <summary>
    ''' Seconds per sample; the divisor in every points-per-time calculation.
    ''' </summary>
    Private _sampleRate As Single
    Private _key As String

    Private _app As IApplication
    Private _rtmApp As IRTM

#End Region

#End Region

#Region ".Net Initialization"

    Public Sub New()
    End Sub

#End Region

#Region "Initialization"

    ' Initializes the controller with app level logic.
    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' _app and _rtmApp hold the same object; DirectCast throws if the application does not
        ' implement IRTM.
        _app = app
        _rtmApp = DirectCast(app, IRTM)
        _view = DirectCast(Me.View, AnalysisView)

        ' Display options
        _displayOptions = New RTMUserDisplayOptions(_rtmApp.GetHistoryDurationInMin(),
                                                    _rtmApp.GetPollRateInMs(),
                                                    _rtmApp.GetGraphHeight(),
                                                    _rtmApp.GetAutoSizeEnabled(),
                                                    _rtmApp.GetLayoutStyle(),
                                                    _rtmApp.GetNumGraphsDisplayed(),
                                                    _rtmApp.GetCursorsEnabled(),
                                                    _rtmApp.GetSyncGraphsEnabled)

        ' Set graph table reference
        _view.uiGraphTable = _view.uiGraphTable

        ' These values are read only once here, so the buffer array sizes stay fixed for the life
        ' of the controller, even after the options change.
        _maxNumGraphs = _rtmApp.GetNumberOfGraphs
        _key = _rtmApp.GetReadDataPointsKey
        _sampleRate = _rtmApp.GetSampleRateInSec() ' sample rate in seconds

        ' Initialized the ability to use response tests
        InitFunctionAvailability(_rtmApp.IsFreqResponseEnabled(), _view.uiFreqResp)
        InitFunctionAvailability(_rtmApp.IsStepResponseEnabled(), _view.uiStepResp)
        InitFunctionAvailability(_rtmApp.IsTimeResponseEnabled(), _view.uiTimeResp)

        ' Calculate points to store internally
        CalculateTotalPointsToSave()

        ' Initialize Y-Axis parameter ranges
        _paramRanges = _rtmApp.LoadParameterDeviceData()

        ' setup saved array
        ReDim SavedPoints(0 To _maxNumGraphs - 1)
        ' Capacity is 1800 seconds of samples, e.g. a 0.1 s sample rate gives CInt(1800 / 0.1) =
        ' 18000 points per graph.
        For i As Integer = 0 To _maxNumGraphs - 1
            SavedPoints(i) = New RollingPointPairList(CInt(1800 / _sampleRate), True)
        Next

        ReDim SavedTitles(0 To _maxNumGraphs - 1)

        ' Must follow the buffer and _paramRanges setup, because each new graph runs
        ' GraphParameterChangeHandler, which reads _paramRanges.
        GenerateGraphs()

        ' The base initialization runs last, after the graphs exist in the table.
        MyBase.Initialize(app, viewNameSuffix, viewText)

    End Sub

    ''' <summary>
    ''' Rebuilds the graph grid after a layout change in the options and refills it from the saved
    ''' buffers; ResumeLayout in Finally runs even if a step throws.
    ''' </summary>
    Private Sub ReInitGraphs()
        Try
            ' Disable current layout and updates until complete
            Me._view.SuspendLayout()
            ' Set ViewActive to False -- this is to prevent changing the ucTimeperDivValue text in UpdateTimeDivOnGraph
            ViewActive = False

            ' Reinitialize graphs and state
            GenerateGraphs()
            ' Clearing these flags makes the control update treat the new graphs as not yet set
            ' up, and makes YMinMaxChangedEvent ignore the Y changes raised while the graphs are
            ' refilled.
            Initialized = False
            EventHandlersInitialized = False
            UpdateViewControls()

            ' Load data
            LoadAllGraphData()
            ' Runs after the data load and resets every displayed graph's X range to 0..window
            ' size.
            UpdateTimeDivOnGraph()

            ' Set ViewActive to true
            Initialized = True
            ViewActive = True

        Finally
            Me._view.ResumeLayout()
        End Try

    End Sub

    ''' <summary>
    ''' Fills the freshly created cells row by row with one ParamGraphUC each until
    ''' NumGraphsDisplayed graphs exist, so a graph's index in Controls equals its cell order.
    ''' </summary>
    Private Sub GenerateGraphs()
        ClearGraphTable()
        CreateTableCells()

        Dim cnt As Integer = 0
        For rowIndex As Integer = 0 To _view.uiGraphTable.RowStyles.Count - 1
            For colIndex As Integer = 0 To _view.uiGraphTable.ColumnStyles.Count - 1
                ' Create Graph
                Dim graphUC As New ParamGraphUC
                With graphUC
                    .YAxisFormat = "{0:0.0000}"
                    .ucZGph.XCoordFormat = "{0:0.00}"
                    .ucZGph.YCoordFormat = "{0:0.0000}"
                    .ucZGph.DeltaCoordFormat = "{0:0.0000}"
                    .ucZGph.ExportXfmt = "{0:0.000}"
                    ZGphUtils.FormatGraph(.ucZGph.GetZedGraphControl, Color.White, AddressOf StyleGraph)

                    ZGphUtils.Line.ShowGridLines(.ucZGph.GetZedGraphControl, True)
                    .ucZGph.MenuSetXScaleEnabled = False
                    .ucZGph.MenuSetYScaleEnabled = True
                    .SetYMinMaxVisible(True)
                    ' Default for IED is auto hi/lo - override here: 
                    .AutoYScaleType = ParamGraphUC.AutoScaleType.AutoMinMax
                    .Dock = DockStyle.Fill
                    ' The trailing number is the graph index; ControlSelectedIndexChanged pulls
                    ' the digits back out of this name, and settings are stored under it.
                    .uiParameter.Name = "uiParameter" & CStr(cnt)

                    ' Controls are added in cnt order, which the rest of the class relies on when
                    ' it indexes Controls, SavedPoints and SavedTitles with the same number.
                    _view.uiGraphTable.Controls.Add(graphUC, colIndex, rowIndex)

                    AddHandler .ucZGph.uiGph.GraphPane.YAxis.ScaleFormatEvent, AddressOf YAxisGph_scaleFormatEvent
                    AddHandler .ucZGph.uiGph.ScrollEvent, AddressOf Graph_ScrollEvent
                    AddHandler graphUC.FilterChanged, AddressOf FilterChangedEvent
                    AddHandler graphUC.YMinMaxChanged, AddressOf YMinMaxChangedEvent
                    ' Reads the parameter already chosen for this combo from the settings in
                    ' memory and applies its Y scale and tag.
                    Dim val = CInt(GetSettingValueFromMemory(.uiParameter.Name))
                    GraphParameterChangeHandler(graphUC, val)
                    .ucZGph.ShowCursors = _displayOptions.CursorsEnabled

                End With
                cnt += 1
                ' Exit For leaves only the column loop. That is enough because rowCount is a
                ' ceiling, so only the last row can be partial. E.g. 5 graphs in Tile2 give 3
                ' rows: 2, 2, then 1 graph before the exit.
                If cnt >= _displayOptions.NumGraphsDisplayed Then
                    Exit For
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Clamps the graph count and then adds the column and row styles for the chosen layout, sizing
    ''' the rows by percentage or by fixed height.
    ''' </summary>
    Private Sub CreateTableCells()
        'Based on layout style, width percentages of cells
        Dim percentStyle As Integer
        ' The column count per layout: Stack 1, Tile2 2, Tile3 3.
        Select Case _displayOptions.LayoutType
            Case RTMUserDisplayOptions.EnumLayoutType.Stack
                percentStyle = 1
            Case RTMUserDisplayOptions.EnumLayoutType.Tile2
                percentStyle = 2
            Case RTMUserDisplayOptions.EnumLayoutType.Tile3
                percentStyle = 3
        End Select

        ' setup table of graphs
        Try
            _view.uiGraphTable.SuspendDrawing()

            ' Keeps the displayed count within the number of buffers, which every index-based loop
            ' depends on.
            If _displayOptions.NumGraphsDisplayed > _maxNumGraphs Then
                _displayOptions.NumGraphsDisplayed = _maxNumGraphs
            End If
            ' E.g. 5 graphs with Tile3 give Math.Ceiling(5 / 3) = 2 rows.
            Dim rowCount As Integer = CInt(Math.Ceiling(_displayOptions.NumGraphsDisplayed / percentStyle))

            ' The styles were just cleared by ClearGraphTable, so both counts are reset here
            ' before the new styles are added.
            _view.uiGraphTable.ColumnCount = _view.uiGraphTable.ColumnStyles.Count
            _view.uiGraphTable.RowCount = _view.uiGraphTable.RowStyles.Count

            Dim j As Integer
            ' Check if AutoSizing is true
            If _displayOptions.AutoSizeEnabled Then
                ' Auto size: the table fills the view, and rows and columns share it evenly, e.g.
                ' 2 rows at 50% each.
                _view.uiGraphTable.Dock = DockStyle.Fill

                For j = 0 To percentStyle - 1
                    _view.uiGraphTable.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, CSng((100 / percentStyle))))
                Next

                For j = 0 To rowCount - 1
                    _view.uiGraphTable.RowStyles.Add(New RowStyle(SizeType.Percent, CSng(100 / rowCount)))
                Next
            Else
                ' Fixed size: the table is docked at the top with a height of GraphHeight times
                ' rows, e.g. 200 * 3 = 600, and any overflow depends on the view's own scrolling.
                _view.uiGraphTable.Dock = DockStyle.Top
                _view.uiGraphTable.SetBounds(0, 0, 0, (_displayOptions.GraphHeight * rowCount), BoundsSpecified.Height)
                For j = 0 To percentStyle - 1
                    _view.uiGraphTable.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, CSng((100 / percentStyle))))
                Next

                For j = 0 To rowCount - 1
                    _view.uiGraphTable.RowStyles.Add(New RowStyle(SizeType.Absolute, CSng(_displayOptions.GraphHeight)))
                Next
            End If
        Finally
            _view.uiGraphTable.ResumeDrawing()
        End Try
    End Sub

    ''' <summary>
    ''' Removes every graph and style so CreateTableCells and GenerateGraphs can start from an empty
    ''' table.
    ''' </summary>
    Private Sub ClearGraphTable()
        _view.uiGraphTable.Controls.Clear()
        _view.uiGraphTable.RowStyles.Clear()
        _view.uiGraphTable.ColumnStyles.Clear()
    End Sub

    ''' <summary>
    ''' Runs once the view is loaded. Filling the window-size combo here also sets
    ''' _maxDataPointsInWindow, which live plotting needs before Start is used.
    ''' </summary>
    Private Sub FormLoaded() Handles _view.FormLoaded
        ' Update button access
        EnableTestMenuButtons()
        SetStartToolTip()
        ' Initialize the WindowSize Control
        InitializeWindowSizeControl()
    End Sub

#End Region

#Region "Utility"

    ' Shows or hides the Frequency Response, Time Response, and Step Response buttons
    Private Sub InitFunctionAvailability(ByRef state As Boolean, ByRef ctl As BarButtonItem)
        ' Only called from Initialize, so a test disabled in the app stays hidden for this
        ' controller's lifetime.
        With ctl
            If state = True Then
                .Visibility = BarItemVisibility.Always
            Else
                .Visibility = BarItemVisibility.Never
            End If
        End With
    End Sub

#End Region

#Region "Base Class Overrides"

    ' Updates the control state for when offline
    Protected Overrides Function GetOfflineControlState(ByVal ctl As System.Windows.Forms.Control) As BaseMeterController.ControlStateEnum
        ' Offline, graphs switch to offline mode and every control reports
        ' DisabledWithoutColorChange, whatever its type.
        If TypeOf (ctl) Is ParamGraphUC Then
            DirectCast(ctl, ParamGraphUC).SetOfflineMode()
        End If
        Return ControlStateEnum.DisabledWithoutColorChange
    End Function

    ' Updates the control state for when online
    Protected Overrides Function GetControlState(ByVal ctl As System.Windows.Forms.Control) As BaseMeterController.ControlStateEnum
        ' Online, graphs switch to online mode, and the base class still decides each control's
        ' state.
        If TypeOf (ctl) Is ParamGraphUC Then
            DirectCast(ctl, ParamGraphUC).SetOnlineMode()
        End If
        Return MyBase.GetControlState(ctl)
    End Function

    Private Sub Me_ControlsUpdated(ByVal initializedState As Boolean) Handles Me.ControlsUpdated
        ' Start and the test buttons depend on control values, so they are re-evaluated after each
        ' control refresh.
        EnableTestMenuButtons()
    End Sub

    Private Sub ClearSavedData(Optional ByVal index As Integer = -1)
        ' With no argument (-1), or any index outside 1 to _maxNumGraphs - 1, every buffer and
        ' title is reset.
        If index > 0 AndAlso index < _maxNumGraphs Then
            SavedPoints(index).Clear()
            SavedTitles(index) = String.Empty
        Else
            For i As Integer = 0 To _maxNumGraphs - 1
                SavedPoints(i).Clear()
                SavedTitles(i) = String.Empty
            Next
        End If
    End Sub

#End Region

#Region "Protected Functions"

    ' Need to override updating the meter controls since there is no communication
    Protected Overrides Sub UpdateMeterControls()
        ' While the real-time service is paused, the base meter update is skipped entirely.
        If Not App.ServiceManager.PauseRealTimeService Then
            ' Update meter controls from warm values
            MyBase.UpdateMeterControls()
        End If
    End Sub

    ' Choosing a parameter from the combo box will refresh the Y-Axis range request new setpoint data
    Protected Overrides Sub ControlSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The base call runs first so the new selection is in the settings memory before it is
        ' read back below.
        MyBase.ControlSelectedIndexChanged(sender, e) ' base class handles copying data
        Dim senderCtl As Control = CType(sender, Control)

        ' Grabs the numeric value of the parameter combo box name
        Dim id As String = ""
        ' Collects the digits of the combo name, e.g. "uiParameter3" gives "3" and so graph 3; a
        ' name without digits makes CInt fail.
        For Each c As Char In senderCtl.Name
            If IsNumeric(c) Then
                id = id & c
            End If
        Next

        GraphParameterChangeHandler(CInt(id), CInt(GetSettingValueFromMemory(senderCtl.Name)))
        EnableTestMenuButtons()
    End Sub

    Protected Sub GraphParameterChangeHandler(ByVal graphIndex As Integer, ByVal paramIndex As Integer)
        ' Relies on the graph's index in the table's Controls matching the number in its combo
        ' name.
        Dim graph As ParamGraphUC = DirectCast(_view.uiGraphTable.Controls.Item(graphIndex), ParamGraphUC)
        GraphParameterChangeHandler(graph, paramIndex)
    End Sub

    ''' <summary>
    ''' Clears the graph, then applies a stored Y range for the parameter if one exists, or falls
    ''' back to auto Y min, and tags the pane with the parameter for label formatting.
    ''' </summary>
    Private Sub GraphParameterChangeHandler(ByVal graph As ParamGraphUC, ByVal paramIndex As Integer)
        Dim bFoundScale As Boolean = False
        graph.ucZGph.ClearGraph()

        ' Try to grab device data parameters from saved settings
        If Not _paramRanges Is Nothing Then
            Dim rtmSettingsChanged As Boolean = False
            Dim param As IRTM.ParameterDeviceData = GetParameterDeviceData(graph, paramIndex, rtmSettingsChanged)
            If rtmSettingsChanged Then
                ' The stored doubles are turned into strings because the graph's Y min/max fields
                ' take text.
                graph.SetYMinMax(param.YMin.ToString(), param.YMax.ToString())
                bFoundScale = True
            End If
        End If

        If Not bFoundScale Then
            graph.SetAutoScale(ParamGraphUC.AxisType.Ymin, True)
        End If

        ' Set Paramter Tag of Graph Pane
        graph.ucZGph.uiGph.GraphPane.Tag = paramIndex
    End Sub

    ''' <summary>
    ''' Sets valid to True when any stored range has this device data ID. It returns the first
    ''' match, or Nothing when there is none. The graph argument is not used here, but overrides
    ''' receive it.
    ''' </summary>
    Protected Overridable Function GetParameterDeviceData(ByVal graph As ParamGraphUC,
                                                          ByVal paramIndex As Integer,
                                                          ByRef valid As Boolean) As IRTM.ParameterDeviceData
        valid = _paramRanges.Where(Function(parm) parm.DeviceDataID = paramIndex).Select(Function(parm) parm).Any
        Return _paramRanges.Where(Function(parm) parm.DeviceDataID = paramIndex).Select(Function(parm) parm).FirstOrDefault
    End Function


    ' Event handles receiving changes to the the Y-Min and Y-Max text-boxes. Saves to memory
    Protected Overridable Sub YMinMaxChangedEvent(ByVal sender As Object)
        ' Ignored until Initialized, so Y changes raised while graphs are built or rebuilt are not
        ' recorded.
        If Not Initialized Then
            Exit Sub
        End If
        Dim graph As ParamGraphUC = CType(sender, ParamGraphUC)
        If Not _paramRanges Is Nothing Then
            Dim selectedDeviceDataID As Integer = CInt(GetSettingValueFromMemory(graph.uiParameter.Name))
            ' Updates the first entry for the selected parameter in place; when there is none, it
            ' appends a new entry named after the combo's selected text. Only the in-memory list
            ' changes here.
            If _paramRanges.Where(Function(parm) parm.DeviceDataID = selectedDeviceDataID).Select(Function(parm) parm).Any Then
                For Each param In _paramRanges
                    If param.DeviceDataID = selectedDeviceDataID Then
                        param.YMax = CDbl(graph.GetYMax)
                        param.YMin = CDbl(graph.GetYMin)
                        Exit For
                    End If
                Next
            Else
                _paramRanges.Add(New IRTM.ParameterDeviceData() With
                                     {.DeviceDataID = selectedDeviceDataID,
                                      .ParamName = graph.uiParameter.SelectedItem.ToString,
                                      .YMin = CDbl(graph.GetYMin),
                                      .YMax = CDbl(graph.GetYMax)})
            End If
        End If
    End Sub
#End Region

#Region "Start/Stop Monitoring"

    ''' <summary>
    ''' Locks the UI for a run, resets each displayed graph's buffer and title, then starts a fresh
    ''' reader; any exception is only logged, so the buttons may stay in their new state.
    ''' </summary>
    Private Sub StartMonitoring() Handles _view.StartMonitoring
        Try
            _view.uiStart.Enabled = False
            _view.uiStop.Enabled = True

            _view.EnableOfflineMenuButtons(False)

            Dim graphIndex As Integer
            ' graphIndex starts at 0. Only the buffers of displayed graphs are cleared, so the
            ' others keep older data until new batches arrive.
            For Each graph As ParamGraphUC In _view.uiGraphTable.Controls
                With graph
                    .ucZGph.RealTimeMode(True)
                    ' The title comes from the parameter combo text and is saved so
                    ' LoadAllGraphData can restore it later.
                    .SetTitle(graph.uiParameter.Text)
                    SavedTitles(graphIndex) = .GetTitle()
                    SavedPoints(graphIndex).Clear()
                    graphIndex += 1
                End With
            Next

            ' A new reader is created on each start; it covers all _maxNumGraphs lists, not only
            ' the displayed ones.
            _graphPoints = New RTMGraphPoints(_app, _maxNumGraphs, _sampleRate, _key, _displayOptions.PollRateInMs)

            _graphPoints.StartGettingGraphPoints()

            ' Stops any pending scroll-sync repaint from the previous session.
            _scrollTimer.Stop()

        Catch ex As Exception
            Log.Error("RTMDataRead.GetDataFromDevice: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Leaves real-time mode, flags the reader to stop and redraws the graphs from the buffers;
    ''' _graphPoints is set to Nothing only in the termination handler.
    ''' </summary>
    Private Sub StopMonitoring() Handles _view.StopMonitoring
        For Each graph As ParamGraphUC In _view.uiGraphTable.Controls
            graph.ucZGph.RealTimeMode(False)
        Next

        ' Abort the data collection after a user click stop
        If Not _graphPoints Is Nothing Then
            _graphPoints.Abort = True 'sends a flag that terminates the thread that collects data points
            ' The redraw uses _dataPointsToSave, so after Stop the graphs show the saved history
            ' rather than only the live window.
            LoadAllGraphData()
        End If
    End Sub

    ''' <summary>
    ''' Can be raised off the UI thread. The reference is dropped first, so a re-entry through
    ''' Invoke only repeats a harmless assignment. The buttons are then refreshed, and Start can be
    ''' enabled again because _graphPoints is now Nothing.
    ''' </summary>
    Private Sub GraphPointProcessingTerminated_Handler() Handles _graphPoints.GraphPointProcessingTerminated
        _graphPoints = Nothing
        ' A view closed while its reader ran is gone (its handle too) when the reader ends.
        If Not _view.IsHandleCreated Then Return
        If _view.InvokeRequired Then
            _view.Invoke(New MethodInvoker(AddressOf GraphPointProcessingTerminated_Handler))
            Return
        End If
        _view.EnableOfflineMenuButtons(True)
        EnableTestMenuButtons()
    End Sub

    ' Assigns incoming data points to user controls (graphs etc.)
    Public Sub ProcessPoints(ByVal pts() As List(Of ZGphPoint)) Handles _graphPoints.GraphPointsAvailable
        Try
            If _view.InvokeRequired Then
                _view.Invoke(New ProcessPointsDelegate(AddressOf ProcessPoints), New Object() {pts})
            Else
                ' Every list, including those of hidden graphs, gets the app's parameter-specific
                ' processing and is appended to its rolling buffer.
                For i As Integer = 0 To _maxNumGraphs - 1
                    Me._rtmApp.SpecialPointsProcessing(Me._rtmApp.GetRTMParamSettingValue(i), pts(i))
                    SavedPoints(i).Add(ZGphUtils.ConvertPointsToRollingPointPairList(pts(i)))
                Next

                For i As Integer = 0 To _view.uiGraphTable.Controls.Count - 1
                    With (CType(_view.uiGraphTable.Controls(i), ParamGraphUC)).ucZGph

                        ' Only displayed graphs with a parameter setting above 0 are drawn. The
                        ' live curve is capped at _maxDataPointsInWindow, and the view scrolls to
                        ' the batch's last X, so each drawn list must hold at least one point.
                        If Me._rtmApp.GetRTMParamSettingValue(i) > 0 Then
                            ZGphUtils.Line.AddPoints(.uiGph, pts(i), CURVE, Color.Blue, SymbolType.Default, _maxDataPointsInWindow)
                            ZGphUtils.AutoScrollX(.uiGph, pts(i)(pts(i).Count - 1).X)
                            ZGphUtils.Refresh(.uiGph)
                        End If
                    End With
                Next

                ' Set only after the batch is buffered and drawn; an exception above is logged and
                ' skips this flag.
                If Not _graphPoints Is Nothing Then
                    _graphPoints.DataConsumed = True
                End If
            End If
        Catch ex As Exception
            Log.Error("RTMController.ProcessPoints: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Adds the charts in table order, so position i matches buffer i.
    ''' </summary>
    Private Sub GetGraphList(gphs As List(Of ZedGraphControl))
        For Each c As ParamGraphUC In _view.uiGraphTable.Controls
            gphs.Add(c.ucZGph.uiGph)
        Next
    End Sub

#End Region

#Region "Open"

    ' Open a graph file with the Windows Forms File Open Dialog
    Private Sub OpenFile() Handles _view.OpenFile

        ' The file filter text comes from MLString, with an English fallback.
        Dim FileToOpen As String = String.Empty
        Dim filter As String = MLString.ml_string(8259, "Graph (*.gph)|*.gph")
        Using windowsFormDialog As New OpenFileDialog() With {
            .Filter = filter _
            , .FilterIndex = 1 _
            , .RestoreDirectory = True
        }

            If windowsFormDialog.ShowDialog() = DialogResult.OK Then
                FileToOpen = windowsFormDialog.FileName
            End If
        End Using

        ' Check for empty filename
        If Not String.IsNullOrEmpty(FileToOpen) Then
            ' Build list of all zgraphs
            Dim gphs As New List(Of ZedGraphControl)
            GetGraphList(gphs)

            ClearSavedData()

            ' Clear all graphs
            For Each ctl In _view.uiGraphTable.Controls
                Dim c As ParamGraphUC = CType(ctl, ParamGraphUC)
                c.Clear()
                c.ClearTitle()
            Next

            Using wv As New WaitView
                Dim msg As String = MLString.ml_string(8260, "Loading graph file")
                wv.Initialize(msg, msg, "*EMPTY*", False, 100, 1, True,
                                    Sub(closeFormDelegate, waitview, args)
                                        Try
                                            ' The import runs in the wait view's callback;
                                            ' closeFormDelegate in Finally closes the dialog even
                                            ' when the import fails, and failures are only logged.
                                            ZGphUtilsRptIO.ImportFile(gphs, FileToOpen)
                                            Dim graphIndex As Integer
                                            ' Add saved curves
                                            For Each ctl In _view.uiGraphTable.Controls
                                                Dim c As ParamGraphUC = CType(ctl, ParamGraphUC)
                                                AddHandler c.ucZGph.uiGph.GraphPane.YAxis.ScaleFormatEvent, AddressOf YAxisGph_scaleFormatEvent
                                                ' Refills each displayed graph's buffer from the
                                                ' imported curve, so Stop, Clear and layout rebuilds
                                                ' work on file data too.
                                                SavedPoints(graphIndex).Add((ZGphUtils.ConvertPointsToRollingPointPairList(ZGphUtils.GetPoints(c.ucZGph.uiGph, CURVE, 0))))
                                                SavedTitles(graphIndex) = c.GetTitle()
                                                graphIndex += 1
                                            Next
                                        Catch ex As Exception
                                            Log.Error(ex)
                                        Finally
                                            closeFormDelegate()
                                        End Try
                                    End Sub, Nothing, False)
                wv.UseWaitCursor = True
                wv.ShowDialog(MyBase.View)
            End Using

            For Each ctl In _view.uiGraphTable.Controls
                Dim c As ParamGraphUC = CType(ctl, ParamGraphUC)
                'init scroll bar from file
                ZGphUtils.InitHScroll(c.ucZGph.uiGph, 0.0F, GetMaxXFromFile(c.ucZGph.uiGph, CURVE))
                ' Set the y-axis ranges from file
                c.RefreshYMinMaxFromGraphData()
                'Refresh Cursor Values
                c.ucZGph.RefreshCursors()

                c.ucZGph.EnableZoomAndCursors(True)

            Next
            ' Update the window size on the graphs
            UpdateTimeDivOnGraph()

        End If
    End Sub

    ''' <summary>
    ''' Returns the X of the named curve's last point, or 0 when the curve is absent; the curve must
    ''' hold at least one point.
    ''' </summary>
    Private Shared Function GetMaxXFromFile(zGph As ZedGraphControl, Optional ByVal curveName As String = CURVE) As Single
        Dim crv As CurveItem = ZGphUtils.FindCurve(zGph, curveName)
        If crv IsNot Nothing Then
            Return CSng(crv.Points(crv.NPts - 1).X)
        End If
        Return 0.0F
    End Function

#End Region

#Region "Save"

    ' Export all graphs
    Private Sub EvtSaveFile() Handles _view.SaveFile
        ' Build list of all zgraphs
        Dim gphs As New List(Of ZedGraphControl)
        ' Exports every graph in table order.
        GetGraphList(gphs)
        ZGphUtilsRptIO.Export(gphs, "")
    End Sub

#End Region

#Region "Print"

    ' Print
    Private Sub EvtPrint() Handles _view.Print

        ' Build list of all zgraphs
        Dim gphs As New List(Of ZedGraphControl)
        ' Prints all graphs in one report under the localized screen title.
        GetGraphList(gphs)

        ZGphUtilsRptIO.GenerateReport(MLString.ml_string(5191, "Analysis (Real-Time Monitor)"), gphs, True)
    End Sub

#End Region

#Region "Clear"

    ' Resets data in all graphs
    Private Sub EvtClear() Handles _view.ClearGraphs
        ' Puts the window-size combo back to the stored setting before the curves and every buffer
        ' are cleared.
        UpdateWindowSizeControlWithSetting()

        ' Clear curves
        For Each c As ParamGraphUC In _view.uiGraphTable.Controls
            c.Clear()
        Next

        ' Delete saved data
        ClearSavedData()
    End Sub

#End Region

#Region "Options"

    ' Options dialog
    Private Sub ShowOptions() Handles _view.ShowOptions
        ' The dialog edits _displayOptions directly, so on OK the new values are already in it and
        ' only need copying to the app settings.
        Using m As New AnalysisOptionsView(_displayOptions, _maxNumGraphs)

            If m.ShowDialog = DialogResult.OK Then

                _rtmApp.SetHistoryDurationInMin(_displayOptions.HistoryDurationinMin)
                _rtmApp.SetPollRateInMs(_displayOptions.PollRateInMs)
                _rtmApp.SetLayoutStyle(_displayOptions.LayoutType)
                _rtmApp.SetGraphHeight(_displayOptions.GraphHeight)
                _rtmApp.SetAutoSizeEnabled(_displayOptions.AutoSizeEnabled)
                _rtmApp.SetNumGraphsDisplayed(_displayOptions.NumGraphsDisplayed)
                _rtmApp.SetCursorsEnabled(_displayOptions.CursorsEnabled)
                _rtmApp.SetSyncGraphsEnabled(_displayOptions.SyncGraphsEnabled)

                ' Recomputes the redraw point limit; the buffer capacity set in Initialize does
                ' not change.
                CalculateTotalPointsToSave()

                ' The grid is rebuilt only when the dialog reports a layout change; other options
                ' take effect through the saved values and the next operations that read them.
                If m.IsLayoutChanged Then
                    ReInitGraphs()
                End If

            End If

        End Using
    End Sub

#End Region

#Region "Frequency Response"

    Private Sub ShowFreqResp() Handles _view.ShowFreqResp
        ' Only one window per test type: a second request brings the existing window to the front
        ' instead of creating another one.
        If _ctlFreq IsNot Nothing Then
            ' If already created, bring to front
            SetForegroundWindow(_ctlFreq.View.Handle.ToInt32)
            Return
        End If

        ' The new test controller shares this screen's PersistString.
        _ctlFreq = New FrequencyResponseController With {.PersistString = PersistString}

        Dim title As String = MLString.ml_string(4396, "Frequency Response")
        _ctlFreq.Initialize(App, "", title, False, "FrequencyResponseView", "FrequencyResponseController")
        _ctlFreq.View.Show()

        EnableTestMenuButtons()

    End Sub

    ''' <summary>
    ''' Clearing the reference lets the test be opened again and re-enables the other test buttons.
    ''' </summary>
    Private Sub CloseFreqResp() Handles _ctlFreq.FreqRespClose
        _ctlFreq = Nothing
        EnableTestMenuButtons()
    End Sub

#End Region

#Region "Step Response"

    ''' <summary>
    ''' Same single-window rule as the frequency response.
    ''' </summary>
    Private Sub ShowStepResp() Handles _view.ShowStepResp
        If _ctlStep IsNot Nothing Then
            ' If already created, bring to front
            SetForegroundWindow(_ctlStep.View.Handle.ToInt32)
            Return
        End If

        _ctlStep = New StepResponseController With {.PersistString = PersistString}

        Dim title As String = MLString.ml_string(8220, "Step Response")

        _ctlStep.Initialize(App, "", title, "StepResponseView", "StepResponseController")
        _ctlStep.View.Show()

        EnableTestMenuButtons()
    End Sub

    Private Sub CloseStepResp() Handles _ctlStep.StepRespClose
        _ctlStep = Nothing
        EnableTestMenuButtons()
    End Sub

#End Region

#Region "Time Response"

    ''' <summary>
    ''' Same single-window rule as the frequency response.
    ''' </summary>
    Private Sub ShowTimeResp() Handles _view.ShowTimeResp
        If _ctlTime IsNot Nothing Then
            ' If already created, bring to front
            SetForegroundWindow(_ctlTime.View.Handle.ToInt32)
            Return
        End If

        _ctlTime = New TimeResponseController With {.PersistString = PersistString}

        Dim title As String = MLString.ml_string(8221, "Time Response")

        _ctlTime.Initialize(App, "", title, False, "TimeResponseView", "TimeResponseController")
        _ctlTime.View.Show()

        EnableTestMenuButtons()
    End Sub

    Private Sub CloseTimeResp() Handles _ctlTime.TimeRespClose
        _ctlTime = Nothing
        EnableTestMenuButtons()
    End Sub

#End Region

#Region "Connection Changed"

    ''' <summary>
    ''' Marshals to the UI thread and then refreshes the meter controls, the buttons and the Start
    ''' tooltip for the new connection.
    ''' </summary>
    Private Sub AnalysisViewController_AppConnectionCreated() Handles Me.AppConnectionCreated

        If _view.InvokeRequired Then
            _view.Invoke(New MethodInvoker(AddressOf AnalysisViewController_AppConnectionCreated))
        Else
            UpdateMeterControls()        ' Restart thread: now connected

            EnableTestMenuButtons()      ' Non-Thread safe access
            SetStartToolTip()

        End If

    End Sub

    ''' <summary>
    ''' On disconnect, monitoring is stopped, which flags the reader to abort and redraws the graphs
    ''' from their buffers.
    ''' </summary>
    Private Sub AnalysisViewController_AppConnectionDestroyed() Handles Me.AppConnectionDestroyed
        If View.InvokeRequired Then
            View.Invoke(New MethodInvoker(AddressOf AnalysisViewController_AppConnectionDestroyed))
        Else
            SetStartToolTip()
            StopMonitoring()

            EnableTestMenuButtons()      ' Non-Thread safe access
        End If
    End Sub

#End Region

#Region "Re-toolstripButtonScreen Graphs with data"

    ' Re-populate graphs with data after resizing
    Private Sub LoadAllGraphData()
        ' Redraws only if buffer 0 holds data, because MaxX reads the newest point of buffer 0 as
        ' the time reference for all graphs.
        If SavedPoints(0).Count > 0 Then
            RebaseXtoZero()
            For i As Integer = 0 To _view.uiGraphTable.Controls.Count - 1
                Dim uc As ParamGraphUC = DirectCast(_view.uiGraphTable.Controls(i), ParamGraphUC)
                With uc.ucZGph
                    ' Load saved data 
                    ZGphUtils.RemoveCurve(.uiGph, CURVE)
                    ' Each displayed graph is redrawn from its buffer, capped at
                    ' _dataPointsToSave, with the view on the last window. E.g. MaxX 120 and
                    ' window 10 give X 110..120; MaxX 4 and window 10 give 0..10.
                    If SavedPoints(i).Count > 0 Then
                        ZGphUtils.Line.AddPoints(.uiGph, ZGphUtils.ConvertPoints(SavedPoints(i)), CURVE, Color.Blue, SymbolType.Default, _dataPointsToSave)
                        If MaxX() - GetWindowSize() >= 0 Then
                            .uiGph.GraphPane.XAxis.Scale.Min = MaxX() - GetWindowSize()
                            .uiGph.GraphPane.XAxis.Scale.Max = MaxX()
                        Else
                            .uiGph.GraphPane.XAxis.Scale.Min = 0
                            .uiGph.GraphPane.XAxis.Scale.Max = GetWindowSize()
                        End If
                        ZGphUtils.InitHScroll(.uiGph, 0.0F, MaxX)
                        ZGphUtils.Refresh(.uiGph)
                    End If
                    ' The title is restored even when the graph's buffer is empty.
                    uc.SetTitle(SavedTitles(i))

                End With
            Next
        End If
    End Sub

    ' Updates filter setting and clears selected graph data to meter data
    Private Sub FilterChangedEvent(ByVal sender As Object, ByVal e As EventArgs)
        ' Filters the points currently on the curve and replaces only their Y values in place; X
        ' values stay the same.
        Dim pts As List(Of ZGphPoint) = Nothing
        Dim uc As ParamGraphUC = DirectCast(sender, ParamGraphUC)

        Dim crv As CurveItem = ZGphUtils.FindCurve(uc.ucZGph.uiGph, CURVE)
        If crv Is Nothing Then
            Log.Info("Filter Error")
            Return
        End If
        pts = ZGphUtils.ConvertPoints(crv.Points)
        Dim filter As String = uc.GetFilter
        ' Non-numeric filter text is cleared both in the variable and on the graph, so no filter
        ' is applied.
        If Not IsNumeric(filter) Then
            filter = ""
            uc.SetFilter("")
        End If

        ' An empty filter leaves the curve as it is. Since the input is the curve's current
        ' points, filtering again works on already filtered values.
        If Not String.IsNullOrEmpty(filter.Trim) Then
            Dim f As New TCFilter(_sampleRate)

            f.SetFilter(CSng(filter))
            f.FilterPoints(pts)

            ZGphUtils.Line.UpdatePointYValues(uc.ucZGph.uiGph, CURVE, pts)
            ZGphUtils.Refresh(uc.ucZGph.uiGph)

        End If
    End Sub

#End Region

#Region "Style Graphs"

    ''' <summary>
    ''' Passed to FormatGraph as a callback. The X scale is set to manual, so the X range changes
    ''' only through code such as SetXMinMax, AutoScrollX or scroll sync.
    ''' </summary>
    Private Function StyleGraph(ByVal gph As GraphPane) As GraphPane
        With gph
            .YAxis.MinorGrid.IsVisible = False
            .YAxis.MajorGrid.DashOff = 0.0F
            .YAxis.MajorGrid.Color = Color.LightGray
            .YAxis.Scale.MajorStepAuto = True
            .YAxis.Title.Text = MLString.ml_string(5193, "values")
            .YAxis.Title.IsVisible = False
            .YAxis.Scale.MagAuto = False
            .YAxis.Scale.FormatAuto = False
            ' "g4" keeps four significant digits, e.g. 1234.567 is shown as 1235.
            .YAxis.Scale.Format = "g4"

            .Legend.IsVisible = False

            .XAxis.Scale.MinAuto = False
            .XAxis.Scale.MaxAuto = False

            .XAxis.MajorGrid.DashOff = 0.0F
            .XAxis.MajorGrid.Color = Color.LightGray

            .XAxis.Title.Text = MLString.ml_string(5194, "seconds")
            ZGphUtils.SetGraphFontSize(gph, 10)
        End With
        Return gph
    End Function

#End Region

#Region "ucTimePerDivValue"

    ''' <summary>
    ''' Update the label next to the graphs when requested. This corresponds
    ''' to the selected window time length.
    ''' </summary>
    Private Sub UpdateTimeDivOnGraph()

        ' Applies the stored window size to each displayed graph, resetting its X range to
        ' 0..window size and its zoom limit.
        Dim windowSize As Single = GetWindowSize()

        For i As Integer = 0 To _displayOptions.NumGraphsDisplayed - 1
            With DirectCast(_view.uiGraphTable.Controls.Item(i), ParamGraphUC).ucZGph
                .DefaultWindowSize = windowSize
                ZGphUtils.SetXMinMax(.GetZedGraphControl, 0, windowSize)
                .SetZoomXMax(ZOOM_X_MAX)
                ZGphUtils.Refresh(.GetZedGraphControl)

                'This updates the cursor snap to data points option
                .SyncCursors()

            End With
        Next

    End Sub

#End Region

#Region "Special Processing for Y-Axis Scale Labels"

    ''' <summary>
    ''' Delegates the Y tick text to the app, keyed by the parameter index in the pane's tag; an
    ''' untagged pane gives CInt(Nothing) = 0.
    ''' </summary>
    Private Function YAxisGph_scaleFormatEvent(ByVal gpane As GraphPane, ByVal axs As Axis, ByVal val As Double, ByVal idx As Integer) As String
        Return _rtmApp.GetSpecialScaleLabel(CInt(gpane.Tag), _
                                            gpane.YAxis.Scale.Min,
                                            gpane.YAxis.Scale.Max,
                                            val, idx)
    End Function

#End Region

#Region "Synchronize Scrollbars"

    ''' <summary>
    ''' A 50 ms Windows Forms timer on the UI thread; it coalesces the repaints from rapid scroll
    ''' events into at most one pass per tick.
    ''' </summary>
    Private WithEvents _scrollTimer As New System.Windows.Forms.Timer With {.Interval = 50, .Enabled = False}
    ''' <summary>
    ''' 1 means an X range was copied and the graphs still need repainting; the tick resets it to 0.
    ''' </summary>
    Private _scrollingFlag As Integer = 0
    Private _scrollLock As New Object

    ''' <summary>
    ''' With sync enabled, copies the scrolled graph's X range to every displayed graph and requests
    ''' a deferred repaint. The sender must be a ScrollBar whose parent is the ZedGraphControl.
    ''' </summary>
    Private Sub Graph_ScrollEvent(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs)
        Dim gph As ZedGraphControl = DirectCast(DirectCast(sender, ScrollBar).Parent, ZedGraphControl)
        If _displayOptions.SyncGraphsEnabled = True Then

            SyncLock _scrollLock
                For index As Integer = 0 To _displayOptions.NumGraphsDisplayed - 1
                    ' Sets all graphs' X scale to mimic the graph that was scrolled
                    Dim nextGphPane As GraphPane = DirectCast(_view.uiGraphTable.Controls.Item(index), ParamGraphUC).ucZGph.uiGph.GraphPane
                    nextGphPane.XAxis.Scale.Min = gph.GraphPane.XAxis.Scale.Min
                    nextGphPane.XAxis.Scale.Max = gph.GraphPane.XAxis.Scale.Max
                Next
                Interlocked.Exchange(_scrollingFlag, 1)
                _scrollTimer.Start()

            End SyncLock
        End If
    End Sub

    Private Sub _scrollTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles _scrollTimer.Tick
        ' CompareExchange resets the flag only if it was 1, so ticks with nothing pending do no
        ' work while the timer keeps running.
        If Interlocked.CompareExchange(_scrollingFlag, 0, 1) = 1 Then
            SyncLock _scrollLock
                ' Invalidate all graphs
                For index As Integer = 0 To _displayOptions.NumGraphsDisplayed - 1
                    DirectCast(_view.uiGraphTable.Controls.Item(index), ParamGraphUC).ucZGph.uiGph.Invalidate()
                Next
            End SyncLock
        End If
    End Sub

#End Region

#Region "View Changed"

    ''' <summary>
    ''' In fixed-height mode, the table height is recalculated from the current row count on every
    ''' view resize; in auto size, docking handles it.
    ''' </summary>
    Private Sub _view_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _view.SizeChanged
        Using Log.VerboseCall
            If Not _displayOptions.AutoSizeEnabled Then
                Try
                    _view.uiGraphTable.SuspendLayout()
                    _view.uiGraphTable.SetBounds(0, 0, 0, (_displayOptions.GraphHeight * _view.uiGraphTable.RowStyles.Count), BoundsSpecified.Height)
                Finally
                    _view.uiGraphTable.ResumeLayout()
                End Try
            End If
        End Using
    End Sub

#End Region

#Region "Manage Window Size"

    ' Select the Window Size to display graph data
    Private Sub InitializeWindowSizeControl()
        ' Fills the window-size combo from the time-per-division device data and applies the
        ' stored choice to the graphs.
        App.GetComboProgramString(_rtmApp.GetTimeDivisionKey(), False)
        Dim timeDivValue As New ComboBoxDeviceData(Me, "uiTimePerDivValue", True)
        If Not timeDivValue Is Nothing Then
            With CType(_view.uiWindowSize.Edit, RepositoryItemComboBox)
                ' Copy the time-per-div values to the Window Size control
                For i As Integer = 0 To timeDivValue.Descriptions.Length - 1
                    ' Each value passes through SetDecimalSeparator before CDbl, so the conversion
                    ' matches the local decimal separator.
                    .Items.Add(New WindowSize() With {
                        .Text = timeDivValue.Descriptions(i), _
                        .Value = CDbl(FormatUtils.SetDecimalSeparator(timeDivValue.Vals(i)))})
                Next
                AddHandler .SelectedIndexChanged, AddressOf uiWindowSizeControl_SelectedIndexChanged
                UpdateWindowSizeControlWithSetting()
                UpdateTimeDivOnGraph()
                ' Uses the last listed window value, e.g. 60 s at 0.1 s per sample gives 600 live
                ' points.
                _maxDataPointsInWindow = CInt(CSng(timeDivValue.Vals(timeDivValue.Vals.Length - 1)) / _sampleRate)
            End With
        End If
    End Sub

    ' Set the Window Size from the user setting
    Private Sub UpdateWindowSizeControlWithSetting()
        ' Set WindowSize combo to current user setting.
        Dim windowSize As String = GetSettingValueFromMemory("uiTimePerDivValue")
        ' Selects the item whose numeric value equals the stored setting; if none matches, the
        ' selection stays unchanged.
        For Each item As WindowSize In CType(_view.uiWindowSize.Edit, RepositoryItemComboBox).Items
            If CDbl(windowSize).Equals(item.Value) Then
                _view.uiWindowSize.EditValue = item
                Return
            End If
        Next
    End Sub

    ''' <summary>
    ''' The stored setting text is parsed as Single and used in the same units as the graph X axis.
    ''' </summary>
    Private Function GetWindowSize() As Single
        Return CSng(GetSettingValueFromMemory("uiTimePerDivValue"))
    End Function

    ' Update the user setting value when combo box is changed
    Private Sub uiWindowSizeControl_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Only a WindowSize selection from a ComboBoxEdit is saved to the device, and it is then
        ' applied to every displayed graph.
        If sender IsNot Nothing AndAlso TypeOf (sender) Is ComboBoxEdit AndAlso TypeOf (DirectCast(sender, ComboBoxEdit).SelectedItem) Is WindowSize Then
            Dim size As WindowSize = DirectCast(DirectCast(sender, ComboBoxEdit).SelectedItem, WindowSize)
            SaveSettingValueToDevice("uiTimePerDivValue", size.Value.ToString, True, True)
            UpdateTimeDivOnGraph()
        End If
    End Sub
    ''' <summary>
    ''' Combo item whose ToString returns Text, so the combo shows the description while Value holds
    ''' the number.
    ''' </summary>
    Private Class WindowSize
        Public Property Text As String
        Public Property Value As Double
        Public Overrides Function ToString() As String
            Return Text
        End Function
    End Class
    Private Sub DisposeWindowSize()
        Try
            With CType(_view.uiWindowSize.Edit, RepositoryItemComboBox)
            End With
        Catch ex As Exception
            Log.Error(ex)
        End Try
    End Sub

#End Region

#Region "Calculate Number of Points to Save"

    ''' <summary>
    ''' E.g. 10 minutes of history at 0.5 s per sample gives CInt(60 * 10 / 0.5) = 1200 points.
    ''' </summary>
    Private Sub CalculateTotalPointsToSave()
        ' 60 seconds * HistoryDurationInMin / sample rate in seconds
        _dataPointsToSave = CInt(60 * _displayOptions.HistoryDurationinMin / _sampleRate)
    End Sub

    ''' <summary>
    ''' Peek returns the newest point in buffer 0, so callers must check that it is not empty.
    ''' </summary>
    Private Function MaxX() As Single
        Return CSng(SavedPoints(0).Peek.X)
    End Function

#End Region

#Region "Enabling/Disabling Button Access"

    ''' <summary>
    ''' Creates the tooltip once, then replaces its single item with either the Start text or the
    ''' connect-first message.
    ''' </summary>
    Private Sub SetStartToolTip()
        'set tooltip
        If _view.uiStart.SuperTip Is Nothing Then
            _view.uiStart.SuperTip = New DevExpress.Utils.SuperToolTip
        End If
        If App.IsConnected Then
            _view.uiStart.SuperTip.Items.Clear()
            _view.uiStart.SuperTip.Items.Add(MLString.ml_string(192, "Start"))
        Else
            _view.uiStart.SuperTip.Items.Clear()
            _view.uiStart.SuperTip.Items.Add(MLString.ml_string(5192, "Start Unavailable: You must first connect to a device to use the analysis feature"))
        End If
    End Sub

    ' Enable buttons based on TC status
    ' NOTE that this must be called by other controllers!
    Protected Sub EnableTestMenuButtons()

        ' Re-runs itself on the UI thread when called from another thread.
        If _view.InvokeRequired Then
            Dim dlg As New MethodInvoker(AddressOf EnableTestMenuButtons)
            _view.Invoke(dlg)
            Return
        End If

        ' Start needs the tests to be available, no reader running and at least one graph with a
        ' parameter. When tests are available, Stop is left as it is here.
        If _rtmApp.IsRTMResponseTestsAvailable() Then
            'Enable Start by default
            If _graphPoints Is Nothing And AnyParamIsSelected() Then
                _view.uiStart.Enabled = True
            Else
                _view.uiStart.Enabled = False
            End If
        Else
            _view.uiStart.Enabled = False
            _view.uiStop.Enabled = False

        End If

        ' While any test window is open, only its own button stays enabled, so clicking it brings
        ' the window forward; with none open, all three are enabled.
        If IsAnyResponseTestOpen() Then
            _view.uiFreqResp.Enabled = If(_ctlFreq Is Nothing, False, True)
            _view.uiTimeResp.Enabled = If(_ctlTime Is Nothing, False, True)
            _view.uiStepResp.Enabled = If(_ctlStep Is Nothing, False, True)
        Else
            _view.uiFreqResp.Enabled = True
            _view.uiTimeResp.Enabled = True
            _view.uiStepResp.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Reads each graph's setting from the device (not memory); a value above 0 means a parameter
    ''' is selected.
    ''' </summary>
    Private Function AnyParamIsSelected() As Boolean
        For Each uc As ParamGraphUC In _view.uiGraphTable.Controls
            If CInt(GetSettingValueFromDevice(uc.uiParameter.Name, True)) > 0 Then
                Return True
            End If
        Next
        Return False
    End Function

    ' Returns true if either time, frequency, or step response is active
    Private Function IsAnyResponseTestOpen() As Boolean
        If _ctlFreq Is Nothing And _ctlStep Is Nothing And _ctlTime Is Nothing Then
            Return False
        End If
        Return True
    End Function

#End Region

#Region "Window Focus"

    Public Declare Function SetForegroundWindow Lib "user32" (ByVal hwnd As Integer) As Integer

#End Region

    ''' <summary>
    ''' Closes any open test windows, stops and releases the scroll timer, and aborts the reader
    ''' before the base teardown. Setting the WithEvents field to Nothing unhooks its handlers.
    ''' </summary>
    Public Overrides Sub Destroy()
        If Not _ctlFreq Is Nothing Then
            DirectCast(_ctlFreq.View, System.Windows.Forms.Form).Close()
        End If
        If Not _ctlTime Is Nothing Then
            DirectCast(_ctlTime.View, System.Windows.Forms.Form).Close()
        End If
        If Not _ctlStep Is Nothing Then
            DirectCast(_ctlStep.View, System.Windows.Forms.Form).Close()
        End If

        If _scrollTimer IsNot Nothing Then
            _scrollTimer.Stop()
            _scrollTimer.Dispose()
            _scrollTimer = Nothing
        End If

        If Not _graphPoints Is Nothing Then
            ' Stop the collector thread and detach its events before the view goes away.
            _graphPoints.Abort = True
            _graphPoints = Nothing
        End If

        MyBase.Destroy()
    End Sub

    Private Enum FormType As Integer
        None = 0
        FreqResp = 1
        TimeResp = 2
        StepResp = 3
    End Enum

    ''' <summary>
    ''' Matches the signature of ProcessPoints so the handler can re-invoke itself on the UI thread.
    ''' </summary>
    Private Delegate Sub ProcessPointsDelegate(ByVal pts() As List(Of ZGphPoint))

End Class
