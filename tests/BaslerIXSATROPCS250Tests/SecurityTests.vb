Imports Basler.IXSATRO.CustomControls

''' <summary>
''' The device security setup screen (BaslerIXSATROScreenLibrary SecurityView/SecurityController over the plug-in's AppSecurity, 26 users), opened
''' from the settings tree while connected to the stand-in, logged on as its user A (full manufacture access, which Upload Security asks for).
''' </summary>
Public Class SecurityTests

    <Fact>
    Public Sub SecuritySetup_AUserAddedOnItsScreen_IsUploadedToTheDevice()
        Using sim As DeviceSimulator.Simulator = StartDevice("--login", "A|A=8")
            Dim domain As Domain = OpenNew()
            Using closer As New DialogCloser() With {.UserName = "A", .Password = "A"}
                Try
                    JobTests.Connect(domain, sim, closer)
                    Dim controller = OpenScreen(domain, "Device Security Setup")
                    Assert.IsType(Of SecurityController)(controller)
                    Dim users = Find(Of BaslerListView)(controller, "uiUsers")
                    Assert.Equal(26, users.Items.Count)
                    Assert.Contains("A", users.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text))

                    ' The first row (an empty user, the list sorted by name) gets a name, a password and a level.
                    users.SelectedItems.Clear()
                    users.Items(0).Selected = True
                    Pump()
                    Find(Of Control)(controller, "uiUserName").Text = "OPER"
                    Find(Of Control)(controller, "uiUserPassword").Text = "PW1"
                    Find(Of Control)(controller, "uiUserVerifyPassword").Text = "PW1"
                    Find(Of ComboBox)(controller, "uiUserMaxAccess").SelectedIndex = 0
                    Find(Of Control)(controller, "uiUserExpirationDate").Text = "0"
                    Find(Of Button)(controller, "uiSaveUserInfo").PerformClick()
                    Pump()

                    Dim slot As Integer = Enumerable.Range(0, AppSecurity.NUM_USERS).Select(Function(i) i + 1).FirstOrDefault(Function(i) domain.GetSettingValue("Access_Control.UserName" & i) = "OPER") - 1
                    Assert.True(slot >= 0, String.Join(" | ", closer.Texts) & " ro=" & Find(Of TextBox)(controller, "uiUserName").ReadOnly & " lvls=" & Find(Of ComboBox)(controller, "uiUserMaxAccess").Items.Count)
                    Assert.Equal("PW1", domain.GetSettingValue("Access_Control.Password" & (slot + 1)))
                    ' Not in live mode the screen keeps the change in the file; Comm > Upload Security sends it.
                    domain.ProcessShellCommand(ShellCommands.Command.CommUploadSecurity)
                    Pump()
                    Assert.True("OPER" = System.Text.Encoding.ASCII.GetString(sim.Device.GetValue(CUInt(AppCommonKeys.UserNames(slot)))).TrimEnd(ChrW(0)), String.Join(" | ", closer.Texts))
                    Assert.Contains("OPER", users.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text))
                Finally
                    domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                    domain.MainView.Close()
                End Try
            End Using
        End Using
    End Sub

End Class
