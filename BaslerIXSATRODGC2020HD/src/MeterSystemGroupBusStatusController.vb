''' <summary>
''' Ties the five group bus status LEDs to their binary points and shows Dead and Failed in red when
''' active. It also adds the group bus power-factor lagging point to the polled binary points, and
''' on every ControlsUpdated event reads that point and saves it as the SystemGroupBusPF_LAGGING
''' setting.
''' </summary>
Public Class MeterSystemGroupBusStatusController

  Inherits AppMeterController

  Public Overrides Sub RegisterAdditionalBinaryPoints(ByVal binaryPoints As System.Collections.Generic.IList(Of Integer))
    ' Registers the same point that UpdateLeadLag reads with GetBpiValue on each control update.
    binaryPoints.Add(App.Dac.BinaryPoints.GetBPI("SYSTEMBREAKERPOINTS_SYSTEMGROUPBUSPFLAGGING"))
    MyBase.RegisterAdditionalBinaryPoints(binaryPoints)
  End Sub 'RegisterAdditionalBinaryPoints


  Private Sub UpdateLeadLag()
    App.SaveSetting("SystemGroupBusPF_LAGGING", GetBpiValue(App.Dac.BinaryPoints.GetBPI("SYSTEMBREAKERPOINTS_SYSTEMGROUPBUSPFLAGGING")))
  End Sub

  Private Sub MeterSystemGroupBusStatusController_AutoGenControlsAdded() Handles Me.AutoGenControlsAdded

    SetLEDBitNumber("StatusDead", App.Dac.BinaryPoints.GetBPI("SYSTEMBREAKERPOINTS_SYSTEMGROUPBUSDEAD"))
    SetLEDBitNumber("StatusFailed", App.Dac.BinaryPoints.GetBPI("SYSTEMBREAKERPOINTS_SYSTEMGROUPBUSFAILED"))
    SetLEDBitNumber("StatusStable", App.Dac.BinaryPoints.GetBPI("SYSTEMBREAKERPOINTS_SYSTEMGROUPBUSSTABLE"))
    SetLEDBitNumber("StatusForwardRotation", App.Dac.BinaryPoints.GetBPI("SYSTEMBREAKERPOINTS_SYSTEMGROUPBUSFORWARDROTATION"))
    SetLEDBitNumber("StatusReverseRotation", App.Dac.BinaryPoints.GetBPI("SYSTEMBREAKERPOINTS_SYSTEMGROUPBUSREVERSEROTATION"))

    SetActiveColorToRed("StatusDead")
    SetActiveColorToRed("StatusFailed")

  End Sub

  Private Sub MeterSystemGroupBusStatusController_ControlsUpdated(ByVal initializedState As Boolean) Handles Me.ControlsUpdated
    UpdateLeadLag()
  End Sub

End Class
