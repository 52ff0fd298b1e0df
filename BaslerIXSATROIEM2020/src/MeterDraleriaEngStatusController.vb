' After each controls update, rewrites the engine status oil pressure reading so its decimal point
' uses the regional separator.
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary
Imports Basler.Utilities

Public Class MeterDraleriaEngStatusController
    Inherits AppMeterController

#Region "Constructor"
    Public Sub New()
        MyBase.New()
    End Sub

#End Region


#Region "Methods Overridden"

    Private Sub MeterDraleriaEngStatusController_ControlsUpdated(ByVal initializedState As Boolean) Handles Me.ControlsUpdated
        Dim ctl As BaslerMeterValue = DirectCast(View.ControlTable("EngineStatusOilPressure"), BaslerMeterValue)
        Dim decimalSeparator As String = FormatUtils.GetRegionalDecimalSeparator()
        ' With a "," separator, "45.5" becomes "45,5"; when the separator is already "." nothing
        ' changes.
        If decimalSeparator <> "." Then
            ctl.Value = ctl.Value.Replace(".", decimalSeparator)
        End If
    End Sub

#End Region

End Class
