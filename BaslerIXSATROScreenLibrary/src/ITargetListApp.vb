''' <summary>
''' Any implementing class exposes a single read-only GridSettingsRules value through its
''' TargetRules property.
''' </summary>
Public Interface ITargetListApp

    ReadOnly Property TargetRules() As GridSettingsRules

End Interface
