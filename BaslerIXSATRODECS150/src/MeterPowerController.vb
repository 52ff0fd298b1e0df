''' <summary>
''' Adds no members; all behavior comes from AppMeterController.
''' </summary>
Public Class MeterPowerController
    Inherits AppMeterController

End Class
