''' <summary>
''' Adds no members; all behavior comes from AppMeterController.
''' </summary>
Public Class MeterBusController
    Inherits AppMeterController

End Class
