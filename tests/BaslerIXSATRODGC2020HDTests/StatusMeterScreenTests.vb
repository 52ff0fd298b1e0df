' These tests open the metering screens under tree nodes 6 and 9 the way the metering explorer
' does. Each test resolves a tree item's controller through the domain, initializes it with the
' item's names, shows its form and then checks controls found by name. Device-backed tests start a
' simulated device, connect, and close the connection in a Finally block so a failed assertion
' never leaves it open. Each test runs inside a DialogCloser, and asserting its Texts empty shows
' that no dialog appeared while the screen was used.
Imports Basler.IXSATRO.Communications

''' <summary>
''' The metering screens of the metering tree's nodes 6 and 9 (system status reports, system breakers and buses,
''' inputs and outputs, configurable elements and protection, analog inputs, expansion module meters), each opened as
''' the metering explorer opens it, on the built database.
''' </summary>
Public Class StatusMeterScreenTests

    ''' <summary>Opens a screen of the metering tree as the metering explorer does.</summary>
    Private Shared Function OpenMeter(domain As Domain, item As TreeViewCollection.TreeViewItem) As BaseMeterController
        ' The controller is built for the Metering load type, and the cast throws
        ' InvalidCastException if the item's controller is not a BaseMeterController.
        Dim meter = DirectCast(domain.CreateController(item.ControllerName, TreeViewCollection.TreeViewLoadType.Metering), BaseMeterController)
        ' Initialize must run before View is touched; it takes the item's suffix, node name, view
        ' name and controller name in that order.
        meter.Initialize(domain, item.ViewNameSuffix, item.TreeNodeName, item.ViewName, item.ControllerName)
        DirectCast(meter.View, Form).Show()
        ' Pumping after Show lets the form's show-time handling run before the caller inspects its
        ' controls.
        Pump(50)
        Return meter
    End Function

    Private Shared Function OpenMeter(domain As Domain, treeNodeName As String) As BaseMeterController
        ' Single throws when no node, or more than one node, has the name, so every name passed
        ' here must be unique in the metering tree.
        Return OpenMeter(domain, domain.Dac.MeteringTreeView.Values.Single(Function(t) t.TreeNodeName = treeNodeName))
    End Function

    Private Shared Sub Close(meter As BaseController)
        ' The screen ends by closing its view's form, just as a user closing the window would.
        DirectCast(meter.View, Form).Close()
    End Sub

    <Fact>
    Public Sub EachMeterScreenOfNodes6And9_Opens()
        Using closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            ' Only items with a view whose address begins with "6." or "9." are taken. "6.1"
            ' matches, but "6" itself and "60.1" do not.
            Dim items = domain.Dac.MeteringTreeView.Values.Where(Function(t) t.ViewName <> "" AndAlso (t.TreeAddress.StartsWith("6.") OrElse t.TreeAddress.StartsWith("9."))).ToList()
            ' Without this check, an empty selection would let the loop pass without opening
            ' anything.
            Assert.NotEmpty(items)
            Dim failed As New List(Of String)
            For Each item In items
                ' Each screen is tried on its own, so one failure does not hide the others; all
                ' failures are reported together.
                Try
                    Dim meter = OpenMeter(domain, item)
                    Assert.True(DirectCast(meter.View, Form).Visible, item.TreeNodeName)
                    Close(meter)
                Catch ex As Exception
                    ' Keeps the node name and the first six lines of the exception text, joined by
                    ' spaces. Splitting on LF alone leaves any CR at the line ends.
                    failed.Add(item.TreeNodeName & ": " & ex.ToString().Split({vbLf}, StringSplitOptions.None).Take(6).Aggregate(Function(a, b) a & " " & b))
                End Try
            Next
            ' On failure the message lists every broken screen, with a blank line between entries.
            Assert.True(failed.Count = 0, String.Join(vbLf & vbLf, failed))
            ' Checks that no dialog was raised by opening any of the screens.
            Assert.Empty(closer.Texts)
        End Using
    End Sub

    ''' <summary>The rows a status screen's grid or tree is bound to.</summary>
    Private Shared Function Shown(meter As BaseMeterController) As DataTable
        ' Status is typed Object, so DataSource is resolved late on whichever control uiStatus is,
        ' grid or tree. The cast fails if the bound source is not a DataTable.
        Dim status As Object = Find(Of Control)(meter, "uiStatus")
        Return DirectCast(status.DataSource, DataTable)
    End Function

    <Fact>
    Public Sub BusStatusReport_ParsesTheDevicesCsvRows_AndNestsEachSegmentsRowsUnderItsFirst()
        ' The device's bus report: a header row, then a row per breaker; segment 1 has two, and a blank line is skipped.
        Dim report As String = "Segment,Breaker" & vbCrLf & "1,GB1" & vbCrLf & vbCrLf & "1,MB" & vbCrLf & "2,GB2" & vbCrLf
        ' The simulated device serves the report's ASCII bytes as the value of point 1913102.
        Using sim = StartDevice("--value", "1913102=" & Ascii(report)), closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            ' If connecting fails, the assertion message carries the texts of any dialogs that
            ' appeared.
            Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
            Try
                Dim meter = OpenMeter(domain, "Bus Status")
                Dim table As DataTable = Shown(meter)
                ' The screen appends ParentID and ID after the CSV header's own columns.
                Assert.Equal({"Segment", "Breaker", "ParentID", "ID"}, table.Columns.Cast(Of DataColumn)().Select(Function(c) c.ColumnName).ToArray())
                Dim rows = table.Rows.Cast(Of DataRow)().ToArray()
                ' Four data lines yield three rows because the blank line is dropped; the rows
                ' keep the device's order.
                Assert.Equal({"1|GB1", "1|MB", "2|GB2"}, rows.Select(Function(r) r(0).ToString() & "|" & r(1).ToString()).ToArray())
                ' The first row of a segment is its parent; the segment's other rows are its children.
                Assert.Equal({"0", rows(0)("ID").ToString(), "0"}, rows.Select(Function(r) r("ParentID").ToString()).ToArray())
                ' IDs are unique per row. Rows 0 and 2 start segments 1 and 2 with ParentID 0, and
                ' row 1 points at row 0's ID.
                Assert.Equal(3, rows.Select(Function(r) r("ID")).Distinct().Count())
                Close(meter)
            Finally
                ' Closes the device connection even when an assertion above has failed.
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
            End Try
        End Using
    End Sub

    ''' <summary>A status report's button row (Options, Refresh, Auto Refresh) stands above the report, not under it.</summary>
    <Fact>
    Public Sub StatusReport_ShowsItsButtonRowAboveTheReport()
        Using closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            ' No device is connected here, so only the layout of the Generator Status screen is
            ' checked.
            Dim meter = OpenMeter(domain, "Generator Status")
            Dim row As Control = Find(Of Control)(meter, "Panel1")
            ' The report's top edge must lie at or below the button panel's bottom edge, so the
            ' two never overlap vertically.
            Assert.True(Find(Of Control)(meter, "uiStatus").Top >= row.Bottom, "the report covers the button row")
            Close(meter)
        End Using
    End Sub

    ''' <summary>A re-read (Refresh) re-binds the tree to the device's new rows; its print has the columns the tree shows.</summary>
    <Fact>
    Public Sub BusStatusReport_RefreshShowsTheDevicesNewRows_AndPrintsTheColumnsItShows()
        ' The device starts with a single breaker row.
        Using sim = StartDevice("--value", "1913102=" & Ascii("Segment,Breaker" & vbCrLf & "1,GB1" & vbCrLf)), closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
            Try
                Dim meter = OpenMeter(domain, "Bus Status")
                Dim tree = Find(Of DevExpress.XtraTreeList.TreeList)(meter, "uiStatus")
                ' One CSV row gives one top-level node.
                Assert.Equal(1, tree.Nodes.Count)
                ' The device's value changes after the screen has read it, so only a re-read can
                ' show the second row.
                sim.Device.SetValue(1913102UI, Text.Encoding.ASCII.GetBytes("Segment,Breaker" & vbCrLf & "1,GB1" & vbCrLf & "2,GB2" & vbCrLf))
                Click(Find(Of Button)(meter, "uiRefresh"))
                ' Each segment has one row, so both rows are top-level nodes in Nodes.
                Assert.Equal({"1|GB1", "2|GB2"}, tree.Nodes.Select(Function(n) n(0).ToString() & "|" & n(1).ToString()).ToArray())
                Dim file As String = IO.Path.GetTempFileName()
                Try
                    ' AddToReport returns a link that, together with the printing system, is
                    ' disposed when the Using block ends.
                    Using ps As New DevExpress.XtraPrinting.PrintingSystem(), link = DirectCast(meter.View, ISystemStatusView).AddToReport()
                        link.CreateDocument(ps)
                        ' Exporting to text lets the printed columns be checked as a plain string.
                        link.ExportToText(file)
                    End Using
                    Dim printed As String = IO.File.ReadAllText(file)
                    Assert.Contains("GB2", printed)
                    ' The helper columns that build the tree must not appear in the printout.
                    Assert.DoesNotContain("ParentID", printed)
                Finally
                    ' The temporary file is removed even if an assertion above fails.
                    IO.File.Delete(file)
                End Try
                Close(meter)
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
            End Try
        End Using
    End Sub

    ''' <summary>The event log and the sequence of events list the device's own logs (its database's), one row an event.</summary>
    <Fact>
    Public Sub EventLogAndSequenceOfEvents_ListTheDevicesEvents()
        Using sim = StartDevice(), closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
            Try
                ' Each entry holds a screen name and its expected messages, split by "|". The
                ' messages are listed alphabetically to match the sort applied below.
                For Each log In {"Event Log|ENGINE START,ENGINE STOP,LOW FUEL ALARM", "Sequence of Events|GEN BREAKER CLOSED,GEN BREAKER OPEN,RUN INPUT CLOSED"}
                    Dim meter = OpenMeter(domain, log.Split("|"c)(0))
                    Dim list = Find(Of ListView)(meter, "uiSoeList")
                    ' The list fills after the screen opens, so the test polls until three rows
                    ' are present.
                    Assert.True(WaitFor(Function() list.Items.Count = 3), log & ": " & String.Join(" | ", closer.Texts))
                    ' Takes the last column of each row as the event text and sorts it, so the
                    ' device's row order does not matter.
                    Assert.Equal(log.Split("|"c)(1), String.Join(",", list.Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(list.Columns.Count - 1).Text).OrderBy(Function(t) t)))
                    Close(meter)
                Next
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' The breaker label and diagram come from the file's breaker configuration setting and follow
    ''' it when it changes.
    ''' </summary>
    <Fact>
    Public Sub SystemBreakers_ShowTheFilesBreakerConfiguration_AndFollowItsChange()
        Using closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            Dim meter = OpenMeter(domain, "System Breakers")
            Dim label As Control = Find(Of Control)(meter, "BkrConfig")
            Dim picture As PictureBox = Find(Of PictureBox)(meter, "BkrPicture")
            ' The file's configuration 0: no breaker control, with its diagram.
            Assert.Equal("No Breaker Control", label.Text)
            Assert.NotNull(picture.Image)
            ' Keeps the first image so a new image object can be detected after the change.
            Dim before As Image = picture.Image
            domain.SaveSetting("SystemSettings.SystemBreakerConfig", "2")
            ' Re-reads the settings on the open screen without reopening it.
            meter.UpdateViewControls()
            Assert.Equal("Generator and Mains Breaker Control", label.Text)
            ' NotSame tests object identity only: a different Image instance, not different
            ' pixels.
            Assert.NotSame(before, picture.Image)
            Close(meter)
            Assert.Empty(closer.Texts)
        End Using
    End Sub

    ''' <summary>
    ''' Opening a bus meter writes its PF lagging setting from the live bit bitmap, replacing any
    ''' value saved earlier.
    ''' </summary>
    <Fact>
    Public Sub GroupAndMainsBusMeters_KeepTheirPfLaggingBitAsALiveSetting()
        Using closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            ' The live binary points: group bus PF lagging (bit 1215) set, mains bus PF lagging (bit 1235) clear.
            Dim bits(249) As Byte
            bits(1215 \ 8) = CByte(1 << (1215 Mod 8))
            ' The bitmap is saved as 500 hex characters, two per byte, starting with byte 0.
            domain.SaveRTSetting("AllBitsBitmap", String.Concat(bits.Select(Function(b) b.ToString("X2"))))
            ' Mains is preset to "1" while its bit 1235 is clear, so a later "0" shows the screen
            ' overwrote it.
            domain.SaveRTSetting("SystemMainsBusPF_LAGGING", "1")
            Dim meter = OpenMeter(domain, "Group Bus")
            ' Opening Group Bus set the group setting from bit 1215.
            Assert.Equal("1", domain.GetRTSettingValue("SystemGroupBusPF_LAGGING"))
            Close(meter)
            meter = OpenMeter(domain, "Mains Bus")
            Assert.Equal("0", domain.GetRTSettingValue("SystemMainsBusPF_LAGGING"))
            Close(meter)
            Assert.Empty(closer.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub ModuleMeters_ShowOnlyTheModulesTheDeviceHasOn()
        Using sim = StartDevice(), closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
            Try
                ' The device reports CEM 1 and AEM 1 on, the other modules off.
                domain.SaveRTSetting("CEM1.Enabled", "1")
                domain.SaveRTSetting("AEM1.Enabled", "1")
                ' Each entry gives a screen, a control and its expected visibility, separated by
                ' "|".
                For Each screen In {"CEM 1 Inputs|StatusInput1|True", "CEM 2 Inputs|StatusInput1|False",
                                    "AEM 1 Analog Outputs|OutOfRangeStatusOutput1|True", "AEM 2 Analog Outputs|OutOfRangeStatusOutput1|False"}
                    Dim parts = screen.Split("|"c)
                    Dim meter = OpenMeter(domain, parts(0))
                    ' CBool parses the "True" or "False" text from the entry.
                    Assert.True(Find(Of Control)(meter, parts(1)).Visible = CBool(parts(2)), parts(0))
                    Close(meter)
                Next
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub AnalogInputs_ResistiveSendersDisableInputs3And4()
        Using sim = StartDevice(), closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
            Try
                ' Analog senders (the style number's last character A): every input's LEDs are live.
                Dim meter = OpenMeter(domain, "Analog Inputs")
                Assert.True(Find(Of Control)(meter, "Input1StatusThreshold1").Enabled)
                Assert.True(Find(Of Control)(meter, "Input3StatusThreshold1").Enabled)
                Close(meter)
                ' Resistive senders (R): inputs 3 and 4 are off, inputs 1 and 2 stay live.
                domain.SaveSetting("StyleNumber.StyleNumber", "DGC-2020HD-5NE2DLSER")
                ' The screen is reopened so that it reads the new style number.
                meter = OpenMeter(domain, "Analog Inputs")
                Assert.False(Find(Of Control)(meter, "Input3StatusThreshold1").Enabled)
                Assert.False(Find(Of Control)(meter, "Input4AlarmOutOfRange").Enabled)
                Assert.True(Find(Of Control)(meter, "Input1StatusThreshold1").Enabled)
                Assert.True(Find(Of Control)(meter, "Input2PreAlarmThreshold4").Enabled)
                Close(meter)
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ConfigurableProtection_ElementsTitledByTheirLiveLabels_ThresholdBitsFourApart()
        Using closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            domain.SaveRTSetting("ConfigProtection.Label2", "LOW FUEL")
            Dim meter = OpenMeter(domain, "Configurable Protection")
            ' A live label replaces element 2's title, while element 32, with no label set, keeps
            ' its default title.
            Assert.Equal("LOW FUEL", Find(Of Control)(meter, "Element2").Text)
            Assert.Equal("CONFIG PROT 32", Find(Of Control)(meter, "Element32").Text)
            ' Threshold n of a row sits 4(n - 1) bits after the row's threshold 1 point.
            Dim trip As Integer = domain.Dac.BinaryPoints.GetBPI("CONFIGPROT2_CONFPROTTHRESH1TRIP")
            Dim alarm As Integer = domain.Dac.BinaryPoints.GetBPI("CONFIGPROT2_CONFPROTTHRESH1ALARM")
            ' For a threshold 1 trip point T, thresholds 1 to 4 use bits T, T+4, T+8 and T+12.
            Assert.Equal({trip, trip + 4, trip + 8, trip + 12}, {1, 2, 3, 4}.Select(Function(n) Find(Of BaslerLEDAndLabel)(meter, "Element2StatusThreshold" & n).Bit).ToArray())
            ' The alarm points use the same spacing, so threshold 4's alarm is 12 bits after
            ' threshold 1's alarm.
            Assert.Equal(alarm + 12, Find(Of BaslerLEDAndLabel)(meter, "Element2AlarmThreshold4").Bit)
            Close(meter)
            Assert.Empty(closer.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub ConfigurableProtection_Element8LightsFromTheDevicesBitField()
        Using closer As New DialogCloser()
            Dim startup As Startup = Nothing
            Dim domain As Domain = OpenNew(startup)
            ' The device's bit field (bit n = point n) up to element 8's threshold 1 trip point, on.
            Dim trip As Integer = domain.Dac.BinaryPoints.GetBPI("CONFIGPROT8_CONFPROTTHRESH1TRIP")
            ' The value is hex: trip \ 8 zero bytes, then one byte with bit trip Mod 8 set. For
            ' trip 100 that is 24 '0' characters, then "10". The field ends with the byte holding
            ' the trip point.
            Using sim = StartDevice("--meter-setting", "600160007", "--value", "600160007=" & New String("0"c, 2 * (trip \ 8)) & (1 << (trip Mod 8)).ToString("X2"))
                Try
                    Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                    ' The metering explorer opens the screen in the main window (BaseMainMDIViewController.OpenNewView).
                    Dim main = DirectCast(GetType(BaseDomain).GetProperty("MainMDIViewController", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(domain), BaseMainMDIViewController)
                    ' Address "9.4" is opened through the main window, the same path the metering
                    ' explorer takes.
                    main.OpenNewView("9.4", TreeViewCollection.TreeViewLoadType.Metering)
                    ' The LED lights only after the device data arrives, so the test polls it with
                    ' a 10000 limit.
                    Assert.True(WaitFor(Function() Find(Of BaslerLEDAndLabel)(domain.MainView, "Element8StatusThreshold1").LEDState = 1, 10000), "element 8 off")
                    Assert.Equal(0, Find(Of BaslerLEDAndLabel)(domain.MainView, "Element8StatusThreshold2").LEDState)
                    ' Threshold 4's point lies past the end of the device's field: off, not in error.
                    Assert.NotEqual(Drawing.Color.OrangeRed, Find(Of BaslerLEDAndLabel)(domain.MainView, "Element8StatusThreshold4").BackColor)
                Finally
                    domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                    ' The main view is closed after the connection, so the domain's window does
                    ' not outlive the test.
                    domain.MainView.Close()
                End Try
            End Using
        End Using
    End Sub

End Class
