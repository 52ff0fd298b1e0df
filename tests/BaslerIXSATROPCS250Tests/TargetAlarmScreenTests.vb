Imports Basler.IXSATRO.CustomControls

''' <summary>
''' The target and alarm lists (General Settings > Target Settings, Alarm Settings: BaslerIXSATROScreenLibrary GridSettingsView with
''' TargetSettingsController / AlarmListSettingsController on the Domain's grid rules), opened from the settings tree.
''' </summary>
Public Class TargetAlarmScreenTests

    ''' <summary>The stand-in holds each grid column (minor, major alarm, target mode) per binary point.</summary>
    Private Shared ReadOnly Grids As String() = {"--grid", "600300002,600300000,600300005,600300006",
                                                 "--grid", "600290002,600290000,600290005,600290006",
                                                 "--grid", "600310002,600310000,600310005,600310006"}

    ''' <summary>Picks a cell's state in the grid's combo as a user does (the cell's editor, then Enter).</summary>
    Private Shared Sub ChooseCell(tree As BaslerDataTree, column As Integer, text As String)
        tree.FocusedNode = tree.Nodes(0)
        tree.FocusedColumn = tree.Columns(column)
        tree.ShowEditor()
        Flatten(tree).OfType(Of DevExpress.XtraEditors.ComboBoxEdit)().Single().EditValue = text
        tree.PostEditor()
        Pump()
    End Sub

    <Fact>
    Public Sub TargetAndAlarmGrids_AStateChosenOnTheScreen_IsUploadedAndDownloadedBack()
        Using sim As DeviceSimulator.Simulator = StartDevice(Grids)
            Dim domain As Domain = OpenNew()
            Using closer As New DialogCloser()
                Try
                    JobTests.Connect(domain, sim, closer)
                    ' The contact input 1 (binary point 7): target mode and both alarm columns off in the new file.
                    Dim targets = OpenScreen(domain, "Target Settings")
                    Dim tree As BaslerDataTree = Find(Of BaslerDataTree)(targets, "BaslerDataTree1")
                    Dim table = DirectCast(tree.DataSource, DataTable)
                    Assert.Equal({"Target Name", "Mode"}, table.Columns.Cast(Of DataColumn)().Take(2).Select(Function(c) c.ColumnName))
                    Assert.Equal("Disabled", table.Rows(0)(1))
                    ChooseCell(tree, 1, "Enabled")
                    Assert.Equal("1", domain.GetSettingValue("DynamicTargets.LOCAL_CONTACTS_IN1"))
                    Dim alarms = OpenScreen(domain, "Alarm Settings")
                    tree = Find(Of BaslerDataTree)(alarms, "BaslerDataTree1")
                    Assert.Equal({"Alarm Name", "Minor", "Major"}, DirectCast(tree.DataSource, DataTable).Columns.Cast(Of DataColumn)().Take(3).Select(Function(c) c.ColumnName))
                    ChooseCell(tree, 2, "Enabled")
                    Assert.Equal("0,1", domain.GetSettingValue("DynamicAlarms.LOCAL_CONTACTS_IN1"))

                    ' An upload sends them (out of live mode the screens change the file only) ...
                    domain.ProcessShellCommand(ShellCommands.Command.CommUploadSettings)
                    Pump()
                    Assert.Equal(7, sim.Device.GetValue(600310002UI).Last())
                    Assert.Equal(1, sim.Device.GetValue(600310000UI).Last())
                    ' ... and with the file's copies set back, a download reads the device's states again.
                    domain.SaveSetting("DynamicTargets.LOCAL_CONTACTS_IN1", "0")
                    domain.SaveSetting("DynamicAlarms.LOCAL_CONTACTS_IN1", "0,0")
                    domain.ProcessShellCommand(ShellCommands.Command.CommDownloadSettings)
                    Pump()
                    Assert.Equal("1", domain.GetSettingValue("DynamicTargets.LOCAL_CONTACTS_IN1"))
                    Assert.Equal("0,1", domain.GetSettingValue("DynamicAlarms.LOCAL_CONTACTS_IN1"))
                Finally
                    domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                    domain.MainView.Close()
                End Try
            End Using
        End Using
    End Sub

End Class
