Public Class DiagnosticsModeSetup
  Inherits MainLibrary.BaseSettingsView

  Private _controller As DiagnosticsModeSetupController
  Private _pcs_250 As IPCS_250

  Public Sub New()

    ' This call is required by the designer.
    InitializeComponent()

    ' Add any initialization after the InitializeComponent() call.

  End Sub

  Public Overrides Sub Initialize(ByVal controller As MainLibrary.BaseController)
    MyBase.Initialize(controller)
    ' Controller must be a DiagnosticsModeSetupController, or this conversion throws at run time.
    _controller = controller
    _pcs_250 = controller.App
  End Sub

  ''' <summary>
  ''' Also runs when Enter is pressed, because this button is the form's AcceptButton.
  ''' </summary>
  Private Sub uiEnableButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiEnableButton.Click
    _controller.EnableDiagnostics()
  End Sub
End Class
