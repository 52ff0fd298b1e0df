' Draws the takeover OEL curve for either the offline or the online setting set, as a pickup curve
' (current level against time) or as a reset curve chosen by the reset method. Radio clicks,
' control validation and control refreshes all lead to DisplayChanged, which sets _isReset and the
' axis titles. They then lead to DrawCurve, which reads the chosen set's text boxes in
' GenerateGraphPoints and builds points from the inverse-time formula in CurveConstants. SetMinMax
' separately keeps each high level between its low level and 2.48 times it.
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.DeviceLibrary
Imports Basler.Utilities
Imports ZedGraph

Public Class TakeoverController
    Inherits AppController

#Region "Private Members"
    Private WithEvents _graphControl As BaslerZedGraphControl
    Private WithEvents _view As TakeoverView
    ''' <summary>
    ''' True while the pickup display radio is not checked, so the reset curve is drawn; false draws
    ''' the pickup curve.
    ''' </summary>
    Private _isReset As Boolean
#End Region

#Region "Public Members"
    ''' <summary>
    ''' Coefficients of the trip-time formula t = A·TD / (B + √(C + D·M)), where TD is the time dial
    ''' and M is the current as a multiple of pickup. GetPickupGraphPoints uses the formula forward
    ''' for deltaTime and lockoutTime, and inverted for the curve. ASYMPT divides the low level to
    ''' get the pickup level, DELTA is the time spacing in seconds between curve points, and
    ''' MAX_IMAX_IMIN_RATIO bounds the high level in SetMinMax.
    ''' </summary>
    Public Structure CurveConstants
        Dim Count As Integer
        Public Const A_TERM As Single = -95.908
        Public Const B_TERM As Single = -17.165
        Public Const C_TERM As Single = 490.864
        Public Const D_TERM As Single = -191.816
        Public Const ASYMPT As Single = 1.03
        Public Const DELTA As Single = 20
        Public Const MAX_IMAX_IMIN_RATIO As Single = 2.48
    End Structure

    ''' <summary>
    ''' The values match the SelectedIndex of the reset method combo boxes, which
    ''' GenerateGraphPoints passes straight through as the reset method.
    ''' </summary>
    Public Enum ResetType
        Inverse = 0
        Integrating = 1
        Instantaneous = 2
    End Enum
#End Region

#Region "Private GraphControl Functions"
    Private Sub _graphControl_ContextMenuBuilder(ByVal sender As ZedGraph.ZedGraphControl, ByVal menuStrip As System.Windows.Forms.ContextMenuStrip, ByVal mousePt As System.Drawing.Point, ByVal objState As ZedGraph.ZedGraphControl.ContextMenuObjectState) Handles _graphControl.ContextMenuBuilder
        ZGphUtils.Menu.SetMenuToPrintCopyAndSave(menuStrip)
    End Sub
#End Region

#Region "Protected Functions"
#Region "Initialization"
    Protected Overrides Sub Initialize(ByVal app As Basler.IXSATRO.MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)

        _view = CType(View, TakeoverView)
        MyBase.Initialize(app, viewNameSuffix, viewText)

        _view.uiTitle.Text = viewText
        _graphControl = CType(View.ControlTable("Zedgraph"), BaslerZedGraphControl)
        With _graphControl
            .IsEnableHZoom = True
            .IsEnableHPan = True
            .IsShowContextMenu = True
            .IsShowPointValues = False
        End With

        ' All four radio buttons go to ControlClick, which recomputes the display mode and redraws
        ' the curve for each of them.
        AddHandler _view.uiShowOffline.Click, AddressOf ControlClick
        AddHandler _view.uiShowOnline.Click, AddressOf ControlClick

        AddHandler _view.uiDisplayPickup.Click, AddressOf ControlClick
        AddHandler _view.uiDisplayReset.Click, AddressOf ControlClick

    End Sub
#End Region

    ''' <summary>
    ''' The initial layout uses an offset of 32; TakeControlsUpdated later reapplies the layout with
    ''' 16 and includes the configuration group.
    ''' </summary>
    Private Sub Me_InitViewUpdated() Handles MyBase.InitViewUpdated
        MyBase.SetLeft(New String() {"ZedGraph", "DisplayRadioControlContainer"}, New String() {"PrimaryGroupBox"}, 32)
    End Sub

    ''' <summary>
    ''' Any display other than pickup counts as reset. UpdateGraph gets the default reset method 0
    ''' (Inverse) here, and GetResetGraphPoints later corrects the axis titles for the actual
    ''' method.
    ''' </summary>
    Protected Sub DisplayChanged()
        If GetChecked("uiDisplayPickup") Then
            _isReset = False
        Else
            _isReset = True
        End If
        UpdateGraph(_isReset)
    End Sub

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        View.ShowFunctionDisabledMessage(DisabledByDeviceSettingsMessage, String.Empty, True)
    End Sub

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        Return FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.SummingPointOELAndTakeover)
    End Function

    Private Sub _VarLimiterController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        ' Get the ZedGrapgh control
        _graphControl = CType(View.ControlTable("ZedGraph"), BaslerZedGraphControl)

        ' Create the graph, and set the scaling and axis to linear
        GraphHandler.CreateGraph(View, _graphControl, MLString.ml_string(18243, "Takeover OEL"), MLString.ml_string(18244, "Time {secs}"), -60, 60, MLString.ml_string(18245, "OEL Current Level {A}"), "0.00")

        With _graphControl
            .GraphPane.YAxis.Type = AxisType.Linear
            .GraphPane.XAxis.Type = AxisType.Linear
            .GraphPane.XAxis.MinorGrid.IsVisible = False
            .GraphPane.YAxis.MinorGrid.IsVisible = False
        End With

    End Sub

    ''' <summary>
    ''' DisplayChanged must run before DrawCurve so that _isReset already reflects the new radio
    ''' choice when the points are generated.
    ''' </summary>
    Protected Overrides Sub ControlClick(ByVal sender As Object, ByVal e As System.EventArgs)
        MyBase.ControlClick(sender, e)
        Select Case CType(sender, Control).Name
            Case "uiShowOffline", "uiShowOnline", "uiDisplayPickup", "uiDisplayReset"
                DisplayChanged()
                DrawCurve()
            Case Else
                ' Do nothing
        End Select
    End Sub

    ' Redraw the curve if values are changed
    Protected Overrides Sub ControlValidated(ByVal sender As Object, ByVal e As System.EventArgs)

        MyBase.ControlValidated(sender, e)

        ' Only a change to a low level moves the limits of its high level; validating the high
        ' level itself just redraws.
        Select Case CType(sender, Control).Name
            Case "uiPriOffLowLevel"
                SetMinMax(_view.uiPriOffLowLevel, _view.uiPriOffHighLevel)
            Case "uiPriOnLowLevel"
                SetMinMax(_view.uiPriOnLowLevel, _view.uiPriOnHighLevel)
        End Select
        ' The curve is redrawn after every validated control, whether or not that control feeds
        ' the graph.
        DrawCurve()
        ' Inform the title bar that a settings control has the focus
        NotifySettingControlHasFocus(View, CType(View, ContainerControl).ActiveControl)
    End Sub

    Public Overrides Function IsControlPrintable(ctl As System.Windows.Forms.Control) As Boolean
        ' Children of the radio container are left out of printing; every other control is decided
        ' by the base class.
        If ctl.Parent IsNot Nothing AndAlso ctl.Parent.Name = "DisplayRadioControlContainer" Then
            Return False
        End If
        Return MyBase.IsControlPrintable(ctl)
    End Function
