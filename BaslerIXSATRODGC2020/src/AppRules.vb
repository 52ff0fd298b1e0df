' Applies unit-specific rules to settings access, package and firmware uploads, style code checks
' and the optional LSM, CEM and AEM modules. Many overrides hand their work to an AppVersionRules
' instance or to the base class. The rest read keys from the unit in one of two ways: through the
' application's ReadDataFromDevice, or, during a firmware upload, through that upload's own
' connection via ReadFmArgData. PreFirmwareUploadRules must run before
' VerifyFirmwareFileCompatibility and PostFirmwareUploadRules, because it fills _uploadVersion and
' _styleNumberBeforeUpload and those later calls read them. The module checks share three
' RMDeviceInfoSettings records that Initialize builds, so Initialize must come before any of them.
Imports System.IO
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.DeviceLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.Utilities
Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.DataLibrary


''' <summary>
''' Rules object for one connected unit; all state lives in the fields below, so one instance serves
''' a single application and upload sequence at a time.
''' </summary>
Public Class AppRules
    Inherits BaseRules
    Private ReadOnly log As TracerX.Logger = TracerX.Logger.GetLogger("Basler.IXSATRO.DGC-2020.AppRules")

    ''' <summary>
    ''' The same application object seen through three interfaces; the casts happen once in
    ''' Initialize so later code can index or call them directly.
    ''' </summary>
    Private _dgc2020 As IDGC2020
    Private _rs485 As IRS485App
    Private _modem As IModem
    ''' <summary>
    ''' Upload arguments held only while PreFirmwareUploadRules runs; ReadFmArgData and
    ''' ReadVersionInBootloader depend on it and it is set back to Nothing in that method's Finally
    ''' block, so calling either helper at any other time fails.
    ''' </summary>
    Private _tempFmArgs As IFirmwareManagerEventArgs2
    ''' <summary>
    ''' Most CC-dependent decisions (CC changes, language upload method, logic CC, post-update
    ''' fixes) are forwarded to this object rather than made here.
    ''' </summary>
    Private _versionRules As AppVersionRules
    ''' <summary>
    ''' Version number (Major) specified at start of firmware upload when
    ''' a newly programmed device is being initialized.
    ''' </summary>
    Private _uploadVersion As Integer = -1
    ''' <summary>
    ''' Style code read just before a main firmware upload so PostFirmwareUploadRules can write it
    ''' back if the upload changed it; an empty value disables that restore.
    ''' </summary>
    Private _styleNumberBeforeUpload As String

    ''' <summary>
    ''' One record per module, filled by the Initialize...Structure methods and then only read;
    ''' being a Structure, each is copied whenever it is passed to a method.
    ''' </summary>
    Private _lsmInfoSettings As RMDeviceInfoSettings
    Private _cemInfoSettings As RMDeviceInfoSettings
    Private _aemInfoSettings As RMDeviceInfoSettings

#Region "Initialization Methods"
    ''' <summary>
    ''' Base initialization runs first so App is available, then the three module records are built;
    ''' every module check reads those records, so they must exist before any settings access or
    ''' upload rule runs.
    ''' </summary>
    Public Overrides Sub Initialize(ByVal app As IApplication)
        MyBase.Initialize(app)

        ' CType to an interface throws InvalidCastException if the application object does not
        ' implement it, so initialization fails early for an application of the wrong kind.
        _dgc2020 = CType(app, IDGC2020)
        _modem = CType(app, IModem)

        _rs485 = CType(app, IRS485App)

        _versionRules = New AppVersionRules(app)

        InitializeAEMStructure()
        InitializeCEMStructure()
        InitializeLSMStructure()
    End Sub


    ''' <summary>
    ''' Holds the setting keys, descriptions and bit positions needed to read one module's info, its
    ''' alarm word and its enabled flag, so a single set of helpers can serve all three modules.
    ''' </summary>
    Private Structure RMDeviceInfoSettings
        Public AppVersionKey As String
        Public BootVersionKey As String
        Public AppBuildKey As String
        ''' <summary>
        ''' The six keys from AppVersionKey to ModelNumKey are read together by DownloadDeviceInfo
        ''' and overwritten with placeholder text by ResetDeviceInfo when the module is not read.
        ''' </summary>
        Public SerialNumKey As String
        Public AppPartNumKey As String
        Public ModelNumKey As String

        Public DeviceInfoDescription As String
        Public MeterAlarmsDescription As String
        ''' <summary>
        ''' The _1to8 key and bit are used when the device CC is below 9 and the _9andUp pair from
        ''' CC 9 on; IsDgcToRMCommsFail reads the meaning of the bit in opposite senses for the two
        ''' ranges.
        ''' </summary>
        Public MeterAlarmsKey_1to8 As String
        Public MeterAlarmsKey_9andUp As String
        Public CommFailBit_1to8 As Integer
        Public CommFailBit_9andUp As Integer


        ''' <summary>
        ''' The module counts as enabled only when this key reads back exactly "1".
        ''' </summary>
        Public EnabledKey As String
        Public EnabledDescription As String

        Public Name As String 'used for the error/warning messages

        ''' <summary>
        ''' Lowest device CC at which the module is checked at all; IsRMEnabled returns False below
        ''' it without touching the device.
        ''' </summary>
        Public IncludedCCVersion As Integer
    End Structure
#End Region

#Region " General Rules "

