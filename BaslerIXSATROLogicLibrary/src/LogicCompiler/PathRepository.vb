' Records the paths a path finder walks through a logic diagram, assigns each gate a PL level as
' steps arrive, checks the resulting levels against the limits in LogicSetupData, and then replays
' the recorded links one at a time. A session runs StartRecording first. Then, for each path, it
' runs StartNewPath followed by StorePath calls until one reports a last step, which makes
' StopPath write the path to the path finder output file and append it to pathColl. StopRecording
' then runs the level checks. _logicNodes and _maxPLLevel persist across every path of a session,
' so levels set by earlier paths feed into later ones. Afterwards GetFirstPath and GetNextPath
' walk a cursor over the complete paths in pathColl.
Namespace LogicCompiler


#Region " PathRepository Class Declaration "
    Public Class PathRepository

#Region " Constructor "
        ''' <summary>
        ''' Both arguments are kept for the object's lifetime: the file handler receives all
        ''' diagnostic text and supplies the output writer, and the setup data supplies the limits.
        ''' </summary>
        Public Sub New(ByVal fileHandler As ICompilerFileHandler, ByVal logicSetupData As LogicSetupData)
            _myFileHandler = fileHandler
            _logicSetupData = logicSetupData
        End Sub
#End Region 'Constructor

#Region " Private Variables "
        ''' <summary>
        ''' Limits read by CheckPLLevel and CheckGatesAndEndInputLevelsPerLevel; a limit equal to -1
        ''' is skipped.
        ''' </summary>
        Dim _logicSetupData As LogicSetupData

        Private _myFileHandler As ICompilerFileHandler

        ''' <summary>
        ''' Key for the next step added to _thisPath.Steps; because keys run 0, 1, 2 and so on, it
        ''' also equals the number of steps stored so far, which StopPath saves as TotalSteps.
        ''' </summary>
        Private _pathStepNumber As Integer

        Private _pathNumber As Integer

        Private _traverseNo As Integer

        Private _boxNo As Integer

        ''' <summary>
        ''' Opened by StartRecording and written by StopPath, so StartRecording must run before any
        ''' path ends.
        ''' </summary>
        Private _fileOutput As System.IO.StreamWriter

        Private _pathToWrite() As String

        ''' <summary>
        ''' Path being built; created by StartNewPath and set to Nothing by StopPath, so StorePath
        ''' only works between those two calls.
        ''' </summary>
        Private _thisPath As PathsStore.SinglePath

        Private _multiPathPartId As Integer

        ''' <summary>
        ''' Copies of the steps shared with an earlier path, filled by CopyMultiPaths; Nothing for a
        ''' path that starts fresh.
        ''' </summary>
        Private _multiPathLinks As SortedList

        ''' <summary>
        ''' Read cursor for GetNextPath: the index into pathColl here and the step key within that
        ''' path in _stepNoPLC.
        ''' </summary>
        Private _pathNoPLC As Integer = 0

        Private _stepNoPLC As Integer = 0

        ''' <summary>
        ''' Number of paths stopped as good or feedback; GetFirstPath returns -1 while it is zero.
        ''' </summary>
        Private _goodPaths As Integer = 0

        ''' <summary>
        ''' Maps a node part ID to its current PL level; shared by every path and read again when
        ''' recording stops.
        ''' </summary>
        Private _logicNodes As New SortedList

        ''' <summary>
        ''' Highest level reached so far; it is only raised, through the PathPLLevel and MaxPLLevel
        ''' setters.
        ''' </summary>
        Private _maxPLLevel As Integer = 0

        ''' <summary>
        ''' Level at the current position along the path being stored.
        ''' </summary>
        Private _pathPLLevel As Integer = 0

        Private _fromNodeNumber As Integer

        Private _fromNodePLL As Integer

        Private _toNodeNumber As Integer

        Private _toNodePLL As Integer

        ''' <summary>
        ''' Link part IDs already found to close a feedback loop, so a later path crossing the same
        ''' link is flagged without scanning its steps.
        ''' </summary>
        Private _feedbackList As New ArrayList
#End Region 'Private Variables

