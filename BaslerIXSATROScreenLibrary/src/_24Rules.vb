' Draws a Volts/Hz trip-time curve on a ZedGraph control from the settings an I24Controller
' exposes. Setup24ViewandGraph must run first: it derives the nominal Volts/Hz value from rated
' voltage, frequency and phase connection, raises the title and label events and lays out the
' axes. Plot24Graph then takes a settings snapshot through GetValues and steps the excitation
' level in 0.001 increments. At each level it asks CalculateGraphPoint for the trip time, then
' hands the collected points to PlotPoints. The nominal value is the state these calls share, and
' CheckPUValue compares pickups against it too.
Imports Basler.IXSATRO.CustomControls
Imports ZedGraph
Imports System.Windows.Forms
Imports System.Drawing

Public Class _24Rules

    Private _controller As I24Controller
    ''' <summary>
    ''' Nominal Volts/Hz value, assigned only in Setup24ViewandGraph, so plotting and pickup checks
    ''' read zero until that has run.
    ''' </summary>
    Private _24NominalValue As Double

    Friend Event CheckAllPUValues()
    Friend Event SetDisabledPanelState(ByVal enabled As Boolean)
    Friend Event SetTitle(ByVal title As String)
    Friend Event SetLabels(ByVal label As String)

    Friend Delegate Function NominalValueGetter(ByVal isPhaseToPhase As Boolean) As Single

    ''' <summary>
    ''' Settings snapshot for one plot. Pickups share the units of the nominal value, times are in
    ''' milliseconds, and a zero pickup marks an element that is not in use.
    ''' </summary>
    Private Structure _24Values
        Dim _24Pickup As Double
        Dim _24TimeDial As Double
        Dim _24Curve As Double
        Dim _24DPickup1 As Double
        Dim _24DPickup2 As Double
        Dim _24DTime1 As Integer
        Dim _24DTime2 As Integer
        Dim _24MinPickup As Double
    End Structure

    Public Sub New(ByVal controller As I24Controller)
        _controller = controller
    End Sub

