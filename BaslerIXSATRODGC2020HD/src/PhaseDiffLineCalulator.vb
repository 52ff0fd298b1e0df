' Builds ZedGraph point lists for a restrained trip characteristic, an alarm line scaled from it
' and a flat unrestrained line, and sets the axis extents MaxX and MaxY. The caller sets the
' properties, calls ClearLines, then calls GenerateLines. GenerateLines uses SetType to record
' which features have positive settings and picks one drawing routine from them. The lists are
' only appended to, so skipping ClearLines stacks old points onto new ones.
Imports ZedGraph

Public Class PhaseDiffLineCalulator

    ''' <summary>
    ''' Filled by SetType; IsValid and the Has functions read it, so they are only meaningful after
    ''' GenerateLines.
    ''' </summary>
    Private _gphDefines As New List(Of GraphDefines)

    Private Enum GraphDefines As Integer
        MRP
        Alarm
        SecondSlopePU
        UnrestraindPU
    End Enum

    ''' <summary>
    ''' The flat starting level of the trip line; zero or less omits the restrained characteristic
    ''' and its alarm line entirely.
    ''' </summary>
    Public Property MinRestraintPU_Iop As Double

    Public Property SecondSlopePU_Ir As Double

    ' unrestraind PU x-axy value is ignored.
    Public Property Unrestrainted_Iop As Double

    ''' <summary>
    ''' Percentage of the trip line at which the alarm line is drawn; 80 puts a trip point of 0.3 at
    ''' 0.24.
    ''' </summary>
    Public Property AlarmSlope As Double

    Public Property RestraintSlope1 As Double

    Public Property RestraintSlope2 As Double

    Public Property ShowUnrestrainedGraph As Boolean

    Private ReadOnly _alarmPts As PointPairList = New PointPairList()

    Public ReadOnly Property AlarmPts As PointPairList
        Get
            Return _alarmPts
        End Get
    End Property

    Private ReadOnly _restraintedTripPts As PointPairList = New PointPairList()

    Public ReadOnly Property RestraintedTripPts As PointPairList
        Get
            Return _restraintedTripPts
        End Get
    End Property

    Private ReadOnly _unrestraintedPUPts As PointPairList = New PointPairList()

    Public ReadOnly Property UnrestraintedPUPts As PointPairList
        Get
            Return _unrestraintedPUPts
        End Get
    End Property

    ''' <summary>
    ''' MaxX and MaxY are outputs set by the drawing routines; if no feature is enabled,
    ''' GenerateLines leaves them unchanged.
    ''' </summary>
    Public Property MaxX As Double

    Public Property MaxY As Double

    Public Function IsValid() As Boolean

        Return (Me.HasMRP() Or Me.HasUnrestrainedPU())
    End Function

    Public Sub ClearLines()
        Me.RestraintedTripPts.Clear()
        Me.AlarmPts.Clear()
        Me.UnrestraintedPUPts.Clear()
    End Sub

    Private Sub SetType()

        _gphDefines.Clear()

        If Me.MinRestraintPU_Iop > 0 Then
            _gphDefines.Add(GraphDefines.MRP)
        End If

        If Me.AlarmSlope > 0 Then
            _gphDefines.Add(GraphDefines.Alarm)
        End If

        If Me.SecondSlopePU_Ir > 0 Then
            _gphDefines.Add(GraphDefines.SecondSlopePU)
        End If

        ' The unrestrained line needs both the show flag and a positive level.
        If Me.ShowUnrestrainedGraph AndAlso Me.Unrestrainted_Iop > 0 Then
            _gphDefines.Add(GraphDefines.UnrestraindPU)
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

    Public Sub GenerateLines()
        ' set the line type 
        Me.SetType()

        ' An alarm or second slope without a positive MinRestraintPU_Iop draws nothing, because
        ' every branch that uses them goes through an MRP routine.
        If Me.HasUnrestrainedPU() Then

            If Me.HasMRP Then
                Me.GraphUPU()
            Else
                Me.GraphUPUOnly()
            End If
        Else
            If Me.HasMRP() Then

                If Me.HasSecondSlope Then
                    Me.GraphMRPWithSecondSlope()
                Else
                    Me.GraphMRP()
                End If
            End If
        End If
    End Sub

    Private Sub GraphMRP(Optional yMax As Double = -1)
        Dim x0_mrp As Double = 0.0
        Dim x1_mrp As Double

        ' x0,y0 
        Dim y0_mrp As Double = Me.MinRestraintPU_Iop

        ' x1,y1
        ' RestraintSlope1 is not 0 for sure. This should be ensure at control UI
        x1_mrp = (Me.MinRestraintPU_Iop * 100 / Me.RestraintSlope1)
        Dim y1_mrp As Double = Me.MinRestraintPU_Iop

        Me.MaxX = x1_mrp * 3

        Dim y2_mrp As Double = Me.MaxX * Me.RestraintSlope1 / 100

        ' (x0,y0) -> (x1,y1) -> (MaxX,y2)
        Me.RestraintedTripPts.Add(x0_mrp, y0_mrp)
        Me.RestraintedTripPts.Add(x1_mrp, y1_mrp)
        Me.RestraintedTripPts.Add(Me.MaxX, y2_mrp)

        ' plot alarm line.
        If Me.HasAlarm Then
            For Each _point As PointPair In Me.RestraintedTripPts
                Me.AlarmPts.Add(New PointPair(_point.X, _point.Y * Me.AlarmSlope / 100))
            Next
        End If

        ' Dividing by 0.9 puts the highest point at 90% of the axis, so 0.9 gives 1.0 unless the
        ' caller passes a larger yMax.
        Me.MaxY = Math.Max(y2_mrp / 0.9, yMax)
    End Sub

    Private Sub GraphMRPWithSecondSlope(Optional yMax As Double = -1)
        Dim x0_mrp As Double = 0.0
        Dim x1_mrp As Double
        Dim x2_mrp As Double

        Dim y0_mrp As Double
        Dim y1_mrp As Double
        Dim y2_mrp As Double
        Dim y3_mrp As Double
        Dim y4_mrp As Double = 0.0

        Dim rate2slope As Double = 0.0

        Dim bias As Double = 0.0

        ' x0,y0 
        y0_mrp = Me.MinRestraintPU_Iop

        ' x1,y1
        ' RestraintSlope1 is not 0 for sure. This should be ensure at control UI
        x1_mrp = (Me.MinRestraintPU_Iop * 100 / Me.RestraintSlope1)
        y1_mrp = Me.MinRestraintPU_Iop

        ' x2, y2
        x2_mrp = Me.SecondSlopePU_Ir
        y2_mrp = Me.SecondSlopePU_Ir * Me.RestraintSlope1 / 100

        ' second slope
        rate2slope = Me.RestraintSlope2 / 100
        ' Bias makes the second slope line pass through the point where the second slope starts on
        ' the first slope line.
        bias = y2_mrp - rate2slope * x2_mrp

        ' find x3 for max graph
        Me.MaxX = Math.Max(x1_mrp * 3, x2_mrp * 1.5)

        Me.RestraintedTripPts.Add(New PointPair(x0_mrp, y0_mrp))
        Me.RestraintedTripPts.Add(New PointPair(x1_mrp, y1_mrp))

        ' MRP point is before 2ed slope
        If Me.SecondSlopePU_Ir >= x1_mrp Then

            y3_mrp = Me.MaxX * Me.RestraintSlope2 / 100 + bias

            Me.RestraintedTripPts.Add(New PointPair(x2_mrp, y2_mrp))
            Me.RestraintedTripPts.Add(New PointPair(Me.MaxX, y3_mrp))

        Else
            ' Here the second slope starts before the flat part ends, so the line steps up at x1
            ' onto the second slope: SecondSlopePU_Ir 0.5 gives bias -0.15, a step to (1,0.45) and
            ' an end at (3,1.65).
            y2_mrp = Me.RestraintSlope2 / 100 * x1_mrp + bias
            y3_mrp = Me.MaxX * Me.RestraintSlope2 / 100 + bias

            Me.RestraintedTripPts.Add(New PointPair(x1_mrp, y2_mrp))
            Me.RestraintedTripPts.Add(New PointPair(Me.MaxX, y3_mrp))

            ' reset
            y3_mrp = Math.Max(y3_mrp, Me.MaxX * Me.RestraintSlope1 / 100)
        End If

        ' plot alarm line.
        If Me.HasAlarm Then

            Me.AlarmPts.Add(New PointPair(x0_mrp, y0_mrp * Me.AlarmSlope / 100))
            Me.AlarmPts.Add(New PointPair(x1_mrp, y1_mrp * Me.AlarmSlope / 100))

            ' The alarm line follows only the first slope to MaxX, even when the trip line uses
            ' the second slope.
            y4_mrp = Me.MaxX * Me.RestraintSlope1 / 100 * Me.AlarmSlope / 100
            Me.AlarmPts.Add(New PointPair(Me.MaxX, y4_mrp))
        End If

        ' set the y max
        Me.MaxY = Math.Max(Math.Max(y2_mrp, y3_mrp), y4_mrp)
        Me.MaxY = Math.Max(Me.MaxY / 0.9, yMax)
    End Sub

    Private Sub GraphAlarm()

        For Each _point As PointPair In Me.RestraintedTripPts
            Me.AlarmPts.Add(New PointPair(_point.X, _point.Y * Me.AlarmSlope / 100))
        Next

    End Sub

    Private Sub GraphUPU()
        ' Passed as yMax so that the y axis also fits the unrestrained line with the same 90%
        ' headroom.
        Dim maxRestraint As Double = Me.Unrestrainted_Iop / 0.9

        If Not Me.HasSecondSlope Then
            Me.GraphMRP(maxRestraint)
        Else
            Me.GraphMRPWithSecondSlope(maxRestraint)
        End If

        ' These points are added after the restrained graph so that the line spans the MaxX that
        ' the restrained graph computed.
        Me.UnrestraintedPUPts.Add(New PointPair(0, Me.Unrestrainted_Iop))
        Me.UnrestraintedPUPts.Add(New PointPair(Me.MaxX, Me.Unrestrainted_Iop))
    End Sub

    Private Sub GraphUPUOnly()
        Me.MaxY = Me.Unrestrainted_Iop / 0.9

        ' the x-axy value for unrestraind PU is ignored.
        Me.MaxX = 5

        Me.UnrestraintedPUPts.Add(New PointPair(0, Me.Unrestrainted_Iop))
        Me.UnrestraintedPUPts.Add(New PointPair(Me.MaxX, Me.Unrestrainted_Iop))
    End Sub

End Class
