Imports Basler.IXSATRO.CustomControls

''' <summary>
''' The DGC-2020ES's contact input and output, CEM, configurable element, MTU status and report meters, each opened from
''' its metering explorer node through the plug-in's own controllers.
''' </summary>
Public Class ReportAndIoMeterTests

    ''' <summary>Opens the metering explorer node of that name in the main window and returns its controller.</summary>
    Private Shared Function OpenMeter(domain As Domain, name As String) As BaseMeterController
        Dim item = domain.Dac.MeteringTreeView.Values.Single(Function(t) t.TreeNodeName = name)
        Dim main = DirectCast(GetType(BaseDomain).GetProperty("MainMDIViewController", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(domain), BaseMainMDIViewController)
        main.OpenNewView(item.TreeAddress, TreeViewCollection.TreeViewLoadType.Metering)
        Pump()
        Dim found = domain.MeterControllers.Controllers.Cast(Of BaseMeterController)().FirstOrDefault(Function(c) c.View.Text = name)
        Assert.True(found IsNot Nothing, name & " did not open")
        Return found
    End Function

    Private Shared Sub Live(domain As Domain, name As String, value As String)
        domain.SaveSetting(name, value, SettingsCollection.SettingCollectionTypeEnum.RealTime)
    End Sub

    Private Shared Function Descriptions(meter As BaseMeterController, ParamArray names() As String) As String()
        Return names.Select(Function(n) Find(Of BaslerLEDAndLabel)(meter, n).Description).Distinct().ToArray()
    End Function

    <Fact>
    Public Sub InputsOutputsAndConfigurableElements_LedsTakeTheDevicesLabels_AlarmLedsLightRed()
        Dim domain As Domain = OpenNew()
        Using New DialogCloser()
            Try
                Live(domain, "inputLabelGroup.label7", "LOW AIR")
                Live(domain, "outputLabelGroup.label4", "PUMP ON")
                Live(domain, "configElementGroup2.label", "FUEL LEAK")
                Dim inputs = OpenMeter(domain, "Inputs")
                Assert.Equal({"LOW AIR"}, Descriptions(inputs, "StatusInput7", "AlarmInput7", "PreAlarmInput7"))
                Assert.Equal({LEDState.ColorScheme.Red}, {"AlarmInput1", "PreAlarmInput7"}.Select(Function(n) Find(Of BaslerLEDAndLabel)(inputs, n).LEDState2ColorScheme).Distinct().ToArray())
                Assert.Equal("PUMP ON", Find(Of BaslerLEDAndLabel)(OpenMeter(domain, "Outputs"), "StatusOutput4").Description)
                Dim elements = OpenMeter(domain, "Configurable Elements")
                ' The first pass sets each bit-mapped LED up (no lookup list: "not found"); the screen's next pass writes the labels.
                elements.UpdateViewControls()
                Assert.Equal({"FUEL LEAK"}, Descriptions(elements, "StatusElement2", "AlarmElement2", "PreAlarmElement2"))
                Assert.Equal(LEDState.ColorScheme.Red, Find(Of BaslerLEDAndLabel)(elements, "PreAlarmElement8").LEDState2ColorScheme)
            Finally
                domain.MainView.Close()
                Pump()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub CemInputsAndOutputs_NumberedAfterTheLocalOnes_GreyedWithoutTheCem_Outputs23To28OnlyOnThe24OutputCem()
        ' Metering controls are enabled only while connected (BaseMeterController.SetCtlEnabledState_Handler).
        Using sim = StartDevice(), closer As New DialogCloser()
            Dim domain As Domain = OpenNew()
            ' Out of test mode, so the screen's rules decide (BaseController.SetEnabled enables everything in test mode).
            domain.ProgramData.InTestMode = False
            Try
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                ' The CEM's first input and first output follow the unit's seven inputs and four outputs.
                Live(domain, "remoteInputGroup.input8Label", "CEM DOOR")
                Live(domain, "remoteOutputGroup.output5Label", "CEM HORN")
                Dim inputs = OpenMeter(domain, "CEM Inputs")
                Assert.Equal({"CEM DOOR"}, Descriptions(inputs, "StatusInput8", "AlarmInput8", "PreAlarmInput8"))
                Dim outputs = OpenMeter(domain, "CEM Outputs")
                Assert.Equal("CEM HORN", Find(Of BaslerLEDAndLabel)(outputs, "StatusOutput5").Description)
                Dim enabled = Function(m As BaseMeterController, names As String()) names.Select(Function(n) Find(Of Control)(m, n).Enabled).ToArray()
                ' The CEM off in the file and on the device: both screens greyed.
                Assert.Equal({False, False}, enabled(inputs, {"StatusInput8", "AlarmInput17"}))
                Assert.Equal({False, False}, enabled(outputs, {"StatusOutput5", "StatusOutput22"}))
                ' On in the file: the inputs are there, the outputs also need the device's CEM.
                domain.SaveSetting("CEMEnabled", "1")
                inputs.UpdateViewControls()
                outputs.UpdateViewControls()
                Assert.Equal({True, True}, enabled(inputs, {"StatusInput8", "AlarmInput17"}))
                Assert.Equal({False, False}, enabled(outputs, {"StatusOutput5", "StatusOutput22"}))
                ' The device's 18-output CEM on: its outputs end at 22.
                Live(domain, "CEMEnabled", "1")
                Live(domain, "communicationConfigGroup.cem1OutputsData", "0")
                outputs.UpdateViewControls()
                Assert.Equal({True, True, False, False}, enabled(outputs, {"StatusOutput5", "StatusOutput22", "StatusOutput23", "StatusOutput28"}))
                Live(domain, "communicationConfigGroup.cem1OutputsData", "1")
                outputs.UpdateViewControls()
                Assert.True(Find(Of Control)(outputs, "StatusOutput28").Enabled)
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                domain.MainView.Close()
                Pump()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub MtuStatus_ShowsTheOilPressureLimitWithTheRegionalDecimalSeparator()
        Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Dim domain As Domain = OpenNew()
        Using New DialogCloser()
            Try
                ' The ECU's text reading, "." its separator.
                Live(domain, "draleriaStatusGroup.limitsOilPressure", "3.4 bar")
                Dim mtu = OpenMeter(domain, "MTU Status")
                Assert.Equal("3.4 bar", Find(Of BaslerMeterValue)(mtu, "LimitsOilPressure").Value)
                Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
                mtu.UpdateViewControls()
                Assert.Equal("3,4 bar", Find(Of BaslerMeterValue)(mtu, "LimitsOilPressure").Value)
            Finally
                Threading.Thread.CurrentThread.CurrentCulture = culture
                domain.MainView.Close()
                Pump()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Reports_TheDtcReportsNeedTheDevicesDtcSupport_TheEventLogIsReadFromTheDevicesFile()
        ' The device has no DTC support and holds its database's three events in its event log file (CSV rows, a header first).
        Using sim = StartDevice(), closer As New DialogCloser()
            Dim domain As Domain = OpenNew()
            Try
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                Dim disabled = Function(m As BaseMeterController) DirectCast(m.View, Control).Controls.Find("FuncDisabledMessage", True).Any(Function(c) c.Visible)
                Assert.True(disabled(OpenMeter(domain, "Active DTC")))
                Assert.True(disabled(OpenMeter(domain, "Previous DTC")))
                Dim log = OpenMeter(domain, "Event Log")
                Assert.False(disabled(log))
                Dim list = Find(Of ListView)(log, "uiSoeList")
                Assert.True(WaitFor(Function() list.Items.Count >= 3), String.Join(" | ", closer.Texts))
                Assert.Equal({"NUM", "DATE", "TIME", "EVENT"}, list.Columns.Cast(Of ColumnHeader)().Select(Function(c) c.Text).ToArray())
                Assert.Equal({"1", "2", "3"}, list.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).OrderBy(Function(t) t).ToArray())
                ' DTC support read live: the active DTC report is there.
                Live(domain, "ecuConfigGroup.dtcSupport", "1")
                Dim dtc = domain.MeterControllers.Controllers.Cast(Of BaseMeterController)().First(Function(c) c.View.Text = "Active DTC")
                dtc.UpdateViewControls()
                Assert.False(disabled(dtc))
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                domain.MainView.Close()
                Pump()
            End Try
        End Using
    End Sub

End Class
