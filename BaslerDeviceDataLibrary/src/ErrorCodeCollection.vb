' Keeps ErrorCode records keyed by their integer code and can refill itself from the ErrorCodes
' table of a MainDatabase. LoadErrorCodes clears the collection and then goes through the same Add
' used by other callers, so a duplicate code fails the same way on both paths.
Imports System.Collections

<Serializable()> Public Class ErrorCodeCollection
    Inherits DictionaryBase

#Region " Types "
    <Serializable()> Public Class ErrorCode
        Public Property Code() As Integer
            Get
                Return _code
            End Get
            Set(ByVal value As Integer)
                _code = value
            End Set
        End Property
        Private _code As Integer
        Public Property Name() As String
            Get
                Return _name
            End Get
            Set(ByVal value As String)
                _name = value
            End Set
        End Property
        Private _name As String
        Public Property Description() As String
            Get
                Return _description
            End Get
            Set(ByVal value As String)
                _description = value
            End Set
        End Property
        Private _description As String
    End Class
#End Region
    ''' <summary>
    ''' Get and set both throw when the code is absent, so the setter only replaces existing
    ''' entries. It stores Value under code whatever Value.Code holds.
    ''' </summary>
    Default Public Property Item(ByVal code As Integer) As ErrorCode
        Get
            If Dictionary.Contains(code) Then
                Return CType(Dictionary(code), ErrorCode)
            Else
                Throw New Exception(String.Format("Code '{0}' does not exist in ErrorCodeCollection.", _
                                                   code))
            End If
        End Get

        Set(ByVal Value As ErrorCode)
            If Dictionary.Contains(code) Then
                Try
                    Dictionary(code) = Value
                Catch ex As Exception
                    Throw ex
                End Try
            Else
                Throw New Exception(String.Format("Code '{0}' does not exist in ErrorCodeCollection.", _
                                                   code))
            End If
        End Set
    End Property
    Public ReadOnly Property Codes() As ICollection
        Get
            Return Dictionary.Values
        End Get
    End Property
    ''' <summary>
    ''' Keys the new ErrorCode by its code; a code already present makes Dictionary.Add throw.
    ''' </summary>
    Public Sub Add(ByVal code As Integer, _
                   ByVal name As String, _
                   ByVal description As String)
        Dim ec As New ErrorCode
        With ec
            .Code = code
            .Name = name
            .Description = description
        End With
        Dictionary.Add(ec.Code, ec)
    End Sub
    Public Function ContainsKey(ByVal code As Integer) As Boolean
        If Dictionary.Contains(code) Then Return True
        Return False
    End Function
    Public Sub LoadErrorCodes(ByVal mainDatabase As Basler.IXSATRO.DataLibrary.MainDatabase)
        ' Clearing before reading means a failed load leaves only the rows read before the
        ' failure, not the earlier contents.
        Clear()
        With mainDatabase
            Try
                ' ReadData returns an IDataReader
                Using reader As System.Data.IDataReader = .ReadData(.ReadAllDataFromTableCommand("ErrorCodes"))
                    ' Add item from reader
                    Do While reader.Read
                        ' Code is converted through its text, so a non-numeric or empty value
                        ' makes CInt throw. That, or a duplicate code, ends the loop, and the
                        ' exception is rethrown wrapped in the generic exception below, with the
                        ' original as InnerException.
                        Add(CInt(reader("Code").ToString), reader("Name").ToString, reader("Description").ToString)
                    Loop
                End Using
            Catch ex As Exception
                Throw New Exception("Error Loading Error Codes", ex)
            End Try
        End With
    End Sub

End Class
