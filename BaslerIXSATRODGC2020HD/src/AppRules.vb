Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.DataLibrary.SettingsCollection
Imports Basler.IXSATRO.DataLibrary.SettingsCollection.SettingCollectionTypeEnum
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.MainLibrary.BaseDomain
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.Communications
Imports Basler.DeviceLibrary
Imports Basler.Utilities


''' <summary>
''' Contains application-specific business rules.
''' </summary>
Public Class AppRules : Inherits BaseRules

#Region "Enumerations"

    ''' <summary>
    ''' Enumerates the Communication Module types.
    ''' </summary>
    Public Enum RemoteModules As Integer
        CEM
        AEM
    End Enum
#End Region

#Region "Member Variables"

    Private ReadOnly log As TracerX.Logger = TracerX.Logger.GetLogger("Basler.IXSATRO.DGC-2020HD.AppRules")
    ''' <summary>
    ''' This flag is set by PreFirmwareUploadRules for the device firmware file and reset by
    ''' PostFirmwareUploadRules.
    ''' </summary>
    Private _isLoadAnticipationWarningRequired As Boolean
    Private _plugin As IDGC2020HD
    Private _versionRules As AppVersionRules

#End Region

#Region "Constants"

    Private Const CEM1Firmware As String = "CEM1Firmware"
    Private Const CEM2Firmware As String = "CEM2Firmware"
    Private Const CEM3Firmware As String = "CEM3Firmware"
    Private Const CEM4Firmware As String = "CEM4Firmware"
    Private Const AEM1Firmware As String = "AEM1Firmware"
    Private Const AEM2Firmware As String = "AEM2Firmware"
    Private Const AEM3Firmware As String = "AEM3Firmware"
    Private Const AEM4Firmware As String = "AEM4Firmware"
    Private Const VRMFirmware As String = "VRMFirmware"
    Private Const DeviceFirmware As String = "UploadFirmware"

#End Region


#Region "Delegates"
    Private Delegate Function ReadDataFromDeviceDelegate(fmArgs As IFirmwareManagerEventArgs2, keys As ArrayList, description As String) As SendDataEventArgs.DeviceData()
    Public Delegate Function PreFirmwareUploadRulesDelegate(fmArgs As IFirmwareManagerEventArgs2, owner As ContainerControl) As Boolean
#End Region


    ''' <summary>
    ''' Initialize the component.
    ''' </summary>
    ''' <param name="app"></param>
    ''' <remarks></remarks>
    Public Overrides Sub Initialize(app As MainLibrary.IApplication)
        MyBase.Initialize(app)
        _plugin = app
        _versionRules = New AppVersionRules(app)

        Initialize51CurveRules()
    End Sub


#Region "SOE Mask"

    ''' <summary>
    ''' Gets the name of the SOE mask setting.
    ''' </summary>
    Protected Overrides ReadOnly Property SOEMaskSettingName As String
        Get
            Return "SysData.SOEReadLoggingMask"
        End Get
    End Property

#End Region

#Region "Settings"

    ''' <summary>
    ''' This app uses the new interface for 'Send All Valid Firmware Files'.
    ''' Therefore this property is false.
    ''' </summary>
    Public Overrides ReadOnly Property SendAllValidFirmwareFiles As Boolean
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Performs application-specific processing against the application options field in the database.
    ''' </summary>
    ''' <param name="applicationStyle">
    ''' Value between 0 and 9 indicating the application style.
    ''' </param>
    ''' <param name="applicationField">
    ''' String indicating the state of a feature.
    ''' </param>
    ''' <returns>
    ''' Returns true if the feature should be enabled; otherwise returns false.
    ''' </returns>
    ''' <remarks>
    ''' There is a max of 60 characters (including the application style) to use in the application options column of the database
    ''' for each different application. For DGC-2020 the value of this column should be 2 + 7 + 1 + 50, where the application style
    ''' is 2 characters, the 'Custom:' text is 7 characters, the comma is one character, and the custom string has a max of 50 characters.
    ''' See Basler.IXSATRO.Rules.ApplicationOptionCheck(applicationStyle As String, applicationField As String) to see how the default
    ''' behavior works. To customize the application options logic, you can either create a new case for your custom string or you can add
    ''' to the default logic, if a new case is too drastic of a change. Adding to the default logic is good if a new feature is only supported
    ''' by 1 application. As many features can be decoded from the 'applicationField' item as the column will allow, though 50 characters is probably ideal for
    ''' a custom string that is easy to understand. Examples have been provided.
    ''' </remarks>
    Public Overrides Function ApplicationOptionCheck(applicationStyle As String, applicationField As String) As Boolean
        ' Both checks must pass. The breaker part is always evaluated against the file settings,
        ' never the live ones.
        Return MyBase.ApplicationOptionCheck(applicationStyle, applicationField) AndAlso
               BreakerConfigurationAppOptionCheck(applicationField, DataLibrary.SettingsCollection.SettingCollectionTypeEnum.FileSetting)
    End Function

#End Region

