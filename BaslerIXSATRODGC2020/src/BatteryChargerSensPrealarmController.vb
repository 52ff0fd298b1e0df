''' <summary>
''' Enables or disables the Sens pre-alarm controls of each battery charger whenever the base
''' controller raises ControlsUpdated. The two chargers are handled independently. Each group of six
''' controls is enabled only when that charger's CANbus type is Sens, so one charger's alarms can be
''' editable while the other's stay greyed out.
''' </summary>
Public Class BatteryChargerSensPrealarmController
    Inherits AppController

    Public Sub New()
        MyBase.New()
    End Sub

    Private Sub BatteryChargerController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        ' Evaluated on every update, so a charger type changed elsewhere takes effect at the next
        ' controls refresh.
        Dim bSensBC1 As Boolean = (Dgc2020.BatteryCharger1CanbusType = IDGC2020.BatteryChargerCanbusTypes.Sens)
        View.ControlTable("SensPreAlarm1HighOutputVoltage").Enabled = bSensBC1
        View.ControlTable("SensPreAlarm1InvalidSettings").Enabled = bSensBC1
        View.ControlTable("SensPreAlarm1LowCrankingVoltage").Enabled = bSensBC1
        View.ControlTable("SensPreAlarm1LowOutputVoltage").Enabled = bSensBC1
        View.ControlTable("SensPreAlarm1SingleUnitFail").Enabled = bSensBC1
        View.ControlTable("SensPreAlarm1ThermalLimit").Enabled = bSensBC1
        Dim bSensBC2 As Boolean = (Dgc2020.BatteryCharger2CanbusType = IDGC2020.BatteryChargerCanbusTypes.Sens)
        View.ControlTable("SensPreAlarm2HighOutputVoltage").Enabled = bSensBC2
        View.ControlTable("SensPreAlarm2InvalidSettings").Enabled = bSensBC2
        View.ControlTable("SensPreAlarm2LowCrankingVoltage").Enabled = bSensBC2
        View.ControlTable("SensPreAlarm2LowOutputVoltage").Enabled = bSensBC2
        View.ControlTable("SensPreAlarm2SingleUnitFail").Enabled = bSensBC2
        View.ControlTable("SensPreAlarm2ThermalLimit").Enabled = bSensBC2
    End Sub

End Class
