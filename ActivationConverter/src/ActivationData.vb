' Copies device activation records from a password-protected Access (Jet) database into a newly
' created SQL Server Compact database. ReadData loads every DeviceData row into the shared
' in-memory list of Device/Data pairs, and WriteData writes that list out. WriteData replaces any
' existing target file, creates the DeviceData table, inserts each item and adds the primary key
' last. ReadData must run first, and each call appends to the list again. Both methods report
' failure by returning False rather than throwing.
Imports System.Data.SqlServerCe
Imports System.Data.OleDb

Public Class ActivationData
    ''' <summary>
    ''' String.Format puts the file path in place of {0}; the SQL CE string below is filled the same
    ''' way.
    ''' </summary>
    Const ACCESSCONNSTRING As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source={0};Jet OLEDB:Database Password=YOUR_DATABASE_PASSWORD;"
    Const SQLCECONNECTIONSTRING As String = "Data Source ={0}; Password =YOUR_DATABASE_PASSWORD; Encryption Mode=PPC2003 Compatibility"
    ''' <summary>
    ''' Column order here sets the ordinals 0 and 1 that WriteData uses when it fills each record.
    ''' </summary>
    Const CREATETABLE As String = "CREATE TABLE [DeviceData] " + _
        "([Device] nvarchar(20) NOT NULL, " + _
        "[Data] nvarchar(50) NULL)"
    ''' <summary>
    ''' Run only after the rows are inserted; if two rows share a Device value, this fails and
    ''' WriteData returns False.
    ''' </summary>
    Const SETPRIMARYKEY As String = "ALTER TABLE [DeviceData] ADD PRIMARY KEY ([Device])"

    ''' <summary>
    ''' Never cleared, so a second ReadData call adds the same rows again.
    ''' </summary>
    Private _list As List(Of ActivationDataItem)

    Public Sub New()
        _list = New List(Of ActivationDataItem)
    End Sub

    Public Function ReadData(ByVal fileName As String) As Boolean
        Dim dbConnString As String
        Dim cn As OleDbConnection

        dbConnString = String.Format(ACCESSCONNSTRING, fileName)
        cn = New OleDbConnection(dbConnString)

        Try
            ' A bad path or password fails here, and False is returned before any query runs.
            cn.Open()
        Catch ex As Exception
            Return False
        End Try

        Try
            Using cmd As New OleDbCommand("SELECT * FROM DeviceData", cn)
                Using reader = cmd.ExecuteReader()
                    While reader.Read()
                        Dim item As ActivationDataItem
                        ' ToString turns a database null into an empty string, so a null Data
                        ' value is written back as "" rather than null.
                        item = New ActivationDataItem(reader("Device").ToString(), _
                            reader("Data").ToString())
                        _list.Add(item)
                    End While
                End Using
            End Using
        Catch ex As Exception
            Return False
        Finally
            ' This Finally block runs on the normal path and after the Return in the Catch block.
            cn.Close()
            cn.Dispose()
        End Try

        'If we get to this line successfully, we 
        'read all the data into the list
        Return True
    End Function


    Public Function WriteData(ByVal fileName As String) As Boolean
        Try
            ' CreateDatabase throws if the file already exists, so the old target is removed
            ' first.
            If System.IO.File.Exists(fileName) Then
                System.IO.File.Delete(fileName)
            End If

            Dim dbConnString As String = String.Format(SQLCECONNECTIONSTRING, fileName)
            Using dbEngine As New SqlCeEngine(dbConnString)
                'this does the actual SQLCE file creating
                dbEngine.CreateDatabase()
            End Using

            Using cn As New SqlCeConnection(dbConnString)
                cn.Open()
                Using cmd As New SqlCeCommand
                    'now we create the table structure
                    cmd.Connection = cn
                    cmd.CommandText = CREATETABLE
                    cmd.ExecuteNonQuery()
                End Using
                Using cmd As New SqlCeCommand
                    'write the data
                    cmd.Connection = cn
                    cmd.CommandText = "DeviceData"
                    ' TableDirect opens the table by name without a SELECT, giving an updatable
                    ' result set for fast inserts.
                    cmd.CommandType = CommandType.TableDirect
                    Using rs As SqlCeResultSet = cmd.ExecuteResultSet(ResultSetOptions.Updatable)
                        For Each ADI As ActivationDataItem In _list
                            Dim rec As SqlCeUpdatableRecord = rs.CreateRecord

                            '0 is the Device field
                            rec.SetString(0, ADI.Device)
                            '1 is the Data field
                            rec.SetString(1, ADI.Data)

                            rs.Insert(rec)
                        Next
                        rs.Close()
                    End Using
                End Using
                Using cmd As New SqlCeCommand
                    'now we set the primary key
                    cmd.Connection = cn
                    cmd.CommandText = SETPRIMARYKEY
                    cmd.ExecuteNonQuery()
                End Using
            End Using

            Return True
        Catch ex As Exception
            ' Any failure in delete, create, insert or key setup lands here, and a partly written
            ' file may remain.
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Immutable Device/Data pair that holds one row between reading and writing.
    ''' </summary>
    Public Class ActivationDataItem
        Private _device As String
        Private _data As String

        Public ReadOnly Property Device() As String
            Get
                Return _device
            End Get
        End Property
        Public ReadOnly Property Data() As String
            Get
                Return _data
            End Get
        End Property
        Public Sub New(ByVal device As String, ByVal data As String)
            _device = device
            _data = data
        End Sub
    End Class
End Class
