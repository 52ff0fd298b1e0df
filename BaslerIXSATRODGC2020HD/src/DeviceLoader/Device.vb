' Drives a firmware upload to one networked device in two phases. SendFileToDevice registers the
' device in the application's device directory and connects. In save-restore mode it first saves
' the device's settings to a temporary .bstx file, then sends the firmware and disconnects.
' WaitForCompletionAsync returns an unstarted task that counts WaitTime down and then always
' enqueues RestoreSettings on a shared queue. RestoreSettings later reconnects, uploads either the
' saved file or a configured settings file, deletes the temporary file and sets _app to Nothing.
' The methods share _settingsFileName and _errorOccurred, so they must run in that order, and an
' instance is not usable after RestoreSettings.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DGC_2020HD.DeviceLoader
Imports System.IO
Imports Basler.IXSATRO.DataLibrary
Imports Basler.TracerX
Imports Basler.DeviceLibrary
Imports Basler.IXSATRO.Communications

Namespace DeviceLoader
Friend Class Device
#Region "Fields"
    ''' <summary>
    ''' Domain created in the constructor; RestoreSettings sets it to Nothing on every exit, so
    ''' later calls that use it would fail.
    ''' </summary>
    Private _app As IApplication
    Private ReadOnly _deviceInfo As DeviceInfoCollection.DeviceInfo
    ''' <summary>
    ''' Set only when the countdown task throws; RestoreSettings then just reports the error and
    ''' skips reconnecting.
    ''' </summary>
    Private _errorOccurred As Boolean
    ''' <summary>
    ''' Temporary file written by SaveSettingsFile in the upload phase, then read and deleted by
    ''' RestoreSettings.
    ''' </summary>
    Private _settingsFileName As String
    Private ReadOnly log As Logger = Logger.GetLogger("Basler.IXSATRO.DGC_2020HD.DeviceLoader.Device")
#End Region

#Region "Constructor"
    Private Sub New()
        ' Default Constructor hidden
    End Sub

    ''' <summary>
    ''' Builds a fresh Domain with prompts and warnings switched off, so the unattended upload never
    ''' waits on the user.
    ''' </summary>
    Public Sub New(deviceInfo As DeviceInfoCollection.DeviceInfo)
        _deviceInfo = deviceInfo
        _app = New Domain
        _app.ProgramData.InTestMode = False
        _app.ShowInformationPrompts = False
        _app.ShowVersionChangePrompt = False
        _app.ShowStyleNumberWarning = False
        ' BaseStartup is reached through a CType to BaseDomain, which throws InvalidCastException
        ' unless Domain converts to BaseDomain.
        CType(_app, BaseDomain).BaseStartup(Nothing, False)
    End Sub
#End Region

#Region "Properties"
    ''' <summary>
    ''' Decides whether settings are saved from the device before the upload and what
    ''' RestoreSettings puts back afterwards.
    ''' </summary>
    Public Property SaveRestoreSettings As DeviceLoaderController.SaveRestoreSettingsOptions =
        DeviceLoaderController.SaveRestoreSettingsOptions.SaveRestoreFromDevice

    ''' <summary>
    ''' Must be set before SendFileToDevice or the countdown runs, because every status update goes
    ''' through it without a null check.
    ''' </summary>
    Public Property View As DeviceLoaderView

    ''' <summary>
    ''' Seconds to count down; the countdown decrements this property itself, so it ends at 0 and a
    ''' second countdown on the same instance does not wait.
    ''' </summary>
    Public Property WaitTime As Integer = 120
#End Region

