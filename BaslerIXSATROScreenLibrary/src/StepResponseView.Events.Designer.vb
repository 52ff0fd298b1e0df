Partial Friend Class StepResponseView
    Inherits Basler.IXSATRO.MainLibrary.BaseMeterView

#Region " Events "

#Region " StopMonitoringEvent event "

    Public Event StopMonitoring As StopMonitoringEventHandler

#End Region

#Region " RefreshScreenStatusEvent event "

    Public Event RefreshScreenStatus As RefreshScreenStatusEventHandler

#End Region

#Region " TimerDelayTickEvent event "

    Public Event TimerDelayTick As TimerDelayTickEventHandler

#End Region

#Region " AVRRaise event "

    Public Event AVRRaise As AVRRaiseEventHandler

#End Region

#Region " AVRLower event "

    Public Event AVRLower As AVRLowerEventHandler

#End Region

#Region " AVRPercentUpperValidated event "

    Public Event AVRPercentUpperValidated As AVRPercentUpperValidatedEventHandler

#End Region

#Region " AVRPercentLowerValidated event "

    Public Event AVRPercentLowerValidated As AVRPercentLowerValidatedEventHandler

#End Region

#Region " AVRReset event "

    Public Event AVRReset As AVRResetEventHandler

#End Region

#Region " FCRRaise event "

    Public Event FCRRaise As FCRRaiseEventHandler

#End Region

#Region " FCRLower event "

    Public Event FCRLower As FCRLowerEventHandler

#End Region

#Region " FCRPercentUpperValidated event "

    Public Event FCRPercentUpperValidated As FCRPercentUpperValidatedEventHandler

#End Region

#Region " FCRPercentLowerValidated event "

    Public Event FCRPercentLowerValidated As FCRPercentLowerValidatedEventHandler

#End Region

#Region " FCRReset event "

    Public Event FCRReset As FCRResetEventHandler

#End Region

#Region " FVRRaise event "

    Public Event FVRRaise As FVRRaiseEventHandler

#End Region

#Region " FVRLower event "

    Public Event FVRLower As FVRLowerEventHandler

#End Region

#Region " FVRReset event "

    Public Event FVRReset As FVRResetEventHandler

#End Region

#Region " FVRPercentUpperValidated event "

    Public Event FVRPercentUpperValidated As FVRPercentUpperValidatedEventHandler

#End Region

#Region " FVRPercentLowerValidated event "

    Public Event FVRPercentLowerValidated As FVRPercentLowerValidatedEventHandler

#End Region

#Region " VARRaise event "

    Public Event VARRaise As VARRaiseEventHandler

#End Region

#Region " VARLower event "

    Public Event VARLower As VARLowerEventHandler

#End Region

#Region " VARSetUpper event "

    Public Event VARSetUpper As VARSetUpperEventHandler

#End Region

#Region " VARSetLower event "

    Public Event VARSetLower As VARSetLowerEventHandler

#End Region

#Region " VARReset event "

    Public Event VARReset As VARResetEventHandler

#End Region

#End Region

End Class
