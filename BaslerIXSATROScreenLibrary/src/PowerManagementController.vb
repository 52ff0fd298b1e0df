' Enables the four peak-shaving delay and limit settings only according to PeakShaveEnable,
' checking both when that control changes and after every controls update.
Imports Basler.IXSATRO.MainLibrary

Public Class PowerManagementController
  Inherits BaseSettingsController

  Private Sub PowerManagementController_AutoGenControlsAdded() Handles Me.AutoGenControlsAdded
    AddRule("PeakShaveEnable", AddressOf CheckPeakShaving)
  End Sub

  Private Sub PowerManagementController_ControlsUpdated(initializedState As Boolean) Handles Me.ControlsUpdated
    CheckPeakShaving()
  End Sub

  Private Sub CheckPeakShaving()
    ' Value 0 is the reference passed for PeakShaveEnable, and it governs all four listed controls
    ' together.
    SetEnabledDependency("PeakShaveEnable", 0, "PeakShaveStartDelay", "PeakShaveStartLimit", "PeakShaveStopDelay", "PeakShaveStopLimit")
  End Sub

End Class
