Imports System.Windows.Forms
Imports Basler.IXSATRO.DataLibrary
Imports Basler.DeviceDataLibrary
Imports Basler.DeviceDataLibrary.DigitalPointCollection

Public Class BPICollection
	''' <summary>
	''' Stands in for a missing binary point index so a missing side can be compared like any
	''' other index.
	''' </summary>
	Public Const BINARYPOINTINDEXNOTFOUND As Integer = 99999


	Private _IXSATROPointNames As New SortedList(Of String, PointNameType)
	Private _deviceFileDataLoaded As Boolean = False
	Private _dictionary As New Dictionary(Of String, BPIDataItem)

	''' <summary>
	''' Links a point name to the embedded point name that keys the main dictionary.
	''' </summary>
	Public Structure PointNameType

		Public Sub New(ByVal pointName As String, ByVal embeddedPointName As String)
			Me.PointName = pointName
			Me.EmbeddedPointName = embeddedPointName
		End Sub

		Public PointName As String
		Public EmbeddedPointName As String
	End Structure

#Region " Public Classes "

	Public Class BPIItem

		Public Sub New(ByVal binaryPointIndex As Integer, ByVal description As String, ByVal isOutput As Boolean)
			_binaryPointIndex = binaryPointIndex
			_description = description
			_isOutput = isOutput
		End Sub
		Private _binaryPointIndex As Integer
		Public ReadOnly Property BinaryPointIndex() As Integer
			Get
				Return _binaryPointIndex
			End Get
		End Property
		Private _description As String
		Public ReadOnly Property Description() As String
			Get
				Return _description
			End Get
		End Property
		Private _isOutput As Boolean
		Public ReadOnly Property IsOutput() As Boolean
			Get
				Return _isOutput
			End Get
		End Property
	End Class

	Public Class BPIDataItem

		Public Sub New()

		End Sub

		Public Sub New(ByVal pointName As String, ByVal embeddedPointName As String, ByVal dataBaseData As BPIItem, ByVal deviceFileData As BPIItem)
			Me.PointName = pointName
			Me.EmbeddedPointName = embeddedPointName
			Me.DataBaseData = dataBaseData
			Me.DeviceFileData = deviceFileData
		End Sub

		Public Property EmbeddedPointName() As String
		Public Property PointName() As String
		Public Property DataBaseData() As BPIItem
		Public Property DeviceFileData() As BPIItem
	End Class

	Public Class DuplicateDataItem

		Public Sub New(ByVal pointName As String, ByVal embeddedPointName As String, ByVal pointData As BPIItem)
			_pointName = pointName
			_embeddedPointName = embeddedPointName
			_pointData = pointData
			_duplicateCount = 1
		End Sub

		Private _embeddedPointName As String
		Private _pointName As String
		Private _pointData As BPIItem
		Private _duplicateCount As Integer

		Public Property EmbeddedPointName() As String
			Get
				Return _embeddedPointName
			End Get
			Set(ByVal value As String)
				_embeddedPointName = value
			End Set
		End Property

		Public Property PointName() As String
			Get
				Return _pointName
			End Get
			Set(ByVal value As String)
				_pointName = value
			End Set
		End Property

		Public Property PointData() As BPIItem
			Get
				Return _pointData
			End Get
			Set(ByVal value As BPIItem)
				_pointData = value
			End Set
		End Property

		Public Property DuplicateCount() As Integer
			Get
				Return _duplicateCount
			End Get
			Set(ByVal value As Integer)
				_duplicateCount = value
			End Set
		End Property

	End Class

#End Region

	''' <summary>
	''' Clean up BPI table data.  This sets any null table items to a known binary point index whhich
	''' is outside the range of BPI values found.
	''' </summary>
	Public Sub CleanUpBPIData()
		Dim bpiData As BPIDataItem
		Dim bpiItem As BPIItem
		For Each bpiData In BPIDataItems
			' Each item is created from one source with that side set, so at most one side can
			' be missing here. After the loop both sides are non-null and a missing side shows
			' as BINARYPOINTINDEXNOTFOUND.
			If bpiData.DataBaseData Is Nothing Then
				bpiItem = New BPIItem(BINARYPOINTINDEXNOTFOUND, String.Empty, False)
				bpiData.DataBaseData = bpiItem
			ElseIf bpiData.DeviceFileData Is Nothing Then
				bpiItem = New BPIItem(BINARYPOINTINDEXNOTFOUND, String.Empty, False)
				bpiData.DeviceFileData = bpiItem
			End If
		Next
	End Sub

	''' <summary>
	''' Clear all BPI Collection data.
	''' </summary>
	Public Sub Clear()
		_dictionary.Clear()
		_IXSATROPointNames.Clear()
		_deviceFileDataLoaded = False
		' The duplicate lists are only created when a duplicate is found. Callers must expect
		' Nothing, not an empty list, from the duplicate properties.
		_duplicateIXSATROPointNames = Nothing
		_duplicateDatabaseData = Nothing
		_duplicateDeviceFileData = Nothing
	End Sub

	''' <summary>
	''' Return true if the embedded point name is in the collection.
	''' </summary>
	Public Function Contains(ByVal embeddedPointName As String) As Boolean
		Return _dictionary.ContainsKey(embeddedPointName)
	End Function

	''' <summary>
	''' Return true if the point name is in the collection of point names.
	''' </summary>
	Public Function ContainsPointName(ByVal pointName As String) As Boolean
		Return _IXSATROPointNames.ContainsKey(pointName)
	End Function

	Public ReadOnly Property Count() As Integer
		Get
			Return _dictionary.Count
		End Get
	End Property

	Public ReadOnly Property BPIDataItems() As ICollection
		Get
			' This is the dictionary's live value view, so it reflects later additions and
			' must not be held across calls that add items while it is being enumerated.
			Return _dictionary.Values
		End Get
	End Property

	Public ReadOnly Property DeviceFileDataLoaded() As Boolean
		Get
			Return _deviceFileDataLoaded
		End Get
	End Property

	Private _deviceName As String
	Public ReadOnly Property DeviceName() As String
		Get
			Return _deviceName
		End Get
	End Property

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

	''' <summary>
	''' Returns a BPIDataItem reference from the collection based on the embeded point name.
	''' <para/>
	''' An exception is thrown if the embedded point name is not found.
	''' </summary>
	''' <returns>BPIDataItem reference</returns>
	Public ReadOnly Property Item(ByVal embeddedPointName As String) As BPIDataItem
		Get
			If _dictionary.ContainsKey(embeddedPointName) Then
				Return _dictionary.Item(embeddedPointName)
			Else
				Throw New Exception(String.Format(ml_string(440, "EmbeddedPointName '{0}' does not exist."), embeddedPointName))
			End If
		End Get
	End Property

	Private _count As Integer
	''' <summary>
	''' Returns a BPIDataItem reference from the collection based on the point name.
	''' <para/>
	''' An exception is thrown if the point name is not found.
	''' </summary>
	''' <returns>BPIDataItem reference</returns>
	Public Function GetByPointName(ByVal pointName As String) As BPIDataItem
		If _IXSATROPointNames.ContainsKey(pointName) Then
			' Point names resolve through the embedded name, which is the only key of the main
			' dictionary.
			Dim embeddedPointName As String = _IXSATROPointNames.Item(pointName).EmbeddedPointName
			Return _dictionary.Item(embeddedPointName)
		Else
			Throw New Exception(String.Format(ml_string(127, "PointName '{0}' does not exist."), pointName))
		End If
	End Function

	''' <summary>
	''' Read BPI information from the LogicInputsOutputs and LogicElementDefinition tables.
	''' </summary>
	Public Sub ReadDataFromDatabase(ByVal mainDatabase As MainDatabase)
		Try
			Dim reader As System.Data.IDataReader
			With mainDatabase
				' LogicInputsOutputs table contains all of the top level BPIs.

				reader = .ReadData(.ReadAllDataFromTableOrderedCommand("LogicInputsOutputs", "TreeAddress"))
				Try
					Dim bpi As Integer
					Dim description As String
					Dim embeddedPointName As String
					Dim pointName As String
					While reader.Read()

						' Skip any null entries.
						If reader("GoObjectName").ToString <> "NA" And reader("GoObjectName").ToString <> "OffPageOutput" Then
							embeddedPointName = reader("EmbeddedPointName").ToString
							pointName = reader("PointName").ToString
							' A missing or non-numeric index throws here, and the outer
							' handler rewraps it.
							bpi = CInt(reader("BinaryPointIndex").ToString)
							description = reader("Description").ToString()
							AddDatabaseData(embeddedPointName, pointName, bpi, description, False)
						End If
					End While
				Finally
					If reader IsNot Nothing Then
						reader.Dispose()
					End If
				End Try

				'HasGoPort determines is this is a BPI point
				'Read_data is also used to determine if this is a 52 BPI point (all HMI points are outputs)
				reader = .ReadData(.ReadAllDataFromTableOrderedCommand("LogicElementDefinitions", "ID"))
				Try
					Dim bpi As Integer
					Dim description As String
					Dim embeddedPointName As String
					Dim pointName As String
					While reader.Read()
						If CBool(reader("HasGoPort").ToString) Then
							Dim read_data As Boolean = False
							embeddedPointName = reader("EmbeddedPointName").ToString
							pointName = reader("PointName").ToString
							bpi = CInt(reader("BinaryPointIndex").ToString)
							description = reader("Description").ToString

							' Only communications control bit points are passed as outputs.
							' Rows from LogicInputsOutputs are always passed as not outputs.
							If (CInt(reader("PointType")) = LogicElementData.PointTypeEnum.Output) Then
								read_data = True
							End If
							AddDatabaseData(embeddedPointName, pointName, bpi, description, read_data)
						End If
					End While
				Finally
					If reader IsNot Nothing Then
						reader.Dispose()
					End If
				End Try
			End With
		Catch ex As Exception
			Throw New Exception("Error Loading BPI numbers.", ex)
		End Try
	End Sub

	''' <summary>
	''' Read BPI information from the LogicInputsOutputs and LogicElementDefinition tables.
	''' </summary>
	Public Sub ReadDataFromDatabase(ByVal dataBasePathandName As String)
		Using mainDatabase As New MainDatabase(dataBasePathandName)
			Try
				ReadDataFromDatabase(mainDatabase)
			Catch ex As Exception
				' Errors from the inner overload are already wrapped once, so they arrive here
				' wrapped twice.
				Throw New Exception("Error Loading BPI numbers.", ex)
			End Try
		End Using
	End Sub

	''' <summary>
	''' Reads the 52A BPI data from a 421/451 extracted archive.
	''' </summary>
	Public Sub ReadDataFromDeviceFile(ByVal deviceName As String, ByVal deviceType As IDeviceData.ProductTypes)
		Dim deviceFileName As String
		Using deviceFileDialog As New OpenFileDialog
			deviceFileDialog.Filter = "Device Files (*.tar.gz)|*.tar.gz|All Files (*.*)|*.*"
			deviceFileDialog.FilterIndex = 1
			deviceFileDialog.Title = "Open Device Data File..."
			Dim dr As DialogResult = deviceFileDialog.ShowDialog()
			If dr = DialogResult.Cancel Then
				' Cancelling the dialog is reported as an exception, so callers must catch it
				' to treat cancel as a normal outcome.
				Throw New Exception("Operation Canceled")
			End If
			deviceFileName = deviceFileDialog.FileName
		End Using
		Dim parser As DataParser = Nothing
		Try
			parser = New DataParser()
			parser.Initialize("BESTLogicPlus", deviceType, deviceFileName, deviceName)
			If Not parser.CommonData.ParseArchive() Then
				Throw New Exception("Get Digitial Points function call failed.")
			End If
			With parser.CommonData.DigitalPoints
				For Each point As DigitalPoint In .Items
					If point.IsLogicUsable Then
						AddDeviceFileData(point.Name, point.BPI, point.Description, point.IsOutput)
					End If
				Next
			End With
			' The flag is set only after every usable point was added. If an exception occurs,
			' points added before it stay in the collection while the flag keeps its previous
			' value.
			_deviceFileDataLoaded = True
		Catch ex As Exception
			MessageBox.Show("Error reading from Device Data file", "Device Data Read Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			' The original exception propagates with its stack trace after the user is
			' notified.
			Throw
		Finally
			parser.Destroy()
			parser = Nothing
		End Try

	End Sub

	''' <summary>
	''' Add Database BPI Data to the the collection.
	''' </summary>
	''' <remarks>Base upon the embedded point name and binary point index, the caller can determine
	''' if the entries are duplicates and act accordingly.</remarks>
	Private Sub AddDatabaseData(ByVal embeddedPointName As String, ByVal pointName As String, ByVal binaryPointIndex As Integer, ByVal description As String, ByVal isOutput As Boolean)
		Dim bpiItem As New BPIItem(binaryPointIndex, description, isOutput)
		If _dictionary.ContainsKey(embeddedPointName) Then
			' The key was checked above, so this lookup cannot throw.
			Dim bpiDataItem As BPIDataItem = Item(embeddedPointName)
			' Either source may be loaded first. An item created from device file data has no
			' database side yet, so this fills it instead of counting a duplicate.
			If bpiDataItem.DataBaseData Is Nothing Then
				bpiDataItem.PointName = pointName
				bpiDataItem.DataBaseData = bpiItem
				' A second row with an already-registered point name still fills this item's
				' database side, but the name map keeps its first embedded name.
				' GetByPointName therefore resolves to the earlier item, and the first such
				' pairing is only listed in the duplicate point names.
				If _IXSATROPointNames.ContainsKey(pointName) Then
					If _duplicateIXSATROPointNames Is Nothing Then
						_duplicateIXSATROPointNames = New SortedList(Of String, PointNameType)
					End If
					If Not _duplicateIXSATROPointNames.ContainsKey(pointName) Then
						_duplicateIXSATROPointNames.Add(pointName, New PointNameType(pointName, embeddedPointName))
					End If
				Else
					Dim pointNameType As New PointNameType(pointName, embeddedPointName)
					_IXSATROPointNames.Add(pointName, pointNameType)
				End If
			Else

				If _duplicateDatabaseData Is Nothing Then
					_duplicateDatabaseData = New SortedList(Of String, DuplicateDataItem)
				End If
				' Only the first extra database row for an embedded name is recorded, and its
				' count stays at 1, unlike device file duplicates.
				If Not _duplicateDatabaseData.ContainsKey(embeddedPointName) Then
					Dim duplicateData As New DuplicateDataItem(pointName, embeddedPointName, bpiItem)
					_duplicateDatabaseData.Add(embeddedPointName, duplicateData)
				End If
			End If
		Else
			Dim item As New BPIDataItem(pointName, embeddedPointName, bpiItem, Nothing)
			_dictionary.Add(embeddedPointName, item)
			If _IXSATROPointNames.ContainsKey(pointName) Then
				If _duplicateIXSATROPointNames Is Nothing Then
					_duplicateIXSATROPointNames = New SortedList(Of String, PointNameType)
				End If
				If Not _duplicateIXSATROPointNames.ContainsKey(pointName) Then
					_duplicateIXSATROPointNames.Add(pointName, New PointNameType(pointName, embeddedPointName))
				End If
			Else
				Dim pointNameType As New PointNameType(pointName, embeddedPointName)
				_IXSATROPointNames.Add(pointName, pointNameType)
			End If
		End If
	End Sub

	''' <summary>
	''' Add Device File BPI data to the collection.
	''' </summary>
	''' <remarks>On input do not assume that the embeddedPointName is unique.  It may be a duplicate entry.
	''' Therefore any duplicate checking should be done within this routine.</remarks>
	Private Sub AddDeviceFileData(ByVal embeddedPointName As String, ByVal binaryPointIndex As Integer, ByVal description As String, ByVal isOutput As Boolean)

		Dim bpiItem As New BPIItem(binaryPointIndex, description, isOutput)
		If _dictionary.ContainsKey(embeddedPointName) Then
			Dim bpiDataItem As BPIDataItem = Item(embeddedPointName)
			If bpiDataItem.DeviceFileData Is Nothing Then
				bpiDataItem.DeviceFileData = bpiItem
			Else
				If _duplicateDeviceFileData Is Nothing Then
					_duplicateDeviceFileData = New SortedList(Of String, DuplicateDataItem)
				End If
				If _duplicateDeviceFileData.ContainsKey(embeddedPointName) Then
					Dim duplcateDataItem As DuplicateDataItem = _duplicateDeviceFileData.Item(embeddedPointName)
					' DuplicateCount counts occurrences beyond the one held in the item. A
					' name appearing three times in the archive leaves the first in the item
					' and a duplicate entry with count 2.
					duplcateDataItem.DuplicateCount += 1
				Else
					' Archive points carry no separate point name, so the duplicate record has
					' an empty PointName.
					Dim duplcateDataItem As New DuplicateDataItem(String.Empty, embeddedPointName, bpiItem)
					_duplicateDeviceFileData.Add(embeddedPointName, duplcateDataItem)
				End If
			End If
		Else
			' Items seen only in the device file have an empty PointName and are not added to
			' the point name map. They are reachable by embedded name but not through
			' GetByPointName or ContainsPointName.
			Dim item As New BPIDataItem(String.Empty, embeddedPointName, Nothing, bpiItem)
			_dictionary.Add(embeddedPointName, item)
		End If
	End Sub

End Class
