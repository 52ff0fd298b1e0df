Imports System.IO
Imports Basler.IXSATRO.CustomControls

''' <summary>
''' The Horn Configuration and Front Panel screens of the settings tree, opened from the tree: the horn editable only at
''' NFPA level 0, the language selection, their values kept in the file and carried to and from the device stand-in.
''' </summary>
Public Class HornFrontPanelScreenTests

    <Fact>
    Public Sub HornAndFrontPanel_ShowTheFilesValues_KeptInTheFile_CarriedToAndFromTheDevice()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "dgces-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Dim file As String = Path.Combine(folder, "horn.bstx")
        ' The device's front panel is in Chinese (4).
        Using sim As DeviceSimulator.Simulator = StartDevice("--value", "458870=04"), closer As New DialogCloser()
            Dim domain As Domain = OpenNew()
            ' Out of test mode, so the screen's rules decide (BaseController.SetEnabled enables everything in test mode).
            domain.ProgramData.InTestMode = False
            Try
                Dim horn = OpenScreen(domain, "Horn Configuration")
                Assert.IsType(Of HornConfigurationController)(horn)
                Click(Find(Of CheckBox)(horn, "NotInAutoHorn"))
                Assert.Equal("1", domain.GetSettingValue("systemGroup.notInAutoHorn"))
                Dim panel = OpenScreen(domain, "Front Panel")
                domain.SaveSetting("LanguageModuleVersion", "1.02.00")
                Find(Of BaslerComboBoxAndLabel)(panel, "PanelLangSelection").SelectedIndex = 3
                Pump()
                Assert.Equal("3", domain.GetSettingValue("frontPanelGroup.languageSelection"))
                ' Offline the language module's details are no longer known.
                Assert.Equal("NA", domain.GetSettingValue("LanguageModuleVersion"))
                domain.Dac.SettingsFileData.SettingsFileInfo.SetupSaveFile(file, False)
                domain.ProcessShellCommand(ShellCommands.Command.Save)
            Finally
                domain.MainView.Close()
            End Try

            Dim reopened As New DataFile()
            Assert.True(reopened.OpenDataFile(file, DataFileInfo.DataFileDataType.Settings, "DGC-2020ES"), reopened.ErrorMessage)
            Dim again As Domain = OpenNew(reopened)
            again.ProgramData.InTestMode = False
            Try
                Dim panel = OpenScreen(again, "Front Panel")
                Assert.Equal(3, Find(Of BaslerComboBoxAndLabel)(panel, "PanelLangSelection").SelectedIndex)
                ' Above NFPA level 0 the horn is set by the level, not by the user.
                again.SaveSetting("systemGroup.nfpaLevel", "1")
                Dim horn = OpenScreen(again, "Horn Configuration")
                Assert.True(Find(Of CheckBox)(horn, "NotInAutoHorn").Checked)
                Assert.False(Find(Of Control)(horn, "NotInAutoHorn").Enabled)

                Assert.True(Connect(again, sim), String.Join(" | ", closer.Texts))
                again.ProcessShellCommand(ShellCommands.Command.CommDownloadSettings)
                Pump(1000)
                Assert.Equal("4", again.GetSettingValue("frontPanelGroup.languageSelection"))
                again.SaveSetting("systemGroup.hornEnable", "1")
                again.ProcessShellCommand(ShellCommands.Command.CommUploadSettings)
                Pump(1500)
                Assert.Equal({CByte(1)}, sim.Device.GetValue(458792UI))
            Finally
                again.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                again.MainView.Close()
            End Try
        End Using
        Directory.Delete(folder, True)
    End Sub

End Class
