Imports System.Text
Imports Basler.IXSATRO.LogicLibrary2.DeviceData
Imports Basler.IXSATRO.LogicLibrary2.BaslerGoObjects

Namespace DiagramData
   ''' <summary>
   ''' Lays the paths out in levels: input nodes, a list of internal levels where the list index is
   ''' the level, and output (exit) nodes. Each internal node name sits in exactly one level, and
   ''' every internal path leads from a lower level to a strictly higher one.
   ''' </summary>
   Friend Class PathDiagram
      Private ReadOnly log As TracerX.Logger = TracerX.Logger.GetLogger("Basler.IXSATRO.LogicLibrary2.DiagramData.PathDiagram")

      ''' <summary>
      ''' Reset at the start of feedback insertion in each Generate call, so feedback numbering
      ''' never carries over from an earlier call.
      ''' </summary>
      Private ReadOnly _feedbackBPITracker As LogicBPITracker      'Assigned in the constructor and never changed.
      Private _inputNodes As Dictionary(Of String, PathDiagramNode)
      Private _internalNodes As List(Of Dictionary(Of String, PathDiagramNode))
      Private _outputNodes As Dictionary(Of String, PathDiagramNode)
      Private _feedbackPaths As List(Of PathDetails)

      ''' <summary>
      ''' Part IDs copied from PathFinder.InternalLogicBlocks on each Generate call.
      ''' </summary>
      Private _internalInputNodes As List(Of Integer)
      ''' <summary>
      ''' Filled in the order nodes are popped from the working stack, so it is a finish order. A
      ''' node can appear more than once if it is reached again from a later queued root.
      ''' </summary>
      Private _internalNodesProcessed As List(Of String)


