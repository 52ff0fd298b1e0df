' Drives the settings view of a frequency element with over, under and rate-of-change modes, and
' supplies shared helpers for one-line-diagram grouping and alarm text. ModeChanged runs on every
' controls refresh and on mode selection. It enables the controls the chosen mode needs and hides
' the alternate pickup unit for rate-of-change modes. While the view is active, a move between the
' rate-of-change family and the other modes also resets Pickup, and a TimeDelay that no longer
' validates, to 0, and sets _selectPickup so the next ControlSaved focuses Pickup. The shared
' helpers read settings by keys of the form _81_{element}.Mode.Group{group}.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary


Public Class _81Controller
    Inherits AppController

#Region "- Fields -"

    ''' <summary>
    ''' ModeChanged compares the new mode with this one to decide whether Pickup must be reset. It
    ''' is seeded during refreshes while the view is inactive and otherwise updated only when a
    ''' reset happens.
    ''' </summary>
    Private _oldModeValue As _81Mode

    ''' <summary>
    ''' ModeChanged sets this after a reset, and the next ControlSaved consumes it.
    ''' </summary>
    Dim _selectPickup As Boolean
  
    ''' <summary>
    ''' GetConfigurationMembership reports membership for these two attribute groups only and
    ''' returns an empty string for any other group.
    ''' </summary>
    Public Const PICKUP_ATTR_GROUP_NAME As String = "_81_Pickup_ATTR"
    Public Const TIME_DELAY_ATTR_GROUP_NAME As String = "_81_Time_Delay_ATTR"

    Private ReadOnly _freqControls As String() = {"Pickup"}
    Private ReadOnly _sourceControls As String() = {"Source"}
    Private ReadOnly _breakerTripControls As String() = {"OpenMainsBrkrOnTrip", "OpenGenBrkrOnTrip", "OpenGroupBrkrOnTrip"}
    Private Const MODE_CONTROL_NAME As String = "Mode"

    Private Enum PickupAttribute
        Normal
        ROC
    End Enum

    Private Enum DisplayUnitAttribute
        Hz
        HzperSec
    End Enum
#End Region

