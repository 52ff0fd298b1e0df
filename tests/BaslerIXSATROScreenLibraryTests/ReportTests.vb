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

End Class
