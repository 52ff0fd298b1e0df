' Adapts the generic inputs screen by giving each input's alarm and pre-alarm LEDs a color setting
' and labeling its three LEDs.
Imports Basler.IXSATRO.ScreenLibrary

Public Class MeterInputsController
    Inherits BaseMeterInputsGenController

    Protected Overrides Sub MeterInputsController_AutoGenControlsAdded()

        ' Input numbers are zero-based, so the loop covers AlarmInput1 through
        ' AlarmInput{NumInputs}.
        For inputNum As Integer = 0 To IoGenApp.NumInputs - 1

            SetActiveColorToRed(String.Format("AlarmInput{0}", inputNum + 1))
            SetActiveColorToRed(String.Format("PreAlarmInput{0}", inputNum + 1))

        Next

    End Sub

    Protected Overrides Sub SetInputDescriptions(ByVal inputNum As Integer)

        SetDescription(String.Format("StatusInput{0}", inputNum + 1), inputNum)

        SetDescription(String.Format("AlarmInput{0}", inputNum + 1), inputNum)

        SetDescription(String.Format("PreAlarmInput{0}", inputNum + 1), inputNum)

    End Sub

End Class
