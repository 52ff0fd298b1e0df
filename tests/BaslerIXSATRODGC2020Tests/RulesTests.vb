Imports Basler.IXSATRO.CustomControls

''' <summary>
''' Rules the jobs rest on: the style-number parts (character positions and their letter or digit values) and the
''' per-unit base values the protection screens convert with (rated data, connection, CT and VT ratios).
''' </summary>
Public Class RulesTests

    <Fact>
    Public Sub StylePart_LetterOrDigit_GivesItsValue_AndAnUnknownLetterThrows()
        Dim domain As New Domain
        Const style As String = "DGC-2020-51ANNRSNN"
        Assert.Equal("5", domain.GetEnumValue(style, IDGC2020.StyleNumberPart.CT, GetType(IDGC2020.CtModes)))
        Assert.Equal("1", domain.GetEnumValue(style, IDGC2020.StyleNumberPart.GenFrequency, GetType(IDGC2020.GenFrequencyModes)))
        Assert.Equal("4", domain.GetEnumValue(style, IDGC2020.StyleNumberPart.Modem, GetType(IModem.ModemModes)))
        Assert.Equal("0", domain.GetEnumValue(style, IDGC2020.StyleNumberPart.GenProtection, GetType(IDGC2020.GenProtectionModes)))
        Assert.Throws(Of ArgumentException)(Function() domain.GetEnumValue("DGC-2020-51ANNRQNN", IDGC2020.StyleNumberPart.GenProtection, GetType(IDGC2020.GenProtectionModes)))
    End Sub

    <Fact>
    Public Sub PerUnit_SecondaryAmpsFollowTheConnectionAndTheCtStyle_SecondaryVoltsTheVtRatio()
        Using New DialogCloser()
            Dim domain As Domain = NewDomain()
            Dim pu As New PerUnitConversionHelper(domain)
            ' 400 kW at PF 0.8 = 500 kVA at 480 V, wye: 601.4 A; CT 500:5.
            Assert.Equal(6.014, pu.RatedSecondaryPhaseAmps, 3)
            Assert.Equal(6.014 * 0.9, pu.RatedSecondaryPhaseAmpsConversion("3PPickup", New SpecialConversionEventArgs(0.9, False, SpecialConversionType.Output)), 3)
            Assert.Equal(0.9, pu.RatedSecondaryPhaseAmpsConversion("3PPickup", New SpecialConversionEventArgs(6.014 * 0.9, True, SpecialConversionType.Output)), 3)

            ' Single phase: no root 3; a 1 A CT style: the ratio is 500:1.
            domain.SaveSetting("ratedGroup.genConnection", CStr(CInt(IDGC2020.GeneratorConnectionModes._1PhaseAB)))
            Assert.Equal(10.417, pu.RatedSecondaryPhaseAmps, 3)
            domain.SaveSetting(Domain.STYLE_CT_NAME, "1")
            Assert.Equal(2.083, pu.RatedSecondaryPhaseAmps, 3)

            domain.SaveSetting("ratedGroup.ratedVolts", "4160")
            domain.SaveSetting("ratedGroup.genVtPrimary", "4160")
            domain.SaveSetting("ratedGroup.genVtSecondary", "120")
            Assert.Equal(120.0, pu.RatedSecondaryVolts, 6)
        End Using
    End Sub

    <Fact>
    Public Sub LogicRules_SwitchTheElementsPointsAndSettingsTheyName()
        Const Off = Basler.IXSATRO.LogicLibrary2.LogicHelpers.EnabledStatusEnum.AllConfigurations
        Const CCRev1 = Basler.IXSATRO.LogicLibrary2.LogicHelpers.EnabledStatusEnum.CCRev1
        Dim domain As Domain = NewDomain()
        Using New DialogCloser()
            ' The designer's device data as LogicDiagramController loads it, with the plug-in's rules applied.
            Dim data = Function() As Basler.IXSATRO.LogicLibrary2.LogicDeviceData
                           Dim loaded = DirectCast(Activator.CreateInstance(GetType(Basler.IXSATRO.LogicLibrary2.LogicDeviceData), Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing,
                                                                           New Object() {domain.MainDatabaseFileHandler, domain.DatabaseStrings, "DGC-2020"}, Nothing), Basler.IXSATRO.LogicLibrary2.LogicDeviceData)
                           domain.GetDeviceLogicRules().UpdateDeviceLogic(loaded)
                           Return loaded
                       End Function
            ' A new file: no speed demand switch, no modem, the mains breaker not configured, four relay outputs, no CEM.
            Dim rules = data()
            Assert.Equal({Off, CCRev1, Off, CCRev1, Off, Off},
                         {rules.LogicElements("MTUSPDDMDSW", 1).EnabledStatus, rules.LogicElements("MODEM", 1).EnabledStatus, rules.LogicElements("MAINSBRK", 1).EnabledStatus,
                          rules.DeviceLogicVariables("OUT5").EnabledStatus, rules.DeviceLogicVariables("IN17").EnabledStatus, rules.DeviceLogicVariables("OUT13").EnabledStatus})
            ' The CEM on: its inputs and outputs are kept.
            domain.SaveSetting("CEMEnabled", "1")
            rules = data()
            Assert.NotEqual(Off, rules.DeviceLogicVariables("IN17").EnabledStatus)
            Assert.NotEqual(Off, rules.DeviceLogicVariables("OUT13").EnabledStatus)
        End Using
    End Sub

End Class
