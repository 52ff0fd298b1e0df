' On each control update, every control in this view is enabled or disabled to follow whether load
' sharing is enabled.
Imports Basler.IXSATRO.MainLibrary

Public Class IdentificationController
    Inherits AppController

#Region "Private Methods"

    Private Sub IdentificationController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        SetEnabledAllControls(Dgc2020.LoadSharingEnabled())

    End Sub

#End Region

End Class
