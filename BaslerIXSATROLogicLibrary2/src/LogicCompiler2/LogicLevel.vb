Imports System.Drawing
Imports System.Windows.Forms
Imports Basler.IXSATRO.LogicLibrary2.DiagramData

Namespace LogicCompiler2
''' <summary>
''' One stage of the compiled logic. Two trackers map each node name to its position in the 32-bit
''' buffers this level reads from (input) and writes to (output).
''' </summary>
Friend Class LogicLevel

#Region "Public Enums"

    Public Enum LevelType
        Input = 0
        Output
        Internal
    End Enum

#End Region

#Region "Private Fields"

    Private _levelType As LevelType
    'Contains all of the internal logic nodes in the level
    Private _internalLogicNodes As New Dictionary(Of String, IPLCInternalNode)
    'Contains any buffer nodes that are stored in the level
    Private _internalBufferItems As New List(Of String)
    'Determines the proper input address index for the nodes in the level.
    Private _inputIndexTracker As New LogicLevelIndexTracker
    'Determines the proper output address index for the nodes in the level.
    Private _outputIndexTracker As New LogicLevelIndexTracker

#End Region

#Region "Public Properties"

    'Contains all of the internal logic nodes in the level
    Public ReadOnly Property InternalLogicNodes As Dictionary(Of String, IPLCInternalNode)
        Get
            Return _internalLogicNodes
        End Get
    End Property

    'Contains any buffer nodes that are stored in the level
    Public ReadOnly Property InternalBufferItems As List(Of String)
        Get
            Return _internalBufferItems
        End Get
    End Property

    'Returns the number of fullly used 32 bit buffers that exist in the level
    Public ReadOnly Property Numberof32BitBuffers As Integer
        Get
            ' The level needs as many buffers as its larger side, e.g. 2 input buffers and 3
            ' output buffers gives 3.
            Return Math.Max(_inputIndexTracker.NumberOf32BitBuffers, _outputIndexTracker.NumberOf32BitBuffers)
        End Get
    End Property

#End Region

