' Splits a set of path-diagram nodes into numbered levels so that no level draws on more than 32
' distinct source nodes, then asks InternalNodeFactory for an internal node for each one, passing
' its level as the input buffer number. ProcessNodes starts with every node in level 0. While any
' level is over the limit, ShuffleANode moves one node out of level 0, and MoveNodeToLevel pushes
' it up past any level that would exceed 32. Which node moves is decided from the per-source
' counts built by GetInputs. Levels live in _nodeList, which nothing clears.
Imports Basler.IXSATRO.LogicLibrary2.DiagramData
Imports Basler.Utilities

Namespace LogicCompiler2
    ''' <summary>
    ''' "Expands" internal nodes across levels to satisfy density requirements.
    ''' </summary>
    Friend Class InternalNodeProcessor

        ''' <summary>
        ''' Creates a new instance of the <see cref="InternalNodeProcessor" /> class.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Class to track the number of unique inputs to a node.
        ''' </summary>
        Private Class InputData
            Property count As Integer
            Property inputNames As New List(Of String)
        End Class

        ''' <summary>
        ''' Counts the inputs to a node by the name of the node they come from.
        ''' </summary>
        ''' <param name="node">Node whose inputs are counted.</param>
        ''' <param name="inputs">Count of uses for each input node name.</param>
        Public Shared Sub GetInputs(node As PathDiagramNode,
                                    inputs As Dictionary(Of String, Integer))
            ' Counts paths, not distinct sources. For X fed by A and B and Y fed by A, the
            ' dictionary ends as {A:2, B:1}, and its Count of 2 is the level's number of unique
            ' inputs.
            For Each path As PathDetails In node.InputPaths
                Dim fromNodeName As String = path.FromNode.NodeName
                If inputs.ContainsKey(fromNodeName) Then
                    inputs(fromNodeName) += 1
                Else
                    inputs.Add(fromNodeName, 1)
                End If
            Next
        End Sub

        ''' <summary>
        ''' This is the list of nodes that represent the levels in the logic diagram.
        ''' </summary>
        Private _nodeList As New List(Of Dictionary(Of String,
                                                       PathDiagramNode))

        ''' <summary>
        ''' On return internalLogicNodes has an entry per node keyed by node name, so a name already
        ''' present makes Add throw; names the factory does not recognize get a Nothing value.
        ''' </summary>
        Public Sub ProcessNodes(nodes As Dictionary(Of String,
                                                      PathDiagramNode),
                                internalLogicNodes As Dictionary(Of String,
                                                                   IPLCInternalNode))
            ' Level 0 is the dictionary CloneUtils.Clone returns, and all removals during
            ' shuffling act on that returned dictionary.
            _nodeList.Add(CloneUtils.Clone(Of Dictionary(Of String,
                                                            PathDiagramNode))(nodes))

            Dim uniqueInputs As New Dictionary(Of String,
                                         Integer)

            ' Loops until the input count is valid every level.
            Do Until Me.InputCountValid
                ' Counts are rebuilt from level 0 alone on each pass, because the previous move
                ' changed which nodes are there.
                uniqueInputs.Clear()
                For Each node As PathDiagramNode In _nodeList(0).Values
                    GetInputs(node,
                              uniqueInputs)
                Next

                ' Move a node.
                ShuffleANode(uniqueInputs)
            Loop

            ' Generate internal nodes for each level.
            For levelIndex As Integer = 0 To _nodeList.Count - 1
                ' Buffer numbers are 1-based: level 0 gets 1, level 1 gets 2.
                For Each node As PathDiagramNode In _nodeList(levelIndex).Values
                    internalLogicNodes.Add(node.NodeName,
                                            InternalNodeFactory.Generate(node,
                                                                         (levelIndex + 1)))
                Next
            Next
        End Sub

        ''' <summary>
        ''' True when every input of the node comes from a source used once in the level, and also
        ''' for a node with no inputs, so moving it drops all its sources from the level's unique
        ''' count.
        ''' </summary>
        Private Function CheckForUniqueInputs(node As PathDiagramNode,
                                              inputs As Dictionary(Of String,
                                                                     Integer)) As Boolean
            Dim uniqueInput As Boolean = True

            For Each path As PathDetails In node.InputPaths
                ' Item throws for a missing key; inputs is built from the same level, so each
                ' source name is present.
                If inputs.Item(path.FromNode.NodeName) > 1 Then
                    uniqueInput = False
                    Exit For
                End If
            Next

            Return uniqueInput
        End Function

        ''' <summary>
        ''' Returns the first node with exactly one shared input at once, otherwise the node with
        ''' the fewest shared inputs above one, or empty when none qualifies. Nodes scoring 0 are
        ''' skipped here because FindUniqueInputNode already finds them.
        ''' </summary>
        Private Function FindNextNodeToMove(inputs As Dictionary(Of String,
                                                                     Integer),
                                            allowInternalNodeInput As Boolean) As String
            Dim nodeName As String = String.Empty
            ' Starting above the 32-input limit means a node that GetNonUniqueInputCount scored 33
            ' is never chosen.
            Dim nonUniqueInputCount As Integer = 33

            For Each node As PathDiagramNode In _nodeList(0).Values
                Dim whatIf As Integer = Me.GetNonUniqueInputCount(node,
                                                                  inputs,
                                                                  allowInternalNodeInput)
                ' With counts {A:2, B:2, C:3}, a node fed by A and D scores 1 and ends the search;
                ' otherwise, between nodes scoring 2 and 3, the one scoring 2 is kept.
                If (whatIf = 1) Then
                    nodeName = node.NodeName
                    Exit For
                ElseIf (whatIf > 1 AndAlso
                        whatIf < nonUniqueInputCount) Then
                    nonUniqueInputCount = whatIf
                    nodeName = node.NodeName
                End If

            Next

            Return nodeName
        End Function

        Private Function FindUniqueInputNode(inputs As Dictionary(Of String,
                                                                     Integer)) As String
            Dim nodeName As String = String.Empty

            For Each node As PathDiagramNode In _nodeList(0).Values
                If CheckForUniqueInputs(node,
                                        inputs) Then
                    nodeName = node.NodeName
                    Exit For
                End If
            Next

            Return nodeName
        End Function

        Private Function GetInputCount(nodeList As Dictionary(Of String,
                                                                  PathDiagramNode)) As Integer
            Dim uniqueInputs As New Dictionary(Of String,
                                              Integer)

            For Each node As PathDiagramNode In nodeList.Values
                GetInputs(node,
                          uniqueInputs)
            Next

            Return uniqueInputs.Count
        End Function

        ''' <summary>
        ''' Counts inputs whose source appears more than once in the level. If any such shared
        ''' source's name marks an internal node and allowInternalNodeInput is False, it returns 33
        ''' so the node is passed over.
        ''' </summary>
        Private Function GetNonUniqueInputCount(node As PathDiagramNode,
                                                inputs As Dictionary(Of String,
                                                                        Integer),
                                                allowInternalNodeInput As Boolean) As Integer
            Dim nonUniqueInputCount As Integer
            Dim internalNodeInput As Boolean = False

            For Each path As PathDetails In node.InputPaths
                Dim fromNodeName As String = path.FromNode.NodeName
                If inputs(fromNodeName) > 1 Then
                    If InternalNodeFactory.IsInternalNode(fromNodeName) Then
                        internalNodeInput = True
                    End If

                    nonUniqueInputCount += 1
                End If
            Next

            If (internalNodeInput AndAlso
                Not allowInternalNodeInput) Then
                nonUniqueInputCount = 33
            End If

            Return nonUniqueInputCount
        End Function

        ''' <summary>
        ''' Checks each level, level 0 included. After a move only level 0 can exceed 32, because
        ''' MoveNodeToLevel keeps every higher level within the limit.
        ''' </summary>
        Private Function InputCountValid() As Boolean
            Dim valid As Boolean = True

            For Each levelList As Dictionary(Of String,
                                                PathDiagramNode) In _nodeList
                If Me.GetInputCount(levelList) > 32 Then
                    valid = False
                    Exit For
                End If
            Next

            Return valid
        End Function

        ''' <summary>
        ''' If adding the node would push this level past 32 unique inputs, the node is taken back
        ''' out and retried one level higher. Callers pass index 1 and the recursion adds one each
        ''' time, so index is at most _nodeList.Count and one append creates the missing level.
        ''' </summary>
        Private Sub MoveNodeToLevel(node As PathDiagramNode,
                                    index As Integer)
            If (_nodeList.Count <= index) Then
                _nodeList.Add(New Dictionary(Of String,
                                                PathDiagramNode))
            End If

            _nodeList(index).Add(node.NodeName,
                                 node)

            ' Check for unique input limit and move to next level if too many.
            If (Me.GetInputCount(_nodeList(index)) > 32) Then
                _nodeList(index).Remove(node.NodeName)
                Me.MoveNodeToLevel(node,
                                   index + 1)
            End If

        End Sub

        ''' <summary>
        ''' Moves exactly one node per loop pass. It tries a node with only unique inputs, then the
        ''' best node with no shared internal-node input, then the best node of any kind.
        ''' </summary>
        Private Sub ShuffleANode(inputs As Dictionary(Of String,
                                                           Integer))
            Dim nodeName As String = String.Empty
            nodeName = Me.FindUniqueInputNode(inputs)

            If (nodeName = String.Empty) Then
                nodeName = Me.FindNextNodeToMove(inputs, False)
            End If
            If (nodeName = String.Empty) Then
                nodeName = Me.FindNextNodeToMove(inputs, True)
            End If

            ' Removing the node lowers level 0's unique count only by the sources no other level-0
            ' node uses, which is why nodes with unique or few shared inputs are preferred.
            Dim shuffleNode As PathDiagramNode = _nodeList(0).Item(nodeName)
            _nodeList(0).Remove(key:=nodeName)
            Me.MoveNodeToLevel(shuffleNode, 1)
        End Sub

    End Class

End Namespace
