Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.MainShellLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.DeviceLibrary
Imports Basler.TracerX
Imports Basler.Utilities
Imports System.IO.Ports

''' <summary>This class represents the rules for the DECS-150 application.</summary>
Public Class AppRules : Inherits BaseRules

    Private _plugin As IDECS_150
    ''' <summary>
    ''' Holds the upload's event args only while PreFirmwareUploadRules runs.
    ''' </summary>
    Private _tempFmArgs As Basler.DeviceLibrary.IFirmwareManagerEventArgs2
    Private _versionRules As AppVersionRules = Nothing
    ''' <summary>
    ''' Application major version from the last passing firmware version check, -1 until one
    ''' passes.
    ''' </summary>
    Private _uploadVersion As Int32 = -1
    ''' <summary>
    ''' Assigned only in ApplicationOptionCheck. PreAccessSettingsRules and
    ''' PreFirmwareUploadRules read it and rely on that having run first.
    ''' </summary>
    Private _app As Domain
    ''' <summary>
    ''' USB plug-and-play setting from before a firmware upload, put back in
    ''' PostFirmwareUploadRules.
    ''' </summary>
    Private _disablePNPDiscover As Boolean = False
#Region " Class ReadDataFromDeviceDelegate "

    ''' <summary>
    ''' Lets ReadDECS150AppVerNum take its reader as a parameter. During a firmware upload it is
    ''' ReadFmArgData.
    ''' </summary>
    Private Delegate Function ReadDataFromDeviceDelegate(ByVal keys As ArrayList, ByVal description As String) As SendDataEventArgs.DeviceData()

#End Region
    Private ReadOnly log As Logger = Logger.GetLogger("Basler.IXSATRO.DECS-150.AppRules")

