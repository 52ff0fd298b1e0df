Imports ZedGraph
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary

''' <summary>
''' Auxiliary undervoltage screen. Unlike _27Controller, its Pickup and InhibitLevel labels
''' depend on the selected mode as well as the aux connection.
''' </summary>
Public Class _27XController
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
    ''' <summary>
    ''' Members follow the Mode combo order. Disable = 0 matches the Mode &lt;&gt; 0 test in
    ''' SetTimingModeState, and UpdateSideDescriptions casts the index directly.
    ''' </summary>
    Private Enum _27XMode
        Disable
        _3V0
        V1
        V2
        VxFund
        VxThird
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
        ' Row titles are set in the _27XController_ControlsUpdated event after the numeric control units are adjusted
        Dim split As String() = viewText.Split("()".ToCharArray())
        ' Takes the text inside the first parentheses, so "Aux Undervoltage (1)" gives "1".
        ' Without parentheses the number stays Nothing.
        If split.Length > 1 Then
            _elementNumber = split(1)
        End If

        ' Must precede MyBase.Initialize, because the handlers that run during it read the
        ' connection.
        _phaseConnctionApp = CType(app, IPhaseConnectionApp)
        MyBase.Initialize(app, viewNameSuffix, viewText)
        ' _graph only exists after AutoGenControlsAdded has run inside the base
        ' initialization.
        _graph.IsShowContextMenu = True
    End Sub

