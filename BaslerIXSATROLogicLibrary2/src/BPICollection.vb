' Merges binary point index data for one device from two sources into one entry per embedded point
' name. The constructor feeds every DeviceBPIItem of a DeviceBPIData through AddDatabaseData, and
' ReadDataFromDeviceFile later adds rows from an archived device data set through
' AddDeviceFileData. Each BPIDataItem holds one BPIItem per source, and a second sorted list maps
' point names to embedded point names for GetByPointName. A colliding entry never overwrites an
' earlier one; it is recorded in one of three duplicate lists instead. Calling CleanUpBPIData
' after both loads fills a missing side with a placeholder BPIItem.
Option Strict On
Option Explicit On

Imports System
Imports System.Windows.Forms

Imports Basler.IXSATRO.LogicLibrary2.DeviceData
Imports Basler.TracerX

Public Class BPICollection

  ''' <summary>
  ''' Placeholder index that CleanUpBPIData gives to the missing side of an entry, marking a point
  ''' found in only one source.
  ''' </summary>
  Public Const BINARYPOINTINDEXNOTFOUND As Integer = 99999
  Private ReadOnly log As TracerX.Logger = TracerX.Logger.GetLogger("Basler.IXSATRO.LogicLibrary2.DeviceData.BPICollection")

  ''' <summary>
  ''' Maps a point name to its embedded point name. Only the first embedded name seen for a point
  ''' name is stored, so GetByPointName always resolves to that one.
  ''' </summary>
  Private ReadOnly _IXSATROPointNames As New SortedList(Of String, PointNameType)
  ''' <summary>
  ''' Main store, keyed by embedded point name with the default case-sensitive comparer.
  ''' </summary>
  Private ReadOnly _dictionary As Dictionary(Of String, BPIDataItem)
  ''' <summary>
  ''' Set only after a device data set was found and fully read; Clear resets it.
  ''' </summary>
  Private _deviceFileDataLoaded As Boolean = False
  Private _deviceName As String

#Region " Properties "

  ''' <summary>
  ''' Returns the dictionary's live value view, so later adds show up in it, and adding while it is
  ''' being enumerated throws.
  ''' </summary>
  Public ReadOnly Property BPIDataItems() As ICollection
    Get
      Return _dictionary.Values
    End Get
  End Property

  Public ReadOnly Property DeviceFileDataLoaded() As Boolean
    Get
      Return _deviceFileDataLoaded
    End Get
  End Property

  Public ReadOnly Property DeviceName() As String
    Get
      Return _deviceName
    End Get
  End Property

#End Region

#Region " Duplicate Data "

  ''' <summary>
  ''' Each duplicate list stays Nothing until the first collision of its kind and is set back to
  ''' Nothing by Clear, so readers must test for Nothing rather than for an empty list.
  ''' </summary>
  Private _duplicateIXSATROPointNames As SortedList(Of String, PointNameType)
  Public ReadOnly Property DuplicateIXSATROPointNames() As SortedList(Of String, PointNameType)
    Get
      Return _duplicateIXSATROPointNames
    End Get
  End Property

  Private _duplicateDatabaseData As SortedList(Of String, DuplicateDataItem)
  Public ReadOnly Property DuplicateDatabaseData() As SortedList(Of String, DuplicateDataItem)
    Get
      Return _duplicateDatabaseData
    End Get
  End Property

  Private _duplicateDeviceFileData As SortedList(Of String, DuplicateDataItem)
  Public ReadOnly Property DuplicateDeviceFileData() As SortedList(Of String, DuplicateDataItem)
    Get
      Return _duplicateDeviceFileData
    End Get
  End Property

#End Region

