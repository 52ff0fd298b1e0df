''' <summary>
''' Rules the jobs rest on: the style-number parts (character positions after "DGC-2020ES-") and the engine
''' sensing text a style part is read back from.
''' </summary>
Public Class RulesTests

    ''' <summary>
    ''' GetEnumValue returns the single character at the part's position after the prefix as text,
    ''' not as a member of the given enum type.
    ''' </summary>
    <Fact>
    Public Sub StylePart_IsTheCharacterAtItsPosition_AndAShortStyleThrows()
        Dim domain As New Domain
        ' Example: after "DGC-2020ES-" come 5 for the CT, B for engine sensing and 2 for mains
        ' failure.
        Const style As String = "DGC-2020ES-5B2002"
        Assert.Equal("5", domain.GetEnumValue(style, IDGC2020ES.StyleNumberPart.CT, GetType(IDGC2020ES.CtModes)))
        Assert.Equal("B", domain.GetEnumValue(style, IDGC2020ES.StyleNumberPart.EngineSensing, GetType(IDGC2020ES.EngineSensingModes)))
        Assert.Equal("2", domain.GetEnumValue(style, IDGC2020ES.StyleNumberPart.MainsFailure, GetType(IDGC2020ES.MainsFailureModes)))
        ' Only "5" follows the prefix, so the mains failure position lies past the end of the
        ' string.
        Assert.Throws(Of ArgumentOutOfRangeException)(Function() domain.GetEnumValue("DGC-2020ES-5", IDGC2020ES.StyleNumberPart.MainsFailure, GetType(IDGC2020ES.MainsFailureModes)))
    End Sub

    ''' <summary>
    ''' Empty, lower-case and unknown letters all read back as mode A; a lower-case "b" is not taken
    ''' as B.
    ''' </summary>
    <Fact>
    Public Sub EngineSensing_UnknownOrEmptyText_IsReadAsA()
        Dim domain As Domain = OpenNew()
        Using New DialogCloser()
            Try
                For Each text As String In {"", "b", "X"}
                    domain.SaveSetting(Domain.STYLE_ENGINE_SENSING_NAME, text)
                    Assert.Equal(IDGC2020ES.EngineSensingModes.A, domain.EngineSensing)
                Next
            Finally
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Example: 400 kW at 0.8 PF is 400 / 0.8 = 500 kVA, with sqrt(500² − 400²) = 300 kvar; 500000
    ''' / (480 × √3) ≈ 601.4 A, and the 500:5 CT ratio of 100 gives ≈ 6.014 A secondary.
    ''' </summary>
    <Fact>
    Public Sub PerUnit_BasesFollowTheRatedDataTransformersAndCtStyle()
        Dim domain As Domain = OpenNew()
        Using New DialogCloser()
            Try
                ' 480 V, 400 kW at 0.8 PF on a 480:120 VT and a 500:5 CT (style CT "5").
                domain.SaveSetting("ratedGroup.genVtSecondary", "120")
                ' The helper is built once, yet later saved settings change its results, so it
                ' reads the domain each time a base is asked for.
                Dim pu As New PerUnitConversionHelper(domain)
                Assert.Equal(120.0, pu.RatedSecondaryVolts, 6)
                Assert.Equal(500.0, pu.RatedKva, 6)
                Assert.Equal(300.0, pu.RatedKvar, 6)
                Assert.Equal(500000 / (480 * Math.Sqrt(3)), pu.RatedPhaseAmps, 6)
                Assert.Equal(500000 / (480 * Math.Sqrt(3)) / 100, pu.RatedSecondaryPhaseAmps, 6)
                ' A 1 A CT style makes the ratio 500: the secondary current base is five times lower.
                domain.SaveSetting(Domain.STYLE_CT_NAME, "1")
                ' With the 500:1 ratio, 601.4 A / 500 ≈ 1.203 A secondary.
                Assert.Equal(500000 / (480 * Math.Sqrt(3)) / 500, pu.RatedSecondaryPhaseAmps, 6)
                ' Single phase AB: no root 3.
                domain.SaveSetting("ratedGroup.genConnection", "0")
                ' A single-phase connection divides by the volts alone: 500000 / 480 ≈ 1041.7 A.
                Assert.Equal(500000 / 480, pu.RatedPhaseAmps, 6)

                ' A screen's per-unit value and its setting value convert both ways on the base.
                Dim toSetting = pu.RatedSecondaryVoltsConversion("uiInhibit81", New Basler.IXSATRO.CustomControls.SpecialConversionEventArgs(1.1, False, Basler.IXSATRO.CustomControls.SpecialConversionType.Value))
                ' With the flag False, 1.1 per unit becomes 1.1 × 120 = 132 V; with it True, 132 V
                ' converts back to 1.1.
                Assert.Equal(132.0, toSetting, 6)
                Assert.Equal(1.1, pu.RatedSecondaryVoltsConversion("uiInhibit81", New Basler.IXSATRO.CustomControls.SpecialConversionEventArgs(132, True, Basler.IXSATRO.CustomControls.SpecialConversionType.Value)), 6)
                ' 50 Hz rated frequency (list value 0) is the base for frequency pickups; anything else is 60 Hz.
                domain.SaveSetting("ratedGroup.ratedFrequency", "0")
                ' With the 50 Hz base, 1.14 per unit × 50 = 57 Hz.
                Assert.Equal(57.0, pu.RatedFrequencyConversion("uiPickup81U", New Basler.IXSATRO.CustomControls.SpecialConversionEventArgs(1.14, False, Basler.IXSATRO.CustomControls.SpecialConversionType.Value)), 6)
                domain.SaveSetting("ratedGroup.ratedFrequency", "1")
                ' List value 1 gives the 60 Hz base.
                Assert.Equal(60.0, pu.RatedFrequency, 6)
            Finally
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub CustomerCode_IsTakenFromTheDevicesLongStyleOnlyForAListedSpecialCustomer()
        ' Each case gives a long style, the customer code expected from it and whether that style
        ' marks a special customer; the style ending 007 reads back as 001, not 007.
        For Each styleCase In {("DGC-2020ES-5A1002", "002", True), ("DGC-2020ES-5A1007", "001", False)}
            Dim ascii As String = String.Concat(Text.Encoding.ASCII.GetBytes(styleCase.Item1).Select(Function(b) b.ToString("X2")))
            Using sim As DeviceSimulator.Simulator = StartDevice("--value", "13369382=" & ascii), closer As New DialogCloser()
                Dim domain As Domain = OpenNew()
                Try
                    Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                    domain.ProcessShellCommand(ShellCommands.Command.CommDownloadSettings)
                    ' A fixed pause, not a polled condition, gives the download time to finish
                    ' before the values are read.
                    Pump(1000)
                    Assert.Equal(styleCase.Item2, domain.GetSettingValue("StyleNumber.CustomerCode"))
                    ' The special-customer flag must match the case alongside the customer code.
                    Assert.Equal(styleCase.Item3, domain.SpecialCustomer)
                    ' The RS485 screens go with the special customer (AppRules.ApplicationOptionCheck).
                    Assert.Equal(styleCase.Item3, DirectCast(domain.CustomAppRules, AppRules).ApplicationOptionCheck("", "x*rs485VIEW"))
                Finally
                    domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                    domain.MainView.Close()
                    Pump()
                End Try
            End Using
        Next
    End Sub

    <Fact>
    Public Sub Cem_EnabledInTheUnitAndCommunicating_IsEnabledAndActive()
        ' CEM enabled (589854 = 1), its comm-fail alarm bit clear (983084 = 0).
        Using sim As DeviceSimulator.Simulator = StartDevice("--value", "589854=01", "--value", "983084=00000000"), closer As New DialogCloser()
            Dim domain As Domain = OpenNew()
            Try
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                ' With the CEM enabled and its comm-fail bit clear on the connected device, the
                ' CEM counts as enabled and active.
                Assert.True(domain.IsRMEnabledAndActive(AppRules.RemoteModules.CEM))
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                domain.MainView.Close()
                Pump()
            End Try
        End Using
    End Sub

    ''' <summary>The logic designer's device data as LogicDiagramController loads it, with the plug-in's DeviceLogicRules applied.</summary>
    Private Shared Function LogicData(domain As Domain) As Basler.IXSATRO.LogicLibrary2.LogicDeviceData
        ' LogicDeviceData has a non-public constructor, so Activator builds it from the domain's
        ' database handler, strings and the model name.
        Dim data = DirectCast(Activator.CreateInstance(GetType(Basler.IXSATRO.LogicLibrary2.LogicDeviceData), Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing,
                                                       New Object() {domain.MainDatabaseFileHandler, domain.DatabaseStrings, "DGC-2020ES"}, Nothing), Basler.IXSATRO.LogicLibrary2.LogicDeviceData)
        ' The plug-in's rules then set each point's and element's enabled status from the settings
        ' as they stand at this call.
        domain.GetDeviceLogicRules().UpdateDeviceLogic(data)
        Return data
    End Function

    <Fact>
    Public Sub LogicRules_CemPointsFollowTheCemAndItsOutputs_BreakerElementsTheirConfiguration()
        ' A status of Never marks a point or element as left out.
        Const Never = Basler.IXSATRO.LogicLibrary2.LogicHelpers.EnabledStatusEnum.Never
        Dim domain As Domain = OpenNew()
        Using New DialogCloser()
            Try
                ' No CEM: its inputs 8-17 and outputs 5-28 are left out; the unit's own are kept.
                Dim data = LogicData(domain)
                ' Expected in order: IN7 kept, IN8 out, OUT4 kept, OUT28 out.
                Assert.Equal({False, True, False, True}, {data.DeviceLogicVariables("IN7").EnabledStatus = Never, data.DeviceLogicVariables("IN8").EnabledStatus = Never,
                                                          data.DeviceLogicVariables("OUT4").EnabledStatus = Never, data.DeviceLogicVariables("OUT28").EnabledStatus = Never})
                ' Generator breaker configured, mains breaker not (the database defaults).
                Assert.NotEqual(Never, data.LogicElements("GENBRK", 1).EnabledStatus)
                ' The mains breaker element and its status point are both out, because the mains
                ' breaker is not configured.
                Assert.Equal(Never, data.LogicElements("MAINSBRK", 1).EnabledStatus)
                Assert.Equal(Never, data.DeviceLogicVariables("MAINSBRKSTA").EnabledStatus)

                ' An 18-output CEM: outputs 23-28 stay out.
                domain.SaveSetting("CEMEnabled", "1")
                ' LogicData runs again so that the rules see the newly saved CEM setting.
                data = LogicData(domain)
                Assert.Equal({False, False, True}, {data.DeviceLogicVariables("IN17").EnabledStatus = Never, data.DeviceLogicVariables("OUT22").EnabledStatus = Never,
                                                    data.DeviceLogicVariables("OUT23").EnabledStatus = Never})
                ' A 24-output CEM: all of them.
                domain.SaveSetting("communicationConfigGroup.cem1OutputsData", "1")
                ' Setting cem1OutputsData to 1 selects the 24-output CEM, which brings OUT28 in.
                Assert.NotEqual(Never, LogicData(domain).DeviceLogicVariables("OUT28").EnabledStatus)
            Finally
                domain.MainView.Close()
            End Try
        End Using
    End Sub

End Class
