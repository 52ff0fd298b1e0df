Namespace DiagramData

    ''' <summary>
    ''' Each logic view gets two layers: a node layer numbered ViewIDNumber*2 and a links layer
    ''' numbered ViewIDNumber*2+1. Both are keyed by their generated identifier.
    ''' </summary>
    <Serializable()> _
    Friend Class LogicLayers

#Region "Private Fields"

        ''' <summary>
        ''' With formatter-based deserialization the field initializer does not run, so this logger
        ''' is Nothing in a deserialized instance.
        ''' </summary>
        <NonSerialized()> _
        Private ReadOnly log As TracerX.Logger = TracerX.Logger.GetLogger("Basler.IXSATRO.LogicLibrary2.DiagramData.LogicLayerTracker")

#End Region

#Region "Data Members"

        ''' <summary>
        ''' Stores information about all the layers we currently have in our logic diagram
        ''' </summary>
        ''' <remarks></remarks>
        Private _logicLayers As Dictionary(Of String, BaslerMarkers.LayerMarker)

        ''' <summary>
        ''' Store the active layer we are currently drawing on in our diagram
        ''' </summary>
        ''' <remarks></remarks>
        Private _activeLayer As String = String.Empty
        Private _activeLayerDisplayName As String = String.Empty
        Private _activeLayerDisplayOrderID As Integer
        Private _activeLayerName As String = String.Empty
        Private _activeLayerViewIDNumber As Integer

#End Region

#Region "Properties"

        ''' <summary>
        ''' Returns/Sets the ActiveLayer we are currently working on in our graph.
        ''' </summary>
        ''' <value>The name of the active layer</value>
        ''' <returns>The name of the active layer</returns>
        Public Property ActiveLayer As String
            Get
                Return _activeLayer
            End Get
            Set(value As String)
                ' An unknown identifier clears the active layer and sets its ID and order to -1. A
                ' Nothing value throws from ContainsKey.
                If _logicLayers.ContainsKey(value) Then
                    _activeLayer = value

                    Dim layerMarker = _logicLayers(value)

                    _activeLayerName = layerMarker.Name
                    _activeLayerDisplayName = layerMarker.DisplayName
                    _activeLayerViewIDNumber = layerMarker.ViewIDNumber
                    _activeLayerDisplayOrderID = layerMarker.ViewDisplayOrderID
                Else
                    _activeLayer = String.Empty
                    _activeLayerName = String.Empty
                    _activeLayerDisplayName = String.Empty
                    _activeLayerViewIDNumber = -1
                    _activeLayerDisplayOrderID = -1
                End If
            End Set
        End Property

        Public ReadOnly Property ActiveLayerDisplayName() As String
            Get
                Return _activeLayerDisplayName
            End Get
        End Property

        ''' <summary>
        ''' Returns the user supplied displayOrder for the current layer.
        ''' </summary>
        ''' <value>The displayOrder associated with the current layer.</value>
        ''' <returns>The displayOrder associated with the current layer.</returns>
        ''' <remarks>This ID should be used to sort LogicLayers.</remarks>
        Public ReadOnly Property ActiveLayerDisplayOrderID() As Integer
            Get
                Return _activeLayerDisplayOrderID
            End Get
        End Property

        Public ReadOnly Property ActiveLayerName() As String
            Get
                Return _activeLayerName
            End Get
        End Property

        Public ReadOnly Property ActiveLayerViewIDNumber() As Integer
            Get
                Return _activeLayerViewIDNumber
            End Get
        End Property

        ''' <summary>
        ''' The total number of layers we are currently presenting on for the graph document.
        ''' </summary>
        ''' <value>Total number of layers.</value>
        ''' <returns>Total number of layers.</returns>
        ''' <remarks></remarks>
        Public ReadOnly Property Count() As Integer
            Get
                Return _logicLayers.Count
            End Get
        End Property

#End Region

#Region "Indexers"

        ''' <summary>
        ''' Returns a logicLayer identified by the requested name
        ''' </summary>
        ''' <value></value>
        ''' <returns>LayerMarker associated with the layerIdentifier.</returns>
        ''' <remarks></remarks>
        Default Public ReadOnly Property Item(layerIdentifier As String) As BaslerMarkers.LayerMarker
            Get
                If _logicLayers.ContainsKey(layerIdentifier) Then
                    Return _logicLayers(layerIdentifier)
                Else
                    Throw New Exception(String.Format("Layer Identifier '{0}' does not exist.", layerIdentifier))
                End If
            End Get
        End Property

#End Region

#Region "Public Properties"

        ''' <summary>
        ''' Returns a list of all the different layers we are working with
        ''' </summary>
        ''' <value>List of Layers</value>
        ''' <returns>List of layers</returns>
        ''' <remarks></remarks>
        Public ReadOnly Property Layers As ICollection
            Get
                Return _logicLayers.Values
            End Get
        End Property

        ''' <summary>
        ''' Sorts a copy, so the dictionary order is untouched. A node layer and its links layer
        ''' share a ViewDisplayOrderID, and List.Sort is unstable, so their relative order within a
        ''' pair is not fixed.
        ''' </summary>
        Public ReadOnly Property LayersSorted As List(Of BaslerMarkers.LayerMarker)
            Get
                Dim sortedList As New List(Of BaslerMarkers.LayerMarker)
                For Each layerMarker As BaslerMarkers.LayerMarker In Layers
                    sortedList.Add(layerMarker)
                Next
                sortedList.Sort(New LogicLayerDisplayOrderSort)
                Return sortedList
            End Get
        End Property

        ''' <summary>
        ''' Flag that denotes support for user changeable logic tab names.
        ''' </summary>
        ''' <value>True if user changeable logic tab names is supported.</value>
        ''' <returns>True if user changeable logic tab names is supported.</returns>
        ''' <remarks></remarks>
        Public ReadOnly Property SupportUserLogicTabNames As Boolean

