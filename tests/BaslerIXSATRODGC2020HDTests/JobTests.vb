' Drives the device plug-in's screens, settings file and device communication end to end as xUnit
' facts. Each fact builds a domain (NewDomain then BaseStartup, or OpenNew for the full main
' window) and opens screens through OpenScreen. It then changes controls as a user would and
' checks two things: which dependent controls are enabled, and the stored value read back with
' GetSettingValue. Device facts start a device with StartDevice, seeded by "--value key=bytes"
' arguments, connect to it, run shell commands and compare sim.Device's raw values. Most facts run
' inside a DialogCloser whose Texts, checked at the end, record the prompts that came up.
Imports System.IO
Imports Basler.IXSATRO.Communications

''' <summary>
''' The DGC-2020HD's jobs, each through the plug-in's own domain, rules and controllers as the shell starts them
''' (Startup.Initialize / ShowChildForm = File > New), on the database the build made and, for the device jobs,
''' the device stand-in on 127.0.0.1 started from that database. No plug-in activation is involved: these use
''' the plug-in's own domain, not the shell's plug-in list.
''' </summary>
Public Class JobTests

    ''' <summary>
    ''' Opens a new file through the same path as the shell's File &gt; New, so the check covers the
    ''' real main window and its settings explorer rather than a screen built by hand.
    ''' </summary>
    <Fact>
    Public Sub FileNew_OpensMainWindowWithItsSettingsTree()
        Using closer As New DialogCloser()
            Dim startup As Startup = Nothing
            Dim domain As Domain = OpenNew(startup)
            Try
                Dim tree As TreeView = domain.MainView.uiSettingsExplorer.uiTreeView
                ' The top-level nodes are compared as an ordered array, so a renamed, missing,
                ' extra or reordered node fails here.
                Assert.Equal({"General Settings", "Generator Protection", "Breakers and Synchronizer", "Programmable Logic", "Engine", "Communications", "Voltage Regulation"}, tree.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).ToArray())
                ' Except removes every child name found under General Settings from the five
                ' expected names. An empty result therefore means all five are present, while
                ' extra children under that node are allowed.
                Assert.Empty({"Device Info", "Style Number", "Trending", "Data Log", "Splash Screen"}.Except(tree.Nodes(0).Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text)))
                ' No prompt may appear while a new file opens.
                Assert.Empty(closer.Texts)
            Finally
                ' Closing the main window in Finally runs even when an assertion fails, so a
                ' failing fact does not leave its window open.
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' The control panel is one of the domain's meter controllers; this fact finds it among them
    ''' and checks where it was placed.
    ''' </summary>
    <Fact>
    Public Sub FileNew_DocksTheControlPanelAtTheRight()
        Using New DialogCloser()
            Dim startup As Startup = Nothing
            Dim domain As Domain = OpenNew(startup)
            Try
                ' Single throws when there is no ControlViewController or more than one, so this
                ' line also checks that File > New opens the panel exactly once.
                Dim panel = domain.MeterControllers.Controllers.Cast(Of BaseMeterController)().Single(Function(c) TypeOf c Is Basler.IXSATRO.DGC_2020HD.ControlViewController)
                ' The view's Tag carries the tree address it was opened for; it must equal the
                ' main view controller's constant for the control view.
                Assert.Equal(MainMDIViewController.CONTROL_VIEW_TREE_ADDR, panel.View.Tag.ToString())
                ' The view is a dock content of the docking library, and DockRight is the state it
                ' must be in after File > New.
                Assert.Equal(WeifenLuo.WinFormsUI.Docking.DockState.DockRight, DirectCast(panel.View, WeifenLuo.WinFormsUI.Docking.DockContent).DockState)
            Finally
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Opens every settings screen the tree can open, one after another, on a single domain.
    ''' </summary>
    <Fact>
    Public Sub EachScreenOfTheTree_Opens()
        ' The security and port access screens ask for a log-on: the file's administrator gives it.
        Using closer As New DialogCloser() With {.UserName = "ADMIN", .Password = "ADMIN1"}
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            ' Entries whose ViewName is empty open no screen, so only entries that name a view are
            ' visited.
            For Each item In domain.Dac.SettingsTreeView.Values.Where(Function(t) t.ViewName <> "")
                ' The node name is passed as the assertion message on the next line, so a failure
                ' names the screen that did not become visible.
                Dim controller = OpenScreen(domain, item.TreeNodeName)
                Assert.True(DirectCast(controller.View, Form).Visible, item.TreeNodeName)
                ' Each screen is closed before the next opens, so at most one is open at a time.
                DirectCast(controller.View, Form).Close()
            Next
            ' Across the whole loop exactly two log-on prompts are expected, both answered with
            ' the administrator credentials set on the closer; a third would mean another screen
            ' asked for a log-on.
            Assert.Equal({"Log in", "Log in"}, closer.Texts)
        End Using
    End Sub

    ''' <summary>
    ''' Without a device, Device Info shows what the settings file holds.
    ''' </summary>
    <Fact>
    Public Sub DeviceInfo_ShowsTheFileValues()
        Using closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            Dim controller = OpenScreen(domain, "Device Info")
            Assert.IsType(Of Basler.IXSATRO.DGC_2020HD.DeviceInfoController)(controller)
            ' Find looks up a control by its name in the controller's view; the serial number
            ' shown is the file's.
            Assert.Equal("H00000001", Find(Of Control)(controller, "DIGroupSerialNum").Text)
            ' The style number's suffix after the prefix is the same string the Style Number fact
            ' splits into its parts.
            Assert.Equal("DGC-2020HD-5NE2DLSEA", Find(Of Control)(controller, "DIGroupStyleNumber").Text)
            DirectCast(controller.View, Form).Close()
            Assert.Empty(closer.Texts)
        End Using
    End Sub

    ''' <summary>
    ''' Each part of the file's style number is shown in its own combo on the Style Number screen.
    ''' </summary>
    <Fact>
    Public Sub StyleNumber_ScreenShowsEachPartOfTheFilesStyle()
        Using closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            Dim controller = OpenScreen(domain, "Style Number")
            ' The part names follow the order of the style number's suffix. "5NE2DLSEA" gives
            ' CT=5, LCD=N, GenProtection=E, AutoSync=2, EthernetType=D, LoadAnticipation=L,
            ' TerminalType=S, BusInputs=E and Senders=A.
            Dim parts = {"CT", "LCD", "GenProtection", "AutoSync", "EthernetType", "LoadAnticipation", "TerminalType", "BusInputs", "Senders"}
            ' The view's ControlTable is keyed by control name, and each part's combo carries the
            ' suffix "_1"; its Text is the letter or digit shown.
            Dim shown = parts.Select(Function(p) DirectCast(controller.View.ControlTable(p & "_1"), Basler.IXSATRO.CustomControls.IComboBox).Text).ToArray()
            Assert.Equal({"5", "N", "E", "2", "D", "L", "S", "E", "A"}, shown)
            DirectCast(controller.View, Form).Close()
            Assert.Empty(closer.Texts)
        End Using
    End Sub

    ''' <summary>
    ''' Turning a phase mode on enables that phase's settings, and both a mode change and a typed
    ''' delay reach the stored settings.
    ''' </summary>
    <Fact>
    Public Sub Overvoltage59_ModeEnablesItsSettings_AndEditsAreKept()
        Using closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            ' Test mode leaves every control enabled (BaseController.SetEnabled): a user's run is not in it.
            domain.ProgramData.InTestMode = False
            ' Opened only after InTestMode is turned off, so the enabled checks that follow
            ' reflect the screen's own rules.
            Dim controller = OpenScreen(domain, "Overvoltage (59)")
            ' The file has three-phase 59 enabled and single-phase 59 disabled.
            Assert.True(Find(Of Control)(controller, "ThreePhasePickup").Enabled)
            Assert.False(Find(Of Control)(controller, "SinglePhasePickup").Enabled)
            ' Selecting index 1 in the single-phase mode combo is expected to store "1" in
            ' _59.SinglePhaseMode.
            Dim mode = Find(Of BaslerComboBoxAndLabel)(controller, "SinglePhaseMode")
            mode.SelectedIndex = 1
            ' The change is pumped before anything is read back, so the screen's handling of the
            ' selection has run.
            Pump()
            ' The stored value changes along with the selection, and the pickup that was disabled
            ' becomes enabled.
            Assert.Equal("1", domain.GetSettingValue("_59.SinglePhaseMode"))
            Assert.True(Find(Of Control)(controller, "SinglePhasePickup").Enabled)
            ' A time delay between two whole seconds (step 0.1) is typed and kept.
            Dim delay = Find(Of NumericTextBoxAndLabel)(controller, "ThreePhaseActDelay")
            ' TypeKeys enters the value as keystrokes, the way a user would type it into the box.
            TypeKeys(delay, "7.5")
            ' The stored setting and the box's text are compared as a pair, so rounding on either
            ' side, for example 7.5 becoming 8, fails the check.
            Assert.Equal({"7.5", "7.5"}, {domain.GetSettingValue("_59.ThreePhaseActDelay"), delay.Text})
            DirectCast(controller.View, Form).Close()
            Assert.Empty(closer.Texts)
        End Using
    End Sub

    ''' <summary>
    ''' A setting changed in memory must survive three paths: saving to a settings file, exporting
    ''' to CSV, and reopening the saved file in a second domain.
    ''' </summary>
    <Fact>
    Public Sub Settings_SavedExportedAndReopened()
        ' A new Guid in "N" format (32 hex digits, no hyphens) names the folder, so each run
        ' writes into a folder of its own.
        Dim folder As String = Path.Combine(Path.GetTempPath(), "dgchd-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Dim file As String = Path.Combine(folder, "dgchd.bstx")
        Using New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            ' 750 is the value traced through the save, the export and the reopen below.
            domain.SaveSetting("GenRated.Kw", "750")
            domain.Dac.SettingsFileData.SettingsFileInfo.SetupSaveFile(file, False)
            ' SaveSettingsFile returns True on success and is given the program's data file
            ' version to write.
            Assert.True(ShellCommands.SaveSettingsFile(domain.Dac.SettingsFileData, domain.ProgramData.DataFileVersion))

            Dim csv As String = Path.Combine(folder, "dgchd.csv")
            ' The export is expected to write the setting as a whole line "GenRated.Kw,750";
            ' Contains over ReadAllLines matches whole lines only.
            Assert.True(domain.ExportToFileCommand(csv, True))
            Assert.Contains("GenRated.Kw,750", System.IO.File.ReadAllLines(csv))

            Dim reopened As New DataFile()
            ' OpenDataFile is told to read a settings file for the device; if it fails, its
            ' ErrorMessage becomes the assertion message.
            Assert.True(reopened.OpenDataFile(file, DataFileInfo.DataFileDataType.Settings, "DGC-2020HD"), reopened.ErrorMessage)
            ' The second domain is started from the reopened file, so 750 can only come from what
            ' was saved, not from the first domain's memory.
            Dim again As Domain = NewDomain()
            again.BaseStartup(reopened)
            Assert.Equal("750", again.GetSettingValue("GenRated.Kw"))
        End Using
        ' Removes the temporary folder and everything written in it.
        Directory.Delete(folder, True)
    End Sub

    ''' <summary>
    ''' The settings report opens its print preview; the fact only needs the preview to appear.
    ''' </summary>
    <Fact>
    Public Sub Settings_PrintPreviewOpens()
        ' This Timer raises Tick on the UI thread, so it still fires while the modal preview's
        ' message loop runs.
        Using closer As New DialogCloser(), timer As New Timer With {.Interval = 200}
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            ' The preview is modal: the timer notes it and closes it, as a user would.
            Dim seen As String = Nothing
            AddHandler timer.Tick, Sub()
                                       ' Any open form whose type name contains "Preview" counts
                                       ' as the preview; the first one found is noted and closed.
                                       Dim preview As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name.Contains("Preview"))
                                       If preview IsNot Nothing Then
                                           seen = preview.GetType().Name
                                           preview.Close()
                                       End If
                                   End Sub
            timer.Start()
            Dim report As New TreeReportBuilder(domain)
            ' CreateSettingsReport returns only after the modal preview has closed, so seen has
            ' been set by the time it is checked.
            report.CreateSettingsReport()
            Assert.NotNull(seen)
        End Using
    End Sub

    ''' <summary>
    ''' On connect, the device's serial number and all settings are read. An upload then writes
    ''' edited settings and table-curve points, and a second download returns the points in order.
    ''' </summary>
    <Fact>
    Public Sub Device_InfoReadOnConnect_SettingsDownloadedAndUploaded()
        ' "--value key=bytes" seeds key 600000004 with the serial's ASCII bytes. That is the value
        ' the connect is expected to read into SerialNum.
        Using sim = StartDevice("--value", "600000004=" & Ascii("H00000042")), closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            ' Connecting reads the device info and downloads all settings.
            ' Registered (fast) metering off, as the user sets it in its dialog: settings go by plain reads and edits.
            domain.EnableRegisteredMetering = False
            ' The dialog texts joined with " | " become the failure message, so a failed connect
            ' shows what was asked.
            Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
            Assert.Equal("H00000042", domain.GetSettingValue("SerialNum"))

            ' The download gave the 51 table curves their 40 points each, which the upload sends back.
            Assert.Equal(40, domain.GetSettingValue("TableCurve1.Pickup.X").Split(","c).Length)
            domain.SaveSetting("GenRated.Kw", "640")
            ' Table curve 2's own points go with the upload and come back, in order, with the next download.
            Dim curveX As String = "1.5,2,4" & String.Concat(Enumerable.Repeat(",0", 37))
            Dim curveY As String = "9,5,0.5" & String.Concat(Enumerable.Repeat(",0", 37))
            domain.SaveSetting("TableCurve2.Pickup.X", curveX)
            domain.SaveSetting("TableCurve2.Pickup.Y", curveY)
            ' Shell commands are handled as the menu would handle them, and the pump lets the
            ' upload finish before the device is checked.
            domain.ProcessShellCommand(ShellCommands.Command.CommUploadSettings)
            Pump()
            ' Encode("640", 4) gives the 4-byte form the device keeps; the kW edit is expected at
            ' key 503000004.
            Assert.Equal(DeviceSimulator.Device.Encode("640", 4), sim.Device.GetValue(503000004UI))
            ' The file's X points are overwritten with 40 zeros, so after the download any
            ' non-zero X points can only have come from the device.
            domain.SaveSetting("TableCurve2.Pickup.X", String.Join(",", Enumerable.Repeat("0", 40)))
            domain.ProcessShellCommand(ShellCommands.Command.CommDownloadSettings)
            Pump()
            ' Both arrays must match the uploaded strings exactly: same 40 values in the same
            ' order.
            Assert.Equal({curveX, curveY}, {domain.GetSettingValue("TableCurve2.Pickup.X"), domain.GetSettingValue("TableCurve2.Pickup.Y")})
            domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
        End Using
    End Sub

    ''' <summary>
    ''' With registered metering on, a connect starts live readings that reach the domain and a
    ''' metering screen opened afterwards.
    ''' </summary>
    <Fact>
    Public Sub Device_LiveMeteringOnConnect_ShownOnTheGeneratorScreen()
        ' Generator Vab in the metering punts (the stand-in's changing readings, 0 to 200).
        Using sim = StartDevice("--meter-key", "408100000"), closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            ' Registered metering stays on (the default): connecting registers the global keys, modules' device info included.
            Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
            ' WaitFor polls the condition until it holds or gives up. Val reads the leading number
            ' of the text and gives 0 for an empty one, so only a positive reading passes.
            Assert.True(WaitFor(Function() Val(domain.GetRTSettingValue("GenMetering.VAB")) > 0), "no live value")
            ' The Generator metering screen is built the way its tree entry describes: the
            ' controller is created by name with the Metering load type.
            Dim item = domain.Dac.MeteringTreeView.Values.Single(Function(t) t.TreeNodeName = "Generator")
            Dim meter = DirectCast(domain.CreateController(item.ControllerName, TreeViewCollection.TreeViewLoadType.Metering), BaseMeterController)
            ' Initialize receives the entry's view suffix, node name, view name and controller
            ' name, the same values a click in the tree provides.
            meter.Initialize(domain, item.ViewNameSuffix, item.TreeNodeName, item.ViewName, item.ControllerName)
            DirectCast(meter.View, Form).Show()
            Dim shown As BaslerMeterValue = Find(Of BaslerMeterValue)(meter, "VABMagnitude")
            ' The screen's own value is polled as well, because it is filled only after the screen
            ' has been shown.
            Assert.True(WaitFor(Function() Val(shown.Value) > 0), "shown: " & shown.Value)
            ' Wye (live connection 8): line-to-line values stay enabled.
            Assert.True(shown.Enabled)
            ' The label named "Name" shows the short source name "Gen".
            Assert.Equal("Gen", Find(Of Label)(meter, "Name").Text)
            DirectCast(meter.View, Form).Close()
            Assert.Equal(1, closer.Texts.Count) ' the read-all prompt only
            domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
        End Using
    End Sub

    ''' <summary>
    ''' A click on a metering entry must still open its screen when the trees are rebuilt between
    ''' the mouse press and the click's handling.
    ''' </summary>
    <Fact>
    Public Sub Online_AMeteringEntryClickedAsTheTreesAreRebuilt_OpensItsScreenWithLiveValues()
        ' Generator Vab in the metering punts (the stand-in's changing readings, 0 to 200).
        Using sim = StartDevice("--meter-key", "408100000"), closer As New DialogCloser()
            Dim startup As Startup = Nothing
            Dim domain As Domain = OpenNew(startup)
            Try
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                ' The mouse pressed on Generator in the metering explorer; before the click is handed on (100 ms later)
                ' the document rebuilds its trees, as its connect does after reading the device.
                Dim tree As TreeView = domain.MainView.uiMeteringExplorer.uiTreeView
                Dim node As TreeNode = tree.Nodes.Cast(Of TreeNode)().Single(Function(n) n.Text = "Generator")
                ' OnMouseDown is protected on Control, so reflection calls it on the tree. The
                ' arguments are the left button, one click, a point 2 pixels inside the node's
                ' bounds and no wheel movement.
                GetType(Control).GetMethod("OnMouseDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
                    Invoke(tree, {New MouseEventArgs(MouseButtons.Left, 1, node.Bounds.X + 2, node.Bounds.Y + 2, 0)})
                ' The trees are rebuilt right after the press, the case under test: the tree is
                ' rebuilt after the press and before the click is handed on.
                domain.UpdateTreeViews()
                ' The lookup is wrapped in a Func so each poll searches the meter controllers
                ' again, matching by the window text "Generator".
                Dim opened As Func(Of BaseMeterController) = Function() domain.MeterControllers.Controllers.Cast(Of BaseMeterController)().FirstOrDefault(Function(c) c.View.Text = "Generator")
                Assert.True(WaitFor(Function() opened() IsNot Nothing), String.Join(" | ", closer.Texts))
                ' opened() is called once more after the wait to get the controller that is now
                ' present.
                Dim shown As BaslerMeterValue = Find(Of BaslerMeterValue)(opened(), "VABMagnitude")
                Assert.True(WaitFor(Function() Val(shown.Value) > 0), "shown: " & shown.Value)
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
            Finally
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' When the connect's read asks for a log-on, the log-on dialog must be shown on the thread
    ''' that owns it.
    ''' </summary>
    <Fact>
    Public Sub Online_TheLogOnAskedByTheConnectsRead_ShowsOnTheDocumentsThread()
        ' At read access the device refuses the table curves' edit the connect's read (a worker thread) makes, and the
        ' document asks for a log-on. Before: its dialog ran on that worker, where it took the UI thread's window events,
        ' so a screen opened meanwhile stayed an empty grey area.
        Using sim = StartDevice("--access", "0", "--login", "ENG|ENG=7"), closer As New DialogCloser()
            Dim onUiThread As New List(Of Boolean)
            ' The callback runs when a form named LogonView appears. Not f.InvokeRequired is True
            ' when it runs on the thread that owns the dialog's handle.
            closer.Handle("LogonView", Sub(f)
                                           onUiThread.Add(Not f.InvokeRequired)
                                           ' BeginInvoke posts the typing and the click to the
                                           ' dialog's own message queue. They therefore run once
                                           ' the dialog's loop is pumping, not inside the
                                           ' callback.
                                           f.BeginInvoke(Sub()
                                                             Find(Of Control)(f, "uiUsername").Text = "ENG"
                                                             Find(Of Control)(f, "uiPassword").Text = "ENG"
                                                             Find(Of Button)(f, "uiLogOn").PerformClick()
                                                         End Sub)
                                       End Sub)
            Dim startup As Startup = Nothing
            Dim domain As Domain = OpenNew(startup)
            Try
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                ' {True} means exactly one log-on was asked, and it ran on the dialog's own
                ' thread.
                Assert.Equal({True}, onUiThread)
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
            Finally
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' The 87 screen draws its characteristic, enables settings by mode, and clears both settings
    ''' and chart when the mode is off.
    ''' </summary>
    <Fact>
    Public Sub PhaseDifferential87_DrawsItsCharacteristic_AndTheModesEnableTheirSettings()
        Using closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            domain.ProgramData.InTestMode = False
            Dim controller = OpenScreen(domain, "Phase Differential (87)")
            ' The chart control holds a graph whose pane's CurveList is the set of drawn curves.
            Dim chart = Find(Of PhaseDiffOpChartUC)(controller, "PhaseDiffGph")
            ' Mode on, minimum pickup 0.3: the restrained trip line and the alarm line are drawn.
            Assert.Equal(2, chart.uiGph.GraphPane.CurveList.Count)
            Assert.True(Find(Of Control)(controller, "_87GroupSlope1").Enabled)
            ' The unrestrained trip pickup starts disabled, because its mode is off in the file.
            Assert.False(Find(Of Control)(controller, "UTripGroupPickupValue").Enabled)
            ' Setting its mode to index 1 enables its pickup.
            Find(Of BaslerComboBoxAndLabel)(controller, "UTripGroupMode").SelectedIndex = 1
            Pump()
            Assert.True(Find(Of Control)(controller, "UTripGroupPickupValue").Enabled)
            ' Mode off: its settings and the chart are cleared.
            Find(Of BaslerComboBoxAndLabel)(controller, "_87GroupMode").SelectedIndex = 0
            Pump()
            Assert.Equal("0", domain.GetSettingValue("_87.Mode"))
            Assert.False(Find(Of Control)(controller, "_87GroupSlope1").Enabled)
            Assert.False(Find(Of Control)(controller, "_87GroupMinRestrainedPickup").Enabled)
            ' An empty CurveList means the chart was cleared along with the settings.
            Assert.Empty(chart.uiGph.GraphPane.CurveList)
            DirectCast(controller.View, Form).Close()
            Assert.Empty(closer.Texts)
        End Using
    End Sub

    ''' <summary>
    ''' The Generator Breaker screen shows its diagram and pulse settings only when the
    ''' configuration includes a generator breaker.
    ''' </summary>
    <Fact>
    Public Sub GeneratorBreaker_OpensWithItsDiagram_OnlyWhenTheConfigurationHasAGeneratorBreaker()
        Using closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            domain.ProgramData.InTestMode = False
            ' Configuration "1" is a configuration with a generator breaker, as the diagram and
            ' enabled settings below show.
            domain.SaveSetting("SystemSettings.SystemBreakerConfig", "1")
            Dim controller = OpenScreen(domain, "Generator Breaker")
            ' A non-null Image in BkrPicture means a diagram was loaded for this configuration.
            Assert.NotNull(Find(Of PictureBox)(controller, "BkrPicture").Image)
            ' A pulse contact has pulse times; a continuous one has none.
            Assert.True(Find(Of Control)(controller, "GenBkrOpenPulseTime").Enabled)
            ' Index 1 selects the continuous contact, stored as "1" in GenBreaker.ContactType.
            Find(Of BaslerComboBoxAndLabel)(controller, "GenBkrContactType").SelectedIndex = 1
            Pump()
            Assert.Equal("1", domain.GetSettingValue("GenBreaker.ContactType"))
            Assert.False(Find(Of Control)(controller, "GenBkrOpenPulseTime").Enabled)
            Assert.False(Find(Of Control)(controller, "GenBkrClosePulseTime").Enabled)
            DirectCast(controller.View, Form).Close()
            ' No prompt may have appeared while the screen was open.
            Assert.Empty(closer.Texts)

            ' No breaker control: the screen is disabled by the device settings.
            domain.SaveSetting("SystemSettings.SystemBreakerConfig", "0")
            ' The screen is opened again rather than reused, so the check covers the state it sets
            ' up when opened with configuration "0".
            controller = OpenScreen(domain, "Generator Breaker")
            Assert.False(Find(Of Control)(controller, "GenBkrContactType").Enabled)
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    ''' <summary>
    ''' The synchronizer type decides which of the active-sync and sync-check settings are enabled.
    ''' </summary>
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
            ' Index 0 selects phase lock loop, stored as "0" in Sync.ActiveSyncType, which swaps
            ' the two active-sync settings.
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

    ''' <summary>
    ''' The 51 screen draws the chosen curve and enables the constants or time dial that the curve
    ''' uses.
    ''' </summary>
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
            ' The first point's trip time must exceed the last one's, so the time falls as the
            ' multiple of pickup rises.
            Assert.True(points(0).Y > points(points.Count - 1).Y)
            Assert.True(Find(Of Control)(controller, "uiTimeDial3P").Enabled)
            ' The curve constants stay disabled while a fixed curve such as S1 is chosen.
            Assert.False(Find(Of Control)(controller, "uiAConstant3P").Enabled)
            ' The single-phase element is off: its settings too.
            Assert.False(Find(Of Control)(controller, "uiPickup1P").Enabled)
            ' The programmable curve takes its constants; a table curve has no time dial.
            Dim curve = Find(Of BaslerComboBoxAndLabel)(controller, "uiCurveIndex3P")
            ' For this list the index is also the stored value: index 18, the programmable curve,
            ' is stored as "18".
            curve.SelectedIndex = 18
            Pump()
            Assert.Equal("18", domain.GetSettingValue("_51.CurveIndex3P"))
            Assert.True(Find(Of Control)(controller, "uiAConstant3P").Enabled)
            ' Index 19, a table curve, takes no time dial, so the dial is disabled.
            curve.SelectedIndex = 19
            Pump()
            Assert.False(Find(Of Control)(controller, "uiTimeDial3P").Enabled)
            DirectCast(controller.View, Form).Close()
            Assert.Empty(closer.Texts)
        End Using
    End Sub

    ''' <summary>A diagram drawn earlier and not yet compiled: input IN1 wired to output OUT1.</summary>
    Private Const In1ToOut1 As String =
        "<LogicGraph Device=""DGC-2020HD Logic"" Version=""VER=02"" Protected=""false"" Password="""" PLCVerification=""NA"" LastPartID=""12"" LastOutputID=""0"">" &
        "<Layer LayerNumber=""0"" LayerName=""Main Logic"" LinksLayer=""False"" UserName=""**DEFAULT**"">" &
        "<Node Type=""29"" PointName=""IN1"" PartID=""0"" Locked=""false"" BPI=""1"" X=""10"" Y=""10""><Port PartID=""1"" /></Node>" &
        "<Node Type=""37"" PointName=""OUT1"" PartID=""2"" Locked=""false"" OutputID=""0"" X=""200"" Y=""10""><Port PartID=""3"" /><Port PartID=""4"" /></Node></Layer>" &
        "<Layer LayerNumber=""1"" LayerName=""Main Logic Links"" LinksLayer=""True"">" &
        "<Link Type=""0"" PartID=""12"" Locked=""false"" From=""1"" To=""3"" Points=""2"" X0=""80.5"" Y0=""35"" X1=""204.5"" Y1=""35"" /></Layer>" &
        "<Layer LayerNumber=""2"" LayerName=""Physical Output Logic"" LinksLayer=""False"">" &
        "<Node Type=""40"" PointName=""OUT1"" PartID=""5"" Locked=""false"" OutputID=""0"" X=""10"" Y=""10""><Port PartID=""6"" /><Port PartID=""7"" /></Node>" &
        "<Node Type=""41"" PointName=""OUT1"" PartID=""9"" Locked=""false"" BPI=""101"" X=""350"" Y=""10""><Port PartID=""10"" /></Node></Layer>" &
        "<Layer LayerNumber=""3"" LayerName=""Physical Output Logic Links"" LinksLayer=""True"">" &
        "<Link Type=""2"" PartID=""8"" Locked=""false"" From=""4"" To=""7"" Points=""2"" X0=""301.5"" Y0=""35"" X1=""14.5"" Y1=""20"" />" &
        "<Link Type=""1"" PartID=""11"" Locked=""false"" From=""6"" To=""10"" Points=""2"" X0=""103.5"" Y0=""20"" X1=""354.5"" Y1=""45"" /></Layer></LogicGraph>"

    ''' <summary>
    ''' Opens the logic designer on a diagram set in the file, compiles it on save, and uploads the
    ''' compiled code to the device.
    ''' </summary>
    <Fact>
    Public Sub Logic_OpensInTheDesigner_IsCompiledOnSave_AndUploaded()
        ' The device's logic file holds a logic text and its picture an empty compressed picture.
        Using sim = StartDevice("--value", "34603009=" & Ascii("LOGIC"), "--value", "34603010=78DA030000000001"), closer As New DialogCloser()
            Dim startup As Startup = Nothing
            Dim domain As Domain = OpenNew(startup)
            Try
                ' Registered metering is turned off before connecting, so the connect and the
                ' upload go by plain reads and writes.
                domain.EnableRegisteredMetering = False
                ' The new file's default logic carries the logic version and application option the designer compares it
                ' with (LogicDesignerController.CheckLogicPLCCodeVersions), so loading it is no change (Save As asked to save it).
                Assert.Equal({domain.LogicPLCCodeCCValue.ToString(), domain.ApplicationOption()},
                             {domain.Dac.SettingsFileData.LogicData(0).LogicPLCCodeCCValue.ToString(), domain.Dac.SettingsFileData.LogicData(0).LogicPLCCodeApplicationOption})
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                ' Prompts seen while connecting are cleared, so the empty check at the designer
                ' covers only the designer's own prompts.
                closer.Texts.Clear()
                ' The UTF-8 bytes of the In1ToOut1 diagram are compressed into the file's logic
                ' picture before the designer opens. The designer therefore loads this diagram
                ' instead of the one read from the device.
                domain.Dac.SettingsFileData.LogicData(0).LogicPicFile = ZipTools.CompressByteArray(Text.Encoding.UTF8.GetBytes(In1ToOut1))
                ' The tree's Programmable Logic node opens the designer on the file's diagram.
                Dim controller = OpenScreen(domain, "Programmable Logic")
                ' ViewActivated is called directly, as when the window becomes active, which
                ' starts the designer's loading.
                controller.ViewActivated()
                Dim dock = Find(Of Control)(controller, "uiDockPanel")
                ' The dock panel becomes visible once loading ends. The wait runs up to 10000 ms,
                ' and on failure the busy label's text shows how far loading got.
                Assert.True(WaitFor(Function() dock.Visible, 10000), Find(Of Control)(controller, "uiBusyLabel").Text)
                ' The designer lays out the diagram on its named pages, the inputs grouped under their Inputs node.
                Assert.True(WaitFor(Function() Flatten(DirectCast(controller.View, Control)).Any(Function(c) c.GetType().Name = "LogicLayerView" AndAlso c.Text = "Main Logic")))
                ' The I/O tree is the first TreeView whose parent's type name is LogicTreeView.
                Dim io = Flatten(DirectCast(controller.View, Control)).OfType(Of TreeView)().First(Function(tv) tv.Parent.GetType().Name = "LogicTreeView")
                ' Nodes("1") looks a node up by its key "1", not by its position; IN1 must be
                ' among that node's children.
                Assert.Contains("IN1", io.Nodes("1").Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text))
                ' Under Status, the variables the rules switch by name: CEM1's, greyed (image 2) while CEM1 is off.
                Assert.Equal(2, io.Nodes("3").Nodes.Cast(Of TreeNode)().Single(Function(n) n.Text = "CEM1CONNECTED").ImageIndex)
                Assert.Empty(closer.Texts)

                ' Saving compiles the diagram into the file's PLC code: IN1 (BPI 1) drives OUT1 (BPI 101).
                controller.Save()
                Dim code As String = domain.Dac.SettingsFileData.LogicData(0).PLCCode
                ' PLCCodeValid must be True after the save; the code itself is the message if it
                ' is not.
                Assert.True(domain.Dac.SettingsFileData.LogicData(0).PLCCodeValid, code)
                Assert.Contains("BUF:0:101:", code)

                ' The device key of the logic setting is held as a string in SettingNames and
                ' parsed here to read the device's value.
                Dim key As UInteger = UInteger.Parse(domain.Dac.SettingNames("LogicSettings").SettingKey)
                domain.ProcessShellCommand(ShellCommands.Command.CommUploadLogic)
                ' The upload is checked by polling, because it completes after ProcessShellCommand
                ' returns. The device's bytes are read as ASCII and must contain the compiled
                ' buffer line.
                Assert.True(WaitFor(Function() Text.Encoding.ASCII.GetString(sim.Device.GetValue(key)).Contains("BUF:0:101:")),
                            Text.Encoding.ASCII.GetString(sim.Device.GetValue(key)) & " | " & String.Join(" | ", closer.Texts))
            Finally
                ' The connection is closed and the window closed even on failure; the final pump
                ' lets the closing finish before the next fact.
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                domain.MainView.Close()
                Pump()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' The cranking style enables its own times, oil pressure disconnect enables its pressure, and
    ''' an NFPA level locks the cranking settings.
    ''' </summary>
    <Fact>
    Public Sub CrankSettings_CrankingStyleChoosesItsTimes_AndAnNfpaLevelLocksThem()
        Using closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            domain.ProgramData.InTestMode = False
            ' Maps a list of control names on a screen to their Enabled states, in the same order,
            ' for array comparisons.
            Dim enabled = Function(c As BaseController, names As String()) names.Select(Function(n) Find(Of Control)(c, n).Enabled).ToArray()
            Dim controller = OpenScreen(domain, "Crank Settings")
            ' Cycle cranking, oil pressure disconnect off, no NFPA level.
            Assert.Equal({True, False, True}, enabled(controller, {"Cycle", "Continuous", "CoolDownOffModeCoolEnable"}))
            Assert.False(Find(Of Control)(controller, "OilPresCrankDiscPressure").Enabled)
            DirectCast(controller.View, Form).Close()
            ' Both settings are changed while the screen is closed, and the screen is opened again
            ' to show them: "1" for continuous cranking and "1" for oil pressure disconnect on.
            domain.SaveSetting("Crank.CrankStyle", "1")
            domain.SaveSetting("Crank.OilPresCrankDisc", "1")
            controller = OpenScreen(domain, "Crank Settings")
            Assert.Equal({False, True}, enabled(controller, {"Cycle", "Continuous"}))
            Assert.True(Find(Of Control)(controller, "OilPresCrankDiscPressure").Enabled)
            DirectCast(controller.View, Form).Close()
            ' Any NFPA level other than none locks the cycle, continuous and cool-down settings
            ' alike, as the all-False array shows.
            domain.SaveSetting("SystemSettings.NfpaLevel", "1")
            controller = OpenScreen(domain, "Crank Settings")
            Assert.Equal({False, False, False}, enabled(controller, {"Cycle", "Continuous", "CoolDownOffModeCoolEnable"}))
            DirectCast(controller.View, Form).Close()
            Assert.Empty(closer.Texts)
        End Using
    End Sub

    ''' <summary>
    ''' A new file's crank and rest times are shown as whole numbers: 10, 10 and 30.
    ''' </summary>
    <Fact>
    Public Sub CrankSettings_InANewFile_ShowsTheCrankAndRestTimes()
        Using New DialogCloser()
            Dim startup As Startup = Nothing
            Dim domain As Domain = OpenNew(startup)
            Try
                ' Their number format comes from their unit (ElementAttributes.Unit, a Units row).
                Dim controller = OpenScreen(domain, "Crank Settings")
                ' The displayed Text of each numeric box is compared, so the unit's number format
                ' must produce no decimals for these values.
                Assert.Equal({"10", "10", "30"}, {"CycleCrankTime", "CycleRestTime", "ContinuousCrankTime"}.Select(Function(n) Find(Of NumericTextBoxAndLabel)(controller, n).Text).ToArray())
            Finally
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' The coolant sender's eleven points are shown as resistance against degrees Fahrenheit.
    ''' </summary>
    <Fact>
    Public Sub CoolantSender_ShowsTheFilesElevenPointsAsOhmsAndDegrees()
        Using closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            ' Point 1's resistance is changed to 45 before the screen opens, so the grid must show
            ' the file's value.
            domain.SaveSetting("Sender.CoolantOhms1", "45")
            Dim controller = OpenScreen(domain, "Coolant Temperature Sender")
            Dim grid As DataGridView = Find(Of DataGridView)(controller, "uiDataGrid")
            ' The grid's empty new row, kept for entering data, is left out of the count.
            Dim rows = grid.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).ToList()
            Assert.Equal(11, rows.Count)
            ' The resistive sender source: the points are shown as resistance against temperature.
            Assert.Equal({"1", "45", "300"}, rows(0).Cells.Cast(Of DataGridViewCell)().Select(Function(c) CStr(c.Value)).ToArray())
            Assert.Equal({"Pt.", "Resistance", "Degrees F"}, grid.Columns.Cast(Of DataGridViewColumn)().Select(Function(c) c.HeaderText).ToArray())
            DirectCast(controller.View, Form).Close()
            Assert.Empty(closer.Texts)
        End Using
    End Sub

    ''' <summary>
    ''' Load shedding's Enable check box switches all its other settings.
    ''' </summary>
    <Fact>
    Public Sub LoadShedding_EnableSwitchesItsSettings()
        Using closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            domain.ProgramData.InTestMode = False
            Dim controller = OpenScreen(domain, "Load Shedding")
            Dim enable As CheckBox = Find(Of CheckBox)(controller, "Enable")
            ' Off in a new file: only Enable itself can be changed.
            Assert.True(enable.Enabled)
            Assert.False(Find(Of Control)(controller, "GenOverloadPercent").Enabled)
            ' A user's click (CheckBox.OnClick) turns it on.
            GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(enable, {EventArgs.Empty})
            Pump()
            ' The click stores "1" in LoadShed.Enable and enables the dependent settings.
            Assert.Equal("1", domain.GetSettingValue("LoadShed.Enable"))
            Assert.True(Find(Of Control)(controller, "GenOverloadPercent").Enabled)
            Assert.True(Find(Of Control)(controller, "UnderFrequencyDelay").Enabled)
            DirectCast(controller.View, Form).Close()
            Assert.Empty(closer.Texts)
        End Using
    End Sub

    ''' <summary>
    ''' The Run Statistics editor uploads each hours-and-minutes pair as a single count of minutes,
    ''' kWh as watt-hours, and the date as its parts.
    ''' </summary>
    <Fact>
    Public Sub RunStatisticsEditor_SendsEachHoursAndMinutesPairAsTotalMinutes()
        Using sim = StartDevice(), closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            domain.EnableRegisteredMetering = False
            Try
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                ' As the Run Statistics screen's Edit button opens it, with the values shown there.
                Dim editor As New Basler.IXSATRO.DGC_2020HD.MeterRunStatisticsEditorController
                ' The RunStatistics values are a date, "3", "200", kWh "1500", and three hour and
                ' minute pairs: (12, 30), (10, 0) and (2, 59).
                editor.Initialize(domain, New Basler.IXSATRO.DGC_2020HD.MeterRunStatisticsEditorController.RunStatistics("01-15-2020", "3", "200", "1500", "12", "30", "10", "0", "2", "59"))
                Dim view As Control = DirectCast(editor.View, Control)
                Assert.Equal("12", view.Controls.Find("uiTotalTimeHr", True).First().Text)
                ' The first pair's minutes change from 30 to 45 before the upload.
                view.Controls.Find("uiTotalTimeMin", True).First().Text = "45"
                ' The upload handler is called directly, as the Upload button would call it.
                editor.uiUploadData_Click()
                Pump()
                ' 12 hours and 45 minutes are sent as 12 × 60 + 45 = 765 minutes.
                Assert.Equal(DeviceSimulator.Device.Encode(CStr(12 * 60 + 45), 4), sim.Device.GetValue(600900010UI))
                ' The second pair, 10 hours and 0 minutes, becomes 600.
                Assert.Equal(DeviceSimulator.Device.Encode("600", 4), sim.Device.GetValue(600900011UI))
                ' The third pair, 2 hours and 59 minutes, becomes 2 × 60 + 59 = 179.
                Assert.Equal(DeviceSimulator.Device.Encode("179", 4), sim.Device.GetValue(600900012UI))
                ' kWh go to the device in watt-hours.
                Assert.Equal(DeviceSimulator.Device.Encode("1500000", 4), sim.Device.GetValue(404101003UI))
                ' The "3" is sent as it stands.
                Assert.Equal(DeviceSimulator.Device.Encode("3", 4), sim.Device.GetValue(600900008UI))
                ' The commissioning date, read in the device's date format (month first), goes as year, month and day.
                Assert.Equal(DeviceSimulator.Device.Encode("2020", 4), sim.Device.GetValue(600900002UI))
                ' The day part of the date goes to its own key, just as the year part went to
                ' 600900002.
                Assert.Equal(DeviceSimulator.Device.Encode("15", 4), sim.Device.GetValue(600900000UI))
                DirectCast(editor.View, Form).Close()
                ' Exactly one prompt is allowed across the connect and upload.
                Assert.Equal(1, closer.Texts.Count) ' the read-all prompt only
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' The Sender Fail screen offers a fuel level alarm only while the fuel level sender is used
    ''' for fuel level.
    ''' </summary>
    <Fact>
    Public Sub SenderFail_FuelLevelAlarmOnlyForTheFuelLevelFunction()
        Using closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            domain.ProgramData.InTestMode = False
            Dim controller = OpenScreen(domain, "Sender Fail")
            Assert.True(Find(Of Control)(controller, "FuelLevel").Enabled)
            Assert.True(Find(Of Control)(controller, "Coolant").Enabled)
            DirectCast(controller.View, Form).Close()
            ' Natural gas: no fuel level sender to fail.
            domain.SaveSetting("Sender.FuelLevelFunction", "2")
            controller = OpenScreen(domain, "Sender Fail")
            Assert.False(Find(Of Control)(controller, "FuelLevel").Enabled)
            ' The other senders' alarms stay enabled.
            Assert.True(Find(Of Control)(controller, "OilPressure").Enabled)
            DirectCast(controller.View, Form).Close()
            Assert.Empty(closer.Texts)
        End Using
    End Sub

    ''' <summary>
    ''' The oil pressure sender's points are kept in PSI and shown in the chosen pressure unit.
    ''' </summary>
    <Fact>
    Public Sub OilPressureSender_ShowsThePsiPointsInTheMetricPressureUnits()
        Using closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            ' Reads the first grid row's cells as strings: point number, sender value, pressure.
            Dim firstRow = Function(c As BaseController) Find(Of DataGridView)(c, "uiDataGrid").Rows(0).Cells.Cast(Of DataGridViewCell)().Select(Function(cell) CStr(cell.Value)).ToArray()
            ' English units: the stored PSI.
            Dim controller = OpenScreen(domain, "Oil Pressure Sender")
            ' The middle value 33 stays the same in every unit; only the pressure column is
            ' converted.
            Assert.Equal({"1", "33", "100"}, firstRow(controller))
            DirectCast(controller.View, Form).Close()
            ' Metric in bar: 100 PSI is 6.9 bar; in kPa, 690 kPa.
            domain.SaveSetting("SystemSettings.SystemUnits", "1")
            domain.SaveSetting("SystemSettings.PressureUnits", "2")
            controller = OpenScreen(domain, "Oil Pressure Sender")
            ' 100 PSI × 0.0689 ≈ 6.89 bar, shown rounded to one decimal.
            Assert.Equal({"1", "33", "6.9"}, firstRow(controller))
            DirectCast(controller.View, Form).Close()
            domain.SaveSetting("SystemSettings.PressureUnits", "1")
            controller = OpenScreen(domain, "Oil Pressure Sender")
            Assert.Equal({"1", "33", "690"}, firstRow(controller))
            DirectCast(controller.View, Form).Close()
            Assert.Empty(closer.Texts)
        End Using
    End Sub

    ''' <summary>
    ''' ECU support enables the ECU settings, DTC support enables the SPN method, and a tie breaker
    ''' controller turns CAN bus 1 off.
    ''' </summary>
    <Fact>
    Public Sub CanBus_EcuSupportEnablesTheEcuSettings_DtcTheSpnMethod_AndATieBreakerLocksTheBus()
        Using closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            domain.ProgramData.InTestMode = False
            ' Clicks a named check box through the protected OnClick, as a user's click would.
            Dim click = Sub(c As BaseController, name As String) GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Find(Of CheckBox)(c, name), {EventArgs.Empty})
            Dim controller = OpenScreen(domain, "CAN Bus")
            ' No ECU support in a new file: its settings and DTC support are off.
            Assert.False(Find(Of Control)(controller, "Can1IfaceEnableDTC").Enabled)
            Assert.False(Find(Of Control)(controller, "Can1IfaceAddress").Enabled)
            ' Clicking ECU support stores "1" in EcuConfig.EcuSupport and enables its address and
            ' DTC support.
            click(controller, "Can1IfaceEnableECU")
            Pump()
            Assert.Equal("1", domain.GetSettingValue("EcuConfig.EcuSupport"))
            Assert.True(Find(Of Control)(controller, "Can1IfaceAddress").Enabled)
            Assert.True(Find(Of Control)(controller, "Can1IfaceEnableDTC").Enabled)
            ' The SPN conversion method needs DTC support as well.
            Assert.False(Find(Of Control)(controller, "Can1IfaceSPN").Enabled)
            click(controller, "Can1IfaceEnableDTC")
            Pump()
            Assert.Equal("1", domain.GetSettingValue("EcuConfig.DtcSupport"))
            Assert.True(Find(Of Control)(controller, "Can1IfaceSPN").Enabled)
            ' ECU support off again clears DTC support.
            click(controller, "Can1IfaceEnableECU")
            Pump()
            ' Turning ECU support off also clears the stored DtcSupport, not only the control.
            Assert.Equal("0", domain.GetSettingValue("EcuConfig.DtcSupport"))
            Assert.False(Find(Of Control)(controller, "Can1IfaceSPN").Enabled)
            DirectCast(controller.View, Form).Close()
            ' A tie breaker controller has no engine: the whole CAN bus 1 group is off.
            domain.SaveSetting("SystemSettings.SystemBreakerConfig", CStr(CInt(IDGC2020HD.SystemBreakerConfigurationModes.TieBreakerControl)))
            controller = OpenScreen(domain, "CAN Bus")
            ' The whole Can1 group is disabled, not only some of its settings.
            Assert.False(Find(Of Control)(controller, "Can1").Enabled)
            DirectCast(controller.View, Form).Close()
            Assert.Empty(closer.Texts)
        End Using
    End Sub

    ''' <summary>
    ''' Builds the modem dial-out conditions tree from its table; checking a node sets the matching
    ''' bits of the stored mask.
    ''' </summary>
    <Fact>
    Public Sub ModemDialout_ConditionsTreeFromItsTable_CheckingAHeaderSetsItsConditionsBits()
        Using closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            Dim controller = OpenScreen(domain, "Modem")
            Dim tree = Find(Of Basler.IXSATRO.CustomControls.HMICheckedTreeView)(controller, "DialoutConditions")
            ' Headers with their binary points' descriptions beneath; a condition without a header stands alone.
            Assert.Equal({"Alarms", "Pre-Alarms", "Engine Running"}, tree.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).ToArray())
            Assert.Equal({"Overspeed", "Low Oil Pressure", "High Coolant Temperature"}, tree.Nodes(0).Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).ToArray())
            ' A header stands for all its conditions' binary points (0, 1, 2).
            Assert.Equal("0,1,2", CStr(tree.Nodes(0).Tag))
            tree.Nodes(0).Checked = True
            Pump()
            Dim mask As String = domain.GetSettingValue("LandLineModem.SelectedDialoutConditions")
            ' Points 0, 1 and 2 set the low three bits of the first byte, 0x07. The mask holds 8
            ' bytes, written as 16 hex digits.
            Assert.Equal("0700000000000000", mask)
            ' One condition of the next header: binary point 9.
            tree.Nodes(1).Nodes(1).Checked = True
            Pump()
            ' Binary point 9 is byte 9 \ 8 = 1, bit 9 mod 8 = 1, which gives 0x02 in the second
            ' byte and leaves the first byte's 07 as it was.
            Assert.Equal("0702000000000000", domain.GetSettingValue("LandLineModem.SelectedDialoutConditions"))
            DirectCast(controller.View, Form).Close()
            Assert.Empty(closer.Texts)
        End Using
    End Sub

    ''' <summary>
    ''' The stored dial-out mask reaches the device byte for byte on upload.
    ''' </summary>
    <Fact>
    Public Sub ModemDialout_TheCheckedConditionsGoToTheDeviceOnUpload()
        Using sim = StartDevice(), closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            domain.EnableRegisteredMetering = False
            Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
            ' The mask the device holds (eight bytes) sets its length; the file's bits go as they are.
            domain.SaveSetting("LandLineModem.SelectedDialoutConditions", "0702000000000000")
            domain.ProcessShellCommand(ShellCommands.Command.CommUploadSettings)
            Pump()
            ' The hex pairs "07" and "02" arrive as bytes 7 and 2, followed by six zero bytes:
            ' eight bytes in all.
            Assert.Equal(New Byte() {7, 2, 0, 0, 0, 0, 0, 0}, sim.Device.GetValue(600150014UI))
            domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
        End Using
    End Sub

    ''' <summary>
    ''' Enabling a module enables its settings, and AEM3 can only be enabled at the faster CAN bus
    ''' rate.
    ''' </summary>
    <Fact>
    Public Sub ExpansionModules_EnableSwitchesTheModulesSettings_AndAem3NeedsTheFasterCanBus()
        Using closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            domain.ProgramData.InTestMode = False
            Dim controller = OpenScreen(domain, "Expansion Modules")
            ' 250 kbps in a new file: AEM3 may be enabled. AEM1 is off, so its address too.
            Assert.True(Find(Of Control)(controller, "Aem3").Enabled)
            Assert.False(Find(Of Control)(controller, "Aem1J1939Addr").Enabled)
            ' AEM1 is enabled with a user's click, through the protected OnClick.
            GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Find(Of CheckBox)(controller, "Aem1Aem"), {EventArgs.Empty})
            Pump()
            Assert.Equal("1", domain.GetSettingValue("AEM1.Enabled"))
            Assert.True(Find(Of Control)(controller, "Aem1J1939Addr").Enabled)
            ' Cem1Outputs stays disabled, since only AEM1 was enabled.
            Assert.False(Find(Of Control)(controller, "Cem1Outputs").Enabled)
            DirectCast(controller.View, Form).Close()
            ' Baud rate "0" is the slower rate (125 kbps), set while the screen is closed and
            ' shown when it reopens.
            domain.SaveSetting("Canbus.BaudRate", "0")
            controller = OpenScreen(domain, "Expansion Modules")
            Assert.False(Find(Of Control)(controller, "Aem3").Enabled)
            ' AEM2 remains available at the slower rate.
            Assert.True(Find(Of Control)(controller, "Aem2").Enabled)
            DirectCast(controller.View, Form).Close()
            Assert.Empty(closer.Texts)
        End Using
    End Sub

    ''' <summary>
    ''' Runs without any screen: the rules apply directly as settings are saved in the domain.
    ''' </summary>
    <Fact>
    Public Sub Vrm1_TakesTheAvrOutput_AndA125kbpsBusSwitchesAem3And4Off()
        Dim domain As Domain = NewDomain()
        domain.BaseStartup()
        domain.SaveSetting("AEM3.Enabled", "1")
        domain.SaveSetting("AEM4.Enabled", "1")
        ' Enabling VRM1 is expected to set the AVR output type to "1" as a side effect of the
        ' save.
        domain.SaveSetting("VRM1.Enable", "1")
        Assert.Equal("1", domain.GetSettingValue("BiasControl.AVROutputType"))
        ' At 250 kbps the modules stay on; 125 kbps cannot carry them with the VRM.
        Assert.Equal("1", domain.GetSettingValue("AEM3.Enabled"))
        ' Switching to rate "0" with VRM1 enabled turns both AEM3 and AEM4 off in the stored
        ' settings.
        domain.SaveSetting("Canbus.BaudRate", "0")
        Assert.Equal("0", domain.GetSettingValue("AEM3.Enabled"))
        Assert.Equal("0", domain.GetSettingValue("AEM4.Enabled"))
        ' The domain is cast to IAEMex to ask whether AEM3 may be enabled; it must not be at this
        ' rate.
        Assert.False(DirectCast(domain, IAEMex).CanEnableAem(IAEMex.AemModules.Aem3))
    End Sub

    ''' <summary>
    ''' The Ethernet dialog shows both ports' settings as read from the device. DHCP locks only its
    ''' own port's address, and an edited gateway is written and saved on the device.
    ''' </summary>
    <Fact>
    Public Sub Ethernet_BothPortsReadFromTheDevice_DhcpLocksItsAddresses_AndTheEditIsSent()
        Using sim = StartDevice(), closer As New DialogCloser(), timer As New Timer With {.Interval = 200}
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            domain.EnableRegisteredMetering = False
            ' Converts an address string to the number the address controls hold. The address
            ' bytes come in network order, and reversing them before BitConverter reads them
            ' little-endian puts the first octet in the high byte; the result is rendered as a
            ' decimal string.
            Dim ip = Function(address As String) BitConverter.ToUInt32(Net.IPAddress.Parse(address).GetAddressBytes().Reverse().ToArray(), 0).ToString()
            Dim shown As String = Nothing, dhcpLocks As Boolean = False, dialog As Form = Nothing
            ' The dialog is modal: the timer acts as the user in it, once.
            AddHandler timer.Tick, Sub()
                                       ' Only a visible form named EthernetConfigurationView
                                       ' counts, so ticks before the dialog shows do nothing.
                                       Dim f As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) x.Name = "EthernetConfigurationView" AndAlso x.Visible)
                                       If f Is Nothing Then Return
                                       ' The timer is stopped first, so the steps below run once
                                       ' even if another tick comes while they run.
                                       timer.Stop()
                                       dialog = f
                                       Dim find = Function(name As String) f.Controls.Find(name, True).First()
                                       shown = DirectCast(find("uiEth0IpAddr"), Basler.IXSATRO.CustomControls.IpAddressControl).IPAddressText
                                       Dim dhcp = DirectCast(find("uiEth0UseDhcp"), CheckBox)
                                       dhcp.Checked = True
                                       ' True only when port 0's address is disabled by its DHCP
                                       ' and port 1's stays enabled.
                                       dhcpLocks = Not find("uiEth0IpAddr").Enabled AndAlso find("uiEth1IpAddr").Enabled
                                       ' DHCP is turned off again, so the send writes fixed
                                       ' addresses.
                                       dhcp.Checked = False
                                       ' Port 1's gateway is set through DeviceData in the numeric
                                       ' form that ip returns.
                                       DirectCast(find("uiEth1Gateway"), Basler.IXSATRO.CustomControls.IpAddressControl).DeviceData = ip("192.168.1.7")
                                       ' The Send click and the close are posted to the dialog's
                                       ' queue, so they run after this tick handler returns,
                                       ' inside the dialog's loop.
                                       f.BeginInvoke(New Action(Sub()
                                                                    DirectCast(find("uiSend"), Button).PerformClick()
                                                                    f.Close()
                                                                End Sub))
                                   End Sub
            Try
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                timer.Start()
                domain.ProcessShellCommand(ShellCommands.Command.CommConfigureEthernet)
                Pump()
                Assert.Equal("192.168.0.250", shown)
                Assert.True(dhcpLocks)
                ' The device's four bytes are reversed and read the same way as ip's output, so
                ' both sides compare as the same decimal string.
                Assert.Equal(ip("192.168.1.7"), BitConverter.ToUInt32(sim.Device.GetValue(600110102UI).Reverse().ToArray(), 0).ToString())
                ' A save count above zero shows the device was told to save the sent settings.
                Assert.True(sim.Device.SaveCount > 0)
            Finally
                ' A dialog shown modally is not disposed by its closing.
                If dialog IsNot Nothing Then dialog.Dispose()
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' On the 27, 32 and 40Q screens, each phase's mode enables that phase's own settings.
    ''' </summary>
    <Fact>
    Public Sub Protection27_32_40Q_EachPhaseFollowsItsOwnMode_AndTheScaleFactorNeedsLowLine()
        Using closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            domain.ProgramData.InTestMode = False
            ' Each screen's own single-phase setting and its scale factor (32's is the low-line one).
            For Each screen In {({"Undervoltage (27)", "_27", "SinglePhaseInhibitFreq", "SinglePhaseScaleFactor"}),
                                ({"Power (32)", "_32", "SinglePhaseDirection", "SinglePhaseLowLineScaleFactor"}),
                                ({"Loss of Excitation (40Q)", "_40Q", "SinglePhaseHysteresis", "SinglePhaseScaleFactor"})}
                Dim controller = OpenScreen(domain, screen(0))
                ' Single phase off, three phase on in a new file.
                Assert.False(Find(Of Control)(controller, screen(2)).Enabled, screen(0))
                Assert.False(Find(Of Control)(controller, screen(3)).Enabled, screen(0))
                Assert.True(Find(Of Control)(controller, "ThreePhasePickup").Enabled, screen(0))
                ' Single-phase mode index 1 is stored as "1" under the screen's own prefix and
                ' enables both single-phase controls.
                Find(Of BaslerComboBoxAndLabel)(controller, "SinglePhaseMode").SelectedIndex = 1
                Pump()
                Assert.Equal("1", domain.GetSettingValue(screen(1) & ".SinglePhaseMode"))
                Assert.True(Find(Of Control)(controller, screen(2)).Enabled, screen(0))
                Assert.True(Find(Of Control)(controller, screen(3)).Enabled, screen(0))
                ' Three-phase mode index 0 turns that element off, disabling its pickup.
                Find(Of BaslerComboBoxAndLabel)(controller, "ThreePhaseMode").SelectedIndex = 0
                Pump()
                Assert.False(Find(Of Control)(controller, "ThreePhasePickup").Enabled, screen(0))
                DirectCast(controller.View, Form).Close()
            Next
            Assert.Empty(closer.Texts)
        End Using
    End Sub

    ''' <summary>
    ''' The mode switches the 47 and 78 elements, and the 81 screen's rate-of-change modes use the
    ''' breaker trips instead of hysteresis.
    ''' </summary>
    <Fact>
    Public Sub Protection47_78_81_ModeSwitchesTheElement_And81sRateOfChangeModesTakeTheBreakerTrips()
        Using closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            domain.ProgramData.InTestMode = False
            ' 47 and 78: the mode enables the element's settings (78 its breaker trips too, where compatible).
            For Each screen In {({"Phase Sequence (47)", "ScaleFactor"}), ({"Vector Shift (78)", "OpenGroupBrkrOnTrip"})}
                Dim controller = OpenScreen(domain, screen(0))
                Assert.True(Find(Of Control)(controller, "Pickup").Enabled, screen(0))
                Assert.True(Find(Of Control)(controller, screen(1)).Enabled, screen(0))
                ' Index 0 turns the element off, disabling both its pickup and the paired control.
                Find(Of BaslerComboBoxAndLabel)(controller, "Mode").SelectedIndex = 0
                Pump()
                Assert.False(Find(Of Control)(controller, "Pickup").Enabled, screen(0))
                Assert.False(Find(Of Control)(controller, screen(1)).Enabled, screen(0))
                DirectCast(controller.View, Form).Close()
            Next

            ' 81 under frequency: hysteresis, no breaker trips; rate of change the other way, its pickup starting again from 0.
            Dim f81 = OpenScreen(domain, "Frequency (81)")
            Dim enabled = Function(names As String()) names.Select(Function(n) Find(Of Control)(f81, n).Enabled).ToArray()
            ' The order is hysteresis, alternate frequency scale factor, generator breaker open on
            ' trip, and rate-of-change enable.
            Dim names81 = {"Hysteresis", "AltFreqScaleFactor", "OpenGenBrkrOnTrip", "ROCEnable"}
            Assert.Equal({True, True, False, False}, enabled(names81))
            Dim mode = Find(Of BaslerComboBoxAndLabel)(f81, "Mode")
            Assert.Equal(6, mode.Items.Count)
            ' Index 3 is a rate-of-change mode, stored as "3", which swaps the first two settings
            ' off and the breaker trip and ROC settings on.
            mode.SelectedIndex = 3
            Pump()
            Assert.Equal("3", domain.GetSettingValue("_81.Mode"))
            Assert.Equal({False, False, True, True}, enabled(names81))
            ' Val reads the stored pickup as a number; it must be 0 after the switch to rate of
            ' change.
            Assert.Equal(0.0, Val(domain.GetSettingValue("_81.Pickup")))
            DirectCast(f81.View, Form).Close()
            ' The standard protection style offers no rate-of-change modes.
            domain.StyleNumber = "DGC-2020HD-5NS2DLSEA"
            f81 = OpenScreen(domain, "Frequency (81)")
            Assert.Equal(3, Find(Of BaslerComboBoxAndLabel)(f81, "Mode").Items.Count)
            DirectCast(f81.View, Form).Close()
            Assert.Empty(closer.Texts)
        End Using
    End Sub

    ''' <summary>The screen shows its function-disabled message (BaseView.ShowFunctionDisabledMessage).</summary>
    Private Shared Function ShowsDisabled(controller As BaseController) As Boolean
        ' Controls.Find with True searches all nested controls; any visible FuncDisabledMessage
        ' counts as the screen showing disabled.
        Return DirectCast(controller.View, Control).Controls.Find("FuncDisabledMessage", True).Any(Function(c) c.Visible)
    End Function

    ''' <summary>
    ''' The AVR and governor output types choose contact type and pulse times, the voltage bias
    ''' follows the AVR output, and VRM1 turns the AVR output screen off.
    ''' </summary>
    <Fact>
    Public Sub AvrAndGovernorBias_OutputTypeChoosesContactAndPulses_AndTheVoltageBiasFollowsTheAvrOutput()
        Using closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            domain.ProgramData.InTestMode = False
            ' AVR output: a contact output with a momentary contact has no pulse times; a proportional one has.
            Dim avr = OpenScreen(domain, "AVR Output")
            Assert.True(Find(Of Control)(avr, "PanelContactType").Enabled)
            Assert.False(Find(Of Control)(avr, "PanelPulseWidth").Enabled)
            ' Contact type index 1 gives a contact with pulse times, so the pulse width becomes
            ' enabled.
            Find(Of BaslerComboBoxAndLabel)(avr, "PanelContactType").SelectedIndex = 1
            Pump()
            Assert.True(Find(Of Control)(avr, "PanelPulseWidth").Enabled)
            ' A continuous output: neither.
            Find(Of BaslerComboBoxAndLabel)(avr, "PanelOutputType").SelectedIndex = 1
            Pump()
            Assert.Equal("1", domain.GetSettingValue("AvrOutput.OutputType"))
            Assert.False(Find(Of Control)(avr, "PanelContactType").Enabled)
            Assert.False(Find(Of Control)(avr, "PanelPulseWidth").Enabled)
            ' The Voltage group is hidden, not just disabled, with the continuous output.
            Assert.False(Find(Of Control)(avr, "Voltage").Visible)
            DirectCast(avr.View, Form).Close()

            ' Voltage bias: with the continuous AVR output its trim and gains; the setpoint table only with its source.
            Dim bias = OpenScreen(domain, "AVR Voltage Bias")
            Assert.True(Find(Of Control)(bias, "Gains_Ki").Enabled)
            Assert.False(Find(Of Control)(bias, "VoltTrimSP_PP1_Setpoint").Enabled)
            ' Trim setpoint source index 1 enables the setpoint table.
            Find(Of BaslerComboBoxAndLabel)(bias, "VoltControl_TrimSPSource").SelectedIndex = 1
            Pump()
            Assert.True(Find(Of Control)(bias, "VoltTrimSP_PP1_Setpoint").Enabled)
            DirectCast(bias.View, Form).Close()

            ' Governor output: its own output type locks its contact type.
            Dim gov = OpenScreen(domain, "Governor Output")
            Assert.True(Find(Of Control)(gov, "PanelPulseWidth").Enabled)
            ' The governor's own output type index 1 locks its contact type and pulse width,
            ' independently of the AVR screen.
            Find(Of BaslerComboBoxAndLabel)(gov, "PanelOutputType").SelectedIndex = 1
            Pump()
            Assert.False(Find(Of Control)(gov, "PanelContactType").Enabled)
            Assert.False(Find(Of Control)(gov, "PanelPulseWidth").Enabled)
            DirectCast(gov.View, Form).Close()

            ' VRM 1 drives the regulator: the AVR output screen is off.
            domain.SaveSetting("VRM1.Enable", "1")
            avr = OpenScreen(domain, "AVR Output")
            ' With VRM1 enabled, the AVR output screen shows its function-disabled message.
            Assert.True(ShowsDisabled(avr))
            DirectCast(avr.View, Form).Close()
            Assert.Empty(closer.Texts)
        End Using
    End Sub

    ''' <summary>
    ''' Demand start/stop and sequencing modes choose their settings, and a tie breaker controller
    ''' disables both screens.
    ''' </summary>
    <Fact>
    Public Sub DemandStartStopAndSequencing_ModesChooseTheirSettings_AndATieBreakerControllerHasNeither()
        Using closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            domain.ProgramData.InTestMode = False
            Dim demand = OpenScreen(domain, "Demand Start/Stop")
            ' Maps names on a screen to their Enabled states, in order.
            Dim enabled = Function(c As BaseController, names As String()) names.Select(Function(n) Find(Of Control)(c, n).Enabled).ToArray()
            ' Islanded demand start off: neither the per-unit nor the spinning-reserve levels.
            Assert.Equal({False, False}, enabled(demand, {"IslandedPerUnitStart", "IslandedSpinStart"}))
            ' Index 1 enables the per-unit start level only.
            Find(Of BaslerComboBoxAndLabel)(demand, "IslandedEnable").SelectedIndex = 1
            Pump()
            Assert.Equal({True, False}, enabled(demand, {"IslandedPerUnitStart", "IslandedSpinStart"}))
            ' Index 2, stored as "2", moves the enabled setting to the spinning-reserve level.
            Find(Of BaslerComboBoxAndLabel)(demand, "IslandedEnable").SelectedIndex = 2
            Pump()
            Assert.Equal("2", domain.GetSettingValue("DemandStart.IslandedMode"))
            Assert.Equal({False, True}, enabled(demand, {"IslandedPerUnitStart", "IslandedSpinStart"}))
            ' The mains-parallel levels stay off, since only the islanded mode changed.
            Assert.Equal({False, False}, enabled(demand, {"MainsParallelPerUnitStart", "MainsParallelSpinStart"}))
            DirectCast(demand.View, Form).Close()

            ' Sequencing: islanded on, mains parallel off in a new file.
            Dim seq = OpenScreen(domain, "Generator Sequencing")
            Assert.False(ShowsDisabled(seq))
            Assert.Equal({True, False}, enabled(seq, {"IslandedMaxGenStartTime", "MainsParallelMaxGenStartTime"}))
            ' Mains-parallel mode index 1 enables its last-unit shutdown.
            Find(Of BaslerComboBoxAndLabel)(seq, "MainsParallelMode").SelectedIndex = 1
            Pump()
            Assert.True(Find(Of Control)(seq, "MainsParallelLastUnitShutdown").Enabled)
            DirectCast(seq.View, Form).Close()

            ' The tie breaker configuration is saved once, and both screens are reopened under it.
            domain.SaveSetting("SystemSettings.SystemBreakerConfig", CStr(CInt(IDGC2020HD.SystemBreakerConfigurationModes.TieBreakerControl)))
            For Each name In {"Demand Start/Stop", "Generator Sequencing"}
                Dim controller = OpenScreen(domain, name)
                Assert.True(ShowsDisabled(controller), name)
                DirectCast(controller.View, Form).Close()
            Next
            Assert.Empty(closer.Texts)
        End Using
    End Sub

    ''' <summary>
    ''' The bus condition screen is titled by the bus name and converts volts to per unit of the
    ''' bus's own rating; a second bus requires enhanced bus inputs.
    ''' </summary>
    <Fact>
    Public Sub BusConditionDetection_TitledBySourceName_VoltsPerUnitOfItsRating_AndBus2NeedsEnhancedBusInputs()
        Using closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            domain.ProgramData.InTestMode = False
            ' The bus's configured name "Utility" replaces "Bus 1" in the screen's title.
            domain.SaveSetting("SystemSettings.Bus1Name", "Utility")
            Dim bus1 = OpenScreen(domain, "Bus 1 Condition Detection")
            Assert.Equal("Utility Condition Detection", Find(Of Control)(bus1, "Title").Text)
            ' Per unit of the bus's own rating (440 V; the generator's is 480 V): 528 V is 1.2.
            domain.SaveSetting("Bus1PT.RatedVolts", "440")
            ' The box's alternate display unit holds a conversion delegate; it is called with the
            ' control's name and a value of 528 volts.
            Dim perUnit = DirectCast(Find(Of NumericTextBoxAndLabel)(bus1, "Bus3PStableOverVoltPickup").SpecialAltDisplayUnit.ConversionMethod, NumericDisplayUnitAttribute.SpecialConversionDelegate)
            ' 528 / 440 = 1.2, compared to 6 decimal places. The generator's 480 V would have
            ' given 1.1.
            Assert.Equal(1.2, perUnit("Bus3PStableOverVoltPickup", New SpecialConversionEventArgs(528, True, SpecialConversionType.Value)), 6)
            DirectCast(bus1.View, Form).Close()
            Dim bus2 = OpenScreen(domain, "Bus 2 Condition Detection")
            Assert.False(ShowsDisabled(bus2))
            DirectCast(bus2.View, Form).Close()
            ' Basic bus inputs: no second bus.
            domain.StyleNumber = "DGC-2020HD-5NE2DLSBA"
            bus2 = OpenScreen(domain, "Bus 2 Condition Detection")
            Assert.True(ShowsDisabled(bus2))
            DirectCast(bus2.View, Form).Close()
            Assert.Empty(closer.Texts)
        End Using
    End Sub

    ''' <summary>
    ''' Enable switches the trending and data log settings, and their durations follow from the
    ''' point counts and sample times.
    ''' </summary>
    <Fact>
    Public Sub TrendingAndDataLog_EnableSwitchesTheirSettings_AndTheDurationsFollowThePointsAndSampleTime()
        Using closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            domain.ProgramData.InTestMode = False
            ' Trending: 1200 points over 24 hours, a sample every 72 s; over 1 hour, every 3 s.
            Dim trend = OpenScreen(domain, "Trending")
            Assert.False(Find(Of Control)(trend, "TrendingParamsParam1").Enabled)
            Find(Of BaslerComboBoxAndLabel)(trend, "Enable").SelectedIndex = 1
            Pump()
            Assert.True(Find(Of Control)(trend, "TrendingParamsParam1").Enabled)
            ' 24 hours is 86400 s, and 86400 / 1200 = 72 s, shown with three decimals.
            Assert.Equal("72.000", Find(Of Control)(trend, "SampleInterval").Text)
            ' Duration index 0 is stored as "1" in the sample-time setting, and 3600 / 1200 = 3 s.
            Find(Of BaslerComboBoxAndLabel)(trend, "Duration").SelectedIndex = 0
            Pump()
            Assert.Equal("1", domain.GetSettingValue("DataLogSettings.trendSelectTrendSampleTime"))
            Assert.Equal("3", Find(Of Control)(trend, "SampleInterval").Text)
            DirectCast(trend.View, Form).Close()

            ' Data log: 200 of 1200 points before the trigger at 10 ms: 2 s before, 1000 points and 10 s after.
            ' A parameter the list does not hold is set back to its first entry.
            domain.SaveSetting("DataLogSettings.logParam2", "9")
            Dim log = OpenScreen(domain, "Data Log")
            Assert.Equal("0", domain.GetSettingValue("DataLogSettings.logParam2"))
            ' Sample interval index 2 is 100 ms: 1200 − 200 = 1000 points after the trigger. 200 ×
            ' 0.1 = 20 s before, 1000 × 0.1 = 100 s after, and 120 s in total.
            Find(Of BaslerComboBoxAndLabel)(log, "SampleInterval").SelectedIndex = 2
            Pump()
            Assert.Equal({"1,000", "20.000", "100.000", "120.000"}, {"PostTrigPoints", "PreTrigDuration", "PostTrigDuration", "TotalDuration"}.Select(Function(n) Find(Of Control)(log, n).Text).ToArray())
            ' Turning the data log off disables both its point counts and its parameters.
            Find(Of BaslerComboBoxAndLabel)(log, "DataLogEnabled").SelectedIndex = 0
            Pump()
            Assert.False(Find(Of Control)(log, "PreTrigPoints").Enabled)
            Assert.False(Find(Of Control)(log, "DataLogConfigParamsParam1").Enabled)
            DirectCast(log.View, Form).Close()
            Assert.Empty(closer.Texts)
        End Using
    End Sub

    ''' <summary>
    ''' The arming delay of the remote RTD and thermocouple inputs is enabled except on a tie
    ''' breaker controller, while the threshold stays enabled either way.
    ''' </summary>
    <Fact>
    Public Sub RemoteRtdAndThermocoupleInputs_HaveNoArmingDelayOnATieBreakerController()
        Using closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            domain.ProgramData.InTestMode = False
            ' The False pass runs with the file's configuration; the True pass saves the tie
            ' breaker configuration once, before its screens open.
            For Each tieBreaker In {False, True}
                If tieBreaker Then domain.SaveSetting("SystemSettings.SystemBreakerConfig", CStr(CInt(IDGC2020HD.SystemBreakerConfigurationModes.TieBreakerControl)))
                For Each name In {"Remote RTD Input 1", "Remote Thermocouple Input 1"}
                    Dim controller = OpenScreen(domain, name)
                    ' The arming delay is enabled exactly when the controller is not a tie
                    ' breaker.
                    Assert.Equal(Not tieBreaker, Find(Of Control)(controller, "InputSetupArmingDelay").Enabled)
                    Assert.True(Find(Of Control)(controller, "InputSetupThreshold").Enabled, name)
                    DirectCast(controller.View, Form).Close()
                Next
            Next
            Assert.Empty(closer.Texts)
        End Using
    End Sub

    ''' <summary>
    ''' The 46 screen reuses the curve drawing with the 46 curve, hiding voltage restraint and curve
    ''' constants and leaving them out of printing.
    ''' </summary>
    <Fact>
    Public Sub NegativeSequence46_DrawsThe46Curve_WithoutTheVoltageRestraintOrCurveConstants()
        Using closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            domain.ProgramData.InTestMode = False
            Dim controller = OpenScreen(domain, "Negative Sequence Overcurrent (46)")
            ' IsType checks the exact controller type, so a shared base controller would fail.
            Assert.IsType(Of _46Controller)(controller)
            Dim graph = Find(Of BaslerZedGraphControl)(controller, "uiZedGraphControl")
            ' The 46 curve (I2 squared times t): the trip time falls with the multiple of pickup, over I2 per unit.
            Dim points = graph.GraphPane.CurveList(0).Points
            Assert.True(points.Count > 2, "points: " & points.Count)
            Assert.True(points(0).Y > points(points.Count - 1).Y)
            ' The X axis title must start with "I2 Per Unit".
            Assert.StartsWith("I2 Per Unit", graph.GraphPane.XAxis.Title.Text)
            Dim view = DirectCast(controller.View, _46View)
            Assert.False(view.uiCurveConstants3P.Visible)
            Assert.False(view.uiVoltRestraintGroup3P.Visible)
            ' The hidden voltage restraint mode is not printable, while the time dial is.
            Assert.False(controller.IsControlPrintable(view.uiVoltRestraintMode3P))
            Assert.True(controller.IsControlPrintable(view.uiTimeDial3P))
            DirectCast(controller.View, Form).Close()
            Assert.Empty(closer.Texts)
        End Using
    End Sub

    ''' <summary>
    ''' On a configurable protection screen, the selected parameter picks the per-unit base, a power
    ''' factor parameter has no scaling, and a tie breaker controller has no arming delay.
    ''' </summary>
    <Fact>
    Public Sub ConfigurableProtection_TheParameterPicksThePerUnitBase_APowerFactorHasNoScaling_AndATieBreakerNoArmingDelay()
        Using closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            domain.ProgramData.InTestMode = False
            ' Generator VAB: thresholds per unit of the generator's rated volts (480 V).
            Dim controller = OpenScreen(domain, "Configurable Protection 1")
            Dim threshold = Find(Of NumericTextBoxAndLabel)(controller, "ElementThreshold1Threshold")
            Dim perUnit = DirectCast(threshold.SpecialAltDisplayUnit.ConversionMethod, NumericDisplayUnitAttribute.SpecialConversionDelegate)
            ' 528 / 480 = 1.1: generator volts are taken per unit of the generator's rating.
            Assert.Equal(1.1, perUnit("ElementThreshold1Threshold", New SpecialConversionEventArgs(528, True, SpecialConversionType.Value)), 6)
            Assert.True(Find(Of Control)(controller, "ElementSetupParameter1ScaleFactor").Enabled)
            Assert.True(Find(Of Control)(controller, "ElementSetupArmingDelay").Enabled)
            ' Generator PF: no scale factor or offset for it; the second parameter keeps its own.
            Find(Of BaslerComboBoxAndLabel)(controller, "ElementSetupParameter1Selection").SelectedIndex = 4
            Pump()
            Assert.Equal("33", domain.GetSettingValue("ConfigProt1.ElementSetupParameter1Selection"))
            Assert.False(Find(Of Control)(controller, "ElementSetupParameter1ScaleFactor").Enabled)
            Assert.False(Find(Of Control)(controller, "ElementSetupParameter1Offset").Enabled)
            ' Parameter 2 keeps its own offset enabled; only parameter 1 changed.
            Assert.True(Find(Of Control)(controller, "ElementSetupParameter2Offset").Enabled)
            DirectCast(controller.View, Form).Close()

            ' A parameter the list does not hold goes back to none; a tie breaker controller has no arming delay.
            domain.SaveSetting("ConfigProt1.ElementSetupParameter1Selection", "99")
            domain.SaveSetting("SystemSettings.SystemBreakerConfig", CStr(CInt(IDGC2020HD.SystemBreakerConfigurationModes.TieBreakerControl)))
            controller = OpenScreen(domain, "Configurable Protection 1")
            ' The unknown code "99" is stored back as "0" when the screen opens.
            Assert.Equal("0", domain.GetSettingValue("ConfigProt1.ElementSetupParameter1Selection"))
            Assert.False(Find(Of Control)(controller, "ElementSetupArmingDelay").Enabled)
            DirectCast(controller.View, Form).Close()
            Assert.Empty(closer.Texts)
        End Using
    End Sub

    ''' <summary>
    ''' Offline, the entered log-on matches the first user slot with those credentials; the
    ''' administrator sees every slot listed, the operator sees none.
    ''' </summary>
    <Fact>
    Public Sub Security_AFileIsLoggedOnByTheFirstMatchingUserSlot_AndItsUsersAreListed()
        Using closer As New DialogCloser() With {.UserName = "ADMIN", .Password = "ADMIN1"}
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            ' Opening the screen asks for the log-on that the closer answers with ADMIN.
            Dim controller = OpenScreen(domain, "Device Security Setup")
            ' Slot 1 (administrator) logged on offline: the users of the 26 slots that have a name are listed.
            Assert.Equal(ISecurity.AccessLevels.Admin, domain.Security.Port.ActiveAccess)
            ' All 26 slots are listed, the named ones with their highest access level.
            Dim rows = Find(Of ListView)(controller, "uiUsers").Items.Cast(Of ListViewItem)().
                Select(Function(r) r.SubItems(0).Text & "|" & r.SubItems(1).Text).ToArray()
            Assert.Equal(AppSecurity.NUM_USERS, rows.Length)
            ' Only two slots are named: ADMIN at administrator level and OPER at operator level,
            ' in that order.
            Assert.Equal({"ADMIN|" & domain.Security.ConvertEnumToString(ISecurity.AccessLevels.Admin),
                          "OPER|" & domain.Security.ConvertEnumToString(ISecurity.AccessLevels.Operator)}, rows.Where(Function(r) Not r.StartsWith("|")).ToArray())
            DirectCast(controller.View, Form).Close()
            ' The only prompt is the log-on itself.
            Assert.Single(closer.Texts)
        End Using
        ' The operator's slot gives operator access, which is asked to go on with and lists no users.
        Using closer As New DialogCloser() With {.UserName = "OPER", .Password = "OPER1"}
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            Dim controller = OpenScreen(domain, "Device Security Setup")
            Assert.Equal(ISecurity.AccessLevels.Operator, domain.Security.Port.ActiveAccess)
            Assert.Empty(Find(Of ListView)(controller, "uiUsers").Items)
            ' Two prompts: the log-on and the question whether to go on with operator access.
            Assert.Equal(2, closer.Texts.Count)
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    ''' <summary>
    ''' A new file shows the built-in 480 × 272 splash image, and an image file is accepted only at
    ''' exactly that size.
    ''' </summary>
    <Fact>
    Public Sub SplashScreen_ANewFileShowsTheDefaultImage_AndOnlyA480By272ImageIsTaken()
        Using closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            Dim controller = OpenScreen(domain, "Splash Screen")
            ' "Default": the built-in image is shown and kept in the file as a compressed bitmap.
            Dim picture = Find(Of PictureBox)(controller, "uiSplashImage")
            Assert.Equal(New Size(480, 272), picture.Image.Size)
            ' Once shown, the image is stored in the setting, so its value is no longer "Default".
            Assert.NotEqual("Default", domain.GetSettingValue("HMI.SplashScreen"))
            DirectCast(controller.View, Form).Close()
            Assert.Empty(closer.Texts)
        End Using
        ' A unique temporary bitmap path, deleted in Finally.
        Dim file As String = Path.Combine(Path.GetTempPath(), "dgchd-splash-" & Guid.NewGuid().ToString("N") & ".bmp")
        Try
            Dim message As String = Nothing
            ' A 100 × 50 bitmap, the wrong size, is written and checked first.
            Using small As New Bitmap(100, 50)
                small.Save(file, Drawing.Imaging.ImageFormat.Bmp)
            End Using
            ' IsValid returns False and fills message with the reason, which must name the
            ' required size.
            Assert.False(SplashScreenImageUtils.IsValid(file, message))
            Assert.Contains("480 pixels wide by 272", message)
            ' The same path is overwritten with a 480 × 272 bitmap, which must pass.
            Using right As New Bitmap(480, 272)
                right.Save(file, Drawing.Imaging.ImageFormat.Bmp)
            End Using
            Assert.True(SplashScreenImageUtils.IsValid(file, message))
        Finally
            IO.File.Delete(file)
        End Try
    End Sub

    ''' <summary>
    ''' Each Modbus virtual switch LED shows its switch's binary point, and a file older than CC 5
    ''' shows only the first 32 switches.
    ''' </summary>
    <Fact>
    Public Sub ModbusVirtualSwitches_EachLedOnItsSwitchsBinaryPoint_AndAFileBeforeCc5HasOnlyTheFirst32()
        Using closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            ' Builds the metering screen from its tree entry, shows it and pumps, so its LEDs are
            ' laid out before the checks.
            Dim open = Function() As BaseMeterController
                           Dim item = domain.Dac.MeteringTreeView.Values.Single(Function(t) t.TreeNodeName = "Modbus Virtual Switches")
                           Dim meter = DirectCast(domain.CreateController(item.ControllerName, TreeViewCollection.TreeViewLoadType.Metering), BaseMeterController)
                           meter.Initialize(domain, item.ViewNameSuffix, item.TreeNodeName, item.ViewName, item.ControllerName)
                           DirectCast(meter.View, Form).Show()
                           Pump()
                           Return meter
                       End Function
            Dim switches = open()
            Assert.IsType(Of ModbusSwitchController)(switches)
            ' Each LED's Bit is 1000 plus its switch number: 1 gives 1001, 33 gives 1033, 128
            ' gives 1128.
            Assert.Equal({1001, 1033, 1128}, {"StatusLED001", "StatusLED033", "StatusLED128"}.Select(Function(n) Find(Of BaslerLEDAndLabel)(switches, n).Bit).ToArray())
            Assert.True(Find(Of Control)(switches, "StatusLED128").Visible)
            DirectCast(switches.View, Form).Close()
            ' AppVersionList "4" is below 5, so the reopened screen keeps switch 32 visible and
            ' hides switch 33 and those after it.
            domain.SaveSetting("AppVersionList", "4")
            switches = open()
            Assert.True(Find(Of Control)(switches, "StatusLED032").Visible)
            Assert.False(Find(Of Control)(switches, "StatusLED033").Visible)
            DirectCast(switches.View, Form).Close()
            Assert.Empty(closer.Texts)
        End Using
    End Sub

    ''' <summary>
    ''' The event log report reads the device's event log file and lists one row per event, with the
    ''' header row as its columns.
    ''' </summary>
    <Fact>
    Public Sub EventLogReport_IsReadFromTheDevicesFile_OneRowPerEvent()
        ' The device holds two events in its event log file (CSV rows, a header first).
        Using sim = StartDevice("--value", AppCommonKeys.EventLogReadLog & "=" & Ascii("Num,Event" & vbCrLf & "1,Start" & vbCrLf & "2,Stop" & vbCrLf)), closer As New DialogCloser()
            Dim startup As Startup = Nothing
            Dim domain As Domain = OpenNew(startup)
            Try
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                ' MainMDIViewController is a non-public property of BaseDomain, so reflection
                ' reads it to open a view by tree address.
                Dim main = DirectCast(GetType(BaseDomain).GetProperty("MainMDIViewController", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(domain), BaseMainMDIViewController)
                ' Tree address "3.4" of the metering tree is expected to open the report
                ' controller checked next.
                main.OpenNewView("3.4", TreeViewCollection.TreeViewLoadType.Metering)
                ' SingleOrDefault gives Nothing when no report controller is open, and throws if
                ' more than one is.
                Dim report = domain.MeterControllers.Controllers.OfType(Of Basler.IXSATRO.DGC_2020HD.ReportController)().SingleOrDefault()
                Assert.True(report IsNot Nothing, String.Join(" | ", closer.Texts))
                Dim list = Find(Of ListView)(report, "uiSoeList")
                ' The rows arrive after the file is read, so the list is polled until it holds at
                ' least two.
                Assert.True(WaitFor(Function() list.Items.Count >= 2), String.Join(" | ", closer.Texts))
                Assert.Equal({"Num", "Event"}, list.Columns.Cast(Of ColumnHeader)().Select(Function(c) c.Text).ToArray())
                ' The event numbers are sorted before comparing, so row order is not part of the
                ' check.
                Assert.Equal({"1", "2"}, list.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).OrderBy(Function(t) t).ToArray())
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                domain.MainView.Close()
                Pump()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' On the E-Mail screen, the mode enables the alert fields and mail domain, and the conditions
    ''' tree and mask work as on the modem screen.
    ''' </summary>
    <Fact>
    Public Sub EmailDialout_ModeEnablesTheAlertsFieldsAndDomain_AndTheConditionsTreeIsTheModems()
        Using closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            ' Test mode leaves every control enabled (BaseController.SetEnabled): a user's run is not in it.
            domain.ProgramData.InTestMode = False
            Dim controller = OpenScreen(domain, "E-Mail")
            Assert.IsType(Of AppEMailController)(controller)
            ' The four controls that the alert's mode locks and unlocks.
            Dim fields = {"Email1To", "Email1CC", "Email1Subject", "Email1Domain"}
            ' A new file's alert is Disabled: its fields and mail domain are locked.
            Assert.All(fields, Sub(n) Assert.False(Find(Of Control)(controller, n).Enabled, n))
            ' Mode index 1 is stored as "1" and enables all four fields.
            Find(Of BaslerComboBoxAndLabel)(controller, "Email1Mode").SelectedIndex = 1
            Pump()
            Assert.All(fields, Sub(n) Assert.True(Find(Of Control)(controller, n).Enabled, n))
            Assert.Equal("1", domain.GetSettingValue("Email.Mode"))
            Dim tree = Find(Of Basler.IXSATRO.CustomControls.HMICheckedTreeView)(controller, "DialoutConditions")
            Assert.Equal({"Alarms", "Pre-Alarms", "Engine Running"}, tree.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).ToArray())
            ' As on the modem screen and in the export (Domain.GetCustomSettingExportData), binary point n is bit n counted
            ' from the low end of each byte: the header's points 0, 1, 2 give 07.
            tree.Nodes(0).Checked = True
            Pump()
            ' The mask is 8 bytes written as 16 hex digits, the same layout as the modem's.
            Assert.Equal("0700000000000000", domain.GetSettingValue("Email.SelectedEmailOutConditions"))
            DirectCast(controller.View, Form).Close()
            Assert.Empty(closer.Texts)
        End Using
    End Sub

    ''' <summary>
    ''' Screen markup read from the device on connect is uploaded back unchanged; a file without
    ''' markup sends the embedded default.
    ''' </summary>
    <Fact>
    Public Sub ScreenMarkup_ReadFromTheDeviceOnConnect_AndSentBackOnUpload()
        Dim markup As String = "<ScreenMarkup><Screen Name=""Main"" /></ScreenMarkup>"
        ' "--file-key" marks the markup key as a file, and "--value" seeds it with the markup's
        ' ASCII bytes.
        Using sim = StartDevice("--file-key", AppCommonKeys.ScreenMarkup, "--value", AppCommonKeys.ScreenMarkup & "=" & Ascii(markup)), closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            domain.EnableRegisteredMetering = False
            ' Connecting downloads the device's markup file into the settings (kept compressed, CC 8 file).
            Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
            ' After the connect, the setting holds the downloaded markup instead of "Default".
            Assert.NotEqual("Default", domain.GetSettingValue("HMI.ScreenMarkup"))
            ' The device's value is emptied before the upload, so finding the markup afterwards
            ' proves the upload wrote it.
            sim.Device.SetValue(1911385UI, New Byte() {})
            domain.ProcessShellCommand(ShellCommands.Command.CommUploadSettings)
            Pump()
            ' The uploaded bytes, read as ASCII, must equal the markup string that was seeded.
            Assert.Equal(markup, System.Text.Encoding.ASCII.GetString(sim.Device.GetValue(1911385UI)))
            ' A file without markup ("Default", a new file's) sends the embedded default markup.
            domain.SaveSetting("HMI.ScreenMarkup", "Default")
            ' SendScreenMarkupToDevice returns True once the default markup is sent.
            Assert.True(domain.SendScreenMarkupToDevice())
            ' The sent bytes are read as UTF-8 and must contain the empty root element of the
            ' default markup.
            Assert.Contains("<ScreenMarkup />", System.Text.Encoding.UTF8.GetString(sim.Device.GetValue(1911385UI)))
            domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
        End Using
    End Sub

End Class
