Imports Basler.IXSATRO.LogicLibrary2.DiagramData
Imports Basler.Utilities

Namespace LogicCompiler2
    ''' <summary>
    ''' Abstraction for generating internal nodes.
    ''' </summary>
    Friend Class InternalNodeFactory

        ''' <summary>
        ''' Internal node type supported by this factory.
        ''' </summary>
        Private Enum InternalNodeType
            Counter
            LogicEdge
            LogicGate
            LogicLatch
            Timer
            ToggleLatch
            Unknown
        End Enum

        ''' <summary>
        ''' Checks the node name to see if it is a supported internal node.
        ''' </summary>
        ''' <param name="nodeName">Name of the node.</param>
        ''' <returns>True if the node name represents a supported internal node; otherwise false.</returns>
        Public Shared Function IsInternalNode(nodeName As String) As Boolean
            Dim internalNode As Boolean = False

            ' Keep these tests in the same order as GetNodeType, so that this returns True exactly
            ' when GetNodeType does not return Unknown. The first matching token wins, so a name
            ' that contains both "Counter" and "Timer" counts as a counter.
            If nodeName.Contains("Counter") Then
                internalNode = True

            ElseIf nodeName.Contains("Edge") Then
                internalNode = True

            ElseIf nodeName.Contains("Gate") Then
                internalNode = True

            ElseIf nodeName.Contains("PriorityLatch") Then
                internalNode = True

            ElseIf nodeName.Contains("Timer") Then
                internalNode = True

            ElseIf nodeName.Contains("Toggle") Then
                internalNode = True
            End If

            Return internalNode
        End Function

        ''' <summary>
        ''' Clones an <see cref="IPLCInternalNode" /> object.
        ''' </summary>
        ''' <param name="node">Source <see cref="IPLCInternalNode" /> object.</param>
        ''' <returns>
        ''' Copy of the source object; otherwise, returns Nothing.
        ''' </returns>
        Public Shared Function Clone(node As IPLCInternalNode) As IPLCInternalNode
            Dim clonedNode As IPLCInternalNode = Nothing

            ' A Nothing argument fails every TypeOf test, so it returns Nothing. The same happens
            ' for any type not listed here.
            If TypeOf node Is InternalCounterNode Then
                clonedNode = CloneUtils.Clone(Of InternalCounterNode)(node)

            ElseIf TypeOf node Is InternalLogicEdgeNode Then
                clonedNode = CloneUtils.Clone(Of InternalLogicEdgeNode)(node)

            ElseIf TypeOf node Is InternalLogicGateNode Then
                clonedNode = CloneUtils.Clone(Of InternalLogicGateNode)(node)

            ElseIf TypeOf node Is InternalLogicLatchNode Then
                clonedNode = CloneUtils.Clone(Of InternalLogicLatchNode)(node)

            ElseIf TypeOf node Is InternalTimerNode Then
                clonedNode = CloneUtils.Clone(Of InternalTimerNode)(node)

            ElseIf TypeOf node Is InternalToggleLatchNode Then
                clonedNode = CloneUtils.Clone(Of InternalToggleLatchNode)(node)

            End If

            Return clonedNode
        End Function

        ''' <summary>
        ''' Generates an internal node based upon diagram data provided.
        ''' </summary>
        ''' <param name="node">Node diagram data.</param>
        ''' <param name="inputBufferNumber">Input buffer number.</param>
        ''' <returns>Returns an initialized <see cref="IPLCInternalNode" /> object or Nothing if the node type is not supported by this class.</returns>
        Public Shared Function Generate(node As PathDiagramNode,
                                        inputBufferNumber As Integer) As IPLCInternalNode
            Dim nodeType As InternalNodeType = GetNodeType(node)
            Dim internalNode As IPLCInternalNode = Nothing

            Select Case nodeType
                Case InternalNodeType.Counter
                    internalNode = New InternalCounterNode(node, inputBufferNumber)

                Case InternalNodeType.LogicEdge
                    internalNode = New InternalLogicEdgeNode(node, inputBufferNumber)

                Case InternalNodeType.LogicGate
                    internalNode = New InternalLogicGateNode(node, inputBufferNumber)

                Case InternalNodeType.LogicLatch
                    internalNode = New InternalLogicLatchNode(node, inputBufferNumber)

                Case InternalNodeType.Timer
                    internalNode = New InternalTimerNode(node, inputBufferNumber)

                Case InternalNodeType.ToggleLatch
                    internalNode = New InternalToggleLatchNode(node, inputBufferNumber)

                ' Callers get Nothing for an unrecognised name. ProcessNodes stores that Nothing
                ' in its result dictionary without checking it.
                Case InternalNodeType.Unknown
                    internalNode = Nothing
            End Select


            Return internalNode
        End Function


        ''' <summary>
        ''' Attempts to determine the type of internal node based upon the logic of the node object name.
        ''' </summary>
        ''' <param name="node">Node object for which to determine type.</param>
        ''' <returns>Returns an <see cref="InternalNodeType" /> type of node <paramref name="node" /> represents.</returns>
        Private Shared Function GetNodeType(node As PathDiagramNode) As InternalNodeType
            Dim nodeType As InternalNodeType

            ' Only the name is inspected. The order of these tests decides which class handles a
            ' name that matches several tokens.
            If node.NodeName.Contains("Counter") Then
                nodeType = InternalNodeType.Counter

            ElseIf node.NodeName.Contains("Edge") Then
                nodeType = InternalNodeType.LogicEdge

            ElseIf node.NodeName.Contains("Gate") Then
                nodeType = InternalNodeType.LogicGate

            ElseIf node.NodeName.Contains("PriorityLatch") Then
                ' Names containing "PriorityLatch" map to InternalLogicLatchNode, and names
                ' containing "Toggle" map to InternalToggleLatchNode.
                nodeType = InternalNodeType.LogicLatch

            ElseIf node.NodeName.Contains("Timer") Then
                nodeType = InternalNodeType.Timer

            ElseIf node.NodeName.Contains("Toggle") Then
                nodeType = InternalNodeType.ToggleLatch

            Else
                nodeType = InternalNodeType.Unknown

            End If

            Return nodeType

        End Function
    End Class
End Namespace