#Region " Public Properties "
        Private Property MaxPLLevel() As Integer
            Get
                Return _maxPLLevel
            End Get
            Set(ByVal Value As Integer)
                ' Never lowers the stored maximum: setting 2 when the maximum is 5 leaves 5.
                _maxPLLevel = Math.Max(Value, _maxPLLevel)
            End Set
        End Property

        Private Property PathPLLevel() As Integer
            Get
                Return _pathPLLevel
            End Get
            Set(ByVal Value As Integer)
                ' Every assignment through this property also raises _maxPLLevel, which is how the
                ' maximum keeps track of all levels; direct writes to _pathPLLevel bypass this.
                _pathPLLevel = Value
                _maxPLLevel = Math.Max(Value, _maxPLLevel)
            End Set
        End Property

        Public ReadOnly Property FromNodeNumber() As Integer
            Get
                Return _fromNodeNumber
            End Get

        End Property

        Public ReadOnly Property FromNodePLL() As Integer
            Get
                Return _fromNodePLL
            End Get

        End Property

        Public ReadOnly Property ToNodeNumber() As Integer
            Get
                Return _toNodeNumber
            End Get

        End Property

        Public ReadOnly Property ToNodePLL() As Integer
            Get
                Return _toNodePLL
            End Get

        End Property
#End Region 'Public Properties

