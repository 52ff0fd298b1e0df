' Collects xUnit tests for the main library. Most of them build a small SQL Server CE device
' database with TestDomain.CreateDatabase in a GUID temp folder, then delete it, ignoring
' IOException. Tests that open dialogs answer them from a Windows Forms timer on the test thread,
' which keeps ticking inside the dialog's modal loop. The assembly attribute turns off parallel
' runs, so only one test makes forms at a time. Other tests use plain objects: CC field
' expressions, a fake device that answers every read, controller busy state, grid reports and
' group-box texts. DeviceDatabaseTests reads the .dat files in the output's Data folder.
Imports System.IO
Imports System.Windows.Forms

' The tests make forms; Mono's Windows Forms takes them on one thread at a time only.
<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>The CC field rules of BaseRules.</summary>
Public Class CCFieldTests

    ''' <summary>
    ''' A new TestRules and DeviceCCData are built for each call.
    ''' </summary>
    Private Shared Function Included(ByVal expression As String, ByVal cc As Integer, Optional ByVal appOption As String = "") As Boolean
        Return New TestRules().CCIsIncludedInCCField(expression, New DeviceCCData(cc), appOption)
    End Function

    ''' <summary>
    ''' Traced: 0 and 10 come from 0-10, 12 from the single value, and 11 and 40 from 5+. 3 lies in
    ''' 0-10 but is removed by -3.
    ''' </summary>
    <Theory>
    <InlineData(0, True)>
    <InlineData(3, False)>
    <InlineData(10, True)>
    <InlineData(11, True)>
    <InlineData(12, True)>
    <InlineData(40, True)>
    Public Sub RangesSinglesOpenEndsAndExclusions(ByVal cc As Integer, ByVal expected As Boolean)
        ' 0-10 and 12 and everything from 5 on, except 3.
        Assert.Equal(expected, Included("0-10,12,5+,-3", cc))
    End Sub

    <Fact>
    Public Sub ExclusionOnlyRemovesItsOwnCC_AndALaterPartIncludesItAgain()
        ' 11 lies outside 0-10, and no other part adds it.
        Assert.False(Included("0-10", 11))
        ' -3 removes only 3, so 5 stays included.
        Assert.True(Included("0-10,-3", 5))
        ' Parts apply left to right: 3 is added by 0-10, removed by -3, then added back by the
        ' final 3.
        Assert.True(Included("0-10,-3,3", 3))
    End Sub

    <Fact>
    Public Sub CustomExpressionsPickThePartOfTheApplicationOption_OrTheDefault()
        ' With option A, the A part 0-5 applies: 3 is in, 7 is out. With option B no part is named
        ' B, so the * default 6+ applies: 7 is in, 3 is out. Without a * part, an unmatched option
        ' includes nothing.
        Assert.True(Included("Custom:A:0-5,*:6+", 3, "A"))
        Assert.False(Included("Custom:A:0-5,*:6+", 7, "A"))
        Assert.True(Included("Custom:A:0-5,*:6+", 7, "B"))
        Assert.False(Included("Custom:A:0-5,*:6+", 3, "B"))
        Assert.False(Included("Custom:A:0-5", 3, "B"))
    End Sub

    <Fact>
    Public Sub AnEmptyPartIsRejected()
        ' The empty part between the two commas makes the check throw; any exception type is
        ' accepted.
        Assert.ThrowsAny(Of Exception)(Function() Included("1,,2", 1))
    End Sub

End Class

''' <summary>Export, compare and file properties of settings through a domain on a small main database.</summary>
Public Class SettingsTests
    Implements IDisposable

    ''' <summary>
    ''' Each instance gets its own GUID folder and a fresh Test.dat built in the constructor.
    ''' </summary>
    Private ReadOnly _folder As String = Path.Combine(Path.GetTempPath(), "mainlib-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly _domain As TestDomain

    Public Sub New()
        Directory.CreateDirectory(_folder)
        Dim database As String = Path.Combine(_folder, "Test.dat")
        ' No object list is given, so the database gets the default rows the tests below rely on.
        TestDomain.CreateDatabase(database)
        _domain = New TestDomain(database)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            Directory.Delete(_folder, True)
        Catch ex As IOException
        End Try
    End Sub

    <Fact>
    Public Sub ExportToCsv_WritesTheDeviceSettingsSortedWithComboTextAndQuotedCommas()
        Dim csv As String = Path.Combine(_folder, "export.csv")

        ' True is the result on success; the file is then read back line by line.
        Assert.True(_domain.ExportToFileCommand(csv, True))

        Dim lines As String() = File.ReadAllLines(csv)
        ' The header comes first, then the settings sorted by name. General.Mode is written as its
        ' list text On, and the comma in Unit, One forces quotes, which are doubled inside the VB
        ' literal.
        Assert.Equal({"Name,Data", "AppVersionList,3", "General.Mode,On", "General.Name,""Unit, One""", "StyleNumber.StyleNumber,AB"}, lines)
    End Sub

    <Fact>
    Public Sub Compare_ListsTheDifferingAndTheMissingSettings()
        ' The left side is the domain's own settings file. The right side copies every setting
        ' except General.Name, then changes General.Mode to 0.
        Dim left As SettingsFileData = _domain.Dac.SettingsFileData
        Dim right As New SettingsFileData
        For Each item As SettingsCollection.SettingItem In left.Settings.SettingItems
            If item.Name <> "General.Name" Then right.Settings.Add(item.Name, item.Data)
        Next
        ' Mode 0 shows as Off, against On on the left.
        right.Settings.SaveSetting("General.Mode", "0")

        Dim shown As New List(Of String)
        ' Returns once the compare window has closed; shown collects the texts of the top nodes of
        ' its tree.
        Dim rows As SettingsCompareController.SettingComparison() = CompareRows(left, right, _domain, shown)

        Assert.NotNull(rows)
        ' The window opens showing the differing and the missing settings (the filter set before the rows came).
        Assert.Equal({"General.Mode = On", "General.Name = Unit, One"}, shown.OrderBy(Function(t) t))
        ' Only rows of type Setting are checked.
        Dim settingRows = rows.Where(Function(r) r.Type = SettingsCompareController.SettingType.Setting).ToList()
        ' The mode differs and is shown with its list text; the name is missing on the right; the
        ' CC version is the same on both sides.
        Dim mode = settingRows.Single(Function(r) r.LeftSetting.StartsWith("General.Mode"))
        Assert.Equal("General.Mode = On", mode.LeftSetting)
        Assert.Equal("General.Mode = Off", mode.RightSetting)
        Assert.Equal(SettingsCompareController.NOT_EQUALS_SIGN, mode.Sign)
        Dim name = settingRows.Single(Function(r) r.LeftSetting.StartsWith("General.Name"))
        ' A setting missing on one side gets an empty cell and no sign, neither equal nor not
        ' equal.
        Assert.Equal("", name.RightSetting)
        Assert.Equal("", name.Sign)
        Assert.Equal(SettingsCompareController.EQUALS_SIGN, settingRows.Single(Function(r) r.LeftSetting.StartsWith("AppVersionList")).Sign)
        ' A program setting is no device setting and is not compared.
        Assert.DoesNotContain(settingRows, Function(r) r.LeftSetting.StartsWith("Program.Note"))
    End Sub

    <Fact>
    Public Sub Compare_OfADeviceWithoutAStyleNumber_ShowsItsSettings()
        Dim database As String = Path.Combine(_folder, "NoStyle.dat")
        ' This database has only a mode and the CC version, with no StyleNumber row.
        TestDomain.CreateDatabase(database, {{"General________Mode", "2", "General.Mode", "K2", "Modes", "1"},
                                             {"General________Ver", "2", "AppVersionList", "K3", "", "3"}})
        Dim file As SettingsFileData = New TestDomain(database).Dac.SettingsFileData

        ' The same file is on both sides, compared through the main domain.
        Dim rows As SettingsCompareController.SettingComparison() = CompareRows(file, file, _domain)

        ' The right side still shows the mode with its list text: value 1 appears as On.
        Assert.Equal("General.Mode = On", rows.Single(Function(r) r.LeftSetting.StartsWith("General.Mode")).RightSetting)
    End Sub

    ''' <summary>The rows the compare dialog shows for two files, and the first cells of the rows its list shows; the dialog is closed once it shows.</summary>
    Private Shared Function CompareRows(left As SettingsFileData, right As SettingsFileData, domain As TestDomain, Optional shown As List(Of String) = Nothing) As SettingsCompareController.SettingComparison()
        ' Stays Nothing if no tick finds the settings list.
        Dim rows As SettingsCompareController.SettingComparison() = Nothing
        Using closer As New Timer With {.Interval = 200}
            AddHandler closer.Tick, Sub()
                                        ' Each tick closes every open form, whether or not it is
                                        ' the compare window. ToList copies the list first,
                                        ' because closing a form changes OpenForms.
                                        For Each open As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                            Dim grid As Control = open.Controls.Find("uiSettingsList", True).FirstOrDefault()
                                            ' DataSource is read through late binding with CObj,
                                            ' because Control has no such member; the value is
                                            ' then cast to the row array.
                                            If grid IsNot Nothing Then rows = CType(CObj(grid).DataSource, SettingsCompareController.SettingComparison())
                                            ' The one TreeView inside the grid gives the rows the
                                            ' list shows; Single throws if there is none or more
                                            ' than one. Only top-level nodes are taken.
                                            If grid IsNot Nothing AndAlso shown IsNot Nothing Then shown.AddRange(grid.Controls.OfType(Of TreeView)().Single().Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text))
                                            open.Close()
                                        Next
                                    End Sub
            closer.Start()
            ' Blocks in the compare dialog's modal loop until a tick closes it.
            Call New SettingsCompareController().Initialize(left, right, "Left", "Right", Nothing, False, domain)
            ' Stopped as soon as the dialog returns; the Using block then disposes the timer.
            closer.Stop()
        End Using
        Return rows
    End Function

    <Fact>
    Public Sub FileProperties_OpensAndKeepsTheCommentsTypedIn()
        Using answer As New Timer With {.Interval = 200}
            AddHandler answer.Tick, Sub()
                                        ' Only visible file properties views are handled: the
                                        ' comment is typed in, then OK is clicked.
                                        For Each view As Form In Application.OpenForms.OfType(Of FilePropertiesView)().Where(Function(f) f.Visible).ToList()
                                            view.Controls.Find("uiFileComments", True).Single().Text = "Checked on site"
                                            CType(view.Controls.Find("uiOK", True).Single(), Button).PerformClick()
                                        Next
                                    End Sub
            answer.Start()
            _domain.ProcessShellCommand(ShellCommands.Command.FileProperties)
        End Using

        ' The typed comment reaches the settings file info only if OK kept it.
        Assert.Equal("Checked on site", _domain.Dac.SettingsFileData.SettingsFileInfo.FileComments)
    End Sub

