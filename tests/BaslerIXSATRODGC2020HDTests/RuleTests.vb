''' <summary>
''' The DGC-2020HD rules the jobs rest on, through the plug-in's own domain on the built database (generator:
''' 400 kW at 0.8 PF, 480 V with VT 480:120, CT 500:5; 87G CT 1000:5; style DGC-2020HD-5NE2DLSEA).
''' </summary>
Public Class PerUnitTests

    <Fact>
    Public Sub RatedValues_FollowTheRatedDataSettings()
        Dim domain As Domain = NewDomain()
        domain.BaseStartup()
        Dim pu As New PerUnitConversionHelper(domain)
        Assert.Equal(500.0, pu.RatedKva(IDGC2020HD.SourceConfiguration.Generator), 6)
        Assert.Equal(300.0, pu.RatedKvar(IDGC2020HD.SourceConfiguration.Generator), 6)
        Assert.Equal(120.0, pu.RatedSecondaryVolts(IDGC2020HD.SourceConfiguration.Generator), 6)
        ' Wye: I = 1000 kVA / (V * sqrt 3) = 601.4 A, rounded to 601 and divided by the CT ratio 100.
        Assert.Equal(6.01, pu.RatedSecondaryPhaseAmps(IDGC2020HD.SourceConfiguration.Generator), 6)
        ' A single-phase connection divides by V alone.
        domain.SaveSetting("GenPT.Connection", "2")
        Assert.Equal(1041.67, pu.RatedPhaseAmps(IDGC2020HD.SourceConfiguration.Generator), 2)
        Assert.Throws(Of ArgumentException)(Function() pu.RatedKw(IDGC2020HD.SourceConfiguration._87G))
    End Sub

    <Fact>
    Public Sub PerUnitConversion_GoesBothWays_OnTheSourceItIsGiven()
        Dim domain As Domain = NewDomain()
        domain.BaseStartup()
        Dim pu As New PerUnitConversionHelper(domain)
        AddHandler pu.GetSourceConnection, Sub(sender As Object, name As String, ByRef source As IDGC2020HD.SourceConfiguration)
                                               source = IDGC2020HD.SourceConfiguration.Generator
                                           End Sub
        Assert.Equal(132.0, pu.RatedSecondaryVoltsConversion("ThreePhasePickup", New SpecialConversionEventArgs(1.1, False, SpecialConversionType.Value)), 6)
        Assert.Equal(1.1, pu.RatedSecondaryVoltsConversion("ThreePhasePickup", New SpecialConversionEventArgs(132, True, SpecialConversionType.Value)), 6)
        ' 24 V battery (setting 1).
        Assert.Equal(26.4, pu.BatteryVoltageConversion("x", New SpecialConversionEventArgs(1.1, False, SpecialConversionType.Value)), 6)
    End Sub

End Class

Public Class TapTests

    <Fact>
    Public Sub Taps_AreScaledSoTheLargestIsTheMaximumTap()
        Using closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            ' 5A CTs: taps 2 to 20. The generator CT ratio (100) is half the 87G's (200), so its tap is twice as large.
            Assert.True(domain.CalculateTaps(Nothing, Nothing))
            Assert.Equal("20.00", domain.GetSettingValueByKey("502000010"))
            Assert.Equal("10.00", domain.GetSettingValueByKey("502000310"))
            Assert.Empty(closer.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub Taps_MoreThanTenToOne_AreRefusedAndNothingIsSaved()
        Using closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            domain.SaveSetting("Diff87G.CTPrimary", "6000")
            Assert.False(domain.CalculateTaps(Nothing, Nothing))
            Assert.Equal("2", domain.GetSettingValueByKey("502000010"))
            Assert.Contains(closer.Texts, Function(t) t.Contains("Auto Tap Calculation Error"))
        End Using
    End Sub

End Class

Public Class StyleGateTests

    <Fact>
    Public Sub StyleCharacters_GateTheirFunctions()
        Dim domain As Domain = NewDomain()
        domain.BaseStartup()
        ' E (enhanced protection) and 2 (auto synchronizer): both functions on.
        Assert.False(domain.IsFunctionDisabledbyStyle(FunctionListEnum.AutoSync))
        Assert.False(domain.IsFunctionDisabledbyStyle(FunctionListEnum.ProtectionElements))
        Assert.Equal(IDGC2020HD.GenProtectionModes.Enhanced, domain.GenProtection())

        domain.StyleNumber = "DGC-2020HD-5NS1DLSEA"
        Assert.True(domain.IsFunctionDisabledbyStyle(FunctionListEnum.AutoSync))
        Assert.True(domain.IsFunctionDisabledbyStyle(FunctionListEnum.ProtectionElements))
        Assert.Equal(IDGC2020HD.CtModes._5A, domain.CT())
    End Sub

End Class

Public Class CurveTableTests

    <Fact>
    Public Sub ProtectionAndTdcTables_HaveTheirOwnXRanges_AndOtherTablesAreRefused()
        Dim domain As Domain = NewDomain()
        domain.BaseStartup()
        Dim pickup = domain.GetAxisRange(ICustomCurveApp.TableCurveTypeEnum.ProtectionCurves, 1, ICustomCurveApp.AxisEnum.XAxis)
        Dim reset = domain.GetAxisRange(ICustomCurveApp.TableCurveTypeEnum.TDCCurves, 1, ICustomCurveApp.AxisEnum.XAxis)
        Assert.Equal({1.001, 40.0}, {pickup.Minimum, pickup.Maximum})
        Assert.Equal({0.001, 0.999}, {reset.Minimum, reset.Maximum})
        ' The 51 screen's names for the two tables are the same tables.
        Assert.Equal(ICustomCurveApp.TableCurveTypeEnum.ProtectionCurves, ICustomCurveApp.TableCurveTypeEnum.Pickup)
        Assert.Throws(Of ApplicationException)(Function() domain.LoadCurveFromMemory(ICustomCurveApp.TableCurveTypeEnum.ThermalCurve, 1, Nothing))
    End Sub

End Class
