' Draws a time overcurrent characteristic curve on a log-log ZedGraph chart, using either the
' single-phase or the three-phase curve selection and time dial, depending on a display control.
' Initialize picks the device time-dial keys for the view suffix and fills the table of stored
' curve coefficients. It then seeds the point list, builds the graph pane, sets the title and
' refreshes the view. It sets _viewReady last, so the refresh and curve-change handlers ignore
' events raised during setup. After that, the click, validate, selection-change and
' ControlsUpdated handlers redraw the curve and title through DrawCurve, RefreshGraph and
' UpdateGraphTitle. When generator protection mode is E, moving a curve selection to or from F
' also writes the time dial's device minimum back to the device.
Imports Basler.IXSATRO.CustomControls
Imports Basler.Utilities.TimeCurve
Imports ZedGraph
Imports Basler.Utilities
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary.SettingsCollection
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.LogicLibrary
Imports System.Drawing.Drawing2D
Imports Basler.Logging

Public Class _51Controller
    Inherits AppController

#Region "Constants"
    ''' <summary>
    ''' Numeric format for the tick labels on both axes, so ticks show three decimals.
    ''' </summary>
    Private Const VALUE_FORMAT As String = "0.000"
    Private Const VALUE_INC As Double = 0.001
    ''' <summary>
    ''' Names of view controls, looked up in View.ControlTable, matched against the sender's Name in
    ''' the event handlers, and passed to the Get/Set helpers.
    ''' </summary>
    Private Const SCALEFACTOR As String = "ScaleFactor"
    Private Const PICKUP_1P As String = "1PPickup"
    Private Const PICKUP_3P As String = "3PPickup"
    Private Const TIMEDIAL_1P As String = "1PTimeDial"
    Private Const TIMEDIAL_3P As String = "3PTimeDial"
    Private Const CURVE_1P As String = "1PCurve"
    Private Const CURVE_3P As String = "3PCurve"
    ''' <summary>
    ''' When the control named by DISPLAY_1P is checked, the graph and title use the single-phase
    ''' curve and time dial; otherwise they use the three-phase ones.
    ''' </summary>
    Private Const DISPLAY_1P As String = "DisplayDisable"
    Private Const DISPLAY_3P As String = "DisplayEnable"
    ''' <summary>
    ''' The programmable curve constants are read by DrawCurve when the selected curve index is 17;
    ''' their names all begin with the "PCurveGroup" text passed to SetEnabled in
    ''' SetConstantControlsEnabled.
    ''' </summary>
    Private Const ACONSTANT As String = "PCurveGroupAConstant"
    Private Const BCONSTANT As String = "PCurveGroupBConstant"
    Private Const CCONSTANT As String = "PCurveGroupCConstant"
    Private Const NCONSTANT As String = "PCurveGroupNConstant"
    Private Const QCONSTANT As String = "PCurveGroupQConstant"
    Private Const RCONSTANT As String = "PCurveGroupRConstant"
#End Region


