''' <summary>
''' Represents a settings type (i.e. DiffPointSetting).  This data can be loaded from the SettingsLibrary.dmdxml file as well.
''' </summary>
Public Class SettingType

    ' Name of the settings type
    Public Property Name As String

    ' Numeric value that represents the settings type (i.e. -2)
    Public Property EnumValue As Integer

End Class
