Imports System
Imports System.Data
Imports System.Data.SqlServerCe
Imports System.Text

''' <summary>
''' Owns one SqlCeConnection, opened in the constructor and disposed with this object.
''' </summary>
Public Class MainDatabase : Implements IDisposable

    ''' <summary>
    ''' The path is inserted as-is, so it must not contain characters that end or split a
    ''' connection-string value.
    ''' </summary>
    Private Const CONNECTIONSTRING As String = "Data Source = {0}; Password = <database-password>; Persist Security Info=False;"

    ''' <summary>
    ''' The table name is passed as a parameter. Any nonzero count converts to True.
    ''' </summary>
    Private Const SQL_CHECK_IF_EXISTS_TABLE_COMMAND As String = "SELECT COUNT(*) FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = @tableName"
    ''' <summary>
    ''' Table names, field lists and where clauses are substituted verbatim by String.Format, so
    ''' callers must pass valid SQL text.
    ''' </summary>
    Private Const SQL_SELECT_ALL_FROM_TABLE_COMMAND As String = "SELECT * FROM {0} WITH(NOLOCK)"
    Private Const SQL_SELECT_ALL_FROM_TABLE_ORDERED_COMMAND As String = "SELECT * FROM {0} WITH(NOLOCK) ORDER BY {1}"
    Private Const SQL_SELECT_ALL_FROM_TABLE_WHERE_COMMAND As String = "SELECT * FROM {0} WITH(NOLOCK) WHERE {1}"
    Private Const SQL_SELECT_FIELDS_FROM_TABLE_COMMAND As String = "SELECT {0} FROM {1} WITH(NOLOCK)"
    Private Const SQL_SELECT_FIELDS_FROM_TABLE_WHERE_COMMAND As String = "SELECT {0} FROM {1} WITH(NOLOCK) WHERE {2}"

    Private _databaseNamenPath As String
    Private _connection As SqlCeConnection

    ' To detect redundant calls
    Private disposedValue As Boolean

    Public ReadOnly Property Connection() As SqlCeConnection
        Get
            ' Reopens the connection if needed, so callers always get an open connection.
            CheckConnection()
            Return _connection
        End Get
    End Property

    Public Sub New(ByVal databaseNamenPath As String)
        _databaseNamenPath = databaseNamenPath
        _connection = New SqlCeConnection(String.Format(CONNECTIONSTRING, _databaseNamenPath))
        ' Opened immediately, so a bad path or password throws from New and no instance exists to
        ' dispose.
        _connection.Open()
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                If Not _connection Is Nothing Then
                    _connection.Dispose()
                End If
            End If
        End If
        ' Set even when disposing is False, so later calls do nothing.
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    Public Function CheckIfTableExists(ByVal tableName As String) As Boolean

        ' COMMAND: SELECT COUNT(*) FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = @tableName

        Dim sql As String = SQL_CHECK_IF_EXISTS_TABLE_COMMAND
        Dim result As Boolean = False

        ' Check if the connection is valid
        CheckConnection()
        Using command As New SqlCeCommand(sql, _connection)
            ' Nothing is sent as an empty string so the parameter always has a value; the query
            ' then finds no table and returns False.
            command.Parameters.AddWithValue("@tableName", If(tableName, String.Empty))
            result = CBool(command.ExecuteScalar)
        End Using

        Return result

    End Function

    Public Function ExecuteQuery(ByVal sql As String) As Integer

        ' Execute the Query
        Dim result As Integer = 0
        ' Uses the property so a closed connection is reopened first.
        Using cmd As New SqlCeCommand(sql, Connection)
            ' True read the data from the table
            result = cmd.ExecuteNonQuery()
        End Using

        ' Return the result
        Return result

    End Function

    ' Returns the select statement to read everything from a table
    Public Function ReadAllDataFromTableCommand(ByVal tableName As String) As String
        ' SELECT * FROM {0}
        Return String.Format(SQL_SELECT_ALL_FROM_TABLE_COMMAND, tableName)
    End Function

    ' Returns the select statement to read everything from a table ordered by the specified field(s)
    Public Function ReadAllDataFromTableOrderedCommand(ByVal tableName As String, ByVal orderedBy As String) As String
        ' SELECT * FROM {0} ORDER BY {1}
        Return String.Format(SQL_SELECT_ALL_FROM_TABLE_ORDERED_COMMAND, tableName, orderedBy)
    End Function

    ' Returns the select statement to read everything from a table where the specified where statement is true
    Public Function ReadAllDataFromTableWhereCommand(ByVal tableName As String, ByVal whereStatement As String) As String
        ' SELECT * FROM {0} WHERE {1}
        Return String.Format(SQL_SELECT_ALL_FROM_TABLE_WHERE_COMMAND, tableName, whereStatement)
    End Function

    ' Returns the select statement to read specified fields from a table
    Public Function ReadFieldsFromTableCommand(ByVal fields As String(), ByVal tableName As String) As String
        ' SELECT {0} FROM {1}
        Dim fieldsToRead As New StringBuilder
        ' Joins the names with ", ", so {"A", "B"} gives "A, B". An empty array leaves the field
        ' list blank.
        For x As Integer = 0 To fields.Length - 1
            If x = 0 Then
                fieldsToRead.Append(fields(x))
            Else
                fieldsToRead.Append(", ")
                fieldsToRead.Append(fields(x))
            End If
        Next
        Return String.Format(SQL_SELECT_FIELDS_FROM_TABLE_COMMAND, fieldsToRead.ToString, tableName)
    End Function

    ' Returns the select statement to read specified fields from a table where the specified where statement is true
    Public Function ReadFieldsFromTableWhereCommand(ByVal fields As String(), ByVal tableName As String, ByVal whereStatement As String) As String
        ' SELECT {0} FROM {1} WHERE {2}
        Dim fieldsToRead As New StringBuilder
        For x As Integer = 0 To fields.Length - 1
            If x = 0 Then
                fieldsToRead.Append(fields(x))
            Else
                fieldsToRead.Append(", ")
                fieldsToRead.Append(fields(x))
            End If
        Next
        Return String.Format(SQL_SELECT_FIELDS_FROM_TABLE_WHERE_COMMAND, fieldsToRead.ToString, tableName, whereStatement)
    End Function

    ''' <summary>
    ''' Returns a data reader for the specified sqlCommand.
    ''' </summary>
    Public Function ReadData(ByVal sqlCommand As String) As IDataReader

        Dim result As IDataReader

        ' Check if the connection is valid
        CheckConnection()
        Using command As New SqlCeCommand(sqlCommand, _connection)
            ' The caller owns the returned reader and must dispose it. It reads over the shared
            ' connection.
            result = command.ExecuteReader
        End Using

        Return result

    End Function

    ''' <summary>
    ''' Checks if the _connection (SqlCeConnection) property is valid, if not, will re-open it.
    ''' </summary>
    Private Sub CheckConnection()

        ' Check to see if the connection is valid
        If _connection Is Nothing Then
            _connection = New SqlCeConnection(String.Format(CONNECTIONSTRING, _databaseNamenPath))
            _connection.Open()
            ' A newly opened connection needs no state check.
            Return
        End If

        ' Check the state of the database connection
        If Not _connection.State = ConnectionState.Open Then
            ' Any state other than Open triggers Open.
            _connection.Open()
        End If

    End Sub

End Class
