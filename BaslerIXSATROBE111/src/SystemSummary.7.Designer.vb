Partial Public Class SystemSummary
    Inherits MainLibrary.BaseSettingsView

End Class
