' Runs the device plug-in end to end: File > New through Startup (OpenNew), a bare domain
' (NewDomain), settings screens opened from the tree (OpenScreen), and device jobs against a
' simulator started from the built database and reached through Connect. Each test wraps its work
' in a DialogCloser; the assertions read its Texts to check which messages appeared and to explain
' failures. The device tests seed simulator keys with command-line style arguments, connect, open
' a metering view through the main window's controller (read by reflection), and pump messages
' until the view fills. They close the connection and the main window in Finally blocks.
Imports System.IO

''' <summary>
''' The IEM-2020's jobs through the plug-in's own domain, rules and controllers as the shell starts them
''' (Startup.Initialize / ShowChildForm = File > New), on the database the build made and, for the device jobs,
''' the device stand-in on 127.0.0.1 started from that database.
''' </summary>
Public Class JobTests

    <Fact>
    Public Sub FileNew_OpensMainWindowWithItsSettingsTree_AndEachScreen()
        ' OpenNew builds and shows the main window; the Finally block below closes it even when an
        ' assertion fails.
        Dim domain As Domain = OpenNew()
        ' The closer's Password is set because walking every screen includes the ones that ask for
        ' a log-on.
        Using closer As New DialogCloser() With {.Password = "OEM"}
            Try
                Dim tree As TreeView = domain.MainView.uiSettingsExplorer.uiTreeView
                ' The top-level nodes are compared in display order.
                Assert.Equal({"General Settings", "Communications", "System Parameters", "Sender Curves", "Programmable Inputs",
                              "Alarm Configuration", "Programmable Logic"},
                             tree.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).ToArray())
                ' Expanding every node and pumping once makes each leaf's bounds valid for the
                ' simulated click.
                tree.ExpandAll()
                Pump()
                Dim failed As New List(Of String)
                ' Only leaf nodes open screens. The leaves are copied into a list before any click
                ' changes the windows.
                For Each leaf As TreeNode In AllNodes(tree.Nodes).Where(Function(n) n.Nodes.Count = 0).ToList()
                    ClickNode(leaf)
                    ' A screen counts as open when a settings controller's tab text starts with
                    ' the node text followed by " (". A node that opened nothing gets one more
                    ' click before it is recorded as failed.
                    If Not domain.SettingControllers.Controllers.Any(Function(c) c.View.TabText.StartsWith(leaf.Text & " (")) Then ClickNode(leaf)
                    If Not domain.SettingControllers.Controllers.Any(Function(c) c.View.TabText.StartsWith(leaf.Text & " (")) Then failed.Add(leaf.Text)
                Next
                ' The failure message lists every failed node, the dialog texts and every open
                ' tab, so a single run shows all the misses.
                Assert.True(failed.Count = 0, String.Join(", ", failed) & ": " & String.Join(" | ", closer.Texts) & " open: " & String.Join(", ", domain.SettingControllers.Controllers.Select(Function(c) c.View.TabText)))
            Finally
                ' The main window is closed even when the loop throws, so later tests do not find
                ' it open.
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub FileClose_AChangedScreen_IsAskedAboutOnce()
        ' A full File > New start, because the close command works on the main window and its
        ' docked screens.
        Dim domain As Domain = OpenNew()
        Using closer As New DialogCloser()
            Dim asked As New List(Of String)
            ' The file close's question and the screen's own, each answered No.
            For Each box As String In {"CustomMessageBox", "MessageBoxForm"}
                ' Each handler records the kind of box and clicks its No button. The click is
                ' posted with BeginInvoke, so it runs after the handler returns. The button text
                ' is compared with its access-key ampersand removed.
                closer.Handle(box, Sub(f)
                                       asked.Add(box)
                                       f.BeginInvoke(Sub() Flatten(f).OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = "No").PerformClick())
                                   End Sub)
            Next
            ' Kept before closing, because the check afterwards is made on this form object.
            Dim main As Form = domain.MainView
            Dim tree As TreeView = domain.MainView.uiSettingsExplorer.uiTreeView
            tree.ExpandAll()
            ' Opening the fuel level screen makes it the dock panel's active document, which the
            ' next line reads.
            ClickNode(AllNodes(tree.Nodes).First(Function(n) n.Text = "Fuel Level"))
            ' Marking the active screen's controller dirty stands in for a user edit.
            DirectCast(DirectCast(domain.MainView.uiSettingsDockPanel.ActiveDocument, BaseView).Controller, BaseSettingsController).IsDirty = True
            domain.ProcessShellCommand(ShellCommands.Command.Close)
            Pump(500)
            ' Only the file close's box was shown. Answering No there closed the window without
            ' the screen asking again.
            Assert.Equal({"CustomMessageBox"}, asked)
            ' The window being disposed shows the close went ahead after the No answer.
            Assert.True(main.IsDisposed)
        End Using
    End Sub

End Class

''' <summary>The plug-in's own screens and jobs, each through its controllers and domain on a new settings file.</summary>
Public Class ScreenJobTests

    ''' <summary>
    ''' Finds a radio button by name on the controller's view.
    ''' </summary>
    Private Shared Function Radio(controller As BaseController, name As String) As RadioButton
        Return Find(Of RadioButton)(controller, name)
    End Function

    <Fact>
    Public Sub BatteryVoltage_12To24V_DoublesThePrealarmThresholds_WithTheOvervoltageCappedAt320()
        Using closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.ProgramData.InTestMode = False
            ' The battery and unit settings are on the System Settings screen, and each click
            ' there saves its setting at once.
            Dim controller = OpenScreen(domain, "System Settings")
            ' A new file starts at 24 V.
            Assert.True(Radio(controller, "_24Volts").Checked)
            ' Click goes through the radio button's own click, so the screen's change handler and
            ' its warning run as they do for a user.
            Click(Radio(controller, "_12Volts"))
            Pump()
            ' 24 V -> 12 V halves them (tenths of a volt); the 12 V overvoltage floor of 120 is not reached.
            Assert.Equal("0", domain.GetSettingValue("systemGroup.batteryVoltage"))
            ' The thresholds are in tenths of a volt: halving gives 150 for overvoltage, 80 for
            ' weak battery and 110 for low battery.
            Assert.Equal({"150", "80", "110"}, {domain.BatteryOvervoltageThreshold.ToString(), domain.WeakBatteryThreshold.ToString(), domain.LowBatteryThreshold.ToString()})
            ' The change shows a warning whose title starts as checked here.
            Assert.Contains(closer.Texts, Function(t) t.StartsWith("12/24 Battery Voltage Change"))

            ' Overvoltage is raised to 170 before switching back, so doubling it would give 340.
            domain.BatteryOvervoltageThreshold = 170
            Click(Radio(controller, "_24Volts"))
            Pump()
            ' The result of 320 shows the cap, while weak battery and low battery double without
            ' limit from 80 to 160 and from 110 to 220.
            Assert.Equal({"320", "160", "220"}, {domain.BatteryOvervoltageThreshold.ToString(), domain.WeakBatteryThreshold.ToString(), domain.LowBatteryThreshold.ToString()})
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub SystemUnits_EnglishToMetric_ScalesTemperatureProtection_AndEnablesPressureUnits()
        Using closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.ProgramData.InTestMode = False
            ' Configurable protection 1 watches a temperature (parameter type 1) at 212.00 F; 2 watches oil pressure.
            domain.SaveSettingByKey(AppCommonKeys.ConfigProtect1(0), "1")
            ' Protection 1 holds 21200, which is 212.00 in hundredths.
            domain.SaveSettingByKey(AppCommonKeys.ConfigProtect1(1), "21200")
            domain.SaveSettingByKey(AppCommonKeys.ConfigProtect2(0), "0")
            domain.SaveSettingByKey(AppCommonKeys.ConfigProtect2(1), "1450")
            Dim controller = OpenScreen(domain, "System Settings")
            ' The pressure units stay locked while the file uses English units.
            Assert.False(Find(Of Control)(controller, AppCommonKeys.PressureUnits).Enabled)
            Click(Radio(controller, "Metric"))
            Pump()
            ' Metric is stored as 1, and the change shows a message listing the affected settings.
            Assert.Equal("1", domain.GetSettingValue("systemGroup.systemUnits"))
            Assert.Contains(closer.Texts, Function(t) t.StartsWith("Settings Affected"))
            ' 212.00 F converted to Celsius is 100.00 C, which is stored as 10000 hundredths.
            Assert.Equal("10000", domain.GetSettingValueByKey(AppCommonKeys.ConfigProtect1(1)))
            ' psi -> kPa (the file's metric pressure unit): 14.50 psi is 100.00 kPa.
            Assert.Equal("10000", domain.GetSettingValueByKey(AppCommonKeys.ConfigProtect2(1)))
            Assert.True(Find(Of Control)(controller, AppCommonKeys.PressureUnits).Enabled)
            ' The domain then reports kPa, the unit the pressure threshold was converted into.
            Assert.Equal(IIEM2020.MetricPressureUnits.kPa, domain.PressureUnits)

            Click(Radio(controller, "Bar"))
            Pump()
            ' kPa -> bar: 100.00 kPa is 1.00 bar.
            Assert.Equal("100", domain.GetSettingValueByKey(AppCommonKeys.ConfigProtect2(1)))
            Assert.Equal(IIEM2020.MetricPressureUnits.Bar, domain.PressureUnits)
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub CrankStyle_AndOilPressureDisconnect_EnableTheirSettings()
        Using New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.ProgramData.InTestMode = False
            Dim controller = OpenScreen(domain, "Crank Settings")
            ' Cycle cranking is the new file's style, so only the cycle settings are editable.
            Assert.True(Radio(controller, "CrankStyleCycle").Checked)
            Assert.True(Find(Of Control)(controller, "Cycle").Enabled)
            Assert.False(Find(Of Control)(controller, "Continuous").Enabled)
            Click(Radio(controller, "CrankStyleContinuous"))
            ' Continuous is stored as 1, and the two groups swap which one is editable.
            Assert.Equal("1", domain.GetSettingValue("crankGroup.crankStyle"))
            Assert.False(Find(Of Control)(controller, "Cycle").Enabled)
            Assert.True(Find(Of Control)(controller, "Continuous").Enabled)
            ' The disconnect pressure follows the oil pressure crank disconnect as soon as it is enabled.
            Assert.False(Find(Of Control)(controller, "OilPresCrankDiscPressure").Enabled)
            ' No Pump is needed: the setting and the enabled flag change within the click.
            Click(Radio(controller, "OilPresCrankDiscEnable"))
            Assert.Equal("1", domain.GetSettingValue("crankGroup.oilPressureCrankDisconnect"))
            Assert.True(Find(Of Control)(controller, "OilPresCrankDiscPressure").Enabled)
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub PreAlarms_FollowEcuAndDtcSupport_TheFuelLevelFunction_AndTheModules()
        Using New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.ProgramData.InTestMode = False
            ' Every array below follows this order: ECU comms fail, active DTC, high fuel level,
            ' pre-alarm 3 and CEM comms fail.
            Dim names As String() = {"PreAlarmEcuComsFail", "PreAlarmActiveDTC", "HiFuelLvl", "PreAlarm3", "CemComsFail"}
            Dim controller = OpenScreen(domain, "Pre-Alarms")
            ' A new file: no ECU, no DTCs, no load share module or CEM; the fuel level input is a fuel level.
            Assert.Equal({False, False, True, False, False}, names.Select(Function(n) Find(Of Control)(controller, n).Enabled).ToArray())
            DirectCast(controller.View, Form).Close()

            ' Turning on ECU, DTC, load sharing and CEM support and setting the fuel level
            ' function to 0 flips all five flags: the high fuel level pre-alarm turns off and the
            ' other four turn on.
            domain.SaveSettingByKey(AppCommonKeys.EcuSupport, "1")
            domain.SaveSettingByKey(AppCommonKeys.DtcSupport, "1")
            domain.SaveSettingByKey(AppCommonKeys.LoadSharingEnabled, "1")
            domain.SaveSettingByKey(AppCommonKeys.CEMEnabled, "1")
            domain.SaveSetting("systemGroup.fuelLevelFunction", "0")
            controller = OpenScreen(domain, "Pre-Alarms")
            ' The screen is opened again so it reads the new settings when it opens.
            Assert.Equal({True, True, False, True, True}, names.Select(Function(n) Find(Of Control)(controller, n).Enabled).ToArray())
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub Alarms_LowFuelLevelFollowsTheFuelLevelFunction_AndLowCoolantLevelTheEcu()
        Using New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.ProgramData.InTestMode = False
            Dim controller = OpenScreen(domain, "Alarms")
            ' In a new file, low fuel level is editable and low coolant level is not.
            Assert.Equal({True, False}, {Find(Of Control)(controller, "LowFuelLvl").Enabled, Find(Of Control)(controller, "LowCoolLvl").Enabled})
            DirectCast(controller.View, Form).Close()

            ' Fuel level function 0 disables low fuel level, and ECU support enables low coolant
            ' level.
            domain.SaveSetting("systemGroup.fuelLevelFunction", "0")
            domain.SaveSettingByKey(AppCommonKeys.EcuSupport, "1")
            controller = OpenScreen(domain, "Alarms")
            Assert.Equal({False, True}, {Find(Of Control)(controller, "LowFuelLvl").Enabled, Find(Of Control)(controller, "LowCoolLvl").Enabled})
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub GovernorBias_PulseOutput_DisablesTheAnalogLoopSettings()
        Using New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.ProgramData.InTestMode = False
            ' Output type 1 locks the loop gain, the contact type and the pulse width.
            domain.SaveSetting("biasControlGroup.govBiasControlOutputTypeData", "1")
            Dim controller = OpenScreen(domain, "Governor Bias Control")
            Assert.False(Find(Of Control)(controller, "LoopKi").Enabled)
            Assert.False(Find(Of Control)(controller, "ContactType").Enabled)
            Assert.False(Find(Of Control)(controller, "PulseWidth").Enabled)
            DirectCast(controller.View, Form).Close()

            ' Output type 0 together with pulse mode 1 makes both the loop gain and the pulse
            ' width editable.
            domain.SaveSetting("biasControlGroup.govBiasControlOutputTypeData", "0")
            domain.SaveSetting("pulseOutputsGroup.governorPulseModeData", "1")
            controller = OpenScreen(domain, "Governor Bias Control")
            Assert.True(Find(Of Control)(controller, "LoopKi").Enabled)
            Assert.True(Find(Of Control)(controller, "PulseWidth").Enabled)
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub DemandStartStop_AndIdentification_NeedTheLoadShareModule()
        Using New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.ProgramData.InTestMode = False
            Dim controller = OpenScreen(domain, "Demand Start/Stop")
            ' Without load sharing, neither the enable nor the first start level is editable.
            Assert.False(Find(Of Control)(controller, "Enable").Enabled)
            Assert.False(Find(Of Control)(controller, "Start1").Enabled)
            DirectCast(controller.View, Form).Close()

            ' With load sharing the enable is editable, and its levels follow it.
            domain.SaveSettingByKey(AppCommonKeys.LoadSharingEnabled, "1")
            controller = OpenScreen(domain, "Demand Start/Stop")
            Assert.True(Find(Of Control)(controller, "Enable").Enabled)
            ' The start level stays locked until the enable setting itself is 1.
            Assert.False(Find(Of Control)(controller, "Start1").Enabled)
            DirectCast(controller.View, Form).Close()
            domain.SaveSetting("demandStartStopGroup.enable", "1")
            controller = OpenScreen(domain, "Demand Start/Stop")
            ' With the enable stored as 1, the screen opens with the start level editable.
            Assert.True(Find(Of Control)(controller, "Start1").Enabled)
            DirectCast(controller.View, Form).Close()
            controller = OpenScreen(domain, "Identification")
            ' The identification screen's unit id also opens editable once load sharing is on.
            Assert.True(Find(Of Control)(controller, "UnitId").Enabled)
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub RemoteModules_CemEnable_EnablesItsAddress_AndTheAemScreenNeedsTheAem()
        Using New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.ProgramData.InTestMode = False
            Dim controller = OpenScreen(domain, "Remote Module Setup")
            ' The CEM address is locked until the CEM is enabled.
            Assert.False(Find(Of Control)(controller, "CemJ1939Addr").Enabled)
            ' Clicking the check box stores 1 under the CEM key, unlocks the address and makes the
            ' domain report the CEM as enabled.
            Click(Find(Of CheckBox)(controller, "CemEnable"))
            Assert.Equal("1", domain.GetSettingValueByKey(AppCommonKeys.CEMEnabled))
            Assert.True(Find(Of Control)(controller, "CemJ1939Addr").Enabled)
            Assert.True(domain.CemEnabled())
            DirectCast(controller.View, Form).Close()

            ' Enabling the CEM does not enable the AEM, so the remote analog inputs stay locked.
            Assert.False(domain.AemEnabled())
            controller = OpenScreen(domain, "Remote Analog Inputs")
            Assert.False(Find(Of Control)(controller, "InputRangeVoltMin").Enabled)
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub LsmInputs_TheCurrentMode_EnablesTheCurrentRange_AndTheVoltageModeTheVoltageRange()
        Using New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.ProgramData.InTestMode = False
            domain.SaveSettingByKey(AppCommonKeys.LoadSharingEnabled, "1")
            ' Both modes run in one test, each on a freshly opened screen. The expected array is
            ' {True, False} for mode 0 and {False, True} for mode 1.
            For Each mode In {"0", "1"}
                domain.SaveSetting("lsmInputGroup.inputSetupMode", mode)
                Dim controller = OpenScreen(domain, "LSM Inputs")
                ' Mode 0 is 4-20 mA, mode 1 is 0-5 V.
                Assert.Equal({mode = "0", mode = "1"}, {"Input1CurrMin", "Input1VoltMin"}.Select(Function(n) Find(Of Control)(controller, n).Enabled).ToArray())
                DirectCast(controller.View, Form).Close()
            Next
        End Using
    End Sub

    <Fact>
    Public Sub LocalAnalogInputs_AreDisabledByStyle_N()
        Using New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.ProgramData.InTestMode = False
            Dim controller = OpenScreen(domain, "Local Analog Inputs")
            ' The default style number leaves the local analog inputs editable.
            Assert.True(Find(Of Control)(controller, "InputRangeMin").Enabled)
            DirectCast(controller.View, Form).Close()
            ' The style is written to the settings file collection, and the screen is opened again
            ' to read it. With this style the inputs are turned off.
            domain.StyleNumber(SettingsCollection.SettingCollectionTypeEnum.SettingsFile) = "IEM-2020-N0ARNM"
            controller = OpenScreen(domain, "Local Analog Inputs")
            Assert.False(Find(Of Control)(controller, "InputRangeMin").Enabled)
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub SenderCurves_ShowTheirElevenPointsFromTheFile()
        Using New DialogCloser()
            Dim domain As Domain = NewDomain()
            ' Each sender curve screen is opened, counted and closed in turn.
            For Each screen As String In {"Coolant Temperature", "Oil Pressure", "Fuel Level"}
                Dim controller = OpenScreen(domain, screen)
                Dim grid As DataGridView = Find(Of DataGridView)(controller, "uiDataGrid")
                ' The grid's blank new-entry row is not counted, so 11 means eleven stored points.
                Assert.Equal(11, grid.Rows.Cast(Of DataGridViewRow)().Count(Function(r) Not r.IsNewRow))
                DirectCast(controller.View, Form).Close()
            Next
        End Using
    End Sub

    <Fact>
    Public Sub ModemRs485AndSenderFail_BoxesShowTheirSettings_AndEditsAreSaved()
        Using New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.ProgramData.InTestMode = False
            Dim modem = OpenScreen(domain, "Dial-Out Modem")
            ' In a new file, the modem's rings-to-answer and the RS485 address both show 1.
            Assert.Equal("1", Find(Of Control)(modem, "uiRingsToAnswer").Text)
            DirectCast(modem.View, Form).Close()
            Dim rs485 = OpenScreen(domain, "RS485 Setup")
            Assert.Equal("1", Find(Of Control)(rs485, "uiAddress").Text)
            DirectCast(rs485.View, Form).Close()

            ' The fuel level group follows the fuel level function (1 = fuel level).
            domain.SaveSetting("systemGroup.fuelLevelFunction", "0")
            Dim senderFail = OpenScreen(domain, "Sender Fail")
            Dim delay = Find(Of Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel)(senderFail, "uiCoolTempSndrFailAlmActDly")
            ' The box shows the file's value as text, with its unit held in a separate property.
            Assert.Equal({"10", "s"}, {delay.Text, delay.Unit})
            ' With fuel level function 0, the whole fuel level group is disabled.
            Assert.False(Find(Of Control)(senderFail, "uiFuelLevelGroupBox").Enabled)
            ' Typed in and tabbed out of, as a user does (Validating, then Validated).
            Dim inner As TextBox = DirectCast(delay.Controls.Find("uiTextBox", True).First(), TextBox)
            inner.Text = "25"
            Dim f = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
            ' The protected handlers are called through reflection in the order a focus change
            ' fires them. The setting is read after Pump, so any posted work has run.
            GetType(Control).GetMethod("OnValidating", f).Invoke(inner, {New ComponentModel.CancelEventArgs()})
            GetType(Control).GetMethod("OnValidated", f).Invoke(inner, {EventArgs.Empty})
            Pump()
            Assert.Equal("25", domain.GetSettingValue("senderFailGroup.CoolTempDelay"))
            DirectCast(senderFail.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub ClockSetup_ShowsTheUtcOffset_AndFloatingDstEnablesItsStartAndEnd()
        Using New DialogCloser()
            Dim domain As Domain = NewDomain()
            ' The offset is stored in minutes and shows as entered, sign included.
            domain.SaveSetting("clockGroup.UtcOffsetTotalMinute", "-300")
            ' DST configuration 1 is the floating kind: the week controls show, the start day
            ' group is editable and the fixed-day control is hidden.
            domain.SaveSetting("clockGroup.DstConfig", "1")
            Dim clock = OpenScreen(domain, "Clock Setup")
            Dim offset = Find(Of Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel)(clock, "uiUtcOffsetTotalMinute")
            Assert.Equal({"-300", "min"}, {offset.Text, offset.Unit})
            Assert.True(Find(Of Control)(clock, "uiStartDayGroup").Enabled)
            Assert.True(Find(Of Control)(clock, "uiFloatStartWeek").Visible)
            Assert.False(Find(Of Control)(clock, "uiFixedStartDay").Visible)
            DirectCast(clock.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub RpmProfile_ShowDiagram_OpensTheDiagramOnce()
        Using New DialogCloser()
            Dim domain As Domain = NewDomain()
            Dim controller = OpenScreen(domain, "RPM Profile")
            ' Clicking twice still leaves a single diagram open.
            Click(Find(Of Button)(controller, "ShowDiagram"))
            Click(Find(Of Button)(controller, "ShowDiagram"))
            Assert.Equal(1, Application.OpenForms.OfType(Of RpmProfileDiagram)().Count())
            ' Closing the screen (the main window calls ViewClosed) closes the diagram with it.
            controller.ViewClosed()
            Pump()
            Assert.Empty(Application.OpenForms.OfType(Of RpmProfileDiagram)())
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub CrankSettings_CycleTime_ShowsItsFileValueInItsUnitsFormat()
        Using New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.SaveSetting("crankGroup.cycleCrankTime", "12")
            Dim controller = OpenScreen(domain, "Crank Settings")
            Dim cycle = Find(Of Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel)(controller, "Cycle")
            ' The stored 12 shows unchanged, with s as its unit and R7 as the box's device format.
            Assert.Equal({"R7", "12", "s"}, {cycle.DeviceFormat, cycle.Text, cycle.Unit})
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub LogicTimers_ShowTheirNames_AndDelaysAreInHundredthsOnTheDevice()
        Using New DialogCloser()
            Dim domain As Domain = NewDomain()
            Dim controller = OpenScreen(domain, "Logic Timers")
            Assert.Equal("TIMER1", Find(Of Control)(controller, "LogicTimersPanelTimer1Name").Text)
            Assert.StartsWith("**NOTE", Find(Of Control)(controller, "NoteLabel1").Text)
            DirectCast(controller.View, Form).Close()
            ' The scaling is read from the screen object of the first timer's seconds setting
            ' under the active CC data.
            Dim soi = domain.Dac.ScreenObjects(domain.GetSettingObjectID("logicTimerGroup.timer1_Seconds"), domain.ActiveCCData)
            ' A factor of 100 means 1.00 s is held as 100 on the device.
            Assert.Equal(100, soi.NumericAttribute(0).DeviceScalingFactor)
        End Using
    End Sub

End Class

''' <summary>Save, reopen and export of an IEM-2020 settings file.</summary>
Public Class FileJobTests

    <Fact>
    Public Sub Settings_SavedExportedAndReopened_WithTheDialOutMaskExportedAsItsConditions()
        ' Each run writes into its own folder, which is deleted at the end.
        Dim folder As String = Path.Combine(Path.GetTempPath(), "iem-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Dim file As String = Path.Combine(folder, "iem.bstx")
        Using New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.SaveSetting("systemActionGroup.unitNameData", "PUMP 7")
            ' Bits 0 and 2 of the first mask: low oil pressure and overspeed.
            domain.SaveSettingByKey(AppCommonKeys.ModemDialoutConditions(0), "5")
            ' The save path is set on the file info first; ShellCommands.SaveSettingsFile is then
            ' given the data and the program's data file version.
            domain.Dac.SettingsFileData.SettingsFileInfo.SetupSaveFile(file, False)
            Assert.True(ShellCommands.SaveSettingsFile(domain.Dac.SettingsFileData, domain.ProgramData.DataFileVersion))

            Dim csv As String = Path.Combine(folder, "iem.csv")
            ' The same domain is exported to CSV, one setting per line as name,value.
            Assert.True(domain.ExportToFileCommand(csv, True))
            Dim lines As String() = System.IO.File.ReadAllLines(csv)
            Assert.Contains("systemActionGroup.unitNameData,PUMP 7", lines)
            ' The first mask's value 5 is written as its condition names, quoted because the text
            ' holds a comma. The unset second mask is written as None.
            Assert.Contains("modemGroup.dialoutConditions1,""Low Oil Pressure, Overspeed""", lines)
            Assert.Contains("modemGroup.dialoutConditions2,None", lines)

            Dim reopened As New DataFile()
            ' The saved file is opened again for the device model, which must succeed before a
            ' second domain is built from it.
            Assert.True(reopened.OpenDataFile(file, DataFileInfo.DataFileDataType.Settings, "IEM-2020"), reopened.ErrorMessage)
            Dim again As Domain = DirectCast((New Startup).CreateDomain(), Domain)
            again.DefaultDatabasePath = DataFolder
            ' BaseStartup given the opened file starts the new domain on that file's data. The
            ' name and the raw mask value 5 must come back unchanged.
            again.BaseStartup(reopened)
            Assert.Equal("PUMP 7", again.GetSettingValue("systemActionGroup.unitNameData"))
            Assert.Equal("5", again.GetSettingValueByKey(AppCommonKeys.ModemDialoutConditions(0)))
        End Using
        Directory.Delete(folder, True)
    End Sub

End Class

''' <summary>The device jobs against the device stand-in started as model "IEM-2020" on 127.0.0.1 from the built database.</summary>
Public Class DeviceJobTests

    <Fact>
    Public Sub Device_InfoReadOnConnect_SettingsDownloadedAndUploaded()
        ' The simulator is seeded with one key holding an ASCII text, which connecting reads back
        ' as the serial number.
        Using sim = StartDevice("--value", "13369349=" & Ascii("E00000042")), closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            Try
                ' Connecting reads the device info and downloads all settings.
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                Assert.Equal("E00000042", domain.GetSettingValue("SerialNum"))
                ' The real-time CC value read on connect is 4.
                Assert.Equal(4, domain.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.RealTime).CCValue)

                domain.SaveSetting("systemActionGroup.unitNameData", "PUMP 9")
                ' The upload sends the file's settings to the simulator, with no reply needed
                ' before Pump.
                domain.ProcessShellCommand(ShellCommands.Command.CommUploadSettings)
                Pump()
                ' The name comes back from the simulator's key as ASCII, with trailing zero bytes
                ' trimmed. The device must have been told to save exactly once.
                Assert.Equal("PUMP 9", System.Text.Encoding.ASCII.GetString(sim.Device.GetValue(458880UI)).TrimEnd(ChrW(0)))
                Assert.Equal(1, sim.Device.SaveCount)
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub LiveMetering_BatteryVoltsFromThePuntsAreShownOnTheEngineAndSummaryScreens()
        ' The simulator is given a meter key; the test only needs a battery value above zero to
        ' appear.
        Using sim = StartDevice("--meter-key", "983100"), closer As New DialogCloser()
            Dim domain As Domain = OpenNew()
            Try
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                ' The metering explorer opens the screen in the main window (BaseMainMDIViewController.OpenNewView).
                Dim main = DirectCast(GetType(BaseDomain).GetProperty("MainMDIViewController", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(domain), BaseMainMDIViewController)
                main.OpenNewView("2", TreeViewCollection.TreeViewLoadType.Metering)
                Dim meter = domain.MeterControllers.Controllers.Single(Function(c) TypeOf c Is Basler.IXSATRO.IEM_2020.MeterEngineController)
                Dim volts = Find(Of Basler.IXSATRO.CustomControls.BaslerMeterValue)(meter, "uiBatteryVolts")
                ' Live values arrive over time. The loop pumps messages for up to 10 s until the
                ' shown value parses above zero; Val gives 0 for text that is not a number, so a
                ' blank meter keeps waiting.
                Dim until As DateTime = DateTime.Now.AddSeconds(10)
                While Val(volts.Value) <= 0 AndAlso DateTime.Now < until
                    Pump(50)
                End While
                ' On failure, both the shown text and the live setting value are reported, to tell
                ' a reading that never arrived from one that was not displayed.
                Assert.True(Val(volts.Value) > 0, "shown: " & volts.Value & ", live: " & domain.GetRTSettingValue("engineMeterGroup.batteryVolts"))
                ' The summary shows the same value.
                main.OpenNewView("1", TreeViewCollection.TreeViewLoadType.Metering)
                Dim summary = domain.MeterControllers.Controllers.Single(Function(c) TypeOf c Is Basler.IXSATRO.IEM_2020.MeterSummaryController)
                Dim summaryVolts = Find(Of Basler.IXSATRO.CustomControls.BaslerMeterValue)(summary, "uiBatteryVolts")
                ' WaitFor with a 10000 ms limit does the same wait for the summary screen.
                Assert.True(WaitFor(Function() Val(summaryVolts.Value) > 0, 10000), "summary shown: " & summaryVolts.Value)
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                domain.MainView.Close()
                Pump()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub EcuMetering_TheEcusReadingsAreShownOnTheEcuDataScreen_TemperaturesInDegrees()
        ' The ECU's readings as the device holds them: text with the unit.
        Using sim = StartDevice("--value", "983104=" & Ascii("185 F"), "--value", "983105=" & Ascii("45.5")), closer As New DialogCloser()
            ' A full main window is needed, because the metering view is opened through it.
            Dim domain As Domain = OpenNew()
            Try
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                ' The metering explorer opens the screen in the main window (BaseMainMDIViewController.OpenNewView).
                Dim main = DirectCast(GetType(BaseDomain).GetProperty("MainMDIViewController", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(domain), BaseMainMDIViewController)
                main.OpenNewView("3", TreeViewCollection.TreeViewLoadType.Metering)
                ' SingleOrDefault gives Nothing instead of throwing, so a view that failed to open
                ' reports the dialog texts.
                Dim ecu = domain.MeterControllers.Controllers.SingleOrDefault(Function(c) TypeOf c Is Basler.IXSATRO.IEM_2020.MeterEcuDataController)
                Assert.True(ecu IsNot Nothing, String.Join(" | ", closer.Texts))
                Dim coolant = Find(Of Basler.IXSATRO.CustomControls.BaslerMeterValue)(ecu, "uiEcuCoolantTemp")
                Dim oil = Find(Of Basler.IXSATRO.CustomControls.BaslerMeterValue)(ecu, "uiEcuOilPres")
                Dim until As DateTime = DateTime.Now.AddSeconds(10)
                ' The coolant text is shown with a degree sign added between the number and the
                ' unit; the oil text is shown as held. The loop waits until both match or 10 s
                ' pass.
                While (coolant.Value <> "185 °F" OrElse oil.Value <> "45.5") AndAlso DateTime.Now < until
                    Pump(50)
                End While
                Assert.Equal({"185 °F", "45.5"}, {coolant.Value, oil.Value})
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                domain.MainView.Close()
                Pump()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ActiveDtcReport_IsReadFromTheDevice_OneRowPerCode()
        ' The device supports DTCs and holds two active codes in its report file.
        Using sim = StartDevice("--value", AppCommonKeys.DtcSupport & "=01",
                                "--value", "14745603=" & Ascii("SPN,FMI,Count" & vbCrLf & "110,0,3" & vbCrLf & "190,2,1" & vbCrLf)), closer As New DialogCloser()
            ' DTC support is set in the simulator through the same key the plug-in reads as its
            ' DTC flag.
            Dim domain As Domain = OpenNew()
            Try
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                Dim main = DirectCast(GetType(BaseDomain).GetProperty("MainMDIViewController", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(domain), BaseMainMDIViewController)
                main.OpenNewView("9.1", TreeViewCollection.TreeViewLoadType.Metering)
                ' OfType picks the report controller out of all open meter controllers.
                Dim report = domain.MeterControllers.Controllers.OfType(Of Basler.IXSATRO.IEM_2020.ReportController)().SingleOrDefault()
                Assert.True(report IsNot Nothing, String.Join(" | ", closer.Texts))
                Dim list = Find(Of ListView)(report, "uiSoeList")
                Dim until As DateTime = DateTime.Now.AddSeconds(10)
                ' Waits until both codes have rows, for at most 10 s.
                While list.Items.Count < 2 AndAlso DateTime.Now < until
                    Pump(50)
                End While
                ' The column headers come from the report's first line. The rows are compared
                ' sorted, so their order in the list does not matter.
                Assert.Equal({"SPN", "FMI", "Count"}, list.Columns.Cast(Of ColumnHeader)().Select(Function(c) c.Text).ToArray())
                Assert.Equal({"110", "190"}, list.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).OrderBy(Function(t) t).ToArray())
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                domain.MainView.Close()
                Pump()
            End Try
        End Using
    End Sub

    ''' <summary>Opens a report of the metering tree while connected and waits for its list to fill.</summary>
    Private Shared Function ReadReport(address As String, count As Integer, ParamArray values() As String) As String()
        ' Each value becomes a "--value" argument pair for the simulator.
        Dim args As New List(Of String)
        For Each v As String In values
            args.AddRange({"--value", v})
        Next
        ' Every report gets its own simulator and main window, both closed before the function
        ' returns.
        Using sim = StartDevice(args.ToArray()), closer As New DialogCloser()
            Dim domain As Domain = OpenNew()
            Try
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                Dim main = DirectCast(GetType(BaseDomain).GetProperty("MainMDIViewController", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(domain), BaseMainMDIViewController)
                main.OpenNewView(address, TreeViewCollection.TreeViewLoadType.Metering)
                Dim report = domain.MeterControllers.Controllers.OfType(Of Basler.IXSATRO.IEM_2020.ReportController)().SingleOrDefault()
                Assert.True(report IsNot Nothing, String.Join(" | ", closer.Texts))
                Dim list = Find(Of ListView)(report, "uiSoeList")
                Dim until As DateTime = DateTime.Now.AddSeconds(10)
                While list.Items.Count < count AndAlso DateTime.Now < until
                    Pump(50)
                End While
                ' Returns the first-column texts sorted. A list that is still short after 10 s
                ' returns what it has, and the caller's comparison then fails.
                Return list.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).OrderBy(Function(t) t).ToArray()
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                domain.MainView.Close()
                Pump()
            End Try
        End Using
    End Function

    <Fact>
    Public Sub SystemTableReport_WhileConnected_IsReadFromTheDevice()
        ' The system table is read only while the load share module is enabled and connected; the list leaves out column 10.
        Assert.Equal({"1", "2"}, ReadReport("9.5", 2, "589849=01", "983079=FFFFFFFF", "14745606=" & Ascii("A,B,C,D,E,F,G,H,I,J,Name,L" & vbCrLf & "1,0,0,0,0,0,0,0,0,0,Gen1,0" & vbCrLf & "2,0,0,0,0,0,0,0,0,0,Gen2,0" & vbCrLf)))
    End Sub

    <Fact>
    Public Sub MdecReport_IsReadFromTheDevice_OneRowPerCode()
        ' Two codes in the report file give the sorted first-column texts 31 and 47.
        Assert.Equal({"31", "47"}, ReadReport("9.3", 2, "14745602=" & Ascii("Code,Description" & vbCrLf & "31,Low Oil" & vbCrLf & "47,Overspeed" & vbCrLf)))
    End Sub

    ''' <summary>
    ''' The event log lists the device's own log (its database's), one row an event; Clear Selected takes the chosen
    ''' event out of the device's log and Clear All empties it, the list following each.
    ''' </summary>
    <Fact>
    Public Sub EventLogReport_ListsTheDevicesEvents_ClearSelectedAndClearAllEmptyTheLog()
        ' The simulator is started with its log-reset and log-remove options, which give the two
        ' clear buttons an effect on the device's log that the list can follow.
        Using sim = StartDevice("--log-reset", "36175872=14745601", "--log-remove", "37486596=14745601"), closer As New DialogCloser()
            Dim domain As Domain = OpenNew()
            Try
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                Dim main = DirectCast(GetType(BaseDomain).GetProperty("MainMDIViewController", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(domain), BaseMainMDIViewController)
                main.OpenNewView("9.4", TreeViewCollection.TreeViewLoadType.Metering)
                Dim report = domain.MeterControllers.Controllers.OfType(Of Basler.IXSATRO.IEM_2020.ReportController)().Single()
                Dim list = Find(Of ListView)(report, "uiSoeList")
                ' Events are the fourth column's texts, sorted and joined, so the comparisons
                ' ignore row order.
                Dim events = Function() String.Join(",", list.Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(3).Text).OrderBy(Function(t) t))
                ' The clear buttons are non-public properties of the view, reached through
                ' reflection and clicked.
                Dim press = Sub(item As String) report.View.GetType().GetProperty(item, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(report.View).PerformClick()
                Assert.True(WaitFor(Function() list.Items.Count = 3), String.Join(" | ", closer.Texts))
                Assert.Equal("ENGINE START,ENGINE STOP,LOW OIL PRESSURE ALARM", events())
                ' Selects the row whose first column is 2; the next check shows this row was the
                ' low oil pressure alarm.
                list.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "2").Selected = True
                press("uiClearSelected")
                Assert.True(WaitFor(Function() list.Items.Count = 2), String.Join(" | ", closer.Texts))
                Assert.Equal("ENGINE START,ENGINE STOP", events())
                press("uiClearAll")
                ' After Clear All the list is empty but keeps its four columns.
                Assert.True(WaitFor(Function() list.Items.Count = 0 AndAlso list.Columns.Count = 4), String.Join(" | ", closer.Texts))
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                domain.MainView.Close()
                Pump()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Builds firmware manager arguments for one package file with the given ID, giving the package
    ''' and the file the same version, and returns what the plug-in's pre-upload rules decide. A
    ''' refusal leaves a message whose text the closer collects.
    ''' </summary>
    Private Shared Function CheckFirmware(domain As Domain, fileId As String, packageVersion As String) As Boolean
        Dim fm As New FirmwareManagerEventArgs2(domain)
        fm.ConnectMethods = domain.SimpleConnectMethods
        fm.Initialize(New BasePackageController2.PackageMetadata With {.Version = New VersionUtils.BaslerVersion(packageVersion), .Product = "IEM-2020"},
                      New BasePackageController2.PackageFile With {.ID = fileId, .Version = New VersionUtils.BaslerVersion(packageVersion)})
        Return domain.Rules.PreFirmwareUploadRules(fm, Nothing)
    End Function

    <Fact>
    Public Sub Firmware_Revision2Hardware_RefusesACC1Package_AndTheLsmFilesNeedTheLsmEnabled()
        Using sim = StartDevice("--value", "13369345=" & Ascii("2.01.00.00.4")), closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            Try
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                ' A package at 1.05 is refused with a not-compatible message, while a 2.02 package
                ' passes without any message.
                Assert.False(CheckFirmware(domain, "Firmware1", "1.05.00.00.1"))
                Assert.Contains(closer.Texts, Function(t) t.StartsWith("Package Not Compatible"))
                ' The collected texts are cleared so the next check can show that no message
                ' appeared.
                closer.Texts.Clear()
                Assert.True(CheckFirmware(domain, "Firmware1", "2.02.00.00.2"))
                Assert.Empty(closer.Texts)

                ' The device has no load share module enabled.
                Assert.False(CheckFirmware(domain, "LSMFirmwareApp", "1.00.00.00.1"))
                Assert.Contains(closer.Texts, Function(t) t.StartsWith("Load Share Module Setting is Not Enabled"))
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
            End Try
        End Using
    End Sub

End Class

''' <summary>The plug-in's rules the jobs rest on: pressure units by CC and unit system, module and support flags.</summary>
Public Class RulesTests

    <Fact>
    Public Sub PressureUnits_ArePsiInEnglish_AndTheMetricSettingFromCC2()
        Using New DialogCloser()
            Dim domain As Domain = NewDomain()
            ' English units (0) give psi.
            domain.SaveSetting("systemGroup.systemUnits", "0")
            Assert.Equal(IIEM2020.MetricPressureUnits.PSI, domain.PressureUnits)
            domain.SaveSetting("systemGroup.systemUnits", "1")
            ' In metric units, pressure setting 0 gives bar and 7 gives kPa.
            domain.SaveSetting("systemGroup.pressureUnits", "0")
            Assert.Equal(IIEM2020.MetricPressureUnits.Bar, domain.PressureUnits)
            domain.SaveSetting("systemGroup.pressureUnits", "7")
            Assert.Equal(IIEM2020.MetricPressureUnits.kPa, domain.PressureUnits)
            ' CC 1 has no metric pressure setting: always kPa.
            domain.SaveSetting("systemGroup.pressureUnits", "0")
            domain.ActiveCCData = New DeviceCCData(1)
            ' The same setting 0 that gave bar under the default CC gives kPa once the active CC
            ' is 1.
            Assert.Equal(IIEM2020.MetricPressureUnits.kPa, domain.PressureUnits)
        End Using
    End Sub

    <Fact>
    Public Sub SupportFlags_AreSetOnlyByTheValue1()
        Using New DialogCloser()
            Dim domain As Domain = NewDomain()
            ' Trying 2 shows that a value which is nonzero but not 1 still reads as false.
            For Each value As String In {"0", "1", "2"}
                domain.SaveSettingByKey(AppCommonKeys.EcuSupport, value)
                domain.SaveSettingByKey(AppCommonKeys.DtcSupport, value)
                domain.SaveSettingByKey(AppCommonKeys.LoadSharingEnabled, value)
                Assert.Equal(value = "1", domain.EcuSupport())
                Assert.Equal(value = "1", domain.DtcSupport())
                Assert.Equal(value = "1", domain.LoadSharingEnabled())
            Next
            ' Function 1 reads back as the fuel level function.
            domain.SaveSetting("systemGroup.fuelLevelFunction", "1")
            Assert.Equal(IIEM2020.FuelLevelFunctions.Fuel_Level, domain.FuelLevelFunction())
        End Using
    End Sub

