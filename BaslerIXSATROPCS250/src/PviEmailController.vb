' Extends the email screen so that, after each controls update, the PCS-250 application refreshes
' the six diagnostics-dependent email controls, Email3 through Email8.
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary


Public Class PviEmailController
    Inherits EmailController

    Dim _diagControls() As String = {"Email3", "Email4", "Email5", "Email6", "Email7", "Email8"}
    Dim _pcs_250 As IPCS_250


    ''' <summary>
    ''' The cast throws if the application is not an IPCS_250.
    ''' </summary>
    Protected Overrides Sub Initialize(ByVal App As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        '' Get a copy of the device Ctrl
        _pcs_250 = CType(App, IPCS_250)
        '' Initialize
        MyBase.Initialize(App, viewNameSuffix, viewText)

    End Sub

    ''' <summary>
    ''' Handles every ControlsUpdated event and needs _pcs_250, so Initialize must have stored the
    ''' cast application first.
    ''' </summary>
    Private Sub PviEmailController_ControlsUpdated() Handles MyBase.ControlsUpdated

        _pcs_250.RefreshDiagnosticsControls(Me.View, _diagControls)

    End Sub


End Class
