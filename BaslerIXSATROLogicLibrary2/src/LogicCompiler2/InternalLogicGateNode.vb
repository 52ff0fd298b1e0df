Imports System.Text
Imports Basler.IXSATRO.LogicLibrary2.DiagramData

Namespace LogicCompiler2

    ''' <summary>
    ''' This class represents internal representation of a logic gate.
    ''' </summary>
    <Serializable()>
    Friend Class InternalLogicGateNode
        Implements IPLCInternalNode

        Private _logicGateType As LogicGateType
        Private _inputBufferNumber As Integer
        Private _inputs As List(Of String)
        Private _outputs As List(Of String)

        ''' <summary>
        ''' Creates a new instance of the <see cref="InternalLogicGateNode" /> class.
        ''' </summary>
        ''' <param name="node">Node diagram data from which to create this internal node.</param>
        ''' <param name="inputBufferNumber">Input buffer number to use for this node.</param>
        Public Sub New(node As PathDiagramNode, inputBufferNumber As Integer)
            _inputBufferNumber = inputBufferNumber

            ' The gate type comes only from tokens in the node name, not from the inputs.
            Me.GetLogicGateType(node.NodeName)

            _inputs = New List(Of String)
            _outputs = New List(Of String)

            For Each path As PathDetails In node.InputPaths
                ' One entry is added per incoming path, in path order, so a node that feeds the
                ' gate twice is listed twice.
                Me.Inputs.Add(path.FromNode.NodeName)
            Next path

            _outputs.Add(node.NodeName)
        End Sub

        ''' <summary>
        ''' Indicates type of logic gate used by this internal node.
        ''' </summary>
        Private Enum LogicGateType
            ANDGate
            ORGate
            XORGate
            NANDGate
            NORGate
            XNORGate
            NOTGate
        End Enum

#Region "IInternalPLCNode Interface"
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
        ''' Creates the internal node string representation from this object.
        ''' </summary>
        ''' <param name="inputIndexTracker">Index tracking object for inputs on a level.</param>
        ''' <param name="outputIndexTracker">Index tracking object for outputs on a level.</param>
        ''' <returns>String that the Logic Equation Input array translator can use to create 
        ''' code for the logic gate.</returns>
        Public Function ToPLCString(ByVal inputIndexTracker As LogicLevelIndexTracker,
                                    ByVal outputIndexTracker As LogicLevelIndexTracker) _
            As String Implements IPLCInternalNode.ToPLCString

            Dim plcString As New StringBuilder(String.Format("{0}:", _
                                                             GetGateTypePLCString))
            For Each inputNodeName As String In Me.Inputs
                plcString.AppendFormat("{0},", _
                                       inputIndexTracker.GetNodeIndex(inputNodeName, _inputBufferNumber))
            Next
            ' Drops the comma after the last input. With no inputs it drops the colon after the
            ' type code instead. If the tracker gives indexes 3 and 7 for the inputs and 12 for
            ' the output, an AND gate gives "AND:3,7:12:".
            plcString.Remove(plcString.Length - 1, 1)
            ' Only Outputs(0) is written. The constructor adds exactly one output, which is the
            ' gate's own name.
            plcString.AppendFormat(":{0}:", outputIndexTracker.GetNodeIndex(Me.Outputs(0), -1))

            Return plcString.ToString
        End Function

#End Region

        ''' <summary>
        ''' Converts logic gate type to a string the translator can use to create code.
        ''' </summary>
        ''' <returns>String used by translator.</returns>
        Private Function GetGateTypePLCString() As String
            Dim gateTypeString As String = String.Empty

            ' Every enum member has a case, so the result is never left empty. Each code is three
            ' characters.
            Select Case _logicGateType
                Case LogicGateType.ANDGate
                    gateTypeString = "AND"

                Case LogicGateType.ORGate
                    gateTypeString = "ORG"

                Case LogicGateType.XORGate
                    gateTypeString = "XOR"

                Case LogicGateType.NANDGate
                    gateTypeString = "1NA"

                Case LogicGateType.NORGate
                    gateTypeString = "2NO"

                Case LogicGateType.XNORGate
                    gateTypeString = "3XN"

                Case LogicGateType.NOTGate
                    gateTypeString = "NOT"
            End Select

            Return gateTypeString
        End Function

        ''' <summary>
        ''' Determines the logic gate type based upon the node name.
        ''' </summary>
        ''' <param name="nodeName">Name of the node to be searched.</param>
        Private Sub GetLogicGateType(ByVal nodeName As String)
            ' Order matters because the names nest: "XNOR" contains "NOR" and "XOR", both contain
            ' "OR", and "NAND" contains "AND". Test a longer name before any name it contains. A
            ' name with none of these leaves the type at ANDGate, the enum default.
            If nodeName.Contains("XNOR") Then
                _logicGateType = LogicGateType.XNORGate
            ElseIf nodeName.Contains("NOR") Then
                _logicGateType = LogicGateType.NORGate
            ElseIf nodeName.Contains("XOR") Then
                _logicGateType = LogicGateType.XORGate
            ElseIf nodeName.Contains("OR") Then
                _logicGateType = LogicGateType.ORGate
            ElseIf nodeName.Contains("NAND") Then
                _logicGateType = LogicGateType.NANDGate
            ElseIf nodeName.Contains("AND") Then
                _logicGateType = LogicGateType.ANDGate
            ElseIf nodeName.Contains("NOT") Then
                _logicGateType = LogicGateType.NOTGate
            End If
        End Sub
    End Class

End Namespace
