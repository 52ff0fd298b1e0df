' Drives the takeover OEL screen. It reads the level, time-dial, reset-coefficient and
' reset-method settings from one of four control groups (primary or secondary, offline or online),
' builds a PointPairList from them and plots it on a ZedGraph control. Clicking any display option
' recomputes _isReset and redraws. Validating a low level re-bounds its paired high level and
' redraws. Pickup mode plots current against time from the CurveConstants formula, clamped between
' the high and low levels. Reset mode plots the chosen reset method, and the axis titles follow
' both the mode and the method.
Imports Basler.IXSATRO
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary
Imports System.Windows.Forms
Imports ZedGraph
Imports Basler.Utilities
Imports System.Drawing

Public Class TakeoverController
    Inherits AppController

    ''' <summary>
    ''' This is looked up in Initialize and again in the AutoGenControlsAdded handler, just before
    ''' the graph is created.
    ''' </summary>
    Private WithEvents _graphControl As BaslerZedGraphControl

    Private WithEvents _view As TakeoverView
    Private _app As IRegulation
    ''' <summary>
    ''' True whenever the pickup option is unchecked. Only DisplayChanged sets it;
    ''' GenerateGraphPoints and GetResetGraphPoints read it to choose the curve and the axis titles.
    ''' </summary>
    Private _isReset As Boolean

    Public Sub New()
        MyBase.New()
    End Sub

    Private Sub _graphControl_ContextMenuBuilder(ByVal sender As ZedGraphControl, ByVal menuStrip As System.Windows.Forms.ContextMenuStrip, ByVal mousePt As System.Drawing.Point, ByVal objState As ZedGraph.ZedGraphControl.ContextMenuObjectState) Handles _graphControl.ContextMenuBuilder
        ZGphUtils.Menu.SetMenuToPrintCopyAndSave(menuStrip)
    End Sub

    Protected Overrides Sub Initialize(ByVal app As IXSATRO.MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)

        _view = CType(View, TakeoverView)
        _app = CType(app, IRegulation)

        MyBase.Initialize(app, viewNameSuffix, viewText)

        _view.uiTitle.Text = viewText

        _graphControl = CType(View.ControlTable("Zedgraph"), BaslerZedGraphControl)
        With (_graphControl)
            .IsEnableHZoom = True
            .IsEnableHPan = True
            .IsShowContextMenu = True
            .IsShowPointValues = False
        End With

        ' All six display controls share ControlClick, which redraws the graph for any of them.
        AddHandler _view.uiDisplayPrimary.Click, AddressOf ControlClick
        AddHandler _view.uiDisplaySecondary.Click, AddressOf ControlClick
        AddHandler _view.uiShowOffline.Click, AddressOf ControlClick
        AddHandler _view.uiShowOnline.Click, AddressOf ControlClick
        AddHandler _view.uiDisplayPickup.Click, AddressOf ControlClick
        AddHandler _view.uiDisplayReset.Click, AddressOf ControlClick

    End Sub

    ''' <summary>
    ''' Handles initial screen load
    ''' </summary>
    Private Sub Me_InitViewUpdated() Handles MyBase.InitViewUpdated

        SetLeft(New String() {"ZedGraph", "DisplayRadioControlContainer"}, New String() {"PrimaryGroupBox"}, 32)

    End Sub

    ''' <summary>
    ''' Any state other than pickup checked counts as reset. UpdateGraph receives the default reset
    ''' method 0 (Inverse) here. The method-specific titles are applied afterwards, when DrawCurve
    ''' reaches GetResetGraphPoints.
    ''' </summary>
    Protected Sub DisplayChanged()

        If GetChecked("uiDisplayPickup") Then
            _isReset = False
        Else
            _isReset = True
        End If

        UpdateGraph(_isReset)

    End Sub

    ''' <summary>
    ''' Per-unit conversions are registered before the graph is created. Both axes are then made
    ''' linear with no minor grid.
    ''' </summary>
    Private Sub _VarLimiterController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded

        InitPrimaryConversions()
        _graphControl = CType(View.ControlTable("ZedGraph"), BaslerZedGraphControl)

        GraphHandler.CreateGraph(View, _graphControl, ml_string(4786, "Takeover OEL"), ml_string(4787, "Time {secs}"), -60, 60, ml_string(4788, "OEL Current Level {A}"), "0.00")

        _graphControl.GraphPane.YAxis.Type = AxisType.Linear
        _graphControl.GraphPane.XAxis.Type = AxisType.Linear

        _graphControl.GraphPane.XAxis.MinorGrid.IsVisible = False
        _graphControl.GraphPane.YAxis.MinorGrid.IsVisible = False

    End Sub

    ''' <summary>
    ''' DisplayChanged must run before DrawCurve so that GenerateGraphPoints sees the updated
    ''' _isReset.
    ''' </summary>
    Protected Overrides Sub ControlClick(ByVal sender As Object, ByVal e As EventArgs)

        MyBase.ControlClick(sender, e)

        Select Case CType(sender, Control).Name
            Case "uiDisplayPrimary", "uiDisplaySecondary", "uiShowOffline", "uiShowOnline",
                 "uiDisplayPickup", "uiDisplayReset"
                DisplayChanged()
                DrawCurve()
        End Select

    End Sub

    Protected Overrides Sub ControlValidated(ByVal sender As Object, ByVal e As EventArgs)

        MyBase.ControlValidated(sender, e)

        ' Only low-level controls re-bound their paired high level, but every validated control
        ' triggers a redraw.
        Select Case CType(sender, Control).Name
            Case "uiPriOffLowLevel"
                SetMinMax(_view.uiPriOffLowLevel, _view.uiPriOffHighLevel)
            Case "uiPriOnLowLevel"
                SetMinMax(_view.uiPriOnLowLevel, _view.uiPriOnHighLevel)
            Case "uiSecOffLowLevel"
                SetMinMax(_view.uiSecOffLowLevel, _view.uiSecOffHighLevel)
            Case "uiSecOnLowLevel"
                SetMinMax(_view.uiSecOnLowLevel, _view.uiSecOnHighLevel)
        End Select

        DrawCurve()

        'Added to set RTP when control is validated.
        NotifySettingControlHasFocus(View, View.ActiveControl)

    End Sub

    Public Overrides Function IsControlPrintable(ByVal ctl As Control) As Boolean

        'Omitting controls that would create overlapping grouped radio buttons
        If (ctl.Parent IsNot Nothing) AndAlso (ctl.Parent.Name = "DisplayRadioControlContainer") Then
            Return False
        Else
            Return MyBase.IsControlPrintable(ctl)
        End If

    End Function

    ''' <summary>
    ''' These are the constants of the pickup curve t = A_TERM·timeDial / (B_TERM + √(C_TERM +
    ''' D_TERM·r)), where r is the current divided by Imin. GetPickupGraphPoints inverts this
    ''' formula to get r for a given time. ASYMPT is the ratio at which the curve reaches the low
    ''' level, DELTA is the x step in seconds, and MAX_IMAX_IMIN_RATIO is the upper bound that
    ''' SetMinMax places on the high level.
    ''' </summary>
    Structure CurveConstants
        Const A_TERM As Single = -95.908
        Const B_TERM As Single = -17.165
        Const C_TERM As Single = 490.864
        Const D_TERM As Single = -191.816
        Const ASYMPT As Single = 1.03
        Const DELTA As Single = 20
        Const MAX_IMAX_IMIN_RATIO As Single = 2.48

        Dim Count As Integer
    End Structure

    ''' <summary>
    ''' GenerateGraphPoints passes each combo box's SelectedIndex through unchanged, so index 0
    ''' means Inverse, 1 Integrating and 2 Instantaneous.
    ''' </summary>
    Enum ResetType
        Inverse
        Integrating
        Instantaneous
    End Enum

    ''' <summary>
    ''' HandleDisplayEnable runs first because it may force the pickup view before DisplayChanged
    ''' reads it. The four SetMinMax calls re-bound every high level from its stored low level,
    ''' because this path does not go through ControlValidated.
    ''' </summary>
    Private Sub TakeControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated

        HandleDisplayEnable()

        UpdateAxisText()
        DisplayChanged()
        DrawCurve()

        SetMinMax(_view.uiPriOffLowLevel, _view.uiPriOffHighLevel)
        SetMinMax(_view.uiPriOnLowLevel, _view.uiPriOnHighLevel)
        SetMinMax(_view.uiSecOffLowLevel, _view.uiSecOffHighLevel)
        SetMinMax(_view.uiSecOnLowLevel, _view.uiSecOnHighLevel)

    End Sub

    ''' <summary>
    ''' In pickup mode, current is plotted against time, so the Y title comes from UpdateAxisText.
    ''' In reset mode, Integrating plots reset time against pickup time. Methods 0 and 2 both take
    ''' the Else branch and plot time against multiple of pickup.
    ''' </summary>
    Private Sub UpdateGraph(ByVal isReset As Boolean, Optional ByVal resetMethod As Integer = 0)

        If isReset Then
            If resetMethod = ResetType.Integrating Then
                _graphControl.GraphPane.YAxis.Title.Text = ml_string(8593, "Reset Time {secs}")
                _graphControl.GraphPane.XAxis.Title.Text = ml_string(8594, "Pickup Time {secs}")
            Else
                _graphControl.GraphPane.YAxis.Title.Text = ml_string(4787, "Time {secs}")
                _graphControl.GraphPane.XAxis.Title.Text = ml_string(8595, "Multiple of Pick-Up (xPU)")
            End If
        Else
            UpdateAxisText()
            _graphControl.GraphPane.XAxis.Title.Text = ml_string(4787, "Time {secs}")
        End If

    End Sub

    ''' <summary>
    ''' The unit comes from uiPriOffLowLevel even when a secondary or online group is being plotted.
    ''' </summary>
    Private Sub UpdateAxisText()

        Dim lowLevelCtl As INumericControl = CType(View.ControlTable("uiPriOffLowLevel"), INumericControl)
        _graphControl.GraphPane.YAxis.Title.Text = String.Format("{0} ({1})",
                                                                ml_string(7889, "OEL Current Level"),
                                                                lowLevelCtl.Unit)

    End Sub

    ''' <summary>
    ''' Nothing is drawn until Initialize has set _view. Clearing first keeps redraws from stacking
    ''' curves. The same list is added once for each checked show option: blue for offline, lime
    ''' green for online. An empty list, such as after a logged exception, leaves the graph blank.
    ''' </summary>
    Private Sub DrawCurve()

        Dim points As PointPairList

        If _view IsNot Nothing Then

            points = GenerateGraphPoints()

            GraphHandler.ClearGraph(_graphControl)

            If _view.uiShowOffline.Checked And points.Count > 0 Then GraphHandler.AddCurve(_graphControl, points, Color.Blue)
            If _view.uiShowOnline.Checked And points.Count > 0 Then GraphHandler.AddCurve(_graphControl, points, Color.LimeGreen)
        End If

    End Sub

    Private Function GetResetGraphPoints(ByVal lowLevel As Double, ByVal highLevel As Double, ByVal timeDial As Double,
                                         ByVal resetCoeff As Double, ByVal resetMethod As Integer) As PointPairList

        Dim points As New PointPairList
        Dim currentPerUnit As Double = 0.0
        Dim POINTCOUNT As Integer = 100
        Dim xPUpoints(POINTCOUNT - 1) As Double
        Dim yTimeSecs(POINTCOUNT - 1) As Double

        Select Case resetMethod
            Case ResetType.Inverse
                For i As Integer = 0 To POINTCOUNT - 1

                    xPUpoints(i) = currentPerUnit
                    ' Inverse reset produces 100 points from x = 0 to about 0.99 multiples of
                    ' pickup. With resetCoeff 1 and timeDial 1, x = 0.5 gives 1/0.75 ≈ 1.33 s, and
                    ' x = 0.99 gives about 50.3 s.
                    yTimeSecs(i) = resetCoeff * timeDial / (1 - currentPerUnit ^ 2)

                    currentPerUnit += 0.01

                Next

                points.Add(xPUpoints, yTimeSecs)

            Case ResetType.Integrating
                ' Integrating reuses the pickup routine in its integrating mode, which yields the
                ' line y = x.
                points = GetPickupGraphPoints(lowLevel, highLevel, timeDial, True)
            Case ResetType.Instantaneous
                ' Instantaneous reset is a flat zero line from 0 to 100 multiples of pickup;
                ' POINTCOUNT serves as the end x value.
                points.Add(currentPerUnit, 0)
                points.Add(POINTCOUNT, 0)
        End Select

        ' This replaces the default titles that DisplayChanged set with ones for the actual reset
        ' method.
        UpdateGraph(_isReset, resetMethod)
        Return points

    End Function

    Private Function GetPickupGraphPoints(ByVal lowLevel As Double, ByVal highLevel As Double, ByVal timeDial As Double, Optional ByVal isIntegrating As Boolean = False) As PointPairList

        Dim points As New PointPairList
        Dim k As Single
        Dim Imin As Double
        Dim Imax As Single

        ' Example: a low level of 1.03 gives an Imin of 1.
        Imin = lowLevel / CurveConstants.ASYMPT

        ' This is the time the formula gives at r = ASYMPT, that is, when the current reaches the
        ' low level. It scales with timeDial and is roughly 2450 s for a timeDial of 1.
        Dim MaxCurvePoints As Single = CurveConstants.A_TERM * timeDial / (CurveConstants.B_TERM + Math.Sqrt(CurveConstants.C_TERM + CurveConstants.D_TERM * CurveConstants.ASYMPT))
        Dim deltaT As Single = 0.01 * MaxCurvePoints
        ' deltaT is 1% of MaxCurvePoints, so n is at least 105 (points 0 to 105) for any nonzero
        ' time dial. The x step itself is DELTA (20 s), so x runs from 20 s on, extended as needed
        ' to reach 1.05 times MaxCurvePoints.
        Dim n As Integer = Math.Max(CInt(MaxCurvePoints * 1.05 / deltaT), CInt(MaxCurvePoints * 1.05 / CurveConstants.DELTA))

        ' The arrays hold n + 1 entries, and index 0 is the start point at x = 0. For timeDial 1,
        ' n = Max(105, CInt(2448·1.05/20) = 129) = 129, so x ends at 2580 s.
        Dim xArray(n) As Double
        Dim yArray(n) As Double

        ' A zero low level makes Imin 0, and highLevel/Imin would then be undefined. Both Imax and
        ' the start point are therefore set to 0.
        If Imin = 0.0 Then
            Imax = 0.0
            yArray(0) = 0
        Else
            ' Despite its name, Imax is a time: the formula evaluated at r = highLevel/Imin.
            Imax = CurveConstants.A_TERM * timeDial / (CurveConstants.B_TERM + Math.Sqrt(CurveConstants.C_TERM + CurveConstants.D_TERM * (highLevel / Imin)))
            yArray(0) = highLevel
        End If

        If isIntegrating Then
            ' In the integrating reset view, each 20 s step plots y = x, so reset time equals
            ' pickup time.
            For i As Integer = 1 To n
                xArray(i) = i * CurveConstants.DELTA
                yArray(i) = xArray(i)
            Next
            points.Add(xArray, yArray)
        Else
            For i As Integer = 1 To n
                xArray(i) = i * CurveConstants.DELTA

                ' This solves the formula for r at time x. For timeDial 1 and x = 20, A_TERM/20 −
                ' B_TERM ≈ 12.37, so k ≈ (490.864 − 153.0)/191.816 ≈ 1.76 and y ≈ 1.76·Imin.
                k = (CurveConstants.C_TERM - (CurveConstants.A_TERM * timeDial / xArray(i) - CurveConstants.B_TERM) ^ 2) / -CurveConstants.D_TERM
                yArray(i) = k * Imin

                ' Before the high-level time the value is held at highLevel, and past
                ' MaxCurvePoints it is held at lowLevel, so the plotted curve stays between the
                ' two settings.
                If xArray(i) < Imax Then
                    yArray(i) = highLevel
                ElseIf xArray(i) > MaxCurvePoints Then
                    yArray(i) = lowLevel
                End If
            Next

            points.Add(xArray, yArray)
        End If

        Return points

    End Function

    ''' <summary>
    ''' uiDisplayPrimary selects primary over secondary settings, and uiShowOffline selects offline
    ''' over online. Each Text value is converted to Double implicitly, so non-numeric text throws.
    ''' The exception is logged and the empty list created before the Try is returned.
    ''' </summary>
    Private Function GenerateGraphPoints() As PointPairList

        Dim points As New PointPairList

        Dim isShowingOffline As Boolean = _view.uiShowOffline.Checked

        Try

            Dim lowLevel As Double = 0
            Dim highLevel As Double = 0
            Dim timeDial As Double = 0
            Dim resetCoeff As Double = 0
            Dim resetMethod As Integer = 0

            Dim isPU As Boolean = _view.uiDisplayPrimary.Checked

            If isPU Then
                If isShowingOffline Then
                    lowLevel = _view.uiPriOffLowLevel.Text
                    highLevel = _view.uiPriOffHighLevel.Text
                    timeDial = _view.uiPriOffTimeDial.Text
                    resetCoeff = _view.uiPriOffResetCoeff.Text
                    resetMethod = _view.uiPriOffResetMethod.SelectedIndex
                Else
                    lowLevel = _view.uiPriOnLowLevel.Text
                    highLevel = _view.uiPriOnHighLevel.Text
                    timeDial = _view.uiPriOnTimeDial.Text
                    resetCoeff = _view.uiPriOnResetCoeff.Text
                    resetMethod = _view.uiPriOnResetMethod.SelectedIndex
                End If
            Else
                If isShowingOffline Then
                    lowLevel = _view.uiSecOffLowLevel.Text
                    highLevel = _view.uiSecOffHighLevel.Text
                    timeDial = _view.uiSecOffTimeDial.Text
                    resetCoeff = _view.uiSecOffResetCoeff.Text
                    resetMethod = _view.uiSecOffResetMethod.SelectedIndex
                Else
                    lowLevel = _view.uiSecOnLowLevel.Text
                    highLevel = _view.uiSecOnHighLevel.Text
                    timeDial = _view.uiSecOnTimeDial.Text
                    resetCoeff = _view.uiSecOnResetCoeff.Text
                    resetMethod = _view.uiSecOnResetMethod.SelectedIndex
                End If
            End If

            If _view Is Nothing Then Return points

            If _isReset Then
                points = GetResetGraphPoints(lowLevel, highLevel, timeDial, resetCoeff, resetMethod)
            Else
                points = GetPickupGraphPoints(lowLevel, highLevel, timeDial)
            End If

        Catch ex As Exception
            Log.Error(ex)
        End Try

        Return points

    End Function

    ''' <summary>
    ''' When ActiveCCData.CCValue is below 4, the pickup view is forced and PicResPanel is disabled.
    ''' Otherwise the panel is enabled and the current choice is left unchanged.
    ''' </summary>
    Private Sub HandleDisplayEnable()
        If App.ActiveCCData.CCValue < 4 Then
            _view.uiDisplayPickup.Checked = True
            DisplayChanged()
            _view.PicResPanel.Enabled = False
        Else
            _view.PicResPanel.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Registers PerUnitCurrentConversion for all eight level controls, both primary and secondary.
    ''' </summary>
    Private Sub InitPrimaryConversions()

        AddPUDisplayUnit(New String() {"uiPriOffLowLevel", "uiPriOffHighLevel", "uiPriOnLowLevel", "uiPriOnHighLevel",
                                       "uiSecOffLowLevel", "uiSecOffHighLevel", "uiSecOnLowLevel", "uiSecOnHighLevel"},
                         New NumericDisplayUnitAttribute.SpecialConversionDelegate(AddressOf PerUnitCurrentConversion))

    End Sub


    ''' <summary>
    ''' The rated primary current from _app is the base for every control, and e.Undo selects the
    ''' direction of the conversion.
    ''' </summary>
    Private Function PerUnitCurrentConversion(ByVal controlName As String, ByVal e As SpecialConversionEventArgs) As Double

        Dim primaryBase As Double = _app.GetRatedCurrent(IRegulation.RatingType.Primary)
        Return SettingDisplayFunctions.PerUnitConversion_PrimaryBase(e.Value, primaryBase, e.Undo)

    End Function

    Private Sub SetMinMax(ByRef LowlevelCtl As NumericTextBoxAndLabel,
                          ByRef HighLevelCtl As NumericTextBoxAndLabel)

        Dim LowLevelDbl As Double
        Dim StdMin As String
        Dim StdMax As String
        Dim Increment As Integer
        If Double.TryParse(LowlevelCtl.DeviceData, LowLevelDbl) AndAlso LowLevelDbl <> 0 Then

            ' Increment is the number of digits after the decimal point: in "0.01" the point is at
            ' position 2 of 4, giving 2. A string with no point gives 0.
            Increment = If(InStr(HighLevelCtl.DeviceNumIncrement, ".") = 0, 0, HighLevelCtl.DeviceNumIncrement.Length - InStr(HighLevelCtl.DeviceNumIncrement, "."))
            If Increment < 0 Then Increment = 0

            StdMin = LowLevelDbl
            ' Rounds to the increment's decimals. Example: lowLevel 1.5 with increment "0.01"
            ' gives 3.72.
            StdMax = Math.Round(LowLevelDbl * CurveConstants.MAX_IMAX_IMIN_RATIO, Increment)
        Else
            ' When the low level is unparsable or zero, the high level gets the default bounds of
            ' its element attribute for the current configuration membership.
            Dim defaultAttribute As ElementAttribute = HighLevelCtl.ElementAttributes(HighLevelCtl.ConfigurationMembership)
            StdMin = defaultAttribute.Minimum.ToString
            StdMax = defaultAttribute.Maximum.ToString
        End If

        'Limiter max should be 2.48 * lower setting
        HighLevelCtl.DeviceNumMin = StdMin
        HighLevelCtl.DeviceNumMax = StdMax
        ' A high level outside the new bounds is reset to the minimum, which in the normal case
        ' equals the low level.
        If CDbl(HighLevelCtl.DeviceData) < CDbl(HighLevelCtl.DeviceNumMin) Or CDbl(HighLevelCtl.DeviceData) > CDbl(HighLevelCtl.DeviceNumMax) Then
            SetValue(HighLevelCtl.Name, HighLevelCtl.DeviceNumMin, True, False)
        End If

    End Sub

End Class
