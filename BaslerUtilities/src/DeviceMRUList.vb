Imports System.Collections.Generic
Imports System.IO
Imports Basler.ConfigSettings


''' <summary>
''' This class implements a MRU device list for use in left most column of Workbench
''' </summary>
Public Class DeviceMRUList
#Region "Constants"
    Public Enum KeyTypes
        LogicLibraryFiles
        OscillographicFiles
        PackageFiles
        SettingFiles
        WorkspaceFiles
        MiscellaneousFiles
        ' Curve files and exported reports share the miscellaneous files path.
        CurveFilePath = MiscellaneousFiles
        Report = MiscellaneousFiles
        Reports = MiscellaneousFiles
    End Enum
#End Region

    Public Shared Function GetMRUPath(ByVal deviceName As String, ByVal keyType As KeyTypes) As String
        '/////////////////////////////////////////////////////////////////////////////////////////////////////////////
        ' The most-recently-used path for the specified key and device is returned.
        ' If there is no MRU specified for the key and device, then the MyDocuments folder is returned.
        '/////////////////////////////////////////////////////////////////////////////////////////////////////////////

        Dim mruPath As String = String.Empty

        Select Case keyType
            Case KeyTypes.LogicLibraryFiles
                If UserSettings.Get().MRUPaths.LogicLibraryFiles.ContainsKey(deviceName) = True Then
                    mruPath = UserSettings.Get().MRUPaths.LogicLibraryFiles(deviceName)
                End If

            Case KeyTypes.OscillographicFiles
                If UserSettings.Get().MRUPaths.OscillographicFiles.ContainsKey(deviceName) = True Then
                    mruPath = UserSettings.Get().MRUPaths.OscillographicFiles(deviceName)
                End If

            Case KeyTypes.PackageFiles
                If UserSettings.Get().MRUPaths.PackageFiles.ContainsKey(deviceName) = True Then
                    mruPath = UserSettings.Get().MRUPaths.PackageFiles(deviceName)
                End If

            Case KeyTypes.SettingFiles
                If UserSettings.Get().MRUPaths.SettingFiles.ContainsKey(deviceName) = True Then
                    mruPath = UserSettings.Get().MRUPaths.SettingFiles(deviceName)
                End If

            Case KeyTypes.WorkspaceFiles
                If UserSettings.Get().MRUPaths.WorkspaceFiles.ContainsKey(deviceName) = True Then
                    mruPath = UserSettings.Get().MRUPaths.WorkspaceFiles(deviceName)
                End If

            Case KeyTypes.MiscellaneousFiles
                If UserSettings.Get().MRUPaths.MiscellaneousFiles.ContainsKey(deviceName) = True Then
                    mruPath = UserSettings.Get().MRUPaths.MiscellaneousFiles(deviceName)
                End If

        End Select

        'The user may have deleted a saved path from the file system.  If we don't return the MyDocuments folder, Workbench will probably crash.
        If (mruPath = String.Empty) OrElse (Not Directory.Exists(mruPath)) Then
            mruPath = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
        End If

        Return mruPath

    End Function

    Public Shared Sub UpdateMRUPath(ByVal deviceName As String, ByVal keyType As KeyTypes, ByVal mruPath As String)
        '/////////////////////////////////////////////////////////////////////////////////////////////////////////////
        ' The most-recently-used path for the specified key and device is set to the specified path.
        '/////////////////////////////////////////////////////////////////////////////////////////////////////////////
        Dim path As String = mruPath
        'First make sure that the the path ends with a back slash since some logic is using the ending back slash in the CER file path
        If Right(mruPath, 1) <> "\" Then
            path &= "\"
        End If
        Select Case keyType
            Case KeyTypes.LogicLibraryFiles
                If UserSettings.Get().MRUPaths.LogicLibraryFiles.ContainsKey(deviceName) Then
                    UserSettings.Get().MRUPaths.LogicLibraryFiles(deviceName) = path
                Else
                    UserSettings.Get().MRUPaths.LogicLibraryFiles.Add(deviceName, path)
                End If

            Case KeyTypes.OscillographicFiles
                If UserSettings.Get().MRUPaths.OscillographicFiles.ContainsKey(deviceName) Then
                    UserSettings.Get().MRUPaths.OscillographicFiles(deviceName) = path
                Else
                    UserSettings.Get().MRUPaths.OscillographicFiles.Add(deviceName, path)
                End If

            Case KeyTypes.PackageFiles
                If UserSettings.Get().MRUPaths.PackageFiles.ContainsKey(deviceName) Then
                    UserSettings.Get().MRUPaths.PackageFiles(deviceName) = path
                Else
                    UserSettings.Get().MRUPaths.PackageFiles.Add(deviceName, path)
                End If

            Case KeyTypes.SettingFiles
                If UserSettings.Get().MRUPaths.SettingFiles.ContainsKey(deviceName) Then
                    UserSettings.Get().MRUPaths.SettingFiles(deviceName) = path
                Else
                    UserSettings.Get().MRUPaths.SettingFiles.Add(deviceName, path)
                End If

            Case KeyTypes.WorkspaceFiles
                If UserSettings.Get().MRUPaths.WorkspaceFiles.ContainsKey(deviceName) Then
                    UserSettings.Get().MRUPaths.WorkspaceFiles(deviceName) = path
                Else
                    UserSettings.Get().MRUPaths.WorkspaceFiles.Add(deviceName, path)
                End If

            Case KeyTypes.MiscellaneousFiles
                If UserSettings.Get().MRUPaths.MiscellaneousFiles.ContainsKey(deviceName) Then
                    UserSettings.Get().MRUPaths.MiscellaneousFiles(deviceName) = path
                Else
                    UserSettings.Get().MRUPaths.MiscellaneousFiles.Add(deviceName, path)
                End If

        End Select

    End Sub
End Class
