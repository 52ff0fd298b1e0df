Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.DataLibrary.SettingsCollection
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports System.Windows.Forms

Public Class MeterBatteryChargerController
    Inherits AppMeterController

    Public Sub New()
        MyBase.New()

    End Sub

    ''' <summary>
    ''' Charger LEDs follow each charger's CAN bus type; any name not listed falls back to the base
    ''' state.
    ''' </summary>
    Protected Overrides Function GetControlState(ctl As Control) As BaseMeterController.ControlStateEnum


        Select Case ctl.Name
            ' General charger 1 indicators are shown for every CAN bus type except None.
            Case "Group1PrealmLedChargerCommsFail", "Group1PrealmLedBatteryFailure", "Group1PrealmLedChargerFail", "Group1PrealmLedACOff", _
                 "Group1StatusLedChargerCommsFail", "Group1StatusLedBatteryFailure", "Group1StatusLedChargerFail", "Group1StatusLedACOff", _
                 "Group1Enable", "Group1Present", "Group1Status"

                'Status as well as alarms and prealarms for below leds should show up when canbus type is not "None"
                If DGC2020.BatteryCharger1CanbusType = IDGC2020.BatteryChargerCanbusTypes.None Then
                    Return ControlStateEnum.Disabled
                Else
                    Return ControlStateEnum.Enabled
                End If

            ' Detailed fault LEDs exist only for the Sens type; every other type, None included,
            ' disables them.
            Case "Group1StatusLedThermalLimit", "Group1StatusLedHiOutputVolts", "Group1StatusLedLoOutputVolts", "Group1StatusLedLoCrankingVolt", "Group1StatusLedInvalidSetting", "Group1StatusLedSingleUnitFail", _
                 "Group1PrealmLedThermalLimit", "Group1PrealmLedHiOutputVolts", "Group1PrealmLedLoOutputVolts", "Group1PrealmLedLoCrankingVolt", "Group1PrealmLedInvalidSetting", "Group1PrealmLedSingleUnitFail"

                'Status as well as alarms and prealarms for below leds should show up when canbus type is "SENS"
                If DGC2020.BatteryCharger1CanbusType = IDGC2020.BatteryChargerCanbusTypes.Sens Then
                    Return ControlStateEnum.Enabled
                Else
                    Return ControlStateEnum.Disabled
                End If

            ' Same rule as charger 1, driven by charger 2's type.
            Case "Group2PrealmLedChargerCommsFail", "Group2PrealmLedBatteryFailure", "Group2PrealmLedChargerFail", "Group2PrealmLedACOff", _
                 "Group2StatusLedChargerCommsFail", "Group2StatusLedBatteryFailure", "Group2StatusLedChargerFail", "Group2StatusLedACOff", _
                 "Group2Enable", "Group2Present", "Group2Status"

                'Status as well as alarms and prealarms for below leds should show up when canbus type is not "None"
                If DGC2020.BatteryCharger2CanbusType = IDGC2020.BatteryChargerCanbusTypes.None Then
                    Return ControlStateEnum.Disabled
                Else
                    Return ControlStateEnum.Enabled
                End If

            Case "Group2StatusLedThermalLimit", "Group2StatusLedHiOutputVolts", "Group2StatusLedLoOutputVolts", "Group2StatusLedLoCrankingVolt", "Group2StatusLedInvalidSetting", "Group2StatusLedSingleUnitFail", _
                 "Group2PrealmLedThermalLimit", "Group2PrealmLedHiOutputVolts", "Group2PrealmLedLoOutputVolts", "Group2PrealmLedLoCrankingVolt", "Group2PrealmLedInvalidSetting", "Group2PrealmLedSingleUnitFail"

                'Status as well as alarms and prealarms for below leds should show up when canbus type is "SENS"
                If DGC2020.BatteryCharger2CanbusType = IDGC2020.BatteryChargerCanbusTypes.Sens Then
                    Return ControlStateEnum.Enabled
                Else
                    Return ControlStateEnum.Disabled
                End If

            ' Both temperature fields are enabled if either charger is configured, so Temperature1
            ' shows even when only charger 2 is present; both are disabled only when both types
            ' are None.
            Case "Temperature1", "Temperature2"

                'Temperatures should show up when there is a battery charger present
                If DGC2020.BatteryCharger1CanbusType = IDGC2020.BatteryChargerCanbusTypes.None _
                   AndAlso DGC2020.BatteryCharger2CanbusType = IDGC2020.BatteryChargerCanbusTypes.None Then
                    Return ControlStateEnum.Disabled
                Else
                    Return ControlStateEnum.Enabled
                End If

            Case Else
                Return MyBase.GetControlState(ctl)
        End Select


    End Function


End Class
