Imports Basler.IXSATRO.LogicLibrary.BaslerMarkers

Namespace LogicCompiler

    Public Class LevelsKeeper

        ''' <summary>
        ''' Finished levels, with level number n at index n - 1; the PresentLevel setter and WrapUp
        ''' append to it, AddThisRemainder pads it, and CheckInterconnects walks it.
        ''' </summary>
        Private _levels As LevelCollection
        ''' <summary>
        ''' The level that every port-number call reads and changes. It is Nothing until
        ''' PresentLevel is first set to a number above the stored count, so counts, trades and
        ''' used-port calls depend on that first set.
        ''' </summary>
        Private _nextLevel As LevelStructure
        ''' <summary>
        ''' Set only when the PresentLevel setter revisits a stored level: the entry at index number
        ''' + 1 when that index is below the last, otherwise Nothing.
        ''' </summary>
        Private _prevLevel As LevelStructure
        ''' <summary>
        ''' Starts at 0, so the first set to any positive number counts as a change.
        ''' </summary>
        Private _presentLevel As Integer
        Private _SubNodes As NodeCollection
        Private _virtSubNodes As NodeCollection
        ''' <summary>
        ''' Maps an input BPI to the numbers of the SubNodes reading it. It is filled on each level
        ''' change and only created, never cleared, in this class, so entries gather across levels.
        ''' </summary>
        Private BPIsThisLevel As Dictionary(Of Integer, ArrayList)
        ''' <summary>
        ''' Running tallies for the level in progress, copied into _nextLevel by the setters below
        ''' and reloaded from it when a stored level is revisited.
        ''' </summary>
        Private _portCount As Integer
        Private _inputPortCount As Integer
        Private _outputPortCount As Integer
        Private _indexToNextUsedPortNumber As Integer
        ''' <summary>
        ''' Duplicate input numbers found on one level by CheckInterconnects; cleared after that
        ''' level's push attempt.
        ''' </summary>
        Private _inputPortNumbersCausingBoundaryIssue As ArrayList
        ''' <summary>
        ''' Filled by MoveNodeToNextLevel with the levels and node numbers of the latest move.
        ''' </summary>
        Private shiftedNodeInfo As _shiftedNodeInfo

        ''' <summary>
        ''' _nextLevel is left as Nothing here; the PresentLevel setter creates or loads it.
        ''' </summary>
        Public Sub New()
            _levels = New LevelCollection
            Me.SubNodes = New NodeCollection
            Me.virtSubNodes = New NodeCollection
            BPIsThisLevel = New Dictionary(Of Integer, ArrayList)
            _indexToNextUsedPortNumber = 0
            _inputPortNumbersCausingBoundaryIssue = New ArrayList
        End Sub

        Public ReadOnly Property NextLevel() As LevelStructure
            Get
                Return _nextLevel
            End Get
        End Property

        ''' <summary>
        ''' Changing the number first runs the boundary-alignment pass over SubNodes for the level
        ''' being left, then switches _nextLevel; setting the current number again does nothing at
        ''' all.
        ''' </summary>
        Public Property PresentLevel() As Integer
            Get
                Return _presentLevel
            End Get
            Set(ByVal value As Integer)
                If _presentLevel <> value Then
                    SetPreferredBoundaryAlignments()
                    SavePreferredBoundaryAlignments()
                    _presentLevel = value
                    ' Levels are stored by number at index number - 1. A number past the stored
                    ' count starts a fresh level, and the level in progress is appended first,
                    ' except when starting level 1 or when it is already stored. Example: with 2
                    ' stored levels, setting 3 appends the level in progress and starts an empty
                    ' level 3.
                    If value > _levels.Count Then
                        If value <> 1 AndAlso Not IsStoredLevel(_nextLevel) Then
                            _levels.Add(_nextLevel)
                        End If
                        _nextLevel = New LevelStructure
                        _nextLevel.levelNumber = value
                        ' A new level starts all three tallies at zero.
                        _portCount = 0
                        _inputPortCount = 0
                        _outputPortCount = 0
                    Else
                        ' Revisiting makes the stored level the working level, and its saved
                        ' tallies replace the keeper's, so later counts continue from them.
                        ' Numbers start at 1: a value of 0 with an empty list would ask for index
                        ' -1.
                        _nextLevel = _levels.item(_presentLevel - 1)
                        ' Example: with 5 stored levels, setting 2 takes index 1 as the working
                        ' level and index 3 as _prevLevel; setting 4 gives Nothing, because 4 is
                        ' not below 4.
                        If _presentLevel < _levels.Count - 1 Then
                            _prevLevel = _levels.item(_presentLevel + 1)
                        Else
                            _prevLevel = Nothing
                        End If
                        _portCount = _nextLevel.portCount
                        _inputPortCount = _nextLevel.inputPortCount
                        _outputPortCount = _nextLevel.outputPortCount
                    End If
                End If
            End Set
        End Property

        Public Property SubNodes() As NodeCollection
            Get
                Return _SubNodes
            End Get
            Set(ByVal value As NodeCollection)
                _SubNodes = value
            End Set
        End Property

        Private Property virtSubNodes() As NodeCollection
            Get
                Return _virtSubNodes
            End Get
            Set(ByVal value As NodeCollection)
                _virtSubNodes = value
            End Set
        End Property

        ''' <summary>
        ''' Assigning adds rather than replaces: setting 3 twice leaves 6. The sum is mirrored into
        ''' _nextLevel.portCount.
        ''' </summary>
        Public Property PortCount() As Integer
            Get
                Return _portCount
            End Get
            Set(ByVal value As Integer)
                _portCount += value
                _nextLevel.portCount = _portCount
            End Set
        End Property

        Public Property InputPortCount() As Integer
            Get
                Return _inputPortCount
            End Get
            Set(ByVal value As Integer)
                ' The assigned value is a port number, not a count. It is recorded as used and the
                ' tally rises by one whatever the number. UsedInPortNumber also bumps
                ' _nextLevel.inputPortCount, but the lines below overwrite that field with the
                ' keeper's tally, so both end equal.
                UsedInPortNumber = value
                _inputPortCount += 1
                _nextLevel.inputPortCount = _inputPortCount
            End Set
        End Property

        Public Property OutputPortCount() As Integer
            Get
                Return _outputPortCount
            End Get
            Set(ByVal value As Integer)
                ' Same scheme as InputPortCount for the output side: the value is the port number
                ' used, and the level's outputPortCount is then reset to the keeper's tally.
                UsedOutPortNumber = value
                _outputPortCount += 1
                _nextLevel.outputPortCount = _outputPortCount
            End Set
        End Property

        ''' <summary>
        ''' Returns the first number, from 0 up to one below the used-list length, that is absent
        ''' from _nextLevel.usedInPorts, or -1 when none is. Example: used {0, 1, 3} gives 2; used
        ''' {0, 1, 2} gives -1, as does an empty list, since only Count candidates are tried.
        ''' </summary>
        Private Function SmallestUnUsedInPortNumber() As Integer
            Dim smallest As Integer = -1
            Dim index As Integer
            With _nextLevel.usedInPorts
                For index = 0 To .Count - 1
                    If Not .Contains(index) Then
                        smallest = index
                        Exit For
                    End If
                Next
            End With
            Return smallest
        End Function

        ''' <summary>
        ''' Output-side twin of SmallestUnUsedInPortNumber, searching usedOutPorts the same way.
        ''' </summary>
        Private Function SmallestUnUsedOutPortNumber() As Integer
            Dim smallest As Integer = -1
            Dim index As Integer
            With _nextLevel.usedOutPorts
                For index = 0 To .Count - 1
                    If Not .Contains(index) Then
                        smallest = index
                        Exit For
                    End If
                Next
            End With
            Return smallest
        End Function

        ''' <summary>
        ''' Moves an input port number down to the lowest gap in _nextLevel.usedInPorts. The number
        ''' comes back unchanged when it is already below the first gap or there is no gap.
        ''' Otherwise the gap number is taken, each copy of OldPortNumber in the list is replaced by
        ''' it, and the list is sorted. Example: used {0, 1, 3, 5} and OldPortNumber 5 give gap 2,
        ''' the list becomes {0, 1, 2, 3}, and the result is 2.
        ''' </summary>
        Public Function FindLowestInputPortNumber(ByVal OldPortNumber As Integer) As Integer
            Dim smallest, usedCount As Integer
            Dim searching As Boolean
            Dim lowest As Integer = -1
            smallest = SmallestUnUsedInPortNumber()
            usedCount = _nextLevel.usedInPorts.Count
            If OldPortNumber < smallest Or smallest = -1 Then
                Return OldPortNumber
            End If
            searching = True
            While searching
                ' The first candidate comes straight from the gap search, so it is not in the list
                ' and the Else branch runs on the first pass.
                lowest = smallest
                If _nextLevel.usedInPorts.Contains(lowest) Then
                    smallest += 1
                Else
                    If lowest > OldPortNumber Then
                        lowest = OldPortNumber
                    Else
                        ' Each pass adds the gap number and drops one copy of OldPortNumber, so
                        ' every duplicate is remapped to the same gap. Each add also raises
                        ' _nextLevel.inputPortCount by one, while the removal leaves that count
                        ' alone.
                        Do While _nextLevel.usedInPorts.Contains(OldPortNumber)
                            UsedInPortNumber = lowest
                            RemoveInPortNumber(OldPortNumber)
                        Loop
                        ' The gap number was appended at the end, so sorting restores ascending
                        ' order.
                        _nextLevel.usedInPorts.Sort()
                    End If
                    searching = False
                End If
            End While
            Return lowest
        End Function

        ''' <summary>
        ''' Output-side twin of FindLowestInputPortNumber, acting on usedOutPorts and
        ''' outputPortCount.
        ''' </summary>
        Public Function FindLowestOutputPortNumber(ByVal OldPortNumber As Integer) As Integer
            Dim smallest, usedCount As Integer
            Dim searching As Boolean
            Dim lowest As Integer = -1
            smallest = SmallestUnUsedOutPortNumber()
            usedCount = _nextLevel.usedOutPorts.Count
            If OldPortNumber < smallest Or smallest = -1 Then
                Return OldPortNumber
            End If
            searching = True
            While searching
                lowest = smallest
                If _nextLevel.usedOutPorts.Contains(lowest) Then
                    smallest += 1
                Else
                    If lowest > OldPortNumber Then
                        lowest = OldPortNumber
                    Else
                        Do While _nextLevel.usedOutPorts.Contains(OldPortNumber)
                            UsedOutPortNumber = lowest
                            RemoveOutPortNumber(OldPortNumber)
                        Loop
                        _nextLevel.usedOutPorts.Sort()
                    End If
                    searching = False
                End If
            End While
            Return lowest
        End Function

        ''' <summary>
        ''' Records a used input number on the working level and raises the level's own count.
        ''' Nothing here checks for an existing entry.
        ''' </summary>
        Public WriteOnly Property UsedInPortNumber() As Integer
            Set(ByVal value As Integer)
                _nextLevel.usedInPorts.Add(value)
                _nextLevel.inputPortCount += 1
            End Set
        End Property

        ''' <summary>
        ''' Removes one occurrence per call; FindLowestInputPortNumber loops until none is left.
        ''' </summary>
        Private Sub RemoveInPortNumber(ByVal ThisPortNumber As Integer)
            _nextLevel.usedInPorts.Remove(ThisPortNumber)
        End Sub

        Public WriteOnly Property UsedOutPortNumber() As Integer
            Set(ByVal value As Integer)
                _nextLevel.usedOutPorts.Add(value)
                _nextLevel.outputPortCount += 1
            End Set
        End Property

        Private Sub RemoveOutPortNumber(ByVal ThisPortNumber As Integer)
            _nextLevel.usedOutPorts.Remove(ThisPortNumber)
        End Sub

        ''' <summary>
        ''' Compares by reference, so a different structure with equal contents does not count as
        ''' stored.
        ''' </summary>
        Private Function IsStoredLevel(ByVal Level As LevelStructure) As Boolean
            For Each storedLevel As LevelStructure In _levels
                If storedLevel Is Level Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' Only the stored levels and SubNodes are emptied. _presentLevel, _nextLevel, the tallies
        ''' and BPIsThisLevel keep their values, so setting PresentLevel to the unchanged number
        ''' afterwards does nothing.
        ''' </summary>
        Public Sub Reset()
            _levels.Clear()
            SubNodes.Clear()
        End Sub

        ''' <summary>
        ''' Appends the working level without the IsStoredLevel check that the PresentLevel setter
        ''' makes, so a level already in the list, such as one reloaded by revisiting, would be
        ''' added a second time.
        ''' </summary>
        Public Sub WrapUp()
            _levels.Add(_nextLevel)
        End Sub

        ''' <summary>
        ''' Picks the boundary that most of the node's ports share and records every other port as a
        ''' remainder. Boundaries are tallied from StartingWith on. Ties go to the entry met first,
        ''' since only a larger tally replaces the pick, and the winner becomes BoundaryLo. Example:
        ''' BoundaryLo 2, StartingWith 0, port boundaries 5, 5, 2, then a last port: tallies end 2→1
        ''' and 5→2, so BoundaryLo becomes 5.
        ''' </summary>
        Public Sub MarkAllConstrainedPorts(ByVal ThisNode As NodeStructure, ByVal StartingWith As Integer)
            Dim counts As ArrayList
            Dim boundaries As New ArrayList
            counts = New ArrayList
            boundaries.Add(ThisNode.BoundaryLo)
            counts.Add(StartingWith)
            Dim highest, portIndex As Integer
            Dim port As PortStructure
            Dim boundary, count, listIndex, thisCount, countIndex, markIndex As Integer
            Dim markedPort As PortStructure
            Dim location As Nortex
            ' A boundary not yet in the list is added with a tally of one. The list starts with BoundaryLo
            ' alone, with its tally starting at StartingWith. The last port is left out here and
            ' in the marking loop.
            For portIndex = StartingWith To ThisNode.ports.Count - 2
                port = CType(ThisNode.ports(portIndex), PortStructure)
                boundary = port.Boundary
                If boundaries.Contains(boundary) Then
                    listIndex = boundaries.LastIndexOf(boundary)
                    count = CInt(counts(listIndex))
                    count += 1
                    counts(listIndex) = count
                Else
                    boundaries.Add(boundary)
                    counts.Add(1)
                End If
            Next
            ' -1 is below any tally when StartingWith is zero or more, so the old BoundaryLo,
            ' listed first, is always a candidate.
            highest = -1
            For countIndex = 0 To counts.Count - 1
                thisCount = CInt(counts(countIndex))
                If thisCount > highest Then
                    highest = thisCount
                    ThisNode.BoundaryLo = CInt(boundaries(countIndex))
                End If
            Next
            ' Marking runs from index 0 whatever StartingWith is, so earlier ports are also marked
            ' and recorded. Changed ends True only for ports off the chosen boundary.
            For markIndex = 0 To ThisNode.ports.Count - 2
                markedPort = CType(ThisNode.ports(markIndex), PortStructure)
                markedPort.Changed = Not (markedPort.Boundary = ThisNode.BoundaryLo)
                If markedPort.Changed Then
                    ' The location pairs the node number with the port's index, so a remainder can
                    ' be traced back to its port.
                    location = New Nortex
                    location.NodeIndex = ThisNode.NodeNumber
                    location.PortIndex = markIndex
                    AddThisRemainder(markedPort.Boundary, ThisNode.Level, location, markedPort.BPI)
                End If
            Next
        End Sub

        ''' <summary>
        ''' Files a port under its level and boundary: the level's remainder list, indexed by the
        ''' boundary value, gets a BINNstructure holding the port's BPI and location. Level must be
        ''' at least 1 and the boundary non-negative for the indexes to exist. Example: level 3 with
        ''' one stored level pads two empty levels; boundary 5 with two remainders pads four more
        ''' and files under index 5.
        ''' </summary>
        Private Sub AddThisRemainder(ByVal Remainder As Integer, ByVal Level As Integer, ByVal LocatedHere As Nortex, ByVal BPI As Integer)
            Dim remainderCount As Integer
            Dim binn As BINNstructure
            Dim thisLevel As LevelStructure
            Dim remainderHolder As RemainderStructure
            ' Here, as elsewhere, a level is stored at index number - 1. Both _levels and the
            ' level's remainder list are padded with empty entries until both indexes exist.
            Do While _levels.Count < Level
                ' The padding levels are new structures, separate from _nextLevel, and their
                ' levelNumber is not set here.
                _levels.Add(New LevelStructure)
            Loop
            thisLevel = _levels.item(Level - 1)
            remainderCount = thisLevel.rems.Count
            Do While remainderCount <= Remainder
                thisLevel.rems.Add(New RemainderStructure)
                remainderCount = thisLevel.rems.Count
            Loop
            remainderHolder = CType(thisLevel.rems(Remainder), RemainderStructure)
            binn = New BINNstructure
            binn.BIN = BPI
            binn.Nort = LocatedHere
            remainderHolder.BINNs.Add(binn)
        End Sub

        ''' <summary>
        ''' Returns True when some input port lies outside the allowed boundaries. A buffer accepts
        ''' any boundary from BoundaryLo to BoundaryHi; any other node needs exactly BoundaryLo.
        ''' Each port visited also has RippledBPI set to -1 and Changed cleared, but the scan stops
        ''' at the first failing input, so later ports keep their old marks. Example: BoundaryLo 4,
        ''' BoundaryHi 6 and an input at 5 pass for a buffer but are out of bounds for other nodes.
        ''' </summary>
        Public Function CheckAllPortBoundaries(ByVal ThisNode As NodeStructure) As Boolean
            Dim outOfBounds As Boolean = False
            If ThisNode.nodeLCM = LogicComponentMnemonics.Buffer Then
                For Each port As PortStructure In ThisNode.ports
                    port.RippledBPI = -1
                    port.Changed = False
                    If port.Kind = portType.input AndAlso (port.Boundary < ThisNode.BoundaryLo Or port.Boundary > ThisNode.BoundaryHi) Then
                        outOfBounds = True
                        Exit For
                    End If
                Next
            Else
                For Each port As PortStructure In ThisNode.ports
                    port.RippledBPI = -1
                    port.Changed = False
                    If port.Kind = portType.input AndAlso port.Boundary <> ThisNode.BoundaryLo Then
                        outOfBounds = True
                        Exit For
                    End If
                Next
            End If
            Return outOfBounds
        End Function

        ''' <summary>
        ''' Slides the node's boundary window up by one until every input can be brought inside it.
        ''' No upper limit is checked. The loop ends only when
        ''' TryPushingAllInputsToPreferredBoundary returns True, which also happens when it catches
        ''' an exception before any trade fails.
        ''' </summary>
        Public Sub RevampPortNumbers(ByVal ThisNode As NodeStructure)
            With ThisNode
                Do While Not TryPushingAllInputsToPreferredBoundary(ThisNode)
                    .BoundaryLo += 1
                    .BoundaryHi += 1
                Loop
            End With
        End Sub

        ''' <summary>
        ''' Trades the BPI of each input outside the window for one on BoundaryLo, through the
        ''' working level. Success needs every trade. On the first refusal the trades already made
        ''' are reversed, in both the ports and the level's used list, and False is returned, so the
        ''' caller raises the window. A traded port keeps its former BPI in RippledBPI and is marked
        ''' Changed. Because the trade uses _nextLevel, PresentLevel must already be the node's
        ''' level.
        ''' </summary>
        Private Function TryPushingAllInputsToPreferredBoundary(ByVal ThisNode As NodeStructure) As Boolean
            Dim methodName As String
            Dim success As Boolean = True
            methodName = "TryPushingAllInputsToNextBoundary"
            Dim portIndex, tradedBPI As Integer
            Dim port As PortStructure
            Dim oldBPI, swapBPI As Integer
            Dim changedPort As PortStructure
            Dim ex As Exception
            Try
                With ThisNode
                    For portIndex = 0 To .ports.Count - 1
                        port = CType(.ports(portIndex), PortStructure)
                        If port.Kind = portType.input Then
                            port.Changed = False
                            oldBPI = port.BPI
                            If port.Boundary < .BoundaryLo Or port.Boundary > .BoundaryHi Then
                                tradedBPI = TradeMePortNumbers(port.BPI, .BoundaryLo, .Level)
                                If tradedBPI > -1 Then
                                    ' A trade that returns the same number leaves the port
                                    ' unmarked, so the undo below skips it.
                                    If oldBPI <> tradedBPI Then
                                        port.RippledBPI = oldBPI
                                        port.BPI = tradedBPI
                                        port.Changed = True
                                    End If
                                Else
                                    success = False
                                    Exit For
                                End If
                            Else
                                port.Changed = False
                            End If
                        End If
                    Next
                    If Not success Then
                        ' undo the trades made so far
                        For Each changedPort In ThisNode.ports
                            If changedPort.Changed Then
                                ' The level's used list is swapped back first, passing the traded
                                ' number and then the former one, while the port still holds the
                                ' traded number; the port is restored afterwards.
                                SwapBPIs(changedPort.BPI, changedPort.RippledBPI)
                                swapBPI = changedPort.RippledBPI
                                changedPort.BPI = swapBPI
                                changedPort.Changed = False
                            End If
                        Next
                    End If
                End With
            Catch ex
                Beep()
                Console.WriteLine("{0} exception {1}", methodName, ex.Message)
            End Try
            Return success
        End Function

        Private Function ChangePreviousNodePort(ByVal ThisNortex As Nortex, ByVal NewBPI As Integer, ByVal nodes As NodeCollection) As Boolean
            Dim changed As Boolean = False
            Dim previousNode As NodeStructure
            Dim nodeIndex As Integer
            Dim previousPort As PortStructure
            Dim portIndex As Integer
            Dim ex As Exception
            Try
                nodeIndex = ThisNortex.NodeIndex
                previousNode = nodes.item(nodeIndex)
                portIndex = ThisNortex.PortIndex
                previousPort = CType(previousNode.ports(portIndex), PortStructure)
                With previousPort
                    .RippledBPI = .BPI
                    .BPI = NewBPI
                    .Changed = True
                End With
                changed = True
            Catch ex
                Beep()
                Console.WriteLine("ChangePreviousNodePort exception " & ex.Message)
            End Try
            Return changed
        End Function

        ''' <summary>
        ''' The trade is made on _nextLevel whatever OnThisLevel holds; the caller treats a result
        ''' below 0 as a refusal.
        ''' </summary>
        Private Function TradeMePortNumbers(ByVal ThisPortNumber As Integer, ByVal ThisBoundary As Integer, ByVal OnThisLevel As Integer) As Integer
            Dim tradedPortNumber As Integer = _nextLevel.TradeInThisInputPortNumber(ThisPortNumber, ThisBoundary)
            Return tradedPortNumber
        End Function

        ''' <summary>
        ''' Replaces ThisBPI with ToThisBPI in the working level's used input list.
        ''' </summary>
        Private Function SwapBPIs(ByVal ThisBPI As Integer, ByVal ToThisBPI As Integer) As Boolean
            Dim swapped As Boolean = _nextLevel.ReplaceUsedInPorts(ThisBPI, ToThisBPI)
            Return swapped
        End Function

        ''' <summary>
        ''' For each stored level, switches PresentLevel to it and collects every duplicated used
        ''' input number whose sharing nodes together read more than 32 distinct input numbers. It
        ''' then pushes up a level one node that reads all of them. Returns the node count
        ''' afterwards, which grows when buffers or a new last buffer are added.
        ''' </summary>
        Public Function CheckInterconnects(ByVal Nodes As NodeCollection) As Integer
            Try
                For Each thisLevel As LevelStructure In _levels
                    Dim duplicate, startAt As Integer
                    ' Switching here also runs the alignment pass and makes this level the working
                    ' level for the port-number calls that follow.
                    PresentLevel = thisLevel.levelNumber
                    startAt = 0
                    duplicate = 0
                    ' duplicate starts at 0 so that the loop runs at least once; a negative result
                    ' ends it.
                    Do While duplicate >= 0
                        duplicate = thisLevel.FindNextDuplicateUsedInputPortNumbers(startAt)
                        If duplicate >= 0 AndAlso ScanNodesForInputPortNumber(Nodes, duplicate) > 32 Then
                            _inputPortNumbersCausingBoundaryIssue.Add(duplicate)
                        End If
                        ' The next search starts past the duplicate just handled.
                        startAt = duplicate + 1
                    Loop
                    If _inputPortNumbersCausingBoundaryIssue.Count > 0 Then
                        ' PickNodeToPushToNextLevel returns an empty new node when none qualifies;
                        ' a port count of zero is taken as that case, and nothing is pushed.
                        Dim nodeToPush As NodeStructure = PickNodeToPushToNextLevel(Nodes, _inputPortNumbersCausingBoundaryIssue)
                        If nodeToPush.ports.Count > 0 AndAlso Not PushNodeToNextLevel(nodeToPush, Nodes) Then
                            Beep()
                        End If
                        _inputPortNumbersCausingBoundaryIssue.Clear()
                    End If
                Next
            Catch ex As Exception
                Beep()
                Console.WriteLine("CheckInterconnects exception " & ex.Message)
            End Try
            Return Nodes.Count
        End Function

        ''' <summary>
        ''' Counts the distinct input numbers read by the non-buffer nodes on the present level that
        ''' have an input equal to ThisInputPortNumber. The first and last entries of the collection
        ''' are skipped. Each matching input also appends the number to its node's
        ''' VirtualPortNumbers, so repeated scans add it again. Example: nodes reading {3, 7} and
        ''' {3, 9}, asked for 3, give 3, from {3, 7, 9}.
        ''' </summary>
        Private Function ScanNodesForInputPortNumber(ByVal Nodes As NodeCollection, ByVal ThisInputPortNumber As Integer) As Integer
            Dim count As Integer = 0
            Dim node As NodeStructure
            Dim seenBPIs As ArrayList
            Dim nodeIndex As Integer
            Dim inputPorts As ArrayList
            Dim found As Boolean
            Dim port, inputPort As PortStructure
            Dim ex As Exception
            Try
                node = New NodeStructure
                seenBPIs = New ArrayList
                For nodeIndex = 1 To Nodes.Count - 2
                    node = Nodes.item(nodeIndex)
                    ' Buffers are left out here, as they are in PickNodeToPushToNextLevel.
                    If node.Level = _presentLevel AndAlso node.nodeLCM <> LogicComponentMnemonics.Buffer Then
                        found = False
                        inputPorts = New ArrayList
                        For Each port In node.ports
                            If port.Kind = portType.input Then
                                inputPorts.Add(port)
                                If port.BPI = ThisInputPortNumber Then
                                    found = True
                                    node.VirtualPortNumbers.Add(ThisInputPortNumber)
                                End If
                            End If
                        Next
                        If found Then
                            For Each inputPort In inputPorts
                                If Not seenBPIs.Contains(inputPort.BPI) Then
                                    seenBPIs.Add(inputPort.BPI)
                                    count += 1
                                End If
                            Next
                        End If
                    End If
                Next
            Catch ex
                Beep()
                Console.WriteLine("ScanNodesForInputPortNumber exception " & ex.Message)
            End Try
            Return count
        End Function

        ''' <summary>
        ''' Returns the first non-buffer node on the present level, again skipping the first and
        ''' last entries, whose inputs include every listed number; otherwise it returns a new empty
        ''' node.
        ''' </summary>
        Private Function PickNodeToPushToNextLevel(ByVal Nodes As NodeCollection, ByVal BoundaryIssueInputPortNumbers As ArrayList) As NodeStructure
            Dim candidate As NodeStructure
            Dim allFound As Boolean
            Dim picked As New NodeStructure
            candidate = New NodeStructure
            allFound = True
            Dim nodeIndex, portNumber As Integer
            Dim ex As Exception
            Try
                For nodeIndex = 1 To Nodes.Count - 2
                    candidate = Nodes.item(nodeIndex)
                    If candidate.Level = _presentLevel AndAlso candidate.nodeLCM <> LogicComponentMnemonics.Buffer Then
                        For Each portNumber In BoundaryIssueInputPortNumbers
                            If Not IsPortInNode(portNumber, candidate, portType.input) Then
                                allFound = False
                                Exit For
                            End If
                            ' allFound is set True after each number found and False on the first
                            ' missing one, so it reflects the whole list when the inner loop ends.
                            allFound = True
                        Next
                        If allFound Then
                            picked = candidate
                            Exit For
                        End If
                    End If
                Next
            Catch ex
                Beep()
                Console.WriteLine("PickNodeToPushToNextLevel exception " & ex.Message)
            End Try
            Return picked
        End Function

        ''' <summary>
        ''' Moves a node one level up by routing its inputs through buffers. The steps run in order:
        ''' make sure buffers exist on the node's level and the next one, adding a new last buffer
        ''' when the next-level lookup lands on the final node; copy the node's inputs into its
        ''' level's buffer; sort both buffers inputs-first; raise the node's level; move it in the
        ''' collection and point its producers at the buffer; rewire its ports, which may push
        ''' further nodes. Each failed step beeps and leaves the result False.
        ''' </summary>
        Private Function PushNodeToNextLevel(ByVal node As NodeStructure, ByVal nodes As NodeCollection) As Boolean
            Dim pushed As Boolean = False
            Dim thisBuffer, nextBuffer As NodeStructure
            Dim ex As Exception
            Try
                thisBuffer = FindBuffer(node.Level, nodes)
                ' FindBuffer returns a new empty node when the level has no buffer. A port count
                ' of zero is taken as that case, and the node is made a buffer on that level and
                ' added to the collection.
                If thisBuffer.ports.Count < 1 Then
                    thisBuffer.Level = node.Level
                    thisBuffer.nodeLCM = LogicComponentMnemonics.Buffer
                    ' The new buffer is appended without a node number; the renumbering in
                    ' MoveNodeToNextLevel assigns one.
                    nodes.Add(thisBuffer)
                End If
                nextBuffer = FindBuffer(node.Level + 1, nodes)
                ' When the buffer found for the next level is the last node in the collection,
                ' AddNewLevel appends a further buffer one level above it.
                If nextBuffer.NodeNumber = nodes.Count - 1 Then
                    If Not AddNewLevel(nodes) Then
                        Beep()
                    End If
                ElseIf nextBuffer.ports.Count < 1 Then
                    nextBuffer.Level = node.Level + 1
                    nextBuffer.nodeLCM = LogicComponentMnemonics.Buffer
                    nodes.Add(nextBuffer)
                End If
                If MoveAllNodeInputsUpToPassThroughBuffer(node, thisBuffer) Then
                    ' The inputs-first order is what HandleMovedNodePorts relies on when pairing
                    ' buffer inputs with outputs by position.
                    ReorderPortsInNode(thisBuffer)
                    ReorderPortsInNode(nextBuffer)
                    ' The level is raised before MoveNodeToNextLevel, which uses the new value to
                    ' find where to reinsert the node.
                    node.Level += 1
                    If MoveNodeToNextLevel(node, thisBuffer, nodes) Then
                        If HandleMovedNodePorts(node, thisBuffer, nodes) Then
                            pushed = True
                        Else
                            Beep()
                        End If
                    Else
                        Beep()
                    End If
                Else
                    Beep()
                End If
            Catch ex
                Beep()
                Console.WriteLine("PushNodeToNextLevel exception " & ex.Message)
            End Try
            Return pushed
        End Function

        ''' <summary>
        ''' Appends a copy of the collection's last node as a buffer one level higher, numbered one
        ''' past it. Input ports get new BPIs 0, 1, 2 in order. Output ports keep their BPIs in the
        ''' new buffer, while the old buffer's outputs are renumbered from 0 and keep the former
        ''' value in RippledBPI. Example: old outputs 40 and 41 become 0 and 1; the new buffer's
        ''' outputs keep 40 and 41 and point back to its own ports 0 and 1.
        ''' </summary>
        Private Function AddNewLevel(ByVal nodes As NodeCollection) As Boolean
            Dim added As Boolean = False
            Dim inputBPI As Integer
            Dim newBuffer As NodeStructure
            Dim halfPortCount, outputBPI As Integer
            Dim lastBuffer As NodeStructure
            Dim newPort, oldPort As PortStructure
            Dim previous As Nortex
            Dim previousNodeIndex, previousPortIndex As Integer
            Dim nextPort, redirected, emptyNext, outputPrevious As Nortex
            Dim ex As Exception
            Try
                lastBuffer = nodes.item(nodes.Count - 1)
                halfPortCount = lastBuffer.ports.Count \ 2
                newBuffer = New NodeStructure
                inputBPI = 0
                outputBPI = 0
                With newBuffer
                    .Level = lastBuffer.Level + 1
                    .nodeLCM = LogicComponentMnemonics.Buffer
                    .nodeName = "New Last Buffer"
                    .NodeNumber = lastBuffer.NodeNumber + 1
                    For Each oldPort In lastBuffer.ports
                        newPort = New PortStructure
                        If oldPort.Kind = portType.input Then
                            With newPort
                                .BPI = inputBPI
                                inputBPI += 1
                                .BufferIndex = oldPort.BufferIndex
                                .Kind = portType.input
                                previousNodeIndex = -1
                                previousPortIndex = -1
                                ' Only links from the last buffer to itself are carried over,
                                ' retargeted to the new buffer at the same port index. With none,
                                ' the previous port stays at -1, -1; with several, the last one is
                                ' kept.
                                For Each nextPort In oldPort.NextNodePort
                                    If nextPort.NodeIndex = lastBuffer.NodeNumber Then
                                        previousNodeIndex = nextPort.NodeIndex
                                        previousPortIndex = nextPort.PortIndex
                                        redirected = New Nortex
                                        redirected.NodeIndex = newBuffer.NodeNumber
                                        redirected.PortIndex = previousPortIndex
                                        .NextNodePort.Add(redirected)
                                    End If
                                Next
                                .PortIndex = oldPort.PortIndex
                                previous = New Nortex
                                previous.NodeIndex = previousNodeIndex
                                previous.PortIndex = previousPortIndex
                                .PreviousNodePort = previous
                            End With
                        Else
                            With newPort
                                .BPI = oldPort.BPI
                                oldPort.RippledBPI = oldPort.BPI
                                oldPort.BPI = outputBPI
                                .BufferIndex = oldPort.BufferIndex
                                .Kind = portType.output
                                emptyNext = New Nortex
                                ' Each new output starts with one empty link.
                                .NextNodePort.Add(emptyNext)
                                .PortIndex = oldPort.PortIndex
                                outputPrevious = New Nortex
                                outputPrevious.NodeIndex = newBuffer.NodeNumber
                                outputPrevious.PortIndex = outputBPI
                                outputBPI += 1
                                .PreviousNodePort = outputPrevious
                            End With
                        End If
                        .ports.Add(newPort)
                    Next
                End With
                nodes.Add(newBuffer)
                added = True
            Catch ex
                Beep()
                Console.WriteLine("AddNewLevel exception " & ex.Message)
            End Try
            Return added
        End Function

        ''' <summary>
        ''' Copies each input of the node into the pass-through buffer and gives the buffer a
        ''' matching output. The node's input and the new output both get the BPI plus 1000000, so
        ''' RedirectOutputsToThisNodeToThatNode can subtract it again to find the buffer input.
        ''' Example: BPI 12 gives buffer input 12, buffer output 1000012 and node input 1000012.
        ''' Returns True when at least one input was moved.
        ''' </summary>
        Private Function MoveAllNodeInputsUpToPassThroughBuffer(ByVal NodeToMove As NodeStructure, ByVal PassThroughBuffer As NodeStructure) As Boolean
            Dim moved As Boolean = False
            Dim canMove As Boolean
            Dim portBPI As Integer
            Dim port As PortStructure
            Dim index, newBPI As Integer
            Dim ex As Exception
            Try
                canMove = True
                For Each port In NodeToMove.ports
                    portBPI = port.BPI
                    If port.Kind = portType.input Then
                        ' An input whose BPI the buffer already has as an input sets canMove to
                        ' False. canMove is never set back to True, so no later input of this node
                        ' is moved either.
                        If IsPortInNode(portBPI, PassThroughBuffer, portType.input) Then
                            For index = 0 To PassThroughBuffer.ports.Count - 1
                                If index = FindPortInNode(portBPI, PassThroughBuffer, portType.input) Then
                                    canMove = False
                                End If
                            Next
                        End If
                        If canMove Then
                            If CloneThisPort(port, PassThroughBuffer) Then
                                newBPI = portBPI + 1000000
                                port.BPI = newBPI
                                If AddAPort(newBPI, PassThroughBuffer, portType.output) Then
                                    moved = True
                                Else
                                    Beep()
                                End If
                            Else
                                Beep()
                            End If
                        End If
                    End If
                Next
            Catch ex
                Beep()
                Console.WriteLine("PushNodeToNextLevel exception " & ex.Message)
            End Try
            Return moved
        End Function

        ''' <summary>
        ''' Returns the first buffer on the given level, or a new empty node when there is none;
        ''' callers detect that case by a port count below 1.
        ''' </summary>
        Private Function FindBuffer(ByVal ThisLevelNumber As Integer, ByVal Nodes As NodeCollection) As NodeStructure
            Dim buffer As New NodeStructure
            Try
                For Each node As NodeStructure In Nodes
                    If node.Level = ThisLevelNumber AndAlso node.nodeLCM = LogicComponentMnemonics.Buffer Then
                        buffer = node
                        Exit For
                    End If
                Next
            Catch ex As Exception
                Beep()
                Console.WriteLine("FindBuffer exception " & ex.Message)
            End Try
            Return buffer
        End Function

        ''' <summary>
        ''' The copy keeps BPI, BufferIndex, kind, previous port and RippledBPI; its links to
        ''' following nodes and its port index are not set here.
        ''' </summary>
        Private Function CloneThisPort(ByVal ThisPort As PortStructure, ByVal ThisNode As NodeStructure) As Boolean
            Dim cloned As Boolean = False
            Dim clone As PortStructure
            Dim ex As Exception
            Try
                clone = New PortStructure
                With clone
                    .BPI = ThisPort.BPI
                    .BufferIndex = ThisPort.BufferIndex
                    .Kind = ThisPort.Kind
                    .PreviousNodePort = ThisPort.PreviousNodePort
                    .RippledBPI = ThisPort.RippledBPI
                End With
                ThisNode.ports.Add(clone)
                cloned = True
            Catch ex
                Beep()
                Console.WriteLine("AddAPort exception " & ex.Message)
            End Try
            Return cloned
        End Function

        ''' <summary>
        ''' New ports carry BufferIndex -2, while cloned ports copy the BufferIndex of their source.
        ''' </summary>
        Private Function AddAPort(ByVal BPI As Integer, ByVal Node As NodeStructure, ByVal WhichSide As portType) As Boolean
            Dim added As Boolean = False
            Dim newPort As PortStructure
            Dim ex As Exception
            Try
                newPort = New PortStructure With {.BPI = BPI, .BufferIndex = -2, .Kind = WhichSide}
                Node.ports.Add(newPort)
                added = True
            Catch ex
                Beep()
                Console.WriteLine("AddAPort exception " & ex.Message)
            End Try
            Return added
        End Function

        ''' <summary>
        ''' Returns the zero-based position of the first port with the given BPI and kind, or -1
        ''' when none matches.
        ''' </summary>
        Private Function FindPortInNode(ByVal ThisBPI As Integer, ByVal Node As NodeStructure, ByVal ThisSide As portType) As Integer
            Dim foundIndex As Integer = -1
            Try
                Dim index As Integer = -1
                For Each port As PortStructure In Node.ports
                    index += 1
                    If port.BPI = ThisBPI AndAlso port.Kind = ThisSide Then
                        foundIndex = index
                        Exit For
                    End If
                Next
            Catch ex As Exception
                Beep()
                Console.WriteLine("FindAPortInNode exception " & ex.Message)
            End Try
            Return foundIndex
        End Function

        ''' <summary>
        ''' Makes the same test as FindPortInNode but answers only whether a match exists.
        ''' </summary>
        Private Function IsPortInNode(ByVal ThisBPI As Integer, ByVal Node As NodeStructure, ByVal ThisSide As portType) As Boolean
            Dim found As Boolean = False
            Try
                For Each port As PortStructure In Node.ports
                    If port.BPI = ThisBPI AndAlso port.Kind = ThisSide Then
                        found = True
                        Exit For
                    End If
                Next
            Catch ex As Exception
                Beep()
                Console.WriteLine("FindAPortInNode exception " & ex.Message)
            End Try
            Return found
        End Function

        ''' <summary>
        ''' Rebuilds the port list with all inputs first and then all outputs, each group keeping
        ''' its order. The node is given the new list built for a scratch node, so ports that are
        ''' neither input nor output are left out.
        ''' </summary>
        Private Function ReorderPortsInNode(ByVal Node As NodeStructure) As Boolean
            Dim reordered As Boolean = False
            Dim sorted As NodeStructure
            Dim inputPort, outputPort As PortStructure
            Dim ex As Exception
            Try
                sorted = New NodeStructure
                ' inputs first, then outputs
                For Each inputPort In Node.ports
                    If inputPort.Kind = portType.input Then
                        sorted.ports.Add(inputPort)
                    End If
                Next
                For Each outputPort In Node.ports
                    If outputPort.Kind = portType.output Then
                        sorted.ports.Add(outputPort)
                    End If
                Next
                ' Clearing the old list leaves the port objects intact, since the sorted list
                ' already holds them.
                Node.ports.Clear()
                Node.ports = sorted.ports
                reordered = True
            Catch ex
                Beep()
                Console.WriteLine("FindAPortInNode exception " & ex.Message)
            End Try
            Return reordered
        End Function

        ''' <summary>
        ''' Takes the node out of the collection and reinserts it right after the first node on its
        ''' raised level, then renumbers every node by position. Example: after removal, [A L1, B
        ''' L2, C L3, D L3] moving to L3 places the node between C and D, giving numbers 0 to 4. If
        ''' no node is on the new level, nothing is reinserted and False is returned. The levels and
        ''' numbers are kept in shiftedNodeInfo.
        ''' </summary>
        Private Function MoveNodeToNextLevel(ByVal ThisNode As NodeStructure, ByVal PassThroughBuffer As NodeStructure, ByVal Nodes As NodeCollection) As Boolean
            Dim moved As Boolean = False
            Try
                Dim newLevel As Integer = ThisNode.Level
                ' Level was already raised by the caller, so fromLevel is one below the original
                ' level: a move from 3 to 4 records 2 and 4.
                shiftedNodeInfo.fromLevel = newLevel - 2
                shiftedNodeInfo.toLevel = newLevel
                shiftedNodeInfo.fromNodeNumber = ThisNode.NodeNumber
                ' Producers are redirected before removal, while the node still has the old number
                ' that their links are matched against.
                If RedirectOutputsToThisNodeToThatNode(ThisNode, PassThroughBuffer, Nodes) Then
                    Nodes.Remove(ThisNode.NodeNumber)
                    Dim number As Integer = 0
                    For Each node As NodeStructure In Nodes
                        node.NodeNumber = number
                        number += 1
                        If node.Level = newLevel And Not moved Then
                            ' The node is numbered after the matching node and inserted at that
                            ' position. The For Each exits at once, and RenumberNodeNumbers then
                            ' numbers the whole collection.
                            ThisNode.NodeNumber = number
                            Nodes.insert(number, ThisNode)
                            number += 1
                            moved = RenumberNodeNumbers(Nodes)
                            Exit For
                        End If
                    Next
                    ' Records the final number even when no insertion happened, in which case the
                    ' old number remains.
                    shiftedNodeInfo.toNodeNumber = ThisNode.NodeNumber
                    If Not moved Then
                        Beep()
                    End If
                Else
                    Beep()
                    moved = False
                End If
            Catch ex As Exception
                Beep()
                Console.WriteLine("MoveNodeToNextLevel exception " & ex.Message)
            End Try
            Return moved
        End Function

        Private Function FixThesePreviousPortNortexes(ByVal nodes As NodeCollection) As Boolean
            Dim fixedUp As Boolean = False
            Dim node As NodeStructure
            Dim port As PortStructure
            Dim previousNodeIndex As Integer
            Dim previousNode As NodeStructure
            Dim previousPort As PortStructure
            Dim previousPortIndex As Integer
            Dim nextPort As Nortex
            Dim ex As Exception
            Try
                For Each node In nodes
                    If node.Level > 0 And node.Level >= shiftedNodeInfo.fromLevel And node.Level <= shiftedNodeInfo.toLevel Then
                        For Each port In node.ports
                            If port.Kind = portType.input Then
                                previousNodeIndex = port.PreviousNodePort.NodeIndex
                                If previousNodeIndex > shiftedNodeInfo.fromNodeNumber And previousNodeIndex <= shiftedNodeInfo.toNodeNumber Then
                                    previousNodeIndex -= 1
                                Else
                                    previousNode = nodes.item(previousNodeIndex)
                                    previousPortIndex = port.PreviousNodePort.PortIndex
                                    previousPort = CType(previousNode.ports(previousPortIndex), PortStructure)
                                    If previousPort.NextNodePort.Count > 0 Then
                                        For Each nextPort In previousPort.NextNodePort
                                            If nextPort.NodeIndex > shiftedNodeInfo.fromNodeNumber And nextPort.NodeIndex <= shiftedNodeInfo.toNodeNumber Then
                                                nextPort.NodeIndex -= 1
                                            End If
                                        Next
                                    End If
                                End If
                            End If
                        Next
                    End If
                Next
                fixedUp = True
            Catch ex
                Beep()
                Console.WriteLine("FixAllPreviousPortNortexes exception " & ex.Message)
            End Try
            Return fixedUp
        End Function

        ''' <summary>
        ''' For each input of the moved node, finds its producer through PreviousNodePort and
        ''' retargets the producer's links to that node onto ThatNode, at the buffer input whose BPI
        ''' is the input's BPI minus 1000000. A producer with no links gets a new one toward the
        ''' buffer. A lookup that finds no buffer input yields -1 and a beep.
        ''' </summary>
        Private Function RedirectOutputsToThisNodeToThatNode(ByVal ThisNode As NodeStructure, ByVal ThatNode As NodeStructure, ByVal Nodes As NodeCollection) As Boolean
            Dim redirected As Boolean = False
            Dim nodeLevel As Integer
            Dim port As PortStructure
            Dim previousNode As NodeStructure
            Dim previousNodeIndex As Integer
            Dim previousPort As PortStructure
            Dim previousPortIndex As Integer
            Dim nextPort As Nortex
            Dim originalBPI As Integer
            Dim newNext As Nortex
            Dim ex As Exception
            Try
                nodeLevel = ThisNode.Level
                For Each port In ThisNode.ports
                    If port.Kind = portType.input Then
                        previousNodeIndex = port.PreviousNodePort.NodeIndex
                        previousNode = Nodes.item(previousNodeIndex)
                        previousPortIndex = port.PreviousNodePort.PortIndex
                        previousPort = CType(previousNode.ports(previousPortIndex), PortStructure)
                        If previousPort.NextNodePort.Count > 0 Then
                            For Each nextPort In previousPort.NextNodePort
                                If nextPort.NodeIndex = ThisNode.NodeNumber Then
                                    nextPort.NodeIndex = ThatNode.NodeNumber
                                    originalBPI = port.BPI - 1000000
                                    nextPort.PortIndex = FindPortInNode(originalBPI, ThatNode, portType.input)
                                    If nextPort.PortIndex < 0 Then
                                        Beep()
                                    End If
                                End If
                            Next
                        Else
                            newNext = New Nortex
                            With newNext
                                .NodeIndex = ThatNode.NodeNumber
                                .PortIndex = FindPortInNode(port.BPI - 1000000, ThatNode, portType.input)
                            End With
                            previousPort.NextNodePort.Add(newNext)
                        End If
                    End If
                Next
                redirected = True
            Catch ex
                Beep()
                Console.WriteLine("RedirectOutputsFromGateToBuffer exception " & ex.Message)
            End Try
            Return redirected
        End Function

        ''' <summary>
        ''' Sets each NodeNumber to the node's position in the collection, counting from 0.
        ''' </summary>
        Private Function RenumberNodeNumbers(ByVal nodes As NodeCollection) As Boolean
            Dim renumbered As Boolean = False
            Dim number As Integer
            Dim node As NodeStructure
            Dim ex As Exception
            Try
                number = 0
                For Each node In nodes
                    If node.NodeNumber <> number Then
                        node.NodeNumber = number
                    End If
                    number += 1
                Next
                renumbered = True
            Catch ex
                Beep()
                Console.WriteLine("RenumberNodeNumbers exception " & ex.Message)
            End Try
            Return renumbered
        End Function

        Private Function FixThesePreviousOutputNortexes(ByVal ThisNode As NodeStructure, ByVal nodes As NodeCollection) As Boolean
            Dim fixedUp As Boolean = False
            Dim port As PortStructure
            Dim previousNode As NodeStructure
            Dim previousNodeIndex As Integer
            Dim previousPort As PortStructure
            Dim previousPortIndex As Integer
            Dim nextPort As Nortex
            Dim ex As Exception
            Try
                For Each port In ThisNode.ports
                    If port.Kind = portType.input Then
                        previousNodeIndex = port.PreviousNodePort.NodeIndex
                        previousNode = nodes.item(previousNodeIndex)
                        previousPortIndex = port.PreviousNodePort.PortIndex
                        previousPort = CType(previousNode.ports(previousPortIndex), PortStructure)
                        If previousPort.NextNodePort.Count > 0 Then
                            For Each nextPort In previousPort.NextNodePort
                                If nextPort.NodeIndex = ThisNode.NodeNumber Then
                                    nextPort.NodeIndex -= 1
                                End If
                            Next
                        End If
                    End If
                Next
                fixedUp = True
            Catch ex
                Beep()
                Console.WriteLine("FixThesePreviousOutputNortexes exception " & ex.Message)
            End Try
            Return fixedUp
        End Function

        ''' <summary>
        ''' After a move, gives the node's inputs new numbers on the new level and wires them to the
        ''' buffer outputs. It then handles nodes on the new level that read the node's output: a
        ''' buffer drops that input and its paired output and hands its output BPI to the node, and
        ''' any other node is pushed up in turn, from the highest node number down. Inputs must come
        ''' before outputs, since the scan stops at the first output.
        ''' </summary>
        Private Function HandleMovedNodePorts(ByVal ThisNode As NodeStructure, ByVal BufferNode As NodeStructure, ByVal Nodes As NodeCollection) As Boolean
            Dim outputBPI As Integer
            Dim handled As Boolean = False
            Try
                Dim nodesToPush As ArrayList
                Dim bufferBPI, bufferPortIndex As Integer
                Dim outputPortIndex As Integer = 0
                ' Makes the node's new level the working level, starting it if it lies past the
                ' stored count, so FindNextPortNumber draws from that level.
                PresentLevel = ThisNode.Level
                For Each port As PortStructure In ThisNode.ports
                    If port.Kind = portType.input Then
                        Dim nextPortNumber As Integer = _nextLevel.FindNextPortNumber(0, 67108863)
                        ' The buffer output still carries the node's shifted BPI. It and the
                        ' node's input are both renumbered to the new value, and the input's
                        ' previous port becomes that buffer output.
                        Dim bufferPort As Integer = ChangeNodesPort(BufferNode, port.BPI, nextPortNumber, portType.output)
                        port.BPI = nextPortNumber
                        port.PreviousNodePort.NodeIndex = BufferNode.NodeNumber
                        port.PreviousNodePort.PortIndex = bufferPort
                    ElseIf port.Kind = portType.output Then
                        outputBPI = port.BPI
                        ' Only the first output's BPI is used below; outputPortIndex then holds
                        ' that output's position.
                        Exit For
                    End If
                    outputPortIndex += 1
                Next
                nodesToPush = New ArrayList
                For Each node As NodeStructure In Nodes
                    If node.Level = ThisNode.Level AndAlso node.NodeNumber <> ThisNode.NodeNumber Then
                        Dim portsToRemove As ArrayList
                        Dim portIndex As Integer = 0
                        portsToRemove = New ArrayList
                        For Each nodePort As PortStructure In node.ports
                            ' Only the leading inputs are scanned, which again needs inputs listed
                            ' first.
                            If nodePort.Kind <> portType.input Then
                                Exit For
                            End If
                            If nodePort.BPI = outputBPI Then
                                If node.nodeLCM = LogicComponentMnemonics.Buffer Then
                                    Dim movedPort, bufferOutput As PortStructure
                                    Dim portCount As Integer = node.ports.Count
                                    portsToRemove.Add(portIndex)
                                    ' The buffer input is paired with an output by adding half the
                                    ' port count. With 8 ports, input 1 pairs with index
                                    ' 5. This depends on the buffer listing its inputs before its
                                    ' outputs.
                                    bufferPortIndex = portIndex + portCount \ 2
                                    bufferOutput = CType(node.ports(bufferPortIndex), PortStructure)
                                    bufferBPI = bufferOutput.BPI
                                    movedPort = CType(ThisNode.ports(outputPortIndex), PortStructure)
                                    movedPort.BPI = bufferBPI
                                    portsToRemove.Add(bufferPortIndex)
                                    Exit For
                                End If
                                ' A non-buffer reader is queued once for each matching input.
                                nodesToPush.Add(node.NodeNumber)
                            End If
                            portIndex += 1
                        Next
                        If portsToRemove.Count > 0 Then
                            ' remove from the highest index down
                            portsToRemove.Sort()
                            portsToRemove.Reverse()
                            For Each removeIndex As Integer In portsToRemove
                                node.ports.RemoveAt(removeIndex)
                            Next
                        End If
                    End If
                Next
                ' Queued nodes are looked up by number at the moment of each push, from the
                ' highest down, and each push may queue further nodes of its own.
                If nodesToPush.Count > 0 Then
                    nodesToPush.Sort()
                    nodesToPush.Reverse()
                    For Each nodeNumber As Integer In nodesToPush
                        Dim nodeToPush As NodeStructure = Nodes.item(nodeNumber)
                        If Not PushNodeToNextLevel(nodeToPush, Nodes) Then
                            Beep()
                        End If
                    Next
                End If
                handled = True
            Catch ex As Exception
                Beep()
                Console.WriteLine("HandleMovedNodePorts exception " & ex.Message)
            End Try
            Return handled
        End Function

        ''' <summary>
        ''' Renumbers the first port of the given kind that carries FindThisPortNumber and returns
        ''' its zero-based position. When none matches, the position reached is that of the last
        ''' port. If an exception occurs, the position reached so far is returned negated.
        ''' </summary>
        Private Function ChangeNodesPort(ByVal AnyNode As NodeStructure, ByVal FindThisPortNumber As Integer, ByVal ChangeToThisPortNumber As Integer, ByVal ThisPortType As portType) As Integer
            Dim index As Integer = -1
            Try
                For Each port As PortStructure In AnyNode.ports
                    index += 1
                    If port.BPI = FindThisPortNumber AndAlso port.Kind = ThisPortType Then
                        port.BPI = ChangeToThisPortNumber
                        Exit For
                    End If
                Next
            Catch ex As Exception
                Beep()
                Console.WriteLine("ChangeNodesPort exception " & ex.Message)
                index = -1 * index
            End Try
            Return index
        End Function

        ''' <summary>
        ''' Builds BPIsThisLevel from SubNodes, so that each input BPI maps to the numbers of the
        ''' nodes reading it, with one entry per reading port. The existing list is removed and
        ''' added back under the same key with the new number appended.
        ''' </summary>
        Private Sub SetPreferredBoundaryAlignments()
            Dim node As NodeStructure
            Dim port As PortStructure
            Dim nodeNumbers, newNodeNumbers As ArrayList
            Dim ex As Exception
            Try
                For Each node In SubNodes
                    For Each port In node.ports
                        If port.Kind = portType.input Then
                            If BPIsThisLevel.ContainsKey(port.BPI) Then
                                nodeNumbers = BPIsThisLevel(port.BPI)
                                BPIsThisLevel.Remove(port.BPI)
                                nodeNumbers.Add(node.NodeNumber)
                                BPIsThisLevel.Add(port.BPI, nodeNumbers)
                            Else
                                newNodeNumbers = New ArrayList
                                newNodeNumbers.Add(node.NodeNumber)
                                BPIsThisLevel.Add(port.BPI, newNodeNumbers)
                            End If
                        End If
                    Next
                Next
                If Not VirtualizeNodes() Then
                    Beep()
                End If
                If Not Planner() Then
                    Beep()
                End If
            Catch ex
                Beep()
                Console.WriteLine("SetPreferredBoundaryAlignments exception " & ex.Message)
            End Try
        End Sub

        Private Function VirtualizeNodes() As Boolean
            Dim nodeNumbers As ArrayList
            Dim virtualized As Boolean = False
            nodeNumbers = New ArrayList
            Dim entry As KeyValuePair(Of Integer, ArrayList)
            Dim ex As Exception
            Try
                For Each entry In BPIsThisLevel
                    nodeNumbers = entry.Value
                Next
                virtualized = True
            Catch ex
                Beep()
                Console.WriteLine("VirtualizeNodes exception " & ex.Message)
            End Try
            Return virtualized
        End Function

        Private Function Planner() As Boolean
            Dim planned As Boolean = False
            Try
                planned = True
            Catch ex As Exception
                Beep()
                Console.WriteLine("Planner exception " & ex.Message)
            End Try
            Return planned
        End Function

        Private Sub SavePreferredBoundaryAlignments()
            Dim node As NodeStructure
            Dim ex As Exception
            Try
                For Each node In SubNodes
                Next
            Catch ex
                Beep()
                Console.WriteLine("SavePreferredBoundaryAlignments exception " & ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' fromNodeNumber is the number the node had before removal, and toNodeNumber is its number
        ''' after reinsertion.
        ''' </summary>
        Private Structure _shiftedNodeInfo
            Public fromLevel As Integer
            Public toLevel As Integer
            Public fromNodeNumber As Integer
            Public toNodeNumber As Integer
        End Structure

    End Class

End Namespace
