''' <summary>
''' Event data for connection notifications: a base class holds a free-text description, an integer
''' status code and a connection ID as plain read/write properties, and a derived class adds a
''' connection event string while inheriting the other three.
''' </summary>
Public Class ConnectedEventArgs
    Inherits EventArgs

    ''' <summary>
    ''' Stays Nothing until Description is set; the two integer fields below start at 0.
    ''' </summary>
    Private _description As String
    Private _statusCode As Integer
    Private _connectionID As Integer

#Region "Constructors/destructors"

    ''' <summary>
    ''' Takes no arguments, so callers set each value through the properties after construction.
    ''' </summary>
    Public Sub New()
    End Sub

#End Region

#Region "Public Properties"

    Public Property Description() As String
        Get
            Return _description
        End Get
        Set(ByVal value As String)
            _description = value
        End Set
    End Property

    Public Property StatusCode() As Integer
        Get
            Return _statusCode
        End Get
        Set(ByVal value As Integer)
            _statusCode = value
        End Set
    End Property

    Public Property ConnectionID() As Integer
        Get
            Return _connectionID
        End Get
        Set(ByVal value As Integer)
            _connectionID = value
        End Set
    End Property

#End Region

End Class

Public Class ConnectionStatusEventArgs
    Inherits ConnectedEventArgs

    Private _connectionEvent As String

#Region "Constructors/destructors"

    Public Sub New()
    End Sub

#End Region

#Region "Public Properties"

    Public Property ConnectionEvent() As String
        Get
            Return _connectionEvent
        End Get
        Set(ByVal value As String)
            _connectionEvent = value
        End Set
    End Property

#End Region

End Class
