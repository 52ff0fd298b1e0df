''' <summary>
''' Names of the LED states of BaslerLEDAndLabel.LEDState: 0 shows the LEDState1 colours (gray,
''' disabled), 1 the LEDState2 colours and 2 the LEDState3 colours.
''' </summary>
Public NotInheritable Class BaslerLed
    Public Enum LEDStates
        DLED_DISABLED = 0
        DLED1 = 1
        DLED2 = 2
    End Enum
End Class

''' <summary>
''' States of the auto-mode LED of the control screens: AutoModeOff is the lit state (LEDState 1)
''' in which the breaker and engine controls are locked.
''' </summary>
Public Enum BaslerModeControlBinary
    AutoModeOff = BaslerLed.LEDStates.DLED1
End Enum
