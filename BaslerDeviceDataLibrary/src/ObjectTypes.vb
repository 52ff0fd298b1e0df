''' <summary>
''' The kind of a parsed setting (SettingProperties.ObjectType), numbered as the device database's
''' ObjectDefinitions.ObjectType column: a single device setting, or one with a key per setting group.
''' </summary>
Public Enum ObjectTypes
    PRIMITIVE = 2
    [STRUCTURE] = 3
    SolarSettingGroup = 3
End Enum
