Option Explicit On
Option Strict On

Imports System.IO
Imports System.Text
Imports System.Security.Cryptography

<Serializable()> _
Public Class DataFileInfo

#Region "Constants"
    Public Const BESTLOGICPLUS_FILETYPESTRING As String = "BESTlogic+ Logic Library"
    Public Const SETTINGS_FILETYPESTRING As String = "Settings File"
    Public Const WINDOWLOCATION_FILETYPESTRING As String = "Window Workspace File"
#End Region

#Region "Member Variables"
    Private _AdditionalInfo As String
    Private _dataFileType As DataFileDataType
    Private _DeviceName As String
    Private _FileComments As String
    Private _FileHistory As DataFileHistoryCollection
    Private _isNewFile As Boolean
    Private _newFileFileName As String
    Private _oldFileFormat As Boolean
    Private _Password As String
    Private _PasswordSet As Boolean
    Private _passwordStatusChanged As Boolean
    Private _settingsFile As String
    Private _settingsFileName As String

    Private _settingsFilePath As String
#End Region

#Region "Property Procedures"
    Public Property AdditionalInfo() As String
        Get
            Return _AdditionalInfo
        End Get
        Set(ByVal value As String)
            _AdditionalInfo = value
        End Set
    End Property

    Public ReadOnly Property DataFileType() As DataFileDataType
        Get
            Return _dataFileType
        End Get
    End Property

    Public Property DeviceName() As String
        Get
            Return _DeviceName
        End Get
        Set(ByVal value As String)
            _DeviceName = value
        End Set
    End Property

    Public Property FileComments() As String
        Get
            Return _FileComments
        End Get
        Set(ByVal value As String)
            _FileComments = value
        End Set
    End Property

    Public Property FileHistory() As DataFileHistoryCollection
        Get
            Return _FileHistory
        End Get
        Set(ByVal value As DataFileHistoryCollection)
            _FileHistory = value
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

    Public ReadOnly Property OldFileFormat() As Boolean
        Get
            Return _oldFileFormat
        End Get
    End Property

    Public Property Password() As String
        Get
            Return _Password
        End Get
        Set(ByVal value As String)
            _Password = value
        End Set
    End Property

    Public Property PasswordSet() As Boolean
        Get
            Return _PasswordSet
        End Get
        Set(ByVal value As Boolean)
            _PasswordSet = value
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
            If _isNewFile = True Then
                Return _newFileFileName
            Else
                Return _settingsFileName
            End If
        End Get
    End Property

    Public ReadOnly Property SettingsFilePath() As String
        Get
            Return _settingsFilePath
        End Get
    End Property
#End Region

#Region "Constructors - C1"
    Public Sub New()
        StartNewFile()
    End Sub
#End Region

