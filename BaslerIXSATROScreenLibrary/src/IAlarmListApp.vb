''' <summary>
''' Any implementing class exposes a single read-only GridSettingsRules value through its AlarmRules
''' property.
''' </summary>
Public Interface IAlarmListApp

    ReadOnly Property AlarmRules() As GridSettingsRules

End Interface
