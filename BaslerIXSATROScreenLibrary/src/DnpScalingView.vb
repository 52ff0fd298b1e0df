' Turns clicks, list selection changes and scale-factor validation on this form into Friend
' events, so code elsewhere in the assembly does the handling and the view holds no logic or
' state. Each handler re-raises its control's event with the same or fewer arguments.
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.AutoGenLibrary

''' <summary>
''' View for the DNP Scaling section of Reporting. 
''' </summary>
Public Class DnpScalingView

    Friend Event SourceList_SelectedIndexChanged(ByVal sourceListCtl As BaslerListView)
    ''' <summary>
    ''' The same CancelEventArgs object is passed on, so a subscriber that sets Cancel to True stops
    ''' validation and keeps focus in the scale-factor box.
    ''' </summary>
    Friend Event ScaleFactor_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
    ''' <summary>
    ''' Only the sender is passed, since the EventArgs carry no data.
    ''' </summary>
    Friend Event ScaleFactor_Validated(ByVal sender As Object)
    Friend Event SaveButton_Click()

    Private Sub uiSourceList_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiSourceList.GotFocus
    End Sub

    Private Sub uiSourceList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiSourceList.SelectedIndexChanged
        ' Sends the list control itself, so subscribers read the selection from it.
        RaiseEvent SourceList_SelectedIndexChanged(Me.uiSourceList)
    End Sub

    Private Sub uiSaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiSaveButton.Click
        RaiseEvent SaveButton_Click()
    End Sub

    Private Sub uiScaleFactor_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles uiScaleFactor.Validating
        RaiseEvent ScaleFactor_Validating(sender, e)
    End Sub

    Private Sub uiScaleFactor_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiScaleFactor.Validated
        RaiseEvent ScaleFactor_Validated(sender)
    End Sub
End Class
