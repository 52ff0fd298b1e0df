' On each control update, every control is enabled only while load sharing is enabled.
Imports Basler.IXSATRO.MainLibrary

Public Class LoadShareController
    Inherits AppController

    Private Sub SetEnabledState(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        SetEnabledAllControls(Dgc2020.LoadSharingEnabled())

    End Sub

End Class