#Region "IXSATRO General Rule Methods"

    ''' <summary>
    ''' Contains initialization applications rules that must be executed prior to
    ''' accessing settings from the device.
    ''' </summary>
    ''' <param name="status"></param>
    ''' <param name="accessType"></param>
    ''' <param name="success"></param>
    ''' <remarks></remarks>
    Public Overrides Sub PreAccessSettingsRules(status As WaitView, accessType As ISecurity.AccessType, ByRef success As Boolean, isSettingsCompare As Boolean, enableLogicAccess As Boolean, Optional settingsCollection As SettingsCollection = Nothing)
        Using log.VerboseCall()
            success = True
            Try
                success = MyBase.CheckCCField(accessType, status, False, False, isSettingsCompare, settingsCollection)
                Dim styleNumber As String = String.Empty
                If Not isSettingsCompare Then
                    If accessType = ISecurity.AccessType.WriteAccess Then
                        success = UpdateToLatestVersion(success, enableLogicAccess)
                    End If

                    ' Validate the PLC Code to CC field values
                    success = success AndAlso CheckPLCCodeCCValues(accessType, status)
                End If

                'check the active CC version first...we don't need to pull down any more data if this fails
                If success Then
                    'NEED TO READ THE BREAKER CONFIGURATION SETTINGS SO CC CHECKS PASS
                    success = success AndAlso ReadSystemBreakerConfiguration()

                    'THE DEVICE STYLE NUMBER MUST BE RETREIVED BEFORE ALL OTHER TASKS
                    'SOMETIMES CC FIELD CHECKING IS PERFORMED BASED ON THE STYLE NUMBER.
                    If accessType = ISecurity.AccessType.WriteAccess Then
                        ' The style check, device info read and device info save are chained with
                        ' AndAlso, so each step runs only if the one before it succeeded.
                        success = success AndAlso CheckStyleNumber(status, False)
                        success = success AndAlso App.ServiceManager.ReadDeviceInfo()
                        success = success AndAlso RequestExtraDeviceInfo(FileSetting)
                        success = success AndAlso SaveDeviceInfo(FileSetting)

                        'NEED TO READ THE BREAKER CONFIGURATION SETTINGS SO CC CHECKS PASS
                        success = success AndAlso CheckSystemBreakerConfiguration(status)

                        ' styleNumber is captured only after the device info has been saved.
                        styleNumber = App.StyleNumber(FileSetting)
                    ElseIf Not isSettingsCompare Then
                        success = success AndAlso UpdateStyleNumber(FileSetting)
                        success = success AndAlso App.ServiceManager.ReadDeviceInfo()
                        success = success AndAlso RequestExtraDeviceInfo(FileSetting)
                        success = success AndAlso SaveDeviceInfo(FileSetting)

                        styleNumber = App.StyleNumber(FileSetting)
                    Else
                        ' In compare mode settingsCollection must be supplied. With the default
                        ' Nothing, the Add below throws, the exception is caught, and success
                        ' becomes False.
                        success = success AndAlso ReadStyleNumber(styleNumber)
                        If success Then
                            settingsCollection.Add("StyleNumber.StyleNumber", styleNumber)
                        End If
                    End If
                End If

                ' The 51 curve tables are accessed in compare mode as well. There they use the
                ' supplied settingsCollection.
                success = success AndAlso AccessAll51TableCurves(status, accessType, settingsCollection)

                ' The splash screen and screen markup are skipped during a settings compare.
                If Not isSettingsCompare Then
                    success = success AndAlso AccessSplashScreen(status, accessType)

                    ' Access Markup File
                    success = success AndAlso AccessScreenMarkup(status, accessType)
                End If

                ' Check if soe mask has unused bits enabled
                If accessType = ISecurity.AccessType.WriteAccess Then
                    ' On a write, the SOE mask and the binary point masks are normalised in the
                    ' file settings before they are sent.
                    success = success AndAlso CheckUpdateSOELogMask(App.Dac.SettingsFileData.Settings, ICustomAppRules.UpdateSOEMaskMode.WriteToDevice)
                    success = success AndAlso UpdateBinaryPointSettings(App.Dac.SettingsFileData.Settings, ICustomAppRules.UpdateSOEMaskMode.WriteToDevice)
                End If

            Catch ex As Exception
                ' Exceptions are logged and turned into a failed result; they are not rethrown to
                ' the caller.
                log.Error(ex)
                success = False
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Performs Application-specific initialization logic prior to accessing settings or logic.
    ''' </summary>
    ''' <param name="status">A TaskList which can be used to add status updates and confirm successful execution of each step.</param>
    ''' <param name="accessType">Indicates whether the device will be receiving the settings/logic data or supplying the settings/logic data.</param>
    ''' <param name="success">A value indicating whether or not the component is going to proceed with the command.  May be used to cancel the upcoming operation.</param>
    ''' <param name="isSettingsCompare">A value indicating whether a settings compare operation is being performed.</param>
    ''' <remarks></remarks>
    Public Overrides Sub PreAccessLogicRules(status As WaitView, accessType As ISecurity.AccessType, ByRef success As Boolean, isSettingsCompare As Boolean)
        MyBase.PreAccessLogicRules(status, accessType, success, isSettingsCompare)
        If Not isSettingsCompare Then
            ' The logic flag passed here is True, unlike the settings check.
            success = MyBase.CheckCCField(accessType, status, False, True, False, Nothing)

            ' Validate the PLC Code to CC field values
            success = success AndAlso CheckPLCCodeCCValues(accessType, status)
        End If

        If success AndAlso accessType = ISecurity.AccessType.WriteAccess Then
            ' The style number is checked only when sending logic and only when the earlier checks
            ' passed.
            success = CheckStyleNumber(status, True)
        End If
    End Sub

    ''' <summary>
    ''' Contains post-access applications rules that must be executed after
    ''' accessing settings from or sending settings to the device.
    ''' </summary>
    ''' <param name="status"></param>
    ''' <param name="accessType"></param>
    ''' <param name="success"></param>
    ''' <remarks></remarks>
    Public Overrides Sub PostAccessSettingsRules(status As WaitView, accessType As ISecurity.AccessType, ByRef success As Boolean, isSettingsCompare As Boolean)
        Using log.VerboseCall()
            success = True
            Try
                If accessType = ISecurity.AccessType.WriteAccess Then
                    success = RequestExtraDeviceInfo(FileSetting)
                ElseIf accessType = ISecurity.AccessType.ReadAccess Then
                    ' Blank menu labels are filled in before the tree views are refreshed, so the
                    ' views show the defaults.
                    success = CheckUpdateProgrammableMenuLabels()
                    If success Then
                        App.UpdateTreeViews()
                    End If
                End If

                ' These run after both reads and writes. Their results do not affect success.
                CheckUpdateSOELogMask(App.Dac.SettingsFileData.Settings, ICustomAppRules.UpdateSOEMaskMode.ReadFromDevice)
                UpdateBinaryPointSettings(App.Dac.SettingsFileData.Settings, ICustomAppRules.UpdateSOEMaskMode.ReadFromDevice)

                If accessType = ISecurity.AccessType.ReadAccess AndAlso Not isSettingsCompare Then
                    Dim bpAdjusted As New List(Of String)
                    ' bpAdjusted is filled with the settings that had commas removed. It is only
                    ' filled on a real read from the device, not on a compare.
                    App.Dac.SettingsFileData.Settings.ProcessSpecialOperations(bpAdjusted, App.DatabaseFileNamenPath)
                    If bpAdjusted.Count > 0 Then
                        CustomMessageBoxController.ShowMessage(MLString.ml_string(19033, "The following settings had commas removed from them."), String.Join(Global.Microsoft.VisualBasic.vbCrLf, bpAdjusted.ToArray()), MLString.ml_string(19034, "Settings Changed"), MessageBoxButtons.OK, MessageBoxIcon.Asterisk, False, True)
                    End If
                End If
            Catch ex As Exception
                log.Error(ex)
                success = False
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Executes Application-specific rules before the AppLoadGen function is called.
    ''' </summary>
    ''' <param name="owner">The owning control that is running this logic.  Used as the parent for any displayed message boxes.</param>
    ''' <returns>Returns true if it is safe to proceed with the Connect or Continue function to complete communications, otherwise False.</returns>
    ''' <remarks>This method is only called from the Connect and Continue functions.  The AppLoadGen function is never called from Disconnect.</remarks>
    Public Overrides Function PreConnectionOnlyRules(owner As System.Windows.Forms.ContainerControl) As Boolean
        ' Short-circuit order matters. The device info is read, then saved as live settings, then
        ' the extra info is requested. A failure stops the chain and blocks the connection.
        Return MyBase.PreConnectionOnlyRules(owner) AndAlso App.ServiceManager.ReadDeviceInfo() AndAlso App.CustomAppRules.SaveDeviceInfo(LiveSetting) AndAlso App.CustomAppRules.RequestExtraDeviceInfo(LiveSetting)
    End Function

    ''' <summary>
    ''' Executes Application Rules when the app version number is saved.
    ''' </summary>
    ''' <param name="displayUploadsMessage">Indicates whether a message informing of settings/logic that will be replaced
    ''' via upload should be displayed.</param>
    ''' <remarks>Default value is
    ''' False.  This parameter is passed to the version rules.</remarks>
    Public Overrides Function AppCCVerChangedRules(Optional displayUploadsMessage As Boolean = False) As DialogResult
        ' The version rules run first and decide whether the uploads message is shown. The base
        ' always receives False. The dialog result returned is the one from the version rules.
        Dim msgResult As DialogResult = _versionRules.DoCCChangedRules(displayUploadsMessage)
        MyBase.AppCCVerChangedRules(False)
        Return msgResult
    End Function


    ''' <summary>
    ''' Given a CC version of the active setting file, calculates what cc version of the active logic file
    ''' should be used.  This function represents the basic default implementation inherited from the
    ''' DfltRules class and must be overridden for each different base application.
    ''' </summary>
    ''' <param name="activeCCVersion"></param>
    ''' <returns>Returns the compatible logic custom characteristic value (CC) that is to be marked
    ''' as the active logic CC Value or -1 if the logic CC value should not be updated.</returns>
    ''' <remarks></remarks>
    Public Overrides Function GetCompatibleLogicCCValue(activeCCVersion As Integer) As Integer
        Return _versionRules.GetCompatibleLogicCCValue(activeCCVersion)
    End Function

    ''' <summary>
    ''' Enables the application to customize the method of obtaining device information.
    ''' </summary>
    ''' <param name="dataType"></param>
    ''' <returns>Returns True if successful.</returns>
    ''' <remarks></remarks>
    Public Overrides Function RequestExtraDeviceInfo(dataType As DataLibrary.SettingsCollection.SettingCollectionTypeEnum) As Boolean
        Return True
    End Function

    Public Overrides Function PreFirmwareUploadRules(fmArgs As IFirmwareManagerEventArgs2, owner As ContainerControl) As Boolean
        ' Message boxes are shown with owner as their parent, so the call is marshalled to the
        ' owner's UI thread and the result is returned through Invoke.
        If owner.InvokeRequired Then
            Return CBool(owner.Invoke(New PreFirmwareUploadRulesDelegate(AddressOf PreFirmwareUploadRules), fmArgs, owner))
        Else
            Dim success As Boolean = True
            Try
                ' Each expansion module file is allowed only if that module's enable setting reads
                ' "1" on the device. File IDs that are not listed pass with True.
                Select Case fmArgs.File.ID
                ' Verify the remote modules are enabled before uploading firmware.
                    Case CEM1Firmware
                        success = IsRMEnabled(AddressOf ReadFmArgData, MLString.ml_string(8557, "Contact Expansion Module 1"), "600740000", owner, fmArgs)
                    Case CEM2Firmware
                        success = IsRMEnabled(AddressOf ReadFmArgData, MLString.ml_string(8558, "Contact Expansion Module 2"), "601740000", owner, fmArgs)
                    Case CEM3Firmware
                        success = IsRMEnabled(AddressOf ReadFmArgData, MLString.ml_string(8559, "Contact Expansion Module 3"), "602740000", owner, fmArgs)
                    Case CEM4Firmware
                        success = IsRMEnabled(AddressOf ReadFmArgData, MLString.ml_string(8560, "Contact Expansion Module 4"), "603740000", owner, fmArgs)

                    Case AEM1Firmware
                        success = IsRMEnabled(AddressOf ReadFmArgData, MLString.ml_string(8551, "Analog Expansion Module 1"), "600680000", owner, fmArgs)
                    Case AEM2Firmware
                        success = IsRMEnabled(AddressOf ReadFmArgData, MLString.ml_string(8552, "Analog Expansion Module 2"), "601680000", owner, fmArgs)
                    Case AEM3Firmware
                        success = IsRMEnabled(AddressOf ReadFmArgData, MLString.ml_string(8553, "Analog Expansion Module 3"), "602680000", owner, fmArgs)
                    Case AEM4Firmware
                        success = IsRMEnabled(AddressOf ReadFmArgData, MLString.ml_string(8554, "Analog Expansion Module 4"), "603680000", owner, fmArgs)

                    Case VRMFirmware
                        success = IsRMEnabled(AddressOf ReadFmArgData, MLString.ml_string(18050, "Voltage Regulation Module"), "604740000", owner, fmArgs)

                    Case DeviceFirmware
                        ' This flag is consumed and cleared in PostFirmwareUploadRules.
                        ' IsLoadAnticipationWarningRequired always returns False, so the flag
                        ' stays False.
                        _isLoadAnticipationWarningRequired = success AndAlso IsLoadAnticipationWarningRequired(fmArgs)
                End Select
            Catch ex As Exception
                log.Error(ex)
                success = False
            End Try
            Return success
        End If
    End Function

    Public Overrides Function PostFirmwareUploadRules(manager As FirmwareManager2, fmArgs As IFirmwareManagerEventArgs2, uploadWasSuccessful As Boolean) As Boolean
        Using log.VerboseCall()

            ' The warning is shown only after the main device firmware file has been handled.
            If _isLoadAnticipationWarningRequired AndAlso
            fmArgs.File.ID = DeviceFirmware Then
                Dim sb As New Text.StringBuilder
                sb.AppendLine(MLString.ml_string(18369, "The Load Anticipation function is not available."))
                sb.AppendLine(MLString.ml_string(18370, "Please contact Basler Electric Technical Support for assistance."))
                Dim title As String = MLString.ml_string(18371, "Load Anticipation is Disabled.")
                CustomMessageBoxController.ShowMessage(sb.ToString, "", title, MessageBoxButtons.OK, MessageBoxIcon.Warning, False, True)
            End If
            ' The flag is cleared after every file, so a value set for one upload cannot carry
            ' into the next.
            _isLoadAnticipationWarningRequired = False


            ' The base rules run whether or not the warning was shown.
            Return MyBase.PostFirmwareUploadRules(manager, fmArgs, uploadWasSuccessful)
        End Using
    End Function

    Public Overrides Function VerifyFirmwareFileCompatibility(firmwareFile As BasePackageController2.PackageFile, deviceAppVer As Utilities.VersionUtils.BaslerVersion) As Boolean
        ' Only the major version has to match. For example, a 3.2 file is accepted for a device
        ' reporting 3.7, but a 4.0 file is refused.
        Return (firmwareFile.Version.Major = deviceAppVer.Major)
    End Function

