''' <summary>
''' Adds no members, so all behavior comes from BaseSettingsController.
''' </summary>
Public Class VarLimiterController
    Inherits MainLibrary.BaseSettingsController

End Class
