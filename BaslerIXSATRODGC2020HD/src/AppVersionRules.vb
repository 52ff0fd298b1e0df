' Migrates DGC-2020HD settings between control code (CC) versions. AddRules registers one entry
' per setting key, and each entry names a callback with the shared signature (key, ByRef from,
' ByRef to, default, isComboBox, configurationMembership). Four of the callbacks compare the
' device's active CC version with App.PreviousCCData. They copy or remap a stored value with
' SaveSettingByKey only when the version crosses a threshold, then pass the possibly replaced
' default on to CheckAndSetValue. The other callbacks rewrite style number characters, fill blank
' menu labels, or resize binary point masks to a length derived from GetMaxBPI.
' GetCompatibleLogicCCValue is a separate lookup from an active CC version to a compatible logic
' CC value.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.DataLibrary.SettingsCollection
Imports Basler.TracerX

Public Class AppVersionRules
    Inherits BaseVersionRules

    ''' <summary>
    ''' The same application object as the inherited App, cast to the device interface.
    ''' </summary>
    Private ReadOnly _plugin As IDGC2020HD
    Private ReadOnly log As Logger = Logger.GetLogger("Basler.IXSATRO.DGC-2020HD.AppVersionRules")

    ''' <summary>
    ''' Constructor.
    ''' </summary>
    ''' <param name="app"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal app As IApplication)
        MyBase.New(app)
        ' DirectCast throws InvalidCastException if the application passed in does not implement
        ' IDGC2020HD, so this class can only be built for this device's application.
        _plugin = DirectCast(app, IDGC2020HD)
    End Sub

    ''' <summary>
    ''' Pure lookup with no side effects. For example, 4 returns 3 and 6 returns 4, while 7 returns
    ''' 5 through Case Else.
    ''' </summary>
    Public Function GetCompatibleLogicCCValue(activeCCVersion As Integer) As Integer
        Dim compatibleLogicCCValue As Integer

        Select Case activeCCVersion

            Case 1, 2
                compatibleLogicCCValue = 1
            Case 3
                compatibleLogicCCValue = 2
            Case 4, 5
                compatibleLogicCCValue = 3
            Case 6
                compatibleLogicCCValue = 4
            ' Case Else catches every value not listed above, including 0 and negative numbers, so
            ' they also return 5.
            Case Else
                compatibleLogicCCValue = 5
        End Select

        Return compatibleLogicCCValue

    End Function

    ''' <summary>
    ''' Each key is added with SortedList.Add, which throws ArgumentException on a duplicate key, so
    ''' a setting key can appear only once here.
    ''' </summary>
    Protected Overrides Sub AddRules(ByVal changeSettings As System.Collections.Generic.SortedList(Of String, BaseVersionRules.CCVersionChangeSettings))

        ' Plain rules like this one use the inherited CheckAndSetValue directly. Entries built
        ' with Function() False use a callback that never reports a change.
        changeSettings.Add("401600007", New CCVersionChangeSettings("401600007", "5", AddressOf CheckAndSetValue, "", False, ""))    'Terminal comms baud rate

        changeSettings.Add("600060034", New CCVersionChangeSettings("600060034", "0", Function() False, "", False, "")) 'IntelliVerse&CPR Password Timeout. Added V5 should always be 0.

        changeSettings.Add("600230000", New CCVersionChangeSettings("600230000", "0", AddressOf CheckStyleNumber, "", False, "")) 'Style Number.  

        changeSettings.Add("507000103", New CCVersionChangeSettings("507000103", "0", Function() False, "", False, "")) 'Bus2 Voltage Source. Added V3 should always be 0.

        'New ML strings where their DictionaryInfo AutoGenNames are the settings names,
        'and their ML strings are less than the equivalent pre-existing settings ML strings.
        changeSettings.Add("600330001", New CCVersionChangeSettings("600330001", "Bus 1", AddressOf CheckProgrammableMenuLabels, "", False, "") With {.FullDescription = MLString.ml_string(11491, "Bus 1 Label")})
        changeSettings.Add("600330002", New CCVersionChangeSettings("600330002", "Bus 2", AddressOf CheckProgrammableMenuLabels, "", False, "") With {.FullDescription = MLString.ml_string(11492, "Bus 2 Label")})
        changeSettings.Add("600330000", New CCVersionChangeSettings("600330000", "Gen", AddressOf CheckProgrammableMenuLabels, "", False, "") With {.FullDescription = MLString.ml_string(11493, "Generator Label")})

        changeSettings.Add("600810034", New CCVersionChangeSettings("600810034", "5", AddressOf UpdateRestTimeSetting, "", False, "") With {.FullDescription = MLString.ml_string(13334, "Cycle Rest Time")})

        'Add New Mains Fail Max Return Time
        changeSettings.Add("600870424", New CCVersionChangeSettings("600870424", "30", AddressOf UpdateMaxReturnTimeSetting, "", False, "") With {.FullDescription = MLString.ml_string(13335, "Mains Fail Max Return Time")})

        'Synchronizer 
        changeSettings.Add("600870019", New CCVersionChangeSettings("600870019", "0", AddressOf UpdateSynchronizerSettings, String.Format("{0}: {1}", MLString.ml_string(13337, "Synchronizer Sync Check Settings"), MLString.ml_string(873, "Sync Type")), True, ""))
        changeSettings.Add("600870020", New CCVersionChangeSettings("600870020", "0.3", AddressOf UpdateSynchronizerSettings, "", False, "") With {.FullDescription = String.Format("{0}: {1}", MLString.ml_string(13337, "Synchronizer Sync Check Settings"), MLString.ml_string(696, "Slip Frequency"))})
        changeSettings.Add("600870018", New CCVersionChangeSettings("600870018", "2", AddressOf UpdateSynchronizerSettings, "", False, "") With {.FullDescription = String.Format("{0}: {1}", MLString.ml_string(13337, "Synchronizer Sync Check Settings"), MLString.ml_string(4817, "Voltage Window"))})
        changeSettings.Add("600870022", New CCVersionChangeSettings("600870022", "10", AddressOf UpdateSynchronizerSettings, "", False, "") With {.FullDescription = String.Format("{0}: {1}", MLString.ml_string(13337, "Synchronizer Sync Check Settings"), MLString.ml_string(800, "Breaker Closing Angle"))})
        changeSettings.Add("600870021", New CCVersionChangeSettings("600870021", "0", AddressOf UpdateSynchronizerSettings, "", False, "") With {.FullDescription = String.Format("{0}: {1}", MLString.ml_string(13337, "Synchronizer Sync Check Settings"), MLString.ml_string(276, "Fgen > Fbus"))})
        changeSettings.Add("600870017", New CCVersionChangeSettings("600870017", "0", AddressOf UpdateSynchronizerSettings, "", False, "") With {.FullDescription = String.Format("{0}: {1}", MLString.ml_string(13337, "Synchronizer Sync Check Settings"), MLString.ml_string(275, "Vgen > Vbus"))})
        changeSettings.Add("600870024", New CCVersionChangeSettings("600870024", "100", AddressOf UpdateSynchronizerSettings, "", False, "") With {.FullDescription = String.Format("{0}: {1}", MLString.ml_string(13337, "Synchronizer Sync Check Settings"), MLString.ml_string(482, "Activation Delay"))})
        changeSettings.Add("600870023", New CCVersionChangeSettings("600870023", "5000", AddressOf UpdateSynchronizerSettings, "", False, "") With {.FullDescription = String.Format("{0}: {1}", MLString.ml_string(13337, "Synchronizer Sync Check Settings"), MLString.ml_string(13338, "Fail Activation Delay"))})

        'BinaryPoints
        changeSettings.Add("600180009", New CCVersionChangeSettings("600180009", "", AddressOf CheckUpdateSOELogMask, "", False, ""))
        changeSettings.Add("600240405", New CCVersionChangeSettings("600240405", "", AddressOf CheckUpdateBinaryPointSettings, "", False, ""))
        changeSettings.Add("600150014", New CCVersionChangeSettings("600150014", "", AddressOf CheckUpdateBinaryPointSettings, "", False, ""))

        'update mains power
        changeSettings.Add("600980005", New CCVersionChangeSettings("600980005", "", AddressOf UpdateMainsPowerSettings, "", False, ""))
        changeSettings.Add("600980205", New CCVersionChangeSettings("600980205", "", AddressOf UpdateMainsPowerSettings, "", False, ""))
        changeSettings.Add("600980105", New CCVersionChangeSettings("600980105", "", AddressOf UpdateMainsPowerSettings, "", False, ""))


        ' The base rules are added after the device rules, into the same list.
        MyBase.AddRules(changeSettings)

    End Sub

    ''' <summary>
    ''' Custom Version Rule: Change the LCD style character to "N" and the generator protection
    ''' style character "D" to "S" for older control code versions.
    ''' </summary>
    ''' <param name="key">The setting to check.</param>
    ''' <returns>Whether the style number was updated.</returns>
    ''' <remarks></remarks>
    Private Function CheckStyleNumber(ByVal key As String, ByRef fromString As String, ByRef toString As String, ByVal defaultValue As String, ByVal isComboBox As Boolean, ByVal configurationMembership As String) As Boolean
        Using log.VerboseCall()
            ' The style number is rewritten only when the device CC value is below 8. Otherwise
            ' fromString and toString keep their incoming values and the function returns False.
            Dim updated As Boolean = False
            If App.ActiveCCData(SettingCollectionTypeEnum.Device).CCValue < 8 Then

                fromString = App.StyleNumber(SettingCollectionTypeEnum.Device)
                Dim values() As Char = App.StyleNumber(SettingCollectionTypeEnum.Device).ToCharArray
                ' The character array and the separate StyleNumber.LCD setting are changed
                ' together, so the combined string written back below agrees with the individual
                ' setting.
                If values(IDGC2020HD.StyleNumberPart.LCD) = "P"c Or values(IDGC2020HD.StyleNumberPart.LCD) = "R"c Then
                    App.SaveSetting("StyleNumber.LCD", "N")
                    values(IDGC2020HD.StyleNumberPart.LCD) = "N"c
                    updated = True
                End If
                'Removes P and R
                If App.ActiveCCData(SettingCollectionTypeEnum.Device).CCValue < 5 Then

                    ' Below CC 5, any LCD character other than N is forced to N, not only P or R.
                    If values(IDGC2020HD.StyleNumberPart.LCD) <> "N"c Then 'If is P or R
                        App.SaveSetting("StyleNumber.LCD", "N")
                        values(IDGC2020HD.StyleNumberPart.LCD) = "N"c
                        updated = True
                    End If

                End If

                ' Below CC 3, generator protection D is turned into S. Other letters are left
                ' alone.
                If App.ActiveCCData(SettingCollectionTypeEnum.Device).CCValue < 3 Then

                    If values(IDGC2020HD.StyleNumberPart.GenProtection) = "D"c Then

                        App.SaveSetting("StyleNumber.GenProtection", "S")
                        values(IDGC2020HD.StyleNumberPart.GenProtection) = "S"c
                        updated = True

                    End If

                End If

                ' The combined style number is written back even when nothing changed. Indexing
                ' assumes the string is long enough to hold both style positions.
                App.StyleNumber(SettingCollectionTypeEnum.Device) = New String(values)
                log.VerboseFormat("StyleNumber: {0}", App.StyleNumber(SettingCollectionTypeEnum.Device))
                toString = App.StyleNumber(SettingCollectionTypeEnum.Device)

            End If
            Return updated
        End Using
    End Function

    '''<summary>
    ''' Custom version rule for the programmable menu labels (Bus1,Bus2 And Gen)
    ''' </summary>
    ''' <param name="key">The setting to check.</param>
    ''' <param name="fromString">From CC value</param>
    ''' <param name="toString">To CC Value</param>
    ''' <param name="defaultValue">DefaultValue to CC Value</param>
    ''' <param name="isComboBox">Should be used as a dropDown</param>
    ''' <param name="configurationMembership">Configuration value</param>
    ''' <returns>Whether the setting was updated.</returns>
    ''' <remarks></remarks>
    Private Function CheckProgrammableMenuLabels(ByVal key As String, ByRef fromString As String, ByRef toString As String, ByVal defaultValue As String, ByVal isComboBox As Boolean, ByVal configurationMembership As String) As Boolean
        ' Fills in a missing label and never overwrites an existing value. A present value leaves
        ' toString unchanged and returns False.
        Dim updated As Boolean = False

        'Grab the value from the setup file (if one exists).
        fromString = App.GetSettingValueByKey(key)
        ' A null, empty or all-whitespace stored value counts as missing, so the rule's default is
        ' saved to the device collection and reported as the new value.
        If String.IsNullOrWhiteSpace(fromString) Then
            toString = defaultValue
            App.SaveSettingByKey(key, defaultValue, SettingCollectionTypeEnum.Device)
            updated = True
        End If
        Return updated
    End Function

    Private Function CheckUpdateBinaryPointSettings(ByVal key As String, ByRef fromString As String, ByRef toString As String, ByVal defaultValue As String, isComboBox As Boolean, configurationMembership As String) As Boolean
        ' Looks up the current mask through the setting name resolved from the key, then resizes
        ' it in UpdateBinaryPointSettings.
        Dim abpMask = App.GetSettingValue(App.GetSettingName(key))
        Return UpdateBinaryPointSettings(key, abpMask)

    End Function

    ''' <summary>
    ''' Update a binary point array setting to handle max sizes
    ''' </summary>
    ''' <param name="key"></param>
    ''' <param name="abpMask"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function UpdateBinaryPointSettings(ByVal key As String, ByVal abpMask As String) As Boolean
        Using log.VerboseCall
            Dim updated As Boolean = False
            Dim length As Integer = -1

            ' The mask length is 8 characters for every started block of 32 binary points. For
            ' example, a GetMaxBPI of 100 gives Ceiling(100 / 32) = 4, so the length is 32. The /
            ' operator divides in floating point, so the ceiling works.
            length = CInt(Math.Ceiling(App.Dac.BinaryPoints.GetMaxBPI / 32)) * 8

            'Check that the length is > 0.
            If length > 0 Then
                'Make sure it has the right length.
                If String.IsNullOrWhiteSpace(abpMask) OrElse abpMask.Length < length Then
                    '[doc]: Expand a MESG_OR setting to the max length
                    abpMask = If(String.IsNullOrWhiteSpace(abpMask), String.Empty, abpMask).PadRight(length, "0"c)
                ElseIf abpMask.Length > length Then
                    '[doc]: Truncate a MESG_OR setting that's longer than the max length
                    abpMask = abpMask.Substring(0, length)
                End If
                ' The mask is saved and reported as updated whenever the length is positive, even
                ' if it already had the right length.
                App.SaveSettingByKey(key, abpMask)
                updated = True
            End If

            ' Returns False without saving only when the computed length is 0 or less, for example
            ' when GetMaxBPI is 0.
            Return updated
        End Using
    End Function

    ''' <summary>
    ''' Check the Rest Time Setting
    ''' </summary>
    ''' <param name="key"></param>
    ''' <param name="fromValue"></param>
    ''' <param name="toValue"></param>
    ''' <param name="defaultValue"></param>
    ''' <param name="isComboBox"></param>
    ''' <param name="configurationMembership"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function UpdateRestTimeSetting(ByVal key As String, ByRef fromValue As String, ByRef toValue As String, ByVal defaultValue As String, isComboBox As Boolean, configurationMembership As String) As Boolean
        ' Runs only on the move from below CC 3 to CC 3 or higher. The value of setting 600810010
        ' is copied into the new key and also becomes the default passed on.
        If Me.App.ActiveCCData(SettingCollectionTypeEnum.Device).CCValue >= 3 AndAlso Me.App.PreviousCCData.CCValue < 3 Then
            Dim setting = Me.App.GetSettingName("600810010")
            defaultValue = Me.App.GetSettingValue(setting, SettingCollectionTypeEnum.Device)
            Me.App.SaveSettingByKey(key, defaultValue)
        End If

        ' Outside that crossing, the rule's own default is passed through unchanged.
        Return CheckAndSetValue(key, fromValue, toValue, defaultValue, isComboBox, configurationMembership)
    End Function

    Private Function UpdateMainsPowerSettings(ByVal key As String, ByRef fromValue As String, ByRef toValue As String, ByVal defaultValue As String, isComboBox As Boolean, configurationMembership As String) As Boolean
        ' The rule's default is discarded, and the currently stored value is used for both the
        ' remap and the later CheckAndSetValue call.
        defaultValue = App.GetSettingValueByKey(key)
        ' Upgrading across CC 6 remaps stored codes. For example, 33 to 36 become 1 to 4, and any
        ' other value moves up by 4, so 5 becomes 9. A non-numeric or empty stored value makes
        ' CInt throw.
        If App.ActiveCCData(SettingCollectionTypeEnum.Device).CCValue >= 6 AndAlso App.PreviousCCData.CCValue < 6 Then
            'save value
            Select Case defaultValue
                Case "33", "34", "35", "36"
                    defaultValue = CInt(defaultValue) - 32
                Case Else
                    defaultValue = CInt(defaultValue) + 4
            End Select
            App.SaveSettingByKey(key, defaultValue)

        ElseIf App.ActiveCCData(SettingCollectionTypeEnum.Device).CCValue < 6 Then
            ' A downgrade below CC 6 remaps values. A stored "0" below CC 6 is remapped even
            ' without a version crossing.
            If App.PreviousCCData.CCValue >= 6 OrElse defaultValue = "0" Then

                'save value
                Select Case CInt(defaultValue)
                    ' The match is any value of 37 or more, or exactly 0.
                    Case Is >= 37, 0
                        Select Case key
                            Case "600980005"
                                App.SaveSettingByKey("600980006", "0") 'Mains Power High Limit
                                App.SaveSettingByKey("600980007", "0") 'Mains Power Low Limit
                            Case "600980205"
                                App.SaveSettingByKey("600980206", "0") 'Mains Power High Limit
                                App.SaveSettingByKey("600980207", "0") 'Mains Power Low Limit
                            Case "600980105"
                                App.SaveSettingByKey("600980106", "0") 'Mains Power High Limit
                                App.SaveSettingByKey("600980107", "0") 'Mains Power Low Limit
                        End Select
                        ' Before the value is set to 1, the high and low limit keys that pair with
                        ' this key are cleared to "0", and each of the three registered keys has
                        ' its own pair.
                        defaultValue = "1"
                    ' This is the inverse of the upgrade mapping. 1 to 4 go back to 33 to 36, and
                    ' other values drop by 4, so 9 becomes 5 again.
                    Case 1, 2, 3, 4
                        defaultValue = CInt(defaultValue) + 32
                    Case Else
                        defaultValue = CInt(defaultValue) - 4
                End Select

                ' Saves the remapped value in either downgrade case.
                App.SaveSettingByKey(key, defaultValue)
            End If
        End If

        ' The default passed on is the stored value, or the remapped value if a remap happened.
        Return CheckAndSetValue(key, fromValue, toValue, defaultValue, isComboBox, configurationMembership)
    End Function

    Private Function UpdateMaxReturnTimeSetting(ByVal key As String, ByRef fromValue As String, ByRef toValue As String, ByVal defaultValue As String, isComboBox As Boolean, configurationMembership As String) As Boolean
        ' Same crossing rule as UpdateRestTimeSetting. The new key takes the device value of
        ' setting 600870405 on the move from below CC 3 to CC 3 or higher.
        If Me.App.ActiveCCData(SettingCollectionTypeEnum.Device).CCValue >= 3 AndAlso Me.App.PreviousCCData.CCValue < 3 Then
            Dim setting = Me.App.GetSettingName("600870405") 'Load Shed Restore Limit
            defaultValue = Me.App.GetSettingValue(setting, SettingCollectionTypeEnum.Device)
            Me.App.SaveSettingByKey(key, defaultValue)
        End If

        Return CheckAndSetValue(key, fromValue, toValue, defaultValue, isComboBox, configurationMembership)
    End Function

    Private Function UpdateSynchronizerSettings(ByVal key As String, ByRef fromValue As String, ByRef toValue As String, ByVal defaultValue As String, isComboBox As Boolean, configurationMembership As String) As Boolean
        ' Each synchronizer key is seeded from its older sync check key on the move from below CC
        ' 3 to CC 3 or higher.
        If Me.App.ActiveCCData(SettingCollectionTypeEnum.Device).CCValue >= 3 AndAlso Me.App.PreviousCCData.CCValue < 3 Then
            Dim setting As String = String.Empty
            Select Case key
                Case "600870019"
                    setting = "600870003" 'Sync Check Type
                Case "600870020"
                    setting = "600870008" 'Sync Check Slip Frequency
                Case "600870018"
                    setting = "600870002" 'Sync Check Voltage Window
                Case "600870022"
                    setting = "600870011" 'Sync Check Closing Angle
                Case "600870021"
                    setting = "600870009" 'Sync Check Gen Greater
                Case "600870017"
                    setting = "600870001" 'Sync Check Voltage Greater
                Case "600870024"
                    setting = "600870013" 'Sync Check Activation Delay
                Case "600870023"
                    setting = "600870012" 'Sync Check Failure Activation Delay
            End Select

            ' A key missing from the Select leaves setting empty, so nothing is copied and only
            ' CheckAndSetValue runs.
            If Not String.IsNullOrWhiteSpace(setting) Then
                setting = Me.App.GetSettingName(setting)
                defaultValue = Me.App.GetSettingValue(setting, SettingCollectionTypeEnum.Device)
                Me.App.SaveSettingByKey(key, defaultValue)
                ' Unlike the other crossing rules, this one also overwrites fromValue and toValue
                ' with the copied value before CheckAndSetValue sees them.
                fromValue = defaultValue
                toValue = defaultValue
            End If
        End If

        Return CheckAndSetValue(key, fromValue, toValue, defaultValue, isComboBox, configurationMembership)
    End Function

End Class
