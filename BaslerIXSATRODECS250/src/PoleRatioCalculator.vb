' Forwards edits to the exciter and generator pole boxes, and OK clicks, to a PoleRatioController;
' Cancel sets its dialog result and closes the form. Initialize must run first, since every
' handler does nothing until the controller is set.
Imports Basler.IXSATRO.CustomControls
Public Class PoleRatioCalculator

   Private _controller As PoleRatioController
    Public Overrides Sub Initialize(controller As MainLibrary.BaseController)
        ' CType throws InvalidCastException if the given controller is not a PoleRatioController.
        _controller = CType(controller, PoleRatioController)
        MyBase.Controller = controller
    End Sub

    Private Sub uiExciterPoles_TextChanged(sender As Object, e As EventArgs) Handles uiExciterPoles.TextChanged, uiGeneratorPoles.TextChanged
        If _controller IsNot Nothing Then
            _controller.text_handler()
        End If

    End Sub

    Private Sub uiCancel_Click(sender As Object, e As EventArgs) Handles uiCancel.Click
        If _controller IsNot Nothing Then
            _controller.DialogResult = Windows.Forms.DialogResult.Cancel
            ' The form closes only when a controller is present.
            Me.Close()

        End If

    End Sub

    Private Sub uiOK_Click(sender As Object, e As EventArgs) Handles uiOk.Click
        If _controller IsNot Nothing Then
            _controller.ok_handler()

        End If
    End Sub
End Class
