' Keeps the tool's own settings in a single encrypted, GZip-compressed XML file under the common
' application data folder, and works out where device settings files are read from and saved to.
' The constructor starts logging, resolves the data folders and loads the available plugins before
' anything else runs. LoadSettings reads the file by decrypting, then decompressing, then checking
' the version, and only then hands the document to ApplicationOptions and SettingFiles.
' SaveSettings first rotates the numbered backups, then moves the current file to backup _00, and
' then writes a fresh file by the reverse path: serialize, compress, encrypt.
Imports System.IO
Imports Basler.IXSATRO.MainShellLibrary
Imports Basler.TracerX
Imports System.Xml
Imports DevExpress.XtraEditors
Imports Basler.Utilities
Imports System.Text
Imports System.IO.Compression

''' <summary>
''' Domain object for the application
''' </summary>
Friend Class Domain

#Region "Constants"

    Private Const APP_NAME As String = "IXSATROPlus Settings Loader Tool"
    ''' <summary>
    ''' Written into the root element on save; on load, a file with a higher number is rejected, and
    ''' a file with a lower number must pass UpdateSettingsFile.
    ''' </summary>
    Private Const CURRENT_VERSION As Integer = 1
    Private Const ROOT_NODE As String = "BaslerLoaderTool"
    Private Const VERSION_ATTR As String = "version"
    ''' <summary>
    ''' CompressData and DecompressData2XML both build their cipher from this IV and SECURITY_KEY,
    ''' so a file can only be read back with the same pair that wrote it.
    ''' </summary>
    Private Const IV As String = "IV_PLACEHOLDER"
    Private Const SECURITY_KEY As String = "SECURITY_KEY_PLACEHOLDER"
    Private Const APPLICATION_SETTINGS_FILE_NAME As String = "BaslerLoader.dat"
    Private Const APPLICATION_SETTINGS_FILE_NAME_NO_EXTENSION As String = "BaslerLoader"
    ''' <summary>
    ''' Backups numbered above NUMBER_ARCHIVE_FILES - 1 are deleted during rotation.
    ''' </summary>
    Private Const NUMBER_ARCHIVE_FILES As Integer = 4

#End Region

#Region "Enumerations"

    ''' <summary>
    ''' Statuses returned by the CheckVersionStatus methods of the options and the setting files;
    ''' only OK from both lets loading go on.
    ''' </summary>
    Friend Enum DataFileStatus
        OK                      '   Unchanged and OK
        Updated                 '   Data File was updated
        ErrorUpdating           '   Data File could not be updated
        NewIXSATRONeeded       '   Configuration file is newer than the version of IXSATROPlus Loader Tool
        Unknown                 '   Configuration file is not newer than version of IXSATROPlus Loader Tool, but the verion number contained in it is unknown
    End Enum

#End Region

#Region "Member Variables"

    Private ReadOnly log As Logger = Logger.GetLogger("IXSATROPlusLoaderTool.Domain")

#End Region

#Region "Construction"

    ''' <summary>
    ''' Create and initialize the domain class
    ''' </summary>
    Public Sub New()
        ' Logging is set up first so that the log writes below and the folder and plugin steps are
        ' recorded.
        LoggingUtils.InitLogging()
        LoggingUtils.ProgramStandardData()

        log.Info("[IXSATROPlusLoader] starting application.")

        ' Both folders must be set before any settings path is built, because
        ' ApplicationOptionsFileNameAndPath and ManageBackupFiles depend on CommonAppDataFolder.
        CommonAppDataFolder = GetSpecialFolderPath(Environment.SpecialFolder.CommonApplicationData)
        LocalAppDataFolder = GetSpecialFolderPath(Environment.SpecialFolder.LocalApplicationData)

        ' Plugins are looked up next to the running executable, and the options are then set up
        ' for the plugins that were found.
        AvailablePlugins = ShellPlugins.FindPlugins(Path.GetDirectoryName(Application.ExecutablePath), CURRENT_VERSION)
        ApplicationOptions.Initialize(AvailablePlugins)
    End Sub

#End Region

#Region "Internal Properties"

    Friend Property ActivePlugins() As New ActivePluginCollection
    ''' <summary>
    ''' Settings related to operation of the application
    ''' </summary>
    Friend Property ApplicationOptions() As AppOptions = New AppOptions

    Friend Property AvailablePlugins() As PluginCollection
    Friend Property CommonAppDataFolder() As String
    Friend Property LocalAppDataFolder() As String
    ''' <summary>
    ''' Serialized into the same document as ApplicationOptions, so both are loaded and saved
    ''' together.
    ''' </summary>
    Friend Property SettingFiles() As SettingFiles = New SettingFiles