#Region "Friend Methods"

    ''' <summary>
    ''' Shows the alarm image when a non-zero pickup lies below the nominal value and hides it
    ''' otherwise. turnPUMessageOn is only ever set to True here, never cleared, so a caller can
    ''' pass one flag for several pickups to learn whether any was low.
    ''' </summary>
    Friend Function CheckPUValue(ByVal pickupValue As Double, _
                       ByVal almPUImage As PictureBox, ByRef turnPUMessageOn As Boolean) As Boolean

        If ((pickupValue < _24NominalValue) AndAlso (pickupValue <> 0)) Then
            almPUImage.Visible = True
            turnPUMessageOn = True
            almPUImage.Left = 2
        Else
            almPUImage.Visible = False
        End If

    End Function

    ''' <summary>
    ''' Rebuilds the curve from scratch by clearing old curves, sizing the excitation range and then
    ''' either marking the graph disabled or sampling and plotting it. Graph.Enabled ends True only
    ''' when Mode is non-zero and at least one pickup is in range.
    ''' </summary>
    Friend Sub Plot24Graph()

        ' Loop variables
        Dim ctMin As Integer
        Dim dvMax As Integer
        Dim maxInverseCurveTime As Double
        Dim graphMaxTopOffset As Double
        Dim minGraph As Integer
        Dim maxGraph As Integer
        Dim currentGraphLevel As Double
        Dim minCurveLevel As Double
        Dim maxCurveTime As Double

        ' Build Graph Points
        Dim graphPoints As New PointPairList()
        Dim timePoint, pickupPoint As Double
        Dim continuePlot As Boolean

        Dim enabled As Boolean

        RaiseEvent CheckAllPUValues()

        ' Clear out the graph
        _controller.Graph.GraphPane.CurveList.Clear()

        ' Initial disabled state of the graph.
        enabled = _controller.Mode <> 0

        ' Get the 24 Values based on controller state.
        Dim _24Values As _24Values = GetValues()
        ' Setup graph minimum and maximum
        ctMin = (CInt(_24Values._24MinPickup / _24NominalValue * 100) \ 10) * 10
        ' ctMin is the lowest pickup as a percent of nominal, truncated to a multiple of 10 by
        ' integer division and capped at 100. Example: pickup 1.9 over nominal 2.0 gives 95, so
        ' ctMin is 90 and dvMax is capped at 150; a ctMin of 60 gives dvMax 140.
        If (ctMin > 100) Then ctMin = 100
        If ctMin + 80 > 150 Then
            dvMax = 150
        Else
            dvMax = ctMin + 80
        End If

        ' Set up Y axis scale - Minimum should round to nearest .001 (1/1000) value
        minGraph = CInt(_24Values._24MinPickup * 1000)
        ' graphMaxTopOffset is where sampling starts, the lowest pickup rounded to 0.001. Example:
        ' nominal 2.0, dvMax 150 and lowest pickup 2.2 give minGraph 2200 and maxGraph 3000, so
        ' the loop samples 801 levels from 2.200 to 3.000.
        graphMaxTopOffset = minGraph / 1000

        ' Set up X axis scale - Maximum should round to nearest .001 (1/1000) value
        maxGraph = CInt(_24NominalValue * dvMax / 100 * 1000)
        Dim maxGraphRange = maxGraph / 1000

        ' Set ALL 24 PU's to Disabled - Set 24 graph to inactive
        maxInverseCurveTime = _24NominalValue * 1.5
        If (_24Values._24Pickup > maxInverseCurveTime Or _24Values._24Pickup = 0) _
          And (_24Values._24DPickup1 > maxInverseCurveTime Or _24Values._24DPickup1 = 0) _
          And (_24Values._24DPickup2 > maxInverseCurveTime Or _24Values._24DPickup2 = 0) Then

            enabled = False   ' disable graph
            RaiseEvent SetDisabledPanelState(True)
        Else
            RaiseEvent SetDisabledPanelState(False)

            minCurveLevel = 1.001
            ' Trip time at 100.1% of nominal, used as the upper clamp for plotted times. Example:
            ' time dial 1 with exponent 2 gives about 1,000,000 s, which becomes 1001.
            maxCurveTime = _24Values._24TimeDial / (minCurveLevel - 1) ^ _24Values._24Curve
            If maxCurveTime < 0.2 Then
                maxCurveTime = 0.2
            ElseIf maxCurveTime > 1000 Then
                maxCurveTime = 1001
            End If

            For iCount As Integer = 0 To (maxGraph - minGraph)

                currentGraphLevel = graphMaxTopOffset + (0.001 * iCount)
                ' The arguments cross CalculateGraphPoint's parameter order, so the local
                ' pickupPoint receives the trip time in seconds and timePoint the excitation
                ' percent. With TripXAxis the pair is added as (time, percent), otherwise as
                ' (percent, time). Levels below every in-use pickup return False and add nothing.
                continuePlot = CalculateGraphPoint(pickupPoint, timePoint, _24Values, currentGraphLevel, maxCurveTime, _24NominalValue)
                If _controller.TripXAxis AndAlso (continuePlot) Then
                    graphPoints.Add(pickupPoint, timePoint)
                ElseIf continuePlot Then
                    graphPoints.Add(timePoint, pickupPoint)
                End If
            Next

            ' Plot the points
            PlotPoints(ctMin, dvMax, graphPoints, _controller.Graph, _controller.TripXAxis, _controller.Mode)
        End If

        'Turn 24 Graph on based on the protection state setting selection such as "PU", "DT", "IT" and "All"
        ' because this value exists is a different place as compared to other "Protection codes" which is stored in
        ' ProtectionState setting value
        _controller.Graph.Enabled = enabled ' condition for mode

    End Sub

#End Region

