' Drives a time-overcurrent settings screen with a single-phase set and a three-phase set of
' controls, and plots the selected pickup or reset curve on a log-log ZedGraph pane. Whichever
' phase's display radio buttons are checked decides the phase the graph follows. Curve points come
' from one of three places: a keyed table of default curve constants, the user's P constants, or
' table curves loaded from the application. Initialize builds the curve table and graph before the
' base initialization, then runs CurveChanged. After that, base-class events route through
' DisplayChanged, CurveChanged, DrawCurve, SetEnabledStates and UpdateGraphTitle, which share
' _pointPairList, IsResetCurve and the remembered curve per phase. The shared DoCustomConversion
' and GetConfigurationMembership work from application settings alone: one rescales pickup values
' and the other chooses range attribute names.
Imports ZedGraph
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.AutoGenLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.Utilities
Imports Basler.IXSATRO.ScreenLibrary

''' <summary>
''' The base class raises BeginUpdateAllControls and ControlsUpdated, and it owns the ControlSaved,
''' ControlSelectedIndexChanged and ControlValidated hooks. This controller reacts to all of them to
''' keep the graph and enabled states in step with the settings.
''' </summary>
Public Class _51Controller
    Inherits AppController

#Region "ENUM"
    ' Curve Indices
    Protected Enum CurveIndices
        ''' <summary>
        ''' The integer values are what the stored curve setting holds, because
        ''' GetConfigurationMembership casts that setting straight to this enum. Renumbering a
        ''' member would change which curve a stored value means. The names are also matched against
        ''' combo text by Enum.TryParse in CurrentCurveType.
        ''' </summary>
        S1 = 0
        S2 = 1
        L1 = 2
        L2 = 3
        D = 4
        M = 5
        I1 = 6
        I2 = 7
        V1 = 8
        V2 = 9
        E1 = 10
        E2 = 11
        A = 12
        B = 13
        C = 14
        G = 15
        F = 16
        ''' <summary>
        ''' The leading underscore is there because a VB identifier cannot start with a digit. Combo
        ''' text "46" therefore never matches this name, and CurrentCurveType handles it separately.
        ''' </summary>
        _46 = 17
        P = 18
        T1 = 19
        T2 = 20
        T3 = 21
        T4 = 22
    End Enum

    ' 1P/3P/3I0/I2 i.e. Modes
    Protected Shared ModeStrings As String() = {"~", "A", "B", "C", "P", "N", "Q", "G", "Q", "U"}

    ' Modes of operation based on settings combo box
    Private Enum Modes
        ''' <summary>
        ''' GetMode casts the stored mode setting's integer to this enum, so member order must match
        ''' the setting's index order. Disable is the zero value and also the fallback for an
        ''' unmatched phase.
        ''' </summary>
        Disable
        IA
        IB
        IC
        _3Phase
        _3I0
        I2
        IG
        I1
        Unbalanced
    End Enum

    ' TimeDial ranges for 51 functions
    Private Enum TimeDialRanges
        _51TimeDial
        _46TimeDial
        _51FTimeDelay
    End Enum

    ' 1P/3P Pickup
    Protected Enum PhaseType
        ''' <summary>
        ''' Each loop uses Enum.GetValues over this enum, so it handles SinglePhase and then
        ''' ThreePhase. Any later-processed phase overrides shared results such as the graph fill.
        ''' </summary>
        SinglePhase
        ThreePhase
    End Enum

    Private Enum PickupRanges
        _51_5A
        _51_1A
        _46_5A
        _46_1A
    End Enum
#End Region

#Region "Constants"

    ''' <summary>
    ''' GetConfigurationMembership compares its attributeGroup argument against these names. For any
    ''' other group it returns an empty string.
    ''' </summary>
    Public Const PICKUP_ATTR_GROUP_NAME As String = "_51_Pickup_ATTR"
    Public Const TIME_DIAL_ATTR_GROUP_NAME As String = "_51_Const_TD_ATTR"

    ''' <summary>
    ''' Sets the number of T-curve keys added to _defaultCurvesList and the size of _tablePPLs. A VB
    ''' array declared with upper bound NUM_TABLE_CURVES - 1, here 3, holds four elements indexed 0
    ''' to 3.
    ''' </summary>
    Private Const NUM_TABLE_CURVES As Integer = 4

    ''' <summary>
    ''' Both constants are compared with the trimmed combo text before its first "-". CurveChanged
    ''' treats either curve as a reason to zero the time dial.
    ''' </summary>
    Private Const F_CURVE As String = "F"
    Private Const _46_CURVE As String = "46"

    ' XAxis Constants
    Private Const VALUE_FORMAT As String = "0.000"
    ''' <summary>
    ''' Serves as the initial Y minimum and sets the precision of the "0.000" axis label format.
    ''' </summary>
    Private Const VALUE_INC As Double = 0.001

#End Region

#Region "Member Variables"

    Private _directionalControls As String() = New String() {"67T", "67T", "51"}
    ''' <summary>
    ''' ControlsUpdated passes these control names to the base UpdateSourceControl on every update.
    ''' </summary>
    Private _sourceControls As String() = New String() {"uiSource1P", "uiSource3P", "uiVoltRestraintSource3P", "uiVoltRestraintSource1P"}

    Private _plugin As IDGC2020HD

    ''' <summary>
    ''' Filled by UpdateAllTableCurves each time a T curve is drawn. Elements stay Nothing until the
    ''' first load.
    ''' </summary>
    Private _tablePPLs As PointPairList() = New PointPairList(NUM_TABLE_CURVES - 1) {}
    ''' <summary>
    ''' Keyed by the curve code as it appears before the "-" in the curve combo. DrawCurve and the
    ''' Get*CurvePoints functions look curves up by that code.
    ''' </summary>
    Private _defaultCurvesList As SortedList(Of String, TimeCurve.DefaultCurve) = New SortedList(Of String, TimeCurve.DefaultCurve)()

    Private _view As _51View
    ''' <summary>
    ''' Holds the points currently plotted. CreateGraph binds it to the pane's single curve,
    ''' DrawCurve replaces it, and RefreshGraph sorts it and reads its first and last points to set
    ''' the axis scales.
    ''' </summary>
    Private _pointPairList As PointPairList

    ' Graph Range Constants
    Private _xAxisMax As Double = 40
    ''' <summary>
    ''' DisplayChanged sets these X limits for pickup or reset, but only CreateGraph reads them.
    ''' RefreshGraph derives the scale from the points instead.
    ''' </summary>
    Private _xAxisMin As Double = 1.001
    Private _yaxisMax As Double = 999.0
    Private _yaxisMin As Double = VALUE_INC

    ''' <summary>
    ''' CurveChanged sets this when a display radio button changes. ControlSaved moves focus there
    ''' once and clears it, so focus moves at most once per save.
    ''' </summary>
    Private _controlToSelect As String = String.Empty

    ''' <summary>
    ''' The text between the parentheses of the view text, filled in by Initialize. It is shown in
    ''' the group box and at the start of the graph title.
    ''' </summary>
    Protected _elementNumber As String = String.Empty
    ''' <summary>
    ''' True for reset curves, whose times rise with X. RefreshGraph then takes the Y minimum from
    ''' the first point instead of the last.
    ''' </summary>
    Private _isIncreasing As Boolean = False
    Private _curveType As String = String.Empty

    ''' <summary>
    ''' The last curve code seen for each phase. It starts empty, so the first CurveChanged pass
    ''' only records the code and never zeros a time dial.
    ''' </summary>
    Private _currentCurve1P As String = String.Empty
    Private _currentCurve3P As String = String.Empty

    ''' <summary>
    ''' Declared WithEvents so uiGph_ContextMenuBuilder can handle the graph control's
    ''' ContextMenuBuilder event.
    ''' </summary>
    Private WithEvents _graph As BaslerZedGraphControl

    ''' <summary>
    ''' Remembers the mode that each phase's pickup conversion was last set up for.
    ''' UpdatePickupConversion calls SetupPerUnitControl only when the mode differs from this entry.
    ''' </summary>
    Private _pickupConversionMode As Dictionary(Of PhaseType, Modes) = New Dictionary(Of PhaseType, Modes)()

#End Region

