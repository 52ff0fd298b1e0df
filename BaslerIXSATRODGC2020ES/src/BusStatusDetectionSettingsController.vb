Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary

Public Class BusStatusDetectionSettingsController
    Inherits AppController

    ' Fields
    Private freqControls() As String = {"BusStableOverFreqDropout", "BusStableOverFreqPickup", "BusStableUnderFreqDropout", "BusStableUnderFreqPickup", "GenStableOverFreqDropout", "GenStableOverFreqPickup", "GenStableUnderFreqDropout", "GenStableUnderFreqPickup"}
    Private voltControls() As String = {"BusStableOverVoltDropout", "BusStableOverVoltPickup", "BusStableUnderVoltDropout", "BusStableUnderVoltPickup", "GenStableOverVoltDropout", "GenStableOverVoltPickup", "GenStableUnderVoltDropout", "GenStableUnderVoltPickup", "GenConditionDeadThreshold", "BusConditionDeadThreshold"}

    ' Methods
    Public Sub New()
        MyBase.New()
    End Sub

    Private Sub BusStatusDetectionSettingsController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        ' The format shows three decimals, so a value of 1.05 appears as 1.050.
        SetupPerUnitControls(Me.voltControls, New NumericDisplayUnitAttribute.SpecialConversionDelegate(AddressOf PerUnitHelper.RatedVoltsConversion), "#0.000")
        SetupPerUnitControls(Me.freqControls, New NumericDisplayUnitAttribute.SpecialConversionDelegate(AddressOf PerUnitHelper.RatedFrequencyConversion), "#0.000")
    End Sub

    Private Sub BusStatusDetectionSettingsController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        ' Both scale factor controls are enabled only while IsLowLineEnabled is True and are
        ' disabled otherwise.
        Me.View.ControlTable.Item("GenStableScaleFreqPanelScaleFactor").Enabled = Dgc2020ES.IsLowLineEnabled
        Me.View.ControlTable.Item("BusStableScaleFreqPanelScaleFactor").Enabled = Dgc2020ES.IsLowLineEnabled
    End Sub
End Class