#End Region

#Region "Style Number"

    ''' <summary>
    ''' Offers an opportunity to check various properties of the device style number to
    ''' verify its compatibility with the program and settings file being used.  This
    ''' function may have side effects of changing the style number in the app's
    ''' memory manager.
    ''' </summary>
    ''' <param name="status">May be used to display status information during processing and display messages.</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overrides Function CheckStyleNumber(status As WaitView, logicUploadOnlyChecks As Boolean) As Boolean
        Dim success As Boolean = True

        Try

            Dim deviceStyleNum As String = String.Empty
            ' If the device style number cannot be read, the check fails without showing a
            ' message.
            If ReadStyleNumber(deviceStyleNum) Then
                ' Identical style numbers pass with no prompt and no change to the file.
                If (deviceStyleNum <> App.StyleNumber(FileSetting)) Then
                    Dim majorSigs As New List(Of String)
                    Dim minorSigs As New List(Of String)

                    'Check Style Number
                    CheckStyleNumberPart(majorSigs, deviceStyleNum, IDGC2020HD.StyleNumberPart.FirstIndex, MLString.ml_string(491, "Current Sensing Input"))

                    CheckStyleNumberPart(minorSigs, deviceStyleNum, IDGC2020HD.StyleNumberPart.GenProtection, MLString.ml_string(1440, "Generator Protection"))
                    CheckStyleNumberPart(minorSigs, deviceStyleNum, IDGC2020HD.StyleNumberPart.AutoSync, MLString.ml_string(255, "Automatic Synchronizer"))
                    CheckStyleNumberPart(minorSigs, deviceStyleNum, IDGC2020HD.StyleNumberPart.LoadAnticipation, MLString.ml_string(17385, "Load Anticipation"))
                    CheckStyleNumberPart(minorSigs, deviceStyleNum, IDGC2020HD.StyleNumberPart.BusInputs, MLString.ml_string(9454, "Bus Inputs"))
                    CheckStyleNumberPart(minorSigs, deviceStyleNum, IDGC2020HD.StyleNumberPart.Senders, MLString.ml_string(1191, "Senders"))

                    Dim styleErr As String = MLString.ml_string(495, "Style Number Error")
                    Dim msgBeginBase1 As String = MLString.ml_string(493, "Upload has been aborted.")
                    Dim msgBeginBase2 As String = MLString.ml_string(11080, "The following style code settings do not match those of the device.") & Environment.NewLine
                    Dim majorSigLine As String = MLString.ml_string(2717, "Major Significance:")
                    Dim minorSigLine As String = MLString.ml_string(2718, "Minor Significance:")
                    Dim minorMsgBoxTitle As String = MLString.ml_string(2720, "Style Number Warning")
                    Dim minorMsgEndBase As String = MLString.ml_string(2719, "Do you want to proceed with uploading device settings?")
                    Dim majorMsgBoxTitle As String = MLString.ml_string(495, "Style Number Error")


                    ' On any major mismatch the upload is aborted. Minor mismatches are listed in
                    ' the same message, and the file style number is left unchanged.
                    If majorSigs.Count > 0 Then
                        success = False
                        Dim majorSigSB As New Text.StringBuilder
                        For Each item As String In majorSigs
                            majorSigSB.Append(item & vbCrLf)
                        Next
                        If minorSigs.Count > 0 Then
                            Dim minorSigSB As New Text.StringBuilder
                            For Each item As String In minorSigs
                                minorSigSB.Append(item & vbCrLf)
                            Next

                            CustomMessageBoxController.ShowMessage(status, String.Join(vbCrLf, {msgBeginBase1, msgBeginBase2, majorSigLine, majorSigSB.ToString, minorSigLine, minorSigSB.ToString}), "", majorMsgBoxTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning, False, True)
                        Else
                            CustomMessageBoxController.ShowMessage(status, String.Join(vbCrLf, {msgBeginBase1, msgBeginBase2, majorSigLine, majorSigSB.ToString}), "", majorMsgBoxTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning, False, True)
                        End If
                    ElseIf minorSigs.Count > 0 Then
                        Dim minorSigSB As New Text.StringBuilder
                        For Each item As String In minorSigs
                            minorSigSB.Append(item & vbCrLf)
                        Next

                        ' If style warnings are turned off, the message is queued in
                        ' SuppressedMessages and the device style number is adopted without
                        ' asking.
                        If App.ShowStyleNumberWarning Then
                            Dim result = CustomMessageBoxController.ShowMessage(status,
                                                                                String.Join(vbCrLf, {msgBeginBase2, minorSigLine, minorSigSB.ToString, minorMsgEndBase}),
                                                                                "",
                                                                                minorMsgBoxTitle,
                                                                                MessageBoxButtons.YesNo,
                                                                                MessageBoxIcon.Question, False, True)
                            ' Answering Yes copies the device style number into the file settings.
                            ' Answering No cancels the operation.
                            If result = DialogResult.Yes Then
                                App.StyleNumber(FileSetting) = deviceStyleNum
                            Else
                                success = False
                            End If
                        Else
                            App.SuppressedMessages.Append(msgBeginBase2)
                            App.SuppressedMessages.AppendLine(minorSigLine)
                            App.SuppressedMessages.AppendLine(minorSigSB.ToString)
                            App.StyleNumber(FileSetting) = deviceStyleNum
                        End If

                    Else
                        App.StyleNumber(FileSetting) = deviceStyleNum
                        UpdateStyleNumber(FileSetting)
                        Dim styleChangeMessage As String = MLString.ml_string(11081, "The style number was changed in the settings file to match the device.  Save the settings file again if you want a permanent record with this information included.")
                        Dim styleChangeTitle As String = MLString.ml_string(11082, "Style Change")
                        CustomMessageBoxController.ShowMessage(status, styleChangeMessage, "", styleChangeTitle, MessageBoxButtons.OK, MessageBoxIcon.Information, False, True)
                    End If
                End If
            Else
                success = False
            End If

        Catch ex As Exception
            log.Error(ex)
            success = False
        End Try

        Return success

    End Function

    Private Sub CheckStyleNumberPart(list As List(Of String), deviceStyleNum As String, part As IDGC2020HD.StyleNumberPart, partDescription As String)
        If deviceStyleNum.Chars(part) <> App.StyleNumber(FileSetting).Chars(part) Then
            list.Add(partDescription)
        End If
    End Sub

    ''' <summary>
    ''' Updates the style number in the file setting data collection.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overrides Function UpdateStyleNumber(Optional ByVal dataType As DataLibrary.SettingsCollection.SettingCollectionTypeEnum = DataLibrary.SettingsCollection.SettingCollectionTypeEnum.FileSetting) As Boolean
        Dim result As Boolean = True
        Try
            Dim deviceStyleNum As String = String.Empty

            If ReadStyleNumber(deviceStyleNum) Then
                ' For live data only the in-memory live style number is updated. No individual
                ' settings are written.
                If dataType = DataLibrary.SettingsCollection.SettingCollectionTypeEnum.LiveSetting Then
                    App.StyleNumber(dataType) = deviceStyleNum
                Else
                    ' Save setting style number value
                    For idx = 0 To deviceStyleNum.Length - 11 - 1
                        log.VerboseFormat("UpdateStyleNumber: {0} = {1}", Domain.STYLE_NUMBER_NAMES(idx), deviceStyleNum.Substring(11 + idx, 1))
                        App.SaveSetting(Domain.STYLE_NUMBER_NAMES(idx), deviceStyleNum.Substring(11 + idx, 1))
                    Next

                    ' Both the file and the live style numbers end up as the device value.
                    App.StyleNumber(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.FileSetting) = deviceStyleNum
                    App.StyleNumber(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.LiveSetting) = deviceStyleNum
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

#End Region

#Region "Helper Functions"

    Private Function IsRMEnabled(readDataDelegate As ReadDataFromDeviceDelegate,
                                 moduleName As String,
                                 key As String,
                                 owner As ContainerControl,
                                 fmArgs As IFirmwareManagerEventArgs2) As Boolean

        Dim keys As New ArrayList()
        keys.Add(key)

        Dim description As String = String.Format(MLString.ml_string(9676, "Checking {0} status."), moduleName)
        Dim dataRead() As SendDataEventArgs.DeviceData = readDataDelegate.Invoke(fmArgs, keys, description)

        ' A Nothing result blocks the upload without showing a message.
        If (dataRead Is Nothing) Then
            Return False
        End If

        ' Only the exact value "1" counts as enabled. Any other value shows a warning and blocks
        ' the upload.
        If (dataRead(0).Value = "1") Then
            Return True
        Else
            Dim missingActiveText As String = String.Format(MLString.ml_string(9677, "{0} must be enabled in order to upload device files. Please enable this setting and try again."), moduleName)
            Dim cemMissing As String = String.Format(MLString.ml_string(9678, "{0} Is Not Enabled"), moduleName)
            MessageBox.Show(owner, missingActiveText, cemMissing, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If
    End Function

    Private Function ReadFmArgData(fmArgs As IFirmwareManagerEventArgs2, keys As ArrayList, description As String) As SendDataEventArgs.DeviceData()
        ' The array has one slot per key. A failed read leaves its slot at the default value.
        Dim SettingValues(keys.Count - 1) As SendDataEventArgs.DeviceData
        Try
            Dim i As Integer = 0
            For Each key As String In keys
                Dim value As String = String.Empty
                Dim dataType As DeviceDataType = App.GetSettingDataType(key)
                If (fmArgs.ConnectMethods.RequestReadKey(key, value, dataType, 5000)) Then
                    Dim dataRead As New SendDataEventArgs.DeviceData(value, key, dataType)
                    SettingValues(i) = dataRead
                End If

                ' The index advances even when a read fails, so every slot stays matched to its
                ' key.
                i += 1
            Next
        Catch ex As Exception
            log.Error(ex)
        End Try

        Return SettingValues
    End Function

    ''' <summary>
    ''' This always returns True. The defaults are the same label names that
    ''' CheckRequiredSettingsExist adds to version 1 files.
    ''' </summary>
    Private Function CheckUpdateProgrammableMenuLabels() As Boolean
        CheckReplaceEmptySetting("600330001", "Bus 1")
        CheckReplaceEmptySetting("600330002", "Bus 2")
        CheckReplaceEmptySetting("600330000", "Gen")

        Return True
    End Function

    Private Sub CheckReplaceEmptySetting(key As String, defaultValue As String)
        ' A value that is only whitespace counts as empty and is replaced. The replacement goes to
        ' the file settings.
        If String.IsNullOrWhiteSpace(App.GetSettingValueByKey(key)) Then
            App.SaveSettingByKey(key, defaultValue, FileSetting)
        End If
    End Sub

    Private Function CheckSystemBreakerConfiguration(status As WaitView) As Boolean
        Using log.VerboseCall()
            Dim result As Boolean = True

            ' With information prompts turned off this check always passes.
            If App.ShowInformationPrompts Then
                ' Only the tie breaker configuration is compared between the device and the file.
                ' The full descriptions are shown only in the message text.
                If Not _plugin.TieBreakerConfigured(LiveSetting).Equals(_plugin.TieBreakerConfigured(FileSetting)) Then
                    Dim title As String = MLString.ml_string(13329, "System Breaker Configuration Warning!")
                    Dim sb As New System.Text.StringBuilder
                    sb.AppendLine(MLString.ml_string(13330, "The System Breaker Configuration in the settings file does not match the device."))
                    sb.AppendLine()
                    sb.AppendFormat(MLString.ml_string(13331, "Device: {0}"), _plugin.SystemBreakerConfigurationDescription(LiveSetting))
                    sb.AppendLine()
                    sb.AppendFormat(MLString.ml_string(13332, "File: {0}"), _plugin.SystemBreakerConfigurationDescription(FileSetting))
                    sb.AppendLine()
                    sb.AppendLine()
                    sb.AppendLine(MLString.ml_string(2719, "Do you want to proceed with uploading device settings?"))

                    Dim dr = CustomMessageBoxController.ShowMessage(status, sb.ToString, "", title, MessageBoxButtons.YesNo, MessageBoxIcon.Warning, False, True)
                    ' Only an explicit No fails the check.
                    If dr = DialogResult.No Then
                        result = False
                    End If
                End If
            End If


            Return result
        End Using
    End Function

    Private Function ReadSystemBreakerConfiguration() As Boolean
        Using log.VerboseCall()
            Dim key As String = "600870309"

            Dim value As String = String.Empty
            Dim settingName As String = App.GetSettingName(key)
            ' The value goes into the runtime settings, not into the settings file.
            If ReadSettingKey(key, DeviceDataType.NumericType, "", value) Then
                App.Dac.RTSettings.SaveNumericSetting(settingName, value)
                Return True
            Else
                Return False
            End If
        End Using
    End Function

    ''' <summary>
    ''' Each mask is forced to the length required for its key and mode. Short or blank values are
    ''' padded with '0' and long ones are cut. Example: with a length of 8, "101" becomes "10100000"
    ''' and "1010101011" becomes "10101010".
    ''' </summary>
    Private Function UpdateBinaryPointSettings(settingsCollection As SettingsCollection, mode As ICustomAppRules.UpdateSOEMaskMode) As Boolean
        Using log.VerboseCall()
            Dim result As Boolean = True

            Dim settings = {"Email.SelectedEmailOutConditions", "LandLineModem.SelectedDialoutConditions"}
            For Each setting As String In settings
                If (settingsCollection.ContainsKey(setting)) Then
                    Dim objectId = App.Dac.SettingNames(setting).ObjectId
                    Dim screenObject = App.Dac.ScreenObjects(objectId, App.ActiveCCData(FileSetting))

                    ' Check that the object is active
                    If (screenObject IsNot Nothing) AndAlso
                   (CCIsIncludedInCCField(screenObject.CCField, App.ActiveCCData(FileSetting), "")) Then
                        Dim value As String = settingsCollection.Item(setting).Data
                        If String.IsNullOrWhiteSpace(value) Then value = String.Empty

                        log.VerboseFormat("{0} - Mask length before check: {1}", setting, value.Length)

                        Dim maskLen As Integer = GetRequiredBPIMaskLength(App.GetSettingKey(setting), mode)
                        If maskLen > 0 Then
                            If (String.IsNullOrWhiteSpace(value) OrElse
                            (value.Length < maskLen)) Then
                                value = value.PadRight(maskLen, "0"c)
                            ElseIf (value.Length > maskLen) Then
                                value = value.Substring(0, maskLen)
                            End If

                            settingsCollection.SaveSetting(setting, value)
                        Else
                            result = False
                        End If
                    End If
                End If
            Next

            Return result
        End Using
    End Function

    Private Function AccessScreenMarkup(status As WaitView, accessType As ISecurity.AccessType) As Boolean
        Using log.VerboseCall
            Dim result As Boolean = True

            ' Without the matching read or edit permission nothing is transferred, and the result
            ' stays True.
            If App.ActiveCCData(FileSetting).CCValue >= 5 Then 'Firmware supports FCP
                Dim origMessageString As String = status.Message2
                Dim copyDisplayProgress As Boolean = status.DisplayProgress
                Try
                    If accessType = ISecurity.AccessType.ReadAccess Then
                        If (App.Security.IsValidReadKey("1911385")) Then
                            result = DirectCast(_plugin, Domain).DownloadScreenMarkupFromDevice(status)
                        End If
                    Else
                        If (App.Security.IsValidEditKey("1911385")) Then
                            result = DirectCast(_plugin, Domain).SendScreenMarkupToDevice(status)
                        End If
                    End If
                Finally
                    status.UpdateMessLine2(origMessageString)
                    status.DisplayProgress = copyDisplayProgress
                End Try
            End If

            Return result
        End Using
    End Function

    Private Function AccessSplashScreen(status As WaitView, accessType As ISecurity.AccessType) As Boolean
        Dim result As Boolean = True

        'Only access a splash screen if touchscreen is enabled
        If (_plugin.IsTouchscreenEnabled(FileSetting)) AndAlso
        App.ActiveCCData(FileSetting).CCValue >= 5 Then 'Firmware supports FCP
            status.UpdateMessLine1(String.Format(MLString.ml_string(17608, "Accessing Splash Screen Image ({0})"), accessType.ToString()))
            Dim origMessageString As String = status.Message2
            Dim copyDisplayProgress As Boolean = status.DisplayProgress
            Try
                If accessType = ISecurity.AccessType.ReadAccess Then
                    If (App.Security.IsValidReadKey("1911390")) Then
                        result = DirectCast(_plugin, Domain).DownloadImageFromDevice(status)
                    End If
                Else
                    If (App.Security.IsValidEditKey("1911390")) Then
                        result = DirectCast(_plugin, Domain).SendImageToDevice(status)
                    End If
                End If
            Finally
                status.UpdateMessLine2(origMessageString)
                status.DisplayProgress = copyDisplayProgress
            End Try
        End If

        Return result
    End Function

    Private Function IsLoadAnticipationWarningRequired(fmArgs As IFirmwareManagerEventArgs2) As Boolean
        Using log.VerboseCall()
            Return False
        End Using
    End Function

