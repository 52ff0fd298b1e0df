' Disables summary readings that the configured wiring does not provide, and adjusts how two
' values are displayed. The enabled check looks at the generator connection first and the bus
' connection second. A control disabled by either check returns at once, and every other control
' goes to the base handler. The power factor text and the oil pressure value get their own
' decimal-separator handling.
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.Utilities

Public Class MeterSummaryController
    Inherits AppMeterController

#Region " Protected Functions "

    Protected Overrides Sub SetCtlEnabledState_Handler(ByVal ctl As System.Windows.Forms.Control)

        ' For example, a 1PhaseAB generator disables the C-phase readings and the BC and CA
        ' voltages, while 1PhaseAC disables the B-phase set and the AB and BC voltages.
        Select Case DGC2020ES.GeneratorConnection(SettingsCollection.SettingCollectionTypeEnum.ActiveCollection)
            Case IDGC2020ES.GeneratorConnectionModes._1PhaseAB
                Select Case ctl.Name
                    Case "GenVoltsBc", "GenVoltsCa", "GenVoltsCn", "GenAmpsC", "GenKwC", "GenKvaC", "GenkVarC"
                        ctl.Enabled = False
                        Exit Sub
                End Select
            Case IDGC2020ES.GeneratorConnectionModes._1PhaseAC
                Select Case ctl.Name
                    Case "GenVoltsAb", "GenVoltsBc", "GenVoltsBn", "GenAmpsB", "GenKwB", "GenKvaB", "GenkVarB"
                        ctl.Enabled = False
                        Exit Sub
                End Select
            Case IDGC2020ES.GeneratorConnectionModes.Delta
                Select Case ctl.Name
                    Case "GenVoltsAn", "GenVoltsBn", "GenVoltsCn"
                        ' On a delta connection, the line-to-neutral voltages stay enabled only
                        ' when a grounded-delta input is assigned.
                        If DGC2020ES.GroundedDeltaInput = IDGC2020ES.InputModes.None Then
                            ctl.Enabled = False
                            Exit Sub
                        End If
                End Select
        End Select

        Select Case DGC2020ES.BusConnection(SettingsCollection.SettingCollectionTypeEnum.ActiveCollection)
            ' A 1PhaseAB bus disables the BC and CA bus voltages, while 1PhaseAC disables AB and
            ' BC.
            Case IDGC2020ES.BusConnectionModes._1PhaseAB
                Select Case ctl.Name
                    Case "BusVoltsBc", "BusVoltsCa"
                        ctl.Enabled = False
                        Exit Sub
                End Select
            Case IDGC2020ES.BusConnectionModes._1PhaseAC
                Select Case ctl.Name
                    Case "BusVoltsAb", "BusVoltsBc"
                        ctl.Enabled = False
                        Exit Sub
                End Select
        End Select

        ' Reached only by controls that no connection rule disabled.
        MyBase.SetCtlEnabledState_Handler(ctl)

    End Sub

#End Region

#Region " Protected Functions "
    'PF signed value and new range for PF value display
    Protected Overrides Sub UpdateStringValue(ByVal meterControl As BaslerMeterValue, ByVal data As String)
        Select Case meterControl.Name
            Case "GenPf"
                ' Power factor text gets only the decimal-separator adjustment and skips the base
                ' formatting.
                meterControl.Value = FormatUtils.SetDecimalSeparator(data)
            Case Else
                MyBase.UpdateStringValue(meterControl, data)
        End Select
    End Sub

#End Region

#Region " Protected Sub "
    Private Sub MeterSummaryController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        'PR3316- 171704 EngOilPressure should use a period as its decimal separator regardless of the UI culture decimal separator
        Dim Bv As BaslerMeterValue = CType(View.ControlTable("EngOilPressure"), BaslerMeterValue)
        ' When the regional separator is already a period, the value is left unchanged. Otherwise
        ' each period is replaced, so 45.2 becomes 45,2 under a comma locale.
        Dim localeDecimal As String = FormatUtils.GetRegionalDecimalSeparator()
        If localeDecimal = "." Then
            Exit Sub
        Else
            Bv.Value = Bv.Value.Replace(".", localeDecimal)
        End If
    End Sub

#End Region

End Class
