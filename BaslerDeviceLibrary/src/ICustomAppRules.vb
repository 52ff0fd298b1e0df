' Declares the per-device hooks a caller consults around connecting, device access, firmware and
' package uploads, settings-file updates and style-number changes. Each hook reports back through
' a Boolean, a DialogResult or ByRef arguments it fills. The access hooks come in Pre and Post
' pairs for settings, logic and security, and each takes a ByRef success flag that the caller
' passes in. Protocol is the only settable property: it is the link object the rules are given.
Imports Basler.IXSATRO.DataLibrary
Imports Basler.DeviceDataLibrary

''' <summary>
''' A device's own rules around device access, firmware and package uploads and style numbers (the
''' main library's BaseRules implements it, each plug-in overrides it). The application object the
''' rules hold (BaseRules.App, BaseRules.Initialize) is the main library's type and stays there.
''' </summary>
Public Interface ICustomAppRules

    ''' <summary>How the SOE log mask is brought in line with the binary points.</summary>
    Enum UpdateSOEMaskMode
        None
        Normal
        Settings
        Logic
        UsingBPICount
        UsingDeviceMask
        HideAndCCMode
        JustSOECCOptions
        ''' <summary>
        ''' WriteToDevice and ReadFromDevice are aliases of UsingDeviceMask, and all three equal 5
        ''' because None counts from 0. A Select Case or comparison cannot tell them apart, and
        ''' ToString may give any of the three names; HideAndCCMode is 6 and JustSOECCOptions is 7.
        ''' </summary>
        WriteToDevice = UsingDeviceMask
        ReadFromDevice = UsingDeviceMask
    End Enum

    Property Protocol() As BaseBEProtocol
    ReadOnly Property SendAllValidFirmwareFiles() As Boolean

    ''' <summary>
    ''' Answers with a DialogResult rather than a Boolean; displayUploadsMessage stays False unless
    ''' the caller passes True.
    ''' </summary>
    Function AppCCVerChangedRules(Optional ByVal displayUploadsMessage As Boolean = False) As DialogResult
    Function ApplicationOptionCheck(ByVal applicationStyle As String, ByVal applicationField As String) As Boolean
    Function CCIsIncludedInCCField(ByVal ccExpression As String, ByVal ccData As DeviceCCData, Optional ByVal appOption As String = "") As Boolean
    ''' <summary>
    ''' The Boolean result and the new style number come back separately, the style through the
    ''' ByRef newStyle; it receives both the device's version and the upgrade file's version.
    ''' </summary>
    Function GenerateUpdatedStyleNumber(ByVal currentStyle As String, ByVal upgradeStyle As String, ByVal deviceVersion As VersionUtils.BaslerVersion,
                                        ByVal upgradeFileVersion As VersionUtils.BaslerVersion, ByRef newStyle As String) As Boolean
    Function GetFirmwareUploadController() As FirmwareColdFireGenI
    Function GetLangFileUploadMethod(ByVal deviceAppVer As VersionUtils.BaslerVersion) As BasePackageController2.LanguageUploadMethods
    Function GetMetadataParser() As FirmwareMetaDataParser
    Function GetRequiredBPIMaskLength(ByVal settingsKey As String, ByVal mode As UpdateSOEMaskMode) As Integer
    Function IgnorePackageUploadError(ByVal package As BasePackageController2.PackageFile, ByVal fMArgs As IFirmwareManagerEventArgs2, ByRef reason As String) As Boolean
    ''' <summary>
    ''' coldFireGenIFirmwareType is an Optional ByRef argument. When a caller omits it, VB passes a
    ''' temporary holding Enet, so anything the implementation writes to it is lost to that caller.
    ''' </summary>
    Function InitializePackageFile(ByVal packageVersion As VersionUtils.BaslerVersion, ByRef file As BasePackageController2.PackageFile,
                                   Optional ByRef coldFireGenIFirmwareType As IDeviceData.ColdFireGenIFirmwareTypes = IDeviceData.ColdFireGenIFirmwareTypes.Enet) As Boolean

    ''' <summary>
    ''' Each of the six Pre and Post access hooks receives success ByRef, so it can overwrite the
    ''' caller's flag. This settings pre-hook is the only one that also takes enableLogicAccess and
    ''' an optional SettingsCollection, which is Nothing by default.
    ''' </summary>
    Sub PreAccessSettingsRules(ByVal status As WaitView, ByVal accessType As ISecurity.AccessType, ByRef success As Boolean, ByVal isSettingsCompare As Boolean,
                               ByVal enableLogicAccess As Boolean, Optional ByVal settingsCollection As SettingsCollection = Nothing)
    Sub PostAccessSettingsRules(ByVal status As WaitView, ByVal accessType As ISecurity.AccessType, ByRef success As Boolean, ByVal isSettingsCompare As Boolean)
    Sub PreAccessLogicRules(ByVal status As WaitView, ByVal accessType As ISecurity.AccessType, ByRef success As Boolean, ByVal isSettingsCompare As Boolean)
    Sub PostAccessLogicRules(ByVal status As WaitView, ByVal accessType As ISecurity.AccessType, ByRef success As Boolean, ByVal isSettingsCompare As Boolean)
    Sub PreAccessSecurityRules(ByVal status As WaitView, ByVal accessType As ISecurity.AccessType, ByRef success As Boolean, ByVal isSettingsCompare As Boolean)
    Sub PostAccessSecurityRules(ByVal status As WaitView, ByVal accessType As ISecurity.AccessType, ByRef success As Boolean, ByVal isSettingsCompare As Boolean)

    Function PreConnectionOnlyRules(ByVal owner As ContainerControl) As Boolean
    Function PreFirmwareUploadRules(ByVal fmArgs As IFirmwareManagerEventArgs2, ByVal owner As ContainerControl) As Boolean
    Function PostFirmwareUploadRules(ByVal manager As FirmwareManager2, ByVal fmArgs As IFirmwareManagerEventArgs2, ByVal uploadWasSuccessful As Boolean) As Boolean
    Function PostSettingsFileUpdateRules(ByVal settingsFile As DataFile) As Boolean

    ''' <summary>
    ''' Each of these five reads hands its value back through a ByRef argument and reports the
    ''' outcome in the Boolean result. The two ReadSettingKey overloads differ only by the
    ''' DeviceDataType argument.
    ''' </summary>
    Function ReadAppVerNum(ByRef value As String) As Boolean
    Function ReadCCField(ByRef ccField As String) As Boolean
    Function ReadSettingKey(ByVal key As String, ByVal message As String, ByRef value As String) As Boolean
    Function ReadSettingKey(ByVal key As String, ByVal dataType As DeviceDataType, ByVal message As String, ByRef value As String) As Boolean
    Function ReadStyleNumber(ByRef value As String) As Boolean
    Function ReadUnitDefaultedSetting() As Boolean
    Function WriteUnitDefaultedSetting() As Boolean
    Function RequestExtraDeviceInfo(ByVal dataType As SettingsCollection.SettingCollectionTypeEnum) As Boolean
    Function SaveDeviceInfo(ByVal dataType As SettingsCollection.SettingCollectionTypeEnum) As Boolean
    Function UpdateToLatestVersion(ByVal ccMatch As Boolean, ByVal enableLogicAccess As Boolean) As Boolean
    ''' <summary>
    ''' Called without an argument, the data type defaults to
    ''' SettingCollectionTypeEnum.SettingsData.
    ''' </summary>
    Function UpdateStyleNumber(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.SettingsData) As Boolean
    Function GetCompatibleLogicVersion(ByVal activeCCVersion As Integer) As Integer
    Function HMICheckedTreeViewCustomAppRuleCheck(ByVal ccExpression As String, ByVal ccData As DeviceCCData) As Boolean

    ''' <summary>
    ''' Each of the three compatibility checks gets a package file and the device versions to
    ''' compare it with. The font and language checks take both a component version and the device's
    ''' own version.
    ''' </summary>
    Function VerifyFirmwareFileCompatibility(ByVal firmwareFile As BasePackageController2.PackageFile, ByVal deviceAppVer As VersionUtils.BaslerVersion) As Boolean
    Function VerifyFontFileCompatibility(ByVal package As BasePackageController2.PackageFile, ByVal deviceFontVersion As VersionUtils.BaslerVersion,
                                         ByVal deviceVersion As VersionUtils.BaslerVersion) As Boolean
    Function VerifyLangFileCompatibility(ByVal langFile As BasePackageController2.PackageFile, ByVal deviceLangCompVer As VersionUtils.BaslerVersion,
                                         ByVal deviceAppVer As VersionUtils.BaslerVersion) As Boolean

End Interface
