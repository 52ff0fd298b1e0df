' Device-specific rules for the DGC-2020ES that the base rules framework calls around settings
' reads, writes and compares, firmware uploads and connection. Settings access first runs CC-field
' and version checks. It then reconciles the style number held for the DevicePlus and Max settings
' with the one read from the device, and finally derives the customer code from the 17-character
' long style code. Firmware upload checks block the main firmware on an engine-sensing style and
' package CC mismatch, and block the CEM firmware unless that module is communicating and enabled.
' Module reads use a RMDeviceInfoSettings structure built once during Initialize, and
' firmware-time reads go through the upload's own connection, held in a temporary field.
Imports Basler.IXSATRO.Communications
Imports Basler.DeviceLibrary
Imports Basler.Utilities
Imports Basler.Utilities.VersionUtils
Imports System.Text

Partial Public Class AppRules
    Inherits MainLibrary.BaseRules

    ''' <summary>
    ''' Errors caught by every Try block in this class are written here before the method reports
    ''' failure.
    ''' </summary>
    Private ReadOnly log As TracerX.Logger = TracerX.Logger.GetLogger("Basler.IXSATRO.DGC-2020ES.AppRules")

    ''' <summary>
    ''' The same application object passed to Initialize, viewed through the device interface for
    ''' style parts, engine sensing and special-customer state.
    ''' </summary>
    Private _dgc2020 As IDGC2020ES
    Private _rs485 As ScreenLibrary.IRS485App
    ''' <summary>
    ''' Set only while PreFirmwareUploadRules runs and cleared in its Finally; ReadFmArgData reads
    ''' through its ConnectMethods, so it is only valid inside that window.
    ''' </summary>
    Private _tempFmArgs As IFirmwareManagerEventArgs2
    Private _versionRules As AppVersionRules
    ''' <summary>
    ''' A structure, so until InitializeCEMStructure runs all its keys are Nothing; Initialize
    ''' builds it before any module read can use it.
    ''' </summary>
    Private _cemInfoSettings As RMDeviceInfoSettings

    ''' <summary>
    ''' Holds a single member, CEM, matching the one module this class configures.
    ''' </summary>
    Public Enum RemoteModules
        CEM
    End Enum

#Region " Process Rules Methods "
    ''' <summary>
    ''' The base initialization must run first so App is set before the version rules and the CEM
    ''' settings are built from it.
    ''' </summary>
    Public Overrides Sub Initialize(ByVal app As MainLibrary.IApplication)
        MyBase.Initialize(app)
        _dgc2020 = app
        _rs485 = app
        _versionRules = New AppVersionRules(app)
        InitializeCEMStructure()
    End Sub
#Region " Access Settings Rules Methods "
    ''' <summary>
    ''' Leaves success False on any exception. Each step is chained with AndAlso, so the first
    ''' failing step skips the rest of its chain.
    ''' </summary>
    Public Overrides Sub PreAccessSettingsRules(ByVal status As Utilities.WaitView, ByVal accessType As ISecurity.AccessType, ByRef success As Boolean, ByVal isSettingsCompare As Boolean, ByVal enableLogicAccess As Boolean, Optional ByVal settingsCollection As Basler.IXSATRO.DataLibrary.SettingsCollection = Nothing)
        success = True
        Try
            ' Every path starts from the CC-field check, but the read and write branches below
            ' reassign success without AndAlso.
            success = MyBase.CheckCCField(accessType, status, False, False, isSettingsCompare, settingsCollection)
            Dim styleNum As String = String.Empty
            ' A compare only reads the style number, so the version update and PLC code CC checks
            ' are skipped for it.
            If Not isSettingsCompare Then
                If accessType = ISecurity.AccessType.ReadSettings Then
                    success = UpdateToLatestVersion(success, enableLogicAccess)
                End If
                success = success AndAlso CheckPLCCodeCCValues(accessType, status)
            End If

            If success Then
                If accessType = ISecurity.AccessType.ReadSettings Then
                    success = CheckStyleNumber(status, False) 'Make sure style for all setpoints correct
                    success = success AndAlso App.ServiceManager.ReadDeviceInfo() 'need to read device info from device to get correct value for DnpAppNum
                    success = success AndAlso SaveDeviceInfo(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.DevicePlusSettingsDataType) 'Store device info so All settings are set correctly
                    success = success AndAlso RequestExtraDeviceInfo(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.DevicePlusSettingsDataType)
                    success = success AndAlso DownloadInfoFromModules(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.DevicePlusSettingsDataType)
                    styleNum = App.StyleNumber(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.DevicePlusSettingsDataType)
                Else
                    ' On a write, the style is copied to both data types so the DevicePlus and Max
                    ' settings are each filled with device info and module info.
                    If Not isSettingsCompare Then
                        success = UpdateStyleNumber(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.DevicePlusSettingsDataType)
                        success = success AndAlso App.ServiceManager.ReadDeviceInfo() 'need to read device info from device to get correct value for DnpAppNum
                        success = success AndAlso SaveDeviceInfo(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.DevicePlusSettingsDataType) 'Store device info so All settings are set correctly
                        success = success AndAlso SaveDeviceInfo(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.MaxSettingsDataType)
                        success = success AndAlso RequestExtraDeviceInfo(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.DevicePlusSettingsDataType)
                        success = success AndAlso RequestExtraDeviceInfo(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.MaxSettingsDataType)
                        success = success AndAlso DownloadInfoFromModules(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.DevicePlusSettingsDataType)
                        success = success AndAlso DownloadInfoFromModules(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.MaxSettingsDataType)
                        styleNum = App.StyleNumber(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.DevicePlusSettingsDataType)
                    Else
                        ' For a compare, the device style goes into the collection being compared
                        ' instead of into the application settings.
                        success = ReadStyleNumber(styleNum)
                        If success Then
                            settingsCollection.Add("StyleNumber.StyleNumber", styleNum)
                        End If
                    End If
                End If
            End If
            'Initialize here so if Read is canceled, value is saved.
            _dgc2020.SpecialCustomer = False

            'This must be here because it must be after all style checking as it does a settings file open (asynchronous)
            If success Then
                ' Stays empty if the read fails, which fails the length test below, so the
                ' customer code falls back to the default.
                Dim longStyleCode As String = String.Empty
                'style code
                ReadSettingKey("13369382", "Reading Long Style Code", longStyleCode)
                Dim customerCode = "001"
                ' Only a full 17-character code is used. Its last three characters are the
                ' candidate customer code: a code ending "XYZ" with "XYZ" in SpecialCustomerList
                ' sets CustomerCode to "XYZ" and marks the special customer; otherwise "001" is
                ' kept.
                If longStyleCode.Length = 17 Then
                    If _dgc2020.SpecialCustomerList.Contains(Microsoft.VisualBasic.Right(longStyleCode, 3)) Then
                        customerCode = Microsoft.VisualBasic.Right(longStyleCode, 3)
                        _dgc2020.SpecialCustomer = True
                    End If
                    'want to preserve original long style number
                    App.StyleNumber(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.DevicePlusSettingsDataType) = longStyleCode
                End If
                ' Saved whenever the earlier steps succeed, so a non-special device always gets
                ' the default code written.
                App.SaveSetting("StyleNumber.CustomerCode", customerCode)
                ' Refreshes the trees so that views depending on SpecialCustomer, such as the
                ' RS485 option checked in ApplicationOptionCheck, are redrawn.
                App.UpdateTreeViews()
            End If
        Catch ex As Exception
            log.Error(ex)
            success = False
        End Try
    End Sub

    ''' <summary>
    ''' Like the pre-rules, it reports failure through the ByRef flag and resets that flag to False
    ''' on an exception.
    ''' </summary>
    Public Overrides Sub PostAccessSettingsRules(ByVal status As Utilities.WaitView, ByVal accessType As ISecurity.AccessType, ByRef success As Boolean, ByVal isSettingsCompare As Boolean)
        success = True

        Try
            ' After a read, the extra device info is requested again for the DevicePlus settings
            ' only.
            If accessType = ISecurity.AccessType.ReadSettings Then
                success = RequestExtraDeviceInfo(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.DevicePlusSettingsDataType)
            End If

            If accessType = ISecurity.AccessType.WriteSettings AndAlso Not isSettingsCompare Then
                'Get any settings that might have values changed & prompt the user!
                Dim commasRemoved As New List(Of String)

                ' The list is filled by the settings processing with the names of settings whose
                ' values lost commas, and it is shown only if non-empty.
                App.Dac.SettingsFileData.Settings.ProcessSpecialOperations(commasRemoved, App.DatabaseFileNamenPath)

                If commasRemoved.Count > 0 Then
                    'remove any traililng and folling commas
                    CustomMessageBoxController.ShowMessage(ml_string(5335, "The following settings had commas removed from them."), String.Join(vbCrLf, commasRemoved.ToArray), ml_string(5334, "Settings Changed"), MessageBoxButtons.OK, MessageBoxIcon.Information, False, True)
                End If
            End If
        Catch ex As Exception
            log.Error(ex)
            success = False
        End Try
    End Sub

    ''' <summary>
    ''' The base check applies to every field. Any field whose name contains "*RS485view", compared
    ''' case-insensitively, is then decided solely by the special-customer flag set while reading
    ''' the long style code.
    ''' </summary>
    Public Overrides Function ApplicationOptionCheck(ByVal applicationStyle As String, ByVal applicationField As String) As Boolean
        Dim retVal = MyBase.ApplicationOptionCheck(applicationStyle, applicationField)
        If applicationField.ToUpper.Contains("*RS485view".ToUpper) Then
            retVal = _dgc2020.SpecialCustomer
        End If

        Return retVal
    End Function


