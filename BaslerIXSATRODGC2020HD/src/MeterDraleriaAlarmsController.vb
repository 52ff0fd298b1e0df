Option Explicit On
Option Strict On

Imports Basler.IXSATRO.MainLibrary

''' <summary>
''' DRALERIA Alarms Metering Controller.
''' </summary>
Public Class MeterDraleriaAlarmsController
  Inherits AppMeterController

  ''' <summary>
  ''' Constructor
  ''' </summary>
  Public Sub New()
    MyBase.new()
  End Sub

  ''' <summary>
  ''' This runs on the base class's AutoGenControlsAdded event, so the mapping happens after the
  ''' generated LED controls exist, not in the constructor. The first argument is the LED control
  ''' name, and the second is the index looked up for the point name.
  ''' </summary>
  Private Sub MeterDraleriaAlarmsController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
    ' Alarm LED names use unpadded suffixes 1 to 9, while pre-alarm names below use two-digit
    ' suffixes 01 to 40. Keep each string identical to the control name it targets.
    SetLEDBitNumber("AlarmGroupBit1", Me.App.Dac.BinaryPoints.GetBPI("ECUCONFIG_MD_HIGH_CHARGE_AIR_TEMP_ALARM_BIT"))
    SetLEDBitNumber("AlarmGroupBit2", Me.App.Dac.BinaryPoints.GetBPI("ECUCONFIG_MD_HIGH_OIL_TEMP_ALARM_BIT"))
    SetLEDBitNumber("AlarmGroupBit3", Me.App.Dac.BinaryPoints.GetBPI("ECUCONFIG_MD_HIGH_COOLANT_TEMP_ALARM_BIT"))
    SetLEDBitNumber("AlarmGroupBit4", Me.App.Dac.BinaryPoints.GetBPI("ECUCONFIG_MD_LOW_AFTRCLR_COOL_LVL_ALM_BIT"))
    SetLEDBitNumber("AlarmGroupBit5", Me.App.Dac.BinaryPoints.GetBPI("ECUCONFIG_MD_LOW_FUEL_DELIVERY_PRES_ALM_BIT"))
    SetLEDBitNumber("AlarmGroupBit6", Me.App.Dac.BinaryPoints.GetBPI("ECUCONFIG_MD_LOW_OIL_PRESSURE_ALARM_BIT"))
    SetLEDBitNumber("AlarmGroupBit7", Me.App.Dac.BinaryPoints.GetBPI("ECUCONFIG_MD_OVERSPEED_ALARM_BIT"))
    ' Slots 1 to 8 use MD-prefixed point names and slot 9 a BP-prefixed one. Slot 8 takes a
    ' combined red status point rather than a single condition.
    SetLEDBitNumber("AlarmGroupBit8", Me.App.Dac.BinaryPoints.GetBPI("ECUCONFIG_MD_COMBINED_RED_ALARM_STATUS_FROM_ECU"))
    SetLEDBitNumber("AlarmGroupBit9", Me.App.Dac.BinaryPoints.GetBPI("ECUCONFIG_BP_HIGH_ECU_SUPPLY_VOLTAGE_ALARM_BIT"))
    ' Pre-alarm slots 01 to 13 and 39 to 40 use MD-prefixed point names, and slots 14 to 38 use
    ' BP-prefixed ones. Only the pairing on each line ties a condition to an LED, so swapping
    ' point names between lines swaps which LED shows which condition.
    SetLEDBitNumber("PreAlarmGroupBit01", Me.App.Dac.BinaryPoints.GetBPI("ECUCONFIG_MD_HIGH_ECU_TEMP_PREALARM_BIT"))
    SetLEDBitNumber("PreAlarmGroupBit02", Me.App.Dac.BinaryPoints.GetBPI("ECUCONFIG_MD_HIGH_OIL_TEMP_PREALARM_BIT"))
    SetLEDBitNumber("PreAlarmGroupBit03", Me.App.Dac.BinaryPoints.GetBPI("ECUCONFIG_MD_HIGH_INTERCLR_TEMP_PREALM_BIT"))
    SetLEDBitNumber("PreAlarmGroupBit04", Me.App.Dac.BinaryPoints.GetBPI("ECUCONFIG_MD_HIGH_CHARGE_AIR_TMP_PREALM_BIT"))
    SetLEDBitNumber("PreAlarmGroupBit05", Me.App.Dac.BinaryPoints.GetBPI("ECUCONFIG_MD_HIGH_COOLANT_TMP_PREALM_BIT"))
    SetLEDBitNumber("PreAlarmGroupBit06", Me.App.Dac.BinaryPoints.GetBPI("ECUCONFIG_MD_SHUTDOWN_OVERRIDE_PREALM_BIT"))
    SetLEDBitNumber("PreAlarmGroupBit07", Me.App.Dac.BinaryPoints.GetBPI("ECUCONFIG_MD_HIGH_FUEL_RAIL_PRES_PREALM_BIT"))
    SetLEDBitNumber("PreAlarmGroupBit08", Me.App.Dac.BinaryPoints.GetBPI("ECUCONFIG_MD_LOW_FUEL_RAIL_PRES_PREALM_BIT"))
    SetLEDBitNumber("PreAlarmGroupBit09", Me.App.Dac.BinaryPoints.GetBPI("ECUCONFIG_MD_LOW_COOLANT_LEVEL_PREALM_BIT"))
    SetLEDBitNumber("PreAlarmGroupBit10", Me.App.Dac.BinaryPoints.GetBPI("ECUCONFIG_MD_LOW_CHARGE_AIR_PRES_PREALM_BIT"))
    SetLEDBitNumber("PreAlarmGroupBit11", Me.App.Dac.BinaryPoints.GetBPI("ECUCONFIG_MD_LOW_FUEL_DELIVERY_PRES_PREALM_BIT"))
    SetLEDBitNumber("PreAlarmGroupBit12", Me.App.Dac.BinaryPoints.GetBPI("ECUCONFIG_MD_LOW_OIL_PRESSURE_PREALARM_BIT"))
    ' Slot 13 takes the combined yellow pre-alarm point, the counterpart of the combined red point
    ' on alarm slot 8.
    SetLEDBitNumber("PreAlarmGroupBit13", Me.App.Dac.BinaryPoints.GetBPI("ECUCONFIG_MD_COMBINED_YELLOW_PREALARM_BIT"))
    SetLEDBitNumber("PreAlarmGroupBit14", Me.App.Dac.BinaryPoints.GetBPI("ECUCONFIG_BP_ECU_FAULTY_PREALARM_BIT"))
    SetLEDBitNumber("PreAlarmGroupBit15", Me.App.Dac.BinaryPoints.GetBPI("ECUCONFIG_BP_SPEED_DEMAND_FAIL_PREALARM_BIT"))
    SetLEDBitNumber("PreAlarmGroupBit16", Me.App.Dac.BinaryPoints.GetBPI("ECUCONFIG_BP_LOW_VOLTAGE_SUPPLY_PREALARM_BIT"))
    SetLEDBitNumber("PreAlarmGroupBit17", Me.App.Dac.BinaryPoints.GetBPI("ECUCONFIG_BP_HIGH_VOLTAGE_SUPPLY_PREALARM_BIT"))
    SetLEDBitNumber("PreAlarmGroupBit18", Me.App.Dac.BinaryPoints.GetBPI("ECUCONFIG_BP_ENGINE_SPEED_TOO_LOW_PREALARM_BIT"))
    SetLEDBitNumber("PreAlarmGroupBit19", Me.App.Dac.BinaryPoints.GetBPI("ECUCONFIG_BP_LOW_ECU_SUPPLY_VOLTAGE_PREALARM_BIT"))
    SetLEDBitNumber("PreAlarmGroupBit20", Me.App.Dac.BinaryPoints.GetBPI("ECUCONFIG_BP_HIGH_EXHAUST_TEMP_A_PREALARM_BIT"))
    SetLEDBitNumber("PreAlarmGroupBit21", Me.App.Dac.BinaryPoints.GetBPI("ECUCONFIG_BP_HIGH_EXHAUST_TEMP_B_PREALARM_BIT"))
    SetLEDBitNumber("PreAlarmGroupBit22", Me.App.Dac.BinaryPoints.GetBPI("ECUCONFIG_BP_HIGH_FUEL_TEMP_PREALARM_BIT"))
    SetLEDBitNumber("PreAlarmGroupBit23", Me.App.Dac.BinaryPoints.GetBPI("ECUCONFIG_BP_LOW_CHARGE_AIR_COOLANT_LEVEL_PREALARM_BIT"))
    SetLEDBitNumber("PreAlarmGroupBit24", Me.App.Dac.BinaryPoints.GetBPI("ECUCONFIG_BP_PRIMING_FAULT_PREALARM_BIT"))
    SetLEDBitNumber("PreAlarmGroupBit25", Me.App.Dac.BinaryPoints.GetBPI("ECUCONFIG_BP_START_SPEED_LOW_PREALARM_BIT"))
    SetLEDBitNumber("PreAlarmGroupBit26", Me.App.Dac.BinaryPoints.GetBPI("ECUCONFIG_BP_RUNUP_SPEED_LOW_PREALARM_BIT"))
    SetLEDBitNumber("PreAlarmGroupBit27", Me.App.Dac.BinaryPoints.GetBPI("ECUCONFIG_BP_IDLE_SPEED_LOW_PREALARM_BIT"))
    SetLEDBitNumber("PreAlarmGroupBit28", Me.App.Dac.BinaryPoints.GetBPI("ECUCONFIG_BP_T_ALTERNATOR_WIRING_PREALARM_BIT"))
    SetLEDBitNumber("PreAlarmGroupBit29", Me.App.Dac.BinaryPoints.GetBPI("ECUCONFIG_BP_HI_DAY_TANK_LEVEL_PREALARM_BIT"))
    SetLEDBitNumber("PreAlarmGroupBit30", Me.App.Dac.BinaryPoints.GetBPI("ECUCONFIG_BP_LOW_DAY_TANK_LEVEL_PREALARM_BIT"))
    SetLEDBitNumber("PreAlarmGroupBit31", Me.App.Dac.BinaryPoints.GetBPI("ECUCONFIG_BP_HIGH_STORAGE_TANK_LEVEL_PREALARM_BIT"))
    SetLEDBitNumber("PreAlarmGroupBit32", Me.App.Dac.BinaryPoints.GetBPI("ECUCONFIG_BP_LOW_STORAGE_TANK_LEVEL_PREALARM_BIT"))
    SetLEDBitNumber("PreAlarmGroupBit33", Me.App.Dac.BinaryPoints.GetBPI("ECUCONFIG_BP_HI_PRESSURE_IN_1_PREALARM_BIT"))
    SetLEDBitNumber("PreAlarmGroupBit34", Me.App.Dac.BinaryPoints.GetBPI("ECUCONFIG_BP_HI_PRESSURE_IN_2_PREALARM_BIT"))
    SetLEDBitNumber("PreAlarmGroupBit35", Me.App.Dac.BinaryPoints.GetBPI("ECUCONFIG_BP_HI_TCOIL_1_PREALARM_BIT"))
    SetLEDBitNumber("PreAlarmGroupBit36", Me.App.Dac.BinaryPoints.GetBPI("ECUCONFIG_BP_HI_TCOIL_2_PREALARM_BIT"))
    SetLEDBitNumber("PreAlarmGroupBit37", Me.App.Dac.BinaryPoints.GetBPI("ECUCONFIG_BP_HI_TCOIL_3_PREALARM_BIT"))
    SetLEDBitNumber("PreAlarmGroupBit38", Me.App.Dac.BinaryPoints.GetBPI("ECUCONFIG_BP_HI_T_AMBIENT_PREALARM_BIT"))
    SetLEDBitNumber("PreAlarmGroupBit39", Me.App.Dac.BinaryPoints.GetBPI("ECUCONFIG_MD_TEST_OVRSPD_ACTIVE_PALARM_BIT"))
    SetLEDBitNumber("PreAlarmGroupBit40", Me.App.Dac.BinaryPoints.GetBPI("ECUCONFIG_MD_HI_FUEL_FILTER_DIFF_PRESSURE_PALARM_BIT"))

  End Sub

  ''' <summary>
  ''' Returns whether this screen is disabled by asking the function-style check about
  ''' ENGINE_ECU_ALARMS for the given settings collection type. The optional second argument is left
  ''' at its default.
  ''' </summary>
  Protected Overrides Function FunctionDisabledCheck(ByVal dataType As DataLibrary.SettingsCollection.SettingCollectionTypeEnum) As Boolean
    Return Me.FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.ENGINE_ECU_ALARMS, , dataType)
  End Function


  Protected Overrides Sub DisplayFunctionDisabledMessage()
    ' Shows the tie-breaker disabled message with an empty second text. The engine status screen
    ' passes exactly the same arguments.
    Me.View.ShowFunctionDisabledMessage(DisabledForTieBreakerMessage, String.Empty, True)
  End Sub
End Class
