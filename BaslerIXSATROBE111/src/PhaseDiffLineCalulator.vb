' Builds the point lists for a phase differential characteristic plot, in per-unit restraint
' current (X) against operating current (Y). Callers set the pickup and slope properties and then
' call GenerateLines. SetType turns those values into a list of curve features, and the Has*
' checks pick one of four drawing routines. The routines append points to the restrained trip,
' alarm and unrestrained lists and set MaxX/MaxY for the axes. The lists are only appended to, so
' ClearLines must run between generations, or the previous points stay in the lists.
Imports ZedGraph

Public Class PhaseDiffLineCalulator


#Region "Variables"

    Private Enum GraphDefines
        MRP
        Alarm
        SecondSlopePU
        UnrestraindPU
    End Enum

    ''' <summary>
    ''' Only Contains is ever read. SetType clears and refills it on each call.
    ''' </summary>
    Private _gphDefines As New List(Of PhaseDiffLineCalulator.GraphDefines)

    ''' <summary>
    ''' The pickup and slope fields are plain storage; a value of zero or less switches off the
    ''' matching curve feature in SetType.
    ''' </summary>
    Private _MinRestraintPU_Iop As Double
    Private _SecondSlopePU_Ir As Double
    Private _Unrestrainted_Iop As Double
    Private _AlarmSlope As Double
    Private _RestraintSlope1 As Double
    Private _RestraintSlope2 As Double
    ''' <summary>
    ''' Even with a positive unrestrained pickup, the unrestrained line is drawn only when this flag
    ''' is True.
    ''' </summary>
    Private _ShowUnrestrainedGraph As Boolean

    ''' <summary>
    ''' ReadOnly only fixes the list instances, so callers can bind to them once; their contents
    ''' still change with each ClearLines and GenerateLines.
    ''' </summary>
    Private ReadOnly _alarmPts As New ZedGraph.PointPairList
    Private ReadOnly _restraintedTripPts As New ZedGraph.PointPairList
    Private ReadOnly _unrestraintedPUPts As New ZedGraph.PointPairList

    ''' <summary>
    ''' Axis limits are written by the drawing routines, so any value set here is overwritten by the
    ''' next GenerateLines.
    ''' </summary>
    Private _MaxX As Double
    Private _MaxY As Double
#End Region

#Region "Properities"

    Public Property MinRestraintPU_Iop() As Double
        Get
            Return _MinRestraintPU_Iop
        End Get
        Set(ByVal value As Double)
            _MinRestraintPU_Iop = value
        End Set
    End Property


    Public Property SecondSlopePU_Ir() As Double
        Get
            Return _SecondSlopePU_Ir
        End Get
        Set(ByVal value As Double)
            _SecondSlopePU_Ir = value
        End Set
    End Property

    Public Property Unrestrainted_Iop() As Double
        Get
            Return _Unrestrainted_Iop
        End Get
        Set(ByVal value As Double)
            _Unrestrainted_Iop = value
        End Set
    End Property


    Public Property AlarmSlope() As Double
        Get
            Return _AlarmSlope
        End Get
        Set(ByVal value As Double)
            _AlarmSlope = value
        End Set
    End Property


    Public Property RestraintSlope1() As Double
        Get
            Return _RestraintSlope1
        End Get
        Set(ByVal value As Double)
            _RestraintSlope1 = value
        End Set
    End Property


    Public Property RestraintSlope2() As Double
        Get
            Return _RestraintSlope2
        End Get
        Set(ByVal value As Double)
            _RestraintSlope2 = value
        End Set
    End Property

    Public Property ShowUnrestrainedGraph() As Boolean
        Get
            Return _ShowUnrestrainedGraph
        End Get
        Set(ByVal value As Boolean)
            _ShowUnrestrainedGraph = value
        End Set
    End Property

    Public ReadOnly Property AlarmPts() As ZedGraph.PointPairList
        Get
            Return _alarmPts
        End Get
    End Property
    Public ReadOnly Property RestraintedTripPts() As ZedGraph.PointPairList
        Get
            Return _restraintedTripPts
        End Get
    End Property

    Public ReadOnly Property UnrestraintedPUPts() As ZedGraph.PointPairList
        Get
            Return _unrestraintedPUPts
        End Get
    End Property


    Public Property MaxX() As Double
        Get
            Return _MaxX
        End Get
        Set(ByVal value As Double)
            _MaxX = value
        End Set
    End Property

    Public Property MaxY() As Double
        Get
            Return _MaxY
        End Get
        Set(ByVal value As Double)
            _MaxY = value
        End Set
    End Property

#End Region

#Region "Methods"
    ''' <summary>
    ''' Reads the feature list as SetType last filled it, so before the first GenerateLines it
    ''' returns False; True means at least the restrained curve or the unrestrained line was drawn.
    ''' </summary>
    Public Function IsValid() As Boolean
        Return HasMRP() Or HasUnrestrainedPU()
    End Function

    Public Sub ClearLines()
        RestraintedTripPts.Clear()
        AlarmPts.Clear()
        UnrestraintedPUPts.Clear()
    End Sub


    ''' <summary>
    ''' Each feature is added only for a strictly positive value, so setting a pickup or slope to 0
    ''' drops that part of the plot.
    ''' </summary>
    Private Sub SetType()
        _gphDefines.Clear()
        If MinRestraintPU_Iop > 0 Then
            _gphDefines.Add(PhaseDiffLineCalulator.GraphDefines.MRP)
        End If


        If AlarmSlope > 0 Then
            _gphDefines.Add(PhaseDiffLineCalulator.GraphDefines.Alarm)
        End If

        If SecondSlopePU_Ir > 0 Then
            _gphDefines.Add(PhaseDiffLineCalulator.GraphDefines.SecondSlopePU)
        End If

        If ShowUnrestrainedGraph AndAlso Unrestrainted_Iop > 0 Then
            _gphDefines.Add(PhaseDiffLineCalulator.GraphDefines.UnrestraindPU)
        End If
    End Sub


    Private Function HasMRP() As Boolean
        Return _gphDefines.Contains(GraphDefines.MRP)
    End Function

    Private Function HasSecondSlope() As Boolean
        Return _gphDefines.Contains(GraphDefines.SecondSlopePU)
    End Function

    Private Function HasAlarm() As Boolean
        Return _gphDefines.Contains(GraphDefines.Alarm)
    End Function

    Private Function HasUnrestrainedPU() As Boolean
        Return _gphDefines.Contains(GraphDefines.UnrestraindPU)
    End Function

    ''' <summary>
    ''' Alarm or second slope without a minimum pickup draws nothing, and with neither the minimum
    ''' pickup nor the unrestrained line present, every list stays empty.
    ''' </summary>
    Public Sub GenerateLines()
        SetType()
        If HasUnrestrainedPU() Then
            If HasMRP() Then
                GraphUPU()
            Else
                GraphUPUOnly()
            End If
        Else
            If HasMRP() Then
                If HasSecondSlope() Then
                    GraphMRPWithSecondSlope()
                Else
                    GraphMRP()
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Flat at the minimum pickup up to x2, then along slope 1 to MaxX = 3·x2. Example: pickup 0.5
    ''' and slope 25 give x2 = 2, MaxX = 6, y3 = 1.5 and MaxY = 1.5/0.9 ≈ 1.67, so the top point
    ''' sits at 90% of the axis.
    ''' </summary>
    Private Sub GraphMRP(Optional ByVal yMax As Double = -1)
        Dim x1 As Double = 0
        Dim y1 As Double
        Dim x2 As Double
        Dim y2 As Double
        Dim x3 As Double
        Dim y3 As Double
        y1 = Me.MinRestraintPU_Iop
        x2 = Me.MinRestraintPU_Iop * 100 / Me.RestraintSlope1
        y2 = Me.MinRestraintPU_Iop
        Me.MaxX = x2 * 3
        y3 = Me.MaxX * Me.RestraintSlope1 / 100

        RestraintedTripPts.Add(x1, y1)
        RestraintedTripPts.Add(x2, y2)
        RestraintedTripPts.Add(Me.MaxX, y3)
        ' The alarm curve copies the trip points scaled by AlarmSlope percent; at 80 the example
        ' points become 0.4, 0.4 and 1.2.
        If HasAlarm() Then
            For Each rtPoint As ZedGraph.PointPair In RestraintedTripPts
                AlarmPts.Add(New PointPair(rtPoint.X, rtPoint.Y * Me.AlarmSlope / 100))
            Next
        End If

        ' yMax defaults to -1, which never wins; GraphUPU passes a larger floor so the
        ' unrestrained line stays visible.
        Me.MaxY = Math.Max(y3 / 0.9, yMax)
    End Sub

    Private Sub GraphMRPWithSecondSlope(Optional ByVal yMax As Double = -1)
        Dim x1 As Double = 0
        Dim y1 As Double
        Dim x2 As Double
        Dim y2 As Double
        Dim x3 As Double
        Dim y3 As Double
        Dim x4 As Double
        Dim y4 As Double
        Dim y5 As Double


        Dim SS2A As Double = 0

        y1 = Me.MinRestraintPU_Iop
        x2 = Me.MinRestraintPU_Iop * 100 / Me.RestraintSlope1
        y2 = Me.MinRestraintPU_Iop


        x3 = Me.SecondSlopePU_Ir
        y3 = Me.SecondSlopePU_Ir * Me.RestraintSlope1 / 100

        ' SS2A is the Y intercept of the slope-2 line drawn through (x3, y3). Example: pickup 0.5,
        ' slope1 25, slope2 50 and second slope point 4 give y3 = 1.0 and SS2A = 1.0 − 0.5·4 =
        ' −1.0.
        SS2A = (y3) - Me.RestraintSlope2 / 100 * x3

        MaxX = Math.Max(x2 * 3, x3 * 1.5)

        RestraintedTripPts.Add(New PointPair(x1, y1))
        RestraintedTripPts.Add(New PointPair(x2, y2))
        Dim x1Limit As Double = (Me.MinRestraintPU_Iop - SS2A) / (Me.RestraintSlope2 / 100)
        ' When the break point lies beyond the end of the flat part, the curve runs flat, then
        ' along slope 1 to the break, then along slope 2: 4 ≥ 2 gives (4, 1.0) and (6, 2.0).
        ' Otherwise slope 2 starts right at x2: with a break point of 1, SS2A = −0.25, giving (2,
        ' 0.75) and (6, 2.75).
        If SecondSlopePU_Ir >= x2 Then
            y4 = Me.MaxX * Me.RestraintSlope2 / 100 + SS2A
            RestraintedTripPts.Add(New PointPair(x3, y3))
            RestraintedTripPts.Add(New PointPair(Me.MaxX, y4))
        Else
            y3 = Me.RestraintSlope2 / 100 * x2 + SS2A
            y4 = Me.MaxX * Me.RestraintSlope2 / 100 + SS2A
            RestraintedTripPts.Add(New PointPair(x2, y3))
            RestraintedTripPts.Add(New PointPair(Me.MaxX, y4))
            ' This y4 only feeds MaxY, raising the axis to at least the slope-1 value at MaxX; the
            ' plotted point has already been added.
            y4 = Math.Max(y4, Me.MaxX * Me.RestraintSlope1 / 100)
        End If

        If HasAlarm() Then
            AlarmPts.Add(New PointPair(x1, Me.MinRestraintPU_Iop * Me.AlarmSlope / 100))
            AlarmPts.Add(New PointPair(x2, y2 * Me.AlarmSlope / 100))
            ' The alarm curve here scales the slope-1 line, not the slope-2 segment, so it ends at
            ' MaxX·slope1·alarm/10000.
            y5 = Me.MaxX * Me.RestraintSlope1 / 100 * Me.AlarmSlope / 100
            AlarmPts.Add(New PointPair(Me.MaxX, y5))
        End If


        ' y5 stays 0 when there is no alarm curve, so it then has no effect on the maximum.
        MaxY = Math.Max(Math.Max(y3, y4), y5)
        MaxY = Math.Max(MaxY / 0.9, yMax)
    End Sub

    Private Sub GraphAlarm()
        For Each rtPoint As ZedGraph.PointPair In RestraintedTripPts
            AlarmPts.Add(New PointPair(rtPoint.X, rtPoint.Y * Me.AlarmSlope / 100))
        Next
    End Sub


    ''' <summary>
    ''' The unrestrained level divided by 0.9 becomes the floor for MaxY. Example: 8 pu gives at
    ''' least 8.89, so the horizontal line at 8 is drawn below the top of the axis, across the width
    ''' the restrained curve chose.
    ''' </summary>
    Private Sub GraphUPU()
        Dim yMax As Double = Unrestrainted_Iop / 0.9
        If Not HasSecondSlope() Then
            GraphMRP(yMax)
        Else
            GraphMRPWithSecondSlope(yMax)
        End If

        UnrestraintedPUPts.Add(New PointPair(0, Unrestrainted_Iop))
        UnrestraintedPUPts.Add(New PointPair(MaxX, Unrestrainted_Iop))
    End Sub

    ''' <summary>
    ''' With no restrained curve to size the X axis, the width is fixed at 5 pu.
    ''' </summary>
    Private Sub GraphUPUOnly()
        MaxY = (Unrestrainted_Iop / 0.9)
        MaxX = 5
        UnrestraintedPUPts.Add(New PointPair(0, Unrestrainted_Iop))
        UnrestraintedPUPts.Add(New PointPair(MaxX, Unrestrainted_Iop))
    End Sub


#End Region

End Class
