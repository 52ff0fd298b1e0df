Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.LogicLibrary2
Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.DeviceLibrary
Imports Basler.Utilities
Imports System.Text

''' <summary>
''' AppRules contains any custom rules needed for the PLC access
''' </summary>
''' <remarks></remarks>
Public Class AppRules
    Inherits BaseRules
    Private ReadOnly log As TracerX.Logger = TracerX.Logger.GetLogger("Basler.IXSATRO.PCS-250.AppRules")

#Region "Constants"
    Public Const DEFAULT_50_PICKUP As String = "0"
    Public Const DEFAULT_50BF_PICKUP As String = "0"
    Public Const DEFAULT_51_PICKUP As String = "0"
    Public Const DEFAULT_40Z_OFFSET As String = "0.1"
    Public Const DEFAULT_40Z_DIAMETER As String = "0.1"
    Public Const DEFAULT_SG_THRESHOLD As String = "0"
    Public Const DEFAULT_IRATED_1A As String = "1"
    Public Const DEFAULT_IRATED_5A As String = "5"
    Public Const OPERATION_VIEW_TREE_ADDR As String = "0.08"
#End Region

#Region "Members"
    Private _pcs250 As IPCS_250
    Private _versionRules As AppVersionRules

    Private _51CurveRules As _51CurveRules
    Private Const NUM_51_CURVES = 4

    Private _thermalCurveRules As ThermalCurveRules
    Private Const NUM_THERMAL_CURVES = 5
#End Region

