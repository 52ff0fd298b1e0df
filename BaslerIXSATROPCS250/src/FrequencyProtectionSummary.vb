' Declares a settings view type that adds no members here to its base view.
Imports Basler.IXSATRO.MainLibrary

Public Class FrequencyProtectionSummary
    Inherits MainlibrarY.BaseSettingsView
End Class
