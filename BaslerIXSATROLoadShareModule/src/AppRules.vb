' Runs device-specific checks before a firmware upload and before settings are read or written.
' PreFirmwareUploadRules stores the upload arguments in _tempFmArgs and passes ReadFmArgData as a
' delegate to ReadLSMAppVersion, so the application version key is read over the upload's own
' connection. The upload is refused only when that version's major part differs from the file's.
' _tempFmArgs is cleared after each check, so ReadFmArgData has a connection only while
' PreFirmwareUploadRules runs. PreAccessSettingsRules chains the CC checks, an update step and
' device-info reads, and keeps a failure once it occurs.
Imports Basler.DeviceLibrary
Imports System.ComponentModel
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.Communications
Imports Basler.TracerX
Imports Basler.IXSATRO.MainLibrary.Utilities
Imports Basler.Utilities
Imports Basler.IXSATRO.ScreenLibrary


Public Class AppRules

    Inherits BaseRules

#Region "Class Level Variable Declarations"
    Private ReadOnly log As Logger = Logger.GetLogger("Basler.IXSATRO.LoadShareModule.AppRules")

#End Region

#Region "Private Declarations"

    ''' <summary>
    ''' Set only for the span of PreFirmwareUploadRules. ReadFmArgData dereferences it, so a call at
    ''' any other time throws inside its Try and returns Nothing.
    ''' </summary>
    Private _tempFmArgs As IFirmwareManagerEventArgs2