#Region "Fields"
    ''' <summary>
    ''' WithEvents lets _graphControl_ContextMenuBuilder attach; the field is assigned in the
    ''' AutoGenControlsAdded handler.
    ''' </summary>
    Private WithEvents _graphControl As BaslerZedGraphControl
    Private Const GRAPH As String = "ZedGraph"
    ''' <summary>
    ''' The points currently plotted. CreateGraph and RefreshGraph read its last element to set the
    ''' Y axis minimum, so it must not be empty when they run.
    ''' </summary>
    Private _pointPairList As PointPairList
    ''' <summary>
    ''' The X axis is drawn from _xAxisMin * 0.9 to _xAxisMax * 1.25, which is 0.9009 to 50 with
    ''' these values.
    ''' </summary>
    Private _xAxisMax As Double = 40
    Private _xAxisMin As Double = 1.001
    Private _yaxisMax As Double = 999
    Private _yaxisMin As Double = VALUE_INC
    Private _dgc2020 As IDGC2020
    ''' <summary>
    ''' Stays False until Initialize finishes, so the ControlsUpdated and curve selection handlers
    ''' do nothing during setup.
    ''' </summary>
    Private _viewReady As Boolean = False
    ''' <summary>
    ''' Holds 18 slots (0 to 17), indexed by the curve combo box's selected index, which lines up
    ''' with the DefaultCurves ordinals.
    ''' </summary>
    Private _defaultCurvesList(17) As DefaultCurve
    ''' <summary>
    ''' Device setting keys for the time dials, set in Initialize from the view suffix and used when
    ''' the time dial minimum is sent to the device.
    ''' </summary>
    Private _1PTimeDialKey As String
    Private _3PTimeDialKey As String
    ''' <summary>
    ''' Name of a control to focus after the next ControlSaved; empty means no focus change.
    ''' </summary>
    Private _controlToSelect As String = String.Empty
    ''' <summary>
    ''' The last curve selection recorded for each phase, compared with the new selection to detect
    ''' a move to or from curve F.
    ''' </summary>
    Private _1PCurveIndexOldState As DefaultCurves = DefaultCurves.A
    Private _3PCurveIndexOldState As DefaultCurves = DefaultCurves.A
#End Region


#Region "Enums"

    ''' <summary>
    ''' Ordinal values run from S1 = 0 to P = 17 and are cast to and from the curve combo box
    ''' indexes.
    ''' </summary>
    Protected Enum DefaultCurves
        S1
        S2
        L1
        L2
        D
        M
        I1
        I2
        V1
        V2
        E1
        E2
        A
        B
        C
        G
        F
        P
    End Enum

    Private Enum PickupRanges
        _5A
        _1A
    End Enum

    Private Enum TimeDialRanges
        NotFixed
        Fixed
    End Enum
#End Region


#Region "Overrides"
    ''' <summary>
    ''' The order matters: curves and points must exist before CreateGraph, and the graph pane must
    ''' exist before RefreshView draws into it.
    ''' </summary>
    Protected Overrides Sub Initialize(app As IApplication, viewNameSuffix As String, viewText As String)
        MyBase.Initialize(app, viewNameSuffix, viewText)
        _dgc2020 = CType(app, IDGC2020)

        '31974: Setting up correct timedial curve key per MiD device 
        Select Case viewNameSuffix
            Case "1"
                _1PTimeDialKey = "655366"
                _3PTimeDialKey = "655362"
            Case "2"
                _1PTimeDialKey = "655401"
                _3PTimeDialKey = "655397"
            Case "3"
                _1PTimeDialKey = "655467"
                _3PTimeDialKey = "655463"

        End Select

        InitializeDefaultCurves()
        ' Seeds two points so CreateGraph has a last point to scale the Y axis from.
        InitCurves()
        CreateGraph()
        UpdateGraphTitle()
        RefreshView()
        ' Set only after the first full refresh, so handlers triggered by that refresh are
        ' skipped.
        _viewReady = True
    End Sub
    ''' <summary>
    ''' Toggling between the single-phase and three-phase display redraws the curve and title from
    ''' the other phase's controls.
    ''' </summary>
    Protected Overrides Sub ControlClick(sender As Object, ByVal e As System.EventArgs)
        MyBase.ControlClick(sender, e)

        Dim ctrl As Control = DirectCast(sender, Control)

        Select Case ctrl.Name
            Case DISPLAY_1P, DISPLAY_3P

                DrawCurve()
                UpdateGraphTitle()

        End Select

    End Sub


    ''' <summary>
    ''' After the base save, focus moves to the time dial chosen during a curve change, and the name
    ''' is cleared so this happens once.
    ''' </summary>
    Protected Overrides Sub ControlSaved(sender As Object, e As EventArgs)
        MyBase.ControlSaved(sender, e)
        If _controlToSelect <> String.Empty Then
            SetFocusToControl(_controlToSelect)
            _controlToSelect = String.Empty
        End If
    End Sub
    Protected Overrides Sub ControlSelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        MyBase.ControlSelectedIndexChanged(sender, e)
        ' Curve-change handling runs only after setup and only in protection mode E.
        If _viewReady AndAlso Dgc2020.GenProtection = IDGC2020.GenProtectionModes.E Then

            Select Case DirectCast(sender, Control).Name
                Case CURVE_3P
                    Dim curveIndex As DefaultCurves = CType(GetSelectedIndex(CURVE_3P), DefaultCurves)
                    If (_3PCurveIndexOldState <> curveIndex) Then
                        ' The old state is updated only when F is left or entered; RefreshView
                        ' also resets it from the current selections.
                        If (_3PCurveIndexOldState = DefaultCurves.F OrElse curveIndex = DefaultCurves.F) Then
                            'Save Timedial when changing from Programmable Curve or to Programmable Curve, and having timedial value other than minimum
                            Dim TimedialCtrl As INumericControl = CType(View.ControlTable(TIMEDIAL_3P), INumericControl)
                            ' Sends the time dial control's device minimum to this phase's
                            ' time-dial key.
                            SaveAndSendDataToDevice(TimedialCtrl.DeviceNumMin, _3PTimeDialKey, True, False)
                            _controlToSelect = TIMEDIAL_3P
                            _3PCurveIndexOldState = curveIndex
                        End If
                    End If
                    UpdateViewControls()
                    CheckForProgrammableCurves()
                    UpdateGraphTitle()
                Case CURVE_1P
                    Dim curveIndex As DefaultCurves = CType(GetSelectedIndex(CURVE_1P), DefaultCurves)
                    If (_1PCurveIndexOldState <> curveIndex) Then
                        If (_1PCurveIndexOldState = DefaultCurves.F OrElse curveIndex = DefaultCurves.F) Then
                            'Save Timedial when changing from Programmable Curve or to Programmable Curve, and having timedial value other than minimum
                            Dim TimedialCtrl As INumericControl = CType(View.ControlTable(TIMEDIAL_1P), INumericControl)
                            SaveAndSendDataToDevice(TimedialCtrl.DeviceNumMin, _1PTimeDialKey, True, False)
                            _controlToSelect = TIMEDIAL_1P
                            _1PCurveIndexOldState = curveIndex
                        End If
                    End If
                    UpdateViewControls()
                    CheckForProgrammableCurves()
                    UpdateGraphTitle()
            End Select
        End If
    End Sub
    ''' <summary>
    ''' A time dial edit redraws only if its phase is the one displayed. A constant edit always
    ''' redraws, and DrawCurve picks the phase itself.
    ''' </summary>
    Protected Overrides Sub ControlValidated(ByVal sender As Object, ByVal e As System.EventArgs)
        MyBase.ControlValidated(sender, e)
        Select Case CType(sender, Control).Name
            Case TIMEDIAL_1P, TIMEDIAL_3P, ACONSTANT, BCONSTANT, CCONSTANT,
                NCONSTANT, QCONSTANT, RCONSTANT

                ' redraw the curve and update the graph title
                If TIMEDIAL_1P = CType(sender, Control).Name Then
                    ' redraw the curve and update the graph title
                    If GetChecked(DISPLAY_1P) Then
                        DrawCurve()
                        UpdateGraphTitle()
                    End If
                ElseIf TIMEDIAL_3P = CType(sender, Control).Name Then
                    If GetChecked(DISPLAY_3P) Then
                        DrawCurve()
                        UpdateGraphTitle()
                    End If
                Else
                    DrawCurve()
                End If

        End Select
    End Sub

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        View.ShowFunctionDisabledMessage(GetDisabledByStyleMessage(), String.Empty, True)
    End Sub

    ''' <summary>
    ''' Returning True marks the view as disabled, which happens only in protection mode S.
    ''' </summary>
    Protected Overrides Function FunctionDisabledCheck() As Boolean
        'The 51 screen is only disabled with S level exclusions
        Return Dgc2020.GenProtection = IDGC2020.GenProtectionModes.S
    End Function

