''' <summary>
''' Mains fail power-up (key 600870400): 0 disables the mains failure screens.
''' </summary>
Friend Enum MainsFailPowerupEnum
    Disabled = 0
    Enabled = 1
End Enum

''' <summary>
''' The auto-restart Enable list: No is the first entry, Yes the second.
''' </summary>
Friend Enum RestartEnableEnum
    No = 0
    Yes = 1
End Enum
