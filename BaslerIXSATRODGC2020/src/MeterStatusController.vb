' Decides whether each status control is enabled from the device configuration in the active
' settings collection. The control name, without its leading "ui", selects the rule. Controls tied
' to an optional input are disabled when that input's mode is None, and otherwise left to the base
' handler. Connection indicators and rotation indicators are set directly from the configuration
' and never reach the base handler.
Imports Basler.IXSATRO.DataLibrary


Public Class MeterStatusController
    Inherits AppMeterController

#Region "Control Enables"

    Protected Overrides Sub SetCtlEnabledState_Handler(ByVal ctl As System.Windows.Forms.Control)
        ' Stripping the "ui" prefix lets a control match its case whether or not its name carries
        ' the prefix.
        Dim name As String = If(ctl.Name.StartsWith("ui"), ctl.Name.Substring(2), ctl.Name)
        Dim collectionType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.ActiveCollection

        Select Case name

            Case "AutoTransferSwitch" : CheckInputMode(DGC2020.ATSInput, ctl)

            Case "BatlOvride" : CheckInputMode(DGC2020.BattleInput, ctl)

            Case "LoLineOvride"
                Select Case True
                    Case DGC2020.IsLowLineEnabled(collectionType) : MyBase.SetCtlEnabledState_Handler(ctl)

                    Case Else : ctl.Enabled = False
                End Select

            Case "GrndDeltaOvride" : CheckInputMode(DGC2020.GroundedDeltaInput, ctl)

            Case "SnglPhseOvride" : CheckInputMode(DGC2020.SinglePhaseInput, ctl)

            Case "SnglPhseAcOvride" : CheckInputMode(DGC2020.SingleACInput, ctl)

            ' The control stays under the base rule while either an ECU is supported or a coolant
            ' level input is assigned. It is disabled only when both are missing.
            Case "LoCoolLvl"
                If Not DGC2020.EcuSupport(collectionType) AndAlso _
                DGC2020.LowCoolantLevelInput = IDGC2020.InputModes.None Then
                    ctl.Enabled = False
                Else
                    MyBase.SetCtlEnabledState_Handler(ctl)
                End If

            Case "BattChargerFail" : CheckInputMode(DGC2020.BatteryChargerFailInput, ctl)

            Case "FuelLeakDetect" : CheckInputMode(DGC2020.FuelLeakDetectInput, ctl)

            Case "GenBrkrClsd"
                Select Case True
                    Case DGC2020.GenBreakerConfigured(collectionType) : MyBase.SetCtlEnabledState_Handler(ctl)

                    Case Else : ctl.Enabled = False
                End Select

            Case "MainsBrkrClsd"
                Select Case True
                    Case DGC2020.MainsBreakerConfigured(collectionType) : MyBase.SetCtlEnabledState_Handler(ctl)

                    Case Else : ctl.Enabled = False
                End Select

            Case "LSMConnected" : ctl.Enabled = DGC2020.LoadSharingEnabled(collectionType)

            Case "CEMConnected" : ctl.Enabled = CEM.CemEnabled(collectionType)

            Case "AEMConnected" : ctl.Enabled = AEM.AemEnabled(collectionType)

            ' Generator rotation is disabled for the two single-phase connections and enabled for
            ' every other mode, including modes added later.
            Case "GenForwardRotation", "GenReverseRotation"
                Select Case DGC2020.GeneratorConnection(collectionType)
                    Case IDGC2020.GeneratorConnectionModes._1PhaseAB, IDGC2020.GeneratorConnectionModes._1PhaseAC : ctl.Enabled = False
                    Case Else : ctl.Enabled = True
                End Select

            ' Bus rotation is the reverse: it is enabled only for a three-phase bus, and any other
            ' mode disables it.
            Case "BusForwardRotation", "BusReverseRotation"
                Select Case DGC2020.BusConnection(collectionType)
                    Case IDGC2020.BusConnectionModes.ThreePhase : ctl.Enabled = True
                    Case Else : ctl.Enabled = False
                End Select

            Case Else : MyBase.SetCtlEnabledState_Handler(ctl)
        End Select

    End Sub

    ''' <summary>
    ''' Shared by every control gated by a single input mode, so that None always disables the
    ''' control and no base rule applies.
    ''' </summary>
    Private Sub CheckInputMode(ByVal mode As IDGC2020.InputModes, ByVal ctl As System.Windows.Forms.Control)
        If mode = IDGC2020.InputModes.None Then
            ctl.Enabled = False
        Else
            MyBase.SetCtlEnabledState_Handler(ctl)
        End If
    End Sub

#End Region

End Class
