' Turns an edge-detect node into one PLC instruction: "FEP:" for a falling edge or "REP:" for a
' rising one, then the input index and the output index, each followed by a colon. The constructor
' takes the edge type from the node name, the source of the first input path as the only input and
' the node itself as the output.
Imports Basler.IXSATRO.LogicLibrary2.DiagramData

Namespace LogicCompiler2
<Serializable()> _
Friend Class InternalLogicEdgeNode : Implements IPLCInternalNode

    Public ReadOnly Property InputBufferNumber() As Integer Implements IPLCInternalNode.InputBufferNumber
        Get
            Return _inputBufferNumber
        End Get
    End Property
    Private _inputBufferNumber As Integer

    Public ReadOnly Property Inputs() As System.Collections.Generic.List(Of String) Implements IPLCInternalNode.Inputs
        Get
            Return _inputs
        End Get
    End Property
    Private _inputs As List(Of String)

    Public ReadOnly Property Outputs() As System.Collections.Generic.List(Of String) Implements IPLCInternalNode.Outputs
        Get
            Return _outputs
        End Get
    End Property
    Private _outputs As List(Of String)

    Private Enum LogicEdgeType
        Falling
        Rising
    End Enum

    Private _logicEdgeType As LogicEdgeType

    Public Sub New(ByVal node As PathDiagramNode, ByVal inputBufferNumber As Integer)
        _inputBufferNumber = inputBufferNumber

        GetLogicEdgeType(node.NodeName)

        _inputs = New List(Of String)

        _outputs = New List(Of String)

        '// rising/falling edge inputs
        _inputs.Add(node.InputPaths(0).FromNode.NodeName)

        _outputs.Add(node.NodeName)

    End Sub

    Public Function ToPLCString(ByVal inputIndexTracker As LogicLevelIndexTracker, ByVal outputIndexTracker As LogicLevelIndexTracker) As String Implements IPLCInternalNode.ToPLCString
        Dim nodeString As Text.StringBuilder = New Text.StringBuilder(If(_logicEdgeType = LogicEdgeType.Falling, "FEP:", "REP:"))

        nodeString.AppendFormat("{0}:", inputIndexTracker.GetNodeIndex(Inputs(0), _inputBufferNumber))
        ' A rising edge with its input at index 5 and output at 9 gives "REP:5:9:".
        nodeString.AppendFormat("{0}:", outputIndexTracker.GetNodeIndex(Outputs(0), -1))

        Return nodeString.ToString
    End Function

    Private Sub GetLogicEdgeType(ByVal nodeName As String)
        ' "Falling" is tested first. A name with neither word leaves the enum default, Falling, so
        ' it compiles as "FEP:".
        If nodeName.Contains("Falling") Then
            _logicEdgeType = LogicEdgeType.Falling
        ElseIf nodeName.Contains("Rising") Then
            _logicEdgeType = LogicEdgeType.Rising
        End If
    End Sub

End Class
End Namespace
