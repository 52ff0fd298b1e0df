' Keeps running tallies of diagram contents (comment blocks, visible and invisible links, logic
' nodes, unlinked ports and invalid objects), both per non-links layer and as a grand total. The
' tallies are adjusted step by step as items are added or removed rather than recounted. Each
' Add/Remove method changes the layer's BeanCounterItem and _totals by the same amount, so the
' totals match the sum of the layers only while callers pair every Add with its Remove. Added and
' removed nodes also feed a by-name tracker (LogicNodes) and a registry of multi-port gates. The
' name tracker's counts are checked against counter, timer and latch limits.
Option Explicit On 
Option Strict On

Imports Basler.IXSATRO.LogicLibrary2.BaslerGoObjects
Imports Basler.IXSATRO.LogicLibrary2.BaslerMarkers
Imports Basler.IXSATRO.LogicLibrary2.LogicComponents
Imports Basler.IXSATRO.LogicLibrary2.LogicInOuts

Imports Basler.TracerX
Imports System.Text

Namespace DiagramData

    <Serializable()> _
    Friend Class BeanCounter

#Region "Class Level Constants - Members - Properties"
        <NonSerialized()>
        Private ReadOnly log As Logger = Logger.GetLogger("Basler.IXSATRO.LogicLibrary2.DiagramData.BeanCounter")

        ''' <summary>
        ''' Keyed by layer name and filled only in the constructor, with one item per non-links
        ''' layer. Later lookups for any other name fail in the indexer.
        ''' </summary>
        Private ReadOnly _beanCounter As New Dictionary(Of String, BeanCounterItem)

#Region "Properties"
        Private _multiPortGates As MultiPortGates

        Private _logicCounterTimerTracker As LogicCounterTimerTracker

        Private _logicNodes As LogicNodes

        Private _PartialCompileError As Boolean

#End Region

