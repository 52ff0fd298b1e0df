''' <summary>
''' Extends BaseSettingsView without adding or overriding any members in this declaration.
''' </summary>
Public Class AlarmSummary
    Inherits Basler.IXSATRO.MainLibrary.BaseSettingsView

End Class
