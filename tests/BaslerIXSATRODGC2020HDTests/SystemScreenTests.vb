''' <summary>
''' The general, system and engine settings screens (settings tree 1.10-1.31, 5.10-5.15; metering tree 10), each
''' opened as the settings explorer opens it, on the built database: the rules their controllers apply.
''' </summary>
Public Class SystemScreenTests

    Private Shared Function NewFile() As Domain
        Dim domain As Domain = NewDomain()
        domain.BaseStartup()
        ' Test mode enables every control (BaseController.SetEnabled); the rules are seen without it.
        domain.ProgramData.InTestMode = False
        Return domain
    End Function

    Private Shared Sub Close(controller As BaseController)
        DirectCast(controller.View, Form).Close()
    End Sub

    Private Shared Function Enabled(controller As BaseController, ParamArray names() As String) As Boolean()
        Return names.Select(Function(n) Find(Of Control)(controller, n).Enabled).ToArray()
    End Function

    Private Shared Sub Choose(controller As BaseController, name As String, index As Integer)
        Find(Of BaslerComboBoxAndLabel)(controller, name).SelectedIndex = index
        Pump()
    End Sub

    ''' <summary>
    ''' The exercise mode enables only the times and days it uses: none when disabled, the day of the week for
    ''' weekly, the day of the month for monthly, the day and week for a weekday of the month.
    ''' </summary>
    <Fact>
    Public Sub ExerciseTimer_TheModeEnablesItsTimesAndDays()
        Using closer As New DialogCloser()
            Dim domain = NewFile()
            Dim screen = OpenScreen(domain, "Exercise Timer")
            Dim names = {"RunWithLoad", "StartHours", "StartDayOfWeek", "StartDayOfMonth", "WeekOfMonth"}
            Assert.Equal({False, False, False, False, False}, Enabled(screen, names))
            Choose(screen, "Mode", 2)
            Assert.Equal({True, True, True, False, False}, Enabled(screen, names))
            Assert.Equal("2", domain.GetSettingValue("ExerciseTimer.Mode"))
            Choose(screen, "Mode", 3)
            Assert.Equal({True, True, False, True, False}, Enabled(screen, names))
            Choose(screen, "Mode", 4)
            Assert.Equal({True, True, True, False, True}, Enabled(screen, names))
            Close(screen)
            Assert.Empty(closer.Texts)
        End Using
    End Sub

    ''' <summary>Restart attempts and their delay only while automatic restart is enabled.</summary>
    <Fact>
    Public Sub AutoRestart_AttemptsAndDelayOnlyWhenEnabled()
        Using closer As New DialogCloser()
            Dim domain = NewFile()
            Dim screen = OpenScreen(domain, "Automatic Restart")
            Assert.Equal({False, False}, Enabled(screen, "RestartAttempts", "RestartTimeout"))
            Choose(screen, "Enable", 1)
            Assert.Equal({True, True}, Enabled(screen, "RestartAttempts", "RestartTimeout"))
            Close(screen)
            Assert.Empty(closer.Texts)
        End Using
    End Sub

    ''' <summary>
    ''' The mains power mode enables its own setpoint group; peak shave's local start is not for a tie breaker
    ''' controller (the file's breaker configuration).
    ''' </summary>
    <Fact>
    Public Sub MainsPower_TheModeEnablesItsSetpoints_PeakShaveLocalStartNotForATieBreaker()
        Using closer As New DialogCloser()
            Dim domain = NewFile()
            Dim screen = OpenScreen(domain, "Mains Power Control")
            Dim groups = {"Baseload", "PeakShave", "ImportExport"}
            Assert.Equal({True, False, False}, Enabled(screen, groups))
            Choose(screen, "Mode", 1)
            Assert.Equal({False, True, False}, Enabled(screen, groups))
            Assert.True(Find(Of Control)(screen, "PeakShaveLocalStartMode").Enabled)
            Choose(screen, "Mode", 2)
            Assert.Equal({False, False, True}, Enabled(screen, groups))
            Close(screen)
            domain.SaveSetting("SystemSettings.SystemBreakerConfig", "9")
            screen = OpenScreen(domain, "Mains Power Control")
            Choose(screen, "Mode", 1)
            Assert.True(Find(Of Control)(screen, "PeakShave").Enabled)
            Assert.False(Find(Of Control)(screen, "PeakShaveLocalStartMode").Enabled)
            Close(screen)
            Assert.Empty(closer.Texts)
        End Using
    End Sub

    ''' <summary>
    ''' A tie breaker controller runs no engine: the transfer switch, battle override, fuel leak, low coolant and
    ''' emergency stop inputs and the engine-run-only options are locked, the other overrides stay.
    ''' </summary>
    <Fact>
    Public Sub ProgrammableFunctions_ATieBreakerLocksTheEngineFunctions()
        Using closer As New DialogCloser()
            Dim domain = NewFile()
            Dim names = {"ATS", "BO", "FuelLeak", "LoCool", "EStop", "GDOEngRunOnly", "SPOEngRunOnly", "GDOInput", "BattCharge"}
            Dim screen = OpenScreen(domain, "Programmable Functions")
            Assert.Equal({True, True, True, True, True, True, True, True, True}, Enabled(screen, names))
            Close(screen)
            domain.SaveSetting("SystemSettings.SystemBreakerConfig", "9")
            screen = OpenScreen(domain, "Programmable Functions")
            Assert.Equal({False, False, False, False, False, False, False, True, True}, Enabled(screen, names))
            Close(screen)
            Assert.Empty(closer.Texts)
        End Using
    End Sub

    ''' <summary>
    ''' Above NFPA level 0 the horn options and the battery charger display are fixed; the front panel's touch
    ''' screen settings need a touch screen style.
    ''' </summary>
    <Fact>
    Public Sub NfpaLevel_LocksTheHornAndChargerDisplay_TouchScreenNeedsItsStyle()
        Using closer As New DialogCloser()
            Dim domain = NewFile()
            Dim horn = OpenScreen(domain, "Horn Configuration")
            Assert.Equal({True, True}, Enabled(horn, "Horn", "NotInAutoHorn"))
            Close(horn)
            Dim panel = OpenScreen(domain, "Front Panel")
            Assert.True(Find(Of Control)(panel, "BattChargerParamsEnable").Enabled)
            Assert.False(Find(Of Control)(panel, "TouchScreenGroup").Enabled)
            Assert.True(Find(Of HMICheckedTreeView)(panel, "ScrollSettings").Nodes.Count > 0)
            Close(panel)
            domain.SaveSetting("SystemSettings.NfpaLevel", "1")
            domain.StyleNumber = "DGC-2020HD-5TE2DLSEA"
            horn = OpenScreen(domain, "Horn Configuration")
            Assert.Equal({False, False}, Enabled(horn, "Horn", "NotInAutoHorn"))
            Close(horn)
            panel = OpenScreen(domain, "Front Panel")
            Assert.False(Find(Of Control)(panel, "BattChargerParamsEnable").Enabled)
            Assert.True(Find(Of Control)(panel, "TouchScreenGroup").Enabled)
            Close(panel)
            Assert.Empty(closer.Texts)
        End Using
    End Sub

    ''' <summary>A logic timer's name left blank becomes "0"; another name is kept.</summary>
    <Fact>
    Public Sub LogicTimers_ABlankNameBecomesZero()
        Using closer As New DialogCloser()
            Dim domain = NewFile()
            Dim screen = OpenScreen(domain, "Logic Timers")
            Dim box = Find(Of BaslerTextBoxAndLabel)(screen, "TimerPnlTimer3Name")
            Dim inner As TextBox = Flatten(box).OfType(Of TextBox)().First()
            Dim f = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
            For Each typed In {"PUMP", "  "}
                inner.Text = typed
                Dim e As New ComponentModel.CancelEventArgs()
                GetType(Control).GetMethod("OnValidating", f).Invoke(box, {e})
                If Not e.Cancel Then GetType(Control).GetMethod("OnValidated", f).Invoke(box, {EventArgs.Empty})
                Pump()
                Assert.Equal(If(typed = "PUMP", "PUMP", "0"), domain.GetSettingValue("LogicTimer3.Name"))
            Next
            Assert.Equal("0", box.Text)
            Close(screen)
            Assert.Empty(closer.Texts)
        End Using
    End Sub

    ''' <summary>
    ''' The engine pre-alarms follow the file: ECU and DTC ones need their support, the fuel level ones the fuel
    ''' level function, low coolant temperature NFPA level 0, the below-10 Hz flag an enabled VRM; a tie breaker locks
    ''' them all.
    ''' </summary>
    <Fact>
    Public Sub Prealarms_FollowEcuFuelNfpaAndVrm_ATieBreakerLocksThem()
        Using closer As New DialogCloser()
            Dim domain = NewFile()
            Dim names = {"EcuComsFail", "LoCoolLvl", "ActiveDTC", "HiFuelLvl", "LoCoolTemp", "GenBelow10Hz", "LoOilPres"}
            Dim screen = OpenScreen(domain, "Pre-Alarms")
            Assert.Equal({False, False, False, True, True, False, True}, Enabled(screen, names))
            Close(screen)
            domain.SaveSetting("EcuConfig.EcuSupport", "1")
            domain.SaveSetting("EcuConfig.DtcSupport", "1")
            domain.SaveSetting("Sender.FuelLevelFunction", "2")
            domain.SaveSetting("SystemSettings.NfpaLevel", "2")
            domain.SaveSetting("VRM1.Enable", "1")
            screen = OpenScreen(domain, "Pre-Alarms")
            Assert.Equal({True, True, True, False, False, True, True}, Enabled(screen, names))
            Close(screen)
            domain.SaveSetting("SystemSettings.SystemBreakerConfig", "9")
            screen = OpenScreen(domain, "Pre-Alarms")
            Assert.Equal({False, False, False, False, False, True, False}, Enabled(screen, names))
            Close(screen)
            Assert.Empty(closer.Texts)
        End Using
    End Sub

    ''' <summary>
    ''' The alarm screen's low fuel alarm needs the fuel level function, its coolant level alarms ECU support; each
    ''' battery charger's pre-alarms need its CAN bus type (any for the standard ones, Sens for the Sens ones).
    ''' </summary>
    <Fact>
    Public Sub AlarmsAndChargerPrealarms_FollowFuelFunctionEcuSupportAndChargerType()
        Using closer As New DialogCloser()
            Dim domain = NewFile()
            Dim names = {"LowFuelLvl", "LowCoolLvl", "CANBusLowCoolLvl", "ActiveDTC"}
            Dim alarms = OpenScreen(domain, "Alarm Configuration")
            Assert.Equal({True, False, False, False}, Enabled(alarms, names))
            Close(alarms)
            domain.SaveSetting("Sender.FuelLevelFunction", "0")
            domain.SaveSetting("EcuConfig.EcuSupport", "1")
            domain.SaveSetting("EcuConfig.DtcSupport", "1")
            alarms = OpenScreen(domain, "Alarm Configuration")
            Assert.Equal({False, True, True, True}, Enabled(alarms, names))
            Close(alarms)
            domain.SaveSetting("BatteryCharger1.CanbusType", "1")
            domain.SaveSetting("BatteryCharger2.CanbusType", "2")
            Dim standard = OpenScreen(domain, "Battery Charger Pre-Alarms")
            Assert.Equal({True, True}, Enabled(standard, "PreAlarm1CommsFail", "PreAlarm2ChargerFail"))
            Close(standard)
            Dim sens = OpenScreen(domain, "Battery Charger Sens Pre-Alarms")
            Assert.Equal({False, True}, Enabled(sens, "SensPreAlarm1ThermalLimit", "SensPreAlarm2ThermalLimit"))
            Close(sens)
            domain.SaveSetting("BatteryCharger1.CanbusType", "0")
            standard = OpenScreen(domain, "Battery Charger Pre-Alarms")
            Assert.Equal({False, True}, Enabled(standard, "PreAlarm1CommsFail", "PreAlarm2ChargerFail"))
            Close(standard)
            Assert.Empty(closer.Texts)
        End Using
    End Sub

    ''' <summary>
    ''' The sensing transformers are shown, not edited here (the rated data editor edits them): the source groups
    ''' are locked and titled by the point names; aux CT inputs 2 to 4 need the enhanced bus inputs style.
    ''' </summary>
    <Fact>
    Public Sub SensingTransformers_GroupsTitledAndLocked_AuxCtsNeedEnhancedBusInputs()
        Using closer As New DialogCloser()
            Dim domain = NewFile()
            domain.SaveSetting("SystemSettings.Bus1Name", "UTILITY")
            Dim screen = OpenScreen(domain, "Sensing Transformers")
            Assert.Equal({False, False, False, False, True, True, True}, Enabled(screen, "Gen", "Bus1", "Bus2", "IG", "AuxCT2", "AuxCT4", "Edit"))
            Assert.Equal({"Gen", "UTILITY", "Bus 2"}, {"Gen", "Bus1", "Bus2"}.Select(Function(n) Find(Of Control)(screen, n).Text).ToArray())
            Close(screen)
            domain.StyleNumber = "DGC-2020HD-5NE2DLSBA"
            screen = OpenScreen(domain, "Sensing Transformers")
            Assert.Equal({True, False, False}, Enabled(screen, "AuxCT1", "AuxCT2", "AuxCT4"))
            Close(screen)
            Assert.Empty(closer.Texts)
        End Using
    End Sub

    ''' <summary>
    ''' Rated data shows the ratings worked out from the source's settings (400 kW at PF 0.8 and 480 V wye, CT 500:5):
    ''' 500 kVA, 300 kvar, 601 A primary and 6.01 A secondary, 120 V secondary; the title names the source. Bus 2's
    ''' screen is not for the basic bus inputs style.
    ''' </summary>
    <Fact>
    Public Sub RatedData_ShowsTheWorkedOutRatings_Bus2NeedsEnhancedBusInputs()
        Using closer As New DialogCloser()
            Dim domain = NewFile()
            Dim screen = OpenScreen(domain, "Generator Rated Data")
            Dim shown = {"RatedKva", "RatedKvar", "RatedPhaseAmps", "RatedSecondaryPhaseAmps", "RatedSecondaryVolts"}.
                Select(Function(n) Find(Of NumericTextBoxAndLabel)(screen, n).Text).ToArray()
            Assert.Equal({(500).ToString("N2"), (300).ToString("N2"), (601).ToString("N0"), (6.01).ToString("N2"), (120).ToString("N0")}, shown)
            Assert.Equal("Gen Rated Data", Find(Of Control)(screen, "Title").Text)
            Assert.Equal({False, True}, Enabled(screen, "MainPanel", "Edit"))
            Close(screen)
            domain.StyleNumber = "DGC-2020HD-5NE2DLSBA"
            screen = OpenScreen(domain, "Bus 2 Rated Data")
            Assert.NotEmpty(Flatten(DirectCast(screen.View, Control)).Where(Function(c) c.Name = "FuncDisabledMessage"))
            Close(screen)
            Assert.Empty(closer.Texts)
        End Using
    End Sub

    ''' <summary>
    ''' System settings: the pressure units only for metric units; the bus 2 name and the bus swap only with enhanced
    ''' bus inputs, whose breaker configurations the basic style does not offer; a tie breaker locks the engine
    ''' settings but the system type, and the NFPA level.
    ''' </summary>
    <Fact>
    Public Sub SystemSettings_UnitsBusStyleAndTieBreakerRules()
        Using closer As New DialogCloser()
            Dim domain = NewFile()
            Dim names = {"PressureUnits", "Bus2Name", "BkrSwapBus1Bus2", "Panel2CoolantTempSource", "Panel2SystemType", "NfpaLevel"}
            Dim screen = OpenScreen(domain, "System Settings")
            Assert.Equal({False, True, True, True, True, True}, Enabled(screen, names))
            Assert.Equal(12, Find(Of BaslerComboBoxAndLabel)(screen, "BkrControl").Items.Count)
            Close(screen)
            domain.SaveSetting("SystemSettings.SystemUnits", "1")
            domain.SaveSetting("SystemSettings.SystemBreakerConfig", "9")
            domain.StyleNumber = "DGC-2020HD-5NE2DLSBA"
            screen = OpenScreen(domain, "System Settings")
            Assert.Equal({True, False, False, False, True, False}, Enabled(screen, names))
            Assert.Equal(6, Find(Of BaslerComboBoxAndLabel)(screen, "BkrControl").Items.Count)
            Close(screen)
            Assert.Empty(closer.Texts)
        End Using
    End Sub

    ''' <summary>
    ''' Choosing NFPA level 1 on its radio button saves the level and warns that the settings it fixes change.
    ''' </summary>
    <Fact>
    Public Sub SystemSettings_NfpaLevel1_IsSavedWithAWarning()
        Using closer As New DialogCloser()
            Dim domain = NewFile()
            Dim screen = OpenScreen(domain, "System Settings")
            Click(Find(Of BaslerRadioControl)(screen, "Nfpa1"))
            Assert.Equal("1", domain.GetSettingValue("SystemSettings.NfpaLevel"))
            Assert.Contains("NFPA", Assert.Single(closer.Texts))
            Close(screen)
        End Using
    End Sub

    ''' <summary>The analog input's type picks its range (voltage or current); no arming delay for a tie breaker.</summary>
    <Fact>
    Public Sub AnalogInput_TheTypePicksItsRange_NoArmingDelayForATieBreaker()
        Using closer As New DialogCloser()
            Dim domain = NewFile()
            Dim names = {"InputRangeVoltMin", "InputRangeCurrMax", "InputSetupArmingDelay"}
            Dim screen = OpenScreen(domain, "Analog Input 1")
            Assert.Equal({True, False, True}, Enabled(screen, names))
            Choose(screen, "InputSetupMode", 1)
            Assert.Equal({False, True, True}, Enabled(screen, names))
            Assert.Equal("1", domain.GetSettingValue("AnalogInput1.Type"))
            Close(screen)
            domain.SaveSetting("SystemSettings.SystemBreakerConfig", "9")
            screen = OpenScreen(domain, "Analog Input 1")
            Assert.Equal({False, True, False}, Enabled(screen, names))
            Close(screen)
            Assert.Empty(closer.Texts)
        End Using
    End Sub

    ''' <summary>Auto tracking's delay and traverse rate only while internal tracking is on.</summary>
    <Fact>
    Public Sub AutoTracking_DelayAndRateOnlyWhenEnabled()
        Using closer As New DialogCloser()
            Dim domain = NewFile()
            Dim names = {"InternalTrackingGroupDelay", "InternalTrackingGroupTraverseRate"}
            Dim screen = OpenScreen(domain, "Auto Tracking")
            Assert.Equal({False, False}, Enabled(screen, names))
            Click(Find(Of Control)(screen, "InternalTrackingGroupEnable"))
            Assert.Equal("1", domain.GetSettingValue("AutoTracking.Enable"))
            Assert.Equal({True, True}, Enabled(screen, names))
            Close(screen)
            Assert.Empty(closer.Texts)
        End Using
    End Sub

    ''' <summary>
    ''' The sequence of events screen lists its points under their headers, and warns (this file is CC 8, above the
    ''' 40-screen devices' CC).
    ''' </summary>
    <Fact>
    Public Sub SequenceOfEvents_ListsItsPoints_AndWarns()
        Using closer As New DialogCloser()
            Dim domain = NewFile()
            Dim screen = OpenScreen(domain, "Sequence of Events Setup")
            Dim tree = Find(Of HMICheckedTreeView)(screen, "uiSOEPoints")
            Assert.Equal({"Alarms", "Pre-Alarms", "Status"}, tree.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).ToArray())
            Assert.Equal({"Overspeed", "Low Oil Pressure", "High Coolant Temperature"}, tree.Nodes(0).Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).ToArray())
            Assert.True(Find(Of Control)(screen, "uiWarnMessage").Visible)
            Close(screen)
            Assert.Empty(closer.Texts)
        End Using
    End Sub

    ''' <summary>
    ''' The OEL takeover screen draws its pickup curve and keeps each high level between its low level and 2.48
    ''' times it.
    ''' </summary>
    <Fact>
    Public Sub Takeover_DrawsItsCurve_AndLimitsTheHighLevel()
        Using closer As New DialogCloser()
            Dim domain = NewFile()
            Dim screen = OpenScreen(domain, "OEL Takeover")
            Assert.NotEmpty(Find(Of BaslerZedGraphControl)(screen, "ZedGraph").GraphPane.CurveList)
            Dim high = Find(Of NumericTextBoxAndLabel)(screen, "uiPriOffHighLevel")
            TypeInto(Find(Of NumericTextBoxAndLabel)(screen, "uiPriOffLowLevel"), "4")
            Assert.Equal("4", domain.GetSettingValue("Takeover.PriOffLowLevel"))
            TypeInto(high, "12")
            Assert.Equal("6", domain.GetSettingValue("Takeover.PriOffHighLevel"))
            TypeInto(high, "9.9")
            Assert.Equal("9.9", domain.GetSettingValue("Takeover.PriOffHighLevel"))
            Close(screen)
        End Using
    End Sub

    ''' <summary>
    ''' The clock screen ranks NTP and IRIG-B (this device's sources) and shows its IRIG standard and clock-not-set
    ''' choices; daylight saving's dates are greyed while it is off and the floating ones shown when floating.
    ''' </summary>
    <Fact>
    Public Sub Clock_RanksItsSources_DstDatesFollowTheMode()
        Using closer As New DialogCloser()
            Dim domain = NewFile()
            Dim screen = OpenScreen(domain, "Clock Setup")
            Assert.Equal(2, Find(Of BaslerListBox)(screen, "uiPriorityListEnabled").Items.Count)
            Assert.True(Find(Of Control)(screen, "uiIRIGStandardGroup").Visible)
            Assert.True(Find(Of Control)(screen, "uiClockNotSetGroup").Visible)
            Assert.False(Find(Of Control)(screen, "uiStartDayGroup").Enabled)
            Choose(screen, "uiDstConfig", 1)
            Assert.True(Find(Of Control)(screen, "uiStartDayGroup").Enabled)
            Assert.True(Find(Of Control)(screen, "uiFloatStartWeek").Visible)
            Assert.False(Find(Of Control)(screen, "uiFixedStartDay").Visible)
            Assert.Equal("1", domain.GetSettingValue("Clock.DstConfig"))
            Close(screen)
            Assert.Empty(closer.Texts)
        End Using
    End Sub

    ''' <summary>The diagnostics meter's load share LED shows the load share contacts' binary point.</summary>
    <Fact>
    Public Sub DiagnosticsMeter_LoadShareLedOnItsBinaryPoint()
        Using closer As New DialogCloser()
            Dim domain = NewFile()
            Dim item = domain.Dac.MeteringTreeView.Values.Single(Function(t) t.TreeNodeName = "Diagnostics")
            Dim meter = DirectCast(domain.CreateController(item.ControllerName, TreeViewCollection.TreeViewLoadType.Metering), BaseMeterController)
            meter.Initialize(domain, item.ViewNameSuffix, item.TreeNodeName, item.ViewName, item.ControllerName)
            DirectCast(meter.View, Form).Show()
            Pump()
            Assert.Equal(4700, Find(Of BaslerLEDAndLabel)(meter, "BitsLoadShareActive").Bit)
            Close(meter)
            Assert.Empty(closer.Texts)
        End Using
    End Sub

    ''' <summary>
    ''' Edit on the rated data screen opens the rated data editor on the sources' settings: Cancel puts back what it
    ''' opened with; OK keeps the edit (500 kW at PF 0.8: 625 kVA on the screen).
    ''' </summary>
    <Fact>
    Public Sub RatedDataEditor_FromTheScreen_CancelRestores_OkKeepsTheEdit()
        Using closer As New DialogCloser()
            Dim domain = NewFile()
            Dim screen = OpenScreen(domain, "Generator Rated Data")
            Dim shownKw As String = Nothing
            For Each button In {"uiCancel", "uiOK"}
                Dim pressed As String = button
                closer.Handle("RatedDataEditorView", Sub(f)
                                                          f.BeginInvoke(New Action(Sub()
                                                                                       Dim kw = Find(Of NumericTextBox)(f, "uiGenkW")
                                                                                       shownKw = kw.Text
                                                                                       kw.Text = "500"
                                                                                       Dim flags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
                                                                                       GetType(Control).GetMethod("OnValidating", flags).Invoke(kw, {New ComponentModel.CancelEventArgs()})
                                                                                       GetType(Control).GetMethod("OnValidated", flags).Invoke(kw, {EventArgs.Empty})
                                                                                       Click(Find(Of Control)(f, pressed))
                                                                                   End Sub))
                                                      End Sub)
                Click(Find(Of Control)(screen, "Edit"))
                Assert.Equal("400", shownKw)
                Assert.Equal(If(pressed = "uiOK", "500", "400"), domain.GetSettingValue("GenRated.Kw"))
            Next
            Assert.Equal((625).ToString("N2"), Find(Of NumericTextBoxAndLabel)(screen, "RatedKva").Text)
            Close(screen)
            Assert.Empty(closer.Texts)
        End Using
    End Sub

    ''' <summary>
    ''' The fuel level sender's curve is its eleven percent and Ohms points; a resistive source (the file's) gives the
    ''' Ohms axis.
    ''' </summary>
    <Fact>
    Public Sub FuelLevelSender_DrawsItsPoints_OnTheResistiveAxis()
        Using closer As New DialogCloser()
            Dim domain = NewFile()
            Dim screen = OpenScreen(domain, "Fuel Level Sender")
            Dim pane = Find(Of ZedGraph.ZedGraphControl)(screen, "uiZedgraphControl").GraphPane
            Assert.Equal(11, pane.CurveList(0).Points.Count)
            Assert.Equal(240, pane.CurveList(0).Points(0).Y)
            Assert.Contains("Ohms", pane.YAxis.Title.Text)
            Close(screen)
            Assert.Empty(closer.Texts)
        End Using
    End Sub

End Class
