' On each control update, the horn and not-in-auto horn controls are enabled only while the
' device's NFPA level is 0.
Imports Basler.IXSATRO.MainLibrary

Public Class HornConfigurationController
    Inherits AppController

#Region "Private Methods"

    Private Sub PrealarmSettingsController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        CheckNFPALevl()
    End Sub

    Private Sub CheckNFPALevl()
        SetEnabled("Horn", Dgc2020.NfpaLevel = 0)
        SetEnabled("NotInAutoHorn", Dgc2020.NfpaLevel = 0)
    End Sub

#End Region

End Class
