' Opens BE1-11 screens through JobTests.OpenScreen and meters through FaultRecordTests.OpenMeter,
' drives their controls, and checks both the controls and the domain's settings. The file tests
' start a domain with NewStarted and edit a screen, then close it. SavedAndReopened then writes
' the file to a temporary folder and starts a second domain from it, so each edit is read back
' from the saved file. The device tests pair StartDevice with a DialogCloser and connect before
' opening any screen. Where a Try wraps that work, Finally closes the connection even if an
' assertion fails. Each view is closed as a Form once checked.
Imports System.IO
Imports Basler.IXSATRO.CustomControls

''' <summary>
''' The BE1-11 screens joined to its trees (Power System's controller, BESTsrvr, Style Number, Contact Outputs,
''' Event and Security Log), each opened as the main window's tree opens it, on a new file, a file saved and opened
''' again, and the device stand-in.
''' </summary>
Public Class JoinedScreenTests

    ''' <summary>
    ''' Starts a domain on the given file, or on Nothing when none is passed. InTestMode is set only
    ''' after BaseStartup, so it replaces whatever startup left there.
    ''' </summary>
    Private Shared Function NewStarted(Optional file As DataFile = Nothing) As Domain
        Dim domain As Domain = NewDomain()
        domain.BaseStartup(file)
        domain.ProgramData.InTestMode = False
        Return domain
    End Function

    ''' <summary>Saves the domain's file under a new name (File > Save As) and opens it again in a new domain.</summary>
    Private Shared Function SavedAndReopened(domain As Domain, file As String) As Domain
        ' The save target is set before SaveSettingsFile, which writes with the domain's own
        ' DataFileVersion. The Assert makes a failed save fail the test here rather than at the
        ' reopen.
        domain.Dac.SettingsFileData.SettingsFileInfo.SetupSaveFile(file, False)
        Assert.True(ShellCommands.SaveSettingsFile(domain.Dac.SettingsFileData, domain.ProgramData.DataFileVersion))
        Dim reopened As New DataFile()
        ' On failure the DataFile's ErrorMessage becomes the assertion message.
        Assert.True(reopened.OpenDataFile(file, DataFileInfo.DataFileDataType.Settings, "BE1-11"), reopened.ErrorMessage)
        ' A fresh domain is started from the reopened file, so any value checked afterwards can
        ' only have come from disk, not from the first domain's memory.
        Return NewStarted(reopened)
    End Function

    <Fact>
    Public Sub PowerSystem_OpensWithItsController_ItsLabelsFollowTheVtConnection_AChangeIsKeptInTheFile()
        ' The "N" format gives 32 hex digits with no hyphens, so each run gets its own folder. The
        ' Finally block deletes it recursively along with the saved file.
        Dim folder As String = Path.Combine(Path.GetTempPath(), "be111-ps-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Try
            Using New DialogCloser()
                Dim domain As Domain = NewStarted()
                Dim controller = JobTests.OpenScreen(domain, "Power System")
                controller.ViewActive = True
                Assert.IsType(Of PowerSystemController)(controller)
                Assert.Equal("Power System", Find(Of Control)(controller, "uiTitle").Text)
                ' The screen is not shut as a disabled function; one set of CTs (style 1): CT circuit 2's settings shut.
                Assert.True(Find(Of Control)(controller, "uiNomPhaseVoltage").Enabled)
                ' With style 1's single set of CTs, only the second CT circuit's nominal current
                ' is disabled.
                Assert.False(Find(Of Control)(controller, "uiNomPhaseCurrent2").Enabled)
                ' The aux VT is connected phase to neutral (AN): its nominal voltage is Vpn.
                Assert.Equal("Vpn", Find(Of NumericTextBoxAndLabel)(controller, "uiNomAuxVoltage").SideDescription)
                ' Typing alone writes the setting, with no save or close first: the next line
                ' reads "115" straight from the domain.
                TypeInto(Find(Of NumericTextBoxAndLabel)(controller, "uiNomPhaseVoltage"), "115")
                Assert.Equal("115", domain.GetSettingValue("ThreePhaseBus1.Vrated"))
                ' The screen is closed before the save; the reopened domain then opens its own
                ' controller.
                DirectCast(controller.View, Form).Close()

                Dim again As Domain = SavedAndReopened(domain, Path.Combine(folder, "ps.bstx"))
                controller = JobTests.OpenScreen(again, "Power System")
                ' Val takes the number at the start of the box's text, so the check holds however
                ' the reopened box formats 115.
                Assert.Equal(115.0, Val(Find(Of NumericTextBoxAndLabel)(controller, "uiNomPhaseVoltage").Text))
                DirectCast(controller.View, Form).Close()
            End Using
        Finally
            Directory.Delete(folder, True)
        End Try
    End Sub

    <Fact>
    Public Sub StyleNumber_ShowsTheFilesStyle_AnOptionChosenChangesItsCharacter_KeptInTheFile()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "be111-style-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Try
            Using New DialogCloser()
                Dim domain As Domain = NewStarted()
                Dim controller = JobTests.OpenScreen(domain, "Style Number")
                controller.ViewActive = True
                Assert.IsType(Of StyleNumberController)(controller)
                ' One combo a part, each showing the file's character (BE1-11fF1E1N1P1A0E000).
                Dim part = Function(name As String) Find(Of ComboBox)(controller, name & "_1")
                ' The ten combos are compared in this order against the style's characters after
                ' "BE1-11f". The part helper appends "_1" to each name.
                Assert.Equal({"F", "1", "E", "1", "N", "1", "P", "1", "A", "0"},
                             {"Application", "PhaseCT", "GroundCT", "PowerSupply", "RS485Port", "Ethernet", "Case", "AlarmContact", "Option1", "NetworkConn"}.Select(Function(n) part(n).Text).ToArray())
                ' The Case combo must list exactly H, P and J, in that order.
                Assert.Equal({"H", "P", "J"}, part("Case").Items.Cast(Of Object)().Select(Function(i) i.ToString()).ToArray())
                ' Power supply 2 (125/250 V): the eleventh character and its part.
                part("PowerSupply").SelectedIndex = 1
                Pump()
                ' Both the whole style string and its PowerSupply part must reflect the chosen
                ' index 1 as "2".
                Assert.Equal("BE1-11fF1E2N1P1A0E000", domain.GetSettingValue("StyleNumber.StyleNumber"))
                Assert.Equal("2", domain.GetSettingValue("StyleNumber.PowerSupply"))
                DirectCast(controller.View, Form).Close()

                Dim again As Domain = SavedAndReopened(domain, Path.Combine(folder, "style.bstx"))
                controller = JobTests.OpenScreen(again, "Style Number")
                Assert.Equal("2", Find(Of ComboBox)(controller, "PowerSupply_1").Text)
                DirectCast(controller.View, Form).Close()
            End Using
        Finally
            Directory.Delete(folder, True)
        End Try
    End Sub

    <Fact>
    Public Sub Bestsrvr_ShowsTheFilesSettings_ChangedByAnAdministratorNotLive_UploadedAndDownloadedAsSecurity()
        ' Both resources share one Using and are disposed when it ends. The closer's user name and
        ' password answer the log-in prompt at connect.
        Using sim = StartDevice("--login", "A|A=7"), closer As New DialogCloser() With {.UserName = "A", .Password = "A"}
            Dim domain As Domain = NewStarted()
            Try
                ' On failure, every text the closer collected is joined with " | " into the
                ' message.
                Assert.True(JobTests.Connect(domain, sim), String.Join(" | ", closer.Texts))
                ' Live mode off (the main window's switch): a change stays in the file until Upload Security.
                domain.IsLiveMode = False
                Dim controller = JobTests.OpenScreen(domain, "BESTsrvr")
                controller.ViewActive = True
                Assert.IsType(Of BestsrvrController)(controller)
                ' The three controls' texts are compared in order with the file's Timeout, Read
                ' and Administrator settings.
                Assert.Equal({"30", "READ", "ADMINISTRATOR"}, {"Timeout", "Read", "Administrator"}.Select(Function(n) Find(Of Control)(controller, n).Text).ToArray())
                ' Logged on as an administrator and not live: editable; the cached log-in's time only with a cached log-in.
                Assert.True(Find(Of Control)(controller, "Timeout").Enabled)
                Assert.False(Find(Of Control)(controller, "Time").Enabled)
                Find(Of BaslerComboBoxAndLabel)(controller, "Login").SelectedIndex = 1
                Pump()
                Assert.True(Find(Of Control)(controller, "Time").Enabled)
                TypeInto(Find(Of NumericTextBoxAndLabel)(controller, "Timeout"), "45")
                Assert.Equal({"1", "45"}, {domain.GetSettingValue("Bestsrvr.CachedLogin"), domain.GetSettingValue("Bestsrvr.Timeout")})
                DirectCast(controller.View, Form).Close()

                domain.ProcessShellCommand(ShellCommands.Command.CommUploadSecurity)
                ' Waits until the device has counted a save before its stored values are read.
                WaitFor(Function() sim.Device.SaveCount > 0)
                Assert.Equal(DeviceSimulator.Device.Encode("45", 2), sim.Device.GetValue(600070157UI))
                Assert.Equal(DeviceSimulator.Device.Encode("1", 0), sim.Device.GetValue(600070158UI))
                ' The device's value is changed directly. After the download the domain's
                ' AdministratorRole must show it; on failure the message gives the role and the
                ' timeout.
                sim.Device.SetValue(600240603UI, DeviceSimulator.Device.Encode("ADMINS", 8))
                domain.ProcessShellCommand(ShellCommands.Command.CommDownloadSecurity)
                Pump()
                Assert.True("ADMINS" = domain.GetSettingValue("Bestsrvr.AdministratorRole"), domain.GetSettingValue("Bestsrvr.AdministratorRole") & "/" & domain.GetSettingValue("Bestsrvr.Timeout"))
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Access_ShutWhileLive_OpensForTheAdministratorOnceTheConnectionCloses()
        Using sim = StartDevice("--login", "A|A=7"), closer As New DialogCloser() With {.UserName = "A", .Password = "A"}
            Dim domain As Domain = NewStarted()
            Assert.True(JobTests.Connect(domain, sim), String.Join(" | ", closer.Texts))
            domain.IsLiveMode = True
            Dim controller = JobTests.OpenScreen(domain, "Access")
            Assert.False(Find(Of Control)(controller, "Timeout").Enabled)
            domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
            Pump()
            Assert.True(Find(Of Control)(controller, "Timeout").Enabled)
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub ContactOutputs_EachRowShowsItsLabelAndTheOnOrOffLabelOfItsPoint_TheExpansionOutputsShut()
        ' OUT1's label and energized label on the device, read at connect; its binary point (from the database) lit.
        Using sim = StartDevice("--value", "600390021=" & Ascii("TRIP 52"), "--value", "600390031=" & Ascii("TRIPPED")), closer As New DialogCloser()
            Dim domain As Domain = NewStarted()
            Try
                Assert.True(JobTests.Connect(domain, sim), String.Join(" | ", closer.Texts))
                ' Waits until that read reaches the real-time settings; on timeout the message
                ' shows the value seen.
                Assert.True(WaitFor(Function() domain.GetRTSettingValue("ContactOutputs.OnLabel1") = "TRIPPED"), domain.GetRTSettingValue("ContactOutputs.OnLabel1"))
                ' Binary point 25 is OUT1.
                domain.SaveRTSetting("AllBitsBitmap", BitsWith(25))
                Dim meter = FaultRecordTests.OpenMeter(domain, "Contact Outputs")
                ' Refreshes the controls from the real-time settings just saved, before their
                ' texts are read.
                meter.UpdateViewControls()
                ' The first row (Output A) keeps its file labels OUTA and OPEN. The second row
                ' (Output 1) shows the label and state text read from the device, state TRIPPED
                ' because its point is set.
                Assert.Equal({"Output A", "OUTA", "OPEN", "Output 1", "TRIP 52", "TRIPPED"},
                             {"Output1StaticLabel", "Output1Label", "Output1StateLabel", "Output2StaticLabel", "Output2Label", "Output2StateLabel"}.Select(Function(n) Find(Of Control)(meter, n).Text).ToArray())
                ' Output 6's status is enabled and output 7's, the first expansion output, is
                ' disabled.
                Assert.True(Find(Of Control)(meter, "Output6Status").Enabled)
                Assert.False(Find(Of Control)(meter, "Output7Status").Enabled)
                DirectCast(meter.View, Form).Close()
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub EventAndSecurityLogs_ListTheDevicesRows_TheSecurityLogForAnAdministrator()
        Using sim = StartDevice("--login", "A|A=7"), closer As New DialogCloser() With {.UserName = "A", .Password = "A"}
            Dim domain As Domain = NewStarted()
            Try
                Assert.True(JobTests.Connect(domain, sim), String.Join(" | ", closer.Texts))
                ' Each tuple pairs a report's tree node with a text that must appear somewhere in
                ' its rows.
                For Each item In {Tuple.Create("Event Log", "52 CLOSED"), Tuple.Create("Security Log", "1")}
                    Dim report = FaultRecordTests.OpenMeter(domain, item.Item1)
                    Assert.IsType(Of ReportController)(report)
                    Dim list = Find(Of ListView)(report, "uiSoeList")
                    ' The security log is not read as it opens: Refresh reads it, after an administrator's log-in.
                    If list.Items.Count = 0 Then Click(Find(Of Control)(report, "uiRefresh"))
                    ' Either log must reach exactly three rows within WaitFor's time.
                    Assert.True(WaitFor(Function() list.Items.Count = 3), item.Item1 & ": " & String.Join(" | ", closer.Texts))
                    ' Every subitem of every row is flattened into one sequence, so the expected
                    ' text may sit in any column.
                    Assert.Contains(item.Item2, list.Items.Cast(Of ListViewItem)().SelectMany(Function(i) i.SubItems.Cast(Of ListViewItem.ListViewSubItem)()).Select(Function(c) c.Text))
                    DirectCast(report.View, Form).Close()
                Next
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
            End Try
        End Using
    End Sub

End Class