#End Region
#End Region
#Region " Firmware Rules Methods "


    ''' <summary>
    ''' The version rules produce the dialog result that is returned. The base call runs afterwards
    ''' with False, so no uploads message is shown a second time.
    ''' </summary>
    Public Overrides Function AppCCVerChangedRules(Optional ByVal displayUploadsMessage As Boolean = False) As System.Windows.Forms.DialogResult
        Dim result As DialogResult = _versionRules.DoCCChangedRules(displayUploadsMessage) ' tell user which cc field(s) changed
        MyBase.AppCCVerChangedRules(False) ' set color and update cc fields, but don't change cc values back to what they were

        Return result
    End Function

    ''' <summary>
    ''' A language file with a valid CC version is checked by the base rules. Otherwise it is
    ''' accepted only when the device application's ProgramCC is 1, and rejected for any other
    ''' value.
    ''' </summary>
    Public Overrides Function VerifyLangFileCompatibility(langFile As BasePackageController2.PackageFile, deviceLangCompVer As VersionUtils.BaslerVersion, deviceAppVer As VersionUtils.BaslerVersion) As Boolean
        Dim isCompatible As Boolean = False
        If IsValidVersion(langFile.Version.ToStringWithCC, True) Then
            isCompatible = MyBase.VerifyLangFileCompatibility(langFile, deviceLangCompVer, deviceAppVer)
        ElseIf deviceAppVer.ProgramCC = 1 Then
            isCompatible = True
        End If

        Return isCompatible
    End Function

    Public Overrides Function GetCompatibleLogicCCValue(activeCCVersion As Integer) As Integer
        Return _versionRules.GetCompatibleLogicCCValue(activeCCVersion)
    End Function

    ''' <summary>
    ''' A new controller is created on each call, so no upload state carries over between uploads.
    ''' </summary>
    Public Overrides Function GetFirmwareUploadController() As FirmwareColdFireGenI
        Return New FirmwareColdFireGenI
    End Function

    ''' <summary>
    ''' Returns True for any file ID other than the two handled below. Any exception blocks the
    ''' upload, and _tempFmArgs is always cleared afterwards.
    ''' </summary>
    Public Overrides Function PreFirmwareUploadRules(fmArgs As IFirmwareManagerEventArgs2, owner As ContainerControl) As Boolean
        Dim bSuccess As Boolean = True

        Try
            _tempFmArgs = fmArgs 'used for delegate reading from fmArgs
            ' The switch reads the file ID from _tempFmArgs, so the field must be assigned before
            ' the Select Case.
            Select Case _tempFmArgs.File.ID
                Case "Firmware1"
                    If fmArgs.DeviceIsInBoot Then
                        'We don't read style within the boot code, so set a fake value so the upload can complete.
                        'User won't ever see this, just a dummy value to let things work, it'll be updated by the app file.
                        fmArgs.InitialDeviceVersion = New BaslerVersion(New Version("1.0.0.0"), 1)
                    Else
                        'Make sure device plus max settings have complete style number information
                        UpdateStyleNumber(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.DevicePlusSettingsDataType)
                        ' Even if the style update above fails, the check continues with the style
                        ' parts already held. A device in engine sensing mode B needs a package
                        ' whose ProgramCC is at least 2; for example, a package with CC 1 is
                        ' refused.
                        If _dgc2020.EngineSensing = IDGC2020ES.EngineSensingModes.B AndAlso fmArgs.MetaData.Version.ProgramCC < 2 Then
                            CustomMessageBoxController.ShowMessage(owner, ml_string(5243, "This device style requires a more recent package file"), "", "IXSATROPlus®", MessageBoxButtons.OK, MessageBoxIcon.Information, False, True)
                            bSuccess = False
                        End If
                    End If

                Case "CEM1Firmware"
                    ' ReadFmArgData reads through this upload's connection, which is why
                    ' _tempFmArgs was set at the top.
                    If Not IsRMEnabled(AddressOf ReadFmArgData, _cemInfoSettings) Then
                        CustomMessageBoxController.ShowMessage(owner, ml_string(2892, "Contact Expansion Module must be enabled in order to upload device files to the Contact Expansion Module. Please enable this setting and try again."), "", ml_string(2893, "Contact Expansion Module Setting is Not Enabled"), MessageBoxButtons.OK, MessageBoxIcon.Warning, False, True)
                        bSuccess = False
                    End If
            End Select

        Catch ex As Exception
            log.Error(ex)
            bSuccess = False
        Finally
            _tempFmArgs = Nothing 'reset value after the rules are done
        End Try

        Return bSuccess
    End Function

