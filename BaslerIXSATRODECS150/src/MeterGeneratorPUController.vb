''' <summary>
''' Adds no members; all behavior comes from AppMeterController.
''' </summary>
Public Class MeterGeneratorPUController
    Inherits AppMeterController

End Class
