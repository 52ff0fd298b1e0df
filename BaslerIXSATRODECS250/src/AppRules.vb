Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.Communications
Imports ModelType = Basler.IXSATRO.DECS_250.IDECS_250.ModelType
Imports SerialPort = System.IO.Ports.SerialPort
Imports Basler.IXSATRO.MainShellLibrary

Imports Style = Basler.IXSATRO.DECS_250.IDECS_250.StylePartIndex
Imports System.Text
Imports System.Windows.Forms
Imports Basler.DeviceLibrary
Imports Basler.Utilities

Public Class AppRules
    Inherits BaseRules

    ' Private Declarations
    ' ========================================================================
    Private ReadOnly log As TracerX.Logger = TracerX.Logger.GetLogger("Basler.IXSATRO.DECS-250.AppRules")
    ''' <summary>
    ''' The application seen as an IDECS_250, set in Initialize. UpdateStyleNumber reads its Model
    ''' to pick which option-name list to fill.
    ''' </summary>
    Private _decs250 As IDECS_250
    ''' <summary>
    ''' Holds the firmware manager arguments only while PreFirmwareUploadRules runs, and is reset to
    ''' Nothing afterwards. ReadFmArgData depends on it being set.
    ''' </summary>
    Private _tempFmArgs As IFirmwareManagerEventArgs2
    ''' <summary>
    ''' Created in Initialize. AppCCVerChangedRules and GetCompatibleLogicCCValue call into it, so
    ''' calling either before Initialize throws a NullReferenceException.
    ''' </summary>
    Private _versionRules As AppVersionRules = Nothing
    Private _app As Domain
    '300010000
    '600830100  -  Firmware Version
    '600830101  -  Boot Version
    '600830102  -  TimeStamp
    '600830103  -  Serial Number
    '600830104  -  Part Number
    '600830105  -  Model

    '600740000  -  CEM Enabled

    Private _cemInfoSettings As New RMDeviceInfoSettings(
        "600830100",
        "600830101",
        "600830102",
        "600830103",
        "600830104",
        "600830105",
        MLString.ml_string(4685, "Reading Contact Expansion Module DeviceInfo"),
        0,
        "600740000",
        MLString.ml_string(4686, "Read CemEnabled"),
        MLString.ml_string(4687, "Contact Expansion Module"),
        1)

    '300010000
    '600830000  -  Firmware Version
    '600830001  -  Boot Version
    '600830002  -  TimeStamp
    '600830003  -  Serial Number
    '600830004  -  Part Number
    '600830005  -  Model

    '600680000  -  AEM1 Module Present

    Private _aemInfoSettings As New RMDeviceInfoSettings(
        "600830000",
        "600830001",
        "600830002",
        "600830003",
        "600830004",
        "600830005",
        MLString.ml_string(4688, "Reading Analog Expansion Module DeviceInfo"),
        0,
        "600680000",
        MLString.ml_string(4689, "Read AemEnabled"),
        MLString.ml_string(4690, "Analog Expansion Module"),
        1)

    ' Properties and Events
    ' ========================================================================

    Protected Overrides ReadOnly Property SOEMaskSettingName As String
        Get
            ' Setting name handed to the base rules for the SOE read logging mask.
            Return "SysData.SOEReadLoggingMask"
        End Get
    End Property

    ' Public Methods
    ' ========================================================================
    Public Overrides Sub Initialize(ByVal app As IApplication)
        ' The base is initialized first so that App is available to the lines below.
        MyBase.Initialize(app)
        ' An implicit conversion, so at run time app must implement IDECS_250 or an
        ' InvalidCastException is thrown.
        _decs250 = app
        _versionRules = New AppVersionRules(app)
    End Sub

    ''' <summary>
    ''' Runs before settings are read, written or compared. success is passed ByRef and ends False
    ''' at the first failing step; any exception is logged and also gives False.
    ''' </summary>
    Public Overrides Sub PreAccessSettingsRules(ByVal status As Utilities.WaitView, ByVal accessType As ISecurity.AccessType, ByRef success As Boolean, ByVal isSettingsCompare As Boolean, _
                                                ByVal enableLogicAccess As Boolean, Optional ByVal settingsCollection As SettingsCollection = Nothing)
        Dim ccData As DeviceCCData
        Dim styleNumber As String = String.Empty
        Dim extraCheck As Boolean = True

        success = True

        Try
            ' The result of the CC field check feeds UpdateToLatestVersion when writing, and
            ' CheckPLCCodeCCValues runs only if it holds.
            success = MyBase.CheckCCField(accessType, status, False, False, isSettingsCompare, settingsCollection)

            If isSettingsCompare Then
                ' In compare mode the CC comes from the collection's AppVersionList value. A
                ' Nothing collection throws here, which the catch turns into success = False.
                ccData = New DeviceCCData(CInt(settingsCollection("AppVersionList").Data))
            Else
                ' Upload to Latest version for all other modes (Reset to Factory, Upload, Settings File Access)
                If accessType = ISecurity.AccessType.Write Then
                    ' Only writes move the settings up to the latest version first.
                    success = UpdateToLatestVersion(success, enableLogicAccess)
                End If
                success = success AndAlso CheckPLCCodeCCValues(accessType, status)

                ' Outside compare mode the alarm grid is built from the CC data currently active
                ' in the application.
                ccData = App.ActiveCCData
            End If

            If success Then
                If accessType = ISecurity.AccessType.Write Then
                    ' A style mismatch that cannot be reconciled gives False, and AndAlso then
                    ' skips all the device info reads below.
                    success = CheckStyleNumber(status, False)

                    ' AndAlso short-circuits, so the first failed read stops the rest of the
                    ' chain. On a write, info goes only into the controller collection.
                    success = success AndAlso App.ServiceManager.ReadDeviceInfo() AndAlso
                        SaveDeviceInfo(SettingsCollection.SettingCollectionTypeEnum.APP_DATA_CONTROLLER) AndAlso
                        RequestExtraDeviceInfo(SettingsCollection.SettingCollectionTypeEnum.APP_DATA_CONTROLLER) AndAlso
                        DownloadInfoFromModules(SettingsCollection.SettingCollectionTypeEnum.APP_DATA_CONTROLLER)
                    ' Runs whatever the chain returned, right after it, on the controller
                    ' collection.
                    ClearLSWashoutFilterSettings(SettingsCollection.SettingCollectionTypeEnum.APP_DATA_CONTROLLER)
                    ' Captures the style number after any reconciliation so the alarm grid is
                    ' built for it.
                    styleNumber = App.StyleNumber()
                Else
                    If Not isSettingsCompare Then
                        ' On a read, the device style number is copied into the settings first,
                        ' then info is saved into both the controller and settings-file
                        ' collections.
                        success = UpdateStyleNumber()

                        success = success AndAlso App.ServiceManager.ReadDeviceInfo() AndAlso
                            SaveDeviceInfo(SettingsCollection.SettingCollectionTypeEnum.APP_DATA_CONTROLLER) AndAlso
                            SaveDeviceInfo(SettingsCollection.SettingCollectionTypeEnum.SETTINGS_FILE_DATA) AndAlso
                            RequestExtraDeviceInfo(SettingsCollection.SettingCollectionTypeEnum.APP_DATA_CONTROLLER) AndAlso
                            RequestExtraDeviceInfo(SettingsCollection.SettingCollectionTypeEnum.SETTINGS_FILE_DATA) AndAlso
                            DownloadInfoFromModules(SettingsCollection.SettingCollectionTypeEnum.APP_DATA_CONTROLLER) AndAlso
                            DownloadInfoFromModules(SettingsCollection.SettingCollectionTypeEnum.SETTINGS_FILE_DATA)
                        styleNumber = App.StyleNumber()
                    Else
                        ' When doing the compare, we will do a style number check when reading the SETTINGS

                        success = ReadStyleNumber(styleNumber)
                        ' In compare mode the device style number is stored in the collection
                        ' under check. A failed read stores nothing and fails the access.
                        If success Then
                            settingsCollection.Add("StyleNumber.StyleNumber", styleNumber)
                        End If
                    End If
                End If
            End If

            If success Then
                ' Implicit conversion of App to IAlarmListApp to reach its alarm rules.
                Dim alarmApp As IAlarmListApp = App

                ' The grid must be set up for this style and CC before AccessGridSettings reads or
                ' writes the alarm settings.
                alarmApp.AlarmRules.SetupGridCollection(styleNumber, ccData)

                success = success AndAlso alarmApp.AlarmRules.AccessGridSettings(status, accessType, MLString.ml_string(205, "Alarms"),
                                                                                 settingsCollection)
            End If

            If accessType = ISecurity.AccessType.Write Then
                ' After a write, the SOE logging mask is checked in Logic mode, and it can still
                ' fail the access at this point.
                success = success AndAlso CheckUpdateSOELogMask(App.Dac.SettingsFileData.Settings, ICustomAppRules.UpdateSOEMaskMode.Logic)
            End If

        Catch exc As Exception
            log.Error(exc)
            success = False
        End Try
    End Sub

    ''' <summary>
    ''' Logic access: the base rules run first. Outside compare mode, the CC checks then replace
    ''' whatever the base left in success.
    ''' </summary>
    Public Overrides Sub PreAccessLogicRules(status As Utilities.WaitView, accessType As ISecurity.AccessType, ByRef success As Boolean, isSettingsCompare As Boolean)
        MyBase.PreAccessLogicRules(status, accessType, success, isSettingsCompare)
        If Not isSettingsCompare Then
            success = MyBase.CheckCCField(accessType, status, False, True)
            success = success AndAlso MyBase.CheckPLCCodeCCValues(accessType, status)
        End If
        If success AndAlso accessType = ISecurity.AccessType.Write Then
            ' Before a logic write the style number is checked with logicUploadOnlyChecks set to
            ' True.
            success = CheckStyleNumber(status, True)
        End If
    End Sub

    ''' <summary>
    ''' Runs after settings access and always starts from success = True.
    ''' </summary>
    Public Overrides Sub PostAccessSettingsRules(ByVal status As Utilities.WaitView, ByVal accessType As ISecurity.AccessType, ByRef success As Boolean, ByVal isSettingsCompare As Boolean)
        success = True

        ' Performs a check of the SOE read logging mask.  Also
        ' if currently saving the SOE mask is updated to the last SOE mask sent to the device.
        Try
            If accessType = ISecurity.AccessType.Write Then
                ' The override in this class returns True, so this line sets success to True.
                success = RequestExtraDeviceInfo(SettingsCollection.SettingCollectionTypeEnum.APP_DATA_CONTROLLER)
            End If
            ' Its return value is not kept, so the mask check here never changes success.
            CheckUpdateSOELogMask(App.Dac.SettingsFileData.Settings, ICustomAppRules.UpdateSOEMaskMode.None)

            If accessType = ISecurity.AccessType.Read AndAlso Not isSettingsCompare Then
                Dim commasRemovedList As New List(Of String)
                ' After a plain read, the special operations fill commasRemovedList with the names
                ' of settings whose commas were removed.
                App.Dac.SettingsFileData.Settings.ProcessSpecialOperations(commasRemovedList, App.DatabaseFileNamenPath)

                If commasRemovedList.Count > 0 Then
                    ' Shown only when at least one setting was changed; the names appear one per
                    ' line.
                    CustomMessageBoxController.ShowMessage(MLString.ml_string(8905, "The following settings had commas removed from them."),
                                                           String.Join(ControlChars.CrLf, commasRemovedList.ToArray),
                                                           MLString.ml_string(4803, "Settings Changed"),
                                                           MessageBoxButtons.OK, MessageBoxIcon.Asterisk, False, True)
                End If
            End If

        Catch exc As Exception
            log.Error(exc)
            success = False
        End Try
    End Sub

    ''' <summary>
    ''' Runs on connect without any settings access. Device and module info go only into the
    ''' settings-file collection, and the AndAlso chain stops at the first failure.
    ''' </summary>
    Public Overrides Function PreConnectionOnlyRules(ByVal owner As ContainerControl) As Boolean
        Dim success As Boolean

        success = MyBase.PreConnectionOnlyRules(owner) AndAlso
            App.ServiceManager.ReadDeviceInfo() AndAlso
            App.CustomAppRules.SaveDeviceInfo(SettingsCollection.SettingCollectionTypeEnum.SETTINGS_FILE_DATA) AndAlso
            App.CustomAppRules.RequestExtraDeviceInfo(SettingsCollection.SettingCollectionTypeEnum.SETTINGS_FILE_DATA) AndAlso
            DownloadInfoFromModules(SettingsCollection.SettingCollectionTypeEnum.SETTINGS_FILE_DATA)

        Return success

    End Function

    Public Overrides Function AppCCVerChangedRules(Optional ByVal displayUploadsMessage As Boolean = False) As DialogResult
        Dim result As DialogResult
        Dim triggerCleanUp As Boolean = False

        ' The version rules produce the dialog result returned to the caller.
        result = _versionRules.DoCCChangedRules(displayUploadsMessage)

        MyBase.AppCCVerChangedRules(False)

        Return result
    End Function

    Public Overrides Function GetCompatibleLogicCCValue(ByVal activeCCVersion As Integer) As Integer
        ' Passed straight to the version rules, which requires Initialize to have run.
        Return _versionRules.GetCompatibleLogicCCValue(activeCCVersion)
    End Function

    Public Overrides Function RequestExtraDeviceInfo(ByVal dataType As SettingsCollection.SettingCollectionTypeEnum) As Boolean
        ' Returns True unconditionally, so in the AndAlso chains it never stops the steps after
        ' it.
        Return True
    End Function

    ''' <summary>
    ''' Checks whether the selected firmware file may be uploaded. Calls from a non-UI thread are
    ''' re-run on the owner's thread through Invoke.
    ''' </summary>
    Public Overrides Function PreFirmwareUploadRules(fmArgs As IFirmwareManagerEventArgs2, owner As ContainerControl) As Boolean
        Dim success As Boolean = True

        If owner.InvokeRequired Then
            ' Invoke returns an Object, which is implicitly converted to Boolean for the caller.
            Return owner.Invoke(New PreFirmwareUploadRulesDelegate(AddressOf PreFirmwareUploadRules), fmArgs, owner)

        Else
            Try
                ' Stored so that IsRMEnabled, through ReadFmArgData, reads over the firmware
                ' manager connection.
                _tempFmArgs = fmArgs

                ' A file ID other than the three handled below leaves success True.
                Select Case _tempFmArgs.File.ID

                    Case "UploadFirmware"
                        Dim currentStyle As String = String.Empty
                        ' If the style number cannot be read, the model check is skipped and the
                        ' upload is allowed.
                        If ReadStyleNumber(currentStyle) Then

                            Dim currentStyleType As String
                            Dim actualStyleType As String
                            Dim firmwarePartNum As String

                            Dim currentStyleTypeParts() As String = currentStyle.Split("-".ToCharArray)
                            ' Builds the style type from the first two dash parts, e.g. "X-Y-Z"
                            ' becomes "X-Y". Fewer than two parts throws, and the catch then
                            ' blocks the upload.
                            currentStyleType = currentStyleTypeParts(0) & "-" & currentStyleTypeParts(1)

                            ' Split with no arguments splits on whitespace, so the part number is
                            ' the first word of the file's text.
                            firmwarePartNum = fmArgs.File.Text.Split()(0)

                            actualStyleType = firmwarePartNum
                            ' Requires an exact string match between the firmware part number and
                            ' the device style type.
                            If actualStyleType <> currentStyleType Then
                                'Upload is disabled if the style type is not correct.
                                CustomMessageBoxController.ShowMessage(owner, String.Format(MLString.ml_string(7207, "The selected '{0}' firmware can not be uploaded to a '{1}'.  Please select firmware for a '{1}' to upload to this device."), firmwarePartNum, currentStyleType), "", MLString.ml_string(7208, "Device Model Error"),
                                                                       MessageBoxButtons.OK, MessageBoxIcon.Hand, False, True)

                                success = False
                            End If

                        End If

                    Case "CEM1Firmware"
                        ' Uploading to the contact module requires its enabled key to read "1"
                        ' through the firmware connection.
                        If Not IsRMEnabled(AddressOf ReadFmArgData, _cemInfoSettings) Then
                            MessageBox.Show(owner, MLString.ml_string(2892, "Contact Expansion Module must be enabled in order to upload device files to the Contact Expansion Module. Please enable this setting and try again."),
                                            MLString.ml_string(2893, "Contact Expansion Module Setting is Not Enabled"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            success = False
                        End If

                    Case "AEM1Firmware"
                        ' Same rule for the analog module, using its own enabled key.
                        If Not IsRMEnabled(AddressOf ReadFmArgData, _aemInfoSettings) Then
                            MessageBox.Show(owner, MLString.ml_string(3357, "Analog Expansion Module must be enabled in order to upload device files to the Analog Expansion Module. Please enable this setting and try again."),
                                            MLString.ml_string(3358, "Analog Expansion Module Setting is Not Enabled"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            success = False
                        End If
                End Select
            Catch exc As Exception
                log.Error(exc)
                success = False
            End Try

            ' Cleared on every path, including after an exception, so later reads cannot reuse
            ' stale arguments.
            _tempFmArgs = Nothing

            Return success
        End If

    End Function

    ''' <summary>
    ''' Checks the settings against the device
    ''' </summary>
    Protected Overrides Function CheckStyleNumber(status As Utilities.WaitView, ByVal logicUploadOnlyChecks As Boolean) As Boolean

        ' Returns False when the style number cannot be read, when the device type or a checked
        ' option differs, or on an exception. Otherwise, if the numbers differ, the settings adopt
        ' the device style number.
        Dim success As Boolean = True
        Dim deviceStyleNum As String

        Try
            deviceStyleNum = String.Empty

            If ReadStyleNumber(deviceStyleNum) Then

                Dim item As String

                ' When the strings are equal nothing changes and success stays True.
                If deviceStyleNum <> App.StyleNumber Then

                    Dim checks As New List(Of String)
                    CheckStyleNumberDeviceType(checks, deviceStyleNum)

                    ' Only the 250N and 250E models also compare the Autotracking option
                    ' character. Or evaluates both sides, so _app must not be Nothing here.
                    If _app.Model = ModelType._250N Or _app.Model = ModelType._250E Then
                        CheckStyleNumberOption(checks, deviceStyleNum, Style.Autotracking, "Power Stage Configuration")
                    End If

                    'If checks = 0 then change the appdata style number to computer before writing to device
                    If checks.Count > 0 Then
                        ' Any mismatch aborts the access, and every mismatched field is listed in
                        ' the message.
                        success = False

                        Dim msg1 As String = MLString.ml_string(7516, "Upload has been aborted.")
                        Dim msg2 As String = MLString.ml_string(7515, "The following style code settings do not match those of the device.")
                        Dim title As String = MLString.ml_string(7514, "Style Number Error")

                        Dim errorStrings As New StringBuilder

                        For Each item In checks
                            errorStrings.Append(item & vbCrLf)
                        Next

                        Dim msg As String = String.Join(vbCrLf, {msg1, msg2, vbCrLf, errorStrings.ToString()})
                        CustomMessageBoxController.ShowMessage(status, msg, "", title,
                                                               MessageBoxButtons.OK, MessageBoxIcon.Exclamation, False, True)

                    Else

                        ' With no mismatches the device style number replaces the settings one.
                        ' UpdateStyleNumber's result is not checked here.
                        App.StyleNumber = deviceStyleNum
                        UpdateStyleNumber()

                        Dim warningMsg As String = MLString.ml_string(7862, "The style number was changed in the settings file to match the device.  Save the settings file again if you want a permanent record with this information included.")
                        Dim warningTitle As String = MLString.ml_string(7863, "Style Change")
                        ' The warning is shown now or added to SuppressedMessages, depending on
                        ' ShowStyleNumberWarning.
                        If App.ShowStyleNumberWarning() Then
                            CustomMessageBoxController.ShowMessage(status, warningMsg, "", warningTitle,
                                                                   MessageBoxButtons.OK, MessageBoxIcon.Asterisk, False, True)
                        Else
                            App.SuppressedMessages.AppendLine(warningMsg)
                        End If

                    End If
                End If

            Else
                success = False

            End If

        Catch exc As Exception
            log.Error(exc)
            success = False
        End Try


        Return success

    End Function

    ' Checks settings file style num aginst the devices to ensure Device Type. is the same
    Private Sub CheckStyleNumberDeviceType(ByVal list As List(Of String), ByVal deviceStyleNum As String)

        Dim styleNumParts As String() = App.StyleNumber.Split(CChar("-"))
        Dim devStyleNumParts As String() = deviceStyleNum.Split(CChar("-"))

        Try
            ' Compares only the second dash part, e.g. "X-Y-Z" against "X-W-Z" adds "Device Type".
            ' A missing part throws inside the Try, which logs it and adds nothing.
            If styleNumParts(1) <> devStyleNumParts(1) Then
                list.Add(MLString.ml_string(5127, "Device Type"))
            End If
        Catch exc As Exception
            log.Error(exc)
        End Try

    End Sub

    Private Sub CheckStyleNumberOption(ByVal list As List(Of String),
                                       ByVal deviceStyleNum As String,
                                       ByVal part As Style,
                                       ByVal partDescription As String)

        Dim styleNumParts As String() = App.StyleNumber.Split(CChar("-"))
        Dim devStyleNumParts As String() = deviceStyleNum.Split(CChar("-"))

        Try
            ' part is treated as a 1-based position in the third dash part. A part value of 2
            ' compares character index 1, e.g. 'B' of "ABC".
            If styleNumParts(2)(CInt(part) - 1) <> devStyleNumParts(2)(CInt(part) - 1) Then
                list.Add(partDescription)
            End If
        Catch exc As Exception
            log.Error(exc)
        End Try

    End Sub

    ''' <summary>
    ''' Reads the device style number and stores it. For SETTINGS_FILE_DATA only the file
    ''' collection's style number is set; otherwise each style part is also saved as its own
    ''' setting. Returns False if the read fails or throws.
    ''' </summary>
    Protected Overrides Function UpdateStyleNumber(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.APP_DATA_CONTROLLER) As Boolean

        Dim success As Boolean = True
        Dim deviceStyleNum As String

        Try
            deviceStyleNum = String.Empty
            If ReadStyleNumber(deviceStyleNum) Then

                If dataType = SettingsCollection.SettingCollectionTypeEnum.SETTINGS_FILE_DATA Then

                    App.StyleNumber(SettingsCollection.SettingCollectionTypeEnum.SETTINGS_FILE_DATA) = deviceStyleNum

                Else
                    Dim stylePartArray As String() = deviceStyleNum.Split(CChar("-"))

                    ' The type part is taken from index 5, assuming the first dash part is four
                    ' characters. For "ABCD-EF-GHJ", Substring(5, 2) gives "EF".
                    App.SaveSetting(Domain.STYLE_NUMBER_NAMES(0), deviceStyleNum.Substring(5, stylePartArray(1).Length))

                    ' A model not listed here saves only the type part and the full string.
                    Select Case _decs250.Model
                        Case ModelType._250
                            For i As Integer = 1 To Domain.STYLE_NUMBER_NAMES.Length - 1
                                ' Option i is the character at 5 + type length + i, which is the
                                ' (i-1)th character of the third part. In "ABCD-EF-GHJ", i = 1 is
                                ' index 8, 'G'.
                                App.SaveSetting(Domain.STYLE_NUMBER_NAMES(i), deviceStyleNum.Substring(5 + stylePartArray(1).Length + i, 1))
                            Next

                        Case ModelType._250N
                            For i As Integer = 1 To Domain.STYLE_NUMBER_N_OPTION_NAMES.Length - 1
                                App.SaveSetting(Domain.STYLE_NUMBER_N_OPTION_NAMES(i), deviceStyleNum.Substring(5 + stylePartArray(1).Length + i, 1))
                            Next

                        Case ModelType._250E
                            For i As Integer = 1 To Domain.STYLE_NUMBER_E_OPTION_NAMES.Length - 1
                                App.SaveSetting(Domain.STYLE_NUMBER_E_OPTION_NAMES(i), deviceStyleNum.Substring(5 + stylePartArray(1).Length + i, 1))
                            Next

                    End Select

                    App.SaveSetting("StyleNumber.StyleNumber", deviceStyleNum)

                    App.StyleNumber() = deviceStyleNum

                    App.StyleNumber(SettingsCollection.SettingCollectionTypeEnum.SETTINGS_FILE_DATA) = deviceStyleNum

                End If
            Else
                success = False
            End If

        Catch exc As Exception
            log.Error(exc)
            success = False
        End Try

        Return success

    End Function

    ''' <summary>
    ''' Downloads analog module info, then contact module info, into the given collection. Any
    ''' exception gives False, so the callers' AndAlso chains stop there.
    ''' </summary>
    Private Function DownloadInfoFromModules(ByVal settingType As SettingsCollection.SettingCollectionTypeEnum) As Boolean

        Dim success As Boolean = True
        Try
            DownloadDeviceInfo(_aemInfoSettings, settingType)
            DownloadDeviceInfo(_cemInfoSettings, settingType)

            success = True

        Catch exc As Exception
            success = False
        End Try

        Return success

    End Function

    Private Sub ClearLSWashoutFilterSettings(ByVal settingType As SettingsCollection.SettingCollectionTypeEnum)
        ' Writes "0" to both keys in the given collection. PreAccessSettingsRules does this only
        ' after writes.
        App.SaveSettingByKey("300050003", "0", settingType)
        App.SaveSettingByKey("300050004", "0", settingType)
    End Sub

    Private Function IsRMEnabled(readDataDelegate As ReadDataFromDeviceDelegate, infoSettings As RMDeviceInfoSettings) As Boolean

        ' The enabled key is read only when the active CC is at least IncludedCCVersion, which is
        ' 1 for both modules here. With a CC of 0 the result is False and the upload is blocked.
        If App.ActiveCCData.CCValue >= infoSettings.IncludedCCVersion Then
            Dim keys As New ArrayList

            keys.Add(infoSettings.EnabledKey)
            Dim resultBuffer() As SendDataEventArgs.DeviceData = readDataDelegate(keys, infoSettings.EnabledDescription)

            ' Read fail or modules not present
            If resultBuffer Is Nothing Then
                ' Nothing means the read threw, and it counts as not enabled.
                Return False
            End If

            ' Only the exact value "1" counts as enabled.
            If resultBuffer(0).Value = "1" Then
                Return True
            End If

        Else
            log.InfoFormat("Did not check if {0} was enabled because cc was {1}", infoSettings.Name, App.ActiveCCData.CCValue.ToString)
        End If

        Return False

    End Function

    ''' <summary>
    ''' Writes a fixed placeholder text into each info key of the module.
    ''' </summary>
    Private Sub ResetDeviceInfo(infoSettings As RMDeviceInfoSettings)
        App.SaveSettingByKey(infoSettings.AppVersionKey, "-.--.--")
        App.SaveSettingByKey(infoSettings.BootVersionKey, "-.--.--")
        App.SaveSettingByKey(infoSettings.AppBuildKey, "YYYY-MM-DD")
        App.SaveSettingByKey(infoSettings.SerialNumKey, "---------")
        App.SaveSettingByKey(infoSettings.AppPartNumKey, "----------")
        App.SaveSettingByKey(infoSettings.ModelNumKey, "-------")
    End Sub

    Public Overrides Function ApplicationOptionCheck(ByVal applicationStyle As String, applicationField As String) As Boolean
        Dim ret As Boolean

        ' AppRules Options 
        ' "*P" = In-process Alarm Option
        ' "*A" = Analog Expansion Module - AEM Option
        ' "250,250-N" = Show item only if given style number is shown
        _app = DirectCast(App, Domain)

        If applicationField.Contains("*") Then
            ' "*P" is tested before "*A", so a field holding both is decided by the in-process
            ' alarm check alone.
            If applicationField.Contains("*P") Then

                If _app.IsFunctionDisabledbyStyle(FunctionListEnum.INPROCESS_ALARMS, "") Then

                    ret = False
                Else
                    ret = True
                End If

            ElseIf applicationField.Contains("*A") Then
                If _app.IsFunctionDisabledbyStyle(FunctionListEnum.ANALOG_EXPANSION_MODULE, "") Then

                    ret = False
                Else
                    ret = True
                End If

            ElseIf applicationField.Contains("250") Then
                ' The style list is reached only when the field also contains "*". For
                ' "*250,250-N" the parts are "*250" and "250-N".
                Dim partsList As String()
                partsList = applicationField.Split(",")

                ret = False

                For i As Integer = 0 To partsList.Length - 1
                    ' Contains is a substring test, so style "250" matches "*250" and also
                    ' "250-N".
                    If partsList(i).Contains(applicationStyle) Then
                        ret = True
                        Exit For
                    End If
                Next

            Else
                ret = MyBase.ApplicationOptionCheck(applicationStyle, applicationField)
            End If

        Else
            ret = MyBase.ApplicationOptionCheck(applicationStyle, applicationField)
        End If

        Return ret
    End Function

