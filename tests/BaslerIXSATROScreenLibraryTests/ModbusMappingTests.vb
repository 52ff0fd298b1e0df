' Tests for Modbus register mapping that run against a real database file. Each test builds the
' file in a per-instance temporary folder: 2 general settings, 125 slot settings and a
' ModbusMappingItems table of three registers. It then creates a ModbusDomain over that file and,
' in most tests, binds a ModbusMappingController to a MappingView and drives the view's lists and
' buttons as a user would. Each test ends the same way: it marks the controller clean, closes the
' view and disposes the domain's database file handler. After that, the class's Dispose removes
' the folder.
Imports System.Data.SqlServerCe
Imports System.IO

''' <summary>
''' Modbus register mapping (ModbusMappingController on BaslerIXSATROMainLibrary's ModbusMappingRules): the 125 poll block
''' slots read from the settings show the mapped registers, a source register added to a free slot takes
''' as many slots as its size, and saving offline stores each slot's register.
''' </summary>
Public Class ModbusMappingTests
    Implements IDisposable

    ''' <summary>A device with Modbus mapping: its rules read the register table and the slot settings.</summary>
    Private Class ModbusDomain
        Inherits ScreenDomain
        Implements IModbusMappingApp

        ''' <summary>
        ''' Created in the constructor over this domain, then initialized against the same file the
        ''' base domain opened, so the slot settings and the register table must already exist when
        ''' a ModbusDomain is built.
        ''' </summary>
        Private ReadOnly _rules As ModbusMappingRules

        Public Sub New(ByVal databaseFile As String)
            MyBase.New(databaseFile)
            _rules = New ModbusMappingRules(Me)
            ' The second argument is passed as Nothing in every use here.
            _rules.Initialize(databaseFile, Nothing)
        End Sub

        ''' <summary>
        ''' The controller reaches the rules through IModbusMappingApp rather than through the
        ''' concrete domain type.
        ''' </summary>
        Public ReadOnly Property ModbusRules As ModbusMappingRules Implements IModbusMappingApp.ModbusRules
            Get
                Return _rules
            End Get
        End Property

        ''' <summary>
        ''' Answers True whatever style number is asked about.
        ''' </summary>
        Public ReadOnly Property ModEnableByStyleNumber(styleNumber As String) As Boolean Implements IModbusMappingApp.ModEnableByStyleNumber
            Get
                Return True
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The GUID in "N" format is 32 hex digits with no hyphens, giving each test class instance its
    ''' own folder. xUnit makes a new instance per test, so no two tests share a database.
    ''' </summary>
    Private ReadOnly _folder As String = Path.Combine(Path.GetTempPath(), "screenlib-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly _database As String

    ''' <summary>
    ''' Runs before every test, so each test starts from the same slot map whatever an earlier test
    ''' saved.
    ''' </summary>
    Public Sub New()
        Directory.CreateDirectory(_folder)
        _database = Path.Combine(_folder, "Test.dat")
        ' Slots 0 and 1 hold the two registers of the voltage (40-41); the rest are free (9874).
        Dim objects As New List(Of String()) From {
            New String() {"General________Ver", "2", "AppVersionList", "K1", "", "3"},
            New String() {"General________Style", "2", "StyleNumber.StyleNumber", "K2", "", "AB"}}
        ' The three-digit format keeps the names aligned, so i = 7 gives the key
        ' "ModbusMappingsTable1.007" with value "9874".
        For i As Integer = 0 To 124
            objects.Add(New String() {"Modbus_________" & i.ToString("000"), "2", "ModbusMappingsTable1." & i.ToString("000"), "M" & i, "", If(i = 0, "40", If(i = 1, "41", "9874"))})
        Next
        ' CreateDatabase takes a rectangular array. VB bounds are upper indexes, so this allocates
        ' 127 rows by 6 columns.
        Dim table(objects.Count - 1, 5) As String
        For i As Integer = 0 To objects.Count - 1
            For j As Integer = 0 To 5
                table(i, j) = objects(i)(j)
            Next
        Next
        ' The settings are written first; the connection below then reopens the same file to add
        ' the register table.
        TestDomain.CreateDatabase(_database, table)
        Using cn As New SqlCeConnection("Data Source=" & _database)
            cn.Open()
            ' RegID is a register's first number and RegSize is how many consecutive registers it
            ' takes. Voltage 40 with size 2 covers 40 and 41, matching slots 0 and 1; Current 50
            ' takes one register and Frequency 60 takes two.
            For Each sql As String In {
                "CREATE TABLE ModbusMappingItems (ID INTEGER, RegID INTEGER, Name TEXT, Description TEXT, DescriptionID INTEGER, RegSize INTEGER, SizeInBytes INTEGER, Type TEXT, Category TEXT, CategoryDesc TEXT, CategoryDescID INTEGER, CCField TEXT, SubItems TEXT)",
                "INSERT INTO ModbusMappingItems VALUES (1, 40, 'Va', 'Voltage', -1, 2, 4, 'Uint32', 'Metering', 'Metering', -1, '0+', '')",
                "INSERT INTO ModbusMappingItems VALUES (2, 50, 'Ia', 'Current', -1, 1, 2, 'Uint16', 'Metering', 'Metering', -1, '0+', '')",
                "INSERT INTO ModbusMappingItems VALUES (3, 60, 'Hz', 'Frequency', -1, 2, 4, 'Uint32', 'Metering', 'Metering', -1, '0+', '')"}
                ' Each statement runs in its own command, which is disposed before the next one.
                Using cmd As New SqlCeCommand(sql, cn)
                    cmd.ExecuteNonQuery()
                End Using
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Recursive delete; an IOException is caught and ignored, so cleanup never fails a test.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            Directory.Delete(_folder, True)
        Catch ex As IOException
        End Try
    End Sub

    ''' <summary>
    ''' Index 0 would be the item's own text (the slot address); index 1 is the first sub-item, the
    ''' register shown in that slot.
    ''' </summary>
    Private Shared Function Column(ByVal list As ListView, ByVal index As Integer) As String()
        Return list.Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(index).Text).ToArray()
    End Function

    <Fact>
    Public Sub MappedRegistersFillTheirSlotsAndAnAddedRegisterTakesItsSizeInSlots()
        Dim domain As New ModbusDomain(_database)
        Dim controller As New ModbusMappingController()
        Using view As New MappingView()
            ' Show raises the form's load handling and DoEvents processes the pending messages, so
            ' the lists are filled before they are read.
            controller.Initialize(domain, "NA", "Modbus Mapping", False, view, "ModbusMappingController")
            view.Show()
            Application.DoEvents()

            ' 125 slots from 9875; the voltage fills the first two, and only unmapped registers stay in the source.
            Dim slots = Column(view.uiDestinationList, 1)
            Assert.Equal(125, slots.Length)
            Assert.Equal("9875", view.uiDestinationList.Items(0).Text)
            ' Slots 0 and 1 show "register - description" for the voltage's two registers.
            Assert.Equal(New String() {"40 - Voltage", "41 - Voltage"}, slots.Take(2).ToArray())
            Assert.Equal(New String() {"Current", "Frequency"}, Column(view.uiSourceList, 1))

            ' The frequency (two registers) added at slot 123 takes 123 and 124.
            view.uiSourceList.SelectedItems.Clear()
            view.uiDestinationList.SelectedItems.Clear()
            ' Source item 1 is Frequency (item 0 is Current), and destination item 123 is the slot
            ' at address 9875 + 123 = 9998.
            view.uiSourceList.Items(1).Selected = True
            view.uiDestinationList.Items(123).Selected = True
            view.uiAddButton.PerformClick()
            Application.DoEvents()
            slots = Column(view.uiDestinationList, 1)
            ' Frequency's RegSize of 2 puts 60 at slot 123 and 61 at slot 124, exactly the last
            ' two of the 125 slots.
            Assert.Equal(New String() {"60 - Frequency", "61 - Frequency"}, slots.Skip(123).ToArray())
            Assert.Equal(New String() {"Current"}, Column(view.uiSourceList, 1))

            ' Saved offline: each slot's register goes to its setting.
            controller.Save()
            ' Slot 0 keeps 40, free slot 2 is written back as 9874, and slot 124 now holds 61 from
            ' the added frequency.
            Assert.Equal("40", domain.GetSettingValue("ModbusMappingsTable1.000"))
            Assert.Equal("9874", domain.GetSettingValue("ModbusMappingsTable1.002"))
            Assert.Equal("61", domain.GetSettingValue("ModbusMappingsTable1.124"))
            controller.IsDirty = False
            view.Close()
        End Using
        ' Disposed only after the view has closed, before the class's Dispose deletes the folder.
        domain.MainDatabaseFileHandler.Dispose()
    End Sub

    <Fact>
    Public Sub ARegisterLongerThanTheSlotsLeftIsRefusedAndBothListsStay()
        Dim domain As New ModbusDomain(_database)
        Dim controller As New ModbusMappingController()
        Using view As New MappingView()
            controller.Initialize(domain, "NA", "Modbus Mapping", False, view, "ModbusMappingController")
            view.Show()
            Application.DoEvents()

            ' Two registers do not fit in the last slot; and a mapped slot is not written over.
            view.uiSourceList.SelectedItems.Clear()
            view.uiDestinationList.SelectedItems.Clear()
            ' Frequency needs two slots, but slot 124 is the last index, so only one slot is left
            ' from there.
            view.uiSourceList.Items(1).Selected = True
            view.uiDestinationList.Items(124).Selected = True
            view.uiAddButton.PerformClick()
            Application.DoEvents()
            Assert.Contains("cannot be mapped", view.uiSourceDetails.Text)
            view.uiDestinationList.SelectedItems.Clear()
            ' Slot 1 holds 41, the voltage's second register, so it counts as mapped even though
            ' it is not the voltage's first slot.
            view.uiDestinationList.Items(1).Selected = True
            view.uiAddButton.PerformClick()
            Application.DoEvents()
            Assert.Contains("already been mapped", view.uiSourceDetails.Text)
            ' A free slot displays "[Empty]", and the refused add left slot 124 free.
            Assert.Equal("[Empty]", Column(view.uiDestinationList, 1)(124))
            Assert.Equal("41 - Voltage", Column(view.uiDestinationList, 1)(1))
            Assert.Equal(New String() {"Current", "Frequency"}, Column(view.uiSourceList, 1))
            controller.IsDirty = False
            view.Close()
        End Using
        domain.MainDatabaseFileHandler.Dispose()
    End Sub

    <Fact>
    Public Sub ARegisterRemovedWhenEveryRegisterIsMappedGoesBackToTheSourceOnce()
        Dim domain As New ModbusDomain(_database)
        Dim controller As New ModbusMappingController()
        Using view As New MappingView()
            controller.Initialize(domain, "NA", "Modbus Mapping", False, view, "ModbusMappingController")
            view.Show()
            Application.DoEvents()

            ' The current goes to slot 2 and the frequency to slots 3-4: the source is empty.
            For Each slot As Integer In {2, 3}
                view.uiSourceList.SelectedItems.Clear()
                view.uiDestinationList.SelectedItems.Clear()
                ' Item 0 is taken each pass. First Current goes to slot 2; once it leaves the
                ' source, Frequency becomes item 0 and goes to slot 3, filling 3 and 4.
                view.uiSourceList.Items(0).Selected = True
                view.uiDestinationList.Items(slot).Selected = True
                view.uiAddButton.PerformClick()
                Application.DoEvents()
            Next
            Assert.Empty(Column(view.uiSourceList, 1))

            ' Removing the current puts it back, and only once.
            view.uiDestinationList.SelectedItems.Clear()
            view.uiDestinationList.Items(2).Selected = True
            view.uiRemoveButton.PerformClick()
            Application.DoEvents()
            Assert.Equal("[Empty]", Column(view.uiDestinationList, 1)(2))
            ' Comparing against a one-element array also checks that Current was not added to the
            ' source twice.
            Assert.Equal(New String() {"Current"}, Column(view.uiSourceList, 1))
            controller.IsDirty = False
            view.Close()
        End Using
        domain.MainDatabaseFileHandler.Dispose()
    End Sub

    <Fact>
    Public Sub AdjustingForTheComputerCode_WalksTheRegistersOfTheTable_AndKeepsWhatTheCodeIncludes()
        ' The table's registers (40, 50, 60) are not numbered from 0.
        Dim domain As New ModbusDomain(_database)
        ' All three table rows carry CCField "0+". After the adjustment, slots 0 and 1 still hold
        ' the voltage's 40 and 41 rather than numbers counted from 0.
        domain.ModbusRules.AdjustModbusSettingsForCC()
        Assert.Equal("40", domain.GetSettingValue("ModbusMappingsTable1.000"))
        Assert.Equal("41", domain.GetSettingValue("ModbusMappingsTable1.001"))
        ' No view was opened here, so only the file handler needs disposing.
        domain.MainDatabaseFileHandler.Dispose()
    End Sub

End Class
