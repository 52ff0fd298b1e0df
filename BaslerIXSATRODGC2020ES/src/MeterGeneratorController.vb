' Sets which generator and bus metering controls are enabled from the actual connection settings,
' and formats the power factor. Generator connection rules run first and can only disable a
' control. Bus connection rules then force bus voltage controls on or off. Anything left unmatched
' uses the base enable rules. A match in either stage returns at once, so the base handler never
' sees that control.
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary

Public Class MeterGeneratorController
  Inherits AppMeterController

#Region "Overrides"

  ''' <summary>
  ''' Checks control name for prefix, then calls the base function 
  ''' to determine if the control should be enabled.
  ''' </summary>
  ''' <param name="ctl"></param>
  ''' <remarks></remarks>
  Protected Overrides Sub SetCtlEnabledState_Handler(ByVal ctl As System.Windows.Forms.Control)
    ' Example: with _1PhaseAC, Vab is disabled here, while Va falls through to the bus check and
    ' then to the base handler.
    Select Case DGC2020ES.GeneratorConnection(SettingsCollection.SettingCollectionTypeEnum.Actual)
      Case IDGC2020ES.GeneratorConnectionModes._1PhaseAB
        Select Case ctl.Name
          Case "Vbc", "Vca", "Vc", "Ic", "GenKwC"
            ctl.Enabled = False
            Exit Sub ' Disable control
        End Select

      Case IDGC2020ES.GeneratorConnectionModes._1PhaseAC
        Select Case ctl.Name
          Case "Vab", "Vbc", "Vb", "Ib", "GenKwB"
            ctl.Enabled = False
            Exit Sub ' Disable control
        End Select

      Case IDGC2020ES.GeneratorConnectionModes.Delta
        Select Case ctl.Name
          Case "Va", "Vb", "Vc"
            ' In Delta, Va, Vb and Vc are disabled only when GroundedDeltaInput is None; otherwise
            ' they go on to the later stages.
            If (DGC2020ES.GroundedDeltaInput = IDGC2020ES.InputModes.None) Then
              ctl.Enabled = False
              Exit Sub ' Disable control
            End If
        End Select
    End Select

    Select Case DGC2020ES.BusConnection(SettingsCollection.SettingCollectionTypeEnum.Actual)
      Case IDGC2020ES.BusConnectionModes._1PhaseAB
        Select Case ctl.Name
          Case "VbusAB"
            ' Enabled is set directly here and skips the base check; under _1PhaseAB only VbusAB
            ' stays enabled.
            ctl.Enabled = True
            Exit Sub ' Enable control
          Case "VbusBC", "VbusCA"
            ctl.Enabled = False
            Exit Sub ' Disable control
        End Select

      Case IDGC2020ES.BusConnectionModes._1PhaseAC
        Select Case ctl.Name
          Case "VbusCA"
            ctl.Enabled = True
            Exit Sub ' Enable control
          Case "VbusAB", "VbusBC"
            ctl.Enabled = False
            Exit Sub ' Disable control
        End Select

      Case IDGC2020ES.BusConnectionModes._3Phase
        Select Case ctl.Name
          Case "VbusAB", "VbusBC", "VbusCA"
            ctl.Enabled = True
            Exit Sub ' Enable control
        End Select
    End Select

    ' Reached by any control that no earlier rule matched.
    MyBase.SetCtlEnabledState_Handler(ctl)

  End Sub

  ''' <summary>
  ''' Converts string values to displayable strings
  ''' </summary>
  ''' <param name="meterControl"></param>
  ''' <param name="data"></param>
  ''' <remarks></remarks>
  Protected Overrides Sub UpdateStringValue(ByVal meterControl As CustomControls.BaslerMeterValue, _
                                            ByVal data As String)

    Select Case meterControl.Name
      Case "GenPf"
        ' GenPf passes its raw string through SetDecimalSeparator instead of the base conversion.
        meterControl.Value = Utilities.FormatUtils.SetDecimalSeparator(data)
      Case Else
        MyBase.UpdateStringValue(meterControl, data)
    End Select
  End Sub

#End Region

End Class
