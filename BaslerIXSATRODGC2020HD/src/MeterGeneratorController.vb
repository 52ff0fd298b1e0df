' Decides, control by control, whether generator metering values are shown, disabled or hidden.
' Field and Icc controls are checked first against the tie-breaker and VRM1 state, and a Hidden
' result returns before any later test. Voltage controls are then checked against the generator
' connection mode, phase currents against the CT connection, and ground current against every aux
' CT. Offline, only the tie-breaker test runs, and it reads saved settings. The extra critical
' keys include "600940039", which the live checks read.
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary
''' <summary> Component/View for meter generator screen </summary>
Public Class MeterGeneratorController
    Inherits AppMeterController

    ''' <summary>Disable the generator V and I field measurements if the tiebreaker is configured or if there is no VRM 1 and vrm1 is configured to measure V Field </summary>
    Protected Overrides Function GetControlState(ctl As Control) As BaseMeterController.ControlStateEnum

        ' This is a prefix match, so every control whose name begins "IField" or "VField" is
        ' covered, not just the magnitudes.
        If ctl.Name.StartsWith("IField") OrElse ctl.Name.StartsWith("VField") Then
            If Plugin.TieBreakerConfigured(SettingsCollection.SettingCollectionTypeEnum.rt) Then
                Return BaseMeterController.ControlStateEnum.Hidden
            Else
                Select Case ctl.Name
                    Case "IFieldMagnitude", "VFieldMagnitude"
                        ' The field magnitudes are disabled only when "600940039" reads "0" and
                        ' VRM1 is also off. Any other value falls through to the later checks.
                        If App.GetRTSettingValueByKey("600940039") = "0" Then
                            If Not (CType(Plugin, DGC_2020HD.IVRMex).
                                VrmEnabled(DGC_2020HD.IVRMex.VrmModules.Vrm1, SettingsCollection.SettingCollectionTypeEnum.rt)) Then
                                Return BaseMeterController.ControlStateEnum.Disabled
                            End If
                        End If
                End Select
            End If
        ElseIf ctl.Name.StartsWith("Icc") Then
            ' Icc controls need VRM1; without it they are hidden, not disabled.
            If Not CType(Plugin, DGC_2020HD.IVRMex).
                          VrmEnabled(DGC_2020HD.IVRMex.VrmModules.Vrm1, SettingsCollection.SettingCollectionTypeEnum.rt) Then
                Return BaseMeterController.ControlStateEnum.Hidden
            End If
        End If

        'disabled should be checked after Hidden, otherwise the measurement  may not be zero
        Select Case Plugin.GeneratorConnection(SettingsCollection.SettingCollectionTypeEnum.rt)
            ' A single phase AB connection has no phase C, so every control involving C is
            ' disabled: BC, CA and C.
            Case IDGC2020HD.GeneratorConnectionModes._1PhaseAB
                Select Case ctl.Name
                    Case "VBCAngle", "VBCMagnitude", "VCAAngle", "VCAMagnitude", "VCAngle", "VCMagnitude"
                        Return BaseMeterController.ControlStateEnum.Disabled
                End Select
            ' A single phase AC connection has no phase B, so AB, BC and B are disabled.
            Case IDGC2020HD.GeneratorConnectionModes._1PhaseAC
                Select Case ctl.Name
                    Case "VABAngle", "VABMagnitude", "VBCAngle", "VBCMagnitude", "VBAngle", "VBMagnitude"
                        Return BaseMeterController.ControlStateEnum.Disabled
                End Select
            Case IDGC2020HD.GeneratorConnectionModes.Delta
                Select Case ctl.Name
                    Case "VAAngle", "VAMagnitude", "VBAngle", "VBMagnitude", "VCAngle", "VCMagnitude"
                        ' With a delta connection, phase-to-neutral values are disabled only when
                        ' there is no grounded delta input. This call takes no rt argument.
                        If Plugin.GroundedDeltaInput = IDGC2020HD.InputModes.None Then
                            Return BaseMeterController.ControlStateEnum.Disabled
                        End If
                End Select
        End Select

        'enable or disable certain I fields based on GenCTConnection
        Select Case ctl.Name
            Case "IAAngle", "IAMagnitude"
                ' Each phase current is disabled for any CT mode that lacks that phase. For
                ' example, mode BC disables IA but leaves IB and IC to the base class.
                Select Case Plugin.GenCTConnection(SettingsCollection.SettingCollectionTypeEnum.rt)
                    Case IDGC2020HD.GenCTConnectionModes.B, IDGC2020HD.GenCTConnectionModes.C, IDGC2020HD.GenCTConnectionModes.BC
                        Return BaseMeterController.ControlStateEnum.Disabled
                End Select
            Case "IBAngle", "IBMagnitude"
                Select Case Plugin.GenCTConnection(SettingsCollection.SettingCollectionTypeEnum.rt)
                    Case IDGC2020HD.GenCTConnectionModes.A, IDGC2020HD.GenCTConnectionModes.C, IDGC2020HD.GenCTConnectionModes.CA
                        Return BaseMeterController.ControlStateEnum.Disabled
                End Select
            Case "ICAngle", "ICMagnitude"
                Select Case Plugin.GenCTConnection(SettingsCollection.SettingCollectionTypeEnum.rt)
                    Case IDGC2020HD.GenCTConnectionModes.A, IDGC2020HD.GenCTConnectionModes.B, IDGC2020HD.GenCTConnectionModes.AB
                        Return BaseMeterController.ControlStateEnum.Disabled
                End Select
            Case "IGAngle", "IGMagnitude"
                Dim ground As Boolean = False
                ' Every AuxCT value is checked, and the loop stops at the first one set to
                ' GroundCurrent.
                For Each aux As IDGC2020HD.AuxCT In [Enum].GetValues(GetType(IDGC2020HD.AuxCT))
                    If Plugin.AuxCTConnection(aux, SettingsCollection.SettingCollectionTypeEnum.rt) = IDGC2020HD.AuxCTConnectionModes.GroundCurrent Then
                        ground = True
                        Exit For
                    End If
                Next
                ' If no aux CT measures ground current, the ground current controls are disabled.
                If Not ground Then Return BaseMeterController.ControlStateEnum.Disabled

        End Select

        ' Any control not settled above gets the base class decision.
        Return MyBase.GetControlState(ctl)

    End Function

    ''' <summary>Disable the generator V and I field measurements if the tiebreaker is configured</summary>
    Protected Overrides Function GetOfflineControlState(ctl As Control) As BaseMeterController.ControlStateEnum

        If ctl.Name.StartsWith("IField") OrElse ctl.Name.StartsWith("VField") Then
            ' This reads the settings collection, not rt, so the result reflects the file being
            ' edited offline.
            If Plugin.TieBreakerConfigured(SettingsCollection.SettingCollectionTypeEnum.settings) Then
                Return BaseMeterController.ControlStateEnum.Hidden
            End If
        End If

        Return MyBase.GetOfflineControlState(ctl)

    End Function

    ''' <summary>
    ''' All of these keys are registered at Critical priority before the base keys are added.
    ''' </summary>
    Public Overrides Sub RegisterAdditionalKeys(keys As RegisteredMeteringController.MeterKeys)
        keys.Add("408103066", RegisteredMeteringController.MeteringPriority.Critical)
        keys.Add("1901000", RegisteredMeteringController.MeteringPriority.Critical)
        keys.Add("600940039", RegisteredMeteringController.MeteringPriority.Critical)
        keys.Add("502000000", RegisteredMeteringController.MeteringPriority.Critical)
        keys.Add("500000005", RegisteredMeteringController.MeteringPriority.Critical)
        keys.Add("500000006", RegisteredMeteringController.MeteringPriority.Critical)
        keys.Add("500000007", RegisteredMeteringController.MeteringPriority.Critical)
        keys.Add("500000008", RegisteredMeteringController.MeteringPriority.Critical)
        MyBase.RegisterAdditionalKeys(keys)
    End Sub

    ''' <summary> Set the name label for the generator </summary>
    Private Sub MeterGeneratorController_ControlsUpdated(initializedState As Boolean) Handles MyBase.ControlsUpdated
        ' The name label reuses the "600330000" value that the other screens use as the generator
        ' title.
        CType(AutoGenView.ControlTable("Name"), Label).Text = GetDeviceOrFileSettingValueByKey("600330000")
    End Sub


End Class