#Region "Public methods"
    ''' <summary>
    ''' Initialize AppRules
    ''' </summary>
    ''' <param name="app"></param>
    ''' <remarks></remarks>
    Public Overrides Sub Initialize(app As IApplication)
        MyBase.Initialize(app)

        ' The base is initialized first. DirectCast throws if app does not implement IPCS_250.
        _pcs250 = DirectCast(app, IPCS_250)
        _51CurveRules = New _51CurveRules(app, "810004", "810005", "810002",
                                          "810000", "810003", "810001",
                                          NUM_51_CURVES)
        _thermalCurveRules = New ThermalCurveRules(app, "3400002", "3400003", "3400000", "3400001", NUM_THERMAL_CURVES)
        _versionRules = New AppVersionRules(app)
    End Sub

    ''' <summary>
    ''' Check to see if the Style Number has not been changed since the last CC change
    ''' </summary>
    ''' <param name="status"></param>
    ''' <param name="logicUploadOnlyChecks"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overrides Function CheckStyleNumber(status As Utilities.WaitView, logicUploadOnlyChecks As Boolean) As Boolean
        ' True lets the write go on. A device style that already matches the settings file passes
        ' without a message. A failed read or an exception returns False.
        CheckStyleNumber = True

        Try
            Dim currentStyle = String.Empty
            If ReadStyleNumber(currentStyle) Then
                'Check for an invalid style number and correct it.
                Dim upgradeStyle = CheckForInvalidStyleNumber(currentStyle)
                If upgradeStyle <> App.StyleNumber(SettingsCollection.SettingCollectionTypeEnum.Settings) Then
                    Dim mismatchList As New List(Of String)
                    ' Only the listing option can abort, plus the ground option when settings are
                    ' being written. Any other difference is taken from the device in the Else
                    ' branch.
                    CheckStyleNumberPart(mismatchList, upgradeStyle, IPCS_250.StyleNumberPart.FirstIndex, "Listing Option")
                    If Not logicUploadOnlyChecks Then
                        CheckStyleNumberPart(mismatchList, upgradeStyle, IPCS_250.StyleNumberPart.Ground, "Ground Option")
                    End If
                    If mismatchList.Count > 0 Then
                        CheckStyleNumber = False
                        Dim proceedMsg As String = "Upload has been aborted."
                        Dim mismatchMsg As String = "The follow style code settings do not match those of the device:"
                        Dim caption As String = "Style Number Error"
                        Dim itemText As New StringBuilder
                        For Each item In mismatchList
                            itemText.Append(item + vbNewLine)
                        Next
                        Dim message As String = String.Join(vbNewLine, {proceedMsg, mismatchMsg, vbNewLine, itemText.ToString()})
                        CustomMessageBoxController.ShowMessage(status, message, "", caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, False, True)
                    Else
                        'auto accept (change) device style number into settings file and notify user
                        For i = 0 To Domain.STYLE_NUMBER_NAMES.Length - 1
                            App.SaveSetting(Domain.STYLE_NUMBER_NAMES(i), upgradeStyle.Substring(8 + i, 1))
                        Next
                        ' Set after the per-character saves. From here on the settings style
                        ' number is the device's, including every position outside the checked
                        ' parts.
                        App.StyleNumber(SettingsCollection.SettingCollectionTypeEnum.Settings) = upgradeStyle

                        Dim message As String = "The style number was changed in the settings file to match the device.  Save the settings file again if you want a permanent record with this information included."
                        Dim caption As String = "Style Change"
                        CustomMessageBoxController.ShowMessage(status, message, "", caption, MessageBoxButtons.OK, MessageBoxIcon.Information, False, True)
                    End If
                End If
            Else
                CheckStyleNumber = False
            End If
        Catch ex As Exception
            log.Error(ex)
            CheckStyleNumber = False
        End Try
    End Function

    Private Sub CheckStyleNumberPart(list As List(Of String), deviceStyleNum As String, part As IPCS_250.StyleNumberPart, partDescription As String)
        ' part is used as a character index into both style strings, so both must be longer than
        ' that index. A mismatch records the description that is listed to the user.
        If deviceStyleNum(part) <> App.StyleNumber(SettingsCollection.SettingCollectionTypeEnum.Settings)(part) Then
            list.Add(partDescription)
        End If
    End Sub

    ''' <summary>
    ''' Update the style number in the settings collection
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overrides Function UpdateStyleNumber(Optional dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Settings) As Boolean
        UpdateStyleNumber = True

        Try
            Dim currentStyle = String.Empty
            If ReadStyleNumber(currentStyle) Then
                'Check for an invalid style number and correct it.
                currentStyle = CheckForInvalidStyleNumber(currentStyle)

                'Check for a 19-digit style number and handle it
                If currentStyle.Length = 19 Then
                    currentStyle = $"{currentStyle.Substring(0, 17)}E{currentStyle.Substring(17)}"
                End If

                'Check for a 20-digit style number and handle it
                If currentStyle.Length = 20 Then
                    currentStyle = $"{currentStyle.Substring(0, 18)}0{currentStyle.Substring(18)}"
                End If

                ' A compare read changes only the compare style number and writes nothing to the
                ' settings file.
                If dataType = SettingsCollection.SettingCollectionTypeEnum.Compare Then
                    App.StyleNumber(SettingsCollection.SettingCollectionTypeEnum.Compare) = currentStyle
                Else
                    'save to file if the style number is good so the entire SN is correct in the file
                    For i = 0 To Domain.STYLE_NUMBER_NAMES.Length - 1
                        ' Each style number name takes one character starting at index 8. The
                        ' style must be at least 8 plus the number of names long, or Substring
                        ' throws and the method returns False.
                        App.SaveSetting(Domain.STYLE_NUMBER_NAMES(i), currentStyle.Substring(8 + i, 1))
                    Next

                    'Since it is from the device, always update both collections
                    App.StyleNumber(SettingsCollection.SettingCollectionTypeEnum.Settings) = currentStyle
                    App.StyleNumber(SettingsCollection.SettingCollectionTypeEnum.Compare) = currentStyle
                End If
            Else
                ' A failed read leaves both stored style numbers unchanged.
                UpdateStyleNumber = False
            End If
        Catch ex As Exception
            log.Error(ex)
            UpdateStyleNumber = False
        End Try
    End Function

    ''' <summary>
    ''' Checks whether the current device style number is compatible with the style number/version associated with the upgrade file
    ''' </summary>
    ''' <returns>true, if deviceStyleNumber matches the pattern given by upgradeStyleNumber and upgradeFileVersion; otherwise false.</returns>
    ''' <remarks></remarks>
    Public Overrides Function GenerateUpdatedStyleNumber(currentStyle As String, upgradeStyle As String, deviceVersion As VersionUtils.BaslerVersion, upgradeFileVersion As VersionUtils.BaslerVersion, ByRef newStyle As String) As Boolean
        ' Returns True whenever both early checks pass. The merged style comes back only through
        ' newStyle, which is appended to and never cleared, so callers pass it in empty.
        GenerateUpdatedStyleNumber = True

        currentStyle = CheckForInvalidStyleNumber(currentStyle)
        ' Upgrade files with a program CC above 2 are never merged.
        If (upgradeFileVersion.ProgramCC > 2) Then
            Return False
        End If

        ' A device style shorter than 19 characters cannot be brought to the 21-character form
        ' below, so it is rejected.
        If (currentStyle.Length < 19) Then
            Return False
        End If

        'Check for a 20-digit style number and handle it
        If upgradeFileVersion.ProgramCC = 1 AndAlso upgradeStyle.Length = 20 Then
            ' A CC01 upgrade pattern of 20 characters gets a "*" at index 18. This lines it up
            ' with the 21-character device form built next, and the device's own character is kept
            ' at that position.
            upgradeStyle = $"{upgradeStyle.Substring(0, 18)}*{upgradeStyle.Substring(18)}"
        End If

        'Check for a 19-digit style number and handle it
        If currentStyle.Length = 19 Then
            ' Both length checks run in turn. A 19-character style gains "E" at index 17 and then
            ' "0" at index 18, ending at 21 characters. A 20-character style gains only the "0".
            currentStyle = $"{currentStyle.Substring(0, 17)}E{currentStyle.Substring(17)}"
        End If

        'Check for a 20-digit style number and handle it
        If currentStyle.Length = 20 Then
            currentStyle = $"{currentStyle.Substring(0, 18)}0{currentStyle.Substring(18)}"
        End If

        ' The loop runs over the normalized device style and reads upgradeStyle at the same index,
        ' so the upgrade pattern must be at least as long. At each position the upgrade character
        ' wins unless it is "*", which keeps the device character. For example, device "A1B"
        ' against pattern "A*C" gives "A1C".
        For i = 0 To currentStyle.Length - 1
            If String.Compare(currentStyle(i), upgradeStyle(i)) = 0 Then     'bits match
                newStyle &= currentStyle(i)
            Else
                If upgradeStyle(i) = "*" Then 'device specific, retain devices implementation
                    newStyle &= currentStyle(i)
                Else 'upgrade style has a value
                    newStyle &= upgradeStyle(i)
                End If
            End If
        Next

        ' Trims the 21-character merged form to the device's CC length. CC01 drops indexes 17 and
        ' 18 (21 to 19 characters), CC02 to CC04 drop index 18 (21 to 20), and CC05 and later keep
        ' all 21.
        If deviceVersion.ProgramCC = 1 Then 'For CC01 there is one less style code char
            newStyle = $"{newStyle.Substring(0, 17)}{newStyle.Substring(19)}"
        ElseIf deviceVersion.ProgramCC >= 2 AndAlso deviceVersion.ProgramCC <= 4 Then 'For CC02, CC03, and CC04 there is one more style code character than in CC05
            newStyle = $"{newStyle.Substring(0, 18)}{newStyle.Substring(19)}"
        End If
    End Function

    ''' <summary>
    ''' Strips a single trailing "Y" or "N"; for example, "ABCN" becomes "ABC". Only one character
    ''' is removed, and a style ending in anything else comes back unchanged.
    ''' </summary>
    Private Function CheckForInvalidStyleNumber(currentStyle As String) As String
        If currentStyle.EndsWith("Y") OrElse currentStyle.EndsWith("N") Then
            Return currentStyle.Substring(0, currentStyle.Length - 1)
        Else
            Return currentStyle
        End If
    End Function

    ''' <summary>
    ''' Custom application change version rules
    ''' </summary>
    ''' <param name="displayUploadsMessage"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function AppCCVerChangedRules(Optional displayUploadsMessage As Boolean = False) As Windows.Forms.DialogResult
        Dim ret As DialogResult = _versionRules.DoCCChangedRules(displayUploadsMessage)
        ' The base rules always run without the uploads message, and their result is discarded.
        ' The caller sees only the version rules' result.
        MyBase.AppCCVerChangedRules(False)
        Return ret
    End Function

    ''' <summary>
    ''' Check for compatible logic CC values in case the user uploads logic first.
    ''' </summary>
    ''' <param name="activeCCVersion"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function GetCompatibleLogicCCValue(activeCCVersion As Integer) As Integer
        Return _versionRules.GetCompatibleLogicCCValue(activeCCVersion)
    End Function

    ''' <summary>
    ''' PreAccessSettingsRules is run on beginning of read or write of settings
    ''' </summary>
    ''' <param name="status"></param>
    ''' <param name="accessType"></param>
    ''' <param name="success"></param>
    ''' <param name="isSettingsCompare"></param>
    ''' <remarks></remarks>
    Public Overrides Sub PreAccessSettingsRules(status As Utilities.WaitView, accessType As ISecurity.AccessType, ByRef success As Boolean, isSettingsCompare As Boolean,
                                      enableLogicAccess As Boolean, Optional settingsCollection As SettingsCollection = Nothing)
        success = True
        Try
            Dim currentCCData As DeviceCCData
            Dim deviceStyleNumber As String = String.Empty

            success = CheckCCField(accessType, status, False, False, isSettingsCompare, settingsCollection)

            'ND comparison doesn't use the CC data for validation so skip it.
            'The current cc is compared on read only and the ND cc is used on write only.
            If isSettingsCompare Then
                ' In a compare, settingsCollection must not be Nothing. The CC data comes from its
                ' "AppVersionList" entry, and the device style is added to it further down.
                currentCCData = New DeviceCCData(CInt(settingsCollection("AppVersionList").Data))
            Else
                'See if we need to update to the latest version - it checks if we are connected
                'to the device and if we are trying to write settings
                If (accessType = ISecurity.AccessType.Write) Then
                    success = UpdateToLatestVersion(success, enableLogicAccess)
                End If

                'Check the ccValues if we are logging in with SW1 disabled
                success = success AndAlso CheckPLCCodeCCValues(accessType, status)

                currentCCData = App.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.Settings)
            End If

            If success Then
                If accessType = ISecurity.AccessType.Write Then
                    'Do the style number check before Device Info to prevent possible exceptions if SN pattern is unexpected
                    '(Device info reads the current upgrade, which has default styles values of "*").
                    success = CheckStyleNumber(status, False)
                    success = success AndAlso App.ServiceManager.ReadDeviceInfo()
                    success = success AndAlso SaveDeviceInfo(SettingsCollection.SettingCollectionTypeEnum.Settings)

                    'Read device info and populate in GUI elements 
                    success = success AndAlso RequestExtraDeviceInfo(SettingsCollection.SettingCollectionTypeEnum.Settings)
                    success = success AndAlso DownloadCtrlDeviceInfo(SettingsCollection.SettingCollectionTypeEnum.Settings)
                    success = success AndAlso DownloadHmiDeviceInfo(SettingsCollection.SettingCollectionTypeEnum.Settings)

                    deviceStyleNumber = App.StyleNumber(SettingsCollection.SettingCollectionTypeEnum.Settings)
                ElseIf Not isSettingsCompare Then
                    'do the style number check before Device Info to prevent possible exceptions if SN pattern is unexpected
                    '(device info reads the current upgrade which has default styles values of "*").
                    success = UpdateStyleNumber(SettingsCollection.SettingCollectionTypeEnum.Settings)
                    success = success AndAlso App.ServiceManager.ReadDeviceInfo()
                    success = success AndAlso SaveDeviceInfo(SettingsCollection.SettingCollectionTypeEnum.Settings)
                    success = success AndAlso SaveDeviceInfo(SettingsCollection.SettingCollectionTypeEnum.Compare)

                    success = success AndAlso RequestExtraDeviceInfo(SettingsCollection.SettingCollectionTypeEnum.Settings)
                    success = success AndAlso RequestExtraDeviceInfo(SettingsCollection.SettingCollectionTypeEnum.Compare)
                    'Read device info and populate in GUI elements
                    success = success AndAlso DownloadCtrlDeviceInfo(SettingsCollection.SettingCollectionTypeEnum.Settings)
                    success = success AndAlso DownloadHmiDeviceInfo(SettingsCollection.SettingCollectionTypeEnum.Settings)
                    success = success AndAlso DownloadCtrlDeviceInfo(SettingsCollection.SettingCollectionTypeEnum.Compare)
                    success = success AndAlso DownloadHmiDeviceInfo(SettingsCollection.SettingCollectionTypeEnum.Compare)

                    deviceStyleNumber = App.StyleNumber(SettingsCollection.SettingCollectionTypeEnum.Settings)
                Else
                    'Add the style number to the compare collection for use in enable/disable calculations
                    success = ReadStyleNumber(deviceStyleNumber)
                    If success Then
                        settingsCollection.Add("StyleNumber.StyleNumber", deviceStyleNumber)
                    End If
                End If
            End If

            If success Then
                'Pass in the style number and cc data to setup the alarm grid properly
                Dim alms = CType(App, IAlarmListApp)
                ' Each grid is set up from the style and CC data before its access call. The
                ' target grid setup still runs if the alarm access has already failed.
                alms.AlarmRules.SetupGridCollection(deviceStyleNumber, currentCCData)
                success = success AndAlso alms.AlarmRules.AccessGridSettings(status, accessType, "Alarms", settingsCollection)

                Dim targetApp = CType(App, ITargetListApp)
                targetApp.TargetRules.SetupGridCollection(deviceStyleNumber, currentCCData)
                success = success AndAlso targetApp.TargetRules.AccessGridSettings(status, accessType, "Targets", settingsCollection)

                'Modbus
                Dim modbusApp = CType(App, IModbusMappingApp)
                ' Modbus and DNP mappings are accessed only when the device style enables them.
                ' When disabled they are skipped without changing success.
                If modbusApp.ModEnableByStyleNumber(deviceStyleNumber) Then
                    success = success AndAlso modbusApp.ModbusRules.AccessMappings(status, accessType, "Modbus Mappings", settingsCollection)
                End If

                'Dnp
                Dim dnpApp = CType(App, IDnpApp)
                If dnpApp.DnpEnableByStyleNumber(deviceStyleNumber) Then
                    success = success AndAlso dnpApp.Rules.AccessMappings(status, accessType, "DNP Mappings", settingsCollection)
                    success = success AndAlso dnpApp.Rules.AccessScaleFactors(status, accessType, "DNP Scale Factors", settingsCollection)
                End If

                'Custom curves rules
                success = success AndAlso AccessAll51TableCurves(status, accessType, settingsCollection)

                'Thermal curves rules
                Dim fda = CType(App, IFunctionDisabledApp)
                'Make sure we are at CC05 before adding the capability
                If App.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.Settings).CCValue >= 5 AndAlso Not fda.IsFunctionDisabledbyStyle(FunctionListEnum.ThermalCurves, "", SettingsCollection.SettingCollectionTypeEnum.Settings) Then
                    ' The gate uses the settings CC rather than currentCCData, so a compare is
                    ' gated the same way as a read or write.
                    success = success AndAlso AccessAllThermalCurves(status, accessType, settingsCollection)
                End If

                'Access Custom Application Data (Extra alarm stuff)
                success = success AndAlso AccessCustomData(status, accessType)
            End If
        Catch ex As Exception
            ' Any exception stops the rest of the sequence and reports failure. Steps already done
            ' are not undone.
            log.Error(ex)
            success = False
        End Try
    End Sub

    ''' <summary>
    ''' PreAccessLogicRules is run on beginning of read or write of logic
    ''' </summary>
    ''' <param name="status"></param>
    ''' <param name="accessType"></param>
    ''' <param name="success"></param>
    ''' <param name="isSettingsCompare"></param>
    ''' <remarks></remarks>
    Public Overrides Sub PreAccessLogicRules(status As Utilities.WaitView, accessType As ISecurity.AccessType, ByRef success As Boolean, isSettingsCompare As Boolean)
        MyBase.PreAccessLogicRules(status, accessType, success, isSettingsCompare)

        ' ND compares don't use the CC data for validation so skip it.
        ' The current cc is compared on read only and the ND cc is used on write only.
        If Not isSettingsCompare Then
            ' Overwrites the base result. In a compare the base result is kept as it is.
            success = CheckCCField(accessType, status, False, True, False, Nothing)

            'Check the ccValues if we are logging in with SW1 disabled
            success = success AndAlso CheckPLCCodeCCValues(accessType, status)
        End If

        If success AndAlso accessType = ISecurity.AccessType.Write Then
            ' With logicUploadOnlyChecks set, the ground option is not compared, so only the
            ' listing option can abort a logic write.
            success = CheckStyleNumber(status, True)
        End If
    End Sub

    ''' <summary>
    ''' PostAccessSettingsRules is run at the very end of an element's access method
    ''' </summary>
    ''' <param name="status"></param>
    ''' <param name="accessType"></param>
    ''' <param name="success"></param>
    ''' <param name="isSettingsCompare"></param>
    ''' <remarks></remarks>
    Public Overrides Sub PostAccessSettingsRules(status As Utilities.WaitView, accessType As ISecurity.AccessType, ByRef success As Boolean, isSettingsCompare As Boolean)
        ' Always reports success; only a read changes anything here.
        success = True

        'After all access is done, set the udpportforresponse
        If accessType = ISecurity.AccessType.Read Then
            ' Only an exact "0" maps to "0". Any other value, including an empty one, stores "1".
            If App.GetSettingValue("DNP.dst_port_other_resp") = "0" Then
                App.SaveSetting("UdpPortForResponse", "0")
            Else
                App.SaveSetting("UdpPortForResponse", "1")
            End If
        End If

        If accessType = ISecurity.AccessType.Read Then
            App.UpdateTreeViews()  'Need to update Bestcom's tree node table, now that the datasets are available from device
        End If
    End Sub

    ''' <summary>
    ''' PreConnectionOnlyRules is run before we are connected enough to read Device OK
    ''' </summary>
    ''' <param name="owner">The container control for any message box displays</param>
    ''' <returns>true=read should continue, false=stop access</returns>
    ''' <remarks></remarks>
    Public Overrides Function PreConnectionOnlyRules(owner As ContainerControl) As Boolean
        ' Fills only the compare collection. AndAlso stops at the first failing read and leaves
        ' the later items unread.
        Return (MyBase.PreConnectionOnlyRules(owner) AndAlso App.ServiceManager.ReadDeviceInfo() AndAlso
                App.CustomAppRules.SaveDeviceInfo(SettingsCollection.SettingCollectionTypeEnum.Compare) AndAlso
                App.CustomAppRules.RequestExtraDeviceInfo(SettingsCollection.SettingCollectionTypeEnum.Compare) AndAlso
                DownloadCtrlDeviceInfo(SettingsCollection.SettingCollectionTypeEnum.Compare) AndAlso
                DownloadHmiDeviceInfo(SettingsCollection.SettingCollectionTypeEnum.Compare))
    End Function

    ''' <summary>
    ''' PreFirmwareRules is run before uploading firmware.
    ''' Implementation specific rules can be checked here
    ''' </summary>
    ''' <returns>true=okay to upload, false=stop upload</returns>
    ''' <remarks></remarks>
    Public Overrides Function PreFirmwareUploadRules(fmArgs As IFirmwareManagerEventArgs2, owner As ContainerControl) As Boolean
        'Set default return = true.
        PreFirmwareUploadRules = True

        Try
            Dim deviceStyleNumber As String = String.Empty
            ' If the style cannot be read, the upload is allowed. Only a readable style combined
            ' with one of the two known file types can block it.
            If ReadStyleNumber(deviceStyleNumber) Then
                ' Index 14 is compared with "N" for the file without HMI and "S" for the file with
                ' HMI. A style shorter than 15 characters throws, and the catch stops the upload.
                Dim deviceModel As String = deviceStyleNumber.Chars(14)
                Dim fileModel As String = String.Empty
                ' Any other file name leaves fileModel empty and skips the check.
                Select Case fmArgs.File.ParentText
                    Case "PCS-250 Firmware without HMI"
                        fileModel = "N"
                    Case "PCS-250 Firmware with HMI"
                        fileModel = "S"
                End Select

                If fileModel <> String.Empty AndAlso fileModel <> deviceModel Then
                    CustomMessageBoxController.ShowMessage(owner, "This file is incompatible with the HMI option of the selected device.  Please select the appropriate firmware to upload.",
                                                           "", "Device Model Error", MessageBoxButtons.OK, MessageBoxIcon.Error, False, True)
                    Return False
                End If
            End If
        Catch ex As Exception
            log.Error(ex)
            PreFirmwareUploadRules = False
        End Try
    End Function

    ''' <summary>
    ''' This checks the application style to see if the field value turns the application on.  The default is "Y".
    ''' </summary>
    ''' <param name="applicationStyle">The style of the application to check.</param>
    ''' <param name="applicationField">The value in the field to check on.</param>
    ''' <returns>True or False depending on if field turned on application.</returns>
    ''' <remarks></remarks>
    Public Overrides Function ApplicationOptionCheck(applicationStyle As String, applicationField As String) As Boolean
        If applicationField.Contains("*") Then
            ' For fields containing "*", every field is on in diagnostics mode, and "*DIAG" is off
            ' whenever diagnostics mode is off. Other starred fields fall through to the base
            ' rule.
            If applicationField = "*DIAG" Or _pcs250.DiagnosticsMode Then
                Return _pcs250.DiagnosticsMode
            Else
                Return MyBase.ApplicationOptionCheck(applicationStyle, applicationField)
            End If
        Else
            Return MyBase.ApplicationOptionCheck(applicationStyle, applicationField)
        End If
    End Function

    ''' <summary>
    ''' Something on CT checkbox group has changed
    ''' </summary>
    ''' <param name="SendAndSave"></param>
    ''' <param name="PhaseCurrentChanged"></param>
    ''' <remarks></remarks>
    Public Sub CTChanged(SendAndSave As BaseDomain.SendAndSaveDelegate, PhaseCurrentChanged As Boolean)
        ' The two lists are paired by index. Every Add to one must be matched by an Add to the
        ' other, in the same order.
        Dim defaultValues As New ArrayList                              'Ones we sent tothe app
        Dim provisionKeys As New ArrayList                              'The settings file settings to save it under

        'Set all 5051 pickups to 0
        For Each key In AppCommonKeys._51Pickups
            defaultValues.Add(DEFAULT_51_PICKUP)
            provisionKeys.Add(key)
        Next

        'Default for 51 Overcurrent Inhibit Level
        defaultValues.Add(DEFAULT_51_PICKUP)
        provisionKeys.Add("1500002")

        'Default for 51 Overcurrent Inhibit Reset
        defaultValues.Add(DEFAULT_51_PICKUP)
        provisionKeys.Add("1500003")

        'Set all 5051 pickups to 0
        For Each key In AppCommonKeys._50Pickups
            defaultValues.Add(DEFAULT_50_PICKUP)
            provisionKeys.Add(key)
        Next

        'Set all 50BF pickups to 0
        For Each key In AppCommonKeys.SGReturnThresholds
            defaultValues.Add(DEFAULT_50BF_PICKUP)
            provisionKeys.Add(key)
        Next

        'Set all switch_pink thresholds to 0
        For Each key In AppCommonKeys.SGSwitchThresholds
            defaultValues.Add(DEFAULT_50BF_PICKUP)
            provisionKeys.Add(key)
        Next

        ' 40Z offsets and diameters are reset only when the phase current changed. The pickups and
        ' thresholds above are reset on any change.
        If PhaseCurrentChanged Then
            'Set all 40Z offsets to 0.1
            For Each key In AppCommonKeys._40ZOffset1
                defaultValues.Add(DEFAULT_40Z_OFFSET)
                provisionKeys.Add(key)
            Next
            For Each key In AppCommonKeys._40ZOffset2
                defaultValues.Add(DEFAULT_40Z_OFFSET)
                provisionKeys.Add(key)
            Next

            'Set all 40Z diameters to 0.1
            For Each key In AppCommonKeys._40ZDiameter1
                defaultValues.Add(DEFAULT_40Z_DIAMETER)
                provisionKeys.Add(key)
            Next
            For Each key In AppCommonKeys._40ZDiameter2
                defaultValues.Add(DEFAULT_40Z_DIAMETER)
                provisionKeys.Add(key)
            Next
        End If

        'Set all IRated accordingly
        If PhaseCurrentChanged Then
            ' A single phase CT gives a rated current of 1 A; any other mode gives 5 A.
            If _pcs250.PhaseCurrentMode() = ICtApp.CtMode.Single Then
                defaultValues.Add(DEFAULT_IRATED_1A)
            Else
                defaultValues.Add(DEFAULT_IRATED_5A)
            End If
            provisionKeys.Add(AppCommonKeys.Irated)
        End If

        'Use the delegate to set up the defaults and save them.
        SendAndSave(defaultValues, provisionKeys, True, False)
    End Sub

