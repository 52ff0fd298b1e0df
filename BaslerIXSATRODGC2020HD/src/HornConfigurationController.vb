''' <summary>
''' After each control update, the horn and not-in-auto horn settings are enabled only while the
''' plugin's NFPA level is 0.
''' </summary>
Public Class HornConfigurationController
    Inherits AppController
    Private Sub PrealarmSettingsController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        CheckNFPALevl()
    End Sub

    Private Sub CheckNFPALevl()
        SetEnabled("Horn", Plugin.NfpaLevel = 0)
        SetEnabled("NotInAutoHorn", Plugin.NfpaLevel = 0)
    End Sub

End Class
