Imports Basler.IXSATRO.DataLibrary
Imports Basler.DeviceLibrary
Imports Basler.Utilities
Imports System.Text
Imports Basler.TracerX

''' <summary>
''' Base for the rules run when the device's configuration value changes. DoCCChangedRules
''' builds one entry per affected setting, runs each entry's rule against the new limits, and
''' records the active configuration as the previous one.
''' </summary>
Public MustInherit Class BaseVersionRules

    ''' <summary>
    ''' Used to hold the information regarding which setting is stored were changed and are returned to the calling function
    ''' </summary>
    ''' <remarks></remarks>
    Protected Class CCVersionChangeSettings
        ''' <summary>
        ''' Selects the element of the screen object (so(membership)) whose limits and units
        ''' apply.
        ''' </summary>
        Public ReadOnly Property ConfigurationMembership As String

        ''' <summary>
        ''' Setting Key
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property Key As String

        ''' <summary>
        ''' New Value for setting
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property DefaultValue As String
        ''' <summary>
        ''' Rule to be used to determine if a setting should be changed
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Rule As CCVerChangeRule
        ''' <summary>
        ''' The descriptive text to be used in the user interface, If null then the default from the screen object collection 
        ''' or the device fiewld name is used.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property FullDescription As String

        ''' <summary>
        ''' True when the screen object has non-blank raw combo data. It selects the choice-list
        ''' path in CheckAndSetValue.
        ''' </summary>
        Public ReadOnly Property IsComboBox As Boolean

        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <param name="key"></param>
        ''' <param name="defaultValue"></param>
        ''' <param name="rule"></param>
        ''' <param name="fullDescription">just the description text of object in screen object collection. No device object cc, or index.</param>
        ''' <param name="isComboBox"></param>
        ''' <remarks></remarks>
        Public Sub New(key As String,
                       defaultValue As String,
                       rule As CCVerChangeRule,
                       Optional fullDescription As String = "",
                       Optional isComboBox As Boolean = False,
                       Optional configurationMembership As String = "")
            _Key = key
            _DefaultValue = defaultValue
            _Rule = rule
            _FullDescription = fullDescription
            _IsComboBox = isComboBox
            _ConfigurationMembership = configurationMembership
        End Sub

        ''' <summary>
        ''' Leaves Rule Nothing, so RunCCVerChangeRule substitutes GenericCCVerChangeRule.
        ''' </summary>
        Public Sub New(key As String,
                       defaultValue As String,
                       fullDescription As String,
                       isComboBox As Boolean,
                       configurationMembership As String)

            Me.New(key, defaultValue, Nothing, fullDescription, isComboBox, configurationMembership)
        End Sub
    End Class

    ''' <summary>
    ''' 
    ''' </summary>
    ''' <param name="key">Setting key to possible be modified</param>
    ''' <param name="fromString">The original setting key value</param>
    ''' <param name="toString"></param>
    ''' <param name="defaultValue">if below limit assign this value</param>
    ''' <param name="isComboBox"></param>
    ''' <param name="configurationMembership"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Delegate Function CCVerChangeRule(key As String, ByRef fromString As String, ByRef toString As String, defaultValue As String, isComboBox As Boolean, configurationMembership As String) As Boolean

    ''' <summary>
    ''' Failed rules are written here and the run goes on, so a setting that cannot be checked
    ''' is never shown in the summary.
    ''' </summary>
    Private ReadOnly log As TracerX.Logger = TracerX.Logger.GetLogger(GetType(BaseVersionRules).FullName)

    Public Property App As IApplication

    Protected Sub New(app As IApplication)
        Me.App = app
    End Sub

    ''' <summary>
    ''' Display a message box that enumerates the changes to any settings if the configuration was changed between versions
    ''' </summary>
    ''' <param name="displayUploadMessage"></param>
    ''' <returns>DialogResult</returns>
    Public Overridable Function DoCCChangedRules(Optional displayUploadMessage As Boolean = False) As DialogResult
        ' internal flags
        Dim CCNeedsUpdate As Boolean = False

        Dim changeSummary As New StringBuilder()

        ' Holds the settings that might be changed after CC changes. Key is setting key, value is the new settings description to display to the user
        Dim changeSettings = New SortedList(Of String, CCVersionChangeSettings)()

        ' clear the cache so any modified data shows up (FogBugz case 8190)
        App.ServiceManager.Dac.ScreenObjects.ClearCache()

        ' AddRules skips keys already in the list, so an override that adds its own entries
        ' first keeps their custom rules.
        AddRules(changeSettings)

        ' SortedList orders by setting key, so the rules run, and summary lines appear, in key
        ' order.
        For Each myChangeSetting In changeSettings.Values
            RunCCVerChangeRule(myChangeSetting, CCNeedsUpdate, changeSummary)
        Next

        ' cc changed at this point, and we handled it.
        App.PreviousCCData = New DeviceCCData(App.ActiveCCData.CCValue)

        ' With no changes no dialog is shown, and OK is returned.
        If CCNeedsUpdate Then
            Dim upgraderesult = String.Empty

            ' Yes/No lets the caller decide whether to upload. Otherwise the user can only
            ' acknowledge.
            If displayUploadMessage Then
                Return CustomMessageBoxController.ShowMessage(
                    String.Format(ml_string(4865, "Changing the application version number affected the following settings.  Do you want to upload the new settings to the device?")),
                    changeSummary.ToString().TrimEnd({ControlChars.Cr, ControlChars.Lf}),
                    String.Format(ml_string(4866, "Application Version Number Changed")), MessageBoxButtons.YesNo,
                    MessageBoxIcon.Exclamation, False, True)
            Else
                Return CustomMessageBoxController.ShowMessage(
                    ml_string(4867, "Changing the application version number affected the following settings.  Verify these settings are still acceptable."),
                    changeSummary.ToString().TrimEnd({ControlChars.Cr, ControlChars.Lf}),
                    ml_string(4866, "Application Version Number Changed"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation,
                    False, True)
            End If
        End If

        Return DialogResult.OK
    End Function

    ''' <summary>
    ''' Adds a rule for every device setting that has a default value and may be affected by a CC change.
    ''' </summary>
    ''' <param name="changeSettings"></param>
    Protected Overridable Sub AddRules(changeSettings As SortedList(Of String, CCVersionChangeSettings))
        Dim defaultSettings As New SettingsCollection()

        Using db As MainDatabase = New MainDatabase(App.DatabaseFileNamenPath)
            defaultSettings.LoadDefaultSettings(db, App.ApplicationOption)
        End Using

        For Each nameItem In App.Dac.SettingNames.Values
            ' Only settings that have a stored default get a rule. The ContainsKey test also
            ' keeps Add from throwing on a repeated key.
            If Not changeSettings.ContainsKey(nameItem.SettingKey) AndAlso defaultSettings.ContainsKey(nameItem.Name) Then
                ' Here the screen object is taken for the program's configuration, while
                ' CheckAndSetValue uses the active one.
                Dim programCC As New DeviceCCData(App.ProgramData.ProgramCC)
                Dim so = App.Dac.ScreenObjects(nameItem.ObjectId, programCC)

                If so.ObjectType = ScreenObjectCollection.ScreenObjectType.GlobalDeviceSetting OrElse
                   so.ObjectType = ScreenObjectCollection.ScreenObjectType.GroupDeviceSetting Then
                    Dim defaultValue = defaultSettings.GetSetting(nameItem.Name)
                    Dim isComboBox = so.RawComboDeviceData.Trim() <> String.Empty

                    ' String and bitstring settings get no entry, combo or not, because the
                    ' numeric path parses with CDbl.
                    If so.SettingDataType <> DeviceDataType.STRING AndAlso so.SettingDataType <> DeviceDataType.BITSTRING Then
                        Dim description = App.Dac.ScreenObjects.GetUserSettingName(nameItem.Name)
                        Dim configurationMembership = String.Empty

                        ' With a single element attribute the membership stays empty.
                        If so.ElementAttributes.Length > 1 Then
                            configurationMembership = App.GetConfigurationMembership(nameItem.Name, so.ElementAttributeName)
                        End If

                        changeSettings.Add(nameItem.SettingKey, New CCVersionChangeSettings(nameItem.SettingKey, defaultValue, description, isComboBox, configurationMembership))
                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Set the value for a setting if it is outside allowed limits and set the default value instead.
    ''' </summary>
    ''' <param name="key">Setting key to possible be modified</param>
    ''' <param name="fromValue">The original setting value</param>
    ''' <param name="toValue">The new setting value</param>
    ''' <param name="defaultValue">if below limit assign this value</param>
    ''' <param name="isComboBox"></param>
    ''' <param name="configurationMembership"></param>
    ''' <returns></returns>
    ''' <remarks>
    ''' When a setting is changed it is assumed the value was assigned some value from the settings database or by default.
    ''' </remarks>
    Protected Function CheckAndSetValue(key As String, ByRef fromValue As String, ByRef toValue As String, defaultValue As String, isComboBox As Boolean, configurationMembership As String) As Boolean
        Dim SettingChanged As Boolean         ' True if the setting is changed
        Dim ObjectId = App.Dac.SettingKeys(key).ObjectId
        ' Limits and choices come from the active (new) configuration.
        Dim so = App.Dac.ScreenObjects(ObjectId, App.ActiveCCData)
        Dim scaleFactor As Double

        scaleFactor = 1.0 ' don't convert by default

        If isComboBox Then
            ' Used when the combo has no raw choices or its CCField does not include the
            ' active configuration. The stored value is compared literally with the default.
            If so.RawComboDeviceData = String.Empty OrElse
                Not App.CustomAppRules.CCIsIncludedInCCField(so.CCField, App.ActiveCCData, "") Then
                ' likely TEXT field or IED number, check against given default value
                If App.GetSettingValueByKey(key) <> defaultValue Then
                    ' Both texts are built against PreviousCCData, before and after saving the
                    ' default.
                    fromValue = App.GetComboProgramString(key, App.PreviousCCData, False)
                    App.SaveSettingByKey(key, defaultValue)
                    toValue = App.GetComboProgramString(key, App.PreviousCCData, False)
                    SettingChanged = True
                Else
                    SettingChanged = False
                End If
            Else
                ' is a combo-box, but with int choices!?
                Dim validValues = so.ComboDeviceData
                Dim currentValue = App.GetSettingValueByKey(key)

                ' A value that is still a valid choice is kept.
                If Array.IndexOf(validValues, currentValue) <> -1 Then
                    ' current value is ok
                    SettingChanged = False
                Else
                    ' When the default is also invalid, the first valid choice is used. An
                    ' empty choice list makes validValues(0) throw, and the setting is left as
                    ' it was.
                    If Array.IndexOf(validValues, defaultValue) = -1 Then
                        ' Just grab the first valid value we can find
                        defaultValue = validValues(0)
                    End If

                    ' The old value is shown through its list-mapping description. With no
                    ' matching mapping, Nothing is returned, which still differs from the new
                    ' text.
                    fromValue = (From itm In App.ServiceManager.Dac.ScreenObjects.ListMappings
                                Where itm.Name = so.ListMappingName AndAlso itm.EnumValue = currentValue
                                Select _
                               itm.Description).FirstOrDefault()

                    App.SaveSettingByKey(key, defaultValue)
                    toValue = App.GetComboProgramString(key, False)
                    SettingChanged = True

                End If
            End If

        Else ' not a ComboBox

            ' Nothing means the element does not exist for this membership, and the setting is
            ' left alone.
            Dim elem = so(configurationMembership)

            If elem Is Nothing Then
                SettingChanged = False
            Else
                Dim valueText As String

                fromValue = App.GetSettingValueByKey(key)
                ' CDbl parses with the current culture. A non-numeric stored value throws, and
                ' the exception is logged by the caller.
                valueText = FormatUtils.SetDecimalSeparator(fromValue)

                Dim value = CDbl(valueText)

                ' Get the scale conversion needed for the new CC value
                scaleFactor = GetScaleFactor(key, configurationMembership)


                ' A stored 2.5 with scale factor 1000 becomes 2500 before rounding and the
                ' limit check.
                Dim convertedValue As Double = value * scaleFactor
                Dim roundedValue As Double = GetRoundedValue(key, convertedValue, configurationMembership)

                ' AndAlso binds tighter than OrElse, so this reads (zero and ZeroDisable) or
                ' (within Minimum..Maximum). The scaled and rounded value is saved even here,
                ' yet False is returned, so a value that was only rescaled or rounded gets no
                ' summary line.
                If roundedValue = 0 AndAlso elem.ZeroDisable OrElse
                   roundedValue >= elem.Minimum AndAlso roundedValue <= elem.Maximum Then
                    ' The rounded value is kept if it is 0 with .ZeroDisable or if it lies between elem.Minimum and elem.Maximum
                    App.SaveSettingByKey(key, CStr(roundedValue))
                    SettingChanged = False
                Else
                    ' The default is scaled by the same factor as the value, then clamped to
                    ' the new bounds.
                    Dim defValue As Double = CDbl(FormatUtils.SetDecimalSeparator(defaultValue)) * scaleFactor

                    ' Setting did change. Figure out if we should pick the default value or the new 
                    ' min / max bound.
                    If defValue < elem.Minimum Then
                        ' Minimum and Maximum are nullable. A missing bound compares as not
                        ' True, so the default is left unclamped on that side.
                        defValue = elem.Minimum.Value
                    ElseIf defValue > elem.Maximum Then
                        defValue = elem.Maximum.Value
                    End If

                    ' Written with the current culture's number format. toValue is read back
                    ' from the store, not taken from defValue.
                    App.SaveSettingByKey(key, defValue.ToString())

                    toValue = App.GetSettingValueByKey(key)
                    SettingChanged = True
                End If
            End If
        End If

        Return SettingChanged
    End Function

    ''' <summary>
    ''' Checks to see if a successful upgrade provide value in it from and 
    ''' </summary>
    ''' <param name="changeSettings">An instance of the CCVersionChangeSettings for the setting someone want to determine if needs to be changed by a CC Change</param>
    ''' <param name="changeWasMade">Passes back a changed was made by reference</param>
    ''' <param name="strbuilder">The string builder to be used to build up the message for the engineer about a change that has made by the program (appended)</param>
    ''' <remarks></remarks>
    Protected Sub RunCCVerChangeRule(changeSettings As CCVersionChangeSettings, ByRef changeWasMade As Boolean, strbuilder As StringBuilder)
        ' Any exception is logged and swallowed so the remaining settings are still checked.
        Try
            Dim oldValue = ""
            Dim newValue = ""                                               ' Used in message output
            Dim configuration = String.Empty

            ' The substitution is stored on the entry itself.
            If changeSettings.Rule Is Nothing Then
                changeSettings.Rule = AddressOf GenericCCVerChangeRule
            End If

            If changeSettings.Rule(changeSettings.Key, oldValue, newValue, changeSettings.DefaultValue, changeSettings.IsComboBox, changeSettings.ConfigurationMembership) Then

                ' A rule that returns True with equal before and after strings is not
                ' reported.
                If oldValue <> newValue Then
                    ' will show the final value in the edit box
                    ' This is only set here so that the callers of CheckAndSetValue do not each have to do it.
                    changeWasMade = True

                    Dim objectID = App.Dac.SettingKeys(changeSettings.Key).ObjectId
                    Dim so = App.Dac.ScreenObjects(objectID, App.ActiveCCData)
                    Dim scrObjDescription As String

                    ' Numeric values are stored in device units. They are divided by the unit
                    ' multiplier and formatted for display, so a stored 2500 with multiplier
                    ' 1000 shows as 2.5.
                    If (Not (changeSettings.IsComboBox) AndAlso so(changeSettings.ConfigurationMembership).NumFormat <> "") Then
                        Dim attr = so(changeSettings.ConfigurationMembership)
                        Dim multiplier = attr.Unit.GetMultiplier()
                        ' Since newValue is the old default value or the value that was read from the cc before, 
                        ' both need to be converted to the proper units for the cc and not to device units.
                        Dim dNewValue = CDbl(FormatUtils.SetDecimalSeparator(newValue))

                        Dim FromValue = CDbl(FormatUtils.SetDecimalSeparator(oldValue))

                        newValue = FormatUtils.Format(dNewValue / multiplier, attr.NumFormat, attr.Increment.ToString)
                        oldValue = FormatUtils.Format(FromValue / multiplier, attr.NumFormat, attr.Increment.ToString)

                    End If

                    If changeSettings.FullDescription = "" Then
                        scrObjDescription = so.Description
                    Else
                        scrObjDescription = changeSettings.FullDescription
                    End If

                    ' oldValue formatted for GUI; newValue as displayed in setup screen
                    strbuilder.Append(scrObjDescription & Space(1))

                    ' {0} is the old value, {1} the new value, {2} the configuration text
                    ' (always empty here), {3} a line break. Each entry ends with a line
                    ' break, which DoCCChangedRules trims from the last one.
                    strbuilder.Append(
                        String.Format(ml_string(4868, "From ""{0}{2}"" To ""{1}{2}"" {3}"), oldValue, newValue, configuration, ControlChars.NewLine))

                End If
            End If
        Catch ex As Exception
            log.Error(ex)
        End Try
    End Sub

    ''' <summary>
    ''' 
    ''' </summary>
    ''' <param name="key"></param>
    ''' <param name="fromValue"></param>
    ''' <param name="toValue"></param>
    ''' <param name="defaultValue"></param>
    ''' <param name="isComboBox"></param>
    ''' <param name="configurationMembership"></param>
    ''' <returns></returns>
    '''
    Private Function GenericCCVerChangeRule(
        key As String, ByRef fromValue As String, ByRef toValue As String, defaultValue As String, isComboBox As Boolean, configurationMembership As String) As Boolean
        Dim ObjectId = App.Dac.SettingKeys(key).ObjectId
        Dim so = App.Dac.ScreenObjects(ObjectId, App.ActiveCCData)

        ' Settings with no screen object in the active configuration are left unchanged.
        If so Is Nothing Then
            Return False
        Else
            Return CheckAndSetValue(key, fromValue, toValue, defaultValue, isComboBox, configurationMembership)
        End If
    End Function

    Private Function GetRoundedValue(key As String, value As Double, configurationMembership As String) As Double
        ' Round off to nearest increment
        Dim ObjectId = App.Dac.SettingKeys(key).ObjectId
        Dim so = App.Dac.ScreenObjects(ObjectId, App.ActiveCCData)
        Dim increment = so.Item(configurationMembership).Increment

        ' A missing or zero increment leaves the value unrounded.
        If (increment.HasValue) AndAlso (increment.Value <> 0) Then
            ' Decimal avoids binary rounding error, and Math.Round on Decimal rounds halves to
            ' even. With increment 0.05, 1.26 gives 25.2, then 25, then 1.25. 1.275 gives
            ' 25.5, then 26, then 1.30. 1.225 gives 24.5, then 24, then 1.20.
            Dim roundedValue = Math.Round(CDec(value) / CDec(increment.Value), 0) * CDec(increment.Value)

            Return CDbl(roundedValue)
        Else
            Return value
        End If
    End Function

    Private Function GetScaleFactor(key As String, configurationMembership As String) As Double
        ' Get the scale conversion needed for the new CC value (TAP ratio changes, etc.)
        Dim ObjectId = App.Dac.SettingKeys(key).ObjectId
        Dim so = App.Dac.ScreenObjects(ObjectId, App.PreviousCCData)

        ' With no previous element, no rescaling is done.
        If so Is Nothing OrElse so(configurationMembership) Is Nothing Then
            Return 1.0
        Else
            Dim newElem = App.Dac.ScreenObjects(ObjectId, App.ActiveCCData)(configurationMembership)
            Dim prevMult = so(configurationMembership).Unit.GetMultiplier()
            ' Ratio of the new unit multiplier to the previous one. A previous multiplier of 1
            ' and a new one of 1000 give 1000.
            Return newElem.Unit.GetMultiplier() / prevMult
        End If
    End Function


#Region "SOEChange"

    Protected Overridable ReadOnly Property SOEMaskSettingName As String
        Get
            Return "SysData.SOEReadLoggingMask"
        End Get
    End Property

    Protected Overridable ReadOnly Property SOETableName As String
        Get
            Return "SOEFilterList"
        End Get
    End Property

    ''' <summary>
    ''' Set the value of the bit for the binary point index.
    ''' </summary>
    ''' <param name="bpi"></param>
    ''' <returns></returns>
    ''' <remarks>Override this function for products that remove analogs and log them as SOE binary points.</remarks>
    Protected Overridable Function SetBPIInSOEMask(bpi As Integer) As Boolean
        ' In the base class, every newly included point is enabled.
        Return True
    End Function

    ''' <summary>
    ''' Checks are required for the product to be in the SOE mask.  If the require are not met, there is no mask value to be changed.
    ''' </summary>
    ''' <param name="key"></param>
    ''' <param name="fromString"></param>
    ''' <param name="toString"></param>
    ''' <param name="defaultValue"></param>
    ''' <param name="isComboBox"></param>
    ''' <param name="configurationMembership"></param>
    ''' <returns></returns>
    ''' <remarks>Override this to add checks for this product.  For example, a particular analog might be SOE logged if a CT and PT ratio is set.</remarks>
    Protected Overridable Function CheckUpdateSOELogMask(key As String, ByRef fromString As String, ByRef toString As String, defaultValue As String, isComboBox As Boolean, configurationMembership As String) As Boolean
        ' fromString and toString are never assigned, so RunCCVerChangeRule sees two equal
        ' empty strings. A mask update never sets the change flag and never adds a summary
        ' line.
        Dim SOELogMask = App.GetSettingValue(App.GetSettingName(key))
        Return CheckUpdateSOELogMask(key, SOELogMask)
    End Function

    Protected Overridable Function CheckUpdateSOELogMask(key As String, soeMask As String) As Boolean
        Using log.VerboseCall()
            Dim bSettingChanged = False

            If String.IsNullOrWhiteSpace(soeMask) Then soeMask = String.Empty
            log.VerboseFormat("Mask length before check: {0}", soeMask.Length)
            Dim currentLength = App.CustomAppRules.GetRequiredBPIMaskLength(key, ICustomAppRules.UpdateSOEMaskMode.Normal)

            ' A length of zero or less leaves the mask unsaved and returns False.
            If currentLength > 0 Then
                Dim defaultDisableSetting = String.Empty
                If String.IsNullOrWhiteSpace(soeMask) OrElse soeMask.Length < currentLength Then
                    ' Padded with "0" on the right or truncated, so "1F" becomes "1F00" and
                    ' "1F0A3" becomes "1F0A" for a required length of 4.
                    soeMask = soeMask.PadRight(currentLength, "0"c)
                ElseIf soeMask.Length > currentLength Then
                    soeMask = soeMask.Substring(0, currentLength)
                End If

                ' Synchronised after resizing so every bit index lies within the required
                ' length.
                soeMask = SyncSOEMask(soeMask)

                App.SaveSettingByKey(key, soeMask)
                ' True whenever a length is required, even if the mask is unchanged.
                bSettingChanged = True
            End If

            Return bSettingChanged
        End Using
    End Function
    ''' <summary>
    ''' Only points whose CCField excludes the previous configuration but includes the active
    ''' one are touched. These are the newly available points. Bits of points that were already
    ''' present keep the user's choice, and bits of removed points are not cleared.
    ''' </summary>
    Protected Overridable Function SyncSOEMask(soeMask As String) As String
        Try
            Dim arrayOfBits = BinaryUtils.ConvertAsciiToByteArray(soeMask, DeviceDataType.INTEGER_BITSTRING, True)
            Dim BPI As Integer

            Using db As MainDatabase = New MainDatabase(App.DatabaseFileNamenPath)
                Using reader = db.ReadData(db.ReadAllDataFromTableCommand(SOETableName))
                    While reader.Read()
                        Dim CCField = CType(reader("CCField"), String)
                        If Not (App.CustomAppRules.CCIsIncludedInCCField(CCField, App.PreviousCCData, "")) Then
                            If App.CustomAppRules.CCIsIncludedInCCField(CCField, App.ActiveCCData, "") Then
                                Dim SettingName = CType(reader("Name"), String)
                                If Not String.IsNullOrWhiteSpace(SettingName) AndAlso
                                    SettingName <> "header" Then
                                    BPI = App.Dac.BinaryPoints.GetBPI(SettingName)
                                    ' Bit index counts from the least significant bit of each
                                    ' byte.
                                    arrayOfBits = BinaryUtils.SetBitInByteArray(arrayOfBits, BPI, SetBPIInSOEMask(BPI), BinaryUtils.BitOrderingEnum.Bit0LocationOnRight)
                                End If
                            End If
                        End If
                    End While
                End Using
            End Using

            ' Add the binary points that have the attribute "AlwaysLog" so the enabling of those BP messages are
            ' not messed with by the user.
            For Each bpiItem In App.Dac.BinaryPoints.Values
                ' Done after the table pass, so an override of SetBPIInSOEMask that returns
                ' False cannot clear an AlwaysLog point.
                If bpiItem.Attributes.Contains("AlwaysLog") Then
                    arrayOfBits = BinaryUtils.SetBitInByteArray(arrayOfBits, bpiItem.BPI, True, BinaryUtils.BitOrderingEnum.Bit0LocationOnRight)
                End If
            Next

            Return BinaryUtils.ByteArrayToHex(arrayOfBits, False)
        Catch ex As Exception
            ' On any error the resized but unsynchronised mask is returned, and the caller
            ' still saves it.
            log.Error(ex)
            Return soeMask
        End Try
    End Function

#End Region
End Class
