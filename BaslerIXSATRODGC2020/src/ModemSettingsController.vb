''' <summary>
''' Modem settings controller, inherited entirely from ScreenLibrary.BaseModemSettingsController.
''' </summary>
Public Class ModemSettingsController
    Inherits ScreenLibrary.BaseModemSettingsController

End Class
