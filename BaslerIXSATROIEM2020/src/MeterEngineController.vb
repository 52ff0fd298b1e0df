' Controls the engine screen. Three level readings follow the base enabling rule only when IEM2020
' for the connected settings returns True, and are disabled otherwise. After each update the oil
' pressure value gets the regional decimal separator.
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.Utilities

Public Class MeterEngineController
    Inherits AppMeterController


#Region "Constructor"

    Public Sub New()
        MyBase.New()

    End Sub

#End Region

#Region "Methods Overridden"

    Protected Overrides Sub SetCtlEnabledState_Handler(ByVal ctl As System.Windows.Forms.Control)

        Select Case ctl.Name
            Case "EcuCoolantLevel", "DefTank1Level", "DefTank2Level"
                ' In any other case these three controls stay disabled, whatever the base rule
                ' would decide.
                If IEM2020(SettingsCollection.SettingCollectionTypeEnum.Connected) Then
                    MyBase.SetCtlEnabledState_Handler(ctl)
                Else
                    ctl.Enabled = False
                End If
            Case Else
                MyBase.SetCtlEnabledState_Handler(ctl)
        End Select
    End Sub

    Private Sub MeterEngineController_ControlsUpdated(ByVal initializedState As Boolean) Handles Me.ControlsUpdated

        Dim ctl As BaslerMeterValue = DirectCast(View.ControlTable("EngOilPressure"), BaslerMeterValue)
        Dim decimalSeparator As String = FormatUtils.GetRegionalDecimalSeparator()
        ' Skipped when the separator is ".", since the text already uses it.
        If decimalSeparator <> "." Then
            ctl.Value = ctl.Value.Replace(".", decimalSeparator)
        End If

    End Sub

#End Region

End Class
