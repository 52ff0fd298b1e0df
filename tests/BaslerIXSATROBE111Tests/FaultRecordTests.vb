' Tests the BE1-11 fault recording settings screen and its fault and motor record metering screens
' against a device simulator that starts with preset key values. OpenMeter builds a metering
' screen from its tree entry, and AnswerDownloadDialogs runs on a timer to answer the modal
' dialogs a Download click opens. Each record test follows the same steps: connect over TCP, wait
' for the list to fill from the device, select a record, then check the value written back to the
' device and the text the screen shows. Temporary folders are removed in Finally blocks.
Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.CustomControls

''' <summary>The BE1-11's fault recording: its oscillography settings and its records read from the device stand-in.</summary>
Public Class FaultRecordTests

    ''' <summary>
    ''' Finds the one metering-tree entry with this node name (Single throws if there are none or
    ''' several). It creates and initializes that entry's controller with the entry's view names,
    ''' then shows the form and pumps messages so the view has loaded before the caller inspects it.
    ''' Other test classes use this too.
    ''' </summary>
    Friend Shared Function OpenMeter(domain As Domain, treeNodeName As String) As BaseMeterController
        Dim item = domain.Dac.MeteringTreeView.Values.Single(Function(t) t.TreeNodeName = treeNodeName)
        Dim meter = DirectCast(domain.CreateController(item.ControllerName, TreeViewCollection.TreeViewLoadType.Metering), BaseMeterController)
        meter.Initialize(domain, item.ViewNameSuffix, item.TreeNodeName, item.ViewName, item.ControllerName)
        DirectCast(meter.View, Form).Show()
        Pump()
        Return meter
    End Function

    ''' <summary>Picks the folder in the folder dialog and accepts the offered file names, as a user would.</summary>
    Friend Shared Sub AnswerDownloadDialogs(folder As String)
        ' OpenForms is copied to a list first because clicking OK closes a form, and that would
        ' change the collection while it is being enumerated. Hidden and non-modal forms are
        ' skipped, so only the dialog that blocks the download gets answered.
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If Not f.Modal OrElse Not f.Visible Then Continue For
            If f.GetType().Name = "FaultFileNamesView" Then
                DirectCast(f.Controls.Find("uiOK", True).First(), Button).PerformClick()
            ElseIf f.GetType().Name = "DialogForm" Then
                ' The form's private "owner" field, read by reflection, holds the
                ' FolderBrowserDialog. Its path is set first, then the form's result is set to OK,
                ' which closes it.
                Dim owner = f.GetType().GetField("owner", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)
                DirectCast(owner, FolderBrowserDialog).SelectedPath = folder
                f.DialogResult = DialogResult.OK
            End If
        Next
    End Sub

    <Fact>
    Public Sub FaultRecording_TheRecordLengthIsTheSampleBudgetSharedByTheRecords()
        Using New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            domain.ProgramData.InTestMode = False
            ' 32 samples a cycle, 8 records (the defaults): 16384 / 256 = 64 cycles.
            Dim controller = JobTests.OpenScreen(domain, "Fault Recording")
            Assert.Equal("64", Find(Of Control)(controller, "RecordLength").Text)
            DirectCast(controller.View, Form).Close()

            ' 4 records of 24 samples a cycle: 170.67, rounded down.
            domain.SaveSetting("Oscillography.SampleResolution", "24")
            ' Both settings are saved before the screen is reopened, so the record length is
            ' computed from the new values: 24 x 4 = 96 samples, 16384 / 96 = 170.67, shown as
            ' 170.
            domain.SaveSetting("Oscillography.NumRecords", "4")
            controller = JobTests.OpenScreen(domain, "Fault Recording")
            Assert.Equal("170", Find(Of Control)(controller, "RecordLength").Text)
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub FaultRecords_TheListIsReadFromTheDevice_ASelectedRecordShowsItsReport()
        ' The list has a title line, a column header line, then one semicolon-separated line per
        ' record. Only two rows are expected, so the first two lines are not turned into rows, and
        ' each record's fields become sub-items in order.
        Dim list As String = "FAULT RECORDS" & vbCrLf & "-#-;---DATE---;----TIME----;--EVENT TYPE--;--OSC--" & vbCrLf &
            "1;12/14/26;10:15:00.000;PHASE TRIP;2" & vbCrLf & "2;12/15/26;01:02:03.000;GROUND TRIP;1" & vbCrLf
        Dim report As String = "FAULT 2: GROUND TRIP, IG 1250 A"
        Using sim = StartDevice("--value", "401100002=" & Ascii(list), "--value", "401100003=" & Ascii(report),
                                "--value", "401100004=00000002",
                                "--value", "401200001=" & Ascii("CFG"), "--value", "401200002=" & Ascii("DAT"),
                                "--value", "401200005=" & Ascii("HDR")), closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            Dim device As DeviceDirectory = DeviceAt(sim)
            domain.SetDeviceDirectory(device)
            Assert.True(DirectCast(domain, IDeviceConnection).CreateConnection(IConnection.ConnectionMethod.Tcp, device), String.Join(" | ", closer.Texts))

            ' Opening the screen on a connection reads the new records into the list.
            Dim meter = OpenMeter(domain, "Fault Records")
            Dim records = Find(Of ListView)(meter, "uiFaultRecords")
            ' The records are read after the screen opens, so WaitFor polls instead of checking
            ' once. The count appears in the failure message.
            Assert.True(WaitFor(Function() records.Items.Count = 2), "records: " & records.Items.Count)
            Assert.Equal({"2", "12/15/26", "01:02:03.000", "GROUND TRIP", "1"},
                         records.Items(1).SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text).ToArray())

            ' Selecting a record writes its number to the device and shows the report it then gives.
            records.Items(1).Selected = True
            Dim text = Find(Of Control)(meter, "uiFaultReport")
            Assert.True(WaitFor(Function() text.Text = report), "report: " & text.Text)
            ' Selecting a record must have written the 4-byte encoding of its number, 2, to key
            ' 401100005.
            Assert.Equal(DeviceSimulator.Device.Encode("2", 4), sim.Device.GetValue(401100005UI))
            Assert.True(Find(Of Control)(meter, "uiDownload").Enabled)

            ' View SER shows the record's events as the stand-in's database gives them: a header row, then a row each.
            Find(Of RadioButton)(meter, "uiViewSER").Checked = True
            Dim ser = Find(Of ListView)(meter, "uiSerListView")
            Assert.True(WaitFor(Function() ser.Items.Count = 2), "events: " & ser.Items.Count)
            Assert.Equal({"DATE", "TIME", "EVENT"}, ser.Columns.Cast(Of ColumnHeader)().Select(Function(c) c.Text).ToArray())
            ' The date column must be at least as wide as a sample date drawn in the list's font,
            ' so that dates are not cut off.
            Assert.True(ser.Columns(0).Width >= TextRenderer.MeasureText("01/15/26", ser.Font).Width, "date column: " & ser.Columns(0).Width)
            ' The rows come in the order the database gives them: the trip at .250 is listed
            ' before the pickup at .000.
            Assert.Equal({"01/15/26,10:15:00.250,51-1 TRIP", "01/15/26,10:15:00.000,51-1 PICKUP"},
                         ser.Items.Cast(Of ListViewItem)().Select(Function(i) String.Join(",", i.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(c) c.Text))).ToArray())

            ' Download: a folder is chosen, the file names are taken as offered (RO-2), and the record's
            ' oscillography set (one, from the list), its header, summary and SER are saved there.
            Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "be111-osc-" & Guid.NewGuid().ToString("N"))
            IO.Directory.CreateDirectory(folder)
            Try
                ' The timer is started before the click because the download opens modal dialogs
                ' that block PerformClick. Its ticks still run in those dialogs' message loops
                ' every 100 ms and answer them. Disposing the timer after the click returns stops
                ' any further ticks.
                Using answer As New Timer With {.Interval = 100}
                    AddHandler answer.Tick, Sub() AnswerDownloadDialogs(folder)
                    answer.Start()
                    Find(Of Button)(meter, "uiDownload").PerformClick()
                End Using
                Pump()
                ' The ordinal sort fixes the expected order: '.' sorts before 'B', and 'B' before
                ' '_', so RO-2.hdr comes first and RO-2_SUM.txt last.
                Assert.Equal({"RO-2.hdr", "RO-2B1.cfg", "RO-2B1.dat", "RO-2_SEQ.txt", "RO-2_SUM.txt"},
                             IO.Directory.GetFiles(folder).Select(Function(f) IO.Path.GetFileName(f)).OrderBy(Function(f) f, StringComparer.Ordinal).ToArray())
                ' The saved .dat file holds exactly the text given to the simulator's DAT key, and
                ' the summary file holds the report text.
                Assert.Equal("DAT", IO.File.ReadAllText(IO.Path.Combine(folder, "RO-2B1.dat")))
                Assert.Equal(report, IO.File.ReadAllText(IO.Path.Combine(folder, "RO-2_SUM.txt")))
            Finally
                IO.Directory.Delete(folder, True)
            End Try
            ' Refresh reloads the list and the screen's controls; the SER list stays the one view shown.
            Find(Of Button)(meter, "uiRefresh").PerformClick()
            ' After Refresh the SER list, checked earlier, is still the one visible view, and the
            ' report box stays hidden.
            Assert.True(ser.Visible AndAlso Not text.Visible, "SER shown: " & ser.Visible & ", report shown: " & text.Visible)
            DirectCast(meter.View, Form).Close()
            domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
        End Using
    End Sub

    <Fact>
    Public Sub MotorRecords_TheListIsReadFromTheDevice_ASelectedRecordShowsItsValues()
        ' This list has no title line, only the header and one record. Its Successful and
        ' Emergency fields, 1 and 0, are expected to appear as True and False.
        Dim list As String = "-#-;---DATE---;----TIME----;--DURATION--;--Successful--;--Emergency--" & vbCrLf &
            "1;12/15/26;01:00:00.000;5.2;1;0" & vbCrLf
        ' The record's maximum current (UINT32 at 341000024): 250 A.
        Using sim = StartDevice("--value", "401300002=" & Ascii(list), "--value", "341000024=000000FA"), closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            Dim device As DeviceDirectory = DeviceAt(sim)
            domain.SetDeviceDirectory(device)
            Assert.True(DirectCast(domain, IDeviceConnection).CreateConnection(IConnection.ConnectionMethod.Tcp, device), String.Join(" | ", closer.Texts))

            Dim meter = OpenMeter(domain, "Motor Records")
            Dim records = Find(Of ListView)(meter, "uiFaultRecords")
            Assert.True(WaitFor(Function() records.Items.Count = 1), "records: " & records.Items.Count)
            Assert.Equal({"1", "12/15/26", "01:00:00.000", "5.2", "True", "False"},
                         records.Items(0).SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text).ToArray())

            ' Selecting it writes its number and shows the record's values read from their keys.
            records.Items(0).Selected = True
            Dim text = Find(Of Control)(meter, "uiFaultReport")
            Assert.True(WaitFor(Function() text.Text.Contains("Max Current")), "report: " & text.Text)
            ' Splitting on both CRLF and LF keeps the check independent of the report's line
            ' endings. Exactly one line may start with "Max Current" plus two spaces, and that
            ' line must hold the value with two decimals.
            Assert.Contains("250.00", text.Text.Split({vbCrLf, vbLf}, StringSplitOptions.None).Single(Function(l) l.StartsWith("Max Current  ")))
            ' Selecting the motor record writes its number, 1, as 4 bytes to key 401300005.
            Assert.Equal(DeviceSimulator.Device.Encode("1", 4), sim.Device.GetValue(401300005UI))
            DirectCast(meter.View, Form).Close()
            domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
        End Using
    End Sub

End Class
