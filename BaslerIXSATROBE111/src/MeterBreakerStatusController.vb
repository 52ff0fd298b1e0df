' A meter screen controller that adds nothing to BaseMeterController and takes all its behavior
' from it.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary

Public Class MeterBreakerStatusController
    Inherits BaseMeterController

End Class
