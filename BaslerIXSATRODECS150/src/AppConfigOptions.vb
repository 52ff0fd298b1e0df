''' <summary>
''' This class contains Constants relating to items on the Application Configuration Screen (except what is listed in base class)
''' </summary>
Public Class AppConfigOptions

    ''' <summary>
    ''' ElementAttributesHelper returns these as unit group labels. The exact text, spaces
    ''' included, is what gets matched.
    ''' </summary>
    Public Const _1A = "1A"
    Public Const _5A = "5A"
    Public Const _81OU = "81 OU"
    Public Const AnalogInputModeCurrent = "AnalogInputModeCurrent"
    Public Const AnalogInputModeVoltage = "AnalogInputModeVoltage"
    Public Const ConfigProtectC = "ConfigProtectC"
    Public Const ConfigProtectF = "ConfigProtectF"
    Public Const ConfigProtectNoUnit = "ConfigProtectNoUnit"
    Public Const EnglishUnits = "EnglishUnits"
    Public Const MetricUnits = "MetricUnits"
    Public Const NominalFreq50 = "Nominal Freq 50"
    Public Const NominalFreq60 = "Nominal Freq 60"
    Public Const VoltageSignal = "Voltage Signal"
    Public Const Ambient55 = "Ambient55"
    Public Const Ambient70 = "Ambient70"
    Public Const ReducedFieldCurrent = "ReducedFieldCurrent"

End Class
