' Chooses which generator and bus meter controls are hidden, based on the generator and bus
' connection modes in the edited settings. The base class still rules any control not hidden here.
' GenPf values get the regional decimal separator.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.CustomControls
Imports System.Resources
Imports Basler.Utilities

Public Class MeterGeneratorController
    Inherits AppMeterController

    Protected Overrides Function GetControlState(ByVal ctl As System.Windows.Forms.Control) As BaseMeterController.ControlStateEnum
        ' Control names may carry a "ui" prefix. The prefix is stripped so that "uiVbc" and "Vbc"
        ' match the same Case labels below.
        Dim name As String = If(ctl.Name.StartsWith("ui"), ctl.Name.Substring(2), ctl.Name)
        If ctl.Name = "BusConnection" Then
            ' BusConnection is hidden while the DGC2020 value for the edited settings is below 3,
            ' e.g. 2 hides it and 3 shows it.
            If (DGC2020(SettingsCollection.SettingCollectionTypeEnum.Edited) < 3) Then
                Return ControlStateEnum.Hide
            Else
                Return ControlStateEnum.Show
            End If
        End If
        ' The generator mode is checked first. A name it does not hide falls through to the
        ' bus-mode check and then to the base state.
        Select Case DGC2020.GeneratorConnection(SettingsCollection.SettingCollectionTypeEnum.Edited)
            ' In single-phase A-B mode, every phase C voltage, current and power reading is
            ' hidden, along with Vbc and Vca.
            Case IDGC2020.GeneratorConnectionModes._1PhaseAB
                Select Case name
                    Case "Vbc"
                        Return ControlStateEnum.Hide
                    Case "Vca"
                        Return ControlStateEnum.Hide
                    Case "Vc"
                        Return ControlStateEnum.Hide
                    Case "Ic"
                        Return ControlStateEnum.Hide
                    Case "GenKwC"
                        Return ControlStateEnum.Hide
                    Case "GenKvaC"
                        Return ControlStateEnum.Hide
                    Case "GenKvarC"
                        Return ControlStateEnum.Hide
                End Select
            ' In single-phase A-C mode, phase B readings and the line voltages that involve B
            ' without C (Vab, Vbc) are hidden.
            Case IDGC2020.GeneratorConnectionModes._1PhaseAC
                Select Case name
                    Case "Vab", "Vbc", "Vb", "Ib", "GenKwB", "GenKvaB", "GenKvarB"
                        Return ControlStateEnum.Hide
                End Select
            Case IDGC2020.GeneratorConnectionModes.Delta
                Select Case name
                    Case "Va", "Vb", "Vc"
                        ' In Delta mode, the phase-to-neutral voltages are hidden unless a
                        ' grounded delta input is configured. If one is configured, bit 6 of the
                        ' grounded delta override setting decides.
                        If (DGC2020.GroundedDeltaInput = IDGC2020.InputModes.None) Then
                            Return ControlStateEnum.Hide
                        ElseIf (DGC2020.GeneratorConnection = IDGC2020.GeneratorConnectionModes.Delta) Then
                            Dim workObject As ScreenObjectCollection.ScreenObjectItem = MyBase.App.Dac.GetWorkObject(AppCommonKeys.GroundedDeltaOverrideEnabled, MyBase.App.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.Edited))
                            ' When the bit is set, the base class decides, and the bus checks are
                            ' skipped for these three names.
                            If GetBitmappedLEDstate(6, workObject) Then
                                Return MyBase.GetControlState(ctl)
                            Else
                                Return ControlStateEnum.Hide
                            End If
                        End If
                End Select
            ' Other generator modes hide nothing here and go straight on to the bus checks.
            Case Else
        End Select
        Select Case DGC2020.BusConnection(SettingsCollection.SettingCollectionTypeEnum.Edited)
            Case IDGC2020.BusConnectionModes._1PhaseAB
                ' With an active CC value of 18 or more, VbusAB stays visible. Below that, all
                ' three bus line voltages are hidden, e.g. at 17 VbusAB disappears too.
                If MyBase.App.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.Edited).CCValue >= 18 Then
                    Select Case name
                        Case "VbusBC", "VbusCA"
                            Return ControlStateEnum.Hide
                    End Select
                Else
                    Select Case name
                        Case "VbusAB", "VbusBC", "VbusCA"
                            Return ControlStateEnum.Hide
                    End Select
                End If
            ' In single-phase A-C bus mode, only VbusCA remains of the bus line voltages.
            Case IDGC2020.BusConnectionModes._1PhaseAC
                Select Case name
                    Case "VbusAB", "VbusBC"
                        Return ControlStateEnum.Hide
                End Select
        End Select
        Return MyBase.GetControlState(ctl)
    End Function

    ''' <summary>
    ''' The GenPf string is passed through SetDecimalSeparator so the power factor uses the regional
    ''' separator. Every other control keeps the base formatting.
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
