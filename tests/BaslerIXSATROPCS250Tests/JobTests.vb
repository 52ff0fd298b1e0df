Imports System.IO
Imports Basler.IXSATRO.Communications

''' <summary>
''' The PCS-250's jobs, each through the plug-in's own domain, rules and controllers as the shell starts them
''' (Startup.Initialize / ShowChildForm = File > New), on the database the build made and, for the device job,
''' the device stand-in on 127.0.0.1.
''' </summary>
Public Class JobTests

    <Fact>
    Public Sub FileNew_OpensMainWindowWithItsSettingsTree_AndEachScreen()
        Dim domain As Domain = OpenNew()
        Using closer As New DialogCloser()
            Try
                Dim tree As TreeView = SettingsTree(domain)
                Assert.Equal({"Operation", "General Settings", "System Parameters", "Protection", "Control", "Inverter", "Summaries"},
                             tree.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).ToArray())
                For Each leaf As TreeNode In AllNodes(tree.Nodes).Where(Function(n) n.Nodes.Count = 0).ToList()
                    tree.SelectedNode = leaf
                    Pump(100)
                    Assert.True(domain.SettingControllers.Controllers.Any(Function(c) c.View.TabText = leaf.Text), leaf.Text & ": " & String.Join(" | ", closer.Texts))
                Next
                Assert.IsType(Of PowerSystemController)(OpenScreen(domain, "CT/VT Setup"))
                Assert.IsType(Of DiagnosticsModeSetupController)(OpenScreen(domain, "Diagnostics Mode"))
            Finally
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub PFSetpoint_OutsideBothBands_IsResetWhenItsScreenUpdates()
        Dim domain As Domain = OpenNew()
        Using New DialogCloser()
            Try
                Assert.IsType(Of PviPfController)(OpenScreen(domain, "Power Factor"))
                ' Limits 0.8 (upper band from) and -0.8 (lower band to): 0.5 lies between the bands.
                domain.SaveSettingByKey(AppCommonKeys.PFSetpoint, "0.5")
                domain.RefreshActiveSettingsScreen(False, False)
                Pump()
                Assert.Equal("1", domain.GetSettingValueByKey(AppCommonKeys.PFSetpoint))

                domain.SaveSettingByKey(AppCommonKeys.PFSetpoint, "-0.9")
                domain.RefreshActiveSettingsScreen(False, False)
                Pump()
                Assert.Equal("-0.9", domain.GetSettingValueByKey(AppCommonKeys.PFSetpoint))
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
                Assert.Equal(50.0, domain.GetCTRatio(IConversionHelpers.CTCircuit.GroundCT))
                Assert.Equal(60.0, domain.GetVTRatio(IConversionHelpers.VTCircuit.PhaseMainVT))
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
    Public Sub StyleNumber_GatesModbusDnpAndTheULScreens()
        Dim domain As Domain = OpenNew()
        Using New DialogCloser()
            Try
                Assert.Equal("PCS-250-U1511AN1E00", domain.StyleNumber)
                Assert.False(domain.ModEnableByStyleNumber("PCS-250-U1511AN1E00"))
                Assert.False(domain.DnpEnableByStyleNumber("PCS-250-U1511AN1E00"))
                Assert.True(domain.ModEnableByStyleNumber("PCS-250-U1511AN3E00"))
                Assert.True(domain.DnpEnableByStyleNumber("PCS-250-U1511AN3E00"))
                ' The ninth character is the listing: U (UL) locks the PF screen unless diagnostics mode is on.
                Assert.Equal("U", domain.ApplicationOption("PCS-250-U1511AN1E00"))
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
        Using New DialogCloser()
            Try
                Dim controller = DirectCast(OpenScreen(domain, "Diagnostics Mode"), DiagnosticsModeSetupController)
                Assert.False(controller.TryEnableDiagnostics("WRONG"))
                Assert.False(controller.TryEnableDiagnostics(""))
                Assert.False(domain.DiagnosticsMode)
                Assert.True(controller.TryEnableDiagnostics(domain.GetSettingValue(AppCommonKeys.DiagnosticsPassword)))
                Assert.True(domain.DiagnosticsMode)
            Finally
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub InverterLog_ChartsTheLoggedEnergyOfTheLatestDay()
        Dim domain As Domain = OpenNew()
        Directory.CreateDirectory(domain.LogDirectory)
        File.WriteAllLines(domain.DatFile, {"2026-06-01 09:15:00,2.5,0", "2026-06-02 10:15:00,1.5,0", "2026-06-02 10:45:00,1,2"})
        Using New DialogCloser()
            Try
                Dim controller As New InverterLogController
                controller.Initialize(domain, "", "Inverter Log", "InverterLog", "InverterLogController")
                Dim view = DirectCast(controller.View, InverterLog)
                Assert.True(controller.ChartInitialized)
                Assert.Equal(#6/2/2026#.ToShortDateString, view.uiTabControl.TabPages(1).Text)
                Dim points = view.uiChart.Series(0).Points
                Assert.Equal(1, points.Count)
                Assert.Equal(2.5, points(0).Values(0))
                controller.ScrollFarLeft()
                Assert.Equal(2.5, view.uiChart.Series(0).Points(0).Values(0))
            Finally
                File.Delete(domain.DatFile)
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Settings_SavedReopenedExportedAndPreviewed()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "pcs-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Dim file As String = Path.Combine(folder, "pcs.bstx")
        Dim domain As Domain = OpenNew()
        Using New DialogCloser()
            Try
                domain.SaveSetting("ThreePhaseBus1.CtPrimary", "400")
                domain.Dac.SettingsFileData.SettingsFileInfo.SetupSaveFile(file, False)
                domain.ProcessShellCommand(ShellCommands.Command.Save)
                Assert.True(System.IO.File.Exists(file))

                Dim csv As String = Path.Combine(folder, "pcs.csv")
                Assert.True(domain.ExportToFileCommand(csv, True))
                Assert.Contains(System.IO.File.ReadAllLines(csv), Function(l) l.StartsWith("ThreePhaseBus1.CtPrimary,400"))

                domain.ProcessShellCommand(ShellCommands.Command.Print)
                Pump(500)
                Assert.Contains(Application.OpenForms.Cast(Of Form)(), Function(f) f.GetType().Name.Contains("Preview"))
            Finally
                For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.GetType().Name.Contains("Preview")).ToList()
                    f.Close()
                Next
                domain.MainView.Close()
            End Try

            Dim reopened As New DataFile()
            Assert.True(reopened.OpenDataFile(file, DataFileInfo.DataFileDataType.Settings, "PCS-250"), reopened.ErrorMessage)
            Dim startup2 As New Startup
            startup2.Initialize(Nothing, "PCS2", "PCS-250")
            startup2.Domain.DefaultDatabasePath = DataFolder
            startup2.ShowChildForm(Nothing, reopened)
            Try
                Assert.Equal("400", startup2.Domain.GetSettingValue("ThreePhaseBus1.CtPrimary"))
            Finally
                startup2.Domain.MainView.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Device_InfoRead_SettingsDownloadedAndUploaded()
        Using sim As DeviceSimulator.Simulator = StartDevice()
            Dim domain As Domain = OpenNew()
            Using New DialogCloser()
                Try
                    Assert.True(DirectCast(domain, IDeviceConnection).CreateConnection(IConnection.ConnectionMethod.Tcp, DeviceAt(sim)))
                    Pump()
                    domain.ProcessShellCommand(ShellCommands.Command.CommDownloadSettings)
                    Pump()
                    Assert.Equal("P0000001", domain.GetSettingValue("SerialNum"))

                    domain.SaveSetting("ThreePhaseBus1.PtPrimary", "120")
                    domain.ProcessShellCommand(ShellCommands.Command.CommUploadSettings)
                    Pump()
                    Assert.Equal(120.0F, BitConverter.ToSingle(sim.Device.GetValue(500000004UI), 0))
                Finally
                    domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                    domain.MainView.Close()
                End Try
            End Using
        End Using
    End Sub

End Class
