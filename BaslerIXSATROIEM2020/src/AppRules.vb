' Applies device-specific rules, on top of BaseRules, to settings access, connection, language and
' firmware package compatibility, and firmware upload for the device and its LSM, CEM and AEM
' modules. Initialize must run first, because it casts the application into the three device
' interfaces and builds the version rules that later calls depend on. Settings reads and writes
' pass through PreAccessSettingsRules, which chains CC, style number, device info and module info
' steps so that the first failure stops the rest. Firmware checks run in PreFirmwareUploadRules,
' which keeps its event args in _tempFmArgs while it runs so that ReadFmArgData and the bootloader
' probe can reach the device through them. Each module's keys and texts sit in one
' RMDeviceInfoSettings bundle, which is passed to shared helpers.
Imports System.Text
Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.DeviceLibrary
Imports Basler.Utilities


Partial Public Class AppRules
    Inherits BaseRules

    ''' <summary>
    ''' Logger for this class. Every caught exception in these rules is written through it, except
    ''' in DownloadInfoFromModules and ReadVersionInBootloader.
    ''' </summary>
    Private ReadOnly log As Basler.TracerX.Logger = TracerX.Logger.GetLogger("Basler.IXSATRO.IEM-2020.AppRules")

    ''' <summary>
    ''' Set in Initialize from the same application object as _modem and _rs485. UpdateStyleNumber
    ''' writes the analog input and relay output modes through it.
    ''' </summary>
    Private _iem2020 As IIEM2020

    ''' <summary>
    ''' Further views of the same application object, cast in Initialize. UpdateStyleNumber sets
    ''' RS485Mode and Modem through them from the device style number.
    ''' </summary>
    Private _rs485 As IRS485App
    Private _modem As IModem

    ''' <summary>
    ''' Holds the upload event args only while PreFirmwareUploadRules runs. That method clears it on
    ''' every exit, so ReadFmArgData and ReadVersionInBootloader work only when called from inside
    ''' it.
    ''' </summary>
    Private _tempFmArgs As IFirmwareManagerEventArgs2

    ''' <summary>
    ''' Built in Initialize and used for CC change handling and for logic CC lookups.
    ''' </summary>
    Private _versionRules As AppVersionRules

    ''' <summary>
    ''' Version of firmware that the _tempFmArgs.file should install to
    ''' </summary>
    Private _uploadVersion As Integer = -1

    ''' <summary>
    ''' Names the three remote module kinds that have a settings bundle below.
    ''' </summary>
    Public Enum RemoteModules
        [LSM]
        [CEM]
        [AEM]
    End Enum

    ''' <summary>
    ''' Keys and texts for reading the LSM's device info, alarms and enabled flag. All three bundles
    ''' share the same alarms key and differ only in the bit tested within it (0, 1 and 2), and all
    ''' three set IncludedCCVersion to 0.
    ''' </summary>
    Private ReadOnly _lsmInfoSettings As RMDeviceInfoSettings = New RMDeviceInfoSettings(
        "2147549220",
        "2147549221",
        "2147549218",
        "2147549222",
        "2147549219",
        "2147549216",
        "Reading Load Share Module DeviceInfo",
        "Read MeterLsmAlarms",
        "983079",
        0,
        "589849",
        "Read LsmEnabled",
        "Load Share Module",
        0)

    ''' <summary>
    ''' CEM bundle, whose comm fail bit within the shared alarms value is 1.
    ''' </summary>
    Private ReadOnly _cemInfoSettings As RMDeviceInfoSettings = New RMDeviceInfoSettings(
        "13369361",
        "13369362",
        "13369364",
        "13369365",
        "13369363",
        "13369366",
        "Reading Contact Expansion Module DeviceInfo",
        "Read MeterCemAlarms",
        "983079",
        1,
        "589854",
        "Read CemEnabled",
        "Contact Expansion Module",
        0)

    ''' <summary>
    ''' AEM bundle, whose comm fail bit within the shared alarms value is 2.
    ''' </summary>
    Private ReadOnly _aemInfoSettings As RMDeviceInfoSettings = New RMDeviceInfoSettings(
        "13369369",
        "13369370",
        "13369372",
        "13369373",
        "13369371",
        "13369374",
        "Reading Analog Expansion Module DeviceInfo",
        "Read MeterAemAlarms",
        "983079",
        2,
        "589856",
        "Read AemEnabled",
        "Analog Expansion Module",
        0)

    ''' <summary>
    ''' Must run before any other member. The same application object is cast to three interfaces,
    ''' and DirectCast throws an InvalidCastException if it lacks one of them, which leaves the
    ''' later fields unset.
    ''' </summary>
    Public Overrides Sub Initialize(ByVal app As IApplication)
        MyBase.Initialize(app)
        _iem2020 = DirectCast(app, IIEM2020)
        _modem = DirectCast(app, IModem)
        _rs485 = DirectCast(app, IRS485App)
        _versionRules = New AppVersionRules(app)
    End Sub

    ''' <summary>
    ''' The dialog result comes from the version rules only. The base rules still run afterwards,
    ''' but always with False, so only the version rules receive the request to show the uploads
    ''' message.
    ''' </summary>
    Public Overrides Function AppCCVerChangedRules(Optional displayUploadsMessage As Boolean = False) As DialogResult
        Dim result As DialogResult = _versionRules.DoCCChangedRules(displayUploadsMessage)
        MyBase.AppCCVerChangedRules(False)
        Return result
    End Function

    ''' <summary>
    ''' Runs before a settings read, write or compare and reports through success. Each step is
    ''' joined with AndAlso, so the first failing step skips the ones after it, and any exception is
    ''' logged and turns success to False.
    ''' </summary>
    Public Overrides Sub PreAccessSettingsRules(ByVal status As WaitView, ByVal accessType As ISecurity.AccessType,
                                                ByRef success As Boolean, ByVal isSettingsCompare As Boolean, ByVal enableLogicAccess As Boolean,
                                                Optional ByVal settingsCollection As SettingsCollection = Nothing)
        success = True

        Try
            ' The CC check runs for every access type, compares included.
            success = CheckCCField(accessType, status, False, False, isSettingsCompare, settingsCollection)

            Dim modeldescriptor As String = String.Empty

            If Not isSettingsCompare Then
                If accessType = ISecurity.AccessType.SecurityLogicRead Then
                    ' Only a logic read that is not a compare tries to move to the latest version,
                    ' and it passes on whether the CC check succeeded.
                    success = UpdateToLatestVersion(success, enableLogicAccess)

                End If

                ' Check to make sure the CC and the PLC_Code are compatible
                ' if false this is a write-only operation
                success = success AndAlso CheckPLCCodeCCValues(accessType, status)

            End If

            ' Three paths follow. A logic read gathers info for the Device collection only, any
            ' other non-compare access gathers it for both the Device and File collections, and a
            ' compare only reads the style number into settingsCollection.
            If success Then
                If accessType = ISecurity.AccessType.SecurityLogicRead Then
                    success = CheckStyleNumber(status, False)
                    ' Device info is read only after the style number check passes.
                    success = success AndAlso App.ServiceManager.ReadDeviceInfo()
                    success = success AndAlso SaveDeviceInfo(Basler.IXSATRO.DataLibrary.SettingsCollection.SettingCollectionTypeEnum.Device)
                    success = success AndAlso RequestExtraDeviceInfo(Basler.IXSATRO.DataLibrary.SettingsCollection.SettingCollectionTypeEnum.Device)
                    success = success AndAlso DownloadInfoFromModules(Basler.IXSATRO.DataLibrary.SettingsCollection.SettingCollectionTypeEnum.Device)

                    modeldescriptor = App.StyleNumber(IXSATRO.DataLibrary.SettingsCollection.SettingCollectionTypeEnum.Device) ' Cache the model descriptor in case settings get switched
                ElseIf Not isSettingsCompare Then
                    ' For writes, the device style number is copied into the File and Device style
                    ' numbers and into the device mode properties before any info is read.
                    success = UpdateStyleNumber(Basler.IXSATRO.DataLibrary.SettingsCollection.SettingCollectionTypeEnum.Device)
                    success = success AndAlso App.ServiceManager.ReadDeviceInfo()
                    success = success AndAlso SaveDeviceInfo(Basler.IXSATRO.DataLibrary.SettingsCollection.SettingCollectionTypeEnum.Device)
                    success = success AndAlso SaveDeviceInfo(Basler.IXSATRO.DataLibrary.SettingsCollection.SettingCollectionTypeEnum.File)
                    success = success AndAlso RequestExtraDeviceInfo(Basler.IXSATRO.DataLibrary.SettingsCollection.SettingCollectionTypeEnum.Device)
                    success = success AndAlso RequestExtraDeviceInfo(Basler.IXSATRO.DataLibrary.SettingsCollection.SettingCollectionTypeEnum.File)
                    success = success AndAlso DownloadInfoFromModules(Basler.IXSATRO.DataLibrary.SettingsCollection.SettingCollectionTypeEnum.Device)
                    success = success AndAlso DownloadInfoFromModules(Basler.IXSATRO.DataLibrary.SettingsCollection.SettingCollectionTypeEnum.File)

                    modeldescriptor = App.StyleNumber(IXSATRO.DataLibrary.SettingsCollection.SettingCollectionTypeEnum.Device) ' Cache the model descriptor in case settings get switched
                Else
                    ' On a settings compare, settingsCollection must not be Nothing here. A
                    ' failed read adds no style number and fails the access.
                    success = ReadStyleNumber(modeldescriptor)
                    If success Then
                        settingsCollection.Add("StyleNumber.StyleNumber", modeldescriptor)
                    End If
                End If
            End If
        Catch ex As Exception
            log.Error(ex)
            success = False
        End Try
    End Sub

    ''' <summary>
    ''' Runs after a settings access. A logic read requests the extra device info for the Device
    ''' collection again. A write that is not a compare lets the settings file process its special
    ''' operations, which fill settingsRemoved with names to report. Any other access type leaves
    ''' success True.
    ''' </summary>
    Public Overrides Sub PostAccessSettingsRules(ByVal status As WaitView, ByVal accessType As ISecurity.AccessType,
                                                 ByRef success As Boolean, ByVal isSettingsCompare As Boolean)
        success = True
        Try
            If accessType = ISecurity.AccessType.SecurityLogicRead Then

                success = RequestExtraDeviceInfo(Basler.IXSATRO.DataLibrary.SettingsCollection.SettingCollectionTypeEnum.Device)

            ElseIf accessType = ISecurity.AccessType.SecurityLogicWrite _
                AndAlso Not isSettingsCompare Then
                ' I know this looks like a failure case, but the upload has already succeeded by this point. Thus, it is
                ' better to display a warning message to alert the user of the change to the setting.

                Dim settingsRemoved As New List(Of String)

                App.Dac.SettingsFileData.Settings.ProcessSpecialOperations(settingsRemoved, App.DatabaseFileNamenPath)

                ' The names are shown one per line, joined with a carriage return and line feed.
                If settingsRemoved.Count > 0 Then
                    ' Popup warning message
                    CustomMessageBoxController.ShowMessage(MLString.ml_string(5030, "The following settings had commas removed from them."),
                                               String.Join(vbCrLf, settingsRemoved.ToArray),
                                               MLString.ml_string(5029, "Settings Changed"),
                                               MessageBoxButtons.OK,
                                               MessageBoxIcon.Information,
                                               False, True)
                End If

            End If
        Catch ex As Exception
            log.Error(ex)
            success = False
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the File CC data with a new object built from the Device CC value, so both report
    ''' the same CC after a settings file update. The result is True unless that assignment throws.
    ''' </summary>
    Public Overrides Function PostSettingsFileUpdateRules(ByVal settingsFile As DataFile) As Boolean
        Dim success As Boolean = True

        App.ActiveCCData(IXSATRO.DataLibrary.SettingsCollection.SettingCollectionTypeEnum.File) =
            New DeviceCCData(App.ActiveCCData(IXSATRO.DataLibrary.SettingsCollection.SettingCollectionTypeEnum.Device).CCValue)

        Return success
    End Function

    ''' <summary>
    ''' A language file whose version string passes the check goes through the base rules. Any other
    ''' file is accepted only when the device application's ProgramCC is 1, so a ProgramCC of 2
    ''' gives False.
    ''' </summary>
    Public Overrides Function VerifyLangFileCompatibility(ByVal langFile As BasePackageController2.PackageFile, ByVal deviceLangCompVer As VersionUtils.BaslerVersion, ByVal deviceAppVer As VersionUtils.BaslerVersion) As Boolean

        Dim success As Boolean = False

        If VersionUtils.IsValidVersion(langFile.Version.ToStringWithCC(), True) Then
            success = MyBase.VerifyLangFileCompatibility(langFile, deviceLangCompVer, deviceAppVer)
        Else
            ' We are dealing with a 1.0X.XXXX version language file
            ' This was released before the first 1.2X.XXXX application
            ' which means the first version (1.20.0027) was supposed to be compatible with the 1.02 language file
            ' However this isn't set up to properly work. 
            ' Edited XML file for 1.20.0029 to make sure that an old language doesn't screw up the new one.
            If deviceAppVer.ProgramCC = 1 Then
                success = True
            End If

        End If

        Return success
    End Function

    Public Overrides Function VerifyFirmwareFileCompatibility(ByVal firmwareFile As BasePackageController2.PackageFile, ByVal deviceAppVer As VersionUtils.BaslerVersion) As Boolean
        ' Only major numbers are compared. A file with major 2 fits any device application with
        ' major 2 and is refused for one with major 1.
        Return (firmwareFile.Version.Major = deviceAppVer.Major)
    End Function

    ''' <summary>
    ''' Defers to the version rules built in Initialize.
    ''' </summary>
    Public Overrides Function GetCompatibleLogicCCValue(ByVal activeCCVersion As Integer) As Integer
        Return _versionRules.GetCompatibleLogicCCValue(activeCCVersion)
    End Function

    ''' <summary>
    ''' Each call returns a new controller instance.
    ''' </summary>
    Public Overrides Function GetFirmwareUploadController() As FirmwareColdFireGenI
        Return New FirmwareColdFireGenI
    End Function

    ''' <summary>
    ''' Checks a firmware package file before upload and returns False to stop it, showing a message
    ''' where one applies. The file ID picks the check: main application firmware works out the
    ''' hardware revision, LSM files need the LSM enabled and a matching major version, and CEM and
    ''' AEM files need their module enabled. IDs not listed here pass unchecked.
    ''' </summary>
    Public Overrides Function PreFirmwareUploadRules(ByVal fmArgs As IFirmwareManagerEventArgs2, ByVal owner As ContainerControl) As Boolean

        Dim isSuccess As Boolean = True

        Try
            ' Must be set before any read below, since ReadFmArgData and ReadVersionInBootloader
            ' go through these args.
            _tempFmArgs = fmArgs

            ' Reset on each call, so a value from an earlier upload never carries over when this
            ' call cannot set one.
            _uploadVersion = -1

            Select Case _tempFmArgs.File.ID
                Case "Firmware1"       'IEM-2020 Main Application

                    Dim fileMetaData As BasePackageController2.PackageMetadata = fmArgs.MetaData

                    Dim devVersion As VersionUtils.BaslerVersion = Nothing

                    Dim versionFound As Boolean = ReadIEMAppVerNum(New ReadDataFromDeviceDelegate(AddressOf ReadFmArgData), devVersion)
                    If Not versionFound Then
                        versionFound = ReadVersionInBootloader(devVersion)
                        If versionFound Then
                            fmArgs.InitialDeviceVersion = New VersionUtils.BaslerVersion(New Version(String.Format("{0}.0.0.0", devVersion.Major)), 1)
                        End If
                    End If

                    ' With a known device version, a device major of 2 combined with a package
                    ' ProgramCC of 1 is refused. Every other combination uploads for the device's
                    ' major, so device major 1 sets _uploadVersion to 1.
                    If versionFound Then
                        ' We were able to determine the device version
                        If devVersion.Major = 2 AndAlso fileMetaData.Version.ProgramCC = 1 Then
                            ' Do not allow this to be uploaded
                            Dim msg As String = String.Format(MLString.ml_string(5019, "The package is not compatible with revision 2 hardware.  Please contact Basler Electric (www.basler.com) for the new version."), fileMetaData.Product)
                            CustomMessageBoxController.ShowMessage(owner, msg, "", MLString.ml_string(5020, "Package Not Compatible"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, False, True)
                            isSuccess = False
                        Else
                            ' Allow this to be uploaded
                            _uploadVersion = devVersion.Major
                        End If
                    Else
                        ' We could not determine the device version
                        If fileMetaData.Version.ProgramCC <= 1 Then
                            _uploadVersion = _tempFmArgs.File.Version.Major
                            fmArgs.InitialDeviceVersion = New VersionUtils.BaslerVersion(New Version(String.Format("{0}.0.0.0", _uploadVersion)), 1)
                        Else
                            'Ask the user which one they want.
                            Dim msg As String = MLString.ml_string(5021, "Do you have revision 1 hardware?  If 'No' is selected revision 2 files will be uploaded.")
                            ' Yes maps to revision 1 and No to revision 2, while Cancel stops the
                            ' upload.
                            Dim result As DialogResult = CustomMessageBoxController.ShowMessage(owner, msg, "", MLString.ml_string(5022, "IEM-2020 Firmware"), MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, False, True)
                            Select Case result
                                Case DialogResult.Yes
                                    _uploadVersion = 1
                                Case DialogResult.No
                                    _uploadVersion = 2
                                Case DialogResult.Cancel
                                    isSuccess = False
                            End Select
                        End If
                    End If

                Case "LSMFirmwareApp", "LSMFirmwareEth"
                    ' An LSM file needs the LSM enabled. When the LSM version can be read, its
                    ' major must match the file's, so an LSM at 2.x refuses a 1.x file. When it
                    ' cannot be read, the upload proceeds.
                    If IsRMEnabled(New ReadDataFromDeviceDelegate(AddressOf ReadFmArgData), _lsmInfoSettings) Then

                        Dim lsmVersion As VersionUtils.BaslerVersion = Nothing
                        If ReadLSMAppVersion(New ReadDataFromDeviceDelegate(AddressOf ReadFmArgData), lsmVersion) Then
                            ' We were able to read the LSM version
                            If lsmVersion.Major <> fmArgs.File.Version.Major Then
                                Dim msg As New StringBuilder
                                msg.AppendFormat(MLString.ml_string(4719, "The selected LSM firmware version '{0}' can not be uploaded to a LSM with version '{1}' hardware.  " &
                                                                           "Please select LSM firmware with a version that starts with a '{1}' for this hardware."), fmArgs.File.Version.ToString(), lsmVersion.Major)
                                CustomMessageBoxController.ShowMessage(owner, msg.ToString(), "", MLString.ml_string(4720, "LSM Firmware Error"), MessageBoxButtons.OK, MessageBoxIcon.Error, False, True)
                                isSuccess = False
                            Else
                                ' the LSM version and the firmware file version match and we may allow the user to procede
                            End If
                        Else
                            ' Could not read the LSM version. Allow the user to proceed anyway
                        End If
                    Else
                        CustomMessageBoxController.ShowMessage(owner, MLString.ml_string(2890, "Load Share Module setting must be enabled in order to upload device files to the Load Share Module. Please enable this setting and try again."), "", MLString.ml_string(2891, "Load Share Module Setting is Not Enabled"), MessageBoxButtons.OK, MessageBoxIcon.Warning, False, True)
                        isSuccess = False
                    End If

                Case "CEM1Firmware"
                    ' CEM and AEM files only need their module enabled, and no version is
                    ' compared.
                    If Not IsRMEnabled(New ReadDataFromDeviceDelegate(AddressOf ReadFmArgData), _cemInfoSettings) Then
                        CustomMessageBoxController.ShowMessage(owner, MLString.ml_string(2892, "Contact Expansion Module must be enabled in order to upload device files to the Contact Expansion Module. Please enable this setting and try again."), "", MLString.ml_string(2893, "Contact Expansion Module Setting is Not Enabled"), MessageBoxButtons.OK, MessageBoxIcon.Warning, False, True)
                        isSuccess = False
                    End If

                Case "AEM1Firmware"
                    If Not IsRMEnabled(New ReadDataFromDeviceDelegate(AddressOf ReadFmArgData), _aemInfoSettings) Then
                        CustomMessageBoxController.ShowMessage(owner, MLString.ml_string(3357, "Analog Expansion Module must be enabled in order to upload device files to the Analog Expansion Module. Please enable this setting and try again."), "", MLString.ml_string(3358, "Analog Expansion Module Setting is Not Enabled"), MessageBoxButtons.OK, MessageBoxIcon.Warning, False, True)
                        isSuccess = False
                    End If

            End Select

        Catch ex As Exception
            log.Error(ex)
            isSuccess = False
        End Try

        ' Cleared on every return path, including after a caught exception, so the args are not
        ' held past this call.
        _tempFmArgs = Nothing

        Return isSuccess

    End Function

    ''' <summary>
    ''' Compares the device style number with the Device collection's one. A failed read fails the
    ''' check, and an exact match passes with nothing changed. On a mismatch, differing analog input
    ''' or modem characters are collected as minor changes. The user is then asked, or, when
    ''' warnings are turned off, the texts are appended to App.SuppressedMessages. Accepting adopts
    ''' the device style number.
    ''' </summary>
    Protected Overrides Function CheckStyleNumber(ByVal status As WaitView,
                                                  ByVal logicUploadOnlyChecks As Boolean) As Boolean
        Dim isSuccess As Boolean = True

        Try
            Dim deviceStyleNumber As String = String.Empty
            If ReadStyleNumber(deviceStyleNumber) Then

                'Check to see if app is set to ignore firmware style numbers errors at start up
                'If so, update the app. style number to that of the device's style
                If Not deviceStyleNumber = App.StyleNumber(Basler.IXSATRO.DataLibrary.SettingsCollection.SettingCollectionTypeEnum.Device) Then
                    'Check Style Number Portions for significance
                    Dim significantChanges As New ArrayList
                    Dim minorChanges As New ArrayList
                    CheckStyleNumberPart(minorChanges, deviceStyleNumber, IIEM2020.StyleNumberPart.AnalogInputs, MLString.ml_string(4765, "Analog Inputs"))
                    CheckStyleNumberPart(minorChanges, deviceStyleNumber, IIEM2020.StyleNumberPart.Modem, MLString.ml_string(492, "Internal Dial-Out Modem Port"))

                    Dim StyleNumberErrMsgButOkBtn1 As String = MLString.ml_string(493, "Upload has been aborted.")
                    Dim StyleNumberErrMsgButOkBtn2 As String = MLString.ml_string(494, "The follow style code settings do not match those of the device:") + vbCrLf
                    Dim StyleNumberErrMsgButOkBtn3 As String = MLString.ml_string(2717, "Major Significance:")
                    Dim StyleNumberErrMsgButOkBtn4 As String = MLString.ml_string(2718, "Minor Significance:")
                    Dim StyleNumberErrStyle As String = MLString.ml_string(495, "Style Number Error")

                    Dim StyleNumberWarnMsgYesNoBtn5 As String = MLString.ml_string(2719, "Do you want to proceed with uploading device settings?")
                    Dim StyleNumberWarnStyle As String = MLString.ml_string(2720, "Style Number Warning")

                    ' A non-empty major list fails the check with an error message. The minor list
                    ' is added to that message when it has entries.
                    If significantChanges.Count > 0 Then
                        isSuccess = False
                        'Show major significance error message
                        Dim messageTextFirstLines = New StringBuilder
                        For Each portionName As String In significantChanges
                            messageTextFirstLines.Append(portionName + vbCrLf)
                        Next

                        If minorChanges.Count > 0 Then
                            Dim messageTextLastLines = New StringBuilder
                            For Each portionName As String In minorChanges
                                messageTextLastLines.Append(portionName + vbCrLf)
                            Next
                            CustomMessageBoxController.ShowMessage(status,
                                                       String.Join(vbCrLf, StyleNumberErrMsgButOkBtn1, StyleNumberErrMsgButOkBtn2, StyleNumberErrMsgButOkBtn3, messageTextFirstLines.ToString, StyleNumberErrMsgButOkBtn4, messageTextLastLines.ToString),
                                                       "",
                                                       StyleNumberErrStyle,
                                                       MessageBoxButtons.OK,
                                                       MessageBoxIcon.Warning,
                                                       False, True)
                        Else
                            CustomMessageBoxController.ShowMessage(status,
                                                       String.Join(vbCrLf, StyleNumberErrMsgButOkBtn1, StyleNumberErrMsgButOkBtn2, StyleNumberErrMsgButOkBtn3, messageTextFirstLines.ToString),
                                                       "",
                                                       StyleNumberErrStyle,
                                                       MessageBoxButtons.OK,
                                                       MessageBoxIcon.Warning,
                                                       False, True)
                        End If

                    ElseIf minorChanges.Count > 0 Then
                        'Show minor significance error message
                        Dim messageText = New StringBuilder
                        For Each portionName As String In minorChanges
                            messageText.Append(portionName + vbCrLf)
                        Next

                        ' Answering Yes adopts the device style number. Answering No fails the
                        ' check and leaves the Device style number unchanged.
                        If App.ShowStyleNumberWarning Then
                            Dim result As DialogResult = CustomMessageBoxController.ShowMessage(status,
                                                                                    String.Join(vbCrLf, StyleNumberErrMsgButOkBtn2, StyleNumberErrMsgButOkBtn4, messageText.ToString, StyleNumberWarnMsgYesNoBtn5),
                                                                                    "",
                                                                                    StyleNumberWarnStyle,
                                                                                    MessageBoxButtons.YesNo,
                                                                                    MessageBoxIcon.Question,
                                                                                    False, True)

                            If result = DialogResult.Yes Then
                                App.StyleNumber(Basler.IXSATRO.DataLibrary.SettingsCollection.SettingCollectionTypeEnum.Device) = deviceStyleNumber
                            Else
                                isSuccess = False
                            End If

                        Else 'The settags.xml has instructed the app to ignore warnings, so just update the style number because the popup message is not displayed
                            App.SuppressedMessages.Append(StyleNumberErrMsgButOkBtn2)
                            App.SuppressedMessages.AppendLine(StyleNumberErrMsgButOkBtn4)
                            App.SuppressedMessages.AppendLine(messageText.ToString)
                            App.StyleNumber(Basler.IXSATRO.DataLibrary.SettingsCollection.SettingCollectionTypeEnum.Device) = deviceStyleNumber
                        End If

                        'Version is ok to use.
                    Else
                        ' Differences only in characters outside the checked parts are adopted
                        ' without any message.
                        App.StyleNumber(Basler.IXSATRO.DataLibrary.SettingsCollection.SettingCollectionTypeEnum.Device) = deviceStyleNumber
                    End If

                End If

            Else
                isSuccess = False
            End If

        Catch ex As Exception
            log.Error(ex)
            isSuccess = False
        End Try

        Return isSuccess
    End Function

    ''' <summary>
    ''' Adds partDescription to list when the character at the part's index differs between the
    ''' device style number and the Device collection's one. For example, a part whose enum value is
    ''' 3 compares the fourth character of each. A string too short for that index throws, and the
    ''' caller's Try turns that into a failed check.
    ''' </summary>
    Private Sub CheckStyleNumberPart(ByVal list As ArrayList, ByVal deviceStyleNum As String, ByVal part As IIEM2020.StyleNumberPart, ByVal partDescription As String)
        If Not deviceStyleNum.Substring(part, 1) = App.StyleNumber(Basler.IXSATRO.DataLibrary.SettingsCollection.SettingCollectionTypeEnum.Device).Substring(part, 1) Then
            list.Add(partDescription)
        End If
    End Sub

    ''' <summary>
    ''' Reads the device style number and copies it into the File collection. For any other
    ''' dataType, the default included, it also goes into the Device collection, and each style
    ''' character is parsed into its mode enum. A failed read changes nothing and returns False. A
    ''' character that does not parse throws and is logged as a failure, possibly after the style
    ''' numbers were already set.
    ''' </summary>
    Protected Overrides Function UpdateStyleNumber(Optional ByVal dataType As Basler.IXSATRO.DataLibrary.SettingsCollection.SettingCollectionTypeEnum = Basler.IXSATRO.DataLibrary.SettingsCollection.SettingCollectionTypeEnum.SettingsData) As Boolean
        Dim isSuccess As Boolean = True

        Try
            Dim deviceStyleNumber As String = String.Empty

            If ReadStyleNumber(deviceStyleNumber) Then
                If dataType = Basler.IXSATRO.DataLibrary.SettingsCollection.SettingCollectionTypeEnum.File Then
                    App.StyleNumber(Basler.IXSATRO.DataLibrary.SettingsCollection.SettingCollectionTypeEnum.File) = deviceStyleNumber
                Else
                    App.StyleNumber(Basler.IXSATRO.DataLibrary.SettingsCollection.SettingCollectionTypeEnum.File) = deviceStyleNumber
                    App.StyleNumber(Basler.IXSATRO.DataLibrary.SettingsCollection.SettingCollectionTypeEnum.Device) = deviceStyleNumber

                    ' update the iem-2020 style settings since a sub style change won't do it for us
                    _iem2020.AnalogInputs = [Enum].Parse(GetType(IIEM2020.AnalogInputsModes), deviceStyleNumber.Substring(IIEM2020.StyleNumberPart.AnalogInputs, 1))
                    _iem2020.RelayOutputs = [Enum].Parse(GetType(IIEM2020.RelayOutputsModes), deviceStyleNumber.Substring(IIEM2020.StyleNumberPart.RelayOutputs, 1))
                    _rs485.RS485Mode = [Enum].Parse(GetType(IRS485App.RS485Modes), deviceStyleNumber.Substring(IIEM2020.StyleNumberPart.RS485, 1))
                    _modem.Modem = [Enum].Parse(GetType(IModem.ModemModes), deviceStyleNumber.Substring(IIEM2020.StyleNumberPart.Modem, 1))
                End If
            Else
                isSuccess = False
            End If
        Catch ex As Exception
            log.Error(ex)
            isSuccess = False
        End Try

        Return isSuccess
    End Function

    ''' <summary>
    ''' Downloads device info for the LSM, AEM and CEM in that order. An exception in any of them
    ''' stops the rest and returns False without logging.
    ''' </summary>
    Private Function DownloadInfoFromModules(ByVal settingType As Basler.IXSATRO.DataLibrary.SettingsCollection.SettingCollectionTypeEnum) As Boolean
        Try

            DownloadDeviceInfo(_lsmInfoSettings, settingType)
            DownloadDeviceInfo(_aemInfoSettings, settingType)
            DownloadDeviceInfo(_cemInfoSettings, settingType)

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Groups everything the module helpers need for one module: six device info keys, texts for
    ''' the read descriptions, the alarms key with the bit to test, the enabled key, a display name
    ''' and the lowest CC at which the module is checked. Being a structure, it is passed by value.
    ''' </summary>
    Private Structure RMDeviceInfoSettings
        Public AppVersionKey As String
        Public BootVersionKey As String
        Public AppBuildKey As String
        Public SerialNumKey As String
        Public AppPartNumKey As String
        Public ModelNumKey As String

        Public DeviceInfoDescription As String

        Public MeterAlarmsDescription As String
        Public MeterAlarmsKey As String
        ''' <summary>
        ''' Bit position inside the alarms value that IsDgcToRMCommsFail tests.
        ''' </summary>
        Public CommFailBit As Integer
        Public EnabledKey As String
        Public EnabledDescription As String
        Public Name As String

        ''' <summary>
        ''' Lowest Device CC value at which IsRMEnabled checks the module at all.
        ''' </summary>
        Public IncludedCCVersion As Integer

        Public Sub New(appVersionKey As String, bootVersionKey As String, appBuildKey As String, serialNumKey As String, appPartNumKey As String, modelNumKey As String,
                       deviceInfoDescription As String, meterAlarmsDescription As String, meterAlarmsKey As String, commFailBit As Integer,
                       enabledKey As String, enabledDescription As String, name As String, includedCCVersion As Integer)

            Me.AppVersionKey = appVersionKey
            Me.BootVersionKey = bootVersionKey
            Me.AppBuildKey = appBuildKey
            Me.SerialNumKey = serialNumKey
            Me.AppPartNumKey = appPartNumKey
            Me.ModelNumKey = modelNumKey

            Me.DeviceInfoDescription = deviceInfoDescription
            Me.MeterAlarmsDescription = meterAlarmsDescription
            Me.MeterAlarmsKey = meterAlarmsKey
            Me.CommFailBit = commFailBit
            Me.EnabledKey = enabledKey
            Me.EnabledDescription = enabledDescription
            Me.Name = name
            Me.IncludedCCVersion = includedCCVersion
        End Sub

    End Structure

    ''' <summary>
    ''' Reports a module as enabled only when three things hold: the Device CC reaches the bundle's
    ''' IncludedCCVersion, the alarms check returns False, and the enabled key reads back exactly
    ''' "1". A failed read, any other value or a CC below the threshold gives False, and the last
    ''' case is logged verbosely.
    ''' </summary>
    Private Function IsRMEnabled(ByVal readDataDelegate As ReadDataFromDeviceDelegate, infoSettings As RMDeviceInfoSettings) As Boolean

        If App.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.Device).CCValue >= infoSettings.IncludedCCVersion Then

            ' Check if there is a comm failure to the DGC. If there is that means there is a comm failure to either the
            ' Device or DGC-2020 and we can't check enabled.

            If IsDgcToRMCommsFail(readDataDelegate, infoSettings) Then
                ' There is a comm failure to either the DGC or the device
                Return False
            End If

            Dim rmKeys As New ArrayList
            rmKeys.Add(infoSettings.EnabledKey)
            Dim rmDeviceDatas As SendDataEventArgs.DeviceData() = readDataDelegate.Invoke(rmKeys, infoSettings.EnabledDescription)

            If rmDeviceDatas Is Nothing Then
                Return False
            Else
                ' Only the exact string "1" counts, so a value such as "01" or "true" gives False.
                If rmDeviceDatas(0).Value = "1" Then
                    Return True
                Else
                    Return False
                End If
            End If
        Else
            log.VerboseFormat("Did not check if {0} was enabled because cc was {1}", infoSettings.Name, App.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.Device).CCValue.ToString)
            Return False
        End If
    End Function

    ''' <summary>
    ''' Reads the bundle's alarms key, converts its text to bytes using the key's data type, and
    ''' tests the bundle's bit, returning True when that bit is clear. A failed read returns False,
    ''' so IsRMEnabled then goes on to read the enabled key.
    ''' </summary>
    Private Function IsDgcToRMCommsFail(ByVal readDataDelegate As ReadDataFromDeviceDelegate, infoSettings As RMDeviceInfoSettings) As Boolean
        Dim rmAlarms As New ArrayList
        rmAlarms.Add(infoSettings.MeterAlarmsKey)
        Dim rmAlarmsDeviceData As SendDataEventArgs.DeviceData() = readDataDelegate.Invoke(rmAlarms, infoSettings.MeterAlarmsDescription)

        If rmAlarmsDeviceData Is Nothing Then
            Return False
        Else
            Return Not BinaryUtils.GetBitFromByteArray(BinaryUtils.ConvertAsciiToByteArray(rmAlarmsDeviceData(0).Value,
            App.GetSettingDataType(infoSettings.MeterAlarmsKey), True), infoSettings.CommFailBit)
        End If
    End Function

    ''' <summary>
    ''' Overwrites a module's six device info keys with fixed placeholder strings.
    ''' </summary>
    Private Sub ResetDeviceInfo(infoSettings As RMDeviceInfoSettings)
        App.SaveSettingByKey(infoSettings.AppVersionKey, "-.--.--")
        App.SaveSettingByKey(infoSettings.BootVersionKey, "-.--.--")
        App.SaveSettingByKey(infoSettings.AppBuildKey, "YYYY-MM-DD")
        App.SaveSettingByKey(infoSettings.SerialNumKey, "---------")
        App.SaveSettingByKey(infoSettings.AppPartNumKey, "----------")
        App.SaveSettingByKey(infoSettings.ModelNumKey, "-------")
    End Sub

    ''' <summary>
    ''' Lets the module helpers read keys through any source, and each caller in this code passes
    ''' ReadFmArgData. A Nothing result means the read failed. Otherwise the array follows the key
    ''' order.
    ''' </summary>
    Private Delegate Function ReadDataFromDeviceDelegate(ByVal keys As ArrayList, ByVal description As String) As SendDataEventArgs.DeviceData()

    ''' <summary>
    ''' Reads each key in key order through the stored firmware args' connect methods, typing each
    ''' by the application's setting data type and passing 5000 to each request. Any exception drops
    ''' the whole result to Nothing, so callers see one failure for the batch. This only works while
    ''' _tempFmArgs is set, which is inside PreFirmwareUploadRules.
    ''' </summary>
    Private Function ReadFmArgData(ByVal keys As ArrayList, ByVal description As String) As SendDataEventArgs.DeviceData()

        ' Sized to the key count, so an empty list gives an empty array.
        Dim keyData(keys.Count - 1) As SendDataEventArgs.DeviceData

        Try

            Dim i As Integer = 0
            For Each key As String In keys
                Dim tempValue As String = String.Empty
                Dim dataType As DeviceDataType = App.GetSettingDataType(key)

                ' The read value comes back through tempValue and is then wrapped with its key and
                ' data type.
                _tempFmArgs.ConnectMethods.RequestReadKey(key, tempValue, dataType, 5000)
                Dim tempdevData As New SendDataEventArgs.DeviceData(tempValue, key, dataType)
                keyData(i) = tempdevData
                i += 1
            Next

        Catch ex As Exception
            log.Error(ex)
            keyData = Nothing
        End Try

        Return keyData

    End Function

    ''' <summary>
    ''' Runs the base connection rules, then reads device info and stores it, its extra info and the
    ''' module info in the File collection. AndAlso stops the chain at the first failure.
    ''' </summary>
    Public Overrides Function PreConnectionOnlyRules(owner As ContainerControl) As Boolean
        Dim success As Boolean = MyBase.PreConnectionOnlyRules(owner)

        ' Read Device Info needs to be early as part of the connection only rules. Before checking the cc at connection time.
        success = success AndAlso App.ServiceManager.ReadDeviceInfo()
        success = success AndAlso App.CustomAppRules.SaveDeviceInfo(SettingsCollection.SettingCollectionTypeEnum.File)
        success = success AndAlso App.CustomAppRules.RequestExtraDeviceInfo(SettingsCollection.SettingCollectionTypeEnum.File)
        success = success AndAlso DownloadInfoFromModules(SettingsCollection.SettingCollectionTypeEnum.File)

        Return success
    End Function

    ''' <summary>
    ''' Probes the device's bootloader over the upload connection. It sends "V", reads up to the
    ''' marker text, splits on line breaks while dropping empty lines, and takes the second line as
    ''' the version. It returns False when there is no open connection, when the second line is
    ''' missing or not a valid version, or when any read throws.
    ''' </summary>
    Private Function ReadVersionInBootloader(ByRef version As VersionUtils.BaslerVersion) As Boolean

        Dim isSuccess As Boolean = False

        If _tempFmArgs.Connection IsNot Nothing AndAlso _tempFmArgs.Connection.IsOpen Then
            Try
                Dim receivedData As String
                _tempFmArgs.Connection.Write(Encoding.ASCII.GetBytes("V"), 0, Encoding.ASCII.GetBytes("V").Length)
                receivedData = _tempFmArgs.Connection.ReadTo("P: Program" & vbCrLf & "E: Erase" & vbCrLf).Split(New String() {vbCrLf}, StringSplitOptions.RemoveEmptyEntries)(1)

                If VersionUtils.IsValidVersion(receivedData, True) Then
                    version = New VersionUtils.BaslerVersion(receivedData)
                    isSuccess = True
                End If

            Catch
                ' do nothing
                isSuccess = False
            End Try

        End If

        Return isSuccess
    End Function


    ''' <summary>
    ''' Reads the common application version key through the given reader. A failed read or an empty
    ''' value returns False and leaves version unchanged, and a value that the version constructor
    ''' rejects is logged as a failure.
    ''' </summary>
    Private Function ReadIEMAppVerNum(ByVal readDataDelegate As ReadDataFromDeviceDelegate, ByRef version As VersionUtils.BaslerVersion) As Boolean

        Dim isSuccess As Boolean = True
        Try
            Dim appIdKeys As New ArrayList
            appIdKeys.Add(App.CommonKeys.AppVersionInfo)
            Dim appIdDeviceDatas As SendDataEventArgs.DeviceData() = readDataDelegate.Invoke(appIdKeys, MLString.ml_string(4721, "Reading Application Version Number"))
            If appIdDeviceDatas IsNot Nothing AndAlso Not appIdDeviceDatas(0).Value = String.Empty Then
                version = New VersionUtils.BaslerVersion(appIdDeviceDatas(0).Value)
            Else
                isSuccess = False
            End If
        Catch ex As Exception
            log.Error(ex)
            isSuccess = False
        End Try


        Return isSuccess
    End Function

    ''' <summary>
    ''' Reads the LSM app version key using the LSM bundle's description. Only a Nothing result is
    ''' screened before the version is built, and any exception from building it is logged and
    ''' returns False.
    ''' </summary>
    Private Function ReadLSMAppVersion(ByVal readDataDelegate As ReadDataFromDeviceDelegate, ByRef version As VersionUtils.BaslerVersion) As Boolean

        Dim isSuccess As Boolean = True
        Try
            Dim appVersionKeys As New ArrayList
            With _lsmInfoSettings
                appVersionKeys.Add(.AppVersionKey)

                Dim appVersionDeviceDatas As SendDataEventArgs.DeviceData() = readDataDelegate.Invoke(appVersionKeys, .DeviceInfoDescription)
                If appVersionDeviceDatas IsNot Nothing Then
                    version = New VersionUtils.BaslerVersion(appVersionDeviceDatas(0).Value)
                Else
                    isSuccess = False
                End If
            End With

        Catch ex As Exception
            log.Error(ex)
            isSuccess = False
        End Try
        Return isSuccess
    End Function

End Class
