' Hides the per-phase generator power readings that do not exist in single-phase connection modes,
' and applies the regional decimal separator to the power factor. Option Compare Text makes the
' Select Case name matches below case-insensitive.
Option Compare Text
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.CustomControls
Imports System.Resources
Imports Basler.Utilities

Public Class MeterPowerController
    Inherits AppMeterController

    Protected Overrides Function GetControlState(ByVal ctl As System.Windows.Forms.Control) As BaseMeterController.ControlStateEnum
        ' A leading "ui" is dropped so that prefixed and bare control names hit the same cases.
        Dim name As String = If(ctl.Name.StartsWith("ui"), ctl.Name.Substring(2), ctl.Name)
        ' Single-phase A-B hides the phase C power readings and single-phase A-C hides the phase B
        ' ones. Every other mode and name falls back to the base state.
        Select Case DGC2020.GeneratorConnection(SettingsCollection.SettingCollectionTypeEnum.Edited)
            Case IDGC2020.GeneratorConnectionModes._1PhaseAB
                Select Case name
                    Case "GenKwC", "GenKvaC", "GenKvarC"
                        Return ControlStateEnum.Hide
                End Select
            Case IDGC2020.GeneratorConnectionModes._1PhaseAC
                Select Case name
                    Case "GenKwB", "GenKvaB", "GenKvarB"
                        Return ControlStateEnum.Hide
                End Select
        End Select
        Return MyBase.GetControlState(ctl)
    End Function

    ''' <summary>
    ''' The GenPf value is sent through SetDecimalSeparator. Every other control keeps the base
    ''' string formatting.
    ''' </summary>
    Protected Overrides Sub UpdateStringValue(ByVal meterControl As BaslerMeterValue, ByVal data As String)
        Select Case meterControl.Name
            Case "GenPf"
                meterControl.Value = FormatUtils.SetDecimalSeparator(data)
            Case Else
                MyBase.UpdateStringValue(meterControl, data)
        End Select
    End Sub
End Class
