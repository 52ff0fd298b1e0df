' Computes taps for up to four CT circuits from each circuit's MVA, kV and CT ratio, then fits
' them into the MinTapValue to MaxTapValue window. The two- and three-circuit overloads pass
' Nothing for unused circuits into the four-circuit CalculateTaps. That method turns each circuit
' into a CircuitTapInfo via CalculateTap, rejects bad input in CheckForDataError, enforces a 10:1
' spread between the largest and smallest tap, and scales all taps by one factor when the extremes
' fall outside the window. MinTapValue and MaxTapValue default to 0, so callers set them first,
' and failures leave their text in ErrorMessage.
Imports System.Text
Imports Basler.TracerX

Public Class TapCalculator
#Region "Fields"
    ''' <summary>
    ''' Replaced with a new builder by each failing check and never cleared, so after a True result
    ''' it may still hold an earlier call's message.
    ''' </summary>
    Dim _errorMessage As StringBuilder
    Private ReadOnly log As Logger = Logger.GetLogger("Basler.IXSATRO.ScreenLibrary.TapCalculator")
#End Region

#Region "Properties"
    Public ReadOnly Property ErrorMessage() As String
        Get
            If _errorMessage IsNot Nothing Then Return _errorMessage.ToString
            Return String.Empty
        End Get
    End Property
    ''' <summary>
    ''' Lower bound of the tap window. It is also the value written for circuits with no valid tap,
    ''' and for every tap when a call fails.
    ''' </summary>
    Public Property MinTapValue() As Double
    ''' <summary>
    ''' Upper bound of the tap window; a largest tap above it causes the taps to be scaled down.
    ''' </summary>
    Public Property MaxTapValue() As Double
#End Region

#Region "Public Methods"
    ''' <summary>
    ''' Calculate the taps and round out to 2 decimal places
    ''' </summary>
    ''' <param name="ckt1"></param>
    ''' <param name="ckt2"></param>
    ''' <param name="tap1"></param>
    ''' <param name="tap2"></param>
    ''' <returns>boolean which shows if the error message is valid
    ''' else error message shouldn't be displayed</returns>
    ''' <remarks></remarks>
    Public Function CalculateTaps(ByVal ckt1 As CTSpecs, ByVal ckt2 As CTSpecs, _
                        ByRef tap1 As Double, ByRef tap2 As Double) As Boolean
        ' tap3 is a discarded local. The literal 0 passed ByRef for tap4 receives its result in a
        ' temporary that VB throws away.
        Dim tap3 As Double = 0
        Return CalculateTaps(ckt1, ckt2, Nothing, Nothing, tap1, tap2, tap3, 0)
    End Function

    ''' <summary>
    ''' Calculate the taps and round out to 2 decimal places
    ''' </summary>
    ''' <param name="ckt1"></param>
    ''' <param name="ckt2"></param>
    ''' <param name="ckt3"></param>
    ''' <param name="tap1"></param>
    ''' <param name="tap2"></param>
    ''' <param name="tap3"></param>
    ''' <returns>boolean which shows if the error message is valid
    ''' else error message shouldn't be displayed</returns>
    ''' <remarks></remarks>
    Public Function CalculateTaps(ByVal ckt1 As CTSpecs, ByVal ckt2 As CTSpecs, _
                        ByVal ckt3 As CTSpecs, _
                        ByRef tap1 As Double, ByRef tap2 As Double, ByRef tap3 As Double) As Boolean
        ' Circuit 4 is passed as Nothing, so it counts as unused and its tap lands in a discarded
        ' temporary.
        Return CalculateTaps(ckt1, ckt2, ckt3, Nothing, tap1, tap2, tap3, 0)
    End Function

    ''' <summary>
    ''' Calculate the taps and round out to 2 decimal places
    ''' </summary>
    ''' <param name="ckt1"></param>
    ''' <param name="ckt2"></param>
    ''' <param name="ckt3"></param>
    ''' <param name="ckt4"></param>
    ''' <param name="tap1"></param>
    ''' <param name="tap2"></param>
    ''' <param name="tap3"></param>
    ''' <param name="tap4"></param>
    ''' <returns>boolean which shows if the error message is valid
    ''' else error message shouldn't be displayed</returns>
    ''' <remarks></remarks>
    Public Function CalculateTaps(ByVal ckt1 As CTSpecs, ByVal ckt2 As CTSpecs, _
                                    ByVal ckt3 As CTSpecs, ByVal ckt4 As CTSpecs, _
                                    ByRef tap1 As Double, ByRef tap2 As Double, _
                                    ByRef tap3 As Double, ByRef tap4 As Double) As Boolean

        ' An absent circuit gets an empty CircuitTapInfo with Valid and CalculationError both
        ' False, so later checks can read all four infos without null tests.
        Dim ckt1Info As CircuitTapInfo = If(ckt1 IsNot Nothing, CalculateTap(ckt1), New CircuitTapInfo)
        Dim ckt2Info As CircuitTapInfo = If(ckt2 IsNot Nothing, CalculateTap(ckt2), New CircuitTapInfo)
        Dim ckt3Info As CircuitTapInfo = If(ckt3 IsNot Nothing, CalculateTap(ckt3), New CircuitTapInfo)
        Dim ckt4Info As CircuitTapInfo = If(ckt4 IsNot Nothing, CalculateTap(ckt4), New CircuitTapInfo)

        ' A False return means ErrorMessage explains the failure and every tap holds MinTapValue.
        If CheckForDataError(ckt1, ckt2, ckt3, ckt4, ckt1Info, ckt2Info, ckt3Info, ckt4Info) Then
            tap1 = MinTapValue
            tap2 = MinTapValue
            tap3 = MinTapValue
            tap4 = MinTapValue
            Return False
        End If

        'Check the Max Tap to tap ratio
        Dim minTapInfo As CircuitTapInfo = GetMinTapInfo(ckt1Info, ckt2Info, ckt3Info, ckt4Info)
        Dim maxTapInfo As CircuitTapInfo = GetMaxTapInfo(ckt1Info, ckt2Info, ckt3Info, ckt4Info)
        ' Example: taps 0.5 and 6.0 give a ratio of 12, so the call fails even if both lie inside
        ' the window.
        If (maxTapInfo.CalculatedTap / minTapInfo.CalculatedTap) > 10 Then
            _errorMessage = New StringBuilder
            _errorMessage.Append(MLString.ml_string(8247, "The calculated tap ratio is > 10, please adjust Circuit kV or CT ratio settings so that the maximum tap ratio is less than 10:1."))
            tap1 = MinTapValue
            tap2 = MinTapValue
            tap3 = MinTapValue
            tap4 = MinTapValue
            Return False
        End If

        ' When both extremes are inside the window, valid taps are used as calculated, and
        ' non-differential or absent circuits get MinTapValue.
        If minTapInfo.CalculatedTap >= MinTapValue AndAlso maxTapInfo.CalculatedTap <= MaxTapValue Then
            tap1 = If(ckt1Info.Valid, ckt1Info.CalculatedTap, MinTapValue)
            tap2 = If(ckt2Info.Valid, ckt2Info.CalculatedTap, MinTapValue)
            tap3 = If(ckt3Info.Valid, ckt3Info.CalculatedTap, MinTapValue)
            tap4 = If(ckt4Info.Valid, ckt4Info.CalculatedTap, MinTapValue)
        Else
            Dim difference As Double
            Dim newValue As Double
            Dim tapInfo As CircuitTapInfo

            ' A too-small minimum takes priority over a too-large maximum. One factor is applied
            ' to every valid tap, so their ratios stay fixed. For example, with MinTapValue 2,
            ' taps 1.0 and 4.0 give difference 2 and become 2.0 and 8.0.
            If minTapInfo.CalculatedTap < MinTapValue Then
                difference = MinTapValue / minTapInfo.CalculatedTap
                newValue = MinTapValue
                tapInfo = minTapInfo
            Else
                difference = MaxTapValue / maxTapInfo.CalculatedTap
                newValue = MaxTapValue
                tapInfo = maxTapInfo
            End If

            ' Equals is not overridden on CircuitTapInfo, so this is reference equality. Only the
            ' info chosen as the extreme gets newValue exactly, rather than a product that could
            ' differ in its last digits. A circuit tied with it is scaled like the rest.
            If ckt1Info.Equals(tapInfo) Then
                tap1 = newValue
            Else
                tap1 = If(ckt1Info.Valid, ckt1Info.CalculatedTap * difference, MinTapValue)
            End If

            If ckt2Info.Equals(tapInfo) Then
                tap2 = newValue
            Else
                tap2 = If(ckt2Info.Valid, ckt2Info.CalculatedTap * difference, MinTapValue)
            End If

            If ckt3Info.Equals(tapInfo) Then
                tap3 = newValue
            Else
                tap3 = If(ckt3Info.Valid, ckt3Info.CalculatedTap * difference, MinTapValue)
            End If

            If ckt4Info.Equals(tapInfo) Then
                tap4 = newValue
            Else
                tap4 = If(ckt4Info.Valid, ckt4Info.CalculatedTap * difference, MinTapValue)
            End If

        End If

        ' True means the taps were filled from the calculation and ErrorMessage does not describe
        ' this call.
        Return True
    End Function
#End Region

#Region "Private Methods"
    ''' <summary>
    ''' Calculate the taps w/o rounding
    ''' </summary>
    ''' <param name="data"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CalculateTap(ByVal data As CTSpecs) As CircuitTapInfo
        ' A circuit whose DiffCircuit is None comes back with Valid False and no error, so it is
        ' skipped in the min and max search and gets MinTapValue.
        Dim info As New CircuitTapInfo
        If data.DiffCircuit <> DiffCircuitType.None Then
            info.Valid = True
            Dim ckt1Kv As Double = data.KVRating
            Dim ckt1CTRatio As Double = data.CTRatio
            ' A zero among MVARating, kV and CT ratio marks the circuit as a calculation error
            ' instead of computing a tap. Example for WYE: 10 MVA, 13.8 kV and CT ratio 400 give
            ' 10000 / (1.732 * 13.8 * 400), about 1.046. In the DELTA branch the Sqrt(3) factors
            ' cancel, giving 10000 / 5520, about 1.812.
            If data.MVARating <> 0 AndAlso ckt1Kv <> 0 AndAlso ckt1CTRatio <> 0 Then
                'Must do the following calc to get the same numbers VB6 got
                'tap = (1000 * (mvaRating / kvRating)) / ((sqrt(3)) * (ctRatio))
                'Can't just reverse engineer the equation above because there
                'are rounding issues due the math, sqrt and precision.
                If data.CTConnection = CTConnectionType.WYE Then
                    info.CalculatedTap = ((data.MVARating * 1000) / (Math.Sqrt(3) * ckt1Kv * ckt1CTRatio))
                Else
                    'delta
                    info.CalculatedTap = (data.MVARating * 1000 * Math.Sqrt(3)) / (Math.Sqrt(3) * ckt1Kv * ckt1CTRatio)
                End If
            Else
                ' The message names whichever of CT ratio and kV is zero. CheckForDataError later
                ' collects it with the circuit number.
                info.Valid = False
                info.CalculationError = True
                If ckt1CTRatio = 0 AndAlso ckt1Kv = 0 Then
                    info.ErrorMessage = MLString.ml_string(8248, "The CT Ratio and kV Rating are 0.")
                ElseIf ckt1CTRatio = 0 Then
                    info.ErrorMessage = MLString.ml_string(8249, "The CT Ratio is 0.")
                Else : info.ErrorMessage = MLString.ml_string(8250, "The kV Rating is 0.")
                End If
            End If
        Else : info.Valid = False
        End If
        Return info
    End Function

    ''' <summary>
    ''' Returns True when the call must fail, after storing the reason in _errorMessage. Circuits
    ''' passed as Nothing are not counted, and at least two supplied circuits must have a
    ''' DiffCircuit other than None.
    ''' </summary>
    Private Function CheckForDataError(ByVal ckt1 As CTSpecs, ByVal ckt2 As CTSpecs, _
                                       ByVal ckt3 As CTSpecs, ByVal ckt4 As CTSpecs, _
                                        ByVal ckt1Info As CircuitTapInfo, ByVal ckt2Info As CircuitTapInfo, _
                                        ByVal ckt3Info As CircuitTapInfo, ByVal ckt4Info As CircuitTapInfo) As Boolean
        Dim usedCircuits As Integer
        Dim diffCircuits As Integer
        If ckt1 IsNot Nothing Then
            usedCircuits += 1
            If ckt1.DiffCircuit <> DiffCircuitType.None Then
                diffCircuits += 1
            End If
        End If
        If ckt2 IsNot Nothing Then
            usedCircuits += 1
            If ckt2.DiffCircuit <> DiffCircuitType.None Then
                diffCircuits += 1
            End If
        End If
        If ckt3 IsNot Nothing Then
            usedCircuits += 1
            If ckt3.DiffCircuit <> DiffCircuitType.None Then
                diffCircuits += 1
            End If
        End If
        If ckt4 IsNot Nothing Then
            usedCircuits += 1
            If ckt4.DiffCircuit <> DiffCircuitType.None Then
                diffCircuits += 1
            End If
        End If
        ' Example: three circuits, one Primary and two None, give diffCircuits 1 and usedCircuits
        ' 3, so the general message is used. The other wording applies only when exactly two
        ' circuits were supplied.
        If diffCircuits < 2 Then
            _errorMessage = New StringBuilder
            If usedCircuits = 2 Then
                _errorMessage.Append(MLString.ml_string(8251, "Caution: The Differential Circuits are not set correctly, to use auto tap calculation the Differential Circuits need to be set to primary or secondary.  For normal operation of the differential report set one for primary and one secondary."))
            Else
                _errorMessage.Append(MLString.ml_string(8252, "Caution: The Differential Circuits are not set correctly, to use auto tap calculation the Differential Circuit on at least 2 circuits must be assigned primary or secondary.  For normal operation of the differential report set at least one for primary and one secondary."))
            End If
            Return True
        Else
            'Check for CT Ratio Errors
            Dim built As New StringBuilder
            ' Each circuit with a calculation error adds one numbered line, and the outer message
            ' puts two line breaks before the list.
            If ckt1 IsNot Nothing AndAlso ckt1Info.CalculationError Then
                built.Append(String.Format(MLString.ml_string(8253, "Circuit 1: {0}{1}"), ckt1Info.ErrorMessage, System.Environment.NewLine))
            End If
            If ckt2 IsNot Nothing AndAlso ckt2Info.CalculationError Then
                built.Append(String.Format(MLString.ml_string(8254, "Circuit 2: {0}{1}"), ckt2Info.ErrorMessage, System.Environment.NewLine))
            End If
            If ckt3 IsNot Nothing AndAlso ckt3Info.CalculationError Then
                built.Append(String.Format(MLString.ml_string(8255, "Circuit 3: {0}{1}"), ckt3Info.ErrorMessage, System.Environment.NewLine))
            End If
            If ckt4 IsNot Nothing AndAlso ckt4Info.CalculationError Then
                built.Append(String.Format(MLString.ml_string(8256, "Circuit 4: {0}{1}"), ckt4Info.ErrorMessage, System.Environment.NewLine))
            End If
            If built.Length > 0 Then
                _errorMessage = New StringBuilder
                _errorMessage.Append(String.Format(MLString.ml_string(8257, "An error was encounted trying to calculate the taps. {0}{0}{1}"), System.Environment.NewLine, built.ToString()))
                Return True
            Else : Return False
            End If
        End If
    End Function

    ''' <summary>
    ''' Keeps the first Valid info with the largest tap, since the strict comparison lets an earlier
    ''' circuit win a tie. Starting from 0 means only positive taps qualify, and it returns Nothing
    ''' if none do.
    ''' </summary>
    Private Function GetMaxTapInfo(ByVal ckt1Info As CircuitTapInfo, ByVal ckt2Info As CircuitTapInfo, _
                                   ByVal ckt3Info As CircuitTapInfo, ByVal ckt4Info As CircuitTapInfo) As CircuitTapInfo


        Dim maxTapValue As Double = 0
        Dim maxTapInfo As CircuitTapInfo = Nothing
        If ckt1Info.Valid AndAlso ckt1Info.CalculatedTap > maxTapValue Then
            maxTapInfo = ckt1Info
            maxTapValue = ckt1Info.CalculatedTap
        End If
        If ckt2Info.Valid AndAlso ckt2Info.CalculatedTap > maxTapValue Then
            maxTapInfo = ckt2Info
            maxTapValue = ckt2Info.CalculatedTap
        End If
        If ckt3Info.Valid AndAlso ckt3Info.CalculatedTap > maxTapValue Then
            maxTapInfo = ckt3Info
            maxTapValue = ckt3Info.CalculatedTap
        End If
        If ckt4Info.Valid AndAlso ckt4Info.CalculatedTap > maxTapValue Then
            maxTapInfo = ckt4Info
            maxTapValue = ckt4Info.CalculatedTap
        End If
        Return maxTapInfo
    End Function


    ''' <summary>
    ''' Mirrors GetMaxTapInfo but starts from Double.MaxValue: the first Valid info with the
    ''' smallest tap wins ties, and it returns Nothing if no info is Valid.
    ''' </summary>
    Private Function GetMinTapInfo(ByVal ckt1Info As CircuitTapInfo, ByVal ckt2Info As CircuitTapInfo, _
                                   ByVal ckt3Info As CircuitTapInfo, ByVal ckt4Info As CircuitTapInfo) As CircuitTapInfo

        Dim minTapValue = Double.MaxValue
        Dim minTapInfo As CircuitTapInfo = Nothing
        If ckt1Info.Valid AndAlso ckt1Info.CalculatedTap < minTapValue Then
            minTapInfo = ckt1Info
            minTapValue = ckt1Info.CalculatedTap
        End If
        If ckt2Info.Valid AndAlso ckt2Info.CalculatedTap < minTapValue Then
            minTapInfo = ckt2Info
            minTapValue = ckt2Info.CalculatedTap
        End If
        If ckt3Info.Valid AndAlso ckt3Info.CalculatedTap < minTapValue Then
            minTapInfo = ckt3Info
            minTapValue = ckt3Info.CalculatedTap
        End If
        If ckt4Info.Valid AndAlso ckt4Info.CalculatedTap < minTapValue Then
            minTapInfo = ckt4Info
            minTapValue = ckt4Info.CalculatedTap
        End If
        Return minTapInfo
    End Function
#End Region

#Region "Enums"
    ''' <summary>
    ''' Y is an alias with the same value as WYE, so both select the wye formula in CalculateTap.
    ''' </summary>
    Public Enum CTConnectionType
        WYE = 0
        DELTA = 1
        Y = WYE
    End Enum
    ''' <summary>
    ''' None removes a circuit from tap calculation and from the differential count in
    ''' CheckForDataError. Primary and Secondary are treated alike by this class.
    ''' </summary>
    Public Enum DiffCircuitType
        Primary = 0
        Secondary = 1
        None = 2
    End Enum
#End Region

    ''' <summary>
    ''' Per-circuit input; a Nothing instance means that circuit slot is unused.
    ''' </summary>
    Public Class CTSpecs
        Public Property MVARating() As Double
        Public Property KVRating() As Double
        Public Property CTConnection() As CTConnectionType
        Public Property CTRatio() As Double
        Public Property DiffCircuit() As DiffCircuitType
    End Class

    ''' <summary>
    ''' Per-circuit result. Instances are compared by reference when CalculateTaps decides which
    ''' circuit receives the exact bound.
    ''' </summary>
    Private Class CircuitTapInfo
        Public Property CalculatedTap() As Double
        Public Property Valid() As Boolean
        Public Property CalculationError() As Boolean
        Public Property ErrorMessage() As String
    End Class
End Class
