' Supplies the device's SOE configuration controller with no additions to the inherited base
' behaviour.
Imports Basler.IXSATRO.ScreenLibrary

Public Class SOEConfigController
    Inherits BaseSOEConfigController

End Class
