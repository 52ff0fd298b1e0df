' Registers the per-setting rules applied when settings move between CC values, then adjusts
' Modbus and DNP settings and hands the list to the base class. AddRules fills a SortedList keyed
' by relay key. Some entries are added every time, and others only for certain active CC values
' and application options. Each entry carries a callback that reads the stored setting through App
' and may save a new value. It also fills the ByRef from/to strings and returns True when it
' reported or saved a change. The key arrays below are indexed by setting group 0 to 3, and the
' two analog inhibit lists are matched by position.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.DataLibrary.Dnp

Public Class AppVersionRules
    Inherits BaseVersionRules

    ''' <summary>
    ''' Each array holds one key per setting group. Index 0 to 3 is the group counter used in
    ''' AddRules, and the entries differ only in their leading digit.
    ''' </summary>
    Private _51_1VoltageRestraintModeKeys() As String = {"10800013", "20800013", "30800013", "40800013"}
    Private _51_2VoltageRestraintModeKeys() As String = {"10800113", "20800113", "30800113", "40800113"}
    Private _51_3VoltageRestraintModeKeys() As String = {"10800213", "20800213", "30800213", "40800213"}
    Private _51_4VoltageRestraintModeKeys() As String = {"10800313", "20800313", "30800313", "40800313"}
    Private _51_5VoltageRestraintModeKeys() As String = {"10800413", "20800413", "30800413", "40800413"}
    Private _51_6VoltageRestraintModeKeys() As String = {"10800513", "20800513", "30800513", "40800513"}
    Private _51_7VoltageRestraintModeKeys() As String = {"10800613", "20800613", "30800613", "40800613"}

    ''' <summary>
    ''' Same layout as the voltage restraint arrays: one key per setting group, indexed 0 to 3 and
    ''' registered only for option "M" below CC 13.
    ''' </summary>
    Private _81_1MFreqSourceKeys() As String = {"11100001", "21100001", "31100001", "41100001"}
    Private _81_2MFreqSourceKeys() As String = {"11100101", "21100101", "31100101", "41100101"}
    Private _81_3MFreqSourceKeys() As String = {"11100201", "21100201", "31100201", "41100201"}
    Private _81_4MFreqSourceKeys() As String = {"11100301", "21100301", "31100301", "41100301"}

    ' 12800000 Series
    Private _analogInputProtectionInhibitModeKeys As New List(Of String)(New String() {"12800005", "22800005", "32800005", "42800005", "12800105", "22800105", "32800105", "42800105", "12800205", "22800205", "32800205", "42800205", "12800305", "22800305", "32800305", "42800305", "12800405", "22800405", "32800405", "42800405", "12800505", "22800505", "32800505", "42800505", "12800605", "22800605", "32800605", "42800605", "12800705", "22800705", "32800705", "42800705"})
    ''' <summary>
    ''' Must stay aligned entry for entry with the mode list above, because
    ''' CheckAnalogInputProtectionInhibitMode takes a mode key's position there and reads the level
    ''' key at the same position here; both lists hold 32 keys.
    ''' </summary>
    Private _analogInputProtectionInhibitLevelKeys As New List(Of String)(New String() {"12800004", "22800004", "32800004", "42800004", "12800104", "22800104", "32800104", "42800104", "12800204", "22800204", "32800204", "42800204", "12800304", "22800304", "32800304", "42800304", "12800404", "22800404", "32800404", "42800404", "12800504", "22800504", "32800504", "42800504", "12800604", "22800604", "32800604", "42800604", "12800704", "22800704", "32800704", "42800704"})

    ''' <summary>
    ''' Seven keys, each registered in AddRules with a "0" second argument and a rule that always
    ''' returns False.
    ''' </summary>
    Private _RtdCfgBlockCheckBoxes() As String = {"2900000", "2900100", "2900200", "2900300", "2900400", "2900500", "2900600"}

    ''' <summary>
    ''' The application object passed here becomes the App used by every rule callback in this
    ''' class.
    ''' </summary>
    Public Sub New(ByVal app As IApplication)
        MyBase.New(app)
    End Sub

    ''' <summary>
    ''' Every key added here must be distinct, since SortedList.Add throws ArgumentException on a
    ''' duplicate key; this includes keys added only under the CC and option conditions below.
    ''' </summary>
    Protected Overrides Sub AddRules(ByVal changeSettings As System.Collections.Generic.SortedList(Of String, CCVersionChangeSettings))
        With changeSettings
            'key = RelayKey             cckey = CcKey                                   oldCCSetting    changeFunction                                                Description                     IsInSettingGroup    CustomString
            .Add("600060012", New CCVersionChangeSettings("600060012", "4", New CCVerChangeRule(Function() False), "", False, ""))
            .Add("12100003", New CCVersionChangeSettings("12100003", "7", New CCVerChangeRule(Function() False), "", False, ""))
            .Add("22100003", New CCVersionChangeSettings("22100003", "7", New CCVerChangeRule(Function() False), "", False, ""))
            .Add("32100003", New CCVersionChangeSettings("32100003", "7", New CCVerChangeRule(Function() False), "", False, ""))
            .Add("42100003", New CCVersionChangeSettings("42100003", "7", New CCVerChangeRule(Function() False), "", False, ""))
            .Add("12100103", New CCVersionChangeSettings("12100003", "7", New CCVerChangeRule(Function() False), "", False, ""))
            .Add("22100103", New CCVersionChangeSettings("22100003", "7", New CCVerChangeRule(Function() False), "", False, ""))
            .Add("32100103", New CCVersionChangeSettings("32100003", "7", New CCVerChangeRule(Function() False), "", False, ""))
            .Add("42100103", New CCVersionChangeSettings("42100003", "7", New CCVerChangeRule(Function() False), "", False, ""))

            ' Add "0" entries for the Rtd Cfg Block checkboxes. There are 7 of these (1 per group).
            For Each rtdCfgBlockKey As String In _RtdCfgBlockCheckBoxes
                .Add(rtdCfgBlockKey, New CCVersionChangeSettings(rtdCfgBlockKey, "0", New CCVerChangeRule(Function() False), "", False, ""))
            Next

            .Add("600080000", New CCVersionChangeSettings("600080000", "0", New CCVerChangeRule(Function() False), "", False, ""))
            .Add("600110006", New CCVersionChangeSettings("600110006", "0", New CCVerChangeRule(Function() False), "", False, ""))
            .Add("600410024", New CCVersionChangeSettings("600410024", "0", New CCVerChangeRule(Function() False), "", False, ""))

            ' Shared by both per-group loops below, which each run it from 0 to 3.
            Dim group As Integer

            ' Only for option "F" with an active CC value below 8: 4 groups times 7 elements give
            ' 28 entries. Each resets its combo to "0" through CheckComboDefaultValue, and the
            ' group number 0 to 3 fills the {0} in the localized description.
            If App.ActiveCCData.CCValue < 8 AndAlso App.ApplicationOption = "F" Then
                ' Add two entries for each voltage restraint input in each setting group to the change list because they will normally be missing
                For group = 0 To 3
                    .Add(_51_1VoltageRestraintModeKeys(group), New CCVersionChangeSettings(_51_1VoltageRestraintModeKeys(group), "0", New CCVerChangeRule(AddressOf CheckComboDefaultValue), String.Format(MLString.ml_string(4283, "51-1 Voltage Restraint Mode Setting In Setting Group {0}"), group.ToString()), False, ""))
                    .Add(_51_2VoltageRestraintModeKeys(group), New CCVersionChangeSettings(_51_2VoltageRestraintModeKeys(group), "0", New CCVerChangeRule(AddressOf CheckComboDefaultValue), String.Format(MLString.ml_string(4284, "51-2 Voltage Restraint Mode Setting In Setting Group {0}"), group.ToString()), False, ""))
                    .Add(_51_3VoltageRestraintModeKeys(group), New CCVersionChangeSettings(_51_3VoltageRestraintModeKeys(group), "0", New CCVerChangeRule(AddressOf CheckComboDefaultValue), String.Format(MLString.ml_string(4285, "51-3 Voltage Restraint Mode Setting In Setting Group {0}"), group.ToString()), False, ""))
                    .Add(_51_4VoltageRestraintModeKeys(group), New CCVersionChangeSettings(_51_4VoltageRestraintModeKeys(group), "0", New CCVerChangeRule(AddressOf CheckComboDefaultValue), String.Format(MLString.ml_string(4286, "51-4 Voltage Restraint Mode Setting In Setting Group {0}"), group.ToString()), False, ""))
                    .Add(_51_5VoltageRestraintModeKeys(group), New CCVersionChangeSettings(_51_5VoltageRestraintModeKeys(group), "0", New CCVerChangeRule(AddressOf CheckComboDefaultValue), String.Format(MLString.ml_string(4282, "51-5 Voltage Restraint Mode Setting In Setting Group {0}"), group.ToString()), False, ""))
                    .Add(_51_6VoltageRestraintModeKeys(group), New CCVersionChangeSettings(_51_6VoltageRestraintModeKeys(group), "0", New CCVerChangeRule(AddressOf CheckComboDefaultValue), String.Format(MLString.ml_string(4281, "51-6 Voltage Restraint Mode Setting In Setting Group {0}"), group.ToString()), False, ""))
                    .Add(_51_7VoltageRestraintModeKeys(group), New CCVersionChangeSettings(_51_7VoltageRestraintModeKeys(group), "0", New CCVerChangeRule(AddressOf CheckComboDefaultValue), String.Format(MLString.ml_string(4280, "51-7 Voltage Restraint Mode Setting In Setting Group {0}"), group.ToString()), False, ""))
                Next
            End If

            ' One entry for the whole device rather than per group; Check21CompensationSetting
            ' decides from both the active and previous CC values.
            changeSettings.Add("500200017", New CCVersionChangeSettings("500200017", "0", New CCVerChangeRule(AddressOf Check21CompensationSetting), "21 Delta/Wye Compensation Setting", False, ""))
            ' One entry per setting group, each copying the Bus1 phase current source when the
            ' previous CC value is below 12 and the active one is 12 or above.
            changeSettings.Add("12100012", New CCVersionChangeSettings("12100012", "0", New CCVerChangeRule(AddressOf Check67SourceSetting), "67N Source Setting Group 0", False, ""))
            changeSettings.Add("22100012", New CCVersionChangeSettings("22100012", "0", New CCVerChangeRule(AddressOf Check67SourceSetting), "67N Source Setting Group 1", False, ""))
            changeSettings.Add("32100012", New CCVersionChangeSettings("32100012", "0", New CCVerChangeRule(AddressOf Check67SourceSetting), "67N Source Setting Group 2", False, ""))
            changeSettings.Add("42100012", New CCVersionChangeSettings("42100012", "0", New CCVerChangeRule(AddressOf Check67SourceSetting), "67N Source Setting Group 3", False, ""))

            ' Registers all 32 inhibit mode keys with the same rule; the level keys are not
            ' registered, only read by that rule.
            For i As Integer = 0 To _analogInputProtectionInhibitModeKeys.Count - 1
                changeSettings.Add(_analogInputProtectionInhibitModeKeys(i), New CCVersionChangeSettings(_analogInputProtectionInhibitModeKeys(i), "0", New CCVerChangeRule(AddressOf CheckAnalogInputProtectionInhibitMode), "Analog Input Inhibit Mode", False, ""))
            Next
            ' Unlike the other entries, this passes an empty string as the value handed to the
            ' rule.
            changeSettings.Add("600180009", New CCVersionChangeSettings("600180009", "", New CCVerChangeRule(AddressOf CheckUpdateSOELogMask), "", False, ""))

            ' Only for option "M" below CC 13: 16 entries, each forcing the 81 source combo back
            ' to "0".
            If App.ActiveCCData.CCValue < 13 AndAlso App.ApplicationOption = "M" Then
                For group = 0 To 3
                    changeSettings.Add(_81_1MFreqSourceKeys(group), New CCVersionChangeSettings(_81_1MFreqSourceKeys(group), "0", New CCVerChangeRule(AddressOf CheckComboDefaultValue), String.Format("81-1 Source Setting In Setting Group {0}", group.ToString()), False, ""))
                    changeSettings.Add(_81_2MFreqSourceKeys(group), New CCVersionChangeSettings(_81_2MFreqSourceKeys(group), "0", New CCVerChangeRule(AddressOf CheckComboDefaultValue), String.Format("81-2 Source Setting In Setting Group {0}", group.ToString()), False, ""))
                    changeSettings.Add(_81_3MFreqSourceKeys(group), New CCVersionChangeSettings(_81_3MFreqSourceKeys(group), "0", New CCVerChangeRule(AddressOf CheckComboDefaultValue), String.Format("81-3 Source Setting In Setting Group {0}", group.ToString()), False, ""))
                    changeSettings.Add(_81_4MFreqSourceKeys(group), New CCVersionChangeSettings(_81_4MFreqSourceKeys(group), "0", New CCVerChangeRule(AddressOf CheckComboDefaultValue), String.Format("81-4 Source Setting In Setting Group {0}", group.ToString()), False, ""))
                Next
            End If

            ' For option "T" below CC 13, three monitor settings get the same reset rule.
            If App.ActiveCCData.CCValue < 13 AndAlso App.ApplicationOption = "T" Then
                ' Monitor Setting may have "20" as the value
                ' "20" as monitor setting should not be carried forward as it
                ' represents "Off", and "Off" has not changed from being a tag to being
                ' a bit.
                changeSettings.Add("330000011", New CCVersionChangeSettings("330000011", "0", New CCVerChangeRule(AddressOf CheckComboDefaultValue), "Setting Group 1 Monitor Setting", False, ""))
                changeSettings.Add("330000016", New CCVersionChangeSettings("330000016", "0", New CCVerChangeRule(AddressOf CheckComboDefaultValue), "Setting Group 2 Monitor Setting", False, ""))
                changeSettings.Add("330000021", New CCVersionChangeSettings("330000021", "0", New CCVerChangeRule(AddressOf CheckComboDefaultValue), "Setting Group 3 Monitor Setting", False, ""))
            End If
        End With

        ' Runs after the list is filled and before the base call; CType throws
        ' InvalidCastException if App does not implement IModbusMappingApp.
        CType(App, IModbusMappingApp).ModbusRules.AdjustModbusSettingsForCC()

        ' DNP point adjustments for analog and binary output status mappings, followed by both
        ' scaling methods; App must implement IDnpApp.
        With CType(App, IDnpApp).Rules
            .AdjustDNPSettingsForCC(DNPMappingTypes.Analog)
            .AdjustDNPSettingsForCC(DNPMappingTypes.BinaryOutputStatus)
            .AdjustDNPScalingForCC(DNPScalingTypes.MethodLegacy)
            .AdjustDNPScalingForCC(DNPScalingTypes.MethodIndexed)
        End With

        ' The base class gets the list last, after the entries above and the protocol adjustments.
        MyBase.AddRules(changeSettings)
    End Sub

    ''' <summary>
    ''' Two cases change the stored value. If the active CC value is below 9 and the value is not
    ''' "0", the setting is saved as "0" and reported as "No". The from text is "Yes" when the
    ''' previous CC value is 9; when it is 10 or more, "1" maps to DAB and "2" to DAC. Otherwise
    ''' fromString keeps its incoming value. If the active CC value is 9 and the value is "2", it is
    ''' saved as "1" and reported as DAC to "Yes". Example: active 8, previous 10, value "1" gives
    ''' from "DAB (+30)", to "No", saved "0".
    ''' </summary>
    Private Function Check21CompensationSetting(ByVal key As String, ByRef fromString As String, ByRef toString As String, ByVal defaultValue As String, ByVal isComboBox As Boolean, ByVal configurationMembership As String) As Boolean
        Dim returnValue As Boolean
        Dim value As String = App.GetSettingValueByKey(key)
        ' Both sides of And are always evaluated; the result matches AndAlso here because
        ' GetSettingValueByKey has already run.
        If App.ActiveCCData.CCValue < 9 And value <> "0" Then
            If App.PreviousCCData.CCValue = 9 Then
                fromString = "Yes"
            ElseIf App.PreviousCCData.CCValue >= 10 Then
                If value = "1" Then
                    fromString = MLString.ml_string(8124, "DAB (+30)")
                ElseIf value = "2" Then
                    fromString = MLString.ml_string(8125, "DAC (-30)")
                End If
            End If

            toString = MLString.ml_string(8126, "No")
            App.SaveSettingByKey(key, "0")
            returnValue = True
        ElseIf App.ActiveCCData.CCValue = 9 And value = "2" Then
            fromString = MLString.ml_string(8125, "DAC (-30)")
            toString = MLString.ml_string(4278, "Yes")
            App.SaveSettingByKey(key, "1")
            returnValue = True
        Else
            returnValue = False
        End If
        Return returnValue
    End Function

    ''' <summary>
    ''' Fires only when crossing from below 12 to 12 or above. Example: previous 11 and active 12
    ''' copy the value of the named setting Bus1.PhaseCurrSource into this key. Previous 12 and
    ''' active 13 leave the key untouched. The from and to strings are not set.
    ''' </summary>
    Private Function Check67SourceSetting(ByVal key As String, ByRef fromString As String, ByRef toString As String, ByVal defaultValue As String, ByVal isComboBox As Boolean, ByVal configurationMembership As String) As Boolean
        With App
            If .PreviousCCData.CCValue < 12 AndAlso .ActiveCCData.CCValue >= 12 Then
                Dim defaultMode As String = .GetSettingValue("Bus1.PhaseCurrSource")

                .SaveSettingByKey(key, defaultMode)
                Return True
            End If
        End With
        Return False
    End Function

    ''' <summary>
    ''' fromValue is always filled with the stored value, even when nothing changes. Example: a
    ''' monitor setting stored as "20" with default "0" yields from "20", to "0", saves "0" and
    ''' returns True. A setting already "0" returns False with toValue untouched.
    ''' </summary>
    Private Function CheckComboDefaultValue(ByVal key As String, ByRef fromValue As String, ByRef toValue As String, ByVal defaultValue As String, ByVal isComboBox As Boolean, ByVal configurationMembership As String) As Boolean
        fromValue = App.GetSettingValueByKey(key)

        If fromValue <> defaultValue Then
            toValue = defaultValue
            App.SaveSettingByKey(key, defaultValue)
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Applies only when moving from below 12 to 12 or above. The mode key's position in the mode
    ''' list selects the level key at the same position. That key is turned into a setting name, and
    ''' its value is read and converted to Double. Example: a level of 0.5 saves mode "1" and
    ''' returns True; a level of 0 leaves the mode alone. A key missing from the mode list gives
    ''' index -1, and the list lookup throws.
    ''' </summary>
    Private Function CheckAnalogInputProtectionInhibitMode(ByVal key As String, ByRef fromValue As String, ByRef toValue As String, ByVal defaultValue As String, ByVal isComboBox As Boolean, ByVal configurationMembership As String) As Boolean
        With App
            If .PreviousCCData.CCValue < 12 And .ActiveCCData.CCValue >= 12 Then   ' Applies to 12 and greater
                Dim keyIndex As Integer = _analogInputProtectionInhibitModeKeys.IndexOf(key)
                Dim levelSettingName As String = .GetSettingName(_analogInputProtectionInhibitLevelKeys(keyIndex))
                Dim currentLevel As Double = Convert.ToDouble(.GetSettingValue(levelSettingName))
                If currentLevel > 0 Then
                    ' Set the mode to Current if the current level is greater than zero
                    .SaveSettingByKey(key, "1")
                    Return True
                End If
            End If
        End With
        Return False
    End Function

    ''' <summary>
    ''' Maps an active CC value to a logic CC value in bands, for example 4 to 3, 11 to 6 and 14 to
    ''' 8. Any value not listed, including 0, negatives and 15 or more, falls to Case Else and
    ''' returns 9.
    ''' </summary>
    Public Function GetCompatibleLogicCCValue(ByVal activeCCVersion As Integer) As Integer
        Select Case activeCCVersion
            Case 1
                Return 1
            Case 2
                Return 2
            Case 3 To 5
                Return 3
            Case 6 To 7
                Return 4
            Case 8 To 9
                Return 5
            Case 10 To 11
                Return 6
            Case 12
                Return 7
            Case 13 To 14
                Return 8
            Case Else
                Return 9
        End Select
    End Function

End Class
