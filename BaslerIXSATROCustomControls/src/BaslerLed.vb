''' <summary>
''' Names of the LED states of BaslerLEDAndLabel.LEDState: DLED1 (0) shows the LEDState1 colours (dark),
''' DLED2 (1) the LEDState2 colours (lit) and DLED_DISABLED (2) the LEDState3 colours.
''' </summary>
Public NotInheritable Class BaslerLed
    Public Enum LEDStates
        DLED1 = 0
        DLED2 = 1
        DLED_DISABLED = 2
    End Enum
End Class

''' <summary>
''' States of the auto-mode LED of the control screens: AutoModeOff is the dark state (LEDState 0)
''' in which the breaker and engine controls are locked.
''' </summary>
Public Enum BaslerModeControlBinary
    AutoModeOff = BaslerLed.LEDStates.DLED1
End Enum
