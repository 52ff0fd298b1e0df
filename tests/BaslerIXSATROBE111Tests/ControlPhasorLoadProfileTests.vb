Imports System.IO
Imports Basler.IXSATRO.CustomControls

''' <summary>
''' The BE1-11's breaker control and virtual switches, voltage and power phasors and load profile, opened from its
''' metering and settings trees as the main window opens them, connected to the device stand-in.
''' </summary>
Public Class ControlPhasorLoadProfileTests

    ''' <summary>The device's live bit field (600 bytes) with no point set.</summary>
    Private Shared ReadOnly NoPoints As String = New String("0"c, 1200)

    Private Shared Function PointSet(sim As DeviceSimulator.Simulator, bpi As Integer) As Boolean
        Dim bits As Byte() = sim.Device.GetValue(600160007UI)
        Return bits IsNot Nothing AndAlso bits.Length > bpi \ 8 AndAlso (bits(bpi \ 8) And (1 << (bpi Mod 8))) <> 0
    End Function

    ''' <summary>A new file's main window, connected to the device stand-in.</summary>
    Private Shared Function Connected(sim As DeviceSimulator.Simulator, closer As DialogCloser) As Domain
        Dim startup As Startup = Nothing
        Dim domain As Domain = JobTests.OpenNew(startup)
        Assert.True(JobTests.Connect(domain, sim), String.Join(" | ", closer.Texts))
        Return domain
    End Function

    ''' <summary>Opens a node of the metering tree as the main window does: the screen meters while it is the active one.</summary>
    Private Shared Function OpenFromTree(domain As Domain, treeNodeName As String) As BaseMeterController
        Dim address As String = domain.Dac.MeteringTreeView.Values.Single(Function(t) t.TreeNodeName = treeNodeName).TreeAddress
        Dim main = DirectCast(GetType(BaseDomain).GetProperty("MainMDIViewController", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(domain), BaseMainMDIViewController)
        main.OpenNewView(address, TreeViewCollection.TreeViewLoadType.Metering)
        Pump()
        Return domain.MeterControllers.Controllers.Single(Function(c) address.Equals(c.View.Tag))
    End Function

    ''' <summary>Closes a metering screen and waits for its metering thread to end.</summary>
    Private Shared Sub CloseMeter(meter As BaseMeterController)
        meter.StopMetering()
        DirectCast(meter.View, Form).Close()
        Pump()
    End Sub

    <Fact>
    Public Sub BreakerControlAndVirtualSwitches_CommandsSetTheDevicesPoints_AndTheScreensFollow()
        ' The device's bit field in its metering punts, its 101 switch on, switch 43-1 an on/off switch (43-2 off); its
        ' commands as the device carries them out:
        ' 101 close sets its close point (37), trip its trip point (38); a tag sets, an untag clears, the informational
        ' (value 1) or blocking (2) tag's point; 43-1 set lights its state (53), its informational tag point 42.
        Using sim = StartDevice("--meter-setting", "600160007", "--value", "600160007=" & NoPoints, "--value", "610101000=01", "--value", "604301000=02",
                                "--command-bits", "1400001=1:38,2:37", "--command-bits", "1400003=1:+40,2:+39",
                                "--command-bits", "1400002=1:-40,2:-39", "--command-bits", "1200001=1:53",
                                "--command-bits", "1200003=1:+42,2:+41", "--command-bits", "1200002=1:-42,2:-41"),
              closer As New DialogCloser()
            Dim domain As Domain = Connected(sim, closer)
            Try
                Dim breaker = OpenFromTree(domain, "Breaker Control")
                Assert.True(WaitFor(Function() Find(Of Control)(breaker, "uiClose").Enabled), "101 not live")
                ' Close: the first click selects, the second operates; the device closes and the screen shows it.
                Click(Find(Of Control)(breaker, "uiClose"))
                Assert.False(PointSet(sim, 37))
                Click(Find(Of Control)(breaker, "uiClose"))
                Assert.True(PointSet(sim, 37))
                Assert.True(WaitFor(Function() Find(Of BaslerLEDAndLabel)(breaker, "uiCloseLED").LEDState = 1), "close light off")
                ' A blocking tag: its light on, its button then offers to reset it, which clears it on the device.
                Click(Find(Of Control)(breaker, "uiBlockButton"))
                Assert.True(PointSet(sim, 39) AndAlso Not PointSet(sim, 40))
                Assert.True(WaitFor(Function() Find(Of Control)(breaker, "uiBlockButton").Text = "Reset"), Find(Of Control)(breaker, "uiBlockButton").Text)
                Click(Find(Of Control)(breaker, "uiBlockButton"))
                Assert.False(PointSet(sim, 39))
                CloseMeter(breaker)

                Dim switches = OpenFromTree(domain, "Virtual Switches")
                Dim switch1 = Find(Of _43Button)(switches, "ui43Button")
                ' Its button is named and holds a line of the screen's font within its frame and padding (3 a side), or no
                ' caption is drawn.
                Dim switchButton = Find(Of Control)(switch1, "Button")
                Assert.Equal("43-1", switchButton.Text)
                Assert.True(switchButton.Height >= switchButton.Font.Height + 10, switchButton.Height & " px high")
                Assert.True(WaitFor(Function() switch1.Enabled), "43-1 not live")
                Assert.False(Find(Of _43Button)(switches, "ui143Button").Enabled)
                ' 43-1 set: selected, then operated; the device energizes it and its button shows it.
                Click(Find(Of Control)(switch1, "Button"))
                Assert.True(WaitFor(Function() switch1.IsSelected), "not selected")
                Click(Find(Of Control)(switch1, "Button"))
                Assert.True(WaitFor(Function() PointSet(sim, 53)), "not operated")
                Assert.True(WaitFor(Function() switch1.State = _43Button.ButtonState.Energized), "not shown energized")
                ' Its informational tag.
                Click(Find(Of Control)(switches, "uiInfoButton1"))
                Assert.True(PointSet(sim, 42))
                Assert.True(WaitFor(Function() switch1.IsInformational), "tag not shown")
                CloseMeter(switches)
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub VoltageAndPowerPhasors_FullScaleFromTheRatingsReadAtConnect_TheArrowsMoveWithTheMeters()
        ' The device's phase VT ratio 100 (a single); VA primary and its angle in the metering punts.
        Using sim = StartDevice("--value", "500000004=42C80000", "--meter-key", "410100030", "--meter-key", "410100050"),
              closer As New DialogCloser()
            Dim domain As Domain = Connected(sim, closer)
            Try
                Assert.True(WaitFor(Function() domain.GetRTSettingValue("ThreePhaseBus1.PtPrimary") = "100"), domain.GetRTSettingValue("ThreePhaseBus1.PtPrimary"))
                ' 120 V nominal x VT 100 x 1.1; power: 120 V x 5 A x CT 1 x VT 100 x 3 x 1.1 in kW.
                For Each v In {Tuple.Create("Voltage Phasors Secondary", "(Full Scale = 132.00V)"), Tuple.Create("Power Phasors", "(Full Scale = 198.00kW)")}
                    Dim meter = OpenFromTree(domain, v.Item1)
                    Assert.Equal(v.Item2, Find(Of ZedGraph.ZedGraphControl)(meter, "uiGrid").GraphPane.XAxis.Title.Text)
                    CloseMeter(meter)
                Next
                Dim phasors = OpenFromTree(domain, "Voltage Phasors Primary")
                Dim pane = Find(Of ZedGraph.ZedGraphControl)(phasors, "uiGrid").GraphPane
                Assert.Equal("(Full Scale = 13200.00V)", pane.XAxis.Title.Text)
                ' The phase-to-neutral voltages shown: VA drawn at its primary magnitude and angle, moving with them.
                Dim groups = Find(Of CheckedListBox)(phasors, "uiBaslerCheckedListBox")
                groups.SetItemChecked(0, True)
                groups.SelectedIndex = 0
                Dim tip = Function() pane.GraphObjList.OfType(Of ZedGraph.ArrowObj)().Select(Function(a) a.Location.X2).FirstOrDefault()
                Assert.True(WaitFor(Function() tip() <> 0), "no arrow")
                Dim first As Double = tip()
                Assert.True(WaitFor(Function() tip() <> first), "the arrow stands still")
                CloseMeter(phasors)
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub LoadProfile_ModeAndIntervalKeptInTheFile_TheLogPeriodFollowsTheInterval_TheLogDownloads()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "be111-lp-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Dim file As String = Path.Combine(folder, "be111.bstx")
        Try
            Using sim = StartDevice(), closer As New DialogCloser()
                Dim domain As Domain = NewDomain()
                domain.BaseStartup()
                domain.ProgramData.InTestMode = False
                Dim screen = JobTests.OpenScreen(domain, "Load Profile")
                screen.ViewActive = True
                Dim interval = Find(Of NumericTextBoxAndLabel)(screen, "Interval")
                Assert.Equal("41.67", Find(Of Control)(screen, "LogPeriod").Text)
                Assert.False(interval.Enabled)
                ' Enabled, then a 30 minute interval: 30 x 4000 records / 1440 minutes a day.
                Dim mode = Find(Of BaslerComboBoxAndLabel)(screen, "Mode")
                mode.SelectedIndex = mode.Items.Cast(Of Object)().ToList().FindIndex(Function(i) i.ToString() = "Enabled")
                Pump()
                Assert.True(interval.Enabled)
                TypeInto(interval, "30")
                Assert.Equal("83.33", Find(Of Control)(screen, "LogPeriod").Text)
                DirectCast(screen.View, Form).Close()

                domain.Dac.SettingsFileData.SettingsFileInfo.SetupSaveFile(file, False)
                Assert.True(ShellCommands.SaveSettingsFile(domain.Dac.SettingsFileData, domain.ProgramData.DataFileVersion))
                Dim reopened As New DataFile()
                Assert.True(reopened.OpenDataFile(file, DataFileInfo.DataFileDataType.Settings, "BE1-11"), reopened.ErrorMessage)
                Dim again As Domain = NewDomain()
                again.BaseStartup(reopened)
                Assert.Equal({"1", "30"}, {again.GetSettingValue("LoadProfile.Mode"), again.GetSettingValue("LoadProfile.Interval")})

                ' Connected, Download saves the device's log as its CFG and DAT files in the folder chosen.
                Assert.True(JobTests.Connect(again, sim), String.Join(" | ", closer.Texts))
                Try
                    Dim meter = FaultRecordTests.OpenMeter(again, "Load Profile")
                    Using answer As New Timer With {.Interval = 100}
                        AddHandler answer.Tick, Sub() FaultRecordTests.AnswerDownloadDialogs(folder)
                        answer.Start()
                        Find(Of Button)(meter, "Download").PerformClick()
                    End Using
                    Pump()
                    Dim saved = Directory.GetFiles(folder, "LP-*").Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f, StringComparer.Ordinal).ToArray()
                    Assert.Equal({"LP-B1.cfg", "LP-B1.dat"}, saved)
                    Assert.Equal("1,0,250", IO.File.ReadAllLines(Path.Combine(folder, "LP-B1.dat")).First())
                    CloseMeter(meter)
                Finally
                    again.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                End Try
            End Using
        Finally
            Directory.Delete(folder, True)
        End Try
    End Sub

End Class
