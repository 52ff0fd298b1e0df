' Fits a two-time-constant step-response model to a measured voltage-target trace (Vt) and
' regulator trace (Vr) using the particle swarm machinery of the inherited SwarmAnalysis.
' Initialize must run first: it derives the steady-state levels, gains and sample interval, copies
' the measured Vt samples into y, and sizes the per-particle trace arrays to SWARMPTS rows by y's
' length. Each particle's position is read as dimension 0 into TpdoEst and dimension 1 into TeEst,
' and SimulateResults integrates the model from those values. CalculateCostFunction scores the
' simulated trace against y. BestGroupFound copies the best particle's traces into the BEST arrays
' that GetResults returns.
Imports Basler.Utilities
Imports Basler.IXSATRO.MainLibrary

#Region " class AutoTuneSwarmAnalysis "

''' --------------------------------------------------------------------------------
''' <summary>
''' This class analyzes step response data using the PSO algorithm (SwarmAnalysis)
''' </summary>
''' --------------------------------------------------------------------------------
Friend Class AutoTuneSwarmAnalysis

    Inherits SwarmAnalysis

#Region " Private Attributes "
    Private _initialized As Boolean = False
    Private _curvePoints As Integer = 10
    Private VtPreSS As Double = 0
    Private VtPostSS As Double = 0
    Private VrPostSS As Double = 0
    Private Ksys As Double = 0
    Private Ts As Double = 0
    Private Kg As Double
    Private TpdoEst As Double = 0
    Private TeEst As Double = 0
    Private vTargetPercent As Double = 0
    ''' <summary>
    ''' Measured Vt samples; resized to ptsVt.Count by InitializeDataPoints, so before Initialize it
    ''' holds one element.
    ''' </summary>
    Private y(0) As Double
    ''' <summary>
    ''' Per-particle simulated output, indexed (particle, sample); yefd and vre below share this
    ''' shape and are resized together in DataSizesChanged.
    ''' </summary>
    Private ye(SWARMPTS - 1, 0) As Double
    Private yefd(SWARMPTS - 1, 0) As Double
    ''' <summary>
    ''' Traces of the best particle, one value per sample, filled by BestGroupFound.
    ''' </summary>
    Private yeBEST(0) As Double
    Private yefdBEST(0) As Double
    Private vre(SWARMPTS - 1, 0) As Double
    Private vreBEST(0) As Double
    Private _FieldType As IRegulation.FieldType
    Private _vtEnd As Double

    Private _vrZero As Double
    Private _vrEnd As Double
#End Region

#Region " Public Declarations, Properties "

    ''' <summary>
    ''' Aborted and NotComplete share the value -50, so the two compare equal and cannot be told
    ''' apart from the returned number.
    ''' </summary>
    Public Enum AnalysisResults
        Aborted = -50
        NotComplete = -50
        InternalError = -100
        BadInputData = -1
        ResultsSuspect = -2
        Success = 1
    End Enum

    ' This event occurs when the analysis is complete.  Consumers can pick up and handle data in their own ways.

    Public Event DataAnalyzed(ByVal iteration As Integer)

    Private _Errors As String = String.Empty

    Public Property ErrorMsg() As String
        Get
            Return _Errors
        End Get
        Set(ByVal value As String)
            _Errors = value
        End Set
    End Property

    Private _Aborted As Boolean = False

    Public Property Aborted() As Boolean
        Get
            Return _Aborted
        End Get
        Set(ByVal value As Boolean)
            _Aborted = value
        End Set
    End Property

#End Region

#Region " Public Subs "