End Class

''' <summary>The metering explorer of File > New: each meter screen and report opens.</summary>
Public Class MeteringJobTests

    <Fact>
    Public Sub FileNew_MeteringTree_OpensEachMeterScreenAndReport()
        Dim domain As Domain = OpenNew()
        Using closer As New DialogCloser()
            Try
                Dim tree As TreeView = domain.MainView.uiMeteringExplorer.uiTreeView
                tree.ExpandAll()
                Pump()
                Dim failed As New List(Of String)
                For Each leaf As TreeNode In AllNodes(tree.Nodes).Where(Function(n) n.Nodes.Count = 0).ToList()
                    ClickNode(leaf)
                    ' Meter tabs are matched on the leaf text alone, without the " (" the settings
                    ' walk requires.
                    If Not domain.MeterControllers.Controllers.Any(Function(c) c.View.TabText.StartsWith(leaf.Text)) Then ClickNode(leaf)
                    If Not domain.MeterControllers.Controllers.Any(Function(c) c.View.TabText.StartsWith(leaf.Text)) Then failed.Add(leaf.Text)
                Next
                Assert.True(failed.Count = 0, String.Join(", ", failed) & ": " & String.Join(" | ", closer.Texts) & " open: " & String.Join(", ", domain.MeterControllers.Controllers.Select(Function(c) c.View.TabText)))
            Finally
                domain.MainView.Close()
            End Try
        End Using
    End Sub

End Class

''' <summary>The main window's start: the Control screen (metering tree 00.12) opens docked right; its buttons command the device.</summary>
Public Class ControlScreenJobTests

    <Fact>
    Public Sub FileNew_OpensTheControlScreenDockedRight()
        Dim domain As Domain = OpenNew()
        Using New DialogCloser()
            Try
                ' File > New alone opens the control screen, so exactly one control view
                ' controller exists.
                Dim control = domain.MeterControllers.Controllers.Single(Function(c) TypeOf c Is Basler.IXSATRO.IEM_2020.ControlViewController)
                Dim view = DirectCast(control.View, WeifenLuo.WinFormsUI.Docking.DockContent)
                ' The view's tag holds its metering tree address, and the view is docked on the
                ' right.
                Assert.Equal("00.12", view.Tag)
                Assert.Equal(WeifenLuo.WinFormsUI.Docking.DockState.DockRight, view.DockState)
            Finally
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ControlScreen_AutoUnlocksRemoteStart_ButtonsWriteTheirCommands_TheLightsFollowTheDevice()
        ' The simulator is started with two --command options, so the Auto and switch buttons get
        ' device responses that the screen can follow.
        Using sim = StartDevice("--command", "983132=983120:00,983121:00,983122:01", "--command", "983137=983124:01"), closer As New DialogCloser()
            Dim domain As Domain = OpenNew()
            Try
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                Dim control = domain.MeterControllers.Controllers.Single(Function(c) TypeOf c Is Basler.IXSATRO.IEM_2020.ControlViewController)
                Dim view As Control = DirectCast(control.View, Control)
                ' Off mode: the engine controls are locked.
                Assert.False(Find(Of Control)(view, "uiEngineControlGroup").Enabled)
                Click(Find(Of Control)(view, "uiAutoModeButton"))
                ' The engine controls unlock only after the device reports Auto mode, so the test
                ' waits for it.
                Assert.True(WaitFor(Function() Find(Of Control)(view, "uiEngineControlGroup").Enabled), "engine controls")
                ' The lights stand beside their buttons (Off, Run, Auto).
                Assert.True(Find(Of Control)(view, "uiAutoModeLed").Top > Find(Of Control)(view, "uiRunModeLed").Top)
                Click(Find(Of Control)(view, "uiRemoteStart"))
                ' Clicking remote start must write a value to the simulator; only its presence is
                ' checked.
                Assert.NotNull(sim.Device.GetValue(983134))
                Click(Find(Of Control)(view, "uiSwitch1Closed"))
                Dim switch1 = Find(Of Basler.IXSATRO.CustomControls.BaslerLEDAndLabel)(view, "uiSwitch1StatusLed")
                ' Switch 1's light must reach state 1 after the close button is clicked.
                Assert.True(WaitFor(Function() switch1.LEDState = 1), "switch 1 light: " & switch1.LEDState)
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                domain.MainView.Close()
                Pump()
            End Try
        End Using
    End Sub

