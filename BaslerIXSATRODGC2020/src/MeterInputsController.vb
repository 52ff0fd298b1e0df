' Sets up the local input meter once its controls are generated. Alarm and pre-alarm LEDs for each
' input are marked red when active. Each input's status, alarm and pre-alarm controls get the
' input's description.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.ScreenLibrary

Imports System.Resources

Public Class MeterInputsController
    Inherits BaseMeterInputsGenController

    Protected Overrides Sub MeterInputsController_AutoGenControlsAdded()
        ' Input indices start at 0 while control names start at 1, so i = 0 styles AlarmInput1 and
        ' PreAlarmInput1.
        For i As Integer = 0 To IoGenApp.NumInputs - 1
            SetActiveColorToRed(String.Format("AlarmInput{0}", i + 1))
            SetActiveColorToRed(String.Format("PreAlarmInput{0}", i + 1))
        Next
    End Sub

    ''' <summary>
    ''' All three controls of one input share the description indexed by inputNum, e.g. inputNum 2
    ''' labels StatusInput3, AlarmInput3 and PreAlarmInput3.
    ''' </summary>
    Protected Overrides Sub SetInputDescriptions(ByVal inputNum As Integer)
        SetDescription(String.Format("StatusInput{0}", inputNum + 1), inputNum)
        SetDescription(String.Format("AlarmInput{0}", inputNum + 1), inputNum)
        SetDescription(String.Format("PreAlarmInput{0}", inputNum + 1), inputNum)
    End Sub

End Class
