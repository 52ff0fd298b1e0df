''' <summary>
''' Keeps an ordered list of file-history entries, addressed by position, each holding a user name,
''' machine name, timestamp string and remark. Construction clears the list and records one entry
''' for the current user and machine saying a new settings file was created, so a new collection has
''' Count 1. The Add overloads differ only in where values come from: the first two stamp the
''' current time as yyyy-MM-dd HH:mm:ss, the four-argument one stores the given timestamp text
''' unchanged, and all of them cut remarks longer than 255 characters to their first 255, while a
''' Nothing remark throws before anything is added. Item and Remove take a zero-based position and
''' turn a bad one into a general exception.
''' </summary>
<Serializable> Public Class DataFileHistoryCollection
    Inherits System.Collections.CollectionBase

#Region " Fields "

    Public Const DATE_TIME_FORMAT As String = "yyyy-MM-dd HH:mm:ss"

#End Region 'Fields

#Region " Constructors "

    Public Sub New()
        'set the initial file history string
        Dim dtNow As Date

        List.Clear()
        dtNow = Now

        Me.Add(Environment.UserName, Environment.MachineName, dtNow.ToString(DATE_TIME_FORMAT), "System - New Settings File Created.")
    End Sub

#End Region 'Constructors

#Region " Properties "

    Default Public ReadOnly Property Item(ByVal key As Integer) As DataFileHistoryItem
        Get
            Try
                Return CType(List(key), DataFileHistoryItem)
            Catch ex As Exception
                'key does not exist so raise the exception
                Throw New Exception(String.Format("Key '{0}' does not exist.", key))
            End Try
        End Get
    End Property

#End Region 'Properties

#Region " Methods "

    Public Sub Add(ByVal remarks As String)
        Dim dfhInfo As DataFileHistoryItem
        Dim dtNow As Date

        dfhInfo = New DataFileHistoryItem
        With dfhInfo
            .UserName = Environment.UserName
            .PCName = Environment.MachineName

            dtNow = Now
            .DateNTime = dtNow.ToString(DATE_TIME_FORMAT)

            If (remarks.Length > 255) Then
                .Remarks = Left(remarks, 255)
            Else
                .Remarks = remarks
            End If
        End With

        List.Add(dfhInfo)
        dfhInfo = Nothing
    End Sub

    Public Sub Add(ByVal userName As String, ByVal pcName As String, ByVal remarks As String)
        Dim dfhInfo As DataFileHistoryItem
        Dim dtNow As Date

        dfhInfo = New DataFileHistoryItem
        With dfhInfo
            .UserName = userName
            .PCName = pcName

            dtNow = Now
            .DateNTime = dtNow.ToString(DATE_TIME_FORMAT)

            If (remarks.Length > 255) Then
                .Remarks = Left(remarks, 255)
            Else
                .Remarks = remarks
            End If
        End With

        List.Add(dfhInfo)
        dfhInfo = Nothing
    End Sub

    Public Sub Add(ByVal userName As String, ByVal pcName As String, ByVal dateNTime As String, ByVal remarks As String)
        Dim dfhInfo As DataFileHistoryItem

        dfhInfo = New DataFileHistoryItem
        With dfhInfo
            .UserName = userName
            .PCName = pcName

            .DateNTime = dateNTime

            If (remarks.Length > 255) Then
                .Remarks = Left(remarks, 255)
            Else
                .Remarks = remarks
            End If
        End With

        List.Add(dfhInfo)
        dfhInfo = Nothing
    End Sub

    Public Sub Remove(ByVal key As Integer)
        'Check for existance
        If key >= 0 AndAlso key < List.Count Then
            'remove the object at the key's position
            Try
                List.RemoveAt(key)
            Catch ex As Exception
                Throw ex
            End Try
        Else
            'key not found so raise the error
            Throw New Exception("Key not found.")
        End If
    End Sub

#End Region 'Methods

#Region " Nested Types "

    Public Class DataFileHistoryItem

#Region " Constructors "

        Public Sub New()
            _dateNTime = String.Empty
            _pcName = String.Empty
            _remarks = String.Empty
            _userName = String.Empty
        End Sub

#End Region 'Constructors

#Region " Properties "

        Public Property DateNTime() As String
            Get
                Return _dateNTime
            End Get
            Set(ByVal value As String)
                _dateNTime = value
            End Set
        End Property

        Public Property PCName() As String
            Get
                Return _pcName
            End Get
            Set(ByVal value As String)
                _pcName = value
            End Set
        End Property

        Public Property Remarks() As String
            Get
                Return _remarks
            End Get
            Set(ByVal value As String)
                _remarks = value
            End Set
        End Property

        Public Property UserName() As String
            Get
                Return _userName
            End Get
            Set(ByVal value As String)
                _userName = value
            End Set
        End Property

#End Region 'Properties

#Region " Fields "

        Private _dateNTime As String
        Private _pcName As String
        Private _remarks As String
        Private _userName As String

#End Region 'Fields

    End Class

#End Region 'Nested Types

End Class
