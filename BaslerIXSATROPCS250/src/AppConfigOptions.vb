''' <summary>
''' Holds the fixed labels that ElementAttributesHelper.GetConfigurationMembership returns to say
''' which attribute variant applies to a setting: CT rating (1A, 5A, SEF), unbalance, 46 or 51 curve
''' choices, 81 mode families, breaker monitor alarm types, UDP response port and the U or Z
''' listing. Each constant is a plain string that is passed back unchanged.
''' </summary>
Public Class AppConfigOptions
    Public Const _1A As String = "1A"
    Public Const _5A As String = "5A"
    Public Const Unbalance As String = "Unbalance"

    Public Const BreakerMonitorAlarmDisabled As String = "Breaker Monitor Alarm Disabled"
    Public Const BreakerMonitorAlarmDuty As String = "Breaker Monitor Alarm Duty"
    Public Const BreakerMonitorAlarmOperation As String = "Breaker Monitor Alarm Operation"
    Public Const BreakerMonitorAlarmClearing As String = "Breaker Monitor Alarm Clearing"

    Public Const SEF As String = "SEF"
    Public Const UDP As String = "UDP"
    Public Const UDP0 As String = "UDP0"
    Public Const _5A46Curve As String = "5A-46 Curve"
    Public Const _1A46Curve As String = "1A-46 Curve"

    Public Const _51Curve As String = "51 Curve"
    Public Const _46Curve As String = "46 Curve"

    Public Const _81OU As String = "81 OU"
    Public Const _81ROC As String = "81 ROC"

    Public Const ListingU As String = "ListingU"

    Public Const ListingZ As String = "ListingZ"
End Class
