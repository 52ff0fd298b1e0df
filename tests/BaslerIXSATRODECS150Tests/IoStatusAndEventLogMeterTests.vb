Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.Communications

''' <summary>
''' The metering screens given tree nodes for the contact inputs and outputs, configurable elements and protection,
''' tracking and the per-unit summary, network load share, the sequence of events and the alarms, and the startup
''' settings screen, each opened as the main window's trees open them, with the rule its controller adds.
''' </summary>
Public Class IoStatusAndEventLogMeterTests

    ''' <summary>The live bit field with the given binary points set (bit n = point n), as hex text.</summary>
    Private Shared Function Bits(ParamArray points() As Integer) As String
        ' 32 bytes hold points 0 to 255; a point of 256 or more would index past the array and
        ' throw.
        Dim field(31) As Byte
        For Each point As Integer In points
            ' Point n sets bit n Mod 8 of byte n \ 8, lowest bit first. For example, point 12
            ' gives byte 1 = 1 << 4 = &H10, and point 74 gives byte 9 = 1 << 2 = &H04. A repeated
            ' point only sets the same bit again.
            field(point \ 8) = field(point \ 8) Or CByte(1 << (point Mod 8))
        Next
        ' Two upper-case hex digits per byte, byte 0 first, so the result is always 64 characters.
        ' With no points every bit is clear. Bits(12) is "00" & "10" followed by 30 "00" pairs.
        Return String.Concat(field.Select(Function(b) b.ToString("X2")))
    End Function

    ''' <summary>
    ''' Looks up a light by its control name on the meter's view.
    ''' </summary>
    Private Shared Function Led(meter As BaseMeterController, name As String) As BaslerLEDAndLabel
        Return Find(Of BaslerLEDAndLabel)(meter, name)
    End Function

    <Fact>
    Public Sub InputsAndOutputs_EachLedTakesItsBinaryPointAndLiveLabel_ALitInputShowsRed()
        Using New DialogCloser()
            ' There is no main window, so OpenMeter shows each screen as a loose form, closed at
            ' the end of each step.
            Dim domain As Domain = StartDomain()
            ' Input 3 (CONTACTINPUTS_INPUT3, point 12) closed; input 3 relabelled on the unit.
            domain.SaveSetting("AllBitsBitmap", Bits(12), SettingsCollection.SettingCollectionTypeEnum.RealTime)
            ' Only input 3 gets a live label. Input 8 has none, so it keeps its default text,
            ' which the test checks below.
            domain.SaveSetting("InputLabels.Input3", "FIELD BKR", SettingsCollection.SettingCollectionTypeEnum.RealTime)
            Dim inputs = OpenMeter(domain, "Inputs")
            Assert.IsType(Of Basler.IXSATRO.DECS_150.MeterInputsController)(inputs)
            ' The asserted points rise one per input: input 1 at 10, input 3 at 12, input 8 at 17.
            Assert.Equal({10, 12, 17}, {"Input1", "Input3", "Input8"}.Select(Function(n) Led(inputs, n).Bit))
            ' The label is polled rather than read once. The failure message carries whatever
            ' description is actually shown.
            Assert.True(WaitFor(Function() Led(inputs, "Input3").Description = "FIELD BKR"), Led(inputs, "Input3").Description)
            Assert.Equal("IN8", Led(inputs, "Input8").Description)
            Assert.True(WaitFor(Function() Led(inputs, "Input3").LEDState = 1), "input 3 not lit")
            ' Point 10 is not in Bits(12), so input 1 stays dark.
            Assert.Equal(0, Led(inputs, "Input1").LEDState)
            Assert.Equal(LEDState.ColorScheme.Red, Led(inputs, "Input3").LEDState2ColorScheme)
            DirectCast(inputs.View, Form).Close()

            ' The watchdog lights red when its point is set, green when clear; outputs 1 and 2 and the shunt trip keep
            ' their points and output labels.
            Dim outputs = OpenMeter(domain, "Outputs")
            Assert.IsType(Of Basler.IXSATRO.DECS_150.MeterOutputsController)(outputs)
            ' Outputs 1 and 2 take the consecutive points 19 and 20; the watchdog sits at 21 and
            ' the shunt trip at 18.
            Assert.Equal({21, 18, 19, 20}, {"Watchdog", "BreakerShunt", "Output1", "Output2"}.Select(Function(n) Led(outputs, n).Bit))
            ' The watchdog's two state schemes are mirror images: RedGreen for state 1, GreenRed
            ' for state 2.
            Assert.Equal(LEDState.ColorScheme.RedGreen, Led(outputs, "Watchdog").LEDState1ColorScheme)
            Assert.Equal(LEDState.ColorScheme.GreenRed, Led(outputs, "Watchdog").LEDState2ColorScheme)
            Assert.True(WaitFor(Function() Led(outputs, "Output2").Description = "OUT2"), Led(outputs, "Output2").Description)
            Assert.Equal({"Watchdog", "Breaker Shunt Trip"}, {Led(outputs, "Watchdog").Description, Led(outputs, "BreakerShunt").Description})
            DirectCast(outputs.View, Form).Close()
            Dim status = OpenMeter(domain, "System Status")
            Assert.Equal("Setpoint At Lower Limit", Led(status, "SetpointAtLowerLimit").Description)
            DirectCast(status.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub ConfigurableElementsAndProtection_LedsTakeTheirPoints_ElementsNamedFromTheFile_ProtectionFromTheUnit_LitOverUsb()
        Using New DialogCloser()
            Dim domain As Domain = StartDomain()
            ' Saved without a collection, so it goes into the settings file, not the RealTime
            ' values. Element names come from the file.
            domain.SaveSetting("ConfigElement3.Label", "LOW FUEL")
            Dim elements = OpenMeter(domain, "Configurable Elements")
            Assert.IsType(Of MeterConfigElementsController)(elements)
            ' Called directly so the lights take their points before the asserts below read them.
            elements.UpdateViewControls()
            ' Element 3: CONFIGELEMENT3_OUTPUT (47) and _ALARM (55); only the alarm lights red.
            Assert.Equal({47, 55}, {Led(elements, "StatusElement3").Bit, Led(elements, "AlarmElement3").Bit})
            Assert.Equal(LEDState.ColorScheme.Red, Led(elements, "AlarmElement3").LEDState2ColorScheme)
            Assert.NotEqual(LEDState.ColorScheme.Red, Led(elements, "StatusElement3").LEDState2ColorScheme)
            ' A function, not an array, so each WaitFor poll reads the descriptions afresh.
            Dim names As Func(Of String()) = Function() {"StatusElement3", "AlarmElement3", "StatusElement4"}.Select(Function(n) Led(elements, n).Description).ToArray()
            ' Element 3's status and alarm lights both take its label; element 4, with no label
            ' saved, keeps its default name.
            Assert.True(WaitFor(Function() names().SequenceEqual({"LOW FUEL", "LOW FUEL", "CONFIG ELEMENT 4"})), String.Join(",", names()))
            DirectCast(elements.View, Form).Close()

            ' Element 2's thresholds start at its threshold 1 trip point (CONFIGPROT2_CONFPROTTHRESH1TRIP, 72), two apart, each
            ' named by its point, and no two elements' lights share a point; the element is titled by its label on the unit.
            domain.SaveSetting("ConfigProt2.Label", "EXC TEMP", SettingsCollection.SettingCollectionTypeEnum.RealTime)
            Dim protection = OpenMeter(domain, "Configurable Protection")
            Assert.IsType(Of MeterConfigProtectionController)(protection)
            ' Threshold t of element 2 sits at 72 + 2 * (t - 1): 72, 74, 76, 78.
            Assert.Equal({72, 74, 76, 78}, Enumerable.Range(1, 4).Select(Function(t) Led(protection, "Element2Threshold" & t).Bit))
            Assert.Equal("Threshold 2 Trip", Led(protection, "Element2Threshold2").Description)
            ' 8 elements times 4 thresholds give 32 lights; 32 distinct points means no two lights
            ' overlap.
            Assert.Equal(32, (From i In Enumerable.Range(1, 8), t In Enumerable.Range(1, 4) Select Led(protection, "Element" & i & "Threshold" & t).Bit).Distinct().Count())
            Assert.True(WaitFor(Function() Find(Of Control)(protection, "Element2").Text = "EXC TEMP"), Find(Of Control)(protection, "Element2").Text)
            ' Element 1 has no live label, so its title keeps the default.
            Assert.Equal("CONFIG PROT 1", Find(Of Control)(protection, "Element1").Text)
            DirectCast(protection.View, Form).Close()
        End Using

        ' Over USB the screens register their lights' points with the unit, which answers their states in that order:
        ' input 3 (point 12) and element 2's threshold 2 trip (74) are on in the unit's bit field.
        Using sim = StartDevice("--value", "600160007=" & Bits(12, 74)), closer As New DialogCloser()
            Environment.SetEnvironmentVariable(USBIOCOMInterOp.DeviceLinkStandIn.AddressVariable, "127.0.0.1:" & sim.Server.Port)
            ' OpenNew brings up the main window, which OpenNewView needs in order to dock the
            ' screens.
            Dim domain As Domain = OpenNew()
            Try
                Dim device As DeviceDirectory = DeviceAt(sim)
                device.DefaultConnectMethod = IConnection.ConnectionMethod.USB
                domain.SetDeviceDirectory(device)
                Assert.True(DirectCast(domain, IDeviceConnection).CreateConnection(IConnection.ConnectionMethod.USB, device), String.Join(" | ", closer.Texts))
                ' The unit sends live values only in live mode.
                domain.IsLiveMode = True
                ' The metering explorer opens the screens in the main window (BaseMainMDIViewController.OpenNewView).
                Dim main = DirectCast(GetType(BaseDomain).GetProperty("MainMDIViewController", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(domain), BaseMainMDIViewController)
                main.OpenNewView("21", TreeViewCollection.TreeViewLoadType.Metering)
                ' The screens are docked inside the main window, so lights are searched for in
                ' MainView, not in a screen's own form.
                Assert.True(WaitFor(Function() Find(Of BaslerLEDAndLabel)(domain.MainView, "Input3").LEDState = 1, 10000), "input 3 off")
                main.OpenNewView("24", TreeViewCollection.TreeViewLoadType.Metering)
                Assert.True(WaitFor(Function() Find(Of BaslerLEDAndLabel)(domain.MainView, "Element2Threshold2").LEDState = 1, 10000), "threshold 2 off")
                ' Point 72 is not in the unit's bit field, so threshold 1 stays off even though
                ' threshold 2, two points later, is lit.
                Assert.Equal(0, Find(Of BaslerLEDAndLabel)(domain.MainView, "Element2Threshold1").LEDState)
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                domain.MainView.Close()
                Environment.SetEnvironmentVariable(USBIOCOMInterOp.DeviceLinkStandIn.AddressVariable, Nothing)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub TrackingAndPerUnitSummary_ShowOnOffFromTheirBinaryPoints()
        Using sim = StartDevice(), closer As New DialogCloser()
            Dim domain As Domain = StartDomain()
            ' Connect goes over TCP; the closer's messages explain a failed connect.
            Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
            Try
                ' Internal tracking (point 36) and the stabilizer (34) on; external tracking (35) and null balance (27) off.
                domain.SaveSetting("AllBitsBitmap", Bits(36, 34), SettingsCollection.SettingCollectionTypeEnum.RealTime)
                Dim tracking = OpenMeter(domain, "Tracking")
                Dim summary = OpenMeter(domain, "Summary (Per Unit)")
                Assert.IsType(Of MeterTrackingController)(tracking)
                Assert.IsType(Of MeterSummaryPUController)(summary)
                ' Both screens show the same three indicators, so one function reads either of
                ' them.
                Dim status = Function(meter As BaseMeterController) {"InternalTrackStatus", "ExternalTrackStatus", "NullBalanceStatus"}.
                                 Select(Function(n) Find(Of BaslerMeterValue)(meter, n).Value).ToArray()
                Assert.True(WaitFor(Function() status(tracking).SequenceEqual({"On", "Off", "Off"}), 10000), String.Join(",", status(tracking)))
                Assert.True(WaitFor(Function() status(summary).SequenceEqual({"On", "Off", "Off"})), String.Join(",", status(summary)))
                ' The stabilizer point (34) set in the bit field shows as On here.
                Assert.Equal("On", Find(Of BaslerMeterValue)(summary, "PSSActiveStatus").Value)
                DirectCast(tracking.View, Form).Close()
                DirectCast(summary.View, Form).Close()
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub UsbPowerOnly_IoAndProtectionMetersShowTheNotice_NetworkLoadShareStaysShown()
        Using sim = StartDevice(), closer As New DialogCloser()
            Dim domain As Domain = StartDomain()
            Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
            Try
                ' Set directly rather than read from the device, so every screen below sees
                ' power-only mode at once.
                domain.UsbPowerMode = True
                Dim notice = Function(meter As BaseMeterController)
                                 ' Searches all nested controls. A screen with no notice control
                                 ' counts the same as a hidden notice.
                                 Dim message = DirectCast(meter.View, Control).Controls.Find("FuncDisabledMessage", True).FirstOrDefault()
                                 Return message IsNot Nothing AndAlso message.Visible
                             End Function
                For Each node In {"Inputs", "Outputs", "Configurable Elements", "Configurable Protection"}
                    Dim meter = OpenMeter(domain, node)
                    Assert.True(WaitFor(Function() notice(meter)), node & ": no notice")
                    DirectCast(meter.View, Form).Close()
                Next
                Dim nls = OpenMeter(domain, "Network Load Share")
                Assert.IsType(Of MeterNLSController)(nls)
                ' The absence of the notice cannot be waited for, so pending messages are
                ' processed once before checking.
                Pump()
                Assert.False(notice(nls))
                Assert.True(Find(Of Control)(nls, "NLSStatusNumGen").Visible)
                DirectCast(nls.View, Form).Close()
            Finally
                ' Reset before disconnecting, so the flag does not leak into the disconnect or
                ' into later tests.
                domain.UsbPowerMode = False
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub SequenceOfEvents_PointsShownByTheirDescription_TheLanguageWrittenOnOpening_NoAlarmPrintsNothing()
        ' The unit's event log (time, binary point, state), and German as its language.
        Dim log As String = "Time,Point,State" & vbCrLf & "12/01/2026 10:00:00,21,1" & vbCrLf & "12/01/2026 10:00:05,12,0" & vbCrLf
        Dim hex As String = String.Concat(Text.Encoding.ASCII.GetBytes(log).Select(Function(b) b.ToString("X2")))
        Using sim = StartDevice("--value", "401000001=" & hex, "--value", "600191303=02"), closer As New DialogCloser()
            Dim domain As Domain = StartDomain()
            Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
            Try
                Dim report = OpenMeter(domain, "Sequence of Events")
                Assert.IsType(Of Basler.IXSATRO.DECS_150.ReportController)(report)
                Dim list = Find(Of ListView)(report, "uiSoeList")
                Assert.True(WaitFor(Function() list.Items.Count = 2, 10000), String.Join(" | ", closer.Texts))
                ' Point 12 shows as "Contactinputs Input3" and point 21 as "Watchdog". The texts
                ' are sorted, so the order of the list does not matter.
                Assert.Equal({"Contactinputs Input3", "Watchdog"},
                             list.Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(1).Text).OrderBy(Function(t) t).ToArray())
                ' The time column must be at least as wide as one time stamp drawn in the list's
                ' font.
                Assert.True(list.Columns(0).Width >= TextRenderer.MeasureText("12/01/2026 10:00:00", list.Font).Width, "time column: " & list.Columns(0).Width)
                ' This program runs in English: the unit is told so.
                Assert.Equal(New Byte() {0}, sim.Device.GetValue(600191303UI))
                DirectCast(report.View, Form).Close()

                ' No active alarm: the unit answers 0 at once, and the alarm list adds nothing to the printout.
                Dim alarms = OpenMeter(domain, "Alarms")
                Assert.IsType(Of Basler.IXSATRO.DECS_150.MeterAlarmsController)(alarms)
                ' Nothing, not an empty list, is what marks "no printout items".
                Assert.Null(alarms.GetCustomPrintControlItems(Find(Of BaslerMeterListBox)(alarms, "uiAlarmsList")))
                DirectCast(alarms.View, Form).Close()
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Startup_SecondarySoftStartLinedUpBesideThePrimary()
        Using New DialogCloser()
            Dim domain As Domain = StartDomain()
            Dim controller = OpenScreen(domain, "Startup")
            Assert.IsType(Of StartupController)(controller)
            Dim primary = Find(Of Control)(controller, "SoftStartPrimary")
            Dim secondary = Find(Of Control)(controller, "SoftStartSecondary")
            Assert.Equal(primary.Top, secondary.Top)
            ' Same top edge, and the secondary starts to the right of the primary's right edge, so
            ' the two never overlap. The message gives both bounds.
            Assert.True(secondary.Left > primary.Right, primary.Bounds.ToString() & secondary.Bounds.ToString())
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

End Class
