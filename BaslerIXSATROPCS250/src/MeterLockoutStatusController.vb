''' <summary>
''' Meter controller with no members of its own, so all behaviour comes from BaseMeterController.
''' </summary>
Public Class MeterLockoutStatusController
    Inherits MainLibrary.BaseMeterController
End Class
