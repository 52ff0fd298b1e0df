' Detects changes to the device's rated quantities (CT, volts, amps, kVA, kW, kvar, frequency,
' rpm, battery voltage) and rescales the device settings that depend on them. The constructor
' loads three database tables into lists and records the current rated values as a baseline.
' UpdateDependentControls rereads those values, and GetChanges turns each changed quantity into
' one entry per matching RatedDataGroup row. UpdateAffectedSettings shows those entries in a
' checklist dialog, and UpdateSetting scales each chosen setting by new/old, filters it and clamps
' it. Nothing is saved until every chosen setting has been computed and any limit warnings
' accepted, and the baseline is refreshed only after a successful pass.
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.Utilities
Imports DevExpress.XtraEditors.Controls

Public Class RatedDataHelper

#Region "Constants"
    ' the names here must match the DB fields 
    Private Const DB_RATED_GROUPS_TABLE = "RatedDataGroups"
    ''' <summary>
    ''' RatedDataSettings rows map a settings group to the individual device setting names it
    ''' contains. RatedDataFilters rows add conditions a setting must meet before it is rescaled.
    ''' </summary>
    Private Const DB_RATED_DATA_DEPENDENCY_TABLE = "RatedDataSettings"
    Private Const DB_RATED_FILTERS_TABLE = "RatedDataFilters"

    ''' <summary>
    ''' These strings serve both as the Group key of each RatedValue and as the value matched
    ''' against the Group column of RatedDataGroups, so they must agree with the database text.
    ''' </summary>
    Private Const BATTERY_VOLTAGE As String = "BatteryVoltage"
    Private Const CT As String = "CT"
    Private Const RATED_FREQUENCY As String = "RatedFrequency"
    Private Const RATED_KVA_GEN As String = "RatedKvaGen"
    Private Const RATED_KVA_BUS1 As String = "RatedKvaBus1"
    Private Const RATED_KVA_BUS2 As String = "RatedKvaBus2"
    Private Const RATED_KVAR_GEN As String = "RatedKvarGen"
    Private Const RATED_KVAR_BUS1 As String = "RatedKvarBus1"
    Private Const RATED_KVAR_BUS2 As String = "RatedKvarBus2"
    Private Const RATED_KW_GEN As String = "RatedKwGen"
    Private Const RATED_KW_BUS1 As String = "RatedKwBus1"
    Private Const RATED_KW_BUS2 As String = "RatedKwBus2"
    Private Const RATED_RPM As String = "RatedRpm"
    Private Const RATED_PHASE_AMPS_GEN As String = "RatedPhaseAmpsGen"
    Private Const RATED_PHASE_AMPS_BUS1 As String = "RatedPhaseAmpsBus1"
    Private Const RATED_PHASE_AMPS_BUS2 As String = "RatedPhaseAmpsBus2"
    Private Const RATED_VOLTS_BUS1 As String = "RatedVoltsBus1"
    Private Const RATED_VOLTS_BUS2 As String = "RatedVoltsBus2"
    Private Const RATED_VOLTS_GEN As String = "RatedVoltsGen"
    Private Const RATED_SECONDARY_PHASE_AMPS_GEN As String = "RatedSecondaryPhaseAmpsGen"
    Private Const RATED_SECONDARY_PHASE_AMPS_BUS1 As String = "RatedSecondaryPhaseAmpsBus1"
    Private Const RATED_SECONDARY_PHASE_AMPS_BUS2 As String = "RatedSecondaryPhaseAmpsBus2"
    Private Const RATED_SECONDARY_VOLTS_BUS1 As String = "RatedSecondaryVoltsBus1"
    Private Const RATED_SECONDARY_VOLTS_BUS2 As String = "RatedSecondaryVoltsBus2"
    Private Const RATED_SECONDARY_VOLTS_GEN As String = "RatedSecondaryVoltsGen"
    Private Const RATED_SECONDARY_GROUND_AMPS_GEN As String = "RatedSecondaryGroundAmpsGen"
    Private Const RATED_SECONDARY_GROUND_AMPS_BUS1 As String = "RatedSecondaryGroundAmpsBus1"
    Private Const RATED_SECONDARY_GROUND_AMPS_BUS2 As String = "RatedSecondaryGroundAmpsBus2"

    ''' <summary>
    ''' FilterType values understood by UpdateSetting. A filter row with any other type leaves the
    ''' pass/fail result unchanged.
    ''' </summary>
    Private Const SETTING_EQUAL As String = "SettingEqual"
    Private Const SETTING_MEMBER_OF As String = "SettingMemberOf"
    Private Const SETTING_NOT_EQUAL As String = "SettingNotEqual"

    ''' <summary>
    ''' Settings groups whose UseCustomConversion rows are routed to a dedicated conversion instead
    ''' of plain ratio scaling.
    ''' </summary>
    Private Const _46_SETTING_GROUP As String = "_46"
    Private Const _51_SETTING_GROUP As String = "_51"
    Private Const IG_CONFIG_GROUP As String = "IGConfigSecondary"
#End Region

#Region "Private Members"
    ''' <summary>
    ''' _originalValues is the baseline the next comparison uses. _updatedValues is rebuilt on every
    ''' UpdateDependentControls call.
    ''' </summary>
    Private _originalValues As New List(Of RatedValue)
    Private _updatedValues As New List(Of RatedValue)
    Private _app As IApplication
    ''' <summary>
    ''' Supplies every rated value except CT. Both value lists are filled from it.
    ''' </summary>
    Private _helper As PerUnitConversionHelper
    ''' <summary>
    ''' The same application object, held through the device interface so its CT value can be read.
    ''' </summary>
    Private _plugin As IDGC2020HD
    ''' <summary>
    ''' The next three lists are filled once by LoadFromDatabase and are read-only afterwards.
    ''' </summary>
    Private _groupList As New List(Of RatedDataGroup)
    Private _dependencyList As New List(Of RatedDataSetting)
    Private _filterList As New List(Of RatedDataFilter)
    Private ReadOnly log As TracerX.Logger = TracerX.Logger.GetLogger("Basler.IXSATRO.DGC-2020HD.RatedDataHelper")
#End Region

#Region "Events"
#End Region

#Region "Public Properties"
#End Region

#Region "Public Methods"
    ''' <summary>
    ''' Public contstructor
    ''' </summary>
    ''' <param name="app"></param>
    Public Sub New(app As IApplication)
        _app = app
        _plugin = app
        ' The conversion helper must exist before InitializeRatedValues runs, because that method
        ' reads every rated value except CT through it.
        _helper = New PerUnitConversionHelper(app)
        ' The lists must be loaded first, because every later lookup filters them.
        LoadFromDatabase(app.DatabaseFileNamenPath, _app.DatabaseStrings)
        ' Captures the values in effect when the helper is created. Later edits are measured
        ' against this snapshot.
        InitializeRatedValues(_originalValues)
    End Sub

    ''' <summary>
    ''' Returns True when nothing changed or the affected settings were saved. Returns False when
    ''' the user cancels either dialog or saving throws. On False the baseline is kept, so the next
    ''' call reports the same changes again.
    ''' </summary>
    Public Function UpdateDependentControls(owner As Form) As Boolean
        Dim isOk As Boolean = True
        ' Rereads the current rated values so they can be compared with the baseline, entry by
        ' entry, on the Group key.
        InitializeRatedValues(_updatedValues)
        Dim changeList As IList(Of RatedDataChangeGroup) = New List(Of RatedDataChangeGroup)
        'likely only one of these will change at any given time as you cannot modify FLA directly
        GetChanges(CT, changeList)
        ' Each call appends to changeList, so the order of these calls is the order in which the
        ' change entries are collected.
        GetChanges(RATED_SECONDARY_VOLTS_BUS1, changeList)
        GetChanges(RATED_SECONDARY_VOLTS_BUS2, changeList)
        GetChanges(RATED_SECONDARY_VOLTS_GEN, changeList)
        GetChanges(RATED_VOLTS_BUS1, changeList)
        GetChanges(RATED_VOLTS_BUS2, changeList)
        GetChanges(RATED_VOLTS_GEN, changeList)
        GetChanges(RATED_FREQUENCY, changeList)
        GetChanges(BATTERY_VOLTAGE, changeList)
        GetChanges(RATED_KVA_BUS1, changeList)
        GetChanges(RATED_KVA_BUS2, changeList)
        GetChanges(RATED_KVA_GEN, changeList)
        GetChanges(RATED_PHASE_AMPS_BUS1, changeList)
        GetChanges(RATED_PHASE_AMPS_BUS2, changeList)
        GetChanges(RATED_PHASE_AMPS_GEN, changeList)
        GetChanges(RATED_KVAR_BUS1, changeList)
        GetChanges(RATED_KVAR_BUS2, changeList)
        GetChanges(RATED_KVAR_GEN, changeList)
        GetChanges(RATED_KW_BUS1, changeList)
        GetChanges(RATED_KW_BUS2, changeList)
        GetChanges(RATED_KW_GEN, changeList)
        GetChanges(RATED_RPM, changeList)
        GetChanges(RATED_SECONDARY_PHASE_AMPS_BUS1, changeList)
        GetChanges(RATED_SECONDARY_PHASE_AMPS_BUS2, changeList)
        GetChanges(RATED_SECONDARY_PHASE_AMPS_GEN, changeList)
        GetChanges(RATED_SECONDARY_GROUND_AMPS_BUS1, changeList)
        GetChanges(RATED_SECONDARY_GROUND_AMPS_BUS2, changeList)
        GetChanges(RATED_SECONDARY_GROUND_AMPS_GEN, changeList)
        ' Also returns here when quantities changed but no RatedDataGroup row for them passes the
        ' inclusion check.
        If Not changeList.Count > 0 Then Return isOk

        'At this point we lay out the warning to the user that there are settings that will change.

        isOk = UpdateAffectedSettings(owner, changeList)
        ' Makes the values just accepted the new baseline, so the same change is not offered
        ' again.
        If isOk Then InitializeRatedValues(_originalValues)
        Return isOk
    End Function
#End Region

#Region "Private Methods"
    ''' <summary>
    ''' Every column is converted with CStr, CInt or CBool, so a null cell makes the read throw
    ''' instead of loading an empty value. All three readers share one open database connection.
    ''' </summary>
    Private Sub LoadFromDatabase(databaseNameAndPath As String, databaseStrings As IDatabaseStrings)

        Using maindb = New MainDatabase(databaseNameAndPath)
            _groupList.Clear()
            _dependencyList.Clear()
            With maindb
                Using reader As IDataReader = .ReadData(.ReadAllDataFromTableCommand(DB_RATED_GROUPS_TABLE))
                    While (reader.Read())
                        Dim group As String = CStr(reader("Group"))
                        Dim settingsGroup As String = CStr(reader("SettingsGroup"))
                        Dim filterGroup As String = CStr(reader("FilterGroup"))
                        Dim DescriptionStr As String = CStr(reader("Description"))
                        Dim DescriptionID As Integer = CInt(reader("DescriptionID"))
                        Dim CCField As String = CStr(reader("CCField"))
                        Dim ApplicationField As String = CStr(reader("ApplicationField"))
                        Dim Properties As String = CStr(reader("Properties"))

                        'set the description string from the ml String datase
                        If databaseStrings IsNot Nothing AndAlso DescriptionID >= 0 Then
                            ' A negative DescriptionID keeps the Description text stored in the
                            ' table. Otherwise the localized string replaces it. The resulting
                            ' text later decides which change entries share one dialog line.
                            DescriptionStr = databaseStrings.GetMLString(DescriptionID)
                        End If

                        _groupList.Add(New RatedDataGroup() With {.Group = group,
                                .SettingsGroup = settingsGroup, .FilterGroup = filterGroup, .Description = DescriptionStr, _
                                .DescriptionID = DescriptionID, .CCField = CCField, _
                                .ApplicationField = ApplicationField, .Properties = Properties})
                    End While
                End Using

                Using reader As IDataReader = .ReadData(.ReadAllDataFromTableCommand(DB_RATED_DATA_DEPENDENCY_TABLE))
                    While (reader.Read())
                        Dim settingsGroup As String = CStr(reader("SettingsGroup"))
                        Dim settingName As String = CStr(reader("SettingName"))
                        Dim isGroupSetting As Boolean = CBool(reader("IsGroupSetting"))
                        Dim useCustomConversion As Boolean = CBool(reader("useCustomConversion"))
                        Dim CCField As String = CStr(reader("CCField"))
                        Dim ApplicationField As String = CStr(reader("ApplicationField"))
                        Dim Properties As String = CStr(reader("Properties"))
                        _dependencyList.Add(New RatedDataSetting() With {.SettingsGroup = settingsGroup, _
                                .SettingName = settingName, .IsGroupSetting = isGroupSetting, .UseCustomConversion = useCustomConversion, _
                                .CCField = CCField, .ApplicationField = ApplicationField, .Properties = Properties})
                    End While
                End Using

                Using reader As IDataReader = .ReadData(.ReadAllDataFromTableCommand(DB_RATED_FILTERS_TABLE))
                    While (reader.Read())
                        Dim settingsGroup As String = CStr(reader("SettingsGroup"))
                        Dim filterGroup As String = CStr(reader("FilterGroup"))
                        Dim settingName As String = CStr(reader("SettingName"))
                        Dim filterID As Integer = CInt(reader("FilterID"))
                        Dim filterType As String = CStr(reader("FilterType"))
                        Dim filterLeft As String = CStr(reader("FilterLeft"))
                        Dim filterRight As String = CStr(reader("FilterRight"))
                        Dim CCField As String = CStr(reader("CCField"))
                        Dim ApplicationField As String = CStr(reader("ApplicationField"))
                        Dim Properties As String = CStr(reader("Properties"))
                        _filterList.Add(New RatedDataFilter() With {.SettingsGroup = settingsGroup, _
                                .FilterGroup = filterGroup, .SettingName = settingName, .FilterID = filterID, .FilterType = filterType, _
                                .FilterLeft = filterLeft, .FilterRight = filterRight, .CCField = CCField, _
                                .ApplicationField = ApplicationField, .Properties = Properties})
                    End While
                End Using
            End With
        End Using

    End Sub

    ''' <summary>
    ''' Resolves a setting name to its screen object ID, then fetches that object for the active CC
    ''' data. UpdateSetting uses it to find the setting's limits and display name.
    ''' </summary>
    Private Function GetScreenObjectItem(settingName As String) As ScreenObjectCollection.ScreenObjectItem
        Dim thisObjID As String = _app.Dac.SettingNames(settingName).ObjectId
        Return _app.Dac.ScreenObjects(thisObjID, _app.ActiveCCData)
    End Function

    ''' <summary>
    ''' Keeps a row only when the active CC data is included in the row's CCField and the
    ''' application option passes the row's ApplicationField. The second test is skipped only when
    ''' ignoreAppOption is True. The next two overloads apply the same rule to the other two row
    ''' types.
    ''' </summary>
    Private Function IncludeThisItem(setting As RatedDataHelper.RatedDataFilter, appOption As String, ccData As DeviceCCData, Optional ignoreAppOption As Boolean = False) As Boolean
        If _app.CustomAppRules.CCIsIncludedInCCField(setting.CCField, ccData, "") Then
            If ignoreAppOption OrElse _app.CustomAppRules.ApplicationOptionCheck(appOption, setting.ApplicationField) Then
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If
    End Function

    Private Function IncludeThisItem(setting As RatedDataHelper.RatedDataGroup, appOption As String, ccData As DeviceCCData, Optional ignoreAppOption As Boolean = False) As Boolean
        If _app.CustomAppRules.CCIsIncludedInCCField(setting.CCField, ccData, "") Then
            If ignoreAppOption OrElse _app.CustomAppRules.ApplicationOptionCheck(appOption, setting.ApplicationField) Then
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If
    End Function

    Private Function IncludeThisItem(setting As RatedDataHelper.RatedDataSetting, appOption As String, ccData As DeviceCCData, Optional ignoreAppOption As Boolean = False) As Boolean
        If _app.CustomAppRules.CCIsIncludedInCCField(setting.CCField, ccData, "") Then
            If ignoreAppOption OrElse _app.CustomAppRules.ApplicationOptionCheck(appOption, setting.ApplicationField) Then
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Clears the list and refills it in a fixed order, reading each value live from the plugin or
    ''' helper at call time. Both value lists are built here, so they always hold the same Group
    ''' keys.
    ''' </summary>
    Private Sub InitializeRatedValues(lst As IList(Of RatedValue))
        lst.Clear()
        lst.Add(New RatedValue() With {.Group = CT, .Value = _plugin.CT})
        lst.Add(New RatedValue() With {.Group = RATED_SECONDARY_VOLTS_BUS1, .Value = _helper.RatedSecondaryVolts(IDGC2020HD.SourceConfiguration.Bus1)})
        lst.Add(New RatedValue() With {.Group = RATED_SECONDARY_VOLTS_BUS2, .Value = _helper.RatedSecondaryVolts(IDGC2020HD.SourceConfiguration.Bus2)})
        lst.Add(New RatedValue() With {.Group = RATED_SECONDARY_VOLTS_GEN, .Value = _helper.RatedSecondaryVolts(IDGC2020HD.SourceConfiguration.Generator)})
        lst.Add(New RatedValue() With {.Group = RATED_VOLTS_BUS1, .Value = _helper.RatedVolts(IDGC2020HD.SourceConfiguration.Bus1)})
        lst.Add(New RatedValue() With {.Group = RATED_VOLTS_BUS2, .Value = _helper.RatedVolts(IDGC2020HD.SourceConfiguration.Bus2)})
        lst.Add(New RatedValue() With {.Group = RATED_VOLTS_GEN, .Value = _helper.RatedVolts(IDGC2020HD.SourceConfiguration.Generator)})
        lst.Add(New RatedValue() With {.Group = RATED_FREQUENCY, .Value = _helper.RatedFrequency})
        lst.Add(New RatedValue() With {.Group = RATED_KVA_BUS1, .Value = _helper.RatedKva(IDGC2020HD.SourceConfiguration.Bus1)})
        lst.Add(New RatedValue() With {.Group = RATED_KVA_BUS2, .Value = _helper.RatedKva(IDGC2020HD.SourceConfiguration.Bus2)})
        lst.Add(New RatedValue() With {.Group = RATED_KVA_GEN, .Value = _helper.RatedKva(IDGC2020HD.SourceConfiguration.Generator)})
        lst.Add(New RatedValue() With {.Group = RATED_PHASE_AMPS_BUS1, .Value = _helper.RatedPhaseAmps(IDGC2020HD.SourceConfiguration.Bus1)})
        lst.Add(New RatedValue() With {.Group = RATED_PHASE_AMPS_BUS2, .Value = _helper.RatedPhaseAmps(IDGC2020HD.SourceConfiguration.Bus2)})
        lst.Add(New RatedValue() With {.Group = RATED_PHASE_AMPS_GEN, .Value = _helper.RatedPhaseAmps(IDGC2020HD.SourceConfiguration.Generator)})
        lst.Add(New RatedValue() With {.Group = BATTERY_VOLTAGE, .Value = _helper.BatteryVoltage})
        lst.Add(New RatedValue() With {.Group = RATED_RPM, .Value = _helper.RatedRpm})
        lst.Add(New RatedValue() With {.Group = RATED_KW_BUS1, .Value = _helper.RatedKw(IDGC2020HD.SourceConfiguration.Bus1)})
        lst.Add(New RatedValue() With {.Group = RATED_KW_BUS2, .Value = _helper.RatedKw(IDGC2020HD.SourceConfiguration.Bus2)})
        lst.Add(New RatedValue() With {.Group = RATED_KW_GEN, .Value = _helper.RatedKw(IDGC2020HD.SourceConfiguration.Generator)})
        lst.Add(New RatedValue() With {.Group = RATED_KVAR_BUS1, .Value = _helper.RatedKvar(IDGC2020HD.SourceConfiguration.Bus1)})
        lst.Add(New RatedValue() With {.Group = RATED_KVAR_BUS2, .Value = _helper.RatedKvar(IDGC2020HD.SourceConfiguration.Bus2)})
        lst.Add(New RatedValue() With {.Group = RATED_KVAR_GEN, .Value = _helper.RatedKvar(IDGC2020HD.SourceConfiguration.Generator)})
        lst.Add(New RatedValue() With {.Group = RATED_SECONDARY_PHASE_AMPS_BUS1, .Value = _helper.RatedSecondaryPhaseAmps(IDGC2020HD.SourceConfiguration.Bus1)})
        lst.Add(New RatedValue() With {.Group = RATED_SECONDARY_PHASE_AMPS_BUS2, .Value = _helper.RatedSecondaryPhaseAmps(IDGC2020HD.SourceConfiguration.Bus2)})
        lst.Add(New RatedValue() With {.Group = RATED_SECONDARY_PHASE_AMPS_GEN, .Value = _helper.RatedSecondaryPhaseAmps(IDGC2020HD.SourceConfiguration.Generator)})
        lst.Add(New RatedValue() With {.Group = RATED_SECONDARY_GROUND_AMPS_BUS1, .Value = _helper.RatedSecondaryGroundAmps(IDGC2020HD.SourceConfiguration.Bus1)})
        lst.Add(New RatedValue() With {.Group = RATED_SECONDARY_GROUND_AMPS_BUS2, .Value = _helper.RatedSecondaryGroundAmps(IDGC2020HD.SourceConfiguration.Bus2)})
        lst.Add(New RatedValue() With {.Group = RATED_SECONDARY_GROUND_AMPS_GEN, .Value = _helper.RatedSecondaryGroundAmps(IDGC2020HD.SourceConfiguration.Generator)})
    End Sub

    Private Sub GetChanges(group As String, ByRef changeList As IList(Of RatedDataChangeGroup))
        ' Both queries are deferred and run when iterated below. In the second query And is not
        ' short-circuiting, so IncludeThisItem runs for every group row, not only rows for this
        ' quantity.
        Dim originalValues = From item In _originalValues Where item.Group = group Select item
        Dim dependencies = From item In _groupList Where IncludeThisItem(item, _app.ApplicationOption, _app.ActiveCCData) And item.Group = group Select item

        For Each originalValue As RatedValue In originalValues
            ' Both lists come from InitializeRatedValues, so one match is expected. The Nothing
            ' check only guards a missing key.
            Dim newValue As RatedValue = (From value In _updatedValues Where value.Group = group Select value).FirstOrDefault
            If newValue IsNot Nothing Then
                'if we have unequal values, then we figure out which device setting groups need to change
                If Not newValue.Value.Equals(originalValue.Value) Then
                    'generate the list of changes
                    For Each setting In dependencies
                        changeList.Add(New RatedDataChangeGroup() With {.Description = setting.Description, .SettingGroup = setting.SettingsGroup, _
                                                                        .FilterGroup = setting.FilterGroup, .OriginalValue = originalValue, .NewValue = newValue})
                    Next
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Updates affected settings 
    ''' </summary>
    ''' <param name="owner"></param>
    ''' <param name="changeList"></param>
    ''' <returns>true if we saved the settings.  False if not</returns>
    ''' <remarks></remarks>
    Private Function UpdateAffectedSettings(owner As Form, changeList As IList(Of RatedDataChangeGroup)) As Boolean
        ' Starts True so that an empty checklist, or an OK with nothing to scale, still counts as
        ' success.
        Dim result As Boolean = True
        Using log.VerboseCall
            Dim listOfChangeLists As New List(Of CheckedListBoxItem)
            ' Buckets change entries by Description. For example, two group rows both described
            ' "Overcurrent" become one checklist line whose value is a list holding both entries.
            Dim tempList As New Dictionary(Of String, IList(Of RatedDataChangeGroup))
            For Each listItem In changeList
                Dim tmep2 As IList(Of RatedDataChangeGroup) = Nothing
                If tempList.TryGetValue(listItem.Description, tmep2) Then
                    tmep2.Add(listItem)
                    tempList(listItem.Description) = tmep2
                Else
                    tmep2 = New List(Of RatedDataChangeGroup)
                    tmep2.Add(listItem)
                    tempList.Add(listItem.Description, tmep2)
                End If
            Next
            'assign the lists to the form.
            For Each listItem In tempList
                ' The bucket list rides along as the item's Value and is recovered by TryCast
                ' after the dialog closes.
                listOfChangeLists.Add(New CheckedListBoxItem() With {.Description = listItem.Key, .Value = listItem.Value})
            Next
            tempList.Clear()
            ' Collects the computed values from every checked line. They are held here and only
            ' written to the device after the warning step.
            Dim settingItemList As New List(Of SettingItem)
            'populate and show dialog.
            If listOfChangeLists.Count > 0 Then
                'set the caption on the dialog
                Dim caption As String = ml_string(11421, "The following settings are affected.  Checked items will be automatically updated.  Please verify these settings are still acceptable.")
                Using dlg As New SettingChangeDialog() With {.Caption = caption}
                    dlg.AddItems(listOfChangeLists, True)
                    ' Any result other than OK cancels the whole update and leaves all settings
                    ' untouched.
                    If dlg.ShowDialog(owner) = Windows.Forms.DialogResult.OK Then
                        'need a list of settings to update, then call update.
                        For Each selectionList As CheckedListBoxItem In dlg.GetCheckedItems()
                            Dim tempRatedDataChange As IList(Of RatedDataChangeGroup) = TryCast(selectionList.Value, IList(Of RatedDataChangeGroup))
                            If tempRatedDataChange IsNot Nothing Then
                                For Each listItem In tempRatedDataChange
                                    ' A zero baseline is skipped to avoid dividing by zero.
                                    ' Otherwise, 480 to 600 gives an adjustment factor of 1.25 for
                                    ' every setting in that group.
                                    If listItem.OriginalValue.Value <> 0 Then
                                        Dim adjustmentFactor As Double = listItem.NewValue.Value / listItem.OriginalValue.Value
                                        Dim settingGroup = listItem.SettingGroup
                                        ' All dependency rows of the affected settings group that
                                        ' apply to the current CC data and application option.
                                        Dim dependencies = From item In _dependencyList Where IncludeThisItem(item, _app.ApplicationOption, _app.ActiveCCData) And item.SettingsGroup = settingGroup Select item
                                        For Each setting In dependencies
                                            'if this is a group setting, we need to loop through the # of group settings and adjust each one if necessary
                                            If setting.IsGroupSetting Then
                                                ' A group setting exists once per setting group.
                                                ' UpdateSetting is called with indexes 0 to
                                                ' NUM_SETTING_GROUPS-1, and each index replaces the
                                                ' "#" in the name.
                                                For i As Integer = 0 To _app.NUM_SETTING_GROUPS - 1
                                                    Dim returnedSetting = UpdateSetting(setting, listItem, adjustmentFactor, i)
                                                    If returnedSetting IsNot Nothing Then settingItemList.Add(returnedSetting)
                                                Next
                                            Else
                                                ' A setting can be listed more than once if several
                                                ' checked lines reach it. Each copy is scaled from
                                                ' the same unsaved device value, so the factors do
                                                ' not compound.
                                                Dim returnedSetting = UpdateSetting(setting, listItem, adjustmentFactor)
                                                If returnedSetting IsNot Nothing Then settingItemList.Add(returnedSetting)
                                            End If
                                        Next
                                    End If
                                Next
                            End If
                        Next
                        'got to the end of loading the settings, save it all
                    Else
                        result = False
                    End If
                End Using
            End If
            'go ahead and save the settings
            If result AndAlso settingItemList.Count > 0 Then
                ' Only the warning and save steps are inside this Try. An exception raised while
                ' computing the settings above propagates to the caller.
                Try
                    'save the new settings here
                    Dim settingsWithWarnings As String = String.Join(Environment.NewLine, (From setting As SettingItem In settingItemList Where Not String.IsNullOrWhiteSpace(setting.WarningMessage) Select setting.WarningMessage).ToArray())

                    If Not String.IsNullOrWhiteSpace(settingsWithWarnings) Then
                        Dim caption2 As String = ml_string(11692, "The following settings will be limited to their Minimum or Maximum value.  Please verify these settings are still acceptable.")
                        Dim title As String = ml_string(11693, "Setting warnings")
                        ' Choosing anything but OK here discards every computed setting, not only
                        ' the limited ones.
                        If CustomMessageBoxController.ShowMessage(owner, caption2, settingsWithWarnings, title, _
                                                                  MessageBoxButtons.OKCancel, MessageBoxIcon.Warning, _
                                                                  False, True) <> Windows.Forms.DialogResult.OK Then
                            result = False
                        End If
                    End If

                    If result Then
                        For Each setting As SettingItem In settingItemList
                            ' Saves in collection order. If a save throws partway, the settings
                            ' already written stay written while the method reports False.
                            _app.SaveSetting(setting.Name, setting.Data)
                        Next
                    End If
                Catch ex As Exception
                    log.Error(ex)
                    result = False
                End Try
            End If
        End Using
        Return result
    End Function

    ''' <summary>
    ''' Returns Nothing when the current value is zero, a filter fails, or a custom-conversion row
    ''' belongs to none of the handled groups. Otherwise returns the name and text to save, plus any
    ''' clamp warning.
    ''' </summary>
    Private Function UpdateSetting(setting As RatedDataSetting, group As RatedDataChangeGroup, adjustmentFactor As Double, Optional groupNumber As Integer = 0) As SettingItem
        Dim result As SettingItem = Nothing
        ' The raw name, still containing "#", is kept because filter rows are matched against it
        ' rather than against the expanded name.
        Dim settingName2 = setting.SettingName
        ' For a setting that is not a group setting, groupNumber defaults to 0, so any "#" still
        ' becomes "0".
        Dim settingName As String = setting.SettingName.Replace("#", groupNumber.ToString)
        Dim settingsGroup = setting.SettingsGroup
        Dim filterGroup = group.FilterGroup
        ' The stored setting text must convert to Double, or this call throws.
        Dim value As Double = CDbl(_app.GetSettingValue(settingName))
        ' A zero value is left alone, whether or not custom conversion would apply. Scaling it
        ' would give zero anyway.
        If value <> 0 Then
            'get value and verifiy it meets our filter criteria
            Dim filters = From item In _filterList Where IncludeThisItem(item, _app.ApplicationOption, _app.ActiveCCData) And item.SettingsGroup = settingsGroup _
                               And item.FilterGroup = filterGroup And item.SettingName = settingName2 Order By item.FilterID Select item

            'check if we need to do a custom conversion
            If setting.UseCustomConversion Then
                'this should be only setting 51, setting 46 or ig config settings.
                '  currently load this ot common code so it is readily available for other devices
                If setting.SettingsGroup.Equals(_51_SETTING_GROUP) OrElse setting.SettingsGroup.Equals(_46_SETTING_GROUP) Then
                    ' The 51 and 46 groups hand the original and new rated values, the filters and
                    ' the group index to _51Controller. Its SettingItem is returned as is, without
                    ' the clamping below.
                    result = _51Controller.DoCustomConversion(_app, setting, group.OriginalValue, group.NewValue, filters, groupNumber)
                ElseIf setting.SettingsGroup.Equals(IG_CONFIG_GROUP) Then
                    'this should be only the ig settings
                    result = CustomIGConfigConversion(setting, group.OriginalValue, group.NewValue, filters, groupNumber)
                End If
            Else
                'First, we do filtering by checking if the SettingName has app filters or % filters
                Dim passedFilters As Boolean = True
                ' Filters run in FilterID order and all must pass. The first failure stops the
                ' loop, and an unknown FilterType keeps the result from the earlier filters.
                For Each item In filters
                    Select Case item.FilterType
                        Case SETTING_NOT_EQUAL
                            ' Compares the setting's text value with FilterRight as strings, so
                            ' "60" and "60.0" count as different.
                            passedFilters = Not (_app.GetSettingValue(item.FilterLeft.Replace("#", groupNumber.ToString)).Equals(item.FilterRight))
                        Case SETTING_EQUAL
                            passedFilters = _app.GetSettingValue(item.FilterLeft.Replace("#", groupNumber.ToString)).Equals(item.FilterRight)
                        Case SETTING_MEMBER_OF
                            Dim value2 As String = _app.GetSettingValue(item.FilterLeft.Replace("#", groupNumber.ToString))
                            ' FilterRight is a comma list split without trimming. For example,
                            ' "1,2,3" matches a value of "2", but "1, 2" would not match "2"
                            ' because of the space.
                            passedFilters = (From filterValue In item.FilterRight.Split(","c) Where filterValue = value2 Select filterValue).ToArray.Length > 0
                        Case Else '  no action needed.
                    End Select
                    If Not passedFilters Then Exit For
                Next
                'exit if we did not pass the filters.
                If passedFilters Then
                    ' Plain ratio scaling. A value of 10 with factor 1.25 becomes 12.5.
                    Dim newSetting As Double = value * adjustmentFactor
                    Dim warningMessage As String = String.Empty
                    Dim settingObject = GetScreenObjectItem(settingName)
                    ' Limits apply only when the screen object and its element attribute for the
                    ' current configuration exist. Otherwise the scaled value is used unclamped.
                    If settingObject IsNot Nothing AndAlso settingObject.ElementAttribute(_app.GetConfigurationMembership(settingName, settingObject.ElementAttributeName)) IsNot Nothing Then
                        Dim elementAttr As ElementAttribute = settingObject.ElementAttribute(_app.GetConfigurationMembership(settingName, settingObject.ElementAttributeName))
                        Dim settingDescription As String = _app.Dac.ScreenObjects.GetUserSettingName(settingName)
                        'elementAttr has limit checks.  Adjust newSetting to match the limit if needed.
                        If elementAttr.Maximum.HasValue AndAlso newSetting > elementAttr.Maximum Then
                            newSetting = elementAttr.Maximum
                            warningMessage = String.Format(ml_string(11484, "{0} has been limited to its Maximum value of {1}"), settingDescription, newSetting)
                        End If
                        If elementAttr.Minimum.HasValue AndAlso newSetting < elementAttr.Minimum Then
                            newSetting = elementAttr.Minimum
                            warningMessage = String.Format(ml_string(11485, "{0} has been limited to its Minimum value of {1}"), settingDescription, newSetting)
                        End If
                    End If
                    ' CStr formats the Double with the current culture. WarningMessage stays empty
                    ' when no clamp happened.
                    result = New SettingItem() With {.Name = settingName, .Data = CStr(newSetting), .WarningMessage = warningMessage}
                    log.VerboseFormat("{0}: old Value = {1}.  newValue= {2},  adjustment = {3}", settingName, _
                                      value, newSetting, adjustmentFactor)
                End If

            End If

        End If

        Return result
    End Function

    ''' <summary>
    ''' Returns the new rated value itself as the setting data, with "#" in the name replaced by the
    ''' group index. No ratio scaling, filtering or limit check happens on this path.
    ''' </summary>
    Private Function CustomIGConfigConversion(setting As RatedDataSetting, origValue As RatedValue, newValue As RatedValue, _
                                              filters As IEnumerable(Of RatedDataFilter), Optional groupNumber As Integer = 0) As SettingItem
        'there are NUM_SETTING_GROUPS copies of each of these settings
        Dim settingName As String = setting.SettingName.Replace("#", groupNumber.ToString)

        Return New SettingItem() With {.Name = settingName, .Data = CStr(newValue.Value)}
    End Function


    ''' <summary>
    ''' One entry per changed rated quantity and matching RatedDataGroup row. It carries the
    ''' settings and filter groups to rescale and the old and new values that set the factor.
    ''' </summary>
    Friend Class RatedDataChangeGroup
        Property Description As String
        Property SettingGroup As String
        Property FilterGroup As String
        Property OriginalValue As RatedValue
        Property NewValue As RatedValue
    End Class

    ''' <summary>
    ''' A rated quantity keyed by one of the constant names above, with its value at the time it was
    ''' read.
    ''' </summary>
    Friend Class RatedValue
        Property Group As String
        Property Value As Double
    End Class

    ''' <summary>
    ''' A pending write to the device. WarningMessage is set only when the value was clamped, and
    ''' the save step treats a null or blank message as no warning.
    ''' </summary>
    Friend Class SettingItem
        Property Name As String
        Property Data As String
        Property WarningMessage As String
    End Class

#End Region


#Region "Event Response Methods"
#End Region

#Region "Event Methods"
#End Region

#Region "Delegates"
#End Region

#Region "Property_Changed Methods"
#End Region

#Region "Structures"
    ''' <summary>
    ''' A condition row: FilterLeft names the setting to test, possibly with "#", and FilterRight
    ''' holds the text it is compared with. Rows apply only to the matching settings group, filter
    ''' group and raw setting name.
    ''' </summary>
    Public Structure RatedDataFilter
        Public SettingsGroup As String
        Public FilterGroup As String
        Public SettingName As String
        Public FilterID As Integer
        Public FilterType As String
        Public FilterLeft As String
        Public FilterRight As String
        Public ApplicationField As String
        Public CCField As String
        Public Properties As String
    End Structure
    ''' <summary>
    ''' Links a rated quantity (Group) to a settings group to rescale and the filter group used to
    ''' screen its settings. Description is both the dialog text and the grouping key.
    ''' </summary>
    Public Structure RatedDataGroup
        Public Group As String
        Public SettingsGroup As String
        Public FilterGroup As String
        Public Description As String
        Public DescriptionID As Integer
        Public ApplicationField As String
        Public CCField As String
        Public Properties As String
    End Structure
    'dependency structure without the properties of None or Custom since we do not support this here.
    Public Structure RatedDataSetting
        Public SettingsGroup As String
        ''' <summary>
        ''' May contain "#", which is replaced by a setting group index before the value is read or
        ''' saved.
        ''' </summary>
        Public SettingName As String
        Public IsGroupSetting As Boolean
        ''' <summary>
        ''' When True, the value is routed to the custom conversions for the 51, 46 or IG
        ''' configuration groups instead of ratio scaling.
        ''' </summary>
        Public UseCustomConversion As Boolean
        Public ApplicationField As String
        Public CCField As String
        Public Properties As String
    End Structure
#End Region

End Class
