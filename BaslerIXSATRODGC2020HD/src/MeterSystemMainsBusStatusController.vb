''' <summary>
''' Ties the five mains bus status LEDs to their binary points, with Dead and Failed shown in red
''' when active, and adds the mains bus power-factor lagging point to the polled binary points. On
''' every ControlsUpdated event that point is read and stored as the SystemMainsBusPF_LAGGING
''' real-time setting.
''' </summary>
Public Class MeterSystemMainsBusStatusController

  Inherits AppMeterController

  Public Overrides Sub RegisterAdditionalBinaryPoints(ByVal binaryPoints As System.Collections.Generic.IList(Of Integer))

    ' Registers the same point that UpdateLeadLag reads with GetBpiValue on each control update.
    binaryPoints.Add(App.Dac.BinaryPoints.GetBPI("SYSTEMBREAKERPOINTS_SYSTEMMAINSBUSPFLAGGING"))
    MyBase.RegisterAdditionalBinaryPoints(binaryPoints)
  End Sub 'RegisterAdditionalBinaryPoints

  Private Sub UpdateLeadLag()
    App.SaveRTSetting("SystemMainsBusPF_LAGGING", GetBpiValue(App.Dac.BinaryPoints.GetBPI("SYSTEMBREAKERPOINTS_SYSTEMMAINSBUSPFLAGGING")))
  End Sub

  Private Sub MeterSystemMainsBusStatusController_AutoGenControlsAdded() Handles Me.AutoGenControlsAdded

    SetLEDBitNumber("StatusDead", App.Dac.BinaryPoints.GetBPI("SYSTEMBREAKERPOINTS_SYSTEMMAINSBUSDEAD"))
    SetLEDBitNumber("StatusFailed", App.Dac.BinaryPoints.GetBPI("SYSTEMBREAKERPOINTS_SYSTEMMAINSBUSFAILED"))
    SetLEDBitNumber("StatusStable", App.Dac.BinaryPoints.GetBPI("SYSTEMBREAKERPOINTS_SYSTEMMAINSBUSSTABLE"))
    SetLEDBitNumber("StatusForwardRotation", App.Dac.BinaryPoints.GetBPI("SYSTEMBREAKERPOINTS_SYSTEMMAINSBUSFORWARDROTATION"))
    SetLEDBitNumber("StatusReverseRotation", App.Dac.BinaryPoints.GetBPI("SYSTEMBREAKERPOINTS_SYSTEMMAINSBUSREVERSEROTATION"))

    SetActiveColorToRed("StatusDead")
    SetActiveColorToRed("StatusFailed")

  End Sub

  Private Sub MeterSystemMainsBusStatusController_ControlsUpdated(ByVal initializedState As Boolean) Handles Me.ControlsUpdated
    UpdateLeadLag()
  End Sub

End Class
