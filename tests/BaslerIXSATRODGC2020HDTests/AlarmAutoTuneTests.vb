Imports Basler.IXSATRO.Communications

''' <summary>
''' The Alarms meter and the AVR screen's auto-tune dialog, each connected to the device stand-in on 127.0.0.1 and
''' opened as the user opens it, on the built database.
''' </summary>
Public Class AlarmAutoTuneTests

    <Fact>
    Public Sub Alarms_OpensConnected_AndWordsTheLastSoftAlarmByTheUnits32And81Settings()
        ' The unit runs settings group 1, where its 32-1 three-phase element is enabled for reverse power and its
        ' 81-2 element is an underfrequency one (group 0 keeps them off).
        Using sim = StartDevice("--value", "500000016=01", "--value", "423010110=04", "--value", "423010117=01",
                                "--value", "426010200=02"), closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            Try
                ' Connecting reads the unit's settings; opening the screen registers the 32 and 81 elements' settings.
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                Dim item = domain.Dac.MeteringTreeView.Values.Single(Function(t) t.TreeNodeName = "Alarms")
                Dim meter = DirectCast(domain.CreateController(item.ControllerName, TreeViewCollection.TreeViewLoadType.Metering), BaseMeterController)
                meter.Initialize(domain, item.ViewNameSuffix, item.TreeNodeName, item.ViewName, item.ControllerName)
                DirectCast(meter.View, Form).Show()
                Pump()
                Dim reason As BaslerMeterValue = Find(Of BaslerMeterValue)(meter, "uiSoftAlarmReason")
                Dim shown = Function(point As String)
                                ' The last soft alarm arrives in the live values as its binary point's index.
                                domain.SaveRTSetting("Alarms.LastSoftAlarm", CStr(domain.Dac.BinaryPoints.GetBPI(point)))
                                meter.UpdateViewControls()
                                meter.UpdateViewControls()
                                Return reason.Value
                            End Function
                Assert.Equal("32-1 Reverse Power Alarm", shown("PROT32_1_ALARM"))
                Assert.Equal("81-2 Under Frequency Pre-Alarm", shown("PROT81_2_PREALARM"))
                DirectCast(meter.View, Form).Close()
                Assert.Equal(1, closer.Texts.Count) ' the read-all prompt only
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub AutoTune_OpensFromTheAvrScreen_AndAppliesItsGainsToTheAvr()
        Using sim = StartDevice(), closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            Try
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                Dim avr = OpenScreen(domain, "AVR Gains")
                ' The tuning's results (loop gain Kg, T'do 2 s, Te 0.5 s): a design method chosen works out the PID gains
                ' (rising time 0.2 s, the unit's), which Apply writes to the AVR.
                Dim gains As String() = Nothing
                closer.Handle("AutoTuneView", Sub(f)
                                                  Dim text = Function(n As String) Find(Of Control)(f, n).Text
                                                  Find(Of Control)(f, "uiATResultsKg").Text = "1.250"
                                                  Find(Of Control)(f, "uiResultsTdo").Text = "2.000"
                                                  Find(Of Control)(f, "uiResultsTe").Text = "0.500"
                                                  Dim method = Find(Of BaslerComboBoxAndLabel)(f, "uiConfigDesignMethod")
                                                  method.SelectedIndex = 1
                                                  method.SelectedIndex = 0
                                                  Dim apply = Find(Of Button)(f, "uiSavePIDSettings")
                                                  gains = {text("uiATResultsKp"), text("uiATResultsKi"), text("uiATResultsKd"), apply.Text, CStr(apply.Enabled)}
                                                  apply.PerformClick()
                                                  f.Close()
                                              End Sub)
                Find(Of Button)(avr, "AVRAutoTuningAutoTune").PerformClick()
                Pump()
                Assert.NotNull(gains)
                ' The rising-time design for the exciter field (SwarmUtils.CalPIDGains), in its single precision.
                Dim tdo As Single = 2.0F, te As Single = 0.5F
                Dim kd As Single = CSng(2.1972 * tdo * te / 0.2F)
                Dim kp As Single = kd * ((tdo + te) / (tdo * te))
                Dim ki As Single = kd / (tdo * te)
                Assert.Equal({String.Format("{0:0.00}", CDbl(kp)), String.Format("{0:0.00}", CDbl(ki)), String.Format("{0:0.00}", CDbl(kd)),
                              "Apply Gain Parameters", "True"}, gains)
                Assert.Equal({"1.25", gains(0), gains(1), gains(2)},
                             {"AvrKa", "AvrKp", "AvrKi", "AvrKd"}.Select(Function(n) CSng(domain.GetSettingValue("VrmControllerSettings." & n)).ToString("0.00##")).ToArray())
                Assert.Equal(DeviceSimulator.Device.Encode(gains(0), 6), sim.Device.GetValue(1920201UI))
                DirectCast(avr.View, Form).Close()
                Assert.Equal(1, closer.Texts.Count) ' the read-all prompt only
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub AutoTune_StartsOnlyWithTheEngineRunning()
        ' A VRM drives the unit's regulator (VRM 1 enabled); its engine is stopped.
        Using sim = StartDevice("--value", "604740000=01"), closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            Dim tune As New AppAutoTuneController()
            Try
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                tune.Initialize(domain, "", "Auto Tuning", "AutoTuneView", "AppAutoTuneController")
                DirectCast(tune.View, Form).Show()
                Pump()
                Find(Of Button)(tune, "uibtnAutoTune").PerformClick()
                Pump()
                Assert.Equal(2, closer.Texts.Count)
                Assert.Contains("Engine must be running to start Auto Tune.", closer.Texts(1))
                Assert.DoesNotContain("Stop Regulator", closer.Texts(1))
            Finally
                DirectCast(tune.View, Form).Close()
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub AutoTune_RunsThroughTheDeviceSelfTune_ToGainsSavedToTheDevice()
        ' A VRM drives the unit's regulator (VRM 1 enabled) and its engine runs (point 1619 in the punted bit field); the
        ' stand-in plays the self-tune: a loop-gain stage (Kg 0.5), then a step, then the end of the run.
        Using sim = StartDevice("--value", "604740000=01", "--meter-setting", "600160007",
                                "--value", "600160007=" & New String("0"c, 404) & "08" & New String("0"c, 106)), closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            Dim c As New AppAutoTuneController()
            Try
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                closer.Texts.Clear()
                Assert.True(WaitFor(Function() domain.GetRTSettingValue("AllBitsBitmap").Substring(404, 2) = "08"), "the device's points not punted")
                c.Initialize(domain, "", "Auto Tuning", "AutoTuneView", "AppAutoTuneController")
                DirectCast(c.View, Form).Show()
                Pump()
                Assert.Equal({"Exciter Field"}, Find(Of BaslerComboBoxAndLabel)(c, "uiConfigGeneratorExciter").ComboBox.Items.Cast(Of Object)().Select(Function(i) i.ToString()))
                Assert.Equal({"Shunt", "PMG"}, Find(Of BaslerComboBoxAndLabel)(c, "uiConfigPowerInputType").ComboBox.Items.Cast(Of Object)().Select(Function(i) i.ToString()))
                Dim status As Control = Find(Of Control)(c, "uiStatus")
                Dim stages As New List(Of String)
                AddHandler status.TextChanged, Sub() stages.Add(status.Text)
                Find(Of Button)(c, "uibtnAutoTune").PerformClick()
                Dim kp As Control = Find(Of Control)(c, "uiATResultsKp")
                Assert.True(WaitFor(Function() kp.Text <> "", 60000), String.Join(" > ", stages) & " | " & String.Join(" | ", closer.Texts))
                Assert.Equal({"Retrieving Gain", "Performing Step", "Estimating Time Contants"}, stages)
                Assert.Equal("0.500", Find(Of Control)(c, "uiATResultsKg").Text)
                ' Save Gains writes them to the VRM's AVR Ka, Kp, Ki and Kd.
                Dim save As Button = Find(Of Button)(c, "uiSavePIDSettings")
                Assert.True(WaitFor(Function() save.Enabled))
                save.PerformClick()
                Pump()
                Dim gain = Function(key As UInteger) BitConverter.ToSingle(sim.Device.GetValue(key).Reverse().ToArray(), 0)
                Assert.Equal(0.5, gain(1920204UI), 3)
                Assert.Equal(CDbl(kp.Text), gain(1920201UI), 2)
                Assert.Equal(CDbl(Find(Of Control)(c, "uiATResultsKi").Text), gain(1920202UI), 2)
                Assert.Equal(CDbl(Find(Of Control)(c, "uiATResultsKd").Text), gain(1920203UI), 2)
                Assert.Empty(closer.Texts)
            Finally
                DirectCast(c.View, Form).Close()
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
            End Try
        End Using
    End Sub

End Class
