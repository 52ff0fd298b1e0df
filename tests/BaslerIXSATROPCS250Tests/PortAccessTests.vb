' Changes a port's secured access level on the port access screen and checks that the change
' survives saving and reopening the settings file. The screen lists one row per port. Selecting
' the first row loads its level into the secured access box, and Save writes the picked level as a
' setting keyed by that port's number. The file is then written to a unique temporary folder,
' reopened into a new DataFile and shown through a second Startup, whose domain must hold the same
' value under the same key.
Imports System.IO
Imports Basler.IXSATRO.CustomControls

''' <summary>
''' The port access screen (BaslerIXSATROScreenLibrary PortAccessView/PortAccessController over the plug-in's AppSecurity ports), opened from
''' the settings tree, logged on to the file as its user A.
''' </summary>
Public Class PortAccessTests

    <Fact>
    Public Sub PortAccess_ALevelChangedOnItsScreen_IsKeptInTheSavedFile()
        ' A GUID in "N" form gives each run its own folder, so saved files from different runs
        ' cannot collide.
        Dim folder As String = Path.Combine(Path.GetTempPath(), "pcs-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Dim file As String = Path.Combine(folder, "ports.bstx")
        Dim domain As Domain = OpenNew()
        Dim key As String
        Using closer As New DialogCloser() With {.UserName = "A", .Password = "A"}
            Try
                Dim controller = OpenScreen(domain, "Port Access")
                Assert.IsType(Of PortAccessController)(controller)
                Dim ports = Find(Of BaslerListView)(controller, "uiPorts")
                Assert.Equal(domain.Security.NumofPorts, ports.Items.Count)
                Dim name As String = ports.Items(0).Text
                ports.Items(0).Selected = True
                Pump()
                ' The file's secured level (Factory) is shown; Operator is picked and saved.
                Assert.Equal("Factory", Find(Of ComboBox)(controller, "uiSecuredAccess").Text)
                ' Index 3 is stored as "3", and the list's third column then shows it as Operator.
                Find(Of ComboBox)(controller, "uiSecuredAccess").SelectedIndex = 3
                Find(Of Button)(controller, "uiSavePortInfo").PerformClick()
                Pump()
                ' Declared before the Try so the check on the reopened file can use the same key
                ' after the first main view is closed.
                key = domain.Security.GetSecuredAccessKey(domain.Security.GetPortNumber(name))
                Assert.Equal("3", domain.GetSettingValueByKey(key))
                Assert.Equal("Operator", ports.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = name).SubItems(2).Text)
                domain.Dac.SettingsFileData.SettingsFileInfo.SetupSaveFile(file, False)
                Assert.True(ShellCommands.SaveSettingsFile(domain.Dac.SettingsFileData, domain.ProgramData.DataFileVersion))
            Finally
                domain.MainView.Close()
            End Try

            Dim reopened As New DataFile()
            ' The saved file is opened into a fresh DataFile; its ErrorMessage is the failure
            ' message if opening fails.
            Assert.True(reopened.OpenDataFile(file, DataFileInfo.DataFileDataType.Settings, "PCS-250"), reopened.ErrorMessage)
            Dim startup2 As New Startup
            startup2.Initialize(Nothing, "PCS2", "PCS-250")
            startup2.Domain.DefaultDatabasePath = DataFolder
            startup2.ShowChildForm(Nothing, reopened)
            Pump()
            Try
                Assert.Equal("3", startup2.Domain.GetSettingValueByKey(key))
            Finally
                startup2.Domain.MainView.Close()
            End Try
        End Using
        ' The temporary folder and the saved file are removed once both domains are closed.
        Directory.Delete(folder, True)
    End Sub

End Class