#Region "Variable Readers"

        ''' <summary>
        ''' Throws a plain Exception for an unknown layer. In methods that fetch the layer item on
        ''' their first line, a bad name therefore aborts before any tally changes.
        ''' </summary>
        Default Public ReadOnly Property Item(key As String) As BeanCounterItem
            Get
                Dim b As BeanCounterItem

                If _beanCounter.ContainsKey(key) Then
                    b = _beanCounter(key)
                Else
                    Throw New Exception(String.Format("Key '{0}' does not exist.", key))
                End If

                Return b
            End Get
        End Property

        Public ReadOnly Property MultiPortGates As MultiPortGates
            Get
                Return _multiPortGates
            End Get
        End Property

        Public ReadOnly Property LogicCounterTimerTracker As LogicCounterTimerTracker
            Get
                Return _logicCounterTimerTracker
            End Get
        End Property

        Public ReadOnly Property LogicNodes As LogicNodes
            Get
                Return _logicNodes
            End Get
        End Property

        Public Property PartialCompileError As Boolean
            Get
                Return _PartialCompileError
            End Get
            Set(value As Boolean)
                _PartialCompileError = value
            End Set
        End Property

        ''' <summary>
        ''' Running sums across all layers, changed alongside each per-layer item.
        ''' </summary>
        Public ReadOnly Property Totals As BeanCounterItem
            Get
                Return _totals
            End Get
        End Property

#End Region


#End Region

#Region "Class Level Enums"

        Private Enum NodeUpdateType

            [Add] = 0

            [Remove] = 1

        End Enum


#End Region

#Region "Class"

        ''' <summary>
        ''' Plain counters. UnLinkedInputPorts and UnLinkedOutputPorts rise by a node's port
        ''' quantities when it is added and fall as ports gain their first connections.
        ''' </summary>
        <Serializable()> _
        Public Class BeanCounterItem
#Region "Properties"

            Public Property CommentBlocks As Integer
            Public Property GraphLinks As Integer
            Public Property InvalidLogicObjects As Integer
            Public Property InvisibleGraphLinks As Integer
            Public Property LogicNodes As Integer
            Public Property UnLinkedInputPorts As Integer
            Public Property UnLinkedOutputPorts As Integer
            Public Property InvalidInternalLogicNodes As Integer

#End Region


        End Class

        Private _totals As BeanCounterItem

#End Region

#Region "Properties"


        ''' <summary>
        ''' Counter and timer limits come from the device's LogicConstraints. Layers flagged
        ''' IsLinksLayer get no item, and a repeated layer name would make Dictionary.Add throw.
        ''' </summary>
        Public Sub New(diagramController As LogicDiagramController)
            _logicCounterTimerTracker = New LogicCounterTimerTracker(diagramController.DeviceData.LogicConstraints)
            _multiPortGates = New MultiPortGates

            _logicNodes = New LogicNodes

            _totals = New BeanCounterItem

            For Each l As LayerMarker In diagramController.LogicLayers.Layers
                If Not l.IsLinksLayer Then
                    Dim b As New BeanCounterItem

                    _beanCounter.Add(l.Name, b)
                End If
            Next
        End Sub


#End Region

#Region "Add-Remove"

        ''' <summary>
        ''' Invalid-object counts are only moved by these explicit calls; adding or removing a node
        ''' never touches them.
        ''' </summary>
        Public Sub AddInvalidLogicObject(layerName As String)
            Dim b As BeanCounterItem = Me(layerName)

            _totals.InvalidLogicObjects += 1

            b.InvalidLogicObjects += 1
        End Sub

        Public Sub RemoveInvalidLogicObject(layerName As String)
            Dim b As BeanCounterItem = Me(layerName)

            _totals.InvalidLogicObjects -= 1

            b.InvalidLogicObjects -= 1
        End Sub

        Public Sub AddInvalidInternalLogicNode(layerName As String)
            Dim b As BeanCounterItem = Me(layerName)

            _totals.InvalidInternalLogicNodes += 1

            b.InvalidInternalLogicNodes += 1
        End Sub

        Public Sub RemoveInvalidInternalLogicNode(layerName As String)
            Dim b As BeanCounterItem = Me(layerName)

            _totals.InvalidInternalLogicNodes -= 1

            b.InvalidInternalLogicNodes -= 1
        End Sub

        Public Sub AddLink(graphlink As GraphLink, layerName As String)
            Dim b As BeanCounterItem = Me(layerName)

            ' Invisible links are counted apart, so GraphLinks holds visible links only.
            If graphlink.LinkType = BaslerGoObjects.GraphLink.GraphLinkType.Invisible Then
                _totals.InvisibleGraphLinks += 1

                b.InvisibleGraphLinks += 1
            Else
                _totals.GraphLinks += 1

                b.GraphLinks += 1
            End If

        End Sub

        ''' <summary>
        ''' Connecting an input port lowers the unlinked-input count, except for multi-port gate
        ''' inputs past the second connection.
        ''' </summary>
        Public Sub AddLinkConnection(inputPort As InputPort, layerName As String)

            Dim b As BeanCounterItem = Me(layerName)

            If inputPort.IsMultiPortGateInput Then

                ' Connections are counted per gate part ID. Only the first two connections lower
                ' the unlinked count: after increments the counts are 1 and 2 (below 3) and both
                ' decrement, while a third connection makes 3 and changes nothing.
                _multiPortGates(inputPort.MultiPortGatePartID).InputPortConnections += 1

                If _multiPortGates(inputPort.MultiPortGatePartID).InputPortConnections < 3 Then
                    _totals.UnLinkedInputPorts -= 1

                    b.UnLinkedInputPorts -= 1
                End If
            Else
                _totals.UnLinkedInputPorts -= 1

                b.UnLinkedInputPorts -= 1
            End If
        End Sub

        Public Sub AddLinkConnection(outputPort As OutputPort, layerName As String)

            ' GraphLinkCounter counts links leaving this port. Only the first link (0 to 1) marks
            ' the port as linked, so a port fanning out to several inputs still counts as one
            ' linked port.
            outputPort.GraphLinkCounter += 1

            If TypeOf outputPort.ParentNode Is ILogicObjectInfo Then

                ' Nodes with no output ports added nothing to UnLinkedOutputPorts in AddNode, so
                ' they are skipped here too.
                If CType(outputPort.ParentNode, ILogicObjectInfo).OutPortQuantity <> 0 Then
                    If outputPort.GraphLinkCounter = 1 Then
                        Dim b As BeanCounterItem = Me(layerName)

                        _totals.UnLinkedOutputPorts -= 1

                        b.UnLinkedOutputPorts -= 1
                    End If
                End If
            End If

        End Sub

        ''' <summary>
        ''' graphNode must be a CommentBlock or implement ILogicObjectInfo; anything else makes the
        ''' CType calls throw InvalidCastException.
        ''' </summary>
        Public Sub AddNode(graphNode As Object, layerName As String)

            Dim b As BeanCounterItem = Me(layerName)

            If TypeOf graphNode Is CommentBlock Then
                _totals.CommentBlocks += 1

                b.CommentBlocks += 1
            Else
                _totals.LogicNodes += 1

                b.LogicNodes += 1

                Dim inPortQty As Integer = CType(graphNode, ILogicObjectInfo).InPortQuantity
                _totals.UnLinkedInputPorts += inPortQty

                b.UnLinkedInputPorts += inPortQty

                Dim outPortQty As Integer = CType(graphNode, ILogicObjectInfo).OutPortQuantity

                _totals.UnLinkedOutputPorts += outPortQty

                b.UnLinkedOutputPorts += outPortQty

                If TypeOf graphNode Is LogicGate Then
                    Dim gate As LogicGate = CType(graphNode, LogicGate)

                    ' An existing entry, such as one left by RemoveNode with IsInDiagram False, is
                    ' refreshed rather than added again, so it keeps its InputPortConnections
                    ' count.
                    If _multiPortGates.Contains(gate.GateID) Then
                        _multiPortGates(gate.GateID).InputPorts = gate.InputPorts.Count
                        _multiPortGates(gate.GateID).IsInDiagram = True
                        _multiPortGates(gate.GateID).LayerName = layerName
                    Else
                        _multiPortGates.Add(gate.GateID, gate.InputPorts.Count, layerName)
                    End If
                End If

                ' Internal logic nodes start as invalid, with their border updated to match.
                ' RemoveNode only subtracts nodes that are still invalid, so a node that becomes
                ' valid must already have been taken off this count through
                ' RemoveInvalidInternalLogicNode.
                If TypeOf graphNode Is IInternalLogicNode Then

                    CType(graphNode, IInternalLogicNode).UpdateBorderColor(False)

                    _totals.InvalidInternalLogicNodes += 1

                    b.InvalidInternalLogicNodes += 1
                End If

            End If

            NodeTrackerUpdate(graphNode, NodeUpdateType.Add)

        End Sub

        ''' <summary>
        ''' Applies the same three tests as LogicComponentErrorMessage, and the two must be kept in
        ''' step. Counters are the tracker's entries under the name "Counter", and the latch limit
        ''' is passed in rather than taken from the constraints.
        ''' </summary>
        Public Function LogicComponentErrorCheck(logicLatchCountAllowed As Integer) As Boolean

            Dim hasError As Boolean = False

            If _logicNodes.GetNodeCount("Counter") > _logicCounterTimerTracker.TotalCountersAvailable Then
                hasError = True
            End If

            If _logicNodes.GetLogicTimerCount() > _logicCounterTimerTracker.TotalTimersAvailable Then
                hasError = True
            End If

            If _logicNodes.GetLogicLatchCount() > logicLatchCountAllowed Then
                hasError = True
            End If

            Return hasError

        End Function

        ''' <summary>
        ''' Each exceeded limit adds one localized message, separated from the previous one by a
        ''' blank line (two CrLf). When no limit is exceeded the result is empty.
        ''' </summary>
        Public Function LogicComponentErrorMessage(logicLatchCountAllowed As Integer) As String

            Dim builder As New StringBuilder

            If _logicNodes.GetNodeCount("Counter") > _logicCounterTimerTracker.TotalCountersAvailable Then
                builder.Append(String.Format(MLString.ml_string(260, "Error - The logic diagram contains {0} Logic Counters and only {1} are allowed."), _logicNodes.GetNodeCount("Counter"), _logicCounterTimerTracker.TotalCountersAvailable))
            End If

            If _logicNodes.GetLogicTimerCount() > _logicCounterTimerTracker.TotalTimersAvailable Then
                If builder.Length > 0 Then
                    builder.Append(vbCrLf)
                    builder.Append(vbCrLf)
                End If
                builder.Append(String.Format(MLString.ml_string(261, "Error - The logic diagram contains {0} Logic Timers and only {1} are allowed."), _logicNodes.GetLogicTimerCount(), _logicCounterTimerTracker.TotalTimersAvailable))
            End If

            If _logicNodes.GetLogicLatchCount() > logicLatchCountAllowed Then
                If builder.Length > 0 Then
                    builder.Append(vbCrLf)
                    builder.Append(vbCrLf)
                End If
                builder.Append(String.Format(MLString.ml_string(262, "Error - The logic diagram contains {0} Logic Priority Latches and only {1} are allowed."), _logicNodes.GetLogicLatchCount(), logicLatchCountAllowed))
            End If

            Return builder.ToString

        End Function

        ''' <summary>
        ''' The type tests run in order and the first match wins. For example, an OffPageInput is
        ''' tracked as off-page by its point name even if a later branch would also match it.
        ''' </summary>
        Private Sub NodeTrackerUpdate(graphNode As Object, updateType As NodeUpdateType)

            Dim name As String = String.Empty

            Dim isOffPage As Boolean = False
            Dim offPageType As LogicNodes.OffPageType

            If TypeOf graphNode Is OffPageInput Then
                name = CType(graphNode, OffPageInput).PointName
                isOffPage = True
                offPageType = LogicNodes.OffPageType.OffPageInput
            ElseIf TypeOf graphNode Is OffPageOutput Then
                ' An OffPageOutput is passed to the tracker only on removal. On add its name stays
                ' empty, so the tracker is skipped.
                If updateType = NodeUpdateType.Remove Then
                    name = CType(graphNode, OffPageOutput).PointName
                    isOffPage = True
                    offPageType = LogicNodes.OffPageType.OffPageOutput
                End If
            ElseIf TypeOf graphNode Is IOutputConnectorInfo Then
                ' The suffixes keep connector and hardware-output names apart from plain
                ' input/output point names that share the same PointName.
                name = String.Format("{0}-Connector", CType(graphNode, LogicInOutsBase).PointName)
            ElseIf TypeOf graphNode Is HardwareOutput Then
                name = String.Format("{0}-Output", CType(graphNode, LogicInOutsBase).PointName)
            ElseIf TypeOf graphNode Is CommentBlock Then
                name = "Comment"
            ElseIf TypeOf graphNode Is LogicInOutsBase Then
                name = CType(graphNode, LogicInOutsBase).PointName
            ElseIf TypeOf graphNode Is ILogicComponent Then
                name = CType(graphNode, ILogicComponent).ComponentName
            ElseIf TypeOf graphNode Is LogicBlocksBase Then
                Dim block As LogicBlocksBase = CType(graphNode, LogicBlocksBase)
                ' The block is tracked by element name and version, so ElementName "A" with
                ' Version 2 becomes "A:2".
                name = String.Format("{0}:{1}", block.ElementName, block.Version)
            ElseIf TypeOf graphNode Is BaslerGoNode Then
                Dim Marker As NodeMarker = CType(CType(graphNode, BaslerGoNode).UserObject, NodeMarker)
                name = Marker.Name
            End If

            ' Types that match no branch leave the name empty and are not tracked at all.
            If name <> String.Empty Then
                If updateType = NodeUpdateType.Add Then
                    If isOffPage Then
                        _logicNodes.AddOffPageNode(name, offPageType)
                    Else
                        _logicNodes.AddNode(name)
                    End If
                Else
                    If isOffPage Then
                        _logicNodes.RemoveOffPageNode(name, offPageType)
                    Else
                        _logicNodes.RemoveNode(name)
                    End If
                End If
            End If
        End Sub

        ''' <summary>
        ''' Mirrors AddLink and must receive a link of the same type, so the visible and invisible
        ''' tallies stay balanced.
        ''' </summary>
        Public Sub RemoveLink(graphLink As GraphLink, layerName As String)
            Dim b As BeanCounterItem = Me(layerName)

            If graphLink.LinkType = BaslerGoObjects.GraphLink.GraphLinkType.Invisible Then

                _totals.InvisibleGraphLinks -= 1

                b.InvisibleGraphLinks -= 1
            Else
                _totals.GraphLinks -= 1

                b.GraphLinks -= 1
            End If
        End Sub

        Public Sub RemoveLinkConnection(inputPort As InputPort, layerName As String)
            Dim b As BeanCounterItem = Me(layerName)

            ' Reverses the add thresholds. From 3 connections, removing one gives 2 (not below 2)
            ' and nothing changes. From 2 the count drops to 1, and from 1 to 0, and each of those
            ' raises the unlinked count by 1.
            If inputPort.IsMultiPortGateInput Then


                _multiPortGates(inputPort.MultiPortGatePartID).InputPortConnections -= 1

                If _multiPortGates(inputPort.MultiPortGatePartID).InputPortConnections < 2 Then
                    _totals.UnLinkedInputPorts += 1

                    b.UnLinkedInputPorts += 1
                End If
            Else

                _totals.UnLinkedInputPorts += 1

                b.UnLinkedInputPorts += 1
            End If
        End Sub

        Public Sub RemoveLinkConnection(outputPort As OutputPort, workingLink As GraphLink, layerName As String)

            ' Only the last link leaving (1 to 0) marks the port as unlinked again, matching the
            ' first-link rule in AddLinkConnection.
            outputPort.GraphLinkCounter -= 1

            If TypeOf outputPort.ParentNode Is ILogicObjectInfo Then

                If CType(outputPort.ParentNode, ILogicObjectInfo).OutPortQuantity <> 0 Then
                    If outputPort.GraphLinkCounter = 0 Then

                        Dim b As BeanCounterItem = Me(layerName)

                        _totals.UnLinkedOutputPorts += 1

                        b.UnLinkedOutputPorts += 1
                    End If
                End If
            End If
        End Sub

        ''' <summary>
        ''' Reverses AddNode's tallies and must be given the same layer name that was used on add.
        ''' </summary>
        Public Sub RemoveNode(graphNode As Object, layerName As String)

            Dim b As BeanCounterItem = Me(layerName)

            If TypeOf graphNode Is CommentBlock Then
                _totals.CommentBlocks -= 1

                b.CommentBlocks -= 1
            Else
                _totals.LogicNodes -= 1

                b.LogicNodes -= 1

                Dim inPortQty As Integer = CType(graphNode, ILogicObjectInfo).InPortQuantity
                _totals.UnLinkedInputPorts -= inPortQty

                b.UnLinkedInputPorts -= inPortQty

                Dim outPortQty As Integer = CType(graphNode, ILogicObjectInfo).OutPortQuantity
                _totals.UnLinkedOutputPorts -= outPortQty

                b.UnLinkedOutputPorts -= outPortQty

                If TypeOf graphNode Is LogicGate Then

                    Dim gate As LogicGate = CType(graphNode, LogicGate)

                    ' The gate entry is kept but zeroed and marked absent, so re-adding a gate
                    ' with the same GateID reuses it.
                    _multiPortGates(gate.GateID).InputPorts = 0
                    _multiPortGates(gate.GateID).IsInDiagram = False

                End If

                If TypeOf graphNode Is IInternalLogicNode Then

                    If Not CType(graphNode, IInternalLogicNode).ValidInternalLogicNode Then
                        _totals.InvalidInternalLogicNodes -= 1
                        b.InvalidInternalLogicNodes -= 1
                    End If

                End If

            End If

            NodeTrackerUpdate(graphNode, NodeUpdateType.Remove)

        End Sub

#End Region

    End Class

End Namespace
