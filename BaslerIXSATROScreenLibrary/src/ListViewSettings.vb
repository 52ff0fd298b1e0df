''' <summary>
''' The columns of a ListView in the order the user sees them (DisplayIndex), each with its
''' header, width, shown position and its index in the ListView (oldOrder), which is where the
''' column's text sits in every item's SubItems.
''' </summary>
Public Class ListViewSettings

    Public listViewCols As New ArrayList

    Public Sub New(ByVal listView As ListView)
        Dim cols As New List(Of ColumnHeader)
        For Each col As ColumnHeader In listView.Columns
            cols.Add(col)
        Next
        cols.Sort(Function(a, b) a.DisplayIndex.CompareTo(b.DisplayIndex))
        For Each col As ColumnHeader In cols
            listViewCols.Add(New ListViewColumn(col.Text, col.Width, col.DisplayIndex, col.Index))
        Next
    End Sub

End Class