#Region " Public Methods "
        ''' <summary>
        ''' Builds one step from the link and its two end nodes, flags feedback, appends the step to
        ''' the current path and updates gate levels; when the step is the path's last (complete,
        ''' bad or feedback) it also stops the path. Returns True when the step closed a feedback
        ''' loop, so the caller can end the path there.
        ''' </summary>
        Public Function StorePath(ByVal graphLink As GraphLink, ByVal from3DNode As Node3D, ByVal to3DNode As Node3D, ByVal completePath As Boolean, ByVal badPath As Boolean) As Boolean
            Dim isFeedback As Boolean = False

            Dim _tempStep As New PathRepository.PathStep
            With _tempStep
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

            'feedback is true if the node receives its output as input
            Try
                ' A step into a function block is never feedback. Otherwise the link counts as
                ' feedback if it was flagged before, or if the target node already appears as a
                ' from node in this path, meaning the path came back to a node it left.
                If Not to3DNode.IsFunctionBlock Then
                    If _feedbackList.Contains(graphLink.PartID) Then
                        isFeedback = True
                    Else
                        isFeedback = CheckFeedBack(to3DNode.NodePartId)
                        If isFeedback Then
                            _feedbackList.Add(graphLink.PartID)
                        End If
                    End If

                End If
                _tempStep.isFeedback = isFeedback
                ' Add throws on a duplicate key, and this line throws when _thisPath is Nothing;
                ' both land in the Catch, which skips the counter increment, the level update and
                ' the stop.
                _thisPath.Steps.Add(_pathStepNumber, _tempStep)

                _pathStepNumber = _pathStepNumber + 1
                ' Feedback ends the path just like a complete or bad path does.
                Dim isLastStep As Boolean = completePath Or badPath Or isFeedback
                ' PathStep is a class, so the levels UpdateNodeLevels fills in after the Add still
                ' change the step stored in the path.
                UpdateNodeLevels(_tempStep, isLastStep)
                If isLastStep Then
                    StopPath(badPath, isFeedback)
                End If
            Catch ex As Exception
                ' Only the two Nothing cases are logged; any other exception passes without a
                ' message, and isFeedback as computed so far is still returned.
                If _thisPath Is Nothing Then
                    _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PathRepository, "Crap, could not store path because path structure # " & _pathStepNumber.ToString & " was empty.")
                ElseIf _thisPath.Steps Is Nothing Then
                    _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PathRepository, "Crap, could not add steps to path # " & _pathStepNumber.ToString & " because steps structure was empty.")
                End If
            End Try

            Return isFeedback
        End Function

        ''' <summary>
        ''' Resets the step counter and starts an empty path. For a multi-path start, the path first
        ''' takes over the steps of the most recently stored path up to the step that reaches
        ''' fromNodeNo, and it continues from that node's recorded level; otherwise it starts at
        ''' level 0.
        ''' </summary>
        Public Sub StartNewPath(ByVal pathNo As Integer, ByVal traverseNo As Integer, ByVal boxNo As Integer, Optional ByVal multiPath As Boolean = False, Optional ByVal fromNodeNo As Integer = -1)
            ' The number logged is still the previous path's step count, because the reset comes
            ' afterwards.
            _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PathRepository, "Start new path # " & _pathStepNumber.ToString & " in Path Repository.")

            'reset at beginning of each path
            _pathStepNumber = 0

            _pathNumber = pathNo
            _traverseNo = traverseNo
            _boxNo = boxNo
            _thisPath = New PathsStore.SinglePath

            If multiPath Then
                ' _thisPath and _multiPathLinks must exist before CopyMultiPaths runs, since it
                ' adds to both; it also moves _pathStepNumber past the copied steps.
                _multiPathLinks = New SortedList
                CopyMultiPaths(fromNodeNo)
                ' Written to the field directly, so _maxPLLevel is not updated here.
                _pathPLLevel = _logicNodes.Item(fromNodeNo)
            Else
                _pathPLLevel = 0
                _multiPathLinks = Nothing
            End If
            ' Stays -1 when the caller gave no start node.
            _multiPathPartId = fromNodeNo


        End Sub

        ''' <summary>
        ''' Opens the path finder output file and writes two header lines starting with ';': the
        ''' first names the fields of each path line and the second those of each step line. This
        ''' must come before any StorePath call, because StopPath writes to this writer.
        ''' </summary>
        Public Sub StartRecording()
            _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PathRepository, "Start recording in Path Repository.")

            'resets at the start of every PL Compiling session
            _pathStepNumber = 0
            _pathNumber = 1
            _fileOutput = _myFileHandler.GetFileWriter(ICompilerFileHandler.Files.PathFinderOutput)
            _fileOutput.WriteLine(";,Path#,Traverse#,Box#,Feedback,CompletePath")
            _fileOutput.WriteLine(";,Step#,FromNode#,FromNodeName,FromPortName,Link#,ToNode#,ToNodeName,ToPortName")

        End Sub

        ''' <summary>
        ''' Ends a session. The push to the top level and the per-level checks run only when the
        ''' overall level count is within the allowed maximum; otherwise CheckPLLevel has already
        ''' warned the user.
        ''' </summary>
        Public Sub StopRecording()
            _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PathRepository, "Stop recording path # " & _pathStepNumber.ToString & "  in Path Repository.")

            'If after the last stop of all paths the PL levels were not too high
            'push all end nodes to the highest level of the diagram
            'then check gate counts and inputs
            If CheckPLLevel() Then
                ' Runs first, so every path's end node sits on the top level before gates are
                ' counted per level.
                PushAllLastNodesToMaxPLLevel()
                CheckGatesAndEndInputLevelsPerLevel()
            End If


        End Sub

        ''' <summary>
        ''' Rewinds the read cursor to the first path and returns its first visible link number, or
        ''' -1 when no path was stopped as good or feedback.
        ''' </summary>
        Public Function GetFirstPath() As Integer
            Dim totalLinks As Integer = -1

            _pathNoPLC = 0
            _stepNoPLC = 0

            If _goodPaths > 0 Then
                totalLinks = GetNextPath()
            End If

            Return totalLinks
        End Function

        ''' <summary>
        ''' Returns the link number of the next step that is not an Invisible link, taking steps
        ''' only from complete paths, and leaves the cursor on the step after it. The from and to
        ''' levels of the returned step are copied to FromNodePLL and ToNodePLL.
        ''' </summary>
        Public Function GetNextPath() As Integer

            Dim linkNumber As Integer = -1

            'If the current path is used up, advances the path counter up to the next complete path.
            Dim singlePath As PathsStore.SinglePath = pathColl.Item(_pathNoPLC)
            While linkNumber = -1 'if pathStep returns anything but a step with invisible link, linkNumber is not longer -1
                ' Once every step of the current path has been read, move to the start of the next
                ' path.
                If singlePath.TotalSteps = _stepNoPLC Then

                    _pathNoPLC = _pathNoPLC + 1
                    _stepNoPLC = 0
                    singlePath = pathColl.Item(_pathNoPLC)
                End If
                ' Paths stopped as bad are passed over.
                While Not singlePath.CompletePath
                    _pathNoPLC = _pathNoPLC + 1
                    _stepNoPLC = 0
                    singlePath = pathColl.Item(_pathNoPLC)
                End While

                Dim pathStep As PathRepository.PathStep = singlePath.Steps.Item(_stepNoPLC)
                ' Invisible links are stepped past without being returned.
                If pathStep.LinkType = GraphLink.GraphLinkType.Invisible Then
                    _stepNoPLC = _stepNoPLC + 1
                Else
                    linkNumber = pathStep.LinkNumber

                    RecordNodePLLs(pathStep)

                End If

            End While
            ' Advance past the returned step so the next call starts after it.
            _stepNoPLC = _stepNoPLC + 1

            Return linkNumber

        End Function


#End Region 'Public Methods

#Region " Private Methods "

        ''' <summary>
        ''' Writes the finished path to the output file, counts it, and stores it in pathColl with
        ''' its totals. Example: a good path 4 of traverse 2 in box 1 writes ':,4,2,1,False,True',
        ''' followed by one line per step numbered from 1.
        ''' </summary>
        Private Sub StopPath(ByVal isBad As Boolean, ByVal isFeedBack As Boolean)
            Dim stepNo As Integer
            Dim feedbackFound As Integer
            Dim goodPath As Boolean = Not isBad
            Dim pathStep As PathRepository.PathStep

            _fileOutput.WriteLine(":," & _pathNumber.ToString & "," & _traverseNo.ToString & "," & _boxNo.ToString & "," & isFeedBack.ToString & "," & (goodPath Or isFeedBack).ToString)

            feedbackFound = 0
            If isFeedBack Then
                _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PathRepository, "Feedback Stop Path in Path Repository.")
                feedbackFound = 1
                _goodPaths = _goodPaths + 1
            ElseIf goodPath Then
                _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PathRepository, "Good Stop Path in Path Repository.")
                _goodPaths = _goodPaths + 1
            Else
                _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PathRepository, "BAD Stop Path in Path Repository.")
            End If

            Try
                For stepNo = 0 To _thisPath.Steps.Count - 1
                    pathStep = _thisPath.Steps.Item(stepNo)
                    _fileOutput.WriteLine("," & (stepNo + 1).ToString & "," & pathStep.fromNodePartId.ToString & "," & pathStep.fromNodeName & "," & pathStep.fromPortName & "," & pathStep.LinkNumber.ToString & "," & pathStep.toNodePartId.ToString & "," & pathStep.toNodeName & "," & pathStep.toPortName)
                Next

                _thisPath.TotalSteps = _pathStepNumber
                ' Feedback paths are marked complete, so GetNextPath replays them too.
                _thisPath.CompletePath = goodPath Or isFeedBack
                _thisPath.PathNumber = _pathNumber
                _thisPath.TraverseNumber = _traverseNo
                pathColl.Add(_thisPath)
            Catch ex As Exception
                ' Without a path object, an empty placeholder is stored instead so pathColl still
                ' gets one entry for this path, and the user is told.
                If _thisPath Is Nothing Then
                    Dim emptyPath As New PathsStore.SinglePath
                    emptyPath.TotalSteps = _pathStepNumber
                    emptyPath.CompletePath = goodPath Or isFeedBack
                    emptyPath.PathNumber = _pathNumber
                    emptyPath.TraverseNumber = _traverseNo
                    pathColl.Add(emptyPath)
                    MsgBox(String.Format(MLString.ml_string(362, "Error writting out PathFinder's path list. ThisPath structure for # {0} is empty."), _pathStepNumber.ToString))
                ElseIf _thisPath.Steps Is Nothing Then
                    MsgBox(String.Format(MLString.ml_string(361, "Error writting out PathFinder's path list. ThisPath's # {0} Steps structure is empty."), _pathStepNumber.ToString))
                End If
            End Try

            ' Cleared so StorePath cannot add to a stopped path; the next path needs StartNewPath.
            _thisPath = Nothing
        End Sub

        ''' <summary>
        ''' Stores the PL levels of the last path step's nodes for outside reference
        ''' </summary>
        Private Sub RecordNodePLLs(ByVal ThePathStep As PathRepository.PathStep)
            _fromNodePLL = ThePathStep.fromNodePLLevel

            _toNodePLL = ThePathStep.toNodePLLevel

        End Sub

        ''' <summary>
        ''' Assigns PL levels to the two gates of one step according to the link type, updating
        ''' _pathPLLevel, _logicNodes and the step's own level fields. Connector and Standard links
        ''' move one level up from the from gate, while an Invisible link moves one level down and
        ''' drops the from gate. A known gate keeps the higher of its stored level and the path's
        ''' level. Example: at level 0, Standard A to B with both new stores A at 0 and B at 1; a
        ''' following Standard B to C stores C at 2, or at the maximum if that step is last.
        ''' </summary>
        Private Sub UpdateNodeLevels(ByVal SingleStep As PathRepository.PathStep, ByVal LastStep As Boolean)
            Dim fromGate As Integer
            Dim toGate As Integer
            Dim fromGatePLLevel As Integer
            Dim toGatePLLevel As Integer
            With SingleStep
                fromGate = .fromNodePartId
                toGate = .toNodePartId


                _myFileHandler.WriteStuff(ICompilerFileHandler.Files.GatesStore, "- Updating Node Levels of " & fromGate.ToString & " and " & toGate.ToString)
                SingleStep.isLastStep = LastStep
                Select Case .LinkType
                    Case GraphLink.GraphLinkType.Connector
                        _myFileHandler.WriteStuff(ICompilerFileHandler.Files.GatesStore, "-- Connector Link " & .LinkNumber.ToString)

                        _myFileHandler.WriteStuff(ICompilerFileHandler.Files.GatesStore, "--- From Gate skipped again on level " & _pathPLLevel.ToString)
                        ' A connector's from gate is not stored; the step only records the current
                        ' path level.
                        .fromNodePLLevel = _pathPLLevel

                        PathPLLevel += 1

                        If _logicNodes.Contains(toGate) Then
                            toGatePLLevel = _logicNodes.Item(toGate)

                            ' Never lowers a gate: if B is already at 4 and the path arrives at 2,
                            ' both the path and B become 4.
                            PathPLLevel = Math.Max(_pathPLLevel, toGatePLLevel)
                            ' The last gate of a path is lifted to the highest level seen so far.
                            If LastStep Then
                                PathPLLevel = _maxPLLevel
                            End If
                            _logicNodes.Item(toGate) = PathPLLevel

                            _myFileHandler.WriteStuff(ICompilerFileHandler.Files.GatesStore, "--- To Gate set to " & _pathPLLevel.ToString)
                        Else
                            If LastStep Then
                                PathPLLevel = _maxPLLevel
                            End If
                            _logicNodes.Add(toGate, PathPLLevel)
                            _myFileHandler.WriteStuff(ICompilerFileHandler.Files.GatesStore, "--- NEW To Gate set to " & _pathPLLevel.ToString)


                        End If

                        .toNodePLLevel = _pathPLLevel


                    Case GraphLink.GraphLinkType.Invisible
                        _myFileHandler.WriteStuff(ICompilerFileHandler.Files.GatesStore, "-- Invisible Link " & .LinkNumber.ToString)

                        ' Decremented on the field, then clamped to 0 through the property, so the
                        ' level never goes below 0.
                        _pathPLLevel -= 1
                        If PathPLLevel < 0 Then
                            PathPLLevel = 0
                            _myFileHandler.WriteStuff(ICompilerFileHandler.Files.GatesStore, "--- Path Level decrement went NEGATIVE " & _pathPLLevel.ToString)
                        End If

                        ' The from gate of an invisible link is taken out of the level map;
                        ' removing a key that is absent leaves the SortedList unchanged.
                        _logicNodes.Remove(fromGate)

                        _myFileHandler.WriteStuff(ICompilerFileHandler.Files.GatesStore, "--- From Gate removed from level " & _pathPLLevel.ToString)
                        .fromNodePLLevel = _pathPLLevel

                        _myFileHandler.WriteStuff(ICompilerFileHandler.Files.GatesStore, "--- To Gate skipped on level " & _pathPLLevel.ToString)
                        .toNodePLLevel = _pathPLLevel

                    Case GraphLink.GraphLinkType.Standard
                        _myFileHandler.WriteStuff(ICompilerFileHandler.Files.GatesStore, "-- Standard Link " & .LinkNumber.ToString)

                        If _logicNodes.Contains(fromGate) Then
                            ' A function block as from gate counts as level 0, so it never pushes
                            ' the path up; the path level becomes the higher of the two and is
                            ' written back to the gate.
                            If .fromNodeIsFunctionBlock Then
                                fromGatePLLevel = 0
                            Else
                                fromGatePLLevel = _logicNodes.Item(fromGate)
                            End If
                            PathPLLevel = Math.Max(_pathPLLevel, fromGatePLLevel)
                            _logicNodes.Item(fromGate) = _pathPLLevel
                            _myFileHandler.WriteStuff(ICompilerFileHandler.Files.GatesStore, "--- From Gate set to " & _pathPLLevel.ToString)
                        Else
                            ' A new from gate is stored at the current path level, clamped to 0.
                            If PathPLLevel < 0 Then
                                PathPLLevel = 0
                                _myFileHandler.WriteStuff(ICompilerFileHandler.Files.GatesStore, "--- Path Level was NEGATIVE " & _pathPLLevel.ToString)
                            End If
                            _logicNodes.Add(fromGate, _pathPLLevel)
                            _myFileHandler.WriteStuff(ICompilerFileHandler.Files.GatesStore, "--- NEW From Gate set to " & _pathPLLevel.ToString)
                        End If


                        .fromNodePLLevel = _pathPLLevel

                        ' The to gate goes one level above the from gate.
                        PathPLLevel += 1
                        If _logicNodes.Contains(toGate) Then
                            toGatePLLevel = _logicNodes.Item(toGate)

                            PathPLLevel = Math.Max(_pathPLLevel, toGatePLLevel)
                            If LastStep Then
                                PathPLLevel = _maxPLLevel
                            End If
                            ' On a feedback step a known to gate keeps its level, so the loop back
                            ' does not raise it, though the path level is still raised.
                            If .isFeedback Then
                                _myFileHandler.WriteStuff(ICompilerFileHandler.Files.GatesStore, "--- NOT setting To Gate because of feedback " & _pathPLLevel.ToString)
                            Else
                                _logicNodes.Item(toGate) = _pathPLLevel
                                _myFileHandler.WriteStuff(ICompilerFileHandler.Files.GatesStore, "--- To Gate set to " & _pathPLLevel.ToString)
                            End If
                        Else
                            If LastStep Then
                                PathPLLevel = _maxPLLevel
                            End If
                            _logicNodes.Add(toGate, _pathPLLevel)
                            _myFileHandler.WriteStuff(ICompilerFileHandler.Files.GatesStore, "--- NEW To Gate set to " & _pathPLLevel.ToString)

                        End If

                        .toNodePLLevel = _pathPLLevel

                End Select

            End With

        End Sub

        ''' <summary>
        ''' Returns False and warns the user when the highest level exceeds MaxPLLevelAllowed; a
        ''' limit of -1 always passes.
        ''' </summary>
        Private Function CheckPLLevel() As Boolean
            If _logicSetupData.MaxPLLevelAllowed <> -1 AndAlso _maxPLLevel > _logicSetupData.MaxPLLevelAllowed Then
                CheckPLLevel = False
                _myFileHandler.WriteStuff(ICompilerFileHandler.Files.GatesStore, "Too many PLLevels " & _maxPLLevel.ToString)

                MsgBox(MLString.ml_string(405, "Too many logic levels."))
            Else
                CheckPLLevel = True
            End If

        End Function

        ''' <summary>
        ''' when the last step on any path was found, puth the end gates of all paths to the highest level 
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub PushAllLastNodesToMaxPLLevel()
            Dim i As Integer
            Dim thisStep As PathRepository.PathStep
            Dim lastStepNo As Integer
            Dim toNodeId As Integer
            ' Covers every stored path, good or bad, and leaves _thisPath pointing at the last
            ' one.
            For i = 0 To pathColl.Count - 1 'for each path
                _thisPath = pathColl.Item(i)
                'get the last from toNode (it is a function block, so it is a from gate for all) and put it to the highest level
                lastStepNo = _thisPath.Steps.Count - 1
                ' StorePath and CopyMultiPaths give steps the keys 0, 1, 2 and so on, so the last
                ' step's key is Count - 1.
                thisStep = _thisPath.Steps.Item(lastStepNo)
                toNodeId = thisStep.toNodePartId
                ' Setting an ID that is not yet in the map adds it.
                _logicNodes.Item(toNodeId) = MaxPLLevel
            Next
        End Sub

        ''' <summary>
        ''' Counts gates per level and checks them against the setup limits. Level 0 is checked
        ''' against the point limit as inputs, the top level against it as outputs, and every level
        ''' in between against the gates-per-level limit; the count without those two levels is
        ''' checked against the diagram total. Example: with top level 3 and gates on levels 0, 0,
        ''' 1, 2, 3, totalGates ends at 5 - 3 = 2.
        ''' </summary>
        Private Sub CheckGatesAndEndInputLevelsPerLevel()
            Dim messageedAlready As Integer
            ' VB array bounds are inclusive, so this holds _maxPLLevel + 1 counters, one for each
            ' level from 0 to _maxPLLevel.
            Dim levelCount(_maxPLLevel) As Integer
            ' The loop below shows at most this many message boxes, however many per-level limits
            ' are exceeded.
            messageedAlready = 1
            For i As Integer = 0 To levelCount.Length - 1
                levelCount(i) = 0
            Next
            Dim levelsFound As Integer
            levelsFound = levelCount.Length - 1
            _myFileHandler.WriteStuff(ICompilerFileHandler.Files.GatesStore, "Path Repository has found " & levelsFound.ToString & " levels.")
            Dim messagesAppeared As Integer = 0

            Dim totalGates As Integer = _logicNodes.Count

            Dim selectedLevelPL As Integer
            Dim selectedNode As Integer

            For selectedNode = 0 To _logicNodes.Count - 1
                selectedLevelPL = _logicNodes.GetByIndex(selectedNode)
                ' Counts are running totals, so a limit is reported at the gate that first exceeds
                ' it, and logged again for each later gate on that level.
                levelCount(selectedLevelPL) = levelCount(selectedLevelPL) + 1
                _myFileHandler.WriteStuff(ICompilerFileHandler.Files.GatesStore, "Gate ID " & selectedNode.ToString & " on PLLevel " & selectedLevelPL.ToString & " of " & levelCount(selectedLevelPL).ToString)

                If selectedLevelPL = 0 Then
                    totalGates -= 1
                    ' Level 0 gates are excluded from the total gate count.
                    If _logicSetupData.MaxPointsAllowedPerPLLevel <> -1 AndAlso levelCount(selectedLevelPL) > _logicSetupData.MaxPointsAllowedPerPLLevel Then
                        _myFileHandler.WriteStuff(ICompilerFileHandler.Files.GatesStore, "Too many inputs points " & levelCount(selectedLevelPL).ToString)

                        If messagesAppeared < messageedAlready Then
                            MsgBox(String.Format(MLString.ml_string(404, "Too many input points on first logic level {0}"), selectedLevelPL.ToString))
                            messagesAppeared = messagesAppeared + 1
                        End If

                    End If

                ElseIf selectedLevelPL = levelsFound Then
                    ' Top-level gates are excluded from the total gate count as well.
                    totalGates -= 1
                    If _logicSetupData.MaxPointsAllowedPerPLLevel <> -1 AndAlso levelCount(selectedLevelPL) > _logicSetupData.MaxPointsAllowedPerPLLevel Then
                        _myFileHandler.WriteStuff(ICompilerFileHandler.Files.GatesStore, "Too many output points " & levelCount(selectedLevelPL).ToString)
                        If messagesAppeared < messageedAlready Then
                            MsgBox(String.Format(MLString.ml_string(403, "Too many output points on last logic level {0}"), selectedLevelPL.ToString))
                            messagesAppeared = messagesAppeared + 1
                        End If
                    End If

                ElseIf _logicSetupData.MaxGatesAllowedPerPLLevel <> -1 AndAlso levelCount(selectedLevelPL) > _logicSetupData.MaxGatesAllowedPerPLLevel Then
                    _myFileHandler.WriteStuff(ICompilerFileHandler.Files.GatesStore, "Too many gates " & selectedNode.ToString & " per logic level on level " & selectedLevelPL.ToString & " of " & levelsFound.ToString)

                    If messagesAppeared < messageedAlready Then
                        MsgBox(String.Format(MLString.ml_string(363, "Too many gates per logic level on level {0}"), selectedLevelPL.ToString))
                        messagesAppeared = messagesAppeared + 1
                    End If
                Else
                    _myFileHandler.WriteStuff(ICompilerFileHandler.Files.GatesStore, "Normal path.")
                End If

            Next

            ' Only gates strictly between the first and top levels count towards the diagram
            ' limit.
            If _logicSetupData.MaxGatesAllowedDiagram <> -1 AndAlso totalGates > _logicSetupData.MaxGatesAllowedDiagram Then
                _myFileHandler.WriteStuff(ICompilerFileHandler.Files.GatesStore, "Too many total gates " & totalGates.ToString & " no more than " & _logicSetupData.MaxGatesAllowedDiagram.ToString)
                MsgBox(MLString.ml_string(402, "Too many total gates."))

            End If


        End Sub

