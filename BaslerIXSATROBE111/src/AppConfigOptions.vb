''' <summary>
''' String labels that ElementAttributesHelper returns to name a configuration option. The labels
''' cover CT rating, curve choice, 81 mode, breaker alarm type, system units, UDP port and a few
''' fixed defaults. Callers compare against these constants, so changing a value changes what every
''' branch that returns that constant produces.
''' </summary>
Public Class AppConfigOptions
    Public Const _1A As String = "1A"
    Public Const _1A46Curve As String = "1A-46 Curve"
    Public Const _46Curve As String = "46 Curve"
    Public Const _51Curve As String = "51 Curve"
    Public Const IECCurve As String = "IEC Curve"
    Public Const _5A As String = "5A"
    Public Const _5A46Curve As String = "5A-46 Curve"
    Public Const _81OU As String = "81 OU"
    Public Const _81ROC As String = "81 ROC"
    Public Const _Default As String = "Default"
    Public Const AppOptionF As String = "F App"
    Public Const BreakerMonitorAlarmClearing As String = "Breaker Monitor Alarm Clearing"
    Public Const BreakerMonitorAlarmDisabled As String = "Breaker Monitor Alarm Disabled"
    Public Const BreakerMonitorAlarmDuty As String = "Breaker Monitor Alarm Duty"
    Public Const BreakerMonitorAlarmOperation As String = "Breaker Monitor Alarm Operation"
    Public Const English As String = "English"
    Public Const Metric As String = "Metric"
    Public Const Mode1 As String = "Mode 1"
    Public Const Mode2 As String = "Mode 2"
    Public Const SEF As String = "SEF"
    Public Const UDP As String = "UDP"
    Public Const UDP0 As String = "UDP0"
    Public Const Unbalance As String = "Unbalance"
End Class
