''' <summary>
''' This class is used to pass objects which are necessary to render the information in Database format
''' </summary>
Public Class AutogenDatabaseObject

    ''' <summary>
    ''' Both values are stored exactly as given, with no checks, so Nothing or an empty path is
    ''' accepted.
    ''' </summary>
    Private _databaseStrings As Basler.IXSATRO.DataLibrary.IDatabaseStrings
    ''' <summary>
    ''' An instance of an SQLLookup class
    ''' </summary>
    Public Property DatabaseStrings() As Basler.IXSATRO.DataLibrary.IDatabaseStrings
        Get
            Return _databaseStrings
        End Get
        Set(ByVal Value As Basler.IXSATRO.DataLibrary.IDatabaseStrings)
            _databaseStrings = Value
        End Set
    End Property
    Private _databasePathandName As String
    ''' <summary>
    ''' The path and filename the database will be saved to
    ''' </summary>
    Public Property DatabasePathandName() As String
        Get
            Return _databasePathandName
        End Get
        Set(ByVal Value As String)
            _databasePathandName = Value
        End Set
    End Property

    ''' <summary>
    ''' Constructor
    ''' </summary>
    Public Sub New(ByVal databaseStrings As Basler.IXSATRO.DataLibrary.IDatabaseStrings, ByVal databasePathandName As String)
        ' The constructor assigns through the public properties, so later changes through
        ' those setters replace these values without any other effect.
        Me.DatabaseStrings = databaseStrings
        Me.DatabasePathandName = databasePathandName
    End Sub
End Class
