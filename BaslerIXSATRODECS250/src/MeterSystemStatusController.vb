' Shows or hides three status LEDs in the system-status meter view according to the connected
' device's model. Initialize casts the application to IDECS_250 and stores it. On each
' ControlsUpdated event from the base controller, the handler reads Model and sets LED27, LED28
' and LED29 visible only for the _250E model.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.CustomControls

Public Class MeterSystemStatusController
    Inherits BaseMeterController

    Private _decs250 As IDECS_250

    Protected Overrides Sub Initialize(app As MainLibrary.IApplication, viewNameSuffix As String, viewText As String)
        _decs250 = DirectCast(app, IDECS_250)

        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    Private Sub MeterSystemStatusController_ControlsUpdated(initializedState As Boolean) Handles MyBase.ControlsUpdated
        ' Visibility is set again on every update, in both branches, so the LEDs always match the
        ' current model.
        If _decs250.Model = IDECS_250.ModelType._250E Then
            DirectCast(AutoGenView.ControlTable("LED27"), BaslerLEDAndLabel).Visible = True
            DirectCast(AutoGenView.ControlTable("LED28"), BaslerLEDAndLabel).Visible = True
            DirectCast(AutoGenView.ControlTable("LED29"), BaslerLEDAndLabel).Visible = True
        Else
            DirectCast(AutoGenView.ControlTable("LED27"), BaslerLEDAndLabel).Visible = False
            DirectCast(AutoGenView.ControlTable("LED28"), BaslerLEDAndLabel).Visible = False
            DirectCast(AutoGenView.ControlTable("LED29"), BaslerLEDAndLabel).Visible = False
        End If
    End Sub
End Class
