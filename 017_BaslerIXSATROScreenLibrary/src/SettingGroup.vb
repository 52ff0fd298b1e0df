''' <summary>
''' Declared at namespace level, not inside an interface. Primary 0, Secondary 1.
''' </summary>
Public Enum SettingGroup
  Primary
  Secondary
End Enum
