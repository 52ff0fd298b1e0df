Imports System.IO
Imports DnpItem = Basler.IXSATRO.DataLibrary.Dnp.DnpItem

''' <summary>
''' DNP point mapping (DnpMappingController): the points mapped in the settings fill the destination
''' list in their order, the remaining points stay in the source list, and saving stores the map.
''' </summary>
Public Class DnpMappingTests
    Implements IDisposable

    ''' <summary>A device with DNP: its rules read and keep the point maps.</summary>
    Private Class DnpDomain
        Inherits ScreenDomain
        Implements IDnpApp

        Private ReadOnly _rules As DnpRules

        Public Sub New(ByVal databaseFile As String)
            MyBase.New(databaseFile)
            _rules = New DnpRules(Me)
        End Sub

        Public ReadOnly Property Rules As DnpRules Implements IDnpApp.Rules
            Get
                Return _rules
            End Get
        End Property

        Public ReadOnly Property DnpEnableByStyleNumber As Boolean Implements IDnpApp.DnpEnableByStyleNumber
            Get
                Return True
            End Get
        End Property

        Public ReadOnly Property DnpEnableByStyleNumber(styleNumber As String) As Boolean Implements IDnpApp.DnpEnableByStyleNumber
            Get
                Return True
            End Get
        End Property

        Public Function GetCustomBinaryPointLabel(settings As SettingsCollection, bpi As Integer, ByRef label As String) As Boolean Implements IDnpApp.GetCustomBinaryPointLabel
            Return False
        End Function
    End Class

    ''' <summary>Four binary points, two of them active.</summary>
    Private Class BinaryMappingController
        Inherits DnpMappingController

        Private ReadOnly _points As List(Of DnpItem)

        ''' <summary>Point 1 gets the given CC expression.</summary>
        Public Sub New(Optional ByVal point1CC As String = "0+")
            _points = Enumerable.Range(0, 4).Select(Function(i) New DnpItem(i, "BI" & i, "Point " & i, If(i = 1, point1CC, "0+"))).ToList()
        End Sub

        Protected Overrides Sub Initialize()
        End Sub

        Protected Overrides ReadOnly Property DefaultMappingItemValues As List(Of DnpItem)
            Get
                Return _points
            End Get
        End Property

        Protected Overrides ReadOnly Property MappingType As Basler.IXSATRO.DataLibrary.Dnp.DnpMappingTypes
            Get
                Return Basler.IXSATRO.DataLibrary.Dnp.DnpMappingTypes.Binary
            End Get
        End Property

        Protected Overrides ReadOnly Property ActiveNumOfPoints As Integer
            Get
                Return 2
            End Get
        End Property
    End Class

    Private ReadOnly _folder As String = Path.Combine(Path.GetTempPath(), "screenlib-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly _database As String

    Public Sub New()
        Directory.CreateDirectory(_folder)
        _database = Path.Combine(_folder, "Test.dat")
        ' Active point 0 is point 2, active point 1 is point 0.
        TestDomain.CreateDatabase(_database, {
            {"DNP____________Map", "2", "DNPBinaryPointMap", "K1", "", "0:2,1:0"},
            {"DNP____________Count", "2", "DNPNumberOfActiveBIPoints", "K2", "", "2"},
            {"General________Name", "2", "General.Name", "K3", "", "Unit"},
            {"General________Ver", "2", "AppVersionList", "K4", "", "3"},
            {"General________Style", "2", "StyleNumber.StyleNumber", "K5", "", "AB"}})
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            Directory.Delete(_folder, True)
        Catch ex As IOException
        End Try
    End Sub

    Private Shared Function Column(ByVal list As ListView, ByVal index As Integer) As String()
        Return list.Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(index).Text).ToArray()
    End Function

    <Fact>
    Public Sub MappedPointsFillTheDestinationInOrderAndTheRestStayInTheSource()
        Dim domain As New DnpDomain(_database)
        Dim controller As New BinaryMappingController()
        Using view As New MappingView()
            controller.Initialize(domain, "NA", "DNP Binary Mapping", False, view, "BinaryMappingController")
            view.Show()
            Application.DoEvents()

            ' Two mapped points, then the unused slots.
            Dim names = Column(view.uiDestinationList, 1)
            Assert.Equal(4, names.Length)
            Assert.EndsWith(" - Point 2", names(0))
            Assert.EndsWith(" - Point 0", names(1))
            Assert.Equal(New String() {"Point 1", "Point 3"}, Column(view.uiSourceList, 1))

            ' Saved offline: the map and the active point count go to the settings.
            domain.SaveSetting("DNPBinaryPointMap", "")
            controller.Save()
            Assert.Equal("0:2,1:0", domain.GetSettingValue("DNPBinaryPointMap"))
            Assert.Equal("2", domain.GetSettingValue("DNPNumberOfActiveBIPoints"))
            controller.IsDirty = False
            view.Close()
        End Using
        ' The screen read a temporary copy of the database.
        domain.MainDatabaseFileHandler.Dispose()
    End Sub

    <Fact>
    Public Sub APointHiddenByTheCcLeavesOnlyTheUnmappedPointsInTheSource()
        Dim domain As New DnpDomain(_database)
        ' Point 1 is not in this device's CC, so the source list holds points 0, 2 and 3.
        Dim controller As New BinaryMappingController("90-99")
        Using view As New MappingView()
            controller.Initialize(domain, "NA", "DNP Binary Mapping", False, view, "BinaryMappingController")
            view.Show()
            Application.DoEvents()

            ' Points 2 and 0 are mapped, so only point 3 is left to map.
            Assert.Equal(New String() {"Point 3"}, Column(view.uiSourceList, 1))
            controller.IsDirty = False
            view.Close()
        End Using
        domain.MainDatabaseFileHandler.Dispose()
    End Sub

End Class
