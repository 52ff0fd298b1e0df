Partial Class SystemSummary
    Inherits Basler.IXSATRO.MainLibrary.BaseSettingsView

End Class
