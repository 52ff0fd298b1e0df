Imports ZedGraph
Imports Basler.IXSATRO.CustomControls

''' <summary>
''' Undervoltage screen. It enables TMS or TimeDelay by timing mode, labels Pickup and
''' InhibitLevel as Vpp or Vpn from the phase connection, and draws the timing curve.
''' </summary>
Public Class _27Controller
    Inherits ProtectionController
#Region " MEMBER VARIABLES "
    Private _elementNumber As String
    Private WithEvents _graph As BaslerZedGraphControl
    Private _phaseConnctionApp As IPhaseConnectionApp
#End Region
#Region " ENUMERATIONS "
    Private Enum TimingMode
        Definite
        Inverse
    End Enum
#End Region
#Region " CONSTRUCTION AND INITIALIZATION "
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Initializes the Controller, unless a catestrophic error makes this screen's loading impossible.
    ''' </summary>
    ''' <param name="app">The application that the controller belongs to.</param>
    ''' <param name="viewNameSuffix">The suffix for the screen name/value for tracing and logging purposes.</param>
    ''' <param name="viewText">The text on the view (Tab).</param>
    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' Row titles are set in the _27Controller_ControlsUpdated event after the numeric control units are adjusted
        Dim split As String() = viewText.Split("()".ToCharArray())
        ' Takes the text inside the first parentheses, so "Undervoltage (2)" gives "2".
        ' Without parentheses the number stays Nothing, and String.Format renders it as empty
        ' in the graph title.
        If split.Length > 1 Then
            _elementNumber = split(1)
        End If

        ' Must precede MyBase.Initialize. The AutoGenControlsAdded handler reads it through
        ' UpdateSideDescriptions.
        _phaseConnctionApp = CType(app, IPhaseConnectionApp)
        MyBase.Initialize(app, viewNameSuffix, viewText)
        ' _graph is assigned by the AutoGenControlsAdded handler, so it can only be touched
        ' after the base initialization has added the controls.
        _graph.IsShowContextMenu = True
    End Sub

#End Region
#Region "MEMBER VARIABLES"
    ''' <summary>
    ''' Constants for the plotted curve. Derived screens override this, together with CurveType,
    ''' to plot another shape.
    ''' </summary>
    Protected Overridable ReadOnly Property CurveConst() As Utilities.TimeCurve.DefaultCurve
        Get
            'curve properties, used for the graph
            Return New Utilities.TimeCurve.DefaultCurve(1, 0, 1, 1, 0, 0, 1)
        End Get
    End Property

    ''' <summary>
    ''' A type carrying the Selectable_Voltage_Curve_Shape flag caps the plotted range at 3.0
    ''' xPU in GenerateGraphPoints.
    ''' </summary>
    Protected Overridable ReadOnly Property CurveType() As Utilities.TimeCurve.CurveType
        Get
            Return Utilities.TimeCurve.CurveType.UndervoltageU1
        End Get
    End Property

    Protected ReadOnly Property ElementNumber() As String
        Get
            Return _elementNumber
        End Get
    End Property
#End Region
#Region "UE EVENTS"
    Protected Overrides Sub ControlSaved(ByVal sender As Object, ByVal e As System.EventArgs)
        MyBase.ControlSaved(sender, e)
        ' Only saves of TMS or TimeDelay redraw here. TimingMode changes redraw through
        ' SetTimingModeState.
        If ViewActive Then
            Select Case CType(sender, Windows.Forms.Control).Name
                Case "TMS"
                    GraphHandler.DrawCurve(_graph, AddressOf GenerateGraphPoints)
                Case "TimeDelay"
                    GraphHandler.DrawCurve(_graph, AddressOf GenerateGraphPoints)
            End Select
        End If
    End Sub

    ''' <summary>
    ''' The base runs first, then the timing inputs and graph shading are refreshed for the new
    ''' mode.
    ''' </summary>
    Protected Overrides Sub ModeChanged()
        MyBase.ModeChanged()
        SetTimingModeState()
    End Sub

    ''' <summary>
    ''' Check whether a specific group of functions in the settings collection are disabled based on device style and/or ordering option.
    ''' </summary>
    ''' <remarks>
    ''' Don't access the App until the Initialize function is called, because the app isn't set until then (the controller is constructed first).
    ''' </remarks>
    Protected Overrides Function FunctionDisabledCheck() As Boolean
        Return FDApp.IsFunctionDisabledbyStyle(MainLibrary.FunctionListEnum.Undervoltage_U1, _elementNumber)
    End Function
#End Region

#Region " AUTOGEN UI EVENTS "
    Private Sub _27Controller_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        UpdateSideDescriptions()
        AddRule("TimingMode", AddressOf SetTimingModeState)
        _graph = CType(View.ControlTable("ZedGraph"), BaslerZedGraphControl)
        ' X axis spans 1.0 to 3.0 xPU, and times are shown with three decimals.
        GraphHandler.CreateGraph(View, _graph, String.Format(MLString.ml_string(4220, "{0} Timing Curve"), _elementNumber), MLString.ml_string(1208, "Multiple of Pick-Up (xPU)"), 1.0, 3.0, MLString.ml_string(60, "Time (Sec)"), "0.000")
        _graph.GraphPane.XAxis.Type = AxisType.Linear
        ' A log time axis cannot show zero, which is why the zero-TMS case plots 0.05 s.
        _graph.GraphPane.YAxis.Type = AxisType.Log
    End Sub

    Private Sub _27Controller_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        ' The side description must be set after the numeric units are sides
        UpdateSideDescriptions()
    End Sub