#End Region

#Region "Constructors"

        Public Sub New(logicViews As DeviceData.LogicViews)
            _logicLayers = New Dictionary(Of String, BaslerMarkers.LayerMarker)
            InitLogicLayers(logicViews)
        End Sub

#End Region

#Region "Public Methods"

        ''' <summary>
        ''' Clear all user changeable logic tab names, restoring them back to the default ones
        ''' from addressmap.xml
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub ClearUserLogicLayerNames()
            For Each layerMarker As BaslerMarkers.LayerMarker In _logicLayers.Values
                layerMarker.UserDisplayName = ""
                layerMarker.UseDefaultDisplayName = True
            Next
        End Sub

        ''' <summary>
        ''' Returns the current node layer Information when provided the links layer information
        ''' </summary>
        ''' <returns>LayerMarker that contains node layer information, based in the provided link layer information.</returns>
        ''' <remarks></remarks>
        Public Function GetNodeLayerName(linksLayerIdentifier As String) As BaslerMarkers.LayerMarker

            If Not _logicLayers.ContainsKey(linksLayerIdentifier) Then
                Throw New Exception(String.Format("Layer Identifier '{0}' does not exist.", linksLayerIdentifier))
            End If

            If Not (Item(linksLayerIdentifier).IsLinksLayer) Then
                Throw New Exception(String.Format("Layer Identifier '{0}' is not a links layer.", linksLayerIdentifier))
            End If

            ' Assumes the identifier is a five-character prefix followed by the layer number; CInt
            ' throws if the remainder is not numeric. Links layer 5 maps to node layer 4.
            Dim characterOffset As Integer = 5
            Dim layerNumberString As String = linksLayerIdentifier.Remove(0, characterOffset)
            Dim layerNumber = CInt(layerNumberString) - 1
            Dim nodeLayerIdentifier As String = BaslerMarkers.LayerMarker.GenerateLayerIdentifier(layerNumber)

            Return Item(nodeLayerIdentifier)
        End Function

        ''' <summary>
        ''' Init the different logic layers for the graph document
        ''' </summary>
        ''' <param name="graphDoc"></param>
        ''' <remarks></remarks>
        Public Sub InitLogicDocumentLayers(graphDoc As BaslerGoObjects.BaslerGoDocument)

            ' Layers are processed in node/links pairs: 6 markers give 3 pairs with identifiers 0
            ' through 5. This assumes view ID numbers run 0..n-1 without gaps. Each new layer goes
            ' after the current top, which yields the order node0, links0, node1, links1.
            For layerIndex = 0 To (_logicLayers.Count() \ 2) - 1

                If layerIndex = 0 Then
                    ' This sets the Default Logic Layer.
                    graphDoc.Layers.Default.Identifier = BaslerMarkers.LayerMarker.GenerateLayerIdentifier(layerIndex * 2)
                Else
                    ' This sets the Remaining Logic Node Layers.
                    graphDoc.Layers.CreateNewLayerAfter(graphDoc.Layers.Top).Identifier = BaslerMarkers.LayerMarker.GenerateLayerIdentifier(layerIndex * 2)
                End If

                If layerIndex = 0 Then
                    ' This sets the Default Logic Links Layer.
                    ' Set Links Layer.
                    graphDoc.LinksLayer = graphDoc.Layers.CreateNewLayerAfter(graphDoc.Layers.Top)
                    graphDoc.LinksLayer.Identifier = BaslerMarkers.LayerMarker.GenerateLayerIdentifier(layerIndex * 2 + 1)
                Else
                    ' This sets the Remaining Logic Links Layer.
                    graphDoc.Layers.CreateNewLayerAfter(graphDoc.Layers.Top).Identifier = BaslerMarkers.LayerMarker.GenerateLayerIdentifier(layerIndex * 2 + 1)
                End If
            Next
        End Sub

#End Region

#Region "Private Methods"

        Private Sub Add(layer As BaslerMarkers.LayerMarker)
            ' A duplicate identifier throws, so two views with the same ViewIDNumber cannot both
            ' be added.
            _logicLayers.Add(layer.LayerIdentifier, layer)
        End Sub

        Private Sub InitLogicLayers(logicViews As DeviceData.LogicViews)
            ' Setup our layers we will be working with for today
            Dim newLayerMarker As BaslerMarkers.LayerMarker

            ' Create a layer for each logic view from the addrssmap file.
            For Each tempView As DeviceData.LogicViews.LogicView In logicViews.Views

                'Create ULB layer.
                newLayerMarker = New BaslerMarkers.LayerMarker
                With newLayerMarker
                    .LayerNumber = tempView.ViewIDNumber * 2
                    .ViewIDNumber = tempView.ViewIDNumber
                    .ViewDisplayOrderID = tempView.ViewDisplayOrderID
                    .ViewType = tempView.ViewType
                    .Name = tempView.ViewName
                    .DisplayName = tempView.ViewDisplayName
                    .Description = tempView.ViewDescription
                    .IsLinksLayer = False
                    .LayerIdentifier = BaslerMarkers.LayerMarker.GenerateLayerIdentifier(.LayerNumber)
                    .UseDefaultDisplayName = True
                    If tempView.UserChangeableName Then
                        .HasUserChangeableName = True
                        ' One view with a changeable name is enough to turn support on. Nothing in
                        ' this class sets it back to False.
                        _SupportUserLogicTabNames = True
                    End If
                End With
                Add(newLayerMarker)

                'Create ULB links layer.
                newLayerMarker = New BaslerMarkers.LayerMarker
                With newLayerMarker
                    .LayerNumber = tempView.ViewIDNumber * 2 + 1
                    .ViewIDNumber = tempView.ViewIDNumber
                    .ViewDisplayOrderID = tempView.ViewDisplayOrderID
                    .ViewType = tempView.ViewType
                    ' Links layers get no DisplayName, Description or user-name settings. Only
                    ' node layers carry them.
                    .Name = String.Format("{0} Links", tempView.ViewName)
                    .IsLinksLayer = True
                    .LayerIdentifier = BaslerMarkers.LayerMarker.GenerateLayerIdentifier(.LayerNumber)
                End With
                Add(newLayerMarker)

            Next  'For Each tempView As LogicViews.LogicView In logicViews.Views

        End Sub

#End Region

#Region "Comparers"

        Private Class LogicLayerDisplayOrderSort
            Implements IComparer(Of BaslerMarkers.LayerMarker)

            Public Function Compare(x As BaslerMarkers.LayerMarker, y As BaslerMarkers.LayerMarker) As Integer Implements IComparer(Of BaslerMarkers.LayerMarker).Compare
                ' Math.Sign keeps the result at -1, 0 or 1 and gives ascending display order.
                Return Math.Sign(x.ViewDisplayOrderID - y.ViewDisplayOrderID)
            End Function
        End Class

#End Region

    End Class
End Namespace
