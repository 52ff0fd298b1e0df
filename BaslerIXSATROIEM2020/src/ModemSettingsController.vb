''' <summary>
''' Uses BaseModemSettingsController's modem settings behaviour as is, adding nothing.
''' </summary>
Public Class ModemSettingsController
    Inherits Basler.IXSATRO.ScreenLibrary.BaseModemSettingsController

End Class