#Region "Public Methods"
    ''' <summary>
    ''' Returns True only when the firmware was sent and, in save-restore mode, the settings file
    ''' was saved first; any exception is logged and the method returns False.
    ''' </summary>
    Public Function SendFileToDevice(fileName As String) As Boolean
        log.VerboseFormat("Upload task: {0}", _deviceInfo.Name)
        Dim result As Boolean
        Dim ipAddress = _deviceInfo.IPAddress.Split(CChar(":"))(0)
        Dim ipPort = _deviceInfo.IPAddress.Split(CChar(":"))(1)

        Try
            Dim dev As New DeviceDirectory() With {
                .Description = _app.ProgramData.DeviceName,
                .Model = _app.ProgramData.DeviceName,
                .DefaultConnectMethod = IConnection.ConnectionMethod.Network,
                .IPAddress = ipAddress, .IPPort = ipPort,
                .DownloadAfterInitConnect = SaveRestoreSettings = DeviceLoaderController.SaveRestoreSettingsOptions.SaveRestoreFromDevice}
            dev.DownloadAfterReconnect = dev.DownloadAfterInitConnect
            dev.HasAdvancedConnectProp = True
            dev.AutoReconnectEnable = False

            ' add device to the directory even if it is not online
            CType(_app, Domain).SetDeviceDirectory(dev)

            View.UpdateStatus(_deviceInfo.Guid, "Downloading Settings and Logic...")
            Try
                ' When the connection fails, result stays False.
                If CreateConnection(dev) Then
                    If SaveRestoreSettings = DeviceLoaderController.SaveRestoreSettingsOptions.SaveRestoreFromDevice Then
                        _settingsFileName = SaveSettingsFile()
                        ' The save counts as successful only if the returned path is non-blank and
                        ' the file exists afterwards.
                        result = Not String.IsNullOrWhiteSpace(_settingsFileName) AndAlso IO.File.Exists(_settingsFileName)
                    Else
                        result = True
                    End If
                    If result Then
                        View.UpdateStatus(_deviceInfo.Guid, "Sending Firmware ...")

                        Using apc = New HDPackageController(_app, BasePackageController2.PackageModes.Main)
                            result = apc.SendFirmware(fileName)
                        End Using

                        If Not result Then
                            View.UpdateStatus(_deviceInfo.Guid, "Error uploading firmware.  Cancelled.")
                        End If
                        Disconnect()
                    Else
                        View.UpdateStatus(_deviceInfo.Guid, "Error downloading settings from device. Cancelled.")
                        result = False
                    End If
                Else
                    View.UpdateStatus(_deviceInfo.Guid, "Failed connecting to device.  Cancelled.")
                End If
            Finally
                ' Runs on every path, including a failed connection or an exception while sending
                ' firmware, so the connection is never left open.
                Disconnect()
            End Try

        Catch ex As Exception
            log.Error(ex)
            View.UpdateStatus(_deviceInfo.Guid, "Error uploading firmware.  Cancelled.")
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Creates a task that counts down the wait time, one second per step, before enqueuing 
    ''' a delegate to the Restore Settings method
    ''' </summary>
    ''' <param name="queue">Delegates queue used to delay the call to the settings restore method.</param>
    Public Function WaitForCompletionAsync(
        queue As Concurrent.ConcurrentQueue(Of RestoreSettingsDelegate)) As Task
        ' The task is created but not started, so the caller must start it. Its Finally enqueues
        ' RestoreSettings even when the countdown throws; in that case _errorOccurred tells
        ' RestoreSettings to report the error only. With WaitTime 120, the status counts from
        ' "Waiting for complete 119 ..." down to "... 0 ..." over about 120 seconds.
        Return New Task(
            Sub()
                log.VerboseFormat("WaitForCompletion task: {0}", _deviceInfo.Name)
                Try
                    While WaitTime > 0
                        WaitTime -= 1
                        View.UpdateStatus(_deviceInfo.Guid, $"Waiting for complete {WaitTime} ...")
                        Threading.Thread.Sleep(1000)
                    End While
                    If SaveRestoreSettings <> DeviceLoaderController.SaveRestoreSettingsOptions.DoNotRestoreSettings Then
                        View.UpdateStatus(_deviceInfo.Guid, "Pending Restore Settings and Logic ...")
                    End If
                Catch ex As Exception
                    _errorOccurred = True
                    SetUnexpectedErrorMessage()
                    log.Error(ex)
                Finally
                    queue.Enqueue(AddressOf RestoreSettings)
                End Try
            End Sub)
    End Function

    ''' <summary>
    ''' Runs when the queued delegate is invoked. It reconnects without triggering a download, then
    ''' uploads the saved or configured settings file. success becomes True only through
    ''' UploadSettingsFile or in DoNotRestoreSettings mode, and "Complete" is shown only then.
    ''' </summary>
    Private Sub RestoreSettings()
        Dim success As Boolean
        Using log.InfoCall()
            Try
                If _errorOccurred Then
                    SetUnexpectedErrorMessage()
                    ' Leaves through the outer Finally only, which clears _app; the inner
                    ' Finally's disconnect and file deletion are not reached.
                    Exit Sub
                End If
                If SaveRestoreSettings = DeviceLoaderController.SaveRestoreSettingsOptions.DoNotRestoreSettings Then
                    success = True
                    View.UpdateStatus(_deviceInfo.Guid, "Complete")
                    Return
                End If
                log.InfoFormat("RestoreSettings: {0}", _deviceInfo.Name)

                Try
                    _app.SelectedDevice.DownloadAfterInitConnect = False
                    _app.SelectedDevice.DownloadAfterReconnect = False
                    If CreateConnection(_app.SelectedDevice) Then
                        ' If connected in RestoreDefinedSettingsFile mode with a blank settings
                        ' file name, neither branch runs, so success stays False and no status is
                        ' posted.
                        If _app.IsConnected Then
                            If SaveRestoreSettings = DeviceLoaderController.SaveRestoreSettingsOptions.SaveRestoreFromDevice Then
                                If File.Exists(_settingsFileName) Then
                                    View.UpdateStatus(_deviceInfo.Guid, "Uploading Settings and Logic ...")
                                    success = UploadSettingsFile(_settingsFileName)
                                    ' Returning inside the Try still runs the Finally, which
                                    ' disconnects, deletes the temporary file and shows "Complete"
                                    ' on success.
                                    Return
                                Else
                                    View.UpdateStatus(_deviceInfo.Guid, "Settings file does not exist.  Unable to restore settings.")
                                End If
                            ElseIf SaveRestoreSettings = DeviceLoaderController.SaveRestoreSettingsOptions.RestoreDefinedSettingsFile AndAlso Not String.IsNullOrWhiteSpace(_deviceInfo.SettingsFileName) Then
                                If File.Exists(_deviceInfo.SettingsFileName) Then
                                    View.UpdateStatus(_deviceInfo.Guid, $"Uploading Settings and Logic ({Path.GetFileName(_deviceInfo.SettingsFileName)})...")
                                    success = UploadSettingsFile(_deviceInfo.SettingsFileName)
                                    Return
                                Else
                                    View.UpdateStatus(_deviceInfo.Guid, "Settings file does not exist.  Unable to restore settings.")
                                End If
                            End If
                        End If
                    Else
                        View.UpdateStatus(_deviceInfo.Guid, "Failed connecting to device.  Unable to restore settings.")
                    End If

                Finally
                    Disconnect()
                    ' In RestoreDefinedSettingsFile mode _settingsFileName is never set, so this
                    ' branch deletes only the temporary file and leaves the user's configured file
                    ' alone.
                    If Not String.IsNullOrWhiteSpace(_settingsFileName) AndAlso IO.File.Exists(_settingsFileName) Then
                        File.Delete(_settingsFileName)
                    End If
                    If success Then
                        View.UpdateStatus(_deviceInfo.Guid, "Complete")
                    End If
                End Try
            Finally
                ' Clears the domain on every exit path.
                _app = Nothing
            End Try
        End Using
    End Sub

    Private Function CreateConnection(selectedDevice As DeviceDirectory) As Boolean
        Return _app.ServiceManager.CreateConnection(IConnection.ConnectionMethod.Network,
                                                   selectedDevice, False, Nothing, True, 5000)
    End Function

    Private Sub Disconnect()
        _app.ServiceManager.ForceDisconnect("Disconnect", True, False, True)
    End Sub

    ''' <summary>
    ''' GetTempFileName creates a uniquely named file. The extension swap turns, for example,
    ''' "C:\Temp\tmpA1B2.tmp" into "C:\Temp\tmpA1B2.bstx", and that new path is where the settings
    ''' are written.
    ''' </summary>
    Private Function SaveSettingsFile() As String
        Dim fileName = IO.Path.GetTempFileName()
        fileName = fileName.Replace(IO.Path.GetExtension(fileName), ".bstx")
        _app.Dac.SettingsFileData.SettingsFileInfo.SetupSaveFile(fileName, False)
        MainLibrary.ShellCommands.SaveSettingsFile(_app.Dac.SettingsFileData, _app.ProgramData.DataFileVersion)
        log.VerboseFormat("settings saved to {0}", fileName)
        Return fileName
    End Function

    Private Sub SetUnexpectedErrorMessage()
        View.UpdateStatus(_deviceInfo.Guid, "An error occurred waiting for device to complete")
    End Sub

#End Region

#Region "Private Helper Functions"
    Public Delegate Sub RestoreSettingsDelegate()

    ''' <summary>
    ''' Opens the file and rejects it when the version check reports VersionTooLow. It then loads
    ''' the file's settings data into the domain and writes all settings to the device. A failure at
    ''' any step after the file check shows "Failed restoring settings"; a blank or missing path
    ''' returns False without a status.
    ''' </summary>
    Private Function UploadSettingsFile(fileNameAndPath As String) As Boolean
        Dim result As Boolean = False
        If Not String.IsNullOrWhiteSpace(fileNameAndPath) AndAlso IO.File.Exists(fileNameAndPath) Then

            ' Resets the domain's current file before the opened file's data replaces
            ' Dac.SettingsFileData.
            _app.CreateNewFile("**EMPTY**")
            Dim df As New DataFile
            result = df.OpenDataFile(fileNameAndPath, DataFileInfo.DataFileDataType.EventHistory, _app.ProgramData.DeviceName, "", Nothing)
            If Not result Then
                log.Error("Failed to open settings file.")
            End If

            If result Then
                result = df.CheckSettingsFileVersion(_app.ProgramData.DataFileVersion,
                                                _app.DatabaseFileNamenPath, True) <> DataFile.DataFileStatus.VersionTooLow
                If Not result Then
                    log.Error("Failed to validate settings file.")
                End If
            End If

            If result Then
                _app.Dac.SettingsFileData = df.SettingsFileData
                _app.Security.RequestLogOn("A", "A", False, DialogResult.None, Nothing)
                result = _app.ServiceManager.EditAllSettings(True)
            End If

            If Not result Then
                View.UpdateStatus(_deviceInfo.Guid, "Failed restoring settings")
            End If
        End If

        Return result
    End Function
#End Region

End Class
End Namespace