#Region "Initialize"
    Private _numSSSamples As Integer = 5

    ''' <summary>
    ''' Order matters here: SWARMPTS is set before DataSizesChanged so the per-particle arrays get
    ''' that many rows, and InitializeDataPoints must size y first because DataSizesChanged takes
    ''' the column count from y.Length.
    ''' </summary>
    Public Sub Initialize(ByVal ptsVr As List(Of ZGphPoint), ByVal ptsVt As List(Of ZGphPoint), ByVal kgValue As Single, ByVal _swarmpts As Integer, ByVal vrZero As Single, ByVal vtEndValue As Single, ByVal vrEndValue As Single, ByVal TargetSSValue As Single, ByVal exType As IRegulation.FieldType)
        _FieldType = exType
        _vrZero = vrZero
        _vtEnd = vtEndValue
        _vrEnd = vrEndValue
        Kg = kgValue
        SWARMPTS = _swarmpts
        vTargetPercent = TargetSSValue
        InitializeDataPoints(ptsVr, ptsVt)
        DataSizesChanged()
    End Sub

    Protected Overrides Function Init() As Boolean
        _initialized = True
        Return MyBase.Init()
    End Function

    Public Function GetNumberSamplePts() As Integer
        Return y.GetUpperBound(0) + 1
    End Function

    ''' <summary>
    ''' Needs at least two Vt samples, because Ts is the X spacing of the first two points.
    ''' </summary>
    Protected Function PreProcessDataPoints(ByVal ptsVr As List(Of ZGphPoint), ByVal ptsVt As List(Of ZGphPoint)) As Boolean

        VtPreSS = ptsVt(0).Y
        Ts = ptsVt(1).X - ptsVt(0).X

        Dim SS1 As Boolean
        Dim numPts As Integer = 0

        ' Only the shorter list's length is used, so the steady-state indexes stay valid for both
        ' traces.
        If ptsVt.Count > ptsVr.Count Then
            numPts = ptsVr.Count
        Else
            numPts = ptsVt.Count
        End If
        'calculate sample points at steady state
        If numPts > 100 Then
            Dim meanVt As Double = 0.0
            Dim meanVr As Double = 0.0
            ' Averages the last 100 points of each trace, each weighted 0.01. Traces of 100 points
            ' or fewer take the final sample instead.
            For i As Integer = numPts - 1 To numPts - 100 Step -1
                meanVt += ptsVt(i).Y * 0.01
                meanVr += ptsVr(i).Y * 0.01
            Next i
            VtPostSS = meanVt
            VrPostSS = meanVr
        Else
            VtPostSS = ptsVt(numPts - 1).Y
            VrPostSS = ptsVr(numPts - 1).Y
        End If


        ' Worked example: with VtPostSS 0.9 and vTargetPercent 1.0, Ksys = 0.9 / 0.1 = 9.
        Ksys = VtPostSS / (vTargetPercent - VtPostSS)

        ' With VrPostSS 2.0 and VtPostSS 0.9, HwGain is about 2.22. SimulateResults uses it to
        ' scale the modelled error into the vre trace.
        HwGain = VrPostSS / VtPostSS 'volts per unit change in output voltage

        Return SS1
    End Function
    ''' <summary>
    ''' Averages the last _numSSSamples (5) points, so the list must hold at least that many. The
    ''' sum is accumulated in Single precision.
    ''' </summary>
    Protected Function GetPostSteadyStateLevel(ByVal pts As List(Of ZGphPoint)) As Double
        Dim meanY As Single = 0.0
        For i As Integer = pts.Count - 1 To pts.Count - _numSSSamples Step -1
            meanY += pts(i).Y
        Next
        Return (meanY) / _numSSSamples ' This should work well as long as the last point is exactly the steady-state value.
    End Function

    ''' <summary>
    ''' Same averaging as above, but over the first five points.
    ''' </summary>
    Protected Function GetPreSteadyStateLevel(ByVal pts As List(Of ZGphPoint)) As Double
        Dim meanY As Single = 0.0
        For i As Integer = 0 To _numSSSamples - 1
            meanY += pts(i).Y
        Next
        Return (meanY) / _numSSSamples
    End Function

    ''' <summary>
    ''' Returns the index of the first occurrence of the maximum, because the comparison is strict.
    ''' It returns -1 for an empty list or when every Y is at or below -100000.
    ''' </summary>
    Protected Function FindPeakIndex(ByVal pts As List(Of ZGphPoint)) As Integer
        Dim peakY As Double
        Dim peakIdx As Integer
        peakY = -100000
        peakIdx = -1
        For i As Integer = 0 To pts.Count - 1
            If pts(i).Y > peakY Then
                peakY = pts(i).Y
                peakIdx = i
            End If
        Next
        Return peakIdx
    End Function

    Protected Overrides Sub DataSizesChanged()
        MyBase.DataSizesChanged()

        'resize ye
        Dim NPTS As Integer = y.Length - 1
        ' NPTS is y's upper bound, so each row has exactly one column per measured sample.
        ReDim ye(SWARMPTS - 1, NPTS)
        ReDim yefd(SWARMPTS - 1, NPTS)
        ReDim vre(SWARMPTS - 1, NPTS)
    End Sub

    Private Function InitializeDataPoints(ByVal ptsVr As List(Of ZGphPoint), ByVal ptsVt As List(Of ZGphPoint)) As Boolean
        PreProcessDataPoints(ptsVr, ptsVt)
        ' Allocate memory for the data arrays.
        Dim NPTS As Integer = ptsVt.Count - 1
        ReDim y(NPTS)
        ReDim yeBEST(NPTS)
        ReDim yefdBEST(NPTS)
        ReDim vreBEST(NPTS)

        ' Tranfer valid data points into data arrays.                       
        For i As Integer = 0 To ptsVt.Count - 1
            y(i) = ptsVt(i).Y
        Next

        Return True

    End Function

#End Region


#Region "AnalyzeMultiple"
    Private _simInit As Boolean = False

    ''' <summary>
    '''  Loop and analyze multiple times 
    ''' </summary>
    ''' <param name="nTimes">Number of times to analyze</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function AnalyzeMultiple(ByVal nTimes As Integer) As Integer
        ' The loop body always returns on its first pass. The result is -50 when Aborted is set,
        ' otherwise 0.
        For i As Integer = 0 To nTimes
            'Check for abort
            If _Aborted Then
                Return -50
            End If
            Return i
        Next
        Return 0
    End Function

#End Region

#Region "Analyze"

    ''' ------------------------------------------------------------------------------------
    ''' <summary>
    ''' This procedure will get called by the code that wants to analyze a set of data.
    ''' </summary>
    ''' <param name="iteration"></param>
    ''' -----------------------------------------------------------------------------------
    Public Function Analyze(ByVal iteration As Integer) As AnalysisResults
        Try
            ' Particles are initialised for this iteration before the one-time Init check runs.
            ' Any exception is caught below, stored in ErrorMsg and reported as InternalError.
            InitParticles(iteration)

            If Not _initialized AndAlso Not Init() Then
                ErrorMsg = MLString.ml_string(8204, "Swarm not initialized")
                Return AnalysisResults.InternalError
            End If

            AnalyzeData(iteration)

            'Report the results 
            RaiseEvent DataAnalyzed(iteration)

            Return AnalysisResults.Success
        Catch ex As Exception
            ErrorMsg = ex.Message
            Return AnalysisResults.InternalError
        End Try
    End Function

#End Region

#Region "Collection Routines"
    ''' <summary>
    ''' Copy complex voltage values into the output list(s)
    ''' </summary>
    ''' <param name="type"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetResults(ByVal type As Integer) As List(Of Single)
        Dim result As New List(Of Single)
        For i As Integer = 0 To GetNumberSamplePts() - 1
            ' Type 1 is the model output, 2 the vr trace and 3 the field trace. Any other value
            ' yields a list with no entries.
            Select Case type
                Case 1
                    result.Add(CSng(yeBEST(i)))
                Case 2
                    result.Add(CSng(vreBEST(i)))
                Case 3
                    result.Add(CSng(yefdBEST(i)))
            End Select

        Next
        Return result
    End Function

#End Region

#End Region

#Region "Swarm Core"

#Region "Position"
    Protected Overrides Function CalParticlePosition() As Boolean
        MyBase.CalParticlePosition()
        ' Maps the two particle dimensions onto the model's time constants.
        TpdoEst = GetCurrentXParticle(0)
        TeEst = GetCurrentXParticle(1)
        Return True
    End Function

    Protected Overridable Function CalSteadyState() As Single

    End Function
#End Region

#Region "Calculate Current Index"
    Protected Overrides Function SimulateResults() As Boolean
        Dim Etref As Double
        Dim yehat As Double, yehat1 As Double, Efd As Double, Vr As Double
        Try
            Dim iParticle As Integer = GetCurrentParticleIndex()
            ' The simulation starts both the output and the field state at the measured initial Vt
            ' level.
            ye(iParticle, 0) = VtPreSS
            yefd(iParticle, 0) = VtPreSS

            ' Rejects particles with near-zero time constants, because both are used as divisors
            ' in the Euler steps below.
            If SwarmUtils.IsBetween(TeEst, -0.000001, 0.0000001) OrElse SwarmUtils.IsBetween(TpdoEst, -0.000001, 0.0000001) Then
                Return False
            End If

            If _simInit = False Then
                _simInit = True
            End If


            ' Etref and Vr are locals that start at zero on each call and carry values between
            ' passes. yehat1 therefore receives the Vr computed two samples earlier, so the
            ' applied regulator signal lags by two steps.
            For i As Integer = 0 To GetNumberSamplePts() - 1
                yehat = ye(iParticle, i)
                Efd = yefd(iParticle, i)
                yehat1 = Etref
                Etref = Vr
                'once the output peaks(or reaches steady state), we want to set Vr to zero in the model
                Vr = Ksys * (vTargetPercent - yehat)
                ' For the first two samples there is no lagged Vr yet, so the drive is computed
                ' from the current output against 1.
                If (i < 2) Then
                    yehat1 = Ksys * (1 - yehat) 'go ahead and let vr stay at 1 here
                End If
                If (yehat1 < 0.0) Then
                    yehat1 = 0
                End If
                ' Drive values above 1/Kg are replaced by _vrZero rather than clipped to the
                ' limit. For example, with Kg = 2 a value of 0.7 exceeds 0.5 and becomes _vrZero.
                If yehat1 > 1 / Kg Then
                    yehat1 = _vrZero
                End If
                Dim vref As Double = yehat1
                _curvePoints = 10


                ' For the Exciter field type the field follows vref through a first-order lag with
                ' constant TeEst. Other types apply vref directly.
                If _FieldType = IRegulation.FieldType.Exciter Then
                    Efd += Ts * (-Efd + vref) / TeEst
                Else
                    Efd = vref
                End If

                ' This is a forward Euler step. With Ts = 0.01, TpdoEst = 1, yehat = 0 and Efd =
                ' 1, the new yehat is 0.01.
                yehat += Ts * (-yehat + Efd) / TpdoEst
                ' The last sample has no following slot, so its stepped value is not stored.
                If i <> GetNumberSamplePts() - 1 Then
                    ye(iParticle, i + 1) = yehat
                    yefd(iParticle, i + 1) = Efd
                End If
                ' This is computed from the already-stepped yehat, so vre at index i reflects the
                ' output at sample i+1.
                vre(iParticle, i) = Ksys * (vTargetPercent - yehat) * HwGain
            Next
        Catch ex As Exception
            ErrorMsg = ex.Message
            Return False
        End Try
        Return True
    End Function

    Private HwGain As Double


#End Region

#Region "Set Group Best"
    Protected Overrides Function SetGroupBest() As Boolean
        ' Restores the time constants from the group-best position, overwriting the current
        ' particle's values.
        TpdoEst = _xGroupBest(0)
        TeEst = _xGroupBest(1)
        Return True
    End Function

#End Region

#Region " Best Particle Found "

    Protected Overrides Sub BestGroupFound()
        ' Copies full traces only from the best particle's row, so the BEST arrays always come
        ' from one particle.
        Dim iBest As Integer = GetBestParticleIndex()
        For i As Integer = 0 To GetNumberSamplePts() - 1
            yeBEST(i) = ye(iBest, i)
            yefdBEST(i) = yefd(iBest, i)
            vreBEST(i) = vre(iBest, i)
        Next

    End Sub
#End Region

#Region " Calculate Cost Function Accuracy "

    Protected Function ValidateCalcAccuracy() As Boolean
        ' Accepts TpdoEst from 0.2 to 8.0 and TeEst from 0.01 to 2, both inclusive.
        If TpdoEst < 0.2 Or TpdoEst > 8.0 Or TeEst < 0.01 Or TeEst > 2 Then
            Return False
        End If
        Return True
    End Function

#End Region

#Region " Calculate Cost Function "

    ''' <summary>
    ''' Computes the sum of squared differences between the measured y and the current particle's
    ''' simulated output. For example, errors of 0.1 and -0.2 give 0.05.
    ''' </summary>
    Protected Overrides Function CalculateCostFunction() As Double
        Dim err As Double, sse As Double
        Dim iSwarmIdx As Integer = GetCurrentParticleIndex()
        err = 0.0
        sse = 0.0
        For i As Integer = 0 To GetNumberSamplePts() - 1
            err = y(i) - ye(iSwarmIdx, i)
            sse = sse + err * err
        Next
        Return sse
    End Function

#End Region

#Region " Particle Limits "

    ''' <summary>
    ''' Lookup the upper and lower limits of a particle based on type (x,v)  and limit type (upper,lower)
    ''' </summary>
    ''' <param name="ptype"></param>
    ''' <param name="ltype"></param>
    ''' <param name="iteration"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overrides Function GetParticleLimit(ByVal ptype As ParticleType, ByVal ltype As ParticleLimitType, ByVal iteration As Integer) As Double
        ' The iteration argument selects the dimension's limits: 0 gives fixed bounds, and 1
        ' bounds the second dimension relative to the first. For example, if particle dimension 0
        ' is 4, the upper X limit for dimension 1 is 2.
        Select Case ptype
            Case ParticleType.X
                Select Case iteration
                    Case 0
                        Select Case ltype
                            Case ParticleLimitType.Upper
                                Return 9.9
                            Case ParticleLimitType.Lower
                                Return 0.1
                        End Select
                    Case 1
                        Select Case ltype
                            Case ParticleLimitType.Upper
                                Return GetCurrentXParticle(0) * 0.5
                            Case ParticleLimitType.Lower
                                Return 0.01
                        End Select
                End Select
            Case ParticleType.V
                Select Case iteration
                    Case 0
                        Select Case ltype
                            Case ParticleLimitType.Upper
                                Return 0.5
                            Case ParticleLimitType.Lower
                                Return -0.5
                        End Select
                    Case 1
                        Select Case ltype
                            Case ParticleLimitType.Upper
                                Return 0.01
                            Case ParticleLimitType.Lower
                                Return -0.01
                        End Select
                End Select
        End Select
        ' Unmatched combinations return Nothing, which is 0 for a Double.
        Return Nothing
    End Function


#End Region

#End Region

#Region " Property Access For Swarm Results "

    ''' <summary>
    ''' Reads the group-best position directly; dimension 0 is the Tpdo estimate and dimension 1 the
    ''' Te estimate.
    ''' </summary>
    Public Function GetBestTpdo() As Double
        Return _xGroupBest(0)
    End Function

    Public Function GetBestTe() As Double
        Return _xGroupBest(1)
    End Function

    Public Function GetEstIdx() As Double
        Return _JGroupBestScaled
    End Function

#End Region

End Class
#End Region
