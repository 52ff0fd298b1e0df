Imports System.IO
Imports Basler.IXSATRO.Communications

''' <summary>
''' The DGC-2020HD's jobs, each through the plug-in's own domain, rules and controllers as the shell starts them
''' (Startup.Initialize / ShowChildForm = File > New), on the database the build made and, for the device jobs,
''' the device stand-in on 127.0.0.1 started from that database. No plug-in activation is involved: these use
''' the plug-in's own domain, not the shell's plug-in list.
''' </summary>
Public Class JobTests

    Private Shared Function OpenNew(ByRef startup As Startup) As Domain
        startup = New Startup
        startup.Initialize(Nothing, "DGC-2020HD", "DGC-2020HD")
        Dim domain As Domain = DirectCast(startup.Domain, Domain)
        domain.DefaultDatabasePath = DataFolder
        startup.ShowChildForm(Nothing)
        Pump()
        Return domain
    End Function

    ''' <summary>Opens a screen of the settings tree as the main window's tree does (BaseMainMDIViewController.OpenNewView).</summary>
    Private Shared Function OpenScreen(domain As Domain, treeNodeName As String) As BaseSettingsController
        Dim item As TreeViewCollection.TreeViewItem = domain.Dac.SettingsTreeView.Values.Single(Function(t) t.TreeNodeName = treeNodeName)
        Dim controller = DirectCast(domain.CreateController(item.ControllerName, TreeViewCollection.TreeViewLoadType.Settings), BaseSettingsController)
        controller.Initialize(domain, item.ViewNameSuffix, item.TreeNodeName, item.UsesSettingGroups, item.ViewName, item.ControllerName)
        ' As the main window (BaseMainMDIViewController.OpenNewView), it is marked initialized once made.
        controller.Initialized = True
        DirectCast(controller.View, Form).Show()
        ' The main window marks the screen it shows as the active one; only then are edits saved.
        controller.ViewActive = True
        Pump()
        Return controller
    End Function

    Private Shared Function Find(Of T As Control)(controller As BaseController, name As String) As T
        Return DirectCast(DirectCast(controller.View, Control).Controls.Find(name, True).First(), T)
    End Function

    <Fact>
    Public Sub FileNew_OpensMainWindowWithItsSettingsTree()
        Using closer As New DialogCloser()
            Dim startup As Startup = Nothing
            Dim domain As Domain = OpenNew(startup)
            Try
                Dim tree As TreeView = domain.MainView.uiSettingsExplorer.uiTreeView
                Assert.Equal({"General Settings", "Generator Protection", "Breakers and Synchronizer"}, tree.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).ToArray())
                Assert.Equal({"Device Info", "Style Number"}, tree.Nodes(0).Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).ToArray())
                Assert.Empty(closer.Texts)
            Finally
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub EachScreenOfTheTree_Opens()
        Using closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            For Each item In domain.Dac.SettingsTreeView.Values.Where(Function(t) t.ViewName <> "")
                Dim controller = OpenScreen(domain, item.TreeNodeName)
                Assert.True(DirectCast(controller.View, Form).Visible, item.TreeNodeName)
                DirectCast(controller.View, Form).Close()
            Next
            Assert.Empty(closer.Texts)
        End Using
    End Sub

    Private Shared Function Connect(domain As Domain, sim As DeviceSimulator.Simulator) As Boolean
        Dim device As DeviceDirectory = DeviceAt(sim)
        domain.SetDeviceDirectory(device)
        Return DirectCast(domain, IDeviceConnection).CreateConnection(IConnection.ConnectionMethod.Tcp, device)
    End Function

    Private Shared Function Ascii(value As String) As String
        Return String.Concat(System.Text.Encoding.ASCII.GetBytes(value).Select(Function(b) b.ToString("X2")))
    End Function

    <Fact>
    Public Sub DeviceInfo_ShowsTheFileValues()
        Using closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            Dim controller = OpenScreen(domain, "Device Info")
            Assert.IsType(Of Basler.IXSATRO.DGC_2020HD.DeviceInfoController)(controller)
            Assert.Equal("H00000001", Find(Of Control)(controller, "DIGroupSerialNum").Text)
            Assert.Equal("DGC-2020HD-5NE2DLSEA", Find(Of Control)(controller, "DIGroupStyleNumber").Text)
            DirectCast(controller.View, Form).Close()
            Assert.Empty(closer.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub StyleNumber_ScreenShowsEachPartOfTheFilesStyle()
        Using closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            Dim controller = OpenScreen(domain, "Style Number")
            Dim parts = {"CT", "LCD", "GenProtection", "AutoSync", "EthernetType", "LoadAnticipation", "TerminalType", "BusInputs", "Senders"}
            Dim shown = parts.Select(Function(p) DirectCast(controller.View.ControlTable(p & "_1"), Basler.IXSATRO.CustomControls.IComboBox).Text).ToArray()
            Assert.Equal({"5", "N", "E", "2", "D", "L", "S", "E", "A"}, shown)
            DirectCast(controller.View, Form).Close()
            Assert.Empty(closer.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub Overvoltage59_ModeEnablesItsSettings_AndEditsAreKept()
        Using closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            ' Test mode leaves every control enabled (BaseController.SetEnabled): a user's run is not in it.
            domain.ProgramData.InTestMode = False
            Dim controller = OpenScreen(domain, "Overvoltage (59)")
            ' The file has three-phase 59 enabled and single-phase 59 disabled.
            Assert.True(Find(Of Control)(controller, "ThreePhasePickup").Enabled)
            Assert.False(Find(Of Control)(controller, "SinglePhasePickup").Enabled)
            Dim mode = Find(Of BaslerComboBoxAndLabel)(controller, "SinglePhaseMode")
            mode.SelectedIndex = 1
            Pump()
            Assert.Equal("1", domain.GetSettingValue("_59.SinglePhaseMode"))
            Assert.True(Find(Of Control)(controller, "SinglePhasePickup").Enabled)
            DirectCast(controller.View, Form).Close()
            Assert.Empty(closer.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub Settings_SavedExportedAndReopened()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "dgchd-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Dim file As String = Path.Combine(folder, "dgchd.bstx")
        Using New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            domain.SaveSetting("GenRated.Kw", "750")
            domain.Dac.SettingsFileData.SettingsFileInfo.SetupSaveFile(file, False)
            Assert.True(ShellCommands.SaveSettingsFile(domain.Dac.SettingsFileData, domain.ProgramData.DataFileVersion))

            Dim csv As String = Path.Combine(folder, "dgchd.csv")
            Assert.True(domain.ExportToFileCommand(csv, True))
            Assert.Contains("GenRated.Kw,750", System.IO.File.ReadAllLines(csv))

            Dim reopened As New DataFile()
            Assert.True(reopened.OpenDataFile(file, DataFileInfo.DataFileDataType.Settings, "DGC-2020HD"), reopened.ErrorMessage)
            Dim again As Domain = NewDomain()
            again.BaseStartup(reopened)
            Assert.Equal("750", again.GetSettingValue("GenRated.Kw"))
        End Using
        Directory.Delete(folder, True)
    End Sub

    <Fact>
    Public Sub Settings_PrintPreviewOpens()
        Using closer As New DialogCloser(), timer As New Timer With {.Interval = 200}
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            ' The preview is modal: the timer notes it and closes it, as a user would.
            Dim seen As String = Nothing
            AddHandler timer.Tick, Sub()
                                       Dim preview As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name.Contains("Preview"))
                                       If preview IsNot Nothing Then
                                           seen = preview.GetType().Name
                                           preview.Close()
                                       End If
                                   End Sub
            timer.Start()
            Dim report As New TreeReportBuilder(domain)
            report.CreateSettingsReport()
            Assert.NotNull(seen)
        End Using
    End Sub

    <Fact>
    Public Sub Device_InfoReadOnConnect_SettingsDownloadedAndUploaded()
        Using sim = StartDevice("--value", "600000004=" & Ascii("H00000042")), closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            ' Connecting reads the device info and downloads all settings.
            ' Registered (fast) metering off, as the user sets it in its dialog: settings go by plain reads and edits.
            domain.EnableRegisteredMetering = False
            Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
            Assert.Equal("H00000042", domain.GetSettingValue("SerialNum"))

            ' The stand-in answers a curve read (40 reads of one key) with no points, so the 51 table curves are
            ' given their 40 points here, as the curve screen would, before the upload sends them.
            Dim zeros As String = String.Join(",", Enumerable.Repeat("0", 40))
            For n As Integer = 1 To 4
                For Each part In {"Pickup.X", "Pickup.Y", "Reset.X", "Reset.Y"}
                    domain.SaveSetting($"TableCurve{n}.{part}", zeros)
                Next
            Next
            domain.SaveSetting("GenRated.Kw", "640")
            domain.ProcessShellCommand(ShellCommands.Command.CommUploadSettings)
            Pump()
            Assert.Equal(DeviceSimulator.Device.Encode("640", 4), sim.Device.GetValue(503000004UI))
            domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
        End Using
    End Sub

    <Fact>
    Public Sub Device_LiveMeteringOnConnect_ShownOnTheGeneratorScreen()
        ' Generator Vab in the metering punts (the stand-in's changing readings, 0 to 200).
        Using sim = StartDevice("--meter-key", "408100000"), closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            ' Registered metering stays on (the default): connecting registers the global keys, modules' device info included.
            Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
            Assert.True(WaitFor(Function() Val(domain.GetRTSettingValue("GenMetering.VAB")) > 0), "no live value")
            Dim item = domain.Dac.MeteringTreeView.Values.Single(Function(t) t.TreeNodeName = "Generator")
            Dim meter = DirectCast(domain.CreateController(item.ControllerName, TreeViewCollection.TreeViewLoadType.Metering), BaseMeterController)
            meter.Initialize(domain, item.ViewNameSuffix, item.TreeNodeName, item.ViewName, item.ControllerName)
            DirectCast(meter.View, Form).Show()
            Dim shown As BaslerMeterValue = Find(Of BaslerMeterValue)(meter, "VABMagnitude")
            Assert.True(WaitFor(Function() Val(shown.Value) > 0), "shown: " & shown.Value)
            ' Wye (live connection 8): line-to-line values stay enabled.
            Assert.True(shown.Enabled)
            Assert.Equal("Gen", Find(Of Label)(meter, "Name").Text)
            DirectCast(meter.View, Form).Close()
            Assert.Equal(1, closer.Texts.Count) ' the read-all prompt only
            domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
        End Using
    End Sub

    <Fact>
    Public Sub PhaseDifferential87_DrawsItsCharacteristic_AndTheModesEnableTheirSettings()
        Using closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            domain.ProgramData.InTestMode = False
            Dim controller = OpenScreen(domain, "Phase Differential (87)")
            Dim chart = Find(Of PhaseDiffOpChartUC)(controller, "PhaseDiffGph")
            ' Mode on, minimum pickup 0.3: the restrained trip line and the alarm line are drawn.
            Assert.Equal(2, chart.uiGph.GraphPane.CurveList.Count)
            Assert.True(Find(Of Control)(controller, "_87GroupSlope1").Enabled)
            Assert.False(Find(Of Control)(controller, "UTripGroupPickupValue").Enabled)
            Find(Of BaslerComboBoxAndLabel)(controller, "UTripGroupMode").SelectedIndex = 1
            Pump()
            Assert.True(Find(Of Control)(controller, "UTripGroupPickupValue").Enabled)
            ' Mode off: its settings and the chart are cleared.
            Find(Of BaslerComboBoxAndLabel)(controller, "_87GroupMode").SelectedIndex = 0
            Pump()
            Assert.Equal("0", domain.GetSettingValue("_87.Mode"))
            Assert.False(Find(Of Control)(controller, "_87GroupSlope1").Enabled)
            Assert.False(Find(Of Control)(controller, "_87GroupMinRestrainedPickup").Enabled)
            Assert.Empty(chart.uiGph.GraphPane.CurveList)
            DirectCast(controller.View, Form).Close()
            Assert.Empty(closer.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub GeneratorBreaker_OpensWithItsDiagram_OnlyWhenTheConfigurationHasAGeneratorBreaker()
        Using closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            domain.ProgramData.InTestMode = False
            domain.SaveSetting("SystemSettings.SystemBreakerConfig", "1")
            Dim controller = OpenScreen(domain, "Generator Breaker")
            Assert.NotNull(Find(Of PictureBox)(controller, "BkrPicture").Image)
            ' A pulse contact has pulse times; a continuous one has none.
            Assert.True(Find(Of Control)(controller, "GenBkrOpenPulseTime").Enabled)
            Find(Of BaslerComboBoxAndLabel)(controller, "GenBkrContactType").SelectedIndex = 1
            Pump()
            Assert.Equal("1", domain.GetSettingValue("GenBreaker.ContactType"))
            Assert.False(Find(Of Control)(controller, "GenBkrOpenPulseTime").Enabled)
            Assert.False(Find(Of Control)(controller, "GenBkrClosePulseTime").Enabled)
            DirectCast(controller.View, Form).Close()
            Assert.Empty(closer.Texts)

            ' No breaker control: the screen is disabled by the device settings.
            domain.SaveSetting("SystemSettings.SystemBreakerConfig", "0")
            controller = OpenScreen(domain, "Generator Breaker")
            Assert.False(Find(Of Control)(controller, "GenBkrContactType").Enabled)
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub Synchronizer_TypeChoosesItsSettings()
        Using closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            domain.ProgramData.InTestMode = False
            Dim controller = OpenScreen(domain, "Synchronizer")
            ' Anticipatory: slip and closing angle; phase lock loop: Fgen > Fbus.
            Assert.True(Find(Of Control)(controller, "ActiveSyncMaxSlip").Enabled)
            Assert.False(Find(Of Control)(controller, "ActiveSyncFgenGrtrFbus").Enabled)
            Assert.False(Find(Of Control)(controller, "SyncCheckClosingAngle").Enabled)
            Assert.True(Find(Of Control)(controller, "SyncCheckFgenGrtrFbus").Enabled)
            Find(Of BaslerComboBoxAndLabel)(controller, "ActiveSyncSyncType").SelectedIndex = 0
            Pump()
            Assert.Equal("0", domain.GetSettingValue("Sync.ActiveSyncType"))
            Assert.False(Find(Of Control)(controller, "ActiveSyncMaxSlip").Enabled)
            Assert.True(Find(Of Control)(controller, "ActiveSyncFgenGrtrFbus").Enabled)
            ' The gains are for paralleled generators: not with a tie breaker.
            Assert.True(Find(Of Control)(controller, "ActiveSyncGroupSpeedGain").Enabled)
            DirectCast(controller.View, Form).Close()
            Assert.Empty(closer.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub TimeOvercurrent51_DrawsTheChosenCurve_AndTheCurveChoosesItsSettings()
        Using closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            domain.ProgramData.InTestMode = False
            Dim controller = OpenScreen(domain, "Time Overcurrent (51)")
            Dim graph = Find(Of BaslerZedGraphControl)(controller, "uiZedGraphControl")
            ' Three-phase element on, curve S1 at time dial 1: an inverse curve, trip time falling with the multiple of pickup.
            Dim points = graph.GraphPane.CurveList(0).Points
            Assert.True(points.Count > 2, "points: " & points.Count)
            Assert.True(points(0).Y > points(points.Count - 1).Y)
            Assert.True(Find(Of Control)(controller, "uiTimeDial3P").Enabled)
            Assert.False(Find(Of Control)(controller, "uiAConstant3P").Enabled)
            ' The single-phase element is off: its settings too.
            Assert.False(Find(Of Control)(controller, "uiPickup1P").Enabled)
            ' The programmable curve takes its constants; a table curve has no time dial.
            Dim curve = Find(Of BaslerComboBoxAndLabel)(controller, "uiCurveIndex3P")
            curve.SelectedIndex = 18
            Pump()
            Assert.Equal("18", domain.GetSettingValue("_51.CurveIndex3P"))
            Assert.True(Find(Of Control)(controller, "uiAConstant3P").Enabled)
            curve.SelectedIndex = 19
            Pump()
            Assert.False(Find(Of Control)(controller, "uiTimeDial3P").Enabled)
            DirectCast(controller.View, Form).Close()
            Assert.Empty(closer.Texts)
        End Using
    End Sub

End Class
