Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.CustomControls

''' <summary>
''' Settings-group screen with three monitor combo boxes, SG1 to SG3. The switch and return
''' thresholds display in primary amps only when a monitor is set to a current item.
''' </summary>
Public Class SettingsGroupController
    Inherits MainLibrary.BaseSettingsController

    ''' <summary>
    ''' Unit label passed for the primary-current display of the threshold controls.
    ''' </summary>
    Public Const UNITS_PRIMARY_A As String = "A"

    Private Enum Mode
        Disable
        DiscreteInputs
        BinaryInputs
    End Enum

    ''' <summary>
    ''' The numeric values double as combo box indexes when the full ten-item list is shown. For
    ''' example, IG = 5 and _60FL = 9.
    ''' </summary>
    Friend Enum MonitoredItem

        'The list of items that can be monitored in the first
        'five spots must match the option list in the IMonitorItem
        'class used by the logic.
        'If you add to or change this list you MUST update
        'CT_Max_Values_Monitored_Item in the logic library enumerations.
        'THIS IS ALSO THE ORDER THAT IS SHOWN ON THE SCREEN

        Disable
        _791
        _792
        _793
        _794
        IG
        IP
        [IN]
        IQ
        _60FL

    End Enum

    Private Enum ThresholdAttribute
        _5A
        _1A
        SEF
    End Enum

    ''' <summary>
    ''' Both fields come from the same app object. Each CType throws InvalidCastException if app
    ''' does not implement that interface.
    ''' </summary>
    Private _conversionApp As IConversionHelpers
    Private _ctApp As ICtApp
    ''' <summary>
    ''' One flag covers all three monitor combos. The combos must therefore be trimmed or
    ''' restored together, or GetMonitoredItem shifts an index that was never trimmed.
    ''' </summary>
    Private _79MonitorItemsRemoved As Boolean

    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        _conversionApp = CType(app, IConversionHelpers)
        _ctApp = CType(app, ICtApp)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

#Region "Event Handlers"

    Private Sub SettingsGroupController_AutoGenControlsAdded() Handles Me.AutoGenControlsAdded
        AddRule(sg1Monitor, AddressOf SG1MonitorUpdated)
        AddRule(sg2Monitor, AddressOf SG2MonitorUpdated)
        AddRule(sg3Monitor, AddressOf SG3MonitorUpdated)
        AddRule("Mode", AddressOf ModeUpdated)
        InitPrimaryConversions()
    End Sub

    Private Sub SettingsGroupController_ControlsUpdated(ByVal initializedState As Boolean) Handles Me.ControlsUpdated
        'Ensure that the lockout items are available for the recloser number 1 shot
        'which requires 10 items on the combobox.

        'First, ensure that the items are there.
        BringBackRecloserShotItems(1)
        BringBackRecloserShotItems(2)
        BringBackRecloserShotItems(3)
    End Sub

    ''' <summary>
    ''' Restores the four 79x entries and converts the trimmed index back to the full-list
    ''' index.
    ''' </summary>
    Private Sub BringBackRecloserShotItems(ByVal number As Integer)

        Dim monitorCtl As String = String.Format(sgMonitor, number)

        Dim cbo As IComboBox = DirectCast(View.ControlTable(monitorCtl), IComboBox)
        'If the items are not there,
        If cbo.Items.Count < 10 Then
            ' Read before ResetComboBoxItems replaces the items.
            Dim index As Integer = GetSelectedIndex(monitorCtl)
            'and we had a recloser selection, set the index to the equivalent 79x index
            If index > 0 Then
                ' Position 0 (Disable) is the same in both lists. Other entries shift by the
                ' four removed items. For example, trimmed index 2 (IP) becomes 6.
                index += 4
            End If
            'Put the items back and set the index
            ResetComboBoxItems(monitorCtl, index, True)
            ' Clears the index list set by DitchRecloserShotItems, because every entry is
            ' present again.
            cbo.Tag = Nothing
        End If

        ' Cleared unconditionally, so this must run for all three monitors.
        _79MonitorItemsRemoved = False
    End Sub

    Private Sub DitchRecloserShotItems(ByVal number As Integer)
        Dim monitorCtl As String = String.Format(sgMonitor, number)

        Dim cbo As IComboBox = DirectCast(View.ControlTable(monitorCtl), IComboBox)
        'If the items are there,
        If cbo.Items.Count > 9 Then
            Dim index As Integer = GetSelectedIndex(monitorCtl)

            'remove the items
            For i As Integer = 1 To 4
                ' Each removal shifts the next item down to position 1, so four removals at 1
                ' drop the entries at positions 1 to 4.
                cbo.Items.RemoveAt(1)
            Next

            'if the index was a recloser, set the index to disabled
            If index > 0 And index < 5 Then
                ' The selected 79x entry no longer exists, so the combo falls back to Disable.
                cbo.SelectedIndex = 0
            End If

            ' Full-list positions of the six items that remain, in the order they now appear.
            cbo.Tag = "0,5,6,7,8,9"
        End If

        _79MonitorItemsRemoved = True
    End Sub


    ''' <summary>
    ''' Maps the combo's current index to the enum whether or not the 79x entries are shown. For
    ''' example, with the trimmed list, index 1 + 4 = 5 = IG.
    ''' </summary>
    Private Function GetMonitoredItem(ByVal monitorCtl As String) As MonitoredItem
        Dim monitorIndex As Integer = GetSelectedIndex(monitorCtl)
        ' With no selection the index is -1 and is not shifted. The result then matches no
        ' member, so callers treat it like a non-current item.
        If monitorIndex >= 0 Then
            'if 79 items were removed, adjust the index to be in line with the monitored item enumeration
            If _79MonitorItemsRemoved Then
                monitorIndex += 4
            End If
        End If
        Return CType(monitorIndex, MonitoredItem)
    End Function

#End Region

#Region "Unit Conversion"

    Private Sub InitPrimaryConversions()
        AddSpecialDisplayUnit(sg1PUControls, UNITS_PRIMARY_A, AddressOf PrimaryCurrentConversion, "", False)
        AddSpecialDisplayUnit(sg2PUControls, UNITS_PRIMARY_A, AddressOf PrimaryCurrentConversion, "", False)
        AddSpecialDisplayUnit(sg3PUControls, UNITS_PRIMARY_A, AddressOf PrimaryCurrentConversion, "", False)
    End Sub

    ''' <summary>
    ''' Primary units apply only when ThresholdDisplayMode is "1" and the group's monitor is IP,
    ''' IN, IQ or IG. Every other case shows secondary units.
    ''' </summary>
    Protected Overrides Function UseSpecialDisplayUnit(ByVal ctl As INumericControl) As Boolean
        Dim dispMode As String = App.GetSettingValue("ThresholdDisplayMode")
        Dim using_Pri_Curr As Boolean
        Dim displayInPrimary As Boolean

        Dim monitorCtl As String
        If Array.IndexOf(sg1PUControls, ctl.ControlName) <> -1 Then
            monitorCtl = sg1Monitor
        ElseIf Array.IndexOf(sg2PUControls, ctl.ControlName) <> -1 Then
            monitorCtl = sg2Monitor
        Else
            ' Any control not listed for SG1 or SG2 is treated as an SG3 threshold.
            monitorCtl = sg3Monitor
        End If

        Dim MI As MonitoredItem = Me.GetMonitoredItem(monitorCtl)
        If MI = MonitoredItem.IP OrElse MI = MonitoredItem.IN OrElse MI = MonitoredItem.IQ OrElse MI = MonitoredItem.IG Then
            using_Pri_Curr = True
        Else
            using_Pri_Curr = False
        End If

        If dispMode = "1" Then
            If using_Pri_Curr Then
                ctl.UnitFormat = ProgramData.PrimaryUnitFormat
                displayInPrimary = True
            Else
                ctl.UnitFormat = ProgramData.SecondaryUnitFormat
                displayInPrimary = False
            End If
        Else
            ctl.UnitFormat = ProgramData.SecondaryUnitFormat
            displayInPrimary = False
        End If

        Return displayInPrimary
    End Function

    ''' <summary>
    ''' IP, IN and IQ use the phase CT ratio, and IG uses the ground CT ratio. Every other item,
    ''' or an unknown control name, keeps a ratio of 1. e.Undo is passed on unchanged.
    ''' </summary>
    Private Function PrimaryCurrentConversion(ByVal controlName As String, ByVal e As SpecialConversionEventArgs) As Double
        Dim ratio As Double = 1

        Dim MI As MonitoredItem = MonitoredItem.Disable
        If Array.IndexOf(sg1PUControls, controlName) >= 0 Then
            MI = GetMonitoredItem(sg1Monitor)
        ElseIf Array.IndexOf(sg2PUControls, controlName) >= 0 Then
            MI = GetMonitoredItem(sg2Monitor)
        ElseIf Array.IndexOf(sg3PUControls, controlName) >= 0 Then
            MI = GetMonitoredItem(sg3Monitor)
        End If

        If MI = MonitoredItem.IP OrElse MI = MonitoredItem.IN OrElse MI = MonitoredItem.IQ Then
            ratio = _conversionApp.GetCTRatio(IConversionHelpers.CTCircuit.PhaseMainCT)
        ElseIf MI = MonitoredItem.IG Then
            ratio = _conversionApp.GetCTRatio(IConversionHelpers.CTCircuit.GroundCT)
        End If

        Return SettingDisplayFunctions.PrimaryCurrentConversion(e.Value, ratio, e.Undo)

    End Function

#End Region

#Region "ConfigRules"

    ''' <summary>
    ''' MonitorUpdated reads Mode, so all three groups are re-evaluated whenever Mode changes.
    ''' </summary>
    Private Sub ModeUpdated()
        SetEnabledDependency("Mode", Mode.Disable, "AlarmTimer")
        MonitorUpdated(1)
        MonitorUpdated(2)
        MonitorUpdated(3)
    End Sub

    ''' <summary>
    ''' Expands the name templates for one group. For example, number 2 gives
    ''' "SG2SwitchThreshold" and "SG2ReturnTime".
    ''' </summary>
    Private Sub MonitorUpdated(ByVal number As Integer)
        Dim monitorCtl As String = String.Format(sgMonitor, number)
        Dim switchThreshold As String = String.Format(sgSwitchThreshold, number)
        Dim switchTime As String = String.Format(sgSwitchTime, number)
        Dim returnThreshold As String = String.Format(sgReturnThreshold, number)
        Dim returnTime As String = String.Format(sgReturnTime, number)
        MonitorUpdated(monitorCtl, New String() {switchThreshold, returnThreshold}, New String() {switchTime, returnTime})
    End Sub

    ''' <summary>
    ''' Thresholds and times are enabled only when Mode is not Disable and the monitor is IP,
    ''' IN, IQ or IG. enableThresholds is True for the other items, which disables them.
    ''' </summary>
    Private Sub MonitorUpdated(ByVal monitorCtl As String, ByVal thresholds() As String, ByVal otherDependentControls() As String)
        Dim enableThresholds As Boolean
        Dim disableSet As Boolean = GetSelectedIndex(sgMode) = Mode.Disable

        Dim monitorItem As MonitoredItem = Me.GetMonitoredItem(monitorCtl)
        Select Case monitorItem
            Case MonitoredItem.IN, MonitoredItem.IP, MonitoredItem.IQ
                enableThresholds = False
                Dim ctMode As IConversionHelpers.PhaseCTMode = _ctApp.PhaseCTMode(1)
            Case MonitoredItem.IG
                enableThresholds = False
                Dim ctMode As IConversionHelpers.NeutralCTMode = _ctApp.GroundCTMode(1)
            Case Else
                enableThresholds = True
                Dim ctMode As IConversionHelpers.PhaseCTMode = _ctApp.PhaseCTMode(1)
        End Select

        SetEnabled(monitorCtl, Not disableSet)
        SetEnabled(otherDependentControls, Not disableSet AndAlso Not enableThresholds)
        SetEnabled(thresholds, Not disableSet AndAlso Not enableThresholds)

        ' Validation and focus changes run only while this view is shown.
        If ViewActive Then

            'If the active view is displaying the settings,
            'Check if the values in each threshold combobox
            Dim controlToFocus As String = String.Empty
            For Each ctlName As String In thresholds
                Dim ctl As INumericControl = DirectCast(View.ControlTable(ctlName), INumericControl)
                Dim ea As New System.ComponentModel.CancelEventArgs
                ctl.ValidateData(ea)
                If ea.Cancel Then
                    'Force the value to zero so it will be valid
                    'NOTE: This will happen when changing from a phase CT
                    'mode to a GIC.  Since the old phase CT value won't be 
                    'valid in the new mode.
                    SetValue(ctlName, "0", False, False)
                    ' Only the first threshold that fails validation receives focus.
                    If controlToFocus = String.Empty Then
                        'keep track of the control that needs to been focused
                        controlToFocus = ctlName
                    End If
                End If


            Next

            'if we need to change the value for a control,
            'first, update everything
            If controlToFocus <> String.Empty Then
                ' Refreshes the screen so it shows the zeroed values before focus moves.
                UpdateAllControls()
                SetFocusToControl(controlToFocus)
            End If
        End If

    End Sub

