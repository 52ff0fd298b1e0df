Imports Basler.IXSATRO.MainLibrary

Public Class LoadProfileController
  Inherits BaseSettingsController
  Private _loadProfileApp As ILoadProfileApp

  Protected Overrides Sub Initialize(app As MainLibrary.IApplication, viewNameSuffix As String, viewText As String)
    ' CType throws if app does not implement ILoadProfileApp, so this controller only works with
    ' such an app.
    _loadProfileApp = CType(app, ILoadProfileApp)
    MyBase.Initialize(app, viewNameSuffix, viewText)
  End Sub

  Private Sub LoadProfileController_AutoGenControlsAdded() Handles Me.AutoGenControlsAdded
    AddRule("Mode", AddressOf ModeChanged)
    AddRule("Interval", AddressOf CalculateLoggingPeriod)
  End Sub

  Private Sub CalculateLoggingPeriod()
    Dim interval As CustomControls.NumericTextBoxAndLabel = CType(View.ControlTable("Interval"), CustomControls.NumericTextBoxAndLabel)

    Dim logPeriod As CustomControls.BaslerTextBoxAndLabel = CType(View.ControlTable("LogPeriod"), CustomControls.BaslerTextBoxAndLabel)
    ' Example: Interval 15 and 4000 data points give 15 * 4000 / 1440 = 41.666…, shown as "41.67".
    ' CInt throws on empty or non-numeric Interval text.
    logPeriod.Text = Format(CInt(interval.Text) * _loadProfileApp.TotalLogDataPoints / 1440, "##0.00")

  End Sub

  Private Sub ModeChanged()
    ' Ties Interval's enabled state to the Mode selection, using Mode.Disable (0) as the reference
    ' value.
    SetEnabledDependency("Mode", Mode.Disable, "Interval")
  End Sub

  Private Enum Mode
    Disable = 0
    Enable = 1
  End Enum

End Class