#End Region

    ''' <summary>
    ''' Returns True to let the upload go on. An unreadable version does not block it; a readable
    ''' one blocks it when the major parts differ. For example, a device at 2.x with a 3.x file
    ''' shows the error and returns False. Any exception also returns False.
    ''' </summary>
    Public Overrides Function PreFirmwareUploadRules(ByVal fmArgs As IFirmwareManagerEventArgs2, ByVal owner As System.Windows.Forms.ContainerControl) As Boolean
        Dim continueUpload As Boolean = True
        Try
            _tempFmArgs = fmArgs

            Dim devVersion As VersionUtils.BaslerVersion = Nothing
            ' On False the version check is skipped and continueUpload stays True.
            If ReadLSMAppVersion(AddressOf ReadFmArgData, devVersion) Then

                If devVersion.Major <> fmArgs.File.Version.Major Then
                    ' The message shows the file's full version but only the device's major
                    ' number.
                    Dim msg As String = String.Format(MLString.ml_string(2098, "The selected LSM version '{0}' firmware can not be uploaded to a LSM with version '{1}' hardware.  Please select LSM firmware with a version that starts with a '{1}' for this hardware."), fmArgs.File.Version.ToString, devVersion.Major)
                    CustomMessageBoxController.ShowMessage(owner, msg, "", MLString.ml_string(2099, "LSM Firmware Error"), MessageBoxButtons.OK, MessageBoxIcon.Error, False, True)

                    continueUpload = False
                End If

            End If

        Catch ex As Exception
            log.Error(ex)
            continueUpload = False
        End Try

        ' Reached on every path, because the Catch does not rethrow.
        _tempFmArgs = Nothing

        Return continueUpload
    End Function

    ''' <summary>
    ''' Shared reader signature, so ReadLSMAppVersion does not depend on where the keys are read
    ''' from.
    ''' </summary>
    Private Delegate Function ReadDataFromDeviceDelegate(ByVal keys As ArrayList, ByVal description As String) As SendDataEventArgs.DeviceData()
    ''' <summary>
    ''' Reads each key in turn through the upload connection with a timeout of 5000. The data type
    ''' from App.GetSettingDataType is passed to the read and stored with the value.
    ''' </summary>
    Private Function ReadFmArgData(ByVal keys As ArrayList, description As String) As SendDataEventArgs.DeviceData()

        ' There is one entry per key, in key order. If a read throws, Nothing is returned.
        Dim deviceData(keys.Count - 1) As SendDataEventArgs.DeviceData
        Dim i As Integer
        Try
            i = 0
            For Each key As String In keys

                Dim data As String = String.Empty
                Dim intDataType As DeviceDataType = App.GetSettingDataType(key)
                _tempFmArgs.ConnectMethods.RequestReadKey(key, data, intDataType, 5000)
                Dim ddata As New SendDataEventArgs.DeviceData(data, key, intDataType)
                deviceData(i) = ddata
                i = i + 1
            Next


        Catch ex As Exception
            log.Error(ex)
            ' One failed key discards the entries already read, so callers get either every value
            ' or Nothing.
            deviceData = Nothing
        End Try
        Return deviceData
    End Function

    ''' <summary>
    ''' Asks for one key only, so a successful read gives a one-element array and index 0 is the
    ''' version. version is assigned only on success; on False the caller's variable keeps its
    ''' previous value, which is Nothing in PreFirmwareUploadRules.
    ''' </summary>
    Private Function ReadLSMAppVersion(ByVal readDataDelegate As ReadDataFromDeviceDelegate, ByRef version As VersionUtils.BaslerVersion) As Boolean
        Dim success As Boolean = True

        Try
            Dim keys As New ArrayList()
            keys.Add(AppCommonKeys.AppVersionKey)

            Dim deviceData() As SendDataEventArgs.DeviceData = readDataDelegate(keys, MLString.ml_string(2100, "Reading Load Share Module DeviceInfo"))

            If deviceData IsNot Nothing Then
                ' If this string cannot be turned into a version, the exception is caught and the
                ' method returns False.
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

    ''' <summary>
    ''' Sets success through ByRef. CheckCCField runs first, then the update step for plain reads,
    ''' then the device-info read and save. Device info is read on every RequestRead, even during a
    ''' compare. For other access types it is read only when isSettingsCompare is False.
    ''' </summary>
    Public Overrides Sub PreAccessSettingsRules(ByVal status As WaitView, ByVal accessType As Basler.DeviceLibrary.ISecurity.AccessType, ByRef success As Boolean, ByVal isSettingsCompare As Boolean, ByVal enableLogicAccess As Boolean, Optional ByVal settingsCollection As DataLibrary.SettingsCollection = Nothing)
        success = True
        Try
            success = CheckCCField(accessType, status, False, True, isSettingsCompare, settingsCollection) ' Com port tests, options checks and CC version and CC style checks

            If Not isSettingsCompare AndAlso accessType = ISecurity.AccessType.RequestRead Then
                ' Receives the CC result, and its return replaces success.
                success = UpdateToLatestVersion(success, enableLogicAccess)  ' must come after the CC check
            End If

            If success Then ' Now read device info data if the device info group is not up to date on the PC
                ' Always read device info on Write Settings, Compare Settings, and Firmware upload
                If accessType = ISecurity.AccessType.RequestRead Then
                    ' AndAlso skips SaveDeviceInfo when the read fails.
                    success = success AndAlso App.ServiceManager.ReadDeviceInfo()
                    success = success AndAlso SaveDeviceInfo(False)
                Else
                    If Not isSettingsCompare Then
                        success = success AndAlso App.ServiceManager.ReadDeviceInfo()
                        success = success AndAlso SaveDeviceInfo(False)
                    End If
                End If

            End If


        Catch ex As Exception
            log.Error(ex) : success = False
        End Try

    End Sub

    ''' <summary>
    ''' Ignores displayUploadsMessage, always calls the base with False and returns OK.
    ''' </summary>
    Public Overrides Function AppCCVerChangedRules(Optional ByVal displayUploadsMessage As Boolean = False) As DialogResult

        MyBase.AppCCVerChangedRules(False)
        Return DialogResult.OK

    End Function

    ''' <summary>
    ''' This override and the two below ignore their arguments and return fixed values: 0, False and
    ''' True.
    ''' </summary>
    Public Overrides Function GetCompatibleLogicCCValue(ByVal activeCCVersion As Integer) As Integer
        Return 0
    End Function

    Protected Overrides Function CheckStyleNumber(status As Utilities.WaitView, logicUploadOnlyChecks As Boolean) As Boolean
        Return False
    End Function

    Protected Overrides Function UpdateStyleNumber(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Calculated) As Boolean
        Return True
    End Function
End Class
