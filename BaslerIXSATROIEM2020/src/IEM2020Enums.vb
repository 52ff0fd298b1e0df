''' <summary>
''' Names of the settings screen controls the controllers address by enum value (ToString gives
''' the control name).
''' </summary>
Public Class IEM2020Enums

    ''' <summary>
    ''' Demand start/stop screen: the enable control and the three controls that follow it.
    ''' </summary>
    Public Enum ScriptControl2
        Enable
        Start1
        Start2
        [Stop]
    End Enum

End Class