End Class

''' <summary>Run statistics: the commissioning date edited on its dialog and sent to the device.</summary>
Public Class RunStatisticsJobTests

    <Fact>
    Public Sub CommissioningDate_IsSentAsTwoDigitYearMonthAndDay()
        Using sim = StartDevice("--login", "ENG=7"), closer As New DialogCloser() With {.Password = "ENG"}
            Dim domain As Domain = NewDomain()
            Try
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                ' The controller is created and initialized by name, without a tree entry or a
                ' main window.
                Dim controller = DirectCast(domain.CreateController("MeterRunStatisticsController", TreeViewCollection.TreeViewLoadType.Metering), Basler.IXSATRO.IEM_2020.MeterRunStatisticsController)
                controller.Initialize(domain, "", "Run Statistics", "MeterRunStatistics", "MeterRunStatisticsController")
                DirectCast(controller.View, Form).Show()
                Pump()
                ' The user picks 4 March 2031 on the dialog and uploads it.
                ' If the upload fails the dialog stays open: it is closed after 10 s so the test ends.
                Dim edit As New Timer With {.Interval = 200}
                Dim ticks As Integer = 0
                ' The dialog blocks the click call below, so this timer works on it from inside
                ' that call. On the first tick with the dialog visible, it sets the date and posts
                ' the upload click. From tick 51 on, about 10 s at 200 ms per tick, it closes the
                ' dialog and records that.
                AddHandler edit.Tick, Sub()
                                          Dim editor = Application.OpenForms.OfType(Of Basler.IXSATRO.IEM_2020.MeterComDateEditor)().FirstOrDefault()
                                          If editor Is Nothing OrElse Not editor.Visible Then Return
                                          ticks += 1
                                          If ticks = 1 Then
                                              DirectCast(editor.Controls.Find("uiComDate", True).First(), DateTimePicker).Value = New Date(2031, 3, 4)
                                              Dim upload As Button = DirectCast(editor.Controls.Find("uiUploadData", True).First(), Button)
                                              editor.BeginInvoke(New Action(AddressOf upload.PerformClick))
                                          ElseIf ticks > 50 Then
                                              closer.Texts.Add("editor left open")
                                              editor.Close()
                                          End If
                                      End Sub
                edit.Start()
                ' Opens the dialog; the call returns once the timer's upload or its time-out
                ' closes the dialog.
                controller.uiEditComDate_Click()
                edit.Dispose()
                ' The click handler logs and swallows its errors: a dialog that never opened is named as such.
                Assert.True(ticks > 0, "the commissioning date dialog did not open")
                Assert.False(closer.Texts.Contains("editor left open"), String.Join(" | ", closer.Texts))
                ' The year is sent as two digits, then the month and the day, each read back
                ' big-endian from its own key.
                Assert.Equal({31UI, 3UI, 4UI}, {786452UI, 786450UI, 786451UI}.Select(Function(k) UInt(sim.Device.GetValue(k))).ToArray())
                DirectCast(controller.View, Form).Close()
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
            End Try
        End Using
    End Sub

    ''' <summary>The dialog given a date that does not exist (all zeros) still sends the date the user picks.</summary>
    <Fact>
    Public Sub CommissioningDate_PickedAfterADateThatDoesNotExist_IsSent()
        Using sim = StartDevice("--login", "ENG=7"), closer As New DialogCloser() With {.Password = "ENG"}
            Dim domain As Domain = NewDomain()
            Try
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                Using editor As New Basler.IXSATRO.IEM_2020.MeterComDateEditor()
                    ' Year, month and day start at zero, a date that cannot exist.
                    editor.Initialize(0, 0, 0, domain)
                    editor.Show()
                    DirectCast(editor.Controls.Find("uiComDate", True).First(), DateTimePicker).Value = New Date(2031, 3, 4)
                    ' Clicked directly, because the editor is shown modeless here and the click
                    ' runs on the test's thread.
                    DirectCast(editor.Controls.Find("uiUploadData", True).First(), Button).PerformClick()
                    Pump()
                End Using
                Assert.Equal({31UI, 3UI, 4UI}, {786452UI, 786450UI, 786451UI}.Select(Function(k) UInt(sim.Device.GetValue(k))).ToArray())
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub RunStatistics_EditedStartsAndRunTime_AreSentWithTheRunTimeInMinutes()
        Using sim = StartDevice("--login", "ENG=7"), closer As New DialogCloser() With {.Password = "ENG"}
            Dim domain As Domain = NewDomain()
            Try
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                Dim controller = DirectCast(domain.CreateController("MeterRunStatisticsController", TreeViewCollection.TreeViewLoadType.Metering), Basler.IXSATRO.IEM_2020.MeterRunStatisticsController)
                controller.Initialize(domain, "", "Run Statistics", "MeterRunStatistics", "MeterRunStatisticsController")
                DirectCast(controller.View, Form).Show()
                Pump()
                ' The user types 42 starts, 12 h 30 min of run time and 250 h to maintenance (into the box in use), uploads and closes the dialog.
                Dim edit As New Timer With {.Interval = 200}
                Dim ticks As Integer = 0
                AddHandler edit.Tick, Sub()
                                          Dim editor = Application.OpenForms.OfType(Of Basler.IXSATRO.IEM_2020.MeterRunStatisticsEditor)().FirstOrDefault()
                                          If editor Is Nothing OrElse Not editor.Visible OrElse Not editor.Enabled Then Return
                                          ticks += 1
                                          If ticks = 1 Then
                                              ' Hours and minutes go into separate boxes; the
                                              ' device receives the total run time in minutes.
                                              For Each pair In {({"uiNumberOfStarts", "42"}), ({"uiTotalTimeHr", "12"}), ({"uiTotalTimeMin", "30"}), ({"uiHrsTilMntnce", "250"})}
                                                  DirectCast(editor.Controls.Find(pair(0), True).First(), Basler.IXSATRO.CustomControls.INumericControl).Text = pair(1)
                                              Next
                                              Dim upload As Button = DirectCast(editor.Controls.Find("uiUploadData", True).First(), Button)
                                              editor.BeginInvoke(New Action(AddressOf upload.PerformClick))
                                          ElseIf ticks = 3 OrElse ticks > 50 Then
                                              editor.Close()
                                          End If
                                      End Sub
                edit.Start()
                controller.uiEditRunStats_Click()
                edit.Dispose()
                ' 42 starts, run time 12 × 60 + 30 = 750 minutes, and 250 hours to maintenance.
                Assert.Equal({42UI, 750UI, 250UI}, {786455UI, 786486UI, 786447UI}.Select(Function(k) UInt(sim.Device.GetValue(k))).ToArray())
                DirectCast(controller.View, Form).Close()
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
            End Try
        End Using
    End Sub

    ''' <summary>A UINT32 key's value as the device holds it (big-endian).</summary>
    Private Shared Function UInt(bytes As Byte()) As UInteger
        ' Folds the bytes most significant first: {0, 0, 2, 238} gives ((0 × 256 + 0) × 256 + 2) ×
        ' 256 + 238 = 750. An empty array gives 0, and with more than four bytes the first ones
        ' are shifted out of the 32-bit result.
        Return bytes.Aggregate(0UI, Function(acc, b) (acc << 8) Or b)
    End Function

End Class

''' <summary>Device security setup and the style number screen.</summary>
Public Class SecurityAndStyleJobTests

    <Fact>
    Public Sub Security_OfflineLogonWithTheFilesOemPassword_ListsThePasswordsUpToOem()
        Using closer As New DialogCloser() With {.Password = "OEM"}
            Dim domain As Domain = NewDomain()
            Dim controller = OpenScreen(domain, "Device Security Setup")
            Assert.IsType(Of Basler.IXSATRO.IEM_2020.SecurityController)(controller)
            ' Each row is joined as level=password and sorted, so the comparison ignores list
            ' order.
            Dim rows = Find(Of ListView)(controller, "uiPasswordLevels").Items.Cast(Of ListViewItem)().
                Select(Function(i) i.SubItems(0).Text & "=" & i.SubItems(1).Text).OrderBy(Function(r) r).ToArray()
            Assert.Equal({"OEM=OEM", "Operator=OP", "Settings=SET"}, rows)
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub StyleNumber_ModemOption_WarnsAndChangesTheStyleCharacter()
        Using closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.ProgramData.InTestMode = False
            Dim controller = OpenScreen(domain, "Style Number")
            ' Modem_1 is searched for through all nested controls, and the first ComboBox among
            ' the matches is taken.
            Dim modem = DirectCast(controller.View, Control).Controls.Find("Modem_1", True).OfType(Of ComboBox)().First()
            ' Choosing N shows a warning about the modem port and writes the new character into
            ' the file's style number.
            modem.SelectedItem = "N"
            Pump()
            Assert.Contains(closer.Texts, Function(t) t.StartsWith("Internal Dial-Out Modem Port Change"))
            Assert.Equal("IEM-2020-A0ARNN", domain.StyleNumber(SettingsCollection.SettingCollectionTypeEnum.SettingsFile))
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

