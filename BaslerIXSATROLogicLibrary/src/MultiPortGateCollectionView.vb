''' <summary>
''' Shows a MultiPortGateCollection as a two-column grid of part IDs and input connections.
''' UpdateView passes the collection to UpdateListView, which clears the list and rebuilds one row
''' per gate, relying on the columns and details view set up in the Load handler.
''' </summary>
Public Class MultiPortGateCollectionView

    Public Sub UpdateView(ByVal data As MultiPortGateCollection)
        Me.UpdateListView(data)
    End Sub

    Private Sub MultiPortGateCollectionView_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.uiMPGListView.Columns.Add("PartID", 50, HorizontalAlignment.Left)
        Me.uiMPGListView.Columns.Add("Input Connections", 120, HorizontalAlignment.Center)


        Me.uiMPGListView.FullRowSelect = True
        Me.uiMPGListView.GridLines = True
        Me.uiMPGListView.HideSelection = False
        Me.uiMPGListView.LabelWrap = False
        Me.uiMPGListView.MultiSelect = False
        ' Ascending sort orders rows by part ID text, so "10" comes before "9".
        Me.uiMPGListView.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.uiMPGListView.View = System.Windows.Forms.View.Details

    End Sub

    Private Sub UpdateListView(ByVal data As MultiPortGateCollection)
        ' Redrawing is paused while rows are rebuilt and resumes at EndUpdate, so these two calls
        ' must stay paired.
        Me.uiMPGListView.BeginUpdate()
        Me.uiMPGListView.Items.Clear()
        'Now start adding all of the multi-port gates
        If data.Count <> 0 Then
            Dim currentCollection As MultiPortGateCollection.MultiPortGateItem

            For Each currentCollection In data.MultiPortGateItems
                Dim item As ListViewItem

                item = Me.uiMPGListView.Items.Add(currentCollection.MulitPortGatePartID.ToString())
                item.SubItems.Add(currentCollection.InputPortConnections.ToString())

            Next
        End If
        Me.uiMPGListView.EndUpdate()
    End Sub

End Class
