Imports System.IO
Imports Basler.IXSATRO.CustomControls

''' <summary>
''' More of the BE1-11's screens opened from the settings tree (BaseMainMDIViewController.OpenNewView's path), each with
''' the rule its controller adds; primary units through the domain's CT/VT ratios; the binary-point CSV export.
''' </summary>
Public Class ScreenTests

    Private Shared Function NewStarted() As Domain
        Dim domain As Domain = NewDomain()
        domain.BaseStartup()
        domain.ProgramData.InTestMode = False
        Return domain
    End Function

    Private Shared Sub Close(controller As BaseController)
        DirectCast(controller.View, Form).Close()
    End Sub

    <Fact>
    Public Sub VoltsPerHertz24_TheModeOpensTheTimingSettingsAndDrawsTheCurve_TheAlarmShowsPrimaryThroughThePhaseVt()
        Using New DialogCloser()
            Dim domain As Domain = NewStarted()
            domain.SaveSetting("ThreePhaseBus1.PtPrimary", "100")
            Dim controller = JobTests.OpenScreen(domain, "Volts per Hertz (24)")
            Assert.False(Find(Of Control)(controller, "uiITPickup").Enabled)
            Assert.False(Find(Of Control)(controller, "uiDTTime2").Enabled)
            ' Disabled, the alarm threshold alone shows its primary value: 1.05 x the phase VT ratio 100.
            Assert.Equal(105, Val(Find(Of NumericTextBoxAndLabel)(controller, "uiAlarmThreshold").AltText))
            Close(controller)

            domain.SaveSetting("_24.Mode.Group0", "1")
            controller = JobTests.OpenScreen(domain, "Volts per Hertz (24)")
            Assert.True(Find(Of Control)(controller, "uiITPickup").Enabled)
            Assert.True(Find(Of Control)(controller, "uiDTTime2").Enabled)
            Dim graph = Find(Of ZedGraph.ZedGraphControl)(controller, "uiGraph")
            Assert.True(graph.GraphPane.CurveList.Count > 0)
            Close(controller)
        End Using
    End Sub

    <Fact>
    Public Sub FuseLoss60FL_TheApplicationNamesTheBlockedElements_PowerBlockingNotInTheTransformer()
        Using New DialogCloser()
            Dim domain As Domain = NewStarted()
            Dim controller = JobTests.OpenScreen(domain, "Fuse Loss (60FL)")
            ' Feeder: power blocking offered, for the 32; phase blocking names 25, 27 and 59.
            Assert.True(Find(Of Control)(controller, "uiBlockPowerPF").Enabled)
            Assert.EndsWith("(32)", Find(Of Control)(controller, "uiBlockPowerPF").Text)
            Assert.EndsWith("(25, 27, 59)", Find(Of Control)(controller, "uiBlockPhase").Text)
            Close(controller)

            ' Transformer with the 21 option (style character 15 "B"): no power blocking; impedance blocking names the 21.
            domain.SaveSetting("StyleNumber.StyleNumber", "BE1-11tT1E1N1P0B0N000")
            controller = JobTests.OpenScreen(domain, "Fuse Loss (60FL)")
            Assert.False(Find(Of Control)(controller, "uiBlockPowerPF").Enabled)
            Assert.EndsWith("(21)", Find(Of Control)(controller, "uiBlockImpedance").Text)
            Close(controller)
        End Using
    End Sub

    <Fact>
    Public Sub DirectionalGround67N_LoadEncroachmentOpensWithTheModeAndDrawsItsLines_NotInTheMotorApplication()
        Using New DialogCloser()
            Dim domain As Domain = NewStarted()
            Dim controller = JobTests.OpenScreen(domain, "Directional Ground (67-1)")
            ' Feeder: the 51 load encroachment group and its graph show; disabled, its settings are shut.
            Assert.Equal("67N-1 Polarization Method(s)", Find(Of Control)(controller, "uiPolarizationGroup").Text)
            Assert.True(Find(Of Control)(controller, "ui51LESettingGroup").Visible)
            Assert.False(Find(Of Control)(controller, "uiMinFwdLoadZ").Enabled)
            Close(controller)

            ' Enabled: its settings open and the forward and reverse load lines are drawn.
            domain.SaveSetting("_67N.Mode.Group0", "1")
            controller = JobTests.OpenScreen(domain, "Directional Ground (67-1)")
            Assert.True(Find(Of Control)(controller, "uiMinFwdLoadZ").Enabled)
            Dim graph = Find(Of ZedGraph.ZedGraphControl)(controller, "ui51LEGraph")
            Assert.Equal({"Forward Line", "Reverse Line"}, graph.GraphPane.CurveList.Select(Function(c) c.Label.Text).ToArray())
            Close(controller)

            ' Motor: no load encroachment.
            domain.SaveSetting("StyleNumber.StyleNumber", "BE1-11mM1E1N1P0A0N000")
            controller = JobTests.OpenScreen(domain, "Directional Ground (67-1)")
            Assert.False(Find(Of Control)(controller, "ui51LESettingGroup").Visible)
            Close(controller)
        End Using
    End Sub

    <Fact>
    Public Sub BreakerFailure50BF_TheModeOpensThePickups_TheCtSourceOnlyWithASecondCtSet()
        Using New DialogCloser()
            Dim domain As Domain = NewStarted()
            Dim controller = JobTests.OpenScreen(domain, "Breaker Failure (50BF)")
            Assert.False(Find(Of Control)(controller, "uiPhasePickupGroup").Enabled)
            Assert.True(Find(Of Control)(controller, "uiModePanel").Enabled)
            Close(controller)

            domain.SaveSetting("_50BF.Mode.Group0", "1")
            controller = JobTests.OpenScreen(domain, "Breaker Failure (50BF)")
            Assert.True(Find(Of Control)(controller, "uiPhasePickupGroup").Enabled)
            Assert.False(Find(Of Control)(controller, "uiSource").Enabled)
            Close(controller)

            domain.SaveSetting("StyleNumber.StyleNumber", "BE1-11fF2E1N1P0A0N000")
            controller = JobTests.OpenScreen(domain, "Breaker Failure (50BF)")
            Assert.True(Find(Of Control)(controller, "uiSource").Enabled)
            Close(controller)
        End Using
    End Sub

    <Fact>
    Public Sub PrimaryUnits_The50PickupShowsPhaseOrGroundCtRatioTimesTheSetting()
        Using New DialogCloser()
            Dim domain As Domain = NewStarted()
            domain.SaveSetting("ThreePhaseBus1.CtPrimary", "80")
            domain.SaveSetting("System_Configure.GroundCT", "20")
            domain.SaveSetting("_501.Mode.Group0", "1")
            domain.SaveSetting("_501.Pickup.Group0", "2")
            ' A phase mode: circuit 1's phase CT (IA).
            Dim controller = JobTests.OpenScreen(domain, "Instantaneous Overcurrent (50-1)")
            Assert.Equal(160, Val(Find(Of NumericTextBoxAndLabel)(controller, "Pickup").AltText))
            Close(controller)

            ' The ground mode: circuit 1's ground CT (IGT1).
            domain.SaveSetting("_501.Mode.Group0", "7")
            controller = JobTests.OpenScreen(domain, "Instantaneous Overcurrent (50-1)")
            Assert.Equal(40, Val(Find(Of NumericTextBoxAndLabel)(controller, "Pickup").AltText))
            Close(controller)
        End Using
    End Sub

    <Fact>
    Public Sub BinaryPointExport_WritesAFileAnApplication_WithoutReservedPointsOrThoseItsManualLeavesOut()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "be111bp-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Try
            Using closer As New DialogCloser()
                Dim domain As Domain = NewStarted()
                ' The save dialog is answered as a user would: the file name typed in, Save pressed.
                closer.FileName = Path.Combine(folder, "points.csv")
                domain.TestMethods.Single(Function(t) t.Name = "Generate All Binary Points Manual Data").Test.Invoke(Nothing, Nothing)
                ' Its closing message was answered.
                Assert.Single(closer.Texts)
            End Using
            Dim feeder = File.ReadAllLines(Path.Combine(folder, "points_F.csv"))
            Dim transformer = File.ReadAllLines(Path.Combine(folder, "points_T.csv"))
            ' Sorted by description; the first column is the point's place in BPI order.
            Dim descriptions = feeder.Select(Function(l) l.Substring(l.IndexOf(","c) + 1)).ToList()
            Assert.Equal(descriptions.OrderBy(Function(d) d).ToList(), descriptions)
            Assert.Contains("0,EXPANDEDCONTACTINPUTS IN10", feeder)
            Assert.DoesNotContain(feeder, Function(l) l.EndsWith(",Reserved"))
            Assert.DoesNotContain("52,87 TRIP", feeder)
            Assert.Contains("52,87 TRIP", transformer)
            Assert.Equal(5, Directory.GetFiles(folder, "points_*.csv").Length)
        Finally
            Directory.Delete(folder, True)
        End Try
    End Sub

    <Fact>
    Public Sub ThroughFault51TF_EnabledTheCurveIsDrawnPieceByPieceFromItsThresholds()
        Using New DialogCloser()
            Dim domain As Domain = NewStarted()
            Dim controller = JobTests.OpenScreen(domain, "Through Fault (51TF)")
            Assert.Equal("51TF Element", Find(Of Control)(controller, "GroupBox").Text)
            Assert.False(Find(Of Control)(controller, "ZedGraph").Enabled)
            Close(controller)

            ' Enabled: K/(M-1)^N with piece 1 (threshold 2, N 2, K 1000) up to piece 2's threshold 10 (N 1, K 100); piece 3 is off.
            domain.SaveSetting("_51TF.Mode.Group0", "1")
            controller = JobTests.OpenScreen(domain, "Through Fault (51TF)")
            Dim graph = Find(Of ZedGraph.ZedGraphControl)(controller, "ZedGraph")
            Assert.True(graph.Enabled)
            Dim points = graph.GraphPane.CurveList(0).Points
            Assert.True(points.Count > 100)
            For i As Integer = 0 To points.Count - 1
                Dim p = points(i)
                Dim expected As Double = If(p.X >= 10, 100 / (p.X - 1), 1000 / (p.X - 1) ^ 2)
                Assert.True(p.X >= 2 AndAlso Math.Abs(p.Y - expected) < 0.000001, p.ToString())
            Next
            Close(controller)
        End Using
    End Sub

    <Fact>
    Public Sub MotorElements48And49TC_TheModeOpensTheSettings_49TCDrawsTheStandardOrIecCurves()
        Using New DialogCloser()
            Dim domain As Domain = NewStarted()
            Dim controller = JobTests.OpenScreen(domain, "Incomplete Sequence (48)")
            Assert.False(Find(Of Control)(controller, "TimeDelay").Enabled)
            Close(controller)
            domain.SaveSetting("_48.Mode.Group0", "1")
            controller = JobTests.OpenScreen(domain, "Incomplete Sequence (48)")
            Assert.True(Find(Of Control)(controller, "TimeDelay").Enabled)
            Close(controller)

            ' 49TC standard curve: its time dial opens, the IEC settings stay shut; no remote RTD module, no RTD biasing.
            domain.SaveSetting("_49TC.Mode.Group0", "1")
            controller = JobTests.OpenScreen(domain, "Thermal Curve (49TC)")
            Assert.True(Find(Of Control)(controller, "StandardCurveTD").Enabled)
            Assert.False(Find(Of Control)(controller, "IECTimeConstant").Enabled)
            Assert.False(Find(Of Control)(controller, "RTDBiasing").Enabled)
            Dim graph = Flatten(DirectCast(controller.View, Control)).OfType(Of ZedGraph.ZedGraphControl)().Single()
            Assert.Equal("49TC Standard Curve", graph.GraphPane.Title.Text)
            Assert.True(graph.GraphPane.CurveList.Single().Points.Count > 100)
            Close(controller)

            ' IEC curves with a remote RTD module: the time dial shuts, the IEC settings and RTD biasing open; cold and hot curves drawn.
            domain.SaveSetting("_49TC.Mode.Group0", "2")
            domain.SaveSetting("Remote_Module_1.Enable_Module", "1")
            controller = JobTests.OpenScreen(domain, "Thermal Curve (49TC)")
            Assert.False(Find(Of Control)(controller, "StandardCurveTD").Enabled)
            Assert.True(Find(Of Control)(controller, "IECTimeConstant").Enabled)
            Assert.True(Find(Of Control)(controller, "RTDBiasing").Enabled)
            Assert.False(Find(Of Control)(controller, "RTDSource").Enabled)
            graph = Flatten(DirectCast(controller.View, Control)).OfType(Of ZedGraph.ZedGraphControl)().Single()
            Assert.Equal({"IEC Cold Curve", "IEC Hot Curve"}, graph.GraphPane.CurveList.Select(Function(c) c.Label.Text).ToArray())
            Assert.True(graph.GraphPane.CurveList(0).Points.Count > 100)
            Close(controller)
        End Using
    End Sub

    <Fact>
    Public Sub RemoteModules_AModuleOpensItsCommunicationSettings_AndItsAnalogInputsWithTheRangeOfTheInputType()
        Using New DialogCloser()
            Dim domain As Domain = NewStarted()
            Dim controller = JobTests.OpenScreen(domain, "Remote Module Setup")
            Assert.False(Find(Of Control)(controller, "RTDModule1CommType").Enabled)
            Close(controller)
            ' Neither module on: no RTD types to set.
            controller = JobTests.OpenScreen(domain, "Remote RTD Types")
            Assert.Contains("no Remote RTD Modules are enabled", DirectCast(controller.View, BaseView).FunctionDisabledMessage.ErrorMessage)
            Close(controller)
            ' Module 1 off: its analog input and output screens say so.
            For Each screen In {"Remote Analog Input 1", "Remote Analog Output 1"}
                controller = JobTests.OpenScreen(domain, screen)
                Assert.Contains("Remote RTD Module 1 is disabled", DirectCast(controller.View, BaseView).FunctionDisabledMessage.ErrorMessage)
                Close(controller)
            Next

            domain.SaveSetting("Remote_Module_1.Enable_Module", "1")
            domain.SaveSetting("RemAnalogInput1.Type", "1")
            controller = JobTests.OpenScreen(domain, "Remote Module Setup")
            Assert.True(Find(Of Control)(controller, "RTDModule1CommType").Enabled)
            Assert.True(Find(Of Control)(controller, "RTDModule1_485Address").Enabled)
            Assert.False(Find(Of Control)(controller, "RTDModule2CommType").Enabled)
            Close(controller)
            ' Module 1 alone: its RTD types open, module 2's stay shut.
            controller = JobTests.OpenScreen(domain, "Remote RTD Types")
            Assert.True(Find(Of Control)(controller, "RTDModule1RTD12Type").Enabled)
            Assert.False(Find(Of Control)(controller, "RTDModule2RTD1Type").Enabled)
            Close(controller)
            ' A current input: its current range opens, the voltage range shuts.
            controller = JobTests.OpenScreen(domain, "Remote Analog Input 1")
            Assert.Null(DirectCast(controller.View, BaseView).FunctionDisabledMessage)
            Assert.True(Find(Of Control)(controller, "RangeSetupCurrMin").Enabled)
            Assert.False(Find(Of Control)(controller, "RangeSetupVoltMax").Enabled)
            Close(controller)
            ' Its analog output may carry module 1's RTDs, not module 2's, a second CT set's current or the motor's thermal capacity.
            controller = JobTests.OpenScreen(domain, "Remote Analog Output 1")
            Assert.Equal({"Phase A Current", "Module 1 RTD 1"}, Find(Of BaslerComboBoxAndLabel)(controller, "OutputSetupParam").Items.Cast(Of Object)().Select(Function(i) i.ToString()).ToArray())
            Close(controller)
        End Using
    End Sub

    <Fact>
    Public Sub Dnp_ShutWithoutADnpStyle_ThePortOverRs485WarnsWhileARemoteModuleUsesIt_TheMapsAndScalingListTheirPoints()
        Using closer As New DialogCloser()
            Dim domain As Domain = NewStarted()
            Dim controller = JobTests.OpenScreen(domain, "DNP")
            Assert.False(Find(Of Control)(controller, "PhysicalPort").Enabled)
            Close(controller)

            ' DNP over Ethernet, no RS-485 option: the port choice opens.
            domain.SaveSetting("StyleNumber.StyleNumber", "BE1-11fF1E1N3P0A0N000")
            domain.SaveSetting("Remote_Module_1.Enable_Module", "1")
            domain.SaveSetting("Remote_Module_1.Comm_Type", "1")
            controller = JobTests.OpenScreen(domain, "DNP")
            controller.ViewActive = True
            Assert.True(Find(Of Control)(controller, "Port").Enabled)
            Assert.True(Find(Of Control)(controller, "PhysicalPort").Enabled)
            Assert.Empty(closer.Texts)
            Find(Of BaslerComboBoxAndLabel)(controller, "PhysicalPort").SelectedIndex = 1
            Pump()
            Assert.Single(closer.Texts)
            Close(controller)

            ' Binary input mapping: IN1 and IN2 mapped; the programmable alarm left to map shows its user label.
            domain.SaveSetting("UserProgrammableLabels.ProgrammableAlarm1_Name", "FEEDER TRIP")
            controller = JobTests.OpenScreen(domain, "DNP Binary Input Mapping")
            Dim source = Find(Of ListView)(controller, "uiSourceList")
            Assert.Equal("FEEDER TRIP", source.Items.Cast(Of ListViewItem)().Single().SubItems(1).Text)
            Close(controller)

            ' Analog input mapping: IA mapped, IB and IC left to map; shut again without a DNP style.
            controller = JobTests.OpenScreen(domain, "DNP Analog Input Mapping")
            source = Find(Of ListView)(controller, "uiSourceList")
            Assert.Equal(2, source.Items.Count)
            Assert.True(source.Enabled)
            Close(controller)
            ' Analog input scaling: each point with its factor from the stored list.
            domain.SaveSetting("DNPDefaultAIScalingFactor", "0:1,1:1,2:0.5")
            controller = JobTests.OpenScreen(domain, "DNP Analog Input Scaling")
            source = Find(Of ListView)(controller, "uiSourceList")
            Assert.Equal(3, source.Items.Count)
            Assert.Contains(source.Items(2).SubItems.Cast(Of ListViewItem.ListViewSubItem)(), Function(s) s.Text.Contains("0.5"))
            Close(controller)
            domain.SaveSetting("StyleNumber.StyleNumber", "BE1-11fF1E1N1P0A0N000")
            For Each screen In {"DNP Analog Input Mapping", "DNP Analog Input Scaling"}
                controller = JobTests.OpenScreen(domain, screen)
                Assert.False(Find(Of ListView)(controller, "uiSourceList").Enabled)
                Close(controller)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub Iec61850_TheControlDefaultsScreenNamesItsCtlggio_AndTheStyleFixesEach81ElementsKind()
        Using New DialogCloser()
            Dim domain As Domain = NewStarted()
            Dim controller = JobTests.OpenScreen(domain, "IEC 61850 CTLGGIO 1 Defaults")
            Assert.Equal("CTLGGIO1 Default Values", Find(Of Control)(controller, "DefaultGroup").Text)
            Assert.Contains(Flatten(DirectCast(controller.View, Control)).OfType(Of Label)(), Function(l) l.Text.Contains("not sent to the device with Logic"))
            Close(controller)

            ' A 61850 style fixes each 81 element's kind: 81-1 of a feeder is under frequency only.
            domain.SaveSetting("StyleNumber.StyleNumber", "BE1-11fF1E1N5P0A0N000")
            domain.SaveSetting("_811.Mode.Group0", "2")
            controller = JobTests.OpenScreen(domain, "Frequency (81-1)")
            Dim mode = Find(Of BaslerComboBoxAndLabel)(controller, "Mode")
            Assert.Equal({"Disabled", "Under"}, mode.Items.Cast(Of Object)().Select(Function(i) i.ToString()).ToArray())
            Assert.Equal(1, mode.SelectedIndex)
            Close(controller)
        End Using
    End Sub

    <Fact>
    Public Sub Summaries_AnElementsLedFollowsItsModeAndPickups_RemoteAnalogInputsShowWithARemoteModule()
        Using New DialogCloser()
            Dim domain As Domain = NewStarted()
            Dim controller = JobTests.OpenScreen(domain, "Protection Summary")
            ' 24 disabled with its pickups set: unused.
            Assert.Equal(SummaryLEDState.SummaryLEDStates.Unused, Find(Of SummaryLEDAndLabel)(controller, "ui24LED").SummaryLEDState)
            Close(controller)

            domain.SaveSetting("_24.Mode.Group0", "1")
            controller = JobTests.OpenScreen(domain, "Protection Summary")
            Assert.Equal(SummaryLEDState.SummaryLEDStates.Green, Find(Of SummaryLEDAndLabel)(controller, "ui24LED").SummaryLEDState)
            Close(controller)

            ' The remote analog inputs summary shows its inputs only while a remote module is on.
            controller = JobTests.OpenScreen(domain, "Remote Analog Inputs Summary")
            Assert.False(Find(Of Control)(controller, "uiRemAnalogInputsGroup").Visible)
            Close(controller)
            domain.SaveSetting("Remote_Module_2.Enable_Module", "1")
            controller = JobTests.OpenScreen(domain, "Remote Analog Inputs Summary")
            Assert.True(Find(Of Control)(controller, "uiRemAnalogInputsGroup").Visible)
            Close(controller)
        End Using
    End Sub

    <Fact>
    Public Sub Overcurrent50_2_SetOnItsOwnScreen_LightsItsSummaryLedWithTheModesShortName_BlueWithTheModeOff()
        Using New DialogCloser()
            Dim domain As Domain = NewStarted()
            ' 50-2 from its tree row, as the settings tree opens it: 3 Phase and a pickup go to 50-2's settings.
            Dim controller = JobTests.OpenScreen(domain, "Instantaneous Overcurrent (50-2)")
            controller.ViewActive = True
            Dim mode = Find(Of BaslerComboBoxAndLabel)(controller, "Mode")
            mode.SelectedIndex = mode.Items.Cast(Of Object)().Select(Function(i) i.ToString()).ToList().IndexOf("3 Phase")
            Pump()
            TypeInto(Find(Of NumericTextBoxAndLabel)(controller, "Pickup"), "5")
            Assert.Equal("5", domain.GetSettingValue("_502.Pickup.Group0"))
            Dim summary = JobTests.OpenScreen(domain, "Current Protection Summary")
            Assert.Equal(SummaryLEDState.SummaryLEDStates.Enabled, Find(Of SummaryLEDAndLabel)(summary, "ui50_2LED").SummaryLEDState)
            Assert.Equal("3ph", Find(Of Control)(summary, "ui50_2Mode").Text)
            Close(summary)

            ' The mode off, its pickup still set: blue, as the legend's "Disabled by Mode, Setting Enabled".
            mode.SelectedIndex = 0
            Pump()
            summary = JobTests.OpenScreen(domain, "Current Protection Summary")
            Assert.Equal(SummaryLEDState.SummaryLEDStates.ModeDisabled_SettingEnabled, Find(Of SummaryLEDAndLabel)(summary, "ui50_2LED").SummaryLEDState)
            Close(summary)
            Close(controller)
        End Using
    End Sub

    <Fact>
    Public Sub Summaries_EverySummaryShowsEachElementsLed_NoneInError()
        Using New DialogCloser()
            Dim domain As Domain = NewStarted()
            ' Each summary of the tree through its controller: an element whose rows are missing paints its LED red or its mode "**ERROR**".
            Dim inError As New List(Of String)
            For Each item In domain.Dac.SettingsTreeView.Values.Where(Function(t) t.TreeAddress.StartsWith("3."))
                Dim controller = JobTests.OpenScreen(domain, item)
                ' Without a summary controller the LEDs keep the designer's states, whatever the settings.
                If TypeOf controller IsNot BaseSummaryController Then inError.Add(item.TreeNodeName & ": no summary controller")
                inError.AddRange(Flatten(DirectCast(controller.View, Control)).Where(Function(c) (TypeOf c Is SummaryLEDAndLabel AndAlso c.BackColor = Color.Red) OrElse c.Text = "**ERROR**").Select(Function(c) item.TreeNodeName & ": " & c.Name))
                Close(controller)
            Next
            Assert.Empty(inError)
        End Using
    End Sub

    <Fact>
    Public Sub MotorCurves_LockedRotorLogTimes_RtdBiasInTheSystemUnits_UserCurvesBAndCWithTheirVoltages()
        Using New DialogCloser()
            Dim domain As Domain = NewStarted()
            Dim graphOf = Function(c As BaseController) Flatten(DirectCast(c.View, Control)).OfType(Of ZedGraph.ZedGraphControl)().First().GraphPane
            Dim controller = JobTests.OpenScreen(domain, "Locked Rotor Curve (49TC)")
            Assert.Equal("49TC Locked Rotor Curve", DirectCast(controller.View, Form).Text)
            Assert.Equal(ZedGraph.AxisType.Log, graphOf(controller).YAxis.Type)
            Close(controller)

            ' RTD bias: degrees Fahrenheit (English, the default) from the device's 0-250 C range, or Celsius in metric.
            controller = JobTests.OpenScreen(domain, "RTD Bias Curve (49TC)")
            Assert.Equal("Degrees Fahrenheit", graphOf(controller).XAxis.Title.Text)
            Close(controller)
            domain.SaveSetting("System_Configure.SystemUnits", "1")
            controller = JobTests.OpenScreen(domain, "RTD Bias Curve (49TC)")
            Assert.Equal("Degrees Celsius", graphOf(controller).XAxis.Title.Text)
            Close(controller)

            ' User curves: B and C only with their voltage set; with one of them the curve can be copied.
            controller = JobTests.OpenScreen(domain, "User Curves (49TC)")
            Assert.False(Find(Of Control)(controller, "uiCurve2").Enabled)
            Assert.False(Find(Of Control)(controller, "uiCopyCurveTo").Enabled)
            Close(controller)
            domain.SaveSetting("ThermalTableCurveConfig1.CurveBVoltage", "4160")
            controller = JobTests.OpenScreen(domain, "User Curves (49TC)")
            Assert.True(Find(Of Control)(controller, "uiCurve2").Enabled)
            Assert.False(Find(Of Control)(controller, "uiCurve3").Enabled)
            Assert.True(Find(Of Control)(controller, "uiCopyCurveTo").Enabled)
            Close(controller)
        End Using
    End Sub

    <Fact>
    Public Sub AutoSynchronizer25A_PhaseLockOrAnticipatoryShutsTheOthersSettings_APulsedOutputOpensItsWidth()
        Using New DialogCloser()
            Dim domain As Domain = NewStarted()
            Dim controller = JobTests.OpenScreen(domain, "Auto Synchronizer (25A)")
            Assert.True(Find(Of Control)(controller, "SettingsGroupMode").Enabled)
            Assert.False(Find(Of Control)(controller, "SettingsGroupMaxSlip").Enabled)
            Close(controller)

            ' Phase lock loop: the slip settings, not the breaker close timing; continuous outputs have no pulses.
            domain.SaveSetting("_25A.Mode", "1")
            controller = JobTests.OpenScreen(domain, "Auto Synchronizer (25A)")
            Assert.True(Find(Of Control)(controller, "SettingsGroupMaxSlip").Enabled)
            Assert.False(Find(Of Control)(controller, "SettingsGroupBreakerCloseTime").Enabled)
            Assert.False(Find(Of Control)(controller, "FreqGroupFreqPulseWidth").Enabled)
            Close(controller)

            ' Anticipatory with a proportional frequency output: the other way round, and the frequency pulses open.
            domain.SaveSetting("_25A.Mode", "2")
            domain.SaveSetting("_25A.FreqOutputMode", "1")
            controller = JobTests.OpenScreen(domain, "Auto Synchronizer (25A)")
            Assert.False(Find(Of Control)(controller, "SettingsGroupMaxSlip").Enabled)
            Assert.True(Find(Of Control)(controller, "SettingsGroupBreakerCloseTime").Enabled)
            Assert.True(Find(Of Control)(controller, "FreqGroupFreqPulseWidth").Enabled)
            Assert.False(Find(Of Control)(controller, "VoltGroupVoltPulseWidth").Enabled)
            Close(controller)
        End Using
    End Sub

    <Fact>
    Public Sub RemoteModuleElements_AnalogInputProtectionAndTheRTDGroupOpenTheEnabledModulesInputs_49TCConfigOpens()
        Using New DialogCloser()
            Dim domain As Domain = NewStarted()
            ' The 49TC configuration: never shut by the style, its curve voltages shown.
            domain.SaveSetting("ThermalTableCurveConfig1.CurveBVoltage", "120")
            Dim controller = JobTests.OpenScreen(domain, "Thermal Curve Configuration (49TC)")
            Assert.Null(DirectCast(controller.View, BaseView).FunctionDisabledMessage)
            Assert.Equal(120.0, Val(Find(Of NumericTextBoxAndLabel)(controller, "CurveBVoltage").Text))
            Close(controller)

            ' Neither remote module on: the element is shut with the modules' message.
            controller = JobTests.OpenScreen(domain, "Analog Input Protection (AIP-1)")
            Assert.Contains("no Remote RTD Modules are enabled", DirectCast(controller.View, BaseView).FunctionDisabledMessage.ErrorMessage)
            Close(controller)

            ' Module 2 alone: only its four inputs are sources; an enabled mode with the inhibit disabled shuts the inhibit level.
            domain.SaveSetting("Remote_Module_2.Enable_Module", "1")
            domain.SaveSetting("AnalogInputProt1.Mode.Group0", "1")
            controller = JobTests.OpenScreen(domain, "Analog Input Protection (AIP-1)")
            Dim source = DirectCast(Find(Of Control)(controller, "Source"), IComboBox)
            Assert.Equal({"Module 2 Analog Input 1", "Module 2 Analog Input 4"}, {source.Items(0).ToString(), source.Items(3).ToString()})
            Assert.Equal(4, source.Items.Count)
            Assert.True(Find(Of Control)(controller, "InhibitMode").Enabled)
            Assert.False(Find(Of Control)(controller, "InhibitLevel").Enabled)
            Close(controller)

            ' The RTD group's RTDs, one bit each: module 2's open (bit 12 its RTD 1), module 1's stay shut.
            domain.SaveSetting("RTDConfiguration_1.RTD1", "4096")
            controller = JobTests.OpenScreen(domain, "RTD Group Configuration (49RTD-1)")
            Assert.True(Find(Of CheckBox)(controller, "ConfigGroupGroup2RTD1").Checked)
            Assert.True(Find(Of Control)(controller, "ConfigGroupGroup2RTD12").Enabled)
            Assert.False(Find(Of CheckBox)(controller, "ConfigGroupGroup1RTD1").Checked)
            Assert.False(Find(Of Control)(controller, "ConfigGroupGroup1RTD1").Enabled)
            Close(controller)

            domain.SaveSetting("AnalogInputProt1.InhibitMode.Group0", "2")
            controller = JobTests.OpenScreen(domain, "Analog Input Protection (AIP-1)")
            Assert.True(Find(Of Control)(controller, "InhibitLevel").Enabled)
            Close(controller)
        End Using
    End Sub

    <Fact>
    Public Sub RTDInputEditor_ItsGroupTakesTheDialogsCaption_AndItsRangeAndUnitFollowTheSystemUnits()
        Using New DialogCloser()
            Dim domain As Domain = NewStarted()
            ' An edit dialog, opened as the meters open theirs (BaseEditController.Initialize).
            Dim controller As New RTDInputEditorController
            controller.Initialize(domain, "", "RTD Input Editor", False, "RTDInputEditor", "RTDInputEditorController")
            DirectCast(controller.View, Form).Show()
            Pump()
            Dim rtd = Find(Of NumericTextBoxAndLabel)(controller, "uiRTD12")
            ' English units (a new file's): the first range.
            Assert.Equal({"F", "482"}, {rtd.Unit, CStr(rtd.DeviceNumMax)})
            Assert.Equal(DirectCast(controller.View, WeifenLuo.WinFormsUI.Docking.DockContent).TabText, Find(Of Control)(controller, "RTDCalGRP").Text)
            domain.SaveSetting("System_Configure.SystemUnits", "1")
            controller.UpdateViewControls()
            Assert.Equal({"C", "250"}, {rtd.Unit, CStr(rtd.DeviceNumMax)})
            Close(controller)
        End Using
    End Sub

End Class