End Class

''' <summary>File > Print Preview of the settings: every printable screen of the settings tree in the report.</summary>
Public Class PrintJobTests

    <Fact>
    Public Sub Settings_PrintPreview_ShowsTheScreensWithTheFilesValues()
        Dim csv As String = Path.Combine(Path.GetTempPath(), "iem-" & Guid.NewGuid().ToString("N") & ".csv")
        Dim domain As Domain = OpenNew()
        Using New DialogCloser()
            domain.SaveSetting("crankGroup.cycleCrankTime", "12")
            ' The preview is modal: once shown, Include Settings is checked and the pages exported (as its Export button does), then it is closed.
            Dim closePreview As New Timer With {.Interval = 200}
            ' The handler stops its timer as soon as a preview is visible, so it acts only once.
            AddHandler closePreview.Tick, Sub()
                                              Dim preview = Application.OpenForms.OfType(Of SettingsPrintPreview)().FirstOrDefault(Function(f) f.Visible)
                                              If preview Is Nothing Then Return
                                              closePreview.Stop()
                                              DirectCast(preview.Controls.Find("uiIncludeSettings", True).First(), DevExpress.XtraEditors.CheckEdit).Checked = True
                                              ' The pages are exported to CSV through the print
                                              ' control's printing system, after settings are
                                              ' included.
                                              preview.Controls.Find("PrintControl1", True).OfType(Of DevExpress.XtraPrinting.Control.PrintControl)().First().PrintingSystem.ExportToCsv(csv)
                                              preview.Close()
                                          End Sub
            Try
                closePreview.Start()
                ' Print shows the preview modally, so this call returns after the timer's handler
                ' closes it.
                domain.ProcessShellCommand(ShellCommands.Command.Print)
                ' The exporter places cells in columns by position: runs of empty cells are dropped here.
                Dim lines As String() = System.IO.File.ReadAllLines(csv).Select(Function(l) Text.RegularExpressions.Regex.Replace(l, ",+", ",")).ToArray()
                ' Each screen appears on a line holding its tree path, a comma and its name, once
                ' runs of commas are collapsed. A nested path joins its levels with " | ".
                For Each screen As String In {"General Settings,Clock Setup", "Communications,Dial-Out Modem", "System Parameters,Crank Settings",
                                              "Alarm Configuration,Pre-Alarms", "Alarm Configuration | Configurable Protection,Configurable Protection #8",
                                              "Programmable Logic,Logic Timers"}
                    Assert.Contains(screen, lines)
                Next
                ' The file's 12 appears with its unit beside its label, so the printed value comes
                ' from the file.
                Assert.Contains(lines, Function(l) l.Contains(",Cycle Crank Time :  ,12 s,"))
                ' The security screen asks for a log-on and is left out.
                Assert.DoesNotContain(lines, Function(l) l.Contains("Device Security Setup"))
            Finally
                closePreview.Dispose()
                domain.MainView.Close()
                If System.IO.File.Exists(csv) Then System.IO.File.Delete(csv)
            End Try
        End Using
    End Sub

End Class

''' <summary>The clock screen's radio groups, each bound to its setting by the checked button's index.</summary>
Public Class ClockJobTests

    <Fact>
    Public Sub ClockSetup_TimeReferenceAndClockNotSet_ShowAndSaveTheirSettings()
        Using New DialogCloser()
            Dim domain As Domain = NewDomain()
            ' Time reference 1 is shown as the UTC button checked.
            domain.SaveSetting("clockGroup.TimeReference", "1")
            Dim clock = OpenScreen(domain, "Clock Setup")
            Dim utc = Find(Of RadioButton)(clock, "uiUtc")
            Assert.Equal({"UTC", "True"}, {utc.Text, utc.Checked.ToString()})
            Assert.True(Find(Of RadioButton)(clock, "uiClockNotSetDisable").Checked)
            ' Local is the first button in its group, so clicking it saves 0; enabling
            ' clock-not-set saves 1.
            Click(Find(Of RadioButton)(clock, "uiLocal"))
            Click(Find(Of RadioButton)(clock, "uiClockNotSetEnable"))
            Assert.Equal({"0", "1"}, {domain.GetSettingValue("clockGroup.TimeReference"), domain.GetSettingValue("clockGroup.ClockNotSet")})
            DirectCast(clock.View, Form).Close()
        End Using
    End Sub

End Class
