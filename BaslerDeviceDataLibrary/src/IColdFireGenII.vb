''' <summary>
''' ColdFire Gen II data: the archive's CSV tables, with its string table for text.
''' </summary>
Public Interface IColdFireGenII

    Function GetString(ByVal stringID As String, Optional ByVal langID As String = DeviceColdFireGenII.DEFAULT_LANG_ID) As String

End Interface