#Region "Public Interface"

      ''' <summary>
      ''' Get the list of input nodes
      ''' </summary>
      ''' <value>The list of input nodes</value>
      Public ReadOnly Property InputNodes() As Dictionary(Of String, PathDiagramNode)
         Get
            Return _inputNodes
         End Get
      End Property

      ''' <summary>
      ''' Get the list of internal nodes
      ''' </summary>
      ''' <value>The list of internal nodes</value>
      Public ReadOnly Property InternalNodes() As List(Of Dictionary(Of String, PathDiagramNode))
         Get
            Return _internalNodes
         End Get
      End Property

      ''' <summary>
      ''' Get the list of output nodes
      ''' </summary>
      ''' <value>The list of output nodes</value>
      Public ReadOnly Property OutputNodes() As Dictionary(Of String, PathDiagramNode)
         Get
            Return _outputNodes
         End Get
      End Property

      ''' <summary>
      ''' Get the list of feedback paths
      ''' </summary>
      ''' <value>The list of feedback paths</value>
      Public ReadOnly Property FeedbackPaths() As List(Of PathDetails)
         Get
            Return _feedbackPaths
         End Get
      End Property

      ''' <summary>
      ''' Get the list of internal nodes that serve as inputs
      ''' </summary>
      ''' <value>The list of internal nodes that serve as inputs</value>
      Public ReadOnly Property InternalInputNodes() As List(Of Integer)
         Get
            Return _internalInputNodes
         End Get
      End Property

      ''' <summary>
      ''' Get the list of internal nodes that have been processed
      ''' </summary>
      ''' <value>The list of internal nodes that have been processed</value>
      ''' <remarks>This helps when displaying the diagram in the screen and on the printed page</remarks>
      Public ReadOnly Property InternalNodesProcessed() As List(Of String)
         Get
            Return _internalNodesProcessed
         End Get
      End Property


      ''' <summary>
      ''' Constructor
      ''' </summary>
      Public Sub New()
         'Create the output objects
         _inputNodes = New Dictionary(Of String, PathDiagramNode)
         _internalNodes = New List(Of Dictionary(Of String, PathDiagramNode))
         _outputNodes = New Dictionary(Of String, PathDiagramNode)
         _feedbackPaths = New List(Of PathDetails)

         _internalInputNodes = New List(Of Integer)
         _internalNodesProcessed = New List(Of String)

         'Create the insertion objects
         _feedbackBPITracker = New LogicBPITracker(0)
      End Sub


      ''' <summary>
      ''' Generate the diagram objects from the path objects that were generated in the PathFinder object.
      ''' </summary>
      ''' <param name="pathFinder">The PathFinder object that contains the list of paths</param>
      ''' <param name="insertFeedbackPaths">If true, the feedback paths will be inserted into the diagram.</param>
      ''' <param name="feedbackStartingBPI">The initial BPI number to start when inserting feedback path BPIs</param>
      ''' <param name="partialCompile">If true, this compile is being done as part of a partial compile process.</param>
      Public Sub Generate(ByVal pathFinder As PathFinder, Optional ByVal insertFeedbackPaths As Boolean = False,
         Optional ByVal feedbackStartingBPI As Integer = 0, Optional ByVal partialCompile As Boolean = False)
         ' The order matters: input paths place the first nodes and queue them; the traversal
         ' places every internal node; only then can feedback paths be inserted, because they need
         ' the level of their fromNode.
         Using log.DebugCall()
            'Clear objects.
            _inputNodes.Clear()
            _internalNodes.Clear()
            _outputNodes.Clear()
            _feedbackPaths.Clear()
            _internalInputNodes.Clear()
            _internalNodesProcessed.Clear()

            'Initialize the list of internal nodes that serve as inputs and internal nodes to process objects.
            _internalInputNodes.AddRange(pathFinder.InternalLogicBlocks.ToArray)
            Dim internalNodesToProcess As New Queue(Of String)

            'Insert input paths (and possibly exit paths.)
            Dim pathQuery1 = From path As PathDetails In pathFinder.Paths _
                             Where path.FromNode.PortMarker.EntryPort
            pathQuery1.Count()
            For Each path As PathDetails In pathQuery1
               InsertInputPath(path, internalNodesToProcess)
               path.PathProcessed = True
            Next

            'Process internal nodes with new paths
            'Create a "working" node stack and insert the input node onto the stack to get the ball rolling
            Dim workingNodes As New Stack(Of String)

            'process all of the internal nodes in a depth-first circular manner.
            While internalNodesToProcess.Count <> 0
               'Push the node name onto the working node stack.
               workingNodes.Push(internalNodesToProcess.Peek)
               log.VerboseFormat("Working node pushed onto stack - {0}.", internalNodesToProcess.Peek)

               'Insert internal paths and then build output exit paths
               InsertInternalPaths(pathFinder, workingNodes)

               'Remove the internal node name from the queue
               log.VerboseFormat("Internal node to process dequeued - {0}.", internalNodesToProcess.Peek)
               ' Dequeue comes after processing because the loop body reads the current name with
               ' Peek. Nothing enqueues during the traversal, because only the input-path step
               ' passes the queue.
               internalNodesToProcess.Dequeue()
            End While


            'Insert feedback paths
            If insertFeedbackPaths Then
               'Reset the feedback BPI tracker by setting the starting BPI number and then ResetBPINumber.
               _feedbackBPITracker.ResetStartingBPINumber(feedbackStartingBPI)
               _feedbackBPITracker.ResetBPINumber(-1)

               ' InsertFeedbackPath does not change _feedbackPaths, so enumerating it here is
               ' allowed.
               For Each path As PathDetails In _feedbackPaths
                  InsertFeedbackPath(path)
               Next
            End If

            'Error Check: Make sure that all paths were processed.
            If Not partialCompile Then
               Dim firstCountQuery = From path As PathDetails In pathFinder.Paths Where Not path.PathProcessed

               ' Feedback clones are only checked when they were meant to be inserted. Without
               ' insertion they stay unprocessed by design. The original paths were already marked
               ' at detection.
               If firstCountQuery.Count() > 0 OrElse
                  (insertFeedbackPaths AndAlso (From path As PathDetails In _feedbackPaths Where Not path.PathProcessed).Count() > 0) Then
                  log.Error("Generate Error: All of the paths were not processed.")

                  log.Debug("The following paths were not processed:")
                  For Each path As PathDetails In From x As PathDetails In pathFinder.Paths Where Not x.PathProcessed
                     log.Debug(path.ToString)
                  Next

                  If insertFeedbackPaths Then
                     For Each path As PathDetails In From x As PathDetails In _feedbackPaths Where Not x.PathProcessed
                        log.DebugFormat("Feedback Path: {0}", path.ToString)
                     Next
                  End If

                  ' The diagram collections keep whatever was inserted before the failure.
                  Throw New Exception("Error processing paths.")
               End If
            End If
         End Using
      End Sub


      ''' <summary>
      ''' Verify the logic constraints to a logic diagram.
      ''' </summary>
      ''' <param name="logicConstraints">The logic constraints of the target device.</param>
      ''' <param name="errorMessage">The error message string to append to.</param>
      ''' <returns>True if the diagram is under logic constraint limits.</returns>
      Public Function VerifyLogicConstraints(ByVal logicConstraints As LogicConstraints, ByVal errorMessage As StringBuilder) As Boolean
         'Set the initial condition to success
         Dim diagramPassConstraints As Boolean = True

         'Verify Maximum PL Level Constraints
         If logicConstraints.MaxPLLevelAllowed <> -1 Then
            ' A diagram passes only with fewer internal levels than the limit: with a limit of 4,
            ' four levels already fail. Levels emptied by MoveInternalNode still count.
            If _internalNodes.Count >= logicConstraints.MaxPLLevelAllowed Then
               diagramPassConstraints = False
               errorMessage.AppendLine(MLString.ml_string(518, "Error - The diagram contains too many logic levels."))
            End If
         End If


         'Verify Maximum Feedback Constraints
         If logicConstraints.MaxFeedbackAllowed <> -1 Then
            ' Counts detected feedback links whether or not they were inserted into the diagram.
            If _feedbackPaths.Count > logicConstraints.MaxFeedbackAllowed Then
               diagramPassConstraints = False
               If errorMessage.Length > 0 Then
                  errorMessage.AppendLine("")
               End If
               errorMessage.AppendLine(MLString.ml_string(519, "Error - The diagram contains too many feedback links."))
            End If
         End If


         'Verify the maximum number logic gates allowed per PL level
         If logicConstraints.MaxGatesAllowedPerPLLevel <> -1 Then
            Dim pl As New List(Of Integer)
            For ixLevel As Integer = 0 To _internalNodes.Count - 1
               If _internalNodes(ixLevel).Count > logicConstraints.MaxGatesAllowedPerPLLevel Then
                  ' Levels are reported 1-based. For example, level indexes 0 and 2 over the limit
                  ' give "1,3".
                  pl.Add(ixLevel + 1)
               End If
            Next

            If pl.Count > 0 Then
               diagramPassConstraints = False
               Dim levelList As String
               If pl.Count = 1 Then
                  levelList = pl(0).ToString()
               Else
                  levelList = String.Join(",", pl.ToArray)
               End If

               If errorMessage.Length > 0 Then
                  errorMessage.AppendLine("")
               End If
               errorMessage.AppendLine(String.Format(MLString.ml_string(520, "Error - The following logic levels have too many logic gates - ({0})"), levelList))
            End If
         End If

         'Verify the maximum number of logic gates in the whole diagram (internal nodes only).
         If logicConstraints.MaxGatesAllowedDiagram <> -1 Then
            ' Only internal gates count here. Input and exit nodes are excluded.
            Dim countGates As Integer = 0
            For ixLevel As Integer = 0 To _internalNodes.Count - 1
               countGates += _internalNodes(ixLevel).Count
            Next

            If countGates > logicConstraints.MaxGatesAllowedDiagram Then
               diagramPassConstraints = False
               If errorMessage.Length > 0 Then
                  errorMessage.AppendLine("")
               End If
               errorMessage.AppendLine(MLString.ml_string(521, "Error - The diagram contains too many logic gates."))
            End If
         End If


         'Verify the maximum number of logic nodes allowed in the logic diagram
         If logicConstraints.OverallNodeCountLimit <> -1 Then
            ' Includes the input and exit nodes, so the result is higher when feedback points were
            ' inserted, since each adds one of each.
            Dim nodeCount As Integer = 0
            nodeCount += _inputNodes.Count
            For ixLevel As Integer = 0 To _internalNodes.Count - 1
               nodeCount += _internalNodes(ixLevel).Count
            Next
            nodeCount += _outputNodes.Count

            If nodeCount > logicConstraints.OverallNodeCountLimit Then
               diagramPassConstraints = False
               If errorMessage.Length > 0 Then
                  errorMessage.AppendLine("")
               End If
               errorMessage.AppendLine(MLString.ml_string(522, "Error - The diagram contains too many logic nodes."))
            End If
         End If

         If Not diagramPassConstraints Then log.Verbose("Logic Constraint error were generated in the PathDiagram class.")

         Return diagramPassConstraints
      End Function

#End Region


      ''' <summary>
      ''' Find out whether or not the node is an internal node. (Hidden nodes will produce a return value of -1)
      ''' </summary>
      ''' <param name="nodeName">The node's name.</param>
      ''' <returns>The index value of the node in the collection. If not found the value will be -1.</returns>
      Private Function GetInternalNodeLevelIndex(ByVal nodeName As String) As Integer
         Dim ixLevel As Integer = -1

         'Iterate thru the internal node collections until a match is found
         For ixInternalNodes As Integer = 0 To _internalNodes.Count - 1
            If _internalNodes(ixInternalNodes).ContainsKey(nodeName) Then
               'Found the fromNode exit node
               ixLevel = ixInternalNodes
               Exit For
            End If
         Next

         Return ixLevel
      End Function

      ''' <summary>
      ''' Insert an exit path into the internal node.
      ''' </summary>
      ''' <param name="path">The path to insert.</param>
      ''' <param name="fromNodeLevelIndex">The index into the fromNode's node list.</param>
      ''' <remarks>The toNode (exit port) does not exist.</remarks>
      Private Sub InsertExitPath(ByVal path As PathDetails, ByVal fromNodeLevelIndex As Integer)
         'Add this path to the fromNodes OutputPaths collection
         _internalNodes(fromNodeLevelIndex)(path.FromNode.NodeName).OutputPaths.Add(path)

         'Create a path diagram node for the exit node and place the path into the node's input path list.
         If _outputNodes.ContainsKey(path.ToNode.NodeName) Then
            'This should not happen.
            Throw New Exception("ToNode exit node already exists.")
         Else
            Dim newDiagramNode As New PathDiagramNode(path.ToNode.NodeName, path.ToNode.NodePartID)
            newDiagramNode.InputPaths.Add(path)
            _outputNodes.Add(newDiagramNode.NodeName, newDiagramNode)
         End If

         log.DebugFormat("Exit Path {0} added to path diagram.", path.ToString)
      End Sub


      ''' <summary>
      ''' Insert a feedback path into the internal node.
      ''' </summary>
      ''' <param name="path">The feedback path to insert.</param>
      ''' <remarks>A feedback path doesn't have an ending toNode; therefore the toNode isn't used and not necessary to place the path in the diagram since all of the paths come from an internal node.
      ''' For each path all a feedback BPI is inserted for the from (input) node and the to node is ignored.
      ''' The feedback BPI will also take care of the toNode when processed.</remarks>
      Private Sub InsertFeedbackPath(ByVal path As PathDetails)
         Using log.DebugCall(String.Format("Feedback Path {0} added to path diagram.", path.ToString))

            'Insert a feedback path (origination) input path.
            Dim feedbackBPINumber As Integer = _feedbackBPITracker.GetBPINumber
            Dim newFeedbackInputPath As PathDetails = Basler.Utilities.CloneUtils.Clone(path)
            newFeedbackInputPath.InsertFeedbackFromNode(feedbackBPINumber)
            ' No queue is passed: the traversal is over, and the toNode must not start a new one.
            InsertInputPath(newFeedbackInputPath, Nothing)

            'Get the node index value for the fromNode
            'Insert an exit path for the fromNode.
            Dim ixLevel As Integer = GetInternalNodeLevelIndex(path.FromNode.NodeName)
            Dim newFeedbackExitPath As PathDetails = Basler.Utilities.CloneUtils.Clone(path)
            newFeedbackExitPath.InsertFeedbackToNode(feedbackBPINumber)
            InsertExitPath(newFeedbackExitPath, ixLevel)

            'Mark path as processed.
            path.PathProcessed = True
         End Using
      End Sub


      ''' <summary>
      ''' Insert an input path into the path diagram
      ''' </summary>
      ''' <param name="path">The path to insert as an input path.</param>
      ''' <param name="internalNodesToProcess">The list of internal nodes that need to be processed.</param>
      ''' <remarks>If the input node doesn't exist in the node lists, it's created.  If the toNode is an exit port - the path is inserted into the toNode's input path list.</remarks>
      Private Sub InsertInputPath(ByVal path As PathDetails, ByVal internalNodesToProcess As Queue(Of String))
         If _inputNodes.ContainsKey(path.FromNode.NodeName) Then
            'The node exists - add the path to its output path list
            _inputNodes(path.FromNode.NodeName).OutputPaths.Add(path)
         Else
            'The input node doesn't exist, create a node and add the path to the new node's output path list.
            Dim newDiagramNode As New PathDiagramNode(path.FromNode.NodeName, path.FromNode.NodePartID)
            newDiagramNode.OutputPaths.Add(path)
            _inputNodes.Add(newDiagramNode.NodeName, newDiagramNode)
         End If


         If path.ToNode.PortMarker.ExitPort Then
            'Exit path detected
            If _outputNodes.ContainsKey(path.ToNode.NodeName) Then
               'This shouldn't happen - all paths are processed once.
               Throw New Exception("ToNode exit node already exists.")
            Else
               'The exit node doesn't exist, create a node and add the path to the new node's input path list.
               Dim newDiagramNode As New PathDiagramNode(path.ToNode.NodeName, path.ToNode.NodePartID)
               newDiagramNode.InputPaths.Add(path)
               _outputNodes.Add(newDiagramNode.NodeName, newDiagramNode)
            End If
         Else
            'Not an exit path
            'Check for the toNode's existence
            Dim ixLevel As Integer = GetInternalNodeLevelIndex(path.ToNode.NodeName)

            'If the index is -1 - make it 0 to insert the node at level 0
            If ixLevel = -1 Then
               ixLevel = 0
            End If

            'Insert the node level just in case it doesn't exist
            InsertInternalNodeLevel(ixLevel)

            'Place the path in the node.  The behavior of the layout will determine the final placement value of the toNode.
            If _internalNodes(ixLevel).ContainsKey(path.ToNode.NodeName) Then
               'The node exists - add the path to its Input path list
               _internalNodes(ixLevel)(path.ToNode.NodeName).InputPaths.Add(path)
            Else
               'The node doesn't exist, create a node and add the path to the new node's Input path list.
               Dim newDiagramNode As New PathDiagramNode(path.ToNode.NodeName, path.ToNode.NodePartID)
               newDiagramNode.InputPaths.Add(path)
               _internalNodes(ixLevel).Add(newDiagramNode.NodeName, newDiagramNode)
            End If

            ' The Contains check keeps each name in the queue once, so each name starts at most
            ' one traversal pass.
            If internalNodesToProcess IsNot Nothing AndAlso Not internalNodesToProcess.Contains(path.ToNode.NodeName) Then
               internalNodesToProcess.Enqueue(path.ToNode.NodeName)
               log.VerboseFormat("Internal node to process queued - {0}.", path.ToNode.NodeName)
            End If
         End If

         log.DebugFormat("Input Path {0} added to path diagram.", path.ToString)
      End Sub


      ''' <summary>
      ''' Insert an internal path into the internal node.
      ''' </summary>
      ''' <param name="path">The path to insert.</param>
      ''' <param name="fromNodeLevelIndex">The index into the fromNode's node list.</param>
      ''' <param name="toNodeLevelIndex">The index into the toNode's node list. (-1 if not found.)</param>
      Private Sub InsertInternalPath(ByVal path As PathDetails, ByVal fromNodeLevelIndex As Integer, ByVal toNodeLevelIndex As Integer)
         'Add this path to the fromNodes OutputPaths collection
         _internalNodes(fromNodeLevelIndex)(path.FromNode.NodeName).OutputPaths.Add(path)


         'Insert a node at the toNode level index if it doesn't exist
         If toNodeLevelIndex = -1 Then
            'The node wasn't found - create a new level for the toNode
            toNodeLevelIndex = fromNodeLevelIndex + 1
            ' fromNodeLevelIndex is below Count, so this index is at most Count and never hits the
            ' gap error.
            InsertInternalNodeLevel(toNodeLevelIndex)

            'Create a path diagram node for the toNode and place the path in the input path list.
            Dim newDiagramNode As New PathDiagramNode(path.ToNode.NodeName, path.ToNode.NodePartID)
            newDiagramNode.InputPaths.Add(path)
            _internalNodes(toNodeLevelIndex).Add(newDiagramNode.NodeName, newDiagramNode)
         ElseIf fromNodeLevelIndex >= toNodeLevelIndex Then
            'The toNode was found on a level <= the fromNode level index.
            'Create a new node level after the fromNode's level index. (Adjust the toLevelIndex)
            toNodeLevelIndex = fromNodeLevelIndex + 1

            'Move the toNode to the new node level.
            MoveInternalNode(path.ToNode.NodeName, toNodeLevelIndex)

            'Insert the path into the toNode's input path list.
            _internalNodes(toNodeLevelIndex)(path.ToNode.NodeName).InputPaths.Add(path)
         Else
            'The toNode was found on a level > the fromNode level index.
            'Insert the path into the toNode's input path list.
            _internalNodes(toNodeLevelIndex)(path.ToNode.NodeName).InputPaths.Add(path)
         End If

         log.DebugFormat("Internal Path {0} added to path diagram.", path.ToString)
      End Sub


      ''' <summary>
      ''' Insert the next available batch of internal paths using the (from) working node as the path search criteria.
      ''' </summary>
      ''' <param name="pathFinder">The list of paths to search.</param>
      ''' <param name="workingNodes">The current (from) node to search for and insert.</param>
      ''' <remarks>
      ''' If the from node is found, all of the paths associated with that node will be tagged as processed.
      ''' If the toNode is an internal node - the function will be called recursively.
      ''' </remarks>
      Private Sub InsertInternalPaths(ByVal pathFinder As PathFinder, ByVal workingNodes As Stack(Of String))
         'Find all paths with the current workingNode in their fromNode
         Dim intPaths = From x As PathDetails In pathFinder.Paths _
             Where Not x.PathProcessed AndAlso x.FromNode.NodeName = workingNodes.Peek

         'Process the paths
         For Each path As PathDetails In intPaths
            'Check for a feedback path - if the toNode is already in the processing node stack, it's a feedback path.
            'Add the feedback paths to this classes feedback paths list
            If workingNodes.Contains(path.ToNode.NodeName) Then
               ' The clone is kept for later insertion. The original is marked so the traversal
               ' never meets it again.
               _feedbackPaths.Add(Basler.Utilities.CloneUtils.Clone(path))
               path.PathProcessed = True
               log.DebugFormat("Feedback Path found {0}.", path.ToString)
               Continue For
            End If


            'Get the node index value for the fromNode
            Dim ixLevel1 As Integer = GetInternalNodeLevelIndex(path.FromNode.NodeName)

            If path.ToNode.PortMarker.ExitPort Then
               'The path is an exit path - insert it into the exit node
               InsertExitPath(path, ixLevel1)

               'Mark path as processed.
               path.PathProcessed = True
            Else
               'The toNode is an internal node.
               'Get the node index value for the toNode.
               Dim ixLevel2 As Integer = GetInternalNodeLevelIndex(path.ToNode.NodeName)

               'Insert the path.
               InsertInternalPath(path, ixLevel1, ixLevel2)

               'Mark the path as processed.
               path.PathProcessed = True

               'Insert the toNode into the workingNodes stack and loop thru a recursive call for the toNode
               If Not path.ToNode.PortMarker.ExitPort Then
                  workingNodes.Push(path.ToNode.NodeName)
                  log.VerboseFormat("Working node pushed onto stack - {0}.", path.ToNode.NodeName)

                  InsertInternalPaths(pathFinder, workingNodes)
               End If
            End If
         Next

         'Remove the workingNode from the stack
         log.VerboseFormat("Working node popped from stack - {0}.", workingNodes.Peek)
         ' The node is recorded as it leaves the stack.
         _internalNodesProcessed.Add(workingNodes.Peek)
         workingNodes.Pop()
      End Sub

      ''' <summary>
      ''' Insert a node level if the node level doesn't already exist.
      ''' </summary>
      ''' <param name="levelIndex">The index into the node level collection.</param>
      ''' <remarks>IF the node level collection contains the node level specified - nothing is done.</remarks>
      Private Sub InsertInternalNodeLevel(ByVal levelIndex As Integer)
         ' Only the next level can be appended. For example, with Count 3, index 3 adds a level,
         ' index 5 throws, and index 1 does nothing.
         If levelIndex >= _internalNodes.Count Then
            If _internalNodes.Count = levelIndex Then
               _internalNodes.Add(New Dictionary(Of String, PathDiagramNode))
            Else
               Throw New Exception("InsertInternalNodeLevel Error")
            End If
         End If
      End Sub


      ''' <summary>
      ''' Move a node from its current node level to a new node level.
      ''' </summary>
      ''' <param name="nodeName">The node to move.</param>
      ''' <param name="toNodeLevelIndex">The new node level that the node will be moved to.</param>
      ''' <remarks>This call will alway move the node and the move any children that don't have proper level values.
      ''' It is up to the calling process to adjust the toNodeLevelIndex value according to the placement/movement of the node.</remarks>
      Private Sub MoveInternalNode(ByVal nodeName As String, ByVal toNodeLevelIndex As Integer)
         'Get the current node level index
         Dim fromNodeLevelIndex As Integer = GetInternalNodeLevelIndex(nodeName)

         'Get the reference to the node object
         Dim movingNode As PathDiagramNode = _internalNodes(fromNodeLevelIndex)(nodeName)

         'Remove the node from the fromNodeLevelIndex and move it to the toNodeLevelIndex
         _internalNodes(fromNodeLevelIndex).Remove(nodeName)
         InsertInternalNodeLevel(toNodeLevelIndex)
         _internalNodes(toNodeLevelIndex).Add(movingNode.NodeName, movingNode)

         'Loop thru the movingNode's toNode paths and check for a need to move any children nodes down to keep the node order straight.
         'Don't search for an exit node because any movement will not affect the exit node level.
         For Each path As PathDetails In From x As PathDetails In movingNode.OutputPaths Where Not x.ToNode.PortMarker.ExitPort
            Dim ixLevel As Integer = GetInternalNodeLevelIndex(path.ToNode.NodeName)

            'If the child's level is not below the new level, move the child node.
            If toNodeLevelIndex >= ixLevel Then
               Dim newNodeLevel As Integer = toNodeLevelIndex + 1
               MoveInternalNode(path.ToNode.NodeName, newNodeLevel)
            End If
         Next
      End Sub

   End Class