#End Region

#Region "Properties"

    ''' <summary>
    ''' Full Path to Application Options file
    ''' </summary>
    Private ReadOnly Property ApplicationOptionsFileNameAndPath() As String
        Get
            ' The file sits in the common data folder, so every user of the machine shares the
            ' same settings.
            Return Path.Combine(Me.CommonAppDataFolder, APPLICATION_SETTINGS_FILE_NAME)
        End Get
    End Property

    ''' <summary>
    ''' Text to be displayed for this application
    ''' </summary>
    Friend ReadOnly Property DisplayName() As String
        Get
            ' The localized format string falls back to the inline text, and the product name
            ' fills {0}.
            Return String.Format(MLString.ml_string(205, "{0} Settings Loader Tool"), "IXSATROPlus®")
        End Get
    End Property

#End Region

#Region "Methods"

    Public Function GetUploadFileNameAndPath(ByVal dataItem As SettingFiles.FileInformation) As String
        ' The device type picks the per-device folder rules, which GetSettingsFileNameAndPath then
        ' applies to this item.
        Dim deviceSetting As AppOptions.DeviceSettings = Me.ApplicationOptions(dataItem.DeviceType)
        Return GetSettingsFileNameAndPath(dataItem, deviceSetting.SettingsFileFolderOption, deviceSetting.DefaultSettingsFilePath)
    End Function

    Public Function GetSaveFileNameAndPath(ByVal dataItem As SettingFiles.FileInformation) As String
        Dim filePath As String = String.Empty
        Dim deviceSetting As AppOptions.DeviceSettings = Me.ApplicationOptions(dataItem.DeviceType)

        ' With UseSavedFolder, saving goes to the same place uploads come from, so the upload path
        ' rules are reused.
        If deviceSetting.SaveSettingsFileFolderOption = AppOptions.SettingsFileFolderOptions.UseSavedFolder Then
            filePath = GetUploadFileNameAndPath(dataItem)
        Else
            filePath = GetSettingsFileNameAndPath(dataItem, deviceSetting.SaveSettingsFileFolderOption, deviceSetting.DefaultSettingsFileSavePath)
        End If

        Dim locFileInfo As New System.IO.FileInfo(filePath)
        ' An existing file is never overwritten; instead the UTC file-time tick count is added
        ' before the extension, turning "Relay.bst" into "Relay - <ticks>.bst".
        If System.IO.File.Exists(locFileInfo.FullName) Then
            filePath = Path.Combine(locFileInfo.DirectoryName, String.Format("{0} - {1}{2}", Path.GetFileNameWithoutExtension(locFileInfo.Name), DateTime.Now.ToFileTimeUtc, locFileInfo.Extension))
        End If

        ' The directory can be missing, for example a new bar-code subfolder under AppendBarCode,
        ' so it is created before the path is returned.
        If Not Directory.Exists(locFileInfo.DirectoryName) Then
            Directory.CreateDirectory(locFileInfo.DirectoryName)
        End If

        Return filePath
    End Function

    ''' <summary>
    ''' Load the User Defined Options
    ''' </summary>
    Public Function LoadSettings() As Boolean
        ' ======
        ' Load (Deserialize) the User Defined Options from an XML file
        ' ======
        Dim retval As Boolean = False

        ' A missing file counts as success (a first run), while an empty, unreadable or wrongly
        ' versioned file gives False and leaves the options as they were.
        If System.IO.File.Exists(Me.ApplicationOptionsFileNameAndPath) Then
            Dim data() As Byte = FileUtils.GetFileBytes(ApplicationOptionsFileNameAndPath)
            If data.Length > 0 Then
                Dim doc As XmlDocument = DecompressData2XML(data)
                ' DecompressData2XML returns Nothing when decryption, decompression or XML parsing
                ' fails.
                If (doc IsNot Nothing) AndAlso Me.CheckVersionStatus(doc) Then
                    ' Options are deserialized before the setting files, and
                    ' SettingFiles.DeSerialize also receives this Domain.
                    Me.ApplicationOptions.DeSerialize(doc)
                    Me.SettingFiles.DeSerialize(Me, doc)

                    retval = True
                End If
            End If
        Else
            ' If file does not exist return OK
            retval = True
        End If

        Return retval
    End Function

    ''' <summary>
    ''' Save the User Defined Options and Data Files
    ''' </summary>
    Public Sub SaveSettings()
        ' ======
        ' Save (Serialize) the User Defined Options and Data files. This will 
        ' create a new file if the file does not exist, or over-write the file
        ' if it does exist.
        ' ======
        Me.ManageBackupFiles(APPLICATION_SETTINGS_FILE_NAME_NO_EXTENSION)

        If File.Exists(ApplicationOptionsFileNameAndPath) Then
            ' ManageBackupFiles has just moved _00 to _01, so the current file can now take the
            ' _00 slot.
            TryRename(ApplicationOptionsFileNameAndPath, Path.Combine(CommonAppDataFolder, APPLICATION_SETTINGS_FILE_NAME_NO_EXTENSION), 0)
        End If

        ' FileMode.Create truncates any file that is left over; the encoding affects only string
        ' writes, not the byte array written below.
        Using NewLoaderStream As BinaryWriter = New BinaryWriter(File.Open(ApplicationOptionsFileNameAndPath, FileMode.Create), New UTF8Encoding())
            Try
                Dim doc As New XmlDocument()
                Dim eleRoot As XmlElement = doc.CreateElement(ROOT_NODE)
                ' Written as CURRENT_VERSION, so CheckVersionStatus on the next load takes the
                ' equal-version branch.
                eleRoot.SetAttribute(VERSION_ATTR, CURRENT_VERSION)
                doc.AppendChild(eleRoot)

                Me.ApplicationOptions.Serialize(doc)
                Me.SettingFiles.Serialize(doc)
                NewLoaderStream.Write(CompressData(doc))
            Catch ex As Exception
                log.Error(ex)
            Finally
                NewLoaderStream.Close()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Checks the version and ensures the XML container is valid
    ''' </summary>
    ''' <param name="doc">XmlDocument</param>
    ''' <returns>Boolean</returns>
    Private Function CheckVersionStatus(ByVal doc As XmlDocument) As Boolean
        Dim retVal As Boolean = False

        If (doc IsNot Nothing) Then
            Try
                ' The root element must exist and have children; otherwise the result stays False.
                Dim eRoot As XmlElement = TryCast(doc.SelectSingleNode(String.Format("//{0}", ROOT_NODE)), XmlElement)
                If (eRoot IsNot Nothing) AndAlso eRoot.HasChildNodes Then
                    ' A version attribute that is missing or not numeric makes the conversion
                    ' throw, and the exception is caught and logged, which gives False.
                    Dim version As Integer = Convert.ToInt32(eRoot.GetAttribute(VERSION_ATTR))

                    If version <= CURRENT_VERSION Then
                        ' An older file is upgraded in place before the section checks, and any
                        ' failed upgrade rejects the file.
                        If ((version < CURRENT_VERSION) AndAlso (UpdateSettingsFile(doc) = False)) Then
                            Return False
                        End If

                        If Me.ApplicationOptions.CheckVersionStatus(doc) = DataFileStatus.OK AndAlso
                           Me.SettingFiles.CheckVersionStatus(doc) = DataFileStatus.OK Then
                            retVal = True
                        End If
                    End If
                End If
            Catch ex As Exception
                log.Error(ex)
            End Try
        End If

        Return retVal
    End Function

    ''' <summary>
    ''' Compress an XmlDocument
    ''' </summary>
    ''' <param name="doc">Xml Document to be compressed</param>
    ''' <returns>Byte Array containing the compressed document</returns>
    Private Shared Function CompressData(ByVal doc As XmlDocument) As Byte()
        Dim retVal(-1) As Byte

        Try
            Using strmData As MemoryStream = New MemoryStream()
                ' The GZip stream is closed before the memory stream is read so that its final
                ' block and footer reach strmData; ToArray still works on a closed MemoryStream.
                Using strmZip As GZipStream = New GZipStream(strmData, CompressionMode.Compress)
                    doc.Save(strmZip)
                    strmZip.Flush()
                    strmZip.Close()
                    strmData.Flush()

                    ' The data is compressed first and then encrypted, and DecompressData2XML
                    ' undoes this in reverse order.
                    Using crypt As CryptographyUtils = New CryptographyUtils(CryptographyUtils.EncryptionType.Rijndael, SECURITY_KEY, IV)
                        retVal = crypt.Encrypt(strmData.ToArray)
                    End Using
                End Using
            End Using
        Catch ex As Exception
            ' Callers get Nothing rather than an exception when compression or encryption fails.
            retVal = Nothing
        End Try

        Return retVal
    End Function

    ''' <summary>
    ''' Convert the compressed byte array to an XML document
    ''' </summary>
    ''' <param name="data">Byte array of compressed data</param>
    ''' <returns>XmlDocument</returns>
    Private Shared Function DecompressData2XML(ByVal data() As Byte) As XmlDocument
        Dim retVal As XmlDocument

        Try
            retVal = New XmlDocument()

            Dim decrypt() As Byte
            ' A wrong key or damaged data throws here and ends with Nothing being returned.
            Using crpt As CryptographyUtils = New CryptographyUtils(CryptographyUtils.EncryptionType.Rijndael, SECURITY_KEY, IV)
                decrypt = crpt.Decrypt(data)
            End Using

            Using strmData As MemoryStream = New MemoryStream(decrypt)
                Using strmZip As GZipStream = New GZipStream(strmData, CompressionMode.Decompress)
                    retVal.Load(strmZip)
                    strmZip.Close()
                End Using
                strmData.Close()
            End Using
        Catch ex As Exception
            retVal = Nothing
        End Try

        Return retVal
    End Function

    Private Function GetSpecialFolderPath(ByVal specialFolder As Environment.SpecialFolder) As String
        Dim dataFolder As String
        '
        '   The following line should be standard across the company's applications
        '
        dataFolder = Path.Combine("Basler Electric", APP_NAME)
        ' This gives <special folder>\Basler Electric\IXSATROPlus Settings Loader Tool.
        dataFolder = Path.Combine(Environment.GetFolderPath(specialFolder), dataFolder)

        ' If the folder cannot be created, the user is shown an error but the path is still
        ' returned, so later file access in that folder may fail.
        If Not IO.Directory.Exists(dataFolder) Then
            Try
                IO.Directory.CreateDirectory(dataFolder)
            Catch ex As Exception
                Dim msg As String = String.Format(MLString.ml_string(157, "Directory could not be created:  {0}"), dataFolder)
                Dim capt As String = String.Format(MLString.ml_string(187, "{0}: File Access Error"), Me.DisplayName)
                XtraMessageBox.Show(msg, capt, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return dataFolder
            End Try
        End If

        Return dataFolder
    End Function

    Private Shared Function GetSettingsFileNameAndPath(ByVal dataItem As SettingFiles.FileInformation, ByVal options As AppOptions.SettingsFileFolderOptions, ByVal singleFolder As String) As String
        ' Any option that is not recognized falls back to the item's own saved folder;
        ' AppendBarCode adds the item's bar code as a subfolder of the single folder.
        Select Case options
            Case AppOptions.SettingsFileFolderOptions.UseSavedFolder
                Return System.IO.Path.Combine(dataItem.FullPath, dataItem.FileName)
            Case AppOptions.SettingsFileFolderOptions.SingleFolder
                Return System.IO.Path.Combine(singleFolder, dataItem.FileName)
            Case AppOptions.SettingsFileFolderOptions.AppendBarCode
                Return System.IO.Path.Combine(singleFolder, dataItem.BarCode, dataItem.FileName)
            Case Else
                Return System.IO.Path.Combine(dataItem.FullPath, dataItem.FileName)
        End Select
    End Function

    Private Sub ManageBackupFiles(ByVal baseFilename As String)
        ' This matches names such as base_00.dat through base_04.dat; any whose suffix is not an
        ' integer is skipped by TryParse.
        Dim search As String = baseFilename & "_?*.dat"
        Dim matching() As String = Directory.GetFiles(Me.CommonAppDataFolder, search, SearchOption.TopDirectoryOnly)
        Dim value As Integer

        ' Sorting descending handles the highest number first, so _03 becomes _04 before _02
        ' becomes _03, and no rename hits a file that still exists.
        Array.Sort(matching, StringComparer.OrdinalIgnoreCase)
        Array.Reverse(matching)

        For Each locFilename As String In matching
            ' The suffix is whatever follows the base name and underscore, such as "03" giving 3.
            If Integer.TryParse(Path.GetFileNameWithoutExtension(locFilename).Substring(baseFilename.Length + 1), value) Then
                ' Found a matching filename!
                If (value > NUMBER_ARCHIVE_FILES - 1) Then
                    ' Too many older backups. Delete the oldest one
                    Try
                        ' With four archive files, only a number above 3 (for example _04) is
                        ' deleted; after SaveSettings the numbers _00 to _04 can exist.
                        File.Delete(locFilename)
                    Catch ex As Exception
                        Dim errMsg As String = String.Format("An exception occurred while deleting the old file{0}{1}{0}{0}{2}", ControlChars.CrLf, locFilename, ex)
                        Me.log.Warn(errMsg)
                    End Try
                Else
                    TryRename(locFilename, Path.Combine(Me.CommonAppDataFolder, baseFilename), (value + 1))
                End If
            End If
        Next
    End Sub

    Public Sub TryRename(ByVal from As String, ByVal template As String, ByVal num As Integer)
        ' The number is padded to two digits, so 0 gives template_00.dat, which keeps the ordinal
        ' sort in ManageBackupFiles in numeric order.
        Dim toFile As String = String.Format("{0}_{1:D2}.dat", template, num)

        Try
            ' Failures, such as an existing target or a locked file, are logged as warnings and
            ' not rethrown, so a save goes on even if rotation fails.
            File.Move(from, toFile)
        Catch ex As Exception
            Dim errMsg As String = String.Format("An exception occurred while renaming the old file{0}{1}{0}to{0}{2}{0}{0}{3}", ControlChars.CrLf, from, toFile, ex)
            Me.log.Warn(errMsg)
        End Try
    End Sub

    ''' <summary>
    ''' Perform any modifications to the XmlDocument that will fake it out to be of the latest version
    ''' </summary>
    ''' <param name="doc">Xml Document</param>
    ''' <returns>Boolean set to true if successful, false if not</returns>
    Private Function UpdateSettingsFile(ByVal doc As XmlDocument) As Boolean
        ' Options are upgraded before the setting files; the short-circuit skips the setting files
        ' when the options upgrade fails.
        Return (Me.ApplicationOptions.UpdateSettingsFile(doc) AndAlso Me.SettingFiles.UpdateSettingsFile(doc))
    End Function

#End Region

End Class
