''' <summary>
''' Holds the fixed option IDs that ElementAttributesHelper returns to pick the screen variant for a
''' setting. They cover current rating, battery voltage, frequency range, unit system, pressure
''' unit, analog input mode and the F and NF curve cases.
''' </summary>
Public Class AppConfigOptions

    Public Const _12V As String = "_12V"
    Public Const _24V As String = "_24V"
    Public Const _1A As String = "1A"
    Public Const _400Hz As String = "400Hz"
    Public Const _50Hz60Hz As String = "50Hz:60Hz"
    Public Const _5A As String = "5A"
    Public Const AnalogInputModeCurrent As String = "AnalogInputModeCurrent"
    Public Const AnalogInputModeVoltage As String = "AnalogInputModeVoltage"
    Public Const ConfigProtectBar As String = "ConfigProtectBar"
    Public Const ConfigProtectkPa As String = "ConfigProtectkPa"
    Public Const ConfigProtectPSI As String = "ConfigProtectPSI"
    Public Const EnglishUnits As String = "EnglishUnits"
    Public Const F As String = "F"
    Public Const MetricUnits As String = "MetricUnits"
    Public Const NF As String = "NF"

End Class
