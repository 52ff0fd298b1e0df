' Swaps the decimal point in the engine oil pressure meter value for the regional decimal
' separator each time the base controller reports its controls updated.
Imports Basler.IXSATRO.CustomControls
Imports Basler.Utilities

Public Class MeterSummaryController
    Inherits AppMeterController

#Region "Functions"
    Public Sub New()
        MyBase.New()
    End Sub
#End Region

    Private Sub MeterSummaryController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        Dim engOilPressure As BaslerMeterValue = CType(Me.View.ControlTable("EngOilPressure"), BaslerMeterValue)
        Dim regDecSep As String = FormatUtils.GetRegionalDecimalSeparator()
        If Not regDecSep = "." Then
            ' Replace changes every period in the value, not just the first.
            engOilPressure.Value = engOilPressure.Value.Replace(".", regDecSep)
        End If
    End Sub
End Class
