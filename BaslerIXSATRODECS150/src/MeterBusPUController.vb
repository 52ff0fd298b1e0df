''' <summary>
''' Adds no members; all behavior comes from AppMeterController.
''' </summary>
Public Class MeterBusPUController
    Inherits AppMeterController

End Class