#Region "Construction/Initialization/Destruction"

    ''' <summary>
    ''' Order matters here. The curve table and initial points must exist before CreateGraph adds
    ''' the curve, and _graph is taken from the control only after CreateGraph has installed its
    ''' pane. CurveChanged runs last, after the base initialization, so the first curve, enabled
    ''' states and title reflect the loaded settings.
    ''' </summary>
    Protected Overrides Sub Initialize(app As IApplication, viewNameSuffix As String, viewText As String)
        _plugin = DirectCast(app, IDGC2020HD)

        _view = DirectCast(View, _51View)
        ' Splitting on both parentheses turns "Abc (51-1)" into "Abc ", "51-1" and an empty
        ' string. The title becomes "Abc " and the element becomes "51-1". Text without a
        ' parenthesis gives a single part, which leaves both the title and the element number
        ' empty.
        Dim titleParts As String() = viewText.Split("()".ToCharArray())
        Dim basicViewTitle As String = String.Empty

        If titleParts.Length > 1 Then
            basicViewTitle = titleParts(0)
            _elementNumber = titleParts(1)
        End If

        _view.uiTitle.Text = basicViewTitle
        _view.ui51Group.Text = String.Format("{0} - {1}", _elementNumber, basicViewTitle)

        InitializeDefaultCurves()
        InitCurves()
        CreateGraph()

        _graph = _view.uiZedGraphControl
        _graph.IsShowContextMenu = True

        ' Sets up the pickup per-unit conversion for each phase's current mode before the base
        ' initialization runs.
        UpdatePickupConversion()
        MyBase.Initialize(app, viewNameSuffix, viewText)
        CurveChanged()
    End Sub

    ''' <summary>
    ''' The Nothing check lets Destroy run more than once without throwing before the base teardown.
    ''' </summary>
    Public Overrides Sub Destroy()
        If _pickupConversionMode IsNot Nothing Then
            _pickupConversionMode.Clear()
            _pickupConversionMode = Nothing
        End If
        MyBase.Destroy()
    End Sub
#End Region

    ''' <summary>
    ''' Gets the curve index enum from graph mode
    ''' </summary>
    Protected ReadOnly Property CurrentCurveType(phase As PhaseType) As CurveIndices
        Get
            ' Starts at _46 because the code "46" is numeric. Enum.TryParse would accept it as the
            ' undefined value 46 rather than _46 (17), so that text skips parsing and keeps the
            ' default. Any other code that is not a member name makes TryParse set the result to
            ' the enum's zero value, S1.
            Dim curveIndex As CurveIndices = CurveIndices._46
            Dim curveName As String = String.Empty

            Select Case phase
                Case PhaseType.SinglePhase
                    curveName = _view.uiCurveIndex1P.Text1.Split(New Char() {"-"c})(0).Trim()

                Case PhaseType.ThreePhase
                    curveName = _view.uiCurveIndex3P.Text1.Split(New Char() {"-"c})(0).Trim()
            End Select

            If curveName <> _46_CURVE Then
                [Enum].TryParse(curveName, curveIndex)
            End If
            Return curveIndex
        End Get
    End Property

    ''' <summary>
    ''' Returns the trimmed curve code before the first "-", such as "S1" from "S1 - text", or "T3"
    ''' or "P". It returns an empty string if the combo text is empty.
    ''' </summary>
    Private ReadOnly Property CurrentCurve(phase As PhaseType) As String
        Get
            Dim curveText As String = String.Empty
            Select Case phase
                Case PhaseType.SinglePhase
                    curveText = _view.uiCurveIndex1P.Text1.Split(New Char() {"-"c})(0).Trim()

                Case PhaseType.ThreePhase
                    curveText = _view.uiCurveIndex3P.Text1.Split(New Char() {"-"c})(0).Trim()
            End Select
            Return curveText
        End Get
    End Property

    ''' <summary>
    ''' Set only by DisplayChanged from the active phase's reset radio button. It selects reset or
    ''' pickup points and table curves, the X-axis title and the fixed Y maximum for the 46 curve.
    ''' </summary>
    Protected Property IsResetCurve As Boolean

    ''' <summary>
    ''' Single-phase wins whenever either 1P radio button is checked. Otherwise the result is
    ''' three-phase, without reading the 3P radio buttons.
    ''' </summary>
    Protected ReadOnly Property PhaseMode As PhaseType
        Get
            Dim mode As PhaseType

            If _view.uiDisplayPickup1P.Checked OrElse _view.uiDisplayReset1P.Checked Then
                mode = PhaseType.SinglePhase
            Else
                mode = PhaseType.ThreePhase
            End If
            Return mode
        End Get
    End Property

#Region "Event Handlers"

    ''' <summary>
    ''' Refreshes the pickup per-unit conversion at the start of a full update, so a changed mode
    ''' gets its conversion before the controls are repopulated.
    ''' </summary>
    Private Sub _51Controller_BeginUpdateAllControls() Handles MyBase.BeginUpdateAllControls
        UpdatePickupConversion()
    End Sub

    ''' <summary>
    ''' DisplayChanged runs first so IsResetCurve and _isIncreasing are current before DrawCurve.
    ''' Pickup ranges are checked before drawing, and the title is updated after the curve and
    ''' enabled states.
    ''' </summary>
    Private Sub Base_51Controller_ControlsUpdated(initializedState As Boolean) Handles MyBase.ControlsUpdated
        DisplayChanged()
        UpdatePickupRanges()
        UpdateSourceControl(_sourceControls)
        DrawCurve()
        SetEnabledStates()
        UpdateGraphTitle()
        ZGphUtils.Refresh(_view.uiZedGraphControl)
    End Sub

    ''' <summary>
    ''' Only the four display radio buttons trigger work here. Changing one can switch phase or
    ''' pickup/reset, so DisplayChanged must set IsResetCurve before CurveChanged redraws.
    ''' CurveChanged also sets _controlToSelect, which the block below applies once.
    ''' </summary>
    Protected Overrides Sub ControlSaved(sender As Object, e As EventArgs)
        MyBase.ControlSaved(sender, e)
        Dim ctl As Control = DirectCast(sender, Control)
        Dim controlName As String = ctl.Name

        If controlName = _view.uiDisplayPickup1P.Name OrElse controlName = _view.uiDisplayReset1P.Name OrElse
            controlName = _view.uiDisplayPickup3P.Name OrElse controlName = _view.uiDisplayReset3P.Name Then
            DisplayChanged()
            CurveChanged(ctl.Name)
        End If

        If Not String.IsNullOrEmpty(_controlToSelect) Then
            SetFocusToControl(_controlToSelect)
            _controlToSelect = String.Empty
        End If
    End Sub

    ''' <summary>
    ''' Nothing is redrawn until the controller is initialized and the plugin's GenProtection value
    ''' is nonzero. Each control group then triggers only the refresh it affects.
    ''' </summary>
    Protected Overrides Sub ControlSelectedIndexChanged(sender As Object, e As EventArgs)
        MyBase.ControlSelectedIndexChanged(sender, e)

        If Initialized AndAlso Plugin.GenProtection <> 0 Then
            Dim ctl As Control = DirectCast(sender, Control)
            Dim controlName As String = ctl.Name

            If controlName = _view.uiCurveIndex3P.Name OrElse
                controlName = _view.uiCurveIndex1P.Name Then
                CurveChanged(ctl.Name)
            ElseIf controlName = _view.uiMode1P.Name OrElse
                    controlName = _view.uiMode3P.Name Then
                ' A mode change can switch the pickup conversion between phase and ground amps and
                ' change which controls are enabled, so the whole screen is refreshed rather than
                ' just the curve.
                UpdateAllControls()
            ElseIf controlName = _view.uiVoltRestraintMode1P.Name OrElse
                    controlName = _view.uiVoltRestraintMode3P.Name Then
                ' The voltage-restraint mode changes only which restraint controls are enabled,
                ' not the curve.
                SetEnabledStates()
            ElseIf controlName = _view.uiResetType1P.Name OrElse
                     controlName = _view.uiResetType3P.Name Then
                ' The reset type decides the instantaneous-reset flag that DrawCurve passes to the
                ' reset curve calculation.
                DrawCurve()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The time dial appears in the graph title, so its change also updates the title. A change to
    ''' any A, B, C, N, R or Q constant redraws the curve, whatever curve is selected, but leaves
    ''' the title alone.
    ''' </summary>
    Protected Overrides Sub ControlValidated(sender As Object, e As EventArgs)
        MyBase.ControlValidated(sender, e)
        Dim ctl As Control = DirectCast(sender, Control)
        With _view
            If ctl.Name = .uiTimeDial1P.Name OrElse
                ctl.Name = .uiTimeDial3P.Name Then
                DrawCurve()
                UpdateGraphTitle()
            ElseIf ctl.Name = .uiAConstant1P.Name OrElse
                     ctl.Name = .uiBConstant1P.Name OrElse
                     ctl.Name = .uiCConstant1P.Name OrElse
                     ctl.Name = .uiNConstant1P.Name OrElse
                     ctl.Name = .uiRConstant1P.Name OrElse
                     ctl.Name = .uiQConstant1P.Name OrElse
                     ctl.Name = .uiAConstant3P.Name OrElse
                     ctl.Name = .uiBConstant3P.Name OrElse
                     ctl.Name = .uiCConstant3P.Name OrElse
                     ctl.Name = .uiNConstant3P.Name OrElse
                     ctl.Name = .uiRConstant3P.Name OrElse
                     ctl.Name = .uiQConstant3P.Name Then
                DrawCurve()
            End If
        End With
    End Sub

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        View.ShowFunctionDisabledMessage(GetDisabledByStyleMessage(), String.Empty, True)
    End Sub

    ''' <summary>
    ''' The same style check decides in SetEnabledStates whether only the graph is disabled.
    ''' </summary>
    Protected Overrides Function FunctionDisabledCheck() As Boolean
        Return FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.GenProtection, "")
    End Function