#Region "- Controller Events -"

    ''' <summary>
    ''' Runs the base save first, then focuses Pickup if the last mode change reset it, clearing the
    ''' flag so the focus moves only once.
    ''' </summary>
    Protected Overloads Overrides Sub ControlSaved(ByVal sender As Object, ByVal e As EventArgs)
        MyBase.ControlSaved(sender, e)

        If _selectPickup Then
            SetFocusToControl("Pickup")
            _selectPickup = False
        End If
    End Sub

    Protected Overrides Function GetSourceConfigurationForControl(currentControlName As String) As IDGC2020HD.SourceConfiguration
        Return GetSourceConfiguration("Source")
    End Function


    ''' <summary>
    ''' Under standard generator protection, the three rate-of-change modes are left out of the Mode
    ''' list. Every other control and mapping goes to the base check.
    ''' </summary>
    Protected Overloads Overrides Function IsListMappingAvailable(ctl As Control, mapping As ListMapping) As Boolean
        If ctl.Name = MODE_CONTROL_NAME Then
            If Plugin.GenProtection = IDGC2020HD.GenProtectionModes.Standard Then
                Select Case CType(mapping.EnumValue, _81Mode)
                    Case _81Mode.ROC, _81Mode.PositiveROC, _81Mode.NegativeROC
                        Return False
                End Select
            End If
        End If

        Return MyBase.IsListMappingAvailable(ctl, mapping)
    End Function
    ''' <summary>
    ''' Example: with the view active, going from Over to PositiveROC resets Pickup to 0, zeroes
    ''' TimeDelay if its value fails validation, sets _oldModeValue to PositiveROC and makes the
    ''' next save focus Pickup. Going from Over to Under resets nothing.
    ''' </summary>
    Protected Overloads Overrides Sub ModeChanged()
        Dim selectPickup As Boolean = False
        Dim selected As _81Mode = GetModeIndex()

        Select Case selected
            Case _81Mode.Disable
                SetEnabled(New String() {"InhibitVoltage",
                                         "Pickup",
                                         "Source",
                                         "TimeDelay",
                                         "Hysteresis",
                                         "ROCEnable"}, False)

                'Disable Alarm {}
                SetEnabled(New String() {"AlarmConfig", "AltFreqScaleFactor"}, False)
                'remove our trip controls
                SetEnabled(_breakerTripControls, False)

                ' Disable asks for a reset only when it is leaving a rate-of-change mode.
                SetAltPickupVisible(True)
                Select Case _oldModeValue
                    Case _81Mode.ROC, _81Mode.PositiveROC, _81Mode.NegativeROC
                        selectPickup = True
                    Case Else
                        selectPickup = False
                End Select

            Case _81Mode.Over, _81Mode.Under
                SetEnabled(New String() {"InhibitVoltage", "Pickup", "Source", "TimeDelay", "Hysteresis"}, True)

                'remove our trip controls
                SetEnabled(_breakerTripControls, False)

                'Enable Alarm {}
                SetEnabled(New String() {"AlarmConfig", "AltFreqScaleFactor"}, True)

                SetAltPickupVisible(True)

                SetEnabled("ROCEnable", False)
                ' A reset is needed only when arriving from a rate-of-change mode.
                If _oldModeValue <> _81Mode.Over AndAlso _oldModeValue <> _81Mode.Under AndAlso _oldModeValue <> _81Mode.Disable Then
                    selectPickup = True
                End If

            Case _81Mode.ROC, _81Mode.PositiveROC, _81Mode.NegativeROC
                SetEnabled(New String() {"InhibitVoltage",
                                         "Pickup",
                                         "Source",
                                         "TimeDelay",
                                         "ROCEnable"}, True)

                'Enable Alarm {}
                SetEnabled("AlarmConfig", True)
                'Disable our Unit
                SetEnabled(New String() {"AltFreqScaleFactor", "Hysteresis"}, False)

                'Enable our trip controls
                SetEnabled(_breakerTripControls, True)
                CheckCCField(View.ControlTable("OpenGroupBrkrOnTrip"))
                CheckCCField(View.ControlTable("ROCEnable"))

                SetAltPickupVisible(False)
                If _oldModeValue <> _81Mode.ROC AndAlso _oldModeValue <> _81Mode.PositiveROC AndAlso _oldModeValue <> _81Mode.NegativeROC Then
                    selectPickup = True
                End If
            Case Else
                ' A mode value outside the six defined members ends here with an exception.
                Throw New NotImplementedException(String.Format("Mode {0} is not implemented", selected))
        End Select

        'We need to reset the pu value because they have different recommended ranges.
        'Once we get an index set ViewActive to true.
        If ViewActive Then
            ' Resets happen only while the view is active. During an inactive refresh, the
            ' controls are only enabled or disabled for the current mode.
            If selectPickup Then
                If SetValue("Pickup", "0", True, False) = False Then
                    Log.Verbose("Error resetting Pickup to 0")
                End If

                'Some (but not all) of the time delays need to be reset because they have different recommended ranges
                Dim numericCtrl As INumericControl = TryCast(View.ControlTable("TimeDelay"), INumericControl)
                If (numericCtrl IsNot Nothing) Then
                    Dim e As New CancelEventArgs
                    ' TimeDelay is zeroed only when its current value fails validation under the
                    ' new mode, so a delay that still validates is kept.
                    numericCtrl.ValidateData(e)
                    If e.Cancel Then
                        SetValue("TimeDelay", "0", True, False)
                    End If
                End If
                _selectPickup = True
                ' _oldModeValue changes only here. After Over to Under, which causes no reset, it
                ' still holds Over, so a later move to ROC still triggers a reset.
                _oldModeValue = selected
            End If
        End If

        LayoutController.RefreshColumnContainerControls()
    End Sub

    ''' <summary>
    ''' Shows the alternate unit box only for Disable, Over and Under, matching what ModeChanged
    ''' sets on Pickup.
    ''' </summary>
    Protected Overrides Sub RefreshAltNumericControl(ctl As NumericTextBoxAndLabel)
        Dim selected As _81Mode = GetModeIndex()

        Dim showAltUnitTextBox As Boolean = False
        Select Case selected
            Case _81Mode.Disable, _81Mode.Over, _81Mode.Under
                showAltUnitTextBox = True
            Case Else
        End Select

        ctl.ShowAltUnitTextBox = showAltUnitTextBox
    End Sub

#End Region

#Region "- Custom Control Events -"

#End Region

#Region "- Private Functions -"

    ''' <summary>
    ''' With nothing selected (an index below 0), it forces the combo and the setting to index 0 and
    ''' reports Disable. Otherwise the index is cast straight to _81Mode, so the combo order must
    ''' match the enum order.
    ''' </summary>
    Private Function GetModeIndex() As _81Mode
        If GetSelectedIndex(MODE_CONTROL_NAME) >= 0 Then
            Return CType(GetSelectedIndex(MODE_CONTROL_NAME), _81Mode)
        Else
            '' No item is selected, so select 0th item (Disabled setting)
            CType((View.ControlTable(MODE_CONTROL_NAME)), IComboBox).SelectedIndex = 0
            SetValue(MODE_CONTROL_NAME, "0", True, False)
        End If

        Return _81Mode.Disable
    End Function

    Private Sub SetAltPickupVisible(visible As Boolean)
        Dim ctl As Control = View.ControlTable("Pickup")
        If ctl IsNot Nothing AndAlso TypeOf ctl Is NumericTextBoxAndLabel Then
            CType(ctl, NumericTextBoxAndLabel).ShowAltUnitTextBox = visible
        End If
    End Sub

    Private Enum _81Elements
        _81_1 = 1
        _81_2 = 2
        _81_3 = 3
        _81_4 = 4
        _81_5 = 5
        _81_6 = 6
        _81_7 = 7
        _81_8 = 8
    End Enum

    ''' <summary>
    ''' The values serve as Mode combo indices and as stored setting values. ROC, PositiveROC and
    ''' NegativeROC form the rate-of-change family tested throughout.
    ''' </summary>
    Private Enum _81Mode
        Disable
        Over
        Under
        ROC
        PositiveROC
        NegativeROC
    End Enum

    ''' <summary>
    ''' Validate the text in the given Control
    ''' </summary>
    ''' <param name="ctlName">Control name</param>
    Private Sub ValidateControl(ByVal ctlName As String)
        ' Only enabled numeric boxes are checked. On failure, an error message is shown and focus
        ' moves to the box, and any exception is logged rather than thrown.
        Try
            Dim ctl As Control = View.ControlTable(ctlName)

            'Validate data if control name is valid
            If ctl IsNot Nothing AndAlso ctl.Enabled AndAlso TypeOf ctl Is NumericTextBoxAndLabel Then
                Dim e As New CancelEventArgs
                CType(ctl, NumericTextBoxAndLabel).ValidateData(e)
                If e.Cancel Then
                    ShowErrorTypeMessage(ctl)

                    'Set focus to Invalid Control
                    CType(ctl, NumericTextBoxAndLabel).Control.Select()
                End If
            End If
        Catch ex As Exception
            Log.Error(ex)
        End Try
    End Sub

    Private Sub _81Controller_AutoGenControlsAdded() Handles Me.AutoGenControlsAdded
        SetupPerUnitControls(_freqControls, AddressOf PerUnitHelper.RatedFrequencyConversion, "#0.0000")
    End Sub

    ''' <summary>
    ''' While the view is inactive, the current mode is recorded as the old one before ModeChanged
    ''' runs. After that, sources are refreshed, mode enabling is reapplied, and Pickup and
    ''' TimeDelay are validated.
    ''' </summary>
    Private Sub _81Controller_ControlsUpdated(ByVal initializedState As Boolean) Handles Me.ControlsUpdated
        If ViewActive = False Then
            _oldModeValue = GetModeIndex()
        End If

        UpdateSourceControl(_sourceControls)

        ModeChanged()

        ValidateControl("Pickup")
        ValidateControl("TimeDelay")
    End Sub

#End Region

#Region "- OneLineDiagram -"

    ''' <summary>
    ''' For a Pickup or TimeDelay setting, finds the Mode screen object of the same view and takes
    ''' from its comma-separated key list the key for the setting's group; group 2 uses the third
    ''' key, and group 0 or below uses the first. It then reads that mode. Rate-of-change modes give
    ''' 81 ROC and the other modes 81 OU, while an empty mode value gives an empty string.
    ''' </summary>
    Public Shared Function GetConfigurationMembership(app As IApplication, settingName As String, attributeGroup As String) As String
        Dim membership As String = String.Empty
        Select Case attributeGroup
            Case PICKUP_ATTR_GROUP_NAME, TIME_DELAY_ATTR_GROUP_NAME
                Dim setting As SettingNameCollection.SettingName = app.Dac.SettingNames(settingName)
                Dim id As ScreenUtils.ObjectIDParsed = ScreenUtils.ParseObjectID(setting.ObjectId)
                Dim modeObjectId As String = ScreenUtils.GetObjectID(id.ViewName, MODE_CONTROL_NAME, id.ViewNameSuffix, True, True)
                Dim modeScrObject = app.Dac.ScreenObjects(modeObjectId, app.ActiveCCData)
                Dim modeSetting As String = modeScrObject.SettingKey.Split(","c)(IIf(setting.GroupNumber > 0, setting.GroupNumber, 0))

                Dim modeValue As String = app.GetSettingValueByKey(modeSetting)
                If (Not String.IsNullOrEmpty(modeValue)) Then
                    Select Case CType(modeValue, _81Mode)
                        Case _81Mode.ROC, _81Mode.PositiveROC, _81Mode.NegativeROC
                            membership = "81 ROC"
                        Case Else
                            membership = "81 OU"
                    End Select
                End If
        End Select

        Return membership
    End Function

    ''' <summary>
    ''' Reads stored settings unless another collection type is passed.
    ''' </summary>
    Private Shared Function GetMode(app As IApplication, element As _81Elements, group As Integer, Optional dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.STORED) As _81Mode
        Dim completeEnableID As String = String.Format("_81_{0}.Mode.Group{1}", CInt(element), group)
        Return CType(app.GetSettingValue(completeEnableID, dataType), _81Mode)
    End Function

    Friend Shared Sub RegisterKeysForAlarms(app As IApplication, keys As IList(Of String))
        ' Registers 32 keys, one for the mode setting of each of elements 1 to 8 in each of groups
        ' 0 to 3.
        For group As Integer = 0 To 3
            For element As Integer = 1 To 8
                keys.Add(app.GetSettingKey(String.Format(("_81_{0}.Mode.Group{1}"), element, group)))
            Next
        Next
    End Sub
    ''' <summary>
    ''' Turns raw alarm text that starts with &lt;&lt;81 and ends with &gt;&gt; into a localized
    ''' name, chosen by the element's mode in the active setting group. The element number is the
    ''' single character after the first dash, so &lt;&lt;81-3 ...&gt;&gt; gives element 3. Text
    ''' containing PALM gets the pre-alarm wording. Text without those markers is returned
    ''' unchanged.
    ''' </summary>
    Friend Shared Function Get81AlarmText(app As IApplication, alarmString As String) As String
        Dim retAlarmString As String = alarmString

        'alarm text is << 81-ELEM{4} 81-ELEM Alarm >>
        If alarmString.StartsWith("<<81") AndAlso alarmString.EndsWith(">>") Then
            Dim isAlarm As Boolean = Not alarmString.Contains("PALM")

            'Strip off the value that we need
            'Look for "-" then get the id number
            Dim idx As Integer = CInt(alarmString.Substring(alarmString.IndexOf("-") + 1, 1))
            Select Case GetMode(app, idx, CInt(CType(app, IDGC2020HD).ActiveSettingGroup(SettingsCollection.SettingCollectionTypeEnum.ActiveSetpoint)))
                Case _81Controller._81Mode.Disable
                    If isAlarm Then
                        retAlarmString = String.Format(MLString.ml_string(16285, "81-{0} Alarm"), idx)
                    Else
                        retAlarmString = String.Format(MLString.ml_string(16286, "81-{0} Pre-Alarm"), idx)
                    End If
                Case _81Controller._81Mode.Over
                    If isAlarm Then
                        retAlarmString = String.Format(MLString.ml_string(16287, "81-{0} Over Frequency Alarm"), idx)
                    Else
                        retAlarmString = String.Format(MLString.ml_string(16288, "81-{0} Over Frequency Pre-Alarm"), idx)
                    End If
                Case _81Controller._81Mode.ROC, _81Mode.PositiveROC, _81Mode.NegativeROC
                    If isAlarm Then
                        retAlarmString = String.Format(MLString.ml_string(16289, "81-{0} ROCOF Alarm"), idx)
                    Else
                        retAlarmString = String.Format(MLString.ml_string(16290, "81-{0} ROCOF Pre-Alarm"), idx)
                    End If
                Case _81Controller._81Mode.Under
                    If isAlarm Then
                        retAlarmString = String.Format(MLString.ml_string(16291, "81-{0} Under Frequency Alarm"), idx)
                    Else
                        retAlarmString = String.Format(MLString.ml_string(16292, "81-{0} Under Frequency Pre-Alarm"), idx)
                    End If
            End Select
        End If
        Return retAlarmString
    End Function

#End Region ' OneLineDiagram

End Class
