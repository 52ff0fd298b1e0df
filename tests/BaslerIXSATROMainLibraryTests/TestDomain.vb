' Provides a small device application for the library tests: rules that accept any style number,
' fixed program data, and a domain that reads its settings from a SQL Server Compact database.
' CreateDatabase must run first to write that file, and the TestDomain constructor then points the
' base data access at it. The domain hands out its own program data and rules, and the rules point
' back at the domain through App. Most other overrides return Nothing, False, constants or do
' nothing, so only the database-backed paths and these fixed values are in play.
Imports System.Data.SqlServerCe
Imports System.IO
Imports Basler.DeviceDataLibrary
Imports Basler.DeviceLibrary
Imports Basler.IXSATRO.Communications
Imports Basler.Utilities

''' <summary>Device rules with no style number handling of their own.</summary>
Friend Class TestRules
    Inherits BaseRules

    ''' <summary>
    ''' Returning True lets callers go on as if the style number had passed its check, without
    ''' anything being read.
    ''' </summary>
    Protected Overrides Function CheckStyleNumber(ByVal status As WaitView, ByVal logicUploadOnlyChecks As Boolean) As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Reports success without changing any data.
    ''' </summary>
    Protected Overrides Function UpdateStyleNumber(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.SettingsData) As Boolean
        Return True
    End Function
End Class

''' <summary>The fixed data of the test device.</summary>
Friend Class TestProgramData
    Implements IProgramData

    Public ReadOnly Property AppNamespace As String = "TestDevice" Implements IProgramData.AppNamespace
    Public ReadOnly Property ConnIPPort As String = "2102" Implements IProgramData.ConnIPPort
    Public ReadOnly Property ConnList As IConnection.ConnectionMethod = IConnection.ConnectionMethod.USB Implements IProgramData.ConnList
    Public ReadOnly Property ConnListFirmwareUpload As IConnection.ConnectionMethod = IConnection.ConnectionMethod.USB Implements IProgramData.ConnListFirmwareUpload
    ''' <summary>
    ''' Properties with no initialiser keep their type's default (False, 0 or Nothing); the settable
    ''' ones can be changed by a test after construction.
    ''' </summary>
    Public ReadOnly Property CreateNewFileOnDownload As Boolean Implements IProgramData.CreateNewFileOnDownload
    Public ReadOnly Property DatabaseFileName As String = "Test.dat" Implements IProgramData.DatabaseFileName
    Public ReadOnly Property DataFileVersion As String = "VER=1" Implements IProgramData.DataFileVersion
    Public ReadOnly Property DeviceLanguageIsEnabled As Boolean Implements IProgramData.DeviceLanguageIsEnabled
    Public ReadOnly Property DeviceFontIsEnabled As Boolean Implements IProgramData.DeviceFontIsEnabled
    Public ReadOnly Property DeviceName As String = "Test Device" Implements IProgramData.DeviceName
    Public ReadOnly Property DeviceType As Basler.DeviceDataLibrary.IDeviceData.ProductTypes Implements IProgramData.DeviceType
    Public Property DisplayBetaString As Boolean Implements IProgramData.DisplayBetaString
    Public ReadOnly Property InBetaMode As Boolean Implements IProgramData.InBetaMode
    Public Property InEditMode As Boolean Implements IProgramData.InEditMode
    Public Property InternalVersion As Integer Implements IProgramData.InternalVersion
    Public Property InTestMode As Boolean Implements IProgramData.InTestMode
    Public ReadOnly Property LogicIsEnabled As Boolean Implements IProgramData.LogicIsEnabled
    Public ReadOnly Property LogicLibraryFileVersion As String = "" Implements IProgramData.LogicLibraryFileVersion
    Public ReadOnly Property LogicPlcCodeVersion As String = "" Implements IProgramData.LogicPlcCodeVersion
    Public ReadOnly Property LogicXmlFileVersion As String = "" Implements IProgramData.LogicXmlFileVersion
    Public ReadOnly Property ViewLogicLibraryEnabled As Boolean Implements IProgramData.ViewLogicLibraryEnabled
    Public ReadOnly Property MeteringIsEnabled As Boolean Implements IProgramData.MeteringIsEnabled
    Public ReadOnly Property PackageFileCC As Integer Implements IProgramData.PackageFileCC
    Public ReadOnly Property ProgramCC As Integer = 1 Implements IProgramData.ProgramCC
    Public ReadOnly Property RootNamespace As String = "TestDevice" Implements IProgramData.RootNamespace
    Public ReadOnly Property ShellCCVersion As Integer = 1 Implements IProgramData.ShellCCVersion
    Public ReadOnly Property LiveModeOperation As IApplication.LiveModeOperations = IApplication.LiveModeOperations.AutoSave Implements IProgramData.LiveModeOperation
    Public ReadOnly Property HasBinaryPoints As Boolean Implements IProgramData.HasBinaryPoints
    Public ReadOnly Property DeviceRebootRequired As Boolean Implements IProgramData.DeviceRebootRequired
    Public Property UpgradeDataFileVersion As String Implements IProgramData.UpgradeDataFileVersion
    Public Property UpgradeFileDetails As DeviceRangeInfoCollection Implements IProgramData.UpgradeFileDetails
    Public Property UpgradeFileExists As Boolean Implements IProgramData.UpgradeFileExists
    Public Property UpgradeFileName As String Implements IProgramData.UpgradeFileName
    Public ReadOnly Property WindowWorkspaceFileVersion As String = "VER=1" Implements IProgramData.WindowWorkspaceFileVersion
    ''' <summary>
    ''' Each program data instance makes and keeps its own CommSettings.
    ''' </summary>
    Public ReadOnly Property CommSettings As New CommSettings Implements IProgramData.CommSettings
