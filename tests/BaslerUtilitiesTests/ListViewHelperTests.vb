''' <summary>
''' Sorting of list view columns by the clicked column.
''' </summary>
Public Class ListViewHelperTests

    <Fact>
    Public Sub BlankCellsOfAnIntegerColumnCompareEquallyBothWays()
        Dim blank As New ListViewItem("")
        Dim text As New ListViewItem("n/a")
        For Each order As SortOrder In {SortOrder.Ascending, SortOrder.Descending}
            Dim cmp As New ListViewItemComparer(0, order, ListViewItemComparer.SortType.Integer)
            Assert.Equal(-cmp.Compare(text, blank), cmp.Compare(blank, text))
        Next
    End Sub

End Class
