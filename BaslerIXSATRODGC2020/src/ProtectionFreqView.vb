' A view that keeps the controller passed to Initialize and sends the pickup field's focus-loss
' and validation events to one controller method.
Imports Basler.IXSATRO.MainLibrary

Public Class ProtectionFreqView
    Inherits AppView

    Private _controller As ProtectFreqViewController

    Public Sub New()
        InitializeComponent()
    End Sub


    Public Overrides Sub Initialize(ByVal controller As BaseController)
        ' Initialize must run before either handler fires, because both handlers call through this
        ' typed field.
        _controller = CType(controller, ProtectFreqViewController)

        Me.Controller = controller
    End Sub


#Region "Event Handlers"
    Private Sub uiPickup81U_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        _controller.uiPickup81U_LostFocus()
    End Sub

    Private Sub uiPickup81U_Validated(ByVal sender As Object, ByVal e As System.EventArgs)
        _controller.uiPickup81U_LostFocus()
    End Sub
#End Region

End Class
