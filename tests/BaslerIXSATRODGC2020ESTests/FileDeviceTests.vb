' Drives the plug-in's settings-file and device commands end to end: each test builds a domain
' with OpenNew, issues shell commands through ProcessShellCommand, and checks the result in files
' on disk or in values the simulator holds. Each device test starts a simulator, connects, and
' closes the connection and main view in Finally, so the next test does not inherit a live
' session. A DialogCloser wraps every test, and its Texts are joined into the failure message of
' most assertions. DeviceNumber turns a raw device value into a number, and WaitFor polls a
' condition while pumping.
Imports System.IO

''' <summary>
''' The DGC-2020ES's file and device jobs (save, reopen, export, print preview; device info, download, upload,
''' live metering) through the plug-in's domain as the shell starts it, on the built database and, for the device
''' jobs, the device stand-in on 127.0.0.1 started as model "DGC-2020ES".
''' </summary>
Public Class FileDeviceTests

    <Fact>
    Public Sub Settings_SavedExportedAndReopened()
        ' A GUID-named folder keeps parallel or repeated runs from sharing files; it is removed
        ' with everything in it once both domains are closed.
        Dim folder As String = Path.Combine(Path.GetTempPath(), "dgces-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Dim file As String = Path.Combine(folder, "dgc.bstx")
        Using New DialogCloser()
            Dim domain As Domain = OpenNew()
            Try
                domain.SaveSetting("systemActionGroup.unitNameData", "PUMP HOUSE")
                ' The save target is set before Save, so the command writes to the temp path that
                ' the File.Exists check and the later reopen both use.
                domain.Dac.SettingsFileData.SettingsFileInfo.SetupSaveFile(file, False)
                domain.ProcessShellCommand(ShellCommands.Command.Save)
                Assert.True(System.IO.File.Exists(file))

                Dim csv As String = Path.Combine(folder, "dgc.csv")
                Assert.True(domain.ExportToFileCommand(csv, True))
                ' The export writes one "name,value" line per setting, so the whole line is
                ' matched rather than just the value.
                Assert.Contains("systemActionGroup.unitNameData,PUMP HOUSE", System.IO.File.ReadAllLines(csv))
            Finally
                domain.MainView.Close()
            End Try

            ' The first domain is already closed, so a value found here can only have come through
            ' the saved file.
            Dim reopened As New DataFile()
            Assert.True(reopened.OpenDataFile(file, DataFileInfo.DataFileDataType.Settings, "DGC-2020ES"), reopened.ErrorMessage)
            Dim domain2 As Domain = OpenNew(reopened)
            Try
                Assert.Equal("PUMP HOUSE", domain2.GetSettingValue("systemActionGroup.unitNameData"))
            Finally
                domain2.MainView.Close()
            End Try
        End Using
        Directory.Delete(folder, True)
    End Sub

    <Fact>
    Public Sub Settings_PrintPreviewShows()
        Using closer As New DialogCloser()
            Dim domain As Domain = OpenNew()
            ' Set from inside the handler, so it stays False if the preview never opens and the
            ' assertion fails with the collected dialog texts.
            Dim shown As Boolean
            ' The preview is modal: the closer closes it once it shows.
            closer.Handle("SettingsPrintPreview", Sub(f)
                                                       shown = True
                                                       f.Close()
                                                   End Sub)
            Try
                domain.ProcessShellCommand(ShellCommands.Command.Print)
                Assert.True(shown, String.Join(" | ", closer.Texts))
            Finally
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Device_InfoRead_SettingsDownloadedAndUploaded()
        Using sim As DeviceSimulator.Simulator = StartDevice()
            Using closer As New DialogCloser()
                Dim domain As Domain = OpenNew()
                Try
                    Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                    domain.ProcessShellCommand(ShellCommands.Command.CommDownloadSettings)
                    ' The download runs while the test pumps for a second; the version and serial
                    ' checked next are the ones the simulator reports.
                    Pump(1000)
                    Assert.Equal("1.03.00.00.3", domain.GetSettingValue("AppVersionInfo"))
                    Assert.Equal("H00000001", domain.GetSettingValue("SerialNum"))

                    domain.SaveSetting("ratedGroup.ratedKw", "350")
                    domain.ProcessShellCommand(ShellCommands.Command.CommUploadSettings)
                    Pump(1500)
                    Assert.Equal(350UI, DeviceNumber(sim, 458784UI))
                    ' A positive SaveCount shows the upload also told the device to store its
                    ' settings, not just to write the value.
                    Assert.True(sim.Device.SaveCount > 0, String.Join(" | ", closer.Texts))
                Finally
                    domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                    domain.MainView.Close()
                End Try
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub Connect_TheDialogOffersUsb_WhichReachesTheDevice()
        Using sim As DeviceSimulator.Simulator = StartDevice(), closer As New DialogCloser()
            ' The USB driver stand-in offers one device, which hands its transfers on to the device stand-in named here.
            Environment.SetEnvironmentVariable(USBIOCOMInterOp.DeviceLinkStandIn.AddressVariable, "127.0.0.1:" & sim.Server.Port)
            Dim domain As Domain = OpenNew()
            ' The shell hands each plug-in the list of device types it knows (MainShell.AvailableDevices).
            domain.AvailableDevices = New AvailableDevices()
            domain.AvailableDevices.Add(domain.ProgramData.DeviceName, domain.ProgramData.ConnIPPort)
            Dim usbOffered As Boolean
            closer.Handle("ConnectionView", Sub(f)
                                                 Dim usb As RadioButton = Find(Of RadioButton)(f, "uiUsbDirect")
                                                 ' Both must hold: the USB choice has to be shown and
                                                 ' already selected for the click below to use it.
                                                 usbOffered = usb.Visible AndAlso usb.Checked
                                                 ' Posted with BeginInvoke, so the click runs from
                                                 ' the dialog's own message loop after the handler
                                                 ' returns, rather than before the modal dialog is
                                                 ' running.
                                                 f.BeginInvoke(Sub() Find(Of Button)(f, "uiConnect").PerformClick())
                                             End Sub)
            Try
                ' The window's Connect: the plug-in's connection list holds USB alone, which it takes over serial.
                domain.ProcessShellCommand(ShellCommands.Command.CommNewSpecificConnection)
                Assert.True(usbOffered)
                Assert.True(WaitFor(Function() domain.IsConnected), String.Join(" | ", closer.Texts))
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                domain.MainView.Close()
                Environment.SetEnvironmentVariable(USBIOCOMInterOp.DeviceLinkStandIn.AddressVariable, Nothing)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub LiveMetering_TheSessionKwhFromThePuntsIsShownOnTheRunStatisticsScreen()
        Using sim As DeviceSimulator.Simulator = StartDevice("--meter-key", "786530"), closer As New DialogCloser()
            Dim domain As Domain = OpenNew()
            Try
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                ' Waiting for a live value first means the screen opened below has data to show.
                Assert.True(WaitFor(Function() Val(domain.GetRTSettingValue("runStatsGroup.sessionKwh")) > 0), "no live value")
                ' The metering explorer opens the screen in the main window (BaseMainMDIViewController.OpenNewView).
                Dim main = DirectCast(GetType(BaseDomain).GetProperty("MainMDIViewController", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(domain), BaseMainMDIViewController)
                main.OpenNewView("7", TreeViewCollection.TreeViewLoadType.Metering)
                ' Single also asserts that exactly one run statistics controller was opened.
                Dim meter = domain.MeterControllers.Controllers.Cast(Of BaseMeterController)().Single(Function(c) TypeOf c Is Basler.IXSATRO.DGC_2020ES.MeterRunStatisticsController)
                Dim kwh As Basler.IXSATRO.CustomControls.BaslerMeterValue = Find(Of Basler.IXSATRO.CustomControls.BaslerMeterValue)(DirectCast(meter.View, Control), "uiSessionKwHrs")
                Assert.True(WaitFor(Function() Val(kwh.Value) > 0), "shown: " & kwh.Value)
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                domain.MainView.Close()
                Pump()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub RunStatisticsEditor_SendsEachHoursAndMinutesPairAsTotalMinutes()
        Using sim As DeviceSimulator.Simulator = StartDevice(), closer As New DialogCloser()
            Dim domain As Domain = OpenNew()
            Try
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                ' As the Run Statistics screen's Edit button opens it, with the values shown there.
                Dim editor As New Basler.IXSATRO.DGC_2020ES.MeterRunStatisticsEditorController
                ' Hours and minutes arrive as pairs: 12 h 30 min, 10 h 0 min and 2 h 60 min, plus
                ' the two plain values 3 and 200.
                editor.Initialize(domain, New Basler.IXSATRO.DGC_2020ES.MeterRunStatisticsEditorController.RunStatistics("3", "200", "1500", "12", "30", "10", "0", "2", "60"))
                Dim view As Control = DirectCast(editor.View, Control)
                Assert.Equal("12", Find(Of Control)(view, "uiTotalTimeHr").Text)
                Find(Of Control)(view, "uiTotalTimeMin").Text = "45"
                ' The edited pair is 12 h 45 min, so 12*60+45 = 765 is expected; 10 h 0 min gives
                ' 600, and 2 h 60 min gives 120+60 = 180.
                editor.uiUploadData_Click()
                Pump()
                Assert.Equal(12UI * 60 + 45, DeviceNumber(sim, 786526UI))
                Assert.Equal(600UI, DeviceNumber(sim, 786527UI))
                ' 60 minutes count as a full hour.
                Assert.Equal(180UI, DeviceNumber(sim, 786528UI))
                Assert.Equal(3UI, DeviceNumber(sim, 786494UI))
                Assert.Equal(200UI, DeviceNumber(sim, 786475UI))
                DirectCast(editor.View, Form).Close()
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                domain.MainView.Close()
                Pump()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Logic_CompiledAndUploadedWithTheSettings()
        Using sim As DeviceSimulator.Simulator = StartDevice(), closer As New DialogCloser()
            Dim domain As Domain = OpenNew()
            Try
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                ' Cleared so the check below sees only the messages from this upload, not those
                ' from connecting.
                closer.Texts.Clear()
                ' Settings and logic: the file's diagram is loaded and compiled before anything is sent.
                domain.ProcessShellCommand(ShellCommands.Command.CommUploadSettingsAndLogic)
                Pump()
                Assert.DoesNotContain(closer.Texts, Function(t) t.Contains("Failed") OrElse t.Contains("invalid"))
                ' The device key is looked up through the setting name rather than written out.
                Dim picture As Byte() = sim.Device.GetValue(UInteger.Parse(domain.Dac.SettingNames("LogicSettingsPic").SettingKey))
                Assert.StartsWith("<LogicGraph Device=""DGC-2020ES Logic"" Version=""VER=02""",
                                  Text.Encoding.UTF8.GetString(ZipTools.DecompressByteArray(picture)).TrimStart(ChrW(&HFEFF)))
                Assert.True(domain.Dac.SettingsFileData.LogicData(0).PLCCodeValid)
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                domain.MainView.Close()
                Pump()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' The device holds values most significant byte first; reversing them lets BitConverter read
    ''' them on a little-endian machine. Bytes 00 00 01 5E become 5E 01 00 00, which reads as 350.
    ''' Only the first four reversed bytes are read.
    ''' </summary>
    Private Shared Function DeviceNumber(sim As DeviceSimulator.Simulator, key As UInteger) As UInteger
        Return BitConverter.ToUInt32(sim.Device.GetValue(key).Reverse().ToArray(), 0)
    End Function

    ''' <summary>
    ''' Checks the condition, then calls Pump(100) between checks until the deadline, 10 seconds by
    ''' default.
    ''' </summary>
    Private Shared Function WaitFor(condition As Func(Of Boolean), Optional seconds As Integer = 10) As Boolean
        Dim until As DateTime = DateTime.Now.AddSeconds(seconds)
        While DateTime.Now < until
            If condition() Then Return True
            Pump(100)
        End While
        ' One last check after the deadline, so a condition that came true during the final pump
        ' still counts.
        Return condition()
    End Function

End Class
