' Each test gets its own SQL Server Compact database file in the temp folder. The constructor
' creates and fills it, and Dispose deletes it; xUnit builds a new instance for each Fact, so no
' data is shared between tests. The rows describe two views: a settings view with two group boxes,
' and a meter view with four indicators, plus resizing rules for two view names. LoadViews reads
' the file through MainDatabase into an AutoGenViewCollection. The tests then either build a form
' with ViewGeneratorFactory and check its controls by name, parent, tab order and bounds, or check
' the resizing rules the collection keeps.
Imports System.Data.SqlServerCe

''' <summary>
''' A settings screen built from a device database's AutoGen tables, as a plug-in opens it.
''' </summary>
Public Class ViewGenerationTests
    Implements IDisposable

    ''' <summary>
    ''' The GUID gives each test instance a file name no other instance uses.
    ''' </summary>
    Private ReadOnly _file As String = Path.Combine(Path.GetTempPath(), "AutoGen_" & Guid.NewGuid().ToString("N") & ".dat")

    Public Sub New()
        ' CreateDatabase makes the empty file; the tables must exist before any Insert.
        Using engine As New SqlCeEngine("Data Source=" & _file)
            engine.CreateDatabase()
        End Using
        ' Insert gives its values by position with no column list, so the column order here
        ' decides which value lands in which column.
        Execute("CREATE TABLE AutoGenViews (ViewName TEXT, ViewStyle TEXT, X_Max INTEGER, Y_Max INTEGER, IsHorizontalAlignment BIT, Properties TEXT)",
                "CREATE TABLE AutoGenControls (ViewName TEXT, ControlName TEXT, ControlType TEXT, Taborder INTEGER, ControlText TEXT, ControlTextID INTEGER, ControlLength TEXT, Properties TEXT)",
                "CREATE TABLE AutoGenComposites (CompositeName TEXT, X_Max INTEGER, Y_Max INTEGER, IsHorizontalAlignment BIT, IsResizing BIT, IsPanel BIT)",
                "CREATE TABLE AutoGenCompositeControls (CompositeName TEXT, ControlName TEXT, ControlType TEXT, Taborder INTEGER, ControlText TEXT, ControlTextID INTEGER, ControlLength TEXT, Properties TEXT)",
                "CREATE TABLE AutoGenMeterGrids (MeterGridName TEXT, ColumnNames TEXT, ColumnNamesID INTEGER, RowNames TEXT, RowNamesID INTEGER, ColumnLengths TEXT, ControlNameSuffix TEXT)",
                "CREATE TABLE ResizingRules (ViewName TEXT, RuleOrder INTEGER, RuleName TEXT, ControlNames TEXT, DependentControlName TEXT, GapSize INTEGER)")
        ' Values follow the column order of AutoGenViews: view name, style "Standard", X_Max 600,
        ' Y_Max 0, not horizontal, empty properties.
        Insert("AutoGenViews", "SystemView", "Standard", 600, 0, False, "")
        ' A dotted name puts a control inside the named group. "Ratings.RatedVolts" is later found
        ' as RatedVolts inside the Ratings group box.
        Insert("AutoGenControls", "SystemView", "Ratings", "GroupBox", 1, "Ratings", -1, "M", "")
        Insert("AutoGenControls", "SystemView", "Ratings.RatedVolts", "NumericTextBox", 2, "Rated Volts", -1, "M", "")
        Insert("AutoGenControls", "SystemView", "Ratings.RatedAmps", "NumericTextBox", 3, "Rated Amps", -1, "S", "")
        Insert("AutoGenControls", "SystemView", "Ratings.Connection", "ComboBox", 4, "Connection", -1, "L", "")
        Insert("AutoGenControls", "SystemView", "Network", "GroupBox", 5, "Network", -1, "M", "")
        Insert("AutoGenControls", "SystemView", "Network.Address", "IpAddressControl", 6, "Address", -1, "M", "")
        ' StatusView uses the "Meter" style; its LED, bitmapped LED and meter value rows are read
        ' by the meter-screen test.
        Insert("AutoGenViews", "StatusView", "Meter", 0, 300, False, "")
        Insert("AutoGenControls", "StatusView", "Closed", "LED", 1, "Breaker Closed", -1, "M", "")
        Insert("AutoGenControls", "StatusView", "Tripped", "BitmappedLED", 2, "Breaker Tripped", -1, "M", "")
        Insert("AutoGenControls", "StatusView", "Volts", "MeterValue", 3, "Volts", -1, "M", "")
        Insert("AutoGenControls", "StatusView", "Alarm", "LED", 4, "Alarm", -1, "M", "")
        ' The SystemView rules are inserted with order 2 before order 1, so the rule test can
        ' check that they come back sorted by RuleOrder. OtherView has rules but no view row.
        Insert("ResizingRules", "SystemView", 2, "SetToMaxWidth", "Ratings, Network", "", 4)
        Insert("ResizingRules", "SystemView", 1, "AlignInColumns", "RatedVolts,RatedAmps", "Ratings", -1)
        Insert("ResizingRules", "OtherView", 1, "IgnoreAllRules", "", "", 0)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Every connection and database here is opened in a Using block and closed before this
        ' runs.
        File.Delete(_file)
    End Sub

    ''' <summary>
    ''' Opens one connection for the whole call and runs the statements in the order given.
    ''' </summary>
    Private Sub Execute(ParamArray statements() As String)
        Using conn As New SqlCeConnection("Data Source=" & _file)
            conn.Open()
            For Each sql As String In statements
                Using cmd As New SqlCeCommand(sql, conn)
                    cmd.ExecuteNonQuery()
                End Using
            Next
        End Using
    End Sub

    Private Sub Insert(table As String, ParamArray values() As Object)
        Using conn As New SqlCeConnection("Data Source=" & _file)
            conn.Open()
            Dim names As String = String.Join(", ", Enumerable.Range(0, values.Length).Select(Function(i) "@p" & i))
            Using cmd As New SqlCeCommand(String.Format("INSERT INTO {0} VALUES ({1})", table, names), conn)
                For i As Integer = 0 To values.Length - 1
                    cmd.Parameters.AddWithValue("@p" & i, values(i))
                Next
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' The database is disposed before the collection is returned, so the tests work only with what
    ''' LoadViews read in.
    ''' </summary>
    Private Function LoadViews() As AutoGenViewCollection
        Dim views As New AutoGenViewCollection
        Using db As New MainDatabase(_file)
            views.LoadAutoGenViews(db, Nothing)
        End Using
        Return views
    End Function

    ''' <summary>
    ''' Searches all descendants. It asserts exactly one match, with the name as the failure
    ''' message, then asserts the match is of type T and returns it as T.
    ''' </summary>
    Private Shared Function Find(Of T As Control)(parent As Control, name As String) As T
        Dim found As Control() = parent.Controls.Find(name, True)
        Assert.True(found.Length = 1, name)
        Return Assert.IsType(Of T)(found(0))
    End Function

    ''' <summary>
    ''' Show creates the controls' handles and lays out the form, so the bounds checked below are
    ''' those of a shown form.
    ''' </summary>
    <Fact>
    Public Sub SettingsScreen_IsBuiltFromTheAutoGenTables()
        Dim views As AutoGenViewCollection = LoadViews()
        Using view As New Form With {.Name = "SystemView", .Size = New Size(800, 600)}
            ViewGeneratorFactory.Create(views, view, ViewGeneratorFactory.ViewGeneratedType.SettingsView, views("SystemView").ViewType, "System Parameters")
            view.Show()

            Dim title As BaslerTitle = Find(Of BaslerTitle)(view, "Title")
            Dim ratings As BaslerGroupBox = Find(Of BaslerGroupBox)(view, "Ratings")
            Dim network As BaslerGroupBox = Find(Of BaslerGroupBox)(view, "Network")
            Dim volts As NumericTextBoxAndLabel = Find(Of NumericTextBoxAndLabel)(ratings, "RatedVolts")
            Dim amps As NumericTextBoxAndLabel = Find(Of NumericTextBoxAndLabel)(ratings, "RatedAmps")
            Dim connection As BaslerComboBoxAndLabel = Find(Of BaslerComboBoxAndLabel)(ratings, "Connection")
            Dim address As IpAddressControl = Find(Of IpAddressControl)(network, "Address")

            Assert.Equal("System Parameters", title.Text)
            Assert.Same(view, ratings.Parent)
            Assert.Same(view, network.Parent)
            Assert.Equal("Rated Volts", volts.Description)
            Assert.Equal("Rated Amps", amps.Description)
            ' The tab indexes equal the Taborder values 2, 3 and 4 from the control rows.
            Assert.Equal(New Integer() {2, 3, 4}, {volts.TabIndex, amps.TabIndex, connection.TabIndex})

            ' The title comes first; the groups follow without overlapping, each holding its controls.
            Assert.True(ratings.Top >= title.Bottom, $"{title.Bounds} {ratings.Bounds}")
            Assert.False(ratings.Bounds.IntersectsWith(network.Bounds), $"{ratings.Bounds} {network.Bounds}")
            For Each c As Control In New Control() {volts, amps, connection}
                Assert.True(ratings.ClientRectangle.Contains(c.Bounds), $"{c.Name} {c.Bounds} in {ratings.ClientRectangle}")
            Next
            Assert.True(network.ClientRectangle.Contains(address.Bounds), $"{address.Bounds} in {network.ClientRectangle}")
            Assert.False(volts.Bounds.IntersectsWith(amps.Bounds), $"{volts.Bounds} {amps.Bounds}")
            Assert.False(amps.Bounds.IntersectsWith(connection.Bounds), $"{amps.Bounds} {connection.Bounds}")
        End Using
    End Sub

    ''' <summary>
    ''' The meter view is built with ViewGeneratedType.None, and its title becomes the text of the
    ''' LED container.
    ''' </summary>
    <Fact>
    Public Sub MeterScreen_PutsItsIndicatorsInOneLedContainer_NumberingTheLedBits()
        Dim views As AutoGenViewCollection = LoadViews()
        Using view As New Form With {.Name = "StatusView"}
            ViewGeneratorFactory.Create(views, view, ViewGeneratorFactory.ViewGeneratedType.None, views("StatusView").ViewType, "Status")
            view.Show()

            Dim container As BaslerLedAndLabelContainer = Find(Of BaslerLedAndLabelContainer)(view, "LedContainer")
            Assert.Equal("Status", container.Text)
            Dim closed As BaslerLEDAndLabel = Find(Of BaslerLEDAndLabel)(container, "Closed")
            Dim tripped As BaslerBitmappedLEDAndLabel = Find(Of BaslerBitmappedLEDAndLabel)(container, "Tripped")
            Dim volts As BaslerMeterValue = Find(Of BaslerMeterValue)(container, "Volts")
            Dim alarm As BaslerLEDAndLabel = Find(Of BaslerLEDAndLabel)(container, "Alarm")

            ' LEDs take bit numbers in their order; other indicators take none.
            Assert.Equal(New Integer() {0, 1, 2}, {closed.Bit, tripped.Bit, alarm.Bit})
            Assert.Equal("Breaker Tripped", tripped.Description)
            ' A single column: each indicator below the one before.
            Assert.True(tripped.Top >= closed.Bottom AndAlso volts.Top >= tripped.Bottom AndAlso alarm.Top >= volts.Bottom,
                        $"{closed.Bounds} {tripped.Bounds} {volts.Bounds} {alarm.Bounds}")
            Assert.True(container.ClientRectangle.Contains(alarm.Bounds), $"{alarm.Bounds} in {container.ClientRectangle}")
        End Using
    End Sub

    ''' <summary>
    ''' Passed through Insert's parameters, DBNull.Value stores a null Properties value. Both this
    ''' view and SystemView must still load.
    ''' </summary>
    <Fact>
    Public Sub ViewWithoutProperties_LoadsWithTheOthers()
        ' A view row whose Properties column is null, as the control rows may have it.
        Insert("AutoGenViews", "PlainView", "Standard", 0, 0, False, DBNull.Value)
        Dim views As AutoGenViewCollection = LoadViews()
        Assert.NotNull(views.GetAutoGenView("PlainView"))
        Assert.NotNull(views.GetAutoGenView("SystemView"))
    End Sub

    ''' <summary>
    ''' GetViewResizingRules returns the same collection object the view holds. "Ratings, Network",
    ''' with a space after the comma, comes back as two names without that space. A view with no
    ''' rules gives Nothing rather than an empty collection.
    ''' </summary>
    <Fact>
    Public Sub ResizingRules_AreKeptPerViewInRuleOrder()
        Dim views As AutoGenViewCollection = LoadViews()

        Dim rules As ResizingRulesCollection = views.GetViewResizingRules("SystemView")
        Assert.Same(rules, views("SystemView").ResizingRules)
        Assert.Equal(New String() {"AlignInColumns", "SetToMaxWidth"}, rules.Items.Select(Function(r) r.RuleName).ToArray())
        Dim maxWidth As ResizingRulesCollection.ResizingRule = rules.Items.Last()
        Assert.Equal(New String() {"Ratings", "Network"}, maxWidth.ControlNames)
        Assert.Equal(4, maxWidth.GapSize)
        ' OtherView's rule loads even though no AutoGenViews row exists for that name.
        Assert.Equal("IgnoreAllRules", views.GetViewResizingRules("OtherView").Items.Single().RuleName)
        Assert.Null(views.GetViewResizingRules("NoSuchView"))
    End Sub

End Class
