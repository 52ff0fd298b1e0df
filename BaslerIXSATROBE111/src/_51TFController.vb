Option Strict On
Option Explicit On
Option Infer On

Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.Utilities

Public Class _51TFController
    Inherits AppController

#Region "Variables"
    ''' <summary>
    ''' Declared WithEvents so the ContextMenuBuilder handler below attaches once Initialize assigns
    ''' the control.
    ''' </summary>
    Private WithEvents _graph As Basler.IXSATRO.CustomControls.BaslerZedGraphControl

    ''' <summary>
    ''' Cached text of the nine curve settings; ControlsUpdated refills it in full, while
    ''' ControlSaved changes one member at a time.
    ''' </summary>
    Private graphValues As _51TFGraphValues
    Private _valueFormat As String = "0.000"


    ''' <summary>
    ''' Shared by CreateGraph, PlotGraph and RefreshGraph. PlotGraph replaces it with a new list, so
    ''' RefreshGraph must reassign it to curve 0 each time.
    ''' </summary>
    Protected _pointPairList As New ZedGraph.PointPairList
    Protected _xAxisMax As Double
    Protected _xAxisMin As Double
    Protected _yaxisMax As Double = 999
    Protected _yaxisMin As Double = 0.001

    Protected _conversionApp As Basler.IXSATRO.ScreenLibrary.IConversionHelpers
    Protected _ctApp As ICtApp
    Protected _elementNumber As String = String.Empty
    Private _controlToSelect As String = String.Empty
#End Region