#Region "Public Methods"

    Public Sub New()
        ' An internal level stays empty until InsertInternalNodes is called.
        _levelType = LevelType.Internal
    End Sub

    'Used to create an Input or Output level.
    'when levelType = LevelType.Input levelNodes is used to create the inputs data
    'when levelType = LevelType.Output levelNodes is used to create the outputs data
    Public Sub New(ByVal levelNodes As Dictionary(Of String, PathDiagramNode), ByVal levelType As LevelType)
        _levelType = levelType

        ' For LevelType.Internal neither branch runs, so the level is left empty.
        If levelType = LevelType.Input Then
            InsertInputNodes(levelNodes)
        ElseIf levelType = LevelType.Output Then
            InsertOutputNodes(levelNodes)
        End If
    End Sub

    'Adds a buffer node to the level.
    'Buffer Nodes are items that need to be transferred to the next level unchanged.
    'Add buffer nodes used to transfer the input nodes from the previous level to the output indexes of this level.
    Public Sub AddBufferNode(ByVal nodeName As String)
        _internalBufferItems.Add(nodeName)

        ' Only added to the input side when not already tracked, so a name this level already
        ' reads is not entered twice.
        If _inputIndexTracker.ContainsNode(nodeName) = False Then
            _inputIndexTracker.Add(nodeName)
        End If

        _outputIndexTracker.Add(nodeName)
    End Sub

    'Auto assigns the Output Node Index Address for the specified node
    Public Sub AutoAssignOutputNodeIndex(ByVal nodeName As String, Optional ByVal bufferNumber As Integer = -1)
        _outputIndexTracker.AutoAssignIndex(nodeName, bufferNumber)
    End Sub

    'Indicates if the specified output node name exists in the level
    Public Function ContainsOutputNode(ByVal nodeName As String) As Boolean
        Return _outputIndexTracker.ContainsNode(nodeName)
    End Function

    'Returns The index address that is assigned to the specified output node
    Public Function GetOutputNodeIndex(ByRef nodeName As String, Optional ByVal bufferNumber As Integer = -1) As Integer
        Dim outputNodeIndex As Integer = _outputIndexTracker.GetNodeIndex(nodeName)

        'If bufferNumber is present then verify that it is the correct one
        If bufferNumber <> -1 Then
            If outputNodeIndex <> -1 Then
                'Check if the output node index is in the same buffer
                If outputNodeIndex < (bufferNumber - 1) * 32 OrElse outputNodeIndex > (bufferNumber - 1) * 32 + 31 Then
                    'If the index is not in the correct buffer then generate
                    'a new node to represent this node in the specified buffer
                    Dim newNodeName As String
                    ' The copy is named "name|buffer", e.g. "A|2". The Split calls on "|"
                    ' elsewhere strip this suffix to get the original name back.
                    newNodeName = String.Format("{0}|{1}", nodeName, bufferNumber)

                    If _internalBufferItems.Contains(newNodeName) OrElse _
                        _internalLogicNodes.ContainsKey(newNodeName) Then
                        'The node has already been created so simply request the node index
                        outputNodeIndex = _outputIndexTracker.GetNodeIndex(newNodeName)
                        nodeName = newNodeName
                    Else
                        ' In the input level the copy is a buffer item that reads the same input
                        ' index as the original. It is inserted right after the original in
                        ' _internalBufferItems.
                        If _levelType = LevelType.Input Then
                            'Create a new buffer node
                            Dim index As Integer
                            index = _internalBufferItems.IndexOf(nodeName)
                            _internalBufferItems.Insert(index + 1, newNodeName)

                            _inputIndexTracker.Add(newNodeName, _inputIndexTracker.GetNodeIndex(nodeName))
                            _outputIndexTracker.Add(newNodeName)
                        Else
                            'Create a new internal node
                            If _internalLogicNodes.ContainsKey(nodeName) Then
                                Dim newNode As IPLCInternalNode
                                ' The node returned by InternalNodeFactory.Clone gets its outputs
                                ' renamed with the buffer suffix so that it lands in the requested
                                ' buffer.
                                newNode = InternalNodeFactory.Clone(_internalLogicNodes(nodeName))

                                'Update the node name to indicate which buffer it is located in
                                For index As Integer = 0 To newNode.Outputs.Count - 1
                                    newNode.Outputs(index) = String.Format("{0}|{1}", newNode.Outputs(index), bufferNumber)
                                Next
                                _internalLogicNodes.Add(newNodeName, newNode)

                                _outputIndexTracker.Add(newNodeName)
                            Else
                                'If the new node can't be added to the _internalLogicNodes collection then treat it as a buffer node.
                                AddBufferNode(newNodeName)
                            End If
                        End If
                        ' The index is assigned within bufferNumber so the copy falls inside the
                        ' range checked above.
                        AutoAssignOutputNodeIndex(newNodeName, bufferNumber)
                        outputNodeIndex = _outputIndexTracker.GetNodeIndex(newNodeName)

                        ' nodeName is ByRef, so the caller gets the suffixed name back whenever a
                        ' copy is made.
                        nodeName = newNodeName
                    End If
                End If
            End If
        End If

        ' -1 means the node has no output index yet.
        Return outputNodeIndex
    End Function

    'Inserts the specified logic nodes into the output level
    Public Sub InsertInternalNodes(ByVal nodes As Dictionary(Of String, PathDiagramNode))
        Dim inputData As New Dictionary(Of String, Integer)

        For Each node As PathDiagramNode In nodes.Values
            InternalNodeProcessor.GetInputs(node, inputData)
        Next

        ' inputData collects the level's inputs by name. If there are 32 or fewer they fit in one
        ' buffer, so every gate is generated for buffer 1. Otherwise InternalNodeProcessor spreads
        ' the gates across buffers.
        If inputData.Count <= 32 Then
            'Insert each node into the _internalLogicNodes
            For Each node As PathDiagramNode In nodes.Values
                'Simply add the current node because it meets the constraints!
                _internalLogicNodes.Add(node.NodeName, InternalNodeFactory.Generate(node, 1))
            Next
        Else
            Dim processor As New InternalNodeProcessor

            processor.ProcessNodes(nodes, _internalLogicNodes)
        End If

        ' Each input name is registered once, even when several gates read it.
        For Each node As IPLCInternalNode In _internalLogicNodes.Values
            'Add the input node information to the _inputIndexTracker
            For index As Integer = 0 To node.Inputs.Count - 1
                If _inputIndexTracker.ContainsNode(node.Inputs(index)) = False Then
                    _inputIndexTracker.Add(node.Inputs(index))
                End If
            Next

            For index As Integer = 0 To node.Outputs.Count - 1
                _outputIndexTracker.Add(node.Outputs(index))
            Next
        Next
    End Sub

    'Processes the logic level's nodes and creates buffer nodes to transfer the data from the previous level's
    'output nodes to the input lists between the 2 levels.
    Public Sub ProcessInputNodes(ByVal previousLevel As LogicLevel)
        For Each node As IPLCInternalNode In _internalLogicNodes.Values
            For index As Integer = 0 To node.Inputs.Count - 1
                ' Each input is requested in the buffer its gate reads from. This may make the
                ' previous level create a suffixed copy in that buffer.
                ProcessInputNode(node.Inputs(index), node.InputBufferNumber, previousLevel)
            Next
        Next
        For Each internalBufferItem As String In _internalBufferItems
            ' -1 accepts the node in whichever buffer the previous level already has it.
            ProcessInputNode(internalBufferItem, -1, previousLevel)
        Next
    End Sub

    ''' <summary>
    ''' Writes the level into the grid starting at startRow. Column startColumn holds the input
    ''' index, startColumn+1 the name and startColumn+2 the output index.
    ''' </summary>
    Public Sub ToPLCDebugData(dataGrid As DataGridView, ByVal startColumn As Integer, ByVal startRow As Integer)
        Dim currentRow As Integer = startRow
        Dim row As DataGridViewRow = Nothing

        Dim headerFont As New Font(dataGrid.DefaultCellStyle.Font.Name, dataGrid.DefaultCellStyle.Font.Size, FontStyle.Bold)

        If _internalLogicNodes.Count > 0 Then
            ' A row is only added when currentRow equals Rows.Count, so startRow must not be past
            ' the last row.
            If currentRow = dataGrid.Rows.Count Then dataGrid.Rows.Add()

            row = dataGrid.Rows(currentRow)
            row.Cells(startColumn + 1).Value = "Internal Nodes"
            row.Cells(startColumn + 1).Style.Font = headerFont

            currentRow += 1
            For Each node In _internalLogicNodes.Values
                For outputIndex As Integer = 0 To node.Outputs.Count - 1
                    If currentRow = dataGrid.Rows.Count Then dataGrid.Rows.Add()

                    row = dataGrid.Rows(currentRow)
                    row.Cells(startColumn + 1).Value = String.Format("{0} - ({1})", node.Outputs(outputIndex), node.InputBufferNumber)
                    row.Cells(startColumn + 2).Value = _outputIndexTracker.GetNodeIndex(node.Outputs(outputIndex))
                    currentRow += 1
                Next

                For index As Integer = 0 To node.Inputs.Count - 1
                    If currentRow = dataGrid.Rows.Count Then dataGrid.Rows.Add()
                    row = dataGrid.Rows(currentRow)

                    Dim nodeIndex As String = "NA"
                    Try
                        Dim tmp As Integer = _inputIndexTracker.GetNodeIndex(node.Inputs(index), node.InputBufferNumber)
                        nodeIndex = tmp.ToString
                    Catch ex As Exception

                    End Try

                    row.Cells(startColumn).Value = nodeIndex   'Use the fixed node index, ensure that output nodes that represent the same item are merged.
                    row.Cells(startColumn + 1).Value = node.Inputs(index)
                    currentRow += 1
                Next
            Next
        End If

        If _internalBufferItems.Count > 0 Then
            If currentRow = dataGrid.Rows.Count Then dataGrid.Rows.Add()

            row = dataGrid.Rows(currentRow)
            row.Cells(startColumn + 1).Value = "Buffer Data"
            row.Cells(startColumn + 1).Style.Font = headerFont

            currentRow += 1
            For index As Integer = 0 To _internalBufferItems.Count - 1
                If currentRow = dataGrid.Rows.Count Then dataGrid.Rows.Add()

                row = dataGrid.Rows(currentRow)
                ' Output-level items are named "from|to" and are tracked under that full name. In
                ' other levels the "|buffer" suffix is stripped to find the original input index.
                row.Cells(startColumn).Value = If(_levelType = LevelType.Output, _inputIndexTracker.GetNodeIndex(_internalBufferItems(index)), _inputIndexTracker.GetNodeIndex(_internalBufferItems(index).Split(CChar("|"))(0)))
                row.Cells(startColumn + 1).Value = If(_levelType = LevelType.Output, _internalBufferItems(index).Split(CChar("|"))(1), _internalBufferItems(index))
                row.Cells(startColumn + 2).Value = _outputIndexTracker.GetNodeIndex(_internalBufferItems(index))
                currentRow += 1
            Next
        End If
    End Sub

    ''' <summary>
    ''' Format: the buffer section, then each gate separated by "|", then ";". For example:
    ''' "BUF:3,7:0,1:|gate|gate;".
    ''' </summary>
    Public Function ToPLCString() As String
        Dim plcString As New System.Text.StringBuilder

        plcString.Append(GetBufferData)

        If _internalLogicNodes.Count > 0 Then
            If plcString.Length > 0 Then plcString.Append("|")

            For Each node In _internalLogicNodes.Values
                plcString.Append(node.ToPLCString(_inputIndexTracker, _outputIndexTracker))
                plcString.Append("|")
            Next
            ' Drops the trailing "|" left by the loop.
            plcString.Remove(plcString.Length - 1, 1)
        End If

        ' An empty level yields an empty string, with no ";".
        If plcString.Length > 0 Then plcString.Append(";")

        Return plcString.ToString
    End Function

    ''' <summary>
    ''' Gives "BUF:&lt;input indexes&gt;:&lt;output indexes&gt;:" in _internalBufferItems order, so
    ''' the nth entry of each list is one transfer. For example, with two items: "BUF:3,7:0,1:".
    ''' </summary>
    Private Function GetBufferData() As String
        Dim bufferData As New System.Text.StringBuilder("BUF:")

        ' The early return is needed: with no items, the Remove below would cut the colon from
        ' "BUF:".
        If _internalBufferItems.Count = 0 Then Return String.Empty

        For Each item As String In _internalBufferItems
            bufferData.AppendFormat("{0},", If(_levelType = LevelType.Output, _inputIndexTracker.GetNodeIndex(item), _inputIndexTracker.GetNodeIndex(item.Split(CChar("|"))(0))))
        Next
        bufferData.Remove(bufferData.Length - 1, 1)
        bufferData.Append(":")

        For Each item As String In _internalBufferItems
            bufferData.AppendFormat("{0},", _outputIndexTracker.GetNodeIndex(item))
        Next
        bufferData.Remove(bufferData.Length - 1, 1)
        bufferData.Append(":")

        Return bufferData.ToString
    End Function