#Region "Public Functions (Non-Shared)"
    Public Function CheckFilePassword(ByVal password As String) As Boolean
        'Generate MD5 key based on new password provided
        Dim passwordKey As String = GenerateMD5Key(password)

        'If the key matches, then return true. Otherwise, return false
        If passwordKey = _Password Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Sub SetDataFileType(ByVal typeString As String)
        'Set data file type based on string provided
        If typeString = SETTINGS_FILETYPESTRING Then
            _dataFileType = DataFileDataType.SettingsFile
        ElseIf typeString = BESTLOGICPLUS_FILETYPESTRING Then
            _dataFileType = DataFileDataType.LogicLibraryFile
        ElseIf typeString = WINDOWLOCATION_FILETYPESTRING Then
            _dataFileType = DataFileDataType.WindowWorkspaceFile
        Else
            _dataFileType = DataFileDataType.Unknown
        End If
    End Sub

    Public Sub SetDataFileType(ByVal type As DataFileDataType)
        _dataFileType = type
    End Sub

    Public Sub SetFilePassword(ByVal password As String)
        _Password = GenerateMD5Key(password)
        _PasswordSet = True
    End Sub

    Public Sub SetupSaveFile(ByVal newSettingsFile As String, ByVal oldFileFormat As Boolean)
        Dim tempSettingsFilePath As String

        'If a new file (brand now settings file or converted 4x file is being saved,
        ' then don't add anything to the history as it is done prior to saving the file
        ' (and it'll get added twice). If an existing 5x settings file is being copied to
        ' another file name, then do add a history item for the file creation.
        If _isNewFile = True Then
            _settingsFile = newSettingsFile
            _settingsFileName = Path.GetFileName(newSettingsFile)
            _oldFileFormat = oldFileFormat
            'When _settingsFilePath was being determined using Path.GetDirectoryName,
            ' it was returning the file name if the file name did not exist when the
            ' method was called. This happened with new files (not converted files).
            ' This doesn't happen with the code below.
            tempSettingsFilePath = Path.GetDirectoryName(newSettingsFile)
            If Microsoft.VisualBasic.Right(tempSettingsFilePath, 1) <> "\" Then
                _settingsFilePath = String.Format("{0}\", tempSettingsFilePath)
            Else
                _settingsFilePath = tempSettingsFilePath
            End If
        Else
            'Blank file history for the save as a new file
            FileHistory.Clear()

            'Add message to file history that a new settings file was created from an existing file
            FileHistory.Add(String.Format(MLString.ml_string(23, "System - Settings file was created from an existing file '{0}'."), _settingsFileName))

            _settingsFile = newSettingsFile
            _settingsFileName = Path.GetFileName(newSettingsFile)
            _oldFileFormat = oldFileFormat
            _settingsFilePath = Path.GetDirectoryName(newSettingsFile)
        End If

        'Set new file variable back to false as the file will be saved (as a new file)
        _isNewFile = False
    End Sub

    Public Function ShowSetPasswordForm() As Boolean
        Dim isPasswordWindow As DataFilePassword
        Dim setPasswordOK As DialogResult

        'Set up the password window
        If Me.PasswordSet = True Then
            'In this situation, the user already has a password on the file and clicked the
            ' 'Set Password' button on the 'Settings Files Info' page. Therefore, we should
            ' ask if they would like to remove the password or change it.
            isPasswordWindow = New DataFilePassword(Me, DataFilePassword.PasswordMode.RemovePassword)
        Else
            'In this situation, the user does not have a password set on the file and clicked
            ' the 'Set Password' button on the 'Settings Files Info' page. Therefore, we should
            ' ask them if they want to set a password.
            isPasswordWindow = New DataFilePassword(Me, DataFilePassword.PasswordMode.SetPassword)
        End If

        'Show the password form
        setPasswordOK = isPasswordWindow.ShowDialog()
        isPasswordWindow.Dispose()
        isPasswordWindow = Nothing

        'If clicked 'Cancel', then return false
        If setPasswordOK = Windows.Forms.DialogResult.Cancel Then
            Return False
        End If

        'If password changed, then indicate that and set new password
        _passwordStatusChanged = True

        'Password was set/removed, so return true
        Return True
    End Function

    Public Sub StartNewFile()
        DeviceName = String.Empty
        _settingsFileName = String.Empty
        _newFileFileName = "***[Untitled]***"
        _settingsFilePath = String.Empty
        _settingsFile = String.Empty
        _isNewFile = True
        Password = "NA"
        PasswordSet = False
        _passwordStatusChanged = False
        AdditionalInfo = String.Empty
        FileComments = String.Empty
        FileHistory = New DataFileHistoryCollection
    End Sub

    Public Function UnsetFilePassword(ByVal password As String) As Boolean
        'Generate MD5 key based on new password provided
        Dim passwordKey As String = GenerateMD5Key(password)

        'If the key matches, then remove the password and return true. Otherwise, return false
        If passwordKey = _Password Then
            _Password = "NA"
            _PasswordSet = False
            Return True
        Else
            Return False
        End If
    End Function

    Public Sub UpdateFileExtension(ByVal checkIfFileExists As Boolean)

        'Change the file extension of the current file depending on
        ' what the data file type is. The caller should've set the
        ' type prior to this method being called.
        If _dataFileType = DataFileDataType.LogicLibraryFile Then
            _settingsFile = Path.ChangeExtension(_settingsFile, "bslx")
        ElseIf _dataFileType = DataFileDataType.WindowWorkspaceFile Then
            _settingsFile = Path.ChangeExtension(_settingsFile, "bswx")
        Else
            _settingsFile = Path.ChangeExtension(_settingsFile, "bstx")
        End If
        _settingsFileName = Path.GetFileName(_settingsFile)
        _oldFileFormat = False

        'Check if the file name already exists and update the name if exists
        If checkIfFileExists = True Then
            Me.UpdateFileNameIfExists()
        End If
    End Sub
#End Region

#Region "Private Methods"
    Private Sub UpdateFileNameIfExists()
        Dim exitLoop As Boolean = False
        Dim fileNameNoExtension As String
        Dim fileExtension As String
        Dim fileSuffixCounter As Integer = 1
        Dim numberSuffix As String
        Dim localFileName As String
        Dim newFileName As String
        Dim oldFileName As String

        'If file exists, then append a number to the name
        If File.Exists(_settingsFile) = True Then
            localFileName = Path.GetFileName(_settingsFile)
            Do
                'Check and see if file exists and update the name if so
                fileNameNoExtension = Path.GetFileNameWithoutExtension(localFileName)
                fileExtension = Path.GetExtension(localFileName)

                'Append the suffix counter to the file name. The extension already contains the dot
                numberSuffix = fileSuffixCounter.ToString
                newFileName = String.Format("{0}_{1}{2}", fileNameNoExtension, numberSuffix, fileExtension)

                'Replace the old file name with the new one
                oldFileName = Path.GetFileName(_settingsFile)
                _settingsFile = _settingsFile.Replace(oldFileName, newFileName)

                'If the new file exists, then increment the counter and try again
                If File.Exists(_settingsFile) Then
                    fileSuffixCounter += 1
                Else
                    exitLoop = True
                End If
            Loop Until exitLoop = True
        End If
    End Sub

    Private Shared Function GenerateMD5Key(ByVal data As String) As String
        'Created this encryption/hashing method based on the article on Developer.com found here:
        'http://www.developer.com/net/vb/article.php/3390591

        'Factory Talk Security doesn't work well, so creating hash key manually based on Microsoft solution
        'http://msdn.microsoft.com/en-us/library/system.security.cryptography.md5.aspx

        'Step 1. Create the MD5 CryptoService Provider object for data hashing
        'using is required here as it causes the object to be disposed when done with it (we don't have to call Dispose())
        Using hashObject As New MD5CryptoServiceProvider

            'Hash the incoming data (returns byte array
            Dim hashedByteArray As Byte() = hashObject.ComputeHash(New UTF8Encoding().GetBytes(data))

            'Convert the returned byte() into a string
            Dim buildHashData As New StringBuilder

            'Each value in the byte() returned is a HEX value, therefore convert it to a string (use X2 format to ensure 2 character string)
            'and build into the larger string that returns all of the hashed values
            For Each index As Byte In hashedByteArray
                buildHashData.Append(String.Format("{0:X2}", index))
            Next index
            Return buildHashData.ToString
        End Using
    End Function
#End Region

#Region "Enums"
    Public Enum DataFileDataType
        Unknown = 0
        SettingsFile = 1
        LogicLibraryFile = 2
        WindowWorkspaceFile = 3
        ' Names callers use for the same types.
        DataFileNotSet = Unknown
        Settings = SettingsFile
        EventHistory = SettingsFile
        Logic = LogicLibraryFile
        LogicLibrary = LogicLibraryFile
        Workspace = WindowWorkspaceFile
        WINDOW_WORKSPACE_FILE = WindowWorkspaceFile
    End Enum
#End Region
End Class
