' Exercises three rule areas through small input builders: differential CT taps from
' AutoTapCalculator, the two-winding vector group kept by IECCommon, and the hardware and
' application rules read from a BE1-11 style number. Circuit, DeltaPrimaryWith and Style each
' build one valid input with defaults, so each test changes only the part it checks. The last test
' starts a full Domain and saves one style number after another. Each saved style is followed by
' reading back how that style number enables or disables a function.
Imports Basler.IXSATRO.BE1_11.IECCommonTypes

''' <summary>Differential CT taps (AutoTapCalculator, used by the transformer setup screen).</summary>
Public Class AutoTapTests

    ''' <summary>
    ''' Parameters come in the order kV, CT ratio, connection, role, but the CircuitData constructor
    ''' takes kV, connection, CT ratio, role. The defaults are a wye CT on the primary side.
    ''' </summary>
    Private Shared Function Circuit(kv As String, ctRatio As String, Optional connection As AutoTapCalculator.CTConnectionType = AutoTapCalculator.CTConnectionType.WYE,
                                    Optional role As AutoTapCalculator.DiffCircuitType = AutoTapCalculator.DiffCircuitType.Primary) As AutoTapCalculator.CircuitData
        Return New AutoTapCalculator.CircuitData(kv, connection, ctRatio, role)
    End Function

    <Fact>
    Public Sub TapsInsideTheRange_AreTheTransformerCurrentsOnTheCtSecondaries()
        Dim calc As New AutoTapCalculator("10", AutoTapCalculator.CircuitType._5A)
        Dim tap1, tap2 As Double
        ' Both taps stay unscaled: their ratio 3.486 / 2.092 ≈ 1.67 is under 10, and neither is
        ' below the 5 A minimum.
        Assert.True(calc.CalculateTaps(Circuit("13.8", "120"), Circuit("69", "40", role:=AutoTapCalculator.DiffCircuitType.Secondary), tap1, tap2))
        ' 10 MVA: 418.4 A at 13.8 kV over CTR 120, 83.7 A at 69 kV over CTR 40.
        Assert.Equal(3.486, tap1, 3)
        Assert.Equal(2.092, tap2, 3)
    End Sub

    <Fact>
    Public Sub TapsBelowTheRange_AreScaledTogether_TheSmallestToTheMinimum()
        Dim calc As New AutoTapCalculator("10", AutoTapCalculator.CircuitType._5A)
        Dim tap1, tap2 As Double
        ' With CTR 80 the 69 kV tap is 83.7 / 80 ≈ 1.046, below the 5 A minimum of 2.0. Both taps
        ' are multiplied by 2.0 / 1.046 ≈ 1.91, so tap1 becomes about 6.67 and their ratio is
        ' kept.
        Assert.True(calc.CalculateTaps(Circuit("13.8", "120"), Circuit("69", "80"), tap1, tap2))
        Assert.Equal(2.0, tap2)
        Assert.Equal(3.486 / 1.046, tap1 / tap2, 2)
        ' A delta CT carries sqrt(3) times the line current.
        Dim wye, delta As Double
        ' Same kV and CTR on both sides gives a wye tap of 418.4 / 600 ≈ 0.697. The sqrt(3) ratio
        ' holds whether or not scaling applies, because scaling multiplies both taps alike.
        Assert.True(New AutoTapCalculator("10", AutoTapCalculator.CircuitType._1A).CalculateTaps(
            Circuit("13.8", "600"), Circuit("13.8", "600", AutoTapCalculator.CTConnectionType.DELTA), wye, delta))
        Assert.Equal(Math.Sqrt(3), delta / wye, 6)
    End Sub

    <Fact>
    Public Sub ARatioOverTenOrAZeroCtRatio_IsRefused_AndTheTapsFallToTheMinimum()
        Dim calc As New AutoTapCalculator("10", AutoTapCalculator.CircuitType._1A)
        Dim tap1, tap2 As Double
        ' 41.8 A over CTR 10 is 4.18, and 83.7 A over CTR 400 is 0.209, a ratio near 20. It is
        ' refused, and both taps fall to 0.4, the 1 A minimum.
        Assert.False(calc.CalculateTaps(Circuit("13.8", "10"), Circuit("69", "400"), tap1, tap2))
        Assert.Equal(0.4, tap1)
        Assert.Equal(0.4, tap2)
        Assert.Contains("tap ratio is > 10", calc.ErrorMessage.ToString())

        ' A zero CT ratio is also refused; only the fallback tap is checked here, not the message.
        Assert.False(calc.CalculateTaps(Circuit("13.8", "0"), Circuit("69", "40"), tap1, tap2))
        Assert.Equal(0.4, tap1)
    End Sub

    <Fact>
    Public Sub FourCircuits_ScaledTogether_ReturnTheFourthTap_AndACircuitOutOfTheDifferentialGetsTheMinimum()
        Dim calc As New AutoTapCalculator("10", AutoTapCalculator.CircuitType._5A)
        Dim tap1, tap2, tap3, tap4 As Double
        ' The circuit with role None is left out of the scaling and gets the 2.0 minimum. The
        ' other three are scaled by the smallest, 1.046 → 2.0. The fourth tap, at CTR 40, is
        ' exactly twice the CTR 80 tap and so comes out as 4.0.
        Assert.True(calc.CalculateTaps(Circuit("13.8", "120"), Circuit("69", "80"), Circuit("13.8", "120", role:=AutoTapCalculator.DiffCircuitType.None),
                                       Circuit("69", "40", role:=AutoTapCalculator.DiffCircuitType.Secondary), tap1, tap2, tap3, tap4))
        Assert.Equal(2.0, tap2)
        Assert.Equal(4.0, tap4, 6)
        Assert.Equal(2.0, tap3)
    End Sub

End Class

''' <summary>The IEC vector group of the transformer's two windings (IECCommon, used by the IEC setup screen).</summary>
Public Class VectorGroupTests

    ''' <summary>
    ''' Winding 0 is delta, and winding 1's primary choice is None. Its secondary table entry is the
    ''' argument, and SaveSelectedInfo applies the choice to a fresh IECCommon.
    ''' </summary>
    Private Shared Function DeltaPrimaryWith(secondaryIndex As Integer) As IECCommon
        Dim si As New IECCommon.SelectedInfo()
        si.PrimaryIndex(0) = PrimaryWindingType.DELTA
        si.PrimaryIndex(1) = PrimaryWindingType.None
        si.SecondaryIndex(1) = secondaryIndex
        Dim iec As New IECCommon()
        iec.SaveSelectedInfo(si)
        Return iec
    End Function

    <Fact>
    Public Sub Dy1AndDy11_SetTheRelayConnections_AndReadBack()
        ' y1 (table entry 11) leads: the delta primary is connected DAB.
        Dim dy1 As IECCommon = DeltaPrimaryWith(11)
        Assert.Equal(CInt(TransformerConnectionType.DAB), dy1.GetConnection(0))
        Assert.Equal(CInt(TransformerConnectionType.WYE), dy1.GetConnection(1))
        Assert.Equal("Dy1", dy1.GetVectorGroupString())
        ' y11 (entry 15) lags: DAC.
        Dim dy11 As IECCommon = DeltaPrimaryWith(15)
        Assert.Equal(CInt(TransformerConnectionType.DAC), dy11.GetConnection(0))
        Assert.Equal("Dy11", dy11.GetVectorGroupString())
    End Sub

    <Fact>
    Public Sub SettingsThatMatchNoGroup_GiveNoVectorGroup_AndAnAllDisabledChoiceIsNotSaved()
        Dim iec As IECCommon = DeltaPrimaryWith(11)
        ' The secondary's polarity no longer matches y1.
        iec.SetPolarity(1, PolarityType.Reverse)
        Assert.Equal(String.Empty, iec.GetVectorGroupString())

        Dim blank As New IECCommon()
        ' A default SelectedInfo disables both windings; such a choice is not kept, so
        ' GetSelectedInfo returns Nothing.
        blank.SaveSelectedInfo(New IECCommon.SelectedInfo())
        Assert.Null(blank.GetSelectedInfo())
    End Sub

    <Fact>
    Public Sub DisablingTheFirstWinding_ClearsIt_AndStillSavesTheSecondarysNewGroup()
        Dim iec As IECCommon = DeltaPrimaryWith(11)
        ' PrimaryIndex(0) stays at its default here, which disables winding 0. The expected result
        ' is that winding 0 is cleared to no circuit, while winding 1's entry 15 is still saved.
        Dim si As New IECCommon.SelectedInfo()
        si.PrimaryIndex(1) = PrimaryWindingType.None
        si.SecondaryIndex(1) = 15
        iec.SaveSelectedInfo(si)
        Assert.Equal(String.Empty, iec.GetIECString(0))
        Assert.Equal(CInt(DifferentialCircuitType.None), iec.GetCircuitType(0))
        Assert.Equal("y11", iec.GetIECString(1))
    End Sub

