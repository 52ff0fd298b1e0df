' MeterSummary declares no members, so all its behavior is inherited from AppMeterView.
Imports Basler.IXSATRO
Imports Basler.IXSATRO.Logic

Public Class MeterSummary
    Inherits AppMeterView

End Class
