''' <summary>
''' Re-raises two child-control events as its own: list selection changes become
''' MeterGroupSelectionChanged, zoom bar edits become GridScaleChanged, each passing on the child's
''' sender and args.
''' </summary>
Public Class MeterPhasorView

    Public Event MeterGroupSelectionChanged(ByVal sender As Object, ByVal e As EventArgs)
    Public Event GridScaleChanged(ByVal sender As Object, ByVal e As EventArgs)

    Private Sub uiBaslerCheckedListBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiBaslerCheckedListBox.SelectedIndexChanged
        ' Index -1 means nothing is selected, so clearing the selection raises no event.
        If (uiBaslerCheckedListBox.SelectedIndex <> -1) Then
            RaiseEvent MeterGroupSelectionChanged(sender, e)
        End If
    End Sub

    Private Sub uiZoomBarControl_EditValueChanged(sender As System.Object, e As System.EventArgs) Handles uiZoomBarControl.EditValueChanged
        RaiseEvent GridScaleChanged(sender, e)
    End Sub

End Class
