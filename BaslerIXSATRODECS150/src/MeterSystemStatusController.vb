''' <summary>
''' Adds no members; all behavior comes from AppMeterController.
''' </summary>
Public Class MeterSystemStatusController
    Inherits AppMeterController

End Class
