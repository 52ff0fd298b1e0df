''' <summary>
''' Adds no members; all behaviour is inherited from BaseSettingsController.
''' </summary>
Public Class UELimiterController
   Inherits Basler.IXSATRO.MainLibrary.BaseSettingsController

End Class
