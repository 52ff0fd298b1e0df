Imports System.Math
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.ScreenLibrary

''' <summary>
''' Plots the takeover pickup or reset curve for the selected primary/secondary and offline/online
''' settings, and keeps each high threshold between its pickup and 2.48 times it.
''' </summary>
Public Class TakeoverController
    Inherits AppController

#Region "Declarations"

    Structure CurveConstants
        Public Count As Integer
        ''' <summary>
        ''' Terms of Time = (A * TimeDial) / (B + Sqrt(C + D * ratio)); the pickup points invert
        ''' this to get the ratio at each time.
        ''' </summary>
        Public Const A_TERM As Single = -95.908F
        Public Const B_TERM As Single = -17.165F
        Public Const C_TERM As Single = 490.864F
        Public Const D_TERM As Single = -191.816F
        Public Const ASYMPT As Single = 1.03F
        Public Const DELTA As Single = 20F
        ''' <summary>
        ''' Under this cap the square root argument stays positive: 490.864 - 191.816 * 2.48 * 1.03
        ''' is about 0.88. Beyond about 2.485 times the pickup it turns negative and Sqrt gives NaN.
        ''' </summary>
        Public Const MAX_IMAX_IMIN_RATIO As Single = 2.48F
    End Structure

    ''' <summary>
    ''' Reset mehods in the TakeoverView combo box
    ''' </summary>
    Enum ResetType
        ''' <summary>
        ''' The order must follow the combo box items, because SelectedIndex is compared directly
        ''' against these values.
        ''' </summary>
        Inverse
        Integrating
        Instantaneous
    End Enum

    Private WithEvents _graphControl As BaslerZedGraphControl
    Private WithEvents _view As TakeoverView
    Private _app As IRegulation
    ''' <summary>
    ''' Set by DisplayChanged and read when points are generated, so DisplayChanged has to run
    ''' before DrawCurve.
    ''' </summary>
    Private _isReset As Boolean

#End Region

#Region " Eventhandlers "


    Private Sub _graphControl_ContextMenuBuilder(ByVal sender As ZedGraph.ZedGraphControl, ByVal menuStrip As System.Windows.Forms.ContextMenuStrip, ByVal mousePt As System.Drawing.Point, ByVal objState As ZedGraph.ZedGraphControl.ContextMenuObjectState) Handles _graphControl.ContextMenuBuilder
        Utilities.ZGphUtils.Menu.SetMenuToPrintCopyAndSave(menuStrip)
    End Sub

#End Region

#Region " Overridables "

    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' Both casts come before MyBase.Initialize; handlers here such as TakeControlsUpdated and
        ' PerUnitCurrentConversion dereference _view and _app.
        _view = DirectCast(View, TakeoverView)
        _app = DirectCast(app, IRegulation)

        MyBase.Initialize(app, viewNameSuffix, viewText)
        _view.uiTitle.Text = viewText
        'TakeoverView has a zed graph which isn't made part of the controls
        'table by the autogen process.  So grab it from the view and tag it on.
        _graphControl = DirectCast(View.ControlTable("Zedgraph"), BaslerZedGraphControl)

        With _graphControl
            .IsEnableHZoom = True
            .IsEnableHPan = True
            .IsShowContextMenu = True
            .IsShowPointValues = False
        End With

        ' ControlClick lists each of these names, so a new display option has to be added in both
        ' places.
        AddHandler _view.uiDisplayPrimary.Click, AddressOf ControlClick
        AddHandler _view.uiDisplaySecondary.Click, AddressOf ControlClick
        AddHandler _view.uiShowOffline.Click, AddressOf ControlClick
        AddHandler _view.uiShowOnline.Click, AddressOf ControlClick
        AddHandler _view.uiDisplayPickup.Click, AddressOf ControlClick
        AddHandler _view.uiDisplayReset.Click, AddressOf ControlClick

    End Sub

    Private Sub Me_InitViewUpdated() Handles Me.InitViewUpdated
        SetLeft(New String() {"ZedGraph", "DisplayRadioControlContainer"}, New String() {"PrimaryGroupBox"}, 32)
    End Sub

#End Region

#Region " Display Changed"

    ''' <summary>
    ''' Handle changes to the display radio controls
    ''' </summary>
    ''' <remarks></remarks>
    Protected Sub DisplayChanged()
        ' Any state other than the pickup radio being checked counts as reset mode.
        If GetChecked("uiDisplayPickup") Then
            _isReset = False
        Else
            _isReset = True
        End If

        ' No reset method is passed, so the titles first follow the Inverse branch;
        ' GetResetGraphPoints then relabels them for the selected method.
        UpdateGraph(_isReset)
    End Sub

#End Region

#Region " Take Controller "

    Private Sub _VarLimiterController_AutoGenControlsAdded() Handles Me.AutoGenControlsAdded

        InitPrimaryConversions()

        _graphControl = DirectCast(View.ControlTable("ZedGraph"), BaslerZedGraphControl)

        'Set up the zgc window
        GraphHandler.CreateGraph(Me.View, _graphControl, MLString.ml_string(7992, "Takeover OEL"), MLString.ml_string(7031, "Time {secs}"), -60, _
                                 60, MLString.ml_string(7033, "OEL Current Level {A}"), "0.00")

        'Change the axis' to a linear axis
        _graphControl.GraphPane.YAxis.Type = ZedGraph.AxisType.Linear
        _graphControl.GraphPane.XAxis.Type = ZedGraph.AxisType.Linear

        'Hide the minor grid lines
        _graphControl.GraphPane.XAxis.MinorGrid.IsVisible = False
        _graphControl.GraphPane.YAxis.MinorGrid.IsVisible = False

    End Sub

    ''' <summary>
    ''' Updates the graph when one of the display options is clicked.
    ''' </summary>
    ''' <param name="sender">The control raising the event</param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub ControlClick(ByVal sender As Object, ByVal e As EventArgs)

        MyBase.ControlClick(sender, e)

        ' DirectCast throws if the sender is not a Control.
        Select Case DirectCast(sender, Control).Name
            Case "uiDisplayPrimary", "uiDisplaySecondary", "uiShowOffline", "uiShowOnline", "uiDisplayPickup", "uiDisplayReset"
                'A display category changed; update the graph 
                DisplayChanged()
                ' Has to follow DisplayChanged, which sets the _isReset flag that this draw reads.
                DrawCurve()
            Case Else
                Exit Select

        End Select
    End Sub

    Protected Overrides Sub ControlValidated(ByVal sender As Object, ByVal e As System.EventArgs)

        MyBase.ControlValidated(sender, e)

        'Redefine the high level so that the user cannot enter a value greater than 2.48 times the picutp value
        'Also make sure that the low threshold can never be higher than the high threshold,
        'especially when the thresholds are linked.
        Select Case DirectCast(sender, Control).Name
            ' Only a pickup edit rebinds its paired high threshold; an edit of the high value is
            ' checked against limits that are already set.
            Case "uiPriOffLowLevel"
                SetMinMax(_view.uiPriOffLowLevel, _view.uiPriOffHighLevel)
            Case "uiPriOnLowLevel"
                SetMinMax(_view.uiPriOnLowLevel, _view.uiPriOnHighLevel)
            Case "uiSecOffLowLevel"
                SetMinMax(_view.uiSecOffLowLevel, _view.uiSecOffHighLevel)
            Case "uiSecOnLowLevel"
                SetMinMax(_view.uiSecOnLowLevel, _view.uiSecOnHighLevel)
            Case Else
                'There is nothing extra to do in this case
                Exit Select
        End Select

        DrawCurve()
        Me.NotifySettingControlHasFocus(Me.View, DirectCast(Me.View, ContainerControl).ActiveControl)

    End Sub

    Public Overrides Function IsControlPrintable(ByVal ctl As System.Windows.Forms.Control) As Boolean
        If ctl.Parent IsNot Nothing AndAlso ctl.Parent.Name = "DisplayRadioControlContainer" Then
            'don't print the radio buttons.
            Return False
        Else
            Return MyBase.IsControlPrintable(ctl)
        End If

    End Function

    ''' <summary>
    ''' Reapplies the limits for all four pairs because any of the device values may have changed.
    ''' DisplayChanged again runs before DrawCurve.
    ''' </summary>
    Private Sub TakeControlsUpdated(ByVal initializedState As Boolean) Handles Me.ControlsUpdated
        UpdateAxisText()

        'Update when coming online
        DisplayChanged()
        DrawCurve()

        SetMinMax(_view.uiPriOffLowLevel, _view.uiPriOffHighLevel)
        SetMinMax(_view.uiPriOnLowLevel, _view.uiPriOnHighLevel)
        SetMinMax(_view.uiSecOffLowLevel, _view.uiSecOffHighLevel)
        SetMinMax(_view.uiSecOnLowLevel, _view.uiSecOnHighLevel)
    End Sub

    ''' <summary>
    ''' resetMethod defaults to 0, which is ResetType.Inverse.
    ''' </summary>
    Private Sub UpdateGraph(ByVal isReset As Boolean, Optional ByVal resetMethod As Integer = 0)

        'Update the graph axis' labels or reset them back to their original text.
        If isReset Then
            If resetMethod = ResetType.Integrating Then

                _graphControl.GraphPane.YAxis.Title.Text = MLString.ml_string(7029, "Reset Time {secs}")
                _graphControl.GraphPane.XAxis.Title.Text = MLString.ml_string(7030, "Pickup Time {secs}")
            Else
                _graphControl.GraphPane.YAxis.Title.Text = MLString.ml_string(7031, "Time {secs}")
                _graphControl.GraphPane.XAxis.Title.Text = MLString.ml_string(7032, "Multiple of Pick-Up (xPU)")
            End If
        Else
            Me.UpdateAxisText()
            _graphControl.GraphPane.XAxis.Title.Text = MLString.ml_string(7031, "Time {secs}")
        End If
    End Sub

    ''' <summary>
    ''' The unit comes from uiPriOffLowLevel alone; all eight level controls share one per-unit
    ''' conversion.
    ''' </summary>
    Private Sub UpdateAxisText()
        'Get the yaxis unit (unique because it may be primary or secondary units)
        Dim numctl As INumericControl = DirectCast(View.ControlTable("uiPriOffLowLevel"), INumericControl)

        'Update the y title with the quantity and the unit text
        _graphControl.GraphPane.YAxis.Title.Text = String.Format( _
            "{0} ({1})", MLString.ml_string(7993, "OEL Current Level"), numctl.Unit)
    End Sub


