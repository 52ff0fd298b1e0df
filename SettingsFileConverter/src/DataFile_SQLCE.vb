' Saves a SettingsFileData to disk as a SQL Server Compact database. An embedded blank database is
' extracted to a temporary file, filled table by table through one open connection, and then
' copied over the target settings file. SaveDataFile drives the sequence, and each private Write
' helper fills one table and reports failure as False instead of throwing. On any failure the
' connection is released, the temporary file is deleted and the reason is left in ErrorType and
' ErrorMessage for the caller to read after a False return. Shared members supply file dialog
' filters and a newer-version message box.
Imports System.Data.SqlServerCe
Imports System.IO


''' <summary>
''' The last save error is kept in instance fields, so saves that run at the same time through one
''' instance overwrite each other's ErrorType and ErrorMessage.
''' </summary>
<Serializable> Public Class DataFile_SQLCE

#Region " Fields "

    ''' <summary>
    ''' SaveDataFile replaces {0} with the temporary database path; Persist Security Info=False
    ''' keeps the password out of the connection's ConnectionString once it is open.
    ''' </summary>
    Private Const CONNECTIONSTRING As String = "Data Source = {0}; Password = <DATA_FILE_PASSWORD>; Persist Security Info=False;"

#End Region 'Fields

#Region " Constructors "

    ''' <summary>
    ''' After construction the SettingsFileData property is not Nothing, but SaveDataFile writes its
    ''' parameter, not this object.
    ''' </summary>
    Public Sub New()
        _settingsFileData = New SettingsFileData
    End Sub

#End Region 'Constructors

