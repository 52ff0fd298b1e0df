' Runs the logic library's data classes inside a temp folder that belongs to one test instance.
' The classes covered are points loaded from a copied and extended device database, the off-page
' input/output tracker, the "+" range checks and the XML diagram store. xUnit makes one instance
' per test, so the constructor creates a fresh folder and Dispose deletes it with everything
' written into it. DatabaseWithRepeatedPointName must run before a BPICollection reads the
' database, because it both copies the embedded resource and adds the extra rows.
Imports System.IO
Imports System.Data.SqlServerCe
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.LogicLibrary.BaslerGoObjects

''' <summary>
''' The first generation's logic data: points read from the device database, the off-page tracker,
''' range strings and the diagram file.
''' </summary>
Public Class LogicDataTests
    Implements IDisposable

    ''' <summary>
    ''' The GUID gives each test instance its own folder.
    ''' </summary>
    Private ReadOnly _folder As String = Path.Combine(Path.GetTempPath(), "LogicDataTests002_" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(_folder)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The recursive delete also removes the copied database and any file a test wrote.
        Directory.Delete(_folder, True)
    End Sub

    ''' <summary>The test device's database, with extra logic points for the same point name IN1.</summary>
    Private Function DatabaseWithRepeatedPointName() As String
        Dim dbFile As String = Path.Combine(_folder, "LogicTestDevice.dat")
        ' The embedded resource is copied to a file first, because MainDatabase opens a path and
        ' the inserts must land in the copy.
        Using source As Stream = GetType(LogicDataTests).Assembly.GetManifestResourceStream("LogicTestDevice.dat"),
              target As New FileStream(dbFile, FileMode.Create)
            source.CopyTo(target)
        End Using
        Using db As New MainDatabase(dbFile)
            ' Two more rows carry point name IN1, under embedded names IN1B and IN1C, IDs 12 and
            ' 13 and binary point indexes 13 and 14. With the original row, IN1 then appears on
            ' three rows.
            For Each extra In {New With {.ID = 12, .Address = "0104", .Embedded = "IN1B", .BPI = 13},
                               New With {.ID = 13, .Address = "0105", .Embedded = "IN1C", .BPI = 14}}
                Using cmd As New SqlCeCommand("INSERT INTO LogicInputsOutputs (ID, TreeAddress, TreeNodeName, PointName, EmbeddedPointName, GoObjectName, BinaryPointIndex, Description) VALUES (@id, @address, @node, @point, @embedded, @goObject, @bpi, @description)", db.Connection)
                    cmd.Parameters.AddWithValue("@id", extra.ID)
                    cmd.Parameters.AddWithValue("@address", extra.Address)
                    cmd.Parameters.AddWithValue("@node", extra.Embedded)
                    cmd.Parameters.AddWithValue("@point", "IN1")
                    cmd.Parameters.AddWithValue("@embedded", extra.Embedded)
                    cmd.Parameters.AddWithValue("@goObject", "PhysicalInput")
                    cmd.Parameters.AddWithValue("@bpi", extra.BPI)
                    cmd.Parameters.AddWithValue("@description", "Input 1 again")
                    cmd.ExecuteNonQuery()
                End Using
            Next
        End Using
        Return dbFile
    End Function

    <Fact>
    Public Sub BPICollection_PointNameOnSeveralRows_LoadsAndListsItAsDuplicate()
        Dim points As New BPICollection()

        points.ReadDataFromDatabase(DatabaseWithRepeatedPointName())

        ' The name lookup gives the row that was already there (embedded name IN1, index 10), not
        ' one of the inserted rows.
        Assert.Equal("IN1", points.GetByPointName("IN1").EmbeddedPointName)
        Assert.Equal(10, points.GetByPointName("IN1").DataBaseData.BinaryPointIndex)
        ' A row after the first one is still reachable under its embedded name, here IN1C.
        Assert.True(points.Contains("IN1C"))
        ' DuplicateIXSATROPointNames("IN1") gives IN1B, the first of the extra rows.
        Assert.Equal("IN1B", points.DuplicateIXSATROPointNames("IN1").EmbeddedPointName)
    End Sub

    <Fact>
    Public Sub PLCCCRange_PlusAlone_IncludesEveryValue()
        ' Both checks accept a bare "+", but their argument order differs: the PLCCC check takes
        ' the range first, the view ID check takes it second.
        Assert.True(LogicHelpers.PLCCCIsIncludedInPLCCCRange("+", 5))
        Assert.True(LogicHelpers.ViewIDIncludedInViewIDRange(1, "+"))
    End Sub

    <Fact>
    Public Sub OffPageCollection_SecondInputOrInputToAnOutput_IsCounted()
        Dim tracker As New OffPageCollection()
        tracker.AddOutput("TRIP", 7, "Layer0", "Main Logic", 1)

        ' The same input added twice counts twice: InputCount becomes 2 and WhereUsed lists Layer2
        ' twice, so entries are not unique.
        tracker.AddInput("TRIP", "Layer2", "Page 2", 2)
        tracker.AddInput("TRIP", "Layer2", "Page 2", 2)

        Assert.Equal(2, tracker("TRIP").InputCount)
        Assert.Equal(2, tracker("TRIP").WhereUsed("Layer2").Count)
        ' The output's layer is kept on the same item as its inputs, keyed by the off-page name.
        Assert.Equal("Layer0", tracker("TRIP").OutputLayerName)
    End Sub

    <Fact>
    Public Sub OffPageCollection_RenameToANameInUse_KeepsTheItem()
        Dim tracker As New OffPageCollection()
        ' The input comes before its output, so item TRIP already exists when AddOutput runs, and
        ' its input count of 1 must survive that call.
        tracker.AddInput("TRIP", "Layer2", "Page 2", 2)
        tracker.AddOutput("TRIP", 7, "Layer0", "Main Logic", 1)
        tracker.AddOutput("ALARM", 8, "Layer0", "Main Logic", 1)

        ' Renaming ALARM to TRIP collides with an existing key and must throw.
        Assert.Throws(Of ArgumentException)(Sub() tracker.RenameOffPageItem("ALARM", "TRIP"))

        Assert.True(tracker.ContainsKey("TRIP"))
        Assert.Equal("TRIP", tracker("TRIP").OutputName)
        Assert.Equal(1, tracker("TRIP").InputCount)
        Assert.True(tracker("TRIP").WhereUsed.Contains("Layer2"))
        ' ALARM keeps its port part ID 8, so the failed rename left it in place as well.
        Assert.Equal(8, tracker("ALARM").InvisiblePortPartID)
    End Sub

    <Fact>
    Public Sub Store_ThatFails_LeavesTheDiagramModified()
        ' The setup gets nothing but a fresh graph document, which is all this test hands to
        ' Store.
        Dim setup As New LogicSetup(Nothing, String.Empty) With {.GraphDoc = New LogicGraphDocument()}
        setup.GraphDoc.IsModified = True
        ' This folder is never created, so writing into it raises DirectoryNotFoundException,
        ' which is an IOException; ThrowsAny accepts that subtype.
        Dim missingFolder As String = Path.Combine(_folder, "missing")

        Assert.ThrowsAny(Of IOException)(Sub() Call New XMLLogicFileRoutines(setup).Store(Path.Combine(missingFolder, "Logic.xml")))

        ' IsModified must still be True after the failed write, so the unsaved changes stay
        ' flagged.
        Assert.True(setup.GraphDoc.IsModified)
    End Sub

End Class
