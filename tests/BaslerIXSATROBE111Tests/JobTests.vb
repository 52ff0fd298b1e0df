' These tests drive the BE1-11 plug-in through its own domain, controllers and views, with no
' plug-in activation. They use one of two setups. OpenNew runs Startup and opens the main window,
' as File > New does. NewDomain with BaseStartup gives a domain with no main window, and
' OpenScreen then opens single settings screens directly. Device tests start a DeviceSimulator,
' connect to it over TCP and issue shell commands, then check the simulator's stored values and
' save count. Every test runs inside a DialogCloser: its Handle method scripts a dialog by form
' name, and its Texts property collects the messages that were shown.
Imports System.IO
Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.CustomControls

''' <summary>
''' The BE1-11's jobs, each through the plug-in's own domain, rules and controllers as the shell starts them
''' (Startup.Initialize / ShowChildForm = File > New), on the database the build made (bin/Data/BE1-11.dat). No
''' plug-in activation is involved: these use the plug-in's own domain, not the shell's plug-in list.
''' </summary>
Public Class JobTests

    ''' <summary>
    ''' The caller gets the Startup back through ByRef and the domain as the result. Initialize must
    ''' run before Domain is read. DefaultDatabasePath is set before ShowChildForm, so the database
    ''' folder is in place when the new document window opens. The final Pump lets the window finish
    ''' showing before any test looks at it.
    ''' </summary>
    Friend Shared Function OpenNew(ByRef startup As Startup) As Domain
        startup = New Startup
        startup.Initialize(Nothing, "BE1-11", "BE1-11")
        Dim domain As Domain = DirectCast(startup.Domain, Domain)
        domain.DefaultDatabasePath = DataFolder
        startup.ShowChildForm(Nothing)
        Pump()
        Return domain
    End Function

    ''' <summary>Opens a screen of the settings tree as the main window's tree does (BaseMainMDIViewController.OpenNewView).</summary>
    Friend Shared Function OpenScreen(domain As Domain, item As TreeViewCollection.TreeViewItem) As BaseSettingsController
        ' The controller is built for the Settings load type and cast to BaseSettingsController. A
        ' tree item whose controller is not a settings controller throws InvalidCastException
        ' here. Initialize receives the tree item's own fields, so the screen is set up exactly as
        ' the main window's tree would set it up.
        Dim controller = DirectCast(domain.CreateController(item.ControllerName, TreeViewCollection.TreeViewLoadType.Settings), BaseSettingsController)
        controller.Initialize(domain, item.ViewNameSuffix, item.TreeNodeName, item.UsesSettingGroups, item.ViewName, item.ControllerName)
        ' The view is shown and pumped before it is returned, so its controls are laid out and
        ' filled when the caller's assertions read them.
        DirectCast(controller.View, Form).Show()
        Pump()
        Return controller
    End Function

    Friend Shared Function OpenScreen(domain As Domain, treeNodeName As String) As BaseSettingsController
        ' Single throws if no tree item has this name or if several do. Every name the tests pass
        ' must therefore match exactly one node of the settings tree.
        Return OpenScreen(domain, domain.Dac.SettingsTreeView.Values.Single(Function(t) t.TreeNodeName = treeNodeName))
    End Function

    ''' <summary>
    ''' The device directory is set on the domain before the connection is made, and the same
    ''' directory object is then passed to CreateConnection. The domain is cast to IDeviceConnection
    ''' to reach CreateConnection. Its Boolean result is returned as it is, so callers can assert on
    ''' it.
    ''' </summary>
    Friend Shared Function Connect(domain As Domain, sim As DeviceSimulator.Simulator) As Boolean
        Dim device As DeviceDirectory = DeviceAt(sim)
        domain.SetDeviceDirectory(device)
        Return DirectCast(domain, IDeviceConnection).CreateConnection(Basler.IXSATRO.Communications.IConnection.ConnectionMethod.Tcp, device)
    End Function

    <Fact>
    Public Sub FileNew_OpensMainWindowWithItsSettingsTree()
        Using New DialogCloser()
            Dim startup As Startup = Nothing
            Dim domain As Domain = OpenNew(startup)
            Try
                Dim tree As TreeView = domain.MainView.uiSettingsExplorer.uiTreeView
                ' Comparing arrays checks the order of the top-level nodes as well as their
                ' number. The tree must have exactly these four nodes and no more.
                Assert.Equal({"General Settings", "Protection", "Summaries", "Programmable Logic"}, tree.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).ToArray())
                Assert.Contains("CT/VT Setup", tree.Nodes(0).Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text))
            Finally
                ' The main window is closed in Finally, so a failed assertion does not leave it
                ' open for the tests that follow.
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub SettingsTree_AScreenOpenedSecondIsTheActiveDocument_ItsComboChangeIsStored()
        Using New DialogCloser()
            Dim startup As Startup = Nothing
            Dim domain As Domain = OpenNew(startup)
            Try
                ' Each screen picked in the settings tree with Enter (the tree opens it 100 ms later).
                Dim tree As TreeView = domain.MainView.uiSettingsExplorer.uiTreeView
                For Each name As String In {"Power Factor (55)", "Overvoltage (59-1)"}
                    ' AllNodes searches the whole tree and not just the top level. Single requires
                    ' that exactly one node carries the name.
                    tree.SelectedNode = AllNodes(tree.Nodes).Single(Function(n) n.Text = name)
                    ' OnKeyUp is protected, so it is reached through reflection. This raises the
                    ' tree's KeyUp with Enter as a real key press would, which the tree handles by
                    ' opening the screen.
                    GetType(Control).GetMethod("OnKeyUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
                        Invoke(tree, {New KeyEventArgs(Keys.Enter)})
                    ' The 300 ms pump gives more than the 100 ms the tree waits before it opens
                    ' the screen.
                    Pump(300)
                Next
                ' StartsWith is used because the tab's text can carry more than the screen's name.
                Dim controller = domain.SettingControllers.Controllers.Single(Function(c) c.View.TabText.StartsWith("Overvoltage (59-1)"))
                Assert.Same(controller.View, domain.MainView.uiSettingsDockPanel.ActiveDocument)
                ' Mode "2 of 3" is stored at once and opens the timing mode.
                Dim mode As BaslerComboBoxAndLabel = Find(Of BaslerComboBoxAndLabel)(controller, "Mode")
                ' FindIndex returns -1 if no item reads "2 of 3". The combo is then left with no
                ' selection, and the stored-value assertion below fails.
                mode.SelectedIndex = mode.Items.Cast(Of Object)().ToList().FindIndex(Function(i) i.ToString() = "2 of 3")
                Pump()
                ' The value is read back from the domain rather than from the combo, which proves
                ' that the change was stored and not merely shown.
                Assert.Equal("2", domain.GetSettingValue("_591.Mode.Group0"))
                Assert.True(Find(Of Control)(controller, "TimingMode").Enabled)
            Finally
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub SettingsTabs_AChangeRefusedForADirtyScreen_IsAskedAgainOnTheNextClick()
        ' The closer is named here because this test adds its own handler for the message box.
        Using closer As New DialogCloser()
            Dim startup As Startup = Nothing
            Dim domain As Domain = OpenNew(startup)
            Dim asked As Integer = 0
            Dim rotor As BaseView = Nothing
            ' "Save the changes now?" answered Cancel.
            closer.Handle("MessageBoxForm", Sub(f)
                                                ' Each appearance of the message box is counted. The
                                                ' loop below compares this count with the attempt
                                                ' number, so exactly one question per click is
                                                ' expected.
                                                asked += 1
                                                ' The click is posted with BeginInvoke, so it runs
                                                ' once the message box is up and handling messages.
                                                ' Text.Replace drops the "&" that marks the button's
                                                ' access key.
                                                f.BeginInvoke(Sub() Flatten(f).OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = "Cancel").PerformClick())
                                            End Sub)
            Try
                ' The shell's size: a main window too small for its panels lays them out again on every change.
                domain.MainView.Size = New Size(1400, 1000)
                Dim tree As TreeView = domain.MainView.uiSettingsExplorer.uiTreeView
                For Each name As String In {"Power Factor (55)", "Locked Rotor Curve (49TC)"}
                    tree.SelectedNode = AllNodes(tree.Nodes).Single(Function(n) n.Text = name)
                    GetType(Control).GetMethod("OnKeyUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
                        Invoke(tree, {New KeyEventArgs(Keys.Enter)})
                    Pump(300)
                Next
                ' The Power Factor view is cast to DockContent to reach its Pane, whose
                ' ActiveContent is then set to mimic a click on the tab.
                Dim pf = DirectCast(domain.SettingControllers.Controllers.Single(Function(c) c.View.TabText.StartsWith("Power Factor")).View, WeifenLuo.WinFormsUI.Docking.DockContent)
                ' The screen opened second is the active document, so this picks up the Locked
                ' Rotor screen.
                rotor = DirectCast(domain.MainView.uiSettingsDockPanel.ActiveDocument, BaseView)
                ' The screen is marked dirty directly, not by editing a control, so the question
                ' is asked without any setting being changed.
                DirectCast(rotor.Controller, BaseSettingsController).IsDirty = True
                ' Two attempts show that a refusal is not remembered. The second click asks again
                ' and is refused again.
                For Each attempt As Integer In {1, 2}
                    ' The Power Factor tab clicked, each time: asked, and Locked Rotor kept in front and active.
                    pf.Pane.ActiveContent = pf
                    Pump(300)
                    Assert.Equal(attempt, asked)
                    Assert.Same(rotor, domain.MainView.uiSettingsDockPanel.ActiveDocument)
                    Assert.Same(rotor, pf.Pane.ActiveContent)
                Next
            Finally
                ' IsDirty is cleared before Close, so shutting the main window does not meet the
                ' dirty screen whose question the Cancel handler would keep refusing.
                If rotor IsNot Nothing Then DirectCast(rotor.Controller, BaseSettingsController).IsDirty = False
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub CopySettingsGroup_CopiesGroup0ToTheChosenGroup()
        Using closer As New DialogCloser()
            ' This setup has no main window. BaseStartup loads the domain's data, and the shell
            ' command below runs against it.
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            ' Only group 0 is seeded, so any values that turn up in group 2 can only have come
            ' from the copy.
            domain.SaveSetting("_511.Mode.Group0", "1")
            domain.SaveSetting("_511.Pickup.Group0", "25")
            closer.Handle("CopySettingsGroupView", Sub(f)
                                                       ' Group 2 is ticked at once, and OK is posted to run
                                                       ' after the dialog has shown. Clicking it during the
                                                       ' handler could act on a dialog that is not yet
                                                       ' running.
                                                       Find(Of RadioButton)(f, "uiGroup2").Checked = True
                                                       f.BeginInvoke(New Action(Sub() Find(Of Button)(f, "uiOK").PerformClick()))
                                                   End Sub)
            ' The command shows the copy dialog and returns once it is closed. By then the
            ' completion message is in closer.Texts.
            domain.ProcessShellCommand(ShellCommands.Command.CopySettingsGroup)
            Assert.Contains(closer.Texts, Function(t) t.Contains("Settings copied from Group 0 to Group 2 is complete."))
            Assert.Equal("1", domain.GetSettingValue("_511.Mode.Group2"))
            Assert.Equal("25", domain.GetSettingValue("_511.Pickup.Group2"))
            ' Group 1 still holds "0", which shows that only the chosen group was written.
            Assert.Equal("0", domain.GetSettingValue("_511.Mode.Group1"))
        End Using
    End Sub

    <Fact>
    Public Sub EachTreeScreen_Opens()
        Using closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            Dim failures As New List(Of String)
            ' Tree items with an empty ViewName open no screen and are skipped.
            For Each item In domain.Dac.SettingsTreeView.Values.Where(Function(t) t.ViewName <> "")
                Try
                    ' Each screen is tried on its own inside Try. An exception from one screen is
                    ' recorded and the loop moves on, so a single run reports every failing
                    ' screen.
                    Dim controller = OpenScreen(domain, item)
                    ' A setting the screen could not show is marked with the error colour.
                    Dim marked = Flatten(DirectCast(controller.View, Control)).Where(Function(c) c.BackColor = Color.OrangeRed).Select(Function(c) c.Name).ToList()
                    If marked.Count > 0 Then failures.Add(item.TreeNodeName & ": " & String.Join(", ", marked))
                    DirectCast(controller.View, Form).Close()
                Catch ex As Exception
                    failures.Add(item.TreeNodeName & ": " & ex.ToString())
                End Try
            Next
            ' The failure list and every dialog text shown during the run go into the assertion
            ' message, so a failing run explains itself.
            Assert.True(failures.Count = 0, String.Join(Environment.NewLine, failures.Concat(closer.Texts)))
        End Using
    End Sub

    <Fact>
    Public Sub CtVt_ANonFourWireVtConnection_SetsBoth27ModesToItsOwnKind()
        Using New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            ' Test mode is switched off before the screen opens, as in the other tests in this
            ' class that check which controls are enabled.
            domain.ProgramData.InTestMode = False
            Dim controller = OpenScreen(domain, "CT/VT Setup")
            ' The main window marks the screen it shows as the active one; only then are edits saved.
            controller.ViewActive = True
            ' 4W-Y (the default): both 27 modes are the user's choice.
            Assert.True(Find(Of Control)(controller, "PhaseVT27RMode").Enabled)
            ' AN (a phase-to-neutral VT): both modes follow it, on screen and in the file.
            Find(Of BaslerComboBoxAndLabel)(controller, "PhaseVTConnection").SelectedIndex = 3
            Pump()
            ' The combo's index 3 is stored as "3" in the bus's PtConnection setting.
            Assert.Equal("3", domain.GetSettingValue("ThreePhaseBus1.PtConnection"))
            Assert.False(Find(Of Control)(controller, "PhaseVT27RMode").Enabled)
            ' Both 27 mode settings are read back from the domain, showing that the AN connection
            ' wrote them and did not just disable their combos.
            Assert.Equal("0", domain.GetSettingValue("System_Configure.PHASE-TO_PHASE2759"))
            Assert.Equal("0", domain.GetSettingValue("System_Configure.PHASE-TO_PHASE27R"))
            ' AB (phase to phase): both modes become phase-to-phase.
            Find(Of BaslerComboBoxAndLabel)(controller, "PhaseVTConnection").SelectedIndex = 0
            Pump()
            ' Changing back to index 0 (AB) sets the 27R mode to "1", so the connection keeps
            ' deciding the mode value.
            Assert.Equal("1", domain.GetSettingValue("System_Configure.PHASE-TO_PHASE27R"))
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub Recloser_ShotsUnlockInTurn_AndTheMaxTimeMustCoverTheirSum()
        Using New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            domain.ProgramData.InTestMode = False
            ' Mode 1, a zero shot 3 time and a 1000 ms maximum are stored before the screen opens.
            ' The screen takes its enabled states and its warning from these values.
            domain.SaveSetting("_79.Mode", "1")
            domain.SaveSetting("_79.RecloseTime3", "0")
            domain.SaveSetting("_79.MaxTime", "1000")
            Dim controller = OpenScreen(domain, "Reclosing (79)")
            ' Shots 1 and 2 set: shot 3's time and trip 3 open, shot 4 and trips 4 and 5 stay shut.
            Assert.True(Find(Of Control)(controller, "uiRecloseTime3").Enabled)
            Assert.True(Find(Of Control)(controller, "uiTrip3").Enabled)
            Assert.False(Find(Of Control)(controller, "uiRecloseTime4").Enabled)
            Assert.False(Find(Of Control)(controller, "uiTrip4").Enabled)
            ' 500 + 1000 + 0 + 5000 ms of shots against a 1000 ms maximum cycle: the warning shows.
            Assert.True(Find(Of Control)(controller, "uiMaxTimeMessage").Visible)
            ' The screen is closed and opened again after each change of settings, so the new
            ' maximum is read on opening.
            DirectCast(controller.View, Form).Close()

            ' 6500 equals the 500 + 1000 + 0 + 5000 ms sum exactly, and the warning then hides.
            ' The warning therefore appears only when the sum is greater than the maximum.
            domain.SaveSetting("_79.MaxTime", "6500")
            controller = OpenScreen(domain, "Reclosing (79)")
            Assert.False(Find(Of Control)(controller, "uiMaxTimeMessage").Visible)
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub Settings_SavedExportedAndReopened()
        ' A folder named with a fresh Guid in "N" form (32 hex digits) keeps test runs apart. It
        ' is deleted with its contents in Finally.
        Dim folder As String = Path.Combine(Path.GetTempPath(), "be111-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Dim file As String = Path.Combine(folder, "be111.bstx")
        Try
            Using New DialogCloser()
                Dim domain As Domain = NewDomain()
                domain.BaseStartup()
                domain.SaveSetting("LineParameters.Z1Mag", "12.5")
                ' SetupSaveFile points the settings file data at the target path before
                ' SaveSettingsFile writes it.
                domain.Dac.SettingsFileData.SettingsFileInfo.SetupSaveFile(file, False)
                Assert.True(ShellCommands.SaveSettingsFile(domain.Dac.SettingsFileData, domain.ProgramData.DataFileVersion))

                Dim csv As String = Path.Combine(folder, "be111.csv")
                ' The export writes each setting as a name,value line, which the whole-line match
                ' below relies on.
                Assert.True(domain.ExportToFileCommand(csv, True))
                Assert.Contains("LineParameters.Z1Mag,12.5", System.IO.File.ReadAllLines(csv))

                ' A new DataFile opened from the saved file feeds a second, fresh domain. The
                ' value can then only have come from the file. ErrorMessage serves as the
                ' assertion message if the open fails.
                Dim reopened As New DataFile()
                Assert.True(reopened.OpenDataFile(file, DataFileInfo.DataFileDataType.Settings, "BE1-11"), reopened.ErrorMessage)
                Dim again As Domain = NewDomain()
                again.BaseStartup(reopened)
                Assert.Equal("12.5", again.GetSettingValue("LineParameters.Z1Mag"))
            End Using
        Finally
            Directory.Delete(folder, True)
        End Try
    End Sub

    <Fact>
    Public Sub Settings_PrintPreviewOpens()
        Using New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            ' The preview is modal: a timer closes it once it shows.
            Dim shown As Boolean
            ' A Windows Forms timer ticks on the UI thread even while the modal preview runs its
            ' own message loop. That lets it find the preview once it is visible.
            Using closer As New Timer With {.Interval = 200}
                AddHandler closer.Tick, Sub()
                                            Dim preview = Application.OpenForms.OfType(Of SettingsPrintPreview)().FirstOrDefault()
                                            If preview Is Nothing OrElse Not preview.Visible Then Return
                                            ' The timer stops before the preview is closed, so a
                                            ' later tick cannot try to close it a second time.
                                            closer.Stop()
                                            shown = True
                                            preview.Close()
                                        End Sub
                closer.Start()
                Dim report As New TreeReportBuilder(domain)
                ' CreateSettingsReport returns only after the preview is closed. If the preview
                ' never shows, shown stays False and the assertion fails.
                report.CreateSettingsReport()
            End Using
            Assert.True(shown)
        End Using
    End Sub

    <Fact>
    Public Sub PowerFactor55_TheZonesDrawnFollowTheLeadAndLagSettings()
        Using New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            Dim controller = OpenScreen(domain, "Power Factor (55)")
            Dim graph As ZedGraph.ZedGraphControl = Find(Of ZedGraph.ZedGraphControl)(controller, "uiGraph")
            ' The lambda reads the local variable graph each time it is called. After graph is
            ' reassigned further down, zones() counts the slices of the new screen's graph. Only
            ' slices with a non-white fill count as zones.
            Dim zones = Function() graph.GraphPane.CurveList.OfType(Of ZedGraph.PieItem)().Count(Function(p) p.Fill.Color <> Color.White)
            ' Both limits 0: no zone is drawn.
            Assert.Equal(0, zones())
            DirectCast(controller.View, Form).Close()

            ' The lead and lag limits are stored in group 0, and the screen is reopened to draw
            ' from them.
            domain.SaveSetting("_55.Lead.Group0", "0.8")
            domain.SaveSetting("_55.Lag.Group0", "0.9")
            controller = OpenScreen(domain, "Power Factor (55)")
            graph = Find(Of ZedGraph.ZedGraphControl)(controller, "uiGraph")
            ' Both set: a leading and a lagging zone (grey, the element being disabled).
            Assert.Contains("Leading and Lagging", graph.GraphPane.Title.Text)
            ' At least two zones are required rather than exactly two, because the graph may draw
            ' more coloured slices than the two zones.
            Assert.True(zones() >= 2)
            Assert.True(graph.GraphPane.CurveList.OfType(Of ZedGraph.PieItem)().Any(Function(p) p.Fill.Color = Color.Gray))
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub Undercurrent37_EachModeOfTheListIsStored_AndTheSummaryShowsIt()
        Using New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            Dim controller = OpenScreen(domain, "Undercurrent (37-1)")
            ' ViewActive is set so that the combo change below is saved, as the CT/VT test's
            ' comment explains.
            controller.ViewActive = True
            ' The list's last mode, as the user picks it: the screen takes it and the summary reads it.
            Dim mode = Find(Of BaslerComboBoxAndLabel)(controller, "Mode")
            ' Items.Count - 1 picks the last mode. An empty list would give -1 and leave the combo
            ' with no selection.
            mode.SelectedIndex = mode.Items.Count - 1
            Pump()
            ' The summary is opened only after the mode has been stored, so it reads the new value
            ' from the domain.
            Dim summary = OpenScreen(domain, "Current Protection Summary")
            Assert.Equal("3ph", Find(Of Control)(summary, "ui37_1Mode").Text)
            Assert.Equal(SummaryLEDState.SummaryLEDStates.Enabled, Find(Of SummaryLEDAndLabel)(summary, "ui37_1LED").SummaryLEDState)
            DirectCast(summary.View, Form).Close()
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub UserCurves49TC_ANewFileShowsTheCurvesPoints_AddPointAddsOneAfterTheLast_AndCurve2IsShownAndEdited()
        Using closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            ' The curve B voltage is seeded before the screen opens, so the screen reads it on
            ' loading.
            domain.SaveSetting("ThermalTableCurveConfig1.CurveBVoltage", "480")
            Dim controller = OpenScreen(domain, "User Curves (49TC)")
            controller.ViewActive = True
            Dim grid As DataGridView = Find(Of DataGridView)(controller, "uiDataGrid")
            Dim points As Integer = grid.Rows.Count
            Assert.True(points >= 2)
            ' Added with the last point current: half way (on the log scale) to the one before it.
            grid.CurrentCell = grid.Rows(points - 1).Cells(1)
            Click(Find(Of Button)(controller, "uiAddPoint"))
            Assert.Equal(points + 1, grid.Rows.Count)
            ' The last three rows are compared. The new point lies between 4 and 8 at their
            ' geometric mean: sqrt(4 × 8) = sqrt(32) ≈ 5.657, which is half way between them on a
            ' log scale.
            Assert.Equal({4, 5.657, 8}, grid.Rows.Cast(Of DataGridViewRow)().Skip(points - 2).Select(Function(r) CDbl(r.Cells(1).Value)))
            ' Curve 2 chosen with curve 1's point unsaved: asked first (Yes saves it), then curve 2's own points are shown,
            ' and a point deleted and saved there goes into curve 2.
            Click(Find(Of RadioButton)(controller, "uiCurve2"))
            Assert.Contains(closer.Texts, Function(t) t.Contains("changes made to curve 1"))
            ' After the switch the grid shows curve 2's points. It holds the original count, not
            ' curve 1's count with the added point.
            Assert.Equal(points, grid.Rows.Count)
            grid.CurrentCell = grid.Rows(points - 1).Cells(1)
            Click(Find(Of Button)(controller, "uiDeletePoint"))
            controller.Save()
            ' Each setting is a comma-separated list. Val turns an entry that is empty or not a
            ' number into 0, so only non-zero entries count as points.
            Dim count = Function(name As String) domain.GetSettingValue(name).Split(","c).Count(Function(v) Val(v) <> 0)
            ' Curve A keeps the point added before the switch (points + 1), and curve B has lost
            ' the deleted one (points − 1). Each curve's edits reached its own setting.
            Assert.Equal({points + 1, points - 1}, {count("ThermalCurve.CurveA.X"), count("ThermalCurve.CurveB.X")})
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub RtdBiasCurve_SavedInEnglishUnits_ItsPointsStayInFahrenheit()
        Using New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            Dim controller = OpenScreen(domain, "RTD Bias Curve (49TC)")
            Dim grid As DataGridView = Find(Of DataGridView)(controller, "uiDataGrid")
            ' The lambda reads the grid's second column again on every call, so it reflects the
            ' grid as it is at that moment.
            Dim temperatures = Function() grid.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CDbl(r.Cells(1).Value)).ToArray()
            Dim shown = temperatures()
            ' Sent in Celsius; the points edited after it are still the Fahrenheit ones shown.
            controller.Save()
            grid.CurrentCell = grid.Rows(1).Cells(1)
            Click(Find(Of Button)(controller, "uiAddPoint"))
            ' The last temperature is the same after the save and the added point. The values
            ' shown were not converted in place when they were sent.
            Assert.Equal(shown.Last(), temperatures().Last())
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub Device_InfoReadOnConnect_SettingsDownloadedAndUploaded()
        ' Both resources of the Using are disposed when it ends. The hexadecimal-looking key's
        ' value is given as the ASCII bytes of the serial number.
        Using sim = StartDevice("--value", "2147549225=" & Ascii("B0000042")), closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            ' Connecting reads the device info and downloads all settings, the alarm and target lists included.
            Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
            Assert.Equal("B0000042", domain.GetSettingValue("SerialNum"))

            domain.SaveSetting("Demand.IntervalPhase", "30")
            domain.ProcessShellCommand(ShellCommands.Command.CommUploadSettings)
            Pump()
            ' The device holds the uploaded value in the simulator's encoding, with 2 as Encode's
            ' second argument. A SaveCount of 1 means the upload saved on the device exactly once.
            Assert.Equal(DeviceSimulator.Device.Encode("30", 2), sim.Device.GetValue(600410000UI))
            Assert.Equal(1, sim.Device.SaveCount)
            domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
        End Using
    End Sub

    <Fact>
    Public Sub Upload_To61850Device_MendsThe32_51And81SettingsIEC61850Needs_AndListsThem()
        ' Ethernet option 5 (IEC 61850) on a feeder.
        Using sim = StartDevice("--value", "2147549226=" & Ascii("BE1-11fF1E1N5P0A0N000")), closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
            ' Each of the four settings is given a value that the comment below says IEC 61850
            ' does not allow. Each should then be mended and listed.
            domain.SaveSetting("_811.Mode.Group1", "1")
            domain.SaveSetting("_817.Mode.Group3", "2")
            domain.SaveSetting("_551P.Voltage_Restraint_Mode.Group0", "0")
            domain.SaveSetting("_32.Over_Under.Group2", "1")
            domain.ProcessShellCommand(ShellCommands.Command.CommUploadSettings)
            Pump()
            ' Each setting IEC 61850 does not allow takes the first allowed value, and the box lists it (the group zero-based).
            Dim shown As String = String.Join(" | ", closer.Texts)
            ' The groups in the listed lines match the group numbers in the setting names, which
            ' are zero-based.
            For Each line In {"81-1 Mode Group 1", "81-7 Mode Group 3", "51-6 Voltage Control Group 0", "32-1 Over Under Power Group 2"}
                Assert.Contains(line, shown)
            Next
            ' No 51-1 line may appear, so only settings that needed mending are listed.
            Assert.DoesNotContain("51-1", shown)
            Assert.Equal(DeviceSimulator.Device.Encode("0", 0), sim.Device.GetValue(21100000UI))
            Assert.Equal(DeviceSimulator.Device.Encode("0", 0), sim.Device.GetValue(41100600UI))
            Assert.Equal(DeviceSimulator.Device.Encode("1", 0), sim.Device.GetValue(10800513UI))
            Assert.Equal(DeviceSimulator.Device.Encode("0", 0), sim.Device.GetValue(30500005UI))
            ' However many settings were mended, the device was saved once.
            Assert.Equal(1, sim.Device.SaveCount)
            domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
        End Using
    End Sub

    <Fact>
    Public Sub Device_LiveMeteringOnConnect_ShownOnTheCurrentsScreen()
        ' Phase A current of CT circuit 1 in the metering punts (the stand-in's changing readings).
        Using sim = StartDevice("--meter-key", "400100000"), closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
            ' WaitFor polls until the real-time value is above zero or gives up. Live metering
            ' arrives after the connection, so it is not there at once.
            Assert.True(WaitFor(Function() Val(domain.GetRTSettingValue("CurrentMetering.IA")) > 0), "no live value")
            Dim item = domain.Dac.MeteringTreeView.Values.Single(Function(t) t.TreeNodeName = "Currents")
            ' The Metering load type and the cast to BaseMeterController mirror OpenScreen for
            ' settings. This Initialize overload takes no settings-group flag.
            Dim meter = DirectCast(domain.CreateController(item.ControllerName, TreeViewCollection.TreeViewLoadType.Metering), BaseMeterController)
            meter.Initialize(domain, item.ViewNameSuffix, item.TreeNodeName, item.ViewName, item.ControllerName)
            DirectCast(meter.View, Form).Show()
            Dim shown As BaslerMeterValue = Find(Of BaslerMeterValue)(meter, "IAMagnitude")
            ' The screen's value is polled as well, because it fills in only as readings arrive.
            ' On failure the assertion message shows what the screen showed.
            Assert.True(WaitFor(Function() Val(shown.Value) > 0), "shown: " & shown.Value)
            ' The controller names the circuit the screen shows.
            Assert.Equal("Phase Currents (CT1)", Find(Of GroupBox)(meter, "Group").Text)
            DirectCast(meter.View, Form).Close()
            domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
        End Using
    End Sub

    <Fact>
    Public Sub LossOfExcitation40Z_TheModeEnablesTheCirclesAndTheirGraph_AndVoltageControlItsPickups()
        Using New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            domain.ProgramData.InTestMode = False
            Dim controller = OpenScreen(domain, "Loss of Excitation (40Z)")
            ' Disabled (the default): the circles and the graph are shut.
            Assert.Equal("40Z Element", Find(Of Control)(controller, "GroupBox").Text)
            ' In this test, the mode decides whether the circles and graph are enabled. Reopening
            ' the screen after each mode change shows its effect.
            Assert.False(Find(Of Control)(controller, "Circle1").Enabled)
            Assert.False(Find(Of Control)(controller, "ZedGraph").Enabled)
            DirectCast(controller.View, Form).Close()

            ' Enabled: circles and graph open, drawn from the diameters and offsets; the voltage pickups stay shut.
            domain.SaveSetting("_40Z.Mode.Group0", "1")
            controller = OpenScreen(domain, "Loss of Excitation (40Z)")
            Dim graph As ZedGraph.ZedGraphControl = Find(Of ZedGraph.ZedGraphControl)(controller, "ZedGraph")
            Assert.True(Find(Of Control)(controller, "Circle1").Enabled)
            Assert.True(graph.Enabled)
            Assert.True(graph.GraphPane.CurveList.Count > 0)
            ' In plain enabled mode (1) the voltage pickups stay shut. Only mode 2 opens them.
            Assert.False(Find(Of Control)(controller, "Circle1VoltPickup").Enabled)
            DirectCast(controller.View, Form).Close()

            ' Voltage controlled: the pickups open too.
            domain.SaveSetting("_40Z.Mode.Group0", "2")
            controller = OpenScreen(domain, "Loss of Excitation (40Z)")
            Assert.True(Find(Of Control)(controller, "Circle1VoltPickup").Enabled)
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub OutOfStep78_TheModeEnablesTheElementAndDrawsItsCircleAndBlinders()
        Using New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            domain.ProgramData.InTestMode = False
            Dim controller = OpenScreen(domain, "Out of Step (78OOS)")
            Dim graph As ZedGraph.ZedGraphControl = Find(Of ZedGraph.ZedGraphControl)(controller, "uiGph")
            ' Disabled (the default): the element's settings are shut; circle and blinders are drawn in grey.
            Assert.False(Find(Of Control)(controller, "_78OOSGroupForwardReach").Enabled)
            ' When disabled, the graph still holds three curves, all grey.
            Assert.Equal(3, graph.GraphPane.CurveList.Count)
            Assert.True(graph.GraphPane.CurveList.All(Function(c) c.Color = Color.Gray))
            DirectCast(controller.View, Form).Close()

            ' Enabled on a four-wire VT connection: settings open, the circle (black) and blinders in colour.
            domain.SaveSetting("_78OOS.Mode.Group0", "1")
            controller = OpenScreen(domain, "Out of Step (78OOS)")
            graph = Find(Of ZedGraph.ZedGraphControl)(controller, "uiGph")
            Assert.True(Find(Of Control)(controller, "_78OOSGroupForwardReach").Enabled)
            ' When enabled, the first curve is black and none of the curves remains grey.
            Assert.Equal(Color.Black, graph.GraphPane.CurveList(0).Color)
            Assert.False(graph.GraphPane.CurveList.Any(Function(c) c.Color = Color.Gray))
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub Distance21_EachZoneOpensWithItsMode_AndDeltaCompensationWhileAnyZoneIsOn()
        Using New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            domain.ProgramData.InTestMode = False
            Dim controller = OpenScreen(domain, "Distance (21)")
            ' Both zones disabled (the default): their settings and the delta compensation are shut.
            Assert.False(Find(Of Control)(controller, "_21Group1Diameter").Enabled)
            Assert.False(Find(Of Control)(controller, "DeltaCompGroupAngle").Enabled)
            DirectCast(controller.View, Form).Close()

            ' Zone 1 on in settings group 1: its settings open and its circle is drawn in its colour; zone 2 stays shut.
            domain.SaveSetting("_21_1.Mode.Group0", "1")
            controller = OpenScreen(domain, "Distance (21)")
            Assert.True(Find(Of Control)(controller, "_21Group1Diameter").Enabled)
            Assert.False(Find(Of Control)(controller, "_21Group2Diameter").Enabled)
            Assert.True(Find(Of Control)(controller, "DeltaCompGroupAngle").Enabled)
            Dim graph As ZedGraph.ZedGraphControl = Find(Of ZedGraph.ZedGraphControl)(controller, "uiGph")
            ' Single requires exactly one curve labelled "21-1C", and its colour must be green.
            Assert.Equal(Color.Green, graph.GraphPane.CurveList.Single(Function(c) c.Label.Text = "21-1C").Color)
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub ModbusMapping_MappedRegistersFillTheirSlots_AnAddedOneIsSavedToItsSlot()
        Using closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            domain.ProgramData.InTestMode = False
            ' A style with Modbus; the first two slots hold phase A current (registers 40-41).
            domain.SaveSetting("StyleNumber.StyleNumber", "BE1-11fF1E1N2P0A0N000")
            domain.SaveSetting("ModbusMappingsTable1.000", "40")
            domain.SaveSetting("ModbusMappingsTable1.001", "41")
            Dim controller = OpenScreen(domain, "Modbus Mapping")
            Dim source = Find(Of ListView)(controller, "uiSourceList")
            Dim slots = Find(Of ListView)(controller, "uiDestinationList")
            Dim column = Function(list As ListView, i As Integer) list.Items.Cast(Of ListViewItem)().Select(Function(r) r.SubItems(i).Text).ToArray()
            ' The destination list has 125 slots. The first slot's text is compared as the list
            ' shows it.
            Assert.Equal(125, slots.Items.Count)
            Assert.Equal("9875", slots.Items(0).Text)
            Assert.Equal({"40 - Phase A Current", "41 - Phase A Current"}, column(slots, 1).Take(2).ToArray())
            ' A register already mapped to a slot no longer appears in the source list.
            Assert.DoesNotContain("Phase A Current", column(source, 1))

            ' The frequency (one register) added at the last slot; saved offline to that slot's setting.
            source.SelectedItems.Clear()
            slots.SelectedItems.Clear()
            source.Items.Cast(Of ListViewItem)().Single(Function(r) r.SubItems(1).Text = "Frequency").Selected = True
            ' Index 124 is the last of the 125 slots.
            slots.Items(124).Selected = True
            Find(Of Button)(controller, "uiAddButton").PerformClick()
            Pump()
            Assert.Equal("60 - Frequency", column(slots, 1)(124))
            controller.Save()
            ' After Save, the last slot's setting holds the added register. The unmapped third
            ' slot (002) is also written, with the value checked here.
            Assert.Equal("60", domain.GetSettingValue("ModbusMappingsTable1.124"))
            Assert.Equal("9874", domain.GetSettingValue("ModbusMappingsTable1.002"))
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub AutoExportMetering_Opens()
        Using New DialogCloser()
            Dim startup As Startup = Nothing
            Dim domain As Domain = OpenNew(startup)
            Try
                domain.ProcessShellCommand(ShellCommands.Command.ToolsAutoExportMetering)
                Pump()
                ' Single requires exactly one AutoExportMetering form to be open after the
                ' command.
                Dim form As Form = Application.OpenForms.OfType(Of AutoExportMetering)().Single()
                Assert.True(form.Visible)
                form.Close()
            Finally
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' A self-signed certificate and its key as PEM files, as a user brings them to Certificate Upload, the key file
    ''' encrypted with the password; returns the key's plain PEM.
    ''' </summary>
    Private Shared Function WriteCertificateAndKey(certificateFile As String, keyFile As String, password As String) As String
        ' The RSA key pair is 1024 bits. The certificate is self-signed, with issuer and subject
        ' the same name, and signed with SHA-256 over the private key.
        Dim generator As New Org.BouncyCastle.Crypto.Generators.RsaKeyPairGenerator()
        generator.Init(New Org.BouncyCastle.Crypto.KeyGenerationParameters(New Org.BouncyCastle.Security.SecureRandom(), 1024))
        Dim pair = generator.GenerateKeyPair()
        Dim name As New Org.BouncyCastle.Asn1.X509.X509Name("CN=BE1-11")
        Dim certificate As New Org.BouncyCastle.X509.X509V3CertificateGenerator()
        certificate.SetSerialNumber(Org.BouncyCastle.Math.BigInteger.One)
        certificate.SetIssuerDN(name)
        certificate.SetSubjectDN(name)
        ' Validity starts a day back, so the certificate is already valid at any moment during the
        ' test.
        certificate.SetNotBefore(DateTime.UtcNow.AddDays(-1))
        certificate.SetNotAfter(DateTime.UtcNow.AddYears(1))
        certificate.SetPublicKey(pair.Public)
        Using writer As New StreamWriter(certificateFile)
            Call New Org.BouncyCastle.OpenSsl.PemWriter(writer).WriteObject(certificate.Generate(New Org.BouncyCastle.Crypto.Operators.Asn1SignatureFactory("SHA256WITHRSA", pair.Private)))
        End Using
        Using writer As New StreamWriter(keyFile)
            ' The key file is encrypted with AES-256-CBC under the password. The upload dialog
            ' must therefore decrypt it with the right password.
            Call New Org.BouncyCastle.OpenSsl.PemWriter(writer).WriteObject(pair.Private, "AES-256-CBC", password.ToCharArray(), New Org.BouncyCastle.Security.SecureRandom())
        End Using
        ' The same private key is written again without encryption. The caller compares this plain
        ' PEM with what reaches the device.
        Using writer As New StringWriter()
            Call New Org.BouncyCastle.OpenSsl.PemWriter(writer).WriteObject(pair.Private)
            Return writer.ToString()
        End Using
    End Function

    ''' <summary>Types into a box as the keyboard does: its KeyPress handlers, then the character they leave.</summary>
    Private Shared Sub TypeKeys(box As TextBox, text As String)
        For Each c As Char In text
            Dim e As New KeyPressEventArgs(c)
            ' OnKeyPress is protected and is called through reflection. A handler can set Handled
            ' to drop the character or change KeyChar. Only a character left unhandled is
            ' appended, and it is appended in its possibly changed form.
            GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(box, {e})
            If Not e.Handled Then box.AppendText(e.KeyChar)
        Next
    End Sub

    ''' <summary>
    ''' Comm > Upload Device Files while connected: a file that is no device package is refused; then the user opens a
    ''' BE1-11 firmware package, ticks its file, uploads and confirms; the file arrives whole at the device's firmware file
    ''' key and the uploader reports success.
    ''' </summary>
    <Fact>
    Public Sub UploadDeviceFiles_SendsTheFirmwareToTheDevice()
        ' A 3000-byte image is filled from a Random seeded with 11. The bytes are the same on
        ' every run and are compared whole with what reaches the device.
        Dim image(2999) As Byte
        Call New Random(11).NextBytes(image)
        Dim package As String = MakePackage("BE1-11", "be111.bin", "BE1-11 Firmware",
            "<type>Firmware</type><id>UploadFirmware</id><firmware_type>" & CInt(Basler.DeviceDataLibrary.IDeviceData.ProductTypes.ColdFireGenII) & "</firmware_type><version>1.14.00.00.01</version><boot_version>1.00.00.00.1</boot_version>", image)
        ' This temp file holds plain text, not a package. Opening it produces the extraction
        ' failure asserted below.
        Dim notAPackage As String = Path.GetTempFileName()
        File.WriteAllText(notAPackage, "BE1-11 settings")
        Dim status As New List(Of String), shownAsFailed As Boolean
        Const firmwareKey As UInteger = 2147549188UI
        Using sim = StartDevice("--file-key", firmwareKey.ToString()), closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            Try
                Assert.True(Connect(domain, sim))
                ' All steps are posted with BeginInvoke, so they run after the dialog is showing.
                ' closer.FileName is set before each open click and gives the file to open: first
                ' the bad file, then the package.
                closer.Handle("DevicePackageView", Sub(f) f.BeginInvoke(New MethodInvoker(
                    Sub()
                        closer.FileName = notAPackage
                        Click(Find(Of Control)(f, "uiOpenPackage"))
                        closer.FileName = package
                        Click(Find(Of Control)(f, "uiOpenPackage"))
                        Find(Of HMICheckedTreeView)(f, "uiPackageFiles").Nodes(0).Checked = True
                        Click(Find(Of Control)(f, "uiUploadButton"))
                        ' The status lines and the list's colour are captured before the dialog
                        ' closes, because the assertions run after the command has returned.
                        Dim list As ListBox = Find(Of ListBox)(f, "uiStatusList")
                        status.AddRange(list.Items.Cast(Of Object)().Select(Function(i) i.ToString()))
                        shownAsFailed = list.BackColor = Color.Red
                        Click(Find(Of Control)(f, "uiClose"))
                    End Sub)))
                ' The command returns once the dialog has closed, and the captured state is then
                ' checked.
                domain.ProcessShellCommand(ShellCommands.Command.CommUploadDeviceFiles)
                Console.WriteLine("device files: " & String.Join(" | ", closer.Texts.Concat(status)))
                Assert.Contains(closer.Texts, Function(t) t.Contains("Failed to extract files from device package!"))
                Assert.Equal(image, sim.Device.GetValue(firmwareKey))
                ' Single requires exactly one status line, and it must contain the
                ' firmware-send-success message.
                Assert.Contains(StatusUtils.GetStatusMessageString(IStatusView.StatusMessages.FirmwareSendSuccess), status.Single())
                Assert.False(shownAsFailed)
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                File.Delete(package)
                File.Delete(notAPackage)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub CertificateUpload_ThePemKeyAndCertificateGoToTheirPages_ThenTheConnectionCloses()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "be111-cert-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Dim certificateFile As String = Path.Combine(folder, "device.pem"), keyFile As String = Path.Combine(folder, "device.key")
        Dim plainKey As String = WriteCertificateAndKey(certificateFile, keyFile, "secret")
        Using sim = StartDevice(), closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            ' A certificate page is read from the simulator as ASCII, with trailing NUL characters
            ' removed. An empty or all-NUL page therefore reads as "".
            Dim page = Function(i As Integer) Text.Encoding.ASCII.GetString(sim.Device.GetValue(sim.Device.CertPages(i))).TrimEnd(ChrW(0))
            Try
                Assert.True(Connect(domain, sim))
                Dim askedForKey, typeShown As Boolean
                ' The device's own certificate (the first type): the certificate file, then its key file and the key's password, then Upload.
                Dim upload = Sub(password As String)
                                 closer.Handle("CertificateUpload", Sub(f) f.BeginInvoke(New Action(Sub()
                                                                                                        ' The certificate type's group lies in the dialog and holds its box whole.
                                                                                                        Dim group As Control = Find(Of Control)(f, "uiCertFileSelectionGroupBox")
                                                                                                        ' typeShown is true only if the certificate-type
                                                                                                        ' group lies wholly inside the dialog's client area
                                                                                                        ' and the type box lies wholly inside the group.
                                                                                                        typeShown = f.ClientRectangle.Contains(group.Bounds) AndAlso group.ClientRectangle.Contains(Find(Of Control)(f, "uiCertType").Bounds)
                                                                                                        closer.FileName = certificateFile
                                                                                                        Find(Of Button)(f, "uiCertificateFileOpen").PerformClick()
                                                                                                        ' askedForKey is recorded after the certificate file
                                                                                                        ' is opened. The private-key group is expected to be
                                                                                                        ' visible by then.
                                                                                                        askedForKey = Find(Of Control)(f, "uiPrivateKeyGroupBox").Visible
                                                                                                        closer.FileName = keyFile
                                                                                                        Find(Of Button)(f, "uiPrivateKeyFileOpen").PerformClick()
                                                                                                        TypeKeys(Find(Of TextBox)(f, "uiPassword2"), password)
                                                                                                        Find(Of Button)(f, "uiUpload").PerformClick()
                                                                                                        ' The dialog is closed only if it is still visible
                                                                                                        ' after Upload, so a dialog that has already closed
                                                                                                        ' is left alone.
                                                                                                        If f.Visible Then f.Close()
                                                                                                    End Sub)))
                                 domain.ProcessShellCommand(ShellCommands.Command.CommCertificateUpload)
                             End Sub
                ' A wrong key password is refused and nothing is sent.
                upload("wrong")
                Assert.True(askedForKey)
                Assert.True(typeShown)
                Assert.Contains(closer.Texts, Function(t) t.Contains("Failed To load the private key."))
                ' After the wrong password, page 0 is still empty. Nothing was written to the
                ' device.
                Assert.Equal("", page(0))
                upload("secret")
                Assert.Contains(closer.Texts, Function(t) t.Contains("Certificate Uploaded Successfully!  Ixsatro will disconnect"))
                ' The stand-in's pages (PKI_PCKS12): the key in PEM, then the certificate in PEM.
                Assert.Equal(plainKey, page(0))
                Assert.Equal(File.ReadAllText(certificateFile), page(1))
                ' A successful upload ends the connection, as its message announces.
                Assert.False(domain.IsConnected)
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                Directory.Delete(folder, True)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub CertificateRemove_ClearsEveryCertificatePage()
        Using sim = StartDevice(), closer As New DialogCloser()
            ' Every certificate page is seeded with certificate text, so an empty page afterwards
            ' can only be the work of the remove command.
            For Each page As UInteger In sim.Device.CertPages
                sim.Device.SetValue(page, Text.Encoding.ASCII.GetBytes("-----BEGIN CERTIFICATE-----"))
            Next
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            Try
                Assert.True(Connect(domain, sim))
                domain.ProcessShellCommand(ShellCommands.Command.CommCertificateRemove)
                Assert.Contains(closer.Texts, Function(t) t.Contains("Certificate Removed Successfully."))
                ' Assert.All checks each page on its own and requires it to be empty after
                ' removal.
                Assert.All(sim.Device.CertPages, Sub(page) Assert.Empty(sim.Device.GetValue(page)))
                Assert.False(domain.IsConnected)
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
            End Try
        End Using
    End Sub

End Class
