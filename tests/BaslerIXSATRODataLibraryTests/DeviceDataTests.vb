' Checks two readers of device data: BinaryPointCollection's joined index and description strings,
' and LogicDataCollection.LoadDefaultLogic reading a DefaultLogicData table. The second test
' builds a SQL Server Compact database file at a temporary path, creates the table, inserts two
' rows with parameters and opens the file through MainDatabase before loading.
Imports System.Data.SqlServerCe
Imports System.IO

''' <summary>
''' What a plug-in reads from its device database: the binary points its combos list and the default logic of a new
''' file.
''' </summary>
Public Class DeviceDataTests
    Implements IDisposable

    ''' <summary>
    ''' Only the default logic test creates this file. File.Delete does nothing when the file is
    ''' missing, so the same Dispose also suits the other test.
    ''' </summary>
    Private ReadOnly _file As String = Path.Combine(Path.GetTempPath(), "DeviceData_" & Guid.NewGuid().ToString("N") & ".dat")

    Public Sub Dispose() Implements IDisposable.Dispose
        File.Delete(_file)
    End Sub

    <Fact>
    Public Sub BinaryPointDescriptions_KeepOneEntryPerPoint_WhenTheLastHaveNone()
        Dim points As New BinaryPointCollection
        ' The points are added out of key order (3, 1, 2), yet the indices come back as 1,2,3.
        points.Add(3, New BinaryPointCollection.BPIItem(3, "OUT2", "", "", Nothing))
        points.Add(1, New BinaryPointCollection.BPIItem(1, "IN1", "Input 1", "", Nothing))
        points.Add(2, New BinaryPointCollection.BPIItem(2, "OUT1", "", "", Nothing))
        Assert.Equal("1,2,3", points.GetAllBPIndices())
        ' The descriptions follow the same order. The two empty ones still give entries, so "Input
        ' 1,," splits into three parts.
        Assert.Equal({"Input 1", "", ""}, points.GetAllBPDescriptions().Split(","c))
    End Sub

    <Fact>
    Public Sub DefaultLogic_GroupsNumberedFromOne_TakeTheirOwnPictures()
        Using engine As New SqlCeEngine("Data Source=" & _file)
            engine.CreateDatabase()
        End Using
        Using conn As New SqlCeConnection("Data Source=" & _file)
            conn.Open()
            Using cmd As New SqlCeCommand("CREATE TABLE DefaultLogicData (GroupNumber INTEGER, PLCCode TEXT, PLCCodeCCValue INTEGER, PLCCodeApplicationOption TEXT, LogicPicFile IMAGE)", conn)
                cmd.ExecuteNonQuery()
            End Using
            ' The group numbers start at 1 and each row has a picture of a different length, so
            ' the checks can show that the order and each group's own picture are kept.
            For Each row In {New With {.Group = 1, .Code = "AND1=IN1", .Pic = New Byte() {1}}, New With {.Group = 2, .Code = "OR1=IN2", .Pic = New Byte() {2, 2}}}
                Using cmd As New SqlCeCommand("INSERT INTO DefaultLogicData VALUES (@group, @code, @cc, @option, @pic)", conn)
                    cmd.Parameters.AddWithValue("@group", row.Group)
                    cmd.Parameters.AddWithValue("@code", row.Code)
                    cmd.Parameters.AddWithValue("@cc", 3)
                    cmd.Parameters.AddWithValue("@option", "*")
                    cmd.Parameters.AddWithValue("@pic", row.Pic)
                    cmd.ExecuteNonQuery()
                End Using
            Next
        End Using

        Dim logic As New LogicDataCollection
        Using database As New MainDatabase(_file)
            logic.LoadDefaultLogic(database)
        End Using
        ' Group 1 lands at index 0 and group 2 at index 1.
        Assert.Equal(2, logic.Count)
        Assert.Equal({"AND1=IN1", "OR1=IN2"}, {logic(0).PLCCode, logic(1).PLCCode})
        Assert.Equal(New Byte() {1}, logic(0).LogicPicFile)
        Assert.Equal(New Byte() {2, 2}, logic(1).LogicPicFile)
    End Sub

End Class
