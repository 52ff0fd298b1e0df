Imports Basler.IXSATRO.ScreenLibrary
''' <summary>
''' Displayed when Edit button is clicked on the meter energy view.
''' </summary>
''' <remarks></remarks>
Public Class MeterEnergyEditorController
    Inherits BaseEditController
End Class
