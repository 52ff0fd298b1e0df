''' <summary>
''' Declares the public MeterAlarmsView class; this declaration adds no members or behavior.
''' </summary>
Public Class MeterAlarmsView


End Class