#Region " Item "

  ''' <summary>
  ''' An unknown name throws a plain Exception; call Contains first when absence is expected.
  ''' </summary>
  Default Public ReadOnly Property Item(ByVal embeddedPointName As String) As BPIDataItem
    Get
      If _dictionary.ContainsKey(embeddedPointName) Then
        Return _dictionary(embeddedPointName)
      Else
        Throw New Exception(String.Format("EmbeddedPointName '{0}' does not exist.", embeddedPointName))
      End If
    End Get
  End Property

#End Region

#Region " Commands "

  Public Sub New(ByVal deviceBPIData As DeviceBPIData)
    _dictionary = New Dictionary(Of String, BPIDataItem)
    _IXSATROPointNames = New SortedList(Of String, PointNameType)

    Call ReadBPIDataFromDatabase(deviceBPIData)
  End Sub

  Public Sub CleanUpBPIData()
    ' The add methods create each entry with exactly one side set, and the ElseIf fills whichever
    ' side is still missing. For example, a point read only from the device file gets DataBaseData
    ' = BPIItem(99999, "", False). An entry with both sides set is left untouched.
    For Each BPIDataItem As BPIDataItem In BPIDataItems
      If BPIDataItem.DataBaseData Is Nothing Then
        Dim BPIItem As New BPIItem(BINARYPOINTINDEXNOTFOUND, String.Empty, False)
        BPIDataItem.DataBaseData = BPIItem
      ElseIf BPIDataItem.DeviceFileData Is Nothing Then
        Dim BPIItem As New BPIItem(BINARYPOINTINDEXNOTFOUND, String.Empty, False)
        BPIDataItem.DeviceFileData = BPIItem
      End If
    Next
  End Sub

  ''' <summary>
  ''' Empties both maps and drops the duplicate lists, returning the collection to its unloaded
  ''' state so ReloadBPIDataFromDatabase can fill it again.
  ''' </summary>
  Public Sub Clear()
    _dictionary.Clear()
    _IXSATROPointNames.Clear()
    _deviceFileDataLoaded = False

    _duplicateIXSATROPointNames = Nothing
    _duplicateDatabaseData = Nothing
    _duplicateDeviceFileData = Nothing
  End Sub

  Public Function Contains(ByVal embeddedPointName As String) As Boolean
    Return _dictionary.ContainsKey(embeddedPointName)
  End Function

  Public Function ContainsPointName(ByVal pointName As String) As Boolean
    Return _IXSATROPointNames.ContainsKey(pointName)
  End Function

  Public ReadOnly Property Count() As Integer
    Get
      Return _dictionary.Count
    End Get
  End Property

  ''' <summary>
  ''' Resolves in two steps: point name to embedded name through the point name map, then embedded
  ''' name to the entry. An unknown point name throws.
  ''' </summary>
  Public Function GetByPointName(ByVal pointName As String) As BPIDataItem
    If _IXSATROPointNames.ContainsKey(pointName) Then
      Dim embeddedPointName As String = _IXSATROPointNames(pointName).EmbeddedPointName
      Return _dictionary(embeddedPointName)
    Else
      Throw New Exception(String.Format("PointName '{0}' does not exist.", pointName))
    End If
  End Function

  ''' <summary>
  ''' Only rows whose AttributeNames contains "Logic Usable" are merged. When GetDataSet returns
  ''' Nothing, nothing happens: no flag and no message. A failed CType on any row propagates
  ''' uncaught, which leaves the earlier rows merged and the flag unset.
  ''' </summary>
  Friend Sub ReadDataFromDeviceFile(ByVal deviceName As String)
    Dim ds As DataSet = Utilities.ArchiveUtils.GetDataSet(deviceName)
    If ds IsNot Nothing Then
      ' The LIKE pattern with % on both sides matches the text anywhere in the column value.
      For Each dr As DataRow In ds.Tables("AllBinaryPoints").Select("AttributeNames LIKE '%Logic Usable%'")
        Call AddDeviceFileData(CType(dr("Name"), String), CType(dr("BPI"), Integer), CType(dr("Description"), String), CType(dr("IsOutput"), Boolean))
      Next

      _deviceFileDataLoaded = True
      MessageBox.Show("Successfully loaded device data!")
    End If
  End Sub

  ''' <summary>
  ''' Existing entries are kept. An embedded name that already holds database data therefore goes to
  ''' DuplicateDatabaseData unless Clear is called first.
  ''' </summary>
  Friend Sub ReloadBPIDataFromDatabase(ByVal deviceBPIData As DeviceBPIData)
    Call ReadBPIDataFromDatabase(deviceBPIData)
  End Sub

  Private Sub AddDatabaseData(ByVal embeddedPointName As String, ByVal pointName As String, ByVal binaryPointIndex As Integer, ByVal description As String, ByVal isOutput As Boolean)
    Dim BPIItem As New BPIItem(binaryPointIndex, description, isOutput)

    ' Three cases: the entry exists with only device file data; the entry already has database
    ' data (a duplicate); or the entry is new.
    If _dictionary.ContainsKey(embeddedPointName) Then
      Dim dataItem As BPIDataItem = Item(embeddedPointName)
      ' The entry was created by the device file path with an empty PointName. It now receives its
      ' point name and its database side.
      If dataItem.DataBaseData Is Nothing Then
        dataItem.PointName = pointName
        dataItem.DataBaseData = BPIItem

        ' When a point name is already mapped to another embedded name, the first mapping stays,
        ' and the duplicate list records this later embedded name. Only the first repeat per point
        ' name is recorded.
        If (_IXSATROPointNames.ContainsKey(pointName)) Then
          If _duplicateIXSATROPointNames Is Nothing Then
            _duplicateIXSATROPointNames = New SortedList(Of String, PointNameType)
          End If

          If Not _duplicateIXSATROPointNames.ContainsKey(pointName) Then
            _duplicateIXSATROPointNames.Add(pointName, New PointNameType(pointName, embeddedPointName))
          End If
        Else
          Dim pointNameItem As New PointNameType(pointName, embeddedPointName)
          _IXSATROPointNames.Add(pointName, pointNameItem)
        End If

      Else
        ' The entry keeps the first row's data and this row goes to the duplicate list. Later
        ' repeats of the same embedded name are ignored, so DuplicateCount stays 1 on this path.
        If _duplicateDatabaseData Is Nothing Then
          _duplicateDatabaseData = New SortedList(Of String, DuplicateDataItem)
        End If

        If Not _duplicateDatabaseData.ContainsKey(embeddedPointName) Then
          Dim duplicateDataItem As New DuplicateDataItem(pointName, embeddedPointName, BPIItem)
          _duplicateDatabaseData.Add(embeddedPointName, duplicateDataItem)
        End If
      End If
    Else
      ' A new entry with only the database side. The device side is filled by AddDeviceFileData or
      ' by CleanUpBPIData.
      Dim dataItem As New BPIDataItem(pointName, embeddedPointName, BPIItem, Nothing)
      _dictionary.Add(embeddedPointName, dataItem)

      If _IXSATROPointNames.ContainsKey(pointName) Then
        If _duplicateIXSATROPointNames Is Nothing Then
          _duplicateIXSATROPointNames = New SortedList(Of String, PointNameType)
        End If
        If Not _duplicateIXSATROPointNames.ContainsKey(pointName) Then
          _duplicateIXSATROPointNames.Add(pointName, New PointNameType(pointName, embeddedPointName))
        End If
      Else
        Dim pointNameItem As New PointNameType(pointName, embeddedPointName)
        _IXSATROPointNames.Add(pointName, pointNameItem)
      End If
    End If
  End Sub

  Private Sub AddDeviceFileData(ByVal embeddedPointName As String, ByVal binaryPointIndex As Integer, ByVal description As String, ByVal isOutput As Boolean)
    Dim BPIItem As New BPIItem(binaryPointIndex, description, isOutput)

    If _dictionary.ContainsKey(embeddedPointName) Then
      Dim dataItem As BPIDataItem = Item(embeddedPointName)
      If dataItem.DeviceFileData Is Nothing Then
        dataItem.DeviceFileData = BPIItem
      Else
        If _duplicateDeviceFileData Is Nothing Then
          _duplicateDeviceFileData = New SortedList(Of String, DuplicateDataItem)
        End If

        ' Unlike the database path, repeats are counted here. If an embedded name appears three
        ' times in the device file, the entry keeps the first row's data, the second row creates a
        ' duplicate entry with count 1, and the third raises the count to 2.
        If _duplicateDeviceFileData.ContainsKey(embeddedPointName) Then
          With _duplicateDeviceFileData(embeddedPointName)
            .DuplicateCount += 1
          End With
        Else
          Dim duplicateDataItem As New DuplicateDataItem(String.Empty, embeddedPointName, BPIItem)
          _duplicateDeviceFileData.Add(embeddedPointName, duplicateDataItem)
        End If
      End If
    Else
      ' The device file gives no point name, so this entry is not added to the point name map, and
      ' GetByPointName cannot find it until database data supplies a name.
      Dim dataItem As New BPIDataItem(String.Empty, embeddedPointName, Nothing, BPIItem)
      _dictionary.Add(embeddedPointName, dataItem)
    End If
  End Sub

  ''' <summary>
  ''' Any failure is rethrown wrapped. Items added before the failure stay in the collection.
  ''' </summary>
  Private Sub ReadBPIDataFromDatabase(ByVal deviceBPIData As DeviceBPIData)
    Try
      For Each dbBPIItem As DeviceBPIData.DeviceBPIItem In deviceBPIData.BPIDataItems
        Call AddDatabaseData(dbBPIItem.EmbeddedPointName, dbBPIItem.PointName, dbBPIItem.BinaryPointIndex, dbBPIItem.Description, dbBPIItem.IsOutput)
      Next
    Catch e As Exception
      Throw New Exception("Error Loading BPI numbers.", e)
    End Try
  End Sub

#End Region

  ''' <summary>
  ''' Immutable snapshot of one source's index, description and direction for a point.
  ''' </summary>
  Public Class BPIItem
