Imports System.IO
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.Communications

''' <summary>
''' The DECS-150's jobs, each through the plug-in's own domain, rules and controllers as the shell starts them
''' (Startup.Initialize / ShowChildForm = File > New), on the database the build made and, for the device jobs,
''' the device stand-in on 127.0.0.1 started from that database.
''' </summary>
Public Class JobTests

    <Fact>
    Public Sub FileNew_OpensMainWindowWithItsSettingsTree_AndEachScreenAndMeter()
        ' OpenNew already answers start-up messages. The closer below collects only what the
        ' screens raise, and the test expects none.
        Dim domain As Domain = OpenNew()
        Using closer As New DialogCloser()
            Try
                Dim tree As TreeView = SettingsTree(domain)
                Assert.Equal({"General Settings", "System Parameters", "Operating Settings", "Protection", "Programmable Logic"},
                             tree.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).ToArray())
                ' Only leaves open screens; branch nodes just group them.
                For Each leaf As TreeNode In AllNodes(tree.Nodes).Where(Function(n) n.Nodes.Count = 0).ToList()
                    Dim controller = OpenScreen(domain, leaf.Text)
                    DirectCast(controller.View, Form).Close()
                Next
                ' Entries with an empty view name have no screen to open and are skipped.
                For Each meter In domain.Dac.MeteringTreeView.Values.Where(Function(t) t.ViewName <> "").ToList()
                    DirectCast(OpenMeter(domain, meter.TreeNodeName).View, Form).Close()
                Next
                Assert.Empty(closer.Texts)
            Finally
                ' Closed in Finally so a failed open does not leave the main window behind.
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub StyleNumber_ChosenCtSecondarySetsTheRatioAndTheStyleNumber()
        Using New DialogCloser()
            Dim domain As Domain = StartDomain()
            Dim controller = OpenScreen(domain, "Style Number")
            Dim ct As StyleOptionComboBox = DirectCast(controller.View, Control).Controls.Find("CT_1", True).OfType(Of StyleOptionComboBox)().Single()
            ' The combo's items are matched by their text.
            ct.SelectedItem = ct.Items.Cast(Of Object)().First(Function(i) i.ToString() = "1")
            Pump()
            Assert.Equal("1", domain.GetSettingValue("GenCurrConfig.Ratio Secondary"))
            ' The default style reads DECS-150-5PAUA2B2S. Picking CT secondary 1 turns the 5 after
            ' "DECS-150-" into 1.
            Assert.Equal("DECS-150-1PAUA2B2S", domain.GetSettingValue("StyleNumber.StyleNumber"))
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub RatedData_ShowsTheDerivedCurrentAndPowers()
        Using New DialogCloser()
            Dim domain As Domain = StartDomain()
            Dim controller = OpenScreen(domain, "Rated Data")
            Assert.IsType(Of RatedDataController)(controller)
            ' 100 kVA, PF 0.8 at 480 V: 120.3 A, 80 kW, 60 kvar.
            Assert.Equal("120.3", Find(Of NumericTextBoxAndLabel)(controller, "GenDataCurrent").Text)
            Assert.Equal("80.0", Find(Of NumericTextBoxAndLabel)(controller, "GenDataRealPower").Text)
            Assert.Equal("60.0", Find(Of NumericTextBoxAndLabel)(controller, "GenDataReactivePower").Text)
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub Regulation_SetpointRangesFollowTheRatingAndLimits()
        Using New DialogCloser()
            Dim domain As Domain = StartDomain()
            Dim controller = OpenScreen(domain, "AVR/FCR/FVR")
            Assert.IsType(Of AVRFCRFVRController)(controller)
            ' AVR 70 % to 110 % of 480 V; FCR 0 % to 120 % of the 3 A field current.
            Dim avr = Find(Of NumericTextBoxAndLabel)(controller, "AVRSettingsSetpoint")
            ' 480 * 0.7 = 336 and 480 * 1.1 = 528.
            Assert.Equal(336.0, CDbl(avr.DeviceNumMin))
            Assert.Equal(528.0, CDbl(avr.DeviceNumMax))
            Dim fcr = Find(Of NumericTextBoxAndLabel)(controller, "FCRPreposition2Setpoint")
            Assert.Equal(0.0, CDbl(fcr.DeviceNumMin))
            ' 3 * 1.2 = 3.6 is compared to 6 decimals because the product is a floating-point
            ' value.
            Assert.Equal(3.6, CDbl(fcr.DeviceNumMax), 6)
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub AfGains_RecommendedKa_AndAPresetLocksTheGains()
        Using New DialogCloser()
            Dim domain As Domain = StartDomain()
            ' Test mode (the ProgramData default) keeps every control enabled.
            domain.ProgramData.InTestMode = False
            Dim controller = OpenScreen(domain, "AF Gains")
            ' No-load field voltage 10 V, power input 20 V: Ka = 10 / (1.35 * 20) = 0.37037.
            Assert.Equal(10 / 27, CDbl(Find(Of NumericTextBoxAndLabel)(controller, "AVRPriRecommendedKa").DeviceData), 5)
            ' It stands beside its Ka, not over it.
            Assert.False(Find(Of Control)(controller, "AVRPriKa").Bounds.IntersectsWith(Find(Of Control)(controller, "AVRPriRecommendedKa").Bounds))
            ' Custom (the last option) leaves the gains editable; a preset writes its gains and locks them.
            Assert.True(Find(Of Control)(controller, "AVRPriKp").Enabled)
            ' Index 1 is a preset. Its fixed gains are written to the settings and the gain fields
            ' are locked.
            Find(Of BaslerComboBoxAndLabel)(controller, "PIDPriGain").SelectedIndex = 1
            Pump()
            Assert.Equal("66.5", domain.GetSettingValue("DecsGains.AvrKpPri"))
            Assert.Equal("8.75", domain.GetSettingValue("DecsGains.AvrKdPri"))
            Assert.False(Find(Of Control)(controller, "AVRPriKp").Enabled)
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub TransientBoost_SettingsEditableOnlyWhileEnabled()
        Using New DialogCloser()
            Dim domain As Domain = StartDomain()
            domain.ProgramData.InTestMode = False
            Dim controller = OpenScreen(domain, "Transient Boost")
            ' Boost is off by default, so its settings start disabled.
            Assert.False(Find(Of Control)(controller, "TransientBoostFaultCurrent").Enabled)
            Dim enable As CheckBox = Find(Of CheckBox)(controller, "TransientEnable")
            ' Click is the test helper's user-style click; it turns boost on.
            Click(enable)
            Assert.Equal("1", domain.GetSettingValue("TransientBoost.Enable"))
            Assert.True(Find(Of Control)(controller, "TransientBoostFaultCurrent").Enabled)
            Assert.True(Find(Of Control)(controller, "TransientBoostVoltSetLevel").Enabled)
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub Takeover_HighLevelIsBoundTo248TimesThePickup()
        Using New DialogCloser()
            Dim domain As Domain = StartDomain()
            Dim controller = OpenScreen(domain, "Takeover")
            Dim high = Find(Of NumericTextBoxAndLabel)(controller, "uiPriOffHighLevel")
            ' Pickup (low level) 3 A: the high level may go from 3 A to 3 * 2.48 = 7.44 A.
            Assert.Equal("3", high.DeviceNumMin)
            Assert.Equal("7.44", high.DeviceNumMax)
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub Takeover_InverseResetCurveEndsAtItsLastMultiple()
        Using New DialogCloser()
            Dim domain As Domain = StartDomain()
            Dim controller = OpenScreen(domain, "Takeover")
            Find(Of BaslerComboBoxAndLabel)(controller, "uiPriOffResetMethod").SelectedIndex = TakeoverController.ResetType.Inverse
            Find(Of RadioButton)(controller, "uiDisplayReset").PerformClick()
            ' The curve is redrawn only once the queued messages run.
            Pump()
            ' Multiples 0 to 0.99 in steps of 0.01, with no point back at the origin.
            Dim points As ZedGraph.IPointList = Find(Of ZedGraph.ZedGraphControl)(controller, "ZedGraph").GraphPane.CurveList(0).Points
            ' Multiples 0.00 to 0.99 in steps of 0.01 give 100 points.
            Assert.Equal(100, points.Count)
            Assert.InRange(points(points.Count - 1).X, 0.98, 1.0)
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub FieldOvercurrent_CurveFollowsTheTimingModeOfTheShownGroup()
        Using New DialogCloser()
            Dim domain As Domain = StartDomain()
            Dim controller = OpenScreen(domain, "Field Overcurrent")
            Dim graph As ZedGraph.ZedGraphControl = Find(Of ZedGraph.ZedGraphControl)(controller, "CurveZedgraph")
            ' Secondary is definite with a 10 s delay: a flat line.
            Find(Of RadioButton)(controller, "CurveDisplaySecondary").PerformClick()
            Pump()
            Dim points As ZedGraph.IPointList = graph.GraphPane.CurveList(0).Points
            ' A definite-time curve is drawn as just its two end points, both at the delay.
            Assert.Equal(2, points.Count)
            Assert.Equal(10.0, points(0).Y)
            Assert.Equal(10.0, points(1).Y)
            ' Primary is inverse with time dial 1: at 1.03 x pickup -95.908 / (-17.165 + sqrt(490.864 - 191.816 * 1.03)).
            Find(Of RadioButton)(controller, "CurveDisplayPrimary").PerformClick()
            Pump()
            points = graph.GraphPane.CurveList(0).Points
            Assert.True(points.Count > 2)
            ' At 1.03 x pickup the root comes to about 17.1258, so the denominator is only about
            ' -0.0392 and the time about 2448 s. A ratio within 0.1 % is checked, so the tolerance
            ' scales with that large value.
            Assert.InRange(points(0).Y / (-95.908 / (-17.165 + Math.Sqrt(490.864 - 191.816 * 1.03))), 0.999, 1.001)
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub UelCurve_PrimaryIsTheInternalCurve_SecondaryTheCustomPoints()
        Using New DialogCloser()
            Dim domain As Domain = StartDomain()
            Dim primary = OpenScreen(domain, "UEL Custom Curve")
            ' The combo's index is the CurveType value.
            Assert.Equal(UELCustomCurveController.CurveType.Internal, CType(Find(Of ComboBox)(primary, "uiCurveSelection").SelectedIndex, UELCustomCurveController.CurveType))
            Assert.Equal("50", Find(Of NumericTextBoxAndLabel)(primary, "uiKVar").Text)
            ' The internal curve from 50 kvar at 100 kVA: at 100 kW (r = 1) the limit is 50 * (1 - 0.49) = 25.5 kvar.
            Dim curve = DirectCast(primary.View, ICustomCurveView).ZedGraphControl.GraphPane.CurveList(0)
            ' The rated point is found by X with a tolerance, not an exact floating-point compare.
            Dim atRated = Enumerable.Range(0, curve.Points.Count).Select(Function(i) curve.Points(i)).First(Function(p) Math.Abs(p.X - 100) < 0.001)
            Assert.Equal(25.5, atRated.Y, 3)
            ' Untouched, its Save Curve is off and it passes the validation of a closing form unchanged.
            Assert.False(DirectCast(primary.View, ICustomCurveView).SaveCurveButton.Enabled)
            ' ValidateChildren runs the checks a closing form runs; true means nothing refused
            ' them.
            Assert.True(DirectCast(primary.View, Form).ValidateChildren())
            Assert.False(primary.IsDirty)
            DirectCast(primary.View, Form).Close()

            Dim secondary = OpenScreen(domain, "UEL Custom Curve 2")
            Assert.Equal(UELCustomCurveController.CurveType.Custom, CType(Find(Of ComboBox)(secondary, "uiCurveSelection").SelectedIndex, UELCustomCurveController.CurveType))
            curve = DirectCast(secondary.View, ICustomCurveView).ZedGraphControl.GraphPane.CurveList(0)
            ' Each point as X:Y, the custom curve's five default points.
            Assert.Equal({"0:40", "25:38", "50:33", "75:25", "100:15"},
                         Enumerable.Range(0, curve.Points.Count).Select(Function(i) curve.Points(i).X & ":" & curve.Points(i).Y).ToArray())
            ' In custom mode the kvar input is off, since the points set the curve.
            Assert.False(Find(Of NumericTextBoxAndLabel)(secondary, "uiKVar").Enabled)
            ' As the main window marks it on its first activation: untouched it stays unchanged; point 2 typed as 10 kW is taken.
            secondary.Initialized = True
            Dim form = DirectCast(secondary.View, Form)
            Assert.True(form.ValidateChildren())
            Assert.False(secondary.IsDirty)
            Dim grid As DataGridView = Find(Of DataGridView)(secondary, "uiDataGrid")
            ' The cell is made current before the value is written, and moving to row 2 afterwards
            ' leaves it. Leaving the cell is what makes the screen take the typed value.
            grid.CurrentCell = grid.Rows(1).Cells(1)
            DirectCast(secondary.View, ICustomCurveView).CurveDataTable.Rows(1)(1) = "10"
            grid.CurrentCell = grid.Rows(2).Cells(1)
            ' A visible message label would mean the value was refused.
            Assert.False(DirectCast(secondary.View, ICustomCurveView).MessageLabel.Visible)
            Assert.Equal(10.0, DirectCast(secondary.View, ICustomCurveView).ZedGraphControl.GraphPane.CurveList(0).Points(1).X)
            ' Point 2 typed as 1000 kW and left by the Down key: the grid moves on and shows the point held at 150 (1.5 x 100 kVA).
            grid.CurrentCell = grid.Rows(1).Cells(1)
            DirectCast(secondary.View, ICustomCurveView).CurveDataTable.Rows(1)(1) = "1000"
            ' The grid's key handling is not public, so reflection delivers a Down key without
            ' real keyboard input.
            GetType(DataGridView).GetMethod("ProcessDataGridViewKey", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(grid, {New KeyEventArgs(Keys.Down)})
            ' The move to row 2 still happens although the value is changed.
            Assert.Equal(2, grid.CurrentCell.RowIndex)
            Assert.Equal("150", DirectCast(secondary.View, ICustomCurveView).CurveDataTable.Rows(1)(1).ToString())
            form.Close()
        End Using
    End Sub

    <Fact>
    Public Sub UelCurve_PointsOutOfOrder_SavedInOrderOnceTheUserAgrees()
        Using New DialogCloser()
            Dim domain As Domain = StartDomain()
            Dim secondary = OpenScreen(domain, "UEL Custom Curve 2")
            secondary.Initialized = True
            ' Point 2 typed as 60 kW, past point 3 (50 kW); Save Curve asks to order the points and is answered Yes.
            Dim grid As DataGridView = Find(Of DataGridView)(secondary, "uiDataGrid")
            grid.CurrentCell = grid.Rows(1).Cells(1)
            ' The points become X = 0, 60, 50, 75, 100, so point 2 now lies past point 3.
            DirectCast(secondary.View, ICustomCurveView).CurveDataTable.Rows(1)(1) = "60"
            grid.CurrentCell = grid.Rows(2).Cells(1)
            ' The closer answers the ordering question.
            DirectCast(secondary, UELCustomCurveController).Save()
            ' The saved X values are the typed ones sorted: 25 replaced by 60 gives 0, 50, 60, 75,
            ' 100.
            Assert.Equal({0.0, 50.0, 60.0, 75.0, 100.0},
                         Enumerable.Range(1, 5).Select(Function(i) CDbl(domain.GetSettingValue("DecsLimiters.UelSecCurveX" & i))).ToArray())
            DirectCast(secondary.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub UelCurve_NewFile_SwitchedToCustom_ShowsItsPoints()
        Using New DialogCloser()
            Dim primary = OpenScreen(StartDomain(), "UEL Custom Curve")
            ' The main window marks a screen it opened as initialized (BaseMainMDIViewController.ViewActivated_Handler).
            primary.Initialized = True
            Find(Of ComboBox)(primary, "uiCurveSelection").SelectedIndex = UELCustomCurveController.CurveType.Custom
            ' The custom table holds five points even on a new file.
            Assert.Equal(5, DirectCast(primary.View, ICustomCurveView).CurveDataTable.Rows.Count)
            DirectCast(primary.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub Settings_SavedExportedAndReopened()
        ' A fresh folder per run, named by a GUID with no dashes, keeps runs apart.
        Dim folder As String = Path.Combine(Path.GetTempPath(), "decs150-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Dim file As String = Path.Combine(folder, "decs.bstx")
        Try
            Using New DialogCloser()
                Dim domain As Domain = StartDomain()
                domain.SaveSetting("GenBusConfig.RatedKVA", "250")
                ' The target path is set before the save writes it.
                domain.Dac.SettingsFileData.SettingsFileInfo.SetupSaveFile(file, False)
                Assert.True(ShellCommands.SaveSettingsFile(domain.Dac.SettingsFileData, domain.ProgramData.DataFileVersion))

                Dim csv As String = Path.Combine(folder, "decs.csv")
                Assert.True(domain.ExportToFileCommand(csv, True))
                ' Each exported line is key,value; the saved 250 must appear.
                Assert.Contains("GenBusConfig.RatedKVA,250", System.IO.File.ReadAllLines(csv))

                Dim reopened As New DataFile()
                ' The failure message is the data file's own error text.
                Assert.True(reopened.OpenDataFile(file, DataFileInfo.DataFileDataType.Settings, "DECS-150"), reopened.ErrorMessage)
                ' The StartDomain overload starts from the reopened file instead of the database
                ' defaults.
                Dim again As Domain = StartDomain(reopened)
                Assert.Equal("250", again.GetSettingValue("GenBusConfig.RatedKVA"))
            End Using
        Finally
            ' Deletes the folder and everything in it, even if an assert failed.
            Directory.Delete(folder, True)
        End Try
    End Sub

    <Fact>
    Public Sub Settings_PrintPreviewOpens()
        Dim domain As Domain = OpenNew()
        Using New DialogCloser()
            ' The preview is modal: it is closed, once shown, as a user would close it.
            Dim shown As String = Nothing
            ' A Windows Forms timer, so its ticks run on the UI thread while the modal preview's
            ' message loop is running.
            Dim closer As New Timer With {.Interval = 200}
            AddHandler closer.Tick, Sub()
                                        ' Only a visible form whose type name contains "Preview"
                                        ' counts.
                                        Dim preview As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Visible AndAlso f.GetType().Name.Contains("Preview"))
                                        If preview IsNot Nothing Then
                                            shown = preview.GetType().Name
                                            preview.Close()
                                        End If
                                    End Sub
            Try
                closer.Start()
                ' Returns only once the timer has closed the preview, so the assert below sees the
                ' name it recorded.
                Call New TreeReportBuilder(domain).CreateSettingsReport()
                Assert.Equal("SettingsPrintPreview", shown)
            Finally
                closer.Dispose()
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Device_InfoReadOnConnect_MeteringShown_SettingsUploaded()
        ' Generator Vab in the metering punts (the stand-in's changing readings).
        Using sim = StartDevice("--value", "2147549225=" & Ascii("D0000042"), "--meter-key", "300000000"), closer As New DialogCloser()
            Dim domain As Domain = StartDomain()
            ' Connecting reads the device info and downloads all settings.
            Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
            Assert.Equal("D0000042", domain.GetSettingValue("SerialNum"))

            Assert.True(WaitFor(Function() Val(domain.GetRTSettingValue("GenMetering.Vab")) > 0), "no live value")
            Dim meter = OpenMeter(domain, "Generator Primary")
            Dim shown As BaslerMeterValue = Find(Of BaslerMeterValue)(meter, "GenVab")
            ' Val turns the shown text into a number; anything that is not numeric reads as 0.
            Assert.True(WaitFor(Function() Val(shown.Value) > 0), "shown: " & shown.Value)
            DirectCast(meter.View, Form).Close()

            domain.SaveSetting("GenBusConfig.RatedKVA", "125")
            domain.ProcessShellCommand(ShellCommands.Command.CommUploadSettings)
            Pump()
            ' A Single goes to the device most significant byte first.
            Assert.Equal(BitConverter.GetBytes(125.0F).Reverse().ToArray(), sim.Device.GetValue(505000002UI))
            ' Exactly one save reached the device, so the upload did not save twice.
            Assert.Equal(1, sim.Device.SaveCount)
            domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
        End Using
    End Sub

    ''' <summary>
    ''' In edit mode the object editor (Ctrl+Alt+E on a screen) adds a new object to the device database the build
    ''' made (here a copy): the save writes every column the editor has, and the next start reads the object.
    ''' </summary>
    <Fact>
    Public Sub ObjectEditor_AddsANewObjectToTheDeviceDatabase()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "decs150-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        ' The object is added to a copy, so the database the build made is left as it was.
        File.Copy(Path.Combine(DataFolder, "DECS-150.dat"), Path.Combine(folder, "DECS-150.dat"))
        Try
            Using closer As New DialogCloser()
                Dim startup As New Startup
                startup.Initialize(Nothing, "DECS", "DECS-150")
                Dim domain As Domain = DirectCast(startup.Domain, Domain)
                domain.DefaultDatabasePath = folder
                ' In edit mode the database itself is opened, not a copy.
                domain.ProgramData.InEditMode = True
                domain.BaseStartup()
                Dim editor As Form = Nothing
                ' When the editor appears, BeginInvoke queues the save click and the close to run
                ' after ShowDialog has started.
                closer.Handle("ObjectEditorView", Sub(f)
                                                      editor = f
                                                      f.BeginInvoke(Sub()
                                                                        Find(Of Button)(f, "uiSaveButton").PerformClick()
                                                                        f.Close()
                                                                    End Sub)
                                                  End Sub)
                ' Opens the editor modally; it returns after the queued close.
                Call New ObjectEditorController(domain).Initialize(False, "DeviceInfoView_:NewObject")
                ' A dialog closed after ShowDialog is not disposed; left to the finalizer, Mono's drawing fails at unload.
                editor.Dispose()
                ' Exactly one message, the one confirming the new entry, and no other dialog.
                Assert.True(closer.Texts.Count = 1 AndAlso closer.Texts(0).Contains("create the new entry"), String.Join(" | ", closer.Texts))

                ' A new Startup reads the folder again, proving the object was written to disk and
                ' is not just held in memory.
                Dim again As New Startup
                again.Initialize(Nothing, "DECS", "DECS-150")
                Dim reopened As Domain = DirectCast(again.Domain, Domain)
                reopened.DefaultDatabasePath = folder
                reopened.BaseStartup()
                Assert.True(reopened.Dac.ScreenObjects.ObjectDefinitions.ContainsKey("DeviceInfoView_:NewObject"))
            End Using
        Finally
            Directory.Delete(folder, True)
        End Try
    End Sub

End Class

''' <summary>The DECS-150 connected over USB: the USB driver stand-in hands the transfers on to the device stand-in.</summary>
Public Class UsbConnectionTests

    <Fact>
    Public Sub UsbConnection_ReachesTheDeviceStandIn_MetersRegistered_SettingsUploaded()
        Using sim = StartDevice("--value", "2147549225=" & Ascii("D0000043"), "--meter-key", "300000000"), closer As New DialogCloser()
            ' The USB driver stand-in offers one device, which hands its transfers on to the device stand-in named here.
            Environment.SetEnvironmentVariable(USBIOCOMInterOp.DeviceLinkStandIn.AddressVariable, "127.0.0.1:" & sim.Server.Port)
            Try
                ' StartDomain gives no main window; the USB link alone is under test.
                Dim domain As Domain = StartDomain()
                Dim device As DeviceDirectory = DeviceAt(sim)
                device.DefaultConnectMethod = IConnection.ConnectionMethod.USB
                domain.SetDeviceDirectory(device)
                Assert.True(DirectCast(domain, IDeviceConnection).CreateConnection(IConnection.ConnectionMethod.USB, device), String.Join(" | ", closer.Texts))
                Assert.Equal("D0000043", domain.GetSettingValue("SerialNum"))
                ' As the main window turns live mode on once the connect's download is done; the DECS-150 only sends in it.
                domain.IsLiveMode = True

                ' Over USB a meter screen registers its keys with the device (fast metering, 6002401xx); the punts then
                ' bring its live values (shown outside a dock pane, the screen itself is filled only when it opens).
                Dim meter = OpenMeter(domain, "Generator Primary")
                Assert.True(WaitFor(Function() Val(domain.GetRTSettingValue("GenMetering.Vab")) > 0), "no live value")
                DirectCast(meter.View, Form).Close()

                domain.SaveSetting("GenBusConfig.RatedKVA", "150")
                domain.ProcessShellCommand(ShellCommands.Command.CommUploadSettings)
                Pump()
                ' 150.0 is &H43160000, sent as 43 16 00 00.
                Assert.Equal(BitConverter.GetBytes(150.0F).Reverse().ToArray(), sim.Device.GetValue(505000002UI))
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                Assert.False(domain.IsConnected)
                ' A failed meter registration would have shown a message with this text.
                Assert.DoesNotContain(closer.Texts, Function(text) text.Contains("Unable to register"))
            Finally
                Environment.SetEnvironmentVariable(USBIOCOMInterOp.DeviceLinkStandIn.AddressVariable, Nothing)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub UsbConnection_RatedDataOpen_LeavingTheCalculatedCurrent_UploadDisconnectAndConnectAgain()
        Using sim = StartDevice(), closer As New DialogCloser()
            Environment.SetEnvironmentVariable(USBIOCOMInterOp.DeviceLinkStandIn.AddressVariable, "127.0.0.1:" & sim.Server.Port)
            ' OpenNew is used because OpenNewView needs the main window.
            Dim domain As Domain = OpenNew()
            Try
                Dim device As DeviceDirectory = DeviceAt(sim)
                device.DefaultConnectMethod = IConnection.ConnectionMethod.USB
                domain.SetDeviceDirectory(device)
                Assert.True(DirectCast(domain, IDeviceConnection).CreateConnection(IConnection.ConnectionMethod.USB, device), String.Join(" | ", closer.Texts))
                ' Rated Data from the settings tree; the user clicks into Generator Rated Current (calculated), then into kVA.
                Dim main = DirectCast(GetType(BaseDomain).GetProperty("MainMDIViewController", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(domain), BaseMainMDIViewController)
                ' Opens the screen through the main window's tree address, so it becomes the
                ' domain's active view.
                main.OpenNewView("2.1", TreeViewCollection.TreeViewLoadType.Settings)
                Pump()
                Dim current = Find(Of NumericTextBoxAndLabel)(DirectCast(domain.ActiveView, Control), "GenDataCurrent")
                ' The kVA field's inner text box, which is what takes focus.
                Dim kva = Find(Of TextBox)(Find(Of NumericTextBoxAndLabel)(DirectCast(domain.ActiveView, Control), "GenDataRating"), "uiTextBox")
                Assert.True(Find(Of TextBox)(current, "uiTextBox").Focus())
                Pump()
                ' Focus returns False when validation of the field being left cancels the move. A
                ' refusal here means leaving the calculated current was blocked.
                Assert.True(kva.Focus(), "leaving Generator Rated Current (" & current.Text & ") was refused")
                Pump()
                domain.ProcessShellCommand(ShellCommands.Command.CommUploadSettings)
                Pump()
                ' One save on the device shows the upload completed with the screen open.
                Assert.Equal(1, sim.Device.SaveCount)
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                Assert.False(domain.IsConnected)
                ' A second connect after the close must succeed on the same device entry.
                Assert.True(DirectCast(domain, IDeviceConnection).CreateConnection(IConnection.ConnectionMethod.USB, device), String.Join(" | ", closer.Texts))
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
            Finally
                domain.MainView.Close()
                Environment.SetEnvironmentVariable(USBIOCOMInterOp.DeviceLinkStandIn.AddressVariable, Nothing)
            End Try
        End Using
    End Sub

End Class

''' <summary>The rules the regulation and limiter screens rest on (Domain IRegulation, style gates, USB-power-only mode).</summary>
Public Class RuleTests

    <Fact>
    Public Sub RatedData_GivesGeneratorAndFieldRatings()
        Dim domain As Domain = StartDomain()
        Using New DialogCloser()
            ' 100 kVA at 480 V: 100000 / (480 * sqrt 3) = 120.28 A.
            Assert.Equal(120.28, domain.GetRatedCurrent(IRegulation.RatingType.Generator), 2)
            ' The field ratings come from the database defaults: 3 A and 50 V.
            Assert.Equal(3.0, domain.GetRatedCurrent(IRegulation.RatingType.Field))
            Assert.Equal(50.0, domain.GetRatedVoltage(IRegulation.RatingType.Field))
            Assert.Equal(480.0, domain.GetRatedVoltage(IRegulation.RatingType.Generator))
            domain.SaveSetting("GenBusConfig.RatedKVA", "200")
            ' Doubling the kVA doubles the current: 2 * 120.28 = 240.56.
            Assert.Equal(240.56, domain.GetRatedCurrent(IRegulation.RatingType.Generator), 2)
        End Using
    End Sub

    <Fact>
    Public Sub SetpointRange_FollowsTheRatingAndClampsTheSetpoint()
        Dim domain As Domain = StartDomain()
        Using New DialogCloser()
            ' AVR limits 70 % to 110 % of 480 V: 336 V to 528 V.
            domain.SaveSettingByKey(AppCommonKeys.AVRSetpoint, "600")
            domain.UpdateSetpointRangeByKey(AppCommonKeys.AVRSetpoint, AppCommonKeys.RatedOutputVoltage,
                                            AppCommonKeys.AVRSetpointMinLimit, AppCommonKeys.AVRSetpointMaxLimit)
            ' 600 is above 480 * 1.1 = 528, so the setpoint is clamped down to 528.
            Assert.Equal(528.0, CDbl(domain.GetSettingValueByKey(AppCommonKeys.AVRSetpoint)))
            domain.SaveSettingByKey(AppCommonKeys.AVRSetpoint, "100")
            domain.UpdateSetpointRangeByKey(AppCommonKeys.AVRSetpoint, AppCommonKeys.RatedOutputVoltage,
                                            AppCommonKeys.AVRSetpointMinLimit, AppCommonKeys.AVRSetpointMaxLimit)
            ' 100 is below 480 * 0.7 = 336, so it is raised to 336.
            Assert.Equal(336.0, CDbl(domain.GetSettingValueByKey(AppCommonKeys.AVRSetpoint)))
        End Using
    End Sub

    <Fact>
    Public Sub StyleGates_SecondRegulatorPowerUsbRtd_AndCurrentOutput()
        Dim domain As Domain = StartDomain()
        Using New DialogCloser()
            ' Default style DECS-150-5PAUA2B2S: protection A, controls P, USB power 2, RTD 2, standard output S.
            Assert.True(domain.IsFunctionDisabledbyStyle(FunctionListEnum.SecondAutoRegulation))
            Assert.False(domain.IsFunctionDisabledbyStyle(FunctionListEnum.SecondStageRegulation))
            Assert.False(domain.IsFunctionDisabledbyStyle(FunctionListEnum.Power))
            Assert.False(domain.IsFunctionDisabledbyStyle(FunctionListEnum.USB))
            Assert.False(domain.IsFunctionDisabledbyStyle(FunctionListEnum.RTD))
            Assert.Equal(IDECS_150.CurrentOutputType.S, domain.CurrentOutput)

            ' Changing these style positions flips every gate checked above and switches the
            ' current output to R.
            domain.SaveSetting("StyleNumber.Protection", "N")
            domain.SaveSetting("StyleNumber.Controls", "N")
            domain.SaveSetting("StyleNumber.Option6", "1")
            domain.SaveSetting("StyleNumber.Option8", "1")
            domain.SaveSetting("StyleNumber.Option9", "R")
            Assert.False(domain.IsFunctionDisabledbyStyle(FunctionListEnum.SecondAutoRegulation))
            Assert.True(domain.IsFunctionDisabledbyStyle(FunctionListEnum.SecondStageRegulation))
            Assert.True(domain.IsFunctionDisabledbyStyle(FunctionListEnum.Power))
            Assert.True(domain.IsFunctionDisabledbyStyle(FunctionListEnum.USB))
            Assert.True(domain.IsFunctionDisabledbyStyle(FunctionListEnum.RTD))
            Assert.Equal(IDECS_150.CurrentOutputType.R, domain.CurrentOutput)
        End Using
    End Sub

    <Fact>
    Public Sub UsbPowerOnlyMode_IsReadFromTheDeviceOnConnect()
        ' The device reports USB-power-only mode (key 600191302 = 1).
        Using sim = StartDevice("--value", "600191302=01"), closer As New DialogCloser()
            Dim domain As Domain = StartDomain()
            domain.UsbPowerMode = True
            ' Offline the device cannot be in USB-power-only mode.
            Assert.False(domain.DeviceInUsbPowerMode())
            domain.UsbPowerMode = False
            ' The flag is cleared first, so a true value after the connect can only come from the
            ' device's key.
            Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
            Assert.True(domain.UsbPowerMode)
            Assert.True(domain.DeviceInUsbPowerMode())
            domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
            ' Once disconnected, the device is no longer reported in power-only mode.
            Assert.False(domain.DeviceInUsbPowerMode())
        End Using
    End Sub

End Class
