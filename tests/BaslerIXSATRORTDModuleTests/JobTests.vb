' Runs the RTD Module plug-in end to end: each test opens a fresh window through OpenNew, drives
' screens found by OpenScreen or shell commands through ProcessShellCommand, and checks the result
' through GetSettingValue, exported files or the keys held by the device simulator. Device tests
' start a simulator in a Using block and connect over TCP before any Comm command. Every test
' closes the connection where it opened one, then the main window, in Finally, so a failed
' assertion leaves nothing open for the next test. Dialogs are answered by a DialogCloser whose
' Handle callbacks and FileName are set before the command that shows them; some tests search its
' Texts for message wording.
Imports System.IO
Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.CustomControls

''' <summary>
''' The RTD Module's jobs, each through the plug-in's own domain, rules and controllers as the shell starts them
''' (Startup.Initialize / ShowChildForm = File > New), on the database the build made and, for the device jobs, the
''' device stand-in on 127.0.0.1.
''' </summary>
Public Class JobTests

    <Fact>
    Public Sub FileNew_OpensMainWindowWithItsSettingsTree_AndEachScreen()
        Using New DialogCloser()
            Dim domain As Domain = OpenNew()
            Try
                Dim root As TreeNode = AllNodes(domain.MainView.uiSettingsExplorer.uiTreeView.Nodes).First(Function(n) n.Text = "General Settings")
                ' Assert.Equal on arrays also compares order, so General Settings must hold
                ' exactly these three children in this order.
                Assert.Equal({"Device Info", "Device Security Setup", "IP Settings"}, root.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).ToArray())

                ' IsType needs the exact controller type, not a derived one.
                Assert.IsType(Of DeviceInfoController)(OpenScreen(domain, "Device Info"))
                Assert.IsType(Of SecurityController)(OpenScreen(domain, "Device Security Setup"))
                Assert.IsType(Of Basler.IXSATRO.ScreenLibrary.EthernetController)(OpenScreen(domain, "IP Settings"))
            Finally
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Screens_EditSettingsUnderTheirRules()
        Using New DialogCloser()
            Dim domain As Domain = OpenNew()
            Try
                ' Device Info: the device ID is limited to the length the database gives it.
                Dim info As BaseView = OpenScreen(domain, "Device Info").View
                Dim deviceId As TextBox = Find(Of TextBox)(info, "uiDeviceID")
                Assert.Equal("RTD Module", deviceId.Text)
                ' 32 is the length the database gives the device ID.
                Assert.Equal(32, deviceId.MaxLength)
                ' In test mode the full version list shows (DeviceInfoController.CheckTestMode).
                Assert.True(Find(Of Control)(info, "uiAppVerListTestMode").Visible)
                ' The two version lists are checked together: in test mode only the full list
                ' shows.
                Assert.False(Find(Of Control)(info, "uiAppVerList").Visible)

                ' IP Settings: DHCP turns the address fields off (EthernetController.CheckDhcp); test mode keeps every
                ' control enabled (BaseController.SetEnabled), so it is left here.
                domain.ProgramData.InTestMode = False
                Dim ip As BaseView = OpenScreen(domain, "IP Settings").View
                ' Controls.Find with True searches nested controls too; Single throws if there is
                ' no match or more than one.
                Dim dhcp As CheckBox = DirectCast(ip.Controls.Find("UseDHCP", True).Single(), CheckBox)
                Assert.Equal("192.168.0.251", DirectCast(ip.Controls.Find("IP", True).Single(), IpAddressControl).IPAddressText)
                ' Each address box has its caption right above it (the address control shows none of its own).
                For Each box In {"IP:IP Address", "Subnet:Subnet Mask", "Gateway:Default Gateway"}
                    ' "IP:IP Address" splits into the control name "IP" and caption "IP Address";
                    ' the caption control is then looked up as "IPLabel".
                    Dim name As String = box.Split(":"c)(0)
                    Dim caption As Control = ip.Controls.Find(name & "Label", True).Single(), address As Control = ip.Controls.Find(name, True).Single()
                    Assert.Equal(box.Split(":"c)(1), caption.Text)
                    ' Bottom at or above the address's Top means the caption does not overlap it;
                    ' equal Left aligns the two.
                    Assert.True(caption.Visible AndAlso caption.Bottom <= address.Top AndAlso caption.Left = address.Left, name)
                Next
                ' Ticking DHCP both disables the address box and stores "1" in the UseDHCP
                ' setting.
                dhcp.Checked = True
                Pump()
                Assert.False(ip.Controls.Find("IP", True).Single().Enabled)
                Assert.Equal("1", domain.GetSettingValue("UseDHCP"))
            Finally
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub WindowBroughtToTheFront_TellsTheShellItIsTheActiveOne()
        ' An MDI container takes the place of the shell; both it and the closer are disposed when
        ' the Using ends.
        Using closer As New DialogCloser(), shell As New Form With {.IsMdiContainer = True}
            shell.Show()
            ' Two plug-in windows in the shell, as File > New opens them.
            Dim windows As Domain() = {OpenNew(owner:=shell), OpenNew(owner:=shell)}
            Try
                ' BaseStartup hands this event to the shell's ChildFormActivated, which picks the plug-in its File and
                ' Communications menus act on.
                Dim told As New List(Of Domain)
                For Each window As Domain In windows
                    ' Each handler captures its own copy w, so it adds the window it was attached
                    ' to; the handler's three arguments are ignored.
                    Dim w As Domain = window
                    AddHandler w.MainFormActivated, Sub(connected, logic, groups) told.Add(w)
                Next
                ' Order 0, 1, 0 also checks switching back to a window that was active before, not
                ' only the first activation of each.
                For Each window As Domain In {windows(0), windows(1), windows(0)}
                    ' With the list cleared each round, LastOrDefault gives Nothing if no event
                    ' was raised, and Assert.Same then fails.
                    told.Clear()
                    ' As the shell's Window menu brings a window to the front.
                    window.MainView.Activate()
                    Pump()
                    ' Assert.Same compares references, so the event must come from that window's
                    ' own Domain.
                    Assert.Same(window, told.LastOrDefault())
                Next
            Finally
                For Each window As Domain In windows
                    window.MainView.Close()
                Next
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub DeviceId_TypedAndLeftForTheSettingsTree_IsKept()
        Using New DialogCloser()
            Dim domain As Domain = OpenNew()
            Try
                Dim deviceId As TextBox = Find(Of TextBox)(OpenScreen(domain, "Device Info").View, "uiDeviceID")
                deviceId.Focus()
                deviceId.Text = "Pump House 7"
                ' The user clicks the settings tree: the focus goes to another dock window.
                domain.MainView.uiSettingsExplorer.uiTreeView.Focus()
                Pump()
                ' The setting is read only after the focus has left the box, so the test passes
                ' when the typed text is committed on leaving it.
                Assert.Equal("Pump House 7", domain.GetSettingValue("UnitNameData"))
            Finally
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub DeviceId_TypedAndExportedStraightFromTheFileMenu_IsKept()
        ' A GUID in "N" form (32 hex digits, no hyphens) gives each run its own export file.
        Dim csv As String = Path.Combine(Path.GetTempPath(), "rtd-" & Guid.NewGuid().ToString("N") & ".csv")
        Using closer As New DialogCloser()
            Dim domain As Domain = OpenNew()
            Try
                Dim deviceId As TextBox = Find(Of TextBox)(OpenScreen(domain, "Device Info").View, "uiDeviceID")
                deviceId.Focus()
                deviceId.Text = "Pump House 8"
                ' File > Export while the box still has the focus (a menu takes none): the shell hands the plug-in the command.
                closer.FileName = csv
                ' FileName is set just before, because this command asks for the file to write.
                domain.ProcessShellCommand(ShellCommands.Command.ExportTo)
                ' Assert.Contains needs a whole line equal to "UnitNameData,Pump House 8", so the
                ' text typed a moment earlier must reach the export.
                Assert.Contains("UnitNameData,Pump House 8", System.IO.File.ReadAllLines(csv))
            Finally
                ' The edit is not to be saved: closing asks nothing.
                domain.Dac.SettingsFileData.Settings.DataDirty = False
                domain.MainView.Close()
                ' Deleted in Finally so a failed assertion leaves no file behind; File.Delete does
                ' not throw if the file was never written.
                System.IO.File.Delete(csv)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub IpAddress_EditedThenExportedAndClosedFromTheFileMenu_GoesThrough()
        Dim csv As String = Path.Combine(Path.GetTempPath(), "rtd-" & Guid.NewGuid().ToString("N") & ".csv")
        Using closer As New DialogCloser()
            Dim domain As Domain = OpenNew()
            ' The window is kept here because the Close command should dispose it, and
            ' domain.MainView is then not used.
            Dim window As Form = domain.MainView
            Try
                ' The address control holds a hidden, empty port box beside its four parts.
                Dim address As IpAddressControl = Find(Of IpAddressControl)(OpenScreen(domain, "IP Settings").View, "IP")
                ' The fourth part of the address; the hidden port box is not touched.
                Dim lastPart As Control = address.Controls.Find("uiIP4", True).Single()
                lastPart.Focus()
                lastPart.Text = "252"
                closer.FileName = csv
                domain.ProcessShellCommand(ShellCommands.Command.ExportTo)
                Assert.Contains("IPAddress,3232235772", System.IO.File.ReadAllLines(csv))
                ' The edit is not to be saved: closing asks nothing.
                domain.Dac.SettingsFileData.Settings.DataDirty = False
                domain.ProcessShellCommand(ShellCommands.Command.Close)
                Pump()
                ' IsDisposed shows the Close command went through without a question holding it.
                Assert.True(window.IsDisposed)
            Finally
                ' The Finally closes the window only if the Close command did not.
                If Not window.IsDisposed Then window.Close()
                System.IO.File.Delete(csv)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Settings_SavedExportedAndReopened()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "rtd-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Dim file As String = Path.Combine(folder, "rtd.bstx")
        Using New DialogCloser()
            Dim domain As Domain = OpenNew()
            Try
                domain.SaveSetting("UnitNameData", "Boiler RTDs")
                ' The path is set up before Save, so the Save command writes to this file.
                domain.Dac.SettingsFileData.SettingsFileInfo.SetupSaveFile(file, False)
                domain.ProcessShellCommand(ShellCommands.Command.Save)
                Assert.True(System.IO.File.Exists(file))

                Dim csv As String = Path.Combine(folder, "rtd.csv")
                ' The export goes straight to the given path, so no dialog is involved.
                Assert.True(domain.ExportToFileCommand(csv, True))
                Assert.Contains("UnitNameData,Boiler RTDs", System.IO.File.ReadAllLines(csv))
            Finally
                domain.MainView.Close()
            End Try

            Dim reopened As New DataFile()
            ' Opening as settings for model "RTD Module"; on failure the DataFile's ErrorMessage
            ' is the assertion's message.
            Assert.True(reopened.OpenDataFile(file, DataFileInfo.DataFileDataType.Settings, "RTD Module"), reopened.ErrorMessage)
            ' OpenNew passes the reopened file to ShowChildForm, so the new window shows its
            ' values rather than defaults.
            Dim domain2 As Domain = OpenNew(reopened)
            Try
                Assert.Equal("Boiler RTDs", domain2.GetSettingValue("UnitNameData"))
            Finally
                domain2.MainView.Close()
            End Try
        End Using
        ' The recursive delete also removes the saved file and the export inside the folder.
        Directory.Delete(folder, True)
    End Sub

    <Fact>
    Public Sub Settings_PrintPreviewShows()
        Using closer As New DialogCloser()
            Dim domain As Domain = OpenNew()
            Dim shown As Boolean
            ' The preview is modal: the closer closes it once it shows.
            closer.Handle("SettingsPrintPreview", Sub(f)
                                                       shown = True
                                                       f.Close()
                                                   End Sub)
            Try
                domain.ProcessShellCommand(ShellCommands.Command.Print)
                ' Because the preview is modal, shown can be checked right after the command
                ' returns.
                Assert.True(shown)
            Finally
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Device_InfoRead_SettingsDownloadedAndUploaded()
        Using sim As DeviceSimulator.Simulator = StartDevice()
            Using New DialogCloser()
                Dim domain As Domain = OpenNew()
                Try
                    Assert.True(Connect(domain, sim))
                    domain.ProcessShellCommand(ShellCommands.Command.CommDownloadSettings)
                    Pump(1000)
                    ' Both values come from the simulator's defaults, taken from the database.
                    Assert.Equal("1.00.00.00.1", domain.GetSettingValue("AppVersionInfo"))
                    Assert.Equal("R0000001", domain.GetSettingValue("SerialNum"))

                    domain.SaveSetting("Gateway", Ip("127.0.0.9"))
                    domain.ProcessShellCommand(ShellCommands.Command.CommUploadSettings)
                    Pump(1500)
                    ' DeviceNumber reverses the high-first bytes, so both sides are the same
                    ' decimal string.
                    Assert.Equal(Ip("127.0.0.9"), DeviceNumber(sim, 2147549201UI))
                    ' A save count above zero shows the upload ended by having the device save.
                    Assert.True(sim.Device.SaveCount > 0)
                Finally
                    domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                    domain.MainView.Close()
                End Try
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub Connected_TheDeviceIsPolledOnPastTheFirstCycle()
        Using sim As DeviceSimulator.Simulator = StartDevice()
            Using New DialogCloser()
                Dim domain As Domain = OpenNew()
                Try
                    Assert.True(Connect(domain, sim))
                    ' Requests are counted from here, so those made while connecting are left out.
                    Dim afterConnect As Integer = sim.Server.Requests
                    ' A cycle polls four punts, each followed by 250 ms: two more cycles are eight requests.
                    Assert.True(WaitFor(Function() sim.Server.Requests >= afterConnect + 8, 8000), "requests after connect: " & (sim.Server.Requests - afterConnect))
                Finally
                    domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                    domain.MainView.Close()
                End Try
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub Upload_RemovesCommasFromTheDeviceId_AndSaysWhich()
        Using sim As DeviceSimulator.Simulator = StartDevice()
            Using closer As New DialogCloser()
                Dim domain As Domain = OpenNew()
                Try
                    Assert.True(Connect(domain, sim))
                    ' "Boiler, east" loses only its comma, giving "Boiler east", and a message
                    ' naming UnitNameData is shown.
                    domain.SaveSetting("UnitNameData", "Boiler, east")
                    domain.ProcessShellCommand(ShellCommands.Command.CommUploadSettings)
                    Pump(1500)
                    Assert.Equal("Boiler east", domain.GetSettingValue("UnitNameData"))
                    Assert.Contains(closer.Texts, Function(t) t.Contains("UnitNameData"))
                Finally
                    domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                    domain.MainView.Close()
                End Try
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub Passwords_ReadFromTheDevice_ChangedOnTheirScreen_AndUploaded()
        ' An Engineer session (7): Comm > Upload Security asks for FullManufacture (6) or more (BEProtocol.AccessAllSecuritySettings).
        Using sim As DeviceSimulator.Simulator = StartDevice("--access", "7")
            Using closer As New DialogCloser()
                Dim domain As Domain = OpenNew()
                Try
                    Assert.True(Connect(domain, sim))
                    Dim view As BaseView = OpenScreen(domain, "Device Security Setup").View
                    Dim levels As ListView = Find(Of ListView)(view, "uiPasswordLevels")
                    ' Each row reads as level=password, for example "OEM=OEM".
                    Dim rows As String() = levels.Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(0).Text & "=" & i.SubItems(1).Text).ToArray()
                    Assert.Equal({"Engineer=ENG", "OEM=OEM"}, rows)

                    ' Selecting the row and pumping lets the screen fill its password fields for
                    ' that level before the new one is typed.
                    levels.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "OEM").Selected = True
                    Pump()
                    Find(Of TextBox)(view, "uiPassword").Text = "OEM2"
                    Find(Of Button)(view, "uiSavePassword").PerformClick()
                    Pump()
                    Assert.DoesNotContain(closer.Texts, Function(t) t.Contains("could not be saved"))
                    ' The module has no live mode (ProgramData.LIVE_MODE_OP): the screen keeps the new password in the
                    ' settings, and Comm > Upload Security sends both.
                    Assert.Equal("OEM2", domain.GetSettingValue("OEMPassword"))
                    ' The device still holds "OEM" before the upload, which shows the screen
                    ' changed only the settings.
                    Assert.Equal("OEM", Text.Encoding.ASCII.GetString(sim.Device.GetValue(2147483656UI)))
                    domain.ProcessShellCommand(ShellCommands.Command.CommUploadSecurity)
                    Pump(1000)
                    Assert.Equal("OEM2", Text.Encoding.ASCII.GetString(sim.Device.GetValue(2147483656UI)))
                    ' The Engineer password is sent unchanged with the new OEM one.
                    Assert.Equal("ENG", Text.Encoding.ASCII.GetString(sim.Device.GetValue(2147483655UI)))
                Finally
                    domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                    domain.MainView.Close()
                End Try
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub EthernetSettings_ReadFromTheDevice_AndSentWithSaveAndReboot()
        Using sim As DeviceSimulator.Simulator = StartDevice()
            Using closer As New DialogCloser()
                Dim domain As Domain = OpenNew()
                Dim shown As String = Nothing
                ' The Ethernet dialog is modal: the handler reads the address it shows, sets the
                ' gateway and defers the send.
                closer.Handle("EthernetView", Sub(f)
                                                  shown = Find(Of IpAddressControl)(f, "uiIpAddr").IPAddressText
                                                  Find(Of IpAddressControl)(f, "uiGateway").DeviceData = Ip("127.0.0.7")
                                                  ' Sent once this tick is over, so the closer can answer the questions the send asks.
                                                  f.BeginInvoke(New Action(Sub()
                                                                               Find(Of Button)(f, "uiSend").PerformClick()
                                                                               f.Close()
                                                                           End Sub))
                                              End Sub)
                Try
                    Assert.True(Connect(domain, sim))
                    ' The command returns only after the handler's deferred click has sent the
                    ' settings and closed the dialog.
                    domain.ProcessShellCommand(ShellCommands.Command.CommConfigureEthernet)
                    Pump()
                    Assert.Equal("192.168.0.251", shown)
                    Assert.Equal(Ip("127.0.0.7"), DeviceNumber(sim, 2147549201UI))
                    ' Saved, then the reboot key written (ProgramData.DeviceRebootRequired), after the user was told so.
                    Assert.True(sim.Device.SaveCount > 0)
                    ' The reboot key must hold the single byte 1.
                    Assert.Equal(New Byte() {1}, sim.Device.GetValue(UInteger.Parse(AppCommonKeys.Reboot)))
                    Assert.Contains(closer.Texts, Function(t) t.Contains("reboot"))
                Finally
                    domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                    domain.MainView.Close()
                End Try
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub Workspace_SavedAndSetAsDefault_FromTheViewMenu_GiveTheWindowBack()
        Dim file As String = Path.Combine(Path.GetTempPath(), "rtd-" & Guid.NewGuid().ToString("N") & ".bswx")
        Using closer As New DialogCloser()
            Dim domain As Domain = OpenNew()
            ' The items of the window's View > View Workspace menu (designer fields of the main window).
            Dim menuItem = Function(name As String) GetType(MainMDIView).GetProperty(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(domain.MainView)
            Try
                ' Save asks for the file, says it is saved and closes the dialog.
                closer.Handle("WindowWorkspaceView", Sub(f) f.BeginInvoke(Sub() Find(Of Button)(f, "uiSaveLoad").PerformClick()))
                closer.FileName = file
                menuItem("uiViewWorksapceSave").PerformClick()
                Assert.True(System.IO.File.Exists(file))
                ' The main window must be enabled again once the dialog closes.
                Assert.True(domain.MainView.Enabled)

                ' Set keeps the choice (the default workspace) and closes the dialog.
                closer.Handle("WindowWorkspaceSetDefault", Sub(f) f.BeginInvoke(Sub() Find(Of Button)(f, "uiSet").PerformClick()))
                menuItem("uiViewWorkspaceSetDefault").PerformClick()
                ' "1" in the registry records that the default workspace is to be used.
                Assert.Equal("1", RegistryUtils.GetSetting("RTD Module\WorkSpaceDefault", "UseDefaultWorkspace"))
                Assert.True(domain.MainView.Enabled)
            Finally
                domain.MainView.Close()
                System.IO.File.Delete(file)
            End Try
        End Using
    End Sub

End Class
