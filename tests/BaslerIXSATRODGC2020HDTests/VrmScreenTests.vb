Imports Basler.IXSATRO.Communications

''' <summary>
''' The voltage regulation module (VRM) and exciter screens: settings tree node 7 (setpoints, AVR gains, limiters,
''' loss of sensing, field protection, VRM style number) and metering tree node 7 (VRM control panel, diagnostics,
''' RTD values and status, real-time monitor), each opened as its explorer opens it, on the built database; the control
''' panel and the real-time monitor connected to the device stand-in on 127.0.0.1.
''' </summary>
Public Class VrmScreenTests

    ''' <summary>Opens a screen of the metering tree as the metering explorer does.</summary>
    Private Shared Function OpenMeter(domain As Domain, item As TreeViewCollection.TreeViewItem) As BaseMeterController
        Dim meter = DirectCast(domain.CreateController(item.ControllerName, TreeViewCollection.TreeViewLoadType.Metering), BaseMeterController)
        meter.Initialize(domain, item.ViewNameSuffix, item.TreeNodeName, item.ViewName, item.ControllerName)
        DirectCast(meter.View, Form).Show()
        Pump()
        Return meter
    End Function

    Private Shared Sub Close(controller As BaseController)
        DirectCast(controller.View, Form).Close()
    End Sub

    <Fact>
    Public Sub AvrGains_APresetWritesItsGainsAndLocksThem_CustomUnlocks_AndDroopExcludesLineDrop()
        Using closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            domain.ProgramData.InTestMode = False
            Dim avr = OpenScreen(domain, "AVR Gains")
            ' A new file's gain option is Custom (the last item): the gains are editable.
            Assert.True(Find(Of Control)(avr, "AVRGainsKp").Enabled)
            Find(Of BaslerComboBoxAndLabel)(avr, "AVRPIDGainOption").SelectedIndex = 1
            Pump()
            Assert.Equal({"66.5", "150", "8.75"}, {"AvrKp", "AvrKi", "AvrKd"}.Select(Function(n) CSng(domain.GetSettingValue("VrmControllerSettings." & n)).ToString()).ToArray())
            Assert.False(Find(Of Control)(avr, "AVRGainsKp").Enabled)
            Assert.False(Find(Of Control)(avr, "AVRPIDCalculator").Enabled)
            Find(Of BaslerComboBoxAndLabel)(avr, "AVRPIDGainOption").SelectedIndex = 20
            Pump()
            Assert.True(Find(Of Control)(avr, "AVRGainsKd").Enabled)
            ' Droop and line drop compensation exclude each other.
            Assert.True(Find(Of Control)(avr, "LineDropEnabled").Enabled)
            Click(Find(Of CheckBox)(avr, "DroopEnabled"))
            Assert.Equal("1", domain.GetSettingValue("VrmControllerSettings.DroopEnable"))
            Assert.False(Find(Of Control)(avr, "LineDropEnabled").Enabled)
            Close(avr)
            Assert.Empty(closer.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub AvrGains_ThePidCalculatorsGainsAreApplied()
        Using closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            Dim avr = OpenScreen(domain, "AVR Gains")
            ' T'do 6 s with the default Te: the gains the calculator's pole placement gives.
            Dim kp, ki, kd As Single
            Assert.True(BasePidCalcController.CalculateGains(6.0F, 1.0F, kp, ki, kd))
            closer.Handle("PidCalcView", Sub(dialog)
                                             Dim tdo = Find(Of BaslerComboBoxAndLabel)(dialog, "uiTdo")
                                             tdo.SelectedIndex = tdo.Items.IndexOf("6.00")
                                             Find(Of Button)(dialog, "uiApply").PerformClick()
                                         End Sub)
            Find(Of Button)(avr, "AVRPIDCalculator").PerformClick()
            Pump()
            Assert.Equal(kp, CDbl(domain.GetSettingValue("VrmControllerSettings.AvrKp")), 1)
            Assert.Equal(ki, CDbl(domain.GetSettingValue("VrmControllerSettings.AvrKi")), 1)
            Assert.Equal(kd, CDbl(domain.GetSettingValue("VrmControllerSettings.AvrKd")), 1)
            Close(avr)
            Assert.Empty(closer.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub UnderfrequencyLimiter_ModeOffLocksBothGroups_AndCorner2AndTheHighLimiterFollowTheirLimits()
        Using closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            domain.ProgramData.InTestMode = False
            Dim uf = OpenScreen(domain, "Underfrequency Limiter")
            ' The limiter off: both groups are locked.
            Find(Of BaslerComboBoxAndLabel)(uf, "Mode").SelectedIndex = 0
            Pump()
            Assert.False(Find(Of Control)(uf, "UFGroup").Enabled)
            Assert.False(Find(Of Control)(uf, "V2HGroup").Enabled)
            Find(Of BaslerComboBoxAndLabel)(uf, "Mode").SelectedIndex = 1
            Pump()
            ' Corner frequency 2 may not exceed the corner frequency: lowering the corner lowers it.
            TypeInto(Find(Of NumericTextBoxAndLabel)(uf, "Corner"), "50")
            Assert.Equal(50.0, Val(Find(Of NumericTextBoxAndLabel)(uf, "Corner2").DeviceData))
            ' The high limiter may not go below the low limiter.
            TypeInto(Find(Of NumericTextBoxAndLabel)(uf, "LowLimiter"), "1.2")
            Assert.Equal(1.2, Val(Find(Of NumericTextBoxAndLabel)(uf, "HighLimiter").DeviceData), 3)
            Close(uf)
            Assert.Empty(closer.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub LossOfSensingAndSummingPoint_EachModeOrEnableSwitchesItsSettings()
        Using closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            domain.ProgramData.InTestMode = False
            Dim los = OpenScreen(domain, "Loss of Sensing")
            ' A new file: single phase off, three phase on; each phase follows its own mode.
            Assert.False(Find(Of Control)(los, "SinglePhaseVoltageLevel").Enabled)
            Assert.True(Find(Of Control)(los, "ThreePhaseVoltageUnbalancedLevel").Enabled)
            Find(Of BaslerComboBoxAndLabel)(los, "SinglePhaseMode").SelectedIndex = 1
            Pump()
            Assert.True(Find(Of Control)(los, "SinglePhaseFaultCurrent").Enabled)
            Find(Of BaslerComboBoxAndLabel)(los, "ThreePhaseMode").SelectedIndex = 0
            Pump()
            Assert.False(Find(Of Control)(los, "ThreePhaseAlmConfig").Enabled)
            Assert.True(Find(Of Control)(los, "SinglePhaseAlmConfig").Enabled)
            Close(los)
            ' Summing point: the OEL voltage dv/dt level only with its enable.
            Dim sp = OpenScreen(domain, "Summing Point")
            Assert.False(Find(Of Control)(sp, "OELVoltagedvdtLevel").Enabled)
            Click(Find(Of CheckBox)(sp, "OELVoltagedvdtEnable"))
            Assert.True(Find(Of Control)(sp, "OELVoltagedvdtLevel").Enabled)
            Close(sp)
            Assert.Empty(closer.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub VrmGates_TheModuleCountsOnlyEnabledFromCc6_AndItsStyleChoosesDiodeMonitorAndCrowbar()
        Dim domain As Domain = NewDomain()
        domain.BaseStartup()
        Dim vrm = DirectCast(domain, IVRMex)
        Assert.False(vrm.VrmEnabled(IVRMex.VrmModules.Vrm1))
        Assert.True(domain.IsFunctionDisabledbyStyle(FunctionListEnum.VRMX1EDM))
        domain.SaveSetting("VRM1.Enable", "1")
        Assert.True(vrm.VrmEnabled(IVRMex.VrmModules.Vrm1))
        ' The file's VRM style VRM-T21E1: diode monitor (E) and crowbar (1) on.
        Assert.False(domain.IsFunctionDisabledbyStyle(FunctionListEnum.VRMX1EDM))
        Assert.False(domain.IsFunctionDisabledbyStyle(FunctionListEnum.VRMX1Crowbar))
        domain.SaveSetting("VRMStyleNumber.EDM", "N")
        Assert.True(domain.IsFunctionDisabledbyStyle(FunctionListEnum.VRMX1EDM))
        ' A tie breaker controller has no VRM.
        domain.SaveSetting("SystemSettings.SystemBreakerConfig", CStr(CInt(IDGC2020HD.SystemBreakerConfigurationModes.TieBreakerControl)))
        Assert.True(domain.IsFunctionDisabledbyStyle(FunctionListEnum.VRMX1Crowbar))
        ' A file for a device before CC 6 has no VRM, enabled or not.
        domain.SaveSetting("AppVersionList", "4")
        Assert.False(vrm.VrmEnabled(IVRMex.VrmModules.Vrm1))
    End Sub

    <Fact>
    Public Sub VrmStyleNumber_ScreenShowsEachPartOfTheVrmStyle()
        Using closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            Dim controller = OpenScreen(domain, "VRM Style Number")
            Dim shown = {"Phase", "Current", "RTD", "EDM", "Crowbar"}.Select(Function(p) DirectCast(controller.View.ControlTable(p & "_1"), IComboBox).Text).ToArray()
            Assert.Equal({"T", "2", "1", "E", "1"}, shown)
            Close(controller)
            Assert.Empty(closer.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub UelCurve_InternalLeavesOnlyItsConstantEditable_CustomShowsTheFivePoints()
        Using closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            domain.ProgramData.InTestMode = False
            Dim uel = OpenScreen(domain, "UEL Custom Curve")
            Dim view = DirectCast(uel.View, UELCustomCurve)
            Assert.Equal("Internal", view.uiCurveSelection.Text)
            Assert.True(view.uiKVar.Enabled)
            Assert.False(view.uiDataGrid.Enabled)
            Close(uel)
            ' The file's choice (kept as CustomCurve.uiCurveSelection) opens the custom curve and its points.
            domain.SaveSetting("CustomCurve.uiCurveSelection", "1")
            uel = OpenScreen(domain, "UEL Custom Curve")
            view = DirectCast(uel.View, UELCustomCurve)
            Assert.False(view.uiKVar.Enabled)
            Assert.True(view.uiDataGrid.Enabled)
            Assert.Equal(5, view.CurveDataTable.Rows.Count)
            Assert.Equal({100.0, 280.0}, {CDbl(view.CurveDataTable.Rows(1)(1)), CDbl(view.CurveDataTable.Rows(1)(2))})
            ' Switched back on the open screen, marked initialized as the main window does: the internal curve again.
            uel.Initialized = True
            view.uiCurveSelection.SelectedIndex = UELCustomCurveController.CurveType.Internal
            Assert.True(view.uiKVar.Enabled)
            Assert.False(view.uiDataGrid.Enabled)
            Close(uel)
            Assert.Empty(closer.Texts)
        End Using
    End Sub

    ''' <summary>A domain connected to the device stand-in (File > New, then Comm > connect on 127.0.0.1).</summary>
    Private Shared Function Connected(sim As DeviceSimulator.Simulator, closer As DialogCloser) As Domain
        Dim domain As Domain = NewDomain()
        domain.BaseStartup()
        Dim device As DeviceDirectory = DeviceAt(sim)
        domain.SetDeviceDirectory(device)
        Assert.True(DirectCast(domain, IDeviceConnection).CreateConnection(IConnection.ConnectionMethod.Tcp, device), String.Join(" | ", closer.Texts))
        Return domain
    End Function

    <Fact>
    Public Sub VrmControlPanel_StopAsksThenStopsTheRegulator_AndTurnsTheDevicesSelfTuningOff()
        Using sim = StartDevice(), closer As New DialogCloser()
            Dim domain As Domain = Connected(sim, closer)
            Try
                Dim panel = OpenMeter(domain, domain.Dac.MeteringTreeView.Values.Single(Function(t) t.TreeNodeName = "VRM Control Panel"))
                DirectCast(panel, BaseController).ViewActive = True
                Dim stopBtn = Find(Of Button)(panel, "uiStopBtn")
                ' The panel shows its buttons (the refresh before the view shows leaves them as they are).
                Assert.True(stopBtn.Visible)
                Assert.True(stopBtn.Enabled)
                ' The device holds its self-tune mode (off); it is auto-tuning (mode 4, stop operation pending).
                Assert.Equal(DeviceSimulator.Device.Encode("0", 0), sim.Device.GetValue(432100112UI))
                sim.Device.SetValue(432100112UI, DeviceSimulator.Device.Encode("4", 0))
                Click(stopBtn)
                Assert.Equal(DeviceSimulator.Device.Encode("1", 0), sim.Device.GetValue(1920281UI))
                Assert.Equal(DeviceSimulator.Device.Encode("0", 0), sim.Device.GetValue(432100112UI))
                Close(panel)
                Assert.Equal(2, closer.Texts.Count) ' the read-all prompt and the Stop button's own
                Assert.Equal("Stop Regulator: Yes No Are you sure you want to stop the regulator?", closer.Texts(1))
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub VrmControlPanel_EachCommandButtonWritesItsCommand()
        Using sim = StartDevice(), closer As New DialogCloser()
            Dim domain As Domain = Connected(sim, closer)
            Try
                Dim panel = OpenMeter(domain, domain.Dac.MeteringTreeView.Values.Single(Function(t) t.TreeNodeName = "VRM Control Panel"))
                DirectCast(panel, BaseController).ViewActive = True
                ' Each writes 1 to its command key (1920282-1920290, in this order).
                Dim buttons = {"uiAVRBtn", "uiFCRBtn", "uiSetPP1Btn", "uiSetPP2Btn", "uiSetPP3Btn", "uiSetPP4Btn", "uiSetPP5Btn", "uiRaiseBtn", "uiLowerBtn"}
                For i = 0 To buttons.Length - 1
                    Click(Find(Of Button)(panel, buttons(i)))
                    Assert.True(If(sim.Device.GetValue(CUInt(1920282 + i)), {}).SequenceEqual({CByte(1)}), buttons(i))
                Next
                Close(panel)
                Assert.Equal(1, closer.Texts.Count) ' the read-all prompt only
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub RealTimeMonitor_APowerFactorGraphTakesItsFoldedRange()
        ' The device's control task rate (in its metering), which the monitor's sample rate follows.
        Using sim = StartDevice("--meter-key", "401900005"), closer As New DialogCloser()
            Dim domain As Domain = Connected(sim, closer)
            Try
                Assert.True(WaitFor(Function() Val(domain.GetRTSettingValue("SystemData.ControlTaskRate")) > 0, 15000), "no task rate")
                ' The first graph plots the generator power factor (33): -0.8 to 0.8, labelled folded about unity.
                domain.SaveSetting("RealTimeMonitor.ParameterSelection0", "33")
                Dim rtm = OpenMeter(domain, domain.Dac.MeteringTreeView.Values.Single(Function(t) t.TreeNodeName = "Real Time Monitor"))
                Dim graph = Find(Of Control)(rtm, "uiGraphTable").Controls.OfType(Of ParamGraphUC)().First()
                Dim pane = graph.ucZGph.uiGph.GraphPane
                Assert.Equal(-0.8, pane.YAxis.Scale.Min, 4)
                Assert.Equal(0.8, pane.YAxis.Scale.Max, 4)
                Assert.Equal("1.0/-1.0", domain.GetSpecialScaleLabel(33, -0.8, 0.8, 0, 0))
                Assert.Null(domain.GetSpecialScaleLabel(7, 0, 500, 250, 0))
                Close(rtm)
                Assert.Equal(1, closer.Texts.Count) ' the read-all prompt only
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub RealTimeMonitor_SamplesEveryControlTask_ARunDrawsTheDevicesSamples()
        ' Gen VAB (7, the first graph's channel) follows the device's metered Vab.
        Using sim = StartDevice("--meter-key", "408100000", "--monitor-channel", "7=408100000"), closer As New DialogCloser()
            Dim domain As Domain = Connected(sim, closer)
            Dim rtm As BaseMeterController = Nothing
            Try
                ' A sample each 10 ms control task: a graph keeps 1800 s of 180000 samples.
                Assert.Equal(0.01, domain.GetSampleRateInSec(), 6)
                rtm = OpenMeter(domain, domain.Dac.MeteringTreeView.Values.Single(Function(t) t.TreeNodeName = "Real Time Monitor"))
                Dim bar As MenuStrip = Flatten(rtm.View).OfType(Of MenuStrip)().Single()
                bar.Items.Cast(Of ToolStripItem)().Single(Function(i) i.Text = "Start").PerformClick()
                Dim graph = Find(Of Control)(rtm, "uiGraphTable").Controls.OfType(Of ParamGraphUC)().First().ucZGph.uiGph
                Assert.True(WaitFor(Function() graph.GraphPane.CurveList.Count > 0 AndAlso graph.GraphPane.CurveList(0).Points.Count >= 48))
                Dim points As ZedGraph.IPointList = graph.GraphPane.CurveList(0).Points
                Assert.Equal({0.01, 0.48}, {points(0).X, points(47).X}.Select(Function(x) Math.Round(x, 4)))
                Assert.Equal(sim.Device.ChannelValue(7, 47 / 24.0), points(47).Y, 3)
            Finally
                If rtm IsNot Nothing Then
                    Flatten(rtm.View).OfType(Of MenuStrip)().Single().Items.Cast(Of ToolStripItem)().Single(Function(i) i.Text = "Stop").PerformClick()
                    Pump(1500)
                    Close(rtm)
                End If
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub RealTimeMonitorParameters_DrawsItsParameterGroups()
        ' The groups (Generator, Bus, System) have no parameter to plot, so their rows are drawn without plot boxes.
        Dim faults As New List(Of Exception)
        Dim fault As Threading.ThreadExceptionEventHandler = Sub(o, a) faults.Add(a.Exception)
        Using closer As New DialogCloser()
            AddHandler Application.ThreadException, fault
            Try
                Dim domain As Domain = NewDomain()
                domain.BaseStartup()
                Dim meter = OpenMeter(domain, domain.Dac.MeteringTreeView.Values.Single(Function(t) t.TreeNodeName = "Real Time Monitor Parameters"))
                DirectCast(meter.View, Form).Refresh()
                Pump()
                Close(meter)
            Finally
                RemoveHandler Application.ThreadException, fault
            End Try
            Assert.Empty(faults)
            Assert.Empty(closer.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub VrmRtdValues_ShowTheInputLabels_AndCalibrateOpensTheVrmTemperatureCalibration()
        Using closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            Dim meter = OpenMeter(domain, domain.Dac.MeteringTreeView.Values.Single(Function(t) t.TreeNodeName = "VRM RTD Values"))
            Assert.Equal({"RTD 3", "RTD 3"}, {Find(Of BaslerMeterValue)(meter, "RTDInput3").Description, Find(Of BaslerMeterValue)(meter, "RTDRawInput3").Description})
            Dim title As String = Nothing
            closer.Handle("MeterAnalogInputsCalibration", Sub(dialog)
                                                              title = dialog.Text
                                                              dialog.Close()
                                                          End Sub)
            Click(Find(Of Button)(meter, "Calibrate"))
            Assert.Equal("VRM Temperature Calibration", title)
            Close(meter)
            Assert.Empty(closer.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub EachVrmMeterScreen_Opens()
        Using closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            ' The real-time monitor too: it samples at the task rate the device stands for until it meters its own.
            Dim items = domain.Dac.MeteringTreeView.Values.Where(Function(t) t.ViewName <> "" AndAlso t.TreeAddress.StartsWith("7.")).ToList()
            Assert.NotEmpty(items)
            For Each item In items
                Dim meter = OpenMeter(domain, item)
                Assert.True(DirectCast(meter.View, Form).Visible, item.TreeNodeName)
                Close(meter)
            Next
            Assert.Empty(closer.Texts)
        End Using
    End Sub

End Class