#End Region

#Region "51 Curve"

    ''' <summary>
    ''' Provides 51 curve logic.
    ''' </summary>
    Private _51CurveRules As ScreenLibrary._51CurveRules

    ''' <summary>
    ''' This is the number of phase 51 curve tables handled by _51CurveRules.
    ''' </summary>
    Private Const NUM_51_CURVES As Integer = 4

    Private Sub Initialize51CurveRules()
        _51CurveRules = New ScreenLibrary._51CurveRules(App,
                                          "1300604",
                                          "1300605",
                                          "1300602",
                                          "1300600",
                                          "1300603",
                                          "1300601",
                                          NUM_51_CURVES
        )
    End Sub

    Private Function AccessAll51TableCurves(status As WaitView,
                                            accessType As ISecurity.AccessType,
                                            settings As SettingsCollection) As Boolean
        Return _51CurveRules.AccessAll51TableCurves(status, accessType, settings, ICustomCurveApp.TimeCurveTypeEnum.Ph51)
    End Function

    Public Function SendAndSave51Curve(tableNum As Integer,
                                       isResetCurve As Boolean,
                                       points As ZedGraph.PointPairList,
                                       sendAndSaveDel As SendAndSaveDelegate,
                                       totalPoints As Integer,
                                       invalidValue As String
    ) As Boolean
        Return _51CurveRules.SendAndSave51Curve(tableNum, isResetCurve, points, sendAndSaveDel, totalPoints, invalidValue, ICustomCurveApp.TimeCurveTypeEnum.Ph51)
    End Function

    Public Function Load51CurveFromMemory(tableCurveNum As Integer, isResetCurve As Boolean, tagInfo As String) As ZedGraph.PointPairList
        Return _51CurveRules.Load51CurveFromMemory(tableCurveNum, isResetCurve, tagInfo, ICustomCurveApp.TimeCurveTypeEnum.Ph51)
    End Function