#Region "Diagram Classes"

   ''' <summary>
   ''' The same PathDetails object is held in its fromNode's OutputPaths and its toNode's
   ''' InputPaths.
   ''' </summary>
   <Serializable()> _
   Friend Class PathDiagramNode
      'Properties
#Region "Properties"
      Private _nodeName As String
      Private _partID As Integer
      Private _inputPaths As List(Of PathDetails)
      Private _outputPaths As List(Of PathDetails)

      ''' <summary>
      ''' Get the node name associated with this object
      ''' </summary>
      ''' <value>The node name</value>
      Public ReadOnly Property NodeName() As String
         Get
            Return _nodeName
         End Get
      End Property

      ''' <summary>
      ''' Get the node's part ID associated with this object
      ''' </summary>
      ''' <value>The node's part ID</value>
      Public ReadOnly Property PartID() As Integer
         Get
            Return _partID
         End Get
      End Property

      ''' <summary>
      ''' Get the node's input paths associated with this object
      ''' </summary>
      ''' <value>The node's input paths</value>
      Public ReadOnly Property InputPaths() As List(Of PathDetails)
         Get
            Return _inputPaths
         End Get
      End Property

      ''' <summary>
      ''' Get the node's output paths associated with this object
      ''' </summary>
      ''' <value>The node's output paths</value>
      Public ReadOnly Property OutputPaths() As List(Of PathDetails)
         Get
            Return _outputPaths
         End Get
      End Property

#End Region

      ''' <summary>
      ''' Constructor
      ''' </summary>
      ''' <param name="nodeName">The node name associated with this object</param>
      ''' <param name="partID">The node's part ID associated with this object</param>
      Public Sub New(ByVal nodeName As String, ByVal partID As Integer)
         _nodeName = nodeName
         _partID = partID
         _inputPaths = New List(Of PathDetails)
         _outputPaths = New List(Of PathDetails)
      End Sub

   End Class

#End Region

End Namespace
