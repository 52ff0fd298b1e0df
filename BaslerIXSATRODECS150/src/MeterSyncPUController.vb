''' <summary>
''' Adds no members; all behavior comes from AppMeterController.
''' </summary>
Public Class MeterSyncPUController
    Inherits AppMeterController

End Class
