Option Strict On

''' <summary>
''' MeterInputs
''' </summary>
''' <remarks></remarks>
Public Class MeterInputsController
  Inherits ScreenLibrary.BaseMeterInputsGenController

#Region "Methods"

  Protected Overrides Sub MeterInputsController_AutoGenControlsAdded()
    ' Turn on red active indicators for alarms
    For k As Integer = 0 To IoGenApp.NumInputs - 1
      SetActiveColorToRed(String.Format("AlarmInput{0}", k + 1))
      SetActiveColorToRed(String.Format("PreAlarmInput{0}", k + 1))
    Next
  End Sub

  Protected Overrides Sub SetInputDescriptions(ByVal inputNum As Integer)
    ' Control names count from one, so input 0 maps to StatusInput1.
    SetDescription(String.Format("StatusInput{0}", inputNum + 1), inputNum)
    SetDescription(String.Format("AlarmInput{0}", inputNum + 1), inputNum)
    SetDescription(String.Format("PreAlarmInput{0}", inputNum + 1), inputNum)
  End Sub

#End Region

End Class
