''' <summary>
''' Computes differential tap settings for up to four CT circuits from one shared MVA rating.
''' CalculateTap derives each circuit's tap from MVA, kV and CT ratio. CheckForDataError then
''' rejects the set unless at least two circuits take part in the differential and no rating is
''' zero. Surviving taps are scaled by one common factor so the smallest and largest fit the 1 A or
''' 5 A range chosen in the constructor, while their ratios are kept. On any failure every output
''' tap is set to the minimum tap, the call returns False, and ErrorMessage explains why; the
''' message is not cleared by a later successful call.
''' </summary>
Public Class AutoTapCalculator
    ''' <summary>
    ''' Parsed once in the constructor and shared by every circuit's calculation.
    ''' </summary>
    Private ReadOnly _mva As Double
    Private ReadOnly _minTap As Double
    Private ReadOnly _maxTap As Double

    ''' <summary>
    ''' Each range spans exactly 10:1 (0.4 to 4 for 1 A, 2 to 20 for 5 A). That is why taps whose
    ''' ratio exceeds 10 can never be scaled into range.
    ''' </summary>
    Private Const _1AMIN As Double = 0.4
    Private Const _1AMAX As Double = 4
    Private Const _5AMIN As Double = 2
    Private Const _5AMAX As Double = 20

    'Type of circuit 
    Public Enum CircuitType
        _1A
        _5A
    End Enum

    Public Enum CTConnectionType
        WYE
        DELTA
    End Enum

    Public Enum DiffCircuitType
        Primary
        Secondary
        None
    End Enum

    Public Class CircuitData
        Private ReadOnly _kvRating As String
        Private ReadOnly _ctConnection As CTConnectionType
        Private ReadOnly _ctRatio As String
        Private ReadOnly _diffCircuit As DiffCircuitType

        Public ReadOnly Property KVRating() As String
            Get
                Return _kvRating
            End Get
        End Property

        Public ReadOnly Property CTConnection() As CTConnectionType
            Get
                Return _ctConnection
            End Get
        End Property

        Public ReadOnly Property CTRatio() As String
            Get
                Return _ctRatio
            End Get
        End Property

        Public ReadOnly Property DiffCircuit() As DiffCircuitType
            Get
                Return _diffCircuit
            End Get
        End Property

        Public Sub New(ByVal kvRating As String, ByVal ctConnection As CTConnectionType, ByVal ctRatio As String, ByVal diffCircuit As DiffCircuitType)
            _kvRating = kvRating
            _ctConnection = ctConnection
            _ctRatio = ctRatio
            _diffCircuit = diffCircuit
        End Sub

    End Class

    'Private Class used inside of AutoTapCalculator
    Private Class CircuitTapInfo
        'tap calculated by auto tap calculation
        Public Property CalculatedTap() As Double
        'Flag set to true if the calculated tap is valid based on CircuitData 
        Public Property Valid() As Boolean
        'Flag set to true if there was a problem calculating the tap
        Public Property CalculationError() As Boolean
        'Error message if an error occured
        Public Property ErrorMessage() As String
    End Class

    Private _numberOfTaps As Integer
    ''' <summary>
    ''' Nothing until the first failure. Each failure replaces it with a new builder, and success
    ''' leaves it untouched.
    ''' </summary>
    Private _errorMessage As System.Text.StringBuilder

    Public ReadOnly Property ErrorMessage() As System.Text.StringBuilder
        Get
            Return _errorMessage
        End Get
    End Property

    Public Sub New(ByVal mva As String, ByVal ctType As CircuitType)
        _mva = Convert.ToDouble(mva)
        If ctType = CircuitType._5A Then
            _maxTap = _5AMAX
            _minTap = _5AMIN
        Else
            _maxTap = _1AMAX
            _minTap = _1AMIN
        End If
    End Sub

    ''' <summary>
    ''' The unused circuits are passed as Nothing, and their tap outputs go to discarded
    ''' temporaries.
    ''' </summary>
    Public Function CalculateTaps(ByVal ckt1 As CircuitData, ByVal ckt2 As CircuitData, ByRef tap1 As Double, ByRef tap2 As Double) As Boolean
        Return CalculateTaps(ckt1, ckt2, Nothing, Nothing, tap1, tap2, Nothing, Nothing)
    End Function

    Public Function CalculateTaps(ByVal ckt1 As CircuitData, ByVal ckt2 As CircuitData, ByVal ckt3 As CircuitData, ByRef tap1 As Double, ByRef tap2 As Double, ByRef tap3 As Double) As Boolean
        Return CalculateTaps(ckt1, ckt2, ckt3, Nothing, tap1, tap2, tap3, Nothing)
    End Function

    Public Function CalculateTaps(ByVal ckt1 As CircuitData, ByVal ckt2 As CircuitData, ByVal ckt3 As CircuitData, ByVal ckt4 As CircuitData, ByRef tap1 As Double, ByRef tap2 As Double, ByRef tap3 As Double, ByRef tap4 As Double) As Boolean
        'Get the tap info on the circuit data for each CT
        Dim tapInfo1 As CircuitTapInfo = If(ckt1 IsNot Nothing, CalculateTap(ckt1), New CircuitTapInfo())
        Dim tapInfo2 As CircuitTapInfo = If(ckt2 IsNot Nothing, CalculateTap(ckt2), New CircuitTapInfo())
        Dim tapInfo3 As CircuitTapInfo = If(ckt3 IsNot Nothing, CalculateTap(ckt3), New CircuitTapInfo())
        Dim tapInfo4 As CircuitTapInfo = If(ckt4 IsNot Nothing, CalculateTap(ckt4), New CircuitTapInfo())

        'Check for data correctness
        If CheckForDataError(ckt1, ckt2, ckt3, ckt4, tapInfo1, tapInfo2, tapInfo3, tapInfo4) Then
            tap1 = _minTap
            tap2 = _minTap
            tap3 = _minTap
            tap4 = _minTap
            Return False
        End If

        'Get min and max tap
        Dim minTapInfo As CircuitTapInfo = GetMinTapInfo(tapInfo1, tapInfo2, tapInfo3, tapInfo4)
        Dim maxTapInfo As CircuitTapInfo = GetMaxTapInfo(tapInfo1, tapInfo2, tapInfo3, tapInfo4)

        'see if max tap is greater than 10x min tap
        If maxTapInfo.CalculatedTap / minTapInfo.CalculatedTap > 10 Then
            'Create an error message and assign _minTap to the taps.
            _errorMessage = New System.Text.StringBuilder()
            _errorMessage.Append(ml_string(4287, "The calculated tap ratio is > 10, please adjust Circuit KV or CT ratio settings so that the maximum tap ratio is less than 10:1."))
            tap1 = _minTap
            tap2 = _minTap
            tap3 = _minTap
            tap4 = _minTap
            Return False
        End If

        'see if we have to change the taps, if not leave them alone
        If minTapInfo.CalculatedTap >= _minTap AndAlso maxTapInfo.CalculatedTap <= _maxTap Then
            tap1 = If(tapInfo1.Valid, tapInfo1.CalculatedTap, _minTap)
            tap2 = If(tapInfo2.Valid, tapInfo2.CalculatedTap, _minTap)
            tap3 = If(tapInfo3.Valid, tapInfo3.CalculatedTap, _minTap)
            tap4 = If(tapInfo4.Valid, tapInfo4.CalculatedTap, _minTap)
        Else
            'determine if we should use the max tap info or the min tap info as a starting point
            Dim muliplier As Double
            Dim extremeTap As Double
            Dim extremeInfo As CircuitTapInfo
            'keep tap within max tap range of 10 min/max tap range:
            If minTapInfo.CalculatedTap < _minTap Then
                muliplier = _minTap / minTapInfo.CalculatedTap
                extremeTap = _minTap
                extremeInfo = minTapInfo
            Else
                muliplier = _maxTap / maxTapInfo.CalculatedTap
                extremeTap = _maxTap
                extremeInfo = maxTapInfo
            End If

            ' CircuitTapInfo does not override Equals, so this is reference equality. Only the
            ' very object chosen as the extreme gets extremeTap exactly, free of multiplication
            ' rounding, and non-participating circuits get _minTap.
            If tapInfo1.Equals(extremeInfo) Then
                tap1 = extremeTap
            Else
                tap1 = If(tapInfo1.Valid, tapInfo1.CalculatedTap * muliplier, _minTap)
            End If

            If tapInfo2.Equals(extremeInfo) Then
                tap2 = extremeTap
            Else
                tap2 = If(tapInfo2.Valid, tapInfo2.CalculatedTap * muliplier, _minTap)
            End If

            If tapInfo3.Equals(extremeInfo) Then
                tap3 = extremeTap
            Else
                tap3 = If(tapInfo3.Valid, tapInfo3.CalculatedTap * muliplier, _minTap)
            End If

            If tapInfo4.Equals(extremeInfo) Then
                tap4 = extremeTap
            Else
                tap4 = If(tapInfo4.Valid, tapInfo4.CalculatedTap * muliplier, _minTap)
            End If

        End If
        Return True
    End Function

    ''' <summary>
    ''' WYE uses tap = MVA*1000/(√3·kV·CTR); for example, 10 MVA, 115 kV and CTR 120 give
    ''' 10000/23902 ≈ 0.418. DELTA multiplies by √3, which cancels the denominator's √3:
    ''' 10000/(115·120) ≈ 0.725.
    ''' </summary>
    Private Function CalculateTap(ByVal data As CircuitData) As CircuitTapInfo
        Dim tapInfo As New CircuitTapInfo()

        ' A circuit set to None is marked invalid without an error, which leaves it out of
        ' scaling.
        If data.DiffCircuit <> DiffCircuitType.None Then
            tapInfo.Valid = True

            Dim kv As Double = Convert.ToDouble(data.KVRating)
            Dim ctRatio As Double = Convert.ToDouble(data.CTRatio)

            ' Any zero makes the tap invalid. CalculationError is set only for a zero kV or CT
            ' ratio, because a zero MVA is reported once by CheckForDataError instead.
            If _mva <> 0 AndAlso kv <> 0 AndAlso ctRatio <> 0 Then
                If data.CTConnection = CTConnectionType.WYE Then
                    'calculate WYE CT tap
                    tapInfo.CalculatedTap = (_mva * 1000) / (Math.Sqrt(3) * kv * ctRatio)
                Else
                    'calculate DELTA CT tap
                    tapInfo.CalculatedTap = (_mva * 1000 * Math.Sqrt(3)) / (Math.Sqrt(3) * kv * ctRatio)
                End If
            Else
                tapInfo.Valid = False
                tapInfo.CalculationError = (kv = 0 OrElse ctRatio = 0)
                If ctRatio = 0 AndAlso kv = 0 Then
                    tapInfo.ErrorMessage = ml_string(4288, "The CT Ratio and KVRating are 0.")
                ElseIf ctRatio = 0 Then
                    tapInfo.ErrorMessage = ml_string(4289, "The CT Ratio is 0.")
                Else
                    tapInfo.ErrorMessage = ml_string(4290, "The KVRating is 0.")
                End If
            End If
        Else
            tapInfo.Valid = False
        End If

        Return tapInfo
    End Function
    ''' <summary>
    ''' Returns True when the taps must not be used, and stores the explanation in _errorMessage
    ''' first. It counts the supplied circuits and the ones whose DiffCircuit is not None.
    ''' </summary>
    Private Function CheckForDataError(ByVal ckt1 As CircuitData, ByVal ckt2 As CircuitData, ByVal ckt3 As CircuitData, ByVal ckt4 As CircuitData, ByVal ckt1Info As CircuitTapInfo, ByVal ckt2Info As CircuitTapInfo, ByVal ckt3Info As CircuitTapInfo, ByVal ckt4Info As CircuitTapInfo) As Boolean

        Dim circuitCounter As Integer
        Dim enabledDiffCircuitCounter As Integer

        If ckt1 IsNot Nothing Then
            circuitCounter += 1
            If ckt1.DiffCircuit <> DiffCircuitType.None Then
                enabledDiffCircuitCounter += 1
            End If
        End If

        If ckt2 IsNot Nothing Then
            circuitCounter += 1
            If ckt2.DiffCircuit <> DiffCircuitType.None Then
                enabledDiffCircuitCounter += 1
            End If
        End If

        If ckt3 IsNot Nothing Then
            circuitCounter += 1
            If ckt3.DiffCircuit <> DiffCircuitType.None Then
                enabledDiffCircuitCounter += 1
            End If
        End If

        If ckt4 IsNot Nothing Then
            circuitCounter += 1
            If ckt4.DiffCircuit <> DiffCircuitType.None Then
                enabledDiffCircuitCounter += 1
            End If
        End If

        ' The wording depends on whether exactly two circuits were supplied, as from the
        ' two-circuit overload, or more.
        If enabledDiffCircuitCounter < 2 Then
            'check whether the circuits that should be configured with the differential circuit are configured correctly
            _errorMessage = New System.Text.StringBuilder()
            If circuitCounter = 2 Then
                _errorMessage.Append(ml_string(4291, "Caution: The Differential Circuits are not set correctly, to use auto tap calculation the Differential Circuits need to be set to primary or secondary.  For normal operation of the differential report set one for primary and one secondary."))
            Else
                _errorMessage.Append(ml_string(4292, "Caution: The Differential Circuits are not set correctly, to use auto tap calculation the Differential Circuit on at least 2 circuits must be assigned primary or secondary.  For normal operation of the differential report set at least one for primary and one secondary."))
            End If
            Return True
        Else
            ' Gathers the zero-MVA problem and each circuit's calculation error into one combined
            ' message, one line per problem.
            Dim errorList As New System.Text.StringBuilder()
            If _mva = 0 Then
                errorList.Append(ml_string(4293, "The MVA rating is 0.") + Environment.NewLine)
            End If

            If ckt1 IsNot Nothing AndAlso ckt1Info.CalculationError Then
                errorList.Append(String.Format(ml_string(4294, "Circuit 1: {0}{1}"), ckt1Info.ErrorMessage, Environment.NewLine))
            End If

            If ckt2 IsNot Nothing AndAlso ckt2Info.CalculationError Then
                errorList.Append(String.Format(ml_string(4295, "Circuit 2: {0}{1}"), ckt2Info.ErrorMessage, Environment.NewLine))
            End If

            If ckt3 IsNot Nothing AndAlso ckt3Info.CalculationError Then
                errorList.Append(String.Format(ml_string(4296, "Circuit 3: {0}{1}"), ckt3Info.ErrorMessage, Environment.NewLine))
            End If

            If ckt4 IsNot Nothing AndAlso ckt4Info.CalculationError Then
                errorList.Append(String.Format(ml_string(4297, "Circuit 4: {0}{1}"), ckt4Info.ErrorMessage, Environment.NewLine))
            End If
            If errorList.Length > 0 Then
                'there is a problem with something, create an error message
                _errorMessage = New System.Text.StringBuilder()
                _errorMessage.Append(String.Format(ml_string(4298, "An error was encounted trying to calculate the taps. {0}{0}{1}"), Environment.NewLine, errorList.ToString()))
                Return True
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' Starts from 0 and uses a strict greater-than, so on a tie the earlier circuit wins and
    ''' invalid infos are skipped. It returns Nothing if no valid tap is above 0.
    ''' </summary>
    Private Function GetMaxTapInfo(ByVal ckt1Info As CircuitTapInfo, ByVal ckt2Info As CircuitTapInfo, ByVal ckt3Info As CircuitTapInfo, ByVal ckt4Info As CircuitTapInfo) As CircuitTapInfo
        Dim maxTap As Double = 0
        Dim maxInfo As CircuitTapInfo = Nothing

        If ckt1Info.Valid AndAlso ckt1Info.CalculatedTap > maxTap Then
            maxInfo = ckt1Info
            maxTap = ckt1Info.CalculatedTap
        End If

        If ckt2Info.Valid AndAlso ckt2Info.CalculatedTap > maxTap Then
            maxInfo = ckt2Info
            maxTap = ckt2Info.CalculatedTap
        End If

        If ckt3Info.Valid AndAlso ckt3Info.CalculatedTap > maxTap Then
            maxInfo = ckt3Info
            maxTap = ckt3Info.CalculatedTap
        End If

        If ckt4Info.Valid AndAlso ckt4Info.CalculatedTap > maxTap Then
            maxInfo = ckt4Info
            maxTap = ckt4Info.CalculatedTap
        End If

        Return maxInfo
    End Function

    Private Function GetMinTapInfo(ByVal ckt1Info As CircuitTapInfo, ByVal ckt2Info As CircuitTapInfo, ByVal ckt3Info As CircuitTapInfo, ByVal ckt4Info As CircuitTapInfo) As CircuitTapInfo
        ' A large starting value so that any real tap is smaller. With a strict less-than, ties
        ' keep the earlier circuit, and Nothing is returned if none is valid.
        Dim minTap As Double = 1000000000000.0
        Dim minInfo As CircuitTapInfo = Nothing

        If ckt1Info.Valid AndAlso ckt1Info.CalculatedTap < minTap Then
            minInfo = ckt1Info
            minTap = ckt1Info.CalculatedTap
        End If

        If ckt2Info.Valid AndAlso ckt2Info.CalculatedTap < minTap Then
            minInfo = ckt2Info
            minTap = ckt2Info.CalculatedTap
        End If

        If ckt3Info.Valid AndAlso ckt3Info.CalculatedTap < minTap Then
            minInfo = ckt3Info
            minTap = ckt3Info.CalculatedTap
        End If

        If ckt4Info.Valid AndAlso ckt4Info.CalculatedTap < minTap Then
            minInfo = ckt4Info
            minTap = ckt4Info.CalculatedTap
        End If

        Return minInfo
    End Function
End Class
