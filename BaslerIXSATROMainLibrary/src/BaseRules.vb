Imports System.Text
Imports Basler.TracerX
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.DataLibrary.SettingsCollection
Imports Basler.IXSATRO.Communications
Imports Basler.DeviceLibrary
Imports Basler.Utilities

Partial Public MustInherit Class BaseRules
    Implements ICustomAppRules

    #Region "Class Variables"

    Private _app As Basler.IXSATRO.MainLibrary.IApplication
    Private WithEvents _proto As BEProtocol

    Protected ReadOnly log As Logger = Logger.GetLogger("Basler.IXSATRO.MainLibrary.BaseRules")

    #End Region

    #Region "Constructors"

    Protected Sub New()

    End Sub

    #End Region

#Region "Properties"

    Public Property App() As IApplication
        Get
            Return _app
        End Get
        Set(ByVal value As Basler.IXSATRO.MainLibrary.IApplication)
            _app = value
        End Set
    End Property

    Public Property Protocol() As BaseBEProtocol Implements ICustomAppRules.Protocol
        Get
            Return _proto
        End Get
        Set(ByVal value As BaseBEProtocol)
            ' The value must be a BEProtocol, or CType throws InvalidCastException.
            _proto = CType(value, BEProtocol)
        End Set
    End Property

    Public Overridable ReadOnly Property SendAllValidFirmwareFiles() As Boolean Implements ICustomAppRules.SendAllValidFirmwareFiles
        Get
            Return True
        End Get
    End Property