#Region " Properties "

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
    ''' The filter string uses the file dialog format of a description, a pipe, and then a wildcard
    ''' pattern.
    ''' </summary>
    Public Shared ReadOnly Property LOGICLIBRARY_FILE_FILTER() As String
        Get
            Return "BESTLogicPlus Library Files (*.bslx)|*.bslx"
        End Get
    End Property

    Public ReadOnly Property SettingsFileData() As SettingsFileData
        Get
            Return _settingsFileData
        End Get
    End Property

    ''' <summary>
    ''' Built from the program name constant, for example "&lt;name&gt; Setting Files
    ''' (*.bstx)|*.bstx".
    ''' </summary>
    Public Shared ReadOnly Property SETTINGS_FILE_FILTER() As String
        Get
            Return String.Format("{0} Setting Files (*.bstx)|*.bstx", ProgramNames.IXSATRO_NAME)
        End Get
    End Property

#End Region 'Properties

#Region " Methods "

    ''' <summary>
    ''' Returns True only when every table was written and the temporary file was copied to
    ''' SettingsFileInfo.SettingsFile; on False, ErrorType is DataFileSaveError and ErrorMessage
    ''' names the failed step. The passed settingsFileData is modified: its data file type is set
    ''' and a history entry is appended.
    ''' </summary>
    Public Function SaveDataFile(ByVal settingsFileData As SettingsFileData, ByVal dataFileVersion As String, ByVal dataFileType As DataFileInfo.DataFileDataType) As Boolean
        Dim conn As SqlCeConnection
        Dim connString As String
        Dim tempFileName As String

        'check data type
        If (dataFileType = DataFileInfo.DataFileDataType.Unknown) Then
            _errorType = DataFileErrorType.DataFileSaveError
            _errorMessage = "Data file type was not set."
            Return False
        End If

        'sets file type so when file is loaded you can check to see if the correct type
        settingsFileData.SettingsFileInfo.SetDataFileType(dataFileType)

        'get blank data file from embedded resource
        Try
            ' GetTempFileName creates a unique empty file, and the embedded resource is then
            ' extracted to that path. The Write helpers below only insert rows, so they rely on
            ' this file already containing their tables and columns.
            tempFileName = System.IO.Path.GetTempFileName()
            ResourceUtilities.GetEmbeddedFile("blankdatafile.dat", tempFileName)
        Catch ex As Exception
            ' If GetTempFileName itself threw, tempFileName is still Nothing; DeleteFile catches
            ' the resulting error and returns False.
            DeleteFile(tempFileName)
            _errorType = DataFileErrorType.DataFileSaveError
            _errorMessage = "Could not create temporary settings file."
            Return False
        End Try

        connString = String.Format(CONNECTIONSTRING, tempFileName)
        conn = New SqlCeConnection(connString)

        Try
            ' Open failures are caught so that the temporary file can still be removed. The
            ' connection is disposed here because no later step uses it.
            conn.Open()
        Catch ex As Exception
            conn.Dispose()
            DeleteFile(tempFileName)
            _errorType = DataFileErrorType.DataFileSaveError
            _errorMessage = "Could not open a connection to the temporary file."
            Return False
        End Try

        ' Tables are written in this order: settings, logic data, file details, version and
        ' history. Each failure branch repeats the same cleanup, so any new step must close and
        ' dispose conn and delete the temporary file before returning False.
        If (WriteSettings(conn, settingsFileData.Settings) = False) Then
            conn.Close()
            conn.Dispose()
            DeleteFile(tempFileName)
            _errorType = DataFileErrorType.DataFileSaveError
            _errorMessage = "Error was generated when trying to save the settings."
            Return False
        End If

        If (WriteLogicSettings(conn, settingsFileData.LogicData) = False) Then
            conn.Close()
            conn.Dispose()
            DeleteFile(tempFileName)
            _errorType = DataFileErrorType.DataFileSaveError
            _errorMessage = "Error was generated when trying to save the logic settings."
            Return False
        End If

        If (WriteFileDetails(conn, settingsFileData.SettingsFileInfo) = False) Then
            conn.Close()
            conn.Dispose()
            DeleteFile(tempFileName)
            _errorType = DataFileErrorType.DataFileSaveError
            _errorMessage = "Error was generated when trying to save the file details."
            Return False
        End If

        If (WriteVersionInfo(conn, dataFileVersion) = False) Then
            conn.Close()
            conn.Dispose()
            DeleteFile(tempFileName)
            _errorType = DataFileErrorType.DataFileSaveError
            _errorMessage = "Error was generated when trying to save the file version."
            Return False
        End If

        'Add history to FileHistory table
        settingsFileData.SettingsFileInfo.FileHistory.Add("Settings file was saved")
        ' The "Settings file was saved" entry is appended to the caller's history before writing
        ' and remains there even if this write or the later copy fails. For example, saving the
        ' same object three times after construction writes four history rows on the third save.
        If (WriteFileHistory(conn, settingsFileData.SettingsFileInfo) = False) Then
            conn.Close()
            conn.Dispose()
            DeleteFile(tempFileName)
            _errorType = DataFileErrorType.DataFileSaveError
            _errorMessage = "Error was generated when trying to save the file history."
            Return False
        End If

        'All data written to the temp file, so close the connection
        conn.Close()
        ' The database file is released before it is copied below, so the copy reads a closed,
        ' complete file.
        conn.Dispose()

        'copy tempFileName to SettingsFileData.SettingsFileInfo.SettingsFile
        Try
            ' The existing target is deleted first, so a read-only target is caught here rather
            ' than during the copy; the catch then inspects its attributes to pick the message.
            If (File.Exists(settingsFileData.SettingsFileInfo.SettingsFile)) Then
                File.Delete(settingsFileData.SettingsFileInfo.SettingsFile)
            End If
        Catch ex As Exception
            DeleteFile(tempFileName)
            _errorType = DataFileErrorType.DataFileSaveError
            ' A set ReadOnly bit produces the Save As advice; any other delete failure gets the
            ' generic message.
            If ((System.IO.File.GetAttributes(settingsFileData.SettingsFileInfo.SettingsFile) And FileAttributes.ReadOnly) = FileAttributes.ReadOnly) Then
                _errorMessage = "Data file is marked ReadOnly so it can not be saved.  Use File SaveAs to save the file with a new filename"
            Else
                _errorMessage = "Error was generated trying to save the file"
            End If
            Return False
        End Try

        Try
            ' Overwrite is True, so a file that appears at the target between the delete and this
            ' copy is replaced instead of making the copy fail.
            File.Copy(tempFileName, settingsFileData.SettingsFileInfo.SettingsFile, True)
        Catch ex As Exception
            DeleteFile(tempFileName)
            _errorType = DataFileErrorType.DataFileSaveError
            _errorMessage = "Error was generated trying to save the file"
            Return False
        End Try
        ' The temporary file is removed on success as well; a failed delete does not change the
        ' True result.
        DeleteFile(tempFileName)
        Return True
    End Function

    ''' <summary>
    ''' Shows a modal error box saying the file was made by a newer version of the program. {0} is
    ''' the file name, {1} the program name and {2} the device name, so ("a.bstx", "P", "D") starts
    ''' "The D data file, 'a.bstx', was made by a newer version of P".
    ''' </summary>
    Public Shared Sub NewIXSATROMessage(ByVal fileName As String, ByVal programName As String, ByVal deviceName As String)
        Dim message As String

        message = String.Format("The {2} data file, '{0}', was made by a newer version of {1} and can not be opened.  Please contact Basler Electric (www.basler.example) for the new version of {1}.", fileName, programName, deviceName)
        MessageBox.Show(message, String.Format("New {0} Available", programName), MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    ''' <summary>
    ''' Returns False instead of throwing, and callers use it only for cleanup and ignore the
    ''' result. File.Delete does not fail for a missing file, so True also covers a path that was
    ''' never created.
    ''' </summary>
    Private Shared Function DeleteFile(ByVal fileNameAndPath As String) As Boolean
        Dim result As Boolean = True

        Try
            File.Delete(fileNameAndPath)
        Catch ex As Exception
            result = False
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Writes the FileDetails row. FillSchema and Fill load the table's columns and key so that
    ''' SqlCeCommandBuilder can generate the INSERT that Update runs for the added row. Any
    ''' exception, including a column missing from the database, returns False.
    ''' </summary>
    Private Shared Function WriteFileDetails(ByVal conn As SqlCeConnection, ByVal fileInfo As DataFileInfo) As Boolean
        Using dAdapter As New SqlCeDataAdapter("SELECT * FROM FileDetails", conn)
            Using ds As New DataSet
                Try
                    dAdapter.FillSchema(ds, SchemaType.Source, "FileDetails")
                    dAdapter.Fill(ds, "FileDetails")
                    Using cb As New SqlCeCommandBuilder(dAdapter)
                        dAdapter.InsertCommand = cb.GetInsertCommand

                        Dim dt As DataTable = ds.Tables("FileDetails")
                        Dim row As DataRow = dt.NewRow()

                        ' ID is fixed at 1, so each save writes exactly one details row.
                        row.Item("ID") = "1"
                        ' DeviceType joins the device name and a type tag with a colon, so device
                        ' "X" with a settings file gives "X:" followed by SETTINGS_FILETYPESTRING;
                        ' for any other type the column is not assigned.
                        If (fileInfo.DataFileType = DataFileInfo.DataFileDataType.SettingsFile) Then
                            row.Item("DeviceType") = String.Format("{0}:{1}", fileInfo.DeviceName, DataFileInfo.SETTINGS_FILETYPESTRING)
                        ElseIf (fileInfo.DataFileType = DataFileInfo.DataFileDataType.LogicLibraryFile) Then
                            row.Item("DeviceType") = String.Format("{0}:{1}", fileInfo.DeviceName, DataFileInfo.BESTLOGICPLUS_FILETYPESTRING)
                        End If

                        row.Item("FilePassword") = fileInfo.Password 'write the MD5 password to the file
                        row.Item("AdditionalInfo") = fileInfo.AdditionalInfo 'write the additional info
                        row.Item("FileComments") = fileInfo.FileComments 'set file comments

                        dt.Rows.Add(row)
                        dt = Nothing

                        'Save changes to the database file
                        dAdapter.Update(ds, "FileDetails")
                    End Using
                Catch ex As Exception
                    Return False
                End Try
            End Using
        End Using

        Return True
    End Function

    ''' <summary>
    ''' Writes every history entry, in collection order, inside one transaction. The rows are added
    ''' to the DataSet, Update inserts them all and Commit applies them together; if Update throws,
    ''' Commit is never reached and the function returns False.
    ''' </summary>
    Private Shared Function WriteFileHistory(ByVal conn As SqlCeConnection, ByVal fileInfo As DataFileInfo) As Boolean
        Dim i As Integer
        Dim item As DataFileHistoryCollection.DataFileHistoryItem

        Using dAdapter As New SqlCeDataAdapter("SELECT * FROM FileHistory", conn)
            Using ds As New DataSet
                Try
                    dAdapter.FillSchema(ds, SchemaType.Source, "FileHistory")
                    dAdapter.Fill(ds, "FileHistory")
                    Using cb As New SqlCeCommandBuilder(dAdapter)
                        dAdapter.InsertCommand = cb.GetInsertCommand

                        Dim tran As SqlCeTransaction = conn.BeginTransaction()
                        ' The generated insert command is attached to conn and tran explicitly, so
                        ' each insert runs inside the open transaction.
                        dAdapter.InsertCommand.Connection = conn
                        dAdapter.InsertCommand.Transaction = tran

                        ' Looping from 0 to Count - 1 keeps every index valid for the collection's
                        ' Item, which would otherwise throw a general exception.
                        For i = 0 To fileInfo.FileHistory.Count - 1
                            item = fileInfo.FileHistory.Item(i)

                            Dim dt As DataTable = ds.Tables("FileHistory")
                            Dim row As DataRow = dt.NewRow()

                            row.Item("UserName") = item.UserName
                            row.Item("PCName") = item.PCName
                            row.Item("DateNTime") = item.DateNTime
                            row.Item("Remarks") = item.Remarks

                            dt.Rows.Add(row)
                            dt = Nothing
                        Next

                        'Save changes to the database file
                        dAdapter.Update(ds, "FileHistory")
                        tran.Commit()
                    End Using
                Catch ex As Exception
                    Return False
                End Try
            End Using
        End Using

        Return True
    End Function

    ''' <summary>
    ''' Writes one LogicData row per item. GroupNumber is taken from the loop position, so the third
    ''' item is stored as group 2 whatever its own GroupNumber holds.
    ''' </summary>
    Private Shared Function WriteLogicSettings(ByVal conn As SqlCeConnection, ByVal logicData As LogicDataCollection) As Boolean
        Using dAdapter As New SqlCeDataAdapter("SELECT * FROM LogicData", conn)
            Using ds As New DataSet
                Try
                    dAdapter.FillSchema(ds, SchemaType.Source, "LogicData")
                    dAdapter.Fill(ds, "LogicData")
                    Using cb As New SqlCeCommandBuilder(dAdapter)
                        dAdapter.InsertCommand = cb.GetInsertCommand

                        For i As Integer = 0 To logicData.Count - 1
                            Dim item As LogicDataCollection.LogicDataItem = logicData.Item(i)

                            Dim dt As DataTable = ds.Tables("LogicData")
                            Dim row As DataRow = dt.NewRow()

                            row.Item("GroupNumber") = i
                            row.Item("PLCCode") = item.PLCCode
                            row.Item("PLCCodeValid") = item.PLCCodeValid
                            row.Item("PLCCodeCCValue") = item.LogicPLCCodeCCValue
                            row.Item("ErrorMessageID") = item.ErrorMessageID
                            ' LogicPicFile is a byte array and is Nothing for items created by
                            ' LogicDataCollection.Add unless it was set later.
                            row.Item("LogicPicFile") = item.LogicPicFile
                            dt.Rows.Add(row)
                            dt = Nothing
                        Next

                        'Save changes to the database file
                        dAdapter.Update(ds, "LogicData")
                    End Using
                Catch ex As Exception
                    Return False
                End Try
            End Using
        End Using

        Return True
    End Function

    ''' <summary>
    ''' Writes one Settings row per SettingItem as a name and data pair, in SettingItems enumeration
    ''' order. If the table keys on SettingName, a duplicate name makes the add or the Update throw,
    ''' which returns False.
    ''' </summary>
    Private Shared Function WriteSettings(ByVal conn As SqlCeConnection, ByVal settings As SettingsCollection) As Boolean
        Using da As New SqlCeDataAdapter("SELECT * FROM Settings", conn)
            Using ds As New DataSet()
                Try
                    da.FillSchema(ds, SchemaType.Source, "Settings")
                    da.Fill(ds, "Settings")
                    Using cb As New SqlCeCommandBuilder(da)

                        da.InsertCommand = cb.GetInsertCommand

                        For Each item As SettingsCollection.SettingItem In settings.SettingItems
                            Dim dt As DataTable = ds.Tables("Settings")
                            Dim row As DataRow = dt.NewRow()

                            row.Item("SettingName") = item.Name
                            row.Item("Data") = item.Data

                            dt.Rows.Add(row)
                            dt = Nothing
                        Next

                        'Save changes to database file
                        da.Update(ds, "Settings")
                    End Using
                Catch ex As Exception
                    Return False
                End Try
            End Using
        End Using

        Return True
    End Function

    ''' <summary>
    ''' Writes the single VersionInfo row with ID 1 and the given version text; CreatedWithBETA is
    ''' always stored as False.
    ''' </summary>
    Private Shared Function WriteVersionInfo(ByVal conn As SqlCeConnection, ByVal dataFileVersion As String) As Boolean
        Using dAdapter As New SqlCeDataAdapter("SELECT * FROM VersionInfo", conn)
            Using ds As New DataSet
                Try
                    dAdapter.FillSchema(ds, SchemaType.Source, "VersionInfo")
                    dAdapter.Fill(ds, "VersionInfo")
                    Using cb As New SqlCeCommandBuilder(dAdapter)
                        dAdapter.InsertCommand = cb.GetInsertCommand

                        Dim dt As DataTable = ds.Tables("VersionInfo")
                        Dim row As DataRow = dt.NewRow()

                        row.Item("ID") = "1"
                        row.Item("DataVersion") = dataFileVersion
                        row.Item("CreatedWithBETA") = False

                        dt.Rows.Add(row)
                        dt = Nothing

                        'Save changes to the database file
                        dAdapter.Update(ds, "VersionInfo")
                    End Using
                Catch ex As Exception
                    Return False
                End Try
            End Using
        End Using

        Return True
    End Function

#End Region 'Methods

#Region " Nested Types "

    ''' <summary>
    ''' Within this class only DataFileSaveError is assigned, by SaveDataFile; NoErrors is the value
    ''' a new instance's ErrorType starts with.
    ''' </summary>
    Public Enum DataFileErrorType
        NoErrors
        NotValidDataFile
        OldIXSATRODataFile
        BadUserPassword
        DataFileSaveError
        WrongDeviceName
        FileTypeError
    End Enum

    Public Enum DataFileStatus
        OK
        Updated
        ErrorUpdating
        NewIXSATRONeeded
        CreatedWithBETAVersion
    End Enum

#End Region 'Nested Types

#Region " Fields "

    Private _dataVersion As String
    Private _errorMessage As String
    ''' <summary>
    ''' A successful save does not reset this field, so after a later True return it still reports
    ''' the previous failure.
    ''' </summary>
    Private _errorType As DataFileErrorType
    Private _settingsFileData As SettingsFileData

#End Region 'Fields

End Class
