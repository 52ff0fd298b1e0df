' Turns a counter node of the path diagram into one PLC instruction string. The constructor takes
' the counter number from the node name and names the node itself as the single output. It fills
' three input slots, count-up, count-down and reset, from the input paths by the port each path
' ends on. ToPLCString later maps those names to indices through the two trackers.
Imports System.Text.RegularExpressions
Imports Basler.IXSATRO.LogicLibrary2.DiagramData

Namespace LogicCompiler2
<Serializable()> _
Friend Class InternalCounterNode : Implements IPLCInternalNode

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

    Private _counterNumber As String

    Public Sub New(ByVal node As PathDiagramNode, ByVal inputBufferNumber As Integer)
        _inputBufferNumber = inputBufferNumber

        ExtractCounterNumber(node.NodeName)

        _inputs = New List(Of String)

        _outputs = New List(Of String)

        ' A slot that no path reaches keeps "Temp", and ToPLCString looks up that name like any
        ' other.
        _inputs.Add("Temp") '// count-up input
        _inputs.Add("Temp") '// count-down input
        _inputs.Add("Temp") '// reset input

        _outputs.Add(node.NodeName)

        For Each path As PathDetails In node.InputPaths
            ProcessInput(path)
        Next
    End Sub

    Public Function ToPLCString(ByVal inputIndexTracker As LogicLevelIndexTracker, ByVal outputIndexTracker As LogicLevelIndexTracker) As String Implements IPLCInternalNode.ToPLCString
        Dim nodeString As Text.StringBuilder = New Text.StringBuilder("CNT:")

        For Each input As String In Inputs
            nodeString.AppendFormat("{0},", inputIndexTracker.GetNodeIndex(input, _inputBufferNumber))
        Next

        ' Drops the comma after the last input index.
        nodeString.Remove(nodeString.Length - 1, 1)
        ' The output is looked up with -1 as the buffer number. Inputs at 4, 7 and 2, output at 12
        ' and counter "3" give "CNT:4,7,2:12:3".
        nodeString.AppendFormat(":{0}:", outputIndexTracker.GetNodeIndex(Outputs(0), -1))
        nodeString.Append(_counterNumber)

        Return nodeString.ToString
    End Function

    Private Sub ExtractCounterNumber(ByVal nodeName As String)
        ' Takes the first run of digits, so "Counter12" gives "12" and "C1_2" gives "1".
        Dim counterMatch As Match = Regex.Match(nodeName, "\d+")
        _counterNumber = counterMatch.Value
    End Sub

    Private Sub ProcessInput(ByVal path As PathDetails)
        ' Paths to any other port are ignored; a second path to the same port replaces the first.
        Select Case path.ToNode.PortMarker.Name
            Case "CountUp"
                _inputs(0) = path.FromNode.NodeName
            Case "CountDown"
                _inputs(1) = path.FromNode.NodeName
            Case "Reset"
                _inputs(2) = path.FromNode.NodeName
        End Select
    End Sub

End Class
End Namespace