#Region " class RMDeviceInfoSettings "

    Private Structure RMDeviceInfoSettings

        Public AppVersionKey As String
        Public BootVersionKey As String
        Public AppBuildKey As String
        Public SerialNumKey As String
        Public AppPartNumKey As String
        Public ModelNumKey As String
        Public DeviceInfoDescription As String
        Public CommFailBit As Integer
        Public EnabledKey As String
        Public EnabledDescription As String
        Public Name As String
        Public IncludedCCVersion As Integer

        ''' <summary>Creates an instance of the structure with the specified values.</summary>
        Public Sub New(ByVal appVersionKey As String, ByVal bootVersionKey As String, ByVal appBuildKey As String, ByVal serialNumKey As String, ByVal appPartNumKey As String, ByVal modelNumKey As String, ByVal deviceInfoDescription As String, _
                       ByVal commFailBit As Integer, ByVal enabledKey As String, ByVal enabledDescription As String, ByVal name As String, ByVal includedCCVersion As Integer)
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

#End Region

    ''' <summary>This method is called when the application is first loaded.</summary>
    ''' <param name="app">The application this instance is a part of.</param>
    Public Overrides Sub Initialize(ByVal app As MainLibrary.IApplication)
        MyBase.Initialize(app)
        ' CType throws if app does not implement IDECS_150.
        _plugin = CType(app, IDECS_150)
        _app = CType(app, Domain)
        _versionRules = New AppVersionRules(app)
    End Sub

    ''' <summary>
    ''' This is called before settings are accessed (read from or wrote to the device)
    ''' if setting the accessType to write, then any settings modified governed by change control
    ''' these settings will be saved to a new version
    ''' </summary>
    ''' <param name="status">The form that register with the status bar.</param>
    ''' <param name="accessType">AccessType determines if we are doing a Read or Write.</param>
    ''' <param name="success">Return True if successful, otherwise False.</param>
    ''' <param name="isSettingsCompare"></param>
    ''' <param name="enableLogicAccess"></param>
    ''' <param name="settingsCollection"></param>
    ''' <remarks></remarks>
    Public Overrides Sub PreAccessSettingsRules(ByVal status As WaitView, ByVal accessType As DeviceLibrary.ISecurity.AccessType, ByRef success As Boolean, ByVal isSettingsCompare As Boolean, ByVal enableLogicAccess As Boolean, Optional ByVal settingsCollection As SettingsCollection = Nothing)
        success = True

        Try
            Dim dataType As DeviceCCData
            Dim styleNumber As String = String.Empty


            'first get the ccData types for the device data
            'if we are doing a settings compare then we will set the cc values to the values already in the settings collection
            success = MyBase.CheckCCField(accessType, status, isSettingsCompare:=isSettingsCompare, settingsCollection:=settingsCollection)

            If isSettingsCompare Then
                ' A settings compare takes the CC version from the compared file's
                ' "AppVersionList", so settingsCollection must be given. Nothing throws, and
                ' the handler returns False.
                dataType = New DeviceCCData(CInt(settingsCollection("AppVersionList").Data))
            Else
                If accessType = ISecurity.AccessType.Write Then
                    ' On writes the settings are moved to the latest version before the PLC
                    ' code CC check, and the CC field result is passed in.
                    success = Me.UpdateToLatestVersion(success, enableLogicAccess)
                End If

                ' AndAlso skips the PLC check once an earlier step has failed.
                success = success AndAlso MyBase.CheckPLCCodeCCValues(accessType, status)

                'make a copy of the active cc values
                dataType = MyBase.App.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.DeviceData)
            End If

            If success Then
                'some style number checks and updates are done for reads or writes, and later on for settings compare file accesses only
                If accessType = ISecurity.AccessType.Write Then
                    'if device has fewer/greater style settings - can cause problem with length in commands being sent
                    success = Me.CheckStyleNumber(status, False)

                    'read the device info
                    success = success AndAlso MyBase.App.ServiceManager.ReadDeviceInfo()

                    'save the device info
                    success = success AndAlso SaveDeviceInfo(SettingsCollection.SettingCollectionTypeEnum.DeviceData)

                    'save data to settings collection
                    success = success AndAlso RequestExtraDeviceInfo(SettingsCollection.SettingCollectionTypeEnum.DeviceData)

                    ' This style number and dataType decide how the alarm grids below are
                    ' built.
                    styleNumber = MyBase.App.StyleNumber(SettingsCollection.SettingCollectionTypeEnum.DeviceData)
                ElseIf Not isSettingsCompare Then
                    ' On reads the style number comes from the device first. Device info is
                    ' then saved to both the device data and device file collections so the
                    ' two match.
                    success = Me.UpdateStyleNumber(SettingsCollection.SettingCollectionTypeEnum.DeviceData)

                    'read the device info
                    success = success AndAlso MyBase.App.ServiceManager.ReadDeviceInfo()

                    'save data to settings collection
                    success = success AndAlso SaveDeviceInfo(SettingsCollection.SettingCollectionTypeEnum.DeviceData)
                    success = success AndAlso SaveDeviceInfo(SettingsCollection.SettingCollectionTypeEnum.DeviceFile)
                    success = success AndAlso RequestExtraDeviceInfo(SettingsCollection.SettingCollectionTypeEnum.DeviceData)
                    success = success AndAlso RequestExtraDeviceInfo(SettingsCollection.SettingCollectionTypeEnum.DeviceFile)

                    styleNumber = MyBase.App.StyleNumber(SettingsCollection.SettingCollectionTypeEnum.DeviceData)

                    'This is a new rule where if the model does not read usb power only
                    'but it is configured for this, don't let it load it files
                    _app.UsbPowerMode = Me.ReadUsbPowerOnlyKey()

                Else
                    'settings file compare
                    'read the style number from device
                    success = MyBase.ReadStyleNumber(styleNumber)
                    ' On a compare a failed read adds no style number and fails the access.
                    If success Then
                        settingsCollection.Add("StyleNumber.StyleNumber", styleNumber)
                    End If
                End If


            End If

            'create the grid collections for alarms
            If success Then
                ' DirectCast throws if App does not implement IAlarmListApp, and the handler
                ' then returns False.
                Dim alarmApp As IAlarmListApp = DirectCast(MyBase.App, IAlarmListApp)
                alarmApp.AlarmRules.SetupGridCollection(styleNumber, dataType)
                success = success AndAlso alarmApp.AlarmRules.AccessGridSettings(status, accessType, MLString.ml_string(159, "Alarms"), settingsCollection)
            End If

            'update soe log masks - check devices SOE log masks and make sure if they need CC or Hide Setting (Also if writing to device only)
            If accessType = ISecurity.AccessType.Write Then
                ' Runs on writes only, and is skipped once success is False.
                success = success AndAlso CheckUpdateSOELogMask(MyBase.App.Dac.SettingsFileData.Settings, ICustomAppRules.UpdateSOEMaskMode.HideAndCCMode)
            End If

        Catch ex As Exception
            log.Error(ex)
            success = False
        End Try
    End Sub

    ''' <summary>
    ''' This is called before logic is accessed (read from or wrote to the device)
    ''' if setting the accessType to write, then any settings modified governed by change control
    ''' these settings will be saved to a new version 
    ''' </summary>
    ''' <param name="status">The form that register with the status bar.</param>
    ''' <param name="accessType">AccessType determines if we are doing a Read or Write.</param>
    ''' <param name="success">Return True if successful, otherwise False.</param>
    ''' <param name="isSettingsCompare"></param>
    ''' <remarks></remarks>
    Public Overrides Sub PreAccessLogicRules(ByVal status As WaitView, ByVal accessType As DeviceLibrary.ISecurity.AccessType, ByRef success As Boolean, ByVal isSettingsCompare As Boolean)
        MyBase.PreAccessLogicRules(status, accessType, success, isSettingsCompare)

        ' On a settings compare the base result is kept. Otherwise it is replaced by the CC
        ' field check below.
        If isSettingsCompare = False Then
            'first get the settings cc version in the app
            success = MyBase.CheckCCField(accessType, status)

            success = success AndAlso MyBase.CheckPLCCodeCCValues(accessType, status)
        End If

        ' Style numbers are checked only on writes, after the CC checks pass.
        If success AndAlso accessType = ISecurity.AccessType.Write Then
            'need to check the style numbers if not a settings compare
            'if device has fewer/greater style settings - can cause problem with length in commands being sent                    
            success = Me.CheckStyleNumber(status, True)
        End If
    End Sub

    ''' <summary>
    ''' This is called after settings are accessed (read from or wrote to the device)
    ''' </summary>
    ''' <param name="status">The form that register with the status bar.</param>
    ''' <param name="accessType">AccessType determines if we are doing a Read or Write.</param>
    ''' <param name="success">Return True if successful, otherwise False.</param>
    ''' <param name="isSettingsCompare"></param>
    Public Overrides Sub PostAccessSettingsRules(ByVal status As WaitView, ByVal accessType As DeviceLibrary.ISecurity.AccessType, ByRef success As Boolean, ByVal isSettingsCompare As Boolean)
        success = True
        Try
            'get the right info with current screen cc values after write
            'We don't read device info here because this method is called multiple times and is not very fast.
            'We will read it only in PreConnectionOnlyRules.
            If accessType = ISecurity.AccessType.Write Then
                success = RequestExtraDeviceInfo(SettingsCollection.SettingCollectionTypeEnum.DeviceData)
            End If

            'update setting masks in memory - may seem redundant to do this twice, but there is not a way to check the SaveSettingMask position if flag not set in file
            ' and also need to do this before we save device settings on writes
            CheckUpdateSOELogMask(MyBase.App.Dac.SettingsFileData.Settings, ICustomAppRules.UpdateSOEMaskMode.JustSOECCOptions)

            'add a check for commas in string data
            If accessType = ISecurity.AccessType.Read AndAlso isSettingsCompare = False Then
                'look for commas in string data - remove them and warn
                Dim errorList As New List(Of String)

                ' Runs only on reads that are not settings compares. Every setting reported in
                ' errorList is listed in one message.
                MyBase.App.Dac.SettingsFileData.Settings.ProcessSpecialOperations(errorList, MyBase.App.DatabaseFileNamenPath)

                If errorList.Count > 0 Then
                    CustomMessageBoxController.ShowMessage(MLString.ml_string(7996, "The following settings had commas removed from them."), String.Join(ControlChars.NewLine, errorList.ToArray()), MLString.ml_string(7997, "Settings Changed"), MessageBoxButtons.OK, MessageBoxIcon.Information, False, True)
                End If
            End If
        Catch ex As Exception
            log.Error(ex)
            success = False
        End Try
    End Sub

    ''' <summary>
    ''' This is called after a successful device connection and power-up messages have been cleared.
    ''' </summary>
    ''' <returns>True if no problems occurred, False otherwise.</returns>
    ''' <remarks></remarks>
    Public Overrides Function PreConnectionOnlyRules(ByVal owner As System.Windows.Forms.ContainerControl) As Boolean
        ' Each step runs only if the previous one returned True. Device info is read before it
        ' is saved to the DeviceFile collection.
        Return MyBase.PreConnectionOnlyRules(owner) AndAlso MyBase.App.ServiceManager.ReadDeviceInfo AndAlso
            MyBase.App.CustomAppRules.SaveDeviceInfo(SettingsCollection.SettingCollectionTypeEnum.DeviceFile) AndAlso MyBase.App.CustomAppRules.RequestExtraDeviceInfo(SettingsCollection.SettingCollectionTypeEnum.DeviceFile)
    End Function

#Region " Version Update Methods "

    ''' <summary>
    ''' This method performs device specific CC rules such as removing settings ignored by older versions.
    ''' </summary>
    ''' <param name="displayUploadsMessage">If true, the message confirming updates to settings will be displayed. If false to possible upgrade/downgrade settings update message will be displayed.</param>
    ''' <remarks>This method is called when the Actve CC version number is changed by the user.</remarks>
    Public Overrides Function AppCCVerChangedRules(Optional ByVal displayUploadsMessage As Boolean = False) As DialogResult
        ' _versionRules is created in Initialize, so this needs Initialize to have run.
        Dim result As DialogResult = _versionRules.DoCCChangedRules(displayUploadsMessage)

        ' The base always gets False. The dialog result returned is the one from the version
        ' rules.
        MyBase.AppCCVerChangedRules(False)
        Return result
    End Function

    ''' <summary>
    ''' This method finds the most appropriate complimentary logic CCValue to the active App CCValue.
    ''' </summary>
    ''' <param name="activeCCVersion">The app CC Version being used.</param>
    ''' <returns>Returns an interger value for the logic cc value (254, 10, etc).</returns>
    ''' <remarks></remarks>
    Public Overrides Function GetCompatibleLogicVersion(ByVal activeCCVersion As Integer) As Integer
        Return _versionRules.GetCompatibleLogicCCValue(activeCCVersion)
    End Function

