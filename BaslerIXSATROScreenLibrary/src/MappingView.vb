''' <summary>
''' Forwards the view's button clicks and list selection changes as Friend events, so that a
''' listener outside this class does all the work on the source and destination lists. The form
''' itself moves, reorders, saves and clears nothing. Each event carries the live controls a handler
''' needs, so the listener reads the selections and edits these lists in place. The lists are passed
''' in the order items travel: the list items are taken from, then the list they go to.
''' </summary>
Public Class MappingView

    ''' <summary>
    ''' Both selection events hand the listener a details box, and both raise it with
    ''' uiSourceDetails, so one box shows details for either list.
    ''' </summary>
    Friend Event SourceList_SelectedIndexChanged(ByVal sourceListCtl As CustomControls.BaslerListView, ByVal detailsLabel As RichTextBox)
    Friend Event DestinationList_SelectedIndexChanged(ByVal destinationListCtl As CustomControls.BaslerListView, ByVal detailsLabel As RichTextBox)
    Friend Event AddButton_Click(ByVal sourceListCtl As CustomControls.BaslerListView, ByVal destinationListCtl As CustomControls.BaslerListView)
    Friend Event AddAllButton_Click(ByVal sourceListCtl As CustomControls.BaslerListView, ByVal destinationListCtl As CustomControls.BaslerListView)
    ''' <summary>
    ''' The destination list comes first here because removal takes items out of it and returns them
    ''' to the source list.
    ''' </summary>
    Friend Event RemoveButton_Click(ByVal destinationListCtl As CustomControls.BaslerListView, ByVal sourceListCtl As CustomControls.BaslerListView)
    Friend Event RemoveAllButton_Click(ByVal destinationListCtl As CustomControls.BaslerListView, ByVal sourceListCtl As CustomControls.BaslerListView)
    ''' <summary>
    ''' Save, Reset and Clear pass nothing, so a listener must act on state it already holds.
    ''' </summary>
    Friend Event SaveButton_Click()
    Friend Event ResetButton_Click()
    Friend Event ClearButton_Click()
    ''' <summary>
    ''' Only the destination list is passed for reordering, so the source list's order is never
    ''' changed through these events.
    ''' </summary>
    Friend Event MoveUpButton_Click(ByVal destinationListCtl As CustomControls.BaslerListView)
    Friend Event MoveDownButton_Click(ByVal destinationListCtl As CustomControls.BaslerListView)

    Private Sub uiAddButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiAddButton.Click
        ' The selection is not read here, so an empty selection reaches the listener unchanged and
        ' must be handled there.
        RaiseEvent AddButton_Click(uiSourceList, uiDestinationList)
    End Sub

    Private Sub uiAddAllButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiAddAllButton.Click
        RaiseEvent AddAllButton_Click(uiSourceList, uiDestinationList)
    End Sub

    Private Sub uiRemoveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiRemoveButton.Click
        RaiseEvent RemoveButton_Click(uiDestinationList, uiSourceList)
    End Sub

    Private Sub uiRemoveAllButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiRemoveAllButton.Click
        RaiseEvent RemoveAllButton_Click(uiDestinationList, uiSourceList)
    End Sub

    Private Sub uiSourceList_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiSourceList.GotFocus

    End Sub

    Private Sub uiSourceList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiSourceList.SelectedIndexChanged
        RaiseEvent SourceList_SelectedIndexChanged(uiSourceList, uiSourceDetails)
    End Sub

    Private Sub uiDestinationList_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiDestinationList.GotFocus

    End Sub

    Private Sub uiDestinationList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiDestinationList.SelectedIndexChanged
        ' The source list's details box is passed here on purpose, so selecting in either list
        ' writes to that same shared box.
        RaiseEvent DestinationList_SelectedIndexChanged(uiDestinationList, uiSourceDetails)
    End Sub

    Private Sub uiSaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiSaveButton.Click
        RaiseEvent SaveButton_Click()
    End Sub

    Private Sub uiResetButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiResetButton.Click
        RaiseEvent ResetButton_Click()
    End Sub


    Private Sub uiMoveUpButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiMoveUpButton.Click
        ' Handling the top and bottom rows, where no move is possible, is left to the listener.
        RaiseEvent MoveUpButton_Click(uiDestinationList)
    End Sub

    Private Sub uiMoveDownButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiMoveDownButton.Click
        RaiseEvent MoveDownButton_Click(uiDestinationList)
    End Sub


    Private Sub uiClearButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiClearButton.Click
        RaiseEvent ClearButton_Click()
    End Sub
End Class