#End Region

    Private Sub SG1MonitorUpdated()
        MonitorUpdated(1)
    End Sub

    Private Sub SG2MonitorUpdated()
        MonitorUpdated(2)
    End Sub

    Private Sub SG3MonitorUpdated()
        MonitorUpdated(3)
    End Sub

    Const sgMode As String = "Mode" 'Setting group mode
    ''' <summary>
    ''' Must equal String.Format(sgMonitor, 1). Some methods use these fields and others use the
    ''' template for the same control, and likewise for SG2 and SG3.
    ''' </summary>
    Dim sg1Monitor As String = "SG1Monitor" 'Setting group 1 monitor
    Dim sg1PUControls As String() = {"SG1SwitchThreshold", "SG1ReturnThreshold"}
    Private Const sgMonitor As String = "SG{0}Monitor"
    Dim sg2Monitor As String = "SG2Monitor" 'Setting group 2 monitor
    Dim sg2PUControls As String() = {"SG2SwitchThreshold", "SG2ReturnThreshold"}
    Dim sg3Monitor As String = "SG3Monitor" 'Setting group 3 monitor
    Dim sg3PUControls As String() = {"SG3SwitchThreshold", "SG3ReturnThreshold"}
    Private Const sgSwitchThreshold As String = "SG{0}SwitchThreshold"
    Private Const sgSwitchTime As String = "SG{0}SwitchTime"
    Private Const sgReturnThreshold As String = "SG{0}ReturnThreshold"
    Private Const sgReturnTime As String = "SG{0}ReturnTime"

End Class
