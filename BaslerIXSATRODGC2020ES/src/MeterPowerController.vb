Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary

Public Class MeterPowerController
  Inherits AppMeterController

#Region "Overrides"

  ''' <summary>
  ''' Gets the desired state for the control
  ''' </summary>
  ''' <param name="ctl"></param>
  ''' <returns></returns>
  ''' <remarks>Calculated values should always be calculated metered values.</remarks>
  Protected Overrides Function GetControlState(ByVal ctl As System.Windows.Forms.Control) _
    As MainLibrary.BaseMeterController.ControlStateEnum

    ' For single-phase wiring, per-phase power on the missing phase is forced to Disabled before
    ' the base state is consulted.
    Select Case DGC2020ES.GeneratorConnection(SettingsCollection.SettingCollectionTypeEnum.Actual)
      Case IDGC2020ES.GeneratorConnectionModes._1PhaseAB
        Select Case ctl.Name
          ' A-B wiring has no phase C, so its kW, kVA and kvar are disabled.
          Case "GenKwC", "GenKvaC", "GenkVarC"
            Return ControlStateEnum.Disabled ' Disable control
        End Select
      Case IDGC2020ES.GeneratorConnectionModes._1PhaseAC
        Select Case ctl.Name
          ' A-C wiring has no phase B, so its kW, kVA and kvar are disabled.
          Case "GenKwB", "GenKvaB", "GenkVarB"
            Return ControlStateEnum.Disabled ' Disable control
        End Select
    End Select

    ' All other wiring modes and controls take the base state.
    Return MyBase.GetControlState(ctl)
  End Function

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
        ' Only the decimal separator of the power factor text is localized. The base formatting
        ' is skipped for it.
        meterControl.Value = Utilities.FormatUtils.SetDecimalSeparator(data)
      Case Else
        MyBase.UpdateStringValue(meterControl, data)
    End Select
  End Sub

#End Region

End Class
