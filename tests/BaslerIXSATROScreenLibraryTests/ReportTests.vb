''' <summary>
''' Report copying: the columns of a report list in the order the user arranged them.
''' </summary>
Public Class ReportTests

    <Fact>
    Public Sub ListColumnsAreTakenInTheOrderShownWithTheirItemIndex()
        Using list As New ListView()
            list.Columns.Add("Date", 80)
            list.Columns.Add("Time", 60)
            list.Columns.Add("Event", 200)
            list.Columns(2).DisplayIndex = 0

            Dim settings As New ListViewSettings(list)
            Dim cols = settings.listViewCols.Cast(Of ListViewColumn)().ToList()
            Assert.Equal(New String() {"Event", "Date", "Time"}, cols.Select(Function(c) c.header).ToArray())
            Assert.Equal(New Integer() {2, 0, 1}, cols.Select(Function(c) c.oldOrder).ToArray())
            Assert.Equal(200, cols(0).width)
        End Using
    End Sub

    Private Shared Function Ascii(ByVal text As String) As Byte()
        Return System.Text.Encoding.ASCII.GetBytes(text)
    End Function

    Private Shared Function Rows(ByVal view As FaultRecordingView) As String()
        Return view.uiFaultRecords.Items.Cast(Of ListViewItem)().Select(Function(i) String.Join("|", i.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text))).ToArray()
    End Function

    <Fact>
    Public Sub TheFaultListIsParsedFromEitherHeaderIntoItsFiveColumns()
        Dim processor As New FaultRecordProcessor()
        Using view As New FaultRecordingView()
            processor.SetupFaultView(view)
            Assert.Equal(5, view.uiFaultRecords.Columns.Count)

            ' Space separated, 12-hour and 24-hour times; an event word that holds "AM" is no clock suffix.
            processor.HandleFaultListData(view, Ascii("FAULT SUMMARY" & vbCrLf & FaultRecordProcessor.FAULT_RECORDS_HEADER & vbCrLf &
                "1  01/02/26  10:15:00 PM  PHASE TRIP  2" & vbCrLf &
                "2  01/03/26  22:15:00.125  RAMP ALARM  0" & vbCrLf))
            Assert.Equal(New String() {"1|01/02/26|10:15:00 PM|PHASE TRIP|2", "2|01/03/26|22:15:00.125|RAMP ALARM|0"}, Rows(view))

            ' Semicolon separated; a record with a blank field shows N/A.
            view.uiFaultRecords.Items.Clear()
            processor.HandleFaultListData(view, Ascii(FaultRecordProcessor.FAULT_RECORDS_HEADER_wSEMICOLON & vbCrLf &
                "3;01/04/26;08:00:00;GROUND TRIP;1" & vbCrLf & "4;;08:01:00;PICKUP;0" & vbCrLf))
            Assert.Equal(New String() {"3|01/04/26|08:00:00|GROUND TRIP|1", "N/A|N/A|N/A|N/A|N/A"}, Rows(view))

            ' No header, no records.
            view.uiFaultRecords.Items.Clear()
            processor.HandleFaultListData(view, Ascii("1;01/04/26;08:00:00;TRIP;1"))
            Assert.Empty(Rows(view))
        End Using
    End Sub

    <Fact>
    Public Sub TheDifferenceReportDropsTheHeaderRowFromItsDataAndFillsThePageWidth()
        Dim section As New DiffReport.Section With {.Name = "Protection", .ColumnCount = 3, .FirstColumnWidth = 200, .HasHeaders = True, .ShowBorders = True}
        section.Data.Columns.Add("Setting")
        section.Data.Columns.Add("File 1")
        section.Data.Columns.Add("File 2")
        section.Data.Rows.Add("Setting", "File 1", "File 2")
        section.Data.Rows.Add("51 Pickup", "5.0", "6.0")
        section.Data.Rows.Add("51 Time Dial", "1.0", "2.5")

        Using report As New DiffReport()
            report.SetTitle("Settings Compare")
            report.AddSection(section)

            Dim detail = report.Bands.OfType(Of DevExpress.XtraReports.UI.DetailReportBand)().Single()
            Assert.Equal("Protection", detail.Name)
            ' The report's copy lost its header row; the caller's table is unchanged.
            Dim data = DirectCast(detail.DataSource, DataTable)
            Assert.Equal(New String() {"51 Pickup", "51 Time Dial"}, data.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r(0))).ToArray())
            Assert.Equal(3, section.Data.Rows.Count)

            ' The header row repeats on each page; the three columns span the usable width exactly.
            Dim header = detail.Bands.OfType(Of DevExpress.XtraReports.UI.GroupHeaderBand)().Single()
            Dim headerTable = header.Controls.OfType(Of DevExpress.XtraReports.UI.XRTable)().Single()
            Dim cells = headerTable.Rows(0).Cells
            Assert.Equal(New String() {"Setting", "File 1", "File 2"}, cells.Select(Function(c) c.Text).ToArray())
            Assert.Equal(200.0F, cells(0).WidthF)
            Assert.Equal(report.PageSize.Width - 50, CInt(cells.Sum(Function(c) c.WidthF)))
            ' The detail cells are bound to the data columns by name.
            Dim rowTable = detail.Bands.OfType(Of DevExpress.XtraReports.UI.DetailBand)().Single().Controls.OfType(Of DevExpress.XtraReports.UI.XRTable)().Single()
            Assert.Equal("File 2", rowTable.Rows(0).Cells(2).DataBindings(0).DataMember)
        End Using
    End Sub

    <Fact>
    Public Sub ADataLogRecordSplitsOnRunsOfSpacesSoValuesKeepTheirSingleSpaces()
        Dim rec As New BaseMeterDataLogController.DataLogRecord("  12   2400  01/05/26  13:45:10.250  Manual Trigger  extra" & vbCr)
        Assert.Equal(New String() {"12", "2400", "01/05/26", "13:45:10.250", "Manual Trigger"}, {rec.Log, rec.Points, rec.Date, rec.Time, rec.RecordType})
        ' Odd runs of spaces and the line's CR are no part of a value; a line with too few fields shows N/A in every column.
        Dim bad As New BaseMeterDataLogController.DataLogRecord("12  2400  01/05/26 13:45:10 Manual")
        Assert.Equal("N/A", bad.Log)
        Assert.Equal("N/A", bad.RecordType)
    End Sub

End Class
