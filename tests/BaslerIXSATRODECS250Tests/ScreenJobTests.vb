' These xUnit tests open DECS-250 settings and metering screens through their controllers, work
' their controls as a user would, and check what the screens show and what they write back.
' Offline tests start a domain with StartDomain, save settings first with SaveSetting, open a
' screen with OpenScreen, and read the stored value back with GetSettingValue. Connected tests
' start a device with StartDevice, connect an OpenNew domain to it, and read the device's keys
' with GetValue. A DialogCloser wraps each test, and its Texts appear in the failure messages.
' Each window is closed, and in connected tests the connection is closed in a Finally, so no form
' or link is left open for the next test.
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
            ' Both settings are saved before the screen opens, so the screen is built from them.
            ' Operating mode 1 words the title for a motor, and display mode 1 shows the pickups
            ' in per unit rather than in volts.
            domain.SaveSetting("SystemConfig.OperatingMode", "1")
            domain.SaveSetting("ThresholdDisplayMode", "1")
            ' 384 V and 576 V of the 480 V rating: 0.8 and 1.2 per unit.
            Dim controller = OpenScreen(domain, "Generator Undervoltage (27)")
            Assert.Equal("Motor Undervoltage", Find(Of Control)(controller, "Title").Text)
            ' The third argument is the number of decimal places compared, so the box's text must
            ' parse to 0.800 once rounded. The worked value is 384 / 480 = 0.8.
            Assert.Equal(0.8, CDbl(Find(Of Control)(controller, "PrimaryPickup").Text), 3)
            DirectCast(controller.View, Form).Close()

            ' The mode goes back to 0 before the 59 screen opens, so the generator wording applies
            ' there. Only the pickup is checked here: 576 / 480 = 1.2.
            domain.SaveSetting("SystemConfig.OperatingMode", "0")
            controller = OpenScreen(domain, "Generator Overvoltage (59)")
            Assert.Equal(1.2, CDbl(Find(Of Control)(controller, "SecondaryPickup").Text), 3)
            ' The database still holds the pickup in volts. The per-unit figure exists only in the
            ' screen's display, so converting the stored value would make this assertion fail.
            Assert.Equal("576", domain.GetSettingValue("Prot59.SecondaryPickup"))
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub Clock_RefusedUtcOffsetCorrected_FocusGoesOnToTheNextBox()
        Dim domain As Domain = StartDomain()
        Using New DialogCloser()
            ' No setting is saved first, so the Clock screen opens on the values the built
            ' database holds.
            Dim controller = OpenScreen(domain, "Clock")
            Dim view As Form = DirectCast(controller.View, Form)
            ' The hour box is the inner TextBox of a NumericTextBoxAndLabel. Focus and text are
            ' set on that inner box, because the range check acts where the user types.
            Dim hours As TextBox = Find(Of TextBox)(Find(Of NumericTextBoxAndLabel)(controller, "uiUtcOffsetHour"), "uiTextBox")
            Dim minutes As NumericTextBoxAndLabel = Find(Of NumericTextBoxAndLabel)(controller, "uiUtcOffsetMinute")
            ' Exceptions thrown on the UI thread while focus moves go to
            ' Application.ThreadException and not to the test. They are gathered here so the test
            ' can assert that none occurred.
            Dim faults As New List(Of Exception)
            Dim onFault As Threading.ThreadExceptionEventHandler = Sub(o, a) faults.Add(a.Exception)
            ' Application.ThreadException is a shared event, so the handler is removed in the
            ' Finally. Otherwise it would keep collecting exceptions for later tests.
            AddHandler Application.ThreadException, onFault
            Try
                hours.Focus()
                hours.Text = "99"
                ' Tab: the range (-12 to 14) refuses the value, which keeps the focus.
                view.SelectNextControl(view.ActiveControl, True, True, True, True)
                Pump()
                Assert.True(hours.Focused)

                ' The value 5 lies inside the -12 to 14 range. Moving focus to the minute box
                ' should now succeed, with no exception and with the hour saved as 5.
                hours.Text = "5"
                ' The next box takes the focus, as a Tab or a click gives it.
                minutes.Focus()
                Pump()
                Assert.Empty(faults)
                ' ContainsFocus is checked rather than Focused, because the focus lands on the
                ' minute control's inner text box and not on the composite control itself.
                Assert.True(minutes.ContainsFocus)
                Assert.Equal("5", domain.GetSettingValue("Clock.UtcOffsetHour"))
            Finally
                RemoveHandler Application.ThreadException, onFault
                view.Close()
            End Try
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

            ' The mode is saved with the first screen closed, and a new screen is opened. That new
            ' screen must show the settings enabled for mode 1, including ResetDial.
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
            ' Test mode is off so the gain option's locking of the Kp box can be seen.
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
            ' A table option locks the Kp box, while the custom option at the start of the test
            ' left it enabled.
            Assert.False(Find(Of Control)(controller, "AVRPriKp").Enabled)
            DirectCast(controller.View, Form).Close()

            ' Main field: its own table, Kd left as it is.
            domain.SaveSetting("DecsGains.FieldType", "1")
            controller = OpenScreen(domain, "AVR Gains")
            Find(Of BaslerComboBoxAndLabel)(controller, "PIDSecGain").SelectedIndex = 0
            Pump()
            Assert.Equal(11.8, CDbl(domain.GetSettingValue("DecsGains.AvrKpSec")), 3)
            Assert.Equal(42.6, CDbl(domain.GetSettingValue("DecsGains.AvrKiSec")), 3)
            ' Kd is compared without rounding, so it must still be exactly 10.0 after the option
            ' is applied.
            Assert.Equal(10.0, CDbl(domain.GetSettingValue("DecsGains.AvrKdSec")))
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub Limiters_OelUelAndVarScreensShowTheirSettings()
        Dim domain As Domain = StartDomain()
        Using New DialogCloser()
            ' Only the OEL online high level is saved. The offline low level, the UEL real-power
            ' filter and the var setpoint checked below are the values the database was built
            ' with.
            domain.SaveSetting("OEL.OnlineHighLevel", "12.5")
            Dim controller = OpenScreen(domain, "Overexcitation Limiter (OEL)")
            Assert.Equal(12.5, CDbl(Find(Of Control)(controller, "OnlineHighLevel").Text), 3)
            Assert.Equal(3.0, CDbl(Find(Of Control)(controller, "OfflineLowLevel").Text), 3)
            DirectCast(controller.View, Form).Close()
            ' Each limiter screen is closed before the next one opens, so at most one screen of
            ' this test is open at a time.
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
        ' Here the DialogCloser is named and encloses StartDomain, so the domain is also created
        ' inside its scope.
        Using closer As New DialogCloser()
            Dim domain As Domain = StartDomain()
            domain.ProgramData.InTestMode = False
            Dim controller = OpenScreen(domain, "PSS Configuration")
            ' With test mode off and the default power-level enable, the threshold group starts
            ' disabled.
            Assert.False(Find(Of Control)(controller, "PowerLevelGroupThreshold").Enabled)
            Dim enable As CheckBox = Find(Of CheckBox)(controller, "Enable")
            ' The setting is asserted before Pump, so ticking the box writes PSS.PowerLevelEnable
            ' at once. Enabling the threshold and hysteresis groups is checked only after the
            ' messages are pumped.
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
            ' A different PSS screen is opened after the style change, and its stabilizer gain
            ' must be locked even though test mode is off.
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
            ' Motor mode is saved before AVR Gains opens, so the auto-tune dialog it launches
            ' words its time-constant label for a motor.
            domain.SaveSetting("SystemConfig.OperatingMode", "1")
            Dim controller = OpenScreen(domain, "AVR Gains")
            ' The auto-tune dialog is modal: a timer notes its time-constant label and closes it once it shows.
            Dim label As String = Nothing
            ' The Windows Forms timer ticks on the UI thread through the modal dialog's own
            ' message loop. That is why it can reach the dialog while PerformClick is still
            ' blocked in ShowDialog. It must be started before the click for that reason.
            Using closeDialog As New Timer With {.Interval = 200}
                AddHandler closeDialog.Tick,
                    Sub()
                        Dim dialog As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) TypeOf f Is AutoTuneView)
                        If dialog IsNot Nothing AndAlso dialog.Visible Then
                            ' The timer is stopped before the dialog closes, so a later tick
                            ' cannot look for another AutoTuneView.
                            closeDialog.Stop()
                            label = DirectCast(dialog, AutoTuneView).Label20.Text
                            dialog.Close()
                        End If
                    End Sub
                closeDialog.Start()
                ' This call returns only after the timer has closed the dialog. The Using block
                ' then disposes the timer.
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
            ' A sample-time setting of 2 takes every second base sample. At 60 Hz that gives the
            ' 8.332 ms interval asserted below.
            domain.SaveSetting("DataLogSettings.logselectSampTime", "2")
            Dim controller = OpenScreen(domain, "Data Log")
            Dim interval As BaslerComboBoxAndLabel = Find(Of BaslerComboBoxAndLabel)(controller, "SampleInterval")
            Assert.Equal("8.332", interval.Items(interval.SelectedIndex).ToString())
            ' The post-trigger count is derived on the screen as 1200 − 240 = 960 and is not saved
            ' here.
            Assert.Equal("960", Find(Of Control)(controller, "PostTrigPoints").Text)
            Assert.Equal("2.000", Find(Of Control)(controller, "PreTrigDuration").Text)
            Assert.Equal("7.999", Find(Of Control)(controller, "PostTrigDuration").Text)
            Assert.Equal("9.999", Find(Of Control)(controller, "TotalDuration").Text)
            ' The logger is disabled by default, and its settings with it.
            Assert.False(Find(Of Control)(controller, "PreTrigPoints").Enabled)
            DirectCast(controller.View, Form).Close()

            ' At 50 Hz the base sample is 5 ms: 2.400 + 9.600 = 12.000 s.
            domain.SaveSetting("SystemConfig.NOM_FREQ", "50")
            ' Enabling the logger before reopening is what turns the points box back on.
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
            ' OpenNew gives a domain with a main window, which the Finally closes. No device is
            ' connected, because the points are fed to the controller directly.
            Dim domain As Domain = OpenNew()
            Try
                ' The first graph shows power factor (17): 0.8 lagging and -0.9 leading plot at 0.2 and -0.1.
                domain.SaveSetting("RealTimeMonitor.ParameterSelection0", "17")
                Dim meter = OpenMeter(domain, "Real Time Monitor")
                ' samples(5) declares six lists, bounds 0 to 5. One is built for each graph, and
                ' each holds the same two points at times 0.0 and 0.1.
                Dim samples(5) As List(Of Basler.Utilities.ZGphPoint)
                For i As Integer = 0 To 5
                    samples(i) = New List(Of Basler.Utilities.ZGphPoint) From {New Basler.Utilities.ZGphPoint(0.0, 0.8), New Basler.Utilities.ZGphPoint(0.1, -0.9)}
                Next
                ' ProcessPoints is reached through the AnalysisViewController type, since
                ' OpenMeter's result is used here through that cast.
                DirectCast(meter, AnalysisViewController).ProcessPoints(samples)
                Pump()
                Dim table As Control = Find(Of Control)(meter, "uiGraphTable")
                ' The first cell of the graph table holds the first graph. AllControls searches
                ' its whole subtree, because the ZedGraph control can be nested below that cell.
                Dim graph As ZedGraph.ZedGraphControl = AllControls(table.Controls(0)).OfType(Of ZedGraph.ZedGraphControl)().First()
                Dim points As ZedGraph.IPointList = graph.GraphPane.CurveList(0).Points
                ' Compared to four places, because the fold is computed in floating point and 1 −
                ' 0.8 is not exactly 0.2.
                Assert.Equal(0.2, points(0).Y, 4)
                Assert.Equal(-0.1, points(1).Y, 4)
                DirectCast(meter.View, Form).Close()
            Finally
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub RealTimeMonitor_WidensAsTheUserDragsTheSplitterOfTheControlPanelBesideIt()
        Using sim = StartDevice(), closer As New DialogCloser()
            Dim domain As Domain = OpenNew()
            Try
                ' Connect's failure message carries every dialog text the closer gathered, to show
                ' why the connection failed.
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                ' The metering explorer opens the monitor in the main window (BaseMainMDIViewController.OpenNewView), the
                ' control panel docked at its right.
                Dim main = DirectCast(GetType(BaseDomain).GetProperty("MainMDIViewController", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(domain), BaseMainMDIViewController)
                main.OpenNewView("4", TreeViewCollection.TreeViewLoadType.Metering)
                Pump()
                ' Single() requires exactly one monitor controller. Its width before the drag is
                ' the baseline for the final check.
                Dim monitor As Control = domain.MeterControllers.Controllers.OfType(Of AnalysisViewController)().Single().View, before As Integer = monitor.Width
                ' The user presses the button on the splitter at the control panel's inner edge, moves the pointer 60 px
                ' to the right and lets go (the dock panel's drag ends at the button's release, where the pointer is).
                Dim panel As WeifenLuo.WinFormsUI.Docking.DockPanel = domain.MainView.uiMeteringDockPanel
                ' The splitter is the one in the right-docked window, the edge of the control
                ' panel next to the monitor.
                Dim splitter As Control = panel.DockWindows(WeifenLuo.WinFormsUI.Docking.DockState.DockRight).Controls.OfType(Of WeifenLuo.WinFormsUI.Docking.SplitterBase)().Single()
                Dim grip As New Point(splitter.Width \ 2, splitter.Height \ 2)
                ' The real cursor is placed on the splitter's centre, because the drag reads the
                ' pointer position and not the event arguments.
                Cursor.Position = splitter.PointToScreen(grip)
                ' OnMouseDown is protected on Control, so it is invoked through reflection with a
                ' left-button press at the same centre point.
                GetType(Control).GetMethod("OnMouseDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(splitter, {New MouseEventArgs(MouseButtons.Left, 1, grip.X, grip.Y, 0)})
                Cursor.Position += New Size(60, 0)
                ' The dock panel's splitter drag handler is a non-public IMessageFilter. Sending
                ' it the left-button-up message (&H202) directly ends the drag where the cursor
                ' now is, 60 px to the right.
                Dim drag = DirectCast(GetType(WeifenLuo.WinFormsUI.Docking.DockPanel).GetMethod("GetSplitterDragHandler", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(panel, Nothing), IMessageFilter)
                drag.PreFilterMessage(Message.Create(splitter.Handle, &H202, IntPtr.Zero, IntPtr.Zero))
                Pump()
                ' A 55 to 65 px range allows a few pixels of rounding in the dock layout around
                ' the 60 px move.
                Assert.InRange(monitor.Width - before, 55, 65)
            Finally
                ' The connection is closed before the main window, so no read is left running
                ' against a closing window.
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                domain.MainView.Close()
                Pump()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub RealTimeMonitor_StartDrawsTheChosenChannelAsTheDeviceSamplesIt()
        ' Gen Ia (channel 4) follows the device's metered Ia.
        Using sim = StartDevice("--meter-key", "300000003", "--monitor-channel", "4=300000003"), closer As New DialogCloser()
            Dim domain As Domain = OpenNew()
            Dim meter As BaseMeterController = Nothing
            Try
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                meter = OpenMeter(domain, "Real Time Monitor")
                ' The pane as a user widens it.
                DirectCast(meter.View, Form).Size = New Size(800, 500)
                Dim table As Control = Find(Of Control)(meter, "uiGraphTable")
                ' The first graph's channel is chosen on its parameter list and goes to the device.
                Dim parameter As ComboBox = Flatten(table.Controls(0)).OfType(Of ComboBox)().First(Function(c) c.Name = "uiParameter0")
                ' The index of the "Gen Ia" item is found by its text, so the test does not depend
                ' on where that item sits in the list.
                parameter.SelectedIndex = parameter.Items.Cast(Of Object)().Select(Function(i) i.ToString()).ToList().IndexOf("Gen Ia")
                Pump()
                ' Last() is the value most recently written to that key, and it must be the
                ' channel number 4.
                Assert.Equal(4, sim.Device.GetValue(432100300UI).Last())
                Dim bar As MenuStrip = Flatten(meter.View).OfType(Of MenuStrip)().Single()
                bar.Items.Cast(Of ToolStripItem)().Single(Function(i) i.Text = "Start").PerformClick()
                ' The graph draws the device's samples (1/240 s apart), as they move.
                Dim graph As ZedGraph.ZedGraphControl = Flatten(table.Controls(0)).OfType(Of ZedGraph.ZedGraphControl)().First()
                ' At least 48 points are waited for, so both the first point and point 47 exist
                ' when they are compared.
                Assert.True(WaitFor(Function() graph.GraphPane.CurveList.Count > 0 AndAlso graph.GraphPane.CurveList(0).Points.Count >= 48))
                Dim points As ZedGraph.IPointList = graph.GraphPane.CurveList(0).Points
                ' The first point sits one sample period after zero. With samples 1/240 s apart,
                ' that is 0.004167 s, compared to five places.
                Assert.Equal(1 / 240.0, points(0).X, 5)
                Assert.Equal(sim.Device.ChannelValue(4, 0), points(0).Y, 3)
                Assert.Equal(sim.Device.ChannelValue(4, 47 / 24.0), points(47).Y, 3)
                ' The two points must differ, so a flat line repeating one value cannot pass.
                Assert.NotEqual(points(0).Y, points(47).Y)
                ' Its Y axis spans them.
                Dim y As Double = points(47).Y
                ' The axis bounds are read again on each check inside WaitFor. The message shows
                ' the value and the bounds if the axis never spans it.
                Assert.True(WaitFor(Function() graph.GraphPane.YAxis.Scale.Min <= y AndAlso y <= graph.GraphPane.YAxis.Scale.Max),
                            $"{y} off {graph.GraphPane.YAxis.Scale.Min} - {graph.GraphPane.YAxis.Scale.Max}")
            Finally
                If meter IsNot Nothing Then
                    ' The reader ends before the view closes.
                    Flatten(meter.View).OfType(Of MenuStrip)().Single().Items.Cast(Of ToolStripItem)().Single(Function(i) i.Text = "Stop").PerformClick()
                    Pump(1500)
                    DirectCast(meter.View, Form).Close()
                End If
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                domain.MainView.Close()
                Pump()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub RealTimeMonitor_StoppedTracesSaved_OpenBringsThemBack()
        Using sim = StartDevice("--meter-key", "300000000", "--monitor-channel", "1=300000000"), closer As New DialogCloser()
            Dim domain As Domain = OpenNew()
            Dim meter As BaseMeterController = Nothing
            ' A GUID in "N" format, 32 hex digits without hyphens, makes the temporary file name
            ' unique to this run. The Finally deletes the file.
            Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "rtm-" & Guid.NewGuid().ToString("N") & ".gph")
            Try
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                meter = OpenMeter(domain, "Real Time Monitor")
                Dim bar As MenuStrip = Flatten(meter.View).OfType(Of MenuStrip)().Single()
                ' The press helper finds a toolbar item by its text and clicks it. Single() fails
                ' if no item or more than one item has that text.
                Dim press = Sub(text As String) bar.Items.Cast(Of ToolStripItem)().Single(Function(i) i.Text = text).PerformClick()
                Dim graph As ZedGraph.ZedGraphControl = Flatten(Find(Of Control)(meter, "uiGraphTable")).OfType(Of ZedGraph.ZedGraphControl)().First()
                ' The trace helper reads the first curve's Y values, or an empty array when there
                ' is no curve yet. It captures the graph variable, so a later assignment to graph
                ' changes what it reads.
                Dim trace = Function() If(graph.GraphPane.CurveList.Count = 0, New Double() {}, Enumerable.Range(0, graph.GraphPane.CurveList(0).Points.Count).Select(Function(i) graph.GraphPane.CurveList(0).Points(i).Y).ToArray())
                press("Start")
                Assert.True(WaitFor(Function() trace().Length >= 48))
                press("Stop")
                Dim save As ToolStripItem = bar.Items.Cast(Of ToolStripItem)().Single(Function(i) i.Text = "Save")
                ' Save becomes enabled only after the reader has stopped. The trace is copied at
                ' that point, so it no longer changes while it is compared.
                Assert.True(WaitFor(Function() save.Enabled))
                Dim saved As Double() = trace()
                ' The save dialog answers with this path, as the File.Exists check that follows
                ' confirms. It is set again before Open so the open dialog gets the same file.
                closer.FileName = file
                press("Save")
                Assert.True(WaitFor(Function() IO.File.Exists(file)), "saved " & String.Join(" | ", closer.Texts))
                press("Clear")
                Pump()
                closer.FileName = file
                press("Open")
                ' The graph is looked up again after Open. Because trace captured this variable,
                ' it now reads the graph shown after loading.
                graph = Flatten(Find(Of Control)(meter, "uiGraphTable")).OfType(Of ZedGraph.ZedGraphControl)().First()
                Assert.True(WaitFor(Function() trace().Length > 0), String.Join(" | ", closer.Texts))
                ' Every Y value must round-trip through the file exactly, in order.
                Assert.Equal(saved, trace())
            Finally
                If meter IsNot Nothing Then DirectCast(meter.View, Form).Close()
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                domain.MainView.Close()
                Pump()
                IO.File.Delete(file)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub RealTimeMonitor_ClosedWhileRunning_ItsReadsStopWithoutEndingTheProgram()
        Using sim = StartDevice(), closer As New DialogCloser()
            Dim domain As Domain = OpenNew()
            Try
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                Dim meter = OpenMeter(domain, "Real Time Monitor")
                Flatten(meter.View).OfType(Of MenuStrip)().Single().Items.Cast(Of ToolStripItem)().Single(Function(i) i.Text = "Start").PerformClick()
                Dim graph As ZedGraph.ZedGraphControl = Flatten(Find(Of Control)(meter, "uiGraphTable")).OfType(Of ZedGraph.ZedGraphControl)().First()
                Assert.True(WaitFor(Function() graph.GraphPane.CurveList.Count > 0))
                ' Closed running, its reader ends on its own thread, where an exception ends the program.
                DirectCast(meter.View, Form).Close()
                Dim reader = GetType(AnalysisViewController).GetProperty("_graphPoints", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                Assert.True(WaitFor(Function() reader.GetValue(meter) Is Nothing))
                ' One more second of pumping gives the reader's thread time to throw late, which
                ' would end the test process.
                Pump(1000)
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                domain.MainView.Close()
                Pump()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub RealTimeMonitor_Stopped_ItsMenuComesBackOnTheUIThread()
        ' The reader ends on its own thread; the menu it gives back is changed on the UI thread, where Mono measures text.
        Using sim = StartDevice(), closer As New DialogCloser()
            Dim domain As Domain = OpenNew()
            Try
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                Dim meter = OpenMeter(domain, "Real Time Monitor")
                Dim items = Flatten(meter.View).OfType(Of MenuStrip)().Single().Items.Cast(Of ToolStripItem)()
                Dim save As ToolStripItem = items.Single(Function(i) i.Text = "Save"), threads As New List(Of Integer)
                ' The handler records the thread of every change to Save's Enabled state, whatever
                ' thread the change comes from.
                AddHandler save.EnabledChanged, Sub() threads.Add(Threading.Thread.CurrentThread.ManagedThreadId)
                items.Single(Function(i) i.Text = "Start").PerformClick()
                Dim graph As ZedGraph.ZedGraphControl = Flatten(Find(Of Control)(meter, "uiGraphTable")).OfType(Of ZedGraph.ZedGraphControl)().First()
                Assert.True(WaitFor(Function() graph.GraphPane.CurveList.Count > 0))
                items.Single(Function(i) i.Text = "Stop").PerformClick()
                Assert.True(WaitFor(Function() save.Enabled))
                ' Each recorded thread must be the test's own thread, which runs the forms'
                ' message loop.
                Assert.All(threads, Sub(t) Assert.Equal(Threading.Thread.CurrentThread.ManagedThreadId, t))
                DirectCast(meter.View, Form).Close()
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                domain.MainView.Close()
                Pump()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub MeteringPanelCloseViews_ClosesTheMeteringViews()
        Dim domain As Domain = OpenNew()
        Using New DialogCloser()
            Try
                ' No device is connected. Opening the monitor and closing it from the menu needs
                ' only the main window.
                Dim main = DirectCast(GetType(BaseDomain).GetProperty("MainMDIViewController", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(domain), BaseMainMDIViewController)
                main.OpenNewView("4", TreeViewCollection.TreeViewLoadType.Metering)
                Pump()
                Dim monitor As Form = main.MeteringControllers.Controllers.OfType(Of AnalysisViewController)().Single().View
                ' View > Metering Panel > Close Views.
                DirectCast(GetType(MainMDIView).GetProperty("uiViewMeteringPanelCloseViews", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(domain.MainView), DevExpress.XtraBars.BarItem).PerformClick()
                Assert.True(WaitFor(Function() monitor.IsDisposed))
                ' The controller list must be empty, not just the form disposed, so no closed view
                ' stays registered.
                Assert.Equal(0, main.MeteringControllers.Count())
            Finally
                domain.MainView.Close()
                Pump()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub RealTimeMonitor_StepResponseOpensFromItsToolbar_ShowingItsPages_AndStepsTheAvrSetpoint()
        ' The device meters its AVR setpoint, as the screen's metered setpoint shows it.
        Using sim = StartDevice("--meter-setting", "200000008"), closer As New DialogCloser()
            Dim domain As Domain = OpenNew()
            Dim meter As BaseMeterController = Nothing
            Try
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                meter = OpenMeter(domain, "Real Time Monitor")
                ' The monitor scrolls to its whole toolbar, so Step Resp stands on it (a strip narrower than its items
                ' leaves the last ones out).
                Dim bar As MenuStrip = Flatten(meter.View).OfType(Of MenuStrip)().Single()
                Dim stepResp As ToolStripItem = bar.Items.Cast(Of ToolStripItem)().Single(Function(i) i.Text = "Step Resp")
                ' Visible is checked before clicking, because an item the strip leaves out could
                ' still be clicked in code.
                Assert.True(stepResp.Visible)
                stepResp.PerformClick()
                Pump()
                ' The step-response form is found by its Name among the open forms. Single()
                ' requires exactly one.
                Dim stepView As Form = Application.OpenForms.Cast(Of Form)().Single(Function(f) f.Name = "StepResponseView")
                Try
                    ' Its first page's boxes and its status bar show.
                    Assert.True(Find(Of TabControl)(stepView, "uiTabControl").SelectedTab.Visible)
                    Assert.True(Find(Of Control)(stepView, "uiAVRRaiseValue").Visible)
                    Assert.True(Find(Of Control)(stepView, "uiStatusBar").Visible)
                    ' Its boxes show the device's AVR setpoint and, once it takes the metered setpoint (every 0.75 s), the
                    ' value 5 % of the 480 V rating above it; Send Raise steps the device's setpoint there, and the screen
                    ' follows it, the next step up beside it.
                    Dim setpoint As Control = Find(Of Control)(stepView, "uiAVRSetPoint"), raise As Control = Find(Of Control)(stepView, "uiAVRRaiseValue")
                    ' IsNumeric is awaited first, because the raise box has no number until the
                    ' metered setpoint has been taken.
                    Assert.True(WaitFor(Function() IsNumeric(raise.Text)), raise.Text)
                    ' Worked value: 5 % of the 480 V rating is 24 V, so the raise value is 480 +
                    ' 24 = 504.
                    Assert.Equal({480.0, 504.0}, {CDbl(setpoint.Text), CDbl(raise.Text)})
                    Find(Of Button)(stepView, "uiAVRSendRaise").PerformClick()
                    ' The send is written during the click, with no pump between. The device holds
                    ' 504 as a single-precision float whose bytes are reversed from BitConverter's
                    ' little-endian order.
                    Assert.Equal(BitConverter.GetBytes(504.0F).Reverse().ToArray(), sim.Device.GetValue(200000008UI))
                    ' Pumping 1.5 s spans two 0.75 s metering periods, so the screen can take the
                    ' new setpoint. The next step up is then 504 + 24 = 528.
                    Pump(1500)
                    Assert.True(WaitFor(Function() Val(setpoint.Text) = 504.0 AndAlso Val(raise.Text) = 528.0), setpoint.Text & " / " & raise.Text)
                Finally
                    ' The step-response form is closed in its own Finally, so a failed assertion
                    ' still closes it before the monitor and the connection.
                    stepView.Close()
                End Try
            Finally
                If meter IsNot Nothing Then DirectCast(meter.View, Form).Close()
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                domain.MainView.Close()
                Pump()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ControlPanel_ManualAndRaiseReachTheDevice_ItsLightAndSetpointFollow()
        ' The device plays the commands: manual mode sets its MANUAL_AUTO point (74), raise steps its AVR setpoint 1 V; its
        ' step size is 0.5 %.
        Using sim = StartDevice("--command-bits", "200050002=1:74", "--raise-lower", "200050006=200000008:1", "--meter-setting", "200000008",
                                "--value", "200050007=3F000000"),
              closer As New DialogCloser()
            Dim domain As Domain = OpenNew()
            Try
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                ' The panel the main window docks.
                Dim manual = Find(Of BaslerLEDAndLabel)(domain.MainView, "uiManualLed"), avr = Find(Of BaslerLEDAndLabel)(domain.MainView, "uiAvrLed")
                Dim setpoint = Find(Of BaslerMeterValue)(domain.MainView, "uiAVRSetpoint"), stepSize = Find(Of BaslerMeterValue)(domain.MainView, "uiStepSize")
                ' The initial state is awaited for up to 10 s. The setpoint must be 480, the AVR
                ' light on and the step size shown as 0.5 before any button is pressed.
                Assert.True(WaitFor(Function() Val(setpoint.Value) = 480.0 AndAlso avr.LEDState = 1 AndAlso stepSize.Value.StartsWith("0.5"), 10000),
                            setpoint.Value & " " & stepSize.Value)
                Find(Of Button)(domain.MainView, "uiManualBtn").PerformClick()
                ' The Manual button writes the command byte 1 during the click. The lights follow
                ' only once the device's point is metered back.
                Assert.Equal(New Byte() {1}, sim.Device.GetValue(200050002UI))
                Assert.True(WaitFor(Function() manual.LEDState = 1 AndAlso avr.LEDState = 0, 10000), "manual light off")
                Find(Of Button)(domain.MainView, "uiRaiseBtn").PerformClick()
                ' One raise step moves the metered setpoint by the device's 1 V, so 480 becomes
                ' 481.
                Assert.True(WaitFor(Function() Val(setpoint.Value) = 481.0, 10000), setpoint.Value)
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub RealTimeMonitor_FrequencyResponseListsItsChoices()
        ' The monitor offers its tests connected to a device.
        Using sim = StartDevice(), closer As New DialogCloser()
            Dim domain As Domain = OpenNew()
            Try
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                Dim meter = OpenMeter(domain, "Real Time Monitor")
                Flatten(meter.View).OfType(Of MenuStrip)().Single().Items.Cast(Of ToolStripItem)().Single(Function(i) i.Text = "Freq Resp").PerformClick()
                Pump()
                Dim view As Form = Application.OpenForms.Cast(Of Form)().Single(Function(f) f.Name = "FrequencyResponseView")
                ' The combo helper casts a control found by name to IComboBox, so the same code
                ' can read the mode, signal and frequency lists.
                Dim combo = Function(name As String) DirectCast(Find(Of Control)(view, name), IComboBox)
                ' The test's mode, where its signal goes in, the transfer function's signals and its frequency; the auto
                ' test's lowest frequency is offered up to the highest chosen.
                Assert.Equal({"Manual", "AVR", "Gen Vab", "AVR Setpoint", "1"},
                             {"uiFRMode", "uiSignalLocation", "uiOutputSignal", "uiInputSignal", "uiTestFreqManual"}.Select(Function(n) combo(n).Text))
                ' Index 4 is the fifth highest-frequency choice. After Pump, the lowest-frequency
                ' list must hold exactly the five values up to 2.
                combo("uiAutoMaxFreq").SelectedIndex = 4
                Pump()
                Assert.Equal({"0.1", "0.2", "0.5", "1", "2"}, combo("uiAutoMinFreq").Items.Cast(Of Object)().Select(Function(i) i.ToString()))
                view.Close()
                DirectCast(meter.View, Form).Close()
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                domain.MainView.Close()
                Pump()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub RealTimeMonitor_FrequencyResponsePointLandsOnTheBodePlot()
        ' The device measures a first-order lag with its corner at 1 Hz: at the manual test's 1 Hz, a gain of 0.707
        ' (-3 dB) and -45 degrees.
        Using sim = StartDevice(), closer As New DialogCloser()
            Dim domain As Domain = OpenNew()
            Try
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                Dim meter = OpenMeter(domain, "Real Time Monitor")
                Flatten(meter.View).OfType(Of MenuStrip)().Single().Items.Cast(Of ToolStripItem)().Single(Function(i) i.Text = "Freq Resp").PerformClick()
                Pump()
                Dim view As Form = Application.OpenForms.Cast(Of Form)().Single(Function(f) f.Name = "FrequencyResponseView")
                ' The Bode Plot button is pressed before Start, so the plot form is open to
                ' receive the measured point.
                Find(Of Button)(view, "uiBodePlot").PerformClick()
                Find(Of Button)(view, "uiStart").PerformClick()
                Dim bode As Form = Application.OpenForms.Cast(Of Form)().Single(Function(f) f.Name = "BodePlotView")
                ' The point helper returns the first point of any curve in the named graph, or
                ' Nothing when no curve holds a point yet.
                Dim point = Function(graph As String) Find(Of ZedGraph.ZedGraphControl)(bode, graph).GraphPane.CurveList.
                    SelectMany(Function(c) Enumerable.Range(0, c.Points.Count).Select(Function(i) c.Points(i))).FirstOrDefault()
                ' The wait ends only when a phase point exists and Start is enabled again, which
                ' means the run has ended.
                Assert.True(WaitFor(Function() point("uiPhaseGraph") IsNot Nothing AndAlso Find(Of Button)(view, "uiStart").Enabled, 10000), String.Join(" | ", closer.Texts))
                ' Worked values: X is the 1 Hz test frequency, 20·log10(0.707) = −3.01 dB, and the
                ' phase is −45.0 degrees. The values are rounded so float noise does not fail the
                ' test.
                Assert.Equal({1.0, -3.01, -45.0}, {point("uiMagnitudeGraph").X, Math.Round(point("uiMagnitudeGraph").Y, 2), Math.Round(point("uiPhaseGraph").Y, 1)})
                ' The response boxes show the same point as text: the frequency to two places, the
                ' phase to one, and the gain as a ratio rather than in dB.
                Assert.Equal({"1.00", "-45.0", "0.707"}, {"uiResponseFreq", "uiResponsePhase", "uiResponseMag"}.Select(Function(n) Find(Of Control)(view, n).Text))
                ' The test ended on the device.
                Assert.Equal(New Byte() {0}, sim.Device.GetValue(432100331UI))
                bode.Close()
                ' A window whose run is still ending closes once it has ended.
                view.Close()
                ' Close is asked for while the run may still be ending. The form must be disposed
                ' within WaitFor's time.
                Assert.True(WaitFor(Function() view.IsDisposed))
                DirectCast(meter.View, Form).Close()
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                domain.MainView.Close()
                Pump()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub RealTimeMonitor_TimeResponseReachesTheDevice()
        Using sim = StartDevice(), closer As New DialogCloser()
            Dim domain As Domain = OpenNew()
            Try
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                Dim meter = OpenMeter(domain, "Real Time Monitor")
                Flatten(meter.View).OfType(Of MenuStrip)().Single().Items.Cast(Of ToolStripItem)().Single(Function(i) i.Text = "Time Resp").PerformClick()
                Pump()
                Dim view As Form = Application.OpenForms.Cast(Of Form)().Single(Function(f) f.Name = "TimeResponseView")
                ' Its test signal, a 5 % step, is the device's; Start puts the device in test mode 2 (time response) and
                ' Stop ends it.
                Assert.Equal({"Step", "5.000"}, {"uiSTSSignal", "uiSTSMagnitude"}.Select(Function(n) Find(Of Control)(view, n).Text))
                Dim start As Button = Find(Of Button)(view, "uiStart")
                start.PerformClick()
                ' The three keys are read right after Start, with no pump, so the writes happen
                ' inside the click.
                Assert.Equal(New Byte() {1, 2, 1}, {432100330UI, 432100331UI, 432100376UI}.Select(Function(k) sim.Device.GetValue(k).Single()))
                ' The same button is pressed again to stop the test. It must write 0 to the first
                ' two keys.
                start.PerformClick()
                Assert.Equal(New Byte() {0, 0}, {432100330UI, 432100331UI}.Select(Function(k) sim.Device.GetValue(k).Single()))
                view.Close()
                DirectCast(meter.View, Form).Close()
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                domain.MainView.Close()
                Pump()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub RealTimeMonitor_FrequencyResponseMagnitudeCheckedAndSentToTheDevice()
        Using sim = StartDevice(), closer As New DialogCloser()
            Dim domain As Domain = OpenNew()
            Try
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                Dim meter = OpenMeter(domain, "Real Time Monitor")
                Flatten(meter.View).OfType(Of MenuStrip)().Single().Items.Cast(Of ToolStripItem)().Single(Function(i) i.Text = "Freq Resp").PerformClick()
                Pump()
                Dim view As Form = Application.OpenForms.Cast(Of Form)().Single(Function(f) f.Name = "FrequencyResponseView")
                ' The magnitude is typed into the inner text box of its NumericTextBoxAndLabel,
                ' where the range check runs.
                Dim magnitude As TextBox = Find(Of TextBox)(Find(Of NumericTextBoxAndLabel)(view, "uiTestMagnitudeManual"), "uiTextBox")
                ' Shown in volts of the 480 V rating, sent in per unit (0 to 1): 9999 V is refused, 48 V is 0.1.
                magnitude.Focus()
                magnitude.Text = "9999"
                ' Tabbing away from 9999 must leave focus in the box, which means the value was
                ' refused.
                view.SelectNextControl(view.ActiveControl, True, True, True, True)
                Pump()
                Assert.True(magnitude.Focused)
                magnitude.Text = "48"
                view.SelectNextControl(view.ActiveControl, True, True, True, True)
                Pump()
                ' Focus leaving the box shows 48 V was accepted. Worked value: 48 / 480 = 0.1 per
                ' unit, read back from the device as a big-endian float.
                Assert.False(magnitude.Focused)
                Assert.Equal(0.1F, BitConverter.ToSingle(sim.Device.GetValue(432100323UI).Reverse().ToArray(), 0), 3)
                view.Close()
                DirectCast(meter.View, Form).Close()
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                domain.MainView.Close()
                Pump()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub SequenceOfEvents_PointsListedUnderTheirHeaders_CheckedByTheRecordMask()
        Dim domain As Domain = StartDomain()
        Using New DialogCloser()
            Dim controller = OpenScreen(domain, "Sequence of Events")
            Dim tree As TreeView = Find(Of TreeView)(controller, "uiSOEPoints")
            ' Single() requires exactly one Alarms header, and each point below is found among
            ' that header's children.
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
            ' With test mode off and the module disabled by default, the CEM address and outputs
            ' boxes start disabled.
            Assert.False(Find(Of Control)(controller, "CemJ1939Addr").Enabled)
            Assert.False(Find(Of Control)(controller, "CemOutputs").Enabled)
            Assert.False(domain.CemEnabled)
            ' Clicking the enable box writes CEM.Enable at once. The domain's CemEnabled flag and
            ' the two boxes must follow without reopening the screen.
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
                ' Texts gathered during connection are cleared, so the assertion below sees only
                ' the message from the download.
                closer.Texts.Clear()
                Dim meter = OpenMeter(domain, "Trending")
                Dim download As Button = Find(Of Button)(meter, "Download")
                ' Download is enabled only while connected, and the wait fails with a message if
                ' it never becomes enabled.
                Assert.True(WaitFor(Function() download.Enabled), "download not enabled while connected")
                download.PerformClick()
                Pump()
                ' The message only has to start with the expected text, so any detail after the
                ' prefix is not checked.
                Assert.Contains(closer.Texts, Function(t) t.StartsWith("Trending Disabled"))
                DirectCast(meter.View, Form).Close()
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                domain.MainView.Close()
                Pump()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub FieldOvervoltage_DisabledModeDisablesItsGroup_PickupsInPerUnit()
        Dim domain As Domain = StartDomain()
        Using New DialogCloser()
            domain.ProgramData.InTestMode = False
            ' Only the primary mode is set to 1, so the primary group is enabled and the secondary
            ' group stays disabled.
            domain.SaveSetting("FieldOV.PrimaryMode", "1")
            domain.SaveSetting("ThresholdDisplayMode", "1")
            Dim controller = OpenScreen(domain, "Field Overvoltage (59F)")
            ' 75 V of the 50 V full-load field voltage: 1.5 per unit.
            Assert.Equal(1.5, CDbl(Find(Of Control)(controller, "PrimaryPickup").Text), 3)
            Assert.True(Find(Of Control)(controller, "PrimaryDelay").Enabled)
            Assert.False(Find(Of Control)(controller, "SecondaryPickup").Enabled)
            Assert.False(Find(Of Control)(controller, "SecondaryDelay").Enabled)
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub LineDrop_DroopAndLineDropExcludeEachOther()
        Dim domain As Domain = StartDomain()
        Using New DialogCloser()
            domain.ProgramData.InTestMode = False
            Dim controller = OpenScreen(domain, "Droop and Line Drop")
            ' The newest firmware (CC 8) has no washout filter settings.
            Assert.False(Find(Of Control)(controller, "WOFGain").Visible)
            Assert.True(Find(Of Control)(controller, "LineDropEnable").Enabled)
            ' The first click turns droop on and disables the line-drop enable box. The second
            ' click turns it off again and gives the box back.
            Click(Find(Of CheckBox)(controller, "DroopEnable"))
            Assert.Equal("1", domain.GetSettingValue("LineDrop.DroopEnable"))
            Assert.False(Find(Of Control)(controller, "LineDropEnable").Enabled)
            Click(Find(Of CheckBox)(controller, "DroopEnable"))
            Assert.True(Find(Of Control)(controller, "LineDropEnable").Enabled)
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub TransientBoost_SettingsFollowTheEnableBox()
        Dim domain As Domain = StartDomain()
        Using New DialogCloser()
            domain.ProgramData.InTestMode = False
            Dim controller = OpenScreen(domain, "Transient Boost")
            Assert.False(Find(Of Control)(controller, "TransientBoostFaultVoltage").Enabled)
            ' Ticking the box saves TransientBoost.Enable as 1 at once, and the dependent voltage
            ' and delay boxes are enabled.
            Click(Find(Of CheckBox)(controller, "TransientEnable"))
            Assert.Equal("1", domain.GetSettingValue("TransientBoost.Enable"))
            Assert.True(Find(Of Control)(controller, "TransientBoostFaultVoltage").Enabled)
            Assert.True(Find(Of Control)(controller, "TransientBoostClearVoltDly").Enabled)
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub Profibus_SettingsShownAndEditable()
        Dim domain As Domain = StartDomain()
        Using New DialogCloser()
            domain.ProgramData.InTestMode = False
            ' The address is saved before the screen opens. It must appear as text, and stay
            ' editable with test mode off.
            domain.SaveSetting("Profibus.Address", "17")
            Dim controller = OpenScreen(domain, "PROFIBUS")
            Dim address As Control = Find(Of Control)(controller, "ProfibusAddress")
            Assert.Equal("17", address.Text)
            Assert.True(address.Enabled)
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub PssControl_ModelButtonOpensTheStabilizerModel()
        Dim domain As Domain = StartDomain()
        Using New DialogCloser()
            Dim controller = OpenScreen(domain, "PSS Control")
            Find(Of Button)(controller, "PSSControlModel").PerformClick()
            Pump()
            ' The open PssModel forms are copied to a list before closing. Closing a form removes
            ' it from Application.OpenForms, which would break enumeration of that collection.
            Dim models As List(Of PssModel) = Application.OpenForms.OfType(Of PssModel)().ToList()
            Assert.NotEmpty(models)
            Assert.True(models(0).Visible)
            models.ForEach(Sub(m) m.Close())
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub ReversePower32AndLossOfExcitation40Q_ModeEnablesItsGroup()
        Dim domain As Domain = StartDomain()
        Using New DialogCloser()
            ' Out of test mode, where every control is left enabled.
            domain.ProgramData.InTestMode = False
            ' Only the primary mode is enabled, so the secondary pickup must stay disabled.
            domain.SaveSetting("Prot32.PrimaryMode", "1")
            Dim controller = OpenScreen(domain, "Reverse Power (32)")
            Assert.True(Find(Of Control)(controller, "PrimaryPickup").Enabled)
            Assert.False(Find(Of Control)(controller, "SecondaryPickup").Enabled)
            DirectCast(controller.View, Form).Close()

            ' For 40Q only the secondary mode is set, the reverse of the 32 case, so the enabled
            ' group is the secondary one.
            domain.SaveSetting("Prot40Q.SecondaryMode", "1")
            controller = OpenScreen(domain, "Loss of Excitation (40Q)")
            Assert.False(Find(Of Control)(controller, "PrimaryDelay").Enabled)
            Assert.True(Find(Of Control)(controller, "SecondaryDelay").Enabled)
            ' Its pickups show no fixed unit.
            Assert.True(Find(Of NumericTextBoxAndLabel)(controller, "SecondaryPickup").HideUnit)
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub PerUnitMeter_ShowsThePerUnitValues_WordedForTheOperatingMode()
        Using New DialogCloser()
            Dim domain As Domain = OpenNew()
            Try
                ' The device reports motor mode and 1.02 per unit Vab.
                domain.SaveRTSetting("SystemConfig.OperatingMode", "1")
                domain.SaveRTSetting("GenMetering.VabPU", "1.02")
                Dim meter = OpenMeter(domain, "Generator Per Unit")
                Assert.Equal("Motor Voltage", Find(Of Control)(meter, "Generator Voltage").Text)
                Assert.Equal("Motor Current", Find(Of Control)(meter, "Generator Line Current").Text)
                ' The meter value is text, and Val parses its leading number before the
                ' three-place compare.
                Assert.Equal(1.02, Val(Find(Of BaslerMeterValue)(meter, "GenVabPU").Value), 3)
                DirectCast(meter.View, Form).Close()
            Finally
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Trending_DownloadSavesTheDeviceTrendLogToTheChosenFile()
        ' No extension is given to the file name, because the download adds ".log" to a name
        ' without one.
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "decs250-trend-" & Guid.NewGuid().ToString("N"))
        ' Trending enabled on the device, its trend log holding two lines.
        Const Log As String = "Time,Vab" & vbCrLf & "0,480" & vbCrLf
        Using sim = StartDevice("--value", "600400020=01",
                                "--value", "402000010=" & String.Concat(Text.Encoding.ASCII.GetBytes(Log).Select(Function(b) b.ToString("X2")))),
              closer As New DialogCloser()
            Dim domain As Domain = OpenNew()
            Try
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                closer.Texts.Clear()
                Dim meter = OpenMeter(domain, "Trending")
                Dim download As Button = Find(Of Button)(meter, "Download")
                Assert.True(WaitFor(Function() download.Enabled), "download not enabled while connected")
                ' The save dialog is answered with a name without extension: ".log" is added.
                closer.FileName = file
                download.PerformClick()
                Assert.True(WaitFor(Function() IO.File.Exists(file & ".log"), 10000), String.Join(" | ", closer.Texts))
                Assert.Equal(Log, IO.File.ReadAllText(file & ".log"))
                DirectCast(meter.View, Form).Close()
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                domain.MainView.Close()
                Pump()
                ' Only the name with ".log" is deleted. File.Delete does not throw when the file
                ' is missing, so a failed download does not break the cleanup.
                IO.File.Delete(file & ".log")
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub AutoTune_RunsThroughTheDeviceSelfTune_ToGainsSavedToTheDevice()
        ' The stand-in plays the device's self-tune: a loop-gain stage, then a step (Vr 1.0 to 1.1, Vt rising with a
        ' time constant of 240 samples, 1 s at 60 Hz), then the end of the run; Kg 0.5.
        Using sim = StartDevice(), closer As New DialogCloser()
            Dim domain As Domain = OpenNew()
            ' The controller is created directly and initialized with the names the AVR Gains
            ' button uses, so the dialog can be shown without being modal.
            Dim c As New AppAutoTuneController()
            Try
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                closer.Texts.Clear()
                ' As the AVR Gains screen's Auto Tune button opens it.
                c.Initialize(domain, "", "Auto Tune", "AutoTuneView", "AppAutoTuneController")
                DirectCast(c.View, Form).Show()
                Pump()
                Dim status As Control = Find(Of Control)(c, "uiStatus")
                Dim stages As New List(Of String)
                ' Every change to the status text is recorded, so the test can check the order of
                ' the self-tune stages.
                AddHandler status.TextChanged, Sub() stages.Add(status.Text)
                Find(Of Button)(c, "uibtnAutoTune").PerformClick()
                Dim kp As Control = Find(Of Control)(c, "uiATResultsKp")
                ' Up to 60 s are allowed for the run. On failure, the message lists the stages
                ' reached and the dialog texts.
                Assert.True(WaitFor(Function() kp.Text <> "", 60000), String.Join(" > ", stages) & " | " & String.Join(" | ", closer.Texts))
                Assert.Equal({"Retrieving Gain", "Performing Step", "Estimating Time Contants"}, stages)
                ' The Loop Gain graphs stand in their tab page, and that page stays hidden behind Step Response.
                Dim loopGain As Control = Find(Of Control)(c, "TabPage3")
                ' Both controls map their top-left corner to the same screen point. This shows the
                ' graph sits at the tab page's origin even though that page is hidden.
                Assert.Equal(loopGain.PointToScreen(Drawing.Point.Empty), Find(Of Control)(c, "uiATGphLG1").PointToScreen(Drawing.Point.Empty))
                Assert.False(loopGain.Visible)
                ' Kg from the device; Kp, Ki and Kd by the rising-time design (0.2 s) from the fitted T'do and Te.
                Assert.Equal("0.500", Find(Of Control)(c, "uiATResultsKg").Text)
                Dim tdo As Double = CDbl(Find(Of Control)(c, "uiResultsTdo").Text)
                Dim te As Double = CDbl(Find(Of Control)(c, "uiResultsTe").Text)
                ' A fit inside the search's bounds (T'do 0.1 to 9.9 s), not pinned at them.
                Assert.True(tdo > 1 AndAlso tdo < 9.9 AndAlso te > 0 AndAlso te < 1, tdo & " " & te)
                ' Worked example of the design: with T'do 1 s and Te 0.1 s, Kd = 2.1972 × 1 × 0.1
                ' / 0.2 = 1.099, Kp = 1.099 × 1.1 / 0.1 = 12.09, and Ki = 1.099 / 0.1 = 10.99.
                Dim kd As Double = 2.1972 * tdo * te / 0.2
                ' Kd is rounded to two places, as the box shows it, and then compared to one place
                ' to allow for the rounding of the displayed time constants.
                Assert.Equal(Math.Round(kd, 2), CDbl(Find(Of Control)(c, "uiATResultsKd").Text), 1)
                Assert.Equal(Math.Round(kd * (tdo + te) / (tdo * te), 2), CDbl(kp.Text), 1)
                Assert.Equal(Math.Round(kd / (tdo * te), 2), CDbl(Find(Of Control)(c, "uiATResultsKi").Text), 1)
                ' Save Gains writes them to the device's AVR primary Ka, Kp, Ki and Kd.
                Dim save As Button = Find(Of Button)(c, "uiSavePIDSettings")
                ' Save is enabled only once results exist, and the wait keeps the click from
                ' landing on a disabled button.
                Assert.True(WaitFor(Function() save.Enabled))
                save.PerformClick()
                Pump()
                ' Each gain is read from the device as a big-endian float, and compared with Ka,
                ' Kp, Ki and Kd on their four keys.
                Dim gain = Function(key As UInteger) BitConverter.ToSingle(sim.Device.GetValue(key).Reverse().ToArray(), 0)
                Assert.Equal(0.5, gain(200010003UI), 3)
                Assert.Equal(CDbl(kp.Text), gain(200010001UI), 2)
                Assert.Equal(CDbl(Find(Of Control)(c, "uiATResultsKi").Text), gain(200010002UI), 2)
                Assert.Equal(CDbl(Find(Of Control)(c, "uiATResultsKd").Text), gain(200010004UI), 2)
                ' No dialog may have appeared during the whole run and save.
                Assert.Empty(closer.Texts)
            Finally
                DirectCast(c.View, Form).Close()
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                domain.MainView.Close()
                Pump()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub FcrFvrGains_RecommendedKaShown_DerivativeLockedForTheMainField()
        Dim domain As Domain = StartDomain()
        Using New DialogCloser()
            Dim controller = OpenScreen(domain, "FCR/FVR Gains")
            ' 10 V no-load field voltage / (1.35 x 120 V power input).
            Assert.Equal(10.0 / (1.35 * 120.0), CDbl(Find(Of Control)(controller, "FCRRecommendedKa").Text), 3)
            Assert.Equal(10.0 / (1.35 * 120.0), CDbl(Find(Of Control)(controller, "FVRRecommendedKa").Text), 3)
            Assert.True(Find(Of Control)(controller, "FCRKd").Enabled)
            DirectCast(controller.View, Form).Close()

            ' Field type 1 is the main field. On reopening, both derivative boxes are locked and
            ' the FVR proportional gain stays editable.
            domain.SaveSetting("DecsGains.FieldType", "1")
            controller = OpenScreen(domain, "FCR/FVR Gains")
            Assert.False(Find(Of Control)(controller, "FCRKd").Enabled)
            Assert.False(Find(Of Control)(controller, "FVRTd").Enabled)
            Assert.True(Find(Of Control)(controller, "FVRKp").Enabled)
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub Trending_EmptyTrendLogSavesNoFile()
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "decs250-trend-" & Guid.NewGuid().ToString("N") & ".log")
        ' Trending enabled, nothing logged yet.
        Using sim = StartDevice("--value", "600400020=01", "--value", "402000010="), closer As New DialogCloser()
            Dim domain As Domain = OpenNew()
            Try
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                closer.Texts.Clear()
                Dim meter = OpenMeter(domain, "Trending")
                Dim download As Button = Find(Of Button)(meter, "Download")
                Assert.True(WaitFor(Function() download.Enabled), "download not enabled while connected")
                closer.FileName = file
                download.PerformClick()
                ' The wait ends when a message starting with "Download Error" has been gathered,
                ' and then no file may exist at the chosen path.
                Assert.True(WaitFor(Function() closer.Texts.Any(Function(t) t.StartsWith("Download Error")), 10000), String.Join(" | ", closer.Texts))
                Assert.False(IO.File.Exists(file))
                DirectCast(meter.View, Form).Close()
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                domain.MainView.Close()
                Pump()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Returns every descendant control depth-first, with each control before its children and
    ''' without the parent itself. The result is empty for a control with no children, and it is
    ''' evaluated lazily by LINQ.
    ''' </summary>
    Private Shared Function AllControls(parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(AllControls(c)))
    End Function

End Class
