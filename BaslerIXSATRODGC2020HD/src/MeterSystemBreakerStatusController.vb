Imports Basler.IXSATRO.MainLibrary

Public Class MeterSystemBreakerStatusController

  Inherits AppMeterController

  Private Sub MeterSystemLoadBusStatusController_AutoGenControlsAdded() Handles Me.AutoGenControlsAdded
    SetLEDBitNumber("AnyGBClosed", App.Dac.BinaryPoints.GetBPI("SEQSTARTSTOP_GENBREAKERCLOSEDINSYSTEM"))
    SetLEDBitNumber("GroupClosed", App.Dac.BinaryPoints.GetBPI("SYSTEMBREAKERPOINTS_SYSTEMGROUPBREAKERSTATUS"))
    SetLEDBitNumber("GroupOKtoClose", App.Dac.BinaryPoints.GetBPI("SYSTEMBREAKERPOINTS_SYSTEMGROUPBREAKEROKTOCLOSE"))
    SetLEDBitNumber("GroupFailtoClose", App.Dac.BinaryPoints.GetBPI("SYSTEMBREAKERPOINTS_SYSTEMGROUPBREAKERFAILTOCLOSE"))
    SetLEDBitNumber("GroupFailtoOpen", App.Dac.BinaryPoints.GetBPI("SYSTEMBREAKERPOINTS_SYSTEMGROUPBREAKERFAILTOOPEN"))

    SetLEDBitNumber("MainsClosed", App.Dac.BinaryPoints.GetBPI("SYSTEMBREAKERPOINTS_SYSTEMMAINSBREAKERSTATUS"))
    SetLEDBitNumber("MainsOKtoClose", App.Dac.BinaryPoints.GetBPI("SYSTEMBREAKERPOINTS_SYSTEMMAINSBREAKEROKTOCLOSE"))
    SetLEDBitNumber("MainsFailtoClose", App.Dac.BinaryPoints.GetBPI("SYSTEMBREAKERPOINTS_SYSTEMMAINSBREAKERFAILTOCLOSE"))
    SetLEDBitNumber("MainsFailtoOpen", App.Dac.BinaryPoints.GetBPI("SYSTEMBREAKERPOINTS_SYSTEMMAINSBREAKERFAILTOOPEN"))

    ' Only the four fail-to-close and fail-to-open LEDs get a red active color; the status and
    ' OK-to-close LEDs keep the default color.
    SetActiveColorToRed("GroupFailtoClose")
    SetActiveColorToRed("GroupFailtoOpen")
    SetActiveColorToRed("MainsFailtoClose")
    SetActiveColorToRed("MainsFailtoOpen")

    ' TryCast gives Nothing when BkrConfig is not a BaslerLabel, so the text is cleared only for a
    ' real label, not for another control type.
    Dim label = TryCast(View.ControlTable.Item("BkrConfig"), CustomControls.BaslerLabel)

    If Not label Is Nothing Then
      label.Text = String.Empty
    End If

  End Sub

  Private Sub MeterSystemBreakerStatusController_ControlsUpdated(ByVal initializedState As Boolean) Handles Me.ControlsUpdated
    UpdateBreakerConfig("BkrConfig", "BkrPicture")
  End Sub

End Class
