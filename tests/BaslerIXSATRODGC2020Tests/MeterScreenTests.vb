' Checks metering screens that the plug-in's own controllers back. OpenMeter fetches the main
' window's non-public controller by reflection and opens a metering tree address through it. Each
' test then writes live (RealTime) settings or starts a simulated device and connects to it. It
' calls UpdateViewControls and polls the screen's LEDs, labels and enabled states with WaitFor
' until they match. Dialog texts collected by DialogCloser go into the failure messages. Each
' Finally closes any connection before the main window, then pumps messages so the close completes
' before the next test.
Imports Basler.IXSATRO.CustomControls

''' <summary>
''' Metering screens of the plug-in's own controllers opened from the metering tree as the main window opens them
''' (BaseMainMDIViewController.OpenNewView), on the live collection of a new file.
''' </summary>
Public Class MeterScreenTests

    ''' <summary>Opens the metering tree node and returns its controller.</summary>
    Private Shared Function OpenMeter(Of T As BaseMeterController)(domain As Domain, address As String) As T
        ' MainMDIViewController is non-public on BaseDomain, so reflection is the only way to get
        ' the controller the main window itself uses to open tree nodes.
        Dim main = DirectCast(GetType(BaseDomain).GetProperty("MainMDIViewController", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(domain), BaseMainMDIViewController)
        main.OpenNewView(address, TreeViewCollection.TreeViewLoadType.Metering)
        Pump()
        ' Single throws unless exactly one open controller is of type T, so a test opens each
        ' controller type only once.
        Return domain.MeterControllers.Controllers.OfType(Of T)().Single()
    End Function

    <Fact>
    Public Sub MeterInputs_EachInputsLedsCarryItsLiveLabel_AlarmsShowRed_AndTheCemInputsFollowTheLocalOnes()
        Using New DialogCloser()
            Dim domain As Domain = OpenNew()
            Try
                Dim inputs = OpenMeter(Of Basler.IXSATRO.DGC_2020.MeterInputsController)(domain, "16")
                ' With no live label set, input 16's status, alarm and pre-alarm LEDs all show the
                ' same default text.
                Assert.Equal({"IN16", "IN16", "IN16"}, {"StatusInput16", "AlarmInput16", "PreAlarmInput16"}.Select(Function(n) Find(Of BaslerLEDAndLabel)(inputs, n).Description))
                ' Only the pre-alarm LED's second state is red, while the status LED's is not, as
                ' the next line checks.
                Assert.Equal(LEDState.ColorScheme.Red, Find(Of BaslerLEDAndLabel)(inputs, "PreAlarmInput1").LEDState2ColorScheme)
                Assert.NotEqual(LEDState.ColorScheme.Red, Find(Of BaslerLEDAndLabel)(inputs, "StatusInput1").LEDState2ColorScheme)
                ' The unit's label of input 3 changes: its three LEDs take it.
                domain.SaveSetting("inputLabelGroup.label3", "FUEL LEAK", SettingsCollection.SettingCollectionTypeEnum.RealTime)
                ' The saved label only reaches the LEDs after this refresh, and WaitFor allows the
                ' view to update on a later pass.
                inputs.UpdateViewControls()
                Dim labels As Func(Of String()) = Function() {"StatusInput3", "AlarmInput3", "PreAlarmInput3"}.Select(Function(n) Find(Of BaslerLEDAndLabel)(inputs, n).Description).ToArray()
                Assert.True(WaitFor(Function() labels().All(Function(l) l = "FUEL LEAK")), String.Join(",", labels()))
                ' The alarm word with input 3 set (bit 2, counted from the word's first byte sent: 04000000 hex) lights its alarm LED alone.
                domain.SaveSetting("inputMeterGroup.alarm", "67108864", SettingsCollection.SettingCollectionTypeEnum.RealTime)
                inputs.UpdateViewControls()
                ' Gathers every alarm LED among inputs 1 to 16 whose state is 1, so the check
                ' fails if any other input lights as well.
                Dim lit As Func(Of String()) = Function() Enumerable.Range(1, 16).Select(Function(i) "AlarmInput" & i).Where(Function(n) Find(Of BaslerLEDAndLabel)(inputs, n).LEDState = 1).ToArray()
                Assert.True(WaitFor(Function() lit().SequenceEqual({"AlarmInput3"})), String.Join(",", lit()))
                ' The CEM's inputs follow the sixteen local ones: its input 1 is input 17.
                Dim cem = OpenMeter(Of MeterRemoteInputsController)(domain, "22")
                ' The CEM screen numbers its LEDs after the sixteen local inputs: StatusInput17 is
                ' CEM input 1, and PreAlarmInput26 is 26 - 16 = CEM input 10.
                Assert.Equal({"CEM IN 1", "CEM IN 10"}, {Find(Of BaslerLEDAndLabel)(cem, "StatusInput17").Description, Find(Of BaslerLEDAndLabel)(cem, "PreAlarmInput26").Description})
            Finally
                domain.MainView.Close()
                Pump()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub MeterOutputs_OutputsFiveToTwelveOnlyWithRelayOutputsStyleB()
        ' The unit's style: relay outputs A.
        Using sim = StartDevice("--value", "13369382=" & Ascii("DGC-2020-51ANNNEAN")), closer As New DialogCloser()
            Dim domain As Domain = OpenNew()
            Try
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                ' The unit's style, relay outputs A, is read on connecting, so outputs 5 and up
                ' start disabled on this screen.
                Dim outputs = OpenMeter(Of Basler.IXSATRO.DGC_2020.MeterOutputsController)(domain, "17")
                ' Outputs 4, 5 and 12 are sampled, in that order, for the expected arrays below.
                Dim enabled As Func(Of Boolean()) = Function() {"StatusOutput4", "StatusOutput5", "StatusOutput12"}.Select(Function(n) Find(Of Control)(outputs, n).Enabled).ToArray()
                Assert.True(WaitFor(Function() enabled().SequenceEqual({True, False, False})), String.Join(",", enabled()))
                ' A disabled output still carries its default label.
                Assert.Equal("OUT12", Find(Of BaslerLEDAndLabel)(outputs, "StatusOutput12").Description)
                ' Changing the live style number to relay outputs B enables outputs 5 to 12
                ' without reopening the screen.
                domain.StyleNumber(SettingsCollection.SettingCollectionTypeEnum.RealTime) = "DGC-2020-51BNNNEAN"
                Assert.True(WaitFor(Function() enabled().All(Function(e) e)), String.Join(",", enabled()))
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                domain.MainView.Close()
                Pump()
            End Try
        End Using
    End Sub

    ''' <summary>The CEM's contact outputs and the AEM's analog outputs: each screen greyed with its module off.</summary>
    <Fact>
    Public Sub MeterRemoteAndAnalogOutputs_GreyedWithTheirModuleOff_Cem31To36OnlyWith24Outputs_AemOutputsNamedByTheirParameter()
        Using sim = StartDevice(), closer As New DialogCloser()
            Dim domain As Domain = OpenNew()
            Try
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                Dim cem = OpenMeter(Of MeterRemoteOutputsController)(domain, "23")
                Dim outputs = OpenMeter(Of MeterAnalogOutputsController)(domain, "25")
                ' The first four entries are CEM outputs 13, 30, 31 and 36 and the last two are
                ' AEM controls; the expected arrays passed to check follow this order.
                Dim enabled As Func(Of Boolean()) = Function() {"StatusOutput13", "StatusOutput30", "StatusOutput31", "StatusOutput36"}.Select(Function(n) Find(Of Control)(cem, n).Enabled).
                    Concat({"AnalogOutput1", "OutOfRangeAlarmOutput4"}.Select(Function(n) Find(Of Control)(outputs, n).Enabled)).ToArray()
                ' check switches the CEM and AEM on or off together, sets the CEM output count
                ' setting, refreshes both screens and waits for the enabled pattern.
                Dim check As Action(Of String, String, Boolean()) =
                    Sub(modulesOn, cemOutputs, expected)
                        domain.SaveSetting("CEMEnabled", modulesOn)
                        domain.SaveSetting("remoteGroup.Aem", modulesOn)
                        domain.SaveSetting("communicationConfigGroup.cem1OutputsData", cemOutputs)
                        cem.UpdateViewControls()
                        outputs.UpdateViewControls()
                        Assert.True(WaitFor(Function() enabled().SequenceEqual(expected)), modulesOn & cemOutputs & ": " & String.Join(",", enabled()))
                    End Sub
                ' Modules on with output setting 0: CEM outputs 31 to 36 stay disabled while 13 to
                ' 30 and the AEM controls are enabled.
                check("1", "0", {True, True, False, False, True, True})
                ' Output setting 1 enables CEM outputs 31 to 36 as well.
                check("1", "1", {True, True, True, True, True, True})
                ' With both modules off, every sampled control greys, whatever the output setting.
                check("0", "1", {False, False, False, False, False, False})
                ' CEM output 1 is output 13, under the CEM's own label.
                Assert.Equal({"CEM OUT 1", "CEM OUT 24"}, {Find(Of BaslerLEDAndLabel)(cem, "StatusOutput13").Description, Find(Of BaslerLEDAndLabel)(cem, "StatusOutput36").Description})
                ' AEM output 2 puts out engine speed: its five controls carry that name.
                domain.SaveSetting("aemOutputGroup2.parameter", "3", SettingsCollection.SettingCollectionTypeEnum.RealTime)
                outputs.UpdateViewControls()
                ' The last entry is output 1's status LED, which keeps the name from its own
                ' parameter; this shows the rename reaches only output 2's controls.
                Dim names As Func(Of String()) = Function() {Find(Of BaslerMeterValue)(outputs, "AnalogOutput2").Description, Find(Of BaslerMeterValue)(outputs, "AnalogRawOutput2").Description,
                    Find(Of BaslerLEDAndLabel)(outputs, "OutOfRangeAlarmOutput2").Description, Find(Of BaslerLEDAndLabel)(outputs, "OutOfRangeStatusOutput1").Description}
                Assert.True(WaitFor(Function() names().SequenceEqual({"Engine RPM", "Engine RPM", "Engine RPM", "Oil Pressure"})), String.Join(",", names()))
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                domain.MainView.Close()
                Pump()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub MeterConfigElements_EachElementsLedsCarryItsLiveLabel_AndOnlyAlarmsAndPreAlarmsShowRed()
        Using New DialogCloser()
            Dim domain As Domain = OpenNew()
            Try
                Dim elements = OpenMeter(Of MeterConfigElementsController)(domain, "24")
                ' Alarm and pre-alarm LEDs use a red second state, even for the last element (8)
                ' and the first element (1).
                Assert.True({"AlarmElement8", "PreAlarmElement1"}.All(Function(n) Find(Of BaslerLEDAndLabel)(elements, n).LEDState2ColorScheme = LEDState.ColorScheme.Red))
                Assert.NotEqual(LEDState.ColorScheme.Red, Find(Of BaslerLEDAndLabel)(elements, "StatusElement1").LEDState2ColorScheme)
                domain.SaveSetting("configElementGroup3.label", "LOW FUEL", SettingsCollection.SettingCollectionTypeEnum.RealTime)
                elements.UpdateViewControls()
                Dim labels As Func(Of String()) = Function() {"StatusElement3", "AlarmElement3", "PreAlarmElement3", "StatusElement4"}.Select(Function(n) Find(Of BaslerLEDAndLabel)(elements, n).Description).ToArray()
                ' Element 4, left unlabelled, keeps its default name, so only element 3's three
                ' LEDs take the new label.
                Assert.True(WaitFor(Function() labels().SequenceEqual({"LOW FUEL", "LOW FUEL", "LOW FUEL", "CONFIG ELEMENT 4"})), String.Join(",", labels()))
            Finally
                domain.MainView.Close()
                Pump()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub MeterThermoInputs_EachInputsLedsTakeItsFourBitsAfterItsStartBit_AndTheInputIsNamedByItsLiveLabel()
        Using New DialogCloser()
            Dim domain As Domain = OpenNew()
            Try
                Dim thermo = OpenMeter(Of MeterThermoInputsController)(domain, "26")
                ' No out-of-range bit: input 1 starts at 20 (over 1 bit 21 ... under 2 bit 24), input 2 at 25.
                Assert.Equal({21, 24, 26, 29}, {"Input1StatusOver1", "Input1AlarmUnder2", "Input2PreAlarmOver1", "Input2AlarmUnder2"}.Select(Function(n) Find(Of BaslerLEDAndLabel)(thermo, n).Bit))
                ' Renaming input 2 must change both its group caption and its value's description.
                domain.SaveSetting("aemThermoGroup2.label", "EXHAUST", SettingsCollection.SettingCollectionTypeEnum.RealTime)
                thermo.UpdateViewControls()
                Dim names As Func(Of String()) = Function() {Find(Of Control)(thermo, "Input2").Text, Find(Of BaslerMeterValue)(thermo, "Input2Value").Description, Find(Of Control)(thermo, "Input1").Text}
                ' Input 1 keeps its default name.
                Assert.True(WaitFor(Function() names().SequenceEqual({"EXHAUST", "EXHAUST", "THERMO IN 1"})), String.Join(",", names()))
            Finally
                domain.MainView.Close()
                Pump()
            End Try
        End Using
    End Sub

    ''' <summary>The two designed views their controllers make themselves (MeterLCR, MeterEngineConfig).</summary>
    <Fact>
    Public Sub MeterLcrAndEngineConfig_RelaysLightFromTheirBitsOfTheLiveWord_AndTheEcuConfigurationIsShown()
        ' The unit punts the ECU's reference engine torque.
        Using sim = StartDevice("--meter-key", "786642"), closer As New DialogCloser()
            Dim domain As Domain = OpenNew()
            Try
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                ' The relay screen is a designed view that its controller builds itself.
                Dim lcr = OpenMeter(Of MeterLCRController)(domain, "18")
                ' The live relay word 0104 (hex): its first byte 01 is relay 1, its second byte 04 bit 10, relay 11.
                domain.SaveSetting("lcrMeterGroup.status", "260", SettingsCollection.SettingCollectionTypeEnum.RealTime)
                ' Collects every relay LED among 1 to 16 whose state is 1, so an extra lit relay
                ' fails the check.
                Dim lit As Func(Of String()) = Function() Enumerable.Range(1, 16).Select(Function(i) "uiLogicControlRelay" & i).
                    Where(Function(n) Find(Of BaslerLEDAndLabel)(lcr, n).LEDState = 1).ToArray()
                ' Traced from the live value 260 = 0104 hex: the first byte 01 lights relay 1, and
                ' the second byte 04 sets bit 10, which lights relay 11.
                Assert.True(WaitFor(Function() lit().SequenceEqual({"uiLogicControlRelay1", "uiLogicControlRelay11"})), String.Join(",", lit()))
                Assert.Equal("LCR 11", Find(Of BaslerLEDAndLabel)(lcr, "uiLogicControlRelay11").Description)

                Dim config = OpenMeter(Of MeterEngineConfigController)(domain, "19")
                Dim torque As BaslerMeterValue = Find(Of BaslerMeterValue)(config, "uiEcuRefEngTorque")
                ' Val reads the number at the start of the displayed text, so any positive reading
                ' shows that the device's torque value reached the screen.
                Assert.True(WaitFor(Function() Val(torque.Value) > 0), "shown: " & torque.Value)
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                domain.MainView.Close()
                Pump()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub MeterLsmInputs_TheVoltageOrCurrentReadingFollowsTheLsmInputType()
        ' The unit has its LSM on, its input type voltage.
        Using sim = StartDevice("--value", "589849=01"), closer As New DialogCloser()
            Dim domain As Domain = OpenNew()
            Try
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                ' The simulated unit's input type is voltage, so the volts reading is enabled and
                ' the current reading is disabled.
                Dim lsm = OpenMeter(Of MeterLsmInputsController)(domain, "20")
                Dim enabled As Func(Of Boolean()) = Function() {"Input1Volts", "Input1Current"}.Select(Function(n) Find(Of Control)(lsm, n).Enabled).ToArray()
                Assert.True(WaitFor(Function() enabled().SequenceEqual({True, False})), String.Join(",", enabled()))
                ' The enum value is saved as its integer text, and the screen swaps which reading
                ' is enabled without a manual refresh.
                domain.SaveSetting("lsmGroup.lsmInputType", CStr(CInt(IDGC2020.LsmInputType.Current)))
                Assert.True(WaitFor(Function() enabled().SequenceEqual({False, True})), String.Join(",", enabled()))
            Finally
                ' The connection is closed before the main window so that the window does not
                ' close with the connection still open.
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                domain.MainView.Close()
                Pump()
            End Try
        End Using
    End Sub

End Class
