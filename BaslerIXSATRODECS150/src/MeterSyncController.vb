''' <summary>
''' Adds no members; all behavior comes from AppMeterController.
''' </summary>
Public Class MeterSyncController
    Inherits AppMeterController

End Class
