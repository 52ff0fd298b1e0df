''' <summary>
''' Adds no members, so all behavior is inherited from MainLibrary.BaseMeterView.
''' </summary>
Public Class MeterAlarmsView
    Inherits MainLibrary.BaseMeterView

End Class