End Class

''' <summary>Style-number parsing and the hardware and application rules read from it.</summary>
Public Class StyleTests

    ''' <summary>A style number: the application letter is the eighth character, each part after it one character.</summary>
    Private Shared Function Style(app As Char, Optional phaseCt As Char = "1"c, Optional groundCt As Char = "E"c, Optional rs485 As Char = "N"c,
                                  Optional ethernet As Char = "1"c, Optional [case] As Char = "P"c, Optional option1 As Char = "A"c) As String
        ' With all defaults and app "F" this yields "BE1-11fF1E1N1P0A0N000", the feeder style the
        ' screen tests save. Each optional argument replaces exactly one character, so positions
        ' never shift.
        Return String.Concat("BE1-11", Char.ToLower(app), app, phaseCt, groundCt, "1", rs485, ethernet, [case], "0", option1, "0N000")
    End Function

    <Fact>
    Public Sub Parts_AreReadFromTheirPositions()
        Assert.True(StyleParser.IsStyleSelected(Style("T"c), BE1_11Style.Application_T_Transformer))
        Assert.False(StyleParser.IsStyleSelected(Style("T"c), BE1_11Style.Application_F_Feeder))
        ' IsAnyStyleSelected is true when any listed part matches. Here the application "M" is not
        ' G, so the result rests on option 1 being P.
        Assert.True(StyleParser.IsAnyStyleSelected(Style("M"c, option1:="P"c), BE1_11Style.Application_G_Generator, BE1_11Style.Option1_P_PhaseDifferential))
        Dim found As BE1_11Style
        ' Parse returns True and fills found only when the character at the category's position is
        ' one of its options.
        Assert.True(StyleParser.Parse(Style("F"c, ethernet:="5"c), BE1_11StyleCategory.Ethernet, found))
        Assert.Equal(BE1_11Style.Ethernet_5_61850, found)
        ' A character that is no option of the part.
        Assert.False(StyleParser.Parse(Style("F"c, [case]:="Q"c), BE1_11StyleCategory.Case, found))
    End Sub

    <Fact>
    Public Sub SecondCtSets_DependOnTheCcVersion_TheCase_AndTheApplication()
        ' Two phase CT sets (option 2) from CC 8 on; before that only in the J case.
        Assert.True(BE1_11StyleChartRules.HasMultipleSetsOfCTs(8, Style("F"c, phaseCt:="2"c)))
        ' Before CC 8, option 2 alone is not enough; the next line shows the J case restoring it.
        Assert.False(BE1_11StyleChartRules.HasMultipleSetsOfCTs(7, Style("F"c, phaseCt:="2"c)))
        Assert.True(BE1_11StyleChartRules.HasMultipleSetsOfCTs(7, Style("F"c, phaseCt:="2"c, [case]:="J"c)))
        ' Option 1 is a single CT set even at a later CC version.
        Assert.False(BE1_11StyleChartRules.HasMultipleSetsOfCTs(14, Style("F"c, phaseCt:="1"c)))
        ' A transformer always has two.
        Assert.True(BE1_11StyleChartRules.HasMultipleSetsOfCTs(1, Style("T"c)))
        ' Ground CT options D to G are two sets.
        Assert.True(BE1_11StyleChartRules.HasMultipleSetsOfGroundCTs(14, Style("F"c, groundCt:="D"c)))
        ' Ground CT option A is a single set.
        Assert.False(BE1_11StyleChartRules.HasMultipleSetsOfGroundCTs(14, Style("F"c, groundCt:="A"c)))
    End Sub

    <Fact>
    Public Sub DnpAnd61850_FollowTheEthernetAndRs485Options()
        ' RS-485 option D alone turns DNP on.
        Assert.True(BE1_11StyleChartRules.IsDNPEnabled(Style("F"c, rs485:="D"c)))
        Assert.True(BE1_11StyleChartRules.IsDNPEnabledOverEthernetAndRS485(Style("F"c, ethernet:="3"c)))
        ' The expected result is that adding the RS-485 D option turns this check off, although
        ' Ethernet option 3 alone turned it on.
        Assert.False(BE1_11StyleChartRules.IsDNPEnabledOverEthernetAndRS485(Style("F"c, ethernet:="3"c, rs485:="D"c)))
        Assert.True(BE1_11StyleChartRules.Is61850Enabled(Style("F"c, ethernet:="6"c)))
        ' Ethernet option 6 carries 61850, while option 3 does not.
        Assert.False(BE1_11StyleChartRules.Is61850Enabled(Style("F"c, ethernet:="3"c)))
    End Sub

    <Fact>
    Public Sub TheFiveApplications_EnableTheirOwnFunctions()
        Using New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            ' Each call saves a whole new style before reading, so no assertion depends on the one
            ' before. FDType tells apart a function the application lacks (DisabledByApp) from one
            ' the application has but the options leave out (DisabledByStyle).
            Dim kind = Function(app As Char, option1 As Char, f As FunctionListEnum) As Domain.FDType
                           domain.SaveSetting("StyleNumber.StyleNumber", Style(app, option1:=option1))
                           Return domain.GetFunctionDisabledType(f).GetDisableType()
                       End Function
            Assert.Equal("F", domain.ApplicationOption(Style("F"c)))
            ' Motor protection: the generator with option S only.
            Assert.Equal(Domain.FDType.Enabled, kind("G"c, "S"c, FunctionListEnum.Motor))
            Assert.Equal(Domain.FDType.DisabledByStyle, kind("G"c, "A"c, FunctionListEnum.Motor))
            ' Option S is present, but the feeder application has no motor function at all, so the
            ' app rule wins over the style rule.
            Assert.Equal(Domain.FDType.DisabledByApp, kind("F"c, "S"c, FunctionListEnum.Motor))
            ' Targets: none in the motor application; the feeder (CC 13 on) needs option A.
            Assert.Equal(Domain.FDType.DisabledByApp, kind("M"c, "A"c, FunctionListEnum.Targets))
            Assert.Equal(Domain.FDType.Enabled, kind("F"c, "A"c, FunctionListEnum.Targets))
            Assert.Equal(Domain.FDType.DisabledByStyle, kind("F"c, "B"c, FunctionListEnum.Targets))
            ' Protection of the transformer application: option B.
            Assert.Equal(Domain.FDType.Enabled, kind("T"c, "B"c, FunctionListEnum.Protection))
            Assert.Equal(Domain.FDType.DisabledByStyle, kind("T"c, "A"c, FunctionListEnum.Protection))
            ' Alarms: never in the intertie application.
            Assert.Equal(Domain.FDType.DisabledByApp, kind("I"c, "A"c, FunctionListEnum.Alarms))
        End Using
    End Sub

End Class
