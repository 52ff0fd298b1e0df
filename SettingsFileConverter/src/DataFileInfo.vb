Imports System.Security.Cryptography
Imports System.Text

<Serializable> Public Class DataFileInfo

#Region " Constructors "

    Public Sub New()
        StartNewFile()
    End Sub

#End Region 'Constructors

#Region " Properties "

    Public Property AdditionalInfo() As String
        Get
            Return _additionalInfo
        End Get
        Set(ByVal value As String)
            _additionalInfo = value
        End Set
    End Property


    Public ReadOnly Property DataFileType() As DataFileDataType
        Get
            Return _dataFileType
        End Get
    End Property

    Public Property DeviceName() As String
        Get
            Return _deviceName
        End Get
        Set(ByVal value As String)
            _deviceName = value
        End Set
    End Property

    Public Property FileComments() As String
        Get
            Return _fileComments
        End Get
        Set(ByVal value As String)
            _fileComments = value
        End Set
    End Property

    Public Property FileHistory() As DataFileHistoryCollection
        Get
            Return _fileHistory
        End Get
        Set(ByVal value As DataFileHistoryCollection)
            _fileHistory = value
        End Set
    End Property

    Public ReadOnly Property IsNewFile() As Boolean
        Get
            Return _isNewFile
        End Get
    End Property

    Public WriteOnly Property NewFileFileName() As String
        Set(ByVal value As String)
            _newFileFileName = value
        End Set
    End Property

    Public Property Password() As String
        Get
            Return _password
        End Get
        Set(ByVal value As String)
            _password = value
        End Set
    End Property

    ''' <summary>
    ''' Returns True if a password is set for this file else returns False
    ''' </summary>
    Public Property PasswordSet() As Boolean
        Get
            Return _passwordSet
        End Get
        Set(ByVal value As Boolean)
            _passwordSet = value
        End Set
    End Property

    Public ReadOnly Property PasswordStatusChanged() As Boolean
        Get
            Return _passwordStatusChanged
        End Get
    End Property

    Public ReadOnly Property SettingsFile() As String
        Get
            Return _settingsFile
        End Get
    End Property

    Public ReadOnly Property SettingsFileName() As String
        Get
            If _isNewFile Then
                Return _newFileFileName
            Else : Return _settingsFileName
            End If
        End Get
    End Property

    Public ReadOnly Property SettingsFilePath() As String
        Get
            Return _settingsFilePath
        End Get
    End Property

#End Region 'Properties

#Region " Methods "

    Public Function CheckFilePassword(ByVal password As String) As Boolean
        If GenerateMD5Key(password) = Me._password Then
            'password is correct
            Return True
        Else
            'incorrect password
            Return False
        End If
    End Function

    Public Sub SetDataFileType(ByVal typeString As String)
        If typeString = SETTINGS_FILETYPESTRING Then
            _dataFileType = DataFileDataType.SettingsFile
        ElseIf typeString = BESTLOGICPLUS_FILETYPESTRING Then
            _dataFileType = DataFileDataType.LogicLibraryFile
        Else
            _dataFileType = DataFileDataType.Unknown
        End If
    End Sub

    Public Sub SetDataFileType(ByVal type As DataFileDataType)
        _dataFileType = type
    End Sub


    ''' <summary>
    ''' Sets password to an MD5 hash of the parameter
    ''' </summary>
    Public Sub SetFilePassword(ByVal password As String)
        _password = GenerateMD5Key(password)
        _passwordSet = True
        _passwordStatusChanged = True
    End Sub

    ''' <summary>
    ''' Sets up the properties with the info for a newly saved settings file.
    ''' </summary>
    ''' <param name="NewSettingsFile">New settings file name and path</param>
    Public Sub SetupSaveFile(ByVal NewSettingsFile As String, ByVal updateFileHistory As Boolean)
        'sets file name and path
        If (_isNewFile) Then
            _settingsFile = NewSettingsFile
            _settingsFileName = System.IO.Path.GetFileName(NewSettingsFile)
            Dim tempPath As String = System.IO.Path.GetDirectoryName(NewSettingsFile)
            If Right(tempPath, 1) <> "\" Then
                _settingsFilePath = String.Format("{0}\", tempPath)
            Else
                _settingsFilePath = tempPath
            End If
        Else
            If (updateFileHistory) Then
                'update file history collection
                _fileHistory.Add("System - Settings file was converted to the new file format.")
            End If

            _settingsFile = NewSettingsFile
            _settingsFileName = System.IO.Path.GetFileName(NewSettingsFile)
            _settingsFilePath = System.IO.Path.GetDirectoryName(NewSettingsFile)
        End If

        _isNewFile = False
    End Sub

    ''' <summary>
    ''' Returns all properties to default value.
    ''' </summary>
    Public Sub StartNewFile()
        _deviceName = String.Empty
        _settingsFileName = String.Empty
        _newFileFileName = "***[Untitled]***"
        _settingsFilePath = String.Empty
        _settingsFile = String.Empty
        _isNewFile = True
        _password = "NA"
        _passwordSet = False
        _passwordStatusChanged = False
        _additionalInfo = String.Empty
        _fileComments = String.Empty
        _fileHistory = New DataFileHistoryCollection
    End Sub

    ''' <summary>
    ''' Removes a file password if it matches the parameter
    ''' </summary>
    ''' <param name="password">The password to test against.</param>
    ''' <returns>True if the password was correct and the file password was unset and False if not.</returns>
    Public Function UnsetFilePassword(ByVal password As String) As Boolean
        If GenerateMD5Key(password) = Me._password Then
            'password is correct
            _password = "NA"
            _passwordSet = False
            _passwordStatusChanged = True
            Return True
        Else
            'incorrect password
            Return False
        End If
    End Function

    ''' <summary>
    ''' Generates an MD5 hash of the password
    ''' </summary>
    ''' <param name="data">The unhashed password</param>
    ''' <returns>Hashed password.</returns>
    Private Shared Function GenerateMD5Key(ByVal data As String) As String
        Dim sTemp As New StringBuilder
        Dim bInput() As Byte
        Dim bHash() As Byte

        'convert input string to byte array
        bInput = (New UTF8Encoding).GetBytes(data)

        'create new instance of md5
        Using md5 As New MD5CryptoServiceProvider
            bHash = md5.ComputeHash(bInput)

            'loop through byte array returned and format each element
            For Each b As Byte In bHash
                sTemp.Append(String.Format("{0:X2}", b))
            Next
        End Using

        'return the hex string
        Return sTemp.ToString
    End Function

#End Region 'Methods

#Region " Nested Types "

    Public Enum DataFileDataType
        Unknown
        SettingsFile
        LogicLibraryFile
    End Enum

#End Region 'Nested Types

#Region " Fields "

    Public Const BESTLOGICPLUS_FILETYPESTRING As String = "BESTlogic+ Logic Library"
    Public Const SETTINGS_FILETYPESTRING As String = "Settings File"
    Private _additionalInfo As String
    Private _dataFileType As DataFileDataType
    Private _deviceName As String
    Private _fileComments As String
    Private _fileHistory As DataFileHistoryCollection
    Private _isNewFile As Boolean
    Private _newFileFileName As String
    Private _password As String
    Private _passwordSet As Boolean
    Private _passwordStatusChanged As Boolean
    Private _settingsFile As String
    Private _settingsFileName As String
    Private _settingsFilePath As String

#End Region 'Fields

End Class
