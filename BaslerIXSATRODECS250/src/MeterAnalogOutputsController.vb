' Links the out-of-range LEDs of the four analog outputs to their device bits, and rewrites output
' labels so that measured-quantity names match the configured operating mode. In generator mode,
' motor names are replaced by generator names; in motor mode, the reverse happens; any other mode
' leaves the label as it is. The final text becomes the description of three controls per output:
' the scaled value, the raw value and the out-of-range LED.
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary

Public Class MeterAnalogOutputsController
  Inherits BaseMeterAnalogOutputsController

#Region "Overloaded Methods"

#Region "Constructors"
  Public Sub New()
    MyBase.New
  End Sub
#End Region

#End Region

#Region "Private Methods"
  Private Sub MeterAnalogInputsController_AutoGenControlsAdded() Handles Me.AutoGenControlsAdded
    For outputIndex As Integer = 1 To 4
      SetBitNumbers(String.Format("OutOfRangeStatusOutput{0}", outputIndex), App.Dac.BinaryPoints.GetBPI(String.Format("AEMCONFIG_AEM_OUTPUT_{0}_OUT_OF_RANGE", outputIndex)))
    Next
  End Sub

  Protected Overrides Sub SetProgrammableLabel(ByVal outputName As String, ByVal label As String)
    ' The run-time operating mode setting is cast to the OperatingGroupMode enum to choose the
    ' direction of the swap. Because label is passed ByVal, the replacements only change the text
    ' written to the controls below.
    Select Case CType(App.GetRTSettingValue("SystemConfig.OperatingMode"), IDECS_250.OperatingGroupMode)
      Case IDECS_250.OperatingGroupMode.Generator
        'Change labels to Gen
        label = label.Replace(MLString.ml_string(8690, "Motor VAB"), MLString.ml_string(5813, "Gen VAB"))
        ' Each Replace looks for the localized text of one quantity name and substitutes its
        ' counterpart, so labels that contain none of these names pass through unchanged.
        label = label.Replace(MLString.ml_string(8691, "Motor VBC"), MLString.ml_string(5812, "Gen VBC"))
        label = label.Replace(MLString.ml_string(8692, "Motor VCA"), MLString.ml_string(5811, "Gen VCA"))
        label = label.Replace(MLString.ml_string(8693, "Motor V Average"), MLString.ml_string(7243, "Gen V Average"))
        label = label.Replace(MLString.ml_string(8699, "Motor Freq"), MLString.ml_string(5806, "Gen Freq"))
        label = label.Replace(MLString.ml_string(8698, "Motor PF"), MLString.ml_string(5805, "Gen PF"))
        label = label.Replace(MLString.ml_string(8848, "Motor scaled PF"), MLString.ml_string(8824, "Gen scaled PF"))
        label = label.Replace(MLString.ml_string(8694, "Motor IA"), MLString.ml_string(5804, "Gen IA"))
        label = label.Replace(MLString.ml_string(8695, "Motor IB"), MLString.ml_string(5803, "Gen IB"))
        label = label.Replace(MLString.ml_string(8696, "Motor IC"), MLString.ml_string(5802, "Gen IC"))
        label = label.Replace(MLString.ml_string(8697, "Motor I Average"), MLString.ml_string(7241, "Gen I Average"))
      Case IDECS_250.OperatingGroupMode.Motor
        'Change labels to Motor
        label = label.Replace(MLString.ml_string(5813, "Gen VAB"), MLString.ml_string(8690, "Motor VAB"))
        ' Mirrors the generator branch pair for pair, so switching modes back and forth restores
        ' the original names.
        label = label.Replace(MLString.ml_string(5812, "Gen VBC"), MLString.ml_string(8691, "Motor VBC"))
        label = label.Replace(MLString.ml_string(5811, "Gen VCA"), MLString.ml_string(8692, "Motor VCA"))
        label = label.Replace(MLString.ml_string(7243, "Gen V Average"), MLString.ml_string(8693, "Motor V Average"))
        label = label.Replace(MLString.ml_string(5806, "Gen Freq"), MLString.ml_string(8699, "Motor Freq"))
        label = label.Replace(MLString.ml_string(5805, "Gen PF"), MLString.ml_string(8698, "Motor PF"))
        label = label.Replace(MLString.ml_string(8824, "Gen scaled PF"), MLString.ml_string(8848, "Motor scaled PF"))
        label = label.Replace(MLString.ml_string(5804, "Gen IA"), MLString.ml_string(8694, "Motor IA"))
        label = label.Replace(MLString.ml_string(5803, "Gen IB"), MLString.ml_string(8695, "Motor IB"))
        label = label.Replace(MLString.ml_string(5802, "Gen IC"), MLString.ml_string(8696, "Motor IC"))
        label = label.Replace(MLString.ml_string(7241, "Gen I Average"), MLString.ml_string(8697, "Motor I Average"))
    End Select
    ' The control keys are built by prefixing outputName. For example, an outputName of Output2
    ' addresses AnalogOutput2, AnalogRawOutput2 and OutOfRangeStatusOutput2.
    CType(AutoGenView.ControlTable(String.Format("Analog{0}", outputName)), BaslerMeterValue).Description = label
    CType(AutoGenView.ControlTable(String.Format("AnalogRaw{0}", outputName)), BaslerMeterValue).Description = label
    CType(AutoGenView.ControlTable(String.Format("OutOfRangeStatus{0}", outputName)), BaslerLEDAndLabel).Description = label
  End Sub

  Private Sub SetBitNumbers(ByVal controlName As String, ByVal BitNumber As Integer)
    ' The lookup is by exact control name, and the cast requires that control to be a
    ' BaslerLEDAndLabel.
    CType(AutoGenView.ControlTable(controlName), BaslerLEDAndLabel).Bit = BitNumber
  End Sub
#End Region

End Class
