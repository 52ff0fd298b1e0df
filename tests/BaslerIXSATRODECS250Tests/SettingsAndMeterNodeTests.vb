' Checks that settings screens and meters enable, hide, word and wire their controls according to
' stored settings, the device type, the operating mode and test mode. Most tests start a domain
' and change one setting with SaveSetting. Each then reopens the screen or meter, asserts on
' controls found by name, and closes the window again, so every assertion sees a window built from
' the latest settings. Three tests connect to a simulated device, and two of them seed it with a
' bit field built by Bits. Every test runs inside a DialogCloser, and its collected Texts become
' the message when a connection fails.
Imports Basler.IXSATRO.CustomControls

''' <summary>
''' The rules of the settings and metering screens the trees gained in this change (operating mode, data log
''' triggers, sensing/bus/breaker wording, bridge, inputs and outputs by model, expansion module inputs, governor
''' bias, auto tracking, configurable protection, access; status, synchronizer, load share, configurable
''' protection and device info meters), each opened from its tree row as the main window does.
''' </summary>
Public Class SettingsAndMeterNodeTests

    ''' <summary>
    ''' Builds a 256-point bit field as 64 uppercase hex characters, byte 0 first, setting bit point
    ''' Mod 8 of byte point \ 8. For example, Bits(83, 82) puts 0x08 and 0x04 into byte 10, giving
    ''' "0C" at characters 20–21 and "00" everywhere else. Repeating a point changes nothing because
    ''' the bits are ORed together. A point of 256 or more falls outside the 32-byte array and
    ''' throws.
    ''' </summary>
    Private Shared Function Bits(ParamArray points() As Integer) As String
        Dim field(31) As Byte
        For Each point As Integer In points
            ' The shift stays below 8, so CByte never overflows for points from 0 to 255.
            field(point \ 8) = field(point \ 8) Or CByte(1 << (point Mod 8))
        Next
        Return String.Concat(field.Select(Function(b) b.ToString("X2")))
    End Function

    Private Shared Sub Close(controller As BaseController)
        ' Closing the form makes the next OpenScreen or OpenMeter build a fresh window, which is
        ' how every test makes a new setting take effect. The cast throws if the controller's view
        ' is not a Form.
        DirectCast(controller.View, Form).Close()
    End Sub

    <Fact>
    Public Sub OperatingMode_RaiseLowerConfigurationOpenOnlyInMotorModeFromCC6()
        Dim domain As Domain = StartDomain()
        Using New DialogCloser()
            ' Test mode is switched off so the assertions see the rules an ordinary user gets.
            domain.ProgramData.InTestMode = False
            Dim controller = OpenScreen(domain, "Operating Mode")
            Assert.False(Find(Of Control)(controller, "RaiseLowerConfig").Enabled)
            Close(controller)

            domain.SaveSetting("SystemConfig.OperatingMode", "1")
            controller = OpenScreen(domain, "Operating Mode")
            Assert.True(Find(Of Control)(controller, "RaiseLowerConfig").Enabled)
            Close(controller)

            ' Motor mode is still saved here, so only the AppVersionList value turns the
            ' raise/lower configuration off again.
            domain.SaveSetting("AppVersionList", "5")
            controller = OpenScreen(domain, "Operating Mode")
            Assert.False(Find(Of Control)(controller, "RaiseLowerConfig").Enabled)
            Close(controller)
        End Using
    End Sub

    <Fact>
    Public Sub DataLogTriggers_LockedWhileTheLoggerIsDisabled_LevelTriggersWordedForTheMode()
        Dim domain As Domain = StartDomain()
        Using New DialogCloser()
            domain.ProgramData.InTestMode = False
            ' With the logger disabled, the mode triggers stay locked.
            domain.SaveSetting("DataLogSettings.logEnable", "0")
            Dim modes = OpenScreen(domain, "Data Log Mode Triggers")
            Assert.False(Find(Of Control)(modes, "DataLogModeTrigAVR").Enabled)
            Close(modes)

            domain.SaveSetting("DataLogSettings.logEnable", "1")
            ' Motor mode stays saved for the level and logic screens opened below, which is why
            ' their labels read "Motor …".
            domain.SaveSetting("SystemConfig.OperatingMode", "1")
            modes = OpenScreen(domain, "Data Log Mode Triggers")
            Assert.True(Find(Of Control)(modes, "DataLogModeTrigAVR").Enabled)
            Close(modes)
            Dim levels = OpenScreen(domain, "Data Log Level Triggers")
            Assert.True(Find(Of Control)(levels, "LevelTrigger19Enable").Enabled)
            Assert.Equal("Motor Apparent Power", Find(Of Control)(levels, "LevelTrigger19").Text)
            Assert.Equal("Motor Voltage Vca", Find(Of Control)(levels, "LevelTrigger31").Text)
            Close(levels)
            Dim logic = OpenScreen(domain, "Data Log Logic Triggers")
            Assert.True(Find(Of Control)(logic, "DataLogLogicInputsInput1").Enabled)
            Assert.Equal("Motor Overvolt", Find(Of Control)(logic, "DataLogLogicAlarmsAlarm1").Text)
            Assert.Equal("Motor Undervolt", Find(Of Control)(logic, "DataLogLogicAlarmsAlarm2").Text)
            Close(logic)
        End Using
    End Sub

    <Fact>
    Public Sub MotorMode_WordsTheSensingBusAndBreakerScreens_BusLevelsInPerUnitOfTheBusRating()
        Dim domain As Domain = StartDomain()
        Using New DialogCloser()
            domain.ProgramData.InTestMode = False
            domain.SaveSetting("SystemConfig.OperatingMode", "1")
            ' Per-unit display is what makes the dead thresholds below appear as fractions of the
            ' rating rather than volts.
            domain.SaveSetting("ThresholdDisplayMode", "1")
            domain.SaveSetting("BusVoltConfig.Rated_Primary_LL", "600")
            Dim sensing = OpenScreen(domain, "Sensing Transformers")
            Assert.Equal("Motor PT", Find(Of Control)(sensing, "STGenPt").Text)
            Assert.Equal("Motor Voltage", Find(Of BaslerComboBoxAndLabel)(sensing, "STConfigVoltage").Description)
            Close(sensing)

            ' Dead thresholds 50 V of the 480 V generator and 60 V of the 600 V bus.
            Dim bus = OpenScreen(domain, "Bus Condition Detection")
            Assert.Equal("Motor Condition", Find(Of Control)(bus, "GenCondition").Text)
            Assert.Equal("Dead Motor Threshold", Find(Of NumericTextBoxAndLabel)(bus, "GenConditionDeadThreshold").Description)
            ' The expected value is 50 / 480 ≈ 0.104, checked to three decimal places.
            Assert.Equal(50.0 / 480.0, CDbl(Find(Of Control)(bus, "GenConditionDeadThreshold").Text), 3)
            ' The bus rating saved above gives 60 / 600 = 0.1, so the bus threshold is scaled by
            ' its own rating and not by the generator's.
            Assert.Equal(0.1, CDbl(Find(Of Control)(bus, "BusConditionDeadThreshold").Text), 3)
            Close(bus)

            Dim breaker = OpenScreen(domain, "Breaker Hardware")
            Assert.Equal("Motor Breaker", Find(Of Control)(breaker, "GenAndMainsBkr").Text)
            Assert.Equal("Dead Motor Close Enable", Find(Of Control)(breaker, "GenBkrDeadGenClose").Text)
            ' In motor mode the breaker shows as configured, and the "not configured" choice is
            ' locked so it cannot be picked.
            Assert.True(Find(Of BaslerRadioControl)(breaker, "GenBkrConfiguredConfigured").Checked)
            Assert.False(Find(Of Control)(breaker, "GenBkrConfiguredNotConfigured").Enabled)
            Close(breaker)
        End Using
    End Sub

    <Fact>
    Public Sub BreakerHardware_PulseTimesOpenOnlyForAPulseContact()
        Dim domain As Domain = StartDomain()
        Using New DialogCloser()
            domain.ProgramData.InTestMode = False
            Dim breaker = OpenScreen(domain, "Breaker Hardware")
            ' With default settings the contact type is pulse, so both pulse times start out
            ' editable.
            Assert.True(Find(Of BaslerRadioControl)(breaker, "GenBkrContactTypePulse").Checked)
            Assert.True(Find(Of Control)(breaker, "GenBkrPanelOpenPulseTime").Enabled)
            Assert.True(Find(Of Control)(breaker, "GenBkrPanelClosePulseTime").Enabled)
            Close(breaker)
            ' Any contact type other than the pulse default, here "1", locks both pulse times.
            domain.SaveSetting("GenBreaker.ContactType", "1")
            breaker = OpenScreen(domain, "Breaker Hardware")
            Assert.False(Find(Of Control)(breaker, "GenBkrPanelOpenPulseTime").Enabled)
            Assert.False(Find(Of Control)(breaker, "GenBkrPanelClosePulseTime").Enabled)
            Close(breaker)
        End Using
    End Sub

    <Fact>
    Public Sub Bridge_PowerInputSettingsOpenOnThe250E_DcPhasesOnlyOnTheBaseModel()
        Dim domain As Domain = StartDomain()
        Using New DialogCloser()
            domain.ProgramData.InTestMode = False
            Dim bridge = OpenScreen(domain, "Bridge")
            ' The base model offers three phase choices and keeps the power-input settings locked.
            Assert.Equal(3, Find(Of BaslerComboBoxAndLabel)(bridge, "Phase").Items.Count)
            Assert.False(Find(Of Control)(bridge, "Voltage").Enabled)
            Assert.False(Find(Of Control)(bridge, "Freq").Enabled)
            Assert.False(Find(Of Control)(bridge, "PhaseSelection").Enabled)
            Close(bridge)

            domain.SaveSetting("StyleNumber.DeviceType", "250E")
            ' The phase is set to "1" together with the device type before the screen is reopened.
            domain.SaveSetting("Bridge.Phase", "1")
            bridge = OpenScreen(domain, "Bridge")
            ' On the other model the phase list shrinks to two entries and the power-input
            ' settings open up.
            Assert.Equal(2, Find(Of BaslerComboBoxAndLabel)(bridge, "Phase").Items.Count)
            Assert.True(Find(Of Control)(bridge, "Voltage").Enabled)
            Assert.Equal("72 - 143", Find(Of BaslerComboBoxAndLabel)(bridge, "Voltage").Items(0).ToString())
            Assert.True(Find(Of Control)(bridge, "MaxOverSpeed").Enabled)
            Assert.True(Find(Of Control)(bridge, "PhaseSelection").Enabled)
            Close(bridge)
        End Using
    End Sub

    <Fact>
    Public Sub Model250E_HidesTheInputsAndOutputsItLacks_AndShowsItsOwnStatusLights()
        Dim domain As Domain = StartDomain()
        Using New DialogCloser()
            ' This test never clears test mode, so visibility here follows the device type alone.
            Dim status = OpenMeter(domain, "System Status")
            Assert.False(Find(Of Control)(status, "LED27").Visible)
            Close(status)
            Dim baseLogic = OpenScreen(domain, "Data Log Logic Triggers")
            Assert.False(Find(Of Control)(baseLogic, "DataLogLogicAlarmsAlarm23").Visible)
            Close(baseLogic)

            ' The 250E has 10 inputs and 9 outputs of the 14 and 11 the device reports.
            domain.SaveSetting("StyleNumber.DeviceType", "250E")
            Dim inputs = OpenScreen(domain, "Contact Inputs")
            ' Each pair of checks sits on the boundary: the last input or output the model has is
            ' visible, and the next one is hidden.
            Assert.True(Find(Of Control)(inputs, "Input10").Visible)
            Assert.False(Find(Of Control)(inputs, "Input11").Visible)
            Close(inputs)
            Dim outputs = OpenScreen(domain, "Contact Outputs")
            Assert.True(Find(Of Control)(outputs, "Output9").Visible)
            Assert.False(Find(Of Control)(outputs, "Output10").Visible)
            Close(outputs)
            Dim inputMeter = OpenMeter(domain, "Contact Inputs")
            Assert.False(Find(Of Control)(inputMeter, "Input11").Visible)
            Assert.True(Find(Of Control)(inputMeter, "Input10").Visible)
            Close(inputMeter)
            Dim outputMeter = OpenMeter(domain, "Contact Outputs")
            Assert.False(Find(Of Control)(outputMeter, "Output10").Visible)
            Close(outputMeter)
            Dim logic = OpenScreen(domain, "Data Log Logic Triggers")
            ' Alarm 23 turns the other way from the inputs and outputs: it is hidden on the base
            ' model but shown on this one.
            Assert.True(Find(Of Control)(logic, "DataLogLogicAlarmsAlarm23").Visible)
            Assert.False(Find(Of Control)(logic, "DataLogLogicInputsInput11").Visible)
            Assert.False(Find(Of Control)(logic, "DataLogLogicOutputsOutput10").Visible)
            Close(logic)
            status = OpenMeter(domain, "System Status")
            ' The same status lights that were hidden before the device type changed are now
            ' visible.
            Assert.True(Find(Of Control)(status, "LED27").Visible)
            Assert.True(Find(Of Control)(status, "LED29").Visible)
            Close(status)
        End Using
    End Sub

    <Fact>
    Public Sub ExpansionModuleInputs_EditableOnlyWithTheAemEnabled()
        Dim domain As Domain = StartDomain()
        Using New DialogCloser()
            domain.ProgramData.InTestMode = False
            Dim rtd = OpenScreen(domain, "Remote RTD Inputs")
            Assert.False(Find(Of Control)(rtd, "RTD1Label").Enabled)
            Close(rtd)

            ' Enabling the expansion module unlocks both the RTD and the thermocouple input
            ' screens.
            domain.SaveSetting("AEMConfig.Enable", "1")
            rtd = OpenScreen(domain, "Remote RTD Inputs")
            Assert.True(Find(Of Control)(rtd, "RTD1Label").Enabled)
            Close(rtd)
            Dim thermo = OpenScreen(domain, "Remote Thermocouple Inputs")
            Assert.True(Find(Of Control)(thermo, "Thermo1Label").Enabled)
            Close(thermo)
        End Using
    End Sub

    <Fact>
    Public Sub GovernorPulseTimesAndExternalTrackingOpenOnlyWithTheirSelection()
        Dim domain As Domain = StartDomain()
        Using New DialogCloser()
            domain.ProgramData.InTestMode = False
            Dim governor = OpenScreen(domain, "Governor Bias Control")
            Assert.False(Find(Of Control)(governor, "PanelPulseWidth").Enabled)
            Close(governor)
            ' A control contact type of "1" opens both the pulse interval and the pulse width; the
            ' default keeps them locked.
            domain.SaveSetting("SpeedController.ControlContactType", "1")
            governor = OpenScreen(domain, "Governor Bias Control")
            Assert.True(Find(Of Control)(governor, "PanelPulseInterval").Enabled)
            Assert.True(Find(Of Control)(governor, "PanelPulseWidth").Enabled)
            Close(governor)

            Dim tracking = OpenScreen(domain, "Auto Tracking")
            Assert.False(Find(Of Control)(tracking, "ExternalTrackingGroupDelay").Enabled)
            Close(tracking)
            ' The external tracking group opens only once its enable is set.
            domain.SaveSetting("AutoTracking.ExternalEnable", "1")
            tracking = OpenScreen(domain, "Auto Tracking")
            Assert.True(Find(Of Control)(tracking, "ExternalTrackingGroupDelay").Enabled)
            Assert.True(Find(Of Control)(tracking, "ExternalTrackingGroupTraverseRate").Enabled)
            Close(tracking)
        End Using
    End Sub

    <Fact>
    Public Sub ConfigurableProtection_AParameterNotInTheListFallsBackToTheFirst_TelnetShownOnlyInTestMode()
        Dim domain As Domain = StartDomain()
        ' Test mode is turned on before anything is opened, because both the parameter fallback
        ' and the Telnet check run in it.
        domain.ProgramData.InTestMode = True
        Using New DialogCloser()
            domain.SaveSetting("ConfigProt1.ParamSelection", "99")
            Dim element = OpenScreen(domain, "Configurable Protection 1")
            Assert.Equal(0, Find(Of BaslerComboBoxAndLabel)(element, "ElementSetupParameter").SelectedIndex)
            ' Opening the screen rewrites the stored selection to "0", not just the displayed
            ' index, so the out-of-range 99 does not survive.
            Assert.Equal("0", domain.GetSettingValue("ConfigProt1.ParamSelection"))
            Close(element)

            Dim access = OpenScreen(domain, "Access")
            Assert.True(Find(Of Control)(access, "TelnetEnable").Visible)
            Close(access)
            domain.ProgramData.InTestMode = False
            access = OpenScreen(domain, "Access")
            Assert.False(Find(Of Control)(access, "TelnetEnable").Visible)
            Close(access)
        End Using
    End Sub

    <Fact>
    Public Sub Clock_NtpAndIrigBRankedForTimeUpdates_WithTheIrigStandard()
        Dim domain As Domain = StartDomain()
        Using New DialogCloser()
            ' A lower priority number ranks first, so IRIG-B at 1 comes before NTP at 2 in the
            ' enabled list.
            domain.SaveSetting("ClockNtpPriority", "2")
            domain.SaveSetting("ClockIrigBPriority", "1")
            Dim clock = OpenScreen(domain, "Clock")
            Assert.True(Find(Of Control)(clock, "uiIRIGStandardGroup").Visible)
            ' Assert.Equal compares the lists in order, so this checks the ranking as well as the
            ' members.
            Assert.Equal({"IrigB", "Ntp"}, Find(Of BaslerListBox)(clock, "uiPriorityListEnabled").Items.Cast(Of Object)().Select(Function(i) i.ToString()))
            Close(clock)

            ' A priority of 0 moves NTP into the disabled list, while IRIG-B keeps priority 1.
            domain.SaveSetting("ClockNtpPriority", "0")
            clock = OpenScreen(domain, "Clock")
            Assert.Equal({"Ntp"}, Find(Of BaslerListBox)(clock, "uiPriorityListDisabled").Items.Cast(Of Object)().Select(Function(i) i.ToString()))
            Close(clock)
        End Using
    End Sub

    <Fact>
    Public Sub FrontPanel_ScrollingScreensNamedForTheOperatingMode()
        Dim domain As Domain = StartDomain()
        Using New DialogCloser()
            domain.SaveSetting("SystemConfig.OperatingMode", "1")
            Dim panel = OpenScreen(domain, "Front Panel")
            Dim tree = Find(Of HMICheckedTreeView)(panel, "ScrollSettings")
            ' The comparison is by order and count, so motor mode must produce exactly these three
            ' scrolling entries.
            Assert.Equal({"MV Primary Vab", "MC Primary Ia", "Field Voltage"}, tree.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text))
            Close(panel)
        End Using
    End Sub

    <Fact>
    Public Sub StatusMeters_TrackingNullBalanceAndStabilizerShownOnOrOffFromTheirPoints()
        ' External tracking (point 83) and the stabilizer (82) active in the device; internal tracking and null balance not.
        Using sim = StartDevice("--value", "600160007=" & Bits(83, 82)), closer As New DialogCloser()
            Dim domain As Domain = StartDomain()
            ' If the connection fails, the texts of the dialogs collected so far explain why.
            Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
            Try
                ' The real-time bitmap must match the seeded field exactly, so the meters below
                ' are read only after the device's points have arrived.
                Assert.True(WaitFor(Function() domain.GetRTSettingValue("AllBitsBitmap") = Bits(83, 82)), "the device's points not read")
                ' Reads a meter value by control name each time it is called, so WaitFor sees the
                ' meter's latest update.
                Dim value = Function(meter As BaseMeterController, name As String) Find(Of BaslerMeterValue)(meter, name).Value
                For Each name As String In {"Summary", "Summary (Per Unit)", "Tracking"}
                    Dim meter = OpenMeter(domain, name)
                    ' Each meter is polled until it catches up, because it may open before its
                    ' first update.
                    Assert.True(WaitFor(Function() value(meter, "ExternalTrackStatus") = "On"), name & ": " & value(meter, "ExternalTrackStatus"))
                    Assert.Equal("Off", value(meter, "InternalTrackStatus"))
                    Assert.Equal("Off", value(meter, "NullBalanceStatus"))
                    ' The Tracking meter has no stabilizer status, so only the two summary meters
                    ' are checked for it.
                    If name <> "Tracking" Then Assert.Equal("On", value(meter, "PSSActiveStatus"))
                    Close(meter)
                Next
                Dim pss = OpenMeter(domain, "PSS")
                Assert.True(WaitFor(Function() value(pss, "ActiveStatus") = "On"), value(pss, "ActiveStatus"))
                Close(pss)
            Finally
                ' The connection is closed even when an assertion fails, so later tests do not
                ' inherit it.
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ContactAndProtectionLights_NamedByTheirPoints_AndFollowTheDevice()
        ' The device's bit field has input 1 (point 44) and element 2's threshold 2 trip (130) on.
        Using sim = StartDevice("--value", "600160007=" & Bits(44, 130)), closer As New DialogCloser()
            ' OpenNew is used here, not StartDomain, because the screens are opened inside the
            ' main window.
            Dim domain As Domain = OpenNew()
            Try
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                ' The metering explorer opens the screens in the main window (BaseMainMDIViewController.OpenNewView).
                Dim main = DirectCast(GetType(BaseDomain).GetProperty("MainMDIViewController", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(domain), BaseMainMDIViewController)
                ' Opens a meter by its tree address in the main window, then finds the named light
                ' there.
                Dim led = Function(address As String, name As String)
                              main.OpenNewView(address, TreeViewCollection.TreeViewLoadType.Metering)
                              Return Find(Of BaslerLEDAndLabel)(domain.MainView, name)
                          End Function
                ' Address "12" opens the meter holding the input lights; below, "15" opens the one
                ' holding element 2's threshold lights.
                Dim input1 = led("12", "Input1")
                Assert.True(WaitFor(Function() input1.LEDState = 1, 10000), "input 1 off")
                Assert.Equal({"Start", "INPUT 1"}, {Find(Of BaslerLEDAndLabel)(domain.MainView, "Start").Description, input1.Description})
                Dim trip2 = led("15", "Element2Threshold2")
                Assert.True(WaitFor(Function() trip2.LEDState = 1, 10000), "threshold 2 off")
                ' Only point 130 was seeded, and threshold 1 sits on point 128, so the threshold 1
                ' light must stay off while threshold 2 is on.
                Assert.Equal(0, Find(Of BaslerLEDAndLabel)(domain.MainView, "Element2Threshold1").LEDState)
                Assert.Equal("Threshold 2 Trip", trip2.Description)
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                ' The main window is closed and messages are pumped so its meter threads end
                ' before the next test.
                domain.MainView.Close()
                Pump()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub SystemStatus_OpenedConnected_KeepsUpdating()
        ' Run on a thread of its own, so a frozen screen fails the test after 90 s instead of hanging it.
        Dim failure As Exception = Nothing, domain As Domain = Nothing
        Dim job As New Threading.Thread(
            Sub()
                ' xUnit assertions thrown on another thread would not fail the test by themselves,
                ' so every exception is caught and stored for rethrowing.
                Try
                    Using sim = StartDevice(), closer As New DialogCloser()
                        domain = OpenNew()
                        Try
                            Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                            Dim main = DirectCast(GetType(BaseDomain).GetProperty("MainMDIViewController", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(domain), BaseMainMDIViewController)
                            ' Opened several times (each open races its meter thread); LED27 follows point 184 of the bit field, on, then off.
                            For i As Integer = 1 To 3
                                main.OpenNewView("14", TreeViewCollection.TreeViewLoadType.Metering)
                                Dim led = Find(Of BaslerLEDAndLabel)(domain.MainView, "LED27")
                                ' Bits(184) sets byte 23 to 0x01. It is written straight into the
                                ' real-time collection, so the light should follow it without any
                                ' device traffic.
                                domain.SaveSetting("AllBitsBitmap", Bits(184), SettingsCollection.SettingCollectionTypeEnum.RealTime)
                                Assert.True(WaitFor(Function() led.LEDState = 1, 10000), "LED27 off")
                                ' An empty Bits() call is 64 zeros, which clears point 184 and
                                ' should turn the light off.
                                domain.SaveSetting("AllBitsBitmap", Bits(), SettingsCollection.SettingCollectionTypeEnum.RealTime)
                                Assert.True(WaitFor(Function() led.LEDState = 0, 10000), "LED27 still on")
                                ' The meter's own form is closed and messages are pumped, so the
                                ' next pass opens a new meter instead of reusing this one.
                                led.FindForm().Close()
                                Pump()
                            Next
                        Finally
                            domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                            domain.MainView.Close()
                            Pump()
                        End Try
                    End Using
                Catch ex As Exception
                    failure = ex
                End Try
            End Sub) With {.IsBackground = True}
        job.Start()
        ' Thread.Join takes milliseconds, so the test allows 90 seconds before treating the screen
        ' as frozen.
        If Not job.Join(90000) Then
            ' The frozen screen's meter thread and the test's thread are stopped, so the run can end.
            domain.MeterControllers.Controllers.OfType(Of BaseMeterController)().ToList().ForEach(Sub(c) c.StopMetering())
            job.Abort()
            job.Join(30000)
            Assert.True(False, "System Status froze")
        End If
        ' ExceptionDispatchInfo rethrows the worker's exception with its original stack trace.
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    <Fact>
    Public Sub MotorMode_WordsTheSynchronizerAndLoadShareMeters_ProtectionLightsTwoPointsApart()
        Dim domain As Domain = StartDomain()
        Using New DialogCloser()
            ' The operating mode is saved to the real-time collection, because these meters word
            ' themselves from the live mode.
            domain.SaveSetting("SystemConfig.OperatingMode", "1", SettingsCollection.SettingCollectionTypeEnum.RealTime)
            Dim sync = OpenMeter(domain, "Synchronizer")
            Assert.Equal("Motor Dead", Find(Of BaslerLEDAndLabel)(sync, "LED3").Description)
            Assert.Equal("Motor Failed", Find(Of BaslerLEDAndLabel)(sync, "LED5").Description)
            Close(sync)
            Dim nls = OpenMeter(domain, "Network Load Share")
            Assert.Equal("Motors Online", Find(Of BaslerMeterValue)(nls, "NLSStatusNumGen").Description)
            Close(nls)

            ' Element 2's threshold 1 trip is point 128; thresholds 2-4 follow two points apart.
            Dim protection = OpenMeter(domain, "Configurable Protection")
            ' Threshold t lights point 126 + 2t, so 1 through 4 give 128, 130, 132 and 134.
            Assert.Equal({128, 130, 132, 134}, {1, 2, 3, 4}.Select(Function(t) Find(Of BaslerLEDAndLabel)(protection, "Element2Threshold" & t).Bit))
            Close(protection)
        End Using
    End Sub

    <Fact>
    Public Sub ModuleMeters_EachLightOnItsModulePoint_LabelledByItsSetting()
        Dim domain As Domain = StartDomain()
        Using New DialogCloser()
            Dim led = Function(meter As BaseMeterController, name As String) Find(Of BaslerLEDAndLabel)(meter, name)
            ' The custom label set here should appear on the input's heading, its value and
            ' nothing else.
            domain.SaveSetting("AEMInput2.Label", "OIL TEMP")
            ' AEM input 2: out of range on point 203, its protection's threshold 1 trip on 264 and thresholds 2-4 two apart,
            ' each named by its point; no two of the AEM and RTD inputs' threshold lights share a point.
            Dim trips = Function(meter As BaseMeterController) From i In Enumerable.Range(1, 8), t In Enumerable.Range(1, 4) Select led(meter, "Input" & i & "StatusThreshold" & t).Bit
            Dim analog = OpenMeter(domain, "AEM Analog Inputs")
            Assert.Equal({203, 264, 266, 268, 270}, {"OutOfRange", "Threshold1", "Threshold2", "Threshold3", "Threshold4"}.Select(Function(n) led(analog, "Input2Status" & n).Bit))
            Assert.Equal("Threshold 2 Trip", led(analog, "Input2StatusThreshold2").Description)
            Assert.Equal("OIL TEMP", Find(Of Control)(analog, "Input2").Text)
            ' The value's description takes the same label as the input's heading.
            Assert.Equal("OIL TEMP", Find(Of BaslerMeterValue)(analog, "Input2Value").Description)
            Dim analogTrips = trips(analog).ToArray()
            Close(analog)
            Dim rtd = OpenMeter(domain, "AEM RTD Inputs")
            Assert.Equal({210, 320}, {"OutOfRange", "Threshold1"}.Select(Function(n) led(rtd, "Input1Status" & n).Bit))
            ' The 32 analog and 32 RTD trip points must give 64 distinct values, which rules out
            ' any repeat within a meter or between the two.
            Assert.Equal(64, analogTrips.Concat(trips(rtd)).Distinct().Count())
            Close(rtd)

            ' Output 1 follows generator VAB, worded for the live operating mode.
            domain.SaveSetting("SystemConfig.OperatingMode", "1", SettingsCollection.SettingCollectionTypeEnum.RealTime)
            Dim outputs = OpenMeter(domain, "AEM Analog Outputs")
            ' Output 1's out-of-range light sits on point 218.
            Assert.Equal(218, led(outputs, "OutOfRangeStatusOutput1").Bit)
            Assert.Equal("Motor VAB", Find(Of BaslerMeterValue)(outputs, "AnalogOutput1").Description)
            Assert.Equal("Motor VAB", led(outputs, "OutOfRangeStatusOutput1").Description)
            Close(outputs)

            ' The CEM's inputs and outputs numbered after the unit's 14 inputs and 11 outputs, on CEM_INPUT_1 (2) and CEM_OUTPUT_1 (12).
            domain.SaveSetting("CEMInput1.Label", "REMOTE START")
            Dim cemInputs = OpenMeter(domain, "CEM Inputs")
            ' The first module input appears as input 15 and the first module output as output 12,
            ' right after the unit's own numbering.
            Assert.Equal(2, led(cemInputs, "StatusInput15").Bit)
            Assert.Equal("REMOTE START", led(cemInputs, "StatusInput15").Description)
            Close(cemInputs)
            Dim cemOutputs = OpenMeter(domain, "CEM Outputs")
            Assert.Equal(12, led(cemOutputs, "StatusOutput12").Bit)
            Close(cemOutputs)
        End Using
    End Sub

    <Fact>
    Public Sub DeviceInfoMeter_VersionsInFullOnlyInTestMode()
        Dim domain As Domain = StartDomain()
        ' Test mode is on first, so the full five-part version is shown.
        domain.ProgramData.InTestMode = True
        Using New DialogCloser()
            domain.SaveSetting("AppVersionInfo", "1.08.02.03.8", SettingsCollection.SettingCollectionTypeEnum.RealTime)
            Dim info = OpenMeter(domain, "Device Info")
            Assert.Equal("1.08.02.03.8", Find(Of BaslerMeterValue)(info, "AppVersion").Value)
            Close(info)
            domain.ProgramData.InTestMode = False
            info = OpenMeter(domain, "Device Info")
            ' Outside test mode only the first three dot-separated parts of the version remain.
            Assert.Equal("1.08.02", Find(Of BaslerMeterValue)(info, "AppVersion").Value)
            Close(info)
        End Using
    End Sub

End Class
