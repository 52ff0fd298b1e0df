Imports System.IO

''' <summary>
''' The CC 6 bias screens (settings tree 3.12-3.19), the CEM contact outputs meters (metering tree 9.131-9.134) and the
''' port access screen (6.7), each opened from its tree row on the built database.
''' </summary>
Public Class BiasOutputsPortScreenTests

    Private Shared Sub Close(controller As BaseController)
        DirectCast(controller.View, Form).Close()
    End Sub

    Private Shared Function Enabled(controller As BaseController, name As String) As Boolean
        Return Find(Of Control)(controller, name).Enabled
    End Function

    Private Shared Sub SelectIndex(controller As BaseController, name As String, index As Integer)
        Find(Of BaslerComboBoxAndLabel)(controller, name).SelectedIndex = index
        Pump()
    End Sub

    Private Shared Function OpenMeter(domain As Domain, treeNodeName As String) As BaseMeterController
        Dim item = domain.Dac.MeteringTreeView.Values.Single(Function(t) t.TreeNodeName = treeNodeName)
        Dim meter = DirectCast(domain.CreateController(item.ControllerName, TreeViewCollection.TreeViewLoadType.Metering), BaseMeterController)
        meter.Initialize(domain, item.ViewNameSuffix, item.TreeNodeName, item.ViewName, item.ControllerName)
        DirectCast(meter.View, Form).Show()
        Pump()
        Return meter
    End Function

    <Fact>
    Public Sub Cc6BiasScreens_OpenFromTheTree_ThePfScreenFollowsTheVarPfControllerAndItsSource()
        Using closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            domain.ProgramData.InTestMode = False
            For Each name In {"AVR Var Bias", "AVR Var/PF Gains", "Governor Speed Bias", "Governor kW Gains",
                              "Governor Load Anticipation", "Governor kW Islanded", "Governor kW Mains Parallel"}
                Dim screen = OpenScreen(domain, name)
                Assert.Empty(DirectCast(screen.View, Control).Controls.Find("FuncDisabledMessage", True).Where(Function(c) c.Visible))
                Close(screen)
            Next
            ' A var controller (the file's): the PF screen is off, the var screen live.
            Dim pf = OpenScreen(domain, "AVR Power Factor Bias")
            Assert.False(Enabled(pf, "PfSource"))
            Close(pf)
            ' The AVR output panel picks the PF controller: its setpoints for the fixed source, the analog range for the analog one.
            Dim output = OpenScreen(domain, "AVR Output")
            SelectIndex(output, "PanelVarPfControlMode", 1)
            Assert.Equal("1", domain.GetSettingValue("AvrOutput.VarPfControlMode"))
            Close(output)
            pf = OpenScreen(domain, "AVR Power Factor Bias")
            Assert.True(Enabled(pf, "PfSetpoint_Pnl_Setpoint"))
            Assert.False(Enabled(pf, "PfAnalogMax"))
            SelectIndex(pf, "PfSource", 1)
            Assert.Equal("1", domain.GetSettingValue("AvrBias.PfSource"))
            Assert.False(Enabled(pf, "PfSetpoint_Pnl_Setpoint"))
            Assert.True(Enabled(pf, "PfAnalogMax"))
            Close(pf)
            Dim var = OpenScreen(domain, "AVR Var Bias")
            Assert.False(Enabled(var, "VarSource"))
            Close(var)
            Assert.Empty(closer.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub CemOutputsMeter_ALabelTypedInTheContactOutputsSettingsAndUploaded_CaptionsItsLed_WhichFollowsItsPoint()
        ' The device has CEM 1 on, and in its bit field (bit n = point n) CEM 1 output 3 on.
        Dim domain As Domain = NewDomain()
        domain.BaseStartup()
        Dim point As Integer = domain.Dac.BinaryPoints.GetBPI("CEM1_OUTPUT_3")
        Using sim = StartDevice("--value", "600740000=01", "--meter-setting", "600160007",
                                "--value", "600160007=" & New String("0"c, 2 * (point \ 8)) & (1 << (point Mod 8)).ToString("X2")),
              closer As New DialogCloser()
            Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
            Try
                Dim settings = OpenScreen(domain, "Remote Contact Outputs 1")
                Dim box = Find(Of BaslerTextBoxAndLabel)(settings, "Output3")
                Flatten(box).OfType(Of TextBox)().First().Text = "FUEL PUMP"
                Dim f = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
                GetType(Control).GetMethod("OnValidating", f).Invoke(box, {New ComponentModel.CancelEventArgs()})
                GetType(Control).GetMethod("OnValidated", f).Invoke(box, {EventArgs.Empty})
                Pump()
                Close(settings)
                domain.ProcessShellCommand(ShellCommands.Command.CommUploadSettings)
                Pump()
                ' The meter captions its LEDs with the device's labels (their live copies) as it opens; its keys bring them.
                ' The device's CEM 1 is known to be on (its inputs meter reads that too) before the device's output style.
                domain.SaveRTSetting("CEM1.Enabled", "1")
                Dim meter = OpenMeter(domain, "CEM 1 Outputs")
                Assert.True(WaitFor(Function() domain.GetRTSettingValue("CEM1Output3.Label") = "FUEL PUMP", 10000), String.Join(" | ", closer.Texts))
                meter.StopMetering()
                Close(meter)
                meter = OpenMeter(domain, "CEM 1 Outputs")
                Dim led = Find(Of BaslerLEDAndLabel)(meter, "StatusOutput3")
                Assert.Equal("FUEL PUMP", led.Description)
                Assert.Equal(point, led.Bit)
                Assert.True(WaitFor(Function() led.LEDState = 1, 10000), "output 3 off")
                Assert.Equal(0, Find(Of BaslerLEDAndLabel)(meter, "StatusOutput2").LEDState)
                meter.StopMetering()
                Close(meter)
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub PortAccess_ALevelChangedOnItsScreen_IsKeptInTheSavedFile()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "dgchd-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Dim file As String = Path.Combine(folder, "ports.bstx")
        Using closer As New DialogCloser() With {.UserName = "ADMIN", .Password = "ADMIN1"}
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            Dim screen = OpenScreen(domain, "Port Access")
            Dim ports = Find(Of BaslerListView)(screen, "uiPorts")
            Assert.Equal(6, ports.Items.Count)
            Dim row = ports.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "HMI")
            ' The file's level: none, in the list as in the box.
            Assert.Equal("None", row.SubItems(1).Text)
            row.Selected = True
            Pump()
            Assert.Equal("None", Find(Of ComboBox)(screen, "uiUnsecuredAccess").Text)
            Find(Of ComboBox)(screen, "uiUnsecuredAccess").SelectedIndex = 4
            Find(Of Button)(screen, "uiSavePortInfo").PerformClick()
            Pump()
            Dim key As String = domain.Security.GetUnsecuredAccessKey(domain.Security.GetPortNumber("HMI"))
            Assert.Equal("4", domain.GetSettingValueByKey(key))
            ' Each level is offered once, in level order: the row shows it by name, and so does the box when the row is picked again.
            row = ports.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "HMI")
            Assert.Equal("Settings", row.SubItems(1).Text)
            ports.Items.Cast(Of ListViewItem)().First(Function(i) i.Text <> "HMI").Selected = True
            row.Selected = True
            Pump()
            Assert.Equal("Settings", Find(Of ComboBox)(screen, "uiUnsecuredAccess").Text)
            Close(screen)

            domain.Dac.SettingsFileData.SettingsFileInfo.SetupSaveFile(file, False)
            Assert.True(ShellCommands.SaveSettingsFile(domain.Dac.SettingsFileData, domain.ProgramData.DataFileVersion))
            Dim reopened As New DataFile()
            Assert.True(reopened.OpenDataFile(file, DataFileInfo.DataFileDataType.Settings, "DGC-2020HD"), reopened.ErrorMessage)
            Dim again As Domain = NewDomain()
            again.BaseStartup(reopened)
            Assert.Equal("4", again.GetSettingValueByKey(key))
        End Using
        Directory.Delete(folder, True)
    End Sub

End Class