#Region " Draw Curve "

    ''' <summary>
    ''' Some wrapping functions for plotting the graph
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DrawCurve()
        If _view IsNot Nothing Then
            Dim pointList As ZedGraph.PointPairList = GenerateGraphPoints()

            'Always start with a blank graph
            GraphHandler.ClearGraph(_graphControl)

            ' Offline and online draw the same point list; GenerateGraphPoints picks which
            ' settings fill it from uiShowOffline alone.
            If (_view.uiShowOffline.Checked And (pointList.Count > 0)) Then
                GraphHandler.AddCurve(_graphControl, pointList, Color.Blue)
            End If

            If (_view.uiShowOnline.Checked And (pointList.Count > 0)) Then
                GraphHandler.AddCurve(_graphControl, pointList, Color.LimeGreen)
            End If

        End If

    End Sub

#End Region

#Region " Get Graph Points "

    
    ''' <summary>
    ''' Returns points representing a reset mode function
    ''' </summary>
    ''' <param name="lowLevel">The lowThreshold</param>
    ''' <param name="timeDial">the time Dial Value</param>
    ''' <param name="resetCoeff">needed for inverse reset</param>
    ''' <param name="resetMethod"></param>
    ''' <returns>A point pair list</returns>
    ''' <remarks></remarks>
    Private Function GetResetGraphPoints(ByVal lowLevel As Double, ByVal highLevel As Double, _
                                        ByVal timeDial As Double, _
                                        ByVal resetCoeff As Double, ByVal resetMethod As Integer) _
        As ZedGraph.PointPairList
        Dim pointList As New ZedGraph.PointPairList()
        Dim m As Double = 0
        Dim maxNumPoints As Integer = 100
        Dim currentMult(maxNumPoints - 1) As Double
        Dim timeResult(maxNumPoints - 1) As Double
        Dim i As Integer


        With pointList
            Select Case resetMethod
                Case ResetType.Inverse
                    'Time = (resetCoeff * timeDial)/(1- mult^2)
                    For i = 0 To maxNumPoints - 1
                        currentMult(i) = m
                        ' m runs from 0 to 0.99 in steps of 0.01, so 1 - m^2 stays above zero. For
                        ' example, resetCoeff 1, timeDial 2 and m 0.5 give 2 / 0.75, about 2.67 s.
                        timeResult(i) = (resetCoeff * timeDial) / (1 - Math.Pow(m, 2))
                        m = m + 0.01
                    Next
                    .Add(currentMult, timeResult)
                Case ResetType.Integrating
                    ' Integrating reset reuses the pickup routine in its integrating mode, which
                    ' plots a straight line through the origin.
                    pointList = GetPickupGraphPoints(lowLevel, highLevel, timeDial, True)
                Case ResetType.Instantaneous
                    'Replace x with zero because the time returned is always zero,
                    'regardless of the current mult.
                    .Add(m, 0) 'First point
                    ' Gives a flat line at zero time from x 0 to x 100.
                    .Add(maxNumPoints, 0) 'Second point
            End Select
        End With

        ' Runs on every reset draw so that the axis titles follow the selected method.
        UpdateGraph(_isReset, resetMethod)

        Return pointList

    End Function

    ''' <summary>
    ''' Returns points representing a Pickup mode function of a takeover
    ''' </summary>
    ''' <param name="lowLevel"></param>
    ''' <param name="timeDial">The dial value of the time dial in seconds</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetPickupGraphPoints(ByVal lowLevel As Double, ByVal highLevel As Double, _
                                         ByVal timeDial As Double, _
                                         Optional ByVal isIntegrating As Boolean = False) As ZedGraph.PointPairList
        Dim pointList As New ZedGraph.PointPairList()
        Dim pickupMultiple As Double
        ' Dividing by the asymptote makes highLevel / min equal IMAX/IMIN * AS in the formula.
        Dim min As Double = lowLevel / CurveConstants.ASYMPT
        Dim maxThreshold As Double
        Dim minThreshold As Double
        Dim interval As Single
        Dim maxPointCount As Integer
        Dim currentMult As Integer


        'Start at zero and end at the max threshold.
        'Get End Point
        maxThreshold = CSng(CurveConstants.A_TERM * timeDial / (CurveConstants.B_TERM + Sqrt(CurveConstants.C_TERM + CurveConstants.D_TERM * CurveConstants.ASYMPT)))

        'The start SHOULD be zero
        interval = 0.01 * maxThreshold
        ' With the ratio term equal to ASYMPT, maxThreshold is about 2447 times the time dial. The
        ' interval is 1% of it, so the count is at least 105 for a nonzero dial, and x runs from 20
        ' in steps of 20, extended as needed to reach 1.05 times maxThreshold. A zero dial makes
        ' this 0/0, the Integer conversion throws, and GenerateGraphPoints logs the error and
        ' draws nothing.
        maxPointCount = Max(CType(maxThreshold * 1.05 / interval, Integer), CType(maxThreshold * 1.05 / CurveConstants.DELTA, Integer))

        'Declare two arrays. 
        Dim mults(maxPointCount) As Double, currentLevels(maxPointCount) As Double

        'Get first point of graph.
        If min = 0 Then
            ' A zero pickup makes min zero, which would divide by zero in the ratio below.
            minThreshold = 0
            currentLevels(0) = 0 'The graph starts at zero and jumps out to the high threshold
        Else
            ' This is the time at which the curve leaves the high threshold. For high = 2 × low
            ' the ratio is 2.06, giving about 12.99 × timeDial s.
            minThreshold = CSng(CurveConstants.A_TERM * _
                timeDial / (CurveConstants.B_TERM + Sqrt(CurveConstants.C_TERM _
                    + CurveConstants.D_TERM * (highLevel / min))))
            currentLevels(0) = highLevel
        End If

        'Different calcs for different reset mode
        If isIntegrating Then
            'If not there were a bug. Time goes without no changes 
            'in the current to the max pickup.
            For currentMult = 1 To maxPointCount
                'Fill y values with multpliers
                mults(currentMult) = currentMult * 20.0F
                'Copy and fill x with times
                currentLevels(currentMult) = mults(currentMult)
            Next

            'Plot the points
            pointList.Add(mults, currentLevels)

        Else
            'Find Y values
            For currentMult = 1 To maxPointCount
                'Fill y values with multpliers
                mults(currentMult) = currentMult * 20.0F

                ' The time formula solved for the ratio at time mults(currentMult), cut to single
                ' precision by CSng. With timeDial 1 at 20 s the ratio is about 1.761.
                pickupMultiple = CSng((CurveConstants.C_TERM - _
                                  Pow((CurveConstants.A_TERM * timeDial) / (mults(currentMult)) _
                                      - CurveConstants.B_TERM, 2)) / -CurveConstants.D_TERM)

                ' Continuing the example: with low 1, min is 1/1.03 and the level is about 1.710.
                currentLevels(currentMult) = pickupMultiple * min


                'The pickup time has to match the min threshold when it is equal to highLevel/lowLevel
                'And the max threshold.
                If mults(currentMult) < minThreshold Then
                    ' The curve is flat at the high threshold before minThreshold and at the
                    ' pickup beyond maxThreshold; the inverse curve shows only between them.
                    currentLevels(currentMult) = highLevel
                ElseIf (mults(currentMult) > maxThreshold) Then
                    currentLevels(currentMult) = lowLevel
                End If

            Next

            'Plot the points
            pointList.Add(mults, currentLevels)
        End If

        Return pointList

    End Function

    ''' <summary>
    ''' A CDbl failure on an empty or non-numeric field is caught and logged, and an empty list is
    ''' returned, so DrawCurve adds no curve.
    ''' </summary>
    Private Function GenerateGraphPoints() As ZedGraph.PointPairList
        '        Time = (A * TimeDial) / (B + Sqrt(C + D * (IMAX/IMIN * AS)))
        '        A = -95.908
        '        B = -17.165
        '        C = 490.864
        '        D = -191.816
        '        IMAX = <model settable 1 to 2.48 times pickup >
        '        IMIN = <model settable 1%-100% of IMAX >
        '        Delta = 20  
        Dim graphPointList As New ZedGraph.PointPairList
        Dim displayOffline As Boolean = _view.uiShowOffline.Checked

        Try

            Dim lowLevel As Double = 0
            Dim highLevel As Double = 0
            Dim timeDial As Double = 0
            Dim resetCoeff As Double = 0
            Dim resetMethod As Integer = 0

            'set the low and high thresholds
            If _view.uiDisplayPrimary.Checked Then

                If displayOffline Then
                    lowLevel = CDbl(_view.uiPriOffLowLevel.Text())
                    highLevel = CDbl(_view.uiPriOffHighLevel.Text())
                    timeDial = CDbl(_view.uiPriOffTimeDial.Text)
                    resetCoeff = CDbl(_view.uiPriOffResetCoeff.Text)
                    ' A SelectedIndex of -1 matches no reset branch and yields an empty list.
                    resetMethod = _view.uiPriOffResetMethod.SelectedIndex
                Else
                    lowLevel = CDbl(_view.uiPriOnLowLevel.Text())
                    highLevel = CDbl(_view.uiPriOnHighLevel.Text())
                    timeDial = CDbl(_view.uiPriOnTimeDial.Text)
                    resetCoeff = CDbl(_view.uiPriOnResetCoeff.Text)
                    resetMethod = _view.uiPriOnResetMethod.SelectedIndex
                End If
            Else
                If displayOffline Then
                    lowLevel = CDbl(_view.uiSecOffLowLevel.Text())
                    highLevel = CDbl(_view.uiSecOffHighLevel.Text())
                    timeDial = CDbl(_view.uiSecOffTimeDial.Text)
                    resetCoeff = CDbl(_view.uiSecOffResetCoeff.Text)
                    resetMethod = _view.uiSecOffResetMethod.SelectedIndex

                Else
                    lowLevel = CDbl(_view.uiSecOnLowLevel.Text())
                    highLevel = CDbl(_view.uiSecOnHighLevel.Text())
                    timeDial = CDbl(_view.uiSecOnTimeDial.Text)
                    resetCoeff = CDbl(_view.uiSecOnResetCoeff.Text)
                    resetMethod = _view.uiSecOnResetMethod.SelectedIndex
                End If
            End If

            'If the view is nothing, just draw the graph and return an empty point list.
            If _view Is Nothing Then
                Return graphPointList
            End If

            If _isReset Then
                graphPointList = GetResetGraphPoints(lowLevel, highLevel, timeDial, resetCoeff, resetMethod)
            Else
                graphPointList = GetPickupGraphPoints(lowLevel, highLevel, timeDial)

            End If

        Catch ex As Exception
            Log.Error(ex)
        End Try

        Return graphPointList

    End Function

