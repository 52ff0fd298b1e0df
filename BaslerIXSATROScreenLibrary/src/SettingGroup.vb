''' <summary>
''' Declared at namespace level, not inside an interface. Primary 0, Secondary 1.
''' </summary>
Public Enum SettingGroup
  Primary
  Secondary
  PrimarySettings = Primary
  SecondarySettings = Secondary
  ''' <summary>
  ''' Settings that belong to no group (2).
  ''' </summary>
  [Global]
End Enum
