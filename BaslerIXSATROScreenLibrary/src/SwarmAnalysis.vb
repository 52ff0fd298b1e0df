Option Strict On
Option Explicit On
Option Infer Off

''' <summary>Abstract class for running Particle Swarm analysis, using the Particle Swarm Optimization (PSO) technique.</summary>
Friend MustInherit Class SwarmAnalysis

    Protected Enum ParticleType
        X
        V
    End Enum

    Protected Enum ParticleLimitType
        Upper
        Lower
    End Enum

    ' Reference:  http://www.swarmintelligence.org

    Private _PSOAlpha As Single = 1.0F
    Private _PSOBetaS As Single = 1.0F
    Private _PSOBetaG As Single = 1.0F

    Private _SWARMPTS As Integer = 10

    Private _xSelfBest(SWARMPTS - 1, 1) As Double
    Private _JSelfBest(SWARMPTS - 1) As Double
    Private _JGroupBest As Double

    Private _x(SWARMPTS - 1, 1) As Double
    Private _v(SWARMPTS - 1, 1) As Double
    Private _pIdx As Integer = 0
    Private _pIdxBest As Integer = 0

    Protected _J As Double = 0.0# 'Residual Error Cost
    Protected _xGroupBest(1) As Double
    Protected _JGroupBestScaled As Double

    Protected MustOverride Function SimulateResults() As Boolean
    Protected MustOverride Function CalculateCostFunction() As Double
    Protected MustOverride Function SetGroupBest() As Boolean

    ''' <summary>
    ''' Setting this reallocates every per-particle array without Preserve, discarding all
    ''' positions, velocities and bests; Init must run again afterward.
    ''' </summary>
    Public Property SWARMPTS() As Integer          ' # of particles
        Get
            Return _SWARMPTS
        End Get
        Set(ByVal Value As Integer)
            _SWARMPTS = Value
            DataSizesChanged()
        End Set
    End Property

    Protected Overridable Sub DataSizesChanged()
        ' if you have arrays that use the _SWARMPTS value, you MUST implement this procedure
        ReDim _xSelfBest(SWARMPTS - 1, 1)
        ReDim _JSelfBest(SWARMPTS - 1)
        ReDim _x(SWARMPTS - 1, 1)
        ReDim _v(SWARMPTS - 1, 1)
    End Sub

    Public Function GetBestParticleIndex() As Integer
        ' this is useful if you need to index into array data to find corresponding parameter values
        ' for the given particle
        Return _pIdxBest
    End Function

    Public Function GetEstimationIndex() As Double
        Return _JGroupBestScaled
    End Function

    Protected Overridable Function Init() As Boolean
        Dim i As Integer

        'Initialize variables

        For i = 0 To SWARMPTS - 1
            _xSelfBest(i, 0) = krand()
            _xSelfBest(i, 1) = krand()
            ' 1000000 is a ceiling that the first cost below it replaces.
            _JSelfBest(i) = 1000000.0#
        Next i

        ' krand can be negative, so starting bests lie in roughly -1 to 1.
        _xGroupBest(0) = krand()
        _xGroupBest(1) = krand()
        _JGroupBest = 1000000.0#

        For i = 0 To SWARMPTS - 1
            ' With 10 particles, dimension 0 starts at 1..10 and dimension 1 at 0.1..1.0.
            ' Velocities start at rest.
            _x(i, 0) = i + 1
            _x(i, 1) = 0.1 * (i + 1)
            _v(i, 0) = 0.0#
            _v(i, 1) = 0.0#
        Next i

        Return True

    End Function

    Protected Overridable Function InitParticles(ByVal iteration As Integer) As Boolean

        Dim i As Integer

        ' Adjust the initial conditions at a given iteration?  disallow use of i=0 (initial values were set in InitSwarms())
        If (iteration = 100) Then

            For i = 0 To SWARMPTS - 1
                _x(i, 0) = i + 1
                _x(i, 1) = 0.2 * (i + 1)
            Next i

        ElseIf (iteration = 200) Then

            For i = 0 To SWARMPTS - 1
                _x(i, 0) = i + 1
                _x(i, 1) = 0.05 * (i + 1)
            Next i

        End If

        Return True

    End Function

    Protected Overridable Function CalParticlePosition() As Boolean
        ' This function is used to calculate the new position for the particle in the current iteration
        ' base on the party's velocity and other particle status.
        Dim j As Integer
        Dim lowerLimit As Double
        Dim upperLimit As Double

        For j = 0 To 1

            ' A worked step: alpha 1, v 0, x 2, self best 3, group best 5, random 0.5 and 0.2
            ' give v = 0.5*1 + 0.2*3 = 1.1.
            _v(_pIdx, j) = (_PSOAlpha * _v(_pIdx, j)) + krand() * (_xSelfBest(_pIdx, j) - _x(_pIdx, j)) * _PSOBetaS
            _v(_pIdx, j) += krand() * (_xGroupBest(j) - _x(_pIdx, j)) * _PSOBetaG

            ' V must be within range of X, since V is the "step size" for a given iteration
            lowerLimit = GetParticleLimit(ParticleType.V, ParticleLimitType.Lower, j)
            upperLimit = GetParticleLimit(ParticleType.V, ParticleLimitType.Upper, j)
            _v(_pIdx, j) = LimitDataToRange(_v(_pIdx, j), lowerLimit, upperLimit)

            _x(_pIdx, j) += _v(_pIdx, j)

            ' X must be within it's set lower/upper bounds
            lowerLimit = GetParticleLimit(ParticleType.X, ParticleLimitType.Lower, j)
            upperLimit = GetParticleLimit(ParticleType.X, ParticleLimitType.Upper, j)
            _x(_pIdx, j) = LimitDataToRange(_x(_pIdx, j), lowerLimit, upperLimit)

        Next j

    End Function 'CalParticlePosition

    ''' <summary>
    ''' The base returns 0 for every limit, which clamps both v and x to 0; derived classes must
    ''' override it to give real ranges.
    ''' </summary>
    Protected Overridable Function GetParticleLimit(ByVal ptype As ParticleType, ByVal ltype As ParticleLimitType, ByVal iteration As Integer) As Double
        ' define this function if you want to set a limit on a particle's
        ' position OR value (v) for a given iteration.  If desired, overload this in your derived class.
    End Function

    Protected Overridable Sub BestGroupFound()
        ' This is a good place to perform remedial actions to try to constrain a set of solutions being selected by the analysis
        ' e.g., if you are trying to estimate a plant model and have good "conventional" estimates of 1st-order parameters, then
        ' you'll want to remove those degrees of freedom either by setting a high value for J or removing those particles
        ' value from the analysis.  Higher batches of estimates may elminate some of these remedial measures.
    End Sub

    Protected Function GetCurrentParticleIndex() As Integer
        Return _pIdx
    End Function

    Protected Function AnalyzeData(ByVal iteration As Integer) As Boolean
        ' This is for measurement data only, not simulated data

        Dim i As Integer

        ' _pIdx is a persistent cursor. Starting from 0, one call moves each particle once,
        ' calls SetGroupBest after the last one, and leaves the cursor at 0 again.
        For i = 0 To SWARMPTS - 1

            CalParticlePosition() 'Compute x, the new position in the search space

            ' SimulateResults and CalculateCostFunction run while _pIdx still points at the
            ' particle just moved, so they read it through GetCurrentXParticle.
            SimulateResults()   ' Compute resulting residual

            ' Calculate cost = current residual "error"
            _J = CalculateCostFunction()

            ' This must run before the cursor advances, because it indexes by _pIdx.
            DetermineSelfAndGlobalBest()

            If (_pIdx = (SWARMPTS - 1)) Then
                SetGroupBest()
                _pIdx = 0
            Else
                _pIdx += 1
            End If

        Next i

        Return True

    End Function ' AnalyzeData

    Protected Function GetCurrentXParticle(ByVal num As Integer) As Double
        Return _x(_pIdx, num)
    End Function

    Protected Function GetBestXParticle(ByVal num As Integer) As Double
        ' This returns the best particle's current position, which drifts from _xGroupBest
        ' once that particle moves again.
        Return _x(_pIdxBest, num)
    End Function

    Private Function DetermineSelfAndGlobalBest() As Boolean

        Dim i As Integer

        ' Strict comparisons mean a tie keeps the earlier best.
        If (_J < (_JSelfBest(_pIdx))) Then
            _JSelfBest(_pIdx) = _J      ' Update self best (if needed)
            For i = 0 To 1
                _xSelfBest(_pIdx, i) = _x(_pIdx, i)
            Next i
        End If

        If (_J < _JGroupBest) Then       ' Update group best (if needed)
            _JGroupBest = _J
            ' A cost of 0.0000025 gives an estimation index of 2.5.
            _JGroupBestScaled = _JGroupBest * 1000000.0R

            For i = 0 To 1
                _xGroupBest(i) = _x(_pIdx, i)
            Next i
            _pIdxBest = _pIdx

            ' constrain the analysis after finding the best particle for the batch
            BestGroupFound()

        End If

    End Function ' DetermineSelfAndGlobalBest

End Class ' SwarmAnalysis


Friend Module SwarmUtils

    Private _rdm As System.Random = Nothing

    Public Function krand() As Single
        ' Reference: http://www.swarmintelligence.org

        If _rdm Is Nothing Then
            _rdm = New System.Random
        End If

        '** note - there's no way to get a rand range including both endpoints - ugh!

        Return CSng(_rdm.Next(Integer.MinValue, Integer.MaxValue) / 2147483647.0#)

    End Function

    Public Function LimitDataToRange(ByVal val As Double, ByVal lower As Double, ByVal upper As Double) As Double
        ' Return val constrained to be no less than lower and no higher than upper
        If (val < lower) Then Return lower
        If (val > upper) Then Return upper
        Return val
    End Function

    Public Function IsBetween(ByVal val As Double, ByVal lower As Double, ByVal upper As Double) As Boolean
        ' Both bounds are exclusive: IsBetween(1, 1, 2) is False.
        Return (val > lower) And (val < upper)
    End Function

    Public Function CalPIDGains(ByVal KgEst As Single, ByVal ExciterType As IRegulation.FieldType, ByVal PIDDesignMode As Integer, ByVal TpdoEst As Single, ByVal TeEst As Single, ByRef KpEst As Single, ByRef KiEst As Single, ByRef KdEst As Single, Optional ByVal risingTime As Single = 0.2) As Boolean

        Dim i As Single
        Dim a As Single
        Dim b As Single
        Dim c As Single
        Dim n As Single
        Dim p As Single
        Dim d As Single
        Dim Kc As Single
        Dim Ti As Single
        Dim Td As Single
        Dim Kc2 As Single
        Dim Ti2 As Single
        Dim Td2 As Single
        Dim Tit As Single
        Dim Ttt As Single
        Dim Ttit As Single
        Dim Tsq As Single
        Dim Tc As Single
        Dim Ttd As Single
        Dim Titd As Single
        Dim Ttitd As Single
        Dim Tct As Single
        Dim Tcit As Single
        Dim Tcitd As Single
        Dim Tcd As Single
        Dim Td2q As Single


        ' Other field types or design modes leave the ByRef gains unchanged; True is always
        ' returned.
        Select Case ExciterType
            Case IRegulation.FieldType.ExciterField  'IL221197: use ZN criteria for exciter field gain

                Select Case PIDDesignMode
                    Case 0
                        ' Kp reduces to 2.1972*(Tpdo+Te)/tr and Ki to 2.1972/tr. With Tpdo 5,
                        ' Te 0.5 and tr 0.2: Kd 27.465, Kp 60.423, Ki 10.986. If Tpdo or Te is
                        ' 0, Kd is 0 and Kp and Ki become NaN. KgEst is not used on this path.
                        KdEst = CSng(2.1972 * TpdoEst * TeEst / risingTime)
                        KpEst = KdEst * ((TpdoEst + TeEst) / (TpdoEst * TeEst))
                        KiEst = KdEst / (TpdoEst * TeEst)
                    Case 1
                        ' With Tpdo 1.5: a = 1, b = -4, c = -1, d = -20.
                        a = CSng(0.5 + (TpdoEst / 3.0#))
                        b = CSng(-4.0# / a)
                        c = CSng(b / 4.0#)
                        d = CSng(5.0# * b)

                        Tsq = b * b
                        Tc = c * c
                        Td2q = d * d
                        Tct = Tsq * b
                        Ttt = Tc * c
                        Ttd = b * c * d
                        Titd = b * c
                        Ttitd = c * Td2q
                        Tcd = b * Tc
                        Ttit = c * Tsq
                        Td2 = Tsq - Tc

                        Ti = CSng(-(b + (TpdoEst + TeEst) * Td2 + TpdoEst * TeEst * (Tct - 3.0# * Tcd)))
                        n = CSng(-(c + 2.0# * Titd * (TpdoEst + TeEst) + TpdoEst * TeEst * (3.0# * Ttit - Ttt)))
                        Td = CSng(-(d * (1.0# + TpdoEst * d) * (1.0# + TeEst * d)))
                        ' Ti and this line read Tcd and Ttitd before the next two lines
                        ' overwrite them. Reordering these assignments changes the gains.
                        Tcit = CSng(-Ttt - Ttitd - Ttit + 2.0# * Ttd)
                        Tcd = CSng(-n * (Td2q - Td2) - 2.0# * Titd * (Ti - Td))
                        Ttitd = CSng(b * (Td2q * n - 2.0# * Titd * Td) - Ti * (Ttitd - 2.0# * Ttd) _
                         + Td2 * (c * Td - d * n))
                        Tcitd = CSng(-c * (Td - Ti) - n * (b - d))

                        KpEst = Tcd / Tcit
                        KiEst = Ttitd / Tcit
                        KdEst = Tcitd / Tcit

                End Select


            Case IRegulation.FieldType.MainField

                Select Case PIDDesignMode
                    Case 0
                        ' With Tpdo 5, tr 0.2 and Kg 1: Kp = 54.93 and Ki = 10.986. Main-field
                        ' gains always have Kd = 0.
                        KpEst = CSng(2.1972 * TpdoEst / (risingTime * KgEst))
                        KiEst = KpEst / TpdoEst
                        KdEst = 0

                    Case 1

                        ' With Tpdo 4: a = 1, b = -4, c = -0.8, Kp = 31, Ki = (16 + 0.64)*4 =
                        ' 66.56.
                        a = CSng(TpdoEst / 8.0# + 0.5)
                        b = CSng(-4.0# / a)
                        c = CSng(b / 5.0#)
                        KpEst = CSng(-2.0# * b * TpdoEst - 1.0#)
                        KiEst = CSng((b * b + c * c) * TpdoEst)
                        KdEst = 0

                End Select

        End Select

        Return True

    End Function

End Module
