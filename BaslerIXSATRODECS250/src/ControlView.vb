' Forwards return-button clicks to subscribers of SetPtReturnBtnClicked and does nothing else with
' them.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.CustomControls
Public Class ControlView

    Friend Event SetPtReturnBtnClicked(ByVal sender As Object, ByVal e As EventArgs)


#Region " Control "
    Private Sub uiReturnBtn_Click(sender As Object, e As EventArgs) Handles uiReturnBtn.Click
        ' Passes the click's original sender and arguments, so subscribers see the button rather
        ' than this view.
        RaiseEvent SetPtReturnBtnClicked(sender, e)
    End Sub
#End Region
End Class
