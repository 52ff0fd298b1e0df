' Reads and writes the program's data files, which are SQL Server Compact databases with the
' tables VersionInfo, FileDetails, Settings, LogicData and FileHistory, to and from one
' SettingsFileData object. OpenDataFile copies the file to a temporary path and opens the copy,
' running an external converter first if the database will not open. It then reads the tables in a
' fixed order, and each step after the first runs only while the shared _errorType is still
' NoErrors. SaveDataFile fills a blank database taken from an embedded resource, writes the
' tables, and only then replaces the target file, keeping a backup copy until the copy succeeds.
' Failures are reported through _errorType and _errorMessage instead of exceptions, and the Check
' methods compare the number after "=" in the loaded DataVersion with a wanted one.
Imports System.ComponentModel
Imports System.Data.SqlServerCe
Imports System.IO
Imports System.Windows.Forms
Imports Basler.TracerX
Imports Basler.Utilities

''' <summary>
''' Marked for runtime serialization; the Shared logger is not instance state, so only the instance
''' fields below take part.
''' </summary>
<Serializable()> _
Public Class DataFile
    Private Shared ReadOnly log As Logger = Logger.GetLogger("Basler.IXSATRO.DataLibrary.DataFile")
    ''' <summary>
    ''' Connection-string template; in the shown methods {0} is always a temporary copy or a blank
    ''' temporary database, never the user's file itself.
    ''' </summary>
    Private Const CONNECTIONSTRING As String = "Data Source = {0}; Password = <DATAFILE_PASSWORD>; Persist Security Info=False;"
    ''' <summary>
    ''' {0} is the file path and {1} the program name, both supplied by each String.Format call.
    ''' </summary>
    Private ReadOnly NOTAVALIDIXSATROFILE As String = MLString.ml_string(5, "The file '{0}' is not a valid {1} settings file.")
    ''' <summary>
    ''' This message and the next have only {0}, so the extra program-name argument passed in
    ''' NotValidFileMessage is ignored by String.Format.
    ''' </summary>
    Private ReadOnly NOTAVALIDLOGICLIBRARYFILE As String = MLString.ml_string(48, "The file '{0}' is not a valid BESTlogic™Plus logic library file.")
    Private ReadOnly NOTAVALIDWINDOWWORKSPACEFILE As String = MLString.ml_string(59, "The file '{0}' is not a valid IXSATROPlus® window workspace file.")
    Private _createWithBETAVersion As Boolean
    ''' <summary>
    ''' Raw DataVersion text set by ReadVersionInfo; the Check methods parse the part after "=", so
    ''' they can only work after a successful OpenDataFile.
    ''' </summary>
    Private _dataVersion As String
    ''' <summary>
    ''' Together with _errorType, this holds the result of the last open or save; callers read both
    ''' through ErrorMessage and ErrorType after a False return.
    ''' </summary>
    Private _errorMessage As String
    ''' <summary>
    ''' Starts as NoErrors (0), the enum default, which is what lets the first read steps of
    ''' OpenDataFile run.
    ''' </summary>
    Private _errorType As DataFileErrorType
    ''' <summary>
    ''' The single data object this instance fills; the reference never changes, but the Read
    ''' methods replace its Settings, LogicData and FileHistory members.
    ''' </summary>
    Private ReadOnly _settingsFileData As SettingsFileData

    Public Sub New()
        _settingsFileData = New SettingsFileData
    End Sub

    Public ReadOnly Property DataVersion() As String
        Get
            Return _dataVersion
        End Get
    End Property

    Public ReadOnly Property ErrorMessage() As String
        Get
            Return _errorMessage
        End Get
    End Property

    Public ReadOnly Property ErrorType() As DataFileErrorType
        Get
            Return _errorType
        End Get
    End Property

    ''' <summary>
    ''' Dialog filters are "description|pattern" pairs, with several patterns in one entry separated
    ''' by ";". Opening accepts both .bsl and .bslx, but the save filter offers only .bslx, so
    ''' saving through a dialog always uses the newer extension.
    ''' </summary>
    Public Shared ReadOnly Property LOGICLIBRARY_FILE_OPENFILTER() As String
        Get
            Return MLString.ml_string(55, "BESTlogic™Plus Library Files (*.bsl,*.bslx)|*.bsl;*.bslx")
        End Get
    End Property

    Public Shared ReadOnly Property LOGICLIBRARY_FILE_SAVEFILTER() As String
        Get
            Return MLString.ml_string(50, "BESTlogic™Plus Library Files (*.bslx)|*.bslx")
        End Get
    End Property

    Public ReadOnly Property SettingsFileData() As SettingsFileData
        Get
            Return _settingsFileData
        End Get
    End Property

    ''' <summary>
    ''' Same scheme for settings files: {0} gets the program name, and .bst is accepted only for
    ''' opening while .bstx is offered for saving.
    ''' </summary>
    Public Shared ReadOnly Property SETTINGS_FILE_OPENFILTER() As String
        Get
            Return String.Format(MLString.ml_string(54, "{0} Setting Files (*.bst,*.bstx)|*.bst;*.bstx"), "IXSATROPlus®")
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_FILE_SAVEFILTER() As String
        Get
            Return String.Format(MLString.ml_string(51, "{0} Setting Files (*.bstx)|*.bstx"), "IXSATROPlus®")
        End Get
    End Property

    ''' <summary>
    ''' Window workspace files have a single extension, so the open and save filters produce the
    ''' same string.
    ''' </summary>
    Public Shared ReadOnly Property WINDOWWORKSPACE_FILE_OPENFILTER() As String
        Get
            Return String.Format(MLString.ml_string(57, "{0} Window Workspace Files (*.bswx)|*.bswx"), "IXSATROPlus®")
        End Get
    End Property

    Public Shared ReadOnly Property WINDOWWORKSPACE_FILE_SAVEFILTER() As String
        Get
            Return String.Format(MLString.ml_string(57, "{0} Window Workspace Files (*.bswx)|*.bswx"), "IXSATROPlus®")
        End Get
    End Property

    ''' <summary>
    ''' Worked example: a DataVersion of "X=3" and a wanted "X=5" give 3 &lt; 5, so with updateFile
    ''' True the settings are migrated and Updated or ErrorUpdating is returned. With updateFile
    ''' False the older file is reported as OK and left unchanged. A file newer than wanted, such as
    ''' "X=7", returns NewIXSATRONeeded. Both strings need an "=" followed by an integer, or the (1)
    ''' index or CInt throws.
    ''' </summary>
    Public Function CheckSettingsFileVersion(dataVersionWanted As String, databaseFileAndPath As String, _
                                           Optional updateFile As Boolean = True) As DataFileStatus
        Dim thisFileVersion As Integer
        Dim wantedFileVersion As Integer
        ' For "A=12", Split gives {"A","12"}, and element 1 is the number that is compared.
        Dim endLoc As Char() = "=".ToCharArray()

        thisFileVersion = CInt(_dataVersion.Split(endLoc)(1))
        wantedFileVersion = CInt(dataVersionWanted.Split(endLoc)(1))
        If thisFileVersion = wantedFileVersion Then
            Return DataFileStatus.OK
        ElseIf thisFileVersion > wantedFileVersion Then
            Return DataFileStatus.NewIXSATRONeeded
        Else
            If updateFile Then
                ' UpdateSettings receives both version numbers and the database path (3 and 5 in
                ' the example above), and its Boolean result alone decides between Updated and
                ' ErrorUpdating.
                If _settingsFileData.Settings.UpdateSettings(thisFileVersion, wantedFileVersion, databaseFileAndPath) Then
                    Return DataFileStatus.Updated
                Else
                    Return DataFileStatus.ErrorUpdating
                End If
            Else
                ' Because an older file is reported as OK here, callers that pass updateFile False
                ' cannot tell it from a current file by the result.
                Return DataFileStatus.OK
            End If
        End If
    End Function

    ''' <summary>
    ''' Same comparison as CheckSettingsFileVersion, but an older library is always handed to
    ''' fileUpdater.UpdateLogicLibraryFile, whose Boolean result picks Updated or ErrorUpdating;
    ''' there is no option to skip the update.
    ''' </summary>
    Public Function CheckLogicLibraryFileVersion(dataVersionWanted As String, fileUpdater As ILogicLibraryUpdater) As DataFileStatus
        Dim thisFileVersion As Integer
        Dim wantedFileVersion As Integer
        Dim endLoc As Char() = "=".ToCharArray()

        thisFileVersion = CInt(_dataVersion.Split(endLoc)(1))
        wantedFileVersion = CInt(dataVersionWanted.Split(endLoc)(1))
        If thisFileVersion = wantedFileVersion Then
            Return DataFileStatus.OK
        ElseIf thisFileVersion > wantedFileVersion Then
            Return DataFileStatus.NewIXSATRONeeded
        Else
            If fileUpdater.UpdateLogicLibraryFile() Then
                Return DataFileStatus.Updated
            Else
                Return DataFileStatus.ErrorUpdating
            End If
        End If
    End Function

    ''' <summary>
    ''' Forwards to the two-argument overload, so its result is identical.
    ''' </summary>
    Public Function CheckLogicLibraryFileVersion(dataVersionWanted As String, databaseFileAndPath As String, fileUpdater As ILogicLibraryUpdater) As DataFileStatus
        Return CheckLogicLibraryFileVersion(dataVersionWanted, fileUpdater)
    End Function

    ''' <summary>
    ''' Workspace files have no migration path: equal versions give OK, a newer file gives
    ''' NewIXSATRONeeded, and an older file gives ErrorUpdating.
    ''' </summary>
    Public Function CheckWindowWorkspaceFileVersion(dataVersionWanted As String, fileUpdater As ILogicLibraryUpdater) As DataFileStatus
        Dim thisFileVersion As Integer
        Dim wantedFileVersion As Integer
        Dim endLoc As Char() = "=".ToCharArray()

        thisFileVersion = CInt(_dataVersion.Split(endLoc)(1))
        wantedFileVersion = CInt(dataVersionWanted.Split(endLoc)(1))
        If thisFileVersion = wantedFileVersion Then
            Return DataFileStatus.OK
        ElseIf thisFileVersion > wantedFileVersion Then
            Return DataFileStatus.NewIXSATRONeeded
        Else
            Return DataFileStatus.ErrorUpdating
        End If
    End Function

    ''' <summary>
    ''' Loads settingsFile into SettingsFileData and returns True on success; on False, ErrorType
    ''' and ErrorMessage say why. The user's file is only read as a source for copying, and the
    ''' reads work on a temporary copy. A deviceName of "+EMPTY-" means no device check is made, and
    ''' a non-empty password is checked instead of prompting the user with a dialog.
    ''' </summary>
    Public Function OpenDataFile(settingsFile As String, dataFileType As DataFileInfo.DataFileDataType, _
                                 Optional deviceName As String = "+EMPTY-", Optional exeDirectory As String = "", _
                                 Optional password As String = Nothing) As Boolean
        Dim sqlConnectionString As String
        Dim sqlConn As SqlCeConnection
        Dim tempFileList As List(Of String)

        ' Checked before any file is touched, so no temporary file exists yet on this return.
        If dataFileType = DataFileInfo.DataFileDataType.DataFileNotSet Then
            _errorType = DataFileErrorType.FileTypeError
            _errorMessage = MLString.ml_string(38, "Data file type was not set.")
            Return False
        End If
        tempFileList = New List(Of String)
        ' GetTempFileName creates an empty file, which the copy overwrites because overwrite is
        ' True. Index 0 always holds the direct copy; index 1, if added, holds the converter's
        ' output.
        tempFileList.Add(Path.GetTempFileName())
        File.Copy(settingsFile, tempFileList(0), True)

        ' The copy keeps the source's read-only attribute; clearing it makes the copy a normal
        ' file that DeleteFile can remove later, since File.Delete fails on read-only files.
        If ((File.GetAttributes(tempFileList(0)) And FileAttributes.ReadOnly) = FileAttributes.ReadOnly) Then
            File.SetAttributes(tempFileList(0), FileAttributes.Normal)
        End If

        ' Becomes True only when the converter produced the database that was read; the flag is
        ' then passed on to SetupSaveFile.
        Dim fileConverted As Boolean = False
        sqlConnectionString = String.Format(CONNECTIONSTRING, tempFileList(0))
        sqlConn = New SqlCeConnection(sqlConnectionString)
        Try
            ' A SqlCeException here is taken as a possible older-format file and sent through the
            ' converter, while any other exception type from Open goes to the outer Catch and
            ' rejects the file.
            sqlConn.Open()
        Catch sqlEx As SqlCeException
            'this OK. MAY just be an old format .bst file
            tempFileList.Add(Path.GetTempFileName)

            Dim processError = False
            Dim x As Process = Nothing
            ' A blank or empty exeDirectory falls back to the running application's folder, and
            ' the converter is looked for in its SettingsFileConverter subfolder.
            If (String.IsNullOrWhiteSpace(exeDirectory)) Then
                exeDirectory = My.Application.Info.DirectoryPath
            End If
            ' The arguments are the original file (not the temporary copy) and the second
            ' temporary path, each quoted so that paths with spaces stay whole; the window is
            ' hidden.
            x = Process.Start(New ProcessStartInfo(Path.Combine(exeDirectory, "SettingsFileConverter", "SettingsFileConverter_CLI.exe"), _
                                          String.Format("""{0}"" ""{1}""", settingsFile, tempFileList(1))) _
                                          With {.WindowStyle = ProcessWindowStyle.Hidden})

            ' Waits at most 30000 ms (30 s); on timeout the process is killed and the file is
            ' treated as bad, and a failed Kill is only logged.
            If Not x.WaitForExit(30000) Then
                processError = True
                Try
                    x.Kill()
                    x.WaitForExit()
                Catch killEx As Exception
                    log.Error(killEx)
                End Try
            End If

            ' ExitCode is read only when the process ended on its own, and any nonzero code marks
            ' the conversion as failed.
            If Not processError Then
                If x.ExitCode <> 0 Then
                    processError = True
                End If
            End If
            x.Dispose()

            ' On failure it is the original SqlCeException, with the error attached, that gets
            ' logged.
            If processError Then
                'bad file.
                sqlConn.Dispose()
                Return NotValidFile(sqlEx, dataFileType, settingsFile, tempFileList)
            End If

            fileConverted = True
            ' The same connection object is pointed at the converted file; if it still will not
            ' open, the file is rejected.
            sqlConnectionString = String.Format(CONNECTIONSTRING, tempFileList(1))
            sqlConn.ConnectionString = sqlConnectionString
            Try
                sqlConn.Open()
            Catch openEx As Exception
                sqlConn.Dispose()
                Return NotValidFile(openEx, dataFileType, settingsFile, tempFileList)
            End Try
        Catch ex As Exception
            ' Handles exceptions other than SqlCeException from the first Open.
            Return NotValidFile(ex, dataFileType, settingsFile, tempFileList)
        End Try

        Try
            ' The order matters: VersionInfo comes first so DataVersion is known, and FileDetails
            ' comes next so the password, file type and device are checked before any settings,
            ' logic or history are loaded. Each step records failure in _errorType, and the later
            ' steps are then skipped.
            ReadVersionInfo(sqlConn, settingsFile)
            If _errorType = DataFileErrorType.NoErrors Then
                ReadFileDetails(sqlConn, settingsFile, dataFileType, deviceName, password)
            End If
            If _errorType = DataFileErrorType.NoErrors Then
                ReadSettings(sqlConn, settingsFile, dataFileType)
            End If
            If _errorType = DataFileErrorType.NoErrors Then
                ReadLogicSettings(sqlConn, settingsFile)
            End If
            If _errorType = DataFileErrorType.NoErrors Then
                ReadFileHistory(sqlConn, settingsFile)
            End If
        Catch ex As Exception
            ' The Read methods catch their own errors, but anything that still escapes them marks
            ' the file invalid here.
            _errorType = DataFileErrorType.NotValidDataFile
            _errorMessage = NotValidFileMessage(dataFileType, settingsFile)
            ex.Data.Add("ErrorType", _errorType)
            ex.Data.Add("Error", _errorMessage)
            log.Error(ex)
        Finally
            ' This Finally runs on both success and failure; the connection is closed before the
            ' temporary files are deleted so they are no longer in use.
            sqlConn.Close()
            sqlConn.Dispose()
            tempFileList.ForEach(AddressOf DeleteFile)
        End Try

        ' Only a fully clean read records the original path and the conversion flag for saving;
        ' the temporary paths are never stored.
        If _errorType = DataFileErrorType.NoErrors Then
            _settingsFileData.SettingsFileInfo.SetupSaveFile(settingsFile, fileConverted)
            Return True
        End If

        ' The failure is logged once more here, as a summary.
        log.ErrorFormat("OpenDataFile: {0} - {1}", _errorType, _errorMessage)
        Return False
    End Function

    Public Function ProcessSpecialOperations(settings As List(Of String), databaseFileNamenPath As String) As Boolean
        ' Delegates to SettingsCollection.ProcessSpecialOperations on the loaded settings.
        Return _settingsFileData.Settings.ProcessSpecialOperations(settings, databaseFileNamenPath)
    End Function

    ''' <summary>
    ''' Writes the given settingsFileData, which need not be the data this instance opened, to the
    ''' path in its SettingsFileInfo.SettingsFile. dataFileVersion is stored as given in
    ''' VersionInfo, so it needs the "name=number" shape the Check methods parse. quietMode
    ''' suppresses the conversion message box. Every failure returns False with ErrorType set to
    ''' DataFileSaveError.
    ''' </summary>
    Public Function SaveDataFile(settingsFileData As SettingsFileData, dataFileVersion As String, _
                                dataFileType As DataFileInfo.DataFileDataType, Optional quietMode As Boolean = False) As Boolean
        Dim converted As Boolean
        Dim tmpFile As String
        Dim sqlConnectionString As String
        Dim sqlConn As SqlCeConnection

        If dataFileType = DataFileInfo.DataFileDataType.DataFileNotSet Then
            _errorType = DataFileErrorType.DataFileSaveError
            _errorMessage = MLString.ml_string(38, "Data file type was not set.")
            Return False
        End If

        ' For an old-format file, a history entry is added and UpdateFileExtension is called
        ' before anything is written, so whatever path that sets is the one replaced below. These
        ' in-memory changes remain even if the save fails.
        If settingsFileData.SettingsFileInfo.OldFileFormat Then
            settingsFileData.SettingsFileInfo.FileHistory.Add(MLString.ml_string(53, "System - Settings file was converted to the new file format."))
            settingsFileData.SettingsFileInfo.UpdateFileExtension(True)
            converted = True
        End If

        ' The chosen type is stored before WriteFileDetails encodes it into the DeviceType column.
        settingsFileData.SettingsFileInfo.SetDataFileType(dataFileType)

        Try
            tmpFile = Path.GetTempFileName
            ' The embedded blank database must already hold the five tables, since each Write
            ' method builds its schema from a SELECT * on one of them.
            ResourceUtilities.GetEmbeddedFile("blankdatafile.dat", tmpFile)
        Catch ex As Exception
            DeleteFile(tmpFile)
            _errorType = DataFileErrorType.DataFileSaveError
            _errorMessage = MLString.ml_string(39, "Could not create temporary settings file.")
            Return False
        End Try

        ' Only this temporary database is written to, and the real file is untouched until every
        ' table has been written.
        sqlConnectionString = String.Format(CONNECTIONSTRING, tmpFile)
        sqlConn = New SqlCeConnection(sqlConnectionString)
        Try
            sqlConn.Open()
        Catch ex As Exception
            sqlConn.Dispose()
            DeleteFile(tmpFile)
            _errorType = DataFileErrorType.DataFileSaveError
            _errorMessage = MLString.ml_string(12, "Could not open a connection to the temporary file.")
            ex.Data.Add("ErrorType", _errorType)
            ex.Data.Add("Error", _errorMessage)
            log.Error(ex)
            Return False
        End Try

        ' The write order is settings, logic, file details, version, then history. Each failure
        ' closes and disposes the connection and deletes the temporary file, leaving the target
        ' file as it was.
        If Not WriteSettings(sqlConn, settingsFileData.Settings) Then
            sqlConn.Close()
            sqlConn.Dispose()
            DeleteFile(tmpFile)
            _errorType = DataFileErrorType.DataFileSaveError
            _errorMessage = MLString.ml_string(13, "Error was generated when trying to save the settings.")
            log.ErrorFormat("SaveDataFile: {0} - {1}", _errorType, _errorMessage)
            Return False
        End If

        If Not WriteLogicSettings(sqlConn, settingsFileData.LogicData) Then
            sqlConn.Close()
            sqlConn.Dispose()
            DeleteFile(tmpFile)
            _errorType = DataFileErrorType.DataFileSaveError
            _errorMessage = MLString.ml_string(14, "Error was generated when trying to save the logic settings.")
            log.ErrorFormat("SaveDataFile: {0} - {1}", _errorType, _errorMessage)
            Return False
        End If

        If Not WriteFileDetails(sqlConn, settingsFileData.SettingsFileInfo) Then
            sqlConn.Close()
            sqlConn.Dispose()
            DeleteFile(tmpFile)
            _errorType = DataFileErrorType.DataFileSaveError
            _errorMessage = MLString.ml_string(16, "Error was generated when trying to save the file details.")
            log.ErrorFormat("SaveDataFile: {0} - {1}", _errorType, _errorMessage)
            Return False
        End If

        If Not WriteVersionInfo(sqlConn, dataFileVersion) Then
            sqlConn.Close()
            sqlConn.Dispose()
            DeleteFile(tmpFile)
            _errorType = DataFileErrorType.DataFileSaveError
            _errorMessage = MLString.ml_string(17, "Error was generated when trying to save the file version.")
            log.ErrorFormat("SaveDataFile: {0} - {1}", _errorType, _errorMessage)
            Return False
        End If

        ' The "saved" entry is added to the caller's collection before the history is written, so
        ' it is part of the saved history; it stays in memory even if that write fails.
        settingsFileData.SettingsFileInfo.FileHistory.Add(MLString.ml_string(43, "Settings file was saved"))
        If Not WriteFileHistory(sqlConn, settingsFileData.SettingsFileInfo) Then
            sqlConn.Close()
            sqlConn.Dispose()
            DeleteFile(tmpFile)
            _errorType = DataFileErrorType.DataFileSaveError
            _errorMessage = MLString.ml_string(15, "Error was generated when trying to save the file history.")
            log.ErrorFormat("SaveDataFile: {0} - {1}", _errorType, _errorMessage)
            Return False
        End If

        ' Closed before the copy, so the temporary database is finished and no longer in use.
        sqlConn.Close()
        sqlConn.Dispose()

        Dim backupFile As String = Nothing
        Try
            ' The existing file is deleted first, and the temp file is then copied over it. If the
            ' delete fails, a read-only attribute picks the message telling the user to use Save
            ' As. A copy of the existing file is kept until the new file is in place.
            If File.Exists(settingsFileData.SettingsFileInfo.SettingsFile) Then
                ' The backup copy is given Normal attributes, so a read-only original does not
                ' make the backup impossible to delete.
                backupFile = Path.GetTempFileName()
                File.Copy(settingsFileData.SettingsFileInfo.SettingsFile, backupFile, True)
                File.SetAttributes(backupFile, FileAttributes.Normal)
                File.Delete(settingsFileData.SettingsFileInfo.SettingsFile)
            End If
        Catch ex As Exception
            DeleteFile(tmpFile)
            DeleteFile(backupFile)
            _errorType = DataFileErrorType.DataFileSaveError
            ' The attributes are read again on the target path to choose between the read-only
            ' message and the generic one.
            If ((File.GetAttributes(settingsFileData.SettingsFileInfo.SettingsFile) And FileAttributes.ReadOnly) = FileAttributes.ReadOnly) Then
                _errorMessage = MLString.ml_string(44, "Data file is marked ReadOnly so it can not be saved.  Use File SaveAs to save the file with a new filename")
            Else
                _errorMessage = MLString.ml_string(45, "Error was generated trying to save the file")
            End If
            ex.Data.Add("ErrorType", _errorType)
            ex.Data.Add("Error", _errorMessage)
            log.Error(ex)
            Return False
        End Try

        Try
            ' If the target was deleted above, this copy simply creates it again. On failure the
            ' backup is copied back so the old file is not lost; a failed restore is only logged,
            ' and the backup is then left in place.
            File.Copy(tmpFile, settingsFileData.SettingsFileInfo.SettingsFile, True)
        Catch ex As Exception
            If backupFile IsNot Nothing Then
                Try
                    File.Copy(backupFile, settingsFileData.SettingsFileInfo.SettingsFile, True)
                    DeleteFile(backupFile)
                Catch restoreEx As Exception
                    log.Error(restoreEx)
                End Try
            End If
            DeleteFile(tmpFile)
            _errorType = DataFileErrorType.DataFileSaveError
            _errorMessage = MLString.ml_string(45, "Error was generated trying to save the file")
            ex.Data.Add("ErrorType", _errorType)
            ex.Data.Add("Error", _errorMessage)
            log.Error(ex)
            Return False
        End Try
        ' On success both the temporary file and the backup are removed; DeleteFile ignores a
        ' Nothing backup path, because File.Exists returns False for it.
        DeleteFile(tmpFile)
        DeleteFile(backupFile)
        ' The conversion notice is always logged, and it is shown in a message box only when
        ' quietMode is False.
        If converted Then
            Dim msg = String.Format(MLString.ml_string(46, "The settings file was converted to the new file format and saved as {0}."), settingsFileData.SettingsFileInfo.SettingsFile)
            log.VerboseFormat("SaveDataFile: {0}", msg)
            If Not quietMode Then
                MessageBox.Show(msg)
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' Shared, so it can be shown without an instance; in the format, {0} is the file name, {1} the
    ''' program name and {2} the device name, matching the order of the arguments.
    ''' </summary>
    Public Shared Sub NewIXSATROMessage(fileName As String, programName As String, deviceName As String)
        MessageBox.Show(String.Format(MLString.ml_string(18, "The {2} data file, '{0}', was made by a newer version of {1} and can not be opened.  Please contact Basler Electric (www.vendor-support.example) for the new version of {1}."), _
                                      fileName, programName, deviceName), _
                        String.Format(MLString.ml_string(19, "New {0} Available"), programName), MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    ''' <summary>
    ''' The "not a valid file" message for the kind of file that was being opened.
    ''' </summary>
    Private Function NotValidFileMessage(dataFileType As DataFileInfo.DataFileDataType, settingsFile As String) As String
        If (dataFileType = DataFileInfo.DataFileDataType.LogicLibraryFile) Then
            Return String.Format(NOTAVALIDLOGICLIBRARYFILE, settingsFile, "IXSATROPlus®")
        ElseIf (dataFileType = DataFileInfo.DataFileDataType.WindowWorkspaceFile) Then
            Return String.Format(NOTAVALIDWINDOWWORKSPACEFILE, settingsFile, "IXSATROPlus®")
        End If
        ' Any other type, including SettingsFile, gets the settings-file message.
        Return String.Format(NOTAVALIDIXSATROFILE, settingsFile, "IXSATROPlus®")
    End Function

    ''' <summary>
    ''' Ends an open of a file that is not valid: sets the error, deletes the temp files and logs
    ''' ex with the error attached. Always returns False.
    ''' </summary>
    Private Function NotValidFile(ex As Exception, dataFileType As DataFileInfo.DataFileDataType, settingsFile As String,
                                  tempFileList As List(Of String)) As Boolean
        _errorType = DataFileErrorType.NotValidDataFile
        _errorMessage = NotValidFileMessage(dataFileType, settingsFile)
        tempFileList.ForEach(AddressOf DeleteFile)
        ' Data.Add throws if this exception already carries the same key, so each exception can
        ' pass through here only once.
        ex.Data.Add("ErrorType", _errorType)
        ex.Data.Add("Error", _errorMessage)
        log.Error(ex)
        Return False
    End Function

    Private Shared Sub DeleteFile(fileNameAndPath As String)
        ' A file that is already gone is skipped, and File.Exists is False for Nothing or empty
        ' paths, so those are skipped too; any failure in the delete itself, such as a file in
        ' use, goes up to the caller.
        If File.Exists(fileNameAndPath) Then
            File.Delete(fileNameAndPath)
        End If
    End Sub

    ''' <summary>
    ''' Reads the single FileDetails row into SettingsFileInfo and then applies the password,
    ''' file-type and device checks in turn. Every failure is recorded in _errorType and
    ''' _errorMessage, and nothing is thrown to OpenDataFile.
    ''' </summary>
    Private Sub ReadFileDetails(conn As SqlCeConnection, settingsFile As String, datafileType As DataFileInfo.DataFileDataType, _
                                Optional deviceName As String = "+EMPTY-", Optional password As String = Nothing)
        Dim sqlReader As SqlCeDataReader = Nothing

        Try
            Using command As SqlCeCommand = New SqlCeCommand("SELECT COUNT(*) FROM FileDetails", conn)
                ' Exactly one row is required, and zero or several rows reject the file; the
                ' Return still runs the Finally below.
                If CInt(command.ExecuteScalar()) <> 1 Then
                    ' bad file
                    _errorType = DataFileErrorType.NotValidDataFile
                    _errorMessage = String.Format(NOTAVALIDIXSATROFILE, settingsFile, "IXSATROPlus®")
                    Return
                End If
            End Using

            Using command As SqlCeCommand = New SqlCeCommand("SELECT * FROM FileDetails", conn)
                sqlReader = command.ExecuteReader()
                sqlReader.Read()
                ' WriteFileDetails stores DeviceType as "device:type", so "ABC:Settings File"
                ' splits into "ABC" and "Settings File". A value with no ":" comes from older
                ' files and is taken as a settings file.
                Dim deviceAndType As String() = sqlReader("DeviceType").ToString().Split(":"c)
                _settingsFileData.SettingsFileInfo.DeviceName = deviceAndType(0)
                If deviceAndType.Length = 1 Then
                    ' old version of ixsatro.  The datafiletype was not in the file. (pre 3.4)
                    _settingsFileData.SettingsFileInfo.SetDataFileType(DataFileInfo.DataFileDataType.SettingsFile)
                Else
                    _settingsFileData.SettingsFileInfo.SetDataFileType(deviceAndType(1))
                End If
                _settingsFileData.SettingsFileInfo.AdditionalInfo = sqlReader("AdditionalInfo").ToString()
                _settingsFileData.SettingsFileInfo.FileComments = sqlReader("FileComments").ToString()
                _settingsFileData.SettingsFileInfo.Password = sqlReader("FilePassword").ToString()
                ' "NA" is the stored marker for a file without a password.
                If _settingsFileData.SettingsFileInfo.Password = "NA" Then
                    _settingsFileData.SettingsFileInfo.PasswordSet = False
                Else
                    _settingsFileData.SettingsFileInfo.PasswordSet = True
                    ' A caller-supplied password skips the dialog; without one, the user is
                    ' prompted, and any dialog result other than OK counts as a bad password.
                    If (Not String.IsNullOrEmpty(password)) Then
                        If (Not _settingsFileData.SettingsFileInfo.CheckFilePassword(password)) Then
                            _errorType = DataFileErrorType.BadUserPassword
                            _errorMessage = MLString.ml_string(10, "Bad Password")
                        End If
                    Else
                        Using passForm As DataFilePassword = New DataFilePassword(_settingsFileData.SettingsFileInfo, DataFilePassword.PasswordMode.GetPassword)
                            If passForm.ShowDialog() <> DialogResult.OK Then
                                _errorType = DataFileErrorType.BadUserPassword
                                _errorMessage = MLString.ml_string(10, "Bad Password")
                            End If
                        End Using
                    End If
                End If

                ' The checks run one after another and each overwrites the error, so when several
                ' fail the last one wins. For example, a bad password followed by a wrong device
                ' leaves FileTypeError with the device message.
                If (_settingsFileData.SettingsFileInfo.DataFileType <> datafileType) Then
                    _errorType = DataFileErrorType.FileTypeError
                    If (datafileType = DataFileInfo.DataFileDataType.LogicLibraryFile) Then
                        _errorMessage = String.Format(NOTAVALIDLOGICLIBRARYFILE, settingsFile)
                    ElseIf (datafileType = DataFileInfo.DataFileDataType.WindowWorkspaceFile) Then
                        _errorMessage = String.Format(NOTAVALIDWINDOWWORKSPACEFILE, settingsFile)
                    ElseIf (datafileType = DataFileInfo.DataFileDataType.SettingsFile) Then
                        _errorMessage = String.Format(NOTAVALIDIXSATROFILE, settingsFile, "IXSATROPlus®")
                    End If
                End If

                ' "+EMPTY-" is the marker meaning the caller asked for no device check.
                If (deviceName <> "+EMPTY-" AndAlso _settingsFileData.SettingsFileInfo.DeviceName <> deviceName) Then
                    _errorType = DataFileErrorType.FileTypeError
                    If (datafileType = DataFileInfo.DataFileDataType.LogicLibraryFile) Then
                        _errorMessage = String.Format(MLString.ml_string(47, "The file {0} you have selected is a BESTlogic™Plus logic library for a {1} device."), _
                                                      settingsFile, _settingsFileData.SettingsFileInfo.DeviceName)
                    ElseIf (datafileType = DataFileInfo.DataFileDataType.WindowWorkspaceFile) Then
                        _errorMessage = String.Format(MLString.ml_string(60, "The file {0} you have selected is a Window Workspace file for a {1} device."), _
                                                      settingsFile, _settingsFileData.SettingsFileInfo.DeviceName)
                    ElseIf (datafileType = DataFileInfo.DataFileDataType.SettingsFile) Then
                        _errorMessage = String.Format(MLString.ml_string(41, "The file '{0}' you have selected is a settings file for a {1} device."), _
                                                      settingsFile, _settingsFileData.SettingsFileInfo.DeviceName)
                    End If
                End If
            End Using

        Catch ex As Exception
            ' A missing column or a bad value rejects the file with the settings-file message,
            ' whatever type was requested.
            _errorType = DataFileErrorType.NotValidDataFile
            _errorMessage = String.Format(NOTAVALIDIXSATROFILE, settingsFile, "IXSATROPlus®")
            ex.Data.Add("ErrorType", _errorType)
            ex.Data.Add("Error", _errorMessage)
            log.Error(ex)
        Finally
            ' The reader is closed here instead of by Using, because it was assigned inside the
            ' command's Using block.
            If (sqlReader IsNot Nothing) Then
                sqlReader.Close()
                sqlReader.Dispose()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the history with a fresh collection and adds one item for each FileHistory row, in
    ''' the order the reader returns them.
    ''' </summary>
    Private Sub ReadFileHistory(conn As SqlCeConnection, settingsFile As String)
        Try
            _settingsFileData.SettingsFileInfo.FileHistory = New DataFileHistoryCollection
            _settingsFileData.SettingsFileInfo.FileHistory.Clear()
            Using command As SqlCeCommand = New SqlCeCommand("SELECT * FROM FileHistory", conn)
                Using sqlReader As SqlCeDataReader = command.ExecuteReader
                    While sqlReader.Read
                        _settingsFileData.SettingsFileInfo.FileHistory.Add(sqlReader("UserName").ToString, sqlReader("PCName").ToString, _
                                                                           sqlReader("DateNTime").ToString, sqlReader("Remarks").ToString)
                    End While
                    sqlReader.Close()
                End Using
            End Using
        Catch ex As Exception
            _errorType = DataFileErrorType.NotValidDataFile
            _errorMessage = String.Format(NOTAVALIDIXSATROFILE, settingsFile, "IXSATROPlus®")
            ex.Data.Add("ErrorType", _errorType)
            ex.Data.Add("Error", _errorMessage)
            log.Error(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds LogicData from the LogicData table. PLCCodeCCValue and PLCCodeApplicationOption may
    ''' be missing in older files: reading a missing column throws, and the defaults 1 and "*" are
    ''' used instead. An empty application option also becomes "*".
    ''' </summary>
    Private Sub ReadLogicSettings(conn As SqlCeConnection, settingsFile As String)
        Dim groupNumber As Integer
        Dim plcCode As String
        Dim plcCodeValid As Boolean
        Dim plcCodeCC As Integer
        Dim ordinal As Integer
        Dim applicationCode As String
        Dim errorMessageID As Integer

        Try
            _settingsFileData.LogicData = New LogicDataCollection

            Using command As SqlCeCommand = New SqlCeCommand("SELECT * FROM LogicData", conn)
                Using sqlReader As SqlCeDataReader = command.ExecuteReader()
                    While sqlReader.Read()
                        groupNumber = CInt(sqlReader("GroupNumber"))
                        plcCode = sqlReader("PLCCode").ToString()
                        plcCodeValid = CBool(sqlReader("PLCCodeValid"))
                        errorMessageID = CInt(sqlReader("ErrorMessageID"))
                        Try
                            plcCodeCC = CInt(sqlReader("PLCCodeCCValue"))
                        Catch ex As Exception
                            plcCodeCC = 1
                        End Try

                        Try
                            applicationCode = sqlReader("PLCCodeApplicationOption").ToString()
                        Catch ex As Exception
                            applicationCode = "*"
                        End Try
                        If (String.IsNullOrEmpty(applicationCode)) Then
                            applicationCode = "*"
                        End If
                        _settingsFileData.LogicData.Add(groupNumber, plcCode, plcCodeValid, plcCodeCC, applicationCode, errorMessageID)

                        ordinal = sqlReader.GetOrdinal("LogicPicFile")
                        ' GetBytes with a Nothing buffer returns the field's total length, and the
                        ' array's upper bound is that length minus 1. A 1200-byte picture
                        ' therefore gives New Byte(1199), which has 1200 elements, and an empty
                        ' field gives New Byte(-1), an empty array; the second call then copies
                        ' the bytes.
                        Dim bArray As Byte() = New Byte(CInt(sqlReader.GetBytes(ordinal, 0, Nothing, 0, _
                                                                           Integer.MaxValue) - 1)) {}
                        sqlReader.GetBytes(ordinal, 0, bArray, 0, CType(bArray.Length, Integer))
                        ' The picture is attached after Add, to the item found by groupNumber.
                        _settingsFileData.LogicData(groupNumber).LogicPicFile = bArray
                    End While
                End Using
            End Using
        Catch ex As Exception
            _errorType = DataFileErrorType.NotValidDataFile
            _errorMessage = String.Format(NOTAVALIDIXSATROFILE, settingsFile, "IXSATROPlus®")
            ex.Data.Add("ErrorType", _errorType)
            ex.Data.Add("Error", _errorMessage)
            log.Error(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Loads every Settings row as a name and data pair. For settings files, the AppVersionList
    ''' value read from the file is then copied into PrevVersionList, so the list as it was on
    ''' opening is kept alongside it.
    ''' </summary>
    Private Sub ReadSettings(conn As SqlCeConnection, settingsFile As String, dataFileType As DataFileInfo.DataFileDataType)
        Dim sqlReader As SqlCeDataReader = Nothing
        Try
            _settingsFileData.Settings = New SettingsCollection

            Using command As SqlCeCommand = New SqlCeCommand("SELECT * FROM Settings", conn)
                sqlReader = command.ExecuteReader
                While sqlReader.Read()
                    _settingsFileData.Settings.Add(sqlReader("SettingName").ToString, sqlReader("Data").ToString)
                End While
                sqlReader.Close()

                If (dataFileType = DataFileInfo.DataFileDataType.SettingsFile) Then
                    With _settingsFileData.Settings
                        .SaveSetting("PrevVersionList", .GetSetting("AppVersionList"))
                    End With
                End If
            End Using
        Catch ex As Exception
            ' On failure the reader is closed before the error is recorded.
            If sqlReader IsNot Nothing Then
                sqlReader.Close()
            End If
            _errorType = DataFileErrorType.NotValidDataFile
            _errorMessage = String.Format(NOTAVALIDIXSATROFILE, settingsFile, "IXSATROPlus®")
            ex.Data.Add("ErrorType", _errorType)
            ex.Data.Add("Error", _errorMessage)
            log.Error(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Requires exactly one VersionInfo row and reads DataVersion and CreatedWithBETA from it; a
    ''' CreatedWithBETA value that CBool cannot convert throws and rejects the file.
    ''' </summary>
    Private Sub ReadVersionInfo(conn As SqlCeConnection, settingsFile As String)
        Try
            Using command As SqlCeCommand = New SqlCeCommand("SELECT COUNT(*) FROM VersionInfo", conn)
                If CInt(command.ExecuteScalar()) <> 1 Then
                    ' bad file
                    _errorType = DataFileErrorType.NotValidDataFile
                    _errorMessage = String.Format(NOTAVALIDIXSATROFILE, settingsFile, "IXSATROPlus")
                    Return
                End If
            End Using

            Using command As SqlCeCommand = New SqlCeCommand("SELECT * FROM VersionInfo", conn)
                Using sqlReader As SqlCeDataReader = command.ExecuteReader()
                    sqlReader.Read()
                    _dataVersion = sqlReader("DataVersion").ToString()
                    _createWithBETAVersion = CBool(sqlReader("CreatedWithBETA"))
                End Using
            End Using

        Catch ex As Exception
            _errorType = DataFileErrorType.NotValidDataFile
            _errorMessage = String.Format(NOTAVALIDIXSATROFILE, settingsFile, "IXSATROPlus®")
            ex.Data.Add("ErrorType", _errorType)
            ex.Data.Add("Error", _errorMessage)
            log.Error(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the single FileDetails row into the blank database, joining the device name and a
    ''' type label as "device:label" for ReadFileDetails to split on ":". Any exception is logged
    ''' and the method returns False.
    ''' </summary>
    Private Shared Function WriteFileDetails(conn As SqlCeConnection, fileInfo As DataFileInfo) As Boolean
        Using da As SqlCeDataAdapter = New SqlCeDataAdapter("SELECT * FROM FileDetails", conn)
            Using dsCreator = New DataSet
                Try
                    Dim fileDetailsRow As DataRow

                    ' FillSchema and then Fill load the table structure and any existing rows, and
                    ' SqlCeCommandBuilder derives the INSERT that Update runs for each new row.
                    da.FillSchema(dsCreator, SchemaType.Source, "FileDetails")
                    da.Fill(dsCreator, "FileDetails")
                    Using cb As SqlCeCommandBuilder = New SqlCeCommandBuilder(da)
                        da.InsertCommand = cb.GetInsertCommand
                        With dsCreator.Tables("FileDetails")
                            fileDetailsRow = .NewRow()
                            ' ID is always "1", which matches the single-row rule that
                            ' ReadFileDetails enforces.
                            fileDetailsRow("ID") = "1"
                            If (fileInfo.DataFileType = DataFileInfo.DataFileDataType.SettingsFile) Then
                                fileDetailsRow("DeviceType") = String.Format("{0}:{1}", fileInfo.DeviceName, "Settings File")
                            ElseIf (fileInfo.DataFileType = DataFileInfo.DataFileDataType.LogicLibraryFile) Then
                                fileDetailsRow("DeviceType") = String.Format("{0}:{1}", fileInfo.DeviceName, "BESTlogic+ Logic Library")
                            ElseIf (fileInfo.DataFileType = DataFileInfo.DataFileDataType.WindowWorkspaceFile) Then
                                fileDetailsRow("DeviceType") = String.Format("{0}:{1}", fileInfo.DeviceName, "Window Workspace File")
                            End If
                            fileDetailsRow("FilePassword") = fileInfo.Password
                            fileDetailsRow("AdditionalInfo") = fileInfo.AdditionalInfo
                            fileDetailsRow("FileComments") = fileInfo.FileComments

                            .Rows.Add(fileDetailsRow)
                        End With
                        da.Update(dsCreator, "FileDetails")
                    End Using
                    Return True
                Catch ex As Exception
                    log.Error(ex)
                End Try
            End Using
        End Using
        Return False
    End Function

    ''' <summary>
    ''' Writes every history item as a new row inside a transaction that is committed only after
    ''' Update succeeds. The insert command is bound to the connection and the transaction so that
    ''' its rows belong to it.
    ''' </summary>
    Private Shared Function WriteFileHistory(conn As SqlCeConnection, fileInfo As DataFileInfo) As Boolean
        Using da As SqlCeDataAdapter = New SqlCeDataAdapter("SELECT * FROM FileHistory", conn)
            Using dsCreator = New DataSet
                Try
                    Dim fileHistoryRow As DataRow
                    Dim historyItem As DataFileHistoryCollection.DataFileHistoryItem

                    da.FillSchema(dsCreator, SchemaType.Source, "FileHistory")
                    da.Fill(dsCreator, "FileHistory")
                    Using cb As SqlCeCommandBuilder = New SqlCeCommandBuilder(da)
                        da.InsertCommand = cb.GetInsertCommand
                        Dim trans As SqlCeTransaction = conn.BeginTransaction
                        da.InsertCommand.Connection = conn
                        da.InsertCommand.Transaction = trans
                        With dsCreator.Tables("FileHistory")
                            For i As Integer = 0 To fileInfo.FileHistory.Count - 1
                                historyItem = fileInfo.FileHistory.Item(i)
                                ' add to the end of the file
                                fileHistoryRow = .NewRow()
                                fileHistoryRow("UserName") = historyItem.UserName
                                fileHistoryRow("PCName") = historyItem.PCName
                                fileHistoryRow("DateNTime") = historyItem.DateNTime
                                fileHistoryRow("Remarks") = historyItem.Remarks

                                .Rows.Add(fileHistoryRow)
                            Next
                            da.Update(dsCreator, "FileHistory")
                            trans.Commit()
                        End With
                    End Using
                    Return True
                Catch ex As Exception
                    log.Error(ex)
                End Try
            End Using
        End Using

        Return False
    End Function

    ''' <summary>
    ''' Writes one row per logic item. GroupNumber is the item's position from 0 to Count - 1 in the
    ''' collection, which is the key ReadLogicSettings uses to find the item again when it attaches
    ''' the picture.
    ''' </summary>
    Private Shared Function WriteLogicSettings(conn As SqlCeConnection, logicData As LogicDataCollection) As Boolean
        Using da As SqlCeDataAdapter = New SqlCeDataAdapter("SELECT * FROM LogicData", conn)
            Using dsCreator = New DataSet
                Try
                    Dim logicRow As DataRow

                    da.FillSchema(dsCreator, SchemaType.Source, "LogicData")
                    da.Fill(dsCreator, "LogicData")
                    Using cb As SqlCeCommandBuilder = New SqlCeCommandBuilder(da)
                        da.InsertCommand = cb.GetInsertCommand
                        With dsCreator.Tables("LogicData")
                            Dim item As LogicDataCollection.LogicDataItem
                            For groupNum As Integer = 0 To logicData.Count - 1
                                item = logicData(groupNum)
                                logicRow = .NewRow()
                                logicRow("GroupNumber") = groupNum
                                logicRow("PLCCode") = item.PLCCode
                                logicRow("PLCCodeValid") = item.PLCCodeValid
                                logicRow("PLCCodeCCValue") = item.LogicPLCCodeCCValue
                                logicRow("PLCCodeApplicationOption") = item.LogicPLCCodeApplicationOption
                                logicRow("ErrorMessageID") = item.ErrorMessageID
                                logicRow("LogicPicFile") = item.LogicPicFile
                                .Rows.Add(logicRow)
                            Next
                            da.Update(dsCreator, "LogicData")
                        End With
                        Return True
                    End Using
                Catch ex As Exception
                    log.Error(ex)
                End Try
            End Using
        End Using

        Return False
    End Function

    ''' <summary>
    ''' Writes one Settings row per SettingItem, with the name and data as stored.
    ''' </summary>
    Private Shared Function WriteSettings(conn As SqlCeConnection, settings As SettingsCollection) As Boolean
        Using da As SqlCeDataAdapter = New SqlCeDataAdapter("SELECT * FROM Settings", conn)
            Using dsCreator = New DataSet
                Try
                    Dim settingsRow As DataRow

                    da.FillSchema(dsCreator, SchemaType.Source, "Settings")
                    da.Fill(dsCreator, "Settings")
                    Using cb As SqlCeCommandBuilder = New SqlCeCommandBuilder(da)
                        da.InsertCommand = cb.GetInsertCommand
                        With dsCreator.Tables("Settings")
                            For Each item As SettingsCollection.SettingItem In settings.SettingItems
                                settingsRow = .NewRow()
                                settingsRow("SettingName") = item.Name
                                settingsRow("Data") = item.Data
                                .Rows.Add(settingsRow)
                            Next
                            da.Update(dsCreator, "Settings")
                        End With
                        Return True
                    End Using
                Catch ex As Exception
                    log.Error(ex)
                End Try
            End Using
        End Using

        Return False
    End Function

    ''' <summary>
    ''' Writes the single VersionInfo row with ID "1"; files saved here always have CreatedWithBETA
    ''' set to False.
    ''' </summary>
    Private Shared Function WriteVersionInfo(conn As SqlCeConnection, dataFileVersion As String) As Boolean
        Using da As SqlCeDataAdapter = New SqlCeDataAdapter("SELECT * FROM VersionInfo", conn)
            Using dsCreator = New DataSet
                Try
                    Dim versionRow As DataRow

                    da.FillSchema(dsCreator, SchemaType.Source, "VersionInfo")
                    da.Fill(dsCreator, "VersionInfo")
                    Using cb As SqlCeCommandBuilder = New SqlCeCommandBuilder(da)
                        da.InsertCommand = cb.GetInsertCommand
                        With dsCreator.Tables("VersionInfo")
                            versionRow = .NewRow()
                            versionRow("ID") = "1"
                            versionRow("DataVersion") = dataFileVersion
                            versionRow("CreatedWithBETA") = False
                            .Rows.Add(versionRow)
                        End With
                        da.Update(dsCreator, "VersionInfo")
                    End Using
                    Return True
                Catch ex As Exception
                    log.Error(ex)
                End Try
            End Using
        End Using
        Return False
    End Function

    ''' <summary>
    ''' The explicit codes run from 0 to 8. The names after them are aliases with equal values, so
    ''' comparisons cannot tell, for example, PasswordError from BadUserPassword, and ToString on
    ''' such a value may return either name.
    ''' </summary>
    Public Enum DataFileErrorType
        NoErrors = 0
        NotValidDataFile = 1
        OldIXSATRODataFile = 2
        BadUserPassword = 3
        DataFileSaveError = 4
        WrongDeviceName = 5
        FileTypeError = 6
        NoFileToOpen = 7
        NO_GS_ENTRY = 8
        ' Names callers use for the same errors.
        NoError = NoErrors
        NONE = NoErrors
        PasswordError = BadUserPassword
        OldVersion = OldIXSATRODataFile
        DeviceFamilyMismatch = WrongDeviceName
    End Enum

    ''' <summary>
    ''' The values are implicit: OK is 0, Updated 1, ErrorUpdating 2, NewIXSATRONeeded 3 and
    ''' CreatedWithBETAVersion 4. Each alias below reuses its target's number and so compares equal
    ''' to it.
    ''' </summary>
    Public Enum DataFileStatus
        OK
        Updated
        ErrorUpdating
        NewIXSATRONeeded
        CreatedWithBETAVersion
        ' Names callers use for the same results.
        NewIXSATRO = NewIXSATRONeeded
        NewerIXSATRO = NewIXSATRONeeded
        NeedsNewerIXSATRO = NewIXSATRONeeded
        UpgradeNeeded = NewIXSATRONeeded
        TooOld = NewIXSATRONeeded
        VersionTooLow = NewIXSATRONeeded
        InvalidFileVersionTooHigh = NewIXSATRONeeded
        [Error] = ErrorUpdating
        UpdateFailed = ErrorUpdating
        LoadFailed = ErrorUpdating
        InvalidFileVersion = ErrorUpdating
        ''' <summary>
        ''' OldIXSATRO equals Updated (1), not NewIXSATRONeeded.
        ''' </summary>
        OldIXSATRO = Updated
    End Enum
End Class