#Region "51 Table Curves"
    Private Function AccessAll51TableCurves(status As Utilities.WaitView, accessType As ISecurity.AccessType, settings As SettingsCollection) As Boolean
        Return _51CurveRules.AccessAll51TableCurves(status, accessType, settings, ICustomCurveApp.TimeCurveTypeEnum.Curve51)
    End Function

    Public Function SendAndSave51Curve(tableNum As Integer, isResetCurve As Boolean, points As ZedGraph.PointPairList,
                                       sendAndSaveDel As BaseDomain.SendAndSaveDelegate, totalPoints As Integer, invalidValue As String) As Boolean
        Return _51CurveRules.SendAndSave51Curve(tableNum, isResetCurve, points, sendAndSaveDel, totalPoints, invalidValue, ICustomCurveApp.TimeCurveTypeEnum.Curve51)
    End Function

    Public Function Load51CurveFromMemory(tableCurveNum As Integer, isResetCurve As Boolean, tagInfo As String) As ZedGraph.PointPairList
        Return _51CurveRules.Load51CurveFromMemory(tableCurveNum, isResetCurve, tagInfo, ICustomCurveApp.TimeCurveTypeEnum.Curve51)
    End Function
#End Region

#Region "Thermal Curves"
    Private Function AccessAllThermalCurves(status As Utilities.WaitView, accessType As ISecurity.AccessType, settings As SettingsCollection) As Boolean
        Return _thermalCurveRules.AccessAllThermalCurves(status, accessType, settings)
    End Function

    Public Function SendAndSaveThermalCurve(tableNum As Integer, points As ZedGraph.PointPairList, sendAndSaveDel As BaseDomain.SendAndSaveDelegate, totalPoints As Integer, invalidValue As String) As Boolean
        Return _thermalCurveRules.SendAndSaveThermalCurve(tableNum, points, sendAndSaveDel, totalPoints, invalidValue)
    End Function

    Public Function LoadThermalCurveFromMemory(tableCurveNum As Integer, tagInfo As String) As ZedGraph.PointPairList
        Return _thermalCurveRules.LoadThermalCurveFromMemory(tableCurveNum, tagInfo)
    End Function
