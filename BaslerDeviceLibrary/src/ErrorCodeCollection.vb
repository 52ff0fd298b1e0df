''' <summary>
''' Keyed collection of error codes, each held as an ErrorCode record of number, name and
''' description and stored under its number in the DictionaryBase table. LoadErrorCodes clears the
''' collection and refills it from every row of the ErrorCodes table. It wraps any failure, such as
''' a duplicate number or a non-numeric Code value, in an exception saying the load failed. Add
''' throws on a duplicate because it uses Dictionary.Add. The indexer reads and replaces only
''' existing codes and throws for an unknown one, so new codes go in through Add; Codes returns the
''' stored records.
''' </summary>
<Serializable()> Public Class ErrorCodeCollection
    Inherits System.Collections.DictionaryBase
    Public Sub Add(ByVal code As Integer, ByVal name As String, ByVal description As String)
        Dim newErrorCode As New ErrorCodeCollection.ErrorCode
        newErrorCode.Code = code
        newErrorCode.Name = name
        newErrorCode.Description = description
        Dictionary.Add(newErrorCode.Code, newErrorCode)
        newErrorCode = Nothing
    End Sub

    Public Function ContainsKey(ByVal code As Integer) As Boolean
        If Dictionary.Contains(code) Then
            Return True
        Else
            Return False
        End If
    End Function

    Default Public Property Item(ByVal code As Integer) As ErrorCodeCollection.ErrorCode
        Get
            If Dictionary.Contains(code) Then
                Return CType(Dictionary.Item(code), ErrorCodeCollection.ErrorCode)
            Else
                Throw New Exception(String.Format("Code '{0}' does not exist in ErrorCodeCollection.", code))
            End If
        End Get
        Set(ByVal value As ErrorCodeCollection.ErrorCode)
            If Dictionary.Contains(code) Then
                Try
                    Dictionary.Item(code) = value
                Catch ex As Exception
                    Throw ex
                End Try
            Else
                Throw New Exception(String.Format("Code '{0}' does not exist in ErrorCodeCollection.", code))
            End If
        End Set
    End Property

    Public ReadOnly Property Codes() As System.Collections.ICollection
        Get
            Return Dictionary.Values
        End Get
    End Property

#Region "ErrorCode Sub-Class"

    <Serializable()> Public Class ErrorCode
        Private _code As Integer
        Public Property Code() As Integer
            Get
                Return _code
            End Get
            Set(ByVal value As Integer)
                _code = value
            End Set
        End Property

        Private _name As String
        Public Property Name() As String
            Get
                Return _name
            End Get
            Set(ByVal value As String)
                _name = value
            End Set
        End Property

        Private _description As String
        Public Property Description() As String
            Get
                Return _description
            End Get
            Set(ByVal value As String)
                _description = value
            End Set
        End Property


    End Class

#End Region

    Public Sub LoadErrorCodes(mainDatabase As IXSATRO.DataLibrary.MainDatabase)

        Clear()

        'Grab reference to the Main Database
        Dim db As Basler.IXSATRO.DataLibrary.MainDatabase = mainDatabase

        'Load all rows from the table
        Try
            Using dataReader As IDataReader = db.ReadData(db.ReadAllDataFromTableCommand("ErrorCodes"))
                'Read each row 
                Do While dataReader.Read()
                    Add(CInt(dataReader("Code").ToString()), dataReader("Name").ToString(), dataReader("Description").ToString())
                Loop
            End Using
        Catch ex As Exception
            Throw New Exception("Error Loading Error Codes", ex)
        End Try

        db = Nothing

    End Sub


End Class
