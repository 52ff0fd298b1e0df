' Turns the rows of a database table into a flat, indexed list of grid rows with parent links.
' LoadDatabaseList reads every row ordered by NodeAddress, resolves each description, stores the
' rows, and then calls SetupGridList. SetupGridList keeps only the rows allowed by the application
' option and active CC number, and numbers them from zero. A row whose NodeAddress has no dot
' becomes the parent of the rows that follow it. GridSettingColumn is a separate holder of the
' four key names and the name for one grid column.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary

Public Class GridSettingColumn

    Private _bpiKey As String
    Private _stateKey As String
    Private _queueBpiKey As String
    Private _queueStateKey As String
    Private _name As String

    Public Property BpiKey() As String
        Get
            Return _bpiKey
        End Get
        Set(ByVal value As String)
            _bpiKey = value
        End Set
    End Property

    Public Property StateKey() As String
        Get
            Return _stateKey
        End Get
        Set(ByVal value As String)
            _stateKey = value
        End Set
    End Property

    Public Property QueueBpiKey() As String
        Get
            Return _queueBpiKey
        End Get
        Set(ByVal value As String)
            _queueBpiKey = value
        End Set
    End Property

    Public Property QueueStateKey() As String
        Get
            Return _queueStateKey
        End Get
        Set(ByVal value As String)
            _queueStateKey = value
        End Set
    End Property

    Public Property Name() As String
        Get
            Return _name
        End Get
        Set(ByVal value As String)
            _name = value
        End Set
    End Property

    Public Sub New(ByVal bpiKey As String, ByVal stateKey As String, ByVal queueBpiKey As String, ByVal queueStateKey As String, ByVal name As String)
        _bpiKey = bpiKey
        _stateKey = stateKey
        _queueBpiKey = queueBpiKey
        _queueStateKey = queueStateKey
        _name = name
    End Sub

End Class