#Region " Properties "

    Private _binaryPointIndex As Integer
    Private _description As String
    Private _isOutput As Boolean

    Public ReadOnly Property BinaryPointIndex() As Integer
      Get
        Return _binaryPointIndex
      End Get
    End Property

    Public ReadOnly Property Description() As String
      Get
        Return _description
      End Get
    End Property

    Public ReadOnly Property IsOutput() As Boolean
      Get
        Return _isOutput
      End Get
    End Property

#End Region

    Public Sub New(ByVal binaryPointIndex As Integer, ByVal description As String, ByVal isOutput As Boolean)
      _binaryPointIndex = binaryPointIndex
      _description = description
      _isOutput = isOutput
    End Sub

  End Class

  ''' <summary>
  ''' Mutable pair of per-source data. The merge methods fill in the two sides and the point name
  ''' after construction.
  ''' </summary>
  <Serializable()>
  Public Class BPIDataItem

#Region " Properties "

    Private _EmbeddedPointName As String
    Property EmbeddedPointName() As String
      Get
        Return _EmbeddedPointName
      End Get
      Set(ByVal value As String)
        _EmbeddedPointName = value
      End Set
    End Property

    Private _PointName As String
    Property PointName() As String
      Get
        Return _PointName
      End Get
      Set(ByVal value As String)
        _PointName = value
      End Set
    End Property

    Private _DataBaseData As BPIItem
    Property DataBaseData() As BPIItem
      Get
        Return _DataBaseData
      End Get
      Set(ByVal value As BPIItem)
        _DataBaseData = value
      End Set
    End Property

    Private _DeviceFileData As BPIItem
    Property DeviceFileData() As BPIItem
      Get
        Return _DeviceFileData
      End Get
      Set(ByVal value As BPIItem)
        _DeviceFileData = value
      End Set
    End Property