#Region " Accessing Settings File Rules "
    ''' <summary>
    ''' Rules for running before Settings Access.
    ''' </summary>
    ''' <param name="status">The status form or control. (To add to.)</param>
    Public Overrides Sub PreAccessSettingsRules(ByVal status As WaitView, ByVal accessType As ISecurity.AccessType, ByRef success As Boolean, ByVal isSettingsCompare As Boolean, ByVal enableLogicAccess As Boolean, Optional ByVal settingsCollection As SettingsCollection = Nothing)

        ' Starts True so that an exception path is the only way to leave with False apart from a
        ' failed check.
        success = True

        Try
            ' The CC field check is the gate; for logic access its result then feeds
            ' UpdateToLatestVersion, and the PLC code check runs only if everything before it
            ' passed.
            success = MyBase.CheckCCField(accessType, status, False, False, isSettingsCompare, settingsCollection)
            Dim styleNumber As String = String.Empty
            If Not isSettingsCompare Then
                If accessType = ISecurity.AccessType.AccessLogic Then
                    success = UpdateToLatestVersion(success, enableLogicAccess)
                End If

                success = success AndAlso MyBase.CheckPLCCodeCCValues(accessType, status)
            End If

            'do not continue with the device version refresh if comparing, because that will happen in the aftercompare rules
            If success Then
                ' Logic access refreshes only the device-side settings; ReadDeviceInfo must come
                ' before SaveDeviceInfo because SaveDeviceInfo takes the hardware major from the
                ' info that ReadDeviceInfo fills, and module downloads come last because their
                ' compatibility check reads the unit version and the module versions just saved.
                If accessType = ISecurity.AccessType.AccessLogic Then

                    ' This assignment replaces whatever success was before, so the hardware and
                    ' style checks run whenever the earlier checks passed or the CC check was the
                    ' only one made.
                    success = CheckHardwareVersion(status)
                    success = success AndAlso CheckStyleNumber(status, False)
                    success = success AndAlso App.ServiceManager.ReadDeviceInfo()
                    success = success AndAlso SaveDeviceInfo(SettingsCollection.SettingCollectionTypeEnum.DeviceSettings)
                    success = success AndAlso RequestExtraDeviceInfo(SettingsCollection.SettingCollectionTypeEnum.DeviceSettings)
                    success = success AndAlso DownloadInfoFromModules(SettingsCollection.SettingCollectionTypeEnum.DeviceSettings)
                    styleNumber = App.StyleNumber(SettingsCollection.SettingCollectionTypeEnum.DeviceSettings)
                ElseIf Not isSettingsCompare Then
                    ' Plain settings access copies the unit's style code into both device and file
                    ' settings, then stores device info, extra info and module info into each of
                    ' the two collections in turn, device first.
                    success = UpdateStyleNumber(SettingsCollection.SettingCollectionTypeEnum.DeviceSettings)
                    success = success AndAlso App.ServiceManager.ReadDeviceInfo()
                    success = success AndAlso SaveDeviceInfo(SettingsCollection.SettingCollectionTypeEnum.DeviceSettings)
                    success = success AndAlso SaveDeviceInfo(SettingsCollection.SettingCollectionTypeEnum.FileSettings)
                    success = success AndAlso RequestExtraDeviceInfo(SettingsCollection.SettingCollectionTypeEnum.DeviceSettings)
                    success = success AndAlso RequestExtraDeviceInfo(SettingsCollection.SettingCollectionTypeEnum.FileSettings)
                    success = success AndAlso DownloadInfoFromModules(SettingsCollection.SettingCollectionTypeEnum.DeviceSettings)
                    success = success AndAlso DownloadInfoFromModules(SettingsCollection.SettingCollectionTypeEnum.FileSettings)
                    styleNumber = App.StyleNumber(SettingsCollection.SettingCollectionTypeEnum.DeviceSettings)
                Else
                    ' During a compare the style code is only read and handed to the compare
                    ' collection under the "StyleNumber.StyleNumber" key; nothing is written to
                    ' the application's settings.
                    success = ReadStyleNumber(styleNumber)
                    If success Then
                        settingsCollection.Add("StyleNumber.StyleNumber", styleNumber)
                    End If
                End If
            End If

        Catch ex As Exception
            log.Error(ex)
            success = False
        End Try

    End Sub

    ''' <summary>
    ''' Rules for running after Settings Access.
    ''' </summary>
    ''' <param name="status">The status form or control. (To add to.)</param>
    Public Overrides Sub PostAccessSettingsRules(ByVal status As WaitView, ByVal accessType As ISecurity.AccessType,
                                                 ByRef success As Boolean, ByVal isSettingsCompare As Boolean)
        ' After access, logic transfers refresh the extra device info, and every access type
        ' redraws the tree views.
        success = True
        Try
            If accessType = ISecurity.AccessType.AccessLogic Then
                success = RequestExtraDeviceInfo(SettingsCollection.SettingCollectionTypeEnum.DeviceSettings)
            End If
            App.UpdateTreeViews()
            ' Only a real settings access (not a compare) post-processes the loaded file;
            ' ProcessSpecialOperations appends the name of each setting it altered to
            ' settingsChanged, and an empty list means no message is shown.
            If accessType = ISecurity.AccessType.AccessSettings AndAlso Not isSettingsCompare Then
                Dim settingsChanged As New List(Of String)

                App.DAC.SettingsFileData.Settings.ProcessSpecialOperations(settingsChanged, App.DatabaseFileNamenPath)

                If settingsChanged.Count > 0 Then
                    CustomMessageBoxController.ShowMessage(
                        MLString.ml_string(5405, "The following settings had commas removed from them."),
                        String.Join(vbNewLine, settingsChanged.ToArray),
                        MLString.ml_string(5406, "Settings Changed"), Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Information, False, True)
                End If
            End If
        Catch ex As Exception
            log.Error(ex)
            success = False
        End Try
    End Sub

    ''' <summary>
    ''' Post-update fixes to a settings file are decided entirely by the version rules object.
    ''' </summary>
    Public Overrides Function PostSettingsFileUpdateRules(settingsFile As DataFile) As Boolean
        Return _versionRules.DoPostSettingsFileUpdateRules(settingsFile)
    End Function
#End Region

#Region " Device Version "
    ''' <summary>
    ''' Runs when the app cc value changes. This can happen if
    ''' a setting file is loaded, a file is uploaded, the device version
    ''' is updated, or the file version is updated.
    ''' </summary>
    Public Overrides Function AppCCVerChangedRules(Optional displayUploadsMessage As Boolean = False) As DialogResult
        ' The version rules result is what callers get; the base handler is then run with its own
        ' message display turned off, so only the version rules can show the uploads message.
        Dim result As DialogResult = _versionRules.DoCCChangedRules(displayUploadsMessage)
        MyBase.AppCCVerChangedRules(False)
        Return result
    End Function
#End Region

#Region " Package File Rules "
    ''' <summary>
    ''' Decides if a language package fits the unit. A non-blank FirmwareCompatibility is a comma
    ''' list of allowed app majors: with "3,4" and a unit at major 4 the base check decides, while
    ''' with major 5 the result is False. Entries that do not parse as integers are skipped.
    ''' </summary>
    Public Overrides Function VerifyLangFileCompatibility(langFile As BasePackageController2.PackageFile, deviceLangCompVer As VersionUtils.BaslerVersion, deviceAppVer As VersionUtils.BaslerVersion) As Boolean
        If Not String.IsNullOrWhiteSpace(langFile.FirmwareCompatibility) Then
            Dim validFirmwareVersions As String() = Split(langFile.FirmwareCompatibility, ",")

            Dim appMajorVersion As Integer = deviceAppVer.Major
            For Each fwVersion In validFirmwareVersions
                Dim validMajor As Integer
                If Integer.TryParse(fwVersion, validMajor) AndAlso validMajor = appMajorVersion Then
                    Return MyBase.VerifyLangFileCompatibility(langFile, deviceLangCompVer, deviceAppVer)
                End If
            Next
        ElseIf VersionUtils.IsValidVersion(langFile.Version.ToStringWithCC, True) Then
            Return MyBase.VerifyLangFileCompatibility(langFile, deviceLangCompVer, deviceAppVer)
        Else
            ' A package with neither a list nor a valid version is accepted only for a unit whose
            ' program CC is 1.
            If deviceAppVer.ProgramCC = 1 Then
                Return True
            End If
        End If

        Return False
    End Function

    Public Overrides Function VerifyFirmwareFileCompatibility(firmwareFile As BasePackageController2.PackageFile, deviceAppVer As VersionUtils.BaslerVersion) As Boolean
        ' A unit with no version or with CC -1 has no app to compare against, so the major chosen
        ' in PreFirmwareUploadRules must match the file; with _uploadVersion 3, only files whose
        ' major is 3 pass.
        If deviceAppVer Is Nothing OrElse deviceAppVer.ProgramCC = -1 Then
            'This is used to initialize (and CC the firmware for) a new DGCX-2020 device
            Return (_uploadVersion <> -1) AndAlso (_uploadVersion = firmwareFile.Version.Major)
        Else
            ' For a unit that reports a version, the file and unit app majors must be equal.
            Return firmwareFile.Version.Major = deviceAppVer.Major
        End If
    End Function

    Public Overrides Function IgnorePackageUploadError(package As BasePackageController2.PackageFile, fMArgs As IFirmwareManagerEventArgs2, ByRef reason As String) As Boolean
        ' A modem string file whose upload fails is ignored, with reason "Not Applicable", when
        ' the unit's initial major is below 3; other failures go to the base rule.
        If package.FileType = BasePackageController2.PackageFileTypes.ModemString AndAlso fMArgs.InitialDeviceVersion.Major < 3 Then
            'If we are uploading to a DGC-2020-1, this is not applicable
            reason = MLString.ml_string(5678, "Not Applicable")
            Return True
        End If

        Return MyBase.IgnorePackageUploadError(package, fMArgs, reason)
    End Function

#End Region

#Region " File Language Rules "
    ''' <summary>
    ''' Gets the method to use to upload a language to the device.
    ''' Null for modules that do not upload language and firmware.
    ''' For modules using cc = -1 languages, you should get the cc value
    ''' out of the device and return the appropriate method.
    ''' </summary>
    Public Overrides Function GetLangFileUploadMethod(deviceAppVer As VersionUtils.BaslerVersion) As BasePackageController2.LanguageUploadMethods
        Return _versionRules.GetLangFileUploadMethod(deviceAppVer)
    End Function
#End Region

    ''' <summary>
    ''' Maps the active CC value to the logic CC value the version rules consider compatible.
    ''' </summary>
    Public Overrides Function GetCompatibleLogicVersion(activeCCVersion As Integer) As Integer
        Return _versionRules.GetCompatibleLogicCCValue(activeCCVersion)
    End Function