<Serializable()> _
Public Class GridSettingsCollection

    ''' <summary>
    ''' Every row read from the table, in read order, before filtering.
    ''' </summary>
    Private _databaseList As List(Of DatabaseItem)
    ''' <summary>
    ''' Filtered rows keyed by their contiguous index; rebuilt from _databaseList on each
    ''' SetupGridList call.
    ''' </summary>
    Private _gridList As SortedList(Of Integer, GridItem)
    Private _gridViewName As String

    Public ReadOnly Property GridViewName() As String
        Get
            Return _gridViewName
        End Get
    End Property

    ''' <summary>
    ''' GridItem is a structure, so a missing index returns a zeroed GridItem with Index 0 and empty
    ''' Data, not a null reference.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal index As Integer) As GridItem
        Get
            If _gridList.ContainsKey(index) Then
                Return _gridList.Item(index)
            Else
                Return Nothing
            End If
        End Get
    End Property

    Public ReadOnly Property Items() As System.Collections.Generic.IList(Of GridItem)
        Get
            ' Values come in ascending index order, which is also the order of the filtered
            ' database rows.
            Return _gridList.Values
        End Get
    End Property

    ''' <summary>
    ''' Adds only to _databaseList; the grid list does not see the row until SetupGridList runs
    ''' again.
    ''' </summary>
    Public Sub AddDatbaseItem(ByVal nodeAddress As String, ByVal name As String, ByVal binaryPoint As Integer, ByVal description As String,
            ByVal appField As String, ByVal ccField As String)
        Dim newItem As New DatabaseItem
        newItem.NodeAddress = nodeAddress
        newItem.Name = name
        newItem.BinaryPoint = binaryPoint
        newItem.Description = description
        newItem.ApplicationField = appField
        newItem.CCField = ccField

        _databaseList.Add(newItem)
    End Sub

    Public Sub LoadDatabaseList(ByVal databasePathandName As String, ByVal tableName As String, ByVal binaryPoints As BinaryPointCollection, ByVal app As Basler.IXSATRO.MainLibrary.IApplication)
        ' A load replaces earlier rows. If CInt throws on a non-numeric BinaryPoint or
        ' DescriptionID, the rows read so far stay and the grid list is not rebuilt.
        _databaseList.Clear()

        Using dataBase As New Basler.IXSATRO.DataLibrary.MainDatabase(databasePathandName)
            With dataBase
                Using datareader As IDataReader = .ReadData(.ReadAllDataFromTableOrderedCommand(tableName, "NodeAddress"))
                    Do Until datareader.Read = False
                        Dim nodeAddress As String = datareader.Item("NodeAddress").ToString
                        Dim name As String = datareader.Item("Name").ToString
                        Dim bp As Integer = CInt(datareader.Item("BinaryPoint").ToString)

                        Dim descriptionID As Integer = CInt(datareader.Item("DescriptionID").ToString)
                        Dim description As String = datareader.Item("Description").ToString
                        ' A DescriptionID other than -1 always wins via the multilingual strings;
                        ' otherwise an empty description with a positive binary point found in
                        ' binaryPoints takes that entry's text. E.g. ID -1, empty text,
                        ' BinaryPoint 3 present gives binaryPoints(3).Description; else the
                        ' table's text is kept.
                        If descriptionID <> -1 Then
                            description = app.DatabaseStrings.GetMLString(descriptionID)
                        ElseIf (description = "") AndAlso (bp > 0) AndAlso binaryPoints.ContainsKey(bp) Then
                            description = binaryPoints.Item(bp).Description
                        End If

                        Dim appField As String = datareader.Item("ApplicationField").ToString
                        Dim ccField As String = datareader.Item("CCField").ToString

                        AddDatbaseItem(nodeAddress, name, bp, description, appField, ccField)
                    Loop
                End Using
            End With
        End Using

        SetupGridList(app)
    End Sub

    Public Sub SetupGridList(ByVal app As Basler.IXSATRO.MainLibrary.IApplication)
        _gridList.Clear()

        ' parent keeps its value across rows, so rows before any top-level row get parent 0, and
        ' children of a filtered-out top-level row attach to the last included one.
        Dim parent As Integer = 0
        Dim gridListIndex As Integer = 0
        For lpdb As Integer = 0 To _databaseList.Count - 1
            If IncludeThisDbRow(lpdb, app) Then
                Dim temp As String() = _databaseList(lpdb).NodeAddress.Split(New Char() {"."c})
                ' A NodeAddress without a dot is top-level and becomes its own parent and the
                ' parent of the following rows. E.g. included "1", "1.1", "1.2", "2" get indices 0
                ' to 3 and ParentIndex 0, 0, 0, 3; a deeper "1.1.1" also points at the top-level
                ' row.
                If temp.Length = 1 Then parent = gridListIndex

                Dim item As GridItem
                item.Index = gridListIndex
                item.ParentIndex = parent
                item.Data = _databaseList(lpdb)
                ' Index counts only included rows, so keys stay contiguous from 0 and can differ
                ' from positions in _databaseList.
                _gridList.Add(gridListIndex, item)

                gridListIndex += 1
            End If
        Next
    End Sub

    Public Sub New(ByVal gridViewName As String)
        _gridViewName = gridViewName
        _databaseList = New List(Of DatabaseItem)
        _gridList = New SortedList(Of Integer, GridItem)
    End Sub

    Private Function IncludeThisDbRow(ByVal iRow As Integer, ByVal app As Basler.IXSATRO.MainLibrary.IApplication) As Boolean

        ' The CC check runs only when the application option check passes; both must be True to
        ' keep the row.
        Dim include As Boolean = app.CustomAppRules.ApplicationOptionCheck(app.ApplicationOption, _databaseList(iRow).ApplicationField)

        If include Then
            include = BaseRules.CCIsIncludedInCCField(_databaseList(iRow).CCField, app.ActiveCCNumber.ToString)
        End If

        Return include
    End Function

    Public Structure DatabaseItem
        Public NodeAddress As String
        Public Name As String
        Public BinaryPoint As Integer
        Public Description As String
        Public ApplicationField As String
        Public CCField As String

    End Structure

    ''' <summary>
    ''' Index is the key in _gridList and ParentIndex is the Index of the nearest preceding
    ''' top-level row.
    ''' </summary>
    Public Structure GridItem
        Public Index As Integer
        Public ParentIndex As Integer
        Public Data As DatabaseItem

    End Structure

End Class
