Imports Basler.IXSATRO.CustomControls

''' <summary>
''' More of the DECS-250's screens, each opened from its settings tree node through the plug-in's own controller as
''' the main window opens it (see Decs.OpenScreen), on the database the build made.
''' </summary>
Public Class ScreenJobTests

    <Fact>
    Public Sub Voltage27And59_TitledForTheMode_PickupsInPerUnitOfTheRatedVoltage()
        Dim domain As Domain = StartDomain()
        Using New DialogCloser()
            domain.SaveSetting("SystemConfig.OperatingMode", "1")
            domain.SaveSetting("ThresholdDisplayMode", "1")
            ' 384 V and 576 V of the 480 V rating: 0.8 and 1.2 per unit.
            Dim controller = OpenScreen(domain, "Generator Undervoltage (27)")
            Assert.Equal("Motor Undervoltage", Find(Of Control)(controller, "Title").Text)
            Assert.Equal(0.8, CDbl(Find(Of Control)(controller, "PrimaryPickup").Text), 3)
            DirectCast(controller.View, Form).Close()

            domain.SaveSetting("SystemConfig.OperatingMode", "0")
            controller = OpenScreen(domain, "Generator Overvoltage (59)")
            Assert.Equal(1.2, CDbl(Find(Of Control)(controller, "SecondaryPickup").Text), 3)
            Assert.Equal("576", domain.GetSettingValue("Prot59.SecondaryPickup"))
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub VoltsPerHertz24_DisabledModeDisablesItsSettings()
        Dim domain As Domain = StartDomain()
        Using New DialogCloser()
            ' Out of test mode, where every control is left enabled.
            domain.ProgramData.InTestMode = False
            Dim controller = OpenScreen(domain, "Volts per Hertz (24)")
            Assert.False(Find(Of Control)(controller, "Pickup").Enabled)
            Assert.False(Find(Of Control)(controller, "TimeDial").Enabled)
            DirectCast(controller.View, Form).Close()

            domain.SaveSetting("Prot24.Mode", "1")
            controller = OpenScreen(domain, "Volts per Hertz (24)")
            Assert.True(Find(Of Control)(controller, "Pickup").Enabled)
            Assert.True(Find(Of Control)(controller, "ResetDial").Enabled)
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub AfGains_GainOptionTakesItsTableGains_CustomUnlocksThem()
        Dim domain As Domain = StartDomain()
        Using New DialogCloser()
            domain.ProgramData.InTestMode = False
            Dim controller = OpenScreen(domain, "AVR Gains")
            ' Recommended Ka: 10 V no-load field voltage / (1.35 x 120 V power input) = 0.062.
            Assert.Equal(10.0 / (1.35 * 120.0), CDbl(Find(Of Control)(controller, "AVRPriRecommendedKa").Text), 3)
            Assert.True(Find(Of Control)(controller, "AVRPriKp").Enabled)
            ' Exciter field, option 2: Kp 66.5, Ki 150, Kd 8.75, locked.
            Find(Of BaslerComboBoxAndLabel)(controller, "PIDPriGain").SelectedIndex = 1
            Pump()
            Assert.Equal(66.5, CDbl(domain.GetSettingValue("DecsGains.AvrKpPri")))
            Assert.Equal(150.0, CDbl(domain.GetSettingValue("DecsGains.AvrKiPri")))
            Assert.Equal(8.75, CDbl(domain.GetSettingValue("DecsGains.AvrKdPri")))
            Assert.False(Find(Of Control)(controller, "AVRPriKp").Enabled)
            DirectCast(controller.View, Form).Close()

            ' Main field: its own table, Kd left as it is.
            domain.SaveSetting("DecsGains.FieldType", "1")
            controller = OpenScreen(domain, "AVR Gains")
            Find(Of BaslerComboBoxAndLabel)(controller, "PIDSecGain").SelectedIndex = 0
            Pump()
            Assert.Equal(11.8, CDbl(domain.GetSettingValue("DecsGains.AvrKpSec")), 3)
            Assert.Equal(42.6, CDbl(domain.GetSettingValue("DecsGains.AvrKiSec")), 3)
            Assert.Equal(10.0, CDbl(domain.GetSettingValue("DecsGains.AvrKdSec")))
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub Limiters_OelUelAndVarScreensShowTheirSettings()
        Dim domain As Domain = StartDomain()
        Using New DialogCloser()
            domain.SaveSetting("OEL.OnlineHighLevel", "12.5")
            Dim controller = OpenScreen(domain, "Overexcitation Limiter (OEL)")
            Assert.Equal(12.5, CDbl(Find(Of Control)(controller, "OnlineHighLevel").Text), 3)
            Assert.Equal(3.0, CDbl(Find(Of Control)(controller, "OfflineLowLevel").Text), 3)
            DirectCast(controller.View, Form).Close()
            controller = OpenScreen(domain, "Underexcitation Limiter (UEL)")
            Assert.Equal(5.0, CDbl(Find(Of Control)(controller, "RealPowerFilter").Text), 3)
            DirectCast(controller.View, Form).Close()
            controller = OpenScreen(domain, "Var Limiter")
            Assert.Equal(100.0, CDbl(Find(Of Control)(controller, "Setpoint").Text), 3)
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub Pss_PowerLevelFollowsItsEnable_ScreensLockedWithoutThePssOption()
        Using closer As New DialogCloser()
            Dim domain As Domain = StartDomain()
            domain.ProgramData.InTestMode = False
            Dim controller = OpenScreen(domain, "PSS Configuration")
            Assert.False(Find(Of Control)(controller, "PowerLevelGroupThreshold").Enabled)
            Dim enable As CheckBox = Find(Of CheckBox)(controller, "Enable")
            Click(enable)
            Assert.Equal("1", domain.GetSettingValue("PSS.PowerLevelEnable"))
            Pump()
            Assert.True(Find(Of Control)(controller, "PowerLevelGroupThreshold").Enabled)
            Assert.True(Find(Of Control)(controller, "PowerLevelGroupHysteresis").Enabled)
            DirectCast(controller.View, Form).Close()

            ' Style option N (no stabilizer): the PSS screens are locked by the style number.
            Assert.False(domain.IsFunctionDisabledbyStyle(FunctionListEnum.Fn38_PSS_Enable))
            domain.SaveSetting("StyleNumber.PSS", "N")
            Assert.True(domain.IsFunctionDisabledbyStyle(FunctionListEnum.Fn38_PSS_Enable))
            controller = OpenScreen(domain, "PSS Parameters")
            Assert.False(Find(Of Control)(controller, "StabilizerGain").Enabled)
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub AutoTune_OpensFromTheGainsScreen_WordedForTheOperatingMode()
        ' Closing it asks whether to save gains (answered Yes: with no results yet, none is in range to save).
        Using New DialogCloser()
            Dim domain As Domain = StartDomain()
            domain.SaveSetting("SystemConfig.OperatingMode", "1")
            Dim controller = OpenScreen(domain, "AVR Gains")
            ' The auto-tune dialog is modal: a timer notes its time-constant label and closes it once it shows.
            Dim label As String = Nothing
            Using closeDialog As New Timer With {.Interval = 200}
                AddHandler closeDialog.Tick,
                    Sub()
                        Dim dialog As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) TypeOf f Is AutoTuneView)
                        If dialog IsNot Nothing AndAlso dialog.Visible Then
                            closeDialog.Stop()
                            label = DirectCast(dialog, AutoTuneView).Label20.Text
                            dialog.Close()
                        End If
                    End Sub
                closeDialog.Start()
                Find(Of Button)(controller, "AutoTune").PerformClick()
            End Using
            Assert.Equal("Motor (T'do)", label)
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub DataLog_DurationsFromThePointsAndTheSampleInterval()
        Dim domain As Domain = StartDomain()
        Using New DialogCloser()
            domain.ProgramData.InTestMode = False
            ' 240 of 1200 points before the trigger, every 2nd 60 Hz sample (8.332 ms):
            ' 240 x 8.332 ms = 2.000 s before, 960 x 8.332 ms = 7.999 s after, 9.999 s in all.
            domain.SaveSetting("DataLogSettings.logselectPreTrigPts", "240")
            domain.SaveSetting("DataLogSettings.logselectSampTime", "2")
            Dim controller = OpenScreen(domain, "Data Log")
            Dim interval As BaslerComboBoxAndLabel = Find(Of BaslerComboBoxAndLabel)(controller, "SampleInterval")
            Assert.Equal("8.332", interval.Items(interval.SelectedIndex).ToString())
            Assert.Equal("960", Find(Of Control)(controller, "PostTrigPoints").Text)
            Assert.Equal("2.000", Find(Of Control)(controller, "PreTrigDuration").Text)
            Assert.Equal("7.999", Find(Of Control)(controller, "PostTrigDuration").Text)
            Assert.Equal("9.999", Find(Of Control)(controller, "TotalDuration").Text)
            ' The logger is disabled by default, and its settings with it.
            Assert.False(Find(Of Control)(controller, "PreTrigPoints").Enabled)
            DirectCast(controller.View, Form).Close()

            ' At 50 Hz the base sample is 5 ms: 2.400 + 9.600 = 12.000 s.
            domain.SaveSetting("SystemConfig.NOM_FREQ", "50")
            domain.SaveSetting("DataLogSettings.logEnable", "1")
            controller = OpenScreen(domain, "Data Log")
            interval = Find(Of BaslerComboBoxAndLabel)(controller, "SampleInterval")
            Assert.Equal("10.000", interval.Items(interval.SelectedIndex).ToString())
            Assert.Equal("12.000", Find(Of Control)(controller, "TotalDuration").Text)
            Assert.True(Find(Of Control)(controller, "PreTrigPoints").Enabled)
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub RealTimeMonitor_PowerFactorPlottedOnTheFoldedAxis()
        Using New DialogCloser()
            Dim domain As Domain = OpenNew()
            Try
                ' The first graph shows power factor (17): 0.8 lagging and -0.9 leading plot at 0.2 and -0.1.
                domain.SaveSetting("RealTimeMonitor.ParameterSelection0", "17")
                Dim meter = OpenMeter(domain, "Real Time Monitor")
                Dim samples(5) As List(Of Basler.Utilities.ZGphPoint)
                For i As Integer = 0 To 5
                    samples(i) = New List(Of Basler.Utilities.ZGphPoint) From {New Basler.Utilities.ZGphPoint(0.0, 0.8), New Basler.Utilities.ZGphPoint(0.1, -0.9)}
                Next
                DirectCast(meter, AnalysisViewController).ProcessPoints(samples)
                Pump()
                Dim table As Control = Find(Of Control)(meter, "uiGraphTable")
                Dim graph As ZedGraph.ZedGraphControl = AllControls(table.Controls(0)).OfType(Of ZedGraph.ZedGraphControl)().First()
                Dim points As ZedGraph.IPointList = graph.GraphPane.CurveList(0).Points
                Assert.Equal(0.2, points(0).Y, 4)
                Assert.Equal(-0.1, points(1).Y, 4)
                DirectCast(meter.View, Form).Close()
            Finally
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub SequenceOfEvents_PointsListedUnderTheirHeaders_CheckedByTheRecordMask()
        Dim domain As Domain = StartDomain()
        Using New DialogCloser()
            Dim controller = OpenScreen(domain, "Sequence of Events")
            Dim tree As TreeView = Find(Of TreeView)(controller, "uiSOEPoints")
            Dim header As TreeNode = tree.Nodes.Cast(Of TreeNode)().Single(Function(n) n.Text = "Alarms")
            ' The record mask has the bit of binary point 200 (field overcurrent) set, not that of 201.
            Assert.True(header.Nodes.Cast(Of TreeNode)().Single(Function(n) n.Text = "Field Overcurrent").Checked)
            Assert.False(header.Nodes.Cast(Of TreeNode)().Single(Function(n) n.Text = "EDM Open Diode").Checked)
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub ExpansionModules_AddressEditableOnlyWhileTheModuleIsEnabled()
        Dim domain As Domain = StartDomain()
        Using New DialogCloser()
            domain.ProgramData.InTestMode = False
            Dim controller = OpenScreen(domain, "Expansion Modules")
            Assert.False(Find(Of Control)(controller, "CemJ1939Addr").Enabled)
            Assert.False(Find(Of Control)(controller, "CemOutputs").Enabled)
            Assert.False(domain.CemEnabled)
            Click(Find(Of CheckBox)(controller, "CemEnable"))
            Assert.Equal("1", domain.GetSettingValue("CEM.Enable"))
            Assert.True(domain.CemEnabled)
            Assert.True(Find(Of Control)(controller, "CemJ1939Addr").Enabled)
            Assert.True(Find(Of Control)(controller, "CemOutputs").Enabled)
            ' The AEM's address follows its own box.
            Assert.False(Find(Of Control)(controller, "AemJ1939Addr").Enabled)
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub Trending_DownloadAsksForTrendingToBeEnabledFirst()
        ' Trending is off on the device stand-in (its default from the database).
        Using sim = StartDevice(), closer As New DialogCloser()
            Dim domain As Domain = OpenNew()
            Try
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                closer.Texts.Clear()
                Dim meter = OpenMeter(domain, "Trending")
                Dim download As Button = Find(Of Button)(meter, "Download")
                Assert.True(WaitFor(Function() download.Enabled), "download not enabled while connected")
                download.PerformClick()
                Pump()
                Assert.Contains(closer.Texts, Function(t) t.StartsWith("Trending Disabled"))
                DirectCast(meter.View, Form).Close()
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                domain.MainView.Close()
                Pump()
            End Try
        End Using
    End Sub

    Private Shared Function AllControls(parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(AllControls(c)))
    End Function

End Class
