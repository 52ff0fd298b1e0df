' After each controls update, rewrites the oil pressure limit value so its decimal point matches
' the regional separator.
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary
Imports Basler.Utilities

Public Class MeterDraleriaStatusController
    Inherits AppMeterController

#Region "Constructor"
    Public Sub New()
        MyBase.New()

    End Sub

#End Region

#Region "Methods Overridden"

    Private Sub MeterDraleriaStatusController_ControlsUpdated(ByVal initializedState As Boolean) Handles Me.ControlsUpdated
        Dim ctl As BaslerMeterValue = DirectCast(View.ControlTable("LimitsOilPressure"), BaslerMeterValue)
        Dim decimalSeparator As String = FormatUtils.GetRegionalDecimalSeparator()
        If decimalSeparator <> "." Then
            ' Replace changes every "." in the text, so "12.5" becomes "12,5" with a ","
            ' separator.
            ctl.Value = ctl.Value.Replace(".", decimalSeparator)
        End If
    End Sub


#End Region

End Class
