Imports System.Data.Odbc
Imports System.IO

''' <summary>
''' Reads an old-format data file (.bst settings file, .bsl logic library): an Access (Jet)
''' database holding the tables VersionInfo, FileDetails, Settings, LogicData and FileHistory.
''' There is no Jet engine here, so the file is read through ODBC with the MDBTools driver
''' (Debian's odbc-mdbtools), which reads Jet 3 and Jet 4 files; the database password is not
''' needed for reading. Columns are named in the SELECT and read by position, since the driver
''' hands no column names to Mono's ODBC reader.
''' </summary>
Public Class DataFile_Access

#Region " Fields "

    Private Const CONNECTIONSTRING As String = "Driver={{MDBTools}};DBQ={0};"

#End Region 'Fields

#Region " Constructors "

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

    Public ReadOnly Property FileType() As DataFileInfo.DataFileDataType
        Get
            Return _settingsFileData.SettingsFileInfo.DataFileType
        End Get
    End Property

    Public Shared ReadOnly Property LOGICLIBRARY_FILE_FILTER() As String
        Get
            Return "BESTLogicPlus Library Files (*.bsl)|*.bsl"
        End Get
    End Property

    Public ReadOnly Property SettingsFileData() As SettingsFileData
        Get
            Return _settingsFileData
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_FILE_FILTER() As String
        Get
            Return String.Format("{0} Setting Files (*.bst)|*.bst", ProgramNames.IXSATRO_NAME)
        End Get
    End Property

#End Region 'Properties

#Region " Methods "

    ''' <summary>
    ''' Reads the whole file into SettingsFileData. Returns False with ErrorMessage set when the
    ''' file is missing or is not an old-format data file.
    ''' </summary>
    Public Function OpenDataFile(ByVal fileName As String) As Boolean
        If Not File.Exists(fileName) Then
            _errorMessage = String.Format("The file '{0}' was not found.", fileName)
            Return False
        End If

        Try
            Using conn As New OdbcConnection(String.Format(CONNECTIONSTRING, fileName))
                conn.Open()
                ReadVersionInfo(conn)
                ReadFileDetails(conn)
                ReadSettings(conn)
                ReadLogicData(conn)
                ReadFileHistory(conn)
            End Using
        Catch ex As Exception
            _errorMessage = String.Format("The file '{0}' is not a valid {1} settings file. ({2})", fileName, ProgramNames.IXSATRO_NAME, ex.Message)
            Return False
        End Try

        'the old file is the one the new file is saved from
        _settingsFileData.SettingsFileInfo.SetupSaveFile(fileName, False)
        Return True
    End Function

    Private Sub ReadVersionInfo(ByVal conn As OdbcConnection)
        Using cmd As New OdbcCommand("SELECT DataVersion FROM VersionInfo", conn)
            Using reader As OdbcDataReader = cmd.ExecuteReader()
                If Not reader.Read() Then
                    Throw New InvalidDataException("The file holds no version information.")
                End If
                _dataVersion = reader(0).ToString()
            End Using
        End Using
    End Sub

    Private Sub ReadFileDetails(ByVal conn As OdbcConnection)
        Using cmd As New OdbcCommand("SELECT DeviceType, FilePassword, AdditionalInfo, FileComments FROM FileDetails", conn)
            Using reader As OdbcDataReader = cmd.ExecuteReader()
                If Not reader.Read() Then
                    Throw New InvalidDataException("The file holds no file details.")
                End If
                With _settingsFileData.SettingsFileInfo
                    'DeviceType is "device:type"; files without the type part are settings files
                    Dim deviceAndType As String() = reader(0).ToString().Split(":"c)
                    .DeviceName = deviceAndType(0)
                    If deviceAndType.Length = 1 Then
                        .SetDataFileType(DataFileInfo.DataFileDataType.SettingsFile)
                    Else
                        .SetDataFileType(deviceAndType(1))
                    End If
                    .Password = reader(1).ToString()
                    .PasswordSet = (.Password <> "NA")
                    .AdditionalInfo = reader(2).ToString()
                    .FileComments = reader(3).ToString()
                End With
            End Using
        End Using
    End Sub

    Private Sub ReadSettings(ByVal conn As OdbcConnection)
        Using cmd As New OdbcCommand("SELECT SettingName, Data FROM Settings", conn)
            Using reader As OdbcDataReader = cmd.ExecuteReader()
                While reader.Read()
                    _settingsFileData.Settings.Add(reader(0).ToString(), reader(1).ToString())
                End While
            End Using
        End Using
    End Sub

    Private Sub ReadLogicData(ByVal conn As OdbcConnection)
        Using cmd As New OdbcCommand("SELECT GroupNumber, PLCCode, PLCCodeValid, PLCCodeCCValue, ErrorMessageID FROM LogicData", conn)
            Using reader As OdbcDataReader = cmd.ExecuteReader()
                While reader.Read()
                    _settingsFileData.LogicData.Add(CInt(reader(0)), reader(1).ToString(), CBool(reader(2)), CInt(reader(3)), CInt(reader(4)))
                    'the old format holds no logic pictures
                    _settingsFileData.LogicData(_settingsFileData.LogicData.Count - 1).LogicPicFile = New Byte() {}
                End While
            End Using
        End Using
    End Sub

    Private Sub ReadFileHistory(ByVal conn As OdbcConnection)
        'the file's own history replaces the "new file" entry
        _settingsFileData.SettingsFileInfo.FileHistory.Clear()
        Using cmd As New OdbcCommand("SELECT UserName, PCName, DateNTime, Remarks FROM FileHistory", conn)
            Using reader As OdbcDataReader = cmd.ExecuteReader()
                While reader.Read()
                    _settingsFileData.SettingsFileInfo.FileHistory.Add(reader(0).ToString(), reader(1).ToString(), _
                                                                      reader(2).ToString(), reader(3).ToString())
                End While
            End Using
        End Using
    End Sub

#End Region 'Methods

#Region " Fields "

    Private _dataVersion As String
    Private _errorMessage As String
    Private ReadOnly _settingsFileData As SettingsFileData

#End Region 'Fields

End Class
