''' <summary>
''' Holds string constants, each equal to its own name, that
''' ElementAttributesHelper.GetConfigurationMembership returns to say which variant (battery
''' voltage, unit system, pressure unit or analog input mode) applies to a setting.
''' </summary>
Public Class AppConfigOptions
    Public Const _12V As String = "_12V"
    Public Const _24V As String = "_24V"
    Public Const AnalogInputModeCurrent As String = "AnalogInputModeCurrent"
    Public Const AnalogInputModeVoltage As String = "AnalogInputModeVoltage"
    Public Const ConfigProtectBar As String = "ConfigProtectBar"
    Public Const ConfigProtectkPa As String = "ConfigProtectkPa"
    Public Const ConfigProtectPSI As String = "ConfigProtectPSI"
    Public Const EnglishUnits As String = "EnglishUnits"
    Public Const MetricUnits As String = "MetricUnits"
End Class