#Region " Device Information "
    ''' <summary>
    ''' The CC is always taken from device settings, whatever dataType is asked for, so a file
    ''' target still follows the connected unit's CC.
    ''' </summary>
    Public Overrides Function RequestExtraDeviceInfo(dataType As DataLibrary.SettingsCollection.SettingCollectionTypeEnum) As Boolean
        'extra device information requested is not supported in ccs -1 or 1 because
        'those ccs did not support the hardware with removable modules
        If App.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.DeviceSettings).CCValue <= 1 Then
            Return True
        Else
            Return MyBase.RequestExtraDeviceInfo(dataType)
        End If
    End Function

    Public Overrides Function SaveDeviceInfo(dataType As DataLibrary.SettingsCollection.SettingCollectionTypeEnum) As Boolean
        Dim result As Boolean = MyBase.SaveDeviceInfo(dataType)
        ' The hardware entry is the major number of the full app version string from the last
        ' device info read, saved as text; a full version with major 3 stores "3". The base result
        ' is returned whether or not this save works.
        Dim hardwareVersion = New VersionUtils.BaslerVersion(App.ServiceManager.Comm.DeviceInfo.AppProgFullVersionStr).Major
        App.SaveSetting("HardwareVersionList", hardwareVersion.ToString, dataType)
        Return result
    End Function
