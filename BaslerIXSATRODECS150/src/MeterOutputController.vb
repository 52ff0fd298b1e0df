''' <summary>
''' Adds no members; all behavior comes from AppMeterController.
''' </summary>
Public Class MeterOutputController
    Inherits AppMeterController

End Class
