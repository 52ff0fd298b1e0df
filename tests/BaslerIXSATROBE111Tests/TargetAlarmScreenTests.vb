Imports Basler.IXSATRO.CustomControls

''' <summary>
''' The target and alarm lists (General Settings > Target Settings, Alarm Settings: BaslerIXSATROScreenLibrary GridSettingsView with
''' TargetSettingsController / AlarmListSettingsController on the Domain's grid rules), opened from the settings tree.
''' </summary>
Public Class TargetAlarmScreenTests

    ''' <summary>The stand-in holds each grid column (minor, major, logic alarm, target mode) per binary point.</summary>
    Private Shared ReadOnly Grids As String() = {"--grid", "600300002,600300000,600300005,600300006",
                                                 "--grid", "600290002,600290000,600290005,600290006",
                                                 "--grid", "600330002,600330000,600330005,600330006",
                                                 "--grid", "600310002,600310000,600310005,600310006"}

    ''' <summary>Picks a cell's state in the grid's combo as a user does (the cell's editor, then Enter).</summary>
    Private Shared Sub ChooseCell(tree As BaslerDataTree, row As Integer, column As Integer, text As String)
        tree.FocusedNode = tree.Nodes(row)
        tree.FocusedColumn = tree.Columns(column)
        tree.ShowEditor()
        Flatten(tree).OfType(Of DevExpress.XtraEditors.ComboBoxEdit)().Single().EditValue = text
        tree.PostEditor()
        Pump()
    End Sub

    Private Shared Function OpenGrid(domain As Domain, text As String) As BaslerDataTree
        Dim controller = JobTests.OpenScreen(domain, text)
        ' The main window marks the screen it shows as the active one; only then are edits saved.
        controller.ViewActive = True
        Return Find(Of BaslerDataTree)(controller, "BaslerDataTree1")
    End Function

    <Fact>
    Public Sub TargetAndAlarmGrids_AStateChosenOnTheScreen_IsUploadedAndDownloadedBack()
        Using sim = StartDevice(Grids), closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            Try
                Assert.True(JobTests.Connect(domain, sim), String.Join(" | ", closer.Texts))
                ' Output 1's target mode, input 2's alarm columns: all off in the new file.
                Dim tree = OpenGrid(domain, "Target Settings")
                Assert.Equal("Disabled", DirectCast(tree.DataSource, DataTable).Rows(0)(1))
                ChooseCell(tree, 0, 1, "Enabled")
                Assert.Equal("1", domain.GetSettingValue("DynamicTargets.OUT1"))
                tree = OpenGrid(domain, "Alarm Settings")
                Assert.Equal({"Alarm Name", "Minor", "Major", "Logic"}, DirectCast(tree.DataSource, DataTable).Columns.Cast(Of DataColumn)().Take(4).Select(Function(c) c.ColumnName))
                ChooseCell(tree, 1, 2, "Enabled")
                Assert.Equal("0,1,0", domain.GetSettingValue("DynamicAlarms.IN2"))

                ' An upload sends them (out of live mode the screens change the file only) ...
                domain.ProcessShellCommand(ShellCommands.Command.CommUploadSettings)
                Pump()
                Assert.Equal(25, sim.Device.GetValue(600310002UI).Last())
                Assert.Equal(1, sim.Device.GetValue(600310000UI).Last())
                ' ... and with the file's copies set back, a download reads the device's states again.
                domain.SaveSetting("DynamicTargets.OUT1", "0")
                domain.SaveSetting("DynamicAlarms.IN2", "0,0,0")
                domain.ProcessShellCommand(ShellCommands.Command.CommDownloadSettings)
                Pump()
                Assert.Equal("1", domain.GetSettingValue("DynamicTargets.OUT1"))
                Assert.Equal("0,1,0", domain.GetSettingValue("DynamicAlarms.IN2"))
                Assert.Equal("0,0,0", domain.GetSettingValue("DynamicAlarms.IN1"))
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
            End Try
        End Using
    End Sub

End Class
