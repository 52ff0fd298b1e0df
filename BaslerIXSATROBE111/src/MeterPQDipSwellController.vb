' Sets up the dip and swell status LEDs after the view's generated controls are added, giving each
' one a green and red scheme and starting it in the False state.
Imports Basler.IXSATRO.CustomControls

Public Class MeterPQDipSwellController
    Inherits MainLibrary.BaseMeterController

    Private Sub MeterPQDipSwellController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        SetLEDColors("DipStatus")
        SetLEDColors("SwellStatus")
    End Sub

    ''' <summary>
    ''' Expects the named control to be a BaslerLEDAndLabel, with state 1 green and state 2 red.
    ''' </summary>
    Private Sub SetLEDColors(ByVal ledName As String)
        Dim led As BaslerLEDAndLabel = Me.View.ControlTable(ledName)
        led.LEDState1ColorScheme = LEDState.ColorScheme.Green
        led.LEDState2ColorScheme = LEDState.ColorScheme.Red
        led.LEDState = False
    End Sub
End Class