#End Region

    Public Sub New(ByVal pointName As String, ByVal embeddedPointName As String, ByVal dataBaseData As BPIItem, ByVal deviceFileData As BPIItem)
      Me.PointName = pointName
      Me.EmbeddedPointName = embeddedPointName

      Me.DataBaseData = dataBaseData
      Me.DeviceFileData = deviceFileData
    End Sub

  End Class

  ''' <summary>
  ''' PointData holds the duplicate row's own data, not the data kept in the main entry.
  ''' DuplicateCount counts rows beyond the kept one.
  ''' </summary>
  <Serializable()>
  Public Class DuplicateDataItem

#Region " Properties "

    Private ReadOnly _embeddedPointName As String
    Public ReadOnly Property EmbeddedPointName() As String
      Get
        Return _embeddedPointName
      End Get
    End Property

    Private ReadOnly _pointName As String
    Public ReadOnly Property PointName() As String
      Get
        Return _pointName
      End Get
    End Property

    Private ReadOnly _pointData As BPIItem
    Public ReadOnly Property PointData() As BPIItem
      Get
        Return _pointData
      End Get
    End Property

    Property DuplicateCount() As Integer

#End Region

    Public Sub New(ByVal pointName As String, ByVal embeddedPointName As String, ByVal pointData As BPIItem)
      _pointName = pointName
      _embeddedPointName = embeddedPointName
      _pointData = pointData
      Me.DuplicateCount = 1
    End Sub

  End Class

  ''' <summary>
  ''' A value type, so an element read from the sorted list is a copy, and changing its fields does
  ''' not change the stored element.
  ''' </summary>
  <Serializable()>
  Public Structure PointNameType
    Public PointName As String
    Public EmbeddedPointName As String

    Public Sub New(ByVal pointName As String, ByVal embeddedPointName As String)
      Me.PointName = pointName
      Me.EmbeddedPointName = embeddedPointName
    End Sub

  End Structure

End Class
