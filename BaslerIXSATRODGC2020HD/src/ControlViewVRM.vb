''' <summary>
''' Relays return-button clicks to listeners through an event and leaves initialization to the base
''' class.
''' </summary>
Public Class ControlViewVRM
    Public Overloads Overrides Sub Initialize(controller As Basler.IXSATRO.MainLibrary.BaseController)
        MyBase.Initialize(controller)
    End Sub

    Friend Event SetPtReturnBtnClicked(ByVal sender As Object, ByVal e As System.EventArgs)

    Private Sub uiReturnBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                  Handles uiReturnBtn.Click
        ' Handlers receive the button, not this control, as sender.
        RaiseEvent SetPtReturnBtnClicked(sender, e)
    End Sub
End Class
