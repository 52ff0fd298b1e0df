Imports System.Collections.Specialized
Imports Basler.IXSATRO.DataLibrary
#Region "Structures"
Public Class GridSettingColumn
    ''<summary>DBStringTable BPI_Key value</summary>
    Public Property BpiKey As String

    ''<summary>DBStringTable Self_Key value</summary>
    Public Property StateKey As String

    ''<summary>DBStringTable BPI_Key value</summary>
    Public Property QueueBpiKey As String

    ''<summary>DBStringTable Self_Key value</summary>
    Public Property QueueStateKey As String
    Public Property Name As String

    Public Sub New(ByVal bpiKey As String, ByVal stateKey As String, ByVal queueBpiKey As String, ByVal queueStateKey As String, ByVal name As String)
        Me.BpiKey = bpiKey
        Me.StateKey = stateKey
        Me.QueueBpiKey = queueBpiKey
        Me.QueueStateKey = queueStateKey
        Me.Name = name
    End Sub
End Class
#End Region 'End structures

''' <summary>
''' Works in two stages. _databaseList holds every row from the table, and _gridList holds the
''' rows that pass the CC and application-option filters, with tree indexes assigned.
''' </summary>
<Serializable>
Public Class GridSettingsCollection
#Region "Private Class Members"
    Private _app As IApplication
    Private _databaseList As Dictionary(Of String, DatabaseItem)
    ''' <summary>
    ''' OrderedDictionary allows lookup by position for the indexer and by setting key, and
    ''' keeps the order in which items were added.
    ''' </summary>
    Private _gridList As OrderedDictionary
    Private _gridViewName As String
    Private _settingNamePrefix As String
#End Region 'end private members

#Region "Structures"
    Public Structure DatabaseItem
        ''<summary>Database NodeAddress value.  This can contain dots to indicate its position in a tree structure</summary>
        Public NodeAddress As String

        ''<summary>Database Name value.</summary>
        Public Name As String
        ''<summary>Database BinaryPoint value.</summary>
        Public BinaryPoint As Integer

        ''<summary>Database Description value.  May come from the database or a binaryPoint lookup</summary>
        Public Description As String

        ''<summary>Database ApplicationField.</summary>
        Public ApplicationField As String

        ''<summary>Database CCField.</summary>
        Public CCField As String
    End Structure

    Public Structure GridItem
        ''<summary>Setting index in GridList.  This is not necessarily the BPI or NodeAddress since the list may not contain all settings</summary>
        Public Index As String

        ''<summary>Setting Parent index in GridList.</summary>
        Public ParentIndex As String

        ''<summary>Setting Database entry.</summary>
        Public Data As DatabaseItem

    End Structure
#End Region 'end structures

#Region "New SubNew"
    Sub New(ByVal app As IApplication, ByVal gridViewName As String, ByVal settingNamePrefix As String)
        _app = app
        _gridViewName = gridViewName
        _settingNamePrefix = settingNamePrefix
        _databaseList = New Dictionary(Of String, DatabaseItem) 'List from Database
        _gridList = New OrderedDictionary
    End Sub
#End Region 'end sub new

#Region "Properties"
    Public ReadOnly Property GridViewName As String
        Get
            Return _gridViewName
        End Get
    End Property

    Public ReadOnly Property SettingNamePrefix As String
        Get
            Return _settingNamePrefix
        End Get
    End Property

    ''' <summary>
    ''' An index at or past Count returns a default GridItem whose fields are Nothing. A
    ''' negative index goes straight to OrderedDictionary, which throws
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Default Public ReadOnly Property Item(index As Integer) As GridItem
        Get
            If index < _gridList.Count Then
                Return CType(_gridList(index), GridItem)
            End If

            Return Nothing
        End Get
    End Property

    Public ReadOnly Property Items() As ICollection
        Get
            Return _gridList.Values
        End Get
    End Property

#End Region 'end properties

#Region "SubDbList"
    Public Sub AddDatbaseItem(ByVal nodeAddress As String, ByVal name As String, ByVal binaryPoint As Integer, ByVal description As String, ByVal appField As String, ByVal ccField As String)
        Dim item As New DatabaseItem

        item.NodeAddress = nodeAddress
        item.Name = name
        item.BinaryPoint = binaryPoint
        item.Description = description
        item.ApplicationField = appField
        item.CCField = ccField

        ' Example: prefix "SG" and name "Pickup" give the key "SG.Pickup". Rows with
        ' BinaryPoint -1 use their NodeAddress as the key instead.
        Dim key As String = String.Format("{0}.{1}", _settingNamePrefix, name)

        If item.BinaryPoint <> -1 Then
            ' Dictionary.Add throws ArgumentException on a duplicate key, so two rows that
            ' resolve to the same key stop the load.
            _databaseList.Add(key, item)
        Else
            _databaseList.Add(item.NodeAddress, item) 'BinaryPoint = -1 means setting is a Control or MMI point
        End If

    End Sub
#End Region 'end sub db list

#Region "Functions"
    ''' <summary>
    ''' settingName must be in the same key form used in _databaseList. An unknown key returns
    ''' False. The CC check runs first, and the application option is checked only when
    ''' ignoreAppOption is False.
    ''' </summary>
    Public Function IncludeThisDbRow(ByVal settingName As String, ByVal appOption As String, ByVal ccData As DeviceCCData, Optional ByVal ignoreAppOption As Boolean = False) As Boolean
        If _databaseList.ContainsKey(settingName) Then
            With _databaseList(settingName)
                If _app.CustomAppRules.CCIsIncludedInCCField(.CCField, ccData) Then
                    If ignoreAppOption OrElse _app.CustomAppRules.ApplicationOptionCheck(appOption, .ApplicationField) Then
                        Return True
                    End If
                End If
            End With
        End If
        Return False

    End Function