#End Region

#Region "Upgrade Rules"

    Friend Function RenameBusLiveCloseEnableSetting(settingsFile As DataFile) As Boolean
        Using log.VerboseCall()
            Dim result = True

            ' DataVersion must have the form "name=number". For example, "...=4" gives 4. Without
            ' an "=" or with a non-numeric value this throws, and the exception is not caught
            ' here.
            Dim version As Integer = CInt(settingsFile.DataVersion.Split("="c)(1))
            Dim settings = settingsFile.SettingsFileData.Settings
            Const OLD_SETTING As String = "BreakerManagment.BusLiveCloseEnable"
            Const NEW_SETTING As String = "BreakerManagment.MainsBreakerBusLiveCloseEnable"

            ' Files at version 4 or lower are migrated. The value is added under the new name
            ' before the old name is removed.
            If version <= 4 Then
                If settings.ContainsKey(OLD_SETTING) Then
                    Dim value As String = settings.GetSetting(OLD_SETTING)
                    settings.Add(NEW_SETTING, value)
                    settings.Remove(OLD_SETTING)
                End If
            End If


            Return result
        End Using
    End Function

    Friend Function RenameMainsBreakerControllerStopLevelSetting(settingsFile As DataFile) As Boolean
        Using log.VerboseCall()
            Dim result = True

            Dim version As Integer = CInt(settingsFile.DataVersion.Split("="c)(1))
            Dim settings = settingsFile.SettingsFileData.Settings
            Const OLD_SETTING As String = "MainsBreakerController.StopLevel"
            Const NEW_SETTING As String = "MainsBreakerController.EndLevel"

            ' The StopLevel rename must happen first. The prefix rename below then carries it on,
            ' so the end result is MainsPowerController.EndLevel.
            If version <= 4 Then
                If settings.ContainsKey(OLD_SETTING) Then
                    Dim value As String = settings.GetSetting(OLD_SETTING)
                    settings.Add(NEW_SETTING, value)
                    settings.Remove(OLD_SETTING)
                End If


                ' The names are copied to a list first, because the loop adds and removes entries
                ' in the collection it would otherwise be enumerating.
                Dim keys = (From item As SettingsCollection.SettingItem In settings.SettingItems
                            Where (item.Name.StartsWith("MainsBreakerController"))
                            Select item.Name).ToList()
                For Each key As String In keys
                    Dim value As String = settings.GetSetting(key)
                    ' Replace changes every occurrence of the old prefix in the name.
                    settings.Add(key.Replace("MainsBreakerController", "MainsPowerController"), value)
                    settings.Remove(key)
                Next


            End If

            Return result
        End Using
    End Function

    Friend Function CheckRequiredSettingsExist(settingsFile As DataFile) As Boolean
        Using log.VerboseCall()
            Dim versionString = settingsFile.DataVersion.Split("="c)
            Dim version = CInt(versionString(1))
            ' Only version 1 files are given these defaults. Existing values are never
            ' overwritten, and the function always returns True.
            Select Case version
                Case 1
                    Dim settings = settingsFile.SettingsFileData.Settings
                    If Not settings.ContainsKey("ProgMenuLabels.Bus1Name") Then
                        settings.Add("ProgMenuLabels.Bus1Name", "Bus 1")
                    End If
                    If Not settings.ContainsKey("ProgMenuLabels.Bus2Name") Then
                        settings.Add("ProgMenuLabels.Bus2Name", "Bus 2")
                    End If
                    If Not settings.ContainsKey("ProgMenuLabels.GenName") Then
                        settings.Add("ProgMenuLabels.GenName", "Gen")
                    End If
                    If Not settings.ContainsKey("BreakerManagment.BreakerSystemConfig") Then
                        settings.Add("BreakerManagment.BreakerSystemConfig", "0")
                    End If

            End Select

            Return True
        End Using
    End Function

    Friend Function Update87GSettings(settingsFile As DataFile) As Boolean
        Using log.VerboseCall
            Dim result As Boolean = True

            Dim version As Integer = CInt(settingsFile.DataVersion.Split("="c)(1))
            Dim settings = settingsFile.SettingsFileData.Settings

            ' Only version 4 files with the group 0 single-phase mode key present are converted.
            ' That key marks the old per-phase layout.
            If version = 4 AndAlso settings.ContainsKey("_87_1.Mode1P.Group0") Then
                settings.Remove("_87_1.CurveDisplay")

                ' Protection groups 0 to 3 are converted.
                For i As Integer = 0 To 3
                    Dim keys = {"Alarm_Config",
                                "Alarm_Slope_Percent1",
                                "Fifth_Harmonic_Restraint",
                                "LowLineScale",
                                "Min_Restrained_Pickup_Value",
                                "Mode",
                                "Restraint_Slope_Mode",
                                "Restraint_Slope_Percent1",
                                "Restraint_Slope_Percent2",
                                "Second_Harmonic_Restraint",
                                "Second_Restrained_Pickup_Value",
                                "Shared_Harmonic_Restraint",
                                "Time_Delay",
                                "Transient_Delay_Time",
                                "Transient_Operate_Time",
                                "UnRestrained_Pickup_Mode",
                                "UnRestrained_Pickup_Value"
                    }
                    ' For each name the 1P value is dropped and the 3P value is moved to the
                    ' unsuffixed name. Example: "_87_1.Mode3P.Group2" becomes "_87_1.Mode.Group2".
                    For Each key In keys
                        'Remove 1P value
                        settings.Remove(String.Format("_87_1.{0}1P.Group{1}", key, i))

                        'replace 3F with FG suffix
                        Dim fgValue As String = settings.GetSetting(String.Format("_87_1.{0}3P.Group{1}", key, i))

                        settings.Add(String.Format("_87_1.{0}.Group{1}", key, i),
                                     fgValue)
                        settings.Remove(String.Format("_87_1.{0}3P.Group{1}", key, i))
                    Next
                Next

            End If

            Return result
        End Using
    End Function

    Friend Function RenameSettings(settingsFile As DataFile) As Boolean
        Using log.VerboseCall()
            Dim result = True

            Dim version As Integer = CInt(settingsFile.DataVersion.Split("="c)(1))
            Dim settings = settingsFile.SettingsFileData.Settings

            'AllowGenGroupAutoBrkrOperation -> SystemBreakerConfigDetect
            If version = 4 Then
                If settings.ContainsKey("BreakerTableHandler.AllowGenGroupAutoBrkrOperation") Then
                    Dim value As String = settings.GetSetting("BreakerTableHandler.AllowGenGroupAutoBrkrOperation")
                    settings.Add("BreakerTableHandler.SystemBreakerConfigDetect", value)
                    settings.Remove("BreakerTableHandler.AllowGenGroupAutoBrkrOperation")
                End If


            End If

            Return result
        End Using
    End Function

