''' <summary>
''' Settings controller that adds nothing to what MainLibrary.BaseSettingsController already does.
''' </summary>
Public Class EthernetController
    Inherits MainLibrary.BaseSettingsController
End Class
