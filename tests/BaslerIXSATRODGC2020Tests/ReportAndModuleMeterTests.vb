Imports Basler.IXSATRO.CustomControls

''' <summary>
''' The metering tree's reports and the module meters of the plug-in's own controllers (AEM RTD and analog inputs,
''' configurable protection, the Draleria status screens), each opened from its metering tree node.
''' </summary>
Public Class ReportAndModuleMeterTests

    ''' <summary>Opens a screen of the metering tree as the main window's metering explorer does, on the live values.</summary>
    Private Shared Function OpenMeter(domain As Domain, treeNodeName As String) As BaseMeterController
        Dim item As TreeViewCollection.TreeViewItem = domain.Dac.MeteringTreeView.Values.Single(Function(t) t.TreeNodeName = treeNodeName)
        Dim controller = DirectCast(domain.CreateController(item.ControllerName, TreeViewCollection.TreeViewLoadType.Metering), BaseMeterController)
        controller.Initialize(domain, item.ViewNameSuffix, item.TreeNodeName, item.ViewName, item.ControllerName)
        DirectCast(controller.View, Form).Show()
        Pump(50)
        Return controller
    End Function

    Private Shared Sub Close(controller As BaseController)
        DirectCast(controller.View, Form).Close()
    End Sub

    Private Shared Sub Live(domain As Domain, name As String, value As String)
        domain.SaveSetting(name, value, SettingsCollection.SettingCollectionTypeEnum.RealTime)
    End Sub

    Private Shared Function Bits(controller As BaseController, ParamArray names() As String) As Integer()
        Return names.Select(Function(n) Find(Of BaslerLEDAndLabel)(controller, n).Bit).ToArray()
    End Function

    ''' <summary>The Draleria status screens and the reports the tests below don't open (MDEC, all-column system table).</summary>
    <Fact>
    Public Sub MeteringTree_DraleriaScreensAndTheRemainingReportsOpen()
        Using closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            Dim failed As New List(Of String)
            Dim items = domain.Dac.MeteringTreeView.Values.Where(Function(t) {"30", "31", "32.3", "32.6"}.Contains(t.TreeAddress)).ToList()
            Assert.Equal(4, items.Count)
            For Each item In items
                Try
                    Close(OpenMeter(domain, item.TreeNodeName))
                Catch ex As Exception
                    failed.Add(item.TreeNodeName & ": " & ex.ToString())
                End Try
            Next
            Assert.True(failed.Count = 0, String.Join(Environment.NewLine, failed.Concat(closer.Texts)))
        End Using
    End Sub

    ''' <summary>
    ''' Each input's status, pre-alarm and alarm LEDs take the same bits: five from the input's start (out of range, over
    ''' 1, over 2, under 1, under 2). RTD inputs 1-4 start at 10 and inputs 5-8 restart at 0; AEM analog inputs 1-6 start
    ''' at 0 and inputs 7-8 restart. A configurable protection element has four bits (over 1 ... under 2), elements four
    ''' bits apart. Each input and element is named by its live label.
    ''' </summary>
    <Fact>
    Public Sub InputMeters_RtdInputsFiveToEightAndAnalogSevenToEightRestartAtBitZero_ProtectionElementsFourBitsApart_NamedByLiveLabels()
        Using New DialogCloser()
            Dim domain As Domain = NewDomain()
            Live(domain, "aemRtdGroup5.label", "BEARING")
            Live(domain, "configProtect2.label", "LOW SPEED")
            Dim rtd = OpenMeter(domain, "RTD Inputs")
            Assert.Equal({10, 29, 0, 5, 19}, Bits(rtd, "Input1StatusOutOfRange", "Input4AlarmUnder2", "Input5PreAlarmOutOfRange", "Input6StatusOutOfRange", "Input8AlarmUnder2"))
            Assert.Equal({"BEARING", "BEARING", "RTD IN 6"}, {Find(Of Control)(rtd, "Input5").Text, Find(Of BaslerMeterValue)(rtd, "Input5Value").Description, Find(Of Control)(rtd, "Input6").Text})
            Close(rtd)

            Dim analog = OpenMeter(domain, "AEM Analog Inputs")
            Assert.Equal({0, 29, 0, 6}, Bits(analog, "Input1AlarmOutOfRange", "Input6StatusUnder2", "Input7PreAlarmOutOfRange", "Input8StatusOver1"))
            Assert.Equal("ANALOG IN 7", Find(Of Control)(analog, "Input7").Text)
            Close(analog)

            Dim protection = OpenMeter(domain, "Configurable Protection")
            Assert.Equal({4, 4, 7, 28, 31}, Bits(protection, "Element2StatusOver1", "Element2AlarmOver1", "Element2PreAlarmUnder2", "Element8StatusOver1", "Element8AlarmUnder2"))
            Assert.Equal({"LOW SPEED", "CONFIG PROT 3"}, {Find(Of Control)(protection, "Element2").Text, Find(Of Control)(protection, "Element3").Text})
            Close(protection)
        End Using
    End Sub

    ''' <summary>The DTC reports are off while the unit reports no DTC support; the other reports keep the base rule.</summary>
    <Fact>
    Public Sub Reports_DtcReportsDisabledWithoutTheUnitsDtcSupport()
        Using New DialogCloser()
            Dim domain As Domain = OpenNew()
            Try
                Dim main = DirectCast(GetType(BaseDomain).GetProperty("MainMDIViewController", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(domain), BaseMainMDIViewController)
                ' The metering pass of the report's screen (its first when it opens) shows or hides the notice.
                Dim disabled As Func(Of String, String, Boolean) =
                    Function(address, suffix)
                        main.OpenNewView(address, TreeViewCollection.TreeViewLoadType.Metering)
                        Dim report = domain.MeterControllers.Controllers.OfType(Of Basler.IXSATRO.DGC_2020.ReportController)().Single(Function(c) c.View.ViewNameSuffix = suffix)
                        Assert.True(WaitFor(Function() report.HasData()))
                        Return DirectCast(report.View, Control).Controls.Find("FuncDisabledMessage", False).Any(Function(c) c.Visible)
                    End Function
                Live(domain, "ecuConfigGroup.Can1IfaceEnableDTC", "0")
                Assert.Equal({True, False}, {disabled("32.1", "DTA"), disabled("32.4", "EVL")})
                Live(domain, "ecuConfigGroup.Can1IfaceEnableDTC", "1")
                Assert.False(disabled("32.2", "DTP"))
            Finally
                domain.MainView.Close()
                Pump()
            End Try
        End Using
    End Sub

    ''' <summary>The event log lists the device's own log (its database's), one row an event.</summary>
    <Fact>
    Public Sub EventLogReport_ListsTheDevicesEvents_WithOnlyItsOwnClearButtonAndNoNoData()
        Using sim = StartDevice(), closer As New DialogCloser()
            Dim domain As Domain = OpenNew()
            Dim report As Basler.IXSATRO.DGC_2020.ReportController = Nothing
            Try
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                Dim main = DirectCast(GetType(BaseDomain).GetProperty("MainMDIViewController", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(domain), BaseMainMDIViewController)
                main.OpenNewView("32.4", TreeViewCollection.TreeViewLoadType.Metering)
                report = domain.MeterControllers.Controllers.OfType(Of Basler.IXSATRO.DGC_2020.ReportController)().Single()
                Dim list = Find(Of ListView)(report, "uiSoeList")
                Assert.True(WaitFor(Function() list.Items.Count = 3), String.Join(" | ", closer.Texts))
                Assert.Equal({"ENGINE START", "ENGINE STOP", "LOW FUEL ALARM"}, list.Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(3).Text).OrderBy(Function(t) t).ToArray())
                ' Only the clear button it uses shows, and no "No Data" under the rows.
                Pump(2000)
                Assert.Equal({True, False, False}, {"uiClearOptions", "uiClear", "uiNoDataLabel"}.Select(Function(n) Find(Of Control)(report, n).Visible).ToArray())
            Finally
                ' Its metering thread stopped (closing the main window leaves it running into the next test).
                If report IsNot Nothing Then report.StopMetering()
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                domain.MainView.Close()
                Pump()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' The system table is read from the device only while its LSM is enabled and communicating: with the LSM off the
    ''' report stays empty, with it on the device's rows are listed.
    ''' </summary>
    <Fact>
    Public Sub SystemTableReport_IsReadFromTheDeviceOnlyWithItsLsmEnabledAndCommunicating()
        Dim table As String = "A,B,C,D,E,F,G,H,I,J,Name,L,M,Mem" & vbCrLf & "1,0,0,0,0,0,0,0,0,0,Gen1,0,0,11" & vbCrLf & "2,0,0,0,0,0,0,0,0,0,Gen2,0,0,12" & vbCrLf
        ' LSM communicating (remote module communication bit 0), but off.
        Using sim = StartDevice("--value", "983084=01", "--value", "14745606=" & Ascii(table)), closer As New DialogCloser()
            Dim domain As Domain = OpenNew()
            Try
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                Dim main = DirectCast(GetType(BaseDomain).GetProperty("MainMDIViewController", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(domain), BaseMainMDIViewController)
                main.OpenNewView("32.5", TreeViewCollection.TreeViewLoadType.Metering)
                Pump()
                Dim report = domain.MeterControllers.Controllers.OfType(Of Basler.IXSATRO.DGC_2020.ReportController)().Single()
                Dim list = Find(Of ListView)(report, "uiSoeList")
                ' The check runs before the read, on opening: nothing is read.
                Assert.Equal(0, list.Items.Count)

                ' The LSM switched on: the user's refresh reads the table.
                sim.Device.SetValue(589849UI, New Byte() {1})
                Dim refresh = Find(Of Control)(report, "uiRefresh")
                Assert.True(refresh.Enabled)
                Click(refresh)
                Assert.True(WaitFor(Function() list.Items.Count >= 2), String.Join(" | ", closer.Texts))
                ' Columns 10 and 13 are left out of the list.
                Assert.Equal({"1", "2"}, list.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).OrderBy(Function(t) t).ToArray())
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                domain.MainView.Close()
                Pump()
            End Try
        End Using
    End Sub

End Class