#End Region 'end public functions

#Region "Load Lists"

    Public Sub LoadDatabaseList(ByVal databasePathandName As String, ByVal tableName As String, binaryPoints As BinaryPointCollection)
        ' Cleared first so a reload replaces the old rows. The grid is rebuilt from the new
        ' rows at the end.
        _databaseList.Clear()

        Using db As New MainDatabase(databasePathandName)
            ' Rows come sorted by NodeAddress so each child follows its parent. For example,
            ' the string sort gives "1", "1.1", "1.2", "10", "2".
            Using dataReader As IDataReader = db.ReadData(db.ReadAllDataFromTableOrderedCommand(tableName, "NodeAddress"))
                While dataReader.Read
                    Dim settingName As String = dataReader("NodeAddress").ToString()
                    Dim name As String = dataReader("Name").ToString()
                    ' An empty or non-numeric value, including a DBNull read as "", makes
                    ' CType throw InvalidCastException.
                    Dim bp As Integer = CType(dataReader("BinaryPoint").ToString(), Integer)
                    Dim descriptionId As Integer = CType(dataReader("DescriptionID").ToString(), Integer)
                    Dim description As String = dataReader("Description").ToString
                    Dim appField As String = dataReader("ApplicationField").ToString
                    Dim ccField As String = dataReader("CCField").ToString

                    ' A DescriptionID of 0 or more replaces the Description column text. The
                    ' binary-point lookup is used only when the column is empty and bp is
                    ' positive and known.
                    If descriptionId >= 0 Then
                        description = _app.DatabaseStrings.GetMLString(descriptionId)
                    ElseIf description = "" AndAlso bp > 0 AndAlso binaryPoints.ContainsKey(bp) Then
                        description = binaryPoints(bp).Description
                    End If

                    AddDatbaseItem(settingName, name, bp, description, appField, ccField)
                End While
            End Using
        End Using

        SetupGridList(_app.ApplicationOption(), _app.ActiveCCData())
    End Sub

    Public Sub SetupGridList(ByVal appOption As String, ByVal cc As DeviceCCData)
        'determine if BPI is associated with trip or curve
        'display values based on ActiveSG from the database
        _gridList.Clear()

        ' Each included row without a dot becomes the parent of the dotted rows that follow.
        ' Only one level is tracked, so "1.2.3" gets the same parent as "1.2". Children of an
        ' excluded top-level row attach to the last included top-level row, or to 0 if there
        ' is none.
        Dim parentIndex As Integer = 0 'parent will always lag behind the current index
        Dim currentIndex As Integer = 0 'value in Index column
        'setup _gridList
        For Each kv As KeyValuePair(Of String, DatabaseItem) In _databaseList
            Dim settingName As String = kv.Key 'database setting name
            'Pass in settingName, app option, cc data, ignoreApp option (False)
            If IncludeThisDbRow(settingName, appOption, cc, False) Then
                Dim item As DatabaseItem = kv.Value 'get the value of this item
                Dim pIndex As String

                ' A NodeAddress without a dot splits into exactly one part, which marks a
                ' top-level row.
                If item.NodeAddress.Split(New Char() {"."c}).Length = 1 Then
                    parentIndex = currentIndex
                    pIndex = String.Empty
                Else
                    pIndex = CStr(parentIndex)
                End If

                Dim gridItem As New GridItem
                gridItem.Index = CStr(currentIndex)
                gridItem.ParentIndex = pIndex
                gridItem.Data = item

                'all MMI and UI points need to use NodeAddress as key
                If gridItem.Data.BinaryPoint <> -1 Then
                    ' These keys match the _databaseList keys, which are already unique, so
                    ' this Add cannot hit a duplicate.
                    _gridList.Add(String.Format("{0}.{1}", _settingNamePrefix, gridItem.Data.Name), gridItem)
                Else
                    _gridList.Add(gridItem.Data.NodeAddress, gridItem)
                End If

                ' Advanced only for included rows, so Index is a row's position in the
                ' filtered grid, not in the table.
                currentIndex += 1

            End If

        Next

    End Sub
#End Region 'end load lists region

End Class
