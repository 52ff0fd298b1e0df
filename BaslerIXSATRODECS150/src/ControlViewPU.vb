' Relays a click on the return button to code in the same assembly through the
' SetPtReturnBtnClicked event.
Imports Basler.IXSATRO.MainLibrary

Public Class ControlViewPU
    'Events
    Friend Event SetPtReturnBtnClicked(ByVal sender As Object, ByVal e As EventArgs)

    Private Sub uiReturnBtn_Click(sender As Object, e As EventArgs) Handles uiReturnBtn.Click
        ' Handlers receive the button as sender, not this view.
        RaiseEvent SetPtReturnBtnClicked(sender, e)
    End Sub

End Class
