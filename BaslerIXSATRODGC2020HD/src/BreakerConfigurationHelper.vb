' Keeps alarm-configuration and analog-parameter settings valid when the system breaker
' configuration switches to or from a tie breaker. UpdateDependentControls first loads the default
' entry of each list mapping. CheckSettingGroup then walks every active list or integer control
' bound to the source mapping and passes each setting that clears a per-family filter delegate to
' CheckSetting. CheckSetting queues a change whenever the current value is missing from the target
' mapping, using that mapping's default as the replacement. All queued changes go to the user in
' one Yes/No prompt and are saved only on Yes.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary
Imports System.Windows.Forms
Imports Basler.TracerX
Imports Basler.Utilities

Public Class BreakerConfigurationHelper
    ''' <summary>
    ''' One pending edit: the raw stored values used for saving, and the display descriptions used
    ''' in the prompt. Entries in _defaultValues fill in only the New fields.
    ''' </summary>
    Private Class SettingChangeInfo
        Public Property SettingName As String
        Public Property OldValue As String
        Public Property OldValueString As String
        Public Property NewValue As String
        Public Property NewValueString As String
    End Class
    Public Enum ChangeDirection
        FromTieBreaker
        ToTieBreaker
    End Enum

    ''' <summary>
    ''' Each full mapping pairs with a reduced one used under a tie breaker; the direction decides
    ''' which is the source and which is the target.
    ''' </summary>
    Private Const ALARM_CONFIG_BASE = "AlarmConfig"
    Private Const ALARM_CONFIG_FILTERED = "AlarmConfigNoSoftAlarms"
    Private Const ANALOG_PARMS_BASE = "AnalogParms"
    Private Const ANALOG_PARMS_FILTERED = "AnalogParmsTieBkr"

    ''' <summary>
    ''' Filter run before CheckSetting; returning False leaves that setting untouched.
    ''' </summary>
    Private Delegate Function CheckThisSettingDel(ByVal settingName As String, ByVal direction As ChangeDirection) As Boolean

    Private _app As IApplication
    ''' <summary>
    ''' Cleared at the start of every UpdateDependentControls call, so only changes from the current
    ''' pass are offered and saved.
    ''' </summary>
    Private _changeList As New List(Of SettingChangeInfo)
    ''' <summary>
    ''' Keyed by mapping name and indexed with the target map in CheckSetting, so
    ''' InitializeDefaultValues must run first or the lookup throws KeyNotFoundException.
    ''' </summary>
    Private _defaultValues As New Dictionary(Of String, SettingChangeInfo)
    Private _defaultAlarmConfig As SettingChangeInfo
    Private _defaultAnalogParm As SettingChangeInfo
    Private _plugin As IDGC2020HD
    Private ReadOnly log As Logger = Logger.GetLogger("Basler.IXSATRO.DGC-2020HD.BreakerConfigurationHelper")

    Public Sub New(ByVal app As IApplication)
        MyBase.New()
        _app = app
        ' Throws InvalidCastException if the application does not also implement IDGC2020HD.
        _plugin = DirectCast(app, IDGC2020HD)
    End Sub

    ''' <summary>
    ''' Returns True when nothing needed changing, or when the user accepted and the changes were
    ''' saved. Returns False only when the user declined, and then no setting is written.
    ''' </summary>
    Public Function UpdateDependentControls(ByVal owner As Form, ByVal direction As ChangeDirection) As Boolean
        Using log.VerboseCall()
            Dim result As Boolean = True
            _changeList.Clear()
            ' Defaults are re-read on every call so they follow the current mapping tables and
            ' language strings.
            InitializeDefaultValues()

            ' Check control settings.
            If direction = BreakerConfigurationHelper.ChangeDirection.FromTieBreaker Then
                ' Going FROM a tie breaker
                CheckSettingGroup(ALARM_CONFIG_FILTERED, ALARM_CONFIG_BASE, direction, AddressOf CheckThisAlarmConfigSetting)
                ' Source and target swap with the direction: when leaving a tie breaker, controls
                ' bound to the reduced mappings are checked against the full ones.
                CheckSettingGroup(ANALOG_PARMS_FILTERED, ANALOG_PARMS_BASE, direction, AddressOf CheckThisAnalogParmSetting)
            Else
                ' Going TO a tie breaker
                CheckSettingGroup(ALARM_CONFIG_BASE, ALARM_CONFIG_FILTERED, direction, AddressOf CheckThisAlarmConfigSetting)
                ' When entering a tie breaker, the values that get queued are those the full
                ' mapping allows but the reduced one does not list.
                CheckSettingGroup(ANALOG_PARMS_BASE, ANALOG_PARMS_FILTERED, direction, AddressOf CheckThisAnalogParmSetting)
            End If

            If _changeList.Count > 0 Then
                Dim sb As New System.Text.StringBuilder

                For Each entry As SettingChangeInfo In _changeList
                    Dim FROM As String = ml_string(13339, "From")
                    Dim TO_ As String = ml_string(13340, "To:")
                    ' Each line reads like: Name:  From "old description".  To: "new description".
                    sb.AppendLine(String.Format("{0}:  {1} ""{2}"".  {3} ""{4}""", entry.SettingName, FROM, entry.OldValueString, TO_, entry.NewValueString))
                Next

                Dim message As String = ml_string(13341, "Changing the breaker configuration affects the following settings.  Are these changes acceptable?")
                Dim caption As String = ml_string(13342, "System Breaker Configuration Changed")
                ' The change lines go in the message box's detail text; only a Yes answer counts
                ' as acceptance.
                Dim yes As Boolean = (CustomMessageBoxController.ShowMessage(owner, message, sb.ToString(), caption, MessageBoxButtons.YesNo, MessageBoxIcon.Warning, False, True) = DialogResult.Yes)

                If yes Then
                    ' Set values that changed
                    For Each entry As SettingChangeInfo In _changeList
                        ' Writes the raw enum value, not the display description.
                        _app.SaveSetting(entry.SettingName, entry.NewValue)
                    Next
                Else
                    result = False
                End If
            End If

            Return result
        End Using ' log.VerboseCall()
    End Function

    Private Sub CheckSetting(ByVal settingName As String, ByVal fromMapName As String, ByVal toMapName As String)
        ' The value is compared as a string against EnumValue, so it must match the mapping text
        ' exactly.
        Dim currentValue As String = _app.GetSettingValue(settingName)

        ' See if setting value needs to change
        Dim matchingMappings = (From mapping In _app.Dac.ScreenObjects.ListMappings
                                Where ((mapping.Name = toMapName) And (mapping.EnumValue = currentValue))
                                Select mapping)

        ' Example: a current value "5" with no toMapName entry whose EnumValue is "5" is replaced
        ' by the target map's lowest-SortOrder value, and a value already in the target map is
        ' left alone. OldValueString comes from the source map and is Nothing if the value is not
        ' listed there either.
        If (matchingMappings.Any() = False) Then
            ' Need to change the value
            Dim scc As New SettingChangeInfo With {.SettingName = settingName, _
                                                   .OldValue = currentValue, _
                                                   .OldValueString = GetMapDescription(fromMapName, currentValue), _
                                                   .NewValue = _defaultValues(toMapName).NewValue, _
                                                   .NewValueString = _defaultValues(toMapName).NewValueString}
            _changeList.Add(scc)
        End If
    End Sub

    Private Sub CheckSettingGroup(ByVal fromMapName As String, ByVal toMapName As String, direction As ChangeDirection, ByVal checkSettingDel As CheckThisSettingDel)
        Using log.VerboseCall()
            ' Only controls bound to the source mapping, included in the active configuration
            ' data, and of list or integer type take part.
            Dim pagesToCheck = From obj In _app.Dac.ScreenObjects.ObjectDefinitions.Values
                               Where ((obj.ListMapping = fromMapName) AndAlso _app.CustomAppRules.CCIsIncludedInCCField(obj.CCField, _app.ActiveCCData()) AndAlso ((obj.ObjectType = ScreenObjectCollection.ScreenObjectType.ListControl) OrElse (obj.ObjectType = ScreenObjectCollection.ScreenObjectType.IntegerControl)))
                               Select obj

            For Each objdef In pagesToCheck
                ' A group object holds one comma-separated key per setting group in SettingKey.
                Dim isGrp As Boolean = ScreenObjectCollection.IsGroupSetting(objdef.SettingKey, objdef.ObjectType)
                If (isGrp) Then
                    ' This object represents a group of settings
                    Dim keys() As String = objdef.SettingKey.Split(","c)
                    ' Reads keys(0) through keys(NUM_SETTING_GROUPS - 1), so SettingKey must hold
                    ' at least that many keys. Each resolved name is filtered and checked on its
                    ' own.
                    For group As Integer = 0 To _app.NUM_SETTING_GROUPS - 1
                        Dim settingName As String = _app.GetSettingName(keys(group))
                        If (checkSettingDel(settingName, direction) = True) Then
                            CheckSetting(settingName, fromMapName, toMapName)
                        End If
                    Next
                Else
                    ' This object represents a single setting
                    If (checkSettingDel(objdef.SettingName, direction) = True) Then
                        CheckSetting(objdef.SettingName, fromMapName, toMapName)
                    End If
                End If
            Next ' For each obj in pages
        End Using ' log.VerboseCall()
    End Sub

    ''' <summary>
    ''' Returns the localized text when DescriptionID is non-negative, otherwise the stored
    ''' Description, and Nothing when the map has no entry for the value.
    ''' </summary>
    Private Function GetMapDescription(ByVal mapName As String, ByVal value As String) As String
        Dim description = (From mapping In _app.Dac.ScreenObjects.ListMappings
                           Where ((mapping.Name = mapName) And (mapping.EnumValue = value))
                           Select If(mapping.DescriptionID >= 0, _app.DatabaseStrings.GetMLString(mapping.DescriptionID), mapping.Description)).FirstOrDefault
        Return description
    End Function


    ''' <summary>
    ''' The entry with the lowest SortOrder becomes the map's default. If the map has no entries,
    ''' defVal is Nothing and reading its properties throws.
    ''' </summary>
    Private Sub AddDefaultValue(ByVal mapName As String)
        Dim defVal = (From mapping In _app.Dac.ScreenObjects.ListMappings
                      Where mapping.Name = mapName
                      Order By mapping.SortOrder
                      Select mapping).FirstOrDefault
        _defaultValues(mapName) = New SettingChangeInfo With {.NewValue = defVal.EnumValue, _
                                                              .NewValueString = If(defVal.DescriptionID >= 0, _app.DatabaseStrings.GetMLString(defVal.DescriptionID), defVal.Description)}
    End Sub

    ''' <summary>
    ''' All four mappings are loaded because either direction may use any of them as its target.
    ''' </summary>
    Private Sub InitializeDefaultValues()
        AddDefaultValue(ALARM_CONFIG_BASE)
        AddDefaultValue(ALARM_CONFIG_FILTERED)
        AddDefaultValue(ANALOG_PARMS_BASE)
        AddDefaultValue(ANALOG_PARMS_FILTERED)
    End Sub

    Private Function CheckThisAlarmConfigSetting(ByVal settingName As String, ByVal direction As ChangeDirection) As Boolean
        ' Only the text before the first dot is compared, so "lsOutput.1" and "lsOutput" give the
        ' same answer. The listed base names return False so those alarm settings keep their
        ' values, whichever direction is used.
        Dim result As Boolean = True

        ' Check for special cases
        '   Compare base name
        Select Case settingName.Split("."c)(0)
          Case "avrOutput", "govOutput", "lsOutput"
              result = False
          Case "CoolantTempSF", "FuelLeakDetect", "FuelLevelSF", "LowCoolantLevel", "OilPressureSF", "VoltageSensingSF"
              result = False
        End Select

        Return result
    End Function

    ''' <summary>
    ''' Excludes fewer names than the alarm filter: lsOutput and the sensor names are still checked
    ''' against the analog-parameter mappings. Example: "avrOutput.2" splits to "avrOutput" and
    ''' returns False.
    ''' </summary>
    Private Function CheckThisAnalogParmSetting(ByVal settingName As String, ByVal direction As ChangeDirection) As Boolean
        Dim result As Boolean = True

        ' Check for special cases
        '   Compare base name
        Select Case settingName.Split("."c)(0)
          Case "avrOutput", "govOutput"
              result = False
        End Select

        Return result
    End Function
End Class
