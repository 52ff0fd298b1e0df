' Tests the DECS-150 meter screens against a device reached over a connection: each test writes
' the live binary bit field, or lets the device report its own, then waits until the screen's
' lights or status values match it. A helper builds that field as 32 bytes of hex text from a list
' of point numbers. One test connects over USB through the main window, then clicks Start and Stop
' and reads back the values the device stored. Each test collects any dialog texts to explain a
' failed connect, and in a Finally block it closes the connection so a failing assertion does not
' leave it open.
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.Communications

''' <summary>The control panel of the metering explorer against the device stand-in.</summary>
Public Class ControlPanelTests

    ''' <summary>The live bit field with the given binary points set (bit n = point n), as hex text.</summary>
    Private Shared Function Bits(ParamArray points() As Integer) As String
        ' A 32-byte field covers points 0 to 255; a higher point number would index past the
        ' array.
        Dim field(31) As Byte
        For Each point As Integer In points
            ' Point n sets bit n Mod 8 of byte n \ 8. For example, Bits(32, 33) sets bits 0 and 1
            ' of byte 4, making it 0x03.
            field(point \ 8) = field(point \ 8) Or CByte(1 << (point Mod 8))
        Next
        ' Each byte becomes two upper-case hex digits, byte 0 first, so the text is always 64
        ' characters; Bits(32, 33) is eight zeros, then 03, then 54 zeros.
        Return String.Concat(field.Select(Function(b) b.ToString("X2")))
    End Function

    <Fact>
    Public Sub ControlPanel_LightsShowTheLiveBinaryPoints_VarWinsOverOff()
        Using sim = StartDevice(), closer As New DialogCloser()
            Dim domain As Domain = StartDomain()
            ' On a failed connect, the texts of the dialogs that were closed are shown to explain
            ' why.
            Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
            Try
                ' The live bit field as the connection's reading stores it: the unit started (DECS_START_STOP, point 32)
                ' with its var controller active (point 33).
                domain.SaveSetting("AllBitsBitmap", Bits(32, 33), SettingsCollection.SettingCollectionTypeEnum.RealTime)
                Dim panel = OpenMeter(domain, "Control Panel")
                Assert.IsType(Of Basler.IXSATRO.DECS_150.ControlViewController)(panel)
                Dim var = Find(Of BaslerLEDAndLabel)(panel, "uiVARLed")
                Dim off = Find(Of BaslerLEDAndLabel)(panel, "uiOffLed")
                ' The lights update after the screen reads the field, so the test polls for the
                ' first light; once it is lit, the others are checked directly.
                Assert.True(WaitFor(Function() var.LEDState = 1, 10000), "var light: " & var.LEDState)
                Assert.Equal(0, off.LEDState)
                Assert.Equal(0, Find(Of BaslerLEDAndLabel)(panel, "uiPfLed").LEDState)
                ' Start and Stop share the point: Start lights on 1, Stop on 0.
                Assert.Equal(1, Find(Of BaslerLEDAndLabel)(panel, "uiStartLed").LEDState)
                Assert.Equal(0, Find(Of BaslerLEDAndLabel)(panel, "uiStopLed").LEDState)
                ' Each screen is closed inside the Try so the connection is still open while it
                ' shuts down.
                DirectCast(panel.View, Form).Close()
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ControlPanel_OverUsb_StartAndStopReachTheUnit_ItsLightsFollowTheUnit()
        ' The unit plays start (DECS_START_STOP, point 32); manual (25) and preposition 1 (29) are on in its bit field.
        Using sim = StartDevice("--value", "600160007=" & Bits(25, 29), "--command-bits", "200050000=1:32"), closer As New DialogCloser()
            ' The device link is pointed at the local port of the device's server. The variable is
            ' cleared in Finally so later tests do not inherit it.
            Environment.SetEnvironmentVariable(USBIOCOMInterOp.DeviceLinkStandIn.AddressVariable, "127.0.0.1:" & sim.Server.Port)
            Dim domain As Domain = OpenNew()
            Try
                Dim device As DeviceDirectory = DeviceAt(sim)
                device.DefaultConnectMethod = IConnection.ConnectionMethod.USB
                domain.SetDeviceDirectory(device)
                ' The connection is made with the device directory whose default method is USB,
                ' the same one the domain was given.
                Assert.True(DirectCast(domain, IDeviceConnection).CreateConnection(IConnection.ConnectionMethod.USB, device), String.Join(" | ", closer.Texts))
                ' Live mode makes the main window's panel follow the readings.
                domain.IsLiveMode = True
                ' The panel the main window docks.
                Dim led = Function(name As String) Find(Of BaslerLEDAndLabel)(domain.MainView, name).LEDState
                Assert.True(WaitFor(Function() led("uiManualLed") = 1 AndAlso led("uiPP1Led") = 1, 10000), "manual/preposition 1 off")
                ' Before any command, AVR is dark and Stop is lit.
                Assert.Equal({0, 1}, {led("uiAvrLed"), led("uiStopLed")})
                Find(Of Button)(domain.MainView, "uiStartBtn").PerformClick()
                ' Clicking Start writes the single byte 1 to the device's command value.
                Assert.Equal(New Byte() {1}, sim.Device.GetValue(200050000UI))
                Assert.True(WaitFor(Function() led("uiStartLed") = 1 AndAlso led("uiStopLed") = 0, 10000), "start light off")
                ' Stop (asked first) stops the unit, after reading whether a self-tune runs.
                Find(Of Button)(domain.MainView, "uiStopBtn").PerformClick()
                ' Stop writes 0 to the same value Start set to 1.
                Assert.Equal(New Byte() {0}, sim.Device.GetValue(200050000UI))
                Assert.True(WaitFor(Function() led("uiStopLed") = 1, 10000), "stop light off")
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                ' The main window from OpenNew is closed here as well, because this test does not
                ' use StartDomain.
                domain.MainView.Close()
                Environment.SetEnvironmentVariable(USBIOCOMInterOp.DeviceLinkStandIn.AddressVariable, Nothing)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub PssMeter_ShowsTheStabilizerOnFromItsBinaryPoint_SyncMeterOpens()
        Using sim = StartDevice(), closer As New DialogCloser()
            Dim domain As Domain = StartDomain()
            Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
            Try
                ' The stabilizer active (DECSPSSMETER_DECS_PSS_ACTIVE, point 34).
                domain.SaveSetting("AllBitsBitmap", Bits(34), SettingsCollection.SettingCollectionTypeEnum.RealTime)
                Dim meter = OpenMeter(domain, "PSS")
                Assert.IsType(Of MeterPSSController)(meter)
                Dim status = Find(Of BaslerMeterValue)(meter, "ActiveStatus")
                ' The status text is polled until it reads "On".
                Assert.True(WaitFor(Function() status.Value = "On", 10000), "status: " & status.Value)
                DirectCast(meter.View, Form).Close()
                ' The synchronizer screen is only checked for its controller type and closed.
                Dim sync = OpenMeter(domain, "Synchronizer")
                Assert.IsType(Of MeterSyncController)(sync)
                DirectCast(sync.View, Form).Close()
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub SummaryMeter_ShowsTrackingNullBalanceAndStabilizerFromTheirBinaryPoints()
        Using sim = StartDevice(), closer As New DialogCloser()
            Dim domain As Domain = StartDomain()
            Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
            Try
                ' External tracking (point 35) and null balance (point 27) on; internal tracking (36) and the PSS (34) off.
                domain.SaveSetting("AllBitsBitmap", Bits(35, 27), SettingsCollection.SettingCollectionTypeEnum.RealTime)
                Dim meter = OpenMeter(domain, "Summary")
                Assert.IsType(Of Basler.IXSATRO.DECS_150.MeterSummaryController)(meter)
                Dim external = Find(Of BaslerMeterValue)(meter, "ExternalTrackStatus")
                ' Only the first value is polled; once it reads On, the screen has applied the
                ' field, so the other three are read directly.
                Assert.True(WaitFor(Function() external.Value = "On", 10000), "external: " & external.Value)
                Assert.Equal("On", Find(Of BaslerMeterValue)(meter, "NullBalanceStatus").Value)
                Assert.Equal("Off", Find(Of BaslerMeterValue)(meter, "InternalTrackStatus").Value)
                Assert.Equal("Off", Find(Of BaslerMeterValue)(meter, "PSSActiveStatus").Value)
                DirectCast(meter.View, Form).Close()
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
            End Try
        End Using
    End Sub

End Class
