''' <summary>
''' After each control update, replaces "." in the LimitsOilPressure value with the regional decimal
''' separator when that separator is not a period.
''' </summary>
Public Class MeterDraleriaStatusController
  Inherits AppMeterController

  Private Sub MeterDraleriaStatusController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
    Dim meterValue = CType(View.ControlTable("LimitsOilPressure"), CustomControls.BaslerMeterValue)
    Dim decSep = Utilities.FormatUtils.GetRegionalDecimalSeparator()
    If decSep <> "." Then
      meterValue.Value = meterValue.Value.Replace(".", decSep)
    End If
  End Sub

End Class
