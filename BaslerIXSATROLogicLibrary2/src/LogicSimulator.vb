' Runs a logic simulation over a diagram document. StartSimulation builds path information with
' PathFinder and PathDiagram, switches every ISimulationObject in the document into simulation
' mode, seeds output ports from the recorded input states, then processes the internal nodes.
' LogicInputStateChange records each input change and pushes it to the parts on that input's
' output paths. StopSimulation leaves simulation mode and drops the path information, so
' ProcessInternalNodes must not run again until StartSimulation has rebuilt it.
Imports Northwoods.Go
Imports Basler.IXSATRO.LogicLibrary2.LogicInOuts
Imports Basler.IXSATRO.LogicLibrary2.BaslerGoObjects
Imports Basler.IXSATRO.LogicLibrary2.DiagramData

Friend Class LogicSimulator

    Private ReadOnly log As TracerX.Logger = TracerX.Logger.GetLogger("Basler.IXSATRO.LogicLibrary2.LogicSimulator")

    Private _graphDoc As BaslerGoDocument
    Private _pathFinder As PathFinder
    Private _pathDiagram As PathDiagram
    ''' <summary>
    ''' Latest state per input name. It is kept across stop and start, so inputs set before a
    ''' simulation still seed the outputs.
    ''' </summary>
    Private _inputStates As New Dictionary(Of String, Boolean)

    Public ReadOnly Property ProcessingInternalNodes As Boolean
        Get
            Return _processingInternalNodes
        End Get
    End Property
    ''' <summary>
    ''' True only while ProcessInternalNodes is looping over nodes.
    ''' </summary>
    Private _processingInternalNodes As Boolean

    Public Sub StartSimulation(graphDoc As BaslerGoDocument)
        Using log.DebugCall()
            _pathFinder = New PathFinder
            _pathFinder.GetPaths(graphDoc, False)
            _pathDiagram = New PathDiagram
            _pathDiagram.Generate(_pathFinder, False, 0, False)
            ' Must be set before SetObjectsSimulationMode and ProcessInputs, which both read the
            ' document.
            _graphDoc = graphDoc

            SetObjectsSimulationMode(True)

            ' Outputs are initialized from the inputs first, so internal nodes then process
            ' against seeded ports.
            ProcessInputs()

            ProcessInternalNodes()

        End Using
    End Sub

    Public Sub StopSimulation()
        Using log.DebugCall()

            SetObjectsSimulationMode(False)

            ' Expire the path information since it may get changed manually mid-sim.
            _pathFinder = Nothing
            _pathDiagram = Nothing

        End Using
    End Sub

    Public Sub LogicInputStateChange(inputName As String, newLogicState As Boolean)
        ' Adds or overwrites the entry, and this happens even when no simulation is running.
        If _inputStates.ContainsKey(inputName) Then
            _inputStates(inputName) = newLogicState
        Else
            _inputStates.Add(inputName, newLogicState)
        End If

        ' Based on what is in these paths, update the logic in-out objects.
        If _pathDiagram IsNot Nothing AndAlso _pathDiagram.InputNodes.ContainsKey(inputName) Then
            For Each pdtl In _pathDiagram.InputNodes(inputName).OutputPaths
                ' Each output path's FromNode part is updated; parts that are not LogicInOutsBase
                ' are skipped.
                Dim lio = TryCast(_graphDoc.FindPart(pdtl.FromNode.NodePartID), LogicInOutsBase)
                If lio IsNot Nothing Then
                    lio.UpdateLogicState(newLogicState)

                End If
            Next
        End If
    End Sub

    Public Sub ProcessInternalNodes()
        Using log.DebugCall()

            ' Get simulation objects based on the path diagram.
            _processingInternalNodes = True
            ' Nodes are processed in the order of the InternalNodes sequence, then in each
            ' dictionary's value order.
            For Each nodes As Dictionary(Of String, PathDiagramNode) In _pathDiagram.InternalNodes
                For Each node In nodes.Values
                    Dim part = TryCast(_graphDoc.FindPart(node.PartID), ISimulationObject)
                    If part IsNot Nothing Then
                        part.ProcessNode()
                    End If
                Next
            Next
            _processingInternalNodes = False
        End Using
    End Sub

    Private Sub ProcessInputs()
        Using log.DebugCall()

            ' Initialize outputs based on current inputs.
            For Each node In _pathDiagram.InputNodes.Values
                ' Get simulation objects associated with the output paths
                ' of this node, and initialize their output ports.
                For Each op In node.OutputPaths
                    ' Each part gets the whole input-state dictionary rather than one value.
                    Dim part = TryCast(_graphDoc.FindPart(op.FromNode.NodePartID), ISimulationObject)
                    If part IsNot Nothing Then
                        part.InitializeOutputPorts(_inputStates)
                    End If
                Next
            Next

            ' Do any links to simulation objects *from* other simulation objects.
            For Each spartid In _pathDiagram.InternalInputNodes
                ' These entries are part IDs rather than nodes, so they are looked up directly.
                Dim part = TryCast(_graphDoc.FindPart(spartid), ISimulationObject)
                If part IsNot Nothing Then
                    part.InitializeOutputPorts(_inputStates)
                End If
            Next

        End Using
    End Sub

    Private Sub SetObjectsSimulationMode(enabled As Boolean)
        Using log.DebugCall()
            ' Any document object implementing ISimulationObject is toggled, not just those on
            ' paths.
            For Each obj In From x In _graphDoc Where TypeOf (x) Is ISimulationObject
                DirectCast(obj, ISimulationObject).SimulationMode = enabled
            Next
        End Using
    End Sub 'SetObjectsSimulationMode

End Class
