' Builds a throwaway settings database with eleven X and eleven Y coolant sender settings plus a
' DefaultSenderCurves table, then drives a coolant sender curve screen against it. The constructor
' writes the settings through TestDomain.CreateDatabase first, and only then adds the curve table
' over a direct SQL CE connection to the same file. Each test makes a ScreenDomain and a
' CoolantController on that file, shows the view and pumps messages so the form loads, then acts
' on the Load menu or the grid. It clears IsDirty before closing so no save question comes up, and
' last disposes the domain's database file handler.
Imports System.Data.SqlServerCe
Imports System.IO
Imports ZedGraph

''' <summary>
''' Sender curve screens (BaseSenderCurveController): the curves a device ships with are read from
''' its DefaultSenderCurves table for the screen's curve type and loaded from the Load menu.
''' </summary>
Public Class SenderCurveTests
    Implements IDisposable

    ''' <summary>A coolant temperature sender screen on eleven X and Y settings.</summary>
    Private Class CoolantController
        Inherits BaseCoolantTempCurveController

        Protected Overrides ReadOnly Property GRAPH_LBL As String
            Get
                Return "Coolant Temperature"
            End Get
        End Property
        Protected Overrides ReadOnly Property Y_AXIS_LBL As String
            Get
                Return "Ohms"
            End Get
        End Property
        Protected Overrides ReadOnly Property DESC As String
            Get
                Return "Coolant"
            End Get
        End Property
        Protected Overrides ReadOnly Property Y_COL_NAME As String
            Get
                Return "Ohms"
            End Get
        End Property
        Protected Overrides ReadOnly Property FILE_DESC As String
            Get
                Return "Coolant Sender File"
            End Get
        End Property
        ''' <summary>
        ''' Range(1, 11) yields 1..11, so the keys are X1..X11, the same codes the constructor gives
        ''' the Senders.CT.X settings; YKeys below matches the Y settings the same way.
        ''' </summary>
        Protected Overrides ReadOnly Property XKeys As String()
            Get
                Return Enumerable.Range(1, 11).Select(Function(i) "X" & i).ToArray()
            End Get
        End Property
        Protected Overrides ReadOnly Property YKeys As String()
            Get
                Return Enumerable.Range(1, 11).Select(Function(i) "Y" & i).ToArray()
            End Get
        End Property

        ''' <summary>Resets the screen to the given factory curve.</summary>
        Public Sub Reset(ByVal factory As PointPairList)
            ' The field is set before ResetCurve runs, so the reset works from the list the test
            ' passes in.
            _factoryCurve = factory
            ResetCurve()
        End Sub
    End Class

    ''' <summary>
    ''' xUnit makes a new instance for every test, so each test gets its own folder and its own
    ''' database file.
    ''' </summary>
    Private ReadOnly _folder As String = Path.Combine(Path.GetTempPath(), "screenlib-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly _database As String
    ''' <summary>
    ''' StandardX falls from 300 to 100 in steps of 20 while StandardY rises from 40 to 560; both
    ''' have eleven values and form the 'Standard' Coolant row.
    ''' </summary>
    Private Const StandardX As String = "300,280,260,240,220,200,180,160,140,120,100"
    Private Const StandardY As String = "40,50,60,75,95,120,160,210,290,400,560"

    Public Sub New()
        Directory.CreateDirectory(_folder)
        _database = Path.Combine(_folder, "Test.dat")
        Dim objects As New List(Of String())
        For i As Integer = 1 To 11
            ' The last of the six columns is the stored value: X1..X11 start at 70..270 (50 + 20 *
            ' i) and Y1..Y11 at 920 down to 120 (1000 - 80 * i), so they differ from both default
            ' curves.
            objects.Add({"Senders________X" & i, "2", "Senders.CT.X" & i, "X" & i, "", CStr(50 + 20 * i)})
            objects.Add({"Senders________Y" & i, "2", "Senders.CT.Y" & i, "Y" & i, "", CStr(1000 - 80 * i)})
        Next
        objects.Add({"General________Name", "2", "General.Name", "N1", "", "Unit"})
        objects.Add({"General________Ver", "2", "AppVersionList", "N2", "", "3"})
        objects.Add({"General________Style", "2", "StyleNumber.StyleNumber", "N3", "", "AB"})
        ' Copies the list into the six-column 2-D array shape that CreateDatabase takes.
        Dim table(objects.Count - 1, 5) As String
        For r As Integer = 0 To objects.Count - 1
            For c As Integer = 0 To 5
                table(r, c) = objects(r)(c)
            Next
        Next
        ' The file must exist before the script below runs, because the SQL CE connection opens an
        ' existing database rather than creating one.
        TestDomain.CreateDatabase(_database, table)
        ' Two Coolant rows go in, Standard then Default, and one Oil row that the coolant screen
        ' must not offer; both Coolant rows have IsSlopePositive 0.
        Dim script As String() = {
            "CREATE TABLE DefaultSenderCurves (CurveType TEXT NOT NULL, CurveName TEXT NOT NULL, XValues TEXT NOT NULL, YValues TEXT NOT NULL, IsSlopePositive bit NOT NULL DEFAULT 0)",
            "INSERT INTO DefaultSenderCurves VALUES ('Coolant', 'Standard', '" & StandardX & "', '" & StandardY & "', 0)",
            "INSERT INTO DefaultSenderCurves VALUES ('Oil', 'Standard Oil', '0,10,20,30,40,50,60,70,80,90,100', '10,20,30,40,50,60,70,80,90,100,110', 1)",
            "INSERT INTO DefaultSenderCurves VALUES ('Coolant', 'Default', '250,230,210,190,170,150,130,110,90,70,50', '30,40,50,60,70,80,90,100,110,120,130', 0)"}
        Using cn As New SqlCeConnection(String.Format("Data Source={0}", _database))
            cn.Open()
            For Each sql As String In script
                Using cmd As New SqlCeCommand(sql, cn)
                    cmd.ExecuteNonQuery()
                End Using
            Next
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            ' The recursive delete removes the database as well. An IOException, such as one from
            ' a file still held open, is ignored so cleanup cannot fail the test.
            Directory.Delete(_folder, True)
        Catch ex As IOException
        End Try
    End Sub

    <Fact>
    Public Sub TheDefaultCurvesOfTheScreensTypeAreOfferedAndLoadedIntoTheTable()
        Dim domain As New ScreenDomain(_database)
        Dim controller As New CoolantController()
        Using view As New SenderCurveView()
            controller.Initialize(domain, "NA", "Coolant Temperature", False, view, "CoolantController")
            view.Show()
            ' Lets the form's load handling run before its menus and grid are inspected.
            Application.DoEvents()

            ' The coolant curves in table order, then the file choice; the oil curve is not offered.
            Dim items = view.uiLoadMenu.MenuItems.Cast(Of MenuItem)().ToList()
            Assert.Equal(New String() {"Standard", "Default", "Load from file..."}, items.Select(Function(m) m.Text).ToArray())

            ' PerformClick runs the menu item's handler as a user click would.
            items(0).PerformClick()
            Assert.Equal("Standard", view.uiCurveLabel.Text)
            Assert.True(controller.IsDirty)
            ' Eleven points, the grid listing the curve from its last point up.
            Dim rows = view.DataTable1.Rows.Cast(Of DataRow)().ToList()
            Assert.Equal(11, rows.Count)
            ' Column 2 holds X and column 1 holds Y. Going through CDbl and then CStr makes "300"
            ' compare equal whatever form the grid stores it in. The reversed order puts 100 in
            ' the first row.
            Assert.Equal(StandardX.Split(","c).Reverse().ToArray(), rows.Select(Function(r) CStr(CDbl(r(2)))).ToArray())
            Assert.Equal(StandardY.Split(","c).Reverse().ToArray(), rows.Select(Function(r) CStr(CDbl(r(1)))).ToArray())
            ' IsSlopePositive 0 on the Standard row shows as the negative-slope box checked.
            Assert.True(view.uiNegativeSlope.Checked)
            ' Closed without the save question.
            controller.IsDirty = False
            view.Close()
        End Using
        ' The screen read a temporary copy of the database.
        domain.MainDatabaseFileHandler.Dispose()
    End Sub

    <Fact>
    Public Sub ResettingAgainAfterAGridEditShowsTheFactoryCurve()
        Dim domain As New ScreenDomain(_database)
        Dim controller As New CoolantController()
        Using view As New SenderCurveView()
            controller.Initialize(domain, "NA", "Coolant Temperature", False, view, "CoolantController")
            view.Show()
            Application.DoEvents()
            ' Both lists are reversed, so the pairs stay matched as (100, 560) up to (300, 40),
            ' with X ascending.
            Dim factory As New PointPairList(StandardX.Split(","c).Reverse().Select(AddressOf Double.Parse).ToArray(), StandardY.Split(","c).Reverse().Select(AddressOf Double.Parse).ToArray())

            controller.Reset(factory)
            ' The top row (the largest X) is edited in the grid, then Tab is pressed.
            view.DataTable1.Rows(0)(2) = "290"
            ' The Tab handler is called directly to commit the edit, as pressing Tab in the grid
            ' would.
            controller.uiDataGrid_TabPressed()
            Assert.Equal(290.0, CDbl(view.DataTable1.Rows(0)(2)))
            ' If the edit had changed the shared factory list, row 0 would still read 290 after
            ' this second reset.
            controller.Reset(factory)

            Dim rows = view.DataTable1.Rows.Cast(Of DataRow)().ToList()
            ' Rows now follow StandardX with 300 first, the opposite order from a curve loaded
            ' through the Load menu.
            Assert.Equal(StandardX.Split(","c), rows.Select(Function(r) CStr(CDbl(r(2)))).ToArray())
            Assert.Equal(StandardY.Split(","c), rows.Select(Function(r) CStr(CDbl(r(1)))).ToArray())
            controller.IsDirty = False
            view.Close()
        End Using
        ' Releases the temporary database copy that the screen read.
        domain.MainDatabaseFileHandler.Dispose()
    End Sub

End Class
