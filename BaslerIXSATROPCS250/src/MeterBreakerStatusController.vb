''' <summary>
''' Meter controller that adds nothing to the base meter controller's behaviour.
''' </summary>
Public Class MeterBreakerStatusController
    Inherits MainLibrary.BaseMeterController
End Class
