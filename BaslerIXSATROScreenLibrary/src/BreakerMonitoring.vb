''' <summary>
''' Names shared by the breaker-monitoring screens and the plug-ins' setting rules.
''' </summary>
Public NotInheritable Class BreakerMonitoring

    ''' <summary>
    ''' Index of a breaker-monitor alarm's Type combo (BM:AlarmNType): Disable is 0, as
    ''' BreakerMonitoringController's enabling rules expect.
    ''' </summary>
    Public Enum BreakerMonitorAlarmTypeEnum
        [Disable]
        Duty
        Operation
        Clearing
    End Enum

    Private Sub New()
    End Sub

End Class