#End Region

#Region "RTC Device Info Reading"

    Friend Function DownloadCtrlDeviceInfo(dataType As SettingsCollection.SettingCollectionTypeEnum) As Boolean
        Return DownloadDeviceInfo("600704005", "600704003", "600704004", "Reading Control Board DeviceInfo", dataType)
    End Function
    Friend Function DownloadHmiDeviceInfo(dataType As SettingsCollection.SettingCollectionTypeEnum) As Boolean
        Return DownloadDeviceInfo("600704010", "600704008", "600704009", "Reading HMI DeviceInfo", dataType)
    End Function

    Private Function DownloadDeviceInfo(appVersionKey As String, appPartNumKey As String, appBuildKey As String, deviceInfoDescription As String, dataType As SettingsCollection.SettingCollectionTypeEnum) As Boolean
        DownloadDeviceInfo = False
        Try
            'Get all of the info from the device and populate it in the settings collection
            Dim keys As New ArrayList()
            keys.Add(appVersionKey)
            keys.Add(appPartNumKey)
            keys.Add(appBuildKey)

            ' A Nothing result falls through to the placeholders. An empty result counts as
            ' success and saves nothing.
            Dim dataToSave = App.ReadDataFromDevice(keys, deviceInfoDescription)

            'Make sure we really got data before we save it
            If dataToSave IsNot Nothing Then
                For Each datum In dataToSave
                    App.SaveSettingByKey(datum.Key, datum.Value, dataType)
                Next

                DownloadDeviceInfo = True
            End If

            'Default to all "-" if the read failed
            If Not DownloadDeviceInfo Then
                App.SaveSettingByKey(appVersionKey, "-.--.--.--.--", dataType)
                App.SaveSettingByKey(appPartNumKey, "----------", dataType)
                App.SaveSettingByKey(appBuildKey, "YYYY-MM-DD", dataType)
            End If
        Catch ex As Exception
            ' An exception during the save loop returns False without the placeholders. Some keys
            ' may then hold new values and others old ones.
            log.Error(ex)
        End Try
    End Function
#End Region

#End Region

End Class
