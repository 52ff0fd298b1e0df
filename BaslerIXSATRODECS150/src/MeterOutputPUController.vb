''' <summary>
''' Adds no members; all behavior comes from AppMeterController.
''' </summary>
Public Class MeterOutputPUController
    Inherits AppMeterController

End Class
