' Editor controller that inherits all of its behaviour unchanged from BaseEditController.
Imports Basler.IXSATRO.ScreenLibrary

Public Class MeterEnergyEditorController
    Inherits BaseEditController
End Class