#Region "Generic Expansion Methods"

    ''' <summary>
    ''' Reads each key over the firmware manager connection in _tempFmArgs, so it can only be used
    ''' while PreFirmwareUploadRules holds those arguments. The array is sized to the key count and
    ''' is returned when every key was read; after an exception Nothing is returned instead.
    ''' </summary>
    Private Function ReadFmArgData(ByVal keys As ArrayList, ByVal description As String) As SendDataEventArgs.DeviceData()

        ' Upper bound keys.Count - 1, so an empty key list gives a zero-length array, not Nothing.
        Dim dataBuffer(keys.Count - 1) As SendDataEventArgs.DeviceData

        Try

            Dim i As Integer = 0

            For Each key As String In keys
                Dim tempValue As String = String.Empty
                ' Each key is read with the data type the application records for it, with a 5000
                ' timeout argument.
                Dim settingType As DeviceDataType = App.GetSettingDataType(key)
                _tempFmArgs.ConnectMethods.RequestReadKey(key, tempValue, settingType, 5000)

                Dim resultData As New SendDataEventArgs.DeviceData(tempValue, key, settingType)
                dataBuffer(i) = resultData

                i = i + 1
            Next

        Catch exc As Exception
            log.Error(exc)
            ' One failed key discards the partial results.
            dataBuffer = Nothing
        End Try

        Return dataBuffer

    End Function

#End Region

    ' Delegates
    ' ========================================================================
    Public Delegate Function PreFirmwareUploadRulesDelegate( _
       ByVal fmArgs As IFirmwareManagerEventArgs2, _
       ByVal owner As ContainerControl) As Boolean


    'Types of remote modules
    Public Enum RemoteModules As Integer
        CEM = 0
        AEM = 1
    End Enum

    ''' <summary>
    ''' Holds the setting keys and texts for one expansion module. As a structure it is copied
    ''' wherever it is passed.
    ''' </summary>
    Private Structure RMDeviceInfoSettings
        Public AppVersionKey As String
        Public BootVersionKey As String
        Public AppBuildKey As String
        Public SerialNumKey As String
        Public AppPartNumKey As String
        Public ModelNumKey As String
        Public DeviceInfoDescription As String
        ''' <summary>
        ''' Stored as given; both instances here pass 0.
        ''' </summary>
        Public CommFailBit As Integer
        Public EnabledKey As String
        Public EnabledDescription As String
        Public Name As String
        ''' <summary>
        ''' Lowest active CC value at which IsRMEnabled reads the module's enabled key.
        ''' </summary>
        Public IncludedCCVersion As Integer

        Public Sub New(ByVal appVersionKey As String, ByVal bootVersionKey As String, ByVal appBuildKey As String, ByVal serialNumKey As String, ByVal appPartNumKey As String, ByVal modelNumKey As String, _
                       ByVal deviceInfoDescription As String, ByVal commFailBit As Integer, _
                       ByVal enabledKey As String, ByVal enabledDescription As String, _
                       ByVal name As String, ByVal includedCCVersion As Integer)

            Me.AppVersionKey = appVersionKey
            Me.BootVersionKey = bootVersionKey
            Me.AppBuildKey = appBuildKey
            Me.SerialNumKey = serialNumKey
            Me.AppPartNumKey = appPartNumKey
            Me.ModelNumKey = modelNumKey
            Me.DeviceInfoDescription = deviceInfoDescription
            Me.CommFailBit = commFailBit
            Me.EnabledKey = enabledKey
            Me.EnabledDescription = enabledDescription
            Me.Name = name
            Me.IncludedCCVersion = includedCCVersion

        End Sub
    End Structure

    ''' <summary>
    ''' Matches ReadFmArgData, so IsRMEnabled can be given any reader with the same signature.
    ''' </summary>
    Private Delegate Function ReadDataFromDeviceDelegate(ByVal keys As ArrayList, _
                                                          ByVal description As String) As SendDataEventArgs.DeviceData()

End Class
