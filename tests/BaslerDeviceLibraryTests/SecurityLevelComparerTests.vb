''' <summary>The sort of an access level column on the security screens.</summary>
Public Class SecurityLevelComparerTests

    ''' <summary>Ascending puts the lowest access level first, and descending the highest.</summary>
    <Fact>
    Public Sub AscendingPutsTheLowestLevelFirst()
        Dim rows As New ArrayList From {New ListViewItem("Operator"), New ListViewItem("Admin"), New ListViewItem("Read")}

        rows.Sort(New SecurityLevelComparer(New TestSecurity(Nothing), 0, SortOrder.Ascending))
        Assert.Equal({"Read", "Operator", "Admin"}, rows.Cast(Of ListViewItem)().Select(Function(r) r.Text))
        rows.Sort(New SecurityLevelComparer(New TestSecurity(Nothing), 0, SortOrder.Descending))
        Assert.Equal({"Admin", "Operator", "Read"}, rows.Cast(Of ListViewItem)().Select(Function(r) r.Text))
    End Sub

End Class