#End Region

    ''' <summary>
    ''' Adds nothing to the base print data.
    ''' </summary>
    Public Overrides Function GetCustomPrintData(ctl As Control) As String
        Return MyBase.GetCustomPrintData(ctl)
    End Function

#Region "Setup functions"

    ''' <summary>
    ''' Adds the default curve data to the sorted list of default curves
    ''' </summary>
    Private Sub InitializeDefaultCurves()
        ' Each key must match the code before "-" in the curve combo text. A missing key makes the
        ' Get*CurvePoints lookup throw, which is logged and leaves an empty point list. Add throws
        ' on a duplicate key, so this must run only once; Initialize is its only caller.
        _defaultCurvesList.Add("S1", New TimeCurve.DefaultCurve(0.2663, 0.03393, 1, 1.2969, 0.028, 0.5, 1))
        _defaultCurvesList.Add("S2", New TimeCurve.DefaultCurve(0.0286, 0.0208, 1, 0.9844, 0.028, 0.094, 1))
        _defaultCurvesList.Add("L1", New TimeCurve.DefaultCurve(5.6143, 2.18592, 1, 1.0, 0.028, 15.75, 1))
        _defaultCurvesList.Add("L2", New TimeCurve.DefaultCurve(2.3955, 0.0, 1, 0.3125, 0.028, 7.8001, 1))
        _defaultCurvesList.Add("D", New TimeCurve.DefaultCurve(0.4797, 0.21359, 1, 1.5625, 0.028, 0.875, 1))
        _defaultCurvesList.Add("M", New TimeCurve.DefaultCurve(0.3022, 0.1284, 1, 0.5, 0.028, 1.75, 1))
        _defaultCurvesList.Add("I1", New TimeCurve.DefaultCurve(8.9341, 0.17966, 1, 2.0938, 0.028, 9.0, 1))
        _defaultCurvesList.Add("I2", New TimeCurve.DefaultCurve(0.2747, 0.10426, 1, 0.4375, 0.028, 0.8868, 1))
        _defaultCurvesList.Add("V1", New TimeCurve.DefaultCurve(5.4678, 0.10814, 1, 2.0469, 0.028, 5.5, 1))
        _defaultCurvesList.Add("V2", New TimeCurve.DefaultCurve(4.4309, 0.0991, 1, 1.9531, 0.028, 5.8231, 1))
        _defaultCurvesList.Add("E1", New TimeCurve.DefaultCurve(7.7624, 0.02758, 1, 2.0938, 0.028, 7.75, 1))
        _defaultCurvesList.Add("E2", New TimeCurve.DefaultCurve(4.9883, 0.0129, 1, 2.0469, 0.028, 4.7742, 1))
        _defaultCurvesList.Add("A", New TimeCurve.DefaultCurve(0.01414, 0.0, 1.0, 0.02, 0.028, 2.0, 1))
        _defaultCurvesList.Add("B", New TimeCurve.DefaultCurve(1.4636, 0.0, 1.0, 1.0469, 0.028, 3.25, 1))
        _defaultCurvesList.Add("C", New TimeCurve.DefaultCurve(8.2506, 0.0, 1.0, 2.0469, 0.028, 8, 1))
        _defaultCurvesList.Add("G", New TimeCurve.DefaultCurve(12.1212, 0.0, 1.0, 1.0, 0.028, 29, 1))
        _defaultCurvesList.Add("A1", New TimeCurve.DefaultCurve(0.14, 0.0, 1, 0.02, 0, 20, 1))
        _defaultCurvesList.Add("B1", New TimeCurve.DefaultCurve(13.5, 0.0, 1, 1, 0, 30.6, 1))
        _defaultCurvesList.Add("C1", New TimeCurve.DefaultCurve(80, 0.0, 1, 2, 0, 77.6, 1))
        _defaultCurvesList.Add("D1", New TimeCurve.DefaultCurve(0.0515, 0.114, 1, 0.02, 0, 4.85, 1))
        _defaultCurvesList.Add("E3", New TimeCurve.DefaultCurve(19.61, 0.491, 1, 2, 0, 21.6, 1))
        _defaultCurvesList.Add("F1", New TimeCurve.DefaultCurve(28.2, 0.1217, 1, 2, 0, 29.1, 1))
        ' "F", "46" and "P" are looked up like the other codes. P starts with all-zero constants,
        ' and UpdatePCurveConstants assigns the current constant controls to the object taken from
        ' this entry before a P curve is computed.
        _defaultCurvesList.Add("F", New TimeCurve.DefaultCurve(0.0, 1.0, 0, 0.0, 0.0, 1.0, 1))
        _defaultCurvesList.Add(_46_CURVE, New TimeCurve.DefaultCurve(0.0, 0.0, 0, 2.0, 0.028, 100.0, 1))
        _defaultCurvesList.Add("P", New TimeCurve.DefaultCurve(0.0, 0.0, 0, 0.0, 0.028, 0.0, 1))

        ' Adds keys T1 to T4 with zero constants. DrawCurve never computes a T curve from them; it
        ' plots points from _tablePPLs instead.
        For i As Integer = 1 To NUM_TABLE_CURVES
            _defaultCurvesList.Add(String.Format("T{0}", i.ToString()), New TimeCurve.DefaultCurve(0, 0, 0, 0, 0, 0, 1))
        Next
    End Sub

    ''' <summary>
    ''' Initialize the pickup and reset curve point pair lists
    ''' </summary>
    Private Sub InitCurves()
        ' Two points give CreateGraph's curve and RefreshGraph's first and last point reads a
        ' non-empty list until DrawCurve replaces it.
        _pointPairList = New PointPairList()
        _pointPairList.Add(2.0, 5.0)
        _pointPairList.Add(5.0, 2.0)
    End Sub

#End Region

#Region "Curve Control functions"

    ''' <summary>
    ''' This routine draws the appropriate curve, based on 1 vs 3 Phase, Pickup/Reset and setting values.
    ''' </summary>
    Private Sub DrawCurve()
        ' Reads the active phase's curve, time dial and reset type, builds the points, and
        ' rescales the pane through RefreshGraph. Nothing is drawn if the curve code or time dial
        ' text is empty, or if the pane has no curve.
        Try
            Dim timeDial As Double
            Dim inputCurveText As String = String.Empty
            Dim timeDialText As String = String.Empty
            Dim instantaneousResetTime As Boolean = False

            Select Case PhaseMode
                Case PhaseType.SinglePhase
                    inputCurveText = _view.uiCurveIndex1P.Text1
                    timeDialText = _view.uiTimeDial1P.Text
                    ' Reset type index 1 sets the instantaneous-reset flag, which only the reset
                    ' calculation uses.
                    instantaneousResetTime = GetSelectedIndex(_view.uiResetType1P.Name) = 1

                Case PhaseType.ThreePhase
                    inputCurveText = _view.uiCurveIndex3P.Text1
                    timeDialText = _view.uiTimeDial3P.Text
                    instantaneousResetTime = GetSelectedIndex(_view.uiResetType3P.Name) = 1
            End Select

            ' "S2 - text" gives "S2". Text without "-" is used whole after trimming.
            Dim curve As String = inputCurveText.Split(New Char() {"-"c})(0).Trim()
            Dim pane As GraphPane = _view.uiZedGraphControl.GraphPane

            If Not String.IsNullOrEmpty(curve) Then
                If (pane.CurveList.Count > 0) AndAlso (Not String.IsNullOrEmpty(timeDialText)) Then
                    ' CDbl throws on non-numeric dial text. The Catch below logs it and leaves the
                    ' previous curve on the graph.
                    timeDial = CDbl(timeDialText)
                    pane.XAxis.Type = AxisType.Log
                    pane.YAxis.Type = AxisType.Log

                    ' Check to see if selected curve is a TCC; replace default curve list entry with TCC points.
                    If curve.StartsWith("T") Then
                        UpdateAllTableCurves()

                        Dim index As Integer = Convert.ToInt32(curve.Substring(1)) - 1
                        _pointPairList = _tablePPLs(index)

                        pane.CurveList(0).Points = _tablePPLs(index)
                        RefreshGraph()
                    Else
                        ' If the selected curve is 'P', use the "P" constant control values to get curves points.
                        If curve = "P" Then
                            ' P has to load the user constants into its table entry before the
                            ' shared point calculation below reads it.
                            UpdatePCurveConstants()
                        End If

                        ' Start from scratch, create the point pair list
                        If IsResetCurve Then
                            _pointPairList = GetResetCurvePoints(curve, timeDial, instantaneousResetTime)
                        Else
                            _pointPairList = GetPickupCurvePoints(curve, timeDial, instantaneousResetTime)
                        End If
                    End If

                    pane.CurveList(0).Points = _pointPairList
                    RefreshGraph()
                End If
            End If
        Catch ex As Exception
            ' Any failure, including an empty or Nothing point list reaching RefreshGraph, is
            ' logged. The graph keeps its previous content.
            Log.Error(ex)
        End Try
    End Sub

    ''' <summary>
    ''' This routine creates the time/current plot.
    ''' </summary>
    Private Sub CreateGraph()
        ' Builds a new pane the size of the graph control with one curve and log-log axes, then
        ' replaces the control's pane. The initial X range comes from the pickup defaults: 1.001 ×
        ' 0.9 = 0.9009 to 40 × 1.25 = 50.
        Try
            Dim pane As GraphPane = New GraphPane()

            pane.Rect = New RectangleF(0, 0, _view.uiZedGraphControl.Width, _view.uiZedGraphControl.Height)
            pane.Title.Text = MLString.ml_string(483, "Time Overcurrent Characteristic Curves")
            pane.Title.FontSpec.Size = 20
            pane.Legend.IsVisible = False

            'X Axis
            pane.XAxis.Title.Text = MLString.ml_string(4174, "Multiple of Pick-Up (xPU)")
            pane.XAxis.Scale.Min = _xAxisMin * 0.9
            pane.XAxis.Scale.Max = _xAxisMax * 1.25
            pane.XAxis.Title.FontSpec.Size = 16
            pane.XAxis.Scale.Format = VALUE_FORMAT
            pane.XAxis.MajorGrid.IsVisible = True
            pane.XAxis.MinorGrid.IsVisible = True
            pane.XAxis.MinorGrid.DashOn = _view.uiZedGraphControl.Height
            pane.XAxis.MajorGrid.DashOn = _view.uiZedGraphControl.Height
            pane.XAxis.Type = AxisType.Log

            'Y Axis
            pane.YAxis.Title.Text = MLString.ml_string(485, "Time in Seconds")
            pane.YAxis.Title.FontSpec.Size = 16
            pane.YAxis.Scale.Format = VALUE_FORMAT
            pane.YAxis.MajorGrid.IsVisible = True
            pane.YAxis.MinorGrid.IsVisible = True
            pane.YAxis.MajorGrid.DashOn = _view.uiZedGraphControl.Width
            pane.YAxis.MinorGrid.DashOn = _view.uiZedGraphControl.Width
            pane.YAxis.Type = AxisType.Log

            ' The only curve on the pane. DrawCurve, RefreshGraph and UpdateGraphTitle all reach
            ' it as CurveList(0), so no other curve may be inserted ahead of it.
            Dim myCurves As LineItem() = New LineItem(0) {}
            myCurves(0) = pane.AddCurve(MLString.ml_string(486, "Time Overcurrent Characteristic Curve"), _pointPairList, Color.Blue, SymbolType.Default)
            myCurves(0).Line.Width = 3
            myCurves(0).Line.Style = System.Drawing.Drawing2D.DashStyle.Solid

            ' AxisChange needs a Graphics to measure labels while recomputing the scales. The
            ' Graphics is disposed right after.
            Dim g As Graphics = _view.CreateGraphics()
            pane.AxisChange(g)
            g.Dispose()

            myCurves(0).Points = _pointPairList

            _view.uiZedGraphControl.GraphPane = pane
            _view.uiZedGraphControl.Refresh()
        Catch ex As Exception
            Log.Error(ex)
        End Try
    End Sub

    ''' <summary>
    ''' This routine updates the graph dimensions based on current data values.
    ''' </summary>
    Private Sub RefreshGraph()
        ' This is for cp times - 1ph or 3ph
        _pointPairList.Sort(SortType.XValues)
        ' The list was sorted by X just above, so element 0 has the smallest X and the last
        ' element the largest. Both reads throw on an empty list, and DrawCurve's handler logs
        ' that.
        Dim pane As GraphPane = _view.uiZedGraphControl.GraphPane

        ' A 46 pickup curve starting above 0.1 gets a fixed X minimum of 0.09; for example, a
        ' first X of 0.5 gives 0.09 instead of 0.45. Otherwise the minimum is 90% of the first X,
        ' and the maximum is 125% of the last X, so 40 gives 50.
        If (CurrentCurve(PhaseMode) = _46_CURVE) AndAlso (_pointPairList(0).X > 0.1) Then
            pane.XAxis.Scale.Min = 0.09
        Else
            pane.XAxis.Scale.Min = _pointPairList(0).X * 0.9
        End If
        pane.XAxis.Scale.Max = _pointPairList(_pointPairList.Count - 1).X * 1.25

        ' Pickup times fall as X grows, so the lowest time is the last point. Reset curves rise,
        ' so the lowest time is the first point. In both cases the Y minimum sits 20% below that
        ' time: 0.05 s gives 0.04.
        If _isIncreasing Then
            pane.YAxis.Scale.Min = _pointPairList(0).Y * 0.8
        Else
            pane.YAxis.Scale.Min = _pointPairList(_pointPairList.Count - 1).Y * 0.8
        End If

        ' The Y axis max value for pickup has a fixed max value of 1000 seconds.
        ' Allow pane to automatically set for 46 reset curve (multiple max values).
        If (CurrentCurve(PhaseMode) = _46_CURVE) AndAlso (Not IsResetCurve) Then
            pane.YAxis.Scale.MaxAuto = False
            pane.YAxis.Scale.Max = 1000
        Else
            ' Allow setting automatically
            pane.YAxis.Scale.MaxAuto = True
        End If

        ' Applies the new scale limits. The curve is then re-bound to the sorted list and colored
        ' gray when the active phase's mode is Disable, otherwise blue.
        Dim g As Graphics = View.CreateGraphics()
        pane.AxisChange(g)
        g.Dispose()
        pane.CurveList(0).Points = _pointPairList

        If GetMode(PhaseMode) = Modes.Disable Then
            pane.CurveList(0).Color = Color.Gray
        Else
            pane.CurveList(0).Color = Color.Blue
        End If
        pane = Nothing

        _view.uiZedGraphControl.Refresh()
    End Sub

    ''' <summary>
    ''' Reloads all four table curves from the application on every T-curve draw, choosing reset or
    ''' pickup tables by IsResetCurve. Table numbers are 1-based, so element i holds table i + 1. If
    ''' the application does not implement ICustomCurveApp, the array is left as it was.
    ''' </summary>
    Private Sub UpdateAllTableCurves()
        Dim curveApp As ICustomCurveApp = TryCast(App, ICustomCurveApp)

        If curveApp IsNot Nothing Then
            For i As Integer = 0 To _tablePPLs.Length - 1
                If IsResetCurve Then
                    _tablePPLs(i) = curveApp.LoadCurveFromMemory(ICustomCurveApp.TableCurveTypeEnum.Reset, i + 1, Nothing)
                Else
                    _tablePPLs(i) = curveApp.LoadCurveFromMemory(ICustomCurveApp.TableCurveTypeEnum.Pickup, i + 1, Nothing)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Add the appropriate title to the graph
    ''' </summary>
    Private Sub UpdateGraphTitle()
        ' Builds the title from the active phase's settings. For example, element "51-1", mode
        ' "A", "Pickup Curve", curve "S1", "1 Phase" and dial "2.0" give "51-1(A) Pickup Curve S1
        ' (1 Phase) at Time Dial=2.0".
        Dim title As String = String.Empty
        Dim phase As String = String.Empty
        Dim timeDial As String = String.Empty
        Dim curveText As String = String.Empty
        Dim mode As String = String.Empty

        With _view
            Dim cmb As IComboBox = Nothing
            Select Case PhaseMode
                Case PhaseType.SinglePhase
                    cmb = .uiCurveIndex1P
                    timeDial = .uiTimeDial1P.Text
                    phase = MLString.ml_string(6, "1 Phase")
                    ' ModeStrings is indexed by the mode combo's selected index, so a mode's
                    ' position in the combo must match its position in ModeStrings.
                    mode = ModeStrings(GetSelectedIndex(.uiMode1P.Name))

                Case PhaseType.ThreePhase
                    cmb = .uiCurveIndex3P
                    timeDial = .uiTimeDial3P.Text
                    phase = MLString.ml_string(4, "3 Phase")
                    mode = ModeStrings(GetSelectedIndex(.uiMode3P.Name))
            End Select

            ' With no selection the curve code stays empty in the title.
            If cmb.SelectedIndex >= 0 Then
                curveText = cmb.Text.Split(New Char() {"-"c})(0).Trim()
            End If

            ' Font scaling is turned off so the title keeps its set font size. The width measured
            ' below then matches what is drawn.
            .uiZedGraphControl.GraphPane.IsFontsScaled = False
            .uiZedGraphControl.GraphPane.Title.Text = String.Format(MLString.ml_string(5187, "{0}({1}) {2} {3} ({4}) at Time Dial={5}"), _elementNumber, mode, _curveType, curveText, phase, timeDial)
            ' The X title depends on both the curve and pickup/reset, through GetXTitle.
            .uiZedGraphControl.GraphPane.XAxis.Title.Text = GetXTitle(CurrentCurveType(PhaseMode))

            ' Widens the graph control to fit the whole title plus 5%, rounded up; a 400-pixel
            ' title gives a 420-pixel control.
            Dim widthNeeded As Integer = System.Windows.Forms.TextRenderer.MeasureText(.uiZedGraphControl.GraphPane.Title.Text, .uiZedGraphControl.GraphPane.Title.FontSpec.GetFont(1.0F)).Width
            .uiZedGraphControl.Width = CInt(Math.Ceiling(widthNeeded * 1.05))
            .uiZedGraphControl.Refresh()
        End With
    End Sub

    ''' <summary>
    ''' This routine resets the pickup settings that exceed their range.
    ''' </summary>
    Private Sub UpdatePickupRanges()
        ' A pickup whose device value exceeds its device maximum is set to "0", not clamped to the
        ' maximum. This is checked for both phases regardless of which one is displayed.
        With _view
            If CDbl(.uiPickup1P.DeviceData) > CDbl(.uiPickup1P.DeviceNumMax) Then
                SetValue(.uiPickup1P.Name, "0", True, False)
            End If
            If CDbl(.uiPickup3P.DeviceData) > CDbl(.uiPickup3P.DeviceNumMax) Then
                SetValue(.uiPickup3P.Name, "0", True, False)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Sets up per-unit display for each phase's pickup control. IG mode uses the rated secondary
    ''' ground-amps conversion and every other mode uses phase amps, both shown with four decimals.
    ''' A phase with no remembered entry counts as changed, so the first call always sets up both.
    ''' </summary>
    Private Sub UpdatePickupConversion()
        For Each item As Integer In [Enum].GetValues(GetType(PhaseType))
            Dim phase As PhaseType = CType(item, PhaseType)

            ' Get the phase mode
            Dim mode As Modes = GetMode(phase)

            ' If the phase mode changed update the pickup control conversion
            Dim changeDetected As Boolean = True
            Dim modeTest As Modes = Modes.Disable
            If _pickupConversionMode.TryGetValue(phase, modeTest) Then
                changeDetected = (modeTest <> mode)
            End If

            If changeDetected Then
                If mode = Modes.IG Then
                    If phase = PhaseType.SinglePhase Then
                        ' IXSATROPLUS-52687 we need to save secondary rating with primary unit for displaying purposes
                        SetupPerUnitControl(_view.uiPickup1P, AddressOf PerUnitHelper.RatedSecondaryGroundAmpsConversion, "#0.0000")
                    Else
                        SetupPerUnitControl(_view.uiPickup3P, AddressOf PerUnitHelper.RatedSecondaryGroundAmpsConversion, "#0.0000")
                    End If
                Else
                    If phase = PhaseType.SinglePhase Then
                        SetupPerUnitControl(_view.uiPickup1P, AddressOf PerUnitHelper.RatedSecondaryPhaseAmpsConversion, "#0.0000")
                    Else
                        SetupPerUnitControl(_view.uiPickup3P, AddressOf PerUnitHelper.RatedSecondaryPhaseAmpsConversion, "#0.0000")
                    End If
                End If
                _pickupConversionMode(phase) = mode
            End If
        Next
    End Sub

    ''' <summary>
    ''' The single-phase and three-phase P constants share the one "P" entry. Only the active
    ''' phase's set is loaded, just before that phase's P curve is calculated.
    ''' </summary>
    Private Sub UpdatePCurveConstants()
        Dim curve As TimeCurve.DefaultCurve = _defaultCurvesList("P")

        ' The single-phase constants are used only when the single-phase pickup or reset
        ' display is selected. Empty or non-numeric text throws, and DrawCurve's handler logs it.
        If PhaseMode = PhaseType.SinglePhase Then
            curve.a = Convert.ToDouble(_view.uiAConstant1P.Text)
            curve.b = Convert.ToDouble(_view.uiBConstant1P.Text)
            curve.c = Convert.ToDouble(_view.uiCConstant1P.Text)
            curve.n = Convert.ToDouble(_view.uiNConstant1P.Text)
            curve.r = Convert.ToDouble(_view.uiRConstant1P.Text)
            curve.q = Convert.ToDouble(_view.uiQConstant1P.Text)
        Else
            curve.a = Convert.ToDouble(_view.uiAConstant3P.Text)
            curve.b = Convert.ToDouble(_view.uiBConstant3P.Text)
            curve.c = Convert.ToDouble(_view.uiCConstant3P.Text)
            curve.n = Convert.ToDouble(_view.uiNConstant3P.Text)
            curve.r = Convert.ToDouble(_view.uiRConstant3P.Text)
            curve.q = Convert.ToDouble(_view.uiQConstant3P.Text)
        End If
        curve = Nothing
    End Sub

