Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary

Public Class MeterAnalogInputsController
  Inherits BaseMeterAnalogController

#Region "Overloaded Methods"

#Region "Constructors"
  Public Sub New()
    MyBase.New
  End Sub
#End Region

#Region "Overloaded Methods"
#End Region
#End Region

#Region "Subroutines"
  Private Sub MeterAnalogInputsController_AutoGenControlsAdded() Handles Me.AutoGenControlsAdded
    For inputIndex As Integer = 1 To 8
      SetInputBitNumbers(String.Format("Input{0}", inputIndex), App.Dac.BinaryPoints.GetBPI(String.Format("AEMCONFIG_AEM_INPUT_{0}_OUT_OF_RANGE", inputIndex)))
      ' The False argument takes the threshold branch of SetContainerBitNumbers, so the trip bit
      ' becomes the base for four LEDs rather than one.
      SetInputBitNumbers(String.Format("Input{0}", inputIndex), App.Dac.BinaryPoints.GetBPI(String.Format("AEMPROTECTION{0}_THRESH1_TRIP", inputIndex)), False)
    Next
  End Sub

  Private Sub MeterAnalogInputsController_ControlsUpdated(ByVal initializedState As Boolean) Handles Me.ControlsUpdated
    SetProgrammableLabels(Aem.RemoteAnalogInputLabels)
  End Sub

  Private Sub SetInputBitNumbers(ByVal inputName As String, ByVal startingBitNumber As Integer, Optional ByVal hasOutOfRange As Boolean = True)
    SetContainerBitNumbers(String.Format("{0}Status", inputName), startingBitNumber, hasOutOfRange)
  End Sub

  Protected Overrides Sub SetContainerBitNumbers(ByVal containerName As String, ByVal startingBitNumber As Integer, Optional ByVal hasOutOfRange As Boolean = True)
    If hasOutOfRange Then
      SetLEDBitNumber(String.Format("{0}OutOfRange", containerName), startingBitNumber)
    Else
      For thresholdIndex As Integer = 1 To 4
        ' Thresholds sit two bits apart: with a base of 100, Threshold1 to Threshold4 get bits
        ' 100, 102, 104 and 106.
        SetLEDBitNumber(String.Format("{0}Threshold{1}", containerName, thresholdIndex), startingBitNumber + ((thresholdIndex - 1) * 2))
      Next
    End If
  End Sub

#End Region

End Class