#End Region

#Region "Private Functions"
#Region "Graph Functions"
    ''' <summary>
    ''' The order is axis text, display mode, curve, then the high-level limits for both sets, and
    ''' finally the layout.
    ''' </summary>
    Private Sub TakeControlsUpdated(initializedState As Boolean) Handles MyBase.ControlsUpdated
        UpdateAxisText()
        DisplayChanged()
        DrawCurve()
        SetMinMax(_view.uiPriOffLowLevel, _view.uiPriOffHighLevel)
        SetMinMax(_view.uiPriOnLowLevel, _view.uiPriOnHighLevel)
        SetLeft(New String() {_view.ZedGraph.Name, _view.DisplayRadioControlContainer.Name}, New String() {_view.uiConfigurationGroup.Name, _view.PrimaryGroupBox.Name}, 16)
    End Sub

    ''' <summary>
    ''' resetMethod only matters when isReset is true. Integrating gets time-against-time titles,
    ''' and every other method gets time against multiple of pickup. For pickup, the Y title comes
    ''' from UpdateAxisText and the X axis is time.
    ''' </summary>
    Private Sub UpdateGraph(ByVal isReset As Boolean, Optional ByVal resetMethod As Integer = 0)
        If isReset Then
            If resetMethod = ResetType.Integrating Then
                _graphControl.GraphPane.YAxis.Title.Text = MLString.ml_string(18246, "Reset Time {secs}")
                _graphControl.GraphPane.XAxis.Title.Text = MLString.ml_string(18247, "Pickup Time {secs}")
            Else
                _graphControl.GraphPane.YAxis.Title.Text = MLString.ml_string(18244, "Time {secs}")
                _graphControl.GraphPane.XAxis.Title.Text = MLString.ml_string(4174, "Multiple of Pick-Up (xPU)")
            End If
        Else
            UpdateAxisText()
            _graphControl.GraphPane.XAxis.Title.Text = MLString.ml_string(18244, "Time {secs}")
        End If
    End Sub

    ''' <summary>
    ''' Both the offline and the online curves use the unit of the offline low level control for the
    ''' Y title.
    ''' </summary>
    Private Sub UpdateAxisText()
        'Update Y Axis with Base Unit, so the graph can adustest to it.
        Dim lowLevel As INumericControl = CType(View.ControlTable("uiPriOffLowLevel"), INumericControl)
        Dim unit = MLString.ml_string(18328, "OEL Current Level")
        _graphControl.GraphPane.YAxis.Title.Text = String.Format("{0} ({1})", unit, lowLevel.Unit)
    End Sub

    ''' <summary>
    ''' One point list is built for whichever set GenerateGraphPoints picked. It is drawn blue if
    ''' the offline radio is checked and lime green if the online one is. An empty list, as after a
    ''' caught error, leaves the graph cleared.
    ''' </summary>
    Private Sub DrawCurve()
        If _view IsNot Nothing Then
            Dim pointPairList = GenerateGraphPoints()
            GraphHandler.ClearGraph(_graphControl)

            If _view.uiShowOffline.Checked And pointPairList.Count > 0 Then
                GraphHandler.AddCurve(_graphControl, pointPairList, Color.Blue)
            End If

            If _view.uiShowOnline.Checked And pointPairList.Count > 0 Then
                GraphHandler.AddCurve(_graphControl, pointPairList, Color.LimeGreen)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Inverse builds 100 points, with the multiple of pickup x running from 0 up to about 0.99 and
    ''' time resetCoeff·TD/(1 − x²). For example, resetCoeff 1 and time dial 2 give 2 at x 0 and
    ''' 2/0.75 ≈ 2.67 at x 0.5. Integrating reuses the pickup builder in its straight-line mode, and
    ''' Instantaneous draws a flat zero line from 0 to 100. Any other index, such as −1 for no
    ''' selection, returns an empty list.
    ''' </summary>
    Private Function GetResetGraphPoints(ByVal lowLevel As Double, ByVal highLevel As Double, ByVal timeDial As Double,
                                         ByVal resetCoeff As Double, ByVal resetMethod As Integer) As PointPairList
        Dim list As New PointPairList
        Dim coeff As Double = 0

        'Create array
        Dim pointCount As Integer = 100
        Dim xPu(pointCount - 1) As Double
        Dim DataX(pointCount - 1) As Double

        Select Case resetMethod
            Case ResetType.Inverse
                For index As Integer = 0 To pointCount - 1
                    xPu(index) = coeff
                    ' The x values stop short of 1, where the denominator would reach zero.
                    DataX(index) = resetCoeff * timeDial / (1 - coeff ^ 2)
                    coeff = coeff + 0.01
                Next index
                list.Add(xPu, DataX)
            Case ResetType.Integrating
                list = GetPickupGraphPoints(lowLevel, highLevel, timeDial, True)
            Case ResetType.Instantaneous
                list.Add(coeff, 0)
                list.Add(pointCount, 0)
            Case Else
                ' Do nothing
        End Select
        ' Runs after the points are built so the axis titles match the actual reset method rather
        ' than the default used by DisplayChanged.
        UpdateGraph(_isReset, resetMethod)
        Return list
    End Function

    Private Function GetPickupGraphPoints(ByVal lowLevel As Double, ByVal highLevel As Double, ByVal timeDial As Double, Optional ByVal isIntegrating As Boolean = False) As PointPairList
        Dim list As New PointPairList
        Dim pickupLevel, deltaTime, lockoutTime, dataValue As Double
        Dim timeStep As Single
        Dim xPu(), DataY() As Double
        Dim tmax, Count As Integer

        ' The pickup level is the low level divided by 1.03; for example, a low level of 10.3
        ' gives a pickup level of 10.
        pickupLevel = lowLevel / CurveConstants.ASYMPT
        ' deltaTime is the formula's trip time at M = ASYMPT. With these constants the denominator
        ' is about −0.0392, giving roughly 2,448 × time dial seconds, after which the curve is
        ' held at the low level.
        deltaTime = CSng(CurveConstants.A_TERM * timeDial / (CurveConstants.B_TERM + Math.Sqrt(CurveConstants.C_TERM + CurveConstants.D_TERM * CurveConstants.ASYMPT)))
        timeStep = CSng(0.01 * deltaTime)
        ' Because timeStep is 1% of deltaTime, tmax is at least 105 for any time dial, extended as
        ' needed for the DELTA steps to reach 1.05 times deltaTime. A time dial of 0 makes this
        ' 0/0. The exception is caught in GenerateGraphPoints and nothing is drawn.
        tmax = Math.Max(CInt(deltaTime * 1.05 / timeStep), CInt(deltaTime * 1.05 / CurveConstants.DELTA))
        ReDim xPu(tmax), DataY(tmax)

        If pickupLevel = 0 Then
            lockoutTime = 0
            DataY(0) = 0
        Else
            ' lockoutTime is the trip time at M = high/pickup. When SetMinMax's 2.48 cap applies,
            ' M stays at or below 2.48 × 1.03 ≈ 2.554, just under C/−D ≈ 2.559, which keeps the
            ' square-root argument positive. At that limit lockoutTime is about 5.9 × time dial.
            lockoutTime = CSng(CurveConstants.A_TERM * timeDial / (CurveConstants.B_TERM + Math.Sqrt(CurveConstants.C_TERM + CurveConstants.D_TERM * (highLevel / pickupLevel))))
            ' Point 0 sits at time 0 and shows the high level, or 0 when the pickup level is 0.
            DataY(0) = highLevel
        End If

        ' Integrating mode plots time against time (y = x) from 20 s in 20 s steps, keeping point
        ' 0 from above.
        If isIntegrating Then
            For Count = 1 To tmax
                xPu(Count) = Count * CurveConstants.DELTA
                DataY(Count) = xPu(Count)
            Next
            list.Add(xPu, DataY)
        Else
            For Count = 1 To tmax
                xPu(Count) = Count * CurveConstants.DELTA
                ' Inverts the formula to M = (C − (A·TD/t − B)²)/(−D), the multiple of pickup that
                ' trips in time t, then scales M by the pickup level.
                dataValue = CSng((CurveConstants.C_TERM - (CurveConstants.A_TERM * timeDial / xPu(Count) - CurveConstants.B_TERM) ^ 2) / -CurveConstants.D_TERM)
                DataY(Count) = dataValue * pickupLevel
                ' Before lockoutTime the curve is held at the high level and after deltaTime at
                ' the low level; only between them is the computed value kept.
                If xPu(Count) < lockoutTime Then
                    DataY(Count) = highLevel
                ElseIf xPu(Count) > deltaTime Then
                    DataY(Count) = lowLevel
                End If
            Next
            list.Add(xPu, DataY)
        End If

        Return list
    End Function

    Private Function GenerateGraphPoints() As PointPairList
        Dim pointList As New PointPairList
        ' The offline values are used whenever the offline radio is checked, otherwise the online
        ' ones.
        Dim isOffline As Boolean = _view.uiShowOffline.Checked
        Try
            Dim lowLevel As Double = 0.0
            Dim highLevel As Double = 0.0
            Dim timeDial As Double = 0.0
            Dim resetCoeff As Double = 0.0
            Dim resetMethod As Integer = 0

            If isOffline Then
                ' Text is converted to Double implicitly. Text that is not a number throws, the
                ' error is logged below, and an empty list is returned so nothing is drawn.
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

            If _view Is Nothing Then
                Return pointList
            End If

            If _isReset Then
                pointList = GetResetGraphPoints(lowLevel, highLevel, timeDial, resetCoeff, resetMethod)
            Else
                pointList = GetPickupGraphPoints(lowLevel, highLevel, timeDial)
            End If
        Catch ex As Exception
            Log.Error(ex)
        End Try
        Return pointList
    End Function
#End Region

#Region "Set Lower and Upper Limit"
    ' OEL Current level Upper limit = 2.48 * OEL Current level Lower limit
    Private Sub SetMinMax(ByRef LowlevelCtl As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel, ByRef HighLevelCtl As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel)
        Dim lowerDevData As Double
        Dim decimalPlacesOfInc As Integer
        Dim highLevelAttribute As Basler.IXSATRO.DataLibrary.ElementAttribute
        highLevelAttribute = HighLevelCtl.ElementAttributes(HighLevelCtl.ConfigurationMembership)
        If Double.TryParse(LowlevelCtl.DeviceData, lowerDevData) AndAlso lowerDevData <> 0 Then
            ' Counts the decimal places of the increment: "0.01" has length 4 with the point at
            ' position 2, giving 2, and an increment without a point gives 0.
            decimalPlacesOfInc = If(InStr(HighLevelCtl.DeviceNumIncrement, ".") = 0, 0, HighLevelCtl.DeviceNumIncrement.Length - InStr(HighLevelCtl.DeviceNumIncrement, "."))
            If decimalPlacesOfInc < 0 Then
                decimalPlacesOfInc = 0
            End If
            HighLevelCtl.DeviceNumMin = lowerDevData
            ' Example: a low of 4.0 with increment "0.1" gives 4.0 × 2.48 = 9.92, which rounds
            ' to 9.9. The result is capped at the attribute maximum.
            HighLevelCtl.DeviceNumMax = Math.Min(highLevelAttribute.Maximum.Value, Math.Round(lowerDevData * CurveConstants.MAX_IMAX_IMIN_RATIO, decimalPlacesOfInc))
        Else
            ' With an unparsable or zero low level, the high level falls back to the full range of
            ' its element attribute.
            HighLevelCtl.DeviceNumMin = highLevelAttribute.Minimum.ToString()
            HighLevelCtl.DeviceNumMax = highLevelAttribute.Maximum.ToString()
        End If
        ' A high level outside the new range is reset to the range's minimum, which is the low
        ' level itself whenever the low level is set.
        If (CDbl(HighLevelCtl.DeviceData) < CDbl(HighLevelCtl.DeviceNumMin)) Or (CDbl(HighLevelCtl.DeviceData) > CDbl(HighLevelCtl.DeviceNumMax)) Then
            Me.SetValue(HighLevelCtl.Name, HighLevelCtl.DeviceNumMin, True, False)
        End If
    End Sub
#End Region
#End Region

End Class
