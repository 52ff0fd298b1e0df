' Each time the base class reports the controls updated, passes the load-sharing enabled flag to
' SetEnabledAllControls, so the view's controls switch on or off together.
Imports Basler.IXSATRO
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.CustomControls

Public Class IdentificationController
    Inherits AppController

#Region "Event Handlers"
    Private Sub IdentificationController_ControlsUpdated(initializedState As Boolean) Handles MyBase.ControlsUpdated
        SetEnabledAllControls(Iem2020.LoadSharingEnabled())
    End Sub
#End Region

End Class