#End Region

#Region "Private Methods"

    'Inserts the Input buffer data into the level
    Private Sub InsertInputNodes(ByVal levelNodes As Dictionary(Of String, PathDiagramNode))

        ' The SortedList orders the buffers by device point index. Two inputs with the same index
        ' make SortedList.Add throw an ArgumentException.
        Dim sortedNodes As New SortedList(Of Integer, String)

        For Each node In levelNodes.Values
            ' Each input node needs at least one output path.
            sortedNodes.Add(node.OutputPaths(0).FromNode.PortMarker.BinaryPointIndex, node.NodeName)
        Next

        For Each node As KeyValuePair(Of Integer, String) In sortedNodes
            'The input node is simply a buffer node used to transfer the item from the previous level to this level
            _internalBufferItems.Add(node.Value)

            'Input buffers use InputBinaryIndex to store the index
            _inputIndexTracker.Add(node.Value, node.Key)
            _outputIndexTracker.Add(node.Value)
        Next
    End Sub

    'Inserts the Output buffer data into the level
    Private Sub InsertOutputNodes(ByVal levelNodes As Dictionary(Of String, PathDiagramNode))
        ' Items are named "from|to" so one source driving two outputs gives two distinct items.
        ' The output index is fixed to the device point index.
        Dim sortedNodes As New SortedList(Of Integer, String)

        For Each node In levelNodes.Values
            sortedNodes.Add(node.InputPaths(0).ToNode.PortMarker.BinaryPointIndex, String.Format("{0}|{1}", node.InputPaths(0).FromNode.NodeName, node.InputPaths(0).ToNode.NodeName))
        Next

        For Each node As KeyValuePair(Of Integer, String) In sortedNodes
            'The Output nodes need to be stored in the max(InputBinaryIndex(previous Level), OutputBinaryIndex(previous level)+1)
            _internalBufferItems.Add(node.Value)

            'Output buffers use OutputBinaryIndex to store the index
            _inputIndexTracker.Add(node.Value)
            _outputIndexTracker.Add(node.Value, node.Key)
        Next
    End Sub

    'Handles the processing for each input node
    Private Sub ProcessInputNode(ByVal nodeName As String, ByVal inputBufferNumber As Integer, ByVal previousLevel As LogicLevel)

        ' The previous level knows the node only by its name without the buffer suffix.
        Dim parsedNodeName As String = nodeName.Split(CChar("|"))(0)

        If previousLevel.ContainsOutputNode(parsedNodeName) = False Then
            previousLevel.AddBufferNode(parsedNodeName)   'Add the node so that it can be added from level to level and try to generate the item
        End If

        Dim nodeIndex As Integer
        ' parsedNodeName is passed ByRef. It comes back as "name|buffer" when the previous level
        ' made a copy, and the lines below then use that name.
        nodeIndex = previousLevel.GetOutputNodeIndex(parsedNodeName, inputBufferNumber)

        If nodeIndex = -1 Then
            previousLevel.AutoAssignOutputNodeIndex(parsedNodeName, inputBufferNumber)
            nodeIndex = previousLevel.GetOutputNodeIndex(parsedNodeName, inputBufferNumber)
        End If

        ' The output level keys by the full "from|to" name so each output keeps its own entry.
        ' Other levels key by the source name.
        If _levelType = LevelType.Output Then
            _inputIndexTracker.AssignIndex(nodeName, nodeIndex)
        Else
            If _inputIndexTracker.ContainsNode(parsedNodeName) = True Then
                _inputIndexTracker.AssignIndex(parsedNodeName, nodeIndex)
            Else
                _inputIndexTracker.Add(parsedNodeName, nodeIndex)
            End If
        End If
    End Sub

#End Region

End Class
End Namespace
