' Localizes the decimal point in the ECU oil pressure value after each controls update.
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary
Imports Basler.Utilities

Public Class MeterEcuDataController
    Inherits AppMeterController

#Region "Constructor"

    Public Sub New()
        MyBase.New()
    End Sub

#End Region

#Region "Methods Overridden"
    ''' <summary>
    ''' The handler leaves out the event's argument, which Visual Basic allows with Handles; the
    ''' value is read as using "." for decimals.
    ''' </summary>
    Private Sub MeterEcuDataController_ControlsUpdated() Handles Me.ControlsUpdated
        Dim ctl As BaslerMeterValue = DirectCast(View.ControlTable("uiEcuOilPres"), BaslerMeterValue)
        Dim decimalSeparator As String = FormatUtils.GetRegionalDecimalSeparator()
        If decimalSeparator <> "." Then
            ctl.Value = ctl.Value.Replace(".", decimalSeparator)
        End If
    End Sub
#End Region

End Class
