''' <summary>
''' Holds the string labels that ElementAttributesHelper returns as configuration membership names
''' for units, analog input modes and locations, sender types, protection and sensing modes, CT
''' ratings and output types.
''' </summary>
Public Class AppConfigOptions
    Public Const AnalogInputModeVoltage As String = "AnalogInputModeVoltage"
    Public Const AnalogInputModeCurrent As String = "AnalogInputModeCurrent"
    Public Const ConfigProtectGallons As String = "ConfigProtectGallons"
    Public Const ConfigProtectLiters As String = "ConfigProtectLiters"
    Public Const ConfigProtectGallonsPerHour As String = "ConfigProtectGallonsPerHour"
    Public Const ConfigProtectLitersPerHour As String = "ConfigProtectLitersPerHour"
    Public Const ConfigProtectPSI As String = "ConfigProtectPSI"
    Public Const ConfigProtectBar As String = "ConfigProtectBar"
    Public Const ConfigProtectkPa As String = "ConfigProtectkPa"
    Public Const ConfigProtectMPa As String = "ConfigProtectMPa"
    Public Const ConfigProtectF As String = "ConfigProtectF"
    Public Const ConfigProtectC As String = "ConfigProtectC"
    Public Const AnalogInputLocal As String = "AnalogInputLocal"
    Public Const AnalogInputRemote As String = "AnalogInputRemote"
    Public Const ConfigProtectNoUnit As String = "ConfigProtectNoUnit"
    Public Const EnglishUnits As String = "EnglishUnits"
    Public Const MetricUnits As String = "MetricUnits"
    ''' <summary>
    ''' Identifiers cannot start with a digit, so these members take a leading underscore, while the
    ''' values are plain 1A and 5A.
    ''' </summary>
    Public Const _1A As String = "1A"
    Public Const _5A As String = "5A"
    Public Const AnalogSenders As String = "AnalogSenders"
    Public Const ResistiveSenders As String = "ResistiveSenders"
    ''' <summary>
    ''' Unlike EnhancedSensing and BasicSensing, both protection values contain a space, so the
    ''' returned text differs from the member name.
    ''' </summary>
    Public Const EnhancedProtection As String = "Enhanced Protection"
    Public Const EnhancedSensing As String = "EnhancedSensing"
    Public Const StandardProtection As String = "Standard Protection"
    Public Const BasicSensing As String = "BasicSensing"
    ''' <summary>
    ''' Curve values keep their spaces and hyphens, so any caller matching these strings must use
    ''' the value text rather than the member name.
    ''' </summary>
    Public Const _51Curve As String = "51 Curve"
    Public Const FCurve As String = "F Curve"
    Public Const _46Curve As String = "46 Curve"
    Public Const _1A46Curve As String = "1A-46 Curve"
    Public Const _5A46Curve As String = "5A-46 Curve"
    Public Const GovOutputType As String = "GovOutputType"
    Public Const AvrOutputType As String = "AvrOutputType"

    Public Const _81ROC As String = "81 ROC"
    Public Const _81OU As String = "81 OU"

End Class
