Imports System.IO
''' <summary>
''' Class used to convert a settings data file to the new DataFile_SQLCE format.
''' </summary>
Public Class DataFileConverter

#Region " Properties "

    Public ReadOnly Property ErrorMessage() As String
        Get
            Return _errorMessage
        End Get
    End Property

#End Region 'Properties

#Region " Methods "

    ''' <summary>
    ''' Converts either an Access (.nts or .bst) settings file or a Late Access (.bstx) settings file to the new format that allows the saing of Logic Pictures.
    ''' </summary>
    ''' <param name="oldFile">The name and path of the original data file.</param>
    ''' <param name="newFile">The name and path of the new data file.</param>
    ''' <returns>A value that is True if the file was converted and False if not.  If False, ErrorMessage will have the informtion about the problem.</returns>
    Public Function ConvertDataFile(ByVal oldFile As String, ByVal newFile As String, ByVal updateFileHistory As Boolean) As Boolean
        Dim dataFile As DataFile_Access
        Dim newDataFile As DataFile_SQLCE
        Dim result As Boolean
        Dim settingsFileData As SettingsFileData

        result = True
        dataFile = New DataFile_Access
        If dataFile.OpenDataFile(oldFile) Then
            settingsFileData = dataFile.SettingsFileData
            settingsFileData.SettingsFileInfo.SetupSaveFile(newFile, updateFileHistory)

            newDataFile = New DataFile_SQLCE
            If newDataFile.SaveDataFile(settingsFileData, dataFile.DataVersion, dataFile.FileType) = False Then
                _errorMessage = newDataFile.ErrorMessage
                result = False
            End If
        Else
            _errorMessage = dataFile.ErrorMessage
            result = False
        End If

        Return result
    End Function

#End Region 'Methods

#Region " Fields "

    Private _errorMessage As String

#End Region 'Fields

End Class
