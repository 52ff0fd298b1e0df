''' <summary>
''' Title: Meter Alarms Screen
''' Description: This screen is used to display and clear alarms.
''' </summary>
Public Class MeterAlarms
    Inherits MainLibrary.BaseMeterView

End Class
