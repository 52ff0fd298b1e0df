' Keeps running tallies of logic nodes, comment blocks, links and unlinked ports: one
' BeanCounterItem per non-links layer, keyed by layer name, plus a Totals item. Every Add or
' Remove method changes the layer item and Totals by the same amount, so Totals equals the sum of
' the layer items as long as all changes go through these methods. Unlinked port counts start from
' a node's port quantities and drop as links connect. Multi-port gate inputs are counted per gate
' in MPGInputConnections, and output links per port in GraphLinkCounter. Adding or removing a node
' also updates NodeTracker under a name derived from the node's type.
#Region " Namespaces "
Imports System
Imports Basler.IXSATRO.LogicLibrary.LogicComponents
Imports Basler.IXSATRO.LogicLibrary.BaslerGoObjects

#End Region

<Serializable()> _
Public Class BeanCounter
    Inherits DictionaryBase

#Region " Variable Declarations "
    Private _mpgInputConnections As MultiPortGateCollection
    Private _logicCounterTimerData As LogicCounterTimerData
    Private _nodeTracker As NodeTrackerCollection
    Private _partialCompileError As Boolean
    Private _totals As BeanCounterItem

#End Region

#Region " Enumerations "

    ''' <summary>
    ''' Tells NodeTrackerUpdate whether to add the derived name to NodeTracker or remove it.
    ''' </summary>
    Private Enum NodeUpdateType
        Add
        Remove
    End Enum

#End Region

#Region " Property Declarations "

    ''' <summary>
    ''' Keys are matched by the inherited Hashtable, so only layer names given to the constructor
    ''' exist. Any other name, including a links layer or Nothing, throws instead of returning an
    ''' item.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal key As String) As BeanCounterItem
        Get
            If Dictionary.Contains(key) Then
                Return CType(Dictionary(key), BeanCounterItem)
            Else
                Throw New System.Exception(String.Format(MLString.ml_string(125, "Key '{0}' does not exist."), key))
            End If
        End Get
    End Property

    Public ReadOnly Property MPGInputConnections() As MultiPortGateCollection
        Get
            Return _mpgInputConnections
        End Get
    End Property

    Public ReadOnly Property LogicCounterTimerData() As LogicCounterTimerData
        Get
            Return _logicCounterTimerData
        End Get
    End Property

    Public ReadOnly Property NodeTracker() As NodeTrackerCollection
        Get
            Return _nodeTracker
        End Get
    End Property

    Public Property PartialCompileError() As Boolean
        Get
            Return _partialCompileError
        End Get
        Set(ByVal Value As Boolean)
            _partialCompileError = Value
        End Set
    End Property

    Public ReadOnly Property Totals() As BeanCounterItem
        Get
            Return _totals
        End Get
    End Property

#End Region

#Region " Constructor "

    Public Sub New(ByVal logicSetup As LogicSetup)
        Dim logicLayer As BaslerMarkers.LayerMarker
        Dim layerTotals As BeanCounterItem
        Dim enumNodes As IEnumerator

        _logicCounterTimerData = New LogicCounterTimerData(logicSetup.DatabasePathandName)
        logicSetup.UpdateLogicCounterTimers(_logicCounterTimerData)
        _mpgInputConnections = New MultiPortGateCollection
        _nodeTracker = New NodeTrackerCollection
        _totals = New BeanCounterItem()

        ' Walks the layer markers with a raw enumerator. The Finally block disposes it when its
        ' type supports IDisposable, just as For Each would.
        enumNodes = logicSetup.LogicLayerMarkers.LogicLayers.GetEnumerator()

        Try

            While enumNodes.MoveNext
                logicLayer = CType(enumNodes.Current, BaslerMarkers.LayerMarker)
                ' Links layers get no entry, so any later call naming a links layer throws from
                ' Item. A second layer with the same Name makes Dictionary.Add throw an
                ' ArgumentException, which aborts construction.
                If logicLayer.IsLinksLayer = False Then
                    layerTotals = New BeanCounterItem()
                    Dictionary.Add(logicLayer.Name, layerTotals)
                End If
            End While
        Finally
            If TypeOf enumNodes Is IDisposable Then
                TryCast(enumNodes, IDisposable).Dispose()
            End If
        End Try
    End Sub

#End Region

#Region " Public Methods "

    ''' <summary>
    ''' The layer is looked up first, so an unknown name throws before Totals is touched.
    ''' </summary>
    Public Sub AddInvalidLogicObject(ByVal layerName As String)
        Dim layerItem As BeanCounterItem = Item(layerName)
        _totals.InvalidLogicObjects += 1
        layerItem.InvalidLogicObjects += 1
    End Sub

    Public Sub RemoveInvalidLogicObject(ByVal layerName As String)
        Dim layerItem As BeanCounterItem = Item(layerName)
        _totals.InvalidLogicObjects -= 1
        layerItem.InvalidLogicObjects -= 1
    End Sub

    Public Sub AddLink(ByVal graphlink As GraphLink, ByVal layerName As String)
        Dim layerItem As BeanCounterItem = Item(layerName)
        ' Invisible links are counted apart from the others, so GraphLinks counts only links of
        ' other types.
        If graphlink.LinkType = GraphLink.GraphLinkType.Invisible Then
            _totals.InvisibleGraphLinks += 1
            layerItem.InvisibleGraphLinks += 1
        Else
            _totals.GraphLinks += 1
            layerItem.GraphLinks += 1
        End If
    End Sub

    Public Sub AddLinkConnection(ByVal inputPort As BaslerGoObjects.InputPort, ByVal layerName As String)
        Dim layerItem As BeanCounterItem = Item(layerName)
        Dim mpgItem As MultiPortGateCollection.MultiPortGateItem
        ' For a multi-port gate input, the gate's connection count rises first and only its first
        ' two connections lower UnLinkedInputPorts. For example, counts 1 and 2 each subtract one,
        ' and a third connection subtracts nothing. Every other input port subtracts one per
        ' connection.
        If inputPort.IsMultiPortGateInput Then
            mpgItem = _mpgInputConnections(inputPort.MultiPortGatePartID)
            mpgItem.InputPortConnections += 1
            If _mpgInputConnections(inputPort.MultiPortGatePartID).InputPortConnections < 3 Then
                _totals.UnLinkedInputPorts -= 1
                layerItem.UnLinkedInputPorts -= 1
            End If
        Else
            _totals.UnLinkedInputPorts -= 1
            layerItem.UnLinkedInputPorts -= 1
        End If
    End Sub

    Public Sub AddLinkConnection(ByVal outputPort As BaslerGoObjects.OutputPort, ByVal layerName As String)
        Dim layerItem As BeanCounterItem
        ' Each connected link raises the port's GraphLinkCounter, and only the first (the counter
        ' reaching 1) lowers UnLinkedOutputPorts, so a port with three links is counted once.
        ' Parents that are not ILogicObjectInfo, or that report OutPortQuantity 0, never change
        ' the tallies. Item is called only inside that branch, after the counter has already
        ' changed.
        outputPort.GraphLinkCounter += 1
        ' ( outputPort.ParentNode is ILogicObjectInfo ) means the output is from a LogicComponent NOT AIM-BLRs, OutputConnectors, etc
        If TypeOf outputPort.ParentNode Is ILogicObjectInfo Then
            ' ( DirectCast(outputPort.ParentNode, ILogicObjectInfo).OutPortQuantity )
            ' Logic Components' OutPortQuantity is always 1. This is also checking out the LOSC which can have
            ' OutPortQuantity = 0 and has NO associated Logic Link. This is for the LOSC which has 2 outputs.
            If DirectCast(outputPort.ParentNode, ILogicObjectInfo).OutPortQuantity <> 0 AndAlso _
                outputPort.GraphLinkCounter = 1 Then
                layerItem = Item(layerName)
                _totals.UnLinkedOutputPorts -= 1
                layerItem.UnLinkedOutputPorts -= 1
            End If
        End If
    End Sub

    ''' <summary>
    ''' A graphNode that is not a CommentBlock must implement ILogicObjectInfo, or DirectCast throws
    ''' InvalidCastException.
    ''' </summary>
    Public Sub AddNode(ByVal graphNode As Object, ByVal layerName As String)
        Dim layerItem As BeanCounterItem = Item(layerName)
        Dim unLinkedInputPorts As Integer
        Dim unLinkedOutputPorts As Integer
        If TypeOf graphNode Is LogicComponents.CommentBlock Then
            _totals.CommentBlocks += 1
            layerItem.CommentBlocks += 1
        Else
            _totals.LogicNodes += 1
            layerItem.LogicNodes += 1
            ' Every port of a new node starts as unlinked. For example, a node with two inputs and
            ' one output adds 2 and 1, and the AddLinkConnection overloads later subtract as links
            ' attach.
            unLinkedInputPorts = DirectCast(graphNode, ILogicObjectInfo).InPortQuantity
            _totals.UnLinkedInputPorts += unLinkedInputPorts
            layerItem.UnLinkedInputPorts += unLinkedInputPorts
            unLinkedOutputPorts = DirectCast(graphNode, ILogicObjectInfo).OutPortQuantity
            _totals.UnLinkedOutputPorts += unLinkedOutputPorts
            layerItem.UnLinkedOutputPorts += unLinkedOutputPorts
        End If
        ' Runs for comment blocks too, which the tracker records under the fixed name "Comment".
        NodeTrackerUpdate(graphNode, NodeUpdateType.Add)
    End Sub

    ''' <summary>
    ''' Derives the tracker name from the node's runtime type. The first matching branch wins, so
    ''' moving a general check such as LogicInOutsBase above a more specific one would change the
    ''' name given to a node that fits both.
    ''' </summary>
    Private Sub NodeTrackerUpdate(ByVal graphNode As Object, ByVal updateType As NodeUpdateType)
        Dim nodeName As String = String.Empty
        Dim isOffPage As Boolean = False
        Dim offPageKind As NodeTrackerCollection.OffPageType
        If TypeOf graphNode Is LogicInOuts.OffPageInput Then
            nodeName = DirectCast(graphNode, LogicInOuts.OffPageInput).PointName
            isOffPage = True
            offPageKind = NodeTrackerCollection.OffPageType.OffPageInput
        ElseIf TypeOf graphNode Is LogicInOuts.OffPageOutput Then
            ' An off-page output yields a name only on Remove. Adding one therefore leaves
            ' NodeTracker unchanged, while removing it calls RemoveOffPageNode.
            If updateType = NodeUpdateType.Remove Then
                nodeName = DirectCast(graphNode, LogicInOuts.OffPageOutput).PointName
                isOffPage = True
                offPageKind = NodeTrackerCollection.OffPageType.OffPageOutput
            End If
        ElseIf TypeOf graphNode Is IOutputConnectorInfo Then
            ' Connector and hardware output names get suffixes, e.g. point name "P1" becomes
            ' "P1-Connector" or "P1-Output", giving keys different from a plain "P1". A connector
            ' must also be a LogicInOutsBase for the cast to succeed.
            nodeName = String.Format("{0}-Connector", DirectCast(graphNode, LogicInOuts.LogicInOutsBase).PointName)
        ElseIf TypeOf graphNode Is LogicInOuts.HardwareOutput Then
            nodeName = String.Format("{0}-Output", DirectCast(graphNode, LogicInOuts.LogicInOutsBase).PointName)
        ElseIf TypeOf graphNode Is LogicComponents.CommentBlock Then
            nodeName = "Comment"
        ElseIf TypeOf graphNode Is LogicInOuts.LogicInOutsBase Then
            nodeName = DirectCast(graphNode, LogicInOuts.LogicInOutsBase).PointName
        ElseIf TypeOf graphNode Is ILogicComponent Then
            nodeName = DirectCast(graphNode, ILogicComponent).ComponentName
        ElseIf TypeOf graphNode Is LogicComponents.LogicBlocksBase Then
            Dim nodeToRemove As LogicComponents.LogicBlocksBase
            nodeToRemove = DirectCast(graphNode, LogicComponents.LogicBlocksBase)
            ' Blocks are keyed by element name and version, e.g. element "E" at version 2 gives
            ' "E:2".
            nodeName = String.Format("{0}:{1}", nodeToRemove.ElementName, nodeToRemove.Version)
        ElseIf TypeOf graphNode Is BaslerGoNode Then
            Dim nodeToRemove As BaslerGoNode
            Dim userMarker As BaslerMarkers.NodeMarker
            nodeToRemove = DirectCast(graphNode, BaslerGoNode)
            ' UserObject must be a NodeMarker, or DirectCast throws. A Nothing UserObject passes
            ' the cast and then fails when Name is read.
            userMarker = DirectCast(nodeToRemove.UserObject, BaslerMarkers.NodeMarker)
            nodeName = userMarker.Name
        End If

        ' An empty name, from an unmatched type or an off-page output being added, leaves
        ' NodeTracker untouched. offPageKind is read only when isOffPage was set together with it.
        If nodeName <> String.Empty Then
            If updateType = NodeUpdateType.Add Then
                If isOffPage Then
                    _nodeTracker.AddOffPageNode(nodeName, offPageKind)
                Else
                    _nodeTracker.AddNode(nodeName)
                End If
            Else
                If isOffPage Then
                    _nodeTracker.RemoveOffPageNode(nodeName, offPageKind)
                Else
                    _nodeTracker.RemoveNode(nodeName)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The link type must be the same at removal as at addition, or the visible and invisible
    ''' counts drift apart.
    ''' </summary>
    Public Sub RemoveLink(ByVal graphLink As GraphLink, ByVal layerName As String)
        Dim layerItem As BeanCounterItem = Item(layerName)
        If graphLink.LinkType = GraphLink.GraphLinkType.Invisible Then
            _totals.InvisibleGraphLinks -= 1
            layerItem.InvisibleGraphLinks -= 1
        Else
            _totals.GraphLinks -= 1
            layerItem.GraphLinks -= 1
        End If
    End Sub

    Public Sub RemoveLinkConnection(ByVal inputPort As BaslerGoObjects.InputPort, ByVal layerName As String)
        Dim layerItem As BeanCounterItem = Item(layerName)
        Dim mpgItem As MultiPortGateCollection.MultiPortGateItem
        ' Mirrors AddLinkConnection: only drops that leave fewer than two connections restore an
        ' unlinked input. For example, going from 3 to 2 adds nothing, while 2 to 1 and 1 to 0
        ' each add one.
        If inputPort.IsMultiPortGateInput Then
            mpgItem = _mpgInputConnections(inputPort.MultiPortGatePartID)
            mpgItem.InputPortConnections -= 1
            If _mpgInputConnections(inputPort.MultiPortGatePartID).InputPortConnections < 2 Then
                _totals.UnLinkedInputPorts += 1
                layerItem.UnLinkedInputPorts += 1
            End If
        Else
            _totals.UnLinkedInputPorts += 1
            layerItem.UnLinkedInputPorts += 1
        End If
    End Sub

    Public Sub RemoveLinkConnection(ByVal outputPort As BaslerGoObjects.OutputPort, _
        ByVal workingLink As GraphLink, _
        ByVal layerName As String)
        Dim layerItem As BeanCounterItem
        ' The counter falls first, and the port counts as unlinked again only when it reaches 0.
        ' Removing any link but the last therefore changes nothing.
        outputPort.GraphLinkCounter -= 1


        ' ( outputPort.ParentNode is ILogicObjectInfo ) means the output is from a LogicComponent NOT AIM-BLRs, OutputConnectors, etc
        If TypeOf outputPort.ParentNode Is ILogicObjectInfo Then
            ' ( DirectCast(outputPort.ParentNode, ILogicObjectInfo).OutPortQuantity )
            ' Logic Components' OutPortQuantity is always 1. This is also checking out the LOSC which can have
            ' OutPortQuantity = 0 and has NO associated Logic Link. This is for the LOSC which has 2 outputs.
            If DirectCast(outputPort.ParentNode, ILogicObjectInfo).OutPortQuantity <> 0 AndAlso _
                outputPort.GraphLinkCounter = 0 Then
                layerItem = Item(layerName)
                _totals.UnLinkedOutputPorts += 1
                layerItem.UnLinkedOutputPorts += 1
            End If

        End If
    End Sub

    ''' <summary>
    ''' Subtracts the port quantities the node reports at removal. These must equal what it reported
    ''' to AddNode for the tallies to return to their earlier values.
    ''' </summary>
    Public Sub RemoveNode(ByVal graphNode As Object, ByVal layerName As String)
        Dim layerItem As BeanCounterItem = Item(layerName)
        Dim unLinkedInputPorts As Integer
        Dim unLinkedOutputPorts As Integer
        If TypeOf graphNode Is LogicComponents.CommentBlock Then
            _totals.CommentBlocks -= 1
            layerItem.CommentBlocks -= 1
        Else
            _totals.LogicNodes -= 1
            layerItem.LogicNodes -= 1
            unLinkedInputPorts = DirectCast(graphNode, ILogicObjectInfo).InPortQuantity
            _totals.UnLinkedInputPorts -= unLinkedInputPorts
            layerItem.UnLinkedInputPorts -= unLinkedInputPorts
            unLinkedOutputPorts = DirectCast(graphNode, ILogicObjectInfo).OutPortQuantity
            _totals.UnLinkedOutputPorts -= unLinkedOutputPorts
            layerItem.UnLinkedOutputPorts -= unLinkedOutputPorts
        End If
        NodeTrackerUpdate(graphNode, NodeUpdateType.Remove)
    End Sub

#End Region

#Region "Shared Classes,    Structures,     and Enumerations."

    ''' <summary>
    ''' Plain counter record. All fields start at 0 and every setter accepts negative values, so
    ''' consistency depends on BeanCounter pairing its Add and Remove calls.
    ''' </summary>
    <Serializable()> _
    Public Class BeanCounterItem

#Region " Member Variables "

        Private _commentBlocks As Integer
        Private _graphLinks As Integer
        Private _invalidLogicObjects As Integer
        Private _invisibleGraphLinks As Integer
        Private _logicNodes As Integer
        Private _unLinkedInputPorts As Integer
        Private _unLinkedOutputPorts As Integer

#End Region

#Region " Property Definitions "

        Public Property CommentBlocks() As Integer
            Get
                Return _commentBlocks
            End Get
            Set(ByVal Value As Integer)
                _commentBlocks = Value
            End Set
        End Property

        Public Property GraphLinks() As Integer
            Get
                Return _graphLinks
            End Get
            Set(ByVal Value As Integer)
                _graphLinks = Value
            End Set
        End Property

        Public Property InvalidLogicObjects() As Integer
            Get
                Return _invalidLogicObjects
            End Get
            Set(ByVal Value As Integer)
                _invalidLogicObjects = Value
            End Set
        End Property

        Public Property InvisibleGraphLinks() As Integer
            Get
                Return _invisibleGraphLinks
            End Get
            Set(ByVal Value As Integer)
                _invisibleGraphLinks = Value
            End Set
        End Property

        Public Property LogicNodes() As Integer
            Get
                Return _logicNodes
            End Get
            Set(ByVal Value As Integer)
                _logicNodes = Value
            End Set
        End Property

        Public Property UnLinkedInputPorts() As Integer
            Get
                Return _unLinkedInputPorts
            End Get
            Set(ByVal Value As Integer)
                _unLinkedInputPorts = Value
            End Set
        End Property

        Public Property UnLinkedOutputPorts() As Integer
            Get
                Return _unLinkedOutputPorts
            End Get
            Set(ByVal Value As Integer)
                _unLinkedOutputPorts = Value
            End Set
        End Property

#End Region

    End Class

#End Region

End Class
