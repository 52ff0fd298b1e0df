' Records the routes a traversal takes through a logic diagram, gives every node a PL level,
' checks those levels against the limits in LogicSetupData, and later replays the recorded link
' numbers. StartRecording must run first to open the CSV writer. Each path then begins with
' StartNewPath, and StorePath is called for each link. When a step completes the path, marks it
' bad or closes a loop, StopPath writes the path and stores it in pathColl. StopRecording
' validates levels and gate counts, after which GetFirstPath and GetNextPath walk the links of
' complete paths. Node levels, the feedback-link cache and the maximum level persist across all
' paths of a recording.
Imports Basler.IXSATRO.LogicLibrary.BaslerGoObjects
Imports Basler.IXSATRO.LogicLibrary.Node3D

Namespace LogicCompilerOrg2020

    Public Class PathRepository

        ''' <summary>
        ''' One traversed link: the node IDs, names and ports at both ends, the link ID and type,
        ''' and the PL levels that UpdateNodeLevels assigns to each end. isFeedback and isLastStep
        ''' are set while the step is stored.
        ''' </summary>
        Public Class PathStep
            Public LinkNumber As Integer
            Public LinkType As GraphLink.GraphLinkType
            Public fromNodeName As String
            Public fromNodePartId As Integer
            Public fromNodeIsFunctionBlock As Boolean = False
            Public fromNodePLLevel As Integer

            Public fromPortName As String
            Public toNodeName As String
            Public toNodePartId As Integer
            Public toNodePLLevel As Integer

            Public toPortName As String
            Public NodeNumber As Integer
            Public NodeName As String
            Public PortName As String

            Public isFeedback As Boolean = False
            Public isLastStep As Boolean = False

        End Class
        ''' <summary>
        ''' Every stopped path, good or bad, in stop order. CopyMultiPaths branches from its last
        ''' entry, and GetNextPath reads it by index.
        ''' </summary>
        Public pathColl As New PathsStore

        Private _logicSetupData As LogicSetupData

        Private _myFileHandler As ICompilerFileHandler
        Private _pathStepNumber As Integer
        Private _pathNumber As Integer

        Private _traverseNo As Integer
        Private _boxNo As Integer

        Private _fileOutput As System.IO.StreamWriter


        Private _pathToWrite As String()
        Private _thisPath As PathsStore.SinglePath
        Private _multiPathPartId As Integer
        Private _multiPathLinks As SortedList

        Public Sub New(ByVal fileHandler As ICompilerFileHandler, ByVal logicSetupData As LogicSetupData)
            _myFileHandler = fileHandler
            _logicSetupData = logicSetupData
        End Sub

        ''' <summary>
        ''' Builds a PathStep for the link from from3DNode to to3DNode and checks it for a loop. It
        ''' files the step under the next step key and updates node levels. If the path is complete,
        ''' bad or looped, it stops the path. The return value tells the caller whether this link
        ''' closed a loop. StartNewPath must have run since the last stop, because StopPath sets
        ''' _thisPath to Nothing.
        ''' </summary>
        Public Function StorePath(ByVal graphLink As GraphLink, ByVal from3DNode As Node3D, ByVal to3DNode As Node3D, ByVal completePath As Boolean, ByVal badPath As Boolean) As Boolean
            Dim isFeedback As Boolean = False

            Dim ThisPathStep As PathStep
            ThisPathStep = New PathStep
            With ThisPathStep
                .fromNodeName = from3DNode.NodeName
                .fromNodePartId = from3DNode.NodePartId
                .fromPortName = from3DNode.PortName
                .fromNodeIsFunctionBlock = from3DNode.IsFunctionBlock
                If from3DNode.IsFunctionBlock Then
                    .fromNodePLLevel = 0
                End If
                .toNodeName = to3DNode.NodeName
                .toNodePartId = to3DNode.NodePartId
                .toPortName = to3DNode.PortName
                .LinkNumber = graphLink.PartID
                .LinkType = graphLink.LinkType
            End With

            Try
                ' Links into a function block are never checked for feedback. A link found once to
                ' be feedback is cached in _feedbackList, so later paths through it are flagged
                ' without a scan.
                If Not to3DNode.IsFunctionBlock Then
                    If _feedbackList.Contains(graphLink.PartID) Then
                        isFeedback = True
                    Else
                        ' The check runs before this step is added, so only earlier steps are
                        ' scanned.
                        isFeedback = CheckFeedBack(to3DNode.NodePartId)
                        If isFeedback Then
                            _feedbackList.Add(graphLink.PartID)
                        End If
                    End If
                End If
                ThisPathStep.isFeedback = isFeedback

                ' Keys run 0, 1, 2 and so on within a path, continuing after any steps copied by
                ' CopyMultiPaths. PushAllLastNodesToMaxPLLevel and GetNextPath look steps up by
                ' these keys.
                _thisPath.Steps.Add(_pathStepNumber, ThisPathStep)
                'Earlier Index Problem 4065 also change
                _pathStepNumber = _pathStepNumber + 1

                Dim pathIsDone As Boolean = completePath Or badPath Or isFeedback
                ' Levels are assigned before StopPath, so the stored step already carries its
                ' final levels and isLastStep flag.
                UpdateNodeLevels(ThisPathStep, pathIsDone)
                If pathIsDone Then
                    StopPath(badPath, isFeedback)
                End If
            Catch ex As Exception
                If _thisPath Is Nothing Then
                    _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PathRepository, "Crap, could not store path because path structure # " & _pathStepNumber.ToString & " was empty.")
                ElseIf _thisPath.Steps Is Nothing Then
                    _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PathRepository, "Crap, could not add steps to path # " & _pathStepNumber.ToString & " because steps structure was empty.")
                End If
            End Try
            Return isFeedback
        End Function

        Private _pathPLLevel As Integer
        ''' <summary>
        ''' High-water mark: assigning a value can only raise the stored maximum.
        ''' </summary>
        Private Property MaxPLLevel() As Integer
            Set(ByVal value As Integer)
                _maxPLLevel = Math.Max(value, _maxPLLevel)
            End Set
            Get
                Return _maxPLLevel
            End Get
        End Property

        ''' <summary>
        ''' Sets the current level and raises the maximum with it. Code that writes _pathPLLevel
        ''' directly, as the Invisible case and StartNewPath do, leaves the maximum unchanged.
        ''' </summary>
        Private Property PathPLLevel() As Integer
            Set(ByVal value As Integer)
                _pathPLLevel = value
                _maxPLLevel = Math.Max(value, _maxPLLevel)
            End Set
            Get
                Return _pathPLLevel
            End Get
        End Property
        ''' <summary>
        ''' Begins an empty path for the given numbers and resets the step counter. With multiPath,
        ''' the new path starts as a copy of the last stored path's steps up to the step that
        ''' reaches fromNodeNo, at that node's stored level. Otherwise it starts at level 0.
        ''' </summary>
        Public Sub StartNewPath(ByVal pathNo As Integer, ByVal traverseNo As Integer, ByVal boxNo As Integer, Optional ByVal multiPath As Boolean = False, Optional ByVal fromNodeNo As Integer = -1)
            _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PathRepository, "Start new path # " & _pathStepNumber.ToString & " in Path Repository.")
            _pathStepNumber = 0

            _pathNumber = pathNo
            _traverseNo = traverseNo
            _boxNo = boxNo
            _thisPath = New PathsStore.SinglePath
            If multiPath = True Then
                ' Must exist before CopyMultiPaths runs, because every copied step is added to it
                ' as well as to _thisPath.
                _multiPathLinks = New SortedList
                CopyMultiPaths(fromNodeNo)
                ' If fromNodeNo has no stored level, the SortedList lookup yields Nothing and CInt
                ' turns it into 0. Writing the field directly does not raise the maximum.
                _pathPLLevel = CInt(_logicNodes(fromNodeNo))
            Else
                _pathPLLevel = 0
                _multiPathLinks = Nothing
            End If
            _multiPathPartId = fromNodeNo
        End Sub

        ''' <summary>
        ''' Writes one ':' path row and one ',' row per step to the PathFinder CSV, and counts
        ''' feedback paths as good. It then saves the path with its totals into pathColl and
        ''' releases _thisPath. It needs StartRecording to have opened _fileOutput first.
        ''' </summary>
        Private Sub StopPath(ByVal isBad As Boolean, ByVal isFeedBack As Boolean)
            Dim goodPath As Boolean = Not isBad
            ' The last column is True for good paths and for feedback paths, matching CompletePath
            ' below.
            _fileOutput.WriteLine(":," & _pathNumber.ToString & "," & _traverseNo.ToString & "," & _boxNo.ToString & "," & isFeedBack.ToString & "," & (goodPath Or isFeedBack).ToString)
            Dim InvFB As Integer = 0

            If isFeedBack Then
                _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PathRepository, "Feedback Stop Path in Path Repository.")
                InvFB = 1
                _goodPaths = _goodPaths + 1
            ElseIf goodPath Then
                _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PathRepository, "Good Stop Path in Path Repository.")
                _goodPaths = _goodPaths + 1
            Else
                _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PathRepository, "BAD Stop Path in Path Repository.")
            End If

            Try
                Dim I As Integer
                Dim aStep As PathStep
                Dim lastPathStep As Integer = _thisPath.Steps.Count - 1
                ' Steps(I) is a key lookup, which matches the step's position because keys are
                ' consecutive from 0.
                For I = 0 To lastPathStep
                    aStep = CType(_thisPath.Steps(I), PathStep)
                    _fileOutput.WriteLine("," & (I + 1).ToString & "," & aStep.fromNodePartId.ToString & "," & aStep.fromNodeName & "," & aStep.fromPortName & "," & aStep.LinkNumber.ToString & "," & aStep.toNodePartId.ToString & "," & aStep.toNodeName & "," & aStep.toPortName)
                Next
                ' For a branched path, this count includes the copied steps, because
                ' CopyMultiPaths moved _pathStepNumber past them.
                _thisPath.TotalSteps = _pathStepNumber
                _thisPath.CompletePath = goodPath Or isFeedBack
                _thisPath.PathNumber = _pathNumber
                _thisPath.TraverseNumber = _traverseNo
                pathColl.Add(_thisPath)
            Catch ex As Exception
                ' Without a path object, an empty path with the same numbers is still added, so
                ' pathColl gets one entry per stop.
                If _thisPath Is Nothing Then
                    Dim aPath As New PathsStore.SinglePath
                    aPath.TotalSteps = _pathStepNumber
                    aPath.CompletePath = goodPath Or isFeedBack
                    aPath.PathNumber = _pathNumber
                    aPath.TraverseNumber = _traverseNo
                    pathColl.Add(aPath)
                    MsgBox(String.Format(MLString.ml_string(362, "Error writting out PathFinder's path list. ThisPath structure for # {0} is empty."), _pathStepNumber.ToString))

                ElseIf _thisPath.Steps Is Nothing Then
                    MsgBox(String.Format(MLString.ml_string(361, "Error writting out PathFinder's path list. ThisPath's # {0} Steps structure is empty."), _pathStepNumber.ToString))
                End If
            End Try
            _thisPath = Nothing
        End Sub

        ''' <summary>
        ''' A loop exists when nodeId already appears as the source of a step in the current path.
        ''' For example, with steps 5→8 and 8→9 already stored, a new link into 8 is feedback.
        ''' </summary>
        Private Function CheckFeedBack(ByVal nodeId As Integer) As Boolean
            If Not _thisPath.Steps Is Nothing Then
                Dim J As Integer
                Dim myStep As PathStep
                For J = 0 To _thisPath.Steps.Count - 1
                    myStep = CType(_thisPath.Steps.GetByIndex(J), PathStep)
                    If myStep.fromNodePartId = nodeId Then
                        Return True
                    End If
                Next
            End If
            Return False
        End Function
        ''' <summary>
        ''' Copies the steps of the most recently stored path into both _thisPath and
        ''' _multiPathLinks under their original keys. It stops after the step whose target is
        ''' nodeId and moves _pathStepNumber past it. Copies keep only names, IDs, ports, link
        ''' number and type; levels and flags stay at their defaults. For example, a match at index
        ''' 2 copies keys 0 to 2, and the next stored step gets key 3.
        ''' </summary>
        Private Sub CopyMultiPaths(ByVal nodeId As Integer)
            Dim stepPosition As Integer = -1
            Dim fromPath As PathsStore.SinglePath
            fromPath = CType(pathColl.Item(pathColl.Count - 1), PathsStore.SinglePath)
            Dim I As Integer
            Dim aStep As PathStep
            Dim toStep As PathStep
            For I = 0 To fromPath.Steps.Count - 1
                toStep = CType(fromPath.Steps.GetByIndex(I), PathStep)

                aStep = New PathStep
                aStep.fromNodeName = toStep.fromNodeName
                aStep.fromNodePartId = toStep.fromNodePartId
                aStep.fromPortName = toStep.fromPortName

                aStep.LinkNumber = toStep.LinkNumber
                aStep.toNodeName = toStep.toNodeName
                aStep.toNodePartId = toStep.toNodePartId
                aStep.toPortName = toStep.toPortName
                aStep.LinkType = toStep.LinkType
                _thisPath.Steps.Add(fromPath.Steps.GetKey(I), aStep)
                _multiPathLinks.Add(fromPath.Steps.GetKey(I), aStep)
                If toStep.toNodePartId = nodeId Then
                    stepPosition = I
                    'Earlier Index Problem 4065 also change
                    _pathStepNumber = CInt(I + 1)
                    Exit For
                End If
            Next
            ' If no step reached nodeId, the branch starts empty, while _multiPathLinks keeps the
            ' copies and _pathStepNumber stays 0.
            If stepPosition = -1 Then
                _thisPath.Steps.Clear()
            End If
        End Sub
        ''' <summary>
        ''' Maps a node part ID to its PL level. It is shared by all paths of a recording, and
        ''' nothing in this class clears it.
        ''' </summary>
        Private _logicNodes As New SortedList
        Private _maxPLLevel As Integer
        ''' <summary>
        ''' Part IDs of links already found to close a loop.
        ''' </summary>
        Private _feedbackList As New ArrayList

        ''' <summary>
        ''' Sets the PL levels of a step's two ends from the running path level and the levels other
        ''' paths stored in _logicNodes. Connector and Standard links place the target one level
        ''' past the source. A node reached again settles on the deepest level seen, and on the
        ''' path's last step the target jumps to the maximum level so far. Other link types only get
        ''' isLastStep.
        ''' </summary>
        Private Sub UpdateNodeLevels(ByVal SingleStep As PathStep, ByVal LastStep As Boolean)
            With SingleStep
                Dim fromNode As Integer = .fromNodePartId
                Dim TheFromNodeLevel As Integer
                Dim ToNode As Integer = .toNodePartId
                Dim TheToNodeLevel As Integer

                _myFileHandler.WriteStuff(ICompilerFileHandler.Files.GatesStore, "- Updating Node Levels of " & fromNode.ToString & " and " & ToNode.ToString)

                SingleStep.isLastStep = LastStep

                Select Case .LinkType
                    Case GraphLink.GraphLinkType.Connector
                        _myFileHandler.WriteStuff(ICompilerFileHandler.Files.GatesStore, "-- Connector Link " & .LinkNumber.ToString)

                        _myFileHandler.WriteStuff(ICompilerFileHandler.Files.GatesStore, "--- From Gate skipped again on level " & _pathPLLevel.ToString)
                        ' The source of a Connector link is not stored in _logicNodes; only the
                        ' step records the current level.
                        .fromNodePLLevel = _pathPLLevel
                        PathPLLevel = PathPLLevel + 1


                        If _logicNodes.Contains(ToNode) Then
                            TheToNodeLevel = CInt(_logicNodes.Item(ToNode))
                            ' Example: a path level of 2 becomes 3, and a stored level of 5 lifts
                            ' it to 5. If this is the last step and the maximum is 7, both the
                            ' node and the path go to 7.
                            PathPLLevel() = Math.Max(_pathPLLevel, TheToNodeLevel)
                            If LastStep = True Then PathPLLevel = _maxPLLevel
                            _logicNodes.Item(ToNode) = PathPLLevel
                            _myFileHandler.WriteStuff(ICompilerFileHandler.Files.GatesStore, "--- To Gate set to " & _pathPLLevel.ToString)
                        Else
                            If LastStep = True Then PathPLLevel = _maxPLLevel
                            _logicNodes.Add(ToNode, PathPLLevel)
                            _myFileHandler.WriteStuff(ICompilerFileHandler.Files.GatesStore, "--- NEW To Gate set to " & _pathPLLevel.ToString)
                        End If

                        .toNodePLLevel = _pathPLLevel
                    Case GraphLink.GraphLinkType.Invisible
                        _myFileHandler.WriteStuff(ICompilerFileHandler.Files.GatesStore, "-- Invisible Link " & .LinkNumber.ToString)

                        ' An Invisible link steps back one level without touching the maximum and
                        ' drops its source node from _logicNodes. SortedList.Remove does nothing
                        ' for an absent key. The target node is not stored.
                        _pathPLLevel = _pathPLLevel - 1

                        _logicNodes.Remove(fromNode)
                        _myFileHandler.WriteStuff(ICompilerFileHandler.Files.GatesStore, "--- From Gate removed from level " & _pathPLLevel.ToString)
                        .fromNodePLLevel = _pathPLLevel

                        _myFileHandler.WriteStuff(ICompilerFileHandler.Files.GatesStore, "--- To Gate skipped on level " & _pathPLLevel.ToString)
                        .toNodePLLevel = _pathPLLevel
                    Case GraphLink.GraphLinkType.Standard
                        _myFileHandler.WriteStuff(ICompilerFileHandler.Files.GatesStore, "-- Standard Link " & .LinkNumber.ToString)
                        If _logicNodes.Contains(fromNode) Then
                            ' A known function block does not lift the path level. Its stored
                            ' level is replaced by the current path level, which may be lower.
                            If .fromNodeIsFunctionBlock Then
                                TheFromNodeLevel = 0
                            Else
                                TheFromNodeLevel = CInt(_logicNodes.Item(fromNode))
                            End If
                            PathPLLevel() = Math.Max(_pathPLLevel, TheFromNodeLevel)
                            _logicNodes.Item(fromNode) = _pathPLLevel
                            _myFileHandler.WriteStuff(ICompilerFileHandler.Files.GatesStore, "--- From Gate set to " & _pathPLLevel.ToString)
                        Else
                            _logicNodes.Add(fromNode, _pathPLLevel)
                            _myFileHandler.WriteStuff(ICompilerFileHandler.Files.GatesStore, "--- NEW From Gate set to " & _pathPLLevel.ToString)
                        End If
                        .fromNodePLLevel = _pathPLLevel

                        PathPLLevel = PathPLLevel + 1

                        If _logicNodes.Contains(ToNode) Then
                            TheToNodeLevel = CInt(_logicNodes.Item(ToNode))
                            PathPLLevel() = Math.Max(_pathPLLevel, TheToNodeLevel)
                            If LastStep = True Then PathPLLevel = _maxPLLevel
                            ' A feedback step keeps the target's stored level, so looping back
                            ' does not push that earlier node deeper. A target seen for the first
                            ' time is still added.
                            If .isFeedback = True Then
                                _myFileHandler.WriteStuff(ICompilerFileHandler.Files.GatesStore, "--- NOT setting To Gate because of feedback " & _pathPLLevel.ToString)
                            Else
                                _logicNodes.Item(ToNode) = _pathPLLevel
                                _myFileHandler.WriteStuff(ICompilerFileHandler.Files.GatesStore, "--- To Gate set to " & _pathPLLevel.ToString)
                            End If
                        Else
                            If LastStep = True Then PathPLLevel = _maxPLLevel
                            _logicNodes.Add(ToNode, _pathPLLevel)
                            _myFileHandler.WriteStuff(ICompilerFileHandler.Files.GatesStore, "--- NEW To Gate set to " & _pathPLLevel.ToString)
                        End If
                        .toNodePLLevel = _pathPLLevel
                End Select

            End With
        End Sub

        ''' <summary>
        ''' A MaxPLLevelAllowed of -1 means no limit. When the deepest level exceeds the limit, this
        ''' shows a message and returns False, and StopRecording then skips the remaining checks.
        ''' </summary>
        Private Function CheckPLLevel() As Boolean
            Dim ok As Boolean
            If _logicSetupData.MaxPLLevelAllowed <> -1 AndAlso
                _maxPLLevel > _logicSetupData.MaxPLLevelAllowed Then
                ok = False
                _myFileHandler.WriteStuff(ICompilerFileHandler.Files.GatesStore, "Too many PLLevels " & _maxPLLevel.ToString)
                MsgBox(MLString.ml_string(405, "Too many logic levels."))
            Else
                ok = True
            End If
            Return ok

        End Function


        ''' <summary>
        ''' Moves the target of every stored path's last step onto the maximum level, so each path
        ''' end is counted as an output on the last level. It reuses _thisPath as its cursor. The
        ''' SortedList setter adds any node that is not stored yet.
        ''' </summary>
        Private Sub PushAllLastNodesToMaxPLLevel()
            Dim I As Integer
            Dim aStep As PathStep
            Dim aNodeId As Integer
            Dim lastStep As Integer
            For I = 0 To pathColl.Count - 1
                _thisPath = pathColl.Item(I)
                lastStep = _thisPath.Steps.Count - 1
                ' Looks up the key Count - 1, which is the last step because keys are consecutive
                ' from 0.
                aStep = CType(_thisPath.Steps.Item(lastStep), PathStep)
                aNodeId = aStep.toNodePartId
                _logicNodes.Item(aNodeId) = MaxPLLevel
            Next
        End Sub

        ''' <summary>
        ''' Must run before any path is stopped. It opens the CSV writer that StopPath uses and
        ''' writes the two header rows describing path rows and step rows.
        ''' </summary>
        Public Sub StartRecording()
            _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PathRepository, "Start recording in Path Repository.")
            _pathStepNumber = 0
            _pathNumber = 1
            _fileOutput = _myFileHandler.GetFileWriter(ICompilerFileHandler.Files.PathFinderOutput)
            _fileOutput.WriteLine(";,Path#,Traverse#,Box#,Feedback,CompletePath")
            _fileOutput.WriteLine(";,Step#,FromNode#,FromNodeName,FromPortName,Link#,ToNode#,ToNodeName,ToPortName")
        End Sub
        ''' <summary>
        ''' Counts stored nodes per level in an array sized _maxPLLevel + 1. Nodes on level 0 are
        ''' inputs and nodes on the last level are outputs. Both are checked against
        ''' MaxPointsAllowedPerPLLevel and left out of gateCount, while middle levels are checked
        ''' against MaxGatesAllowedPerPLLevel. A limit of -1 disables its check. Counts grow during
        ''' the scan, so a check fires once a level's running count passes its limit. MaxErrors caps
        ''' these message boxes at one in total.
        ''' </summary>
        Private Sub CheckGatesAndEndInputLevelsPerLevel()
            Dim counter As Integer
            Dim PLLevelsVariables(_maxPLLevel) As Integer
            Dim MaxErrors As Integer = 1
            For counter = 0 To PLLevelsVariables.Length - 1
                PLLevelsVariables(counter) = 0
            Next

            Dim lastPLLevel As Integer = PLLevelsVariables.Length - 1
            _myFileHandler.WriteStuff(ICompilerFileHandler.Files.GatesStore, "Path Repository has found " & lastPLLevel.ToString & " levels.")
            Dim errorCount As Integer = 0
            ' Starts from all stored nodes and drops one for each input or output. For example, 10
            ' nodes with 3 on level 0 and 2 on the last level leave 5 gates for the total check.
            Dim gateCount As Integer = _logicNodes.Count
            For counter = 0 To _logicNodes.Count - 1
                Dim PLLevelNumber As Integer = CInt(_logicNodes.GetByIndex(counter))
                PLLevelsVariables(PLLevelNumber) = PLLevelsVariables(PLLevelNumber) + 1
                _myFileHandler.WriteStuff(ICompilerFileHandler.Files.GatesStore, "Gate ID " & counter.ToString & " on PLLevel " & PLLevelNumber.ToString & " of " & PLLevelsVariables(PLLevelNumber).ToString)
                If PLLevelNumber = 0 Then
                    gateCount = gateCount - 1
                    '  get error only once below
                    If _logicSetupData.MaxPointsAllowedPerPLLevel <> -1 AndAlso
                        PLLevelsVariables(PLLevelNumber) > _logicSetupData.MaxPointsAllowedPerPLLevel Then
                        _myFileHandler.WriteStuff(ICompilerFileHandler.Files.GatesStore, "Too many inputs points " & PLLevelsVariables(PLLevelNumber).ToString)
                        If errorCount < MaxErrors Then
                            MsgBox(String.Format(MLString.ml_string(404, "Too many input points on first logic level {0}"), PLLevelNumber.ToString))
                            errorCount += 1
                        End If
                    End If
                ElseIf PLLevelNumber = lastPLLevel Then
                    gateCount = gateCount - 1
                    If _logicSetupData.MaxPointsAllowedPerPLLevel <> -1 AndAlso
                        PLLevelsVariables(PLLevelNumber) > _logicSetupData.MaxPointsAllowedPerPLLevel Then
                        _myFileHandler.WriteStuff(ICompilerFileHandler.Files.GatesStore, "Too many output points " & PLLevelsVariables(PLLevelNumber).ToString)
                        If errorCount < MaxErrors Then
                            MsgBox(String.Format(MLString.ml_string(403, "Too many output points on last logic level {0}"), PLLevelNumber.ToString))
                            errorCount += 1
                        End If

                    End If
                ElseIf _logicSetupData.MaxGatesAllowedPerPLLevel <> -1 AndAlso
                    PLLevelsVariables(PLLevelNumber) > _logicSetupData.MaxGatesAllowedPerPLLevel Then
                    _myFileHandler.WriteStuff(ICompilerFileHandler.Files.GatesStore, "Too many gates " & counter.ToString & " per logic level on level " & PLLevelNumber.ToString & " of " & lastPLLevel.ToString)
                    If errorCount < MaxErrors Then
                        MsgBox(String.Format(MLString.ml_string(363, "Too many gates per logic level on level {0}"), PLLevelNumber.ToString))
                        errorCount += 1
                    End If

                Else
                    _myFileHandler.WriteStuff(ICompilerFileHandler.Files.GatesStore, "Normal path.")
                End If
            Next
            ' The total-gates check shows its own message box, independent of errorCount.
            If _logicSetupData.MaxGatesAllowedDiagram <> -1 AndAlso
                gateCount > _logicSetupData.MaxGatesAllowedDiagram Then
                _myFileHandler.WriteStuff(ICompilerFileHandler.Files.GatesStore, "Too many total gates " & gateCount.ToString & " no more than " & _logicSetupData.MaxGatesAllowedDiagram.ToString)
                MsgBox(MLString.ml_string(402, "Too many total gates."))
            End If
        End Sub

        ''' <summary>
        ''' Path ends must be pushed to the maximum level before counting, so they land on the last
        ''' level and count as outputs.
        ''' </summary>
        Public Sub StopRecording()
            _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PathRepository, "Stop recording path # " & _pathStepNumber.ToString & "  in Path Repository.")
            If CheckPLLevel() Then
                PushAllLastNodesToMaxPLLevel()
                CheckGatesAndEndInputLevelsPerLevel()
            End If
        End Sub


        Private _pathNoPLC As Integer = 0
        Private _stepNoPLC As Integer = 0
        ''' <summary>
        ''' Number of stopped paths that were good or feedback; GetFirstPath returns -1 while this
        ''' is 0.
        ''' </summary>
        Private _goodPaths As Integer = 0



        ''' <summary>
        ''' Rewinds the read cursor and returns the first link number found in the complete paths,
        ''' or -1 when no path was good.
        ''' </summary>
        Public Function GetFirstPath() As Integer
            Dim linkNumber As Integer = -1

            _pathNoPLC = 0
            _stepNoPLC = 0
            If _goodPaths > 0 Then
                Return GetNextPath()


            End If
            Return -1
        End Function
        ''' <summary>
        ''' Returns the next non-Invisible link number, walking the steps of complete paths in
        ''' order. When the current path is used up or incomplete, it moves on to the next complete
        ''' path. Trailing Invisible steps also send it to the next path through recursion. Example:
        ''' if path 0 is bad and path 1 has an Invisible step followed by link 42, it returns 42 and
        ''' leaves the cursor at step 2.
        ''' </summary>
        Public Function GetNextPath() As Integer
            Dim linkNumber As Integer = -1
            Dim aPath As PathsStore.SinglePath
            Dim oneStep As PathStep

            aPath = CType(pathColl.Item(_pathNoPLC), PathsStore.SinglePath)
            If aPath.TotalSteps = _stepNoPLC OrElse aPath.CompletePath = False Then
                _pathNoPLC = _pathNoPLC + 1
                _stepNoPLC = 0
                aPath = CType(pathColl.Item(_pathNoPLC), PathsStore.SinglePath)
                While aPath.CompletePath = False
                    _pathNoPLC = _pathNoPLC + 1
                    _stepNoPLC = 0
                    aPath = CType(pathColl.Item(_pathNoPLC), PathsStore.SinglePath)
                End While
            End If
            Do While linkNumber = -1
                oneStep = CType(aPath.Steps.Item(_stepNoPLC), PathStep)
                If oneStep.LinkType = GraphLink.GraphLinkType.Invisible Then
                    _stepNoPLC = _stepNoPLC + 1
                    If _stepNoPLC = aPath.TotalSteps Then Return GetNextPath()
                Else
                    linkNumber = oneStep.LinkNumber
                End If
            Loop
            ' Leaves the cursor on the step after the link just returned.
            _stepNoPLC = _stepNoPLC + 1
            Return linkNumber

        End Function
    End Class
End Namespace
