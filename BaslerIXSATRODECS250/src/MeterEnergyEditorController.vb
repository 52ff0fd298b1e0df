' Energy editor controller that relies entirely on BaseEditController behavior.
Imports Basler.IXSATRO.ScreenLibrary

Public Class MeterEnergyEditorController
    Inherits BaseEditController
End Class
