Imports Basler.IXSATRO.Communications

''' <summary>The BE1-11's differential check record, read from the device stand-in on its metering screen.</summary>
Public Class DiffReportTests

    <Fact>
    Public Sub DifferentialReport_IsBuiltFromTheDeviceRecord_WithPrimaryCurrentsThroughTheCtRatio()
        Using sim = StartDevice(), closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            Dim key = Function(name As String) UInteger.Parse(domain.Dac.SettingNames("DiffReport." & name).SettingKey)
            ' The device's record: circuit 1 phase A at 2.5 A secondary, 30 degrees; settings group 2 active (bit 2).
            sim.Device.SetValue(key("MeasCkt1PhaseAMag"), DeviceSimulator.Device.Encode("2.5", 6))
            sim.Device.SetValue(key("MeasCkt1PhaseAAng"), DeviceSimulator.Device.Encode("30", 6))
            sim.Device.SetValue(323000003UI, DeviceSimulator.Device.Encode("4", 0))
            sim.Device.SetValue(UInteger.Parse(domain.Dac.SettingNames("ThreePhaseBus1.CtPrimary").SettingKey), DeviceSimulator.Device.Encode("120", 6))
            Dim device As DeviceDirectory = DeviceAt(sim)
            domain.SetDeviceDirectory(device)
            Assert.True(DirectCast(domain, IDeviceConnection).CreateConnection(IConnection.ConnectionMethod.Tcp, device), String.Join(" | ", closer.Texts))
            closer.Texts.Clear()

            Dim meter = FaultRecordTests.OpenMeter(domain, "Differential Report")
            ' The download opens once the live values say the device holds a valid record.
            Dim download = Find(Of Control)(meter, "uiDownload")
            Assert.True(WaitFor(Function() download.Enabled AndAlso domain.GetRTSettingValue("DiffReport.RptValid") = "1"), "download stays shut")
            DirectCast(download, Button).PerformClick()
            Pump()
            Dim report As String = Find(Of TextBox)(meter, "uiRpt").Text
            Assert.Contains("BE1-11 DIFFERENTIAL CHECK RECORD", report)
            Assert.Contains("SG2", report)
            ' Primary = secondary x the circuit's CT ratio (CT1, 120).
            Assert.Contains("300.000 @ 30.0", report)
            Assert.Contains("2.500 @ 30.0", report)
            Assert.Empty(closer.Texts)

            DirectCast(meter.View, Form).Close()
            domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
        End Using
    End Sub

End Class
