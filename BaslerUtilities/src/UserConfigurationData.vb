Imports System.IO
Imports System.Xml.Serialization

''' <summary>
''' Keeps one object of type T per user: Save writes its public properties as XML to
''' &lt;ApplicationData&gt;\&lt;company&gt;\&lt;application&gt;\&lt;type name&gt;.xml and Restore reads them back.
''' Failures are reported through the IEventExecutor events and a False result.
''' </summary>
Public Class UserConfigurationData(Of T)
    Implements IEventExecutor

    Public Enum UserStorageOption
        XmlFile = 2
    End Enum

    Public Event AddEventToEventsList(ByVal message As String) Implements IEventExecutor.AddEventToEventsList
    Public Event AddEventToLog(ByVal message As String) Implements IEventExecutor.AddEventToLog
    Public Event AddExceptionToLog(ByVal ex As Exception, ByVal addStackTrace As Boolean) Implements IEventExecutor.AddExceptionToLog

    Private ReadOnly _fileName As String

    ''' <param name="allUsers">True keeps one file for every user of the machine (CommonApplicationData).</param>
    Public Sub New(ByVal owner As T, ByVal appName As String, ByVal companyName As String, ByVal storage As UserStorageOption, ByVal allUsers As Boolean)
        Dim root As String = Environment.GetFolderPath(If(allUsers, Environment.SpecialFolder.CommonApplicationData, Environment.SpecialFolder.ApplicationData))
        _fileName = Path.Combine(root, If(companyName, ""), If(appName, ""), GetType(T).Name & ".xml")
    End Sub

    Public ReadOnly Property FileName As String
        Get
            Return _fileName
        End Get
    End Property

    ''' <summary>
    ''' False, with data left as it was, when nothing has been saved yet or the file cannot be read.
    ''' </summary>
    Public Function Restore(ByRef data As T) As Boolean
        If Not File.Exists(_fileName) Then Return False
        Try
            Using stream As FileStream = File.OpenRead(_fileName)
                data = DirectCast(New XmlSerializer(GetType(T)).Deserialize(stream), T)
            End Using
            Return True
        Catch ex As Exception
            RaiseEvent AddExceptionToLog(ex, False)
            Return False
        End Try
    End Function

    Public Function Save(ByVal data As T) As Boolean
        Try
            Directory.CreateDirectory(Path.GetDirectoryName(_fileName))
            Using stream As FileStream = File.Create(_fileName)
                Call New XmlSerializer(GetType(T)).Serialize(stream, data)
            End Using
            Return True
        Catch ex As Exception
            RaiseEvent AddExceptionToLog(ex, False)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Nothing is held open between calls, so there is nothing to release.
    ''' </summary>
    Public Sub Destroy()
    End Sub

End Class
