Public Class MeterConfigElementsController
  Inherits ScreenLibrary.BaseMeterConfigElementsController

#Region "Overrides"

  Protected Overrides Sub MeterConfigElementsController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
    ' One alarm and one pre-alarm control exist per configurable element label. Control names
    ' are 1-based, so index 0 maps to AlarmElement1 and PreAlarmElement1.
    For k As Integer = 0 To ConfigElement.ConfigurableElementLabels.Length - 1
      SetActiveColorToRed(String.Format("AlarmElement{0}", k + 1))
      SetActiveColorToRed(String.Format("PreAlarmElement{0}", k + 1))
    Next
  End Sub

  Protected Overrides Sub SetConfigurableElementDescription(ByVal elementNum As Integer)
    ' elementNum is zero-based and indexes the label array. The control names add 1, and one
    ' label feeds the status, alarm and pre-alarm controls.
    SetDescription(String.Format("StatusElement{0}", elementNum + 1), elementNum, ConfigElement.ConfigurableElementLabels)
    SetDescription(String.Format("AlarmElement{0}", elementNum + 1), elementNum, ConfigElement.ConfigurableElementLabels)
    SetDescription(String.Format("PreAlarmElement{0}", elementNum + 1), elementNum, ConfigElement.ConfigurableElementLabels)
  End Sub

#End Region

End Class
