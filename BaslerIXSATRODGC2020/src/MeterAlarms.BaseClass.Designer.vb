Partial Class MeterAlarms
    Inherits Basler.IXSATRO.DGC_2020.AppMeterView

End Class
