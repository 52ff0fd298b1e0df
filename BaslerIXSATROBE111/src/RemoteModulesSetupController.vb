' Setup screen for two RTD modules. Each module's communication type and RS-485 address are
' enabled only when its status is not at index 0; this is refreshed after each controls update and
' whenever a status or type selection changes. Changing a communication type may also raise an
' RS-485 conflict warning.
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary

Public Class RemoteModulesSetupController
    Inherits BaseSettingsController

    Private Sub CheckForRS485Conflict(cmbox As IComboBox)
        ' Warns only when all of these hold: CC is 13 or higher, the style rule for DNP over
        ' Ethernet with RS-485 option N is met, the DNP port setting is "1", and index 1 is
        ' chosen. The warning changes no setting.
        If App.ActiveCCData.CCValue >= 13 AndAlso BE1_11StyleChartRules.IsDNPEnabledOverEthernetAndRS485(App.StyleNumber) AndAlso App.GetSettingValue("dnpPhysicalPortSelection") = "1" AndAlso cmbox.SelectedIndex = 1 Then
            MessageBox.Show(MLString.ml_string(12938, "If both DNP and RTD Module Communications are configured to use RS-485 only DNP will operate."), MLString.ml_string(12939, "RS485 Port Conflict"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

    End Sub

    Protected Overrides Sub ControlSelectedIndexChanged(sender As Object, e As EventArgs)

        MyBase.ControlSelectedIndexChanged(sender, e)
        Dim c As Control = DirectCast(sender, Control)

        ' A name containing both words takes the Status branch, so the conflict check is skipped
        ' for it.
        If c.Name.Contains("Status") Then
            UpdateControlStates()
        ElseIf c.Name.Contains("CommType") Then
            UpdateControlStates()
            CheckForRS485Conflict(DirectCast(sender, IComboBox))
        End If
    End Sub

    Protected Overrides Function FunctionDisabledCheck() As Boolean

        If FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.RTDModuleCommunication) Then
            Return True
        End If

        Return False

    End Function

    Private Sub UpdateControlStates()

        If GetSelectedIndex("RTDModule1Status") = 0 Then
            SetEnabled(New String() {"RTDModule1CommType", "RTDModule1_485Address"}, False)
        Else
            SetEnabled(New String() {"RTDModule1CommType", "RTDModule1_485Address"}, True)
        End If

        If GetSelectedIndex("RTDModule2Status") = 0 Then
            SetEnabled(New String() {"RTDModule2CommType", "RTDModule2_485Address"}, False)
        Else
            SetEnabled(New String() {"RTDModule2CommType", "RTDModule2_485Address"}, True)
        End If

    End Sub

    Private Sub RemoteModulesSetupController_ControlsUpdated(initializedState As Boolean) Handles Me.ControlsUpdated
        ' Skipped when the function is disabled, which leaves the enable states untouched.
        If FunctionDisabled = True Then Exit Sub
        UpdateControlStates()
    End Sub
End Class
