Option Explicit On

Imports System.Collections.Generic
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.LogicLibrary.BaslerMarkers

''' <summary>
''' Class to hold LayerMarkers and keep track of the active layer.  This class is serializable by the
''' system that uses it, but not by this class alone.
''' </summary>
<Serializable()> _
Public Class LogicLayersCollection

    ''' <summary>
    ''' Sorts by ViewDisplayOrderID in ascending order. A view layer and its links layer share
    ''' the same ID and compare equal, and List.Sort is not stable, so their relative order is
    ''' not fixed.
    ''' </summary>
    Private Class LogicLayerDisplayOrderSort
        Implements IComparer(Of LayerMarker)

        Public Function Compare(ByVal x As LayerMarker, ByVal y As LayerMarker) As Integer Implements IComparer(Of LayerMarker).Compare
            Return Math.Sign(x.ViewDisplayOrderID - y.ViewDisplayOrderID)
        End Function
    End Class

    ' A structure for loading data from the database on startup
    Private Structure LogicViewDataType
        Dim ViewIDNumber As Integer
        Dim ViewDisplayOrderID As Integer
        Dim ViewName As String
        Dim ViewDisplayName As String
        Dim ViewDescription As String
        Dim UserChangeableName As Boolean

    End Structure

    ''' <summary>
    ''' Keyed by LayerIdentifier, so Add throws on a duplicate identifier. The dictionary is
    ''' Nothing until InitLogicLayerCollection runs, and members that use it throw before then.
    ''' </summary>
    Private _dictionary As Dictionary(Of String, LayerMarker)
    Private _activeLayer As String
    Private _activeLayerDisplayName As String
    Private _activeLayerDisplayOrderID As Integer
    Private _activeLayerName As String
    Private _activeLayerViewIDNumber As Integer
    Private _supportUserLogicTabNames As Boolean

    ''' <summary>
    ''' The numeric active-layer fields start at 0 here, whereas setting an unknown layer sets
    ''' them to -1.
    ''' </summary>
    Public Sub New()

        _activeLayer = String.Empty
        _activeLayerDisplayName = String.Empty
        _activeLayerName = String.Empty

    End Sub

    ''' <summary>
    ''' Tracks which layer is the active layer.
    ''' </summary>
    ''' <remarks>When set, all layer readonly properties are updated to reflect the new 
    ''' active layer information.</remarks>
    Public Property ActiveLayer() As String
        Get
            Return _activeLayer
        End Get
        Set(ByVal value As String)
            Dim lLayer As LayerMarker

            ' An identifier that is not in the collection clears every active-layer field,
            ' with the IDs set to -1, instead of throwing. Nothing as the identifier still
            ' throws from ContainsKey.
            If _dictionary.ContainsKey(value) Then
                _activeLayer = value
                lLayer = _dictionary.Item(value)

                _activeLayerName = lLayer.Name
                _activeLayerDisplayName = lLayer.DisplayName
                _activeLayerViewIDNumber = lLayer.ViewIDNumber
                _activeLayerDisplayOrderID = lLayer.ViewDisplayOrderID
            Else
                _activeLayer = String.Empty
                _activeLayerName = String.Empty
                _activeLayerDisplayName = String.Empty
                _activeLayerViewIDNumber = -1
                _activeLayerDisplayOrderID = -1
            End If
        End Set
    End Property

    ReadOnly Property ActiveLayerDisplayName() As String
        Get
            Return _activeLayerDisplayName
        End Get
    End Property

    ReadOnly Property ActiveLayerDisplayOrderID() As Integer
        Get
            Return _activeLayerDisplayOrderID
        End Get
    End Property

    ReadOnly Property ActiveLayerName() As String
        Get
            Return _activeLayerName
        End Get
    End Property

    ReadOnly Property ActiveLayerViewIDNumber() As Integer
        Get
            Return _activeLayerViewIDNumber
        End Get
    End Property

    ReadOnly Property Count() As Integer
        Get
            Return _dictionary.Count
        End Get
    End Property

    ''' <summary>
    ''' Gets the LayerMarker with the matching identifier.
    ''' </summary>
    ''' <remarks>Will throw an exception if the identifier is not found.  
    ''' Use .Contains to check for existance.</remarks>
    Default ReadOnly Property Item(ByVal layerIdentifier As String) As LayerMarker
        Get
            If _dictionary.ContainsKey(layerIdentifier) Then
                Return _dictionary.Item(layerIdentifier)
            End If
            Throw New Exception(String.Format(MLString.ml_string(307, "Layer Identifier '{0}' does not exist."), layerIdentifier))
        End Get
    End Property

    ReadOnly Property LogicLayers() As ICollection
        Get
            ' Returns the dictionary's live values view, which includes links layers.
            Return _dictionary.Values
        End Get
    End Property

    ' Sorts the logic layers by the DisplayOrderID number.
    ' DisplayOrderID is assigned in the database file and can differ from device to device.
    ' This sort gives a consistent and device specific ordering for display in the Logic UIs.
    ' This value is originally pulled from the database table, LogicViews, field DisplayOrderID
    ReadOnly Property LogicLayersSorted() As List(Of LayerMarker)
        Get
            Dim linkList As List(Of LayerMarker)
            Dim lLayer As LayerMarker

            ' The values are copied so sorting never touches the dictionary, and each call
            ' returns a new list.
            linkList = New List(Of LayerMarker)
            For Each lLayer In LogicLayers
                linkList.Add(lLayer)
            Next

            linkList.Sort(New LogicLayerDisplayOrderSort)

            Return linkList

        End Get
    End Property

    ReadOnly Property SupportUserLogicTabNames() As Boolean
        Get
            Return _supportUserLogicTabNames
        End Get
    End Property

    Public Sub Add(ByVal layer As LayerMarker)
        _dictionary.Add(layer.LayerIdentifier, layer)
    End Sub

    Public Sub ClearUserLogicLayerNames()
        Dim lLayerMarker As LayerMarker

        For Each lLayerMarker In _dictionary.Values
            ' User names are cleared on every layer, links layers included.
            lLayerMarker.UserDisplayName = ""
            lLayerMarker.UseDefaultDisplayName = True   ' Do not need to set user name to be able to set use default name flag
        Next
    End Sub

    Public Function GetNodeLayerName(ByVal linksLayerIdentifier As String) As LayerMarker
        Dim lKey As String
        Dim lIndex As Integer

        If Not _dictionary.ContainsKey(linksLayerIdentifier) Then
            Throw New Exception(String.Format(MLString.ml_string(309, "Layer Identifier '{0}' does not exist."), linksLayerIdentifier))
        End If

        If Item(linksLayerIdentifier).IsLinksLayer = False Then
            Throw New Exception(String.Format(MLString.ml_string(310, "Layer Identifier '{0}' is not a links layer."), linksLayerIdentifier))
        End If

        ' Extract number from Layer Identifier.
        lIndex = CInt(linksLayerIdentifier.Remove(0, 5)) - 1 ' Strip off "Links" from string and subtract 1
        lKey = LayerMarker.GenerateLayerIdentifier(lIndex)

        Return Item(lKey)
    End Function

    ''' <summary>
    ''' Rebuilds the dictionary from the database. Each view yields a view layer numbered 2 × ID
    ''' and a links layer numbered 2 × ID + 1, so view ID 3 gives layers 6 and 7.
    ''' _supportUserLogicTabNames is only ever set to True here, never back to False.
    ''' </summary>
    Public Sub InitLogicLayerCollection(ByVal mainDatabase As MainDatabase, ByVal databaseStrings As IDatabaseStrings)

        Dim lViewLayer As LayerMarker
        Dim lLinksLayer As LayerMarker

        _dictionary = New Dictionary(Of String, LayerMarker)

        Dim dataType As List(Of LogicViewDataType) = LoadLogicViews(mainDatabase, databaseStrings)

        For index As Integer = 0 To dataType.Count - 1
            lViewLayer = New LayerMarker
            With lViewLayer
                .LayerNumber = dataType(index).ViewIDNumber * 2 ' Multiple by 2 to get LayerNumber.  Strride of 2 is needed for linksLayer
                .ViewIDNumber = dataType(index).ViewIDNumber
                .ViewDisplayOrderID = dataType(index).ViewDisplayOrderID
                .Name = dataType(index).ViewName
                .DisplayName = dataType(index).ViewDisplayName
                .Description = dataType(index).ViewDescription
                .IsLinksLayer = False
                .LayerIdentifier = LayerMarker.GenerateLayerIdentifier(.LayerNumber)
                .UseDefaultDisplayName = True       'UserChanged name is stored in a different structure
                If dataType(index).UserChangeableName = True Then
                    .HasUserChangeableName = True
                    _supportUserLogicTabNames = True    'If any Logic Views can show User Defined Names, set this flag so the UI updates that support it
                End If
            End With

            Add(lViewLayer)

            lLinksLayer = New LayerMarker
            With lLinksLayer
                .LayerNumber = dataType(index).ViewIDNumber * 2 + 1  ' Multiple by 2 to get LayerNumber.  Strride of 2 is needed for linksLayer
                .ViewIDNumber = dataType(index).ViewIDNumber
                .ViewDisplayOrderID = dataType(index).ViewDisplayOrderID
                ' The links layer gets no DisplayName or Description.
                .Name = String.Format("{0} Links", dataType(index).ViewName)
                .IsLinksLayer = True
                .LayerIdentifier = LayerMarker.GenerateLayerIdentifier(.LayerNumber)
            End With

            Add(lLinksLayer)

        Next

    End Sub

    ''' <summary>
    ''' Reads the database and populates the ViewType structure.  Each of the structures is then
    ''' returned in a List.
    ''' </summary>
    ''' <returns>A List containing ViewType structures</returns>
    Private Function LoadLogicViews(ByVal mainDatabase As MainDatabase, ByVal databaseStrings As IDatabaseStrings) As List(Of LogicViewDataType)
        ' Reads the database and populates the ViewType structure.  Each of the structures is then
        ' returned in a List.	

        Dim loadedData As List(Of LogicViewDataType)
        Dim dataReader As IDataReader

        Dim viewMLStringID As Integer
        Dim viewDescriptionID As Integer
        Dim data As LogicViewDataType

        Dim ex As Exception

        loadedData = New List(Of LogicViewDataType)()

        Try
            With mainDatabase
                ' Rows come back in DisplayOrderID order, and loadedData keeps that order.
                dataReader = .ReadData(.ReadAllDataFromTableOrderedCommand("LogicViews", "DisplayOrderID"))
                Using (dataReader)
                    While (dataReader.Read)
                        data = New LogicViewDataType

                        data.ViewName = dataReader.Item("ViewName").ToString

                        ' An ID of -1 means no multilingual string exists, so the raw database
                        ' text is used instead.
                        viewMLStringID = CInt(dataReader.Item("ViewNameID").ToString)
                        If viewMLStringID = -1 Then
                            data.ViewDisplayName = dataReader("ViewName").ToString ' If no ML string defined, user ViewName
                        Else
                            data.ViewDisplayName = databaseStrings.GetMLString(viewMLStringID)
                        End If

                        viewDescriptionID = CInt(dataReader.Item("ViewDescriptionID").ToString)
                        If viewDescriptionID = -1 Then
                            data.ViewDescription = dataReader.Item("ViewDescription").ToString
                        Else
                            data.ViewDescription = databaseStrings.GetMLString(viewDescriptionID)
                        End If

                        data.ViewIDNumber = CInt(dataReader.Item("ViewIDNumber").ToString)
                        data.ViewDisplayOrderID = CInt(dataReader.Item("DisplayOrderID").ToString)
                        data.UserChangeableName = CBool(dataReader.Item("UserChangeableName").ToString)

                        loadedData.Add(data)
                    End While
                End Using
            End With

        Catch ex
            ' Any failure, including a bad conversion of a column, is wrapped in one
            ' exception, and no partial list is returned.
            Throw New Exception(MLString.ml_string(322, "Error loading logic views."), ex)
        End Try


        Return loadedData

    End Function

End Class

'******* END OF FILE *******
