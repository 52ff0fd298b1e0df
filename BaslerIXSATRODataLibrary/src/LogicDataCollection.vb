Imports System
Imports System.Collections.Generic
Imports System.Text

''' <summary>
''' Groups are held in the order they were added; the index is the list position, not the
''' GroupNumber.
''' </summary>
<Serializable()> _
Public Class LogicDataCollection

    ' List to hold the logic data from the database
    Private ReadOnly _list As New List(Of LogicDataItem)

    ' Number of groups of logic as read from the database
    Private _numberOfGroups As Integer

    ''' <summary>
    ''' Number of groups of logic data
    ''' </summary>
    Public ReadOnly Property Count() As Integer
        Get
            Return _list.Count
        End Get
    End Property

    ''' <summary>
    ''' Returns the logic data group using the index
    ''' </summary>
    Public Default ReadOnly Property Item(ByVal index As Integer) As LogicDataItem
        Get
            Try
                Return _list.Item(index)
            Catch ex As Exception
                ' Out-of-range indexes are rethrown with a localized message; the original error
                ' is kept as the inner exception.
                Throw New Exception(String.Format(ml_string(34, "Error retrieving index '{0}' from the list."), Format(index, "##0")), ex)
            End Try
        End Get
    End Property

    ''' <summary>
    ''' Returns the number of groups of logic data
    ''' </summary>
    Public ReadOnly Property NumberOfGroups() As Integer
        Get
            ' Counts every Add and is reset only by LoadDefaultLogic, so it matches Count unless
            ' the list is changed some other way.
            Return _numberOfGroups
        End Get
    End Property

    ''' <summary>
    ''' Add an item to the datalist
    ''' </summary>
    Public Sub Add(ByVal groupNumber As Integer, ByVal plcCode As String, ByVal plcCodeValid As Boolean, ByVal logicPLCCodeCCValue As Integer, ByVal logicPLCCodeApplicationOption As String, ByVal errorMessageID As Integer)

        ' Populate the item
        Dim item As New LogicDataItem With {.GroupNumber = groupNumber, _
                                            .PLCCode = plcCode, _
                                            .PLCCodeValid = plcCodeValid, _
                                            .LogicPLCCodeCCValue = logicPLCCodeCCValue, _
                                            .ErrorMessageID = errorMessageID}

        ' Adjust application option just in case it's found in the database with spaces instead of a "*"
        If String.IsNullOrEmpty(logicPLCCodeApplicationOption) Then
            ' A null or empty option is stored as "*" so later checks never see an empty value.
            item.LogicPLCCodeApplicationOption = "*"
        Else
            item.LogicPLCCodeApplicationOption = logicPLCCodeApplicationOption
        End If

        ' Add the item to the data collection
        _list.Add(item)
        ' Kept in step with the list so NumberOfGroups and Count agree.
        _numberOfGroups += 1

        ' Get rid of temp item
        item = Nothing

    End Sub


    ''' <summary>
    ''' Gets a list of temp files where each item has one pic file for each logic group defined.
    ''' </summary>
    ''' <returns>List of files (may be 0 or more)</returns>
    Public Function GetPicFiles() As List(Of String)

        ' One temp file is always returned per group, so result index i matches item i. Nothing
        ' here deletes these files.
        Dim result As New List(Of String)
        Dim fileNamen As String

        ' Setup and loop through each logic group.
        For x As Integer = 1 To _numberOfGroups

            ' Get a temporary file path\name
            fileNamen = IO.Path.GetTempFileName

            ' Add the temp file path\name to the result list
            result.Add(fileNamen)

            ' A failed decompress or write is dropped and that group's file stays empty, so the
            ' list keeps its one-per-group alignment.
            Try
                ' Grab the pic file data as a byte array for the logic group
                Dim data As Byte() = Utilities.ZipTools.DecompressByteArray(Me(x - 1).LogicPicFile)

                ' Write the pic file to the temporary file
                Utilities.ZipTools.WriteByteArrayToFile(fileNamen, data)
            Catch ex As Exception
                ' Do nothing
            End Try
        Next

        ' return the file names
        Return result

    End Function

    ''' <summary>
    ''' Retrieves the multiple groups of logic from the database using the data connection passed in.
    ''' </summary>
    ''' <param name="mainDatabase">Database connection to use.</param>
    ''' <param name="customDefaultTableName">Optional: Specifies a custom default table to read from based on project type.</param>
    Public Sub LoadDefaultLogic(mainDatabase As MainDatabase, Optional ByVal customDefaultTableName As String = "**EMPTY**")

        ' Clear the collection since we're loading default logic.
        _list.Clear()
        ' Reset so Add counts the reloaded groups from zero.
        _numberOfGroups = 0

        With mainDatabase

            Try

                ' Chosen once so both reading passes use the same table.
                Dim defaultLogicTableName As String = GetLogicTableName(mainDatabase, customDefaultTableName)

                ' Load the first portion of logic data into the LogicDataList
                Using reader As IDataReader = .ReadData(.ReadFieldsFromTableCommand({"GroupNumber", "PLCCode", "PLCCodeCCValue", "PLCCodeApplicationOption"}, defaultLogicTableName))
                    ' Default rows are always marked valid with error ID 0.
                    While reader.Read
                        Add(CInt(reader("GroupNumber")), _
                          reader("PLCCode").ToString, True, _
                          CInt(reader("PLCCodeCCValue")), _
                          reader("PLCCodeApplicationOption").ToString, 0)
                    End While

                End Using

                ' Load the logic PIC file data into the logic list as byte arrays
                Using reader As IDataReader = .ReadData(.ReadFieldsFromTableCommand({"GroupNumber", "LogicPicFile"}, defaultLogicTableName))
                    ' The picture is stored on the item from the first pass with the same
                    ' GroupNumber. A GroupNumber not found there fails the whole load.
                    While reader.Read

                        ' Get the group number
                        Dim groupNumber As Integer = CInt(reader("GroupNumber"))

                        ' Setup the output byte array that will hold the logic pic file data
                        Dim picData(CInt(reader.GetBytes(1, 0, Nothing, 0, Integer.MaxValue) - 1)) As Byte

                        ' Read the pic file data into the byte array
                        reader.GetBytes(1, 0, picData, 0, picData.Length)

                        ' Add the pic file data to the logic data collection for the group number
                        _list.Find(Function(i) i.GroupNumber = groupNumber).LogicPicFile = picData

                    End While
                End Using

            Catch ex As Exception

                ' The list was cleared first, so after this error it may hold only part of the
                ' groups.
                Throw New Exception("Error Default Logic Setting Data", ex)

            End Try

        End With

    End Sub

    ''' <summary>
    ''' Retrieves the multiple groups of Pic Files from the Default Logic table in a specified PW database.
    ''' </summary>
    ''' <param name="DatabasePathandName">Name and path of database to read from.</param>
    ''' <param name="customDefaultTableName">Optional: Specifies a custom default table to read from based on project type.</param>
    ''' <param name="logicVersion">Optional: Specifies the logic version of the default table to read from.</param>
    Public Function ReadDefaultPicFilesFromDatabase(DatabasePathandName As String, Optional ByVal customDefaultTableName As String = "**EMPTY**", Optional ByVal logicVersion As String = "-1") As List(Of Byte())

        ' Pictures are added in reader row order. The query has no ORDER BY, so that order is
        ' whatever the table returns.
        Dim picFileList As New List(Of Byte())

        ' Opens its own connection on the given path and closes it before returning.
        Using database As New MainDatabase(DatabasePathandName)

            With database

                Try

                    Dim defaultLogicTableName As String = GetLogicTableName(database, customDefaultTableName, logicVersion)

                    ' Load the logic PIC file data into the logic list as byte arrays
                    Using reader As IDataReader = .ReadData(.ReadFieldsFromTableCommand({"GroupNumber", "LogicPicFile"}, defaultLogicTableName))
                        While reader.Read

                            ' Get the group number
                            Dim groupNumber As Integer = CInt(reader("GroupNumber"))

                            ' Setup the output byte array that will hold the logic pic file data
                            Dim picData(CInt(reader.GetBytes(1, 0, Nothing, 0, Integer.MaxValue) - 1)) As Byte

                            ' Read the pic file data into the byte array
                            reader.GetBytes(1, 0, picData, 0, picData.Length)

                            ' Add the pic file data to the list
                            picFileList.Add(picData)

                        End While
                    End Using

                Catch ex As Exception
                    Throw New Exception("Error Default Logic Pic Files", ex)
                End Try
            End With

        End Using

        Return picFileList

    End Function

    ''' <summary>
    ''' "**EMPTY**" and "-1" mean "not given". With custom "X" and version "2", the names tried are
    ''' DefaultLogicData_X_V2, then DefaultLogicData_X, then DefaultLogicData. Comparisons are
    ''' ordinal and case-sensitive.
    ''' </summary>
    Private Shared Function GetLogicTableName(database As MainDatabase, customDefaultTableName As String, Optional ByVal logicVersion As String = "-1") As String

        Dim defaultLogicTableName As String = "DefaultLogicData"
        If (Not String.Equals(customDefaultTableName, "**EMPTY**")) AndAlso (Not String.Equals(logicVersion, "-1")) Then
            ' We have a custom table name to check and a logic table name to check for.
            ' Try to build the table name including the custom table name and the logic version
            ' Check if this customized table is present based on the custom value and the logic version
            ' If not, then check if just the custom table designation is present
            Dim checkTableName As String = String.Format("DefaultLogicData_{0}_V{1}", customDefaultTableName, logicVersion)

            If database.CheckIfTableExists(checkTableName) Then
                defaultLogicTableName = checkTableName
            Else
                'To be backward compatible
                checkTableName = String.Format("DefaultLogicData_{0}", customDefaultTableName)
                If database.CheckIfTableExists(checkTableName) Then
                    defaultLogicTableName = checkTableName
                End If
            End If

        ElseIf (Not String.Equals(customDefaultTableName, "**EMPTY**")) Then
            ' Then try to build the table name to read the default logic based on the project type
            ' Check if the default logic table name exists
            Dim checkTableName As String = String.Format("DefaultLogicData_{0}", customDefaultTableName)
            If database.CheckIfTableExists(checkTableName) Then
                defaultLogicTableName = checkTableName
            End If

        ElseIf (Not String.Equals(logicVersion, "-1")) Then
            ' Check if the logic version only is available
            Dim checkTableName As String = String.Format("DefaultLogicData_V{0}", logicVersion)
            If database.CheckIfTableExists(checkTableName) Then
                defaultLogicTableName = checkTableName
            End If
        End If

        ' The plain DefaultLogicData name is returned without checking that it exists.
        Return defaultLogicTableName

    End Function


    <Serializable()> _
    Public Class LogicDataItem

        ''' <summary>
        ''' Set only within this assembly; used to place picture data during loading.
        ''' </summary>
        Friend Property GroupNumber As Integer

        Public Property ErrorMessageID As Integer

        Public Property PLCCode As String

        Public Property PLCCodeValid As Boolean

        Public Property LogicPLCCodeCCValue As Integer

        Public Property LogicPLCCodeApplicationOption As String

        Public Property LogicPicFile As Byte()

    End Class

End Class
