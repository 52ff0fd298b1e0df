' Runs the plug-in's jobs end to end: each test starts a fresh document through OpenNew, drives
' screens, shell commands or a TCP connection to the device simulator, and asserts on settings,
' controls, the simulator's stored values or exported files. Every test closes the main view in a
' Finally block, so a failed assertion still tears the window down, and device tests first send
' CommCloseConnection. Most tests wrap their work in a DialogCloser, whose collected Texts are
' both the record of message boxes shown and the failure message. Connections go through Connect,
' which waits for the logic designer first. Modal windows are dismissed from a timer tick or a
' closer handler while the call that showed them is still blocked.
Imports System.IO
Imports Basler.IXSATRO.Communications

''' <summary>
''' The PCS-250's jobs, each through the plug-in's own domain, rules and controllers as the shell starts them
''' (Startup.Initialize / ShowChildForm = File > New), on the database the build made and, for the device job,
''' the device stand-in on 127.0.0.1.
''' </summary>
Public Class JobTests

    ''' <summary>
    ''' The plug-in window's side-docked windows show after File > New in the shell's window (the shell's size, the
    ''' plug-in window maximised in it): each explorer's dock window in front of its panel's auto-hide strip (which
    ''' spans the whole panel) with a usable size, and the auto-hidden Setting Information given its tab's room on the
    ''' settings panel's strip.
    ''' </summary>
    <Fact>
    Public Sub FileNew_SideDockedWindowsShowInFrontOfTheAutoHideStrip_WithAUsableSize()
        ' An MDI container with a fixed client size hosts the plug-in window, as the shell's main
        ' window does.
        Using shell As New Form With {.IsMdiContainer = True, .ClientSize = New Size(1008, 729)}
            shell.Show()
            ' Passing the shell as owner makes the plug-in window a child of it instead of a
            ' top-level form.
            Dim domain As Domain = OpenNew(shell)
            Try
                For Each explorer As WeifenLuo.WinFormsUI.Docking.DockContent In {domain.MainView.uiSettingsExplorer, domain.MainView.uiMeteringExplorer}
                    Dim panel As WeifenLuo.WinFormsUI.Docking.DockPanel = explorer.DockPanel
                    ' Single also asserts that the panel holds exactly one auto-hide strip.
                    Dim strip As Control = panel.Controls.OfType(Of WeifenLuo.WinFormsUI.Docking.AutoHideStripBase)().Single()
                    Assert.True(explorer.Visible AndAlso explorer.Width >= 100 AndAlso explorer.Height >= 100, explorer.Text & " " & explorer.Size.ToString())
                    ' In a WinForms control collection a lower child index means nearer the front,
                    ' so the pane's container must come before the strip.
                    Assert.True(panel.Controls.GetChildIndex(explorer.Pane.Parent) < panel.Controls.GetChildIndex(strip), explorer.Text & " behind the auto-hide strip")
                Next
                Dim settingsPanel As WeifenLuo.WinFormsUI.Docking.DockPanel = domain.MainView.uiSettingsDockPanel
                ' A dock area ending above the client bottom leaves a band in which the
                ' auto-hidden window's tab can be drawn.
                Assert.True(settingsPanel.DockArea.Bottom < settingsPanel.ClientRectangle.Bottom, "no room for the Setting Information tab")
            Finally
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub FileNew_OpensMainWindowWithItsSettingsTree_AndEachScreen()
        Dim domain As Domain = OpenNew()
        Using closer As New DialogCloser()
            Try
                Dim tree As TreeView = SettingsTree(domain)
                ' The top-level nodes must appear in exactly this order.
                Assert.Equal({"Operation", "General Settings", "System Parameters", "Protection", "Control", "Inverter", "Summaries"},
                             tree.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).ToArray())
                ' The leaves are collected into a list first, so the loop opens each screen over a
                ' fixed set. The failure message carries any dialog texts seen so far.
                For Each leaf As TreeNode In AllNodes(tree.Nodes).Where(Function(n) n.Nodes.Count = 0).ToList()
                    Assert.True(OpenScreen(domain, leaf.Text) IsNot Nothing, leaf.Text & ": " & String.Join(" | ", closer.Texts))
                Next
                ' These two screens are also checked for the controller type they get.
                Assert.IsType(Of PowerSystemController)(OpenScreen(domain, "Power System"))
                Assert.IsType(Of DiagnosticsModeSetupController)(OpenScreen(domain, "Diagnostics Mode"))
            Finally
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Metering_EachScreenOfTheMeteringTreeOpens()
        Dim domain As Domain = OpenNew()
        Using closer As New DialogCloser()
            Try
                ' Only metering items that name a view are opened.
                For Each item In domain.Dac.MeteringTreeView.Values.Where(Function(t) t.ViewName <> "").ToList()
                    ' Each metering screen is built as its own controller instead of through the
                    ' tree, so a failure is tied to one item.
                    Dim meter = domain.CreateController(item.ControllerName, TreeViewCollection.TreeViewLoadType.Metering)
                    ' This stays False if any step throws. The exception text is added to the
                    ' closer's texts so that the assertion message shows it.
                    Dim opened As Boolean = False
                    Try
                        DirectCast(meter, BaseMeterController).Initialize(domain, item.ViewNameSuffix, item.TreeNodeName, item.ViewName, item.ControllerName)
                        DirectCast(meter.View, Form).Show()
                        Pump(50)
                        opened = DirectCast(meter.View, Form).Visible
                        DirectCast(meter.View, Form).Close()
                        ' The meter's update thread is stopped and waited for before the next item
                        ' opens.
                        StopMeter(DirectCast(meter, BaseMeterController))
                    Catch ex As Exception
                        closer.Texts.Add(ex.ToString())
                    End Try
                    Assert.True(opened, item.TreeNodeName & ": " & String.Join(" | ", closer.Texts))
                Next
            Finally
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub FileNew_OpensTheOperationViewAtItsTreeAddress()
        Dim domain As Domain = OpenNew()
        Using New DialogCloser()
            Try
                ' MainMDIViewController.AppSpecificLayout opens the node at AppRules.OPERATION_VIEW_TREE_ADDR, unasked.
                Dim operation = domain.SettingControllers.Controllers.Single(Function(c) c.View IsNot Nothing AndAlso Equals(c.View.Tag, AppRules.OPERATION_VIEW_TREE_ADDR))
                Assert.IsType(Of LogicController2)(operation)
                Assert.True(DirectCast(operation.View, Form).Visible)
                ' Its default logic, once the designer has loaded it, is no change of the new file.
                Assert.True(WaitFor(Function() Find(Of Control)(operation, "uiDockPanel").Visible), "logic designer not ready")
                Assert.False(DirectCast(operation, LogicController2).IsDirty)
                ' Picking its tree node shows the same view again.
                Assert.Same(operation, OpenScreen(domain, "Logic"))
            Finally
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub PFSetpoint_LeftBetweenTheBandsByALimitChange_IsResetWhenItsScreenUpdates()
        Dim domain As Domain = OpenNew()
        Using New DialogCloser()
            Try
                ' The Power Factor screen must be the active screen, because
                ' RefreshActiveSettingsScreen below acts on it.
                Assert.IsType(Of PviPfController)(OpenScreen(domain, "Power Factor"))
                ' Limits 0.8 (upper band from) and -0.8 (lower band to): -0.9 lies in the lower band.
                domain.SaveSettingByKey(AppCommonKeys.PFSetpoint, "-0.9")
                ' Pump lets the refreshed screen process its queued messages before the setting is
                ' read back.
                domain.RefreshActiveSettingsScreen(False, False)
                Pump()
                ' A setpoint inside a band is kept as it was saved.
                Assert.Equal("-0.9", domain.GetSettingValueByKey(AppCommonKeys.PFSetpoint))

                ' The lower band now ends at -0.95: the shown setpoint lies between the bands and goes back to 1.
                domain.SaveSettingByKey(AppCommonKeys.PFSetpointMaxLimit, "-0.95")
                domain.RefreshActiveSettingsScreen(False, False)
                Pump()
                ' With the lower band ending at -0.95, the value -0.9 lies between -0.95 and 0.8,
                ' so the screen resets it to 1.
                Assert.Equal("1", domain.GetSettingValueByKey(AppCommonKeys.PFSetpoint))
            Finally
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub CtVtSetup_RatiosGiveThePrimaryUnitsOfTheProtectionScreens()
        Dim domain As Domain = OpenNew()
        Using New DialogCloser()
            Try
                domain.SaveSetting("ThreePhaseBus1.CtPrimary", "200")
                domain.SaveSetting("System_Configure.GroundCT", "50")
                domain.SaveSetting("ThreePhaseBus1.PtPrimary", "60")
                domain.SaveSetting("ThreePhaseBus2.PtPrimary", "35")
                ' The circuit names the protection controllers ask for (_50, _51, _27, _59, _59X, _81).
                Assert.Equal(200.0, domain.GetCTRatio(IConversionHelpers.CTCircuit.PhaseMainCT))
                ' The ground CT ratio comes from its own setting: 50.
                Assert.Equal(50.0, domain.GetCTRatio(IConversionHelpers.CTCircuit.GroundCT))
                Assert.Equal(60.0, domain.GetVTRatio(IConversionHelpers.VTCircuit.PhaseMainVT))
                ' The reference VT and VX ratios both come from the second bus's PT primary, so
                ' each is 35.
                Assert.Equal(35.0, domain.GetVTRatio(IConversionHelpers.VTCircuit.ReferenceVT))
                Assert.Equal(35.0, domain.GetVTRatio(IConversionHelpers.VTCircuit.VX))
                ' A circuit the PCS-250 does not have passes values through unscaled.
                Assert.Equal(1.0, domain.GetCTRatio(IConversionHelpers.CTCircuit.CTCircuit2))
                Assert.Equal(1.0, domain.GetVTRatio(IConversionHelpers.VTCircuit.Bus))
            Finally
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub PowerSystem_NominalVoltage_ShowsItsFileValueInItsUnitsFormat()
        Dim domain As Domain = OpenNew()
        Using New DialogCloser()
            Try
                domain.SaveSetting("ThreePhaseBus1.Vrated", "240")
                Dim controller = OpenScreen(domain, "Power System")
                ' The box is found by name anywhere under the view, searching nested containers.
                Dim box = DirectCast(DirectCast(controller.View, Control).Controls.Find("uiNomPhaseVoltage", True).First(), Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel)
                ' The file's 240 V, with the decimals of its 0.1 V increment.
                Assert.Equal({"R7", "240.0", "V"}, {box.DeviceFormat, box.Text, box.Unit})
            Finally
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub PowerSystem_IsEditable_ItsFunctionInThePcs250sStyleList()
        Dim domain As Domain = OpenNew()
        Using New DialogCloser()
            Try
                Dim view = DirectCast(OpenScreen(domain, "Power System").View, BaseView)
                ' A null FunctionDisabledMessage, together with the enabled box, shows the screen
                ' is not locked for this style.
                Assert.Null(view.FunctionDisabledMessage)
                Assert.True(view.Controls.Find("uiNomPhaseVoltage", True).Single().Enabled)
            Finally
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub IPSettings_ShowTheNewFileAddresses()
        Dim domain As Domain = OpenNew()
        Using New DialogCloser()
            Try
                Dim view As Control = DirectCast(OpenScreen(domain, "IP Settings").View, Control)
                ' Each entry is the control name and the expected address, separated by a colon
                ' and split at that colon.
                For Each box In {"IP:192.168.0.250", "Subnet:255.255.255.0", "Gateway:192.168.0.1"}
                    Dim address = DirectCast(view.Controls.Find(box.Split(":"c)(0), True).Single(), Basler.IXSATRO.CustomControls.IpAddressControl)
                    Assert.Equal(box.Split(":"c)(1), address.IPAddressText)
                Next
            Finally
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub StyleNumber_GatesModbusDnpAndTheULScreens()
        Dim domain As Domain = OpenNew()
        Using New DialogCloser()
            Try
                ' A new document carries this style number by default.
                Assert.Equal("PCS-250-U1511AN1E00", domain.StyleNumber)
                ' These two style numbers differ only in one character, 1 against 3. The first
                ' enables neither Modbus nor DNP, and the second enables both.
                Assert.False(domain.ModEnableByStyleNumber("PCS-250-U1511AN1E00"))
                Assert.False(domain.DnpEnableByStyleNumber("PCS-250-U1511AN1E00"))
                Assert.True(domain.ModEnableByStyleNumber("PCS-250-U1511AN3E00"))
                Assert.True(domain.DnpEnableByStyleNumber("PCS-250-U1511AN3E00"))
                ' The ninth character is the listing: U (UL) locks the PF screen unless diagnostics mode is on.
                Assert.Equal("U", domain.ApplicationOption("PCS-250-U1511AN1E00"))
                ' A communication style digit of 3 maps to the Modbus-and-DNP option.
                domain.SaveSetting("StyleNumber.Communication", "3")
                Assert.Equal(IPCS_250.CommunicationOptions.Modbus_and_DNP, domain.CommunicationStyleOption)
            Finally
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub DiagnosticsMode_IsTurnedOnOnlyByItsPassword()
        Dim domain As Domain = OpenNew()
        Using closer As New DialogCloser()
            Try
                Dim controller = DirectCast(OpenScreen(domain, "Diagnostics Mode"), DiagnosticsModeSetupController)
                ' A wrong password and an empty one are both refused, and diagnostics mode stays
                ' off.
                Assert.False(controller.TryEnableDiagnostics("WRONG"))
                Assert.False(controller.TryEnableDiagnostics(""))
                Assert.False(domain.DiagnosticsMode)
                ' The password typed on the screen and its Enable button pressed (EnableDiagnostics).
                Find(Of Control)(controller, "uiPassword").Text = domain.GetSettingValue(AppCommonKeys.DiagnosticsPassword)
                Find(Of Button)(controller, "uiEnableButton").PerformClick()
                Assert.True(domain.DiagnosticsMode)
                ' Exactly one message starting with the device model name may appear: the
                ' confirmation shown by the enable path.
                Assert.Equal({"PCS-250: OK Diagnostics mode is enabled."}, closer.Texts.Where(Function(t) t.StartsWith("PCS-250")).ToArray())
            Finally
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub InverterLog_RefreshDownloadsTheDeviceLog_AndChartsItsLatestDay()
        ' The stand-in answers the log's file keys from the database (records on 14 and 15 January 2026).
        Using sim As DeviceSimulator.Simulator = StartDevice(), closer As New DialogCloser()
            Dim domain As Domain = OpenNew()
            ' The log directory is created up front. CreateDirectory does nothing if the directory
            ' already exists.
            Directory.CreateDirectory(domain.LogDirectory)
            Dim controller As New InverterLogController
            Try
                Connect(domain, sim, closer)
                ' Messages from connecting are cleared, so the empty check after Refresh covers
                ' only the download.
                closer.Texts.Clear()
                ' Any data file from an earlier run is removed, so the chart can only come from
                ' what Refresh fetches. It is deleted again in Finally.
                File.Delete(domain.DatFile)
                controller.Initialize(domain, "", "Inverter Log", "InverterLog", "InverterLogController")
                Dim view = DirectCast(controller.View, InverterLog)
                view.Show()
                Pump()
                ' Each button draws its caption (Mono draws none in a button too low for its font's line).
                For Each button As Control In {view.uiRefresh, view.uiImport, view.uiExport}
                    ' The button is rendered to a bitmap so that its pixels can be inspected.
                    Using picture As New Bitmap(button.Width, button.Height)
                        button.DrawToBitmap(picture, New Rectangle(Point.Empty, button.Size))
                        ' The scan skips a margin of 6 pixels at each side and 4 at top and
                        ' bottom, which keeps the border out. It passes if any pixel's brightness
                        ' differs from the back colour's by more than 0.2.
                        Assert.True(Enumerable.Range(6, button.Width - 12).Any(Function(x) Enumerable.Range(4, button.Height - 8).Any(
                            Function(y) Math.Abs(picture.GetPixel(x, y).GetBrightness() - button.BackColor.GetBrightness()) > 0.2)), button.Text)
                    End Using
                Next
                view.uiRefresh.PerformClick()
                Pump()
                Assert.Empty(closer.Texts)
                Assert.True(controller.ChartInitialized)
                ' The second tab is titled with the last day in the records, in the current
                ' culture's short date format.
                Assert.Equal(#1/15/2026#.ToShortDateString, view.uiTabControl.TabPages(1).Text)
                ' These are the latest day's values in the first series.
                Assert.Equal({1.0, 3.5, 2.5}, view.uiChart.Series(0).Points.Cast(Of DevExpress.XtraCharts.SeriesPoint)().Select(Function(p) p.Values(0)).ToArray())
                ' Scrolling to the far left brings the earlier day into view, and its first point
                ' is 1.5.
                controller.ScrollFarLeft()
                Assert.Equal(1.5, view.uiChart.Series(0).Points(0).Values(0))
            Finally
                ' The null-conditional Close allows for a view that was never created.
                DirectCast(controller.View, Form)?.Close()
                File.Delete(domain.DatFile)
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub CopySettingsGroup_CopiesGroup0ToTheGroupChosenByItsCaption()
        Dim domain As Domain = OpenNew()
        Using closer As New DialogCloser()
            Try
                domain.SaveSetting("_24.Mode.Group0", "1")
                domain.SaveSetting("_811.Pickup.Group0", "59.5")
                ' Tools > Copy Settings Group: the user picks the option captioned Group 2.
                closer.Handle("CopySettingsGroupView", Sub(f)
                                                           Flatten(f).OfType(Of RadioButton)().Single(Function(r) r.Text = "Group 2").Checked = True
                                                           f.BeginInvoke(New Action(Sub() Find(Of Button)(f, "uiOK").PerformClick()))
                                                       End Sub)
                ' This call blocks until the dialog is closed by the handler above.
                domain.ProcessShellCommand(ShellCommands.Command.CopySettingsGroup)
                Assert.Contains(closer.Texts, Function(t) t.Contains("Settings copied from Group 0 to Group 2 is complete."))
                Assert.Equal("1", domain.GetSettingValue("_24.Mode.Group2"))
                Assert.Equal("59.5", domain.GetSettingValue("_811.Pickup.Group2"))
                ' Group 1 still holds 0, which shows that only the chosen group was written.
                Assert.Equal("0", domain.GetSettingValue("_24.Mode.Group1"))
            Finally
                ' The copied settings are not saved: closing asks nothing.
                domain.Dac.SettingsFileData.Settings.DataDirty = False
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Settings_SavedExportedAndReopened()
        ' A GUID in "N" format makes the folder name unique to each run.
        Dim folder As String = Path.Combine(Path.GetTempPath(), "pcs-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Dim file As String = Path.Combine(folder, "pcs.bstx")
        Dim domain As Domain = OpenNew()
        Using New DialogCloser()
            Try
                domain.SaveSetting("ThreePhaseBus1.CtPrimary", "400")
                ' The save target is set before saving, because SaveSettingsFile is given only the
                ' file data and the data file version.
                domain.Dac.SettingsFileData.SettingsFileInfo.SetupSaveFile(file, False)
                Assert.True(ShellCommands.SaveSettingsFile(domain.Dac.SettingsFileData, domain.ProgramData.DataFileVersion))

                Dim csv As String = Path.Combine(folder, "pcs.csv")
                Assert.True(domain.ExportToFileCommand(csv, True))
                ' Exported lines begin with the key and its value, separated by a comma.
                Assert.Contains(System.IO.File.ReadAllLines(csv), Function(l) l.StartsWith("ThreePhaseBus1.CtPrimary,400"))
            Finally
                domain.MainView.Close()
            End Try

            ' File > Open: the shell hands the opened file to the plug-in's ShowChildForm.
            Dim reopened As New DataFile()
            ' The failure message is the data file's own error text.
            Assert.True(reopened.OpenDataFile(file, DataFileInfo.DataFileDataType.Settings, "PCS-250"), reopened.ErrorMessage)
            Dim startup2 As New Startup
            ' The second document is started under a different name from the first, and its
            ' database path is set before ShowChildForm, as OpenNew does.
            startup2.Initialize(Nothing, "PCS2", "PCS-250")
            startup2.Domain.DefaultDatabasePath = DataFolder
            startup2.ShowChildForm(Nothing, reopened)
            Pump()
            Try
                ' The value saved in the first document comes back in the reopened one.
                Assert.Equal("400", startup2.Domain.GetSettingValue("ThreePhaseBus1.CtPrimary"))
            Finally
                startup2.Domain.MainView.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Settings_PrintPreviewOpens()
        Dim domain As Domain = OpenNew()
        Using New DialogCloser()
            ' The preview is modal: it is closed, once shown with its pages, as a user would close it.
            Dim shown As String = Nothing
            ' This Windows Forms timer ticks on the UI thread, so it still fires while the modal
            ' preview runs its own message loop.
            Dim closer As New Timer With {.Interval = 200}
            AddHandler closer.Tick, Sub()
                                        ' The preview is recognised as any visible form whose type
                                        ' name contains "Preview".
                                        Dim preview As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Visible AndAlso f.GetType().Name.Contains("Preview"))
                                        If preview IsNot Nothing Then
                                            shown = preview.GetType().Name
                                            preview.Close()
                                        End If
                                    End Sub
            Try
                closer.Start()
                Call New TreeReportBuilder(domain).CreateSettingsReport()
                ' CreateSettingsReport returns only after the preview is closed, so shown has been
                ' set by the tick by then.
                Assert.Equal("SettingsPrintPreview", shown)
            Finally
                closer.Dispose()
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' File > Print while connected: the preview opens, its header giving the device's application version and serial
    ''' number, which it reads from the live collection (Report.AddHeaderData).
    ''' </summary>
    <Fact>
    Public Sub Settings_PrintPreviewOpensConnected_ItsHeaderGivingTheDevicesInfo()
        ' The simulator is started with two extra key values, which are later expected in the
        ' report header as the serial number and the application version.
        Using sim As DeviceSimulator.Simulator = StartDevice("--value", "2147549225=" & Ascii("P0000042"), "--value", "2147549220=" & Ascii("1.02.03.00.1"))
            Dim domain As Domain = OpenNew()
            Dim csv As String = Path.GetTempFileName()
            Using closer As New DialogCloser(), timer As New Timer With {.Interval = 200}
                ' The preview is modal: once shown, its document is exported and it is closed.
                AddHandler timer.Tick, Sub()
                                           Dim preview = Application.OpenForms.OfType(Of SettingsPrintPreview)().FirstOrDefault(Function(f) f.Visible)
                                           If preview Is Nothing Then Return
                                           ' The timer is stopped first, so the export and the
                                           ' close run only once.
                                           timer.Stop()
                                           ' The preview's document is exported to CSV before the
                                           ' preview is closed, so the header can be read back as
                                           ' text.
                                           Flatten(preview).OfType(Of DevExpress.XtraPrinting.Control.PrintControl)().Single().PrintingSystem.ExportToCsv(csv)
                                           preview.Close()
                                       End Sub
                Try
                    Connect(domain, sim, closer)
                    ' The test waits for the serial number to be read live, so the header is built
                    ' from device data.
                    Assert.True(WaitFor(Function() domain.GetRTSettingValue("SerialNum") = "P0000042"), "no serial number read live")
                    timer.Start()
                    domain.ProcessShellCommand(ShellCommands.Command.Print)
                    Dim header As String = File.ReadAllText(csv)
                    ' The pattern allows one or more commas, the CSV cell separators, between each
                    ' label and its value.
                    Assert.Matches("Application Version :  ,+1\.02\.03", header)
                    Assert.Matches("Serial Number :  ,+P0000042", header)
                Finally
                    domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                    domain.MainView.Close()
                    File.Delete(csv)
                End Try
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Connects the domain to the simulator over TCP after the logic designer is ready. It asserts
    ''' success, using the dialog texts as the failure message, and returns the result.
    ''' </summary>
    Friend Shared Function Connect(domain As Domain, sim As DeviceSimulator.Simulator, closer As DialogCloser) As Boolean
        ' File > New opens the logic view, whose designer builds its diagram 500 ms after activation (BaslerIXSATROLogicLibrary2
        ' LogicDesignerController.ViewActivated); as a user does, the connection waits for it, so the jobs after it
        ' find the diagram built.
        Dim logic = domain.SettingControllers.Controllers.OfType(Of LogicController2)().First()
        Assert.True(WaitFor(Function() Find(Of Control)(logic, "uiDockPanel").Visible), "logic designer not ready")
        Dim device As DeviceDirectory = DeviceAt(sim)
        ' The device directory is set on the domain and also passed to CreateConnection.
        domain.SetDeviceDirectory(device)
        Dim connected As Boolean = DirectCast(domain, IDeviceConnection).CreateConnection(IConnection.ConnectionMethod.Tcp, device)
        ' Pump lets the messages queued by the connection run before the result is checked.
        Pump()
        Assert.True(connected, String.Join(" | ", closer.Texts))
        Return connected
    End Function

    <Fact>
    Public Sub Device_InfoReadAndSettingsDownloadedOnConnect()
        ' The device's serial number and phase VT ratio (150, big-endian Single) differ from the new file's.
        Using sim As DeviceSimulator.Simulator = StartDevice("--value", "2147549225=" & String.Concat(Text.Encoding.ASCII.GetBytes("P0000042").Select(Function(b) b.ToString("X2"))),
                                                            "--value", "500000004=43160000")
            Dim domain As Domain = OpenNew()
            ' Started with the shell's "testmode" argument: connecting asks whether to read all, and the closer says yes.
            domain.ProgramData.InTestMode = True
            Using closer As New DialogCloser()
                Try
                    Connect(domain, sim, closer)
                    ' Both values come from the device, which shows that connecting downloaded its
                    ' settings in place of the new file's.
                    Assert.Equal("P0000042", domain.GetSettingValue("SerialNum"))
                    Assert.Equal("150", domain.GetSettingValue("ThreePhaseBus1.PtPrimary"))
                Finally
                    domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                    domain.MainView.Close()
                End Try
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub Device_ConnectedAsTheDocumentOpens_ItsLogicLoadsAfter()
        ' Communications > New Connection > PCS-250 opens the document and connects at once (IXSATROPlusShell MainShell.LaunchPlugin),
        ' before the logic view's designer sets itself up (500 ms after its activation): the refresh after the read threw
        ' in LogicController2.RefreshLogicDiagram and the connection failed ("Failed to initialize connection with device").
        Using sim As DeviceSimulator.Simulator = StartDevice(), closer As New DialogCloser()
            ' This test connects straight after OpenNew, without Connect's wait for the designer,
            ' so the connection starts before the logic designer is set up.
            Dim domain As Domain = OpenNew()
            ' Started without the shell's "testmode" argument (test mode asks whether to read all first).
            domain.ProgramData.InTestMode = False
            Try
                Dim device As DeviceDirectory = DeviceAt(sim)
                domain.SetDeviceDirectory(device)
                ' The connection must succeed and show no message, even though the logic designer
                ' is not yet set up.
                Assert.True(DirectCast(domain, IDeviceConnection).CreateConnection(IConnection.ConnectionMethod.Tcp, device), String.Join(" | ", closer.Texts))
                Assert.Empty(closer.Texts)
                Dim logic = domain.SettingControllers.Controllers.OfType(Of LogicController2)().First()
                ' The designer must still finish setting itself up after the connection.
                Assert.True(WaitFor(Function() Find(Of Control)(logic, "uiDockPanel").Visible), "logic designer not set up")
            Finally
                ' Test mode is switched back on whatever the outcome.
                domain.ProgramData.InTestMode = True
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Device_SettingsUploaded()
        Using sim As DeviceSimulator.Simulator = StartDevice()
            Dim domain As Domain = OpenNew()
            Using closer As New DialogCloser()
                Try
                    Connect(domain, sim, closer)
                    domain.SaveSetting("ThreePhaseBus1.PtPrimary", "120")
                    domain.ProcessShellCommand(ShellCommands.Command.CommUploadSettings)
                    Pump()
                    ' The simulator stores the value big-endian, so the bytes are reversed before
                    ' BitConverter reads them in little-endian order: 120 arrives as 120.0F.
                    Assert.Equal(120.0F, BitConverter.ToSingle(sim.Device.GetValue(500000004UI).Reverse().ToArray(), 0))
                    ' SaveCount of 1 shows the upload made the device save its settings once.
                    Assert.Equal(1, sim.Device.SaveCount)
                Finally
                    domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                    domain.MainView.Close()
                End Try
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub Device_LiveMetering_ItsCustomReadTakesTheLiveSettingGroupMode()
        ' The custom read asks for the status bitmap and the setting group mode together; the stand-in knows the bitmap
        ' from the database's live defaults (it answered INVALID KEY, and the read failed on every poll).
        Using sim As DeviceSimulator.Simulator = StartDevice("--value", "330000000=01")
            Dim domain As Domain = OpenNew()
            Using closer As New DialogCloser()
                Try
                    Connect(domain, sim, closer)
                    ' The live setting group mode must arrive, which happens only if the combined
                    ' custom read succeeds. The failure message shows the last value read.
                    Assert.True(WaitFor(Function() domain.GetRTSettingValue("SettingsGroup.Mode") = "1"), "mode: " & domain.GetRTSettingValue("SettingsGroup.Mode"))
                Finally
                    domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                    domain.MainView.Close()
                End Try
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub Device_LiveMetering_ShownOnTheInverterOperationScreen()
        ' The inverter's active power in the metering punts (the stand-in's changing readings).
        Using sim As DeviceSimulator.Simulator = StartDevice("--meter-key", "700600001")
            Dim domain As Domain = OpenNew()
            Using closer As New DialogCloser()
                Try
                    Connect(domain, sim, closer)
                    ' Val returns 0 for empty or non-numeric text, so only a real positive reading
                    ' ends the wait.
                    Assert.True(WaitFor(Function() Val(domain.GetRTSettingValue("MeterPviOperationView.ActivePower")) > 0), "no live value")
                    Dim item = domain.Dac.MeteringTreeView.Values.Single(Function(t) t.TreeNodeName = "Inverter Operation")
                    ' The Inverter Operation meter is built from its metering tree entry and must
                    ' be a MeterPviOperationController.
                    Dim meter = DirectCast(domain.CreateController(item.ControllerName, TreeViewCollection.TreeViewLoadType.Metering), BaseMeterController)
                    Assert.IsType(Of MeterPviOperationController)(meter)
                    meter.Initialize(domain, item.ViewNameSuffix, item.TreeNodeName, item.ViewName, item.ControllerName)
                    DirectCast(meter.View, Form).Show()
                    Try
                        Dim shown = Find(Of Basler.IXSATRO.CustomControls.BaslerMeterValue)(meter, "ActivePower")
                        ' The value shown on the screen must also become positive, not just the
                        ' value in the live settings.
                        Assert.True(WaitFor(Function() Val(shown.Value) > 0), "shown: " & shown.Value)
                    Finally
                        ' The meter view is closed before the connection is closed, whether or not
                        ' the assertion passed.
                        DirectCast(meter.View, Form).Close()
                    End Try
                Finally
                    domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                    domain.MainView.Close()
                End Try
            End Using
        End Using
    End Sub

End Class
