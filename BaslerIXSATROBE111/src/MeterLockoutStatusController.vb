' A lockout status meter controller with no behavior beyond BaseMeterController.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary

Public Class MeterLockoutStatusController
    Inherits BaseMeterController

End Class