#End Region

#Region " FUNCTIONS "
    ''' <summary>
    ''' Definite timing gives a flat line at TimeDelay from 0.1 to 0.999 xPU. Inverse timing
    ''' gives the custom curve, a 0.05 s floor when TMS is zero, or up to 1000 computed points.
    ''' </summary>
    Private Function GenerateGraphPoints() As PointPairList
        Dim points As New PointPairList
        If GetSelectedIndex("TimingMode") = TimingMode.Inverse Then
            Dim tms As Double = GetNumericText("TMS")
            If IsCustomCurveSelected() Then
                points.AddRange(GetCustomCurvePoints)
            Else
                ' With TMS zero no curve is computed, and a flat 0.05 s line stands in for it.
                If tms = 0.0F Then
                    points.Add(0.1, 0.05)
                    points.Add(0.999, 0.05)
                Else
                    ' With sel to ph toggle on we get more multiples of Pickup (xPU) to display
                    Dim maxx As Double = -1.0F
                    If CurveType.HasFlag(Utilities.TimeCurve.CurveType.Selectable_Voltage_Curve_Shape) Then
                        maxx = 3.0
                    End If
                    points.AddRange(Utilities.TimeCurve.GetCurvePoints(CurveConst, tms, CurveType, False, 0, maxx, 1000, 0.05))
                End If
            End If
        Else
            ' TimeDelay is entered in milliseconds, so 2500 plots at 2.5 s.
            Dim delay As Double = GetNumericText("TimeDelay") / 1000.0
            points.Add(0.1, delay)
            points.Add(0.999, delay)
        End If
        Return points
    End Function

    ''' <summary>
    ''' An override that makes IsCustomCurveSelected return True must also return a list here,
    ''' since AddRange rejects Nothing.
    ''' </summary>
    Protected Overridable Function GetCustomCurvePoints() As PointPairList
        Return Nothing
    End Function

    Protected Overridable Function IsCustomCurveSelected() As Boolean
        Return False
    End Function

    Protected Overridable Sub SetTimingModeState()
        ' Mode index 0 is the disabled selection; any other index counts as enabled.
        Dim isProtectionEnabled As Boolean = GetSelectedIndex("Mode") <> 0
        EnableGraph(isProtectionEnabled)
        ' While protection is disabled both inputs are forced off. Otherwise TimeDelay is tied
        ' to Inverse and TMS to Definite.
        SetEnabledDependency(Not isProtectionEnabled, "TimingMode", TimingMode.Inverse, "TimeDelay")
        SetEnabledDependency(Not isProtectionEnabled, "TimingMode", TimingMode.Definite, "TMS")

        ' Redraws after shading so the new curve matches the enabled state.
        GraphHandler.DrawCurve(_graph, AddressOf GenerateGraphPoints)
    End Sub

    Protected Sub UpdateGraph()
        GraphHandler.DrawCurve(_graph, AddressOf GenerateGraphPoints)
    End Sub

    Private Sub UpdateSideDescriptions()
        Dim newDescription As String = String.Empty
        If _phaseConnctionApp.Is27_59PhaseToPhase = True Then
            newDescription = MLString.ml_string(7930, "Vpp")
        Else
            newDescription = MLString.ml_string(7931, "Vpn")
        End If
        ' Pickup and InhibitLevel always carry the same unit label.
        SetSideDescription("Pickup", newDescription)
        SetSideDescription("InhibitLevel", newDescription)
    End Sub

    ''' <summary>
    ''' Grey fill and grey curve mark a disabled element. The curve colour is only set when a
    ''' curve exists, because the first call comes before any DrawCurve.
    ''' </summary>
    Private Sub EnableGraph(ByVal enable As Boolean)
        Dim fill As Fill
        If enable Then
            fill = New Fill(Color.White, Color.LightSteelBlue, 45)
            Utilities.ZGphUtils.FormatGraph(_graph, fill, Nothing)
        Else
            fill = New Fill(Color.White, Color.Gray, 45)
            Utilities.ZGphUtils.FormatGraph(_graph, fill, Nothing)
        End If
        If _graph.GraphPane.CurveList.Count > 0 Then
            _graph.GraphPane.CurveList.Item(0).Color = If(enable, Color.Blue, Color.Gray)
        End If
        _graph.Enabled = enable

    End Sub

#End Region
#Region "Graph Content Menu Handlers"
    ''' <summary>
    ''' Handles how the Graph ContextMenu is drawn as it is about to be displayed.
    ''' </summary>
    ''' <param name="control">the parent ZedGraph control</param>
    ''' <param name="menuStrip">the unpopulated menu strip to be displayed</param>
    ''' <param name="mousePt">the point relative to the client area of the zedgraphcontrol object</param>
    ''' <param name="objState">state information describing the object at the mousePt and the state of the zed graph control</param>
    Private Sub uiGph_ContextMenuBuilder(ByVal control As ZedGraphControl, ByVal menuStrip As ContextMenuStrip, ByVal mousePt As Point, ByVal objState As ZedGraphControl.ContextMenuObjectState) Handles _graph.ContextMenuBuilder
        ' Limits the graph menu to print, copy and save.
        Utilities.ZGphUtils.Menu.SetMenuToPrintCopyAndSave(menuStrip)
    End Sub

#End Region
End Class