#End Region

    ''' <summary>
    ''' Get a list of curve points for the selectd curve
    ''' </summary>
    Private Function GetPickupCurvePoints(curve As String, timeDial As Double, isInstantResetTime As Boolean) As PointPairList
        ' Only the 46 curve is scaled, by the rated secondary phase amps of the active phase's
        ' source, and calculated as a 46 pickup. Every other code uses the 51 pickup calculation
        ' with zero scaling. A failed lookup or calculation is logged and returns an empty list.
        Dim pointList As PointPairList = New PointPairList()
        Dim scaling As Double

        If curve = _46_CURVE Then
            Try
                Select Case PhaseMode
                    Case PhaseType.SinglePhase
                        scaling = PerUnitHelper.RatedSecondaryPhaseAmps(GetSourceConfiguration("uiSource1P"))

                    Case PhaseType.ThreePhase
                        scaling = PerUnitHelper.RatedSecondaryPhaseAmps(GetSourceConfiguration("uiSource3P"))
                End Select
                pointList.AddRange(TimeCurve.GetCurvePoints(_defaultCurvesList(curve), timeDial, TimeCurve.CurveType._46Pickup, False, scaling, -1, -1, -1))
            Catch ex As Exception
                Log.Error(ex)
            End Try
        Else
            Try
                pointList.AddRange(TimeCurve.GetCurvePoints(_defaultCurvesList(curve), timeDial, TimeCurve.CurveType._51Pickup, False, 0, -1, -1, -1))
            Catch ex As Exception
                Log.Error(ex)
            End Try
        End If
        Return pointList
    End Function

    ''' <summary>
    ''' Get a list of curve points for the selected curve
    ''' </summary>
    Private Function GetResetCurvePoints(curve As String, timeDial As Double, isInstantResetTime As Boolean) As PointPairList
        ' Every curve code, 46 included, uses the 51 reset calculation with zero scaling and the
        ' instantaneous-reset flag from the reset type combo. On failure the logged exception
        ' leaves an empty list.
        Dim pointList As PointPairList = New PointPairList()
        Try
            pointList.AddRange(TimeCurve.GetCurvePoints(_defaultCurvesList(curve), timeDial, TimeCurve.CurveType._51Reset, isInstantResetTime, 0, -1, -1, -1))
        Catch ex As Exception
            Log.Error(ex)
        End Try
        Return pointList
    End Function

