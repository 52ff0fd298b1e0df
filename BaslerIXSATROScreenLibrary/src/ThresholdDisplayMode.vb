''' <summary>
''' Values of the ThresholdDisplayMode setting: thresholds shown in primary units (0) or per unit
''' (1), as the response-test screens read it.
''' </summary>
Public Enum ThresholdDisplayMode
    Primary = 0
    PerUnit = 1
End Enum

''' <summary>
''' States of an LED that shows one setting bit (BaslerLEDAndLabel.LEDState): off is state 0, on
''' state 1, as the input and output metering screens compare them.
''' </summary>
Public NotInheritable Class SettingBitBoolean
    Public Enum SettingBitBooleanState
        Off = 0
        [On] = 1
    End Enum

    Private Sub New()
    End Sub
End Class
