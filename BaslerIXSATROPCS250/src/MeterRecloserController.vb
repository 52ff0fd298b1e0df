''' <summary>
''' Meter controller with no members of its own, relying entirely on BaseMeterController.
''' </summary>
Public Class MeterRecloserController
    Inherits MainLibrary.BaseMeterController

End Class