#End Region 'Private Methods

#Region " Supporting Classes "
        ''' <summary>
        ''' One link of a path with its two end nodes; UpdateNodeLevels fills in the level fields
        ''' after the step is stored.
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

            'these are unused
            Public NodeNumber As Integer
            Public NodeName As String
            Public PortName As String
            ''' <summary>
            ''' isFeedback is set by StorePath before the level update, which reads it to keep a
            ''' known to gate unchanged on feedback.
            ''' </summary>
            Public isFeedback As Boolean = False
            Public isLastStep As Boolean = False

        End Class

#End Region 'Supporting Classes

        ''' <summary>
        ''' Every stopped path, in the order StopPath stored it; GetNextPath, CopyMultiPaths and the
        ''' end-of-session checks all read from here.
        ''' </summary>
        Public pathColl As New PathsStore

        ''' <summary>
        ''' Checks if the next node is a feedback to the current path
        ''' </summary>
        ''' <param name="nodeId"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function CheckFeedBack(ByVal nodeId As Integer) As Boolean
            Dim stepNo As Integer
            Dim LastStep As PathRepository.PathStep

            If Not _thisPath.Steps Is Nothing Then
                For stepNo = 0 To _thisPath.Steps.Count - 1

                    LastStep = _thisPath.Steps.GetByIndex(stepNo)
                    ' A match means the target node was left earlier on this path, so the step
                    ' closes a loop; steps copied at a multi-path start count too.
                    If LastStep.fromNodePartId = nodeId Then
                        Return True
                    End If

                Next

            End If

            Return False
        End Function


        ''' <summary>
        ''' any path must start with a start of another path and keep all previous links that belong to the entire path(s) to the start
        ''' </summary>
        ''' <param name="nodeId"></param>
        ''' <remarks></remarks>
        Private Sub CopyMultiPaths(ByVal nodeId As Integer)

            Dim theStep As PathRepository.PathStep
            Dim stepNo As Integer = -1
            ' Always branches from the most recently stored path.
            Dim fromPath As PathsStore.SinglePath = pathColl.Item(pathColl.Count - 1)

            For fromStepNo As Integer = 0 To fromPath.Steps.Count - 1

                Dim fromStep As PathRepository.PathStep = fromPath.Steps.GetByIndex(fromStepNo)

                ' Only names, IDs, ports, link number and type are copied; levels and flags start
                ' at their defaults.
                theStep = New PathRepository.PathStep
                theStep.fromNodeName = fromStep.fromNodeName
                theStep.fromNodePartId = fromStep.fromNodePartId
                theStep.fromPortName = fromStep.fromPortName

                theStep.LinkNumber = fromStep.LinkNumber

                theStep.toNodeName = fromStep.toNodeName
                theStep.toNodePartId = fromStep.toNodePartId
                theStep.toPortName = fromStep.toPortName

                theStep.LinkType = fromStep.LinkType

                ' Keeps the original step keys, so the new path's keys continue in the same order.
                _thisPath.Steps.Add(fromPath.Steps.GetKey(fromStepNo), theStep)
                _multiPathLinks.Add(fromPath.Steps.GetKey(fromStepNo), theStep)

                ' Copying stops after the step that reaches the branch node, and the next stored
                ' step takes the following key.
                If fromStep.toNodePartId = nodeId Then
                    stepNo = fromStepNo
                    _pathStepNumber = fromStepNo + 1
                    Exit For
                End If

            Next

            ' When the node is not on that path no steps are kept, and the path starts again from
            ' key 0.
            If stepNo = -1 Then _thisPath.Steps.Clear()

        End Sub

    End Class
#End Region 'PathRepository Declaration

End Namespace
