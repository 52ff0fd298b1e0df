' Drives the Field Overcurrent screen, which has a primary and a secondary element. Pickup fields
' are shown per unit of the rated field current. The graph is redrawn after clicks on the
' time-dial or curve-display controls, after validation, after selection changes, after view
' initialisation and after each controls update. UpdateGraph greys the graph when both modes are
' at index 0, then DrawCurve plots the element chosen by the curve-display radio buttons. An
' Inverse timing mode plots a computed curve of time against multiple of pickup, and any other
' mode plots a flat line at the activation delay.
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.Utilities
Imports ZedGraph

Public Class FieldOCController
    Inherits AppController

    Private _app As ScreenLibrary.IRegulation


#Region " Constructor "

    Public Sub New()
        MyBase.New()
    End Sub

#End Region

#Region " Variables "

    Private WithEvents _graphControl As BaslerZedGraphControl
    Private _curveDisplayGroup As Control 'radio button container used to show the curves

#End Region

#Region " Methods "

    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' The cast throws if the application does not implement IRegulation.
        _app = CType(app, ScreenLibrary.IRegulation)

        Call MyBase.Initialize(app, viewNameSuffix, viewText)

        ' Both curve-display radio buttons are routed to ControlClick so that switching between
        ' them redraws the graph.
        AddHandler CType(View.ControlTable("CurveDisplayPrimary"), RadioButton).Click, AddressOf ControlClick
        AddHandler CType(View.ControlTable("CurveDisplaySecondary"), RadioButton).Click, AddressOf ControlClick

    End Sub

    Protected Overrides Sub ControlClick(ByVal sender As Object, ByVal e As System.EventArgs)
        MyBase.ControlClick(sender, e)

        Dim ctlName As String = CType(sender, Control).Name

        'If one of these controls is clicked, update the graph
        If (ctlName = "PrimaryTimeDial") _
        OrElse (ctlName = "SecondaryTimeDial") _
        OrElse (ctlName = "CurveDisplayPrimary") _
        OrElse (ctlName = "CurveDisplaySecondary") Then
            Call UpdateGraph()
        End If
    End Sub

    ''' <summary>
    ''' The graph is redrawn before the focus notification for the active control.
    ''' </summary>
    Protected Overrides Sub ControlValidated(ByVal sender As Object, ByVal e As System.EventArgs)
        MyBase.ControlValidated(sender, e)
        Call UpdateGraph()
        Call NotifySettingControlHasFocus(View, View.ActiveControl)
    End Sub

    ''' <summary>
    ''' Any selection change redraws the graph, whatever the sending control is.
    ''' </summary>
    Protected Overrides Sub ControlSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Call UpdateGraph()
    End Sub

    Private Sub Me_InitViewUpdated() Handles Me.InitViewUpdated
        UpdateGraph()
    End Sub

    Private Sub _FieldOCController_AutoGenControlsAdded() Handles Me.AutoGenControlsAdded
        ' Horizontal zoom and pan are enabled, and point-value tooltips are turned off.
        _graphControl = CType(View.ControlTable("CurveZedgraph"), BaslerZedGraphControl)
        With _graphControl
            .IsEnableHZoom = True
            .IsEnableHPan = True
            .IsShowContextMenu = True
            .IsShowPointValues = False
        End With

        _curveDisplayGroup = View.ControlTable("CurveDisplay")

        'Add hidden rules so curve will be updated when necessary
        AddRule("PrimaryMode", AddressOf PrimaryModeChanged)
        ' The rules hang off the mode and timing-mode selectors, so a change to any of them also
        ' runs a base-class mode handler.
        AddRule("SecondaryMode", AddressOf SecondaryModeChanged)
        AddRule("PrimaryTimingMode", AddressOf SecondaryModeChanged)
        AddRule("SecondaryTimingMode", AddressOf SecondaryModeChanged)

        Call InitPrimaryConversions()
    End Sub

    Private Sub _FieldOCController_ControlsUpdated(ByVal initializedState As Boolean) Handles Me.ControlsUpdated
        UpdateGraph()
    End Sub

    Private Sub InitPrimaryConversions()
        AddPUDisplayUnit(New String() {"PrimaryPickup", "SecondaryPickup"}, AddressOf PerUnitCurrentConversion)
    End Sub

    Private Function PerUnitCurrentConversion(ByVal controlName As String, _
                                           ByVal e As SpecialConversionEventArgs) As Double

        ' The base is the rated field current. e.Undo chooses the direction of the conversion, to
        ' or from the stored value.
        Dim currentBase As Double = _app.GetRatedCurrent(IRegulation.RatingType.Field)
        Dim primaryValue As Double = SettingDisplayFunctions.PerUnitConversion_PrimaryBase(e.Value, _
                                                                                           currentBase, _
                                                                                           e.Undo)
        Return primaryValue

    End Function

    Private Sub UpdateGraph()
        ' Selected index 0 is treated as the disabled state for each mode.
        Dim primaryEnabled As Integer = GetSelectedIndex("PrimaryMode")
        Dim secondaryEnabled As Integer = GetSelectedIndex("SecondaryMode")

        If (primaryEnabled > 0) Or (secondaryEnabled > 0) Then
            EnableGraph(True)
        Else
            EnableGraph(False)
        End If

        ' The curve is drawn even when the graph is disabled. It is then shown in gray.
        DrawCurve()
    End Sub

    Private Sub EnableGraph(ByVal enable As Boolean)

        Dim fill As Fill
        If enable Then
            fill = New Fill(Color.White, Color.LightSteelBlue, 45.0F)
        Else
            fill = New Fill(Color.White, Color.Gray, 45.0F)
        End If

        ' The graph is restyled through StyleGraph on each update. Enabled is set afterwards, and
        ' GetLineColor reads it when DrawCurve runs next.
        ZGphUtils.FormatGraph(_graphControl, fill, AddressOf StyleGraph, True)
        _graphControl.Enabled = enable

    End Sub

    Private Function StyleGraph(ByVal gph As GraphPane) As GraphPane

        gph = ZGraphStyles.FormatStandard2(gph)
        With gph
            .Title.Text = MLString.ml_string(5663, "Field Overcurrent")
            'Set Chart border to have black border outline
            With .Chart
                .Border.IsVisible = True
                .Border.Color = Color.Black
            End With
            'X axis formatting
            With .XAxis
                .Type = AxisType.Linear
                .MinorGrid.IsVisible = False
                .Title.Text = MLString.ml_string(7000, "Multiple of Pick-up (xPu)")
                .Title.IsVisible = True
            End With
            'Y axis formatting
            With .YAxis
                ' Time uses a logarithmic axis because the inverse curve spans several orders of
                ' magnitude.
                .Type = AxisType.Log
                .MinorGrid.IsVisible = False
                .Title.Text = MLString.ml_string(7001, "Time (sec)")
                .Title.IsVisible = True
            End With
            ' Both axes auto-scale to the plotted points.
            ZGphUtils.SetAutoMinMax(.XAxis, True)
            ZGphUtils.SetAutoMinMax(.YAxis, True)
        End With

        Return gph

    End Function

    Private Sub DrawCurve()

        Dim primaryButton As RadioButton = CType(View.ControlTable("CurveDisplayPrimary"), RadioButton)
        Dim timeDial As Double = 0.0
        Dim actDelay As Double = 0.0
        Dim selectedMode As AppController.TimingMode

        ' The radio button chooses which element's timing mode, time dial and activation delay are
        ' plotted.
        If primaryButton.Checked Then
            selectedMode = CType(GetSelectedIndex("PrimaryTimingMode"), AppController.TimingMode)
            ' The text boxes are converted with CType, so non-numeric text throws here.
            timeDial = CType(CType(View.ControlTable("PrimaryTimeDial"), NumericTextBoxAndLabel).Text, Double)
            actDelay = CType(CType(View.ControlTable("PrimaryActDelay"), NumericTextBoxAndLabel).Text, Double)
        Else
            selectedMode = CType(GetSelectedIndex("SecondaryTimingMode"), AppController.TimingMode)
            timeDial = CType(CType(View.ControlTable("SecondaryTimeDial"), NumericTextBoxAndLabel).Text, Double)
            actDelay = CType(CType(View.ControlTable("SecondaryActDelay"), NumericTextBoxAndLabel).Text, Double)
        End If

        Dim dataPoints As ZedGraph.PointPairList = GenerateGraphPoints(selectedMode, timeDial, actDelay)

        ' An empty list, for example after an exception in GenerateGraphPoints, leaves the
        ' previous curve on screen.
        If dataPoints.Count > 0 Then
            With _graphControl
                If Not (.GraphPane Is Nothing) Then
                    .GraphPane.CurveList.Clear()
                End If

                ' The empty label keeps the curve out of the legend.
                Dim curve As LineItem = .GraphPane.AddCurve("", dataPoints, GetLineColor(), SymbolType.None)
                curve.Line.Width = 3
                curve.Line.Style = Drawing2D.DashStyle.Solid

                ' AxisChange recalculates the auto-scaled ranges for the new data before the
                ' control repaints.
                .AxisChange()
                .Refresh()
            End With

        End If

    End Sub

    Private Function GetLineColor() As Color

        Dim returnColor As Color

        ' The colour follows the Enabled state set by EnableGraph.
        If _graphControl.Enabled Then
            returnColor = Color.Blue
        Else
            returnColor = Color.Gray
        End If

        Return returnColor

    End Function

    Private Function GenerateGraphPoints(ByVal TimingMode As TimingMode, _
                                         ByVal TimeDial As Double, _
                                         ByVal TimeDelay As Double) As ZedGraph.PointPairList

        Dim points As New ZedGraph.PointPairList
        Try
            ' The inverse curve has 100 points starting at 1.03 and stepping DELTA = (2.5 - 1.03)
            ' / 100 = 0.0147, so the last x is about 2.485. Time scales linearly with the time
            ' dial. For example, at x = 2.0 with a time dial of 1, the time is -95.908 / (-17.165
            ' + √(490.864 - 383.632)) ≈ -95.908 / -6.810 ≈ 14.1 s.
            If TimingMode = AppController.TimingMode.Inverse Then
                Dim xVals(99) As Double
                Dim yVals(99) As Double
                Dim xVal As Double = CurveConstants.MOPmin
                For i = 0 To 99
                    xVals(i) = xVal
                    yVals(i) = (CurveConstants.A_TERM * TimeDial) / (CurveConstants.B_TERM + Math.Sqrt(CurveConstants.C_TERM + CurveConstants.D_TERM * xVal))
                    xVal += CurveConstants.DELTA
                Next
                points.Add(xVals, yVals)
            Else
                ' Definite timing draws a horizontal line at the delay across the same pickup
                ' range, 1.03 to 2.5.
                points.Add(1.03, TimeDelay)
                points.Add(2.5, TimeDelay)
            End If
        Catch ex As Exception
            ' Errors are only logged, and whatever points were added so far are returned.
            Me.Log.Error(ex)
        End Try

        Return points

    End Function

    Private Structure CurveConstants
        Const A_TERM As Single = -95.908
        Const B_TERM As Single = -17.165
        Const C_TERM As Single = 490.864
        Const D_TERM As Single = -191.816
        Const MOPmin As Double = 1.03
        Const MOPmax As Double = 2.5
        Const NumberOfDataPoints As Integer = 100
        ''' <summary>
        ''' DELTA divides by NumberOfDataPoints, so the loop's 100 steps stop one step short of
        ''' MOPmax.
        ''' </summary>
        Const DELTA As Double = (MOPmax - MOPmin) / CurveConstants.NumberOfDataPoints
        Dim Count As Integer

    End Structure
#End Region

    Private Sub _graphControl_ContextMenuBuilder(ByVal sender As ZedGraphControl, ByVal menuStrip As ContextMenuStrip, ByVal mousePt As System.Drawing.Point, ByVal objState As ZedGraph.ZedGraphControl.ContextMenuObjectState) Handles _graphControl.ContextMenuBuilder
        ' The graph's context menu is reduced to print, copy and save.
        ZGphUtils.Menu.SetMenuToPrintCopyAndSave(menuStrip)
    End Sub

    Protected Sub Me_InitViewUpdate() Handles Me.InitViewUpdated

        Dim primaryGrp As Control = View.ControlTable("Primary")
        Dim secondaryGrp As Control = View.ControlTable("Secondary")

        ' The secondary group's top is aligned with the primary group's top.
        AlignTops(secondaryGrp, primaryGrp)
    End Sub



End Class
