' Decides, control by control, whether each status indicator on the meter screen is enabled, based
' on the device configuration in the active settings collection. An indicator tied to an input is
' disabled when that input has no mode, and otherwise the base class decides. A few indicators are
' set directly from configuration, and names not listed fall through to the base handling.
Imports Basler.IXSATRO.DataLibrary

Public Class MeterStatusController
    Inherits AppMeterController
#Region " Protected Functions "

    Protected Overrides Sub SetCtlEnabledState_Handler(ByVal ctl As System.Windows.Forms.Control)
        ' Every configuration query below reads the active collection, including the breaker
        ' checks that name it directly.
        Dim collectionType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.ActiveCollection

        Select Case ctl.Name
            Case "AutoTransferSwitch"
                CheckInputMode(DGC2020ES.ATSInput, ctl)

            Case "BatlOvride"
                CheckInputMode(DGC2020ES.BattleInput, ctl)

            Case "LoLineOvride"
                If DGC2020ES.IsLowLineEnabled(collectionType) Then
                    MyBase.SetCtlEnabledState_Handler(ctl)
                Else
                    ctl.Enabled = False
                End If
            Case "GrndDeltaOvride"
                CheckInputMode(DGC2020ES.GroundedDeltaInput, ctl)

            Case "SnglPhseOvride"
                CheckInputMode(DGC2020ES.SinglePhaseInput, ctl)
            Case "LoCoolLvl"
                ' The coolant level indicator stays usable if either ECU support or a level input
                ' supplies the signal; it is disabled only when both are absent.
                If Not DGC2020ES.EcuSupport(collectionType) AndAlso DGC2020ES.LowCoolantLevelInput = IDGC2020ES.InputModes.None Then
                    ctl.Enabled = False
                Else
                    MyBase.SetCtlEnabledState_Handler(ctl)
                End If

            Case "LoFuelLvl"
                ' Same either-source rule for the fuel level indicator.
                If Not DGC2020ES.EcuSupport(collectionType) AndAlso DGC2020ES.LowFuelLevelInput = IDGC2020ES.InputModes.None Then
                    ctl.Enabled = False
                Else
                    MyBase.SetCtlEnabledState_Handler(ctl)
                End If

            Case "BattChargerFail"
                CheckInputMode(DGC2020ES.BatteryChargerFailInput, ctl)

            Case "FuelLeakDetect"
                CheckInputMode(DGC2020ES.FuelLeakDetectInput, ctl)

            Case "GenBrkrClsd"
                If DGC2020ES.GenBreakerConfigured(SettingsCollection.SettingCollectionTypeEnum.ActiveCollection) Then
                    MyBase.SetCtlEnabledState_Handler(ctl)
                Else
                    ctl.Enabled = False
                End If

            Case "MainsBrkrClsd"
                If DGC2020ES.MainsBreakerConfigured(SettingsCollection.SettingCollectionTypeEnum.ActiveCollection) Then
                    MyBase.SetCtlEnabledState_Handler(ctl)
                Else
                    ctl.Enabled = False
                End If

            Case "CEMConnected"
                ' The enabled state follows the CEM setting directly, without the base check.
                ctl.Enabled = CEM.CemEnabled(collectionType)

            Case "GenForwardRotation", "GenReverseRotation"
                ' A single-phase AB or AC connection disables the rotation indicators. Any other
                ' connection enables them outright, without calling the base handler.
                If DGC2020ES.GeneratorConnection(collectionType) = IDGC2020ES.GeneratorConnectionModes._1PhaseAB Or _
                   DGC2020ES.GeneratorConnection(collectionType) = IDGC2020ES.GeneratorConnectionModes._1PhaseAC Then

                    ctl.Enabled = False
                Else
                    ctl.Enabled = True
                End If

            Case "BusForwardRotation", "BusReverseRotation"
                ' Same rule for the bus rotation indicators, based on the bus connection.
                If DGC2020ES.BusConnection(collectionType) = IDGC2020ES.BusConnectionModes._1PhaseAB Or _
                   DGC2020ES.BusConnection(collectionType) = IDGC2020ES.BusConnectionModes._1PhaseAC Then

                    ctl.Enabled = False
                Else
                    ctl.Enabled = True
                End If
            Case Else
                MyBase.SetCtlEnabledState_Handler(ctl)
        End Select
    End Sub

    ''' <summary>
    ''' Shared rule for input-driven indicators: a mode of None disables the control, and any other
    ''' mode defers to the base handler.
    ''' </summary>
    Private Sub CheckInputMode(ByVal mode As IDGC2020ES.InputModes, ByVal ctl As System.Windows.Forms.Control)
        If mode = IDGC2020ES.InputModes.None Then
            ctl.Enabled = False
        Else
            MyBase.SetCtlEnabledState_Handler(ctl)
        End If
    End Sub

#End Region
End Class