#End Region

    ''' <summary>Initializes the rules</summary>
    ''' <param name="app">Inherited Application Object</param>
    ''' <remarks></remarks>
    Public Overridable Sub Initialize(ByVal app As IApplication)
        Me._app = app
        ' The protocol is taken from the service manager. Initialize must run before any key read,
        ' since those use _proto directly.
        Me._proto = _app.ServiceManager.Protocol
    End Sub

    ''' <summary>Checks the style number against the device before an upload.</summary>
    Protected MustOverride Function CheckStyleNumber(ByVal status As Utilities.WaitView, ByVal logicUploadOnlyChecks As Boolean) As Boolean

    ''' <summary>Brings the style number of the given collection in line with the device options.</summary>
    Protected MustOverride Function UpdateStyleNumber(Optional ByVal dataType As SettingCollectionTypeEnum = SettingCollectionTypeEnum.SettingsData) As Boolean Implements ICustomAppRules.UpdateStyleNumber

    ''' <summary>The logic version that goes with a CC version, as GetCompatibleLogicCCValue gives it.</summary>
    Public Overridable Function GetCompatibleLogicVersion(ByVal activeCCVersion As Integer) As Integer Implements ICustomAppRules.GetCompatibleLogicVersion
        Return GetCompatibleLogicCCValue(activeCCVersion)
    End Function

    ''' <summary>The logic CC value compatible with a CC version; by default the CC version itself.</summary>
    Public Overridable Function GetCompatibleLogicCCValue(ByVal activeCCVersion As Integer) As Integer
        Return activeCCVersion
    End Function

    ''' <summary>Whether a node of a checked tree view is shown for the CC data: its CC expression must include it.</summary>
    Public Overridable Function HMICheckedTreeViewCustomAppRuleCheck(ByVal ccExpression As String, ByVal ccData As DeviceCCData) As Boolean Implements ICustomAppRules.HMICheckedTreeViewCustomAppRuleCheck
        Return CCIsIncludedInCCField(ccExpression, ccData)
    End Function

    Public Function CCIsIncludedInCCField(ByVal ccExpression As String,
                                          ByVal ccData As DeviceCCData,
                                          Optional ByVal appOption As String = "") As Boolean Implements ICustomAppRules.CCIsIncludedInCCField
        Dim result As Boolean = False

        ' "Custom:" expressions select a CC expression per application option. Seven characters
        ' are stripped, and an empty appOption is replaced with the option of this data type.
        If (ccExpression.StartsWith("Custom:", StringComparison.OrdinalIgnoreCase)) Then
            Dim customCCExpression As String = ccExpression.Substring(Len("Custom:"))
            If (appOption = String.Empty) Then
                appOption = App.ApplicationOption(ccData.DataType)
            End If
            result = CustomCCIsIncludedInCCField(customCCExpression, ccData, appOption)
        Else
            'Single option - Accept 0-10, 12-18   Multiple options (, separated)  - 0-10,12-18    Items not included w/ - ex. -3  

            'Split by , 
            Dim options As String() = ccExpression.Split(","c)

            ' Parts are evaluated left to right and later parts win: in "0-10,-3", a CC of 3 ends
            ' False because the "-3" part excludes it, while a CC of 5 stays True.
            For Each ccPart As String In options

                'See if it begins with a -
                If (ccPart.IndexOf("-"c) = 0) Then
                    'this is an exclusion of the one CC it names; subsequent statements have prescedence
                    If (ccData.CCValue = CInt(ccPart.Substring(1))) Then
                        result = False
                    End If
                ElseIf (ccPart.IndexOf("+"c) > -1) Then
                    'Convert to Int
                    Dim ccLowVal As Integer = CInt(ccPart.TrimEnd("+"c))
                    ' "5+" accepts any CC of 5 or higher; the text before the '+' must convert
                    ' with CInt.
                    If (ccData.CCValue >= ccLowVal) Then
                        result = True
                    End If
                ElseIf (ccPart.IndexOf("-"c) > 0) Then
                    ' A range such as "12-18" accepts 12 through 18 inclusive. Only the first two
                    ' pieces are used, and both must be numeric or CInt throws.
                    Dim ccRangeParts As String() = ccPart.Split("-"c)
                    Dim lowVal As Integer = CInt(ccRangeParts(0))
                    Dim highVal As Integer = CInt(ccRangeParts(1))
                    If (ccData.CCValue >= lowVal AndAlso ccData.CCValue <= highVal) Then
                        result = True
                    End If
                ElseIf (ccPart <> "") Then
                    'This must be just a number
                    Dim ccVal As Integer = CInt(ccPart)
                    If (ccData.CCValue = ccVal) Then
                        result = True
                    End If
                Else
                    ' An empty part, as from a doubled or trailing comma such as "1,,2", is
                    ' rejected with an exception rather than skipped.
                    Throw New Exception("BaseRules: CCIsIncludeInCCField: Undefined CCPart")
                End If
            Next
        End If

        Return result
    End Function

    Private Function CustomCCIsIncludedInCCField(ByVal ccExpression As String,
                                                 ByVal ccData As DeviceCCData,
                                                 ByVal appOption As String) As Boolean
        'If there are multiple app options to satisfy, split by comma
        Dim appOptionCCs As String() = ccExpression.Split(","c)
        Dim ccValueExpression As String = String.Empty

        'Loop through each app option CC and find the right CC
        For i As Integer = 0 To appOptionCCs.Length - 1
            ' The first part whose text contains appOption as a substring wins, not an exact
            ' match. The matched part must contain a ':' or the index 1 lookup throws.
            If (appOptionCCs(i).Contains(appOption)) Then
                'Split out just the CC part of this app option CC expression
                ccValueExpression = appOptionCCs(i).Split(":"c)(1)
                ' The recursive call passes no appOption. A nested "Custom:" expression would
                ' therefore look up the option for ccData.DataType again.
                Return CCIsIncludedInCCField(ccValueExpression, ccData)
            End If
        Next

        ' Only the last part is considered as the "*" default. For example, in "A:0-5,*:6+" with
        ' option "B", the expression "6+" is used.
        If (appOptionCCs(appOptionCCs.Length - 1).Contains("*")) Then
            'This is the default application option CC
            ccValueExpression = appOptionCCs(appOptionCCs.Length - 1).Split(":"c)(1)

            Return CCIsIncludedInCCField(ccValueExpression, ccData)
        End If

        Return False

    End Function

    ''' <summary>
    ''' Reads the language file compatibility version from a common devices settings file.
    ''' Common devices store the Language version string in the settings file.
    ''' </summary>
    ''' <param name="file">Language file to srch for device lang number with. This function refines it.</param>
    ''' <param name="simpleConnMethods">Connection object that handles the read.</param>
    ''' <param name="langCompVerKey">The device string that holds the lang version.</param>
    ''' <param name="status">returns status if failure.</param>
    ''' <param name="uploadMethod">sets the upload method.</param>
    ''' <param name="deviceLangCompVersion">Outputs the language version.</param>
    ''' <returns>True if successful.</returns>
    ''' <remarks>
    ''' </remarks>
    Public Shared Function GetLangFileCompVersionFromCommonDevice(ByVal file As BasePackageController2.PackageFile, _
                                                                  ByVal simpleConnMethods As ISimpleConnectMethods, _
                                                                  ByVal langCompVerKey As String, _
                                                                  ByRef status As IStatusView.StatusMessages, _
                                                                  ByRef uploadMethod As BasePackageController2.LanguageUploadMethods, _
                                                                  ByRef deviceLangCompVersion As VersionUtils.BaslerVersion) As Boolean
        Dim deviceLangString As String = String.Empty

        'Do not attempt to send a language file unless it has a valid version.
        'This will skip any language file that had an old "legacy" version number as it's file name.
        uploadMethod = 0
        ' Only files whose version string with CC is valid are sent; the device read is skipped
        ' otherwise.
        If VersionUtils.IsValidVersion(file.Version.ToStringWithCC(), True) Then
            '5600 devices will not have language version, but lang file uploading still uses this method
            'This read will always fail for 5600 devices
            If Not simpleConnMethods.RequestReadKey(langCompVerKey, deviceLangString, DeviceDataType.ASCII, 5000) Then
                status = IStatusView.StatusMessages.MSG_ERROR_READ_DATA
                Return False
            End If
            deviceLangCompVersion = New VersionUtils.BaslerVersion(deviceLangString)
        Else
            status = IStatusView.StatusMessages.MSG_INVALID_LANGUAGE_FILE
            Return False
        End If
        Return True

    End Function

    Public Overridable Function VerifyLangFileCompatibility(ByVal langFile As BasePackageController2.PackageFile, _
                                                            ByVal deviceLangCompVer As VersionUtils.BaslerVersion, _
                                                            ByVal deviceAppVer As VersionUtils.BaslerVersion) As Boolean _
                                                            Implements ICustomAppRules.VerifyLangFileCompatibility

        Dim good As Boolean = False

        ' Compatibility needs a device version plus equal Major and ProgramCC. Minor, revision and
        ' build differences only log a message.
        If (deviceLangCompVer IsNot Nothing) AndAlso _
           (deviceLangCompVer.Major = langFile.Version.Major) AndAlso _
           (deviceLangCompVer.ProgramCC = langFile.Version.ProgramCC) Then
            good = True
            'log if update is available
            If deviceLangCompVer.CompareTo(langFile.Version) > 0 Then
                log.InfoFormat(String.Format("WARNING: Newer Language File Available (ver: {0})", langFile.Version.ToStringWithCC()))
            End If
        End If

        Return good
    End Function

    Public Overridable Function VerifyFontFileCompatibility(ByVal package As BasePackageController2.PackageFile, _
                                                            ByVal deviceFontVersion As VersionUtils.BaslerVersion, _
                                                            ByVal deviceVersion As VersionUtils.BaslerVersion) As Boolean Implements ICustomAppRules.VerifyFontFileCompatibility
        '***Font is verified when decoding the font file   see verifyFontFileCompatibility in fileManagerUtility class
        Return True
    End Function

    Public Overridable Function VerifyFirmwareFileCompatibility(ByVal firmwareFile As BasePackageController2. _
            PackageFile, ByVal deviceAppVer As VersionUtils.BaslerVersion) As Boolean Implements ICustomAppRules.VerifyFirmwareFileCompatibility
        '***Firmware validity is verified when decoding the file   see verifyFirmwareCompatibility in fileManager class
        Return True
    End Function

    Public Function ReadAppVerNum(ByRef value As String) As Boolean _
    Implements ICustomAppRules.ReadAppVerNum
        ' Reads the application version string as ASCII; the CC is parsed from it by ReadCCField.
        Return ReadSettingKey(App.CommonKeys.AppVersionInfo, "Reading Application Version Number", value)
    End Function

    Public Function ReadStyleNumber(ByRef value As String) As Boolean _
    Implements ICustomAppRules.ReadStyleNumber
        Return ReadSettingKey(App.CommonKeys.StyleNum, "Reading Style Number", value)
    End Function

    Public Function ReadSettingKey(ByVal key As String,
                                   ByVal message As String,
                                   ByRef value As String) As Boolean _
    Implements ICustomAppRules.ReadSettingKey
        Return ReadSettingKey(key, DeviceDataType.ASCII, message, value)
    End Function
    Public Function ReadSettingKey(ByVal key As String,
                                   ByVal dataType As DeviceDataType,
                                   ByVal message As String,
                                   ByRef value As String) As Boolean Implements ICustomAppRules.ReadSettingKey

        Dim returnValue As Boolean = True

        Try
            Dim requestData As New SendDataEventArgs.DeviceData(String.Empty, key, dataType)
            Dim reqParams As New RequestParameters(message, requestData, 10000, True)
            Dim args As RequestEventArgs = App.ServiceManager.GetNewRequestArgs(reqParams, True)

            'read the key
            If (returnValue = _proto.RequestReadKey(args, False, True)) Then
                value = args.Request.KVPairs(0).Value
            Else
                returnValue = False
            End If
        Catch ex As Exception
            log.Error(ex)
            returnValue = False
        End Try

        Return returnValue

    End Function

    Public Function ReadCCField(ByRef ccField As String) As Boolean Implements ICustomAppRules.ReadCCField
        Dim returnValue As Boolean = True

        Try
            Dim appVerNumStr As String = String.Empty
            'read the partial version number
            If ReadAppVerNum(appVerNumStr) Then
                ccField = VersionUtils.ParseCCFromVersion(appVerNumStr)

                ' A version string from which no CC can be parsed counts as a failed read, so
                ' callers never get an empty CC with True.
                If ccField = String.Empty Then returnValue = False
            Else
                returnValue = False
            End If
        Catch ex As Exception
            log.Error(ex)
            returnValue = False
        End Try

        Return returnValue
    End Function

    ''' <summary>
    ''' Checks the application version, logic version and style number before settings are accessed.
    ''' </summary>
    Public Overridable Sub PreAccessSettingsRules(ByVal status As WaitView,
                                                  ByVal accessType As ISecurity.AccessType,
                                                  ByRef success As Boolean,
                                                  ByVal isSettingsCompare As Boolean,
                                                  ByVal enableLogicAccess As Boolean,
                                                  Optional ByVal settingsCollection As SettingsCollection = Nothing) _
        Implements ICustomAppRules.PreAccessSettingsRules

        success = True

        Try
            'Do not check the CC if a compare is being done.
            If isSettingsCompare Then
                ' The read result is ignored on a compare, so an empty CC may be added to the
                ' collection. settingsCollection must not be Nothing on this path.
                Dim ccField As String = String.Empty
                Me.ReadCCField(ccField)
                settingsCollection.Add("AppVersionList", ccField)
            Else
                'Do not let user upload if there is a new version of software available
                success = Me.CheckCCField(accessType, status)

                'Let Logic versioning check pass for upgrading to latest CC
                If accessType = ISecurity.AccessType.Upload Then
                    ' CheckCCField's result is passed in as the CC match flag. A mismatch is not
                    ' final here: UpdateToLatestVersion can still prompt, switch to the device CC
                    ' and return True.
                    success = Me.UpdateToLatestVersion(success, enableLogicAccess)
                End If

                'Update CC values of device settings file
                success = success AndAlso Me.CheckPLCCodeCCValues(accessType, status)
            End If

            If success Then
                If accessType = ISecurity.AccessType.Upload Then
                    'Check for style based on file name mismatch and if it matches
                    'manually update device style via serial number if necessary
                    success = Me.CheckStyleNumber(status, False)
                    'Read the serial number and other device info
                    success = success AndAlso App.ServiceManager.ReadDeviceInfo()
                    success = success AndAlso Me.SaveDeviceInfo(SettingCollectionTypeEnum.Settings)

                ElseIf isSettingsCompare = False Then
                    ' Only update Style Number when not uploading and performing a Settings Compare
                    'Update AppStyle to match the file once connected to the device
                    success = Me.UpdateStyleNumber(SettingCollectionTypeEnum.Settings)
                    success = success AndAlso App.ServiceManager.ReadDeviceInfo()

                    success = success AndAlso Me.SaveDeviceInfo(SettingCollectionTypeEnum.Settings)

                End If
            End If

        Catch ex As Exception
            log.Error(ex)
            success = False
        End Try

    End Sub

    Public Overridable Sub PreAccessLogicRules(ByVal status As WaitView,
                                               ByVal accessType As ISecurity.AccessType,
                                               ByRef success As Boolean,
                                               ByVal isSettingsCompare As Boolean) _
        Implements ICustomAppRules.PreAccessLogicRules

        'Set logicVer based on the loaded settings file and check version in CheckPiccodeCCValues
        If (accessType = ISecurity.AccessType.Download AndAlso Not isSettingsCompare) Then
            ' The logic CC and application option are stamped into the first logic entry before a
            ' download. LogicData must hold at least one entry.
            App.Dac.SettingsFileData.LogicData(0).LogicPLCCodeCCValue = App.LogicPLCCodeCCValue
            App.Dac.SettingsFileData.LogicData(0).LogicPLCCodeApplicationOption = App.ApplicationOption(SettingCollectionTypeEnum.Settings)
        End If

        success = True
    End Sub

    Public Overridable Sub PreAccessSecurityRules(ByVal status As WaitView,
                                                  ByVal accessType As ISecurity.AccessType,
                                                  ByRef success As Boolean,
                                                  ByVal isSettingsCompare As Boolean) _
        Implements ICustomAppRules.PreAccessSecurityRules

        success = True
    End Sub

    Public Overridable Sub PostAccessSettingsRules(ByVal status As WaitView,
                                                   ByVal accessType As ISecurity.AccessType,
                                                   ByRef success As Boolean,
                                                   ByVal isSettingsCompare As Boolean) _
    Implements ICustomAppRules.PostAccessSettingsRules

        If success Then
            If accessType = ISecurity.AccessType.Download Then

                success = success AndAlso Me.ReadUnitDefaultedSetting()
            End If
            'ONLY during settings uploads
            If accessType = ISecurity.AccessType.Upload Then

                success = success AndAlso Me.WriteUnitDefaultedSetting()
            End If
        End If

    End Sub

    Public Overridable Sub PostAccessLogicRules(ByVal status As WaitView,
                                                ByVal accessType As ISecurity.AccessType,
                                                ByRef success As Boolean,
                                                ByVal isSettingsCompare As Boolean) _
        Implements ICustomAppRules.PostAccessLogicRules

        If success Then
            If accessType = ISecurity.AccessType.Download Then
                success = success AndAlso ReadUnitDefaultedSetting()

                ' The verification only shows a message; a corrupted logic result does not change
                ' success.
                Me.VerifyDownloadedPLCCode()

            End If

            'NOTE: We set the UnitDefaulted AFTER the program logic has uploaded.  This will
            '      ensure that should any of the default logic settings be undefaulted, those
            '      settings will not get undefaulted when the program logic is written to the device.
            If accessType = ISecurity.AccessType.Upload Then
                ' The result is only combined with AndAlso, so a False coming in from the access
                ' itself is kept.
                success = success AndAlso WriteUnitDefaultedSetting()
            End If
        End If

    End Sub

    Public Overridable Sub PostAccessSecurityRules(ByVal status As WaitView,
                                                   ByVal accessType As ISecurity.AccessType,
                                                   ByRef success As Boolean,
                                                   ByVal isSettingsCompare As Boolean) _
        Implements ICustomAppRules.PostAccessSecurityRules

        If success Then
            If accessType = ISecurity.AccessType.Download Then

                success = success AndAlso Me.ReadUnitDefaultedSetting()
            End If

            'NOTE: We must write the UnitDefaulted setting AFTER the passwords have been changed
            '      on the device.
            If accessType = ISecurity.AccessType.Upload Then
                'write the UnitDefaulted setting in case any Defaulted settings were unDefaulted.
                success = success AndAlso WriteUnitDefaultedSetting()
            End If
        End If

    End Sub

    Public Overridable Function PostSettingsFileUpdateRules(ByVal settingsFile As DataFile) As Boolean _
            Implements ICustomAppRules.PostSettingsFileUpdateRules

        'Most products will not require anything here
        Return True

    End Function

    Public Overridable Function AppCCVerChangedRules(Optional ByVal displayUploadsMessage As Boolean = False) As DialogResult _
            Implements ICustomAppRules.AppCCVerChangedRules

        'When we are not connected, the live data CC follows the settings CC
        If App.IsConnected = False Then
            'Since we are disconnected, then we base the LiveData CC on the Settings CC
            App.ActiveCCData(SettingCollectionTypeEnum.LiveData) = App.ActiveCCData(SettingCollectionTypeEnum.Settings)
        End If

        App.UpdateTreeViews()

        Return DialogResult.OK
    End Function

    Public Overridable Function GetLangFileUploadMethod(ByVal deviceAppVer As VersionUtils.BaslerVersion) As BasePackageController2.LanguageUploadMethods Implements ICustomAppRules.GetLangFileUploadMethod
        Return BasePackageController2.LanguageUploadMethods.Normal
    End Function

    ''' <summary>
    ''' Request the Language Version and, if used, the Font Version.
    ''' Save the language and font version info.
    ''' </summary>
    ''' <param name="dataType">Settings or Logic DataType</param>
    ''' <remarks>
    ''' </remarks>
    Public Overridable Function RequestExtraDeviceInfo(ByVal dataType As SettingsCollection.SettingCollectionTypeEnum) _
            As Boolean Implements ICustomAppRules.RequestExtraDeviceInfo

        Dim returnValue = True

        Try
            'App.LanguageModuleVersion will say if the last language file was uploaded on the device.
            'If the Font is required, then the font version request needs to be added to the string to display devices.
            Dim useFont = App.UseFontInfo(True)
            Dim reqInfoArray = New ArrayList
            Dim devDataArray As SendDataEventArgs.DeviceData()

            'Load the request info array
            With App.CommonKeys
                ' Language keys are always requested; font keys are added only when the font is
                ' used.
                reqInfoArray.Add(.LanguageModuleVersion)
                reqInfoArray.Add(.LanguageModulePartNum)
                If useFont Then
                    reqInfoArray.Add(.FontModuleVersion)
                    reqInfoArray.Add(.FontModulePartNum)
                End If
            End With

            'Request the array
            devDataArray = App.ReadDataFromDevice(reqInfoArray, "RequestDeviceInfo")
            'Initialize the class
            If devDataArray IsNot Nothing Then
                If Not App.ServiceManager.Comm.DeviceInfo.Initialize(devDataArray, App.CommonKeys) Then
                    returnValue = False
                End If
            Else
                returnValue = False
            End If

            'Place the class values into the file
            With App.ServiceManager.Comm.DeviceInfo
                ' The saved values come from DeviceInfo after Initialize has run on the response.
                App.SaveSettingByKey(App.CommonKeys.LanguageModuleVersion, .LangModuleFullVersionStr, dataType)
                App.SaveSettingByKey(App.CommonKeys.LanguageModulePartNum, .LangModulePartNum, dataType)
                If useFont Then
                    App.SaveSettingByKey(App.CommonKeys.FontModuleVersion, .FontModuleFullVersionStr, dataType)
                    App.SaveSettingByKey(App.CommonKeys.FontModulePartNum, .FontModulePartNum, dataType)
                End If
            End With

        Catch ex As Exception
            returnValue = False
            log.Error(ex)
        End Try

        Return returnValue

    End Function

    Public Overridable Function SaveDeviceInfo(ByVal dataType As SettingsCollection.SettingCollectionTypeEnum) As _
            Boolean Implements ICustomAppRules.SaveDeviceInfo

        Dim returnValue = True
        Try
            With App.ServiceManager.Comm.DeviceInfo
                'Place the into the file
                App.SaveSettingByKey(App.CommonKeys.AppBuildInfo, .AppBuildInfo, dataType)
                App.SaveSettingByKey(App.CommonKeys.AppPartNum, .AppPartNum, dataType)
                App.SaveSettingByKey(App.CommonKeys.AppVersionInfo, .AppProgFullVersionStr, dataType)
                App.SaveSettingByKey(App.CommonKeys.BootVersionInfo, .BootProgFullVersionStr, dataType)
                App.SaveSettingByKey(App.CommonKeys.ModelNum, .Model, dataType)
                App.SaveSettingByKey(App.CommonKeys.SerialNum, .SerialNum, dataType)
            End With

        Catch ex As Exception
            log.Error(ex)
            returnValue = False
        End Try

        Return returnValue

    End Function

    Protected Sub VerifyDownloadedPLCCode()
        Dim iRules As Basler.IXSATRO.LogicLibrary2.IDeviceLogicRules = Me.App.GetDeviceLogicRules()
        If (iRules Is Nothing) Then
            log.Warn("Device Logic Rules are not defined.")
            Return
        End If

        ' Missing logic rules only log a warning above; no verification is done in that case.
        If (Not LogicLibrary2.PLCCodeVerifier.VerifyPLCCode(iRules)) Then
            MessageBox.Show(ml_string(5037, "Logic is in a corrupted state.  Please create new logic in BESTlogic™Plus Programmable Logic and upload it to the device."))
        End If
    End Sub

    Protected Function UpdateToLatestVersion(ByVal ccMatch As Boolean, ByVal enableLogicAccess As Boolean) As Boolean Implements ICustomAppRules.UpdateToLatestVersion
        Dim success As Boolean = False
        Dim correctLogicVerIfLogicUsed As Boolean = False
        Dim newLogicVerIfLogicUsed As Boolean = False

        If (ccMatch) Then
            'Same Part Number and CC
            'don't check device current app version or style number
            'leave file app version and style number alone

            If enableLogicAccess = True AndAlso App.ProgramData.LogicIsEnabled() Then
                ' check if the logic version matches the application version

                'Set logicVer based on the loaded settings file this is used for comparison below
                Dim logicVer As Integer = Me.GetCompatibleLogicVersion(App.ActiveCCData(SettingCollectionTypeEnum.Settings).CCValue)
                ' A mismatch between the file's logic CC and the compatible logic version is not
                ' an error here. It marks the logic for the upgrade step at the end of the method.
                If (App.Dac.SettingsFileData.LogicData(0).LogicPLCCodeCCValue <> logicVer) Then
                    'Logic Version and App Version do not match
                    'Reload the CC value and try again
                    newLogicVerIfLogicUsed = True
                    success = True

                Else
                    Dim iRules As Basler.IXSATRO.LogicLibrary2.IDeviceLogicRules = Me.App.GetDeviceLogicRules()
                    If (iRules Is Nothing) Then
                        log.Warn("Device Logic Rules are not defined.")
                        success = False
                    Else
                        Dim updater As New IXSATRO.LogicLibrary2.DeviceLogicUpdater(App.DatabaseStrings, App.MainDatabaseFileHandler,
                                                                                     iRules)
                        ' The updater runs only when the logic CC already matches, to bring the
                        ' existing logic up to date.
                        success = updater.UpdateLogic(correctLogicVerIfLogicUsed, False)
                    End If 'If (iRules Is nothing) Then                       

                    ' The message depends on the flag passed to UpdateLogic as well as on success.
                    If (success = False AndAlso correctLogicVerIfLogicUsed) Then
                        MessageBox.Show(ml_string(5038, "Logic is in a corrupted state.  Please create new logic in BESTlogic™Plus Programmable Logic and then resave the settings file."))
                    ElseIf (success = False) Then
                        CustomMessageBoxController.ShowMessage(ml_string(4692, "Logic is invalid.  Please manually fix logic in BESTlogic™Plus Programmable Logic."), "", ml_string(4659, "Logic Update Failed"), MessageBoxButtons.OK, MessageBoxIcon.Error, False, True)
                    End If

                End If 'If (App.file.LogicVer <> logicVer)

            Else
                ' With logic access off or logic disabled, a CC match passes without touching
                ' logic.
                newLogicVerIfLogicUsed = False
                success = True

            End If 'If enableLogicAccess = True AndAlso App.ProgramData.LogicIsEnabled() Then

        Else
            ' cc is different in file and device.  check versions.
            Dim success1 As DialogResult
            Dim deviceCC As String = String.Empty
            If (Me.ReadCCField(deviceCC)) Then
                Dim deviceVersStr As String = String.Empty
                ' Only the CC read above decides success; this version read is used just for the
                ' message text.
                Me.ReadAppVerNum(deviceVersStr)
                deviceVersStr = (New VersionUtils.BaslerVersion(deviceVersStr)).ToString()
                ' "N/A" is shown when no AppVersionList entry matches the settings file CC.
                Dim fileVersStr As String = "N/A"
                Dim listDeviceAppData As String() = Me.App.Dac.ScreenObjects(Me.App.GetSettingObjectID("AppVersionList"), App.ActiveCCData(SettingCollectionTypeEnum.Settings)).ComboDeviceData
                Dim listProgramData As String() = Me.App.Dac.ScreenObjects(Me.App.GetSettingObjectID("AppVersionList"), App.ActiveCCData(SettingCollectionTypeEnum.Settings)).ComboProgramData

                For index As Integer = 0 To listDeviceAppData.Length - 1
                    If listDeviceAppData(index) = Me.App.ActiveCCData(SettingCollectionTypeEnum.Settings).CCValue.ToString() Then
                        fileVersStr = listProgramData(index)
                        Exit For
                    End If
                Next
                'Part 1642 versions can be cc only.  using version numbers to compare if file version is too low
                If (Convert.ToInt32(listDeviceAppData(0)) < Convert.ToInt32(deviceCC)) Then
                    ' file version too low
                    Return False

                End If

                If (Me.App.ShowVersionChangePrompt) Then
                    Dim msgStr As String = ml_string(4656, "Settings file uses version ({0}), while the device uses version {1}.  Do you want to upload your settings and logic to the device, and change to the version on the device?")
                    If (Not enableLogicAccess) Then
                        msgStr = ("Settings file uses version ({0}), while the device uses version {1}.  Do you want to upload your settings to the device, and change to the version on the device?")
                    End If
                    If (CustomMessageBoxController.ShowMessage(String.Format(msgStr, fileVersStr, deviceVersStr), "", ml_string(4657, "Versions Do Not Match"), MessageBoxButtons.YesNo, MessageBoxIcon.Warning, False, True) = DialogResult.Yes) Then
                        success = True
                    Else
                        success = False
                    End If

                Else
                    'This is the variable for if a dialog box is not displayed and an informational message is 
                    ' entered in the log file instead.
                    Me.App.SuppressedMessages.AppendLine(String.Format(ml_string(5030, "Settings file uses version ({0}), while the device uses version {1}"), fileVersStr, deviceVersStr))

                    'Allow upload regardless of versions
                    success = True
                End If

                If (success) Then
                    ' change to the app version on the device.
                    App.ActiveCCData(SettingCollectionTypeEnum.Settings) = New DeviceCCData(CInt(deviceCC))
                    success1 = AppCCVerChangedRules(True)
                    ' The base rules, which ask nothing, return OK; an override that asks about
                    ' the changed settings returns Yes or No. No stops the upload.
                    If (success1 = DialogResult.Yes Or success1 = DialogResult.OK) Then
                        newLogicVerIfLogicUsed = True
                    Else
                        success = False
                    End If
                End If

            Else
                ' error reading from device
                success = False
            End If

        End If 'If (ccVerMatch) Then

        If (success) Then
            If (newLogicVerIfLogicUsed) Then
                'Upgrade Logic.
                If (enableLogicAccess AndAlso App.ProgramData.LogicIsEnabled) Then
                    Dim iRules As Basler.IXSATRO.LogicLibrary2.IDeviceLogicRules = Me.App.GetDeviceLogicRules()
                    If (iRules Is Nothing) Then
                        log.Warn("Device Logic Rules are not defined.")
                        success = False
                    Else
                        Dim updater As New IXSATRO.LogicLibrary2.DeviceLogicUpdater(App.DatabaseStrings, App.MainDatabaseFileHandler,
                                                                                     iRules)
                        ' Passing True here forces the update because the CC changed; the upgrade
                        ' only runs when logic access is on and logic is enabled.
                        success = updater.UpdateLogic(True, False)  'only update if the CC was different
                    End If

                    If (success = False) Then
                        CustomMessageBoxController.ShowMessage(ml_string(4658, "Failed to update logic to latest version.  Please manually fix logic in BESTlogic™Plus Programmable Logic."), "", ml_string(4659, "Logic Update Failed"), MessageBoxButtons.OK, MessageBoxIcon.Error, False, True)
                    End If ' If(success = false) Then
                End If 'If(enableLogicAccess = True AndAlso App.ProgramData.LogicIsEnabled()) Then
            End If
        End If

        Return success
    End Function

    Protected Function CheckCCField(ByVal accessType As ISecurity.AccessType,
                                    ByVal owner As ContainerControl,
                                    Optional ByVal connectionOnly As Boolean = False,
                                    Optional ByVal displayMessage As Boolean = True,
                                    Optional ByVal isSettingsCompare As Boolean = False,
                                    Optional ByVal settingsCollection As SettingsCollection = Nothing) As Boolean

        Dim ccMatch As Boolean = True

        Try
            Dim deviceAppCC As String = String.Empty

            If Me.ReadCCField(deviceAppCC) Then
                ' make sure the app version is the latest app version for IXSATRO if not update app version to device's

                If (CInt(deviceAppCC) > App.ProgramData.ProgramCC) Then
                    ccMatch = False
                    CustomMessageBoxController.ShowMessage(owner, String.Format(ml_string(746, "The device indicates there is a new version of {0} available."), "IXSATROPlus®") & vbNewLine & ml_string(747, "In order to get all the settings from this device you need to get the new version."), "", String.Format(ml_string(748, "New {0} Available"), "IXSATROPlus®"), MessageBoxButtons.OK, MessageBoxIcon.Information, False, True)

                End If
                If (accessType = ISecurity.AccessType.Upload) Then
                    ' On uploads the device CC must equal the settings file CC. On downloads there
                    ' is no such check; the device CC simply replaces the file CC below.
                    If ccMatch AndAlso CInt(deviceAppCC) <> App.ActiveCCData(SettingCollectionTypeEnum.Settings).CCValue Then
                        'This is an upload (or compare), so do not allow different CCs
                        ccMatch = False
                        ' The abort message is optional, but the upload still fails.
                        If (displayMessage) Then
                            CustomMessageBoxController.ShowMessage(owner, ml_string(749, "Upload has been aborted.") & vbNewLine &
                                                                          ml_string(750, "The application version number does not match that of the device."), "", ml_string(751, "Application Version Error"), MessageBoxButtons.OK, MessageBoxIcon.Warning, False, True)
                        End If
                    End If
                End If

                ' Device CC values are applied only after every check above passed.
                If (ccMatch) Then
                    'Always set the device values
                    If isSettingsCompare Then
                        If settingsCollection IsNot Nothing Then
                            settingsCollection.Add("AppVersionList", deviceAppCC)
                        End If
                    ElseIf (connectionOnly) Then
                        App.ActiveCCData(SettingCollectionTypeEnum.LiveData) = New DeviceCCData(CInt(deviceAppCC))
                    Else
                        App.ActiveCCData(SettingCollectionTypeEnum.Settings) = New DeviceCCData(CInt(deviceAppCC))
                        App.ActiveCCData(SettingCollectionTypeEnum.LiveData) = New DeviceCCData(CInt(deviceAppCC))
                        'The file is initialized to the default application option. If the settings file app version is not the 
                        'default version, the tree needs to be updated so that live values work properly.
                        If (App.PreviousCCData Is Nothing) OrElse (Not App.PreviousCCData.Equals(App.ActiveCCData(SettingCollectionTypeEnum.Settings))) Then
                            App.UpdateTreeViews()
                        End If
                        App.PreviousCCData = New DeviceCCData(CInt(deviceAppCC))
                    End If
                End If

            Else
                ccMatch = False
            End If
        Catch ex As Exception
            log.Error(ex)
            ccMatch = False
        End Try

        Return ccMatch
    End Function

    Protected Function CheckPLCCodeCCValues(ByVal accessType As ISecurity.AccessType, ByVal status As WaitView) As Boolean

        Dim success As Boolean = True

        Try
            'Set logicVer based on the loaded settings file
            Dim logicVer As Integer = Me.GetCompatibleLogicVersion(App.ActiveCCData(SettingCollectionTypeEnum.Settings).CCValue)

            If (accessType = ISecurity.AccessType.Upload) Then
                ' On upload the logic CC stored in the file must equal the logic version
                ' compatible with the settings CC. On any other access type the file's value is
                ' overwritten with it instead.
                If (App.Dac.SettingsFileData.LogicData(0).LogicPLCCodeCCValue <> logicVer) Then
                    'This is an upload (or compare), so do not allow different CCs
                    success = False
                    CustomMessageBoxController.ShowMessage(status, ml_string(749, "Upload has been aborted.") & vbNewLine &
                                                                   ml_string(752, "The logic version number does not match that of the device."), "", ml_string(753, "Logic Version Error"), MessageBoxButtons.OK, MessageBoxIcon.Warning, False, True)
                End If
            Else
                ' Non-upload access aligns the file's logic CC with the compatible version instead
                ' of rejecting it.
                App.Dac.SettingsFileData.LogicData(0).LogicPLCCodeCCValue = logicVer
            End If

        Catch ex As Exception
            log.Error(ex)
            success = False
        End Try

        Return success

    End Function

    Public Overridable Function InitializePackageFile(ByVal packageVersion As VersionUtils.BaslerVersion, _
                                             ByRef file As BasePackageController2.PackageFile, _
                                             Optional ByRef coldFireGenIFirmwareType As IDeviceData.ColdFireGenIFirmwareTypes = IDeviceData.ColdFireGenIFirmwareTypes.Enet) As Boolean Implements ICustomAppRules.InitializePackageFile
        Return True
    End Function

    Public Overridable Function GetFirmwareUploadController() As FirmwareColdFireGenI Implements ICustomAppRules.GetFirmwareUploadController
        Return New FirmwareColdFireGenI()
    End Function

    Public Overridable Function GetMetadataParser() As FirmwareMetaDataParser Implements ICustomAppRules.GetMetadataParser
        Return New FirmwareMetaDataParser()
    End Function

    Public Overridable Function PreFirmwareUploadRules(fmArgs As IFirmwareManagerEventArgs2, owner As ContainerControl) As Boolean Implements ICustomAppRules.PreFirmwareUploadRules
        Return True
    End Function

    Public Overridable Function PostFirmwareUploadRules(manager As FirmwareManager2, fmArgs As IFirmwareManagerEventArgs2, uploadWasSuccessful As Boolean) As Boolean Implements ICustomAppRules.PostFirmwareUploadRules
        Return True
    End Function

    Public Overridable Function PreConnectionOnlyRules(ByVal owner As ContainerControl) As Boolean Implements ICustomAppRules.PreConnectionOnlyRules
        Dim success As Boolean = True

        ' Download access skips the upload-only CC equality check, and connectionOnly limits the
        ' CC change to LiveData. Each following step runs only after the previous one succeeded.
        success = CheckCCField(ISecurity.AccessType.Download, owner, True)
        If success Then success = Me.ReadUnitDefaultedSetting()
        'Update the style number and read the unit defaulted values
        If success Then success = Me.UpdateStyleNumber(SettingCollectionTypeEnum.LiveData)
        If success Then App.UpdateTreeViews()

        Return success
    End Function

    ''' <summary>This is used by UpdateStyleNumber in ComponentProvider</summary>
    ''' <param name="currentStyle">the style found in the gotten from device or open file</param>
    ''' <param name="upgradeStyle">the style found in the upgrade file</param>
    ''' <param name="deviceVersion">the version number from the device</param>
    ''' <param name="upgradeFileVersion">the version number from the upgraded file.  If a "new" style then may be an older version than the deviceVersion</param>
    ''' <param name="newStyle">the new style to be populated in the settings file</param>
    ''' <returns>True if new style, false if not</returns>
    Public Overridable Function GenerateUpdatedStyleNumber(ByVal currentStyle As String, ByVal upgradeStyle As String,
                                                           ByVal deviceVersion As VersionUtils.BaslerVersion,
                                                           ByVal upgradeFileVersion As VersionUtils.BaslerVersion,
                                                           ByRef newStyle As String) As Boolean _
                                                           Implements ICustomAppRules.GenerateUpdatedStyleNumber
        Return False
    End Function

    Public Overridable Function ApplicationOptionCheck(ByVal applicationStyle As String,
                                                       ByVal applicationField As String) As Boolean _
                                                       Implements ICustomAppRules.ApplicationOptionCheck
        ' The style is rejected only when the field names it as an exclusion, case-insensitive and
        ' by substring. For example, style "a" with field "1-3,-A" gives False, and style "*"
        ' always passes.
        If applicationStyle <> "*" AndAlso applicationField.ToUpper().Contains(String.Format("-{0}", applicationStyle.ToUpper())) Then
            Return False
        Else
            Return True
        End If
    End Function

    Protected Function AccessCustomData(ByVal status As WaitView, _
                                        ByVal accessType As ISecurity.AccessType) As Boolean

        Dim returnValue As Boolean = True
        Dim customRules As CustomDataRules = New CustomDataRules(Me.App, Me._proto)

        If (accessType = ISecurity.AccessType.Download) Then
            Dim customDataList As New List(Of CustomDataRules.CustomDataItem)
            ' Downloaded items reach ProcessCustomData only when the read succeeded.
            If (customRules.ReadCustomData(status, customDataList) = True) Then
                ProcessCustomData(customDataList)
            Else
                returnValue = False
            End If
        Else
            'This is an upload, so we want to write Custom Data to the device            
            Dim customDataList = GetCustomData()
            ' When GetCustomData returns Nothing, nothing is written and the upload still
            ' succeeds. An empty list still writes an empty compressed block.
            If (customDataList IsNot Nothing) Then
                Dim customDataStringB As New StringBuilder
                For Each customDataItem In customDataList
                    If (customDataStringB.Length > 0) Then
                        customDataStringB.Append("|")
                    End If
                    ' Items are written as name;data and separated by '|', with no escaping of
                    ' either character.
                    customDataStringB.Append(customDataItem.SettingName)
                    customDataStringB.Append(";")
                    customDataStringB.Append(customDataItem.Data)
                Next

                'Last thing to do is zip it up
                Dim zippedData As Byte() = BinaryUtils.AsciiToByteArray(customDataStringB.ToString())
                zippedData = ZipTools.CompressByteArray(zippedData)

                ' The data is compressed after ASCII conversion; a failed write fails the upload
                ' without an exception.
                If (customRules.WriteCustomData(status, zippedData) = False) Then
                    returnValue = False
                End If
            End If
        End If

        Return returnValue

    End Function

    Protected Overridable Function GetCustomData() As List(Of CustomDataRules.CustomDataItem)
        'override function
        Return Nothing
    End Function

    Protected Overridable Sub ProcessCustomData(ByVal customData As List(Of CustomDataRules.CustomDataItem))
        'override function
    End Sub

    Public Overridable Function ReadUnitDefaultedSetting() As Boolean Implements ICustomAppRules.ReadUnitDefaultedSetting
        Return True
    End Function

    Public Overridable Function WriteUnitDefaultedSetting() As Boolean Implements ICustomAppRules.WriteUnitDefaultedSetting
        Return True
    End Function

    Public Overridable Function IgnorePackageUploadError(ByVal package As BasePackageController2.PackageFile,
                                                         ByVal fMArgs As IFirmwareManagerEventArgs2,
                                                         ByRef reason As String) As Boolean Implements ICustomAppRules.IgnorePackageUploadError

        'This is a common override rule.  By default we will return False because we don't want the firmware manager to ignore
        ' upload errors for firmware files.
        Return False

    End Function