#Region "Private Methods"

    ''' <summary>
    ''' The curve setting maps 0 to exponent 0.5, 1 to 1 and any other value to 2. _24MinPickup ends
    ''' as the smallest non-zero pickup among all elements, or 10 when every pickup is zero.
    ''' </summary>
    Private Function GetValues() As _24Values

        Dim _24Values As _24Values = Nothing

        With _24Values
            ._24Pickup = _controller.ITPickup

            ' When ResetTo24Default is called, _24Pickup gets set to 0, and therefore _24MinPickup also gets set to 0.
            ' When _24MinPickup is 0, no graph shows up.  By making _24MinPickup 10 instead of 0, the graph displays,
            ' even though the drawn line starts off-screen.
            If ._24Pickup <> 0 Then
                ._24MinPickup = ._24Pickup
            Else
                ._24MinPickup = 10
            End If

            ._24TimeDial = _controller.ITTimeDial
            If _controller.ITCurve = 0 Then
                ._24Curve = 0.5
            ElseIf _controller.ITCurve = 1 Then
                ._24Curve = 1
            Else
                ._24Curve = 2
            End If

            ' Definite Time Setup
            If _controller.DTPickup1 <> 0 And _controller.DTPickup2 <> 0 Then
                If _controller.DTPickup1 < _controller.DTPickup2 Then
                    ._24DPickup1 = _controller.DTPickup1
                    ._24DTime1 = _controller.DTTime1
                    ._24DPickup2 = _controller.DTPickup2
                    ._24DTime2 = _controller.DTTime2
                Else
                    ._24DPickup1 = _controller.DTPickup2
                    ._24DTime1 = _controller.DTTime2
                    ._24DPickup2 = _controller.DTPickup1
                    ._24DTime2 = _controller.DTTime1
                End If
            ElseIf _controller.DTPickup1 <> 0 And _controller.DTPickup2 = 0 Then
                ._24DPickup1 = _controller.DTPickup1
                ._24DTime1 = _controller.DTTime1
                ._24DPickup2 = 0
                ._24DTime2 = 0
            ElseIf _controller.DTPickup1 = 0 And _controller.DTPickup2 <> 0 Then
                ._24DPickup1 = _controller.DTPickup2
                ._24DTime1 = _controller.DTTime2
                ._24DPickup2 = 0
                ._24DTime2 = 0
            End If

            If ._24DPickup1 < ._24MinPickup And ._24DPickup1 <> 0 Then
                ._24MinPickup = ._24DPickup1
            End If

            If ._24DPickup2 < ._24MinPickup And ._24DPickup2 <> 0 Then
                ._24MinPickup = ._24DPickup2
            End If

        End With

        Return _24Values

    End Function

    ''' <summary>
    ''' Checks elements from the higher definite-time pickup down to the inverse element, so the
    ''' first pickup the level reaches decides the time. Definite times turn from milliseconds into
    ''' seconds, and at or above slot 2 the shorter of the two times wins. The excitation returns as
    ''' a percent of nominal. False means the level is below every in-use pickup.
    ''' </summary>
    Private Shared Function CalculateGraphPoint(ByRef timePoint As Double, ByRef pickupPoint As Double, ByVal values As _24Values, ByVal currentGraphLevel As Double, ByVal maxInverseCurveTime As Double, _
                        ByVal _24NominalValue As Double) As Boolean

        If currentGraphLevel >= values._24DPickup2 And values._24DPickup2 <> 0 Then
            pickupPoint = (currentGraphLevel) / _24NominalValue * 100

            If values._24DTime2 <= values._24DTime1 Then
                timePoint = values._24DTime2 / 1000
            Else
                timePoint = values._24DTime1 / 1000
            End If

            'Need to turn on graph
            Return True
        ElseIf currentGraphLevel >= values._24DPickup1 And values._24DPickup1 <> 0 Then
            pickupPoint = (currentGraphLevel) / _24NominalValue * 100
            timePoint = values._24DTime1 / 1000

            'Need to turn on graph
            Return True

        ElseIf currentGraphLevel >= values._24Pickup And values._24Pickup <> 0 Then
            pickupPoint = (currentGraphLevel) / _24NominalValue * 100
            Dim invTime As Double

            ' At or below nominal the formula would need a zero or negative base, so the time is
            ' fixed: 0.2 s when the time dial is 0, otherwise 1001 s before clamping.
            If (currentGraphLevel <= _24NominalValue) Then
                If values._24TimeDial = 0 Then
                    invTime = 0.2
                Else
                    invTime = 1001
                End If
            Else
                ' Time is time dial divided by (level/nominal - 1) raised to the exponent.
                ' Example: nominal 2.0, level 2.2, time dial 2 and exponent 2 give 2 / 0.1^2,
                ' about 200 s.
                invTime = values._24TimeDial / (currentGraphLevel / _24NominalValue - 1) ^ values._24Curve
            End If

            If invTime < 0.2 Then
                timePoint = 0.2
            ElseIf invTime > maxInverseCurveTime Then
                timePoint = maxInverseCurveTime
            Else
                timePoint = invTime
            End If

            Return True     ' We continue to plot the line
        Else
            Return False    ' No more plotting can be done on this graph! 
        End If
    End Function

    ''' <summary>
    ''' The time axis is the pane's X axis when tripXAxis is set and its Y axis otherwise, and it
    ''' scales automatically. The excitation axis shows a 50-point window from minGraphPercentage
    ''' and scrolls up to maxGraphPercentage. An empty list leaves the pane without a curve.
    ''' </summary>
    Private Shared Sub PlotPoints(ByVal minGraphPercentage As Integer, ByVal maxGraphPercentage As Integer, _
                                  ByVal graphPoints As PointPairList, ByVal graph As ZedGraphControl, _
                                  ByVal tripXAxis As Boolean, ByVal modeSelectedIndex As Integer)
        Dim graphControl As ZedGraphControl = graph

        ' Do we need to plot anything?
        If graphPoints.Count = 0 Then
            Exit Sub
        End If

        ' Based on selection of tripxaxis or Tripyaxis plot the graph points for that specific axis 
        Dim xAxis As Axis
        Dim yAxis As Axis
        If tripXAxis Then
            xAxis = graphControl.GraphPane.XAxis
            yAxis = graphControl.GraphPane.YAxis
        Else
            xAxis = graphControl.GraphPane.YAxis
            yAxis = graphControl.GraphPane.XAxis
        End If

        xAxis.Scale.MinAuto = True
        xAxis.Scale.MaxAuto = True

        yAxis.Scale.Min = minGraphPercentage
        yAxis.Scale.Max = minGraphPercentage + 50

        'plot the graph points
        Dim CurveI As LineItem
        If modeSelectedIndex <> 0 Then
            CurveI = graphControl.GraphPane.AddCurve("", graphPoints, Color.Red, SymbolType.Default)
        Else
            CurveI = graphControl.GraphPane.AddCurve("", graphPoints, Color.Gray, SymbolType.Default)
        End If

        CurveI.Line.Width = 2.0F
        ' AxisChange has to come before the format choice so the auto-scaled minimum of the time
        ' axis is current.
        graphControl.AxisChange()
        If tripXAxis Then
            graphControl.ScrollMinY = minGraphPercentage
            graphControl.ScrollMaxY = maxGraphPercentage
        Else
            graphControl.ScrollMinX = minGraphPercentage
            graphControl.ScrollMaxX = maxGraphPercentage
        End If

        ' Decimals follow the time axis minimum: two below 0.1 s, one below 1 s, otherwise none.
        If (xAxis.Scale.Min < 0.1) Then
            xAxis.Scale.Format = "0.00"
        ElseIf xAxis.Scale.Min < 1 Then
            xAxis.Scale.Format = "0.0"
        Else
            xAxis.Scale.Format = "0"
        End If

        graphControl.Invalidate()

    End Sub

#End Region

#Region "Setup Methods"

    ''' <summary>
    ''' AN, BN and CN connections use the phase-to-neutral nominal, and every other mode uses
    ''' phase-to-phase. The title shows the nominal value to three decimals. The graph layout is
    ''' then reset.
    ''' </summary>
    Friend Sub Setup24ViewandGraph()

        Dim label As String = String.Empty
        Dim noNominalFormat As String = String.Empty

        Select Case _controller.PhaseConnection

            Case IPhaseConnectionApp.PhaseConnectionMode.AN, IPhaseConnectionApp.PhaseConnectionMode.BN, IPhaseConnectionApp.PhaseConnectionMode.CN

                _24NominalValue = Get24NominalValue(False)
                noNominalFormat = MLString.ml_string(466, "Volts/Hz Characteristic Nominal V / System Freq = {0})")
                label = "Vpn/Hz"

            Case Else

                'setup label and calculate 24N
                _24NominalValue = Get24NominalValue(True)
                noNominalFormat = MLString.ml_string(465, "Volts/Hz Characteristic (Nominal V * Sqrt(3)) / System Freq = {0})")
                label = "Vpp/Hz"

        End Select

        RaiseEvent SetTitle(String.Format(noNominalFormat, Format(_24NominalValue, "0.000")))
        RaiseEvent SetLabels(label)
        Setup24Graph(_controller.Graph, _controller.TripXAxis)

    End Sub

    ''' <summary>
    ''' The time axis starts as logarithmic from 1 to 10 s and the excitation axis as linear from
    ''' 100 to 150%. Panning is allowed only along the excitation axis, horizontal when it lies on
    ''' X. PlotPoints later replaces these ranges.
    ''' </summary>
    Private Shared Sub Setup24Graph(ByVal graph As ZedGraph.ZedGraphControl, ByVal tripXAxis As Boolean)

        Dim graphControl As ZedGraph.ZedGraphControl = graph
        graphControl.GraphPane.IsFontsScaled = False

        ' Title
        graphControl.GraphPane.Title.FontSpec.Size = 12
        graphControl.GraphPane.Title.FontSpec.IsBold = True

        graphControl.GraphPane.XAxis.Title.FontSpec.Size = 12
        graphControl.GraphPane.XAxis.Title.FontSpec.IsBold = True
        graphControl.GraphPane.XAxis.Scale.FontSpec.Size = 10

        graphControl.GraphPane.YAxis.Title.FontSpec.Size = 12
        graphControl.GraphPane.YAxis.Title.FontSpec.IsBold = True
        graphControl.GraphPane.YAxis.Scale.FontSpec.Size = 10

        ' Add gradient fill to the graph
        Dim maxGraphFill As Fill = New Fill(Color.White, Color.LightSteelBlue, 45.0F)
        graphControl.GraphPane.Fill = maxGraphFill

        ' Decide which is x and which is y access based on tripXAxis flag
        Dim xAxis As Axis
        Dim yAxis As Axis
        If tripXAxis Then
            xAxis = graphControl.GraphPane.XAxis
            yAxis = graphControl.GraphPane.YAxis
        Else
            xAxis = graphControl.GraphPane.YAxis
            yAxis = graphControl.GraphPane.XAxis
        End If

        ' X AXIS
        xAxis.Title.Text = MLString.ml_string(567, "Time to Trip (Seconds)")
        xAxis.MajorGrid.IsVisible = True
        xAxis.Type = AxisType.Log
        xAxis.Scale.IsUseTenPower = False
        xAxis.Scale.Format = "0"

        xAxis.Scale.Min = 1
        xAxis.Scale.Max = 10


        ' Y AXIS
        yAxis.Title.Text = MLString.ml_string(568, "Excitation (% of Nominal)")
        yAxis.MajorGrid.IsVisible = True
        yAxis.Type = AxisType.Linear
        yAxis.Scale.Min = 100
        yAxis.Scale.Max = 150
        yAxis.Scale.MajorStep = 10
        yAxis.Scale.MinorStep = 5

        graphControl.IsEnableHPan = Not tripXAxis
        graphControl.IsEnableVPan = tripXAxis

        graphControl.AxisChange()
        graphControl.Invalidate()

    End Sub

    ''' <summary>
    ''' Nominal is rated voltage over rated frequency in Hz, times the square root of 3 for
    ''' phase-to-phase. Example: 120 V at 60 Hz gives 2.000 phase-to-neutral and about 3.464
    ''' phase-to-phase.
    ''' </summary>
    Private Function Get24NominalValue(ByVal isPhaseToPhase As Boolean) As Double

        Dim nominalVoltage As Double = _controller.RatedVoltage
        Dim rate As Integer
        Dim nominalValue As Double

        ' Check the rated frequency setting.
        Select Case _controller.RatedFreq

            Case IRatedApp.RatedFrequencyEnum._25Hz

                rate = 25

            Case IRatedApp.RatedFrequencyEnum._50Hz

                rate = 50

            Case IRatedApp.RatedFrequencyEnum._60Hz

                rate = 60

        End Select

        If (isPhaseToPhase) Then

            nominalValue = nominalVoltage * Math.Sqrt(3) / rate

        Else

            nominalValue = nominalVoltage / rate

        End If

        Return nominalValue

    End Function

#End Region

End Class
