' Provides shell-level helpers for settings files: a list of command identifiers and shared
' routines that save a settings file in place or through a Save As dialog. SaveSettingsFileAs gets
' a name from the user and adds the extension if needed. It then prepares the file info for that
' name and hands off to SaveSettingsFile. SaveSettingsFile writes the data and clears the dirty
' flag when the write succeeds. RefreshMainView is a shared event raised once a Save As target is
' confirmed.
Imports System.ComponentModel
Imports System.IO
Imports System.Windows.Forms
Imports Basler.IXSATRO.DataLibrary
Imports Basler.TracerX
Imports Basler.Utilities


Public Class ShellCommands

    ''' <summary>
    ''' Declared Shared, so handlers attach to the class itself rather than to an instance.
    ''' </summary>
    Public Shared Event RefreshMainView()

    Public Enum Command
        OpenFileAsText
        Close
        Save
        SaveAs
        FileOpen
        ExportTo
        PrintPreviewMetering
        ExportMetering
        Print
        FileProperties
        FileHistory
        SetPassword

        CommNewConnection
        CommNewSpecificConnection
        CommCloseConnection
        CommDownloadSettings
        CommUploadSettings
        CommUploadLogic
        CommUploadSettingsAndLogic
        CommDownloadSecurity
        CommUploadSecurity
        CommCertificateUpload
        CommCertificateRemove
        CommDownloadFile
        CommDongleUpgrade
        CommDongleStatus
        CommConfigureEthernet
        CommUploadDeviceFiles
        CommUpgradeStyleNumber
        CommUploadFactoryDefaults
        CommUploadAll

        CopySettingsGroup
        ToolsCompareSettings
        TestUploadFile
        TestUploadRMFirmware
        ToolsAutoExportMetering
        ToolsGenerateCertificate

        ' Metering reports a plug-in offers from its own menu.
        FileCreateRealTimeMeterReport
        FileCreateDefaultMeterReport

        ' Name a device plug-in uses for the Comm menu's Ethernet command.
        ConfigureEthernet = CommConfigureEthernet

    End Enum

    ''' <summary>
    ''' Writes through a new DataFile using the name and type already set on SettingsFileInfo. On
    ''' success the Settings dirty flag is cleared. On failure the DataFile error message is logged
    ''' at info level and shown to the user, and False is returned.
    ''' </summary>
    Public Shared Function SaveSettingsFile(ByVal settingsFileData As SettingsFileData, ByVal dataFileVersion As String) As Boolean
        'NOTE: You should have already set up the file name and type before getting  here
        Dim success As Boolean
        Dim dataFile As New DataFile()

        success = dataFile.SaveDataFile(settingsFileData, dataFileVersion, DataFileInfo.DataFileDataType.Settings, False)
        If success Then
            settingsFileData.Settings.DataDirty = False
        Else
            Logger.GetLogger("Basler.IXSATRO.MainLibrary.ShellCommands").Info(dataFile.ErrorMessage)
            CustomMessageBoxController.ShowMessage(dataFile.ErrorMessage, "", ml_string(597, "Error Saving File"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, False, True)
        End If
        Return success
    End Function

    ''' <summary>
    ''' Cancelling the dialog sets e.Cancel so the caller can abandon its own operation, and returns
    ''' False without saving. For an existing file the dialog starts on its current path, with an
    ''' old-format file's extension updated first.
    ''' </summary>
    Public Shared Function SaveSettingsFileAs(ByVal settingsFileData As SettingsFileData, ByVal dataFileVersion As String, ByVal e As CancelEventArgs, Optional ByVal initialDirectory As String = "") As Boolean
        Dim saveAsFileName As String

        Using saveFileDlg As New SaveFileDialog() With {.Filter = DataFile.SETTINGS_FILE_SAVEFILTER, .FilterIndex = 1, .Title = String.Format(ml_string(598, "Save {0} Settings File As..."), "IXSATROPlus®"), .InitialDirectory = initialDirectory}
            With saveFileDlg
                If settingsFileData.SettingsFileInfo.IsNewFile = False Then
                    If settingsFileData.SettingsFileInfo.OldFileFormat = True Then
                        settingsFileData.SettingsFileInfo.UpdateFileExtension(False)
                    End If
                    ' use the existing filename and path in the open dialog... 
                    .FileName = settingsFileData.SettingsFileInfo.SettingsFile
                End If
                If .ShowDialog() = DialogResult.Cancel Then
                    e.Cancel = True
                    Return False
                End If

                ' Raised after the user confirms a file name and before anything is written.
                RaiseEvent RefreshMainView()

                ' Any name not already ending in .bstx, compared without regard to case, gets it
                ' appended: "plant1" becomes "plant1.bstx" and "plant1.txt" becomes
                ' "plant1.txt.bstx".
                If Not String.Equals(Path.GetExtension(.FileName), ".bstx", System.StringComparison.OrdinalIgnoreCase) Then
                    saveAsFileName = String.Format("{0}.bstx", .FileName) 'Add the extension so the save works correctly
                Else
                    saveAsFileName = .FileName
                End If
            End With
        End Using

        'Define a new settings File, this will write using a new format with some of the old changes
        settingsFileData.SettingsFileInfo.SetupSaveFile(saveAsFileName, False)
        ' Returns the result of the actual write, with any error already shown to the user.
        Return SaveSettingsFile(settingsFileData, dataFileVersion)
    End Function

End Class
