''' <summary>
''' Enables or disables each battery charger's four pre-alarm controls whenever the view's controls
''' update, depending on whether that charger's CAN bus type is nonzero.
''' </summary>
Public Class BatteryChargerPrealarmController
    Inherits AppController

    Private Sub BatteryChargerController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        Dim enable As Boolean
        ' A type of 0 disables all four charger 1 controls, and charger 2 is decided independently
        ' below.
        enable = Dgc2020.BatteryCharger1CanbusType <> 0
        View.ControlTable("PreAlarm1AcDisconnected").Enabled = enable
        View.ControlTable("PreAlarm1BatteryFailure").Enabled = enable
        View.ControlTable("PreAlarm1ChargerFail").Enabled = enable
        View.ControlTable("PreAlarm1CommsFail").Enabled = enable

        enable = Dgc2020.BatteryCharger2CanbusType <> 0
        View.ControlTable("PreAlarm2AcDisconnected").Enabled = enable
        View.ControlTable("PreAlarm2BatteryFailure").Enabled = enable
        View.ControlTable("PreAlarm2ChargerFail").Enabled = enable
        View.ControlTable("PreAlarm2CommsFail").Enabled = enable
    End Sub

End Class
