Imports System.IO
Imports Basler.IXSATRO.CustomControls

''' <summary>
''' The data log trigger screens and the PSS output limiter of the settings tree, each opened as the main window's tree
''' opens it: the triggers locked while the data logger is disabled, their values kept in the file and carried to and
''' from the device stand-in.
''' </summary>
Public Class DataLogTriggerScreenTests

    <Fact>
    Public Sub DataLogTriggersAndPssOutputLimiter_FollowTheLogger_KeptInTheFile_CarriedToAndFromTheDevice()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "decs150-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Dim file As String = Path.Combine(folder, "triggers.bstx")
        ' The device holds level trigger 29 (generator Vab) enabled.
        Using sim = StartDevice("--value", "710000129=01"), closer As New DialogCloser()
            Try
                Dim domain As Domain = StartDomain()
                domain.ProgramData.InTestMode = False
                ' The data logger is disabled by default: the triggers are locked until it is enabled.
                Dim level = OpenScreen(domain, "Data Log Level Triggers")
                Assert.IsType(Of DataLogLevelTrigController)(level)
                Assert.False(Find(Of Control)(level, "LevelTrigger22Enable").Enabled)
                DirectCast(level.View, Form).Close()
                domain.SaveSetting("DataLogSettings.logEnable", "1")

                level = OpenScreen(domain, "Data Log Level Triggers")
                Click(Find(Of CheckBox)(level, "LevelTrigger22Enable"))
                DirectCast(level.View, Form).Close()
                Dim logic = OpenScreen(domain, "Data Log Logic Triggers")
                Click(Find(Of CheckBox)(logic, "DataLogLogicInputsInput3"))
                DirectCast(logic.View, Form).Close()
                Dim mode = OpenScreen(domain, "Data Log Mode Triggers")
                Find(Of BaslerComboBoxAndLabel)(mode, "DataLogModeTrigFCR").SelectedIndex = 2
                Pump()
                DirectCast(mode.View, Form).Close()
                Dim pss = OpenScreen(domain, "PSS Output Limiter")
                TypeInto(Find(Of NumericTextBoxAndLabel)(pss, "PSSOutputLimitUpper"), "25")
                DirectCast(pss.View, Form).Close()
                Dim names = {"DataLogLevelTrig.Enable22", "DataLogLogicTrig.Input3", "DataLogModeTrig.FCR", "PSSOutput.LimitUpper"}
                Assert.Equal({"1", "1", "2", "25"}, names.Select(Function(n) domain.GetSettingValue(n)).ToArray())

                domain.Dac.SettingsFileData.SettingsFileInfo.SetupSaveFile(file, False)
                Assert.True(ShellCommands.SaveSettingsFile(domain.Dac.SettingsFileData, domain.ProgramData.DataFileVersion))
                Dim reopened As New DataFile()
                Assert.True(reopened.OpenDataFile(file, DataFileInfo.DataFileDataType.Settings, "DECS-150"), reopened.ErrorMessage)
                Dim again As Domain = StartDomain(reopened)
                again.ProgramData.InTestMode = False
                level = OpenScreen(again, "Data Log Level Triggers")
                Assert.True(Find(Of CheckBox)(level, "LevelTrigger22Enable").Checked)
                Assert.True(Find(Of Control)(level, "LevelTrigger22Enable").Enabled)
                DirectCast(level.View, Form).Close()
                mode = OpenScreen(again, "Data Log Mode Triggers")
                Assert.Equal(2, Find(Of BaslerComboBoxAndLabel)(mode, "DataLogModeTrigFCR").SelectedIndex)
                DirectCast(mode.View, Form).Close()
                pss = OpenScreen(again, "PSS Output Limiter")
                Assert.Equal(25.0, CDbl(Find(Of NumericTextBoxAndLabel)(pss, "PSSOutputLimitUpper").DeviceData))
                DirectCast(pss.View, Form).Close()

                ' Connecting downloads the device's settings; an upload sends the file's.
                Assert.True(Connect(again, sim), String.Join(" | ", closer.Texts))
                Assert.Equal("1", again.GetSettingValue("DataLogLevelTrig.Enable29"))
                Assert.Equal("0", again.GetSettingValue("DataLogLevelTrig.Enable22"))
                again.SaveSetting("DataLogLogicTrig.Input3", "1")
                again.SaveSetting("PSSOutput.LimitLower", "30")
                again.ProcessShellCommand(ShellCommands.Command.CommUploadSettings)
                Pump()
                Assert.Equal({CByte(1)}, sim.Device.GetValue(710003103UI))
                ' A Single goes to the device most significant byte first.
                Assert.Equal(BitConverter.GetBytes(30.0F).Reverse().ToArray(), sim.Device.GetValue(710000811UI))
                again.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
            Finally
                Directory.Delete(folder, True)
            End Try
        End Using
    End Sub

End Class
