' Shows the three-phase and single-phase pickups in per-unit of rated secondary volts, and enables
' the scale factor control only while the device reports low-line mode, rechecked on each
' ControlsUpdated.
Imports Basler.IXSATRO.DataLibrary.SettingsCollection
Imports Basler.IXSATRO.MainLibrary

Public Class _59Controller
    Inherits AppController

    Private _voltControls As String() = {"ThreePhasePickup", "SinglePhasePickup"}

    Private Sub _59Controller_AutoGenControlsAdded() Handles Me.AutoGenControlsAdded
        SetupPerUnitControls(_voltControls, AddressOf PerUnitHelper.RatedSecondaryVoltsConversion, PU_VOLT_DISPLAY_FORMAT)
    End Sub

    Private Sub _59Controller_ControlsUpdated(initializedState As Boolean) Handles Me.ControlsUpdated

        View.ControlTable("ScaleFactorScaleFactor").Enabled = Dgc2020.IsLowLineEnabled
    End Sub

End Class