#End Region
#Region " Style Number Methods "
    ''' <summary>
    ''' The device style is compared position by position with the DevicePlus style. Differences at
    ''' the current-sensing or engine-sensing positions abort, while a mains-failure difference only
    ''' warns.
    ''' </summary>
    Protected Overrides Function CheckStyleNumber(status As Utilities.WaitView, ByVal logicUploadOnlyChecks As Boolean) As Boolean
        Dim bSuccess As Boolean = True
        Try
            Dim appStyleNum As String = String.Empty
            ' If the device style cannot be read, the check fails without showing any message.
            If ReadStyleNumber(appStyleNum) Then
                ' Equal strings need no action; the position checks run only when the strings
                ' differ somewhere.
                If appStyleNum <> App.StyleNumber(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.DevicePlusSettingsDataType) Then
                    Dim listMajorDiff As New ArrayList
                    Dim listMinorDiff As New ArrayList
                    CheckStyleNumberPart(listMajorDiff, appStyleNum, IDGC2020ES.StyleNumberPart.FirstIndex, ml_string(491, "Current Sensing Input"))
                    CheckStyleNumberPart(listMajorDiff, appStyleNum, IDGC2020ES.StyleNumberPart.EngineSensing, ml_string(5152, "Engine Sensing"))
                    CheckStyleNumberPart(listMinorDiff, appStyleNum, IDGC2020ES.StyleNumberPart.MainsFailure, ml_string(5153, "Mains Failure"))

                    Dim verifyUploadString As String = ml_string(493, "Upload has been aborted.")

                    Dim styleNumDiffString As String = ml_string(494, "The follow style code settings do not match those of the device:") & vbNewLine

                    Dim styleNumMajorDiffTitle As String = ml_string(2717, "Major Significance:")
                    Dim styleNumMinorDiffTitle As String = ml_string(2718, "Minor Significance:")

                    Dim errStringTitle As String = ml_string(495, "Style Number Error")
                    Dim errString As String = ml_string(2719, "Do you want to proceed with uploading device settings?")
                    Dim warnStringTitle As String = ml_string(2720, "Style Number Warning")

                    ' A major difference always fails the check, and the message lists the minor
                    ' differences too when there are any.
                    If listMajorDiff.Count > 0 Then
                        'We have a MAJOR style code difference!  ERROR!
                        bSuccess = False

                        Dim majorDiffString = New StringBuilder()
                        For Each clpPart As String In listMajorDiff
                            majorDiffString.Append(clpPart & vbNewLine)
                        Next

                        'Then We also have a MINOR style code difference!  ERROR!
                        If listMinorDiff.Count > 0 Then
                            Dim minorDiffString = New StringBuilder()
                            For Each clpPart As String In listMinorDiff
                                minorDiffString.Append(clpPart & vbNewLine)
                            Next

                            CustomMessageBoxController.ShowMessage(status, String.Join(vbNewLine, verifyUploadString, styleNumDiffString, styleNumMajorDiffTitle, majorDiffString.ToString, styleNumMinorDiffTitle, minorDiffString.ToString), "", errStringTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning, False, True)
                        Else
                            CustomMessageBoxController.ShowMessage(status, String.Join(vbNewLine, verifyUploadString, styleNumDiffString, styleNumMajorDiffTitle, majorDiffString.ToString), "", errStringTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning, False, True)
                        End If
                    ElseIf listMinorDiff.Count > 0 Then
                        'Then We also have a MINOR style code difference!
                        Dim minorDiffString = New StringBuilder()
                        For Each clpPart As String In listMinorDiff
                            minorDiffString.Append(clpPart & vbNewLine)
                        Next

                        ' When warnings are suppressed, the text is queued in SuppressedMessages
                        ' and the device style is adopted without asking.
                        If App.ShowStyleNumberWarning Then
                            Dim result As Windows.Forms.DialogResult = CustomMessageBoxController.ShowMessage(status, String.Join(vbNewLine, styleNumDiffString, styleNumMinorDiffTitle, minorDiffString.ToString, errString), "", warnStringTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question, False, True)
                            ' Answering Yes adopts the device style so the upload can continue;
                            ' answering No fails the check.
                            If result = Windows.Forms.DialogResult.Yes Then
                                'User said update style number if needed.
                                App.StyleNumber(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.DevicePlusSettingsDataType) = appStyleNum
                            Else
                                'User said do not update style number if needed.
                                bSuccess = False
                            End If
                        Else
                            ' Append, not AppendLine, so the heading's own trailing newline
                            ' separates it from the title.
                            App.SuppressedMessages.Append(styleNumDiffString)
                            App.SuppressedMessages.AppendLine(styleNumMinorDiffTitle)
                            App.SuppressedMessages.AppendLine(minorDiffString.ToString)
                            App.StyleNumber(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.DevicePlusSettingsDataType) = appStyleNum
                        End If
                    Else
                        'need to update the DGC V3 Data
                        App.StyleNumber(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.DevicePlusSettingsDataType) = appStyleNum
                    End If
                End If
            Else
                bSuccess = False
            End If

        Catch ex As Exception
            log.Error(ex)
            bSuccess = False
        End Try

        Return bSuccess
    End Function

    ''' <summary>
    ''' The enum value is used as a character index into both strings. A string too short for that
    ''' index throws, and the caller's Try turns that into a failed check.
    ''' </summary>
    Private Sub CheckStyleNumberPart(list As ArrayList, deviceStyleNum As String, part As IDGC2020ES.StyleNumberPart, partDescription As String)
        ' For example, if the engine-sensing position holds 'B' on the device and 'A' in the
        ' settings, the caller's description is added to its list.
        If deviceStyleNum(part) <> App.StyleNumber(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.DevicePlusSettingsDataType)(part) Then
            list.Add(partDescription)
        End If
    End Sub

    Protected Overrides Function UpdateStyleNumber(Optional ByVal dataType As DataLibrary.SettingsCollection.SettingCollectionTypeEnum = _
                                            DataLibrary.SettingsCollection.SettingCollectionTypeEnum.DevicePlusSettingsDataType) As Boolean

        Dim bSuccess As Boolean = True

        Try
            Dim strStyleNumber As String = String.Empty
            If ReadStyleNumber(strStyleNumber) Then
                'make sure new length matches old length (it won't be more than 17, so just do padright If needed
                strStyleNumber = strStyleNumber.PadRight(17)
                ' Max only updates the Max style. Any other type writes both styles and then
                ' refreshes the device's cached style parts.
                If dataType = DataLibrary.SettingsCollection.SettingCollectionTypeEnum.MaxSettingsDataType Then
                    'Update max settings style number with device style number
                    App.StyleNumber(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.MaxSettingsDataType) = strStyleNumber
                Else
                    'Copy the style number from the device to both device and max settings styles.
                    App.StyleNumber(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.DevicePlusSettingsDataType) = strStyleNumber
                    App.StyleNumber(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.MaxSettingsDataType) = strStyleNumber
                    ' Runs after the DevicePlus style is stored, so the parsed parts such as
                    ' EngineSensing reflect the new value.
                    _dgc2020.UpdateStyleParts()
                End If
            Else
                bSuccess = False
            End If

        Catch ex As Exception
            log.Error(ex)
            bSuccess = False
        End Try

        Return bSuccess
    End Function
#End Region
#Region " RM Methods "

    ''' <summary>
    ''' This function should be called when loading the application
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub InitializeCEMStructure()
        ' A comm-fail bit of 1 selects which bit of the meter-alarm value IsDgcToRMCommsFail
        ' tests. The key strings are setting keys that the module reads pass to the device.
        _cemInfoSettings = New RMDeviceInfoSettings(appVersionKeyValue:="13369361", bootVersionKeyValue:="13369362", appBuildKeyValue:="13369364", serialNumKeyValue:="13369365", appPartNumKeyValue:="13369363", modelNumKeyValue:="13369366", deviceInfoDescriptionValue:="Reading Contact Expansion Module DeviceInfo", meterAlarmsDescriptionValue:="Read MeterCemAlarms", meterAlarmsKeyValue:="983084", commFailBitValue:=1, enabledKeyValue:="589854", enabledDescriptionValue:="Read CemEnabled", nameValue:="Contact Expansion Module", includedCCVersionValue:=1)
    End Sub

    ''' <summary>
    ''' Any exception from the download is swallowed and reported only as False, so callers chaining
    ''' with AndAlso stop there.
    ''' </summary>
    Private Function DownloadInfoFromModules(ByVal settingType As DataLibrary.SettingsCollection.SettingCollectionTypeEnum) As Boolean
        Try
            DownloadDeviceInfo(_cemInfoSettings, settingType)

            Return True
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Checks to see if the passed RM is communicating with the DGC-2020ES
    ''' </summary>
    ''' <param name="readDataDelegate">The method to use to read the data</param>
    ''' <param name="infoSettings">The info settings of the RM</param>
    ''' <returns>True if communicating, False otherwise</returns>
    ''' <remarks></remarks>
    Private Function IsRMEnabled(readDataDelegate As ReadDataFromDeviceDelegate, _
                                 infoSettings As RMDeviceInfoSettings) As Boolean
        'First make sure the DGC-2020ES is communicating with the RM
        If IsDgcToRMCommsFail(readDataDelegate, infoSettings) Then
            Return False
        End If

        Dim keys As New ArrayList
        keys.Add(infoSettings.EnabledKey)

        'Then get the RM enabled status
        Dim devDataResponses As SendDataEventArgs.DeviceData() = Nothing
        ' Only the first response is used, and it must be exactly "1"; any other text, including
        ' an empty value, counts as disabled.
        devDataResponses = readDataDelegate(keys, infoSettings.EnabledDescription)

        If devDataResponses Is Nothing Then Return False

        If devDataResponses(0).Value = "1" Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Checks to see if the DGC-2020ES is CommFail'ed to the passed RM
    ''' </summary>
    ''' <param name="readDataDelegate">The method to use to read the data</param>
    ''' <param name="infoSettings">The info settings of the RM</param>
    ''' <returns>True for comm fail, false otherwise</returns>
    ''' <remarks></remarks>
    Private Function IsDgcToRMCommsFail(readDataDelegate As ReadDataFromDeviceDelegate, _
                                        infoSettings As RMDeviceInfoSettings) As Boolean

        Dim keys As New ArrayList
        keys.Add(infoSettings.MeterAlarmsKey)

        Dim devDataResponses As SendDataEventArgs.DeviceData() = Nothing
        devDataResponses = readDataDelegate(keys, infoSettings.MeterAlarmsDescription)

        ' A failed alarm read is treated as no comm failure, so IsRMEnabled goes on to read the
        ' enabled key.
        If devDataResponses Is Nothing Then Return False

        ' The ASCII value is converted to bytes using the key's setting data type. The bit at
        ' CommFailBit is then taken with right-to-left ordering.
        Return BinaryUtils.GetBitFromByteArray(BinaryUtils.ConvertAsciiToByteArray(devDataResponses(0).Value, _
                                                                                   App.GetSettingDataType(infoSettings.MeterAlarmsKey), True), _
                                               infoSettings.CommFailBit, BinaryUtils.BitOrderingEnum.RightToLeft)
    End Function

    ''' <summary>
    ''' Resets the app and boot version strings to reflect that they are unknown.
    ''' </summary>
    ''' <param name="infoSettings"></param>
    ''' <remarks></remarks>
    Private Sub ResetDeviceInfo(infoSettings As RMDeviceInfoSettings)
        ' Each field is overwritten with a placeholder that has the shape of a real value, marking
        ' the module's identity as unknown.
        App.SaveSettingByKey(infoSettings.AppVersionKey, "-.--.--")
        App.SaveSettingByKey(infoSettings.BootVersionKey, "-.--.--")
        App.SaveSettingByKey(infoSettings.AppBuildKey, "YYYY-MM-DD")
        App.SaveSettingByKey(infoSettings.SerialNumKey, "---------")
        App.SaveSettingByKey(infoSettings.AppPartNumKey, "----------")
        App.SaveSettingByKey(infoSettings.ModelNumKey, "-------")
    End Sub

    ''' <summary>
    ''' Returns False, leaving version unchanged, when the read fails, returns Nothing or returns an
    ''' empty value.
    ''' </summary>
    Private Function ReadDGCAppVerNum(ByVal readDataDelegate As ReadDataFromDeviceDelegate, _
                                   ByRef version As BaslerVersion) As Boolean
        Dim success As Boolean = True
        Try
            Dim keys As New ArrayList
            keys.Add(App.CommonKeys.AppVersionInfo)
            Dim responses As SendDataEventArgs.DeviceData() = readDataDelegate(keys, ml_string(4924, "Reading Application Version Number"))
            ' The value is parsed only when non-empty, so an empty reply counts as a read error
            ' rather than reaching the parser.
            If responses IsNot Nothing AndAlso responses(0).Value <> String.Empty Then
                version = New BaslerVersion(responses(0).Value)
            Else 'error reading
                success = False
            End If

        Catch ex As Exception
            log.Error(ex)
            success = False
        End Try

        Return success
    End Function
    ''' <summary>
    ''' Reads data from the DGC-2020ES for CEM settings using the passed fmArgs for _connectMethods
    ''' </summary>
    ''' <param name="keys"></param>
    ''' <param name="description"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ReadFmArgData(ByVal keys As ArrayList, ByVal description As String) As SendDataEventArgs.DeviceData()
        ' Sized to keys.Count, so an empty list returns an empty array. If a read throws, it
        ' is logged and Nothing is returned, which callers treat as a failed read.
        Dim results(keys.Count - 1) As SendDataEventArgs.DeviceData

        Try
            Dim index As Integer = 0
            For Each key As String In keys
                Dim value As String = String.Empty
                Dim type = App.GetSettingDataType(key)
                ' Each key gets its own read with a 5000 timeout, in list order, so results(i)
                ' matches keys(i).
                _tempFmArgs.ConnectMethods.RequestReadKey(key, value, type, 5000)
                Dim deviceData As New SendDataEventArgs.DeviceData(value, key, type)
                results(index) = deviceData
                index += 1
            Next

        Catch ex As Exception
            log.Error(ex)
            results = Nothing
        End Try

        Return results
    End Function
#End Region
#Region " Communication Methods "
    'Uses the keys to talk with the device
    Public Overrides Function PreConnectionOnlyRules(owner As ContainerControl) As Boolean
        ' Reads, saves and downloads for the Max settings only, each running only if the one
        ' before it succeeded. Saving and requesting go through App.CustomAppRules rather than
        ' calling this instance directly.
        Return (MyBase.PreConnectionOnlyRules(owner) AndAlso
            App.ServiceManager.ReadDeviceInfo() AndAlso
            App.CustomAppRules.SaveDeviceInfo(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.MaxSettingsDataType) AndAlso
            App.CustomAppRules.RequestExtraDeviceInfo(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.MaxSettingsDataType) AndAlso
            DownloadInfoFromModules(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.MaxSettingsDataType))
    End Function
#End Region

#Region " Process Rules Methods "
    Public Overrides Function PostSettingsFileUpdateRules(settingsFile As DataLibrary.DataFile) As Boolean
        ' Padding the file's stored style number to 17 characters keeps its length in line with
        ' the styles set by UpdateStyleNumber.
        Dim styleNum As String = settingsFile.SettingsFileData.Settings.Item("StyleNumber.StyleNumber").Data.PadRight(17)
        settingsFile.SettingsFileData.Settings.SaveSetting("StyleNumber.StyleNumber", styleNum)
        ' Always reports success; the padding itself is the only effect.
        Return True
    End Function
#End Region
#Region " Nested Classes "
    ''' <summary>
    ''' Callers rely on receiving Nothing for a failed read and otherwise read element 0, so a
    ''' success must return at least one result.
    ''' </summary>
    Private Delegate Function ReadDataFromDeviceDelegate(keys As ArrayList, description As String) As SendDataEventArgs.DeviceData()

    ''' <summary>
    ''' Groups one remote module's setting keys, progress descriptions, comm-fail bit, display name
    ''' and CC value, so the module reads are not tied to one module.
    ''' </summary>
    Private Structure RMDeviceInfoSettings
        Public AppVersionKey, BootVersionKey, AppBuildKey, SerialNumKey, AppPartNumKey, ModelNumKey, DeviceInfoDescription As String
        Public MeterAlarmsDescription, MeterAlarmsKey As String
        Public CommFailBit As Integer
        Public EnabledKey As String
        Public EnabledDescription As String
        Public Name As String
        Public IncludedCCVersion As Integer

        ''' <summary>
        ''' Every field is set from one named argument, so the call in InitializeCEMStructure is the
        ''' only place where the CEM key values are defined.
        ''' </summary>
        Public Sub New(appVersionKeyValue As String, bootVersionKeyValue As String, appBuildKeyValue As String, serialNumKeyValue As String, appPartNumKeyValue As String, _
                       modelNumKeyValue As String, deviceInfoDescriptionValue As String, meterAlarmsDescriptionValue As String, meterAlarmsKeyValue As String, _
                       commFailBitValue As Integer, enabledKeyValue As String, enabledDescriptionValue As String, nameValue As String, includedCCVersionValue As Integer)
            AppVersionKey = appVersionKeyValue
            BootVersionKey = bootVersionKeyValue
            AppBuildKey = appBuildKeyValue
            SerialNumKey = serialNumKeyValue
            AppPartNumKey = appPartNumKeyValue
            ModelNumKey = modelNumKeyValue
            DeviceInfoDescription = deviceInfoDescriptionValue
            MeterAlarmsDescription = meterAlarmsDescriptionValue
            MeterAlarmsKey = meterAlarmsKeyValue
            CommFailBit = commFailBitValue
            EnabledKey = enabledKeyValue
            EnabledDescription = enabledDescriptionValue
            ' Me is written out only for Name; the structure's other fields are assigned without
            ' it.
            Me.Name = nameValue
            IncludedCCVersion = includedCCVersionValue
        End Sub
    End Structure
#End Region

End Class