#End Region

#End Region

#Region " Base Setting Controller "

    ''' <summary>
    ''' All eight thresholds share this conversion, so they display in the same unit.
    ''' </summary>
    Private Sub InitPrimaryConversions()
        'Register conversions with the base class
        AddPUDisplayUnit(New String() {"uiPriOffLowLevel", "uiPriOffHighLevel",
                                       "uiPriOnLowLevel", "uiPriOnHighLevel",
                                       "uiSecOffLowLevel", "uiSecOffHighLevel",
                                       "uiSecOnLowLevel", "uiSecOnHighLevel"},
                                        AddressOf PerUnitCurrentConversion)
    End Sub

    'Convert currents from the per unit display to secondary unit settings and back
    Private Function PerUnitCurrentConversion(ByVal controlName As String, ByVal e As SpecialConversionEventArgs) As Double
        ' Per-unit values are based on the rated secondary current.
        Dim ratedCurrent As Double = _app.GetRatedCurrent(IRegulation.RatingType.Field)
        Return SettingDisplayFunctions.PerUnitConversion_PrimaryBase(e.Value, ratedCurrent, e.Undo)
    End Function

    ''' <summary>
    ''' Sets the mininum and maximum value for the high threshold.
    ''' </summary>
    ''' <param name="LowlevelCtl"></param>
    ''' <param name="HighLevelCtl"></param>
    ''' <remarks>The maximum value allowed for the high threshold is 2.48 times the pickup.
    ''' The low threshold can never be higher than the high threshold.</remarks>
    Private Sub SetMinMax(ByRef LowlevelCtl As NumericTextBoxAndLabel, ByRef HighLevelCtl As NumericTextBoxAndLabel)

        Dim pickupLevel As Double
        Dim decimalPlaces As Integer

        'Determine if the pickup has a valid value.
        If Double.TryParse(LowlevelCtl.DeviceData, pickupLevel) AndAlso _
            pickupLevel <> 0 Then

            'The maximum high threshold is based on the pickup.

            'The increment determines the number of decimal places
            decimalPlaces = If(InStr(HighLevelCtl.DeviceNumIncrement, ".") = 0, 0, HighLevelCtl.DeviceNumIncrement.Length - _
                InStr(HighLevelCtl.DeviceNumIncrement, "."))
            ' The decimal count is the increment length minus the 1-based position of the point;
            ' for "0.01" that is 4 - 2 = 2.
            If decimalPlaces < 0 Then
                decimalPlaces = 0
            End If

            'set the maximum high threshold.
            HighLevelCtl.DeviceNumMin = CStr(pickupLevel)
            ' Rounding to the increment's places. For example, pickup 1.234 with "0.01" gives
            ' 3.06032, rounded to 3.06.
            HighLevelCtl.DeviceNumMax = CStr(Round(pickupLevel * CurveConstants.MAX_IMAX_IMIN_RATIO, decimalPlaces))
        Else
            'The Pickup is not a valid number, set the Thresholds back to the 
            'default max 
            Dim NumericAttributes = DirectCast(HighLevelCtl.ElementAttributes(HighLevelCtl.ConfigurationMembership), ElementAttribute)
            ' A zero or unparsable pickup falls back to the element's configured limits.
            HighLevelCtl.DeviceNumMin = NumericAttributes.Minimum.ToString()
            HighLevelCtl.DeviceNumMax = NumericAttributes.Maximum.ToString()
        End If

        'Make sure the two device values aren't out of range

        If (CDbl(HighLevelCtl.DeviceData) < CDbl(HighLevelCtl.DeviceNumMin) Or _
            CDbl(HighLevelCtl.DeviceData) > CDbl(HighLevelCtl.DeviceNumMax)) Then

            ' An out-of-range high value is set to the minimum, which is the pickup, even when it
            ' was above the maximum.
            SetValue(HighLevelCtl.Name, HighLevelCtl.DeviceNumMin, True, False)
        End If

    End Sub

#End Region

End Class