#End Region

    ''' <summary>
    ''' Fills in IDs for packages with program CC 0, which do not carry them: the main NVA file
    ''' becomes master "Firmware1" and the main language file becomes "Language1"; other file types
    ''' are left as they are. The result is always True.
    ''' </summary>
    Public Overrides Function InitializePackageFile(ByVal packageVersion As VersionUtils.BaslerVersion, ByRef file As BasePackageController2.PackageFile, Optional ByRef coldFireGenIFirmwareType As IDeviceData.ColdFireGenIFirmwareTypes = IDeviceData.ColdFireGenIFirmwareTypes.Enet) As Boolean
        Dim result As Boolean = True
        Dim packageFileCC As Integer = packageVersion.ProgramCC
        If packageFileCC = 0 Then
            With file
                Select Case .FileType
                    Case BasePackageController2.PackageFileTypes.MainNVA
                        .ID = "Firmware1"
                        .FirmwareType = IDeviceData.ProductTypes.MainNVA
                        .IsMaster = True
                    Case BasePackageController2.PackageFileTypes.MainLanguage 'Language
                        .ID = "Language1"
                End Select
            End With
        End If
        ' Packages at CC 1 or below also have no ColdFire firmware type, so the by-reference
        ' argument is overwritten with NotApplicable for them.
        If packageVersion.ProgramCC <= 1 Then
            coldFireGenIFirmwareType = IDeviceData.ColdFireGenIFirmwareTypes.NotApplicable
        End If
        Return result
    End Function

    ''' <summary>
    ''' After a successful upload of a package file, restores the style code
    ''' that the device had before the upload if it was changed.
    ''' </summary>
    Public Overrides Function PostFirmwareUploadRules(manager As FirmwareManager2, args As IFirmwareManagerEventArgs2, uploadWasSuccessful As Boolean) As Boolean
        ' A failed upload needs no restore, so True is returned and no reconnect or disconnect
        ' takes place.
        If Not uploadWasSuccessful Then
            Return True
        End If
        Dim result As Boolean = True
        Try
            ' The restore runs only for .SHX2 files and only when a style code was captured
            ' beforehand; VB string comparison treats Nothing like String.Empty, so a field never
            ' set also skips it.
            If _styleNumberBeforeUpload <> String.Empty AndAlso Path.GetExtension(args.File.NameAndPath).ToUpper = ".SHX2" Then
                Dim styleNumberAfterUpload As String = String.Empty
                args.StatusView.UpdateMessage1(MLString.ml_string(5277, "Waiting For Device Reboot..."))
                ' The upload reboots the unit, so the manager reconnects before the style code can
                ' be read back.
                manager.ConnectAndSetConnector(True, IStatusView.StatusMessages.ConnectingCancellationPossible, Nothing, App.CommonKeys)
                ReadSettingKey("13369382", "Reading Style Code", styleNumberAfterUpload)

                If styleNumberAfterUpload <> _styleNumberBeforeUpload Then
                    ' The edit is sent only after a developer-PIN log-on succeeds; the request is
                    ' built first so both steps share one result chain, with a 10000 timeout on
                    ' the write.
                    Dim rp As New RequestParameters("Set Style Code", New SendDataEventArgs.DeviceData(_styleNumberBeforeUpload, "13369382", DeviceDataType.String), 10000, True)
                    Dim args2 As RequestEventArgs = App.ServiceManager.GetNewRequestArgs(rp, True)
                    Dim rsa As New BaseBEProtocol.RequestSaveArgs(False, False, True, False)
                    result = args.ConnectMethods.Security.RequestLogOn("DEV", LogOnFields.Security.DeveloperPIN)
                    result = result AndAlso Protocol.RequestEditKey(args2, rsa, False, True, Nothing)
                End If
            End If
        Catch ex As Exception
            log.Error(ex)
            result = False
        Finally
            ' The Finally block disconnects every time the Try block is entered, including
            ' successful uploads that skipped the restore.
            manager.Disconnect(True, Nothing)
        End Try

        Return result
    End Function

#Region " Firmware Upload "
    ''' <summary>
    ''' Each call returns a new controller and a new parser, so no upload state carries over between
    ''' uploads.
    ''' </summary>
    Public Overrides Function GetFirmwareUploadController() As FirmwareColdFireGenI
        Return New FirmwareColdFireGenI
    End Function

    Public Overrides Function GetMetadataParser() As FirmwareMetaDataParser
        Return New AppFirmwareMetaDataParser
    End Function

    ''' <summary>
    ''' This function checks that the device firmware is compatible with the new file firmware
    ''' before uploading a new firmware version.
    ''' </summary>
    Public Overrides Function PreFirmwareUploadRules(ByVal fmArgs As IFirmwareManagerEventArgs2, ByVal owner As ContainerControl) As Boolean
        Dim result As Boolean = True
        Dim ccString As String = String.Empty

        Try
            ' Makes the upload's connection available to ReadFmArgData and ReadVersionInBootloader
            ' for the rest of this method, and clears any version left by an earlier upload.
            _tempFmArgs = fmArgs
            _uploadVersion = -1

            ' The file ID picks the check: main firmware compares versions, LSM firmware compares
            ' versions only if the LSM is enabled, and CEM and AEM firmware only need their module
            ' enabled. Any other ID passes with True.
            Select Case _tempFmArgs.File.ID
                Case "Firmware1", "Firmware2", "Firmware3"
                    'The version system works the same way for firmware as it does for the app

                    'Create metadata and verify correct major version
                    Dim packageMetadata = fmArgs.MetaData

                    Dim deviceVersion As VersionUtils.BaslerVersion = Nothing
                    ' Reads the app version through the upload connection; if no app answers, the
                    ' bootloader is asked instead.
                    Dim readSuccess As Boolean = ReadDGCAppVerNum(AddressOf ReadFmArgData, deviceVersion)
                    If Not readSuccess AndAlso ReadVersionInBootloader(deviceVersion) Then
                        ' A bootloader reporting major 1 leaves readSuccess False, so such a unit
                        ' goes down the first-time programming path below.
                        If deviceVersion.Major <> 1 Then
                            ' If the app is blank, bootloader exists, and version is not v1 then
                            ' Assume that version v3+ was specified in the SETUP command prior to firmware upload begin.
                            readSuccess = True
                            fmArgs.InitialDeviceVersion = New VersionUtils.BaslerVersion(New Version($"{deviceVersion.Major}.0.0.0"), IDeviceData.ColdFireGenIFirmwareTypes.Original)
                        End If
                    End If

                    ' With a known unit version, packages at CC 2 or below must match its major;
                    ' higher-CC packages skip that check, and in either case the unit's major
                    ' becomes the upload version.
                    If readSuccess Then
                        'Uploading existing device file
                        If deviceVersion.Major <> fmArgs.File.Version.Major AndAlso packageMetadata.Version.ProgramCC <= 2 Then
                            Dim errorMsg = String.Format(MLString.ml_string(4920, "The selected DGC-2020 firmware version '{0}' can not be uploaded to a DGC-2020 with version '{1}' hardware.  Please select DGC-2020 firmware with a version that starts with a '{1}' for this hardware."), fmArgs.File.Version.ToString, deviceVersion.Major)
                            CustomMessageBoxController.ShowMessage(owner, errorMsg, String.Empty, MLString.ml_string(4921, "DGC-2020 Firmware Error"), Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Error, DontShowThisDialog:=False, Log:=True)
                            result = False
                        Else
                            _uploadVersion = deviceVersion.Major
                        End If
                    Else
                        ' With no version from app or bootloader, a package at CC 2 or below takes
                        ' its major from the file, while a higher-CC package asks the user.
                        If packageMetadata.Version.ProgramCC <= 2 Then
                            'First Time Programming
                            _uploadVersion = fmArgs.File.Version.Major
                            fmArgs.InitialDeviceVersion = New VersionUtils.BaslerVersion(New Version($"{_uploadVersion}.0.0.0"), IDeviceData.ColdFireGenIFirmwareTypes.Original)
                        Else
                            'Upload to let user pick boot version
                            Using formResult As New FirmwareUploadVersionPrompt
                            If formResult.ShowDialog(owner) = DialogResult.OK Then
                                _uploadVersion = formResult.uiVersionNumber.SelectedIndex + 1
                                fmArgs.InitialDeviceVersion = New VersionUtils.BaslerVersion(New Version($"{_uploadVersion}.0.0.0"), IDeviceData.ColdFireGenIFirmwareTypes.Original)
                            Else
                                result = False
                            End If
                            End Using
                        End If
                    End If

                    ' The style code is captured only when the check passed, and the field is
                    ' cleared first so a failed read leaves it empty and PostFirmwareUploadRules
                    ' skips the restore.
                    If result Then
                        _styleNumberBeforeUpload = String.Empty
                        ReadSettingKey("13369382", "Reading Style Code", _styleNumberBeforeUpload)
                    End If

                Case "LSMFirmwareApp", "LSMFirmwareEth"
                    ' If the CC field cannot be read, no module check is made and the upload goes
                    ' on with result still True. ccString is passed where IsRMEnabled takes an
                    ' Integer and is converted there.
                    If ReadCCField(ccString) Then
                        ' The LSM version read follows IsRMEnabled, which already queried alarms
                        ' and the enabled flag through the same upload connection; if the version
                        ' read itself fails the upload is allowed.
                        If IsRMEnabled(AddressOf ReadFmArgData, _lsmInfoSettings, ccString) Then
                            Dim appVersion As VersionUtils.BaslerVersion = Nothing
                            If ReadLSMAppVersion(AddressOf ReadFmArgData, appVersion) Then
                                If appVersion.Major <> fmArgs.File.Version.Major Then
                                    Dim errorMsg = String.Format(MLString.ml_string(4922, "The selected LSM firmware version '{0}' can not be uploaded to a LSM with version '{1}' hardware.  Please select LSM firmware with a version that starts with a '{1}' for this hardware."), fmArgs.File.Version.ToString, appVersion.Major)
                                    CustomMessageBoxController.ShowMessage(owner, errorMsg, String.Empty, MLString.ml_string(4923, "LSM Firmware Error"), Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Error, DontShowThisDialog:=False, Log:=True)
                                    result = False
                                End If
                            End If
                            ' Returns early, but the Finally block still clears _tempFmArgs.
                            Return result
                        Else
                            CustomMessageBoxController.ShowMessage(owner, MLString.ml_string(2890, "Load Share Module setting must be enabled in order to upload device files to the Load Share Module. Please enable this setting and try again."), String.Empty, MLString.ml_string(2891, "Load Share Module Setting is Not Enabled"), MessageBoxButtons.OK, MessageBoxIcon.Warning, DontShowThisDialog:=False, Log:=True)
                            Return False
                        End If
                    End If

                ' CEM and AEM uploads are stopped only when their module is not enabled; no
                ' version is compared for them.
                Case "CEM1Firmware"
                    If ReadCCField(ccString) Then
                        If Not IsRMEnabled(AddressOf ReadFmArgData, _cemInfoSettings, ccString) Then
                            CustomMessageBoxController.ShowMessage(owner, MLString.ml_string(2892, "Contact Expansion Module must be enabled in order to upload device files to the Contact Expansion Module. Please enable this setting and try again."), String.Empty, MLString.ml_string(2893, "Contact Expansion Module Setting is Not Enabled"), MessageBoxButtons.OK, MessageBoxIcon.Warning, DontShowThisDialog:=False, Log:=True)
                            Return False
                        End If
                    End If

                Case "AEM1Firmware"
                    If ReadCCField(ccString) Then
                        If Not IsRMEnabled(AddressOf ReadFmArgData, _aemInfoSettings, ccString) Then
                            CustomMessageBoxController.ShowMessage(owner, MLString.ml_string(3357, "Analog Expansion Module must be enabled in order to upload device files to the Analog Expansion Module. Please enable this setting and try again."), String.Empty, MLString.ml_string(3358, "Analog Expansion Module Setting is Not Enabled"), MessageBoxButtons.OK, MessageBoxIcon.Warning, DontShowThisDialog:=False, Log:=True)
                            Return False
                        End If
                    End If
            End Select
        Catch ex As Exception
            log.Error(ex)
            result = False
        Finally
            ' Cleared in every path, including the early returns, so a later upload cannot reuse
            ' stale arguments.
            _tempFmArgs = Nothing
        End Try

        Return result
    End Function
#End Region

#Region "StyleNumber"

    ''' <summary>
    ''' Compares the unit's style code with the device-settings style code, character by character
    ''' for five parts; a failed read returns False with no message.
    ''' </summary>
    Protected Overrides Function CheckStyleNumber(status As WaitView, logicUploadOnlyChecks As Boolean) As Boolean
        Dim result As Boolean = True

        Try
            Dim deviceStyleNum As String = String.Empty
            If ReadStyleNumber(deviceStyleNum) Then
                If deviceStyleNum <> App.StyleNumber(SettingsCollection.SettingCollectionTypeEnum.DeviceSettings) Then
                    Dim majorMismatches As New ArrayList
                    Dim minorMismatches As New ArrayList
                    CheckStyleNumberPart(majorMismatches, deviceStyleNum, IDGC2020.StyleNumberPart.CT, MLString.ml_string(491, "Current Sensing Input"))
                    CheckStyleNumberPart(majorMismatches, deviceStyleNum, IDGC2020.StyleNumberPart.GenFrequency, MLString.ml_string(264, "Generator Frequency"))
                    CheckStyleNumberPart(minorMismatches, deviceStyleNum, IDGC2020.StyleNumberPart.GenProtection, MLString.ml_string(250, "Generator Protection"))
                    CheckStyleNumberPart(minorMismatches, deviceStyleNum, IDGC2020.StyleNumberPart.Modem, MLString.ml_string(492, "Internal Dial-Out Modem Port"))
                    CheckStyleNumberPart(minorMismatches, deviceStyleNum, IDGC2020.StyleNumberPart.AutoSync, MLString.ml_string(255, "Automatic Synchronizer"))

                    Dim msgUploadHasBeenAbrted As String = MLString.ml_string(493, "Upload has been aborted.")
                    Dim msgSettingsDoNotMatch As String = MLString.ml_string(494, "The follow style code settings do not match those of the device:") & vbNewLine
                    Dim msgMajorSignificance As String = MLString.ml_string(2717, "Major Significance:")
                    Dim msgMinorSignificance As String = MLString.ml_string(2718, "Minor Significance:")
                    Dim msgStyleNumberError As String = MLString.ml_string(495, "Style Number Error")
                    Dim msgDoYouWantToProceed As String = MLString.ml_string(2719, "Do you want to proceed with uploading device settings?")
                    Dim msgStyleNumberWarning As String = MLString.ml_string(2720, "Style Number Warning")

                    ' Any major mismatch aborts with an error that lists the major parts, and the
                    ' minor parts too when there are any; the device-settings style code stays
                    ' unchanged.
                    If majorMismatches.Count > 0 Then
                        result = False

                        Dim majorMismatchDescriptions As New Text.StringBuilder

                        For Each str As String In majorMismatches
                            majorMismatchDescriptions.Append(str & vbNewLine)
                        Next

                        If minorMismatches.Count > 0 Then
                            Dim minorMismatchDescriptions As New Text.StringBuilder
                            For Each str As String In minorMismatches
                                minorMismatchDescriptions.Append(str & vbNewLine)
                            Next
                            CustomMessageBoxController.ShowMessage(status, String.Join(vbNewLine, msgUploadHasBeenAbrted, msgSettingsDoNotMatch, msgMajorSignificance, majorMismatchDescriptions.ToString, msgMinorSignificance, minorMismatchDescriptions.ToString), String.Empty, msgStyleNumberError, MessageBoxButtons.OK, MessageBoxIcon.Warning, DontShowThisDialog:=False, Log:=True)
                        Else
                            CustomMessageBoxController.ShowMessage(status, String.Join(vbNewLine, msgUploadHasBeenAbrted, msgSettingsDoNotMatch, msgMajorSignificance, majorMismatchDescriptions.ToString), String.Empty, msgStyleNumberError, MessageBoxButtons.OK, MessageBoxIcon.Warning, DontShowThisDialog:=False, Log:=True)
                        End If

                    ElseIf minorMismatches.Count > 0 Then
                        Dim minorMismatchDescriptions As New Text.StringBuilder

                        For Each str As String In minorMismatches
                            minorMismatchDescriptions.Append(str & vbNewLine)
                        Next

                        If App.ShowStyleNumberWarning Then
                            If CustomMessageBoxController.ShowMessage(status, String.Join(vbNewLine, msgSettingsDoNotMatch, msgMinorSignificance, minorMismatchDescriptions.ToString, msgDoYouWantToProceed), String.Empty, msgStyleNumberWarning, MessageBoxButtons.YesNo, MessageBoxIcon.Question, DontShowThisDialog:=False, Log:=True) = DialogResult.Yes Then
                                App.StyleNumber(SettingsCollection.SettingCollectionTypeEnum.DeviceSettings) = deviceStyleNum
                            Else
                                result = False
                            End If
                        Else
                            App.SuppressedMessages.Append(msgSettingsDoNotMatch)
                            App.SuppressedMessages.AppendLine(msgMinorSignificance)
                            App.SuppressedMessages.AppendLine(minorMismatchDescriptions.ToString)
                            App.StyleNumber(SettingsCollection.SettingCollectionTypeEnum.DeviceSettings) = deviceStyleNum
                        End If
                    Else
                        ' The codes differ, but only at positions not checked above, so the unit's
                        ' code is adopted with no message.
                        App.StyleNumber(SettingsCollection.SettingCollectionTypeEnum.DeviceSettings) = deviceStyleNum
                    End If
                End If
            Else
                result = False
            End If
        Catch ex As Exception
            log.Error(ex)
            result = False
        End Try

        Return result
    End Function

    Private Sub CheckStyleNumberPart(list As ArrayList, deviceStyleNum As String, part As IDGC2020.StyleNumberPart, partDescription As String)
        If deviceStyleNum(part) <> App.StyleNumber(SettingsCollection.SettingCollectionTypeEnum.DeviceSettings)(part) Then
            list.Add(partDescription)
        End If
    End Sub

    ''' <summary>
    ''' A FileSettings request updates only the file style code; any other type sets both device and
    ''' file codes to what the unit reports.
    ''' </summary>
    Protected Overrides Function UpdateStyleNumber(Optional dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.DeviceSettings) As Boolean
        Dim result As Boolean = True
        Dim deviceStyleNum As String = String.Empty

        Try
            If ReadStyleNumber(deviceStyleNum) Then
                If dataType = SettingsCollection.SettingCollectionTypeEnum.FileSettings Then
                    App.StyleNumber(SettingsCollection.SettingCollectionTypeEnum.FileSettings) = deviceStyleNum
                Else
                    App.StyleNumber(SettingsCollection.SettingCollectionTypeEnum.DeviceSettings) = deviceStyleNum
                    App.StyleNumber(SettingsCollection.SettingCollectionTypeEnum.FileSettings) = deviceStyleNum
                End If
            Else
                result = False
            End If
        Catch ex As Exception
            Dim msgStyleNumberError As String = MLString.ml_string(495, "Style Number Error")
            ' The message shows the exception text, a blank line, then whatever style code was
            ' read before the failure.
            Dim simpleText As String = String.Format("{0}{1}{1}{2}", ex.Message, vbLf, deviceStyleNum)
            CustomMessageBoxController.ShowMessage(App.MainView, simpleText, String.Empty, msgStyleNumberError, MessageBoxButtons.OK, MessageBoxIcon.Warning, DontShowThisDialog:=False, Log:=True)
            log.Error(ex)
            result = False
        End Try

        Return result
    End Function

#End Region

    ''' <summary>
    ''' Fills the LSM record; it is first checked from CC 5, and its alarm bit is 3 below CC 9 and 0
    ''' from CC 9.
    ''' </summary>
    Public Sub InitializeLSMStructure()
        _lsmInfoSettings = New RMDeviceInfoSettings

        _lsmInfoSettings.AppVersionKey = "2147549220"
        _lsmInfoSettings.BootVersionKey = "2147549221"
        _lsmInfoSettings.AppBuildKey = "2147549218"
        _lsmInfoSettings.SerialNumKey = "2147549222"
        _lsmInfoSettings.AppPartNumKey = "2147549219"
        _lsmInfoSettings.ModelNumKey = "2147549216"

        _lsmInfoSettings.DeviceInfoDescription = "Reading Load Share Module DeviceInfo"
        _lsmInfoSettings.MeterAlarmsDescription = "Read MeterLsmAlarms"
        _lsmInfoSettings.MeterAlarmsKey_1to8 = "786532"
        _lsmInfoSettings.MeterAlarmsKey_9andUp = "983084"
        _lsmInfoSettings.CommFailBit_1to8 = 3
        _lsmInfoSettings.CommFailBit_9andUp = 0

        _lsmInfoSettings.EnabledKey = "589849" 'LsmEnabled
        _lsmInfoSettings.EnabledDescription = "Read LsmEnabled"

        _lsmInfoSettings.Name = "Load Share Module" 'Used for message boxes
        _lsmInfoSettings.IncludedCCVersion = 5
    End Sub

    ''' <summary>
    ''' Fills the CEM record; it is checked from CC 6, with alarm bit 0 below CC 9 and bit 1 in the
    ''' shared key from CC 9.
    ''' </summary>
    Public Sub InitializeCEMStructure()
        _cemInfoSettings = New RMDeviceInfoSettings

        _cemInfoSettings.AppVersionKey = "13369361"
        _cemInfoSettings.BootVersionKey = "13369362"
        _cemInfoSettings.AppBuildKey = "13369364"
        _cemInfoSettings.SerialNumKey = "13369365"
        _cemInfoSettings.AppPartNumKey = "13369363"
        _cemInfoSettings.ModelNumKey = "13369366"

        _cemInfoSettings.DeviceInfoDescription = "Reading Contact Expansion Module DeviceInfo"
        _cemInfoSettings.MeterAlarmsDescription = "Read MeterCemAlarms"
        _cemInfoSettings.MeterAlarmsKey_1to8 = "786542"
        _cemInfoSettings.MeterAlarmsKey_9andUp = "983084"
        _cemInfoSettings.CommFailBit_1to8 = 0
        _cemInfoSettings.CommFailBit_9andUp = 1

        _cemInfoSettings.EnabledKey = "589854" 'CemEnabled
        _cemInfoSettings.EnabledDescription = "Read CemEnabled"

        _cemInfoSettings.Name = "Contact Expansion Module" 'Used for message boxes
        _cemInfoSettings.IncludedCCVersion = 6
    End Sub

    ''' <summary>
    ''' Fills the AEM record; it is checked from CC 7, with alarm bit 0 below CC 9 and bit 2 in the
    ''' shared key from CC 9. All three modules share one _9andUp alarm key and differ only in bit
    ''' position.
    ''' </summary>
    Public Sub InitializeAEMStructure()
        _aemInfoSettings = New RMDeviceInfoSettings

        _aemInfoSettings.AppVersionKey = "13369369"
        _aemInfoSettings.BootVersionKey = "13369370"
        _aemInfoSettings.AppBuildKey = "13369372"
        _aemInfoSettings.SerialNumKey = "13369373"
        _aemInfoSettings.AppPartNumKey = "13369371"
        _aemInfoSettings.ModelNumKey = "13369374"

        _aemInfoSettings.DeviceInfoDescription = "Reading Analog Expansion Module DeviceInfo"
        _aemInfoSettings.MeterAlarmsDescription = "Read MeterAemAlarms"
        _aemInfoSettings.MeterAlarmsKey_1to8 = "786545"
        _aemInfoSettings.MeterAlarmsKey_9andUp = "983084"
        _aemInfoSettings.CommFailBit_1to8 = 0
        _aemInfoSettings.CommFailBit_9andUp = 2

        _aemInfoSettings.EnabledKey = "589856"
        _aemInfoSettings.EnabledDescription = "Read AemEnabled"

        _aemInfoSettings.Name = "Analog Expansion Module" 'Used for message boxes
        _aemInfoSettings.IncludedCCVersion = 7
    End Sub

    ''' <summary>
    ''' Download Meter Data and check RM compatibility
    ''' </summary>
    Private Function DownloadInfoFromModules(settingType As DataLibrary.SettingsCollection.SettingCollectionTypeEnum) As Boolean
        ' Modules are read in the order LSM, AEM, CEM, and the compatibility check runs afterwards
        ' because it compares the versions these reads just saved. Any exception from either step
        ' turns into False without being logged.
        Try
            DownloadDeviceInfo(_lsmInfoSettings, settingType)
            DownloadDeviceInfo(_aemInfoSettings, settingType)
            DownloadDeviceInfo(_cemInfoSettings, settingType)

            CheckRMCompatibility(Nothing)

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reads one module's device information into the given settings. A module that is not
    ''' enabled, or does not answer, gets the placeholder texts instead.
    ''' </summary>
    Private Sub DownloadDeviceInfo(infoSettings As RMDeviceInfoSettings, settingType As SettingsCollection.SettingCollectionTypeEnum)
        ' The device-settings CC decides which modules are queried even when the values go into
        ' file settings.
        Dim ccNumber As Integer = App.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.DeviceSettings).CCValue
        Dim keyVals As SendDataEventArgs.DeviceData() = Nothing
        If IsRMEnabled(AddressOf App.ReadDataFromDevice, infoSettings, ccNumber) Then
            With infoSettings
                Dim keys As New ArrayList From {.AppVersionKey, .BootVersionKey, .AppBuildKey, .SerialNumKey, .AppPartNumKey, .ModelNumKey}
                keyVals = App.ReadDataFromDevice(keys, .DeviceInfoDescription)
            End With
        End If
        ' Nothing here means the module was not enabled, not reached, or its read failed; in each
        ' case placeholder texts replace any old values so no stale module info remains.
        If keyVals Is Nothing Then
            ResetDeviceInfo(infoSettings)
            Return
        End If
        ' Each value read is saved under its own key into the requested collection.
        For Each keyVal As SendDataEventArgs.DeviceData In keyVals
            App.SaveSettingByKey(keyVal.Key, keyVal.Value, settingType)
        Next
    End Sub

    ''' <summary>
    ''' The module's application version as downloaded, or String.Empty when none was read (the
    ''' placeholder text is no version).
    ''' </summary>
    Private Function ReadRMVersion(infoSettings As RMDeviceInfoSettings) As String
        ' The saved value is the downloaded version or the "-.--.--" placeholder; the placeholder
        ' fails the version check and yields String.Empty, which makes CheckSupportForRMVersion
        ' skip the module.
        Dim version As String = App.GetSettingValueByKey(infoSettings.AppVersionKey)
        If String.IsNullOrEmpty(version) OrElse Not VersionUtils.IsValidVersion(version, False) Then
            Return String.Empty
        End If
        Return version
    End Function

    ''' <summary>
    ''' True when a unit is connected and the module is enabled in it and communicating.
    ''' </summary>
    Public Function IsRMEnabledAndActive(rm As RemoteModules) As Boolean
        ' Uses the real-time CC rather than device settings; any value other than LSM or CEM is
        ' treated as AEM.
        If Not App.IsConnected Then Return False
        Dim infoSettings As RMDeviceInfoSettings
        Select Case rm
            Case RemoteModules.LSM
                infoSettings = _lsmInfoSettings
            Case RemoteModules.CEM
                infoSettings = _cemInfoSettings
            Case Else
                infoSettings = _aemInfoSettings
        End Select
        Return IsRMEnabled(AddressOf App.ReadDataFromDevice, infoSettings, App.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.RealTimeSettings).CCValue)
    End Function

    ''' <summary>
    ''' A module counts as enabled only when the CC is high enough, no comms failure is flagged, and
    ''' its enabled key reads "1"; a null read at either step gives False for the enable check but
    ''' counts as no failure for the alarm check.
    ''' </summary>
    Private Function IsRMEnabled(readDataDelegate As ReadDataFromDeviceDelegate, infoSettings As RMDeviceInfoSettings, ccNumber As Integer) As Boolean
        'Check CC
        If ccNumber >= infoSettings.IncludedCCVersion Then
            'Check for RM communication failure
            If IsDgcToRMCommsFail(readDataDelegate, infoSettings, ccNumber) Then
                Return False
            End If

            'Check if RM is enabled
            Dim keys As New ArrayList
            keys.Add(infoSettings.EnabledKey)
            Dim keyVals As Communications.SendDataEventArgs.DeviceData() = readDataDelegate.Invoke(keys, infoSettings.EnabledDescription)
            If keyVals Is Nothing Then
                Return False
            ElseIf keyVals(0).Value = "1" Then
                Return True
            Else
                Return False
            End If
        Else
            ' Below the module's CC the device is not queried at all, which keeps older units from
            ' being asked for keys they lack.
            log.VerboseFormat("Did not check if {0} was enabled because cc was {1}", infoSettings.Name, ccNumber.ToString)
            Return False
        End If
    End Function

    Private Function IsDgcToRMCommsFail(readDataDelegate As ReadDataFromDeviceDelegate, infoSettings As RMDeviceInfoSettings, ccNumber As Integer) As Boolean
        ' Example: at CC 8 the LSM uses its own alarm key and bit 3, and a set bit means failure;
        ' at CC 9 it uses the shared key and bit 0, and a clear bit means failure because the
        ' result is inverted.
        If ccNumber < 9 Then
            Return IsDgcToRMCommsFail(readDataDelegate, infoSettings.MeterAlarmsKey_1to8, infoSettings.MeterAlarmsDescription, infoSettings.CommFailBit_1to8)
        Else
            Return Not IsDgcToRMCommsFail(readDataDelegate, infoSettings.MeterAlarmsKey_9andUp, infoSettings.MeterAlarmsDescription, infoSettings.CommFailBit_9andUp)
        End If
    End Function

    ''' <summary>
    ''' The alarm value arrives as ASCII text; it is converted to bytes using the key's data type
    ''' and the given bit is returned. A failed read returns False, meaning no failure is reported.
    ''' </summary>
    Private Function IsDgcToRMCommsFail(readDataDelegate As ReadDataFromDeviceDelegate, meterAlarmsKey As String, meterAlarmsDescription As String, commFailBit As Integer) As Boolean
        Dim keys As New ArrayList
        keys.Add(meterAlarmsKey)
        Dim keyVals As Communications.SendDataEventArgs.DeviceData() = readDataDelegate.Invoke(keys, meterAlarmsDescription)
        If keyVals Is Nothing Then
            Return False
        Else
            Return BinaryUtils.GetBitFromByteArray(BinaryUtils.ConvertAsciiToByteArray(keyVals(0).Value, App.GetSettingDataType(meterAlarmsKey), True), commFailBit)
        End If
    End Function

    ''' <summary>
    ''' Writes fixed placeholder texts in place of the six info values; it passes no settings type,
    ''' so the collection written is the one SaveSettingByKey picks by default.
    ''' </summary>
    Private Sub ResetDeviceInfo(infoSettings As RMDeviceInfoSettings)
        App.SaveSettingByKey(infoSettings.AppVersionKey, "-.--.--")
        App.SaveSettingByKey(infoSettings.BootVersionKey, "-.--.--")
        App.SaveSettingByKey(infoSettings.AppBuildKey, "YYYY-MM-DD")
        App.SaveSettingByKey(infoSettings.SerialNumKey, "---------")
        App.SaveSettingByKey(infoSettings.AppPartNumKey, "----------")
        App.SaveSettingByKey(infoSettings.ModelNumKey, "-------")
    End Sub

    Private Function ReadVersionInBootloader(ByRef version As VersionUtils.BaslerVersion) As Boolean
        Dim success As Boolean = False
        ' Works only while _tempFmArgs holds an open connection; otherwise it returns False
        ' without sending anything.
        If _tempFmArgs.Connection IsNot Nothing AndAlso _tempFmArgs.Connection.IsOpen Then
            Try
                Dim response As String
                ' Sends "V" to the bootloader and reads up to its menu text; the reply is split
                ' into non-empty lines and the second one is taken as the version, so a shorter
                ' reply throws and is caught as a failure.
                _tempFmArgs.Connection.Write(System.Text.Encoding.ASCII.GetBytes("V"), 0, System.Text.Encoding.ASCII.GetBytes("V").Length)
                response = _tempFmArgs.Connection.ReadTo("P: Program" & vbNewLine & "E: Erase" & vbNewLine).Split(New String() {vbNewLine}, StringSplitOptions.RemoveEmptyEntries)(1)
                ' An invalid version line gives False and leaves the by-reference version
                ' untouched.
                If VersionUtils.IsValidVersion(response, True) Then
                    version = New VersionUtils.BaslerVersion(response)
                    success = True
                End If
            Catch
                success = False
            End Try
        End If

        Return success
    End Function

    ''' <summary>
    ''' Reads and returns the App version number of the device.
    ''' </summary>
    Private Function ReadDGCAppVerNum(readDataDelegate As ReadDataFromDeviceDelegate, ByRef version As VersionUtils.BaslerVersion) As Boolean
        ' Reads the common app version key through whichever delegate is passed in, so it works
        ' both during uploads and over the normal connection.
        Dim success As Boolean = True
        Try
            'Request version info
            Dim keys As New ArrayList
            keys.Add(App.CommonKeys.AppVersionInfo)
            'Array is never going to be more than 1
            Dim keyVals As SendDataEventArgs.DeviceData() = readDataDelegate.Invoke(keys, MLString.ml_string(4924, "Reading Application Version Number"))
            ' An empty reply is treated as no app present, which lets PreFirmwareUploadRules fall
            ' back to the bootloader query.
            If keyVals IsNot Nothing AndAlso keyVals(0).Value <> String.Empty Then
                version = New VersionUtils.BaslerVersion(keyVals(0).Value)
            Else
                success = False
            End If

        Catch ex As Exception
            log.Error(ex)
            success = False
        End Try
        Return success
    End Function

    ''' <summary>
    ''' Same pattern as ReadDGCAppVerNum but for the LSM app version key; the read is labelled with
    ''' the LSM info description, and a parse error is logged and returns False.
    ''' </summary>
    Private Function ReadLSMAppVersion(readDataDelegate As ReadDataFromDeviceDelegate, ByRef version As VersionUtils.BaslerVersion) As Boolean
        Dim success As Boolean = True
        Try
            Dim keys As New ArrayList
            With _lsmInfoSettings
                keys.Add(.AppVersionKey)
                Dim keyVals As Communications.SendDataEventArgs.DeviceData() = readDataDelegate.Invoke(keys, .DeviceInfoDescription)
                If keyVals IsNot Nothing Then
                    version = New VersionUtils.BaslerVersion(keyVals(0).Value)
                Else
                    success = False
                End If
            End With
        Catch ex As Exception
            log.Error(ex)
            success = False
        End Try
        Return success
    End Function

    Protected Function CheckHardwareVersion(status As WaitView) As Boolean
        Dim result As Boolean = True
        ' The check applies only when the default indexed value of the device interface for device
        ' settings is 3; otherwise True is returned without reading anything.
        If _dgc2020(SettingsCollection.SettingCollectionTypeEnum.DeviceSettings) = 3 Then
            Try
                Dim deviceAppVer As String = String.Empty
                ' A failed version read also aborts, but without a message.
                If ReadAppVerNum(deviceAppVer) Then
                    Dim btv As VersionUtils.BaslerVersion = New VersionUtils.BaslerVersion(deviceAppVer)
                    'hardware rev. 1 and 2 are not supported by firmware version 3.
                    If btv.Major = 1 OrElse btv.Major = 2 Then
                        result = False
                        Dim msgUploadHasBeenAbrted As String = MLString.ml_string(493, "Upload has been aborted.")
                        Dim msgHardwareVersionMisMatch As String = MLString.ml_string(5357, "The hardware version number does not match that of the device.")
                        Dim msgHardwareVersionError As String = MLString.ml_string(5358, "Hardware Version Error")
                        CustomMessageBoxController.ShowMessage(status,
                                                               msgUploadHasBeenAbrted & vbNewLine & msgHardwareVersionMisMatch,
                                                               String.Empty, msgHardwareVersionError,
                                                               MessageBoxButtons.OK, MessageBoxIcon.Warning, DontShowThisDialog:=False, Log:=True)
                    End If
                Else
                    result = False
                End If
            Catch ex As Exception
                log.Error(ex)
                result = False
            End Try
        End If
        Return result
    End Function

    ''' <summary>
    ''' Function for reading data that can be passed as a delegate. This function
    ''' uses the FirmwareMangerEventArgs rather than Protocol Parser for comm functions.
    ''' </summary>
    Private Function ReadFmArgData(keys As ArrayList, description As String) As SendDataEventArgs.DeviceData()
        'create the new dictionary object that is used to update the screen controls
        Dim devData(keys.Count - 1) As SendDataEventArgs.DeviceData
        ' One failed key discards the whole result and returns Nothing, which callers treat as a
        ' failed read. An empty key list returns an empty array.
        Try
            Dim index As Integer = 0
            For Each key As String In keys
                Dim value As String = String.Empty
                Dim keyDataType As DeviceDataType = App.GetSettingDataType(key)
                _tempFmArgs.ConnectMethods.RequestReadKey(key, value, keyDataType, 5000)
                Dim tempDataDev As New SendDataEventArgs.DeviceData(value, key, keyDataType)
                devData(index) = tempDataDev
                index += 1
            Next
        Catch ex As Exception
            log.Error(ex)
            devData = Nothing
        End Try

        Return devData
    End Function

    ''' <summary>This delegate is used to allow reading device data from different sources.  The 
    ''' main source is the _tempFWMArgs which is there to interrogate the device for data when
    ''' evaluating a firmware upload file</summary>
    Private Delegate Function ReadDataFromDeviceDelegate(keys As ArrayList, description As String) As Communications.SendDataEventArgs.DeviceData()

    ''' <summary>Enumeration of remote modules that are capable of being communicated with by the DGC-2020.</summary>
    Public Enum RemoteModules
        LSM
        CEM
        AEM
    End Enum

    ''' <summary>
    ''' Before a connection-only session, device info, extra info and module info are stored in file
    ''' settings; the AndAlso chain stops at the first step that returns False.
    ''' </summary>
    Public Overrides Function PreConnectionOnlyRules(owner As ContainerControl) As Boolean
        Return MyBase.PreConnectionOnlyRules(owner) AndAlso
            App.ServiceManager.ReadDeviceInfo() AndAlso
            App.CustomAppRules.SaveDeviceInfo(SettingsCollection.SettingCollectionTypeEnum.FileSettings) AndAlso
            App.CustomAppRules.RequestExtraDeviceInfo(SettingsCollection.SettingCollectionTypeEnum.FileSettings) AndAlso
            DownloadInfoFromModules(SettingsCollection.SettingCollectionTypeEnum.FileSettings)
    End Function

