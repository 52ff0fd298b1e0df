''' <summary>
''' Adds no members; all behavior comes from AppMeterController.
''' </summary>
Public Class MeterGeneratorController
    Inherits AppMeterController

End Class
