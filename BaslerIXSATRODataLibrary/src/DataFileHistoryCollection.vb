' Keeps an ordered, serializable list of file history entries, each with user name, PC name, a
' timestamp string and remarks of at most 255 characters. Every Add overload builds a
' DataFileHistoryItem and appends it to the CollectionBase inner list; the overloads differ only
' in which fields come from the caller and which from the session or the clock. Item reads and
' Remove deletes by zero-based position, and both raise a plain Exception on a bad position.
Option Explicit On
Option Strict On

Imports System.IO
Imports System.Security.Cryptography

<Serializable()> _
Public Class DataFileHistoryCollection
    Inherits CollectionBase

#Region "Constants"
    ''' <summary>
    ''' Zero-padded 24-hour pattern, so stamps written with it sort as text in time order; no time
    ''' zone is recorded.
    ''' </summary>
    Public Const DATE_TIME_FORMAT As String = "yyyy-MM-dd HH:mm:ss"
#End Region

#Region "Constructors - C1"
    ''' <summary>
    ''' Every new collection starts with exactly one entry, so Count is 1 right after construction.
    ''' </summary>
    Public Sub New()
        'Blank the file history when the class is intitalized (which should only happen when creating a new settings file
        List.Clear()

        'Add message to file history that a new settings file was created
        Dim localNow As Date = Now
        Me.Add(Environment.UserName, Environment.MachineName, localNow.ToString(DATE_TIME_FORMAT), _
            MLString.ml_string(20, "System - New Settings File Created."))
    End Sub
#End Region

#Region "Property Procedures"
    Public ReadOnly Property Item(ByVal key As Integer) As DataFileHistoryItem
        Get
            ' Any failure here, either an out-of-range position or an element that is not a
            ' DataFileHistoryItem, becomes a plain Exception naming the key, and the original
            ' exception is not attached.
            Try
                Return DirectCast(List(key), DataFileHistoryItem)
            Catch ex As Exception
                Throw New Exception(String.Format(MLString.ml_string(21, "Key '{0}' does not exist."), key))
            End Try
        End Get
    End Property
#End Region

#Region "Public Methods"
    ''' <summary>
    ''' User and PC come from the current session and the stamp from the local clock; a Nothing
    ''' remarks fails on .Length before anything is appended.
    ''' </summary>
    Public Sub Add(ByVal remarks As String)
        Dim toAdd As New DataFileHistoryItem

        With toAdd
            .UserName = Environment.UserName
            .PCName = Environment.MachineName
            Dim localNow As Date = Now
            .DateNTime = localNow.ToString(DATE_TIME_FORMAT)
            ' A 300-character remark keeps its first 255 characters, while a 255-character one is
            ' stored whole.
            If remarks.Length > 255 Then
                .Remarks = Left(remarks, 255)
            Else
                .Remarks = remarks
            End If
        End With

        List.Add(toAdd)
        toAdd = Nothing
    End Sub

    Public Sub Add(ByVal userName As String, ByVal pcName As String, ByVal remarks As String)
        Dim toAdd As New DataFileHistoryItem

        With toAdd
            .UserName = userName
            .PCName = pcName
            Dim localNow As Date = Now
            .DateNTime = localNow.ToString(DATE_TIME_FORMAT)
            If remarks.Length > 255 Then
                .Remarks = Left(remarks, 255)
            Else
                .Remarks = remarks
            End If
        End With

        List.Add(toAdd)
        toAdd = Nothing
    End Sub

    ''' <summary>
    ''' Only this overload lets the caller set the stamp, and dateNTime is stored as given, without
    ''' any check against DATE_TIME_FORMAT.
    ''' </summary>
    Public Sub Add(ByVal userName As String, ByVal pcName As String, ByVal dateNTime As String, ByVal remarks As String)
        Dim toAdd As New DataFileHistoryItem

        With toAdd
            .UserName = userName
            .PCName = pcName
            .DateNTime = dateNTime
            If remarks.Length > 255 Then
                .Remarks = Left(remarks, 255)
            Else
                .Remarks = remarks
            End If
        End With

        List.Add(toAdd)
        toAdd = Nothing
    End Sub

    Public Sub Remove(ByVal key As Integer)
        ' With 3 entries, keys 0 to 2 are removed; any other key raises 'Key not found.' and
        ' leaves the list unchanged.
        If key >= 0 AndAlso key < List.Count Then
            Try
                List.RemoveAt(key)
            Catch ex As Exception
                Throw ex
            End Try
        Else
            Throw New Exception(MLString.ml_string(22, "Key not found."))
        End If
    End Sub
#End Region

#Region "Sub Classes"
    ''' <summary>
    ''' Holds four string fields that start empty and does no validation, so the 255-character limit
    ''' holds only for items made through Add.
    ''' </summary>
    Public Class DataFileHistoryItem

#Region "Member Variables"
        Private _dateNTime As String = String.Empty
        Private _pcName As String = String.Empty
        Private _remarks As String = String.Empty
        Private _userName As String = String.Empty
#End Region

#Region "Property Procedures"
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
#End Region
    End Class
#End Region
End Class
