' Drives a meter screen for two battery chargers. When the base raises AutoGenControlsAdded, each
' named status and pre-alarm LED is bound to a binary point index looked up by point name, and
' four failure LEDs in each set are made red when active. GetControlState then enables or disables
' those same controls by name from each charger's pending CANbus type, and passes any other name
' to the base. The control name strings are repeated between the handler and GetControlState, so a
' renamed control must be changed in both places.
Imports Basler.IXSATRO.MainLibrary.RegisteredMeteringController
Imports Basler.IXSATRO.MainLibrary.BaseMeterController
Imports Basler.IXSATRO.DataLibrary.SettingsCollection

Public Class MeterBatteryChargerController
  Inherits AppMeterController

  ''' <summary>
  ''' Bindings come in four blocks: group 1 status, group 2 status, group 1 pre-alarm and group 2
  ''' pre-alarm. Each call pairs a control name with the index GetBPI returns for a point name, and
  ''' the charger number in the point name matches the group number in the control name.
  ''' Group1Status, Group2Status, Temperature1 and Temperature2 get an enabled state in
  ''' GetControlState but no bit here.
  ''' </summary>
  Private Sub MeterStatusController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
    SetLEDBitNumber("Group1Enable", App.Dac.BinaryPoints.GetBPI("BATTERYCHARGER1_CHARGER_COMMS_ENABLED"))
    SetLEDBitNumber("Group1Present", App.Dac.BinaryPoints.GetBPI("BATTERYCHARGER1_CHARGER_CONFIG_IS_SENS"))
    SetLEDBitNumber("Group1StatusLedChargerCommsFail", App.Dac.BinaryPoints.GetBPI("BATTERYCHARGER1_COMMS_FAIL_STATUS"))
    SetLEDBitNumber("Group1StatusLedBatteryFailure", App.Dac.BinaryPoints.GetBPI("BATTERYCHARGER1_BATTERY_FAILURE_STATUS"))
    SetLEDBitNumber("Group1StatusLedChargerFail", App.Dac.BinaryPoints.GetBPI("BATTERYCHARGER1_CHARGER_FAIL_STATUS"))
    SetLEDBitNumber("Group1StatusLedSingleUnitFail", App.Dac.BinaryPoints.GetBPI("BATTERYCHARGER1_SINGLE_UNIT_FAIL_STATUS"))
    ' Only the comms fail, battery failure, charger fail and single unit fail LEDs are made red.
    ' The other six LEDs in the set are not recolored here.
    SetActiveColorToRed("Group1StatusLedChargerCommsFail")
    SetActiveColorToRed("Group1StatusLedBatteryFailure")
    SetActiveColorToRed("Group1StatusLedChargerFail")
    SetActiveColorToRed("Group1StatusLedSingleUnitFail")
    SetLEDBitNumber("Group1StatusLedACOff", App.Dac.BinaryPoints.GetBPI("BATTERYCHARGER1_AC_OFF_STATUS"))
    SetLEDBitNumber("Group1StatusLedThermalLimit", App.Dac.BinaryPoints.GetBPI("BATTERYCHARGER1_THERMAL_LIMIT_STATUS"))
    SetLEDBitNumber("Group1StatusLedHiOutputVolts", App.Dac.BinaryPoints.GetBPI("BATTERYCHARGER1_HI_OUTPUT_VOLTS_STATUS"))
    SetLEDBitNumber("Group1StatusLedLoOutputVolts", App.Dac.BinaryPoints.GetBPI("BATTERYCHARGER1_LO_OUTPUT_VOLTS_STATUS"))
    SetLEDBitNumber("Group1StatusLedLoCrankingVolt", App.Dac.BinaryPoints.GetBPI("BATTERYCHARGER1_LO_CRANKING_VOLTS_STATUS"))
    SetLEDBitNumber("Group1StatusLedInvalidSetting", App.Dac.BinaryPoints.GetBPI("BATTERYCHARGER1_INVALID_SETTINGS_STATUS"))
    ' Same layout as group 1, with BATTERYCHARGER2 point names feeding the Group2 controls.
    SetLEDBitNumber("Group2Enable", App.Dac.BinaryPoints.GetBPI("BATTERYCHARGER2_CHARGER_COMMS_ENABLED"))
    SetLEDBitNumber("Group2Present", App.Dac.BinaryPoints.GetBPI("BATTERYCHARGER2_CHARGER_CONFIG_IS_SENS"))
    SetLEDBitNumber("Group2StatusLedChargerCommsFail", App.Dac.BinaryPoints.GetBPI("BATTERYCHARGER2_COMMS_FAIL_STATUS"))
    SetLEDBitNumber("Group2StatusLedBatteryFailure", App.Dac.BinaryPoints.GetBPI("BATTERYCHARGER2_BATTERY_FAILURE_STATUS"))
    SetLEDBitNumber("Group2StatusLedChargerFail", App.Dac.BinaryPoints.GetBPI("BATTERYCHARGER2_CHARGER_FAIL_STATUS"))
    SetLEDBitNumber("Group2StatusLedSingleUnitFail", App.Dac.BinaryPoints.GetBPI("BATTERYCHARGER2_SINGLE_UNIT_FAIL_STATUS"))
    SetActiveColorToRed("Group2StatusLedChargerCommsFail")
    SetActiveColorToRed("Group2StatusLedBatteryFailure")
    SetActiveColorToRed("Group2StatusLedChargerFail")
    SetActiveColorToRed("Group2StatusLedSingleUnitFail")
    SetLEDBitNumber("Group2StatusLedACOff", App.Dac.BinaryPoints.GetBPI("BATTERYCHARGER2_AC_OFF_STATUS"))
    SetLEDBitNumber("Group2StatusLedThermalLimit", App.Dac.BinaryPoints.GetBPI("BATTERYCHARGER2_THERMAL_LIMIT_STATUS"))
    SetLEDBitNumber("Group2StatusLedHiOutputVolts", App.Dac.BinaryPoints.GetBPI("BATTERYCHARGER2_HI_OUTPUT_VOLTS_STATUS"))
    SetLEDBitNumber("Group2StatusLedLoOutputVolts", App.Dac.BinaryPoints.GetBPI("BATTERYCHARGER2_LO_OUTPUT_VOLTS_STATUS"))
    SetLEDBitNumber("Group2StatusLedLoCrankingVolt", App.Dac.BinaryPoints.GetBPI("BATTERYCHARGER2_LO_CRANKING_VOLTS_STATUS"))
    SetLEDBitNumber("Group2StatusLedInvalidSetting", App.Dac.BinaryPoints.GetBPI("BATTERYCHARGER2_INVALID_SETTINGS_STATUS"))
    ' Pre-alarm LEDs mirror the status LEDs, with control names using "Prealm" and point names
    ' ending in _PREALARM instead of _STATUS.
    SetLEDBitNumber("Group1PrealmLedChargerCommsFail", App.Dac.BinaryPoints.GetBPI("BATTERYCHARGER1_COMMS_FAIL_PREALARM"))
    SetLEDBitNumber("Group1PrealmLedBatteryFailure", App.Dac.BinaryPoints.GetBPI("BATTERYCHARGER1_BATTERY_FAILURE_PREALARM"))
    SetLEDBitNumber("Group1PrealmLedChargerFail", App.Dac.BinaryPoints.GetBPI("BATTERYCHARGER1_FAIL_PREALARM"))
    SetLEDBitNumber("Group1PrealmLedSingleUnitFail", App.Dac.BinaryPoints.GetBPI("BATTERYCHARGER1_SINGLE_UNIT_FAIL_PREALARM"))
    SetActiveColorToRed("Group1PrealmLedChargerCommsFail")
    SetActiveColorToRed("Group1PrealmLedBatteryFailure")
    SetActiveColorToRed("Group1PrealmLedChargerFail")
    SetActiveColorToRed("Group1PrealmLedSingleUnitFail")
    SetLEDBitNumber("Group1PrealmLedACOff", App.Dac.BinaryPoints.GetBPI("BATTERYCHARGER1_AC_OFF_PREALARM"))
    SetLEDBitNumber("Group1PrealmLedThermalLimit", App.Dac.BinaryPoints.GetBPI("BATTERYCHARGER1_THERMAL_LIMIT_PREALARM"))
    SetLEDBitNumber("Group1PrealmLedHiOutputVolts", App.Dac.BinaryPoints.GetBPI("BATTERYCHARGER1_HI_OUTPUT_VOLTS_PREALARM"))
    SetLEDBitNumber("Group1PrealmLedLoOutputVolts", App.Dac.BinaryPoints.GetBPI("BATTERYCHARGER1_LO_OUTPUT_VOLTS_PREALARM"))
    SetLEDBitNumber("Group1PrealmLedLoCrankingVolt", App.Dac.BinaryPoints.GetBPI("BATTERYCHARGER1_LO_CRANKING_VOLTS_PREALARM"))
    SetLEDBitNumber("Group1PrealmLedInvalidSetting", App.Dac.BinaryPoints.GetBPI("BATTERYCHARGER1_INVALID_SETTINGS_PREALARM"))
    SetLEDBitNumber("Group2PrealmLedChargerCommsFail", App.Dac.BinaryPoints.GetBPI("BATTERYCHARGER2_COMMS_FAIL_PREALARM"))
    SetLEDBitNumber("Group2PrealmLedBatteryFailure", App.Dac.BinaryPoints.GetBPI("BATTERYCHARGER2_BATTERY_FAILURE_PREALARM"))
    SetLEDBitNumber("Group2PrealmLedChargerFail", App.Dac.BinaryPoints.GetBPI("BATTERYCHARGER2_FAIL_PREALARM"))
    SetLEDBitNumber("Group2PrealmLedSingleUnitFail", App.Dac.BinaryPoints.GetBPI("BATTERYCHARGER2_SINGLE_UNIT_FAIL_PREALARM"))
    SetActiveColorToRed("Group2PrealmLedChargerCommsFail")
    SetActiveColorToRed("Group2PrealmLedBatteryFailure")
    SetActiveColorToRed("Group2PrealmLedChargerFail")
    SetActiveColorToRed("Group2PrealmLedSingleUnitFail")
    SetLEDBitNumber("Group2PrealmLedACOff", App.Dac.BinaryPoints.GetBPI("BATTERYCHARGER2_AC_OFF_PREALARM"))
    SetLEDBitNumber("Group2PrealmLedThermalLimit", App.Dac.BinaryPoints.GetBPI("BATTERYCHARGER2_THERMAL_LIMIT_PREALARM"))
    SetLEDBitNumber("Group2PrealmLedHiOutputVolts", App.Dac.BinaryPoints.GetBPI("BATTERYCHARGER2_HI_OUTPUT_VOLTS_PREALARM"))
    SetLEDBitNumber("Group2PrealmLedLoOutputVolts", App.Dac.BinaryPoints.GetBPI("BATTERYCHARGER2_LO_OUTPUT_VOLTS_PREALARM"))
    SetLEDBitNumber("Group2PrealmLedLoCrankingVolt", App.Dac.BinaryPoints.GetBPI("BATTERYCHARGER2_LO_CRANKING_VOLTS_PREALARM"))
    SetLEDBitNumber("Group2PrealmLedInvalidSetting", App.Dac.BinaryPoints.GetBPI("BATTERYCHARGER2_INVALID_SETTINGS_PREALARM"))
  End Sub

  ''' <summary>
  ''' Both extra keys use MeteringPriority.Never and are added before the base registers its own
  ''' keys into the same collection.
  ''' </summary>
  Public Overrides Sub RegisterAdditionalKeys(ByVal keys As MeterKeys)

    'added to add key on Meter Screen
    keys.Add("600942000", MeteringPriority.Never)
    keys.Add("600942100", MeteringPriority.Never)

    MyBase.RegisterAdditionalKeys(keys)
  End Sub   'RegisterAdditionalKeys

  ''' <summary>
  ''' Decides each control's state from the Pending setting collection's CANbus type for the
  ''' matching charger, not from another collection type. Every branch assigns result, so the single
  ''' Return always has a value.
  ''' </summary>
  Protected Overrides Function GetControlState(ByVal ctl As System.Windows.Forms.Control) As ControlStateEnum
    Dim result As ControlStateEnum
    Select Case ctl.Name
      ' These are the LEDs shared by every charger type, plus the group's Enable, Present and
      ' Status controls. They are enabled for any charger 1 type except None.
      Case "Group1PrealmLedChargerCommsFail", "Group1PrealmLedBatteryFailure", "Group1PrealmLedChargerFail", "Group1PrealmLedACOff",
           "Group1StatusLedChargerCommsFail", "Group1StatusLedBatteryFailure", "Group1StatusLedChargerFail", "Group1StatusLedACOff",
           "Group1Enable", "Group1Present", "Group1Status"
        If Plugin.BatteryCharger1CanbusType(SettingCollectionTypeEnum.Pending) = IDGC2020HD.BatteryChargerCanbusTypes.None Then
          result = ControlStateEnum.Disabled
        Else
          result = ControlStateEnum.Enabled
        End If
      ' These LEDs are enabled only when charger 1's type is Sens, which is stricter than the
      ' branch above. For example, with a type that is neither None nor Sens, the shared LEDs are
      ' enabled but these stay disabled. The single unit fail LEDs fall here, even though they
      ' were colored red alongside the shared failure LEDs.
      Case "Group1StatusLedThermalLimit", "Group1StatusLedHiOutputVolts", "Group1StatusLedLoOutputVolts", "Group1StatusLedLoCrankingVolt", "Group1StatusLedInvalidSetting", "Group1StatusLedSingleUnitFail",
        "Group1PrealmLedThermalLimit", "Group1PrealmLedHiOutputVolts", "Group1PrealmLedLoOutputVolts", "Group1PrealmLedLoCrankingVolt", "Group1PrealmLedInvalidSetting", "Group1PrealmLedSingleUnitFail"
        If Plugin.BatteryCharger1CanbusType(SettingCollectionTypeEnum.Pending) = IDGC2020HD.BatteryChargerCanbusTypes.Sens Then
          result = ControlStateEnum.Enabled
        Else
          result = ControlStateEnum.Disabled
        End If
      ' Mirrors the charger 1 rule for group 2, reading BatteryCharger2CanbusType instead.
      Case "Group2PrealmLedChargerCommsFail", "Group2PrealmLedBatteryFailure", "Group2PrealmLedChargerFail", "Group2PrealmLedACOff",
           "Group2StatusLedChargerCommsFail", "Group2StatusLedBatteryFailure", "Group2StatusLedChargerFail", "Group2StatusLedACOff",
           "Group2Enable", "Group2Present", "Group2Status"
        If Plugin.BatteryCharger2CanbusType(SettingCollectionTypeEnum.Pending) = IDGC2020HD.BatteryChargerCanbusTypes.None Then
          result = ControlStateEnum.Disabled
        Else
          result = ControlStateEnum.Enabled
        End If
      ' Sens-only detail LEDs for charger 2. With charger 1 set to Sens and charger 2 set to None,
      ' every Group1 control is enabled and every Group2 control is disabled.
      Case "Group2StatusLedThermalLimit", "Group2StatusLedHiOutputVolts", "Group2StatusLedLoOutputVolts", "Group2StatusLedLoCrankingVolt", "Group2StatusLedInvalidSetting", "Group2StatusLedSingleUnitFail",
        "Group2PrealmLedThermalLimit", "Group2PrealmLedHiOutputVolts", "Group2PrealmLedLoOutputVolts", "Group2PrealmLedLoCrankingVolt", "Group2PrealmLedInvalidSetting", "Group2PrealmLedSingleUnitFail"
        If Plugin.BatteryCharger2CanbusType(SettingCollectionTypeEnum.Pending) = IDGC2020HD.BatteryChargerCanbusTypes.Sens Then
          result = ControlStateEnum.Enabled
        Else
          result = ControlStateEnum.Disabled
        End If
      ' Both temperature controls share one rule and are disabled only when both chargers are
      ' None. For example, charger 1 None with charger 2 Sens enables both Temperature1 and
      ' Temperature2.
      Case "Temperature1", "Temperature2"
        If Plugin.BatteryCharger1CanbusType(SettingCollectionTypeEnum.Pending) = IDGC2020HD.BatteryChargerCanbusTypes.None AndAlso Plugin.BatteryCharger2CanbusType(SettingCollectionTypeEnum.Pending) = IDGC2020HD.BatteryChargerCanbusTypes.None Then
          result = ControlStateEnum.Disabled
        Else
          result = ControlStateEnum.Enabled
        End If
      ' Any name not listed above gets the base class's state, so a new control added to the
      ' screen needs a case here if it should follow the charger types.
      Case Else
        result = MyBase.GetControlState(ctl)
    End Select
    Return result
  End Function

End Class
