Imports Basler.IXSATRO.ScreenLibrary

Public Class MeterConfigElementsController
    ' the configurable element list for the DGC-2020
    Inherits BaseMeterConfigElementsController

#Region " Constructor "
    Public Sub New()
        MyBase.New()
    End Sub
#End Region

#Region " Private controller methods "
    Protected Overrides Sub MeterConfigElementsController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded

        ' Control names are one-based, so label index 0 maps to AlarmElement1 and
        ' PreAlarmElement1. Status LEDs keep their default color.
        For index As Integer = 0 To ConfigElement.ConfigurableElementLabels.Length - 1
            SetActiveColorToRed(String.Format("AlarmElement{0}", index + 1))
            SetActiveColorToRed(String.Format("PreAlarmElement{0}", index + 1))
        Next

    End Sub
#End Region

#Region " Protected controller methods "
    ' sets the descriptions of the ConfigurableElement LEDs
    Protected Overrides Sub SetConfigurableElementDescription(ByVal elementNum As Integer)

        ' elementNum is zero-based, so elementNum 2 labels StatusElement3, AlarmElement3 and
        ' PreAlarmElement3 from the same label entry.
        SetDescription(String.Format("StatusElement{0}", elementNum + 1), elementNum, ConfigElement.ConfigurableElementLabels)
        SetDescription(String.Format("AlarmElement{0}", elementNum + 1), elementNum, ConfigElement.ConfigurableElementLabels)
        SetDescription(String.Format("PreAlarmElement{0}", elementNum + 1), elementNum, ConfigElement.ConfigurableElementLabels)

    End Sub
#End Region

End Class