#End Region

#Region "Breaker Configuration Option Check"

    Friend Function BreakerConfigurationAppOptionCheck(applicationField As String, dataType As DataLibrary.SettingsCollection.SettingCollectionTypeEnum) As Boolean
        If applicationField.StartsWith("Custom:", StringComparison.OrdinalIgnoreCase) Then
            _plugin = App 'Cast our member variable to the correct type for convenience

            'parse out options separated by commas and remove extra spaces
            Dim options = applicationField.Substring(Len("Custom:")).RemoveWhitespace().Split(","c)

            'First, we perform a logical 'OR' across all [+ options]; the result is FALSE if none of the options is active in the device
            Dim atLeastOnePlusOption As Boolean = False
            ' This ORs the recognised plus options. Example: with "+GenBkr,+MainsBkr", where only
            ' the mains breaker is configured, the result is True. An unrecognised plus option
            ' does not change the result and does not set atLeastOnePlusOption.
            Dim plusOptionsResult = (From opt In options
                                     Where (opt.Trim().StartsWith("+", StringComparison.OrdinalIgnoreCase))
                                     Select opt
                                    ).Aggregate(False,
                                                Function(current As Boolean, opt As String)
                                                    Dim result As Boolean = current
                                                    If String.Compare(opt, "+GenBkr", StringComparison.OrdinalIgnoreCase) = 0 Then
                                                        result = result OrElse _plugin.GenBreakerConfigured(dataType)
                                                        atLeastOnePlusOption = True
                                                    ElseIf String.Compare(opt, "+GroupBkr", StringComparison.OrdinalIgnoreCase) = 0 Then
                                                        result = result OrElse _plugin.GroupBreakerConfigured(dataType)
                                                        atLeastOnePlusOption = True
                                                    ElseIf String.Compare(opt, "+MainsBkr", StringComparison.OrdinalIgnoreCase) = 0 Then
                                                        result = result OrElse _plugin.MainsBreakerConfigured(dataType)
                                                        atLeastOnePlusOption = True
                                                    ElseIf String.Compare(opt, "+TieBkr", StringComparison.OrdinalIgnoreCase) = 0 Then
                                                        result = result OrElse _plugin.TieBreakerConfigured(dataType)
                                                        atLeastOnePlusOption = True
                                                    ElseIf String.Compare(opt, "+TieBkr2", StringComparison.OrdinalIgnoreCase) = 0 Then
                                                        result = result OrElse _plugin.TieBreaker2Configured(dataType)
                                                        atLeastOnePlusOption = True
                                                    End If
                                                    Return result
                                                End Function
                                                )
            'If no + options are present, all bets are off and we have to consider them TRUE.  This also handles the case when [+ options] are present
            'but the previously defined application field options without a [+ option] are all active
            If Not atLeastOnePlusOption Then
                plusOptionsResult = True
            End If

            'Now the minus options: these are additive among themselves and subtractive from the base [+ option] active options logic
            Dim atLeastOneMinusOption As Boolean = False
            ' The seed is True, and each recognised minus option ANDs in "that breaker is not
            ' configured". Example: "-TieBkr" with a tie breaker configured gives False. Any
            ' option starting with "-" sets the flag, even an unrecognised one, but the result
            ' stays True for it.
            Dim minusOptionsResult = (From opt In options
                                      Where (opt.Trim().StartsWith("-", StringComparison.OrdinalIgnoreCase))
                                      Select opt
                                     ).Aggregate(True,
                                                 Function(current As Boolean, opt As String)
                                                     Dim result As Boolean = current
                                                     If String.Compare(opt, "-GenBkr", StringComparison.OrdinalIgnoreCase) = 0 Then
                                                         result = result AndAlso Not _plugin.GenBreakerConfigured(dataType)
                                                     ElseIf String.Compare(opt, "-GroupBkr", StringComparison.OrdinalIgnoreCase) = 0 Then
                                                         result = result AndAlso Not _plugin.GroupBreakerConfigured(dataType)
                                                     ElseIf String.Compare(opt, "-MainsBkr", StringComparison.OrdinalIgnoreCase) = 0 Then
                                                         result = result AndAlso Not _plugin.MainsBreakerConfigured(dataType)
                                                     ElseIf String.Compare(opt, "-TieBkr", StringComparison.OrdinalIgnoreCase) = 0 Then
                                                         result = result AndAlso Not _plugin.TieBreakerConfigured(dataType)
                                                     ElseIf String.Compare(opt, "-TieBkr2", StringComparison.OrdinalIgnoreCase) = 0 Then
                                                         result = result AndAlso Not _plugin.TieBreaker2Configured(dataType)
                                                     End If
                                                     atLeastOneMinusOption = True
                                                     Return result
                                                 End Function
                                                 )
            'If no - options are present, then are bets are off and we have to consider them TRUE.  This also handles the case when [+ options] are present
            'but the previously defined application field options without a [+ option] are all active
            If Not atLeastOneMinusOption Then
                minusOptionsResult = True
            End If

            'Now the activating condition is: At least one [+ option] is active AND all [- options] are active
            Return plusOptionsResult AndAlso minusOptionsResult
        End If

        ' A field that does not start with "Custom:" (in any letter case) never restricts the
        ' feature here.
        Return True

    End Function


#End Region

End Class