#End Region

#Region "Methods"


    ''' <summary>
    ''' With points (2,5) then (5,2), the last Y is 2, so CreateGraph sets the initial Y axis
    ''' minimum to 2 * 0.8 = 1.6.
    ''' </summary>
    Private Sub InitCurves()
        _pointPairList = New PointPairList()
        _pointPairList.Add(2, 5)
        _pointPairList.Add(5, 2)
    End Sub
    ''' <summary>
    ''' Each DefaultCurve takes its arguments in the order DrawCurve uses for the programmable
    ''' curve: A, B, C, N, 0.028, R, then Q.
    ''' </summary>
    Private Sub InitializeDefaultCurves()
        _defaultCurvesList(0) = New DefaultCurve(0.2663, 0.03393, 1, 1.2969, 0.028, 0.5, 1)  'S1
        _defaultCurvesList(1) = New DefaultCurve(0.0286, 0.0208, 1, 0.9844, 0.028, 0.094, 1) 'S2
        _defaultCurvesList(2) = New DefaultCurve(5.6143, 2.18592, 1, 1, 0.028, 15.75, 1)    'L1
        _defaultCurvesList(0) = New DefaultCurve(0.2663, 0.03393, 1, 1.2969, 0.028, 0.5, 1)
        _defaultCurvesList(1) = New DefaultCurve(0.0286, 0.0208, 1, 0.9844, 0.028, 0.094, 1)
        _defaultCurvesList(2) = New DefaultCurve(5.6143, 2.18592, 1, 1, 0.028, 15.75, 1)
        _defaultCurvesList(3) = New DefaultCurve(2.3955, 0, 1, 0.3125, 0.028, 7.8001, 1)
        _defaultCurvesList(4) = New DefaultCurve(0.4797, 0.21359, 1, 1.5625, 0.028, 0.875, 1)
        _defaultCurvesList(5) = New DefaultCurve(0.3022, 0.1284, 1, 0.5, 0.028, 1.75, 1)
        _defaultCurvesList(6) = New DefaultCurve(8.9341, 0.17966, 1, 2.0938, 0.028, 9, 1)
        _defaultCurvesList(7) = New DefaultCurve(0.2747, 0.10426, 1, 0.4375, 0.028, 0.8868, 1)
        _defaultCurvesList(8) = New DefaultCurve(5.4678, 0.10814, 1, 2.0469, 0.028, 5.5, 1)
        _defaultCurvesList(9) = New DefaultCurve(4.4309, 0.0991, 1, 1.9531, 0.028, 5.8231, 1)
        _defaultCurvesList(10) = New DefaultCurve(7.7624, 0.02758, 1, 2.0938, 0.028, 7.75, 1)
        _defaultCurvesList(11) = New DefaultCurve(4.9883, 0.0129, 1, 2.0469, 0.028, 4.7742, 1)
        _defaultCurvesList(12) = New DefaultCurve(0.01414, 0, 1, 0.02, 0.028, 2, 1)
        _defaultCurvesList(13) = New DefaultCurve(1.4636, 0, 1, 1.0469, 0.028, 3.25, 1)
        _defaultCurvesList(14) = New DefaultCurve(8.2506, 0, 1, 2.0469, 0.028, 8, 1)
        _defaultCurvesList(15) = New DefaultCurve(12.1212, 0, 1, 1, 0.028, 29, 1)
        _defaultCurvesList(16) = New DefaultCurve(0, 1, 0, 0, 0.028, 0.5, 1)
        _defaultCurvesList(17) = New DefaultCurve(0.2663, 0.03393, 1, 1.2969, 0.028, 0.5, 1)
    End Sub
    ''' <summary>
    ''' Builds the point list for the displayed phase's curve and time dial, stores it as
    ''' _pointPairList, and rescales the chart through RefreshGraph.
    ''' </summary>
    Private Sub DrawCurve()
        Try
            Dim zg As ZedGraphControl = CType(View.ControlTable(GRAPH), ZedGraphControl)
            Dim pointPairList As New PointPairList()

            Dim timeDial As Double
            Dim curveIndex As Integer

            If GetChecked(DISPLAY_1P) Then
                curveIndex = GetSelectedIndex(CURVE_1P)
                timeDial = GetNumericText(TIMEDIAL_1P)

            Else
                curveIndex = GetSelectedIndex(CURVE_3P)
                timeDial = GetNumericText(TIMEDIAL_3P)
            End If

            Dim newDefaultCurve As DefaultCurve

            ' Returns without changing the chart when no curve is selected (-1), when the pane has
            ' no curve because CreateGraph failed, or when the time dial text is not a number.
            If curveIndex <> -1 AndAlso zg.GraphPane.CurveList.Count > 0 AndAlso Not Double.IsNaN(timeDial) Then
                ' Index 17 (P) is built from the constant controls. When CCValue is below 11, Q is
                ' fixed at 1 instead of read from its control.
                If curveIndex = 17 Then
                    If (App.ActiveCCData.CCValue < 11) Then
                        newDefaultCurve = New DefaultCurve(GetNumericText(ACONSTANT), GetNumericText(BCONSTANT), GetNumericText(CCONSTANT), GetNumericText(NCONSTANT), 0.028, GetNumericText(RCONSTANT), 1)
                    Else
                        newDefaultCurve = New DefaultCurve(GetNumericText(ACONSTANT), GetNumericText(BCONSTANT), GetNumericText(CCONSTANT), GetNumericText(NCONSTANT), 0.028, GetNumericText(RCONSTANT), GetNumericText(QCONSTANT))
                    End If
                Else
                    newDefaultCurve = _defaultCurvesList(curveIndex)
                End If

            Else
                Return
            End If

            ' TimeCurve.GetCurvePoints turns the coefficients and time dial into the plotted
            ' points.
            pointPairList.AddRange(TimeCurve.GetCurvePoints(newDefaultCurve, timeDial, CurveType.ProgrammableNotInvertedTime, False))
            zg.GraphPane.CurveList(0).Points = pointPairList
            ' Kept so RefreshGraph sorts and scales from the same list the chart shows.
            _pointPairList = pointPairList
            RefreshGraph()

        Catch ex As System.Exception
            ' Errors are logged and swallowed, so the chart keeps its previous points.
            Log.Error(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a new GraphPane sized to the control and replaces the control's pane with it;
    ''' CurveList(0) is the only curve the other methods update.
    ''' </summary>
    Private Sub CreateGraph()
        Try
            Dim zg As ZedGraphControl = CType(View.ControlTable(GRAPH), ZedGraphControl)

            Dim myPane As New GraphPane()
            Dim myCurve As LineItem()

            Dim myRect As New RectangleF(0, 0, zg.Width, zg.Height)
            myPane.Rect = myRect

            ' Set the title
            myPane.Title.Text = ml_string(483, "Time Overcurrent Characteristic Curves")
            myPane.Title.FontSpec.Size = 20

            'Hide the legend.
            myPane.Legend.IsVisible = False

            ' Fill the axis background with a gradient
            Dim fill As New Fill(Color.White, Color.LightSteelBlue, 45.0F)
            myPane.Fill = fill

        
            ' Setup the X axis name
            myPane.XAxis.Title.Text = ml_string(4174, "Multiple of Pick-Up (xPU)")
            myPane.XAxis.Scale.Min = _xAxisMin * 0.9
            myPane.XAxis.Scale.Max = _xAxisMax * 1.25
            myPane.XAxis.Title.FontSpec.Size = 16
            myPane.XAxis.Scale.Format = VALUE_FORMAT
            myPane.XAxis.MajorGrid.IsVisible = True
            myPane.XAxis.MinorGrid.IsVisible = True
            ' DashOn, the dash segment length, is set to the control's size, so each grid line is
            ' drawn as one long dash.
            myPane.XAxis.MinorGrid.DashOn = zg.Height
            myPane.XAxis.MajorGrid.DashOn = zg.Height

            myPane.XAxis.Type = AxisType.Log

            ' Setup the primary Y axis
            myPane.YAxis.Title.Text = ml_string(485, "Time in Seconds")
            'Log Scale has to have a min greater than 0
            'Scale to the last value in point list
            myPane.YAxis.Scale.Min = _pointPairList(_pointPairList.Count() - 1).Y * 0.8

            myPane.YAxis.Title.FontSpec.Size = 16
            myPane.YAxis.Scale.Format = VALUE_FORMAT
            myPane.YAxis.MajorGrid.IsVisible = True
            myPane.YAxis.MinorGrid.IsVisible = True
            myPane.YAxis.MajorGrid.DashOn = zg.Width
            myPane.YAxis.MinorGrid.DashOn = zg.Width

            myPane.YAxis.Type = AxisType.Log

            ' AddCurve both adds the line to the pane and returns it; the one-element array just
            ' holds that LineItem.
            myCurve = New LineItem() _
                  {myPane.AddCurve(ml_string(486, "Time Overcurrent Characteristic Curve"), _pointPairList, Color.Blue, SymbolType.Default)}


            ' Add the LineItem to the GraphPane
            myCurve(0).Line.Width = 3
            myCurve(0).Line.Style = DashStyle.Solid

            ' Calculate the Axis Scale Ranges
            Dim g As Graphics = View.CreateGraphics()

            ' AxisChange recalculates the scale layout with a Graphics from the view, which is
            ' disposed right after.
            myPane.AxisChange(g)
            g.Dispose()

            myCurve(0).Points = _pointPairList
            zg.GraphPane = myPane

            zg.Refresh()

        Catch ex As System.Exception
            ' On failure the control keeps its old pane, and DrawCurve's curve-count check may
            ' then stop later drawing.
            Log.Error(ex)
        End Try

    End Sub
    ''' <summary>
    ''' Sorting by X makes the last point the one with the largest multiple. For a curve whose time
    ''' falls as the multiple rises, that is the smallest time, so a last Y of 0.5 gives a Y minimum
    ''' of 0.4.
    ''' </summary>
    Private Sub RefreshGraph()
        Dim zgCtrl As ZedGraphControl = CType(View.ControlTable(GRAPH), ZedGraphControl)
        _pointPairList.Sort(SortType.XValues)

        Dim myPane As GraphPane = zgCtrl.GraphPane

        With myPane
            .XAxis.Scale.Min = _xAxisMin * 0.9
            .XAxis.Scale.Max = _xAxisMax * 1.25
            .YAxis.Scale.Min = _pointPairList(_pointPairList.Count() - 1).Y * 0.8
            Dim g As Graphics = View.CreateGraphics()
            .AxisChange(g)
            g.Dispose()
        End With


        myPane.CurveList(0).Points = _pointPairList
        zgCtrl.Refresh()
    End Sub

    ''' <summary>
    ''' Updates the constant controls' enabled state, redraws, sets the scale factor's enabled
    ''' state, then records both curve selections as the old states for later change detection.
    ''' </summary>
    Private Sub RefreshView()
        CheckForProgrammableCurves()
        DrawCurve()
        CheckLowLineInputMode()
        _1PCurveIndexOldState = CType(GetSelectedIndex(CURVE_1P), DefaultCurves)
        _3PCurveIndexOldState = CType(GetSelectedIndex(CURVE_3P), DefaultCurves)
    End Sub
    ''' <summary>
    ''' Builds the title from the displayed phase, the selected curve text (left empty if nothing is
    ''' selected) and the time dial.
    ''' </summary>
    Private Sub UpdateGraphTitle()
        Dim zgCtrl As ZedGraphControl = CType(View.ControlTable(GRAPH), ZedGraphControl)

        Dim phase As String = ""
        Dim time As Double
        Dim curve As String = ""

        If GetChecked(DISPLAY_1P) Then
            If GetSelectedIndex(CURVE_1P) >= 0 Then
                curve = GetSelectedText(CURVE_1P)
            End If
            time = GetNumericText(TIMEDIAL_1P)
            phase = ml_string(185, "Single Phase")
        Else
            If GetSelectedIndex(CURVE_3P) >= 0 Then
                curve = GetSelectedText(CURVE_3P)
            End If
            time = GetNumericText(TIMEDIAL_3P)
            phase = ml_string(4, "3 Phase")
        End If

        ' For example, phase "3 Phase", curve text "S1" and time dial 0.5 give "3 Phase Curve S1
        ' at Time Dial=0.5".
        zgCtrl.GraphPane.Title.Text = String.Format(ml_string(487, "{0} Curve {1} at Time Dial={2}"), phase, curve, time)
        zgCtrl.Refresh()
    End Sub
    ''' <summary>
    ''' The scale factor control is editable only when the device reports low-line mode.
    ''' </summary>
    Private Sub CheckLowLineInputMode()
        SetEnabled(SCALEFACTOR, _dgc2020.IsLowLineEnabled)
    End Sub

    ''' <summary>
    ''' Runs once the generated controls exist. It captures the graph control so its context menu
    ''' event is handled, and it shows both pickups in per-unit of rated secondary phase amps with
    ''' four decimals.
    ''' </summary>
    Private Sub Base_51Controller_AutoGenControlsAdded() Handles Me.AutoGenControlsAdded
        _graphControl = DirectCast(View.ControlTable(GRAPH), BaslerZedGraphControl)
        With _graphControl
            .IsShowContextMenu = True
            .IsShowPointValues = False
        End With

        SetupPerUnitControls({PICKUP_1P, PICKUP_3P}, AddressOf PerUnitHelper.RatedSecondaryPhaseAmpsConversion, "#0.0000")
    End Sub

    ''' <summary>
    ''' Limits the chart's right-click menu to print, copy and save image.
    ''' </summary>
    Private Sub _graphControl_ContextMenuBuilder(ByVal sender As ZedGraphControl, ByVal menuStrip As ContextMenuStrip, _
                                                    ByVal mousePt As Point, _
                                                    ByVal objState As ZedGraphControl.ContextMenuObjectState) _
                                                    Handles _graphControl.ContextMenuBuilder

        'Set context menu options to print, copy and save image of graph only
        ZGphUtils.Menu.SetMenuToPrintCopyAndSave(menuStrip)
    End Sub

    ''' <summary>
    ''' Ignored until Initialize has set _viewReady, since RefreshView needs the graph pane.
    ''' </summary>
    Private Sub Base_51Controller_ControlsUpdated(ByVal initializedState As Boolean) Handles Me.ControlsUpdated

        If Me._viewReady Then
            RefreshView()
        End If

    End Sub

    ''' <summary>
    ''' Enables the constant controls if either phase selects curve P. When CCValue is below 8,
    ''' their enabled state is left unchanged.
    ''' </summary>
    Private Sub CheckForProgrammableCurves()

        If App.ActiveCCData.CCValue >= 8 Then

            Dim state As Boolean = False

            If (GetSelectedIndex(CURVE_1P) = DefaultCurves.P) Or (GetSelectedIndex(CURVE_3P) = DefaultCurves.P) Then
                state = True
            End If

            SetConstantControlsEnabled(state)
        End If
    End Sub

    Private Sub SetConstantControlsEnabled(state As Boolean)
        SetEnabled("PCurveGroup", state)
    End Sub
#End Region

End Class
