Partial Class ProtectionSummary
    Inherits Basler.IXSATRO.MainLibrary.BaseSettingsView

End Class
