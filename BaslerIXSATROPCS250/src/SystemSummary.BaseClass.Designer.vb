Partial Class SystemSummary
    Inherits IXSATRO.MainLibrary.BaseSettingsView

End Class