#End Region

#Region " Connect Only Rules"

    ''' <summary>
    ''' This method retrieves additional information from the device after making a connection or changeing the CC version.
    ''' </summary>
    ''' <param name="dataType">Specifies the data type being polled.</param>
    ''' <returns>True if successful, otherwise False.</returns>
    ''' <remarks></remarks>
    Public Overrides Function RequestExtraDeviceInfo(ByVal dataType As SettingsCollection.SettingCollectionTypeEnum) As Boolean
        ' There is no extra device info. Returning True lets the AndAlso chains that call this
        ' continue.
        Return True
    End Function

#End Region

#Region " Device Specific Firmware Rules "

    ''' <summary>This method creates the firmware package upload based on the target device type.</summary>
    ''' <param name="packageVersion">The firmware package file version.</param>
    ''' <param name="file">The firmware package file to create.</param>
    ''' <returns>True on Success. false on an error.</returns>
    ''' <remarks></remarks>
    Public Overrides Function InitializePackageFile(ByVal packageVersion As VersionUtils.BaslerVersion, ByRef file As BasePackageController2.PackageFile, _
                                                    Optional ByRef coldFireGenIFirmwareType As IDeviceData.ColdFireGenIFirmwareTypes = IDeviceData.ColdFireGenIFirmwareTypes.Enet) As Boolean
        ' Set the firmware type based on the firmware package version, Older class things have a Major version of 1. 
        If packageVersion.Major = 1 Then
            ' Package major version 1 selects GenIAppV01Y97, and any other major, such as 2,
            ' selects GenIAppMultiprocessor. The ByRef argument changes for the caller too.
            coldFireGenIFirmwareType = IDeviceData.ColdFireGenIFirmwareTypes.GenIAppV01Y97
        Else
            coldFireGenIFirmwareType = IDeviceData.ColdFireGenIFirmwareTypes.GenIAppMultiprocessor
        End If

        Return MyBase.InitializePackageFile(packageVersion, file, coldFireGenIFirmwareType)
    End Function

    Public Delegate Function PreFirmwareUploadRulesDelegate(ByVal fmArgs As IFirmwareManagerEventArgs2, ByVal owner As System.Windows.Forms.ContainerControl) As Boolean

#Region " Firmware Upload Methods for UploadFirmware "


    ''' <summary>
    ''' This method is called before the firmware upload is started (For UploadFirmware events only)
    ''' </summary>
    ''' <param name="fmArgs">The firmware manager event args holding useful information.</param>
    ''' <param name="owner">The container owner of waitviews</param>
    ''' <returns>True if the firmware may be uploaded to the device, otherwise false.</returns>
    ''' <remarks>This method checks that the firmware version and model match the device.</remarks>
    Public Overrides Function PreFirmwareUploadRules(ByVal fmArgs As IFirmwareManagerEventArgs2, ByVal owner As System.Windows.Forms.ContainerControl) As Boolean

        ' The message boxes below use owner, so a call from another thread is re-run on the
        ' owner's thread and its result returned.
        If owner.InvokeRequired Then
            Return CBool(owner.Invoke(New PreFirmwareUploadRulesDelegate(AddressOf PreFirmwareUploadRules), fmArgs, owner))
        End If

        Dim success As Boolean = True

        Try

            ' The previous USB plug-and-play setting is kept so PostFirmwareUploadRules can
            ' restore it. Events stay disabled from here until then, for every file ID, not
            ' only "UploadFirmware".
            Me._disablePNPDiscover = fmArgs.Connection.DisableUSBPNPEvents
            fmArgs.Connection.DisableUSBPNPEvents = True

            ' ReadFmArgData and the bootloader helpers reach the connection through this
            ' field, so it must be set before they run. It is cleared after the Try on success
            ' and failure alike.
            Me._tempFmArgs = fmArgs

            ' Only the "UploadFirmware" file is checked. Any other ID falls through with
            ' success still True.
            Select Case Me._tempFmArgs.File.ID

                Case "UploadFirmware"

                    Dim info As BasePackageController2.PackageMetadata = fmArgs.MetaData

                    'Get the Application version, if the application can be accessed
                    Dim appVer As VersionUtils.BaslerVersion = Nothing
                    If Me.ReadDECS150AppVerNum(New ReadDataFromDeviceDelegate(AddressOf Me.ReadFmArgData), appVer) Then
                        ' The running application's major version must equal the file's. For
                        ' example, a device at 2.03 rejects a 1.05 file but accepts a 2.10
                        ' file.
                        If appVer.Major <> fmArgs.File.Version.Major Then
                            Dim message As String = String.Format(MLString.ml_string(8090, "The selected DECS-150 firmware version '{0}' can not be uploaded to a DECS-150 with version '{1}' hardware.  Please select DECS-150 firmware with a version that starts with a '{1}' for this hardware."), fmArgs.File.Version.ToString, appVer.Major)
                            CustomMessageBoxController.ShowMessage(owner, message, String.Empty, MLString.ml_string(8091, "DECS-150 Firmware Error"), MessageBoxButtons.OK, MessageBoxIcon.Error, False, True)
                            success = False
                        Else
                            ' Set only when the check passes. Otherwise it keeps its previous
                            ' value, -1 at first.
                            Me._uploadVersion = appVer.Major
                        End If

                    Else
                        ' Check to see if the bootloader is running
                        If Me.CheckInBootloader Then
                            ' If bootloanding, read bootloader version
                            Dim version As String = ""
                            Dim is_boot As Boolean = False
                            ' The Boolean result is not checked. If every try fails, version
                            ' keeps its default and is_boot stays False.
                            Me.GetLoaderVersion(version, is_boot)

                            ' Only the first character of the loader version text is compared,
                            ' as text, with the file's major number. With the default
                            ' "1.00.00.00.01" the device counts as major 1.
                            If (version.Substring(0, 1)) <> fmArgs.File.Version.Major.ToString Then
                                Dim message As String = String.Format(MLString.ml_string(8090, "The selected DECS-150 firmware version '{0}' can not be uploaded to a DECS-150 with version '{1}' hardware.  Please select DECS-150 firmware with a version that starts with a '{1}' for this hardware."), fmArgs.File.Version.ToString, version.Substring(0, 1))
                                CustomMessageBoxController.ShowMessage(owner, message, String.Empty, MLString.ml_string(8091, "DECS-150 Firmware Error"), MessageBoxButtons.OK, MessageBoxIcon.Error, False, True)
                                success = False
                            End If
                            ' Set whether or not the majors matched.
                            fmArgs.InitialDeviceVersion = New VersionUtils.BaslerVersion(version)
                        Else
                            ' If bootloader can not be read, get out.  Message will be displayed by above functions.
                            success = False
                        End If

                    End If

                    If success = True Then

                        'Check Style Number
                        Dim styleNumber As String = String.Empty
                        ' If the style number cannot be read, the model check is skipped and
                        ' success stays True.
                        If Me.ReadStyleNumber(styleNumber) Then

                            'Separate the style number from rest
                            Dim stylePartArray = styleNumber.Split("-".ToCharArray())

                            'Combines the first two parts of style number
                            Dim styleNumberDevicePart = stylePartArray(0) & "-" & stylePartArray(1)

                            ' Read the Firmware file Device String
                            Dim fileStyle As String = fmArgs.File.Text.Split(New Char() {})(0) 'splits text based on white space

                            ' If they do not have the same style number, let user know and not let this continue
                            If fileStyle <> styleNumberDevicePart Then
                                CustomMessageBoxController.ShowMessage(owner, String.Format(MLString.ml_string(4964, "The selected '{0}' firmware can not be uploaded to a '{1}'.  Please select firmware for a '{1}' to upload to this device."), fileStyle, styleNumberDevicePart),
                                                                       String.Empty, MLString.ml_string(4965, "Device Model Error"), MessageBoxButtons.OK, MessageBoxIcon.Error, False, True)
                                success = False
                            End If
                        End If

                    End If

                    'Set that a reconnect can happen (only if required)
                    _app.ServiceManager.UserRequestReconnect = False

            End Select

        Catch ex As Exception
            log.Error(ex)
            success = False
        End Try

        Me._tempFmArgs = Nothing

        Return success
    End Function

    ''' <summary>This method returns the device specific FirmwareColdFireGenI Object.</summary>
    ''' <returns>The device specific FirmwareColdFireGenI Object.</returns>
    ''' <remarks>In this class it also creates the Applicable Firmware Update Controller Class.</remarks>
    Public Overrides Function GetFirmwareUploadController() As DeviceLibrary.FirmwareColdFireGenI
        Return New FirmwareUploadController()
    End Function

    ''' <summary>
    ''' This method is called after the firmware upload is completed
    ''' </summary>
    ''' <param name="manager">The firmware manager that fired this event.</param>
    ''' <param name="fmArgs">The firmware manager event args holding useful information.</param>
    ''' <param name="uploadWasSuccessful">Whether or not the upload was successful.</param>
    ''' <returns>True if there were no errors, otherwise false.</returns>
    ''' <remarks>Remember to check the transfer setting before acting as entire base rules method is called for all children FwController methods.</remarks>
    Public Overrides Function PostFirmwareUploadRules(ByVal manager As DeviceLibrary.FirmwareManager2, ByVal fmArgs As Basler.DeviceLibrary.IFirmwareManagerEventArgs2, ByVal uploadWasSuccessful As Boolean) As Boolean

        ' Restores the setting saved in PreFirmwareUploadRules, whether or not the upload
        ' succeeded.
        fmArgs.Connection.DisableUSBPNPEvents = Me._disablePNPDiscover
        Return MyBase.PostFirmwareUploadRules(manager, fmArgs, uploadWasSuccessful)

    End Function

#End Region

#End Region

#Region " Accessing Device/Settings/Device Methods "


    ''' <summary>
    ''' This method checks the currently selected settings style number against the device style number
    ''' for any differences before uploading to the device.
    ''' </summary>
    ''' <returns>True if successful, false otherwise.</returns>
    ''' <remarks>Note: Each DECS class needs to implement this method</remarks>
    Protected Overrides Function CheckStyleNumber(ByVal status As WaitView, ByVal logicUploadOnlyChecks As Boolean) As Boolean
        Dim success As Boolean = True

        Try
            Dim value As String = String.Empty

            If Me.ReadStyleNumber(value) Then
                ' Equal style numbers leave everything unchanged and return True.
                If value <> MyBase.App.StyleNumber(SettingsCollection.SettingCollectionTypeEnum.DeviceData) Then
                    Dim deviceStyleNum As New List(Of String)

                    If deviceStyleNum.Count > 0 Then
                        'abort write operation
                        success = False

                        Dim message1 As String = MLString.ml_string(4966, "Upload has been aborted.")
                        Dim message2 As String = MLString.ml_string(4930, "The following style code settings do not match those of the device.")
                        Dim title As String = MLString.ml_string(4967, "Style Number Error")

                        Dim changedSettings As New System.Text.StringBuilder

                        For Each setting As String In deviceStyleNum
                            changedSettings.Append(setting & ControlChars.NewLine)
                        Next

                        Dim message As String = String.Join(ControlChars.NewLine, {message1, message2, ControlChars.NewLine, changedSettings.ToString})
                        CustomMessageBoxController.ShowMessage(status, message, String.Empty, title, MessageBoxButtons.OK, MessageBoxIcon.Warning, False, True)
                    Else
                        'current code does not trap difference in OperationDisabledByStyleXX that will occur when the application app ini file does not match the DECS family code
                        'need to update the style number so that this check does not occur again
                        'set app style code settings that are different 
                        '(also sets the OperationDisabledByStyleXX if the app ini file does not match the family code and there are no differences between the two
                        MyBase.App.StyleNumber(SettingsCollection.SettingCollectionTypeEnum.DeviceData) = value

                        'Saves updated Style Number
                        Me.UpdateStyleNumber(SettingsCollection.SettingCollectionTypeEnum.DeviceData)

                        'no problems with style numbers but updating style numbers to device values - but just tell use to resave file if want updated info saved to file
                        Dim message As String = MLString.ml_string(4968, "The style number was changed in the settings file to match the device.  Save the settings file again if you want a permanent record with this information included.")
                        Dim title As String = MLString.ml_string(4969, "Style Change")
                        ' When the warning is turned off, the message is queued in
                        ' SuppressedMessages instead of shown.
                        If MyBase.App.ShowStyleNumberWarning Then
                            CustomMessageBoxController.ShowMessage(status, message, String.Empty, title, MessageBoxButtons.OK, MessageBoxIcon.Information, False, True)
                        Else
                            MyBase.App.SuppressedMessages.AppendLine(message)
                        End If
                    End If
                End If

            Else
                ' A device style number that cannot be read fails the check.
                success = False
            End If
        Catch ex As Exception
            log.Error(ex)
            success = False
        End Try

        Return success
    End Function

    ''' <summary>
    ''' Parts above 9 compare one option character in the third dash segment at index part - 10,
    ''' so part 10 is index 0 and part 12 is index 2. Other parts compare the whole second
    ''' segment. Style numbers too short for this throw, are logged, and add nothing to list.
    ''' </summary>
    Private Sub CheckStyleNumberPart(ByVal list As List(Of String), ByVal deviceStyleNum As String, ByVal part As IDECS_150.StyleNumberPart, ByVal partDescription As String)
        Dim fileParts() As String = MyBase.App.StyleNumber(SettingsCollection.SettingCollectionTypeEnum.DeviceData).Split(New Char() {"-"c})
        Dim deviceParts() As String = deviceStyleNum.Split(New Char() {"-"c})

        Try
            'if part is greater than 9 then updating an option digit else 
            If part > 9 Then
                'part ten will be at index 0, after the "-"
                Dim index As Integer = part - 9 - 1
                'options code
                If fileParts(2)(index) <> deviceParts(2)(index) Then
                    list.Add(partDescription)
                End If
            Else
                If fileParts(1) <> deviceParts(1) Then
                    list.Add(partDescription)
                End If
            End If
        Catch ex As Exception
            log.Error(ex)
        End Try
    End Sub

    ''' <summary>Updates the Style Number in the Settings Collection and resets the features per the settings file's ccData.</summary>
    ''' <returns>True if successful, false on error.</returns>
    ''' <remarks></remarks>
    Protected Overrides Function UpdateStyleNumber(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = Basler.IXSATRO.DataLibrary.SettingsCollection.SettingCollectionTypeEnum.SettingsData) As Boolean
        Dim success As Boolean = True

        Try
            'First read the Style Number from the device
            Dim styleNumber As String = String.Empty
            If Me.ReadStyleNumber(styleNumber) Then
                If dataType = Basler.IXSATRO.DataLibrary.SettingsCollection.SettingCollectionTypeEnum.DeviceFile Then
                    ' A DeviceFile update stores only the whole style number. The
                    ' per-character settings are written for DeviceData only.
                    MyBase.App.StyleNumber(SettingsCollection.SettingCollectionTypeEnum.DeviceFile) = styleNumber
                Else
                    'save the individual pieces of the style number to the settings file

                    For index As Integer = 0 To styleNumber.Length - 9 - 1
                        ' Every character from position 9 on is saved under
                        ' STYLE_NUMBER_NAMES(index). For example, a 14-character style number
                        ' saves characters 9 to 13 under names 0 to 4, so the name list needs
                        ' at least Length - 9 entries.
                        log.VerboseFormat("UpdateStyleNumber: {0} = {1}", Domain.STYLE_NUMBER_NAMES(index), styleNumber.Substring(9 + index, 1))
                        MyBase.App.SaveSetting(Domain.STYLE_NUMBER_NAMES(index), styleNumber.Substring(9 + index, 1))
                    Next

                    'Next Save the entire Style Number to the settings collection
                    MyBase.App.StyleNumber(Basler.IXSATRO.DataLibrary.SettingsCollection.SettingCollectionTypeEnum.DeviceData) = styleNumber
                    'Make the file's style number match the device's style number to prevent multiple warnings
                    MyBase.App.StyleNumber(Basler.IXSATRO.DataLibrary.SettingsCollection.SettingCollectionTypeEnum.DeviceFile) = styleNumber

                    'add in new ratio settings
                    MyBase.App.SaveSetting("GenCurrConfig.Ratio Secondary", styleNumber.Substring(9, 1))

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


#End Region

#Region " Overrides from DR4StandardRules "

    Public Overrides Function ApplicationOptionCheck(applicationStyle As String, ByVal applicationField As String) As Boolean

        _app = CType(MyBase.App, Domain)
        ' Fields without "*" are always allowed.
        If applicationField.Contains("*") Then
            ' "*P" is tested before "*A", so a field containing both follows the "*P" rule.
            If applicationField.Contains("*P") Then
                ' 38 = FirmwarePackageUploadCalibrations
                If _app.IsFunctionDisabledbyStyle(FunctionListEnum.FirmwarePackageUploadCalibrations, "", SettingsCollection.SettingCollectionTypeEnum.DeviceData) Then
                    Return False
                Else
                    Return True
                End If
            ElseIf applicationField.Contains("*A") Then
                ' 34 = PackageUploadApp
                If _app.IsFunctionDisabledbyStyle(FunctionListEnum.PackageUploadApp, "", SettingsCollection.SettingCollectionTypeEnum.DeviceData) Then
                    Return False
                Else
                    Return True
                End If
            Else
                Return MyBase.ApplicationOptionCheck(applicationStyle, applicationField)
            End If
        Else
            Return True
        End If

    End Function

#End Region

#Region " Private Methods "


    Private Function ReadFmArgData(ByVal keys As ArrayList, ByVal description As String) As SendDataEventArgs.DeviceData()

        ' One entry per key. An empty key list gives a zero-length array.
        Dim deviceDataArray(keys.Count - 1) As SendDataEventArgs.DeviceData

        Try


            Dim index As Integer = 0
            For Each key As String In keys

                Dim value As String = String.Empty
                Dim valueType As Basler.Utilities.DeviceDataType = MyBase.App.GetSettingDataType(key)
                ' Each key is read over the upload connection, not the normal data path. A key
                ' that RequestReadKey does not fill keeps an empty value.
                Me._tempFmArgs.ConnectMethods.RequestReadKey(key, value, valueType, 5000)

                Dim deviceData As New SendDataEventArgs.DeviceData(value, key, valueType)
                deviceDataArray(index) = deviceData
                index = index + 1
            Next


        Catch ex As Exception
            ' An exception stops the loop and Nothing is returned, so callers see a failed read.
            log.Error(ex)
            deviceDataArray = Nothing
        End Try

        Return deviceDataArray

    End Function

    Private Function ReadUsbPowerOnlyKey() As Boolean

        Dim UsbOnly As Boolean = False
        Dim keys As New ArrayList

        keys.Add("600191302")
        Dim deviceData As SendDataEventArgs.DeviceData() = MyBase.App.ReadDataFromDevice(keys, "Check for usb power only.")

        If deviceData IsNot Nothing AndAlso deviceData(0).Value <> String.Empty Then
            ' Only "1" means USB power only. Any other value, an empty value or no reply gives
            ' False.
            If deviceData(0).Value = "1" Then
                UsbOnly = True
            Else
                UsbOnly = False
            End If
        Else
            UsbOnly = False
        End If

        Return UsbOnly

    End Function

    Private Function ReadDECS150AppVerNum(ByVal readDataDelegate As ReadDataFromDeviceDelegate, ByRef version As VersionUtils.BaslerVersion) As Boolean
        Dim success As Boolean = True
        Try

            Dim keys As New ArrayList
            keys.Add(MyBase.App.CommonKeys.AppVersionInfo)

            Dim deviceData As SendDataEventArgs.DeviceData() = readDataDelegate.Invoke(keys, MLString.ml_string(4924, "Reading Application Version Number"))
            ' An empty reply fails without changing version. Any exception, including one from
            ' parsing, also returns False.
            If deviceData IsNot Nothing AndAlso deviceData(0).Value <> String.Empty Then
                version = New VersionUtils.BaslerVersion(deviceData(0).Value)
            Else
                success = False
            End If


        Catch ex As Exception
            log.Error(ex)
            success = False
        End Try

        Return success

    End Function

    Private Function CheckInBootloader() As Boolean

        Dim result As Boolean = False

        ' A connection that is not a Comm throws here, outside the Try, and reaches the
        ' caller's handler.
        Dim comm = CType(Me._tempFmArgs.Connection, Basler.IXSATRO.Communications.Comm)

        If comm IsNot Nothing Then
            If comm.IsOpen Then
                Try
                    'We use "?Hello\n" and if we get an echo in the response then we are running the boortloader.
                    ' "Hello\n" was chosen because it pads the incoming bytes since we shift in some garbage.

                    Dim response(("Hello" & ControlChars.Lf).Length - 1) As Byte
                    ' The 7-byte poll is answered by a 6-byte echo of "Hello" plus a line
                    ' feed, and the response buffer is sized to that.
                    Dim poll As Byte() = System.Text.Encoding.ASCII.GetBytes("?Hello" & ControlChars.Lf)
                    comm.Write(poll, 0, poll.Length)
                    ' Only one Read is made. Bytes it does not fill stay zero, so the text
                    ' cannot equal the echo.
                    comm.Read(response, 0, response.Length)

                    Dim str As String = System.Text.Encoding.ASCII.GetString(response)

                    If str.Length > 0 Then
                        If str = "Hello" & ControlChars.Lf Then
                            Me.log.Info("Echo Ok: Bootloader running")
                            result = True
                        Else
                            Me.log.InfoFormat("Echo Error: invalid reply - {0}", str)
                            result = False
                        End If
                    Else
                        Me.log.Info("Echo Error: Bootloader not running")
                        result = False
                    End If

                Catch ex As Exception
                    ' A read error counts as not running the bootloader.
                    result = False
                End Try
            End If
        End If

        Return result

    End Function

    Private Function GetLoaderVersion(ByRef version As String, ByRef is_boot As Boolean) As Boolean

        Dim len As Integer = 0
        Dim retries As Integer = 0
        Dim maxRetries As Integer = 4
        Dim ok As Boolean = False

        Dim comm = CType(Me._tempFmArgs.Connection, Basler.IXSATRO.Communications.Comm)

        ' Returned as is when no try succeeds.
        version = "1.00.00.00.01"
        is_boot = False

        If comm IsNot Nothing Then
            If comm.IsOpen Then
                ' Up to four tries, each sending "V".
                While (retries < maxRetries) And (Not ok)
                    Try
                        ' Ask the device for the version information
                        Dim data = System.Text.Encoding.ASCII.GetBytes("V")
                        comm.Write(data, 0, data.Length)

                        Dim sb As New System.Text.StringBuilder
                        Dim no_boot As Boolean = False

                        ' Reads one character at a time until the text holds a d.dd.dd.dd.dd
                        ' version, starts with "?", or a read returns nothing.
                        len = Me.DoLowLevelRead(5, 1000, data, 1)
                        While len > 0
                            sb.Append(System.Text.Encoding.ASCII.GetString(data, 0, 1))
                            If System.Text.RegularExpressions.Regex.IsMatch(sb.ToString, "\d\.\d\d\.\d\d\.\d\d\.\d\d") Then
                                Exit While
                            Else
                                ' A reply starting with "?" sets no_boot and leads to the echo
                                ' test below, which sets is_boot True when it passes.
                                If sb.ToString.StartsWith("?") Then
                                    no_boot = True
                                    Exit While
                                End If
                            End If
                            len = Me.DoLowLevelRead(5, 1000, data, 1)
                        End While

                        If no_boot Then
                            ' If we are polling and get an echo then we know that bootloader
                            ' is running. Note that the "-1" stops the Read from looking for
                            ' a new line character and taking just the echo, we send that ourselves
                            data = System.Text.Encoding.ASCII.GetBytes("?Hello" & ControlChars.Lf)
                            comm.Write(data, 0, data.Length)
                            ' Reads 6 bytes, the length of "Hello" plus a line feed, into the
                            ' 7-byte buffer.
                            len = Me.DoLowLevelRead(5, 1000, data, data.Length - 1)
                            If (data.Length > 0) AndAlso (System.Text.Encoding.ASCII.GetString(data, 0, len) = "Hello" & ControlChars.Lf) Then
                                ok = True
                                is_boot = True
                            End If
                        Else
                            ' 13 is the length of the d.dd.dd.dd.dd pattern. If 13 or more
                            ' characters arrived without a match, version becomes an empty
                            ' string.
                            If sb.Length >= 13 Then
                                version = System.Text.RegularExpressions.Regex.Match(sb.ToString(), "\d\.\d\d\.\d\d\.\d\d\.\d\d").Value
                                ' "BOOT" anywhere in the reply, in any case, marks it as
                                ' coming from the bootloader.
                                is_boot = sb.ToString().ToUpper().Contains("BOOT")
                                ok = True
                            End If
                        End If

                    Catch ex As Exception
                        ' If the device is active then this might not work.  Just do what we do for older devices.
                        Me.log.Error("Getting boot version failed trying again")
                        'next iteration (next loop Is same as a RETRY in VB6)
                    End Try
                    retries = retries + 1
                End While

                If Not ok Then
                    Me.log.Error("Retry count exceded for getting version")
                End If
            End If
        End If

        Return ok

    End Function

    Private Function DoLowLevelRead(ByVal ticks As Long, ByVal nloop As Integer, ByRef data() As Byte, ByVal len As Integer) As Integer

        Dim buf(0) As Byte
        Dim total As Integer

        Dim n As Integer = 0

        Dim comm = CType(Me._tempFmArgs.Connection, Basler.IXSATRO.Communications.Comm)

        ' data is not resized, so it must already hold len bytes. The first Read asks for one
        ' byte.
        total = comm.Read(data, 0, 1)
        If total >= 0 Then
            Dim stop1 As New TimeSpan(ticks)
            ' Up to nloop further reads fill the rest. For example, len 6 and nloop 1000 allow
            ' 1001 Read calls. A shorter reply returns the count received.
            While (total < len) And (n < nloop)
                total += comm.Read(data, total, len - total)
                n = n + 1
            End While
        Else
            ' -1 only when the first Read returns a negative count.
            total = -1
        End If

        Return total

    End Function

#End Region

End Class
