' Builds a temporary settings database and checks how a style-number screen turns StyleChart parts
' and their ListMapping choices into combo boxes. CreateDatabase writes two style-number settings
' and must also leave a ListMapping table, because the script below only inserts into ListMapping
' and never creates it. The script then adds StyleChart and the choice rows over a direct SQL CE
' connection. Each test may change the data or save a setting through a ScreenDomain, shows the
' screen and pumps messages, then inspects the controller's chart and the named combos. Last, it
' disposes the domain's database file handler.
Imports System.Data.SqlServerCe
Imports System.IO

''' <summary>
''' Style-number screens (BaseStyleNumberController): one part per StyleChart row, its choices from
''' the part's list, "*" choices kept hidden, the current setting selected.
''' </summary>
Public Class StyleNumberTests
    Implements IDisposable

    ''' <summary>A device's style-number screen: the chart as it stands in the database.</summary>
    Private Class StyleController
        Inherits BaseStyleNumberController

        Protected Overrides ReadOnly Property StyleNumberFirstIndex As Integer
            Get
                Return 0
            End Get
        End Property

        ''' <summary>
        ''' Exposes the protected StyleChart so tests can read the parts and their options.
        ''' </summary>
        Public Function Chart() As Dictionary(Of String, StyleChartItem)
            Return StyleChart
        End Function
    End Class

    ''' <summary>
    ''' A new folder for each test instance, so a test's database edits never reach another test.
    ''' </summary>
    Private ReadOnly _folder As String = Path.Combine(Path.GetTempPath(), "screenlib-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly _database As String

    Public Sub New()
        Directory.CreateDirectory(_folder)
        _database = Path.Combine(_folder, "Test.dat")
        ' Output starts at "2", the value of choice B. Comm starts at "9", which matches no Comm
        ' choice (0 or 1), and the first test shows it as unknown.
        TestDomain.CreateDatabase(_database, {
            {"StyleNumber____Out", "2", "StyleNumber.Output", "K1", "StyleNumber.Output", "2"},
            {"StyleNumber____Comm", "2", "StyleNumber.Comm", "K2", "StyleNumber.Comm", "9"},
            {"General________Name", "2", "General.Name", "K3", "", "Unit"},
            {"General________Ver", "2", "AppVersionList", "K4", "", "3"},
            {"General________Style", "2", "StyleNumber.StyleNumber", "K5", "", "AB"}})
        ' StyleChart rows go in with ID 2 before ID 1. The ListMapping rows give the name, an
        ' index, the abbreviation, the setting value, the text, an ID and the CCField ('0+').
        ' Output's 'B' is inserted before 'A', and its '*X' carries a leading star.
        Dim script As String() = {
            "CREATE TABLE StyleChart (ID INTEGER NOT NULL PRIMARY KEY, OptionName TEXT NOT NULL, OptionText TEXT NOT NULL, OptionTextID INTEGER NOT NULL DEFAULT -1, StyleIndex INTEGER NOT NULL, PartLength INTEGER NOT NULL DEFAULT 1, AlwaysDisabled bit NOT NULL DEFAULT 0, Editable bit NOT NULL DEFAULT 1, SettingAndListMapping TEXT NOT NULL)",
            "INSERT INTO StyleChart (ID, OptionName, OptionText, StyleIndex, SettingAndListMapping) VALUES (2, 'Comm', 'Communications', 1, 'StyleNumber.Comm')",
            "INSERT INTO StyleChart (ID, OptionName, OptionText, StyleIndex, SettingAndListMapping) VALUES (1, 'Output', 'Outputs', 0, 'StyleNumber.Output')",
            "INSERT INTO ListMapping VALUES ('StyleNumber.Output', 1, 'B', '2', 'Transistor', -1, '0+')",
            "INSERT INTO ListMapping VALUES ('StyleNumber.Output', 0, 'A', '1', 'Relay', -1, '0+')",
            "INSERT INTO ListMapping VALUES ('StyleNumber.Output', 2, '*X', '7', 'Factory test', -1, '0+')",
            "INSERT INTO ListMapping VALUES ('StyleNumber.Comm', 0, 'N', '0', 'None', -1, '0+')",
            "INSERT INTO ListMapping VALUES ('StyleNumber.Comm', 1, 'M', '1', 'Modem', -1, '0+')"}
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
            Directory.Delete(_folder, True)
        Catch ex As IOException
        End Try
    End Sub

    ''' <summary>
    ''' Find searches nested controls. Single throws unless exactly one combo has the name, so a
    ''' missing or doubled part fails the test.
    ''' </summary>
    Private Shared Function Combo(ByVal view As StyleNumber, ByVal name As String) As ComboBox
        Return view.Controls.Find(name, True).OfType(Of ComboBox)().Single()
    End Function

    <Fact>
    Public Sub TheScreenShowsOnePartPerChartRowWithItsChoicesAndTheCurrentSetting()
        Dim domain As New ScreenDomain(_database)
        ' "7" is the value of the starred X choice. It is saved before Initialize so the screen
        ' reads it.
        domain.SaveSetting("StyleNumber.Output", "7")
        Dim controller As New StyleController()
        Using view As New StyleNumber()
            controller.Initialize(domain, "NA", "Style Number", False, view, "StyleController")
            view.Show()
            Application.DoEvents()

            ' Parts in chart ID order; the "*" choice is kept apart as hidden.
            Assert.Equal(New String() {"Output", "Comm"}, controller.Chart().Keys.ToArray())
            Dim output = controller.Chart()("Output")
            ' A comes before B even though B was inserted first; the starred choice is not among
            ' the normal options.
            Assert.Equal(New String() {"A", "B"}, output.Options.Select(Function(o) o.OptionIdentifier).ToArray())
            ' The leading star is dropped from the identifier.
            Assert.Equal("X", output.HiddenOptions.Single().OptionIdentifier)
            Assert.Equal("Transistor", output.Options(1).OptionText)

            ' The hidden value in the settings is shown after the choices; an unknown one ("9") too, marked "?".
            Dim outputCombo = Combo(view, "Output_1")
            ' X is added after the normal choices only because the setting holds its value.
            Assert.Equal(New String() {"A", "B", "X"}, outputCombo.Items.Cast(Of Object)().Select(Function(i) CStr(i)).ToArray())
            Assert.Equal("X", outputCombo.Text)
            ' The Comm setting "9" matches no choice, so its raw value is shown and the
            ' unknown-style label is made visible.
            Assert.Equal("9", Combo(view, "Comm_1").Text)
            Assert.True(view.uiUnknownStyleLabel.Visible)
            view.Close()
        End Using
        ' The screen read a temporary copy of the database.
        domain.MainDatabaseFileHandler.Dispose()
    End Sub

    <Fact>
    Public Sub AChoiceOutsideTheDevicesCcDoesNotShiftTheSelection()
        ' "None" is not offered to this device, so the Comm part offers only "M".
        Using cn As New SqlCeConnection(String.Format("Data Source={0}", _database))
            cn.Open()
            ' The change is made before the ScreenDomain is built, so the screen reads the updated
            ' CCField, whose range '90-99' leaves out this device.
            Using cmd As New SqlCeCommand("UPDATE ListMapping SET CCField = '90-99' WHERE Name = 'StyleNumber.Comm' AND Abbreviation = 'N'", cn)
                cmd.ExecuteNonQuery()
            End Using
        End Using
        Dim domain As New ScreenDomain(_database)
        ' "1" is M's value. With N left out, M is the combo's first item although its list index
        ' is 1.
        domain.SaveSetting("StyleNumber.Comm", "1")
        Dim controller As New StyleController()
        Using view As New StyleNumber()
            controller.Initialize(domain, "NA", "Style Number", False, view, "StyleController")
            view.Show()
            Application.DoEvents()

            Dim commCombo = Combo(view, "Comm_1")
            Assert.Equal(New String() {"M"}, commCombo.Items.Cast(Of Object)().Select(Function(i) CStr(i)).ToArray())
            ' The selection lands on M itself, not on the item at M's list index.
            Assert.Equal("M", commCombo.Text)
            view.Close()
        End Using
        domain.MainDatabaseFileHandler.Dispose()
    End Sub

End Class
