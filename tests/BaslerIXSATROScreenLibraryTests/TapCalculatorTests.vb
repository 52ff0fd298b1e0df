' Checks TapCalculator's differential taps for two or three CT circuits against values worked by
' hand from the formula in the class summary. Ckt builds one circuit's specs, defaulting to a wye
' CT on the primary side. NewCalculator fixes the limits at 2..20, so each test can predict the
' result: small taps raised together, large taps pinned at 20, ratios above ten refused, and bad
' circuit setups reported through ErrorMessage.
Imports CTSpecs = Basler.IXSATRO.ScreenLibrary.TapCalculator.CTSpecs

''' <summary>
''' Differential taps: I = 1000 * MVA / (sqrt(3) * kV * CT ratio) per circuit, scaled as a group
''' into MinTapValue..MaxTapValue.
''' </summary>
Public Class TapCalculatorTests

    Private Shared Function Ckt(mva As Double, kv As Double, ctRatio As Double,
                                Optional conn As TapCalculator.CTConnectionType = TapCalculator.CTConnectionType.WYE,
                                Optional diff As TapCalculator.DiffCircuitType = TapCalculator.DiffCircuitType.Primary) As CTSpecs
        Return New CTSpecs With {.MVARating = mva, .KVRating = kv, .CTRatio = ctRatio, .CTConnection = conn, .DiffCircuit = diff}
    End Function

    Private Shared Function NewCalculator() As TapCalculator
        Return New TapCalculator With {.MinTapValue = 2, .MaxTapValue = 20}
    End Function

    <Fact>
    Public Sub TapsOfA10MvaTransformerAreScaledTogetherUpToTheMinimumTap()
        ' 10 MVA, 115 kV with 400:5 CTs (80) and 13.8 kV with 1200:5 CTs (240):
        ' 0.6276 A and 1.7431 A, both raised by 2 / 0.6276.
        Dim calc = NewCalculator()
        Dim tap1, tap2 As Double
        ' The raw taps are 0.6276 and 1.7432. Scaling by 2 / 0.6276 = 3.187 gives tap1 2 and tap2
        ' 5.555, which stays under 20.
        Assert.True(calc.CalculateTaps(Ckt(10, 115, 80), Ckt(10, 13.8, 240, diff:=TapCalculator.DiffCircuitType.Secondary), tap1, tap2))
        Dim raw1 = 10000 / (Math.Sqrt(3) * 115 * 80)
        Dim raw2 = 10000 / (Math.Sqrt(3) * 13.8 * 240)
        Assert.Equal(2.0, tap1, 6)
        Assert.Equal(raw2 * 2 / raw1, tap2, 6)
        Assert.Equal(raw2 / raw1, tap2 / tap1, 6)
    End Sub

    <Fact>
    Public Sub TapsInsideTheLimitsAreKeptAndDeltaCtsMultiplyBySqrt3()
        Dim calc = NewCalculator()
        Dim tap1, tap2 As Double
        ' 50 MVA: 5.02 A (wye, 50 kV, 115:1) and 3.02 A (delta, 13.8 kV, 1200:1: the wye 1.74 A times sqrt(3)).
        Assert.True(calc.CalculateTaps(Ckt(50, 50, 115), Ckt(50, 13.8, 1200, TapCalculator.CTConnectionType.DELTA, TapCalculator.DiffCircuitType.Secondary), tap1, tap2))
        Assert.Equal(50000 / (Math.Sqrt(3) * 50 * 115), tap1, 9)
        ' Delta: 50000 / (sqrt(3) * 13.8 * 1200) * sqrt(3) = 3.019, so the two sqrt(3) factors
        ' cancel.
        Assert.Equal(50000 / (13.8 * 1200), tap2, 9)
    End Sub

    <Fact>
    Public Sub TapsAboveTheMaximumArePinnedAtTheMaximum()
        Dim calc = NewCalculator()
        Dim tap1, tap2 As Double
        ' Raw taps 28.87 A and 57.74 A: the larger becomes 20, the smaller keeps the ratio (10).
        Assert.True(calc.CalculateTaps(Ckt(100, 20, 100), Ckt(100, 10, 100, diff:=TapCalculator.DiffCircuitType.Secondary), tap1, tap2))
        Assert.Equal(20.0, tap2, 9)
        Assert.Equal(10.0, tap1, 6)
    End Sub

    <Fact>
    Public Sub ARatioAboveTenIsRefusedAndEveryTapIsSetToTheMinimum()
        Dim calc = NewCalculator()
        Dim tap1 As Double = 7, tap2 As Double = 7
        ' Raw 0.577 against 57.7 gives a ratio of 100, over the limit of 10; the taps start at 7
        ' to show they are overwritten.
        Assert.False(calc.CalculateTaps(Ckt(10, 100, 100), Ckt(10, 1, 100, diff:=TapCalculator.DiffCircuitType.Secondary), tap1, tap2))
        Assert.Equal(2.0, tap1)
        Assert.Equal(2.0, tap2)
        Assert.Contains("> 10", calc.ErrorMessage)
    End Sub

    <Fact>
    Public Sub FewerThanTwoDifferentialCircuitsOrAZeroCtRatioAreReported()
        Dim calc = NewCalculator()
        Dim tap1, tap2, tap3 As Double
        ' The second circuit is set to None, which leaves only one differential circuit.
        Assert.False(calc.CalculateTaps(Ckt(10, 115, 80), Ckt(10, 13.8, 240, diff:=TapCalculator.DiffCircuitType.None), tap1, tap2))
        Assert.Contains("Differential Circuits are not set correctly", calc.ErrorMessage)
        Assert.Equal(2.0, tap1)

        ' Each bad circuit gets its own numbered message: circuit 2 has only a zero ratio, while
        ' circuit 3 has a zero ratio and a zero kV.
        Assert.False(calc.CalculateTaps(Ckt(10, 115, 80), Ckt(10, 13.8, 0, diff:=TapCalculator.DiffCircuitType.Secondary), Ckt(10, 0, 0), tap1, tap2, tap3))
        Assert.Contains("Circuit 2: The CT Ratio is 0.", calc.ErrorMessage)
        Assert.Contains("Circuit 3: The CT Ratio and kV Rating are 0.", calc.ErrorMessage)
    End Sub

End Class