End Class

''' <summary>The keys a firmware upload reads from its file's screen object.</summary>
Public Class PackageKeyTests

    <Fact>
    Public Sub UploadKeyTypesReadTheSettingKeyAndTheFileStatusAndRebootFields()
        ' This class has no fixture, so the test makes its own folder and removes it in Finally.
        Dim folder As String = Path.Combine(Path.GetTempPath(), "mainlib-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Try
            Dim database As String = Path.Combine(folder, "Test.dat")
            TestDomain.CreateDatabase(database)
            Using cn As New System.Data.SqlServerCe.SqlCeConnection(String.Format("Data Source={0}", database))
                cn.Open()
                ' The data column holds five comma-separated fields padded with spaces: F1, a, b,
                ' S1 and R1. The other values fill the rest of ObjectDefinitions in column order.
                Using cmd As New System.Data.SqlServerCe.SqlCeCommand("INSERT INTO ObjectDefinitions VALUES ('Package______File', 2, 'Package.File', 'K9', 'TXT', '', -1, 0, @data, 'Package.File', -1, '', -1, 0, 0, '0+', 1, 1, 'True', '', '')", cn)
                    cmd.Parameters.AddWithValue("@data", " F1 , a, b, S1 , R1 ")
                    cmd.ExecuteNonQuery()
                End Using
            End Using
            Dim domain As New TestDomain(database)
            Dim helper As New PackageControllerHelper(domain)
            Dim cc As DeviceCCData = domain.ActiveCCData

            ' Expected keys: field 1 for the upload file, the row's own key K9 for the pre-upload
            ' version, field 4 for status and field 5 for reboot, each trimmed of its spaces.
            Assert.Equal("F1", helper.GetKey(Basler.DeviceLibrary.BasePackageController2.KeyTypes.UploadFile, cc, "Package______File"))
            Assert.Equal("K9", helper.GetKey(Basler.DeviceLibrary.BasePackageController2.KeyTypes.PreUploadVersion, cc, "Package______File"))
            Assert.Equal("S1", helper.GetKey(Basler.DeviceLibrary.BasePackageController2.KeyTypes.PostUploadStatus, cc, "Package______File"))
            Assert.Equal("R1", helper.GetKey(Basler.DeviceLibrary.BasePackageController2.KeyTypes.PostUploadReboot, cc, "Package______File"))
            ' A screen object the database does not have gives no key.
            Assert.Equal("", helper.GetKey(Basler.DeviceLibrary.BasePackageController2.KeyTypes.UploadFile, cc, "Package______None"))
        Finally
            Try
                Directory.Delete(folder, True)
            Catch ex As IOException
            End Try
        End Try
    End Sub

End Class

''' <summary>The language compatibility version read from a device for a language file.</summary>
Public Class LanguageVersionTests

    ''' <summary>A device that answers every read with the one value it was given.</summary>
    Private Class Device
        Implements Basler.DeviceLibrary.ISimpleConnectMethods
        ''' <summary>
        ''' The single answer given for every key.
        ''' </summary>
        Private ReadOnly _value As String
        Public Sub New(ByVal value As String)
            _value = value
        End Sub
        ''' <summary>
        ''' Every read succeeds with the stored value, whatever key, type or wait is asked for.
        ''' </summary>
        Public Function RequestReadKey(key As String, ByRef value As String, type As Basler.Utilities.DeviceDataType, Optional waitTimeMs As Integer = 5000) As Boolean Implements Basler.DeviceLibrary.ISimpleConnectMethods.RequestReadKey
            value = _value
            Return True
        End Function
        ''' <summary>
        ''' Edits and file sends fail; this test only reads.
        ''' </summary>
        Public Function RequestEditKey(key As String, value As String, type As Basler.Utilities.DeviceDataType, Optional saveArgs As Basler.DeviceLibrary.BaseBEProtocol.RequestSaveArgs = Nothing, Optional waitTimeMs As Integer = 5000) As Boolean Implements Basler.DeviceLibrary.ISimpleConnectMethods.RequestEditKey
            Return False
        End Function
        Public Function SendFile(key As String, value As Byte(), Optional view As Basler.Utilities.IStatusView = Nothing, Optional statusMessage As String = "*EMPTY*", Optional sendSave As Boolean = False, Optional sendActivate As Boolean = False) As Boolean Implements Basler.DeviceLibrary.ISimpleConnectMethods.SendFile
            Return False
        End Function
        Public ReadOnly Property Security As Basler.DeviceLibrary.ISecurity Implements Basler.DeviceLibrary.ISimpleConnectMethods.Security
        Public ReadOnly Property BaseProtocol As Basler.DeviceLibrary.BaseBEProtocol Implements Basler.DeviceLibrary.ISimpleConnectMethods.BaseProtocol
        ''' <summary>
        ''' Reports connected; Security and BaseProtocol stay Nothing.
        ''' </summary>
        Public ReadOnly Property IsConnected As Boolean = True Implements Basler.DeviceLibrary.ISimpleConnectMethods.IsConnected
    End Class

    <Fact>
    Public Sub TheVersionReadFromTheDevice_ReachesTheCaller()
        Dim file As New Basler.DeviceLibrary.BasePackageController2.PackageFile()
        ' The file's version has five parts, while the device answers with four.
        file.Version = New Basler.Utilities.VersionUtils.BaslerVersion("1.02.03.04.05")
        Dim status As Basler.Utilities.IStatusView.StatusMessages
        Dim uploadMethod As Basler.DeviceLibrary.BasePackageController2.LanguageUploadMethods
        Dim deviceVersion As Basler.Utilities.VersionUtils.BaslerVersion = Nothing

        ' Status and upload method are only outputs here and are not checked.
        Assert.True(BaseRules.GetLangFileCompVersionFromCommonDevice(file, New Device("2.05.06.07"), "LangVer", status, uploadMethod, deviceVersion))

        Assert.NotNull(deviceVersion)
        ' The version parsed from the device's answer comes back through the ByRef argument and
        ' prints the same with ToStringWithCC.
        Assert.Equal("2.05.06.07", deviceVersion.ToStringWithCC())
    End Sub

End Class

''' <summary>The plug-ins' device databases the build made (bin/Data/*.dat), read as the program reads them.</summary>
Public Class DeviceDatabaseTests

    ''' <summary>
    ''' A numeric box takes a decimal point and shows decimals only as its setting's display format allows: every
    ''' setting the device keeps as a float with a fractional step names a format that shows its step.
    ''' </summary>
    <Fact>
    Public Sub EveryFloatSettingWithAFractionalStep_HasAFormatShowingItsDecimals()
        ' Reads the .dat files copied next to the test assembly. NotEmpty makes the test fail,
        ' rather than pass with nothing checked, when none are there.
        Dim files As String() = Directory.GetFiles(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Data"), "*.dat")
        Assert.NotEmpty(files)
        Dim lacking As New List(Of String)
        For Each file As String In files
            Dim objects As New ScreenObjectCollection
            Using database As New MainDatabase(file)
                ' Fresh key and name collections are used for each file, so nothing is shared
                ' between devices.
                objects.LoadScreenObjects(database, New SettingKeyCollection, New SettingNameCollection, Nothing, Nothing)
            End Using
            ' A float setting with a fractional step has Increment Mod 1 not zero, e.g. 0.5 Mod 1
            ' = 0.5. A missing increment counts as 0 and is skipped.
            For Each attr In objects.ElementAttributes.Where(Function(a) a.DataType = Basler.Utilities.DeviceDataType.Single AndAlso a.Increment.GetValueOrDefault() Mod 1 <> 0)
                Dim [step] As Double = attr.Increment.Value
                ' The step is formatted with the setting's own format and parsed back. A missing
                ' format fails, and so does one that changes the step: a one-decimal format cannot
                ' give back 0.25.
                If attr.NumFormat = "" OrElse CDbl(Basler.Utilities.FormatUtils.Format([step], attr.NumFormat, [step].ToString())) <> [step] Then
                    ' Problems are collected rather than asserted one by one, so a single run
                    ' lists every failing file and setting.
                    lacking.Add(Path.GetFileName(file) & " " & attr.AttributeName)
                End If
            Next
        Next
        Assert.Empty(lacking)
    End Sub

    <Fact>
    Public Sub LoadingTheScreenObjectsAgain_KeepsOneEntryPerUnit()
        ' Any one database will do, so the first is used.
        Dim file As String = Directory.GetFiles(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Data"), "*.dat").First()
        Dim objects As New ScreenObjectCollection
        Using database As New MainDatabase(file)
            objects.LoadScreenObjects(database, New SettingKeyCollection, New SettingNameCollection, Nothing, Nothing)
            Dim units As Integer = objects.Units.Count
            Assert.NotEqual(0, units)
            ' Loading into the same collection a second time must not add the units again.
            objects.LoadScreenObjects(database, New SettingKeyCollection, New SettingNameCollection, Nothing, Nothing)
            Assert.Equal(units, objects.Units.Count)
        End Using
    End Sub

End Class

''' <summary>The busy state of a screen's controller, which holds off the closing of its window.</summary>
Public Class ControllerUpdateTests

    Private Class Controller
        Inherits BaseSettingsController

        ''' <summary>
        ''' Exposes the protected RunUpdate to the test.
        ''' </summary>
        Public Function Run(ByVal pass As Func(Of Boolean)) As Boolean
            Return RunUpdate(pass)
        End Function
    End Class

    <Fact>
    Public Sub AnUpdatePassThatFails_LeavesTheControllerNoLongerBusy()
        Dim controller As New Controller()

        ' The pass throws, and the exception must come out of RunUpdate with its type unchanged.
        Assert.Throws(Of InvalidOperationException)(Function() controller.Run(Function() As Boolean
                                                                                  Throw New InvalidOperationException("bad data")
                                                                              End Function))

        ' A busy controller refuses every close of its window.
        Assert.False(controller.IsBusy)
        ' A second pass runs and its True comes back, so the controller takes work again.
        Assert.True(controller.Run(Function() True))
    End Sub
End Class

''' <summary>The lists of a custom combo, per context, for the CC version of the settings.</summary>
Public Class CustomComboDataTests
    Implements IDisposable

    ''' <summary>
    ''' There is no constructor; the test itself creates the folder.
    ''' </summary>
    Private ReadOnly _folder As String = Path.Combine(Path.GetTempPath(), "mainlib-" & Guid.NewGuid().ToString("N"))

    Private Class Combo
        Inherits BaseCustomComboDataController

        ''' <summary>
        ''' Entries are those whose ComboKey is Source.
        ''' </summary>
        Protected Overrides ReadOnly Property CustomComboKeyName As String
            Get
                Return "Source"
            End Get
        End Property
    End Class

    ''' <summary>
    ''' If the folder was never created, Delete throws DirectoryNotFoundException, an IOException,
    ''' and that is swallowed as well.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            Directory.Delete(_folder, True)
        Catch ex As IOException
        End Try
    End Sub

    <Fact>
    Public Sub AfterTheCCVersionChanges_EveryContextListsTheEntriesOfTheNewVersion()
        Directory.CreateDirectory(_folder)
        Dim database As String = Path.Combine(_folder, "Test.dat")
        TestDomain.CreateDatabase(database)
        ' One entry for CC versions up to 3, another from 4 on.
        Using cn As New System.Data.SqlServerCe.SqlCeConnection(String.Format("Data Source={0}", database))
            cn.Open()
            ' Two entries use key Source: Old for CC 0-3 and New for 4 and up. The database starts
            ' at CC version 3, so only Old is listed at first.
            For Each sql As String In {
                "CREATE TABLE CustomComboData (ID INTEGER, ComboKey TEXT, Name TEXT, Value INTEGER, CCField TEXT, ApplicationField TEXT, Properties TEXT, Description TEXT, DescriptionID INTEGER, SortOrder INTEGER)",
                "INSERT INTO CustomComboData VALUES (1, 'Source', 'Old', 1, '0-3', '', '', 'Old input', -1, 1)",
                "INSERT INTO CustomComboData VALUES (2, 'Source', 'New', 2, '4+', '', '', 'New input', -1, 2)"}
                Using cmd As New System.Data.SqlServerCe.SqlCeCommand(sql, cn)
                    cmd.ExecuteNonQuery()
                End Using
            Next
        End Using
        Dim domain As New TestDomain(database)
        ' DefaultDatabasePath points at the folder that holds Test.dat.
        domain.DefaultDatabasePath = _folder
        Dim combo As New Combo()
        combo.Initialize(domain)
        Assert.True(combo.Initialized)
        ' Both contexts, First and Second, list only Old at CC 3.
        Assert.Equal({"Old input"}, combo.GetComboBoxItems("First"))
        Assert.Equal({"Old input"}, combo.GetComboBoxItems("Second"))

        ' Saving AppVersionList moves the CC version to 4 with no call to the combo, and both
        ' contexts must follow.
        domain.SaveSetting("AppVersionList", "4")

        Assert.Equal({"New input"}, combo.GetComboBoxItems("First"))
        Assert.Equal({"New input"}, combo.GetComboBoxItems("Second"))
        ' Values come from the Value column, where New holds 2.
        Assert.Equal({"2"}, combo.GetComboBoxValues("Second"))
    End Sub
End Class

''' <summary>The values a report reads for the controls of a screen.</summary>
Public Class ReportDataReaderTests
    Implements IDisposable

    Private ReadOnly _folder As String = Path.Combine(Path.GetTempPath(), "mainlib-" & Guid.NewGuid().ToString("N"))

    Private Class Reader
        Inherits BaseReportDataReader

        Public Sub New(ByVal app As IApplication)
            ' Reads the settings of the General screen; the third argument is left empty.
            MyBase.New(app, "General", "")
        End Sub

        Public Function Values(ByVal ParamArray names As String()) As Dictionary(Of String, String)
            ' FromMemory reads the domain's loaded values rather than the device; each result is
            ' reduced to its name and value text.
            Return GetSettingValues(names, ReadType.FromMemory).ToDictionary(Function(p) p.Key, Function(p) p.Value.Value)
        End Function
    End Class

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            Directory.Delete(_folder, True)
        Catch ex As IOException
        End Try
    End Sub

    <Fact>
    Public Sub TwoControlsOfOneKey_LeaveTheNextControlItsOwnValue()
        Directory.CreateDirectory(_folder)
        Dim database As String = Path.Combine(_folder, "Test.dat")
        ' Two controls of the screen show the setting of key K1.
        TestDomain.CreateDatabase(database, {
            {"General________:Name", "2", "General.Name", "K1", "", "Unit"},
            {"General________:Alias", "2", "General.Alias", "K1", "", "Unit"},
            {"General________:Mode", "2", "General.Mode", "K2", "Modes", "1"},
            {"General________:Ver", "2", "AppVersionList", "K3", "", "3"},
            {"General________:Style", "2", "StyleNumber.StyleNumber", "K4", "", "AB"}})
        ' Settings a user may read.
        Using cn As New System.Data.SqlServerCe.SqlCeConnection(String.Format("Data Source={0}", database))
            cn.Open()
            ' ReadAccess is set to 1 on every row, so the reader may read all of them.
            Using cmd As New System.Data.SqlServerCe.SqlCeCommand("UPDATE ObjectDefinitions SET ReadAccess = 1", cn)
                cmd.ExecuteNonQuery()
            End Using
        End Using
        Dim domain As New TestDomain(database)

        Dim values = New Reader(domain).Values("Name", "Alias", "Mode")

        Assert.Equal("Unit", values("Name"))
        ' Alias gets its own value even though it shares K1 with Name, and Mode, next after them,
        ' keeps its own 1.
        Assert.Equal("Unit", values("Alias"))
        Assert.Equal("1", values("Mode"))
    End Sub
End Class

''' <summary>The report of a screen.</summary>
Public Class ViewReportTests

    <Fact>
    Public Sub AGridWithAnEmptyCell_IsReportedWithTheCellBlank()
        Using form As New Form()
            Dim grid As New Basler.IXSATRO.CustomControls.BaslerDataGrid()
            ' With no new-row line, only the two added rows are reported.
            grid.AllowUserToAddRows = False
            grid.Columns.Add("Setting", "Setting")
            grid.Columns.Add("Value", "Value")
            grid.Columns.Add("Unit", "Unit")
            grid.Rows.Add("Mode", "On", "")
            ' Nothing in the Value cell makes the empty cell under test.
            grid.Rows.Add("Name", Nothing, "V")
            form.Controls.Add(grid)
            form.Text = "General"

            Dim builder As New ViewReportBuilder(Nothing, form)
            builder.AddControlData(grid)
            builder.CreateReportData()

            ' Cells are joined with ~. The Mode row drops its empty trailing unit ("Mode~On"),
            ' while the Name row keeps the blank value between Name and V.
            Assert.Equal({"Setting~Value~Unit", "Mode~On", "Name~~V"}, builder.ViewItem.Items.Select(Function(i) i.data))
        End Using
    End Sub
End Class

''' <summary>The descriptions of the group boxes around a control.</summary>
Public Class ScreenUtilsTests

    <Fact>
    Public Sub AControlOutsideAnyForm_GetsTheTextsOfItsGroupBoxes()
        Using outer As New GroupBox With {.Text = "Protection"}
            ' The inner box and the text box belong to outer and are disposed with it when the
            ' Using ends.
            Dim inner As New GroupBox With {.Text = "Pickup"}
            Dim box As New TextBox()
            inner.Controls.Add(box)
            outer.Controls.Add(inner)

            ' The texts come outermost first, though the walk starts from the text box:
            ' Protection, then Pickup.
            Assert.Equal({"Protection", "Pickup"}, ScreenUtils.GetParentDescriptions(box))
        End Using
    End Sub
End Class

''' <summary>The time source priorities of the clock screen.</summary>
Public Class ClockConfigRulesTests
    Implements IDisposable

    Private ReadOnly _folder As String = Path.Combine(Path.GetTempPath(), "mainlib-" & Guid.NewGuid().ToString("N"))

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            Directory.Delete(_folder, True)
        Catch ex As IOException
        End Try
    End Sub

    ''' <summary>The controller's send, refused by the device.</summary>
    Private Shared Sub Refuse(ByRef success As Boolean, ByVal values As ArrayList, ByVal keys As ArrayList, ByVal saveToMemory As Boolean)
        ' Stands for a device that refuses the send: success is set to False.
        success = False
    End Sub

    <Fact>
    Public Sub AnOrderTheDeviceRefuses_ListsTheSavedOrderAgain()
        Directory.CreateDirectory(_folder)
        Dim database As String = Path.Combine(_folder, "Test.dat")
        ' NTP first, IRIG-B second, DNP off.
        TestDomain.CreateDatabase(database, {
            {"General________Ntp", "2", "Clock.NtpPriority", "K1", "", "1"},
            {"General________IrigB", "2", "Clock.IrigBPriority", "K2", "", "2"},
            {"General________Dnp", "2", "Clock.DnpPriority", "K3", "", "0"},
            {"General________Ver", "2", "AppVersionList", "K4", "", "3"}})
        Dim priorities As New SortedList(Of String, ClockConfigRules.TimeUpdatePriority) From {
            {"Ntp", New ClockConfigRules.TimeUpdatePriority("Ntp", "K1")},
            {"IrigB", New ClockConfigRules.TimeUpdatePriority("IrigB", "K2")},
            {"Dnp", New ClockConfigRules.TimeUpdatePriority("Dnp", "K3")}}
        Dim rules As New ClockConfigRules(New TestDomain(database), True)
        ' With this handler every send fails.
        AddHandler rules.SaveAndSendDataToDevice, AddressOf Refuse
        Dim disabled As New Basler.IXSATRO.CustomControls.BaslerListBox(), enabled As New Basler.IXSATRO.CustomControls.BaslerListBox()
        rules.PopulatePrioritiesLists(disabled, enabled, priorities)
        ' The enabled list is in priority order, Ntp then IrigB; Dnp, with 0, goes to the disabled
        ' list.
        Assert.Equal({"Ntp", "IrigB"}, enabled.Items.Cast(Of String)())

        ' The user moves IRIG-B up (as the screen's Move Up does) and the send is refused.
        enabled.Items.RemoveAt(1)
        enabled.Items.Insert(0, "IrigB")
        ' The refused send must put the saved order back.
        rules.SavePriorities(disabled, enabled, priorities)

        Assert.Equal({"Ntp", "IrigB"}, enabled.Items.Cast(Of String)())
        ' Dnp stays on the disabled list.
        Assert.Equal({"Dnp"}, disabled.Items.Cast(Of String)())
    End Sub
End Class
