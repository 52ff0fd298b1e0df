Public Class MeterSystemLoadBusStatusController

  Inherits AppMeterController

  Private Sub MeterSystemLoadBusStatusController_AutoGenControlsAdded() Handles Me.AutoGenControlsAdded

    ' Binds the load bus status LEDs to their binary points. Dead and failed show red when
    ' active; this screen stores no lead-lag value.
    SetLEDBitNumber("StatusDead", App.Dac.BinaryPoints.GetBPI("SYSTEMBREAKERPOINTS_SYSTEMLOADBUSDEAD"))
    SetLEDBitNumber("StatusFailed", App.Dac.BinaryPoints.GetBPI("SYSTEMBREAKERPOINTS_SYSTEMLOADBUSFAILED"))
    SetLEDBitNumber("StatusStable", App.Dac.BinaryPoints.GetBPI("SYSTEMBREAKERPOINTS_SYSTEMLOADBUSSTABLE"))
    SetLEDBitNumber("StatusForwardRotation", App.Dac.BinaryPoints.GetBPI("SYSTEMBREAKERPOINTS_SYSTEMLOADBUSFORWARDROTATION"))
    SetLEDBitNumber("StatusReverseRotation", App.Dac.BinaryPoints.GetBPI("SYSTEMBREAKERPOINTS_SYSTEMLOADBUSREVERSEROTATION"))

    SetActiveColorToRed("StatusDead")
    SetActiveColorToRed("StatusFailed")

  End Sub

End Class
