Imports Basler.IXSATRO.Communications

''' <summary>The data log of the metering explorer against the device stand-in: its record list, record choice and download.</summary>
Public Class DataLogMeterTests

    ''' <summary>Accepts the save dialog with the given file name, as a user would.</summary>
    Private Shared Sub AnswerSaveDialog(fileName As String)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If f.Modal AndAlso f.Visible AndAlso f.GetType().Name = "DialogForm" Then
                Dim owner = f.GetType().GetField("owner", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)
                If TypeOf owner Is SaveFileDialog Then
                    Dim flags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
                    Dim part = Function(name As String) DirectCast(GetType(FileDialog).GetField(name, flags).GetValue(owner), Control)
                    part("fileNameComboBox").Text = fileName
                    DirectCast(part("openSaveButton"), Button).PerformClick()
                End If
            End If
        Next
    End Sub

    <Fact>
    Public Sub DataLog_RecordsListedFromTheSummary_TheChosenRecordDownloadedAsComtrade()
        Dim summary As String = "DATA LOG SUMMARY" & vbCrLf & "NEW RECORDS: 2" & vbCrLf & vbCrLf &
            "LOG  POINTS  DATE  TIME  TYPE" & vbLf & "1  600  12/14/26  10:15:00.000  Manual" & vbLf &
            "2  600  12/15/26  01:02:03.250  Level Trigger" & vbLf
        Using sim = StartDevice("--value", "401800005=" & Ascii(summary), "--value", "401800008=" & Ascii("CFG 2"),
                                "--value", "401800009=" & Ascii("DAT 2")), closer As New DialogCloser()
            Dim domain As Domain = StartDomain()
            Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
            Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "decs150-log-" & Guid.NewGuid().ToString("N"))
            IO.Directory.CreateDirectory(folder)
            Try
                ' Opening the screen reads the summary report: the text before the blank line, then one row a record.
                Dim meter = OpenMeter(domain, "Data Log")
                Assert.IsType(Of MeterDataLogController)(meter)
                Dim records = Find(Of ListView)(meter, "uiRecords")
                Assert.True(WaitFor(Function() records.Items.Count = 2), "records: " & records.Items.Count)
                Assert.Equal({"2", "600", "12/15/26", "01:02:03.250", "Level Trigger"},
                             records.Items(1).SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text).ToArray())
                Assert.StartsWith("DATA LOG SUMMARY", Find(Of Control)(meter, "uiSummary").Text)

                ' Choosing a record writes its number to the device; the download then reads that record's files.
                records.Items(1).Selected = True
                Pump()
                Assert.Equal(DeviceSimulator.Device.Encode("2", 2), sim.Device.GetValue(401800000UI))
                Dim target As String = IO.Path.Combine(folder, "record2")
                Using answer As New Timer With {.Interval = 100}
                    AddHandler answer.Tick, Sub() AnswerSaveDialog(target)
                    answer.Start()
                    Find(Of Button)(meter, "uiDownLoad").PerformClick()
                End Using
                Pump()
                ' Binary COMTRADE (the screen's default) is asked for before the .cfg and .dat are read.
                Assert.Equal(New Byte() {0}, sim.Device.GetValue(401800007UI))
                Assert.Equal("CFG 2", IO.File.ReadAllText(target & ".cfg"))
                Assert.Equal("DAT 2", IO.File.ReadAllText(target & ".dat"))
                DirectCast(meter.View, Form).Close()
            Finally
                IO.Directory.Delete(folder, True)
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
            End Try
        End Using
    End Sub

End Class
