Imports Basler.IXSATRO.CustomControls

Public Class BusStatusDetectionSettingsController
    Inherits AppController

    ' Freq and voltage control names
    Private freqControls() As String = {"BusStableOverFreqDropout", "BusStableOverFreqPickup", "BusStableUnderFreqDropout",
    "BusStableUnderFreqPickup", "GenStableOverFreqDropout", "GenStableOverFreqPickup", "GenStableUnderFreqDropout", "GenStableUnderFreqPickup"}

    ''' <summary>
    ''' The two dead thresholds are in this list, so they get the same per-unit voltage display
    ''' as the stable voltage pickups and dropouts.
    ''' </summary>
    Private voltControls() As String = {"BusStableOverVoltDropout", "BusStableOverVoltPickup", "BusStableUnderVoltDropout", "BusStableUnderVoltPickup",
    "GenStableOverVoltDropout", "GenStableOverVoltPickup", "GenStableUnderVoltDropout", "GenStableUnderVoltPickup",
    "GenConditionDeadThreshold", "BusConditionDeadThreshold"}

    Public Sub New()
        MyBase.New()
    End Sub

    Private Sub BusStatusDetectionSettingsController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        ' Base the frequency/voltage unit type on the per unit check box. For example, GenStableOverFreqPickup must be based on FreqSpecifiedAsHertz and
        ' GenStableOverVoltPickup must be based on VoltSpecifiedAsVolts
        SetupPerUnitControls(voltControls, AddressOf PerUnitHelper.RatedVoltsConversion, PU_VOLT_DISPLAY_FORMAT)
        ' Frequency uses a fixed four-decimal per-unit format, while voltage uses the shared
        ' voltage format constant.
        SetupPerUnitControls(freqControls, AddressOf PerUnitHelper.RatedFrequencyConversion, "#0.0000")

        ' These headings are set after the controls are generated, so they replace whatever
        ' text the generated layout assigned.
        AutoGenView.ControlTable("GenCondition").Text = MLString.ml_string(4680, "Generator Condition Settings")    ' was "General Condition Settings"; changed for consistency with protection pages and current mode screen
        AutoGenView.ControlTable("GenStable").Text = MLString.ml_string(2334, "Generator Stable")                    ' was "General Stable"; changed for consistency with protection pages and current mode screen
    End Sub

    Private Sub BusStatusDetectionSettingsController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        ' Bug 20730: disable panel settings in the dead conditions as the only thing a dead condition can do is set you to go to a dead bus/dead gen
        View.ControlTable("GenStableScaleFreqPanelScaleFactor").Enabled = Dgc2020.IsLowLineEnabled
        View.ControlTable("BusStableScaleFreqPanelScaleFactor").Enabled = Dgc2020.IsLowLineEnabled
    End Sub

End Class