End Class

''' <summary>
''' A device application on a small main database: the settings of one "General" screen, read by
''' the library's own data access (BaseDac) as the program reads a device database.
''' </summary>
Friend Class TestDomain
    Inherits BaseDomain

    ''' <summary>
    ''' Each domain gets its own program data and rules, made with it and returned by ProgramData
    ''' and CustomAppRules.
    ''' </summary>
    Private ReadOnly _programData As New TestProgramData
    Private ReadOnly _rules As New TestRules

    Public Sub New(ByVal databaseFile As String)
        ' The rules get this domain as their App, so rule code reaches the same application that
        ' exposes them through CustomAppRules.
        _rules.App = Me
        ' Points the library's data access at the test database with this domain as its
        ' application; the file must already exist.
        Dac.InitializeBaseDac(databaseFile, Nothing, Me, False, False)
    End Sub

    ''' <summary>
    ''' Writes the main database: one screen and the given objects (object ID, object type, name, key, list,
    ''' default data), by default four device settings and a program setting.
    ''' </summary>
    Public Shared Sub CreateDatabase(ByVal file As String, Optional ByVal objects As String(,) = Nothing)
        ' The same connection string is used to create the file and then to open it.
        Dim connection As String = String.Format("Data Source={0}", file)
        Using engine As New SqlCeEngine(connection)
            ' SqlCeEngine.CreateDatabase fails if the file already exists, so callers need a fresh
            ' path.
            engine.CreateDatabase()
        End Using
        ' Creates the tables the data access reads, most left empty. The inserts add one String
        ' type, one text element attribute 'TXT' that every object below refers to, a two-entry
        ' 'Modes' list (0 Off, 1 On) and one 'General' tree node.
        Dim script As String() = {
            "CREATE TABLE ObjectCompatibility (ControlID TEXT, ObjectID TEXT)",
            "CREATE TABLE Strings (Name TEXT, English TEXT, EnglishStringID INTEGER)",
            "CREATE TABLE Types (Name TEXT, EnumValue INTEGER)",
            "CREATE TABLE ConfigOptions (Name TEXT)",
            "CREATE TABLE DisplayFormats (Name TEXT, Description TEXT, PlatformEncoding TEXT)",
            "CREATE TABLE ConversionFactors (Name TEXT, Description TEXT, ANumerator REAL, ADenominator REAL, BNumerator REAL, BDenominator REAL)",
            "CREATE TABLE Units (Conversion TEXT, Name TEXT, Abbreviation TEXT, UnitBase TEXT)",
            "CREATE TABLE DisplayRangeAttributes (Unit TEXT, [Group] TEXT, Name TEXT, MinimumValue TEXT, MinimumInclusive TEXT, MaximumValue TEXT, MaximumInclusive TEXT, OutOfRange TEXT, DisplayFormats TEXT, IxsatroEncoding TEXT)",
            "CREATE TABLE ElementAttributes (Unit TEXT, [Group] TEXT, Name TEXT, DataType TEXT, ConfigurationMembership TEXT, Minimum TEXT, Maximum TEXT, Increment TEXT, ZeroDisable TEXT, CCField TEXT, DisplayRangeAttribute TEXT)",
            "CREATE TABLE ListMapping (Name TEXT, SortOrder INTEGER, Abbreviation TEXT, EnumValue TEXT, Description TEXT, DescriptionID INTEGER, CCField TEXT)",
            "CREATE TABLE UserSettingNames (SettingName TEXT, UserSettingName TEXT, UserSettingNameID INTEGER)",
            "CREATE TABLE ObjectDefinitions (ObjectID TEXT, ObjectType INTEGER, SettingName TEXT, SettingKey TEXT, ElementAttribute TEXT, HelpAreaShortDescription TEXT, HelpAreaShortDescriptionID INTEGER, HelpFileID INTEGER, ControlSpecificData TEXT, Description TEXT, DescriptionID INTEGER, FullDescription TEXT, FullDescriptionID INTEGER, ReadAccess INTEGER, WriteAccess INTEGER, CCField TEXT, DownloadOrder INTEGER, UploadOrder INTEGER, PrintSetting TEXT, ListMapping TEXT, SelectedListMapping TEXT)",
            "CREATE TABLE DefaultSettings (SettingName TEXT, Data TEXT)",
            "CREATE TABLE SettingsTreeView (TreeAddress TEXT, TreeNodeName TEXT, TreeNodeNameID INTEGER, ViewName TEXT, ViewNameSuffix TEXT, ControllerName TEXT, CCField TEXT, ApplicationField TEXT)",
            "INSERT INTO Types VALUES ('String', " & CInt(DeviceDataType.String) & ")",
            "INSERT INTO ElementAttributes VALUES ('', 'TXT', 'TXT', 'String', '', '', '', '', 'False', '0+', '')",
            "INSERT INTO ListMapping VALUES ('Modes', 0, '', '0', 'Off', -1, '0+')",
            "INSERT INTO ListMapping VALUES ('Modes', 1, '', '1', 'On', -1, '0+')",
            "INSERT INTO SettingsTreeView VALUES ('1', 'General', -1, 'General', 'NA', 'GeneralController', '0+', '')"}
        ' One open connection serves every statement; each command is disposed after it runs.
        Using cn As New SqlCeConnection(connection)
            cn.Open()
            For Each sql As String In script
                Using cmd As New SqlCeCommand(sql, cn)
                    cmd.ExecuteNonQuery()
                End Using
            Next
            ' Object ID (screen prefix padded to 15), object type (2 device, 1 program), name, key, list, data.
            If objects Is Nothing Then objects = {
                {"General________Name", "2", "General.Name", "K1", "", "Unit, One"},
                {"General________Mode", "2", "General.Mode", "K2", "Modes", "1"},
                {"General________Ver", "2", "AppVersionList", "K3", "", "3"},
                {"General________Style", "2", "StyleNumber.StyleNumber", "K4", "", "AB"},
                {"General________Note", "1", "Program.Note", "K5", "", "x"}}
            ' Each row of objects becomes one ObjectDefinitions row and one DefaultSettings row,
            ' both keyed by the name in column 2. For example, the default Mode row writes ID
            ' "General________Mode", type 2, key "K2", list "Modes" and default data "1", which is
            ' the "On" entry in ListMapping. GetLength(0) counts rows, so an array with no rows
            ' writes no objects.
            For i As Integer = 0 To objects.GetLength(0) - 1
                ' Only ID, type, name, key and list vary between objects. Every object gets
                ' element attribute 'TXT', its name again as description, CC field '0+', download
                ' and upload order 1, and printing on.
                Using cmd As New SqlCeCommand("INSERT INTO ObjectDefinitions VALUES (@id, @type, @name, @key, 'TXT', '', -1, 0, '', @name, -1, '', -1, 0, 0, '0+', 1, 1, 'True', @list, '')", cn)
                    cmd.Parameters.AddWithValue("@id", objects(i, 0))
                    ' ObjectType is an INTEGER column, so the text is converted with CInt; a
                    ' non-numeric value throws InvalidCastException here.
                    cmd.Parameters.AddWithValue("@type", CInt(objects(i, 1)))
                    cmd.Parameters.AddWithValue("@name", objects(i, 2))
                    cmd.Parameters.AddWithValue("@key", objects(i, 3))
                    cmd.Parameters.AddWithValue("@list", objects(i, 4))
                    cmd.ExecuteNonQuery()
                End Using
                ' The default data is stored under the same setting name as the object definition,
                ' which links the two rows.
                Using cmd As New SqlCeCommand("INSERT INTO DefaultSettings VALUES (@name, @data)", cn)
                    cmd.Parameters.AddWithValue("@name", objects(i, 2))
                    cmd.Parameters.AddWithValue("@data", objects(i, 5))
                    cmd.ExecuteNonQuery()
                End Using
            Next
        End Using
    End Sub

    ''' <summary>
    ''' No main window controller exists, so any caller asking for one gets Nothing.
    ''' </summary>
    Protected Overrides ReadOnly Property MainMDIViewController As IMainMDIViewController
        Get
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Language info is off whatever forceRead is; UseFontInfo below does the same for fonts.
    ''' </summary>
    Public Overrides ReadOnly Property UseLanguageInfo(Optional forceRead As Boolean = False) As Boolean
        Get
            Return False
        End Get
    End Property

    Public Overrides ReadOnly Property UseFontInfo(Optional forceRead As Boolean = False) As Boolean
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' This and the next initialisation hooks, along with DestroyObjects, are overridden to do
    ''' nothing.
    ''' </summary>
    Protected Overrides Sub InitVersionInfo()
    End Sub

    Protected Overrides Sub InitSecurity()
    End Sub

    Protected Overrides Sub InitAppSpecificTests()
    End Sub

    Protected Overrides Sub InitRules()
    End Sub

    Protected Overrides Sub DestroyObjects()
    End Sub

    ''' <summary>
    ''' Always the instance created with this domain, so changes to its settable properties persist.
    ''' </summary>
    Public Overrides ReadOnly Property ProgramData As IProgramData
        Get
            Return _programData
        End Get
    End Property

    Public Overrides ReadOnly Property Security As ISecurity
        Get
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' The same rules instance whose App was set to this domain in the constructor.
    ''' </summary>
    Public Overrides ReadOnly Property CustomAppRules As ICustomAppRules
        Get
            Return _rules
        End Get
    End Property

    Public Overrides ReadOnly Property DatabaseStrings As IDatabaseStrings
        Get
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' The device ID is the "General.Name" setting, whose default data in the generated database is
    ''' "Unit, One".
    ''' </summary>
    Public Overrides ReadOnly Property DeviceIDSettingName As String
        Get
            Return "General.Name"
        End Get
    End Property

    ''' <summary>
    ''' No setting groups are declared for this domain.
    ''' </summary>
    Public Overrides ReadOnly Property NUM_SETTING_GROUPS As Integer
        Get
            Return 0
        End Get
    End Property

    Public Overrides ReadOnly Property MaxTxPacketSize As Integer
        Get
            Return 1024
        End Get
    End Property

    Public Overrides ReadOnly Property Version As VersionUtils.BaslerVersion
        Get
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' English units are reported for every setting type passed in.
    ''' </summary>
    Public Overrides ReadOnly Property SystemUnits(Optional settingType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Settings) As IApplication.SystemUnitModes
        Get
            Return IApplication.SystemUnitModes.English
        End Get
    End Property
End Class
