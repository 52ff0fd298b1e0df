Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary


Public Class BreakerMonitoringController
    Inherits BaseSettingsController

#Region "Constants"
    ''' <summary>
    ''' Members are compared with combo SelectedIndex values, so their order must match the
    ''' combo items. Disable is 0.
    ''' </summary>
    Protected Enum Mode
        [Disable]
        Accumulated_I_Duty
        ''' <summary>
        ''' This is the real accumulated I squared t, 
        ''' but the one labeled as "accumulated I squared t" in QuickSet is actually "accumulated IAVG squared t".
        ''' For DGC-2020 files, this is 1 and 2, for DECS-250/300/400 files it is 2 and 1.
        ''' </summary>
        ''' <remarks></remarks>
        Accumulated_I_Squared_Duty
    End Enum
#End Region

#Region "Class Level Variables"

    Private Const ALARM_DISABLE = 0                 'this is the value to set the alarm threshold to when the alarm type changes

    Private EnableControls() As String = {"MaxDuty", "Exponent", "Alarm1Type", "Alarm2Type", "Alarm3Type"}
    ''' <summary>
    ''' Slots 0 to 2 hold the last seen index of Alarm1Type to Alarm3Type. They are refreshed on
    ''' every ControlsUpdated.
    ''' </summary>
    Private _breakerAlarmOldState(2) As Integer         'used to indicate if the control was changed from disable to enabled or from enabled to disable

    Private controlToSelect As String = String.Empty    'control to select after the next save
#End Region

#Region "Constructor and Initialization Methods"

    ''' <summary>
    ''' Derived classes return True to have UpdateCTSourceSelection run after controls are
    ''' added, after updates, and on every enabled-state refresh.
    ''' </summary>
    Protected Overridable ReadOnly Property HasCTSourceControl() As Boolean
        Get
            Return False
        End Get
    End Property

#End Region

#Region "Overrode Methods"

    Protected Overrides Sub ControlSaved(ByVal sender As Object, ByVal e As System.EventArgs)
        MyBase.ControlSaved(sender, e)

        ' After the save, focus moves to the threshold that was zeroed, so that value is
        ' edited next.
        If controlToSelect <> String.Empty Then
            SetFocusToControl(controlToSelect)
            controlToSelect = String.Empty
        End If

    End Sub

#End Region


#Region "Event Handlers"

    Protected Overrides Sub ControlSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        MyBase.ControlSelectedIndexChanged(sender, e)

        If TypeOf sender Is IComboBox Then
            Dim myOwner As IComboBox = DirectCast(sender, IComboBox)
            Dim myAlarmIndex As Integer = -1
            Dim myThreshold As String = String.Empty

            Select Case myOwner.Name
                Case "Alarm1Type"
                    myAlarmIndex = 0
                    myThreshold = "Alarm1Threshold"
                Case "Alarm2Type"
                    myAlarmIndex = 1
                    myThreshold = "Alarm2Threshold"
                Case "Alarm3Type"
                    myAlarmIndex = 2
                    myThreshold = "Alarm3Threshold"
            End Select

            If myAlarmIndex <> -1 Then
                ' Any change of index triggers this, not only a change to or from Disable.
                If myOwner.SelectedIndex <> _breakerAlarmOldState(myAlarmIndex) Then
                    'we've changed from On to Disable or Disable to On
                    If CDbl(CType(View.ControlTable(myThreshold), INumericControl).DeviceData) <> 0 Then
                        'the type changed, so set the threshold to 0
                        SetValue(myThreshold, ALARM_DISABLE)
                        'set them to edit the threshold since it's the problem
                        controlToSelect = myThreshold
                    End If

                    ' Recording the new index stops a repeated event with the same index from
                    ' resetting the threshold again.
                    _breakerAlarmOldState(myAlarmIndex) = myOwner.SelectedIndex
                End If
            End If
        End If

    End Sub

#End Region


#Region "Event Handlers"

    Private Sub BreakerMonitoringController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded

        SetControlProperty("MaxDuty", "AllowUpDownArrows", "False")

        ' Enabled states are re-evaluated whenever the mode or any alarm type changes.
        AddRule("BMMode", AddressOf SetEnabledStates)
        AddRule("Alarm1Type", AddressOf SetEnabledStates)
        AddRule("Alarm2Type", AddressOf SetEnabledStates)
        AddRule("Alarm3Type", AddressOf SetEnabledStates)

        If HasCTSourceControl Then
            UpdateCTSourceSelection()
        End If

    End Sub

    Private Sub BreakerMonitoringController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        For i As Integer = 1 To 3
            ' Names Alarm1Type to Alarm3Type map to array slots 0 to 2.
            _breakerAlarmOldState(i - 1) = GetSelectedIndex($"Alarm{i.ToString}Type")
        Next

        If HasCTSourceControl Then
            UpdateCTSourceSelection()
        End If
    End Sub

    Protected Overridable Sub UpdateCTSourceSelection()
    End Sub

#End Region

#Region "Local Methods"

    Private Sub SetEnabledStates()
        ' Disable is index 0, so every other mode enables the controls.
        Dim enableAll As Boolean = (GetSelectedIndex("BMMode") <> Mode.[Disable])
        SetEnabled(EnableControls, enableAll)

        'handle the thresholds
        SetEnabledDependency(Not enableAll, "Alarm1Type", Mode.[Disable], "Alarm1Threshold")
        SetEnabledDependency(Not enableAll, "Alarm2Type", Mode.[Disable], "Alarm2Threshold")
        SetEnabledDependency(Not enableAll, "Alarm3Type", Mode.[Disable], "Alarm3Threshold")

        If HasCTSourceControl Then
            UpdateCTSourceSelection()
        End If

    End Sub

#End Region

End Class