#Region "BPI Mask Processing"

    Protected Overridable ReadOnly Property SOEMaskSettingName() As String
        Get
            Return String.Empty
        End Get
    End Property

    ''' <summary>This Checks and corrects the SOELogicMask setting offer various downloading/Uploading/Setting compare Scenarios.</summary>
    ''' <param name="settingsCollection"></param>
    ''' <param name="mode">Tells this utility where to get the mask length: BPI Count or maskSetting Length</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overridable Function CheckUpdateSOELogMask(settingsCollection As SettingsCollection, ByVal mode As ICustomAppRules.UpdateSOEMaskMode) As Boolean
        Using log.VerboseCall()
            Dim success As Boolean = True

            'Do nothing if this device doesn't have this setting (most don't)
            'Or if the device doesn't have BPIs

            If Not String.IsNullOrWhiteSpace(Me.SOEMaskSettingName) AndAlso
               App.ProgramData.HasBinaryPoints AndAlso
               settingsCollection.ContainsKey(Me.SOEMaskSettingName) Then

                ' Logs the length before padding or truncation.
                Dim maskData As String = settingsCollection(Me.SOEMaskSettingName).Data
                If String.IsNullOrWhiteSpace(maskData) Then maskData = String.Empty
                log.VerboseFormat("Mask length before check: {0}", maskData.Length)
                Dim requiredLength As Integer = GetRequiredBPIMaskLength(Me.App.GetSettingKey(Me.SOEMaskSettingName), mode)

                success = False
                ' A required length of 0 or less leaves the setting untouched and returns False.
                ' When the setting does not apply at all, success stays True.
                If requiredLength > 0 Then
                    Dim err As String = String.Empty

                    'Fix the mask length if needed
                    'We will always pad and truncate when fixing a mask
                    'This data may be from an old devices and may not be padded even to 8 bit boundary.
                    If String.IsNullOrWhiteSpace(maskData) OrElse maskData.Length < requiredLength Then
                        ' Short masks are padded with '0' characters and long ones are truncated.
                        ' The setting is saved even when the length was already correct.
                        maskData = maskData.PadRight(requiredLength, "0"c)
                    ElseIf maskData.Length > requiredLength Then
                        maskData = maskData.Substring(0, requiredLength)
                    End If

                    settingsCollection.SaveSetting(Me.SOEMaskSettingName, maskData)

                    success = True

                End If

            End If

            Return success
        End Using

    End Function

    Public Function GetRequiredBPIMaskLength(ByVal settingsKey As String, ByVal mode As ICustomAppRules.UpdateSOEMaskMode) As Integer Implements ICustomAppRules.GetRequiredBPIMaskLength

        ' -1 is returned for an unknown mode, when disconnected in device mode, or when the device
        ' read fails. CheckUpdateSOELogMask treats any value of 0 or less as failure.
        Dim requiredLength As Integer = -1

        Select Case mode
            Case ICustomAppRules.UpdateSOEMaskMode.UsingBPICount
                Dim maxBPI As Integer = App.Dac.BinaryPoints.GetMaxBPI()
                ' The division is floating point, hence the Floor; each started block of 32 BPIs
                ' needs 8 characters. For example, maxBPI 40 gives Floor(1.25) + 1 = 2 blocks, or
                ' 16; maxBPI 31 gives 8; maxBPI 32 already gives 16.
                requiredLength = CInt(Math.Floor((maxBPI / 32)) + 1) * 8
                log.VerboseFormat("MaxBPI: {0}.  requiredLength: {1}", maxBPI, requiredLength)

            Case ICustomAppRules.UpdateSOEMaskMode.UsingDeviceMask
                If App.IsConnected Then
                    Dim badVal = String.Empty
                    ' In device mode the required length is whatever the device returns for the
                    ' mask key, read as binary.
                    If ReadSettingKey(settingsKey, DeviceDataType.Binary, ml_string(5039, "Reading Binary Points Mask"), badVal) Then
                        requiredLength = badVal.Length
                        log.VerboseFormat("requiredLength from device: {0}", requiredLength)
                    End If
                End If
        End Select


        Return requiredLength

    End Function

#End Region


End Class
