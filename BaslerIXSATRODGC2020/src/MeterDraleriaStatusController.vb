' After each controls update, rewrites the oil pressure limit reading so its decimal point matches
' the regional decimal separator.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.Utilities

Public Class MeterDraleriaStatusController
    Inherits AppMeterController

    Private Sub MeterDraleriaStatusController_ControlsUpdated(initializedState As Boolean) Handles MyBase.ControlsUpdated
        Dim pressureControl As BaslerMeterValue = View.ControlTable("LimitsOilPressure")
        Dim separator As String = FormatUtils.GetRegionalDecimalSeparator
        ' A period locale leaves the text alone; otherwise every "." in the value is replaced,
        ' e.g. "4.5" becomes "4,5".
        If separator <> "." Then
            pressureControl.Value = pressureControl.Value.Replace(".", separator)
        End If
    End Sub

End Class
