' Opens the per-unit, metering and settings screens from tree nodes and the metering explorer, and
' drives the registered metering dialog from the Testing menu. Most tests start a simulated
' device, sometimes with extra meter keys or monitor channels, create a domain and connect. They
' then find controls by name in the opened controller's view and poll with WaitFor until live
' values or device writes appear. Tests that switch InTestMode or UsbPowerMode off restore them in
' Finally. Modal editors and dialogs are answered by a WinForms Timer, whose ticks still run on
' the UI thread while the modal call blocks. The Clock, Sensing Transformers and registered
' metering tests use no device.
Imports Basler.IXSATRO.CustomControls

''' <summary>
''' The per-unit screens, the metering and settings screens given tree nodes (power, device info, energy, access,
''' clock, sensing transformers) and the registered metering dialog of the Testing menu.
''' </summary>
Public Class MeterNodeTests

    <Fact>
    Public Sub PerUnit_ControlPanelAndGeneratorMeter_ShowTheLiveValuesInPerUnit()
        ' The AVR setpoint and generator Vab, both per unit, in the metering punts.
        Using sim = StartDevice("--meter-key", "300000400", "--meter-key", "300000100"), closer As New DialogCloser()
            Dim domain As Domain = StartDomain()
            Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
            Try
                ' Shown outside the main window's dock panel, a meter is filled once, when it opens (BaseMeterController
                ' refreshes the active content of a pane only): the punts' reading is awaited first.
                Assert.True(WaitFor(Function() Val(domain.GetRTSettingValue("ControlPanel.AvrSetpointPU")) > 0), "no live value")
                Dim panel = OpenMeter(domain, "Control Panel (Per Unit)")
                Assert.IsType(Of ControlViewPUController)(panel)
                Dim avr = Find(Of BaslerMeterValue)(panel, "uiAVRSetpoint")
                ' Val turns the displayed text into a number, so any positive reading passes. The
                ' wait allows up to 10 s.
                Assert.True(WaitFor(Function() Val(avr.Value) > 0, 10000), "AVR setpoint: " & avr.Value)
                Assert.Equal("pu", avr.Units)
                DirectCast(panel.View, Form).Close()

                Dim meter = OpenMeter(domain, "Generator Per Unit")
                Assert.IsType(Of MeterGeneratorPUController)(meter)
                Dim vab = Find(Of BaslerMeterValue)(meter, "GenVabPU")
                ' Uses WaitFor's default timeout, since the generator meter is opened after the
                ' live values are already flowing.
                Assert.True(WaitFor(Function() Val(vab.Value) > 0), "Vab: " & vab.Value)
                Assert.Equal("pu", vab.Units)
                DirectCast(meter.View, Form).Close()
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub RealTimeMonitor_OverUsb_DrawsTheChosenChannelAsTheDeviceSamplesIt()
        ' Frequency (channel 10) follows the device's metered frequency.
        Using sim = StartDevice("--meter-key", "300000010", "--monitor-channel", "10=300000010"), closer As New DialogCloser()
            ' Points the USB link at the simulator's TCP port through this environment variable.
            ' It is cleared in Finally so later tests do not reach this server.
            Environment.SetEnvironmentVariable(USBIOCOMInterOp.DeviceLinkStandIn.AddressVariable, "127.0.0.1:" & sim.Server.Port)
            Dim domain As Domain = OpenNew()
            ' Declared outside Try so Finally can stop the reader only when the meter actually
            ' opened.
            Dim meter As BaseMeterController = Nothing
            Try
                Dim device As Basler.IXSATRO.Communications.DeviceDirectory = DeviceAt(sim)
                ' USB becomes the directory's default method, and the connection is made
                ' explicitly over USB instead of through the Connect helper.
                device.DefaultConnectMethod = Basler.IXSATRO.Communications.IConnection.ConnectionMethod.USB
                domain.SetDeviceDirectory(device)
                Assert.True(DirectCast(domain, IDeviceConnection).CreateConnection(Basler.IXSATRO.Communications.IConnection.ConnectionMethod.USB, device), String.Join(" | ", closer.Texts))
                ' The metering explorer's Real Time Monitor, in a pane as a user widens it.
                meter = OpenMeter(domain, "Real Time Monitor")
                DirectCast(meter.View, Form).Size = New Size(800, 500)
                Dim table As Control = Find(Of Control)(meter, "uiGraphTable")
                ' The first graph's channel is chosen on its list and goes to the device.
                Dim parameter As ComboBox = Flatten(table.Controls(0)).OfType(Of ComboBox)().First(Function(c) c.Name = "uiParameter0")
                ' IndexOf gives -1 when "Frequency" is not listed, which clears the selection and
                ' makes the next assert fail.
                parameter.SelectedIndex = parameter.Items.Cast(Of Object)().Select(Function(i) i.ToString()).ToList().IndexOf("Frequency")
                ' Pump lets the selection handler's write reach the simulator before its stored
                ' value is read back.
                Pump()
                ' The value last written under this key must be 10, the channel that
                ' --monitor-channel maps to the metered frequency key.
                Assert.Equal(10, sim.Device.GetValue(432100301UI).Last())
                Dim bar As MenuStrip = Flatten(meter.View).OfType(Of MenuStrip)().Single()
                bar.Items.Cast(Of ToolStripItem)().Single(Function(i) i.Text = "Start").PerformClick()
                ' The graph draws the device's samples, 1/240 s apart.
                Dim graph As ZedGraph.ZedGraphControl = Flatten(table.Controls(0)).OfType(Of ZedGraph.ZedGraphControl)().First()
                ' At 1/240 s apart, 48 samples span 0.2 s.
                Assert.True(WaitFor(Function() graph.GraphPane.CurveList.Count > 0 AndAlso graph.GraphPane.CurveList(0).Points.Count >= 48))
                Dim points As ZedGraph.IPointList = graph.GraphPane.CurveList(0).Points
                ' Point 47 sits at 48/240 = 0.2 s, so X counts from 1/240 s for the first sample,
                ' not from zero; it is checked to 5 decimals.
                Assert.Equal(48 / 240.0, points(47).X, 5)
                ' Compared, to 3 decimals, with what the simulator reports for channel 10 at
                ' 47/24.0 on its own time scale.
                Assert.Equal(sim.Device.ChannelValue(10, 47 / 24.0), points(47).Y, 3)
            Finally
                If meter IsNot Nothing Then
                    ' The reader ends before the view closes.
                    Flatten(meter.View).OfType(Of MenuStrip)().Single().Items.Cast(Of ToolStripItem)().Single(Function(i) i.Text = "Stop").PerformClick()
                    ' Stop is pressed and then messages are pumped for 1.5 s, so the sampling
                    ' reader has finished before the form closes.
                    Pump(1500)
                    DirectCast(meter.View, Form).Close()
                End If
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                domain.MainView.Close()
                Environment.SetEnvironmentVariable(USBIOCOMInterOp.DeviceLinkStandIn.AddressVariable, Nothing)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub MeterNodes_DeviceInfoShortVersionOutsideTestMode_PowerBlankInUsbPowerOnlyMode()
        Using sim = StartDevice(), closer As New DialogCloser()
            Dim domain As Domain = StartDomain()
            Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
            Try
                ' Outside test mode the application version shows major.minor.build only.
                domain.ProgramData.InTestMode = False
                Dim info = OpenMeter(domain, "Device Info")
                Assert.IsType(Of MeterDeviceInfoController)(info)
                Dim version = Find(Of BaslerMeterValue)(info, "AppVersion")
                ' Three parts, as shown outside test mode.
                Assert.True(WaitFor(Function() version.Value = "1.02.00", 10000), "version: " & version.Value)
                Assert.Equal("DECS-150-5PAUA2B2S", Find(Of BaslerMeterValue)(info, "StyleNumber").Value)
                Assert.Equal("DECS-150", Find(Of Control)(info, "DeviceID").Text)
                DirectCast(info.View, Form).Close()

                ' A device on USB power alone shows no metering: the screen carries the notice instead.
                domain.UsbPowerMode = True
                Dim power = OpenMeter(domain, "Power")
                Assert.IsType(Of MeterPowerController)(power)
                Dim notice As Control = Nothing
                ' Each poll searches the view recursively for the notice; the wait passes only
                ' once it is found and visible.
                Assert.True(WaitFor(Function()
                                        notice = DirectCast(power.View, Control).Controls.Find("FuncDisabledMessage", True).FirstOrDefault()
                                        Return notice IsNot Nothing AndAlso notice.Visible
                                    End Function), "no notice")
                DirectCast(power.View, Form).Close()
            Finally
                domain.UsbPowerMode = False
                domain.ProgramData.InTestMode = True
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Access_TelnetEnableShownInTestMode_SentToTheDeviceInLiveMode()
        Using sim = StartDevice(), closer As New DialogCloser()
            Dim domain As Domain = StartDomain()
            Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
            Try
                ' Live mode (the main window's live mode button): edits go to the device at once.
                domain.IsLiveMode = True
                Dim screen = OpenScreen(domain, "Access")
                Assert.IsType(Of AccessController)(screen)
                Dim telnet = Find(Of CheckBox)(screen, "TelnetEnable")
                Assert.True(telnet.Visible)
                Click(telnet)
                ' The click must leave exactly one byte, 1, under this key; on failure the message
                ' shows the stored bytes in hex.
                Assert.True(WaitFor(Function() sim.Device.GetValue(600191101UI).SequenceEqual({CByte(1)})), "device: " & BitConverter.ToString(sim.Device.GetValue(600191101UI)))
                DirectCast(screen.View, Form).Close()
                ' Outside test mode the screen hides it.
                domain.ProgramData.InTestMode = False
                screen = OpenScreen(domain, "Access")
                Assert.False(Find(Of CheckBox)(screen, "TelnetEnable").Visible)
                DirectCast(screen.View, Form).Close()
            Finally
                domain.ProgramData.InTestMode = True
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Energy_EditButtonOpensTheEditor_UploadSendsTheNewValueToTheDevice()
        Using sim = StartDevice(), closer As New DialogCloser()
            Dim domain As Domain = StartDomain()
            Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
            Try
                Dim meter = OpenMeter(domain, "Energy")
                Assert.IsType(Of MeterEnergyController)(meter)
                Dim opened As Boolean = False
                ' The Timer ticks on the UI thread, so it keeps firing while the Edit click below
                ' blocks in the modal editor's message loop.
                Using timer As New Timer With {.Interval = 100}
                    ' The editor is modal: a user types the new kWh and presses Upload.
                    AddHandler timer.Tick, Sub()
                                               Dim editor = Application.OpenForms.Cast(Of Form)().FirstOrDefault(
                                                   Function(f) f.Visible AndAlso f.Modal AndAlso f.Controls.Find("uiUpload", True).Any())
                                               ' Nothing open yet: the next tick tries again.
                                               If editor Is Nothing Then Return
                                               ' Stopped first so a later tick cannot re-enter
                                               ' while the upload runs.
                                               timer.Stop()
                                               opened = True
                                               Dim kwh = DirectCast(editor.Controls.Find("EnergyKWH", True).First(), NumericTextBoxAndLabel)
                                               kwh.DeviceData = "1234"
                                               ' Validation commits the typed value before Upload
                                               ' reads it.
                                               kwh.ValidateChildren()
                                               DirectCast(editor.Controls.Find("uiUpload", True).First(), Button).PerformClick()
                                           End Sub
                    timer.Start()
                    ' Returns only after the editor closes, so opened and the device value are
                    ' settled by the asserts below.
                    Find(Of Button)(meter, "Edit").PerformClick()
                End Using
                Assert.True(opened, String.Join(" | ", closer.Texts))
                ' 1234 is sent as a 4-byte single in the reverse of BitConverter's order, which is
                ' big-endian on little-endian machines.
                Assert.Equal(BitConverter.GetBytes(1234.0F).Reverse().ToArray(), sim.Device.GetValue(300000030UI))
                DirectCast(meter.View, Form).Close()
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Clock_HasNoNtpOrTimePriority_UtcOffsetInHoursAndMinutes()
        Using closer As New DialogCloser()
            Dim domain As Domain = StartDomain()
            Dim screen = OpenScreen(domain, "Clock")
            Assert.IsType(Of Basler.IXSATRO.DECS_150.ClockController)(screen)
            ' The DECS-150 clock screen hides NTP, time priority and the total-minutes offset, and
            ' shows the offset panel and display setup instead.
            Assert.False(Find(Of Control)(screen, "uiNtpAddrGroup").Visible)
            Assert.False(Find(Of Control)(screen, "uiTimePrioritySetup").Visible)
            Assert.False(Find(Of Control)(screen, "uiUtcOffsetTotalMinute").Visible)
            Assert.True(Find(Of Control)(screen, "uiUtcOffsetPanel").Visible)
            Assert.True(Find(Of Control)(screen, "uiClockDisplaySetupGroup").Visible)
            DirectCast(screen.View, Form).Close()
            Assert.Empty(closer.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub SensingTransformers_ConnectionOpenUnderTheStyleGate()
        Using closer As New DialogCloser()
            Dim domain As Domain = StartDomain()
            ' No style position of the DECS-150 gates the sensing connection.
            Assert.False(domain.IsFunctionDisabledbyStyle(FunctionListEnum.SensingTransformerConnection))
            Dim screen = OpenScreen(domain, "Sensing Transformers")
            Assert.IsType(Of SensingTransformersController)(screen)
            ' Enabled because IsFunctionDisabledbyStyle returned False above.
            Assert.True(Find(Of Control)(screen, "STConfigConnection").Enabled)
            DirectCast(screen.View, Form).Close()
            Assert.Empty(closer.Texts)
        End Using
    End Sub

    ''' <summary>Answers the registered metering dialog: sets Enable as given and presses Close or Cancel.</summary>
    Private Shared Sub AnswerDialog(enable As Boolean, close As Boolean)
        ' Returns without acting while no visible dialog exists, so the timer simply retries on
        ' its next tick.
        Dim dialog = Application.OpenForms.OfType(Of RegisteredMeteringDialog)().FirstOrDefault(Function(f) f.Visible)
        If dialog Is Nothing Then Return
        dialog.uichkEnable.Checked = enable
        If close Then dialog.uiClose.PerformClick() Else dialog.uiCancel.PerformClick()
    End Sub

    <Fact>
    Public Sub RegisteredMetering_TestingMenuOpensTheDialog_CloseKeepsTheChoice_CancelDropsIt()
        Dim domain As Domain = OpenNew()
        Try
            ' The Testing menu of the event log window is built from the domain's test list.
            Dim item = domain.TestMethods.Single(Function(t) t.Name = "Registered Metering Test")
            ' A new file starts with registered metering enabled.
            Assert.True(domain.EnableRegisteredMetering)
            ' Round one clears Enable and presses Close, keeping False. Round two checks Enable
            ' and presses Cancel, dropping the True, so the flag stays False.
            For Each answer In {(False, True), (True, False)}
                Using timer As New Timer With {.Interval = 100}
                    AddHandler timer.Tick, Sub() AnswerDialog(answer.Item1, answer.Item2)
                    timer.Start()
                    ' Called like the menu item's click handler, with no sender or arguments. It
                    ' blocks in the modal dialog while the timer answers it.
                    item.Test(Nothing, Nothing)
                End Using
                ' Both rounds end False: Close keeps the unchecked choice, and Cancel discards the
                ' check.
                Assert.False(domain.EnableRegisteredMetering)
            Next
        Finally
            domain.MainView.Close()
        End Try
    End Sub

End Class