#Region "Enabled functions"

    ''' <summary>
    ''' This routine determines which main setting combos are enabled.
    ''' </summary>
    Private Sub SetEnabledStates()
        ' When the function is disabled by style, only the graph is grayed, and the setting
        ' controls keep their current enabled states. Otherwise each phase's controls follow that
        ' phase's mode. EnableGraph runs once per phase, so the three-phase mode, processed last,
        ' decides the graph fill: 1P enabled with 3P Disable gives a gray graph.
        If FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.GenProtection, "") Then
            EnableGraph(False)
        Else
            For Each item As Integer In [Enum].GetValues(GetType(PhaseType))
                Dim phase As PhaseType = CType(item, PhaseType)
                Dim mode As Modes = GetMode(phase)
                Dim pickupCurveControls As String()
                Dim ConstantTableControls As String()
                Dim voltRestraintControls As String()
                Dim scaleFactorControl As String
                Dim timeDialControl As String
                Dim voltRestraintModeControl As String
                Dim voltRestraintEnabledControls As String()

                Select Case phase
                    Case PhaseType.SinglePhase
                        With _view
                            pickupCurveControls = New String() {
                                .uiCurveIndex1P.Name,
                                .uiResetType1P.Name,
                                .uiZedGraphControl.Name,
                                .uiPickup1P.Name,
                                .uiTimeDial1P.Name,
                                .uiAlmConfig1P.Name,
                                .uiScaleFactor1P.Name,
                                .uiSource1P.Name}
                            scaleFactorControl = .uiScaleFactor1P.Name
                            timeDialControl = .uiTimeDial1P.Name
                            voltRestraintControls = New String() {
                                .uiVoltRestraintMode1P.Name,
                                .uiVoltRestraintSetpoint1P.Name,
                                .uiVoltRestraintSource1P.Name}
                            voltRestraintModeControl = .uiVoltRestraintMode1P.Name
                            voltRestraintEnabledControls = New String() {
                                .uiVoltRestraintSetpoint1P.Name,
                                .uiVoltRestraintSource1P.Name}
                        End With

                        ConstantTableControls = New String() {
                            _view.uiAConstant1P.Name,
                            _view.uiBConstant1P.Name,
                            _view.uiCConstant1P.Name,
                            _view.uiNConstant1P.Name,
                            _view.uiRConstant1P.Name,
                            _view.uiQConstant1P.Name}

                    Case PhaseType.ThreePhase
                        With _view
                            pickupCurveControls = New String() {
                                .uiCurveIndex3P.Name,
                                .uiResetType3P.Name,
                                .uiZedGraphControl.Name,
                                .uiPickup3P.Name,
                                .uiTimeDial3P.Name,
                                .uiAlmConfig3P.Name,
                                .uiScaleFactor3P.Name,
                                .uiSource3P.Name}
                            scaleFactorControl = .uiScaleFactor3P.Name
                            timeDialControl = .uiTimeDial3P.Name
                            voltRestraintControls = New String() {
                                .uiVoltRestraintMode3P.Name,
                                .uiVoltRestraintSetpoint3P.Name,
                                .uiVoltRestraintSource3P.Name}
                            voltRestraintModeControl = .uiVoltRestraintMode3P.Name
                            voltRestraintEnabledControls = New String() {
                                .uiVoltRestraintSetpoint3P.Name,
                                .uiVoltRestraintSource3P.Name}
                        End With

                        ConstantTableControls = New String() {
                            _view.uiAConstant3P.Name,
                            _view.uiBConstant3P.Name,
                            _view.uiCConstant3P.Name,
                            _view.uiNConstant3P.Name,
                            _view.uiRConstant3P.Name,
                            _view.uiQConstant3P.Name}

                    ' Gives every variable a value for any phase outside the two named ones;
                    ' SetEnabled then receives empty names and arrays.
                    Case Else
                        pickupCurveControls = New String() {}
                        ConstantTableControls = New String() {}
                        voltRestraintControls = New String() {}
                        scaleFactorControl = String.Empty
                        timeDialControl = String.Empty
                        voltRestraintModeControl = String.Empty
                        voltRestraintEnabledControls = New String() {}
                End Select

                Select Case mode
                    Case Modes.Disable
                        SetEnabled(pickupCurveControls, False)
                        SetEnabled(timeDialControl, False)
                        SetEnabled(voltRestraintControls, False)
                        SetEnabled(ConstantTableControls, False)
                        EnableGraph(False)

                    ' Phase-current modes enable the voltage-restraint mode. Its setpoint and
                    ' source follow SetEnabledDependency on that mode's value 0. A T curve
                    ' disables the time dial, and only the P curve enables the constants.
                    Case Modes.IA, Modes.IB, Modes.IC, Modes._3Phase
                        EnableGraph(True)
                        SetEnabled(pickupCurveControls, True)
                        SetEnabled(timeDialControl, Not (CurrentCurve(phase).StartsWith("T")))
                        SetEnabled(ConstantTableControls, CurrentCurve(phase) = "P")
                        SetEnabled(voltRestraintModeControl, True)
                        SetEnabledDependency(voltRestraintModeControl, 0, voltRestraintEnabledControls)
                        SetEnabled(scaleFactorControl, Plugin.IsLowLineEnabled)

                    ' Same as the phase-current modes except that every voltage-restraint control
                    ' is disabled. Any mode integer outside the enum also lands here.
                    Case Else
                        ' 3I0, I2 and the other non-phase modes
                        EnableGraph(True)
                        SetEnabled(pickupCurveControls, True)
                        SetEnabled(timeDialControl, Not (CurrentCurve(phase).StartsWith("T")))
                        SetEnabled(ConstantTableControls, CurrentCurve(phase) = "P")
                        SetEnabled(voltRestraintControls, False)
                        SetEnabled(scaleFactorControl, Plugin.IsLowLineEnabled)
                End Select
            Next
        End If
    End Sub

    ''' <summary>
    ''' Enabled graphs get a white to light steel blue fill at 45 degrees, and disabled ones a white
    ''' to gray fill. ZGphUtils.FormatGraph applies it to the same control CreateGraph set up.
    ''' </summary>
    Private Sub EnableGraph(enable As Boolean)
        Dim graphFill As Fill
        If enable Then
            graphFill = New Fill(Color.White, Color.LightSteelBlue, 45.0F)
        Else
            graphFill = New Fill(Color.White, Color.Gray, 45.0F)
        End If
        ZGphUtils.FormatGraph(_graph, graphFill, Nothing, True)
    End Sub

    ''' <summary>
    ''' Every right-click menu is passed to ZGphUtils.Menu.SetMenuToPrintCopyAndSave. The mouse
    ''' point and object state are not used.
    ''' </summary>
    Private Sub uiGph_ContextMenuBuilder(control As ZedGraph.ZedGraphControl, menuStrip As ContextMenuStrip, mousePt As Point, objState As ZedGraphControl.ContextMenuObjectState) Handles _graph.ContextMenuBuilder
        ZGphUtils.Menu.SetMenuToPrintCopyAndSave(menuStrip)
    End Sub

#End Region

    ''' <summary>
    ''' Reads the stored mode setting rather than the combo, and casts its integer to Modes. A
    ''' non-numeric value makes CInt throw, and an integer outside the enum gives an undefined Modes
    ''' value.
    ''' </summary>
    Private Function GetMode(phase As PhaseType) As Modes
        Dim mode As Modes = Modes.Disable

        Select Case phase
            Case PhaseType.SinglePhase
                mode = CType(CInt(GetSettingValueFromMemory(_view.uiMode1P.Name)), Modes)

            Case PhaseType.ThreePhase
                mode = CType(CInt(GetSettingValueFromMemory(_view.uiMode3P.Name)), Modes)
        End Select
        Return mode
    End Function

    ''' <summary>
    ''' Rescales a stored pickup by the ratio of new to original rated value. An original of zero
    ''' returns Nothing, so the ratio is never divided by zero. Example: original 5, new 1 and
    ''' stored pickup 2.5 give 2.5 × 0.2 = 0.5. The result is clamped to the setting's range
    ''' attribute and returned with a warning when limited.
    ''' </summary>
    Friend Shared Function DoCustomConversion(app As IApplication, setting As RatedDataHelper.RatedDataSetting, origValue As RatedDataHelper.RatedValue, newValue As RatedDataHelper.RatedValue, filters As IEnumerable(Of RatedDataHelper.RatedDataFilter), Optional groupNumber As Integer = 0) As RatedDataHelper.SettingItem
        If origValue.Value = 0 Then
            Return Nothing
        End If

        Dim item As RatedDataHelper.SettingItem = Nothing

        Dim adjustment As Double = newValue.Value / origValue.Value
        Dim logger As TracerX.Logger = TracerX.Logger.GetLogger("Basler.IXSATRO.DGC-2020HD._51Controller")
        ' "#" in setting and filter names stands for the group, so "#" is replaced with
        ' groupNumber's text; group 2 turns "X#" into "X2".
        Dim name As String = setting.SettingName.Replace("#", groupNumber.ToString())
        Dim oldValue As String = app.GetSettingValue(name)
        ' A stored value of zero is not rescaled and yields Nothing. Non-numeric text makes CDbl
        ' throw to the caller.
        If CDbl(oldValue) <> 0 Then
            Dim FilterTrue As Boolean = True
            Dim currentCurveSetting As String = String.Empty

            ' Source and Mode filters compare a setting's value with FilterRight, and the loop
            ' stops at the first one that fails. A CurveIndex filter only records which setting
            ' holds the curve. Other property names and filter types leave the result unchanged.
            For Each f As RatedDataHelper.RatedDataFilter In filters
                If Not FilterTrue Then
                    Exit For
                End If

                Select Case f.Properties
                    Case "Source", "Mode"
                        Dim filterValue As String = app.GetSettingValue(f.FilterLeft.Replace("#", groupNumber.ToString()))

                        Select Case f.FilterType
                            Case "SettingEqual"
                                FilterTrue = FilterTrue And filterValue.Equals(f.FilterRight)
                            Case "SettingNotEqual"
                                FilterTrue = FilterTrue And Not filterValue.Equals(f.FilterRight)
                        End Select

                    Case "CurveIndex"
                        currentCurveSetting = f.FilterLeft.Replace("#", groupNumber.ToString())
                End Select
            Next

            If FilterTrue Then
                ' The curve's combo string decides whether the 46-curve range applies, through its
                ' "46" prefix.
                Dim oldCurve As String = app.GetComboProgramString(app.Dac.SettingNames(currentCurveSetting).SettingKey, False)
                Dim newValue2 As Double = CDbl(oldValue) * adjustment
                Dim msg As String = String.Empty

                'Validate new value with Pickup ranges.
                Dim obj As ScreenObjectCollection.ScreenObjectItem = GetScreenObjectItem(app, name)
                If obj IsNot Nothing Then
                    Dim minMaxAttribute As String = String.Empty
                    Dim CurrentlySelected_RangeValue As String = app.Dac.ScreenObjects.GetUserSettingName(name)
                    ' The range attribute name comes from the CT rating and the curve, such as
                    ' "5A" or "1A-46 Curve". This is the same naming GetConfigurationMembership
                    ' returns for pickup settings.
                    Select Case DirectCast(app, IDGC2020HD).CT
                        Case IDGC2020HD.CtModes._1A
                            If oldCurve.StartsWith(_46_CURVE) Then
                                minMaxAttribute = "1A-46 Curve"
                            Else
                                minMaxAttribute = "1A"
                            End If
                        Case IDGC2020HD.CtModes._5A
                            If oldCurve.StartsWith(_46_CURVE) Then
                                minMaxAttribute = "5A-46 Curve"
                            Else
                                minMaxAttribute = "5A"
                            End If
                    End Select

                    ' The maximum is checked before the minimum. If both limits apply, the
                    ' minimum's value and message win.
                    If newValue2 > obj.ElementAttribute(minMaxAttribute).Maximum.Value Then
                        newValue2 = obj.ElementAttribute(minMaxAttribute).Maximum.Value
                        msg = String.Format(MLString.ml_string(11484, "{0} has been limited to its Maximum value of {1}"), CurrentlySelected_RangeValue, newValue2)
                    End If
                    If newValue2 < obj.ElementAttribute(minMaxAttribute).Minimum.Value Then
                        newValue2 = obj.ElementAttribute(minMaxAttribute).Minimum.Value
                        msg = String.Format(MLString.ml_string(11485, "{0} has been limited to its Minimum value of {1}"), CurrentlySelected_RangeValue, newValue2)
                    End If
                End If

                ' The item carries the new value as text and an empty warning when no limit
                ' applied.
                item = New RatedDataHelper.SettingItem() With {
                    .Name = name,
                    .Data = CStr(newValue2),
                    .WarningMessage = msg
                }
                logger.VerboseFormat("{0}: old Value = {1}.  newValue= {2},  adjustment = {3}.  {4}", name, oldValue, newValue2, adjustment, msg)
            End If
        End If

        Return item
    End Function

    ''' <summary>
    ''' Goes from setting name to its screen object ID, then to the screen object for the
    ''' application's active CC data.
    ''' </summary>
    Private Shared Function GetScreenObjectItem(app As IApplication, settingName As String) As ScreenObjectCollection.ScreenObjectItem
        Dim objID As String = app.Dac.SettingNames(settingName).ObjectId
        Return app.Dac.ScreenObjects(objID, app.ActiveCCData)
    End Function

    ''' <summary>
    ''' Returns which range attribute applies to a pickup or time-dial setting, based on the curve
    ''' chosen for the same element and group. Any other attribute group returns an empty string.
    ''' </summary>
    Public Shared Function GetConfigurationMembership(app As IApplication, settingName As String, attributeGroup As String) As String
        Dim cfgMembership As String = String.Empty

        If attributeGroup = PICKUP_ATTR_GROUP_NAME OrElse attributeGroup = TIME_DIAL_ATTR_GROUP_NAME Then
            Dim sett As SettingNameCollection.SettingName = app.Dac.SettingNames(settingName)
            Dim parsedObjID As ScreenUtils.ObjectIDParsed = ScreenUtils.ParseObjectID(sett.ObjectId)
            Dim newObjectName As String = String.Empty

            ' Get the object name for the curve
            Select Case attributeGroup
                Case PICKUP_ATTR_GROUP_NAME
                    ' The matching curve control's object name comes from replacing "Pickup" or
                    ' "TimeDial" in the setting's object name with "CurveIndex"; for example,
                    ' "uiPickup3P" gives "uiCurveIndex3P".
                    newObjectName = parsedObjID.ObjectName.Replace("Pickup", "CurveIndex")
                Case TIME_DIAL_ATTR_GROUP_NAME
                    newObjectName = parsedObjID.ObjectName.Replace("TimeDial", "CurveIndex")
            End Select

            ' Get the objectID for the curve screen object
            Dim curveObjectID As String = ScreenUtils.GetObjectID(parsedObjID.ViewName, newObjectName, parsedObjID.ViewNameSuffix, True, True)

            ' Get the curve setting key for the appropriate group
            Dim curveKey As String = app.Dac.ScreenObjects(curveObjectID, app.ActiveCCData).SettingKey.Split(","c)(CInt(IIf(sett.GroupNumber > 0, sett.GroupNumber, 0)))

            ' Get the Current setting for the curve.
            Dim curveIndex As CurveIndices = CType(CInt(app.GetSettingValueByKey(curveKey)), CurveIndices)

            ' Now use curve to determine Ranges, TimeDial min/max settings.
            If attributeGroup = PICKUP_ATTR_GROUP_NAME Then
                Select Case DirectCast(app, IDGC2020HD).CT
                    Case IDGC2020HD.CtModes._1A
                        If curveIndex = CurveIndices._46 Then
                            cfgMembership = "1A-46 Curve"
                        Else
                            cfgMembership = "1A"
                        End If

                    Case IDGC2020HD.CtModes._5A
                        If curveIndex = CurveIndices._46 Then
                            cfgMembership = "5A-46 Curve"
                        Else
                            cfgMembership = "5A"
                        End If
                End Select
            Else 'TimeDial.
                ' Time-dial ranges have three classes: 46, F, and every other curve.
                If curveIndex = CurveIndices._46 Then
                    cfgMembership = "46 Curve"
                ElseIf curveIndex = CurveIndices.F Then
                    cfgMembership = "F Curve"
                Else
                    cfgMembership = "51 Curve"
                End If
            End If
        End If
        Return cfgMembership
    End Function

    ''' <summary>
    ''' The 46 pickup curve is plotted against I2 per unit. Reset curves and every other curve use
    ''' multiples of pickup. The function is overridable so derived controllers can supply their own
    ''' titles.
    ''' </summary>
    Protected Overridable Function GetXTitle(curve As CurveIndices) As String
        Dim sTitle As String = String.Empty

        ' For all curves except 46, X-axis is multples of pickup
        If (curve <> CurveIndices._46) OrElse (IsResetCurve) Then
            sTitle = MLString.ml_string(4174, "Multiple of Pick-Up (xPU)")
        Else
            sTitle = MLString.ml_string(5188, "I2 Per Unit (Measured I2 / Nominal Current Setting)")
        End If
        Return sTitle
    End Function

    ''' <summary>
    ''' user chooses pickup radio button, reset radio button, 1ph, or 3ph
    ''' </summary>
    Private Sub DisplayChanged()
        ' Sets IsResetCurve from the active phase's reset radio button, then the limits and label
        ' used by CreateGraph, RefreshGraph and UpdateGraphTitle. Pickup uses X 1.001 to 40 with
        ' falling times, and reset uses X 0.001 to 0.895 with rising times.
        Select Case PhaseMode
            Case PhaseType.SinglePhase
                IsResetCurve = GetChecked(_view.uiDisplayReset1P.Name)

            Case PhaseType.ThreePhase
                IsResetCurve = GetChecked(_view.uiDisplayReset3P.Name)
        End Select

        ' Set the reset type combo box
        If Not IsResetCurve Then
            _xAxisMax = 40
            _xAxisMin = 1.001
            _curveType = MLString.ml_string(11464, "Pickup Curve")
            _isIncreasing = False
        Else
            _xAxisMax = 0.895
            _xAxisMin = 0.001
            _curveType = MLString.ml_string(11465, "Reset Curve")
            _isIncreasing = True
        End If
    End Sub

    ''' <summary>
    ''' One of several curve info fields have changed
    ''' </summary>
    Private Sub CurveChanged(Optional ctlName As String = "")
        ' For each phase, compares the current curve code with the remembered one. When the curve
        ' moves to or from 46 or F and that phase's time dial is nonzero, the dial is set to "0".
        ' For example, S1 to 46 with dial 2 zeros it, while S1 to S2 keeps it. Focus, enabled
        ' states, pickup ranges, the curve and the title follow in that order.
        Dim key As String = String.Empty
        For Each item As Integer In [Enum].GetValues(GetType(PhaseType))
            Dim phase As PhaseType = CType(item, PhaseType)
            key = CurrentCurve(phase)
            Select Case phase
                Case PhaseType.SinglePhase
                    If Not String.IsNullOrWhiteSpace(_currentCurve1P) Then
                        ' New curve
                        If Not _currentCurve1P.Equals(key) Then
                            ' Instantaneous curve involved. Force timedial if it's nonzero
                            If key.Equals(_46_CURVE) OrElse _currentCurve1P.Equals(_46_CURVE) OrElse key.Equals(F_CURVE) OrElse _currentCurve1P.Equals(F_CURVE) Then
                                If CDbl(_view.uiTimeDial1P.DeviceData) <> 0 Then
                                    SetValue(_view.uiTimeDial1P.Name, "0", True, False)
                                End If
                            End If
                        End If
                    End If
                    _currentCurve1P = key

                Case PhaseType.ThreePhase
                    If Not String.IsNullOrWhiteSpace(_currentCurve3P) Then
                        ' New Curve
                        If Not _currentCurve3P.Equals(key) Then
                            ' Instantaneous curve involved - set timedial if it's nonzero
                            If key.Equals(_46_CURVE) OrElse _currentCurve3P.Equals(_46_CURVE) OrElse key.Equals(F_CURVE) OrElse _currentCurve3P.Equals(F_CURVE) Then
                                If CDbl(_view.uiTimeDial3P.DeviceData) <> 0 Then
                                    SetValue(_view.uiTimeDial3P.Name, "0", True, False)
                                End If
                            End If
                        End If
                    End If
                    _currentCurve3P = key
            End Select
        Next

        ' A change of display radio button moves focus to that phase's time dial. ControlSaved
        ' performs the move after this method returns.
        If Not String.IsNullOrWhiteSpace(ctlName) Then
            If ctlName = _view.uiDisplayPickup1P.Name OrElse ctlName = _view.uiDisplayReset1P.Name Then
                _controlToSelect = _view.uiTimeDial1P.Name
            ElseIf ctlName = _view.uiDisplayPickup3P.Name OrElse ctlName = _view.uiDisplayReset3P.Name Then
                _controlToSelect = _view.uiTimeDial3P.Name
            End If
        End If

        SetEnabledStates()
        UpdatePickupRanges()
        DrawCurve()
        UpdateGraphTitle()
    End Sub

    ''' <summary>
    ''' Only the two pickup controls map to a source configuration, each through its own phase's
    ''' source combo. Every other control gets Unknown.
    ''' </summary>
    Protected Overrides Function GetSourceConfigurationForControl(currentControlName As String) As IDGC2020HD.SourceConfiguration
        Dim source As IDGC2020HD.SourceConfiguration = IDGC2020HD.SourceConfiguration.Unknown

        If currentControlName.Equals(_view.uiPickup3P.Name) Then
            source = GetSourceConfiguration("uiSource3P")
        ElseIf currentControlName.Equals(_view.uiPickup1P.Name) Then
            source = GetSourceConfiguration("uiSource1P")
        End If
        Return source
    End Function

    ''' <summary>
    ''' A phase's A, B, C, N, R and Q constants print only when that phase's curve is P, judged
    ''' separately for each phase. Every other control prints.
    ''' </summary>
    Public Overrides Function IsControlPrintable(ctl As Control) As Boolean
        ' hide p constant controls if curve setting not set to phase time (pickup s/b visible)
        With _view
            If ctl.Name = .uiAConstant1P.Name OrElse
                ctl.Name = .uiBConstant1P.Name OrElse
                ctl.Name = .uiCConstant1P.Name OrElse
                ctl.Name = .uiNConstant1P.Name OrElse
                ctl.Name = .uiRConstant1P.Name OrElse
                ctl.Name = .uiQConstant1P.Name Then
                If CurrentCurve(PhaseType.SinglePhase).Equals("P") Then
                    Return True
                Else
                    Return False
                End If
            ElseIf ctl.Name = .uiAConstant3P.Name OrElse
                    ctl.Name = .uiBConstant3P.Name OrElse
                    ctl.Name = .uiCConstant3P.Name OrElse
                    ctl.Name = .uiNConstant3P.Name OrElse
                    ctl.Name = .uiRConstant3P.Name OrElse
                    ctl.Name = .uiQConstant3P.Name Then
                If CurrentCurve(PhaseType.ThreePhase).Equals("P") Then
                    Return True
                Else
                    Return False
                End If
            Else
                Return True
            End If
        End With
    End Function

End Class
