''' <summary> This component controls the editor for MeterEnergy </summary>
Public Class MeterEnergyEditorController
    Inherits ScreenLibrary.BaseEditController


End Class
