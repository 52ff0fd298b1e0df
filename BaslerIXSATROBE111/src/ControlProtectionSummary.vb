''' <summary>
''' Declares no members of its own, so all behavior comes from BaseSettingsView.
''' </summary>
Public Class ControlProtectionSummary
    Inherits Basler.IXSATRO.MainLibrary.BaseSettingsView
End Class
