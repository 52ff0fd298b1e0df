Imports System.Text
Imports Basler.IXSATRO.LogicLibrary2.DiagramData

Namespace LogicCompiler2
    ''' <summary>
    ''' Toggle latch with Set, Reset and Toggle inputs and one output named after the node.
    ''' </summary>
    <Serializable()>
    Friend Class InternalToggleLatchNode
        Implements IPLCInternalNode

        Private _inputBufferNumber As Integer
        Private _inputs As List(Of String)
        Private _outputs As List(Of String)

        ''' <summary>
        ''' Creates a new instance of the <see cref="InternalToggleLatchNode" /> class.
        ''' </summary>
        ''' <param name="node">Node diagram data from which to create this internal node.</param>
        ''' <param name="inputBufferNumber">Input buffer number to use for this node.</param>
        Public Sub New(ByVal node As PathDiagramNode,
                       ByVal inputBufferNumber As Integer)
            _inputBufferNumber = inputBufferNumber
            _inputs = New List(Of String)
            _outputs = New List(Of String)
            ' There are three fixed slots: 0 is Set, 1 is Reset and 2 is Toggle. ProcessInput
            ' fills them by port name, so the written order does not depend on path order. An
            ' unconnected port keeps "Temp", which is still looked up in the tracker as a node
            ' name.
            _inputs.Add("Temp")
            _inputs.Add("Temp")
            _inputs.Add("Temp")
            _outputs.Add(node.NodeName)

            For Each path As PathDetails In node.InputPaths
                ProcessInput(path)
            Next path
        End Sub

#Region "IPLCInternalNode Interface"
        ''' <summary>
        ''' Input buffer number to use for this internal node.
        ''' </summary>
        ''' <value>Input buffer number to use for this internal node.</value>
        ''' <remarks>
        ''' Each level in the logic diagram has an input buffer of BPIs and
        ''' GOOSE server data that are used to write to the Logic Equation Input
        ''' array in the proper SEL code.  This array is the indexed list of 
        ''' BPIs and GOOSE server data used in calculations for logic equations
        ''' and operations.  This input buffer number is necessary to keep density
        ''' constraints for a particular level.
        ''' </remarks>
        Public ReadOnly Property InputBufferNumber As Integer Implements IPLCInternalNode.InputBufferNumber
            Get
                Return _inputBufferNumber
            End Get
        End Property

        ''' <summary>
        ''' Names of the inputs for this internal node.
        ''' </summary>
        ''' <value>List of inputs to this object.</value>
        Public ReadOnly Property Inputs As List(Of String) Implements IPLCInternalNode.Inputs
            Get
                Return _inputs
            End Get
        End Property

        ''' <summary>
        ''' Names of the outputs for this internal node.
        ''' </summary>
        ''' <value>List of outputs from this object.</value>
        Public ReadOnly Property Outputs As List(Of String) Implements IPLCInternalNode.Outputs
            Get
                Return _outputs
            End Get
        End Property

        ''' <summary>
        ''' Creates the latch object in the syntax for the logic compiler 2
        ''' code.
        ''' </summary>
        ''' <param name="inputIndexTracker">Index tracking object for inputs on a level.</param>
        ''' <param name="outputIndexTracker">Index tracking object for outputs on a level.</param>
        ''' <returns>
        ''' Logic Compiler 2 code representing this object.
        ''' </returns>
        Public Function ToPLCString(ByVal inputIndexTracker As LogicLevelIndexTracker,
                                    ByVal outputIndexTracker As LogicLevelIndexTracker) _
            As String Implements IPLCInternalNode.ToPLCString

            Dim plcString As New StringBuilder("TLA:")
            For Each inputNodeName As String In Me.Inputs
                plcString.AppendFormat("{0},",
                                       inputIndexTracker.GetNodeIndex(inputNodeName, _inputBufferNumber))
            Next
            ' Inputs always holds three entries, so this always removes a comma. Set 2, Reset 4,
            ' Toggle 6 and output 10 give "TLA:2,4,6:10:".
            plcString.Remove(plcString.Length - 1, 1)
            plcString.AppendFormat(":{0}:",
                                   outputIndexTracker.GetNodeIndex(Outputs(0), -1).ToString)

            Return plcString.ToString
        End Function

#End Region

        ''' <summary>
        ''' Processes the inputs to the toggle latch.
        ''' </summary>
        ''' <param name="path">Path from previous node to the toggle latch.</param>
        Private Sub ProcessInput(ByVal path As PathDetails)
            ' Paths into other port names are ignored. If two paths reach the same port, the last
            ' one wins.
            Select Case path.ToNode.PortMarker.Name
                Case "Reset"
                    _inputs(1) = path.FromNode.NodeName

                Case "Set"
                    _inputs(0) = path.FromNode.NodeName

                Case "Toggle"
                    _inputs(2) = path.FromNode.NodeName

            End Select
        End Sub
    End Class
End Namespace
