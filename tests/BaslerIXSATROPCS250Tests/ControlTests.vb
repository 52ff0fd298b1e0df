' Tests control and meter screens of the plug-in's metering explorer. Each screen is opened from
' its tree node, fed real-time or stored settings, and refreshed with UpdateViewControls before
' its controls are checked by name. Some tests connect to a simulated device and assert what the
' screen's buttons wrote into it or read back from its event log. Test mode is switched off where
' a screen's enable rules are under test, and set back to true in Finally. Metering threads are
' stopped explicitly and the main view is closed, so nothing outlives a test.
Imports Basler.IXSATRO.CustomControls

''' <summary>
''' The control screens of the metering explorer (Control folder), each opened from its metering-tree node as the
''' main window opens it, and the rule its controller adds.
''' </summary>
Public Class ControlTests

    Private Shared Function OpenMeter(domain As Domain, node As String) As BaseMeterController
        ' Single throws unless exactly one metering tree node has this name.
        Dim item = domain.Dac.MeteringTreeView.Values.Single(Function(t) t.TreeNodeName = node)
        ' The node's controller name both creates the controller and is passed to Initialize,
        ' together with the node's view names.
        Dim meter = DirectCast(domain.CreateController(item.ControllerName, TreeViewCollection.TreeViewLoadType.Metering), BaseMeterController)
        meter.Initialize(domain, item.ViewNameSuffix, item.TreeNodeName, item.ViewName, item.ControllerName)
        DirectCast(meter.View, Form).Show()
        Pump(50)
        Return meter
    End Function

    <Fact>
    Public Sub OutputOverride_EachOutputsButtonFollowsItsOverrideBinaryPoint()
        Dim domain As Domain = OpenNew()
        Using New DialogCloser()
            Try
                Dim meter = OpenMeter(domain, "Output Override")
                Assert.IsType(Of OutputOverrideController)(meter)
                Assert.Equal("Output Alarm", Find(Of Control)(meter, "Output1StaticLabel").Text)
                Assert.Equal({"Open", "Close", "Pulse"}, Find(Of BaslerComboBox)(meter, "Output1ActionList").Items.Cast(Of Object).Select(Function(o) o.ToString()).ToArray())

                ' Binary point 22 (override of OUTA, the first output) set: its button shows Enabled and sends 0 to
                ' turn it off; the other outputs stay Disabled, send 1, and ask first.
                domain.SaveRTSetting("AllBitsBitmap", "000040".PadRight(64, "0"c))
                ' The view is refreshed from the new setting before its controls are read; the
                ' same call follows every setting change in these tests.
                meter.UpdateViewControls()
                Pump(50)
                Dim first = Find(Of BaslerButton)(meter, "Output1Control")
                Dim second = Find(Of BaslerButton)(meter, "Output2Control")
                Assert.Equal({"Enabled", "0", "False"}, {first.Text, first.DataToSend, first.PromptOnClick.ToString()})
                Assert.Equal({"Disabled", "1", "True"}, {second.Text, second.DataToSend, second.PromptOnClick.ToString()})
                ' The action list is shown only for the output whose override is set.
                Assert.True(Find(Of BaslerComboBox)(meter, "Output1ActionList").Visible)
                Assert.False(Find(Of BaslerComboBox)(meter, "Output2ActionList").Visible)
                ' The outputs' labels come from the device's label settings, OUTA first.
                Assert.Equal("OUTA", Find(Of Control)(meter, "Output1Label").Text)
                DirectCast(meter.View, Form).Close()
            Finally
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub SettingGroupControl_ButtonsEnabledOnlyConnectedAndInSettingGroupMode()
        Using sim As DeviceSimulator.Simulator = StartDevice()
            Dim domain As Domain = OpenNew()
            Using closer As New DialogCloser()
                ' Started without the shell's "testmode" argument (test mode enables every control).
                domain.ProgramData.InTestMode = False
                Try
                    Dim buttons = {"LogicButton", "SG0Button", "SG1Button", "SG2Button", "SG3Button"}
                    Dim meter = OpenMeter(domain, "Setting Group Control")
                    Assert.IsType(Of SettingGroupControlController)(meter)
                    ' A function rather than a value, so each assertion reads the buttons' current
                    ' Enabled state.
                    Dim enabled = Function() buttons.Select(Function(b) Find(Of BaslerButton)(meter, b).Enabled).ToArray()
                    ' Not connected: locked even in setting group mode.
                    domain.SaveRTSetting("SettingsGroup.Mode", "1")
                    ' Mode 1 alone does not unlock the buttons while the device is disconnected.
                    meter.UpdateViewControls()
                    Assert.Equal({False, False, False, False, False}, enabled())

                    ' Connected as the other jobs connect (test mode on while the connection starts).
                    domain.ProgramData.InTestMode = True
                    JobTests.Connect(domain, sim, closer)
                    ' Switched off again right after connecting, so only the enable rule decides
                    ' from here on.
                    domain.ProgramData.InTestMode = False
                    domain.SaveRTSetting("SettingsGroup.Mode", "1")
                    meter.UpdateViewControls()
                    Assert.Equal({True, True, True, True, True}, enabled())
                    ' Automatic selection off: locked again.
                    domain.SaveRTSetting("SettingsGroup.Mode", "0")
                    meter.UpdateViewControls()
                    Assert.Equal({False, False, False, False, False}, enabled())
                    DirectCast(meter.View, Form).Close()
                Finally
                    ' Restored to true whatever happens, so the connection and window close with
                    ' test mode on.
                    domain.ProgramData.InTestMode = True
                    domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                    domain.MainView.Close()
                End Try
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub RTDInputEditor_RangesAndUnitsFollowTheSystemUnits()
        Dim domain As Domain = OpenNew()
        Using New DialogCloser()
            Try
                ' Opened as the plug-in's meters open their edit dialogs (BaseEditController.Initialize).
                Dim editor As New RTDInputEditorController
                ' Initialized directly with an empty suffix, a title, and the view and controller
                ' names, since the editor has no tree node of its own.
                editor.Initialize(domain, "", "RTD Input Editor", False, "RTDInputEditor", "RTDInputEditorController")
                DirectCast(editor.View, Form).Show()
                Pump(50)
                Dim rtd = Find(Of NumericTextBoxAndLabel)(editor, "uiRTD12")
                ' English units (the new file's): the first range.
                Assert.Equal({"F", "482"}, {rtd.Unit, CStr(rtd.DeviceNumMax)})
                ' The group box takes its caption from the view's tab text.
                Assert.Equal(DirectCast(editor.View, WeifenLuo.WinFormsUI.Docking.DockContent).TabText, Find(Of Control)(editor, "RTDCalGRP").Text)

                domain.SaveSetting("System_Configure.SystemUnits", "1")
                editor.UpdateViewControls()
                ' With SystemUnits 1, the same box switches to Celsius. Its maximum is the same
                ' limit converted: (482 − 32) × 5 / 9 = 250.
                Assert.Equal({"C", "250"}, {rtd.Unit, CStr(rtd.DeviceNumMax)})
                DirectCast(editor.View, Form).Close()
            Finally
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub MeterOutputs_OnlyOutputAShownOutsideDiagnosticsMode_WithItsOffLabel()
        Dim domain As Domain = OpenNew()
        Using New DialogCloser()
            Try
                Dim meter = OpenMeter(domain, "Outputs")
                Assert.IsType(Of PviMeterOutputsController)(meter)
                ' Diagnostics mode is off in a new file, which hides every output but the first.
                Assert.False(domain.DiagnosticsMode)
                Assert.True(Find(Of Control)(meter, "Output1Status").Visible)
                Assert.False(Find(Of Control)(meter, "Output2Status").Visible)
                ' State labels of hidden outputs are hidden too.
                Assert.False(Find(Of Control)(meter, "Output6StateLabel").Visible)
                ' OUTA's light off: its state shows the output's off label, next to its own label.
                Assert.Equal({"OUTA", "DE-ENERGIZED"}, {Find(Of Control)(meter, "Output1Label").Text, Find(Of Control)(meter, "Output1StateLabel").Text})
                DirectCast(meter.View, Form).Close()
            Finally
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub LockoutStatus_ShowsTheLiveLockoutState()
        Dim domain As Domain = OpenNew()
        Using New DialogCloser()
            Try
                Dim meter = OpenMeter(domain, "Lockout Status")
                Assert.IsType(Of MeterLockoutStatusController)(meter)
                domain.SaveRTSetting("MeterLockoutStatusView.Lockout", "LOCKED OUT")
                meter.UpdateViewControls()
                ' The meter value shows the real-time setting exactly as written.
                Assert.Equal("LOCKED OUT", Find(Of BaslerMeterValue)(meter, "Lockout").Value)
                DirectCast(meter.View, Form).Close()
            Finally
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Email_ADisabledMessageLocksItsAddresses_AndEmails3To8NeedDiagnosticsMode()
        Dim domain As Domain = OpenNew()
        Using New DialogCloser()
            ' Started without the shell's "testmode" argument (test mode enables every control).
            domain.ProgramData.InTestMode = False
            Try
                Dim controller = OpenScreen(domain, "Email")
                Assert.IsType(Of PviEmailController)(controller)
                ' The new file's priorities are Disabled.
                Assert.False(Find(Of Control)(controller, "Email1To").Enabled)
                Assert.False(Find(Of Control)(controller, "Email1Subject").Enabled)
                ' Email2 is shown outside diagnostics mode; Email3 is not.
                Assert.True(Find(Of Control)(controller, "Email2").Visible)
                Assert.False(Find(Of Control)(controller, "Email3").Visible)

                ' Mode 1 enables only the first message's fields; the second message stays locked.
                domain.SaveSetting("Email1.Mode", "1")
                controller.UpdateViewControls()
                Assert.True(Find(Of Control)(controller, "Email1To").Enabled)
                Assert.False(Find(Of Control)(controller, "Email2To").Enabled)
            Finally
                ' Test mode is put back before the main view closes, whether or not the asserts
                ' passed.
                domain.ProgramData.InTestMode = True
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub EventLog_IsReadFromTheDevicesReportFile_AndClearEmptiesIt()
        Using sim As DeviceSimulator.Simulator = StartDevice("--log-reset", "401000006=401000001")
            Dim domain As Domain = OpenNew()
            ' Declared outside Try so that Finally can stop its metering thread.
            Dim report As Basler.IXSATRO.PCS_250.ReportController = Nothing
            Using closer As New DialogCloser()
                Try
                    JobTests.Connect(domain, sim, closer)
                    ' The metering explorer's node opened as the main window opens it.
                    Dim main = DirectCast(GetType(BaseDomain).GetProperty("MainMDIViewController", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(domain), BaseMainMDIViewController)
                    main.OpenNewView("10", TreeViewCollection.TreeViewLoadType.Metering)
                    ' SingleOrDefault gives Nothing when no report controller opened, and throws
                    ' if more than one did.
                    report = domain.MeterControllers.Controllers.OfType(Of Basler.IXSATRO.PCS_250.ReportController)().SingleOrDefault()
                    ' The dialog texts the closer collected are joined into the failure message to
                    ' show why the view did not open.
                    Assert.True(report IsNot Nothing, String.Join(" | ", closer.Texts))
                    Dim list = Find(Of ListView)(report, "uiSoeList")
                    ' The rows arrive after the view opens, so the test polls for at least three
                    ' of them with a 10000 limit instead of reading the list at once.
                    Assert.True(WaitFor(Function() list.Items.Count >= 3, 10000), String.Join(" | ", closer.Texts))
                    ' Column 2 holds the event text. The texts are sorted, so the check does not
                    ' depend on the order in which the events arrive.
                    Assert.Equal({"51 TRIP", "79 LOCKOUT", "INVERTER ONLINE"}, list.Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(2).Text).OrderBy(Function(t) t).ToArray())
                    ' Clear resets the device's log, and the list read again is empty under its header.
                    Click(Find(Of Control)(report, "uiClear"))
                    ' Zero rows with three columns left: the list is emptied but keeps its header.
                    Assert.True(WaitFor(Function() list.Items.Count = 0 AndAlso list.Columns.Count = 3, 10000), String.Join(" | ", closer.Texts))
                Finally
                    ' Its metering thread stopped (closing the main window leaves it running into the test domain's unload).
                    If report IsNot Nothing Then StopMeter(report)
                    domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                    domain.MainView.Close()
                End Try
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub BreakerControl_TripAndCloseAreSelectedThenOperated_AndABlockingTagStopsClose()
        ' The breaker control switch on (101 mode 1) on the device.
        Using sim As DeviceSimulator.Simulator = StartDevice("--value", "1800000=01")
            Dim domain As Domain = OpenNew()
            Using closer As New DialogCloser()
                Try
                    JobTests.Connect(domain, sim, closer)
                    domain.SaveRTSetting("_101.Mode", "1")
                    Dim meter = OpenMeter(domain, "Breaker Control")
                    Assert.IsType(Of _101Controller)(meter)
                    ' OnClick is protected on Control, and these controls are found as plain
                    ' Control without PerformClick. It is therefore invoked by reflection to raise
                    ' Click, followed by Pump(100).
                    Dim click = Sub(name As String)
                                    GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(Find(Of Control)(meter, name), {EventArgs.Empty})
                                    Pump(100)
                                End Sub
                    ' Returns an empty string when the simulator holds nothing at the key;
                    ' otherwise the elements are joined by commas, so a single byte 1 reads "1".
                    Dim sent = Function(key As UInteger) As String
                                   Dim value = sim.Device.GetValue(key)
                                   Return If(value Is Nothing, "", String.Join(",", value))
                               End Function
                    Assert.True(Find(Of Control)(meter, "uiTrip").Enabled AndAlso Find(Of Control)(meter, "uiClose").Enabled)

                    ' Trip: the first click selects (1), the second operates (1).
                    click("uiTrip")
                    ' The first click writes only the select value; the operate key is still
                    ' empty.
                    Assert.Equal({"1", ""}, {sent(1400004UI), sent(1400001UI)})
                    Assert.Equal("Trip Selected", Find(Of Control)(meter, "uiSelectedMessage").Text)
                    click("uiTrip")
                    Assert.Equal("1", sent(1400001UI))
                    ' Operating clears the selection message.
                    Assert.Equal("", Find(Of Control)(meter, "uiSelectedMessage").Text)

                    ' Close: the same with 2.
                    click("uiClose")
                    Assert.Equal("2", sent(1400004UI))
                    click("uiClose")
                    Assert.Equal("2", sent(1400001UI))

                    ' A blocking tag (binary point 25) on the device: close is refused, nothing is sent.
                    sim.Device.SetValue(1400004UI, Nothing)
                    ' Because the select key was cleared just before, the empty value after the
                    ' refused close proves nothing was sent. The bitmap is padded to 64 characters
                    ' with zeros, so every other point is clear.
                    domain.SaveRTSetting("AllBitsBitmap", "00000002".PadRight(64, "0"c))
                    meter.UpdateViewControls()
                    Pump(50)
                    ' Its light on, its button offers to reset it; the refused close is told in a message.
                    Assert.Equal("Reset", Find(Of Control)(meter, "uiBlockButton").Text)
                    ' Counted before the click, so exactly one new dialog text is expected.
                    Dim messages As Integer = closer.Texts.Count
                    click("uiClose")
                    Assert.Equal("", sent(1400004UI))
                    Assert.Equal(messages + 1, closer.Texts.Count)
                    DirectCast(meter.View, Form).Close()
                    ' The view is closed and its metering thread stopped before the connection
                    ' goes down.
                    StopMeter(meter)
                Finally
                    domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                    domain.MainView.Close()
                End Try
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub BreakerControl_OperatingWhileTheSelectedLightIsOn_TurnsItOff()
        Using sim As DeviceSimulator.Simulator = StartDevice("--value", "1800000=01")
            Dim domain As Domain = OpenNew()
            Using closer As New DialogCloser()
                Try
                    JobTests.Connect(domain, sim, closer)
                    domain.SaveRTSetting("_101.Mode", "1")
                    Dim meter = OpenMeter(domain, "Breaker Control")
                    Dim light = Find(Of Basler.ShapeControls.ShapeEx)(meter, "uiSelectedLED")
                    ' The light counts as on while its gradient starts with GreenYellow; the check
                    ' is evaluated anew on each call.
                    Dim isOn = Function() light.GradiantOptions.StartColor = Drawing.Color.GreenYellow
                    ' Both buttons go through the same select-then-operate cycle.
                    For Each name As String In {"uiTrip", "uiClose"}
                        Dim button = Find(Of Control)(meter, name)
                        Dim onClick = GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
                        ' Selected: the light blinks; the second click operates while it is on.
                        onClick.Invoke(button, {EventArgs.Empty})
                        ' Polled, because the blinking light may be off at the moment the
                        ' selection is made.
                        Assert.True(WaitFor(isOn), name & " selected, light never on")
                        onClick.Invoke(button, {EventArgs.Empty})
                        ' Pump(700) gives the light time to change; once the button has operated,
                        ' the light must be off.
                        Pump(700)
                        Assert.False(isOn(), name & " operated, light still on")
                    Next
                    DirectCast(meter.View, Form).Close()
                    StopMeter(meter)
                Finally
                    domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                    domain.MainView.Close()
                End Try
            End Using
        End Using
    End Sub

End Class
