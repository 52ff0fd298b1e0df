''' <summary>
''' Adds no members; all behavior comes from AppMeterController.
''' </summary>
Public Class MeterPowerPUController
    Inherits AppMeterController

End Class