#Region "RM Compatibility"
    ''' <summary>
    ''' Takes the second dot-separated field of the unit's app version and maps it to the version
    ''' each module must report in that same field; -1 means that module is not checked.
    ''' </summary>
    Private Sub CheckRMCompatibility(Optional ByVal owner As ContainerControl = Nothing)
        Dim aemVersionNumber As Integer = -1
        Dim cemVersionNumber As Integer = -1
        Dim lsmVersionNumber As Integer = -1

        Dim versionKey As String = String.Empty
        ' The read result is ignored; an empty string leaves one field after the split, so index 1
        ' throws, and when reached from DownloadInfoFromModules that becomes a False result.
        ReadAppVerNum(versionKey)
        Dim versionNumbers As String() = versionKey.Split(New Char() {CChar(".")})
        Dim majorVersion As Integer = CInt(versionNumbers(1))

        ' Example: a second field of 9 expects AEM 0, CEM 1 and LSM 1; a value of 4 or 5 leaves
        ' AEM at -1, and any value outside the list returns without checking anything.
        Select Case majorVersion
            Case 11, 12
                aemVersionNumber = 0
                cemVersionNumber = 1
                lsmVersionNumber = 2
            Case 9, 10
                aemVersionNumber = 0
                cemVersionNumber = 1
                lsmVersionNumber = 1
            Case 7, 8
                aemVersionNumber = 0
                cemVersionNumber = 1
                lsmVersionNumber = 0
            Case 6
                aemVersionNumber = 0
                cemVersionNumber = 0
                lsmVersionNumber = 0
            Case 4, 5
                cemVersionNumber = 0
                lsmVersionNumber = 0
            Case 3
                lsmVersionNumber = 0
            Case Else
                Return
        End Select

        CheckSupportForRMVersion(RemoteModules.AEM, _aemInfoSettings, aemVersionNumber, owner)
        CheckSupportForRMVersion(RemoteModules.CEM, _cemInfoSettings, cemVersionNumber, owner)
        CheckSupportForRMVersion(RemoteModules.LSM, _lsmInfoSettings, lsmVersionNumber, owner)
    End Sub

    ''' <summary>
    ''' A module with no expected version or no downloaded version is skipped; otherwise the second
    ''' field of its version is compared and a warning is shown on a mismatch, so the result is only
    ''' informative and never blocks.
    ''' </summary>
    Private Sub CheckSupportForRMVersion(remoteMod As RemoteModules, infoSettings As RMDeviceInfoSettings, supportedVersion As Integer, owner As ContainerControl)
        If supportedVersion = -1 Then Return
        Dim remodModVer As String = String.Empty
        remodModVer = ReadRMVersion(infoSettings)

        If remodModVer = String.Empty Then Return

        Dim strVersion() As String = remodModVer.Split(New Char() {CChar(".")})
        ' CInt on a non-numeric field throws; DownloadInfoFromModules catches that and returns
        ' False.
        Dim deviceVersion = CInt(strVersion(1))
        If deviceVersion <> supportedVersion Then
            Dim msg As String = String.Format(MLString.ml_string(5135, "The current {0} firmware version '{1}' does not match the expected version '{2}'.  Please update the {0} firmware to assure proper support for all available DGC-2020 features."), remoteMod.ToString(), deviceVersion, supportedVersion)
            CustomMessageBoxController.ShowMessage(owner, msg, String.Empty, remoteMod.ToString & MLString.ml_string(5081, " Firmware Conflict"), MessageBoxButtons.OK, MessageBoxIcon.Warning, DontShowThisDialog:=False, Log:=True)
        End If
    End Sub
#End Region

#End Region

End Class
