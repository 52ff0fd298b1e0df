' Once generated controls are added, sets up the dip and swell status LEDs. Each LED gets green
' for its first state and red for its second, and starts in the first state.
Imports Basler.IXSATRO.MainLibrary

Public Class MeterPQDipSwellController
    Inherits BaseMeterController

    Private Sub MeterPQDipSwellController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        SetLEDColors("DipStatus")
        SetLEDColors("SwellStatus")
    End Sub

    Private Sub SetLEDColors(ByVal ledName As String)
        ' The named control must exist and be a BaslerLEDAndLabel, or the cast or the property
        ' assignments below fail.
        Dim led As CustomControls.BaslerLEDAndLabel = CType(View.ControlTable(ledName), CustomControls.BaslerLEDAndLabel)
        led.LEDState1ColorScheme = CustomControls.LEDState.ColorScheme.Green
        led.LEDState2ColorScheme = CustomControls.LEDState.ColorScheme.Red
        led.LEDState = CustomControls.LEDState.States.State1
    End Sub

End Class
