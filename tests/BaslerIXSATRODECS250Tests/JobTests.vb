' Runs end-to-end jobs of the device's plug-in. These include opening every screen of both trees
' after File > New, checking values derived from seeded settings, and saving, exporting, reopening
' and printing settings. Others exchange settings, logic and metering with a device simulator over
' TCP. Offline tests use StartDomain, which stops once settings are loaded; tests needing the main
' window or a connection use OpenNew and close that window in Finally. Device tests seed the
' simulator with --value key=hex pairs and call Connect, which sets the device directory and opens
' the TCP connection. They close the connection before the main window and pump afterwards.
Imports System.IO
Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.CustomControls

''' <summary>
''' The DECS-250's jobs, each through the plug-in's own domain, rules and controllers as the shell starts them
''' (Startup.Initialize / ShowChildForm = File > New), on the database the build made and, for the device jobs, the
''' device stand-in on 127.0.0.1 started from that database. No plug-in activation is involved: these use the
''' plug-in's own Startup, not the shell's plug-in list.
''' </summary>
Public Class JobTests

    <Fact>
    Public Sub FileNew_OpensMainWindowWithItsTrees_AndEachScreenOpens()
        ' OpenNew runs before this test's closer exists, so start-up messages go to OpenNew's own
        ' closer. Only messages raised while opening screens reach closer.Texts.
        Dim domain As Domain = OpenNew()
        Using closer As New DialogCloser()
            Try
                Dim tree As TreeView = SettingsTree(domain)
                ' The settings tree's top level must be exactly these five nodes, in this order.
                Assert.Equal({"General Settings", "System Parameters", "Operating Settings", "Protection", "Programmable Logic"},
                             tree.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).ToArray())
                ' AllNodes walks every level and only leaves are screens. ToList takes them once,
                ' before the loop starts opening screens.
                For Each leaf As TreeNode In AllNodes(tree.Nodes).Where(Function(n) n.Nodes.Count = 0).ToList()
                    ' OpenScreen matches the leaf text with Single, so a name missing from the
                    ' tree data, or repeated in it, fails here.
                    Dim controller = OpenScreen(domain, leaf.Text)
                    DirectCast(controller.View, Form).Close()
                Next
                Dim meters As TreeView = domain.MainView.uiMeteringExplorer.uiTreeView
                ' Both lists are sorted before comparing, so this checks the set of metering names
                ' at every level, not their order.
                Assert.Equal({"Generator", "Generator Primary", "Generator Per Unit", "Control Panel", "Control Panel (Per Unit)", "Real Time Monitor", "Trending",
                              "Summary", "Summary (Per Unit)", "Tracking", "PSS", "Synchronizer", "Network Load Share", "Contact Inputs",
                              "Contact Outputs", "System Status", "Configurable Protection", "Device Info", "Energy", "Data Log",
                              "AEM Analog Inputs", "AEM RTD Inputs", "AEM Analog Outputs", "CEM Inputs", "CEM Outputs"}.OrderBy(Function(t) t),
                             AllNodes(meters.Nodes).Select(Function(n) n.Text).OrderBy(Function(t) t))
                For Each leaf As TreeNode In AllNodes(meters.Nodes).Where(Function(n) n.Nodes.Count = 0).ToList()
                    ' Each metering leaf is opened and closed at once; an exception from any of
                    ' them fails the test.
                    DirectCast(OpenMeter(domain, leaf.Text).View, Form).Close()
                Next
                ' No message box may have appeared while any screen opened.
                Assert.Empty(closer.Texts)
            Finally
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub FileNew_DocksTheControlPanelAtTheRight()
        Using New DialogCloser()
            Dim domain As Domain = OpenNew()
            Try
                Dim panel = domain.MeterControllers.Controllers.Cast(Of BaseMeterController)().Single(Function(c) TypeOf c Is Basler.IXSATRO.DECS_250.ControlViewController)
                ' The panel's view is tagged with CONTROL_VIEW_TREE_ADDR, the address the main
                ' window docks at start.
                Assert.Equal(MainMDIViewController.CONTROL_VIEW_TREE_ADDR, panel.View.Tag.ToString())
                ' The cast shows the panel is a docking window, and its state places it on the
                ' right edge.
                Assert.Equal(WeifenLuo.WinFormsUI.Docking.DockState.DockRight, DirectCast(panel.View, WeifenLuo.WinFormsUI.Docking.DockContent).DockState)
            Finally
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub RatedData_ShowsRatedCurrentKwAndKvarFromKvaAndPf()
        Dim domain As Domain = StartDomain()
        Using New DialogCloser()
            ' Only kVA is seeded; the 480 V and PF 0.8 are defaults of a new file.
            domain.SaveSetting("GenBusConfig.RatedKVA", "1000")
            Dim controller = OpenScreen(domain, "Rated Data")
            ' 1000 kVA at 480 V and PF 0.8: 1000000 / (480 * sqrt 3) = 1202.8 A, 800 kW, sqrt(1000^2 - 800^2) = 600 kvar.
            Assert.Equal(1202.8, CDbl(Find(Of Control)(controller, "GenDataCurrent").Text), 1)
            ' 1000 × 0.8 = 800 kW, and the kvar is the remaining side of the power triangle.
            Assert.Equal(800.0, CDbl(Find(Of Control)(controller, "GenDataRealPower").Text), 3)
            Assert.Equal(600.0, CDbl(Find(Of Control)(controller, "GenDataReactivePower").Text), 3)
            ' At their boxes' step (0.1): a box marks a value off its step invalid, its own calculated one too.
            Assert.Equal({"1202.8", "800.0", "600.0"}, {"GenDataCurrent", "GenDataRealPower", "GenDataReactivePower"}.Select(Function(n) Find(Of Control)(controller, n).Text))
            ' The field type is shown only on the 250E.
            Assert.False(Find(Of Control)(controller, "FieldDataFieldType").Visible)
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub Settings_SavedExportedAndReopened()
        ' A GUID-named folder under the temp path keeps runs from sharing files.
        Dim folder As String = Path.Combine(Path.GetTempPath(), "decs250-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Dim file As String = Path.Combine(folder, "decs.bstx")
        Using New DialogCloser()
            Dim domain As Domain = StartDomain()
            domain.SaveSetting("Takeover.PriOffTimeDial", "2.5")
            ' SetupSaveFile points the settings file at the temp path before SaveSettingsFile
            ' writes it with the program's data file version.
            domain.Dac.SettingsFileData.SettingsFileInfo.SetupSaveFile(file, False)
            Assert.True(ShellCommands.SaveSettingsFile(domain.Dac.SettingsFileData, domain.ProgramData.DataFileVersion))

            Dim csv As String = Path.Combine(folder, "decs.csv")
            ' The export writes key,value lines, and the test looks for the exact line of the
            ' seeded time dial.
            Assert.True(domain.ExportToFileCommand(csv, True))
            Assert.Contains("Takeover.PriOffTimeDial,2.5", System.IO.File.ReadAllLines(csv))

            Dim reopened As New DataFile()
            ' The saved file is read back as settings for this model; on failure its ErrorMessage
            ' becomes the assertion message.
            Assert.True(reopened.OpenDataFile(file, DataFileInfo.DataFileDataType.Settings, "DECS-250"), reopened.ErrorMessage)
            ' A second domain from CreateDomain starts on the reopened file, so the value checked
            ' is the one the file carries rather than the first domain's.
            Dim again As Domain = New Startup().CreateDomain()
            again.DefaultDatabasePath = DataFolder
            again.BaseStartup(reopened)
            Assert.Equal("2.5", again.GetSettingValue("Takeover.PriOffTimeDial"))
        End Using
        Directory.Delete(folder, True)
    End Sub

    <Fact>
    Public Sub Settings_PrintPreviewOpens()
        Using New DialogCloser()
            Dim domain As Domain = StartDomain()
            ' The preview is modal: a timer closes it once it shows, noting its page count.
            Dim pages As Integer = -1
            Using closePreview As New Timer With {.Interval = 200}
                AddHandler closePreview.Tick,
                    Sub()
                        ' Any open form whose type name contains "Preview" counts as the preview.
                        Dim preview As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name.Contains("Preview"))
                        If preview IsNot Nothing Then
                            closePreview.Stop()
                            ' pages starts at -1, so any count from 0 up proves the preview
                            ' appeared and was found.
                            pages = preview.Controls.Count
                            preview.Close()
                        End If
                    End Sub
                closePreview.Start()
                Dim report As New TreeReportBuilder(domain)
                ' CreateSettingsReport shows the modal preview and returns once the timer has
                ' closed it.
                report.CreateSettingsReport()
            End Using
            Assert.True(pages >= 0)
        End Using
    End Sub

    <Fact>
    Public Sub Device_InfoAndSettingsReadOnConnect_AndLiveMeteringShown()
        ' Serial number "E0000042" and the takeover time dial 2.5 on the device; generator Vab in the metering punts (the stand-in's changing readings, 0 to 200).
        Using sim = StartDevice("--value", "2147549225=" & String.Concat("E0000042".Select(Function(c) AscW(c).ToString("X2"))),
                                "--value", "200020040=" & String.Concat(BitConverter.GetBytes(2.5F).Reverse().Select(Function(b) b.ToString("X2"))),
                                "--meter-key", "300000000"),
              closer As New DialogCloser()
            ' The seeds hold the serial number as the hex of each character code ("E" becomes
            ' "45"). They hold the time dial as the bytes of 2.5F, reversed from little-endian to
            ' 40 20 00 00.
            Dim domain As Domain = OpenNew()
            Try
                ' On a failed connect, the collected message texts become the assertion message.
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                Assert.Equal("E0000042", domain.GetSettingValue("SerialNum"))
                ' Both seeded values read back, so connecting also loads the device's settings
                ' into the domain.
                Assert.Equal(2.5, CDbl(domain.GetSettingValue("Takeover.PriOffTimeDial")))
                ' The alarm grid's report states come from the device's queue (the file's default reports it, the device not).
                Assert.Equal("0", domain.GetSettingValue("DynamicAlarms.FIELDOC_ALARM"))

                ' WaitFor polls until the live reading is positive. Val turns empty or non-numeric
                ' text into 0, so a missing reading counts as not yet arrived.
                Assert.True(WaitFor(Function() Val(domain.GetRTSettingValue("GenMetering.Vab")) > 0), "no live value")
                Dim meter = OpenMeter(domain, "Generator Primary")
                Dim shown As BaslerMeterValue = Find(Of BaslerMeterValue)(meter, "GenVab")
                ' The reading must also reach the GenVab meter on the opened screen, not only the
                ' domain's real-time values.
                Assert.True(WaitFor(Function() Val(shown.Value) > 0), "shown: " & shown.Value)
                DirectCast(meter.View, Form).Close()
            Finally
                ' The connection is closed first, then the window, then Pump lets pending messages
                ' finish before the simulator is disposed.
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                domain.MainView.Close()
                Pump()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub DataLog_OpenedConnected_ListsTheDevicesRecordInView()
        Using sim = StartDevice(), closer As New DialogCloser()
            Dim domain As Domain = OpenNew()
            Try
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                ' The metering explorer opens it in the main window, which reads the stand-in's summary report on opening.
                Dim main = DirectCast(GetType(BaseDomain).GetProperty("MainMDIViewController", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(domain), BaseMainMDIViewController)
                main.OpenNewView("18", TreeViewCollection.TreeViewLoadType.Metering)
                ' Single fails if the data log view opened twice or not at all.
                Dim meter = domain.MeterControllers.Controllers.Single(Function(c) TypeOf c Is MeterDataLogController)
                Dim records = Find(Of ListView)(meter, "uiRecords")
                ' The list fills only after the report is read, so the count is polled; the
                ' simulator started without seeds reports exactly one record.
                Assert.True(WaitFor(Function() records.Items.Count = 1), "records: " & records.Items.Count)
                ' Every column of that record is compared as shown text, including a MM/dd/yy date
                ' and a time to milliseconds.
                Assert.Equal({"1", "4", "01/15/26", "10:15:00.000", "Manual"},
                             records.Items(0).SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text).ToArray())
                ' The summary box holds the report text, which begins with its title line.
                Assert.StartsWith("DATA LOG SUMMARY", Find(Of Control)(meter, "uiSummary").Text)
                ' The window stands at its left edge, the list's columns in view (it scrolled to its first control, once the
                ' right-hand Print Summary button, showing the list's empty right end).
                Dim view = DirectCast(meter.View, Control)
                ' The list's left edge, mapped into the view's client coordinates, must lie within
                ' the view's visible width.
                Assert.InRange(view.PointToClient(records.PointToScreen(Point.Empty)).X, 0, view.ClientSize.Width)
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                domain.MainView.Close()
                Pump()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Device_SettingsUploaded_AfterTheDefaultLogicChecksOut()
        Using sim = StartDevice(), closer As New DialogCloser()
            Dim domain As Domain = OpenNew()
            Try
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                ' Messages from connecting are cleared so only those raised by the upload are
                ' checked.
                closer.Texts.Clear()
                domain.SaveSetting("Takeover.PriOffTimeDial", "3.5")
                ' Settings and logic: the file's logic (the database's default diagram, read back for the device's
                ' "DEFAULT" picture) is loaded and compiled before anything is sent.
                domain.ProcessShellCommand(ShellCommands.Command.CommUploadSettingsAndLogic)
                Pump()
                ' No message from the upload may contain "Failed".
                Assert.DoesNotContain(closer.Texts, Function(t) t.Contains("Failed"))
                ' Key 200020040 now holds the reversed bytes of 3.5F, so the upload wrote the
                ' changed setting in the same byte order the seeds use.
                Assert.Equal(BitConverter.GetBytes(3.5F).Reverse().ToArray(), sim.Device.GetValue(200020040UI))
                ' The picture's key is looked up from its setting name, and its raw bytes are read
                ' from the simulator.
                Dim picture As Byte() = sim.Device.GetValue(UInteger.Parse(domain.Dac.SettingNames("LogicSettingsPic").SettingKey))
                ' The picture is compressed. Once it is decompressed, decoded as UTF-8 and
                ' stripped of a leading byte-order mark, it must start with the logic graph's root
                ' element at version "VER=03".
                Assert.StartsWith("<LogicGraph Device=""DECS-250 Logic"" Version=""VER=03""",
                                  Text.Encoding.UTF8.GetString(ZipTools.DecompressByteArray(picture)).TrimStart(ChrW(&HFEFF)))
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                domain.MainView.Close()
                Pump()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub MotorMode_RenamesTheTree_GeneratorModeRenamesItBack()
        ' Key 500000030 seeded with 01 puts the simulator in the mode the tree shows as Motor;
        ' writing 0 later restores the generator names.
        Using sim = StartDevice("--value", "500000030=01"), closer As New DialogCloser()
            Dim domain As Domain = OpenNew()
            Try
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                ' UpdateTreeViews is called after each mode change so the trees are rebuilt for
                ' it.
                domain.UpdateTreeViews()
                Pump()
                Dim meters As TreeView = domain.MainView.uiMeteringExplorer.uiTreeView
                ' Of the generator-mode names, only these first three contain "Generator", so only
                ' they are compared after renaming.
                Assert.Equal({"Motor", "Motor Primary", "Motor Per Unit"}, AllNodes(meters.Nodes).Take(3).Select(Function(n) n.Text).ToArray())

                ' The value is changed in the running simulator, so the switch back happens
                ' without reconnecting.
                sim.Device.SetValue(500000030UI, {0})
                domain.UpdateTreeViews()
                Pump()
                Assert.Equal({"Generator", "Generator Primary", "Generator Per Unit", "Control Panel", "Control Panel (Per Unit)", "Real Time Monitor", "Trending",
                              "Summary", "Summary (Per Unit)", "Tracking", "PSS", "Synchronizer", "Network Load Share", "Contact Inputs",
                              "Contact Outputs", "System Status", "Configurable Protection", "Device Info", "Energy", "Data Log",
                              "AEM Analog Inputs", "AEM RTD Inputs", "AEM Analog Outputs", "CEM Inputs", "CEM Outputs"}.OrderBy(Function(t) t),
                             AllNodes(meters.Nodes).Select(Function(n) n.Text).OrderBy(Function(t) t))
                ' The connection is closed inside Try here, so Finally has only the main window
                ' left to close.
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
            Finally
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Regulation_SetpointScreensLimitEachSetpointToItsRange()
        Dim domain As Domain = StartDomain()
        Using New DialogCloser()
            ' AVR preposition 3 above 110 % of 480 V is brought to 528 V when its screen opens.
            domain.SaveSetting("AVR.Preposition3", "600")
            Dim controller = OpenScreen(domain, "AVR/FCR/FVR")
            ' The clamp is saved, not just shown: the domain now holds 528. The setpoint was not
            ' seeded and keeps its 480 V default.
            Assert.Equal(528.0, CDbl(domain.GetSettingValue("AVR.Preposition3")))
            Assert.Equal(480.0, CDbl(domain.GetSettingValue("AVR.Setpoint")))
            DirectCast(controller.View, Form).Close()

            ' Var limits are a percentage of the rated kVA: -100 % to 100 % of 500 kVA.
            domain.SaveSetting("VAR.Preposition1", "-900")
            ' This screen applies the same clamping on opening and saves -900 as -500.
            controller = OpenScreen(domain, "Var/Power Factor")
            Assert.Equal(-500.0, CDbl(domain.GetSettingValue("VAR.Preposition1")))
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub SclLimiter_LevelsShownInPerUnitOfTheRatedCurrent_WhenThresholdsArePerUnit()
        Dim domain As Domain = StartDomain()
        Using New DialogCloser()
            ' 500 kVA at 480 V: 601.4 A rated, so 1202.8 A is 2 per unit.
            domain.SaveSetting("SCL.PrimaryHighLevel", "1202.8")
            domain.SaveSetting("ThresholdDisplayMode", "1")
            Dim controller = OpenScreen(domain, "Stator Current Limiter (SCL)")
            ' The shown value is compared at two decimals, because 1202.8 / 601.4 is 2 only to the
            ' precision of the rated current.
            Assert.Equal(2.0, CDbl(Find(Of Control)(controller, "PanelPrimaryHighLevel").Text), 2)
            DirectCast(controller.View, Form).Close()

            domain.SaveSetting("ThresholdDisplayMode", "0")
            controller = OpenScreen(domain, "Stator Current Limiter (SCL)")
            Assert.Equal(1202.8, CDbl(Find(Of Control)(controller, "PanelPrimaryHighLevel").Text), 1)
            ' The stored text is still exactly the amperes, so switching display modes never
            ' rewrote the setting.
            Assert.Equal("1202.8", domain.GetSettingValue("SCL.PrimaryHighLevel"))
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub LimiterScaling_TemperatureSignalPointsShownInDegreesOfTheSystemUnits()
        Dim domain As Domain = StartDomain()
        Using New DialogCloser()
            ' OEL scaled by temperature, SCL by voltage: 0 V of the -10..10 V span is mid-range, 100 C or 212 F.
            domain.SaveSetting("LimiterScaling.OELSignal", "2")
            domain.SaveSetting("LimiterScaling.SCLSignal", "1")
            domain.SaveSetting("SystemConfig.SystemUnits", "1")
            Dim controller = OpenScreen(domain, "Limiter Scaling")
            Assert.Equal(100.0, CDbl(Find(Of Control)(controller, "SummingPointScalePoint1Signal").Text), 2)
            Assert.Equal(100.0, CDbl(Find(Of Control)(controller, "TakeoverScalePoint1Signal").Text), 2)
            ' The SCL point follows a voltage signal and keeps its volts, 0 at mid-span.
            Assert.Equal(0.0, CDbl(Find(Of Control)(controller, "SCLScalePoint1Signal").Text), 2)
            DirectCast(controller.View, Form).Close()

            ' With SystemUnits 0 the same midpoint converts to Fahrenheit: 100 × 9/5 + 32 = 212.
            domain.SaveSetting("SystemConfig.SystemUnits", "0")
            controller = OpenScreen(domain, "Limiter Scaling")
            Assert.Equal(212.0, CDbl(Find(Of Control)(controller, "SummingPointScalePoint1Signal").Text), 2)
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub StyleNumber_ShowsTheOptionsOfTheModel()
        Dim domain As Domain = StartDomain()
        Using New DialogCloser()
            ' The DECS-250 has autotracking where the 250N has a power input option instead.
            Dim controller = OpenScreen(domain, "Style Number")
            ' The default model shows the autotracking option and hides the power input and
            ' excitation current options.
            Assert.True(Find(Of Control)(controller, "Autotracking_1").Visible)
            Assert.False(Find(Of Control)(controller, "PowerInputFreq_1").Visible)
            Assert.False(Find(Of Control)(controller, "ExcitationCurrent_1").Visible)
            DirectCast(controller.View, Form).Close()

            ' Changing DeviceType to "250N" and reopening swaps which options the screen shows.
            domain.SaveSetting("StyleNumber.DeviceType", "250N")
            controller = OpenScreen(domain, "Style Number")
            Assert.False(Find(Of Control)(controller, "Autotracking_1").Visible)
            Assert.True(Find(Of Control)(controller, "PowerInputFreq_1").Visible)
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub StyleNumber_ChoosingNoPss_WritesItIntoTheStyleNumber()
        Dim domain As Domain = OpenNew()
        Using closer As New DialogCloser()
            Try
                Dim controller = OpenScreen(domain, "Style Number")
                ' The PSS is the second character of the number's options (DECS-250-LP2SA1N); asked to keep the
                ' settings, the closer answers Yes.
                Dim pss = Find(Of ComboBox)(controller, "PSS_1")
                ' The entry is found by its text "N" rather than a fixed index. FindIndex gives -1
                ' if it is absent, which clears the selection and fails the later checks.
                pss.SelectedIndex = pss.Items.Cast(Of Object)().ToList().FindIndex(Function(i) i.ToString() = "N")
                Pump()
                ' Only the PSS character changes, "LP2SA1N" becoming "LN2SA1N", and the separate
                ' StyleNumber.PSS setting follows.
                Assert.Equal("DECS-250-LN2SA1N", domain.GetSettingValue("StyleNumber.StyleNumber"))
                Assert.Equal("N", domain.GetSettingValue("StyleNumber.PSS"))
            Finally
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Takeover_DrawsThePickupCurve_AndLimitsTheHighLevel()
        Dim domain As Domain = StartDomain()
        Using New DialogCloser()
            ' A high level above 2.48 x the low level is out of range and snaps to the low level.
            domain.SaveSetting("Takeover.PriOffHighLevel", "9")
            Dim controller = OpenScreen(domain, "Takeover")
            Dim high As NumericTextBoxAndLabel = Find(Of NumericTextBoxAndLabel)(controller, "uiPriOffHighLevel")
            ' The range runs from the low level, 3.0, to 2.48 × 3.0 = 7.44, so the seeded 9 lies
            ' outside it.
            Assert.Equal(3.0, CDbl(high.DeviceNumMin))
            Assert.Equal(7.44, CDbl(high.DeviceNumMax), 3)
            Assert.Equal(3.0, CDbl(domain.GetSettingValue("Takeover.PriOffHighLevel")))
            DirectCast(controller.View, Form).Close()

            ' 6 lies inside 3.0 to 7.44, so it is kept and becomes the curve's starting value.
            domain.SaveSetting("Takeover.PriOffHighLevel", "6")
            controller = OpenScreen(domain, "Takeover")
            ' Pickup curve of the primary offline levels: starts at the high level, settles at the low level.
            Find(Of RadioButton)(controller, "uiDisplayPrimary").Checked = True
            Find(Of RadioButton)(controller, "uiShowOffline").Checked = True
            Find(Of RadioButton)(controller, "uiDisplayPickup").PerformClick()
            Pump()
            Dim graph As ZedGraph.ZedGraphControl = Find(Of ZedGraph.ZedGraphControl)(controller, "ZedGraph")
            Dim points As ZedGraph.IPointList = graph.GraphPane.CurveList(0).Points
            ' The curve starts at the high level 6 and ends within 0.01 above the low level 3, so
            ' it approaches the low level without having to reach it exactly.
            Assert.Equal(6.0, points(0).Y, 3)
            Assert.InRange(points(points.Count - 1).Y, 3.0, 3.01)
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub FieldOvercurrent_CurveFollowsTheTimingMode()
        Dim domain As Domain = StartDomain()
        Using New DialogCloser()
            Dim controller = OpenScreen(domain, "Field Overcurrent (76F)")
            Dim graph As ZedGraph.ZedGraphControl = Find(Of ZedGraph.ZedGraphControl)(controller, "CurveZedgraph")
            ' Secondary is definite with a 10 s delay: a flat line from 1.03 to 2.5 x pickup.
            Find(Of RadioButton)(controller, "CurveDisplaySecondary").PerformClick()
            Pump()
            Dim points As ZedGraph.IPointList = graph.GraphPane.CurveList(0).Points
            Assert.Equal(2, points.Count)
            Assert.Equal(10.0, points(0).Y)
            Assert.Equal(2.5, points(1).X, 3)
            ' Primary is inverse with time dial 1: 100 points, at 1.03 x pickup -95.908 / (-17.165 + sqrt(490.864 - 191.816 * 1.03)).
            Find(Of RadioButton)(controller, "CurveDisplayPrimary").PerformClick()
            Pump()
            points = graph.GraphPane.CurveList(0).Points
            Assert.Equal(100, points.Count)
            ' Checked as a ratio within 0.1 %. The expected time works out as 191.816 × 1.03 =
            ' 197.570 and sqrt(293.294) = 17.1258, giving -95.908 / -0.0392, about 2447 s. Small
            ' rounding in that near-cancelling denominator moves the result a lot.
            Assert.InRange(points(0).Y / (-95.908 / (-17.165 + Math.Sqrt(490.864 - 191.816 * 1.03))), 0.999, 1.001)
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub PoleRatio_CalculatedFromThePoles_AndSaved()
        Using closer As New DialogCloser()
            Dim domain As Domain = StartDomain()
            Dim c As New PoleRatioController()
            ' The cast reaches the AppController Initialize overload, which takes the
            ' settings-group flag; the calculator is built directly, not through a tree.
            DirectCast(c, AppController).Initialize(domain, "", "Pole Ratio Calculator", False, "PoleRatioCalculator", "PoleRatioController")
            Dim view As PoleRatioCalculator = DirectCast(c.View, PoleRatioCalculator)
            view.Show()
            view.uiGeneratorPoles.Text = "4"
            view.uiExciterPoles.Text = "10"
            ' text_handler is called directly, as typing would trigger it, and computes 10 exciter
            ' poles / 4 generator poles = 2.5.
            c.text_handler()
            Assert.Equal(2.5, c.PoleRatio)
            ' ok_handler accepts the ratio: DialogResult becomes OK and ExciterConfig.PoleRatio is
            ' saved as 2.5.
            c.ok_handler()
            Assert.Equal(DialogResult.OK, c.DialogResult)
            Assert.Equal(2.5, CDbl(domain.GetSettingValue("ExciterConfig.PoleRatio")))
        End Using
    End Sub

    <Fact>
    Public Sub PoleRatio_AnEmptyPoleCountIsRefusedWithAMessage()
        Using closer As New DialogCloser()
            Dim domain As Domain = StartDomain()
            Dim c As New PoleRatioController()
            DirectCast(c, AppController).Initialize(domain, "", "Pole Ratio Calculator", False, "PoleRatioCalculator", "PoleRatioController")
            Dim view As PoleRatioCalculator = DirectCast(c.View, PoleRatioCalculator)
            view.Show()
            view.uiGeneratorPoles.Text = ""
            view.uiExciterPoles.Text = "10"
            ' With the generator count empty, ok_handler refuses: DialogResult stays None and the
            ' closer captures a message containing "Pole Ratio Error".
            c.ok_handler()
            Assert.Equal(DialogResult.None, c.DialogResult)
            Assert.Contains(closer.Texts, Function(t) t.Contains("Pole Ratio Error"))
            ' The view is closed by hand because the refused OK left it open.
            view.Close()
        End Using
    End Sub

    <Fact>
    Public Sub PidCalculator_UsesTheMotorWordingInMotorMode()
        Using New DialogCloser()
            Dim domain As Domain = StartDomain()
            ' OperatingMode 1 is saved before the calculator is initialised, so its captions are
            ' chosen for a motor.
            domain.SaveSetting("SystemConfig.OperatingMode", "1")
            Dim c As New PidCalcController()
            c.Params = New PidParams()
            c.Initialize(domain, "", "PID Calculator", False, "PidCalcView", "PidCalcController")
            Dim view As Form = DirectCast(c.View, Form)
            view.Show()
            Pump()
            ' Find searches the controller's view, and Description holds each box's caption.
            Assert.Equal("Motor Information", Find(Of BaslerTextBoxAndLabel)(c, "uiGeneratorInfo").Description)
            Assert.Equal("T'do - Motor Time Constant", Find(Of BaslerComboBoxAndLabel)(c, "uiTdo").Description)
            view.Close()
        End Using
    End Sub

    <Fact>
    Public Sub Synchronizer_MatchBandRaisedToTheVoltageWindow()
        Dim domain As Domain = StartDomain()
        Using New DialogCloser()
            ' A band of 2 is seeded below the 5 % window.
            domain.SaveSetting("DecsControl.SysOptionVolMatchBand", "2")
            Dim controller = OpenScreen(domain, "Synchronizer")
            Dim sync As CheckBox = Find(Of CheckBox)(controller, "uiSyncEnable")
            ' Sync is enabled by default. Clearing and ticking the box again runs its change
            ' handling, which raises the band to the window.
            Assert.True(sync.Checked)
            sync.Checked = False
            sync.Checked = True
            Pump()
            ' The voltage matching band may not be narrower than the sync voltage window (5 %).
            Assert.Equal(5.0, CDbl(domain.GetSettingValue("DecsControl.SysOptionVolMatchBand")))
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub Frequency81_DisabledModeDisablesTheSettingsOfItsGroup()
        Dim domain As Domain = StartDomain()
        Using New DialogCloser()
            ' Out of test mode, where every control is left enabled.
            domain.ProgramData.InTestMode = False
            ' Only the secondary mode is set, to 2; the primary group keeps its default mode,
            ' whose settings stay disabled.
            domain.SaveSetting("Prot81.SecondaryMode", "2")
            Dim controller = OpenScreen(domain, "Frequency (81)")
            Assert.False(Find(Of Control)(controller, "PrimaryPickup").Enabled)
            Assert.False(Find(Of Control)(controller, "PrimaryDelay").Enabled)
            ' The mode box itself stays enabled so its group can be switched back on.
            Assert.True(Find(Of Control)(controller, "PrimaryMode").Enabled)
            Assert.True(Find(Of Control)(controller, "SecondaryPickup").Enabled)
            Assert.True(Find(Of Control)(controller, "SecondaryDelay").Enabled)
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub SyncCheck25_FrequencyConditionWordedForTheOperatingMode()
        Dim domain As Domain = StartDomain()
        Using New DialogCloser()
            ' OperatingMode 1 words the frequency condition for a motor.
            domain.SaveSetting("SystemConfig.OperatingMode", "1")
            Dim controller = OpenScreen(domain, "Sync Check (25)")
            Assert.Equal("Motor Freq > Bus Freq", Find(Of Control)(controller, "GenF>BusF").Text)
            DirectCast(controller.View, Form).Close()

            domain.SaveSetting("SystemConfig.OperatingMode", "0")
            ' The check box shows its setting through its Disabled/Enabled list (without one, setting it up threw and
            ' the box stayed clear).
            domain.SaveSetting("Prot25.GenFreqAboveBus", "1")
            ' Reopened in generator mode with Prot25.GenFreqAboveBus at "1", the box shows the
            ' generator wording and is ticked.
            controller = OpenScreen(domain, "Sync Check (25)")
            Assert.Equal("Gen Freq > Bus Freq", Find(Of Control)(controller, "GenF>BusF").Text)
            Assert.True(Find(Of CheckBox)(controller, "GenF>BusF").Checked)
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub Edm_DisabledOptionDisablesItsSettings()
        Dim domain As Domain = StartDomain()
        Using New DialogCloser()
            ' Out of test mode, where every control is left enabled.
            domain.ProgramData.InTestMode = False
            Dim controller = OpenScreen(domain, "Exciter Diode Monitor (EDM)")
            ' The open-diode check is off by default, so its pickup and delay are disabled.
            Assert.False(Find(Of Control)(controller, "uiPickupOD").Enabled)
            Assert.False(Find(Of Control)(controller, "uiDelayOD").Enabled)
            DirectCast(controller.View, Form).Close()

            ' Enabling only EDM.OpenDiodeEnable and reopening unlocks its pickup, while uiPickupSD
            ' stays disabled, so this enable governs only its own settings.
            domain.SaveSetting("EDM.OpenDiodeEnable", "1")
            controller = OpenScreen(domain, "Exciter Diode Monitor (EDM)")
            Assert.True(Find(Of Control)(controller, "uiPickupOD").Enabled)
            Assert.False(Find(Of Control)(controller, "uiPickupSD").Enabled)
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

End Class
