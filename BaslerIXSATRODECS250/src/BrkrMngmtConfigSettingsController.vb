Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.CustomControls

Public Class BrkrMngmtConfigSettingsController
  Inherits AppController

  '======================================================================================
  Public Sub New()
    MyBase.New()
  End Sub

  '======================================================================================
  'Add function disabling if applicable
  Protected Overrides Function FunctionDisabledCheck() As Boolean
    ' The whole screen is disabled when the style number turns off the generator breaker function.
    Return FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.FDGenBreaker)
  End Function

  Protected Overrides Sub DisplayFunctionDisabledMessage()
    Dim msg As String = ml_string(7926, "This function is disabled by the current style number.")
    View.ShowFunctionDisabledMessage(msg, "") 'no extra msg needed
  End Sub

  '======================================================================================
  'This event is called after the auto-generated controls have been added to the view.
  'It the prime place for adding event handlers and initializing controls that do not
  'change.
  Private Sub BrkrMngmtConfigSettingsController_AutoGenControlsAdded() Handles Me.AutoGenControlsAdded
    ' The breaker is always shown as configured here, and the "NOT Configured" option is disabled,
    ' so the user cannot pick it.
    Dim configured As BaslerRadioControl = CType(AutoGenView.ControlTable("GenBkrConfiguredConfigured"), BaslerRadioControl)
    configured.Text = ml_string(4728, "Configured")
    configured.Checked = True

    AutoGenView.ControlTable("GenBkrConfiguredNotConfigured").Text = ml_string(4729, "NOT Configured")
    SetEnabled("GenBkrConfiguredNotConfigured", False)

    ' Both pulse-time fields take their Enabled state from the Checked state of the Pulse
    ' contact-type option, so they update as that option changes.
    AddDataBinding(New String() {"GenBkrPanelOpenPulseTime", "GenBkrPanelClosePulseTime"}, "Enabled", AutoGenView.ControlTable("GenBkrContactTypePulse"), "Checked")
  End Sub
  '---------------------------------------------------------------------------------------
  'This event is called after the controls have been updated with new settings.
  'It is the prime place for changing control enable status.
  Private Sub BrkrMngmtConfigSettingsController_ControlsUpdated() Handles Me.ControlsUpdated

    'set the controls' text based on the operating mode
    Select Case Decs250.OperatingGroup
      ' Control names keep the "Gen" prefix in both modes and only the displayed text changes. Any
      ' other operating group leaves the last text in place.
      Case IDECS_250.OperatingGroupMode.Generator
        AutoGenView.ControlTable("GenAndMainsBkr").Text = ml_string(6896, "Gen Breaker")
        AutoGenView.ControlTable("GenBkr").Text = ml_string(6847, "Generator Breaker Hardware")
        AutoGenView.ControlTable("GenBkrConfigured").Text = ml_string(6896, "Gen Breaker")
        AutoGenView.ControlTable("GenBkrDeadGenClose").Text = ml_string(6893, "Dead Gen Close Enable")
      Case IDECS_250.OperatingGroupMode.Motor
        AutoGenView.ControlTable("GenAndMainsBkr").Text = ml_string(8604, "Motor Breaker")
        AutoGenView.ControlTable("GenBkr").Text = ml_string(8605, "Motor Breaker Hardware")
        AutoGenView.ControlTable("GenBkrConfigured").Text = ml_string(8604, "Motor Breaker")
        AutoGenView.ControlTable("GenBkrDeadGenClose").Text = ml_string(8606, "Dead Motor Close Enable")
    End Select

  End Sub

End Class
