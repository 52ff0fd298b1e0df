Imports System.Text
Imports System.Text.RegularExpressions
Imports Basler.IXSATRO.LogicLibrary2.DiagramData

Namespace LogicCompiler2
    ''' <summary>
    ''' Represents the timer as the translator needs it.
    ''' </summary>
    <Serializable()>
    Friend Class InternalTimerNode
        Implements IPLCInternalNode

        Private _timerNumber As String
        Private _timerType As TimerType
        Private _inputBufferNumber As Integer
        Private _inputs As List(Of String)
        Private _outputs As List(Of String)

        ''' <summary>
        ''' Creates a new instance of the <see cref="InternalTimerNode" /> class.
        ''' </summary>
        ''' <param name="node">Node diagram data from which to create this internal node.</param>
        ''' <param name="inputBufferNumber">Input buffer number to use for this node.</param>
        Public Sub New(ByVal node As PathDiagramNode,
                       ByVal inputBufferNumber As Integer)
            _inputBufferNumber = inputBufferNumber
            GetTimerType(node.NodeName)
            ExtractTimerNumber(node.NodeName)
            _inputs = New List(Of String)
            _outputs = New List(Of String)
            ' Only the first input path is read. A timer needs at least one input path, and any
            ' further paths are ignored.
            _inputs.Add(node.InputPaths(0).FromNode.NodeName)
            _outputs.Add(node.NodeName)
        End Sub

        ''' <summary>
        ''' Type of timer this class represents.
        ''' </summary>
        Private Enum TimerType
            Dropout
            Pickup
        End Enum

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
        ''' Creates the timer object in the syntax for the logic compiler 2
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

            Dim plcString As New StringBuilder
            ' Any type other than Dropout is written as a pickup timer.
            If (_timerType = TimerType.Dropout) Then
                plcString.Append("DOT:")
            Else
                plcString.Append("PUT:")
            End If

            plcString.AppendFormat("{0}:",
                                   inputIndexTracker.GetNodeIndex(Inputs(0), _inputBufferNumber))
            plcString.AppendFormat("{0}:",
                                   outputIndexTracker.GetNodeIndex(Outputs(0), -1))
            ' Unlike the gate string, the timer number follows the last colon. Input index 5,
            ' output index 9 and timer number 2 give "PUT:5:9:2".
            plcString.Append(_timerNumber)

            Return plcString.ToString
        End Function
        Private Sub ExtractTimerNumber(ByVal nodeName As String)
            ' This takes the first run of digits in the name, so a name with digits "4" and then
            ' "10" gives "4". A name with no digits gives an empty timer number.
            Dim matchResult As Match = Regex.Match(nodeName,
                                                   "\d+")
            _timerNumber = matchResult.Value
        End Sub

        Private Sub GetTimerType(ByVal nodeName As String)
            ' Dropout is tested first, so a name that contains both words is a dropout timer. A
            ' name with neither word leaves the type at Dropout, the enum default.
            If nodeName.Contains("Dropout") Then
                _timerType = InternalTimerNode.TimerType.Dropout

            ElseIf nodeName.Contains("Pickup") Then
                _timerType = InternalTimerNode.TimerType.Pickup

            End If
        End Sub

#End Region

    End Class
End Namespace
