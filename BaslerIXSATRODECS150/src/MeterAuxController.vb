''' <summary>
''' Adds no members; all behavior comes from AppMeterController.
''' </summary>
Public Class MeterAuxController
    Inherits AppMeterController

End Class
