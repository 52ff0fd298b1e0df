' Turns a latch node into one PLC instruction: "RPL:" or "SPL:" by latch type, the indices of its
' two inputs separated by a comma, then the output index. The constructor reads the type from the
' node name and names the node as the output. It fills slot 0 from the path ending on the "Set"
' port and slot 1 from the path ending on the "Reset" port.
Imports Basler.IXSATRO.LogicLibrary2.DiagramData

Namespace LogicCompiler2
<Serializable()> _
Friend Class InternalLogicLatchNode : Implements IPLCInternalNode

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

    Private Enum LogicLatchType
        Reset
        [Set]
    End Enum

    Private _logicLatchType As LogicLatchType

    Public Sub New(ByVal node As PathDiagramNode, ByVal inputBufferNumber As Integer)
        _inputBufferNumber = inputBufferNumber

        GetLogicLatchType(node.NodeName)

        _inputs = New List(Of String)

        _outputs = New List(Of String)

        ' Unconnected slots keep "Temp", which ToPLCString then looks up like any node name.
        _inputs.Add("Temp") '// set or reset input
        _inputs.Add("Temp") '// alternate set or reset input

        _outputs.Add(node.NodeName)

        For Each path As PathDetails In node.InputPaths
            ProcessInput(path)
        Next
    End Sub

    Public Function ToPLCString(ByVal inputIndexTracker As LogicLevelIndexTracker, ByVal outputIndexTracker As LogicLevelIndexTracker) As String Implements IPLCInternalNode.ToPLCString
        Dim nodeString As Text.StringBuilder = New Text.StringBuilder(If(_logicLatchType = LogicLatchType.Reset, "RPL:", "SPL:"))

        For Each input As String In Inputs
            nodeString.AppendFormat("{0},", inputIndexTracker.GetNodeIndex(input, _inputBufferNumber))
        Next

        ' Removes the comma after the second input index. On a set latch, a set source at 3, reset
        ' source at 8 and output at 11 give "SPL:3,8:11:".
        nodeString.Remove(nodeString.Length - 1, 1)
        nodeString.AppendFormat(":{0}:", outputIndexTracker.GetNodeIndex(Outputs(0), -1))

        Return nodeString.ToString
    End Function

    Private Sub GetLogicLatchType(ByVal nodeName As String)
        ' The test is case-sensitive and checks "Reset" first, so a name containing both words
        ' makes a reset latch; a name with neither keeps the default, Reset.
        If nodeName.Contains("Reset") Then
            _logicLatchType = LogicLatchType.Reset
        ElseIf nodeName.Contains("Set") Then
            _logicLatchType = LogicLatchType.Set
        End If
    End Sub

    Private Sub ProcessInput(ByVal path As PathDetails)
        ' Paths to other ports are ignored; a later path to the same port overwrites the earlier
        ' one.
        Select Case path.ToNode.PortMarker.Name
            Case "Reset"
                _inputs(1) = path.FromNode.NodeName
            Case "Set"
                _inputs(0) = path.FromNode.NodeName
        End Select
    End Sub

End Class
End Namespace
