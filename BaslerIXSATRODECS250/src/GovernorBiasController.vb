''' <summary>
''' Drives the governor-bias settings screen. Whenever a selection changes or the base reports its
''' controls updated, it enables the pulse interval and width panels only when the speed controller
''' contact type is not "0". The screen counts as disabled when the style disables UelPfController,
''' and a localized message is then shown.
''' </summary>
Public Class GovernorBiasController
  Inherits MainLibrary.BaseSettingsController

  Protected Overrides Sub ControlSelectedIndexChanged(sender As Object, e As EventArgs)
    UpdateControlState()
  End Sub

  Protected Overrides Function FunctionDisabledCheck() As Boolean
    Return FDApp.IsFunctionDisabledbyStyle(MainLibrary.FunctionListEnum.UelPfController)
  End Function

  Protected Overrides Sub DisplayFunctionDisabledMessage()
    Dim message As String = MLString.ml_string(7926, "This function is disabled by the current style number.")
    View.ShowFunctionDisabledMessage(message, String.Empty, True)
  End Sub

  Private Sub _GovernorBiasController_ControlsUpdated(initializedState As Boolean) Handles MyBase.ControlsUpdated
    UpdateControlState()
  End Sub

  Private Sub UpdateControlState()
    ' The value is compared as a string, so only exactly "0" disables both pulse panels.
    If App.GetSettingValue("SpeedController.ControlContactType") = "0" Then
      View.ControlTable("PanelPulseInterval").Enabled = False
      View.ControlTable("PanelPulseWidth").Enabled = False
    Else
      View.ControlTable("PanelPulseInterval").Enabled = True
      View.ControlTable("PanelPulseWidth").Enabled = True
    End If
  End Sub

End Class
