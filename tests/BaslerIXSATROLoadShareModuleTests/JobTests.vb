' Drives the Load Share Module plug-in end to end through its own domain, rules and controllers.
' Most tests build a Domain with NewDomain and BaseStartup, and then either open a settings screen
' with OpenScreen or run a shell command with ProcessShellCommand. They check the screen's
' controls, the stored settings and, where a simulator runs, the values its device holds. Device
' jobs call Connect after BaseStartup and before the command. Each test runs inside a
' DialogCloser, whose Password, FileName and Handle settings supply what the jobs' dialogs ask
' for, and whose Texts the assertions read. FirmwareRuleTests runs the pre-upload firmware rule
' directly on a connected domain.
Imports System.IO
Imports Basler.IXSATRO.Communications

''' <summary>
''' The Load Share Module's jobs, each through the plug-in's own domain, rules and controllers as the shell
''' starts them (Startup.Initialize / ShowChildForm = File > New), on the database the build made and, for the
''' device jobs, the device stand-in on 127.0.0.1 started from that database. No plug-in activation is
''' involved: these use the plug-in's own domain, not the shell's plug-in list.
''' </summary>
Public Class JobTests

    ''' <summary>
    ''' Follows the shell's File &gt; New steps. Initialize creates the domain, its database path is
    ''' set to the built data folder once the domain exists and before ShowChildForm opens the main
    ''' window, and Pump runs before returning. The Startup is handed back through ByRef, so the
    ''' caller holds it as well as the domain.
    ''' </summary>
    Private Shared Function OpenNew(ByRef startup As Startup) As Domain
        startup = New Startup
        startup.Initialize(Nothing, "LSM", "Load Share Module")
        Dim domain As Domain = DirectCast(startup.Domain, Domain)
        domain.DefaultDatabasePath = DataFolder
        startup.ShowChildForm(Nothing)
        Pump()
        Return domain
    End Function

    ''' <summary>Opens a screen of the settings tree as the main window's tree does (BaseMainMDIViewController.OpenNewView).</summary>
    Private Shared Function OpenScreen(domain As Domain, treeNodeName As String) As BaseSettingsController
        ' Single throws unless exactly one settings-tree item has this node name, so a renamed or
        ' duplicated node fails the test at this point.
        Dim item As TreeViewCollection.TreeViewItem = domain.Dac.SettingsTreeView.Values.Single(Function(t) t.TreeNodeName = treeNodeName)
        ' The controller is created by name from the tree item and then initialized with that same
        ' item's view settings, matching what the main window's tree passes.
        Dim controller = DirectCast(domain.CreateController(item.ControllerName, TreeViewCollection.TreeViewLoadType.Settings), BaseSettingsController)
        controller.Initialize(domain, item.ViewNameSuffix, item.TreeNodeName, item.UsesSettingGroups, item.ViewName, item.ControllerName)
        ' The view is shown non-modally, so the test keeps control and must close the form itself.
        DirectCast(controller.View, Form).Show()
        Pump()
        Return controller
    End Function

    ''' <summary>
    ''' The device directory is set on the domain first, and then a TCP connection is opened to the
    ''' same entry; the result is CreateConnection's Boolean, which the tests assert is True.
    ''' </summary>
    Private Shared Function Connect(domain As Domain, sim As DeviceSimulator.Simulator) As Boolean
        Dim device As DeviceDirectory = DeviceAt(sim)
        domain.SetDeviceDirectory(device)
        Return DirectCast(domain, IDeviceConnection).CreateConnection(IConnection.ConnectionMethod.Tcp, device)
    End Function

    ''' <summary>
    ''' Uses OpenNew rather than NewDomain because only File &gt; New builds the main window with
    ''' its settings explorer. The tree must have one root whose children come in exactly this
    ''' order.
    ''' </summary>
    <Fact>
    Public Sub FileNew_OpensMainWindowWithItsSettingsTree()
        Using New DialogCloser()
            Dim startup As Startup = Nothing
            Dim domain As Domain = OpenNew(startup)
            Try
                Dim tree As TreeView = domain.MainView.uiSettingsExplorer.uiTreeView
                Dim root As TreeNode = tree.Nodes.Cast(Of TreeNode)().Single()
                Assert.Equal("General Settings", root.Text)
                Assert.Equal({"Device Info", "Device Security Setup", "IP Settings"}, root.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).ToArray())
            Finally
                ' The main window is closed in Finally, so a failed assertion still closes it.
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub DeviceInfo_ShowsTheFileValues_AndTheFullVersionListInTestMode()
        Using New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            ' Test mode is set after BaseStartup and before the screen opens. The screen then
            ' shows uiAppVerListTestMode with the five-part version and hides uiAppVerList.
            domain.ProgramData.InTestMode = True
            Dim controller = OpenScreen(domain, "Device Info")
            Assert.IsType(Of DeviceInfoController)(controller)
            Assert.Equal("L0000001", Find(Of Control)(controller, "uiSN").Text)
            Assert.True(Find(Of Control)(controller, "uiAppVerListTestMode").Visible)
            Assert.False(Find(Of Control)(controller, "uiAppVerList").Visible)
            Assert.Equal("1.00.03.00.01", Find(Of Control)(controller, "uiAppVerListTestMode").Text)
            DirectCast(controller.View, Form).Close()

            ' To see the normal layout, the first view is closed and the screen is opened again
            ' with test mode off; the flag is not flipped on the open view. The version is then
            ' shown with three parts, 1.00.03, in both uiAppVerList and uiAppVersion.
            domain.ProgramData.InTestMode = False
            controller = OpenScreen(domain, "Device Info")
            Assert.True(Find(Of Control)(controller, "uiAppVerList").Visible)
            Assert.Equal("1.00.03", Find(Of Control)(controller, "uiAppVerList").Text)
            Assert.Equal("1.00.03", Find(Of Control)(controller, "uiAppVersion").Text)
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub Security_OfflineLogonWithTheFilesOemPassword_ListsOnlyTheOemPassword()
        ' The closer answers the log-on with OEM. With OEM access, the list is built from the
        ' settings file and holds only the OEM level.
        Using closer As New DialogCloser() With {.Password = "OEM"}
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            Dim controller = OpenScreen(domain, "Device Security Setup")
            Assert.IsType(Of SecurityController)(controller)
            ' Each row is flattened to level=password from its first two subitems, so the whole
            ' list compares as one array.
            Dim rows = Find(Of ListView)(controller, "uiPasswordLevels").Items.Cast(Of ListViewItem)().
                Select(Function(i) i.SubItems(0).Text & "=" & i.SubItems(1).Text).ToArray()
            ' OEM access sees its own password; the engineer level above it is left out.
            Assert.Equal({"OEM=OEM"}, rows)
            ' No message is given, so no message box stands under the list.
            Assert.False(Find(Of Control)(controller, "FunctionDisabledMessageControl").Visible)
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub Security_PasswordsReadFromTheDevice_AndANewOneSaved()
        ' Both password keys are preset on the simulator through --value key=value pairs, with
        ' values encoded by Ascii.
        Using sim = StartDevice("--value", AppCommonKeys.OEMPassword & "=" & Ascii("DEVOEM"), "--value", AppCommonKeys.EngineerPassword & "=" & Ascii("DEVENG")),
              closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            Assert.True(Connect(domain, sim))
            ' Connected with Engineer access: both passwords are read from the device into the list and the file.
            Dim controller = OpenScreen(domain, "Device Security Setup")
            Dim list As ListView = Find(Of ListView)(controller, "uiPasswordLevels")
            ' Rows are sorted before comparing, so the test does not depend on the order of the
            ' list.
            Assert.Equal({"Engineer=DEVENG", "OEM=DEVOEM"}, list.Items.Cast(Of ListViewItem)().
                Select(Function(i) i.SubItems(0).Text & "=" & i.SubItems(1).Text).OrderBy(Function(s) s).ToArray())
            ' The device's values reach the stored settings as well as the view.
            Assert.Equal("DEVENG", domain.GetSettingValue("EngineerPassword"))

            ' Selecting the OEM row picks the level that Save Password writes. Pump lets the
            ' selection handling run before the new text is typed.
            list.Items.Cast(Of ListViewItem)().First(Function(i) i.SubItems(0).Text = "OEM").Selected = True
            Pump()
            Find(Of TextBox)(controller, "uiPassword").Text = "NEWOEM1"
            Find(Of Button)(controller, "uiSavePassword").PerformClick()
            Pump()
            ' Saving changes only the settings; the device keeps DEVOEM until the upload below.
            Assert.Equal("NEWOEM1", domain.GetSettingValue("OEMPassword"))
            ' Comm > Upload Security writes the passwords to the device.
            domain.ProcessShellCommand(ShellCommands.Command.CommUploadSecurity)
            Pump()
            ' The device bytes are decoded as ASCII and trailing NUL characters are trimmed before
            ' comparing.
            Assert.Equal("NEWOEM1", System.Text.Encoding.ASCII.GetString(sim.Device.GetValue(UInteger.Parse(AppCommonKeys.OEMPassword))).TrimEnd(ChrW(0)))
            DirectCast(controller.View, Form).Close()
            ' The connection is closed before Using disposes the simulator.
            domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
        End Using
    End Sub

    <Fact>
    Public Sub Security_DownloadedAndUploadedWithOemAccess_OnlyTheOemPassword()
        ' Connected with Read access; Download and Upload Security ask for a log-in, answered with the OEM password.
        Using sim = StartDevice("--value", AppCommonKeys.OEMPassword & "=" & Ascii("DEVOEM"), "--value", AppCommonKeys.EngineerPassword & "=" & Ascii("DEVENG"),
                                "--access", "1", "--login", "OEM=6"),
              closer As New DialogCloser() With {.Password = "OEM"}
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            Assert.True(Connect(domain, sim))
            ' A local Engineer password is set before the download. With OEM access it must
            ' survive, because only the OEM password is read.
            domain.SaveSetting("EngineerPassword", "ENG")
            domain.ProcessShellCommand(ShellCommands.Command.CommDownloadSecurity)
            Pump()
            ' Both the log-in message and the success message must appear among the texts the
            ' closer recorded.
            Assert.Contains(closer.Texts, Function(t) t.Contains("logged in with OEM access"))
            Assert.Contains(closer.Texts, Function(t) t.Contains("Successfully Read All Security"))
            Assert.Equal("DEVOEM", domain.GetSettingValue("OEMPassword"))
            Assert.Equal("ENG", domain.GetSettingValue("EngineerPassword"))

            ' Both passwords change locally, but with OEM access only the OEM password is
            ' uploaded.
            domain.SaveSetting("OEMPassword", "NEWOEM")
            domain.SaveSetting("EngineerPassword", "NEWENG")
            domain.ProcessShellCommand(ShellCommands.Command.CommUploadSecurity)
            Pump()
            Assert.Equal("NEWOEM", System.Text.Encoding.ASCII.GetString(sim.Device.GetValue(UInteger.Parse(AppCommonKeys.OEMPassword))).TrimEnd(ChrW(0)))
            ' The Engineer key still holds the bytes the simulator started with, so it is compared
            ' without trimming.
            Assert.Equal("DEVENG", System.Text.Encoding.ASCII.GetString(sim.Device.GetValue(UInteger.Parse(AppCommonKeys.EngineerPassword))))
            domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
        End Using
    End Sub

    <Fact>
    Public Sub IpSettings_EditedOnTheirScreen_AndDhcpDisablesTheAddresses()
        Using New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            ' Test mode keeps every control enabled.
            domain.ProgramData.InTestMode = False
            Dim controller = OpenScreen(domain, "IP Settings")
            ' ViewActivated is called as the main window does when a view gains focus, before the
            ' DHCP box is touched.
            controller.ViewActivated()
            Dim dhcp As CheckBox = Find(Of CheckBox)(controller, "UseDHCP")
            Assert.True(Find(Of Control)(controller, "IP").Enabled)
            ' Ticking UseDHCP disables the IP field and stores 1 as the UseDHCP setting; Pump lets
            ' the change handling run first.
            dhcp.Checked = True
            Pump()
            Assert.False(Find(Of Control)(controller, "IP").Enabled)
            Assert.Equal("1", domain.GetSettingValue("UseDHCP"))
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub Settings_SavedExportedAndReopened()
        ' A new GUID-named temp folder gives each run its own file names.
        Dim folder As String = Path.Combine(Path.GetTempPath(), "lsm-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Dim file As String = Path.Combine(folder, "lsm.bstx")
        Using closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            domain.SaveSetting("Gateway", "167838211") ' 10.1.2.3
            ' SetupSaveFile gives the settings data its target path, and SaveSettingsFile then
            ' writes the data with the program's data-file version.
            domain.Dac.SettingsFileData.SettingsFileInfo.SetupSaveFile(file, False)
            Assert.True(ShellCommands.SaveSettingsFile(domain.Dac.SettingsFileData, domain.ProgramData.DataFileVersion))

            ' File > Properties (which Save As shows first) shows the file's device ID.
            Dim deviceID As String = Nothing
            ' The callback reads the device ID and then clicks OK through BeginInvoke, so the
            ' click runs after the callback returns and within the modal form's message loop.
            closer.Handle("FilePropertiesView", Sub(f)
                                                    deviceID = Find(Of Control)(f, "uiDeviceID").Text
                                                    f.BeginInvoke(Sub() Find(Of Button)(f, "uiOK").PerformClick())
                                                End Sub)
            domain.ProcessShellCommand(ShellCommands.Command.FileProperties)
            Assert.Equal("Load Share Module", deviceID)

            Dim csv As String = Path.Combine(folder, "lsm.csv")
            ' The export must contain a line holding exactly Gateway,167838211.
            Assert.True(domain.ExportToFileCommand(csv, True))
            Assert.Contains("Gateway,167838211", System.IO.File.ReadAllLines(csv))

            Dim reopened As New DataFile()
            ' The saved file is reopened as settings data for the Load Share Module device; on
            ' failure, ErrorMessage becomes the assertion message.
            Assert.True(reopened.OpenDataFile(file, DataFileInfo.DataFileDataType.Settings, "Load Share Module"), reopened.ErrorMessage)
            Dim again As Domain = NewDomain()
            ' A second domain started from the reopened file must see the saved Gateway value,
            ' which completes the round trip.
            again.BaseStartup(reopened)
            Assert.Equal("167838211", again.GetSettingValue("Gateway"))
        End Using
    End Sub

    <Fact>
    Public Sub Settings_PrintPreviewOpens()
        Using New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            ' The preview is modal: a timer closes it once it shows.
            Dim shown As Boolean
            ' The modal preview blocks CreateSettingsReport. The 200 ms timer ticks on the UI
            ' thread inside that modal loop, and once it finds the preview visible it stops
            ' itself, records the sighting and closes the preview.
            Using closer As New Timer With {.Interval = 200}
                AddHandler closer.Tick, Sub()
                                            Dim preview = Application.OpenForms.OfType(Of SettingsPrintPreview)().FirstOrDefault()
                                            If preview Is Nothing OrElse Not preview.Visible Then Return
                                            closer.Stop()
                                            shown = True
                                            preview.Close()
                                        End Sub
                closer.Start()
                Dim report As New TreeReportBuilder(domain)
                report.CreateSettingsReport()
            End Using
            ' shown stays False if the preview never became visible before CreateSettingsReport
            ' returned.
            Assert.True(shown)
        End Using
    End Sub

    <Fact>
    Public Sub Device_InfoReadOnConnect_SettingsDownloadedAndUploaded()
        ' One key is preset to the ASCII bytes of L0000042, and connecting must bring that text
        ' into the SerialNum setting.
        Using sim = StartDevice("--value", "2147549225=" & Ascii("L0000042")), closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            ' Connecting reads the device info and downloads all settings.
            Assert.True(Connect(domain, sim))
            Assert.Equal("L0000042", domain.GetSettingValue("SerialNum"))
            Assert.Equal("3232235770", domain.GetSettingValue("IPAddress")) ' 192.168.0.250

            domain.SaveSetting("IPAddress", "2130706434") ' 127.0.0.2
            domain.ProcessShellCommand(ShellCommands.Command.CommUploadSettings)
            Pump()
            ' The setting 2130706434 is 0x7F000002, which reaches the device as the four bytes
            ' 127, 0, 0, 2, most significant first.
            Assert.Equal(New Byte() {127, 0, 0, 2}, sim.Device.GetValue(UInteger.Parse(AppCommonKeys.IpAddress)))
            ' A SaveCount of 1 shows that the upload made the device save exactly once.
            Assert.Equal(1, sim.Device.SaveCount)
            domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
        End Using
    End Sub

    ''' <summary>
    ''' Comm > Upload Device Files while connected: the user opens an LSM firmware package, ticks its file, uploads
    ''' and confirms; the file arrives whole at the device's firmware file key and the uploader reports success.
    ''' </summary>
    <Fact>
    Public Sub UploadDeviceFiles_SendsTheFirmwareToTheDevice()
        ' The 3000 bytes come from a Random seeded with 31, so the image is the same on every run
        ' and is compared whole after the upload.
        Dim image(2999) As Byte
        Dim random As New Random(31)
        random.NextBytes(image)
        ' The package metadata marks the file as firmware with id UploadFirmware, product type
        ' ColdFireGenII and version 1.01.00.00.01. The returned package path is deleted in
        ' Finally.
        Dim package As String = MakePackage("Load Share Module", "lsm.bin", "LSM Firmware",
            "<type>Firmware</type><id>UploadFirmware</id><firmware_type>" & CInt(IDeviceData.ProductTypes.ColdFireGenII) & "</firmware_type><version>1.01.00.00.01</version>", image)
        Dim status As New List(Of String), shownAsFailed As Boolean
        Dim firmwareKey As String = "2147549188"
        ' --file-key tells the simulator that this key takes a file, which is where the upload
        ' must land.
        Using sim = StartDevice("--file-key", firmwareKey), closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            Try
                Assert.True(Connect(domain, sim))
                ' The package dialog is modal, so its steps run through BeginInvoke once it is
                ' shown, and ProcessShellCommand below returns only after uiClose is clicked.
                ' FileName is set before uiOpenPackage so that the open prompt receives the
                ' package path.
                closer.Handle("DevicePackageView", Sub(f) f.BeginInvoke(New MethodInvoker(
                    Sub()
                        closer.FileName = package
                        Click(Find(Of Control)(f, "uiOpenPackage"))
                        Find(Of Basler.IXSATRO.CustomControls.HMICheckedTreeView)(f, "uiPackageFiles").Nodes(0).Checked = True
                        Click(Find(Of Control)(f, "uiUploadButton"))
                        Dim list As ListBox = Find(Of ListBox)(f, "uiStatusList")
                        status.AddRange(list.Items.Cast(Of Object)().Select(Function(i) i.ToString()))
                        ' The status list's colour is read before the dialog closes; red marks a
                        ' failed upload.
                        shownAsFailed = list.BackColor = Drawing.Color.Red
                        Click(Find(Of Control)(f, "uiClose"))
                    End Sub)))
                domain.ProcessShellCommand(ShellCommands.Command.CommUploadDeviceFiles)
                ' Writes the recorded texts and status lines to the test output for diagnosis.
                Console.WriteLine("device files: " & String.Join(" | ", closer.Texts.Concat(status)))
                Assert.Equal(image, sim.Device.GetValue(UInteger.Parse(firmwareKey)))
                ' Single requires exactly one status line, and that line must contain the
                ' firmware-success message.
                Assert.Contains(StatusUtils.GetStatusMessageString(IStatusView.StatusMessages.FirmwareSendSuccess), status.Single())
                Assert.False(shownAsFailed)
            Finally
                File.Delete(package)
            End Try
        End Using
    End Sub

End Class

''' <summary>The firmware rule the upload job rests on (AppRules.PreFirmwareUploadRules).</summary>
Public Class FirmwareRuleTests

    ''' <summary>
    ''' Wraps a package file of the given version in firmware-manager arguments that use the
    ''' domain's connect methods. It then returns whether PreFirmwareUploadRules lets the upload
    ''' proceed.
    ''' </summary>
    Private Shared Function Check(domain As Domain, fileVersion As String) As Boolean
        Dim fm As New FirmwareManagerEventArgs2(domain)
        fm.ConnectMethods = domain.SimpleConnectMethods
        fm.Initialize(New BasePackageController2.PackageMetadata, New BasePackageController2.PackageFile With {.Version = New VersionUtils.BaslerVersion(fileVersion)})
        Return domain.Rules.PreFirmwareUploadRules(fm, Nothing)
    End Function

    <Fact>
    Public Sub MajorVersionOfTheFile_MustMatchTheDevice()
        ' The device reports application version 1.00.03 (CC 1).
        Using sim = StartDevice(), closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            domain.SetDeviceDirectory(DeviceAt(sim))
            Assert.True(DirectCast(domain, IDeviceConnection).CreateConnection(IConnection.ConnectionMethod.Tcp, DeviceAt(sim)))

            ' Major version 2 against the device's 1 is refused with an error whose text starts
            ' LSM Firmware Error. The texts are then cleared, so the next check can prove that no
            ' message is shown.
            Assert.False(Check(domain, "2.00.00.00.1"))
            Assert.Contains(closer.Texts, Function(t) t.StartsWith("LSM Firmware Error"))
            closer.Texts.Clear()

            ' Same major version, other minor and build: allowed, silently.
            Assert.True(Check(domain, "1.07.02.00.1"))
            Assert.Empty(closer.Texts)
            domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
        End Using
    End Sub

End Class