#Region "Enums"
    Protected Enum PickupAttributes
        _51TF_5A
        _51TF_1A
    End Enum

    ''' <summary>
    ''' Cast directly from the "Source" selection index: index 0 is CT1 and 1 is CT2.
    ''' </summary>
    Protected Enum CTSource
        CT1
        CT2
    End Enum

    Protected Enum Modes
        Disable
        Enable
    End Enum

#End Region

#Region "Structs"
    ''' <summary>
    ''' Raw control text for three curve groups, each a threshold with its N exponent and K
    ''' multiplier, used by CalculatePoint.
    ''' </summary>
    Private Structure _51TFGraphValues
        Dim Threshold1, NConstant1, KConstant1 As String
        Dim Threshold2, NConstant2, KConstant2 As String
        Dim Threshold3, NConstant3, KConstant3 As String

        ''' <summary>
        ''' True only when all nine texts are non-empty. It does not check that they parse as
        ''' numbers, so CalculatePoint's conversions can still throw.
        ''' </summary>
        Public Function ValidateGraphValues() As Boolean
            If Threshold1 <> "" AndAlso
                Threshold2 <> "" AndAlso
                Threshold3 <> "" AndAlso
                NConstant1 <> "" AndAlso
                NConstant2 <> "" AndAlso
                NConstant3 <> "" AndAlso
                KConstant1 <> "" AndAlso
                KConstant2 <> "" AndAlso
                KConstant3 <> "" Then
                Return True
            End If
            Return False
        End Function
    End Structure

#End Region

    ''' <summary>
    ''' The element number is the text between parentheses in the view caption. For example, "51TF
    ''' (2)" splits into "51TF ", "2", "", so _elementNumber becomes "2". With no parentheses it
    ''' stays empty.
    ''' </summary>
    Protected Overrides Sub Initialize(app As IApplication, viewNameSuffix As String, viewText As String)
        Dim parts() As String = viewText.Split("()".ToCharArray)
        If parts.Length > 1 Then
            _elementNumber = parts(1)
        End If
        ' Both casts happen before base initialization, so the app must implement
        ' IConversionHelpers and ICtApp or an InvalidCastException is thrown.
        _conversionApp = DirectCast(app, Basler.IXSATRO.ScreenLibrary.IConversionHelpers)
        _ctApp = DirectCast(app, ICtApp)
        MyBase.Initialize(app, viewNameSuffix, viewText)
        _graph = DirectCast(AutoGenView.ControlTable("ZedGraph"), Basler.IXSATRO.CustomControls.BaslerZedGraphControl)
    End Sub

    ''' <summary>
    ''' Base handling runs first. Then only controls tagged PLOT51TFGRAPH, compared
    ''' case-insensitively, refresh their cached value and redraw. Any pending focus target is
    ''' applied once and then cleared.
    ''' </summary>
    Protected Overrides Sub ControlSaved(sender As Object, e As EventArgs)
        MyBase.ControlSaved(sender, e)
        Dim parentingControl As Windows.Forms.Control = CType(sender, Windows.Forms.Control)
        Dim tag As String = TryCast(parentingControl.Tag, String)
        If tag IsNot Nothing AndAlso tag.ToUpper = "PLOT51TFGRAPH" Then
            UpdateGraphValues(parentingControl)
            PlotGraph()
        End If

        If _controlToSelect <> String.Empty Then
            SetFocusToControl(_controlToSelect)
            _controlToSelect = String.Empty
        End If
    End Sub

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        Return FDApp.IsFunctionDisabledbyStyle(FunctionListEnum._51TF)
    End Function

    ''' <summary>
    ''' On units whose CCValue is below 10 the Source selector stays disabled, so the conversion
    ''' falls back to CT1 unless Source was already set. The graph is active only when Mode index is
    ''' 1.
    ''' </summary>
    Protected Overrides Sub ModeChanged()
        MyBase.ModeChanged()
        If App.ActiveCCData.CCValue < 10 Then
            SetEnabled("Source", False)
        End If
        EnableGraph(GetSelectedIndex("Mode") = 1)
    End Sub

    Private Sub Base_51TFController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        AutoGenView.ControlTable("GroupBox").Text = String.Format("{0} Element", _elementNumber)
        CreateGraph()
        InitPrimaryConversions()
    End Sub

    ''' <summary>
    ''' Rereads all nine settings so the cache matches the controls after a bulk update, then
    ''' redraws and sets the enabled look.
    ''' </summary>
    Private Sub Base_51Controller_ControlsUpdated(initializedState As Boolean) Handles MyBase.ControlsUpdated
        graphValues = GetGraphValues()
        PlotGraph()
        EnableGraph(GetSelectedIndex("Mode") = 1)
    End Sub

    Protected Overridable Function CheckFunctionEnabledState() As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Tests the groups from 3 down to 1, so the highest group whose nonzero threshold m reaches
    ''' wins. A threshold of 0 turns a group off. Delay = K / (m - 1)^N. For example, with m = 3, K
    ''' = 8 and N = 2, the delay is 8 / 2^2 = 2 s. Returns False, leaving timeDelay unchanged, when
    ''' m is below every active threshold.
    ''' </summary>
    Private Function CalculatePoint(ByRef timeDelay As Double, ByVal m As Double) As Boolean
        Dim allGood As Boolean = True

        With graphValues
            If m >= CType(.Threshold3, Double) And CType(.Threshold3, Double) <> 0 Then
                timeDelay = CType(.KConstant3, Double) / Math.Pow((m - 1), CType(.NConstant3, Double))
            ElseIf m >= CType(.Threshold2, Double) And CType(.Threshold2, Double) <> 0 Then
                timeDelay = CType(.KConstant2, Double) / Math.Pow((m - 1), CType(.NConstant2, Double))
            ElseIf m >= CType(.Threshold1, Double) And CType(.Threshold1, Double) <> 0 Then
                timeDelay = CType(.KConstant1, Double) / Math.Pow((m - 1), CType(.NConstant1, Double))
            Else
                allGood = False
            End If
        End With
        Return allGood
    End Function

    ''' <summary>
    ''' Builds the pane with log-scaled X and Y axes and one blue curve bound to the still-empty
    ''' _pointPairList. Failures are only logged, which leaves CurveList empty, so PlotGraph then
    ''' draws nothing.
    ''' </summary>
    Private Sub CreateGraph()
        Try
            Dim graphPane As New ZedGraph.GraphPane
            Dim zdGph As Basler.IXSATRO.CustomControls.BaslerZedGraphControl = DirectCast(AutoGenView.ControlTable("ZedGraph"), Basler.IXSATRO.CustomControls.BaslerZedGraphControl)
            graphPane.Rect = New RectangleF(0, 0, zdGph.Width, zdGph.Height)
            graphPane.Title.Text = MLString.ml_string(4227, "Transformer Monitor Characteristic Curve")
            graphPane.Title.FontSpec.Size = 20
            graphPane.Legend.IsVisible = False

            Dim fill As New ZedGraph.Fill(Color.White, Color.LightSteelBlue, 45)
            graphPane.Fill = fill
            graphPane.XAxis.Title.Text = MLString.ml_string(1208, "Multiple of Base Current (xBase)")
            ' _xAxisMin and _xAxisMax are not set in this class, so the real X range comes from
            ' RefreshGraph once points exist.
            graphPane.XAxis.Scale.Min = _xAxisMin * 0.9
            graphPane.XAxis.Scale.Max = _xAxisMax * 1.25
            graphPane.XAxis.Title.FontSpec.Size = 16
            graphPane.XAxis.Scale.Format = _valueFormat
            graphPane.XAxis.MajorGrid.IsVisible = True
            graphPane.XAxis.MinorGrid.IsVisible = True
            ' A dash length as long as the control draws the grid as a continuous line.
            graphPane.XAxis.MinorGrid.DashOn = zdGph.Height
            graphPane.XAxis.MajorGrid.DashOn = zdGph.Height
            graphPane.XAxis.Type = ZedGraph.AxisType.Log

            graphPane.YAxis.Title.Text = MLString.ml_string(36, "Time (Sec)")
            graphPane.YAxis.Title.FontSpec.Size = 16
            graphPane.YAxis.Scale.Format = _valueFormat
            graphPane.YAxis.MajorGrid.IsVisible = True
            graphPane.YAxis.MinorGrid.IsVisible = True
            graphPane.YAxis.MajorGrid.DashOn = zdGph.Width
            graphPane.YAxis.MinorGrid.DashOn = zdGph.Width
            graphPane.YAxis.Type = ZedGraph.AxisType.Log

            Dim myCurves() As ZedGraph.LineItem
            ReDim myCurves(0)

            myCurves(0) = graphPane.AddCurve(MLString.ml_string(4228, "Time Overcurrent Characteristic Curve"), _pointPairList, Color.Blue, ZedGraph.SymbolType.Default)
            CType(myCurves(0), ZedGraph.LineItem).Line.Width = 3.0!
            CType(myCurves(0), ZedGraph.LineItem).Line.Style = Drawing2D.DashStyle.Solid

            ' AxisChange needs a Graphics to measure the layout, so a temporary one is taken from
            ' the view and disposed right away.
            Dim g As Graphics = Me.View.CreateGraphics()
            graphPane.AxisChange(g)
            g.Dispose()

            myCurves(0).Points = _pointPairList

            zdGph.GraphPane = graphPane
            zdGph.Refresh()
        Catch ex As Exception
            Log.Error(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Samples multiples on a log scale: m = 10^logValue with steps of 0.001 decades, about 1000
    ''' points per decade. After the first value of 1.001 it continues at 10^0.001 ≈ 1.0023 up to
    ''' 40, about 1600 samples. Multiples below every threshold are skipped. If a conversion throws,
    ''' the points gathered so far are still returned.
    ''' </summary>
    Private Function GetCurvePoints() As ZedGraph.PointPairList

        Dim curveValues As New ZedGraph.PointPairList
        Dim multi, logStep, logValue As Double
        Dim timeDelay As Double
        Try
            multi = 1.001
            logStep = 0.001
            logValue = 0

            While multi <= 40.0
                Dim allGood As Boolean = CalculatePoint(timeDelay, multi)
                If allGood Then
                    curveValues.Add(multi, timeDelay)
                End If
                logValue += logStep
                multi = 10 ^ logValue
            End While

        Catch ex As Exception
            Log.Error(ex)
        End Try

        Return curveValues
    End Function

    ''' <summary>
    ''' Reads the current text of the nine setting controls. A missing control name would throw
    ''' here.
    ''' </summary>
    Private Function GetGraphValues() As _51TFGraphValues
        Dim values As New _51TFGraphValues

        values.Threshold1 = AutoGenView.ControlTable("_51TFCurveGroup1Threshold").Text
        values.NConstant1 = AutoGenView.ControlTable("_51TFCurveGroup1NConstant").Text
        values.KConstant1 = AutoGenView.ControlTable("_51TFCurveGroup1KConstant").Text
        values.Threshold2 = AutoGenView.ControlTable("_51TFCurveGroup2Threshold").Text
        values.NConstant2 = AutoGenView.ControlTable("_51TFCurveGroup2NConstant").Text
        values.KConstant2 = AutoGenView.ControlTable("_51TFCurveGroup2KConstant").Text
        values.Threshold3 = AutoGenView.ControlTable("_51TFCurveGroup3Threshold").Text
        values.NConstant3 = AutoGenView.ControlTable("_51TFCurveGroup3NConstant").Text
        values.KConstant3 = AutoGenView.ControlTable("_51TFCurveGroup3KConstant").Text

        Return values
    End Function

    Private Sub InitPrimaryConversions()
        AddSpecialAltDisplayUnit("BaseCurrent", AddressOf PrimaryCurrentConversion, ProgramData.SecondaryUnitFormat, ProgramData.PrimaryUnitFormat)
    End Sub

    ''' <summary>
    ''' Recomputes points only when all nine values are present and CreateGraph has added the curve.
    ''' Otherwise the previous plot stays.
    ''' </summary>
    Private Sub PlotGraph()
        Dim graphPane As ZedGraph.GraphPane = CType(AutoGenView.ControlTable("ZedGraph"), Basler.IXSATRO.CustomControls.BaslerZedGraphControl).GraphPane

        If graphValues.ValidateGraphValues AndAlso graphPane.CurveList.Count > 0 Then
            _pointPairList = GetCurvePoints()
            graphPane.CurveList.Item(0).Points = _pointPairList
            RefreshGraph()
        End If
    End Sub

    ''' <summary>
    ''' For BaseCurrent the CT2 ratio is used only when Mode index is 1 and Source is CT2; every
    ''' other case uses CT1. Other control names convert with a ratio of 1. e.Undo is passed through
    ''' for the reverse direction.
    ''' </summary>
    Private Function PrimaryCurrentConversion(ByVal controlName As String, ByVal e As Basler.IXSATRO.CustomControls.SpecialConversionEventArgs) As Double
        Dim ratio As Double = 1
        If controlName = "BaseCurrent" Then
            Dim mode As Integer = GetSelectedIndex("Mode")
            Dim source As CTSource = CType(GetSelectedIndex("Source"), CTSource)
            If mode = 1 Then
                If source = CTSource.CT2 Then
                    ratio = _conversionApp.GetCTRatio(IConversionHelpers.CTCircuit.CTC2)
                Else
                    ratio = _conversionApp.GetCTRatio(IConversionHelpers.CTCircuit.CTC1)
                End If
            Else
                ratio = _conversionApp.GetCTRatio(IConversionHelpers.CTCircuit.CTC1)
            End If
        End If
        Return SettingDisplayFunctions.PrimaryCurrentConversion(e.Value, ratio, e.Undo)
    End Function

    Private Sub RefreshGraph()
        ' Sorting by X makes the first and last points the smallest and largest multiples. For
        ' example, 1.001 to 40 gives an X range of 0.9009 to 50. The Y minimum is 0.8 times the
        ' delay at the largest multiple.
        _pointPairList.Sort(ZedGraph.SortType.XValues)

        Dim zedGraphControl As Basler.IXSATRO.CustomControls.BaslerZedGraphControl = DirectCast(AutoGenView.ControlTable("ZedGraph"), Basler.IXSATRO.CustomControls.BaslerZedGraphControl)
        Dim graphPane As ZedGraph.GraphPane = zedGraphControl.GraphPane
        If _pointPairList.Count > 0 Then
            graphPane.XAxis.Scale.Min = _pointPairList(0).X * 0.9
            graphPane.XAxis.Scale.Max = _pointPairList(_pointPairList.Count - 1).X * 1.25
            graphPane.YAxis.Scale.Min = _pointPairList(_pointPairList.Count - 1).Y * 0.8
            graphPane.YAxis.Scale.MaxAuto = True

            Dim g As Graphics = Me.View.CreateGraphics()
            graphPane.AxisChange(g)
            g.Dispose()
        Else
            graphPane.YAxis.Scale.Min = 0
            graphPane.YAxis.Scale.Max = 10
        End If

        graphPane.CurveList.Item(0).Points = _pointPairList

        'Don't eat memory
        graphPane = Nothing

        'Plot the graph
        zedGraphControl.Refresh()
    End Sub

    ''' <summary>
    ''' Names that match none of the nine settings are ignored, so the cache changes only for curve
    ''' controls.
    ''' </summary>
    Private Sub UpdateGraphValues(ctl As Windows.Forms.Control)
        Select Case ctl.Name
            Case "_51TFCurveGroup1Threshold"
                graphValues.Threshold1 = ctl.Text
            Case "_51TFCurveGroup1NConstant"
                graphValues.NConstant1 = ctl.Text
            Case "_51TFCurveGroup1KConstant"
                graphValues.KConstant1 = ctl.Text
            Case "_51TFCurveGroup2Threshold"
                graphValues.Threshold2 = ctl.Text
            Case "_51TFCurveGroup2NConstant"
                graphValues.NConstant2 = ctl.Text
            Case "_51TFCurveGroup2KConstant"
                graphValues.KConstant2 = ctl.Text
            Case "_51TFCurveGroup3Threshold"
                graphValues.Threshold3 = ctl.Text
            Case "_51TFCurveGroup3NConstant"
                graphValues.NConstant3 = ctl.Text
            Case "_51TFCurveGroup3KConstant"
                graphValues.KConstant3 = ctl.Text
        End Select
    End Sub

    ''' <summary>
    ''' A gray fill marks the disabled state, and the steel-blue fill matches the one CreateGraph
    ''' uses.
    ''' </summary>
    Private Sub EnableGraph(enable As Boolean)
        Dim zGph As Basler.IXSATRO.CustomControls.BaslerZedGraphControl = DirectCast(AutoGenView.ControlTable("ZedGraph"), Basler.IXSATRO.CustomControls.BaslerZedGraphControl)
        Dim graphFill As ZedGraph.Fill
        If enable Then
            graphFill = New ZedGraph.Fill(Color.White, Color.LightSteelBlue, 45)
        Else
            graphFill = New ZedGraph.Fill(Color.White, Color.Gray, 45)
        End If

        Utilities.ZGphUtils.FormatGraph(zGph, graphFill, Nothing, True)
        zGph.IsShowContextMenu = True

        zGph.Enabled = enable

    End Sub

    ''' <summary>
    ''' Sets the graph's context menu entries to print, copy and save through ZGphUtils.
    ''' </summary>
    Private Sub uiGph_ContextMenuBuilder(ByVal control As ZedGraph.ZedGraphControl, ByVal menuStrip As System.Windows.Forms.ContextMenuStrip, ByVal mousePt As System.Drawing.Point, ByVal objState As ZedGraph.ZedGraphControl.ContextMenuObjectState) Handles _graph.ContextMenuBuilder
        ZGphUtils.Menu.SetMenuToPrintCopyAndSave(menuStrip)
    End Sub
End Class