#End Region
#Region "MEMBER VARIABLES"
    Protected Overridable ReadOnly Property CurveConst() As Utilities.TimeCurve.DefaultCurve
        Get
            'curve properties, used for the graph
            Return New Utilities.TimeCurve.DefaultCurve(1, 0, 1, 1, 0, 0, 1)
        End Get
    End Property

    ''' <summary>
    ''' A type carrying the Selectable_Voltage_Curve_Shape flag caps the plotted range at 3.0
    ''' xPU.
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

    Protected Overrides Sub ModeChanged()
        MyBase.ModeChanged()
        SetTimingModeState()
        ' The label depends on the mode here, so it is refreshed on every mode change as well
        ' as on control updates.
        UpdateSideDescriptions()
    End Sub
#End Region

#Region " AUTOGEN UI EVENTS "

    ''' <summary>
    ''' Check whether a specific group of functions in the settings collection are disabled based on device style and/or ordering option.
    ''' </summary>
    ''' <remarks>
    ''' Don't access the App until the Initialize function is called, because the app isn't set until then (the controller is constructed first).
    ''' </remarks>
    Protected Overrides Function FunctionDisabledCheck() As Boolean
        ' Uses the Undervoltage_U2 style entry with the number parsed from the tab text.
        Return FDApp.IsFunctionDisabledbyStyle(MainLibrary.FunctionListEnum.Undervoltage_U2, _elementNumber)
    End Function

    ''' <summary>
    ''' Side descriptions are not set here. ControlsUpdated and ModeChanged set them once the
    ''' mode can be read.
    ''' </summary>
    Private Sub _27XController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        AddRule("TimingMode", AddressOf SetTimingModeState)
        _graph = CType(View.ControlTable("ZedGraph"), BaslerZedGraphControl)
        ' X axis spans 1.0 to 3.0 xPU, and times are shown with three decimals.
        GraphHandler.CreateGraph(View, _graph, String.Format(MLString.ml_string(4220, "{0} Timing Curve"), _elementNumber), MLString.ml_string(1208, "Multiple of Pick-Up (xPU)"), 1.0, 3.0, MLString.ml_string(60, "Time (Sec)"), "0.000")
        _graph.GraphPane.XAxis.Type = AxisType.Linear
        ' A log time axis cannot show zero, so the zero-TMS case plots 0.05 s.
        _graph.GraphPane.YAxis.Type = AxisType.Log
    End Sub

    Private Sub _27XController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        ' The side description must be set after the numeric units are sides
        UpdateSideDescriptions()
    End Sub
#End Region

#Region " FUNCTIONS "
    ''' <summary>
    ''' Definite timing gives a flat TimeDelay line from 0.1 to 0.999 xPU. Inverse timing gives
    ''' the custom curve, a 0.05 s floor when TMS is zero, or up to 1000 computed points.
    ''' </summary>
    Private Function GenerateGraphPoints() As PointPairList
        Dim points As New PointPairList
        If GetSelectedIndex("TimingMode") = TimingMode.Inverse Then
            Dim tms As Double = GetNumericText("TMS")
            If IsCustomCurveSelected() Then
                points.AddRange(GetCustomCurvePoints)
            Else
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
            ' TimeDelay is in milliseconds, so 500 plots at 0.5 s.
            Dim delay As Double = GetNumericText("TimeDelay") / 1000.0
            points.Add(0.1, delay)
            points.Add(0.999, delay)
        End If
        Return points
    End Function

    ''' <summary>
    ''' An override that selects a custom curve must also return a list here, since AddRange
    ''' rejects Nothing.
    ''' </summary>
    Protected Overridable Function GetCustomCurvePoints() As PointPairList
        Return Nothing
    End Function

    Protected Overridable Function IsCustomCurveSelected() As Boolean
        Return False
    End Function

    Protected Overridable Sub SetTimingModeState()
        ' Mode index 0 is _27XMode.Disable; every other mode counts as enabled.
        Dim isProtectionEnabled As Boolean = GetSelectedIndex("Mode") <> 0
        EnableGraph(isProtectionEnabled)
        ' While disabled, both inputs are forced off. Otherwise TimeDelay is tied to Inverse
        ' and TMS to Definite.
        SetEnabledDependency(Not isProtectionEnabled, "TimingMode", TimingMode.Inverse, "TimeDelay")
        SetEnabledDependency(Not isProtectionEnabled, "TimingMode", TimingMode.Definite, "TMS")

        GraphHandler.DrawCurve(_graph, AddressOf GenerateGraphPoints)
    End Sub

    Protected Sub UpdateGraph()
        GraphHandler.DrawCurve(_graph, AddressOf GenerateGraphPoints)
    End Sub

    Private Sub UpdateSideDescriptions()
        Dim newDescription As String = String.Empty

        Dim xMode As _27XMode = CType(GetSelectedIndex("Mode"), _27XMode)
        Dim connection As IPhaseConnectionApp.AuxConnectionMode = _phaseConnctionApp.AuxConnection

        ' Only the two Vx modes follow the aux connection. AB, BC and CA read phase-to-phase,
        ' while any other connection, and every other mode, reads Vpn.
        If xMode = _27XMode.VxFund Or xMode = _27XMode.VxThird Then
            Select Case connection
                Case IPhaseConnectionApp.AuxConnectionMode.AB, IPhaseConnectionApp.AuxConnectionMode.BC, IPhaseConnectionApp.AuxConnectionMode.CA
                    newDescription = MLString.ml_string(7930, "Vpp")
                Case Else
                    newDescription = MLString.ml_string(7931, "Vpn")
            End Select
        Else
            newDescription = MLString.ml_string(7931, "Vpn")
        End If

        SetSideDescription("Pickup", newDescription)
        SetSideDescription("InhibitLevel", newDescription)
    End Sub

    ''' <summary>
    ''' Grey fill and curve mark a disabled element. The curve colour is skipped when nothing is
    ''' drawn yet, as on the first call from SetTimingModeState.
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
        _graph.Enabled = enable
        If _graph.GraphPane.CurveList.Count > 0 Then
            _graph.GraphPane.CurveList.Item(0).Color = If(enable, Color.Blue, Color.Gray)
        End If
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
        Utilities.ZGphUtils.Menu.SetMenuToPrintCopyAndSave(menuStrip)

    End Sub

#End Region

End Class
