Imports Basler.IXSATRO.Communications

''' <summary>
''' The metering screens of the metering tree's nodes 5 and 8 (power, energy, buses, mains, synchronizer, differential,
''' generator network, load shed, sequencing, analog outputs, bias control, summaries, AEM inputs, status, alarms, device
''' info, run statistics, trending, data log, differential record), each opened as the metering explorer opens it, on the
''' built database; the rules that need live values with a connection to the device stand-in on 127.0.0.1.
''' </summary>
Public Class MeterScreenTests

    ''' <summary>Opens a screen of the metering tree as the metering explorer does.</summary>
    Private Shared Function OpenMeter(domain As Domain, item As TreeViewCollection.TreeViewItem) As BaseMeterController
        Dim meter = DirectCast(domain.CreateController(item.ControllerName, TreeViewCollection.TreeViewLoadType.Metering), BaseMeterController)
        meter.Initialize(domain, item.ViewNameSuffix, item.TreeNodeName, item.ViewName, item.ControllerName)
        DirectCast(meter.View, Form).Show()
        Pump()
        Return meter
    End Function

    Private Shared Function OpenMeter(domain As Domain, treeNodeName As String) As BaseMeterController
        Return OpenMeter(domain, domain.Dac.MeteringTreeView.Values.Single(Function(t) t.TreeNodeName = treeNodeName))
    End Function

    ''' <summary>The live values arrive as the metering thread stores them; the screen shows them on its next update.</summary>
    Private Shared Sub Live(domain As Domain, meter As BaseMeterController, ParamArray nameValues() As String)
        For i As Integer = 0 To nameValues.Length - 1 Step 2
            domain.SaveRTSetting(nameValues(i), nameValues(i + 1))
        Next
        ' A control's state follows the values of the update before (as the metering timer repeats them).
        meter.UpdateViewControls()
        meter.UpdateViewControls()
        Pump()
    End Sub

    Private Shared Sub Close(meter As BaseController)
        DirectCast(meter.View, Form).Close()
    End Sub

    <Fact>
    Public Sub EachMeterScreenOfNodes5And8_Opens()
        Using closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            Dim items = domain.Dac.MeteringTreeView.Values.Where(Function(t) t.ViewName <> "" AndAlso (t.TreeAddress.StartsWith("5.") OrElse t.TreeAddress.StartsWith("8."))).ToList()
            ' Power ... AEM 4 inputs (5.1-5.18); trend log ... status (8.1-8.7). The settings tree's screens: JobTests.
            Assert.Equal(25, items.Count)
            Dim failed As New List(Of String)
            For Each item In items
                Try
                    Dim meter = OpenMeter(domain, item)
                    Assert.True(DirectCast(meter.View, Form).Visible, item.TreeNodeName)
                    Close(meter)
                Catch ex As Exception
                    failed.Add(item.TreeNodeName & ": " & ex.ToString().Split({vbLf}, StringSplitOptions.None).Take(6).Aggregate(Function(a, b) a & " " & b))
                End Try
            Next
            Assert.True(failed.Count = 0, String.Join(vbLf & vbLf, failed))
            Assert.Empty(closer.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub TrendLogDataLogAndDifferentialRecord_AreReadOnlyOnceEnabledOrReady()
        Using closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            ' Trending off in the file: Download asks for it first.
            domain.SaveSetting("DataLogSettings.trendSelectTrendEnable", "0")
            Dim trend = OpenMeter(domain, "Trend Log")
            Click(Find(Of Button)(trend, "Download"))
            Pump()
            Assert.Equal(1, closer.Texts.Count)
            Assert.Contains("Trending must be enabled to continue.", closer.Texts(0))
            Close(trend)
            ' The data log screen's enable (AppCommonKeys.DataLogEnable) off: no record is triggered.
            domain.SaveSetting("DataLogSettings.logselectEnable", "0")
            Dim log = OpenMeter(domain, "Data Log Records")
            Click(Find(Of Button)(log, "uiTriggerRecord"))
            Pump()
            Assert.Equal(2, closer.Texts.Count)
            Assert.Contains("Data Logging is disabled.", closer.Texts(1))
            Close(log)
            ' The device has not marked its differential record valid.
            Dim diff = OpenMeter(domain, "Differential Check Record")
            Click(Find(Of Button)(diff, "uiDownload"))
            Pump()
            Assert.Equal(3, closer.Texts.Count)
            Assert.Contains("The Differential Report is not ready.", closer.Texts(2))
            Close(diff)
        End Using
    End Sub

    <Fact>
    Public Sub Energy_EachSourcesEditButtonOpensTheEditorForThatSource()
        Using closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            Dim energy = OpenMeter(domain, "Energy")
            ' The group boxes are titled by the sources' names.
            Assert.Equal("Gen", Find(Of GroupBox)(energy, "Gen").Text)
            domain.SaveRTSetting("Energy.Bus1PosWattHours", "1234")
            Dim shown As New List(Of String)
            closer.Handle("MeterEnergyEditor", Sub(f)
                                                   shown.Add(DirectCast(f, BaseView).ViewNameSuffix & "|" & f.Text & "|" & Find(Of NumericTextBoxAndLabel)(f, "uiPosWattTotal").Text)
                                                   f.Close()
                                               End Sub)
            Click(Find(Of Button)(energy, "Bus1Edit"))
            Pump()
            Assert.Equal({"Bus1|Meter Energy Editor|1234"}, shown.ToArray())
            Close(energy)
            Assert.Empty(closer.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub Power_OnlyAOnePhaseAcGeneratorShowsItsCPhaseReadings_AndABasicBusStyleHidesBus2()
        Using sim = StartDevice(), closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            Try
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                Dim power = OpenMeter(domain, "Power")
                Dim shown = Function() {"GenkwB", "GenkwC", "GenpfB", "GenpfC", "Bus2"}.Select(Function(n) Find(Of Control)(power, n).Visible).ToArray()
                ' Wye (live connection 8), enhanced bus inputs (style DGC-2020HD-5NE2DLSEA).
                Assert.Equal({True, False, True, False, True}, shown())
                Live(domain, power, "GenMetering.Connection", "2", "StyleNumber.StyleNumber", "DGC-2020HD-5NE2DLSBA")
                Assert.Equal({False, True, False, True, False}, shown())
                Close(power)
                Assert.Equal(1, closer.Texts.Count) ' the read-all prompt only
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub GenNetworkSequencingAndBias_ShowTheDevicesCodesAsText_AndDisableWhatIsAbsent()
        Using sim = StartDevice(), closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            Try
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                ' A unit that is not on the network reads -1.
                Dim network = OpenMeter(domain, "Generator Network")
                Live(domain, network, "GenNetwork.Unit2Status", "-1", "GenNetwork.Unit3Status", "4")
                Assert.Equal({True, False, True}, {"Unit1Status", "Unit2Status", "Unit3Status"}.Select(Function(n) Find(Of Control)(network, n).Enabled).ToArray())
                Close(network)
                Dim sequencing = OpenMeter(domain, "Sequencing Status")
                Live(domain, sequencing, "Sequencing.SeqMode", "-1", "Sequencing.Mode", "2")
                Assert.Equal({"Disabled – No master", "Spinning Reserve"}, {"StatusSeqMode", "StatusMode"}.Select(Function(n) Find(Of BaslerMeterValue)(sequencing, n).Value).ToArray())
                ' In spinning reserve mode the per-unit load status is off and shown blank.
                Assert.Equal({"---|False", "True"}, {Find(Of BaslerMeterValue)(sequencing, "puStatus").Value.Trim() & "|" & Find(Of Control)(sequencing, "puStatus").Enabled, CStr(Find(Of Control)(sequencing, "spinStatus").Enabled)})
                Close(sequencing)
                ' The VRM readings need an enabled VRM 1.
                Dim bias = OpenMeter(domain, "Bias Control")
                Dim enabled = Function() {"VrmAvrSetpoint", "OperatingMode", "SpeedTrim", "IslandedBaseloadLevel"}.Select(Function(n) Find(Of Control)(bias, n).Enabled).ToArray()
                Live(domain, bias, "VRM1.Enable", "0")
                Assert.Equal({False, False, True, True}, enabled())
                Live(domain, bias, "VRM1.Enable", "1")
                Assert.Equal({True, True, True, True}, enabled())
                Close(bias)
                Assert.Equal(1, closer.Texts.Count) ' the read-all prompt only
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Status_TheFilesBreakerConfigurationPicksTheStatusAndBreakerBlocks()
        Using closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            Dim blocks = {"Stat", "TieBrkStat", "BkrStatGen", "BkrStatMains", "BkrStatTie", "BkrStatTie2", "Vrm"}
            Dim shown = Function(c As BaseController) blocks.Select(Function(n) Find(Of Control)(c, n).Visible).ToArray()
            ' No breakers: the status block, the generator and mains breakers; a version 8 device has the VRM block.
            Dim status = OpenMeter(domain, "Status")
            Assert.Equal({True, False, True, True, False, False, True}, shown(status))
            Assert.Equal("Gen Condition", Find(Of GroupBox)(status, "ConditionGen").Text)
            Close(status)
            ' A tie breaker controller: its own status block and breaker, none of the others, no VRM.
            domain.SaveSetting("SystemSettings.SystemBreakerConfig", "9")
            status = OpenMeter(domain, "Status")
            Assert.Equal({False, True, False, False, True, False, False}, shown(status))
            Close(status)
            Assert.Empty(closer.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub DeviceInfoAndBus_ShowTheVersionInTheProgramsMode_AndBus2NeedsEnhancedBusInputs()
        Using closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            domain.SaveRTSetting("AppVersionInfo", "2.00.00.00.8")
            domain.SaveRTSetting("DeviceName", "UNIT7")
            ' Outside test mode the version is shown to three places; the IDs as the device holds them.
            domain.ProgramData.InTestMode = False
            Dim info = OpenMeter(domain, "Device Information")
            Assert.Equal("2.00.00", Find(Of BaslerMeterValue)(info, "DeviceInfo_AppVersion").Value)
            Assert.Equal("UNIT7", Find(Of Control)(info, "DeviceID_DeviceID").Text)
            Close(info)
            domain.ProgramData.InTestMode = True
            info = OpenMeter(domain, "Device Information")
            Assert.Equal("2.00.00.00.8", Find(Of BaslerMeterValue)(info, "DeviceInfo_AppVersion").Value)
            Close(info)
            ' Bus 1 always; Bus 2 is disabled by a style without enhanced bus inputs.
            domain.SaveSetting("StyleNumber.StyleNumber", "DGC-2020HD-5NE2DLSBA")
            Dim disabled = Function(node As String)
                               Dim bus = OpenMeter(domain, node)
                               Dim result As Boolean = DirectCast(bus.View, Control).Controls.Find("FuncDisabledMessage", True).Any(Function(c) c.Visible)
                               Close(bus)
                               Return result
                           End Function
            Assert.Equal({False, True}, {disabled("Bus 1"), disabled("Bus 2")})
            domain.SaveSetting("StyleNumber.StyleNumber", "DGC-2020HD-5NE2DLSEA")
            Assert.False(disabled("Bus 2"))
            Assert.Empty(closer.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub SummaryAndDetailSummary_FollowTheLiveWiringBreakersAndEcu()
        Using sim = StartDevice(), closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            Try
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                Dim summary = OpenMeter(domain, "Summary")
                Dim state = Function(c As BaseController, controls As String()) controls.Select(Function(n) If(Not Find(Of Control)(c, n).Visible, "hidden", If(Find(Of Control)(c, n).Enabled, "on", "off"))).ToArray()
                Dim names = {"SummaryGenKw", "TieBrkStatus", "GenIA", "GenIB", "GenVA"}
                ' AEM 1's inputs are titled by its labels.
                Assert.Equal("AEM1 RTD 1", Find(Of BaslerMeterValue)(summary, "AEM1RTD1").Description)
                Assert.Equal({"on", "off", "on", "on", "on"}, state(summary, names))
                ' A tie breaker controller; generator CTs on B and C only; a delta generator without grounded delta input.
                Live(domain, summary, "SystemSettings.SystemBreakerConfig", "9", "GenCT.PhaseConnection", "4", "GenMetering.Connection", "7")
                Assert.Equal({"off", "on", "hidden", "on", "hidden"}, state(summary, names))
                Close(summary)
                Dim detail = OpenMeter(domain, "Detail Summary")
                Dim detailNames = {"VABBus2", "EngineOilPressure", "EngineEcuCoolantLevel"}
                Live(domain, detail, "SystemSettings.SystemBreakerConfig", "0", "EcuConfig.EcuSupport", "0")
                Assert.Equal({"on", "on", "off"}, state(detail, detailNames))
                Live(domain, detail, "EcuConfig.EcuSupport", "1", "StyleNumber.StyleNumber", "DGC-2020HD-5NE2DLSBA")
                Assert.Equal({"off", "on", "on"}, state(detail, detailNames))
                Live(domain, detail, "SystemSettings.SystemBreakerConfig", "9")
                Assert.Equal({"off", "off", "off"}, state(detail, detailNames))
                Close(detail)
                Assert.Equal(1, closer.Texts.Count) ' the read-all prompt only
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub RunStatistics_SessionsAreCountedFromTheCurrentOne_AndTheChosenOneIsSentToTheDevice()
        Using sim = StartDevice(), closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            Try
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                Dim stats = OpenMeter(domain, "Run Statistics")
                Dim label = Find(Of Label)(stats, "uiSessionNavigationLabel")
                Assert.Equal("0 of 0", label.Text)
                Assert.False(Find(Of Control)(stats, "uiSessionGroup").Enabled)
                ' Five logged starts, the device's current session 1, session 3 selected: the first update picks the newest.
                Live(domain, stats, "RunStats.LoggedStarts", "5", "RunStats.CurrentSession", "1", "RunStats.SelectedSession", "3")
                Assert.True(WaitFor(Function() DeviceSimulator.Device.Encode("1", 4).SequenceEqual(If(sim.Device.GetValue(600900014UI), {})), 5000))
                Live(domain, stats, "RunStats.SelectedSession", "1")
                Assert.Equal("1 of 5", label.Text)
                Dim enabled = Function() {"uiSelectFirstSession", "uiSelectPreviousSession", "uiSelectNextSession", "uiSelectLastSession"}.Select(Function(n) Find(Of Control)(stats, n).Enabled).ToArray()
                Assert.Equal({False, False, True, True}, enabled())
                ' Two sessions back from the current one is the device's session 4 (1 - 2 + 5).
                Live(domain, stats, "RunStats.SelectedSession", "4")
                Assert.Equal("3 of 5", label.Text)
                Assert.Equal({True, True, True, True}, enabled())
                Click(Find(Of Button)(stats, "uiSelectLastSession"))
                Assert.True(WaitFor(Function() DeviceSimulator.Device.Encode("2", 4).SequenceEqual(If(sim.Device.GetValue(600900014UI), {})), 5000))
                Close(stats)
                Assert.Equal(1, closer.Texts.Count) ' the read-all prompt only
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Alarms_TheLastSoftAlarmIsShownByItsBinaryPointsDescription()
        Using closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            ' The last soft alarm arrives as its binary point's index; 0 is none.
            Dim alarms = OpenMeter(domain, "Alarms")
            Dim reason As BaslerMeterValue = Find(Of BaslerMeterValue)(alarms, "uiSoftAlarmReason")
            Live(domain, alarms, "Alarms.LastSoftAlarm", "1")
            Assert.Equal("Low Oil Pressure", reason.Value)
            Live(domain, alarms, "Alarms.LastSoftAlarm", "0")
            Assert.Equal("NA", reason.Value)
            Close(alarms)
            Assert.Empty(closer.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub LoadShedAnalogOutputsAndAemInputs_LedsOnTheirPoints_AndTitlesFromTheirSettings()
        Using closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            Dim bpi = Function(name As String) domain.Dac.BinaryPoints.GetBPI(name)
            Dim shed = OpenMeter(domain, "Load Shed Status")
            Assert.Equal({bpi("LOADSHEDDING_LOADADDDEMANDSTART"), bpi("LOADSHEDDING_PRIORITY1LOADENABLED"), bpi("LOADSHEDDING_PRIORITY64LOADENABLED")},
                         {"DemandStart", "Pri1Enabled", "Pri64Enabled"}.Select(Function(n) Find(Of BaslerLEDAndLabel)(shed, n).Bit).ToArray())
            Close(shed)
            ' Each analog output is titled by the parameter it puts out (AVR: battery voltage, GOV: generator frequency).
            Dim outputs = OpenMeter(domain, "Analog Outputs")
            Assert.Equal({"Battery Voltage", "Gen Hz"}, {"AvrLabel", "GovLabel"}.Select(Function(n) Find(Of Label)(outputs, n).Text).ToArray())
            Assert.Equal(bpi("GOVOUTPUT_OUT_OF_RANGE_ALARM"), Find(Of BaslerLEDAndLabel)(outputs, "GOVOutOfRangeAlarm").Bit)
            Close(outputs)
            ' An AEM's inputs are titled by that module's input labels, as the device holds them.
            domain.SaveRTSetting("AEM3.RTDLabel2", "BEARING")
            Dim aem = OpenMeter(domain, "AEM 3 Inputs")
            Assert.Equal({"AEM3 INPUT 1", "BEARING", "BEARING"}, {"AnalogInput1", "RTDInput2", "RTDRawInput2"}.Select(Function(n) Find(Of BaslerMeterValue)(aem, n).Description).ToArray())
            Close(aem)
            Assert.Empty(closer.Texts)
        End Using
    End Sub

End Class
