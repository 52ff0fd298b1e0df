' Lays out a graph of PLCnode objects held in a GoDocument into bins of limited input count, level
' by level. Assigning GoDoc scans the document's nodes and links and then runs Constrain, where
' each stage runs only if the one before it returned True. Stealth buffer nodes are added on each
' level to hold spare BPIs, and the rewiring steps take these one at a time. Nodes on a level are
' grouped into virtual nodes when they share buffer outputs, and the groups are placed first-fit
' into bins of at most BinSize inputs. When a group will not fit, one member is pushed up a level
' and its inputs are routed through that level's buffer. The stages share _allNodes (indexed by
' node numbers), the current level in ThisLevel and a cached node list for it, and they log to
' ReasonForSuccessOrFailure through ReportSuccessesAndFailures, so a failure shows as a False
' result and Success becoming False.
Namespace LogicCompiler

    Public Class BoundaryMaster

        ''' <summary>
        ''' Result of SetBoundariesOnThisLevel. done ends work on a level, and abort ends it and
        ''' makes SetBoundariesOnAllLevels return False. restart leaves the caller's flags False, so
        ''' the same level is tried again with freshly built virtual nodes.
        ''' </summary>
        Public Enum triState
            done
            abort
            restart
        End Enum

        Private _goDoc As Northwoods.Go.GoDocument
        ''' <summary>
        ''' Assigning a document runs the whole Constrain pipeline inside the setter. _allNodes,
        ''' _allLinks and Nodes are not cleared first, so a second assignment scans on top of what
        ''' the first one collected.
        ''' </summary>
        Public Property GoDoc() As Northwoods.Go.GoDocument
            Get
                Return _goDoc
            End Get
            Set(ByVal Value As Northwoods.Go.GoDocument)
                _goDoc = Value
                Constrain()
            End Set
        End Property

        Private _binSize As Integer = 32
        ''' <summary>
        ''' Most inputs one bin may hold. SetBoundary and SelectBoundary fill bins against it, and
        ''' AddStealthNodes reads _binSize to size the spare BPI range, so it has to be set before
        ''' GoDoc, whose setter runs everything.
        ''' </summary>
        Public Property BinSize() As Integer
            Get
                Return _binSize
            End Get
            Set(ByVal value As Integer)
                _binSize = value
            End Set
        End Property

        Private _thisLevel As Integer = -1
        ''' <summary>
        ''' Level the per-level helpers work on: NodesThisLevel, FindRealBufferNode,
        ''' FindStealthBuffer and CollectAllBPIsOnThisLevel all read it, so each loop sets it before
        ''' calling them. ReWirePushedNode moves it to the pushed node's level and does not put it
        ''' back.
        ''' </summary>
        Private Property ThisLevel() As Integer
            Get
                Return _thisLevel
            End Get
            Set(ByVal value As Integer)
                If value <> _thisLevel Then
                    _thisLevel = value
                End If
            End Set
        End Property

        Private _lastLevel As Integer = -1
        ''' <summary>
        ''' One above the level of the last node ScanGoDoc collected. The per-level loops run from 1
        ''' to LastLevel - 1, so with a last node on level 4 they cover levels 1 through 4 and leave
        ''' level 0 out.
        ''' </summary>
        Private Property LastLevel() As Integer
            Get
                Return _lastLevel
            End Get
            Set(ByVal value As Integer)
                If value <> _lastLevel Then
                    _lastLevel = value
                End If
            End Set
        End Property

        Private _nodesThisLevel As New List(Of PLCnode)
        ''' <summary>
        ''' Each read refreshes the cache through CollectAllNodesOnThisLevel and returns the same
        ''' list instance, so a caller holding it across a level change sees it cleared and
        ''' refilled.
        ''' </summary>
        Private ReadOnly Property NodesThisLevel() As List(Of PLCnode)
            Get
                CollectAllNodesOnThisLevel()
                Return _nodesThisLevel
            End Get
        End Property

        Private _nextVirtualNodeNumber As Integer = -1
        ''' <summary>
        ''' Reading hands out a number and advances it, and writing N stores N - 1 so the next read
        ''' returns N. Constrain writes _allNodes.Count, so with 40 scanned nodes the virtual nodes
        ''' get 40, 41, 42 and so on.
        ''' </summary>
        Private Property NextVirtualNodeNumber() As Integer
            Get
                _nextVirtualNodeNumber = _nextVirtualNodeNumber + 1
                Return _nextVirtualNodeNumber
            End Get
            Set(ByVal value As Integer)
                _nextVirtualNodeNumber = value - 1
            End Set
        End Property

        ''' <summary>
        ''' Starts True. ReportSuccessesAndFailures sets it False on any failure report, and a later
        ''' success report does not set it back.
        ''' </summary>
        Public Success As Boolean = True

        ''' <summary>
        ''' Numbered log of every success and failure message. The property returns this live list,
        ''' so callers see entries added later.
        ''' </summary>
        Private _reasonForSuccessOrFailure As New List(Of String)
        Public ReadOnly Property ReasonForSuccessOrFailure() As List(Of String)
            Get
                Return _reasonForSuccessOrFailure
            End Get
        End Property

        Private _nodesWerePushed As Boolean = False


        ''' <summary>
        ''' Runs the stages in a fixed order, each nested under the previous one's True result:
        ''' scan, stealth nodes, stealth rescan, decoupling, BIN scoring, boundaries, trades and
        ''' duplicate-port removal. A False stage skips all later stages, but the Beep check and
        ''' DumpReports still run.
        ''' </summary>
        Private Sub Constrain()

            Dim thisMethodName As String = "BoundaryMaster's Constrain"

            Try
                If ScanGoDoc() Then
                    ThisLevel = 0 ' set the level to the base of the boundary master's stack

                    ' Reads the level of the last node in scan order. An empty document makes the
                    ' index -1, which throws and lands in the Catch below.
                    LastLevel = _allNodes(_allNodes.Count - 1).Level + 1
                    If AddStealthNodes(_allNodes.Count) Then                                           ' add stealth start up node and stealth dummy buffer node
                        NextVirtualNodeNumber = _allNodes.Count                                     ' sets the base number for next virtual node
                        ' Appends the stealth nodes and links just put into the document to
                        ' _allNodes and _allLinks, so they come after every scanned node.
                        If ScanGoDocJustForStealthObjects() Then

                            If DecoupleNodesOnAllLevels() Then                                      ' decouples each node from buffers and starts filling bins (attempt 1)
                                If ScoreAllNodeBINs() Then                                          ' sum up the node's BIN scores
                                    If SetBoundariesOnAllLevels() Then
                                        If LookForTrades() Then
                                            RemoveDuplicatePortsOnBuffers()
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If

                ' Tests the Success field that every report updates, not any stage result, so a
                ' failure logged by any stage, even one that returned True, beeps here.
                If Success Then
                Else
                    Beep()
                End If

                DumpReports()

            Catch ex As Exception
                ReportSuccessesAndFailures(False, thisMethodName, "exception", ex.Message)
            End Try

        End Sub

        ''' <summary>
        ''' Appends each node's BINscore to _allBINscores in _allNodes order. loopCounter carries
        ''' the index so that an exception report names the node being read.
        ''' </summary>
        Private Function ScoreAllNodeBINs() As Boolean

            Dim success As Boolean = True
            Dim thisMethodName As String = "ScoreAllNodeBINs"
            Dim loopCounter As Integer = -1

            Try

                For Each node As PLCnode In _allNodes
                    loopCounter += 1
                    _allBINscores.Add(node.BINscore)
                Next

            Catch ex As Exception
                success = False
                ReportSuccessesAndFailures(success, thisMethodName, String.Format("exception on Node # {0}", loopCounter), ex.Message)
            End Try

            Return success

        End Function

        ''' <summary>
        ''' Sets the bins on each level from 1 to LastLevel - 1 by calling SetBoundariesOnThisLevel
        ''' until it reports done or abort. An aborted level makes the result False, but later
        ''' levels are still processed.
        ''' </summary>
        Private Function SetBoundariesOnAllLevels() As Boolean

            Dim success As Boolean = True
            Dim thisMethodName As String = "SetBoundariesOnAllLevels"

            Try

                ' A PreferredBoundary below zero means not yet binned, and
                ' SetBoundariesOnThisLevel tests for it, so every node, stealth nodes included,
                ' starts unbinned.
                For Each thisNode As PLCnode In _allNodes
                    thisNode.PreferredBoundary = -1
                Next

                Dim doneThisLevel As Boolean = False
                Dim abortThisLevel As Boolean = False
                Dim status As triState

                For levelNum As Integer = 1 To LastLevel - 1
                    ThisLevel = levelNum

                    ' A restart status sets neither flag, so the While calls again on the same
                    ' level. done or abort ends it.
                    While Not (doneThisLevel Or abortThisLevel)     ' set boundries on this levelNum until done, abort (or restart if ever designed to others than just 0)

                        ThisLevel = levelNum
                        status = SetBoundariesOnThisLevel()

                        If status = triState.done Then
                            doneThisLevel = True
                            ReportSuccessesAndFailures(True, thisMethodName, String.Format("successfully set boundaries on level # {0}", levelNum), "no exception.")
                        ElseIf status = triState.abort Then
                            abortThisLevel = True
                            success = False
                            ReportSuccessesAndFailures(False, thisMethodName, String.Format("FAILED to set boundaries on level # {0}!!!!!", levelNum), "no exception.")
                        End If

                    End While

                    ' Cleared so the next level's While runs.
                    doneThisLevel = False
                    abortThisLevel = False

                Next

            Catch ex As Exception
                success = False
                ReportSuccessesAndFailures(success, thisMethodName, "exception", ex.Message)
            End Try

            Return success

        End Function

        ''' <summary>
        ''' Decouples each level from 1 to LastLevel - 1 in turn. One failing level makes the result
        ''' False but does not stop later levels, and only successful levels are reported here.
        ''' </summary>
        Private Function DecoupleNodesOnAllLevels() As Boolean

            Dim success As Boolean = True
            Dim thisMethodName As String = "DecoupleNodesOnAllLevels"

            Try


                Dim doneThisLevel As Boolean = False
                Dim abortThisLevel As Boolean = False

                For levelNum As Integer = 1 To LastLevel - 1
                    ThisLevel = levelNum
                    doneThisLevel = DecoupleNodesOnThisLevel()

                    If doneThisLevel Then
                        ReportSuccessesAndFailures(doneThisLevel, thisMethodName, String.Format("successfully decoupled nodes on level # {0}", levelNum), "no exception.")
                    Else
                        success = False
                    End If
                Next

            Catch ex As Exception
                success = False
                ReportSuccessesAndFailures(success, thisMethodName, "exception", ex.Message)
            End Try

            Return success

        End Function

        ''' <summary>
        ''' Repeats PushMarkedNodesOnThisLevel for a level while it returns False, which that method
        ''' does only after an exception. pushesOnThisLevel is not reset between levels and goes up
        ''' once per level and once per attempt. On level 1 it goes from -1 to 0 before the loop and
        ''' to 1 on the first attempt, and a fourth attempt takes it to 4, which passes 3 and ends
        ''' the loop.
        ''' </summary>
        Private Function PushMarkedNodesOnAllLevels() As Boolean

            Dim success As Boolean = True
            Dim thisMethodName As String = "PushMarkedNodesOnAllLevels"

            Dim doneThisLevel As Boolean = False
            Dim abortThisLevel As Boolean = False
            Dim pushesOnThisLevel As Integer = -1

            Try

                For levelNum As Integer = 1 To LastLevel - 1
                    ThisLevel = levelNum
                    pushesOnThisLevel = pushesOnThisLevel + 1
                    While Not (doneThisLevel Or abortThisLevel)                 ' push all marked nodes on this level until done or abort (or restart if ever designed to others than just 0)

                        pushesOnThisLevel = pushesOnThisLevel + 1
                        doneThisLevel = PushMarkedNodesOnThisLevel(levelNum, pushesOnThisLevel)

                        If pushesOnThisLevel > 3 Then
                            ' abortThisLevel is still False when it is passed, so this entry is
                            ' logged as a failure and clears Success.
                            ReportSuccessesAndFailures(abortThisLevel, thisMethodName, String.Format("could not push all marked nodes on this level {0}.", levelNum), "no exception.")
                            abortThisLevel = True
                        End If

                    End While

                Next


            Catch ex As Exception
                success = False
                ReportSuccessesAndFailures(success, thisMethodName, "exception", ex.Message)
            End Try

            Return success

        End Function

        ''' <summary>
        ''' Runs LookForTradesOnOneLevel on each level from 1 to LastLevel - 1. A failed level is
        ''' reported and makes the result False, but later levels still trade.
        ''' </summary>
        Private Function LookForTrades() As Boolean

            Dim success As Boolean = True
            Dim thisMethodName As String = "LookForTrades"

            Try
                For levelNum As Integer = 1 To LastLevel - 1
                    ThisLevel = levelNum
                    If Not LookForTradesOnOneLevel() Then
                        success = False
                        ReportSuccessesAndFailures(success, thisMethodName, String.Format("could not complete all BPI trading successfully on level {0}.", levelNum), "no exception.")
                    End If
                Next
            Catch ex As Exception
                success = False
                ReportSuccessesAndFailures(False, thisMethodName, "exception", ex.Message)
            End Try

            Return success

        End Function

        ''' <summary>
        ''' Cleans only non-stealth buffers below level LastLevel - 1, so with LastLevel 5 that is
        ''' buffers on levels 0 to 3. Duplicates are only marked for deletion here, not removed from
        ''' the buffer.
        ''' </summary>
        Private Function RemoveDuplicatePortsOnBuffers() As Boolean

            Dim success As Boolean = True
            Dim thisMethodName As String = "RemoveDuplicatePortsOnBuffers"

            Try

                For Each node As PLCnode In _allNodes
                    If node.NodeLCM = BaslerMarkers.LogicComponentMnemonics.Buffer Then
                        If node.Level < LastLevel - 1 Then
                            If Not node.Stealth Then
                                RemoveDuplicatePortsFromBuffer(node)
                            End If
                        End If
                    End If
                Next

            Catch ex As Exception
                success = False
                ReportSuccessesAndFailures(False, thisMethodName, "exception", ex.Message)
            End Try

            Return success

        End Function

        ''' <summary>
        ''' Bins the level's virtual nodes in passes of falling score. Each pass lowers
        ''' thresholdScore by one eighth of the highest BINscore and places every unbinned
        ''' non-buffer node at or above it with SetBoundary. For a maximum of 40 the thresholds run
        ''' 35, 30, and so on down to 0, so higher-scoring nodes reach the lower-numbered bins
        ''' first. The level is done when a pass leaves no node waiting below the threshold.
        ''' </summary>
        Private Function SetBoundariesOnThisLevel() As triState

            Dim triStateStatus As triState = triState.done
            Dim thisMethodName As String = "SetBoundariesOnOneLevel"

            Try

                ' Input counts per bin, indexed 0 to 256. Every SetBoundary call on this level
                ' shares the array, so the bins fill cumulatively, and a new array is made each
                ' time the level is retried.
                Dim boundaries(256) As Integer
                Dim done As Boolean = False
                Dim restart As Boolean = False                                                ' if restart = true at end of iteration BPI scoring and bin filling is redone
                Dim abort As Boolean = False

                Dim virtNodes As List(Of PLCnode) = VirtualizeNodesThisLevel()                  ' create a set of virtual nodes representing all non-bufferNode nodes with their inputs

                Dim binInterval As Double
                ' With no virtual nodes, max stays -1, no node is visited, and the first pass
                ' finds everything binned.
                Dim min As Double = Integer.MaxValue
                Dim max As Double = -1
                For Each node As PLCnode In virtNodes
                    If node.BINscore < min Then
                        min = node.BINscore
                    End If
                    If node.BINscore > max Then
                        max = node.BINscore
                    End If
                Next
                Dim thresholdScore As Double = max
                ' If every score is 0 the interval is 0, the threshold stays at 0, and all nodes
                ' qualify on the first pass.
                binInterval = max / 8

                While (done Or restart Or abort) = False

                    thresholdScore = thresholdScore - binInterval
                    Dim allNodesBinned As Boolean = True

                    For Each virtNode As PLCnode In virtNodes
                        If virtNode.NodeLCM <> BaslerMarkers.LogicComponentMnemonics.Buffer Then
                            If virtNode.PreferredBoundary < 0 Then                                   ' if node not already binned
                                If virtNode.BINscore >= thresholdScore Then
                                    Dim thisNodeDone As Boolean = False
                                    ' Retries the node until it fits a bin. Each -1 from
                                    ' SetBoundary pushes one group member through
                                    ' ReMakeVirtualNode, and the loop retries with the rebuilt
                                    ' node. A rebuilt node with the same Inputs count as before
                                    ' means nothing was removed, so the level aborts.
                                    While (thisNodeDone Or abort) = False
                                        virtNode.PreferredBoundary = SetBoundary(boundaries, virtNode)
                                        If virtNode.PreferredBoundary < 0 Then
                                            Dim newVNode As PLCnode = ReMakeVirtualNode(virtNode)
                                            If virtNode.Inputs = newVNode.Inputs Then
                                                abort = True
                                                triStateStatus = triState.abort
                                            Else
                                                ' Only the loop variable is replaced; the virtNodes
                                                ' list keeps its old entry.
                                                virtNode = newVNode
                                                If virtNode.CheckInputs Then
                                                    triStateStatus = triState.restart
                                                Else
                                                    triStateStatus = triState.abort
                                                End If

                                            End If
                                        Else
                                            thisNodeDone = True
                                        End If
                                    End While
                                    ' A restart ends the outer While after this pass.
                                    ' SetBoundariesOnAllLevels then calls this method again, which
                                    ' rebuilds the virtual nodes from scratch.
                                    If triStateStatus = triState.restart Then
                                        restart = True
                                    End If

                                    ' set all linked nodes bins to the same one as base virt node
                                    If virtNode.Virtual Then
                                        ' LinkedNodes holds positions in _allNodes, so each real
                                        ' member of the group gets the bin chosen for the whole
                                        ' group.
                                        For Each linkedNodeNum As Integer In virtNode.LinkedNodes
                                            Dim thisLinkedNode As PLCnode = _allNodes(linkedNodeNum)
                                            thisLinkedNode.PreferredBoundary = virtNode.PreferredBoundary
                                        Next
                                    End If

                                Else
                                    ' A node still below the threshold keeps the level unfinished,
                                    ' so another, lower pass follows.
                                    allNodesBinned = False
                                End If
                            End If
                        End If

                    Next

                    done = allNodesBinned
                    If abort Then
                        ReportSuccessesAndFailures(False, thisMethodName, String.Format("could not set boundaries successfully on level {0}.", ThisLevel), "no exception.")
                        abort = True
                    End If

                End While

            Catch ex As Exception
                ' An exception anywhere on the level counts as abort, whatever status was reached
                ' before it.
                triStateStatus = triState.abort
                ReportSuccessesAndFailures(False, thisMethodName, String.Format("exception on Level # {0}", ThisLevel), ex.Message)
            End Try

            Return triStateStatus

        End Function


        ''' <summary>
        ''' First-fit placement. If the node's Inputs exceed BinSize, it stores its repeated-BPI
        ''' count in CommonInputs and returns -1. Otherwise it scans bins from 0 and adds the inputs
        ''' to the first bin that holds them, returning that index. With BinSize 32, bins at 30 and
        ''' 10, and 5 inputs, bin 0 would reach 35, so bin 1 is used and becomes 15. The array is a
        ''' reference, so the caller's counts change.
        ''' </summary>
        Private Function SetBoundary(ByVal Boundaries() As Integer, ByVal VirtualNode As PLCnode) As Integer

            Dim boundary As Integer = 0
            Dim success As Boolean = False
            Dim thisMethodName As String = "SelectBoundary"

            Try

                If VirtualNode.Inputs > BinSize Then            ' set node to push and return -1 to level -1 to re-make node
                    VirtualNode.CommonInputs = FindHowManyCommonInputs(VirtualNode)
                    boundary = -1
                Else

                    Dim seekingBin As Boolean = False

                    While seekingBin = False
                        With VirtualNode
                            ' Inputs is at most BinSize here, so an empty bin always fits and the
                            ' scan stops. The exception is when all 257 bins are too full; the
                            ' index then throws and the Catch returns -1.
                            If (Boundaries(boundary) + .Inputs) <= BinSize Then
                                Boundaries(boundary) += .Inputs
                                seekingBin = True
                            Else
                                boundary += 1
                            End If

                        End With
                    End While
                End If

            Catch ex As Exception
                boundary = -1
                ReportSuccessesAndFailures(False, thisMethodName, "exception", ex.Message)
            End Try

            Return boundary

        End Function

        ''' <summary>
        ''' Takes the last linked node whose MarkNodeForPushing is set, keeps it marked and moves it
        ''' up one level. If no linked node is marked, the changes fall on a fresh PLCnode that
        ''' belongs to no list.
        ''' </summary>
        Private Function RemovePushedNodeFromVirtualNode(ByVal VNode As PLCnode) As Boolean

            Dim success As Boolean = False
            Dim thisMethodName As String = "RemovePushedNodeFromVirtualNode"

            Try

                With VNode

                    Dim qty As Integer = .LinkedNodes.Count

                    If qty > 0 Then                                         ' if virtual node has linked nodes, remove any marked for push from linked nodes list, decrement input port count

                        Dim pushedNode As New PLCnode

                        For Each linkedNodeNum As Integer In .LinkedNodes

                            Dim linkedNode As PLCnode = _allNodes(linkedNodeNum)

                            If linkedNode.MarkNodeForPushing Then
                                pushedNode = linkedNode
                            End If

                        Next

                        pushedNode.MarkNodeForPushing = True
                        pushedNode.Level += 1

                    Else

                        ' node is an actual node, not virtual node
                    End If

                End With

            Catch ex As Exception
                success = False
                ReportSuccessesAndFailures(success, thisMethodName, "Exception removing pushed node", ex.Message)
            End Try

            Return success

        End Function


        ''' <summary>
        ''' Works like SetBoundary, but the count is the node's Inputs plus the BPIs its linked
        ''' non-buffer nodes add through FindLinkedInputs. When that total exceeds BinSize it picks
        ''' a member to push and returns -1; otherwise it clears the group's push marks before
        ''' filling. There is no Try, so exceptions reach the caller.
        ''' </summary>
        Private Function SelectBoundary(ByVal Boundaries() As Integer, ByVal NonBufferNode As PLCnode) As Integer

            Dim boundary As Integer = 0
            Dim thisMethodName As String = "SelectBoundary"

            Dim inputBPIs As List(Of Integer) = GetInputBPIs(NonBufferNode)
            Dim uniqueInputsOnNode As Integer = NonBufferNode.Inputs + FindLinkedInputs(NonBufferNode, inputBPIs)

            If uniqueInputsOnNode > BinSize Then                                                ' set node to push and return -1 to level -1 to re-make node

                NonBufferNode.CommonInputs = FindHowManyCommonInputs(NonBufferNode)
                DecideOnWhichNodeGetsPushed(NonBufferNode)
                boundary = -1

            Else

                UnMarkNodesForPushing(NonBufferNode)

                Dim seekingBin As Boolean = False
                While seekingBin = False
                    ' The test here is strictly below BinSize, unlike SetBoundary. With BinSize
                    ' 32, a bin at 27 cannot take 5 more inputs, because 32 is not below 32.
                    If (Boundaries(boundary) + uniqueInputsOnNode) < BinSize Then
                        Boundaries(boundary) += uniqueInputsOnNode
                        seekingBin = True
                    Else
                        boundary += 1
                    End If
                End While
            End If

            Return boundary

        End Function

        ''' <summary>
        ''' For each node on ThisLevel whose inputs check out, refreshes its linked nodes and
        ''' decouples it if it has any. A failed CheckInputs is only reported, and
        ''' DecoupleThisNode's result is not used, so only an exception makes this return False.
        ''' </summary>
        Private Function DecoupleNodesOnThisLevel() As Boolean

            Dim success As Boolean = True
            Dim thisMethodName As String = "DecoupleNodesOnThisLevel"

            Try

                For Each node As PLCnode In NodesThisLevel

                    If node.CheckInputs Then
                        node.FindAllLinkedNodes()
                        If node.LinkedNodes.Count > 0 Then
                            DecoupleThisNode(node)
                        End If
                    Else
                        ReportSuccessesAndFailures(False, thisMethodName, "Node's Check Inputs FAILED!!!!!", "no exception.")
                    End If

                Next

            Catch ex As Exception
                success = False
                ReportSuccessesAndFailures(success, thisMethodName, "exception", ex.Message)
            End Try

            Return success

        End Function

        ''' <summary>
        ''' Walks the node's input links. Where one comes from a buffer output that also feeds other
        ''' ports marked MarkAsNodeLinking, DeLinkThisLink moves each of those other links onto a
        ''' new lane of that buffer, so the ports stop sharing one output. An input fed by a
        ''' non-buffer node ends the scan of that port's links. The result is FindAllLinkedNodes run
        ''' after the rewiring.
        ''' </summary>
        Private Function DecoupleThisNode(ByVal NodeToDecouple As PLCnode) As Boolean

            Dim success As Boolean = True
            Dim thisMethodName As String = "DecoupleThisNode"

            With NodeToDecouple

                Try

                    For Each port As PLCnodePort In .Ports

                        If port.Kind = PLCnodePort.portType.input Then

                            For Each inputLink As PLCgraphLink In port.Links
                                Dim linkedFromNode As PLCnode = CType(inputLink.FromNode, PLCnode)
                                If linkedFromNode.NodeLCM = BaslerMarkers.LogicComponentMnemonics.Buffer Then

                                    Dim bufferOutput As PLCnodePort = CType(inputLink.FromPort, PLCnodePort)
                                    ' A separate list, so DeLinkThisLink can remove links from
                                    ' bufferOutput while this loop runs.
                                    Dim otherLinksFromThisOutput As List(Of PLCgraphLink) = GetLinksFromThisPortExceptThisOne(bufferOutput)

                                    For Each otherLink As PLCgraphLink In otherLinksFromThisOutput
                                        Dim otherNode As PLCnode = CType(otherLink.ToNode, PLCnode)
                                        Dim otherPort As PLCnodePort = CType(otherLink.ToPort, PLCnodePort)
                                        If otherPort.MarkAsNodeLinking AndAlso otherLink IsNot inputLink Then
                                            ' LinksCount is read again on each pass, so once
                                            ' earlier de-linking leaves the output with a single
                                            ' link, no more links are moved.
                                            If bufferOutput.LinksCount > 1 Then
                                                If DeLinkThisLink(otherLink) Then
                                                End If
                                            End If
                                        End If
                                    Next

                                Else
                                    ' Logged with success still True, so it adds a success entry
                                    ' and leaves Success as it was.
                                    ReportSuccessesAndFailures(success, thisMethodName, String.Format("Can't decouple L {0} - N {1}, will have to push it if it's too big.", NodeToDecouple.Level, NodeToDecouple.NodeNum), "no exception.")
                                    Exit For
                                End If
                            Next

                        End If

                        If Not success Then

                            Exit For

                        End If

                    Next
                    success = .FindAllLinkedNodes

                Catch ex As Exception
                    success = False
                    ReportSuccessesAndFailures(success, thisMethodName, "exception", ex.Message)
                End Try

            End With

            Return success

        End Function

        ''' <summary>
        ''' Copies the port's links into a new list, leaving out any link whose PartID equals the
        ''' port's. Callers relink or remove links while looping over this copy. On an exception an
        ''' empty list is returned, so the caller's loop does nothing.
        ''' </summary>
        Private Function GetLinksFromThisPortExceptThisOne(ByVal ThisPort As PLCnodePort) As List(Of PLCgraphLink)

            Dim listOfGoodLinks As New List(Of PLCgraphLink)
            Dim thisMethodName As String = "GetLinksFromThisPortExceptThisOne"

            Try

                Dim allLinks As Northwoods.Go.GoPortLinkEnumerator = ThisPort.Links
                Dim enumLinks As Northwoods.Go.GoPortLinkEnumerator = allLinks.GetEnumerator
                Dim nextLink As PLCgraphLink

                While enumLinks.MoveNext

                    nextLink = CType(enumLinks.Current, PLCgraphLink)
                    If nextLink.PartID <> ThisPort.PartID Then
                        listOfGoodLinks.Add(nextLink)
                    End If

                End While

            Catch ex As Exception
                listOfGoodLinks = New List(Of PLCgraphLink)
                ReportSuccessesAndFailures(False, thisMethodName, "exception", ex.Message)
            End Try

            Return listOfGoodLinks

        End Function

        ''' <summary>
        ''' Gives the link's target its own lane through the same buffer. A new input copies the BPI
        ''' of the input paired with the old output, and a new output takes a spare BPI from the
        ''' stealth buffer on the buffer's level. A new link then runs from that output to the old
        ''' target, whose BPI follows it. Example: if output BPI 7 feeds two ports, the second
        ''' port's link now starts at a new output with a spare BPI, say 40, behind an input that
        ''' still carries the same BPI as before.
        ''' </summary>
        Private Function DeLinkThisLink(ByVal ThisLink As PLCgraphLink) As Boolean

            Dim success As Boolean = False
            Dim thisMethodName As String = "DeLinkThisLink"
            Dim bufferInput As New PLCnodePort
            Dim newBufferOutput As New PLCnodePort

            With ThisLink

                Try

                    Dim fromNode As PLCnode = CType(.FromNode, PLCnode)
                    Dim bufferOutput As PLCnodePort = CType(.FromPort, PLCnodePort)
                    Dim isInput As Boolean = True
                    Dim bufferInputThatFeedsOutput As PLCnodePort = FindBufferOutputsInput(fromNode, bufferOutput)
                    ' The new input takes the BPI of the input that fed the shared output, so the
                    ' new lane carries the same BPI into the buffer.
                    bufferInput = CType(fromNode.MakePort(isInput), PLCnodePort)
                    fromNode.AddLeftPort(bufferInput)
                    With bufferInput
                        .Kind = PLCnodePort.portType.input
                        .BPI = bufferInputThatFeedsOutput.BPI
                    End With

                    isInput = False
                    newBufferOutput = CType(fromNode.MakePort(isInput), PLCnodePort)
                    fromNode.AddRightPort(newBufferOutput)
                    With newBufferOutput
                        .Kind = PLCnodePort.portType.output
                        .BPI = StealPortFromStealthNode(portType.output, fromNode.Level)
                    End With

                    ' toPort is captured before Remove, so the new link can still be pointed at it
                    ' once the old link is gone.
                    Dim toPort As PLCnodePort = CType(.ToPort, PLCnodePort)

                    Dim newLink As New PLCgraphLink
                    With newLink
                        .FromPort = newBufferOutput
                        .ToPort = toPort
                        .BPI = newBufferOutput.BPI
                    End With

                    ' Removes ThisLink itself, through the outer With.
                    .Remove()

                    toPort.BPI = newBufferOutput.BPI                                                        ' the target port is being rebuilt, to it's new BPI as source node now on this level

                    _goDoc.Add(newLink)

                    success = True

                Catch ex As Exception
                    success = False
                    ReportSuccessesAndFailures(False, thisMethodName, "exception", ex.Message)
                End Try

            End With

            Return success

        End Function

        ''' <summary>
        ''' The parameter ThisLevel shadows the property, so nodes are matched against the argument
        ''' and the class state is neither read nor changed here. ReWirePushedNode moves each marked
        ''' node up one level and can push the nodes it feeds as well.
        ''' </summary>
        Private Function PushMarkedNodesOnThisLevel(ByVal ThisLevel As Integer, ByVal AttemptNumber As Integer) As Boolean

            Dim success As Boolean = True
            Dim thisMethodName As String = "PushMarkedNodesOnThisLevel"

            Try

                For Each node As PLCnode In _allNodes

                    If node.Level = ThisLevel Then
                        If node.MarkNodeForPushing Then

                            ReWirePushedNode(node)

                        End If
                    End If
                Next

            Catch ex As Exception
                success = False
                ReportSuccessesAndFailures(False, thisMethodName, "exception", ex.Message)
            End Try

            Return success

        End Function

        ''' <summary>
        ''' Merges lanes of one buffer that carry the same BPI by calling FindAllOtherInputBPIs or
        ''' FindAllOtherOutputBPIs for each input and output not yet marked for deletion. Ports
        ''' those calls mark are skipped when the loop reaches them, so a merged duplicate is not
        ''' processed a second time.
        ''' </summary>
        Private Function RemoveDuplicatePortsFromBuffer(ByVal ThisBuffer As PLCnode) As Boolean

            Dim success As Boolean = True
            Dim thisMethodName As String = "RemoveDuplicatePortsFromBuffer"

            Try

                Dim thisInput As New PLCnodePort
                Dim thisBufferOutput As New PLCnodePort

                With ThisBuffer

                    For Each port As PLCnodePort In .Ports

                        If port.Kind = PLCnodePort.portType.input Then

                            If port.MarkForDeletion Then
                                Continue For
                            Else

                                thisInput = port
                                thisBufferOutput = FindBufferInputsOutput(ThisBuffer, thisInput)
                                FindAllOtherInputBPIs(ThisBuffer, thisInput)

                            End If

                        ElseIf port.Kind = PLCnodePort.portType.output Then

                            If port.MarkForDeletion Then
                                Continue For

                            Else

                                thisBufferOutput = port
                                thisInput = FindBufferOutputsInput(ThisBuffer, thisBufferOutput)
                                FindAllOtherOutputBPIs(ThisBuffer, thisBufferOutput)

                            End If
                        End If

                    Next

                End With

            Catch ex As Exception
                success = False
                ReportSuccessesAndFailures(False, thisMethodName, "exception", ex.Message)
            End Try

            Return success

        End Function

        ''' <summary>
        ''' Clears the push mark on the base node and on every node its LinkedNodes positions point
        ''' to in _allNodes.
        ''' </summary>
        Private Sub UnMarkNodesForPushing(ByVal BaseNode As PLCnode)

            BaseNode.MarkNodeForPushing = False

            For Each linkedNodeNum As Integer In BaseNode.LinkedNodes
                Dim thisNode As PLCnode = _allNodes(linkedNodeNum)
                thisNode.MarkNodeForPushing = False
            Next

        End Sub

        ''' <summary>
        ''' Rebuilds the cache when it is empty or holds any node whose level is not ThisLevel, for
        ''' instance after ThisLevel changed or a cached node was pushed up. A level with no nodes
        ''' leaves the cache empty, so every read rescans _allNodes.
        ''' </summary>
        Private Sub CollectAllNodesOnThisLevel()

            Dim newCollection As Boolean = False

            For Each node As PLCnode In _nodesThisLevel
                If node.Level <> ThisLevel Then
                    newCollection = True
                    Exit For
                End If
            Next

            If newCollection = True Or _nodesThisLevel.Count = 0 Then

                _nodesThisLevel.Clear()

                For Each node As PLCnode In _allNodes
                    If node.Level = ThisLevel Then
                        _nodesThisLevel.Add(node)
                    End If
                Next

            End If

        End Sub

        ''' <summary>
        ''' Builds the list SetBoundariesOnThisLevel bins. Buffers and nodes without linked nodes go
        ''' in as themselves, and each group of linked nodes is replaced by one virtual node from
        ''' VirtualizeThisLinkedNode. nodesProcessed records the base and its linked numbers, so
        ''' when nodes 4 and 7 are linked, node 4 yields the virtual node and node 7 is skipped.
        ''' Nodes failing CheckInputs are left out.
        ''' </summary>
        Private Function VirtualizeNodesThisLevel() As List(Of PLCnode)

            Dim virtNodes As New List(Of PLCnode)
            Dim thisMethodName As String = "VirtualizeNodesThisLevel"
            Dim nodesProcessed As New List(Of Integer)

            Try

                For Each node As PLCnode In NodesThisLevel
                    If node.CheckInputs Then

                        If node.NodeLCM = BaslerMarkers.LogicComponentMnemonics.Buffer Then
                            virtNodes.Add(node)
                        Else
                            If node.FindAllLinkedNodes Then
                                If node.LinkedNodes.Count > 0 Then
                                    UnMarkNodesForPushing(node)
                                    If Not nodesProcessed.Contains(node.NodeNum) Then

                                        Dim newVNode As PLCnode = VirtualizeThisLinkedNode(node)
                                        ' VirtualizeThisLinkedNode sets NodeID to 29 only when the
                                        ' combined node passes CheckInputs. Any other result is
                                        ' dropped, and its members stay unrecorded, so a later
                                        ' linked member is tried again.
                                        If newVNode.NodeID = 29 Then

                                            For Each otherNodeNum As Integer In newVNode.LinkedNodes

                                            Next

                                            virtNodes.Add(newVNode)
                                            nodesProcessed.Add(node.NodeNum)
                                            For Each otherNodeNum As Integer In node.LinkedNodes
                                                nodesProcessed.Add(otherNodeNum)
                                            Next

                                        End If
                                    End If
                                Else
                                    virtNodes.Add(node)
                                End If
                            Else
                                virtNodes.Add(node)
                            End If

                        End If

                    End If

                Next

            Catch ex As Exception
                ReportSuccessesAndFailures(False, thisMethodName, "exception", ex.Message)
            End Try

            Return virtNodes

        End Function

        ''' <summary>
        ''' Combines ThisNode and its linked non-buffer nodes into one new node on the same level
        ''' holding the union of their input BPIs, because CopyInPutsOver skips BPIs already
        ''' present. Base inputs {2,4} and a linked node with {4,6} give {2,4,6}. LinkedNodes starts
        ''' with the base's NodeNum and is used elsewhere to index _allNodes, so NodeNum and
        ''' position in _allNodes are treated as the same number.
        ''' </summary>
        Private Function VirtualizeThisLinkedNode(ByVal ThisNode As PLCnode) As PLCnode

            ' if ThisNode is real node and not deemed virtual, it's okay to set the BPIs to that of base node.
            ' if ThisNode has one or more virtual nodes on it, the BPI set to base virtual node is fine, but bpis on all other virtual nodes should 
            ' match them.

            Dim success As Boolean = True
            Dim virtualNode As New PLCnode
            Dim thisMethodName As String = "VirtualizeThisLinkedNode"

            Try

                With virtualNode
                    .Level = ThisNode.Level                                 ' put the new virtual node on the same level as where an attempt to put ThisNode is being made
                    .NodeLCM = ThisNode.NodeLCM
                    .NodeNum = NextVirtualNodeNumber                         ' getting next virtual node slot number
                    .BaseNodeNum = ThisNode.NodeNum
                    .LinkedNodes.Add(ThisNode.NodeNum)
                End With

                CopyInPutsOver(ThisNode, virtualNode)                       ' copy inputs of the original baseNode

                If ThisNode.FindAllLinkedNodes Then

                    virtualNode.Virtual = True
                    Dim linkedNode As PLCnode

                    For Each linkedNodeNum As Integer In ThisNode.LinkedNodes

                        linkedNode = _allNodes(linkedNodeNum)
                        If linkedNode.NodeLCM <> BaslerMarkers.LogicComponentMnemonics.Buffer Then

                            virtualNode.LinkedNodes.Add(linkedNodeNum)          ' add additional (linked nodes) to the virtual node
                            CopyInPutsOver(linkedNode, virtualNode)             ' attach linkedNode's inputs to virtual node
                        End If
                    Next

                    If virtualNode.CheckInputs Then
                        virtualNode.NodeID = 29
                    End If

                Else

                    If ThisNode.Virtual Then
                    End If

                End If

            Catch ex As Exception
                ReportSuccessesAndFailures(False, thisMethodName, "exception", ex.Message)
            End Try

            Return virtualNode

        End Function

        ''' <summary>
        ''' Adds to ToNode a new, unlinked input port for each live input of FromNode whose BPI is
        ''' missing from ToNode's AssignedBPIs. If ToNode has BPIs 2 and 4 and FromNode has inputs 4
        ''' and 6, only 6 is added. Nothing is copied when ToNode fails CheckInputs, and FromNode's
        ''' own ports and links are left as they are.
        ''' </summary>
        Private Sub CopyInPutsOver(ByVal FromNode As PLCnode, ByVal ToNode As PLCnode)


            Dim thisMethodName As String = "CopyInPutsOver"

            Try

                With ToNode

                    If .CheckInputs Then


                        Dim thatVirtPort As PLCnodePort

                        For Each port As PLCnodePort In FromNode.Ports

                            If port.Kind = PLCnodePort.portType.input Then
                                If port.MarkForDeletion Then

                                ElseIf .AssignedBPIs.Contains(port.BPI) Then

                                Else
                                    thatVirtPort = New PLCnodePort
                                    With thatVirtPort
                                        .BPI = port.BPI
                                        .Kind = PLCnodePort.portType.input
                                    End With
                                    .AddLeftPort(thatVirtPort)
                                End If
                            End If
                        Next
                    Else
                        ReportSuccessesAndFailures(False, thisMethodName, "To node failed check inputs call.", "no exception.")
                    End If

                End With

            Catch ex As Exception
                ReportSuccessesAndFailures(False, thisMethodName, "exception", ex.Message)
            End Try

        End Sub

        ''' <summary>
        ''' Copies every live output of FromNode onto ToNode's right side without checking for BPIs
        ''' already there. Like CopyInPutsOver it acts only after ToNode passes CheckInputs. There
        ''' is no Try, so exceptions go to the caller.
        ''' </summary>
        Private Sub CopyOutPutsOver(ByVal FromNode As PLCnode, ByVal ToNode As PLCnode)

            Dim thisMethodName As String = "CopyOutPutsOver"

            With ToNode

                If .CheckInputs Then

                    Dim thatVirtPort As PLCnodePort

                    For Each port As PLCnodePort In FromNode.Ports
                        If port.Kind = PLCnodePort.portType.output Then
                            If port.MarkForDeletion Then
                            Else

                                thatVirtPort = New PLCnodePort
                                With thatVirtPort
                                    .BPI = port.BPI
                                    .Kind = PLCnodePort.portType.output
                                End With
                                ToNode.AddRightPort(thatVirtPort)

                            End If
                        End If

                    Next
                Else
                    ReportSuccessesAndFailures(False, thisMethodName, "To node failed check inputs call.", "no exception.")
                End If

            End With

        End Sub

        ''' <summary>
        ''' Adds to InputBPIs, which the caller owns and sees grow, the BPI of every port of every
        ''' linked non-buffer node not already listed, and returns how many were added. With base
        ''' BPIs {3,5} and a linked node whose ports carry 5, 7 and 9, the list becomes {3,5,7,9}
        ''' and 2 is returned. Ports of all kinds count, and -1 means an exception.
        ''' </summary>
        Private Function FindLinkedInputs(ByVal BaseNode As PLCnode, ByVal InputBPIs As List(Of Integer)) As Integer

            Dim boundary As Integer = 0
            Dim thisMethodName As String = "SelectBoundary"
            Dim numberOfInputBPIs As Integer = InputBPIs.Count

            With BaseNode

                Try

                    Dim qty As Integer = .LinkedNodes.Count

                    If qty > 0 Then                                         ' if BaseNode has linked nodes, gather all their inputs, decrement input port count

                        Dim linkedNode As PLCnode
                        For Each linkedNodeNum As Integer In .LinkedNodes
                            linkedNode = _allNodes(linkedNodeNum)
                            If linkedNode.NodeLCM <> BaslerMarkers.LogicComponentMnemonics.Buffer Then

                                For Each port As PLCnodePort In linkedNode.Ports
                                    If InputBPIs.Contains(port.BPI) Then
                                    Else
                                        InputBPIs.Add(port.BPI)
                                    End If
                                Next
                            End If
                        Next

                    End If
                    boundary = InputBPIs.Count - numberOfInputBPIs

                Catch ex As Exception
                    boundary = -1
                    ReportSuccessesAndFailures(False, thisMethodName, "exception", ex.Message)
                End Try

            End With

            Return boundary

        End Function

        ''' <summary>
        ''' Copies AssignedBPIs into a new list, so FindLinkedInputs can append to it without
        ''' touching the node.
        ''' </summary>
        Private Function GetInputBPIs(ByVal ThisNode As PLCnode) As List(Of Integer)

            Dim inputBPIs As New List(Of Integer)

            With ThisNode

                For Each inputBPI As Integer In .AssignedBPIs
                    inputBPIs.Add(inputBPI)
                Next

            End With

            Return inputBPIs

        End Function

        ''' <summary>
        ''' Counts non-virtual ports of any kind whose BPI repeats an earlier port's: BPIs 3, 5, 3,
        ''' 3 give 2. The count is stored in CommonInputs as well as returned; an exception returns
        ''' -1 without storing it.
        ''' </summary>
        Private Function FindHowManyCommonInputs(ByVal BaseVNode As PLCnode) As Integer

            Dim commonInputs As Integer = 0
            Dim thisMethodName As String = "FindHowManyCoomonInputs"

            With BaseVNode

                Try

                    Dim bpiList As New List(Of Integer)

                    For Each port As PLCnodePort In .Ports

                        If port.Virtual Then
                        Else

                            If bpiList.Contains(port.BPI) Then
                                commonInputs += 1
                            Else
                                bpiList.Add(port.BPI)
                            End If
                        End If

                    Next

                    .CommonInputs = commonInputs

                Catch ex As Exception
                    commonInputs = -1
                    ReportSuccessesAndFailures(False, thisMethodName, "exception", ex.Message)
                End Try

            End With

            Return commonInputs

        End Function

        ''' <summary>
        ''' Pushes one group member up a level and rebuilds the virtual node around a remaining
        ''' member. The result is a new virtual node when the group still has links. It is the real
        ''' base node from _allNodes when FindAllLinkedNodes fails, and a fresh empty PLCnode when
        ''' the push fails or no links remain. SetBoundariesOnThisLevel compares its Inputs with the
        ''' old node's to see whether anything changed.
        ''' </summary>
        Private Function ReMakeVirtualNode(ByVal VNode As PLCnode) As PLCnode

            Dim newVirtNode As New PLCnode
            Dim thisMethodName As String = "ReMakeVirtualNode"

            With VNode

                Try

                    Dim pushedNode As PLCnode = DecideOnWhichNodeGetsPushed(VNode)      ' which node marked for push pushed depends on if it causes fewest missmatched BPIs

                    If ReWirePushedNode(pushedNode) Then
                        Dim baseNode As New PLCnode
                        If .FindAllLinkedNodes Then
                            If .LinkedNodes.Count > 0 Then
                                baseNode = PickAnotherBaseNode(VNode, pushedNode)
                                .BaseNodeNum = baseNode.NodeNum
                                newVirtNode = VirtualizeThisLinkedNode(baseNode)
                            End If
                        Else
                            newVirtNode = _allNodes(.BaseNodeNum)
                        End If
                    End If

                Catch ex As Exception
                    newVirtNode = New PLCnode
                    ReportSuccessesAndFailures(False, thisMethodName, "ReMaking virtual node exception", ex.Message)
                End Try

            End With

            Return newVirtNode

        End Function

        ''' <summary>
        ''' Picks the linked node with the highest PushNodeScoring, keeping the first one on ties. A
        ''' node has to beat the score of a fresh PLCnode; if none does, that fresh node is marked
        ''' and returned. When the pick is the group's base, BaseNodeNum moves to another member,
        ''' and because that loop does not exit it ends on the last linked number that differs.
        ''' </summary>
        Private Function DecideOnWhichNodeGetsPushed(ByVal VNode As PLCnode) As PLCnode

            Dim maxNumberOfMismatchedBPIs As New PLCnode
            Dim thisMethodName As String = "DecideOnWhichNodeGetsPushed"

            With VNode

                Try

                    Dim linkedNodesQty As Integer = .LinkedNodes.Count
                    Dim linkedNode As PLCnode

                    If linkedNodesQty > 0 Then                                         ' if BaseNode has linked nodes

                        For Each linkedNodeNum As Integer In .LinkedNodes
                            linkedNode = _allNodes(linkedNodeNum)
                            If linkedNode.PushNodeScoring > maxNumberOfMismatchedBPIs.PushNodeScoring Then
                                maxNumberOfMismatchedBPIs = linkedNode
                            End If
                        Next
                        maxNumberOfMismatchedBPIs.MarkNodeForPushing = True
                        If .BaseNodeNum = maxNumberOfMismatchedBPIs.NodeNum Then
                            For Each linkedNodeNum As Integer In .LinkedNodes
                                If linkedNodeNum <> maxNumberOfMismatchedBPIs.NodeNum Then
                                    .BaseNodeNum = linkedNodeNum            ' pick other node as BaseNode
                                End If

                            Next
                        End If

                    End If

                Catch ex As Exception
                    maxNumberOfMismatchedBPIs = New PLCnode
                    ReportSuccessesAndFailures(False, thisMethodName, "exception", ex.Message)
                End Try

            End With

            Return maxNumberOfMismatchedBPIs

        End Function

        ''' <summary>
        ''' Returns the first linked node other than PushedNode and records it in BaseNodeNum. With
        ''' no links it returns _allNodes(BaseNodeNum), and if every entry is PushedNode a fresh
        ''' PLCnode comes back.
        ''' </summary>
        Private Function PickAnotherBaseNode(ByVal VNode As PLCnode, ByVal PushedNode As PLCnode) As PLCnode

            Dim newBaseNode As New PLCnode
            Dim thisMethodName As String = "PickAnotherBaseNode"

            With VNode

                Try

                    Dim qty As Integer = .LinkedNodes.Count

                    If qty > 0 Then                                         ' if virtual node has linked nodes, find the one that is not pushed node

                        Dim nextNode As PLCnode

                        For Each linkedNodeNum As Integer In .LinkedNodes
                            nextNode = _allNodes(linkedNodeNum)
                            If nextNode.NodeNum <> PushedNode.NodeNum Then
                                newBaseNode = nextNode
                                .BaseNodeNum = linkedNodeNum                     ' gets put into ReMakeVirtualNode 
                                Exit For

                            End If
                        Next
                    Else
                        newBaseNode = _allNodes(.BaseNodeNum)
                    End If

                Catch ex As Exception
                    newBaseNode = New PLCnode
                    ReportSuccessesAndFailures(False, thisMethodName, "exception", ex.Message)
                End Try

            End With

            Return newBaseNode

        End Function

        ''' <summary>
        ''' Moves a node up one level. Its inputs are first routed through the real buffer on its
        ''' current level. RippleOutputToBuffer then moves its outputs, which can push further
        ''' non-buffer nodes downstream by calling back into this method. Level is raised and the
        ''' push mark cleared only when both steps succeed.
        ''' </summary>
        Private Function ReWirePushedNode(ByVal PushNode As PLCnode) As Boolean

            Dim success As Boolean = True
            Dim thisMethodName As String = "ReWirePushedNode"

            Try

                ' A negative level only beeps, and success keeps its starting value of True.
                If PushNode.Level < 0 Then                          ' check to see if this pushed node desired a non-existant new level, init at -1
                    Beep()
                Else

                    ThisLevel = PushNode.Level

                    ' Uses the first non-stealth buffer on ThisLevel. If there is none, the new
                    ' ports go onto an unattached PLCnode.
                    Dim bufferNode As PLCnode = FindRealBufferNode()

                    If TransferAllInputsToBufferAndRelink(PushNode, bufferNode) Then                            ' rewires all inputs of push node to a buffer node on this level
                        If RippleOutputToBuffer(PushNode) Then                                                  ' rewire real output links of push node to next level
                            PushNode.Level += 1
                            PushNode.MarkNodeForPushing = False
                            success = True
                            ReportSuccessesAndFailures(success, thisMethodName, String.Format("Node {0} pushed to level {1}.", PushNode.NodeNum, PushNode.Level), "no exception.")
                        Else
                            success = False
                        End If
                    End If
                End If

            Catch ex As Exception
                success = False
                ReportSuccessesAndFailures(False, thisMethodName, "exception", ex.Message)
            End Try

            Return success

        End Function

        ''' <summary>
        ''' Places NewLastBuffer one level above OldLastBuffer and gives it copies of the old
        ''' buffer's inputs and outputs. Each old output not marked for deletion then swaps to a
        ''' spare BPI from the stealth buffer, and the new buffer's input paired with that output's
        ''' copy takes the same BPI and a new link from it. The result is NewLastBuffer.CheckInputs.
        ''' </summary>
        Private Function ReWireLastBuffer(ByVal OldLastBuffer As PLCnode, ByVal NewLastBuffer As PLCnode) As Boolean

            Dim success As Boolean = True
            Dim thisMethodName As String = "ReWireLastBuffer"

            Try

                ' A negative old level only beeps and skips the copying, but the result still
                ' comes from NewLastBuffer.CheckInputs.
                If OldLastBuffer.Level < 0 Then                          ' check to see if this pushed node desired a non-existant new level, init at -1
                    Beep()
                Else

                    If NewLastBuffer.Level <> OldLastBuffer.Level + 1 Then
                        NewLastBuffer.Level = OldLastBuffer.Level + 1
                    End If

                    CopyInPutsOver(OldLastBuffer, NewLastBuffer)                                                  ' this does the real rewiring
                    CopyOutPutsOver(OldLastBuffer, NewLastBuffer)                                                  ' this does the real rewiring

                    ' Only the copied outputs take the new level; the copied inputs keep whatever
                    ' CopyInPutsOver gave them.
                    For Each port As PLCnodePort In NewLastBuffer.Ports
                        If (port.Kind = PLCnodePort.portType.output) Then
                            port.Level = NewLastBuffer.Level
                        End If
                    Next

                    For Each oldPort As PLCnodePort In OldLastBuffer.Ports
                        If oldPort.Kind = PLCnodePort.portType.output AndAlso Not oldPort.MarkForDeletion Then

                            ' The input paired with this output's copy, found while the copy still shares its BPI
                            Dim newInput As PLCnodePort = FindBufferOutputsInput(NewLastBuffer, FindPortByBPI(NewLastBuffer, PLCnodePort.portType.output, oldPort.BPI))
                            oldPort.BPI = StealPortFromStealthNode(portType.output, OldLastBuffer.Level)    ' 'BPI changed to stealth BPI from the stealth buffer
                            newInput.BPI = oldPort.BPI
                            ' Drawn the same way as the stealth lanes from AddStealthNodes, and
                            ' marked not relinkable.
                            Dim thisLink As New PLCgraphLink

                            With thisLink
                                .BPI = oldPort.BPI
                                .Level = NewLastBuffer.Level
                                .FromPort = oldPort
                                .ToPort = newInput
                                .Visible = True
                                .Relinkable = False
                                .PenWidth = 1
                                .PenColor = Color.ForestGreen
                            End With


                            _goDoc.Add(thisLink)
                        End If
                    Next
                End If

                ' The result reflects only NewLastBuffer's input check after all the copying and
                ' linking.
                If NewLastBuffer.CheckInputs Then
                    success = True
                Else
                    success = False
                End If


            Catch ex As Exception
                success = False
                ReportSuccessesAndFailures(False, thisMethodName, "exception", ex.Message)
            End Try

            Return success

        End Function

        ''' <summary>
        ''' Returns the last port of the given kind with that BPI, because the loop does not exit
        ''' early. With no match it returns a fresh PLCnodePort that belongs to no node.
        ''' </summary>
        Private Function FindPortByBPI(ByVal ThisNode As PLCnode, ByVal ThisPortType As PLCnodePort.portType, ByVal ThisBPI As Integer) As PLCnodePort

            Dim thisPort As New PLCnodePort

            For Each port As PLCnodePort In ThisNode.Ports

                If port.Kind = ThisPortType Then
                    If port.BPI = ThisBPI Then
                        thisPort = port
                    End If
                End If

            Next
            Return thisPort

        End Function

        ''' <summary>
        ''' Does the same rewiring as ReWirePushedNode. Here, though, Level is raised, the push mark
        ''' cleared and True returned for any node with a non-negative level, whatever the rewiring
        ''' calls returned. A negative level beeps and returns False.
        ''' </summary>
        Private Function PushTheLastBufferNodeToNewLevel(ByVal PushNode As PLCnode) As Boolean

            Dim success As Boolean = False

            If PushNode.Level < 0 Then                          ' check to see if this pushed node desired a non-existant new level, init at -1
                Beep()
            Else

                ThisLevel = PushNode.Level

                Dim bufferNode As PLCnode = FindRealBufferNode()

                If TransferAllInputsToBufferAndRelink(PushNode, bufferNode) Then                            ' rewires all inputs of push node to a buffer node on this level
                    If RippleOutputToBuffer(PushNode) Then                                                  ' rewire real output links of push node to next level
                        success = True
                    End If
                End If
                PushNode.Level += 1
                PushNode.MarkNodeForPushing = False
                success = True
            End If

            Return success

        End Function

        ''' <summary>
        ''' For each link on each input port of PushedNode, adds a lane to BufferNode. The old link
        ''' moves to a new buffer input with the port's BPI, and a new link runs from a new buffer
        ''' output, given a stealth BPI, back to the pushed node's port. The BPI thus passes through
        ''' the buffer on the old level before reaching the node that will sit one level up. Output
        ''' ports are left to RippleOutputToBuffer, and there is no Try.
        ''' </summary>
        Private Function TransferAllInputsToBufferAndRelink(ByVal PushedNode As PLCnode, ByVal BufferNode As PLCnode) As Boolean

            Dim success As Boolean = False
            Dim thisMethodName As String = "TransferAllInputsToBufferAndRelink"
            Dim bufferInput As New PLCnodePort
            Dim bufferOutput As New PLCnodePort

            With PushedNode

                For Each port As PLCnodePort In .Ports

                    For Each link As PLCgraphLink In GetLinksFromThisPortExceptThisOne(port)

                        If port.Kind = PLCnodePort.portType.input Then

                            With BufferNode

                                Dim isInput As Boolean = True
                                bufferInput = CType(BufferNode.MakePort(isInput), PLCnodePort)
                                BufferNode.AddLeftPort(bufferInput)
                                With bufferInput
                                    .Level = port.Level
                                    .Kind = PLCnodePort.portType.input
                                    .BPI = port.BPI                                     ' << changed as a result of new portBPI assignment to port and link before this
                                End With

                                ' The loop runs over a copied list, so changing this link's ToPort
                                ' does not disturb it.
                                link.ToPort = bufferInput

                                isInput = False
                                bufferOutput = CType(BufferNode.MakePort(isInput), PLCnodePort)
                                BufferNode.AddRightPort(bufferOutput)
                                With bufferOutput
                                    .Level = port.Level
                                    .Kind = PLCnodePort.portType.output
                                    ' The spare comes from the input side of the stealth buffer on
                                    ' the buffer's level.
                                    .BPI = StealPortFromStealthNode(portType.input, BufferNode.Level)
                                End With

                                Dim newLink As New PLCgraphLink
                                With newLink
                                    .FromPort = bufferOutput
                                    .ToPort = port
                                End With

                                ' A port with several links ends up with the BPI of its last new
                                ' lane.
                                port.BPI = bufferOutput.BPI
                                _goDoc.Add(newLink)
                            End With

                        ElseIf port.Kind = PLCnodePort.portType.output Then


                        End If

                    Next

                Next
                success = True

            End With

            Return success

        End Function

        ''' <summary>
        ''' Hands out a spare BPI. It takes the first port of the given kind not yet marked for
        ''' deletion on a stealth buffer of the level, marks it and the matching port on the
        ''' neighbouring stealth buffer, and returns its BPI. The marks keep one spare from being
        ''' handed out twice. When none is left it reports a failure and returns -1, which callers
        ''' store as a BPI.
        ''' </summary>
        Private Function StealPortFromStealthNode(ByVal KindOfPort As portType, ByVal LevelNumber As Integer) As Integer

            Dim bpi As Integer = -1
            Dim thisMethodName As String = "StealPortFromStealthNode"

            For Each node As PLCnode In _allNodes

                If node.Level = LevelNumber Then
                    If node.NodeLCM = BaslerMarkers.LogicComponentMnemonics.Buffer Then
                        If node.Stealth Then
                            For Each port As PLCnodePort In node.Ports
                                If port.Kind = KindOfPort Then
                                    If Not port.MarkForDeletion Then
                                        bpi = port.BPI
                                        port.MarkForDeletion = True
                                        MarkMatchingPortForDeletion(port, LevelNumber)
                                        Exit For
                                    End If
                                End If
                            Next
                        End If
                    End If
                End If
                ' Stops at the first stealth buffer that supplied a BPI.
                If bpi >= 0 Then
                    Exit For
                End If
            Next

            If bpi < 0 Then
                ReportSuccessesAndFailures(False, thisMethodName, String.Format("Could NOT steal a valied BPI from stealth node on level {0}!!!!!", LevelNumber), "no exception.")
            End If

            Return bpi

        End Function

        ''' <summary>
        ''' AddStealthNodes builds each spare lane as an output on the stealth buffer one level
        ''' down, linked to an input with the same BPI one level up. So an input at level L is
        ''' matched with an output at L - 1, and an output at L with an input at L + 1. Only the
        ''' first match is marked, and the result says whether one was found.
        ''' </summary>
        Private Function MarkMatchingPortForDeletion(ByVal MatchThisPort As PLCnodePort, ByVal LevelNumber As Integer) As Boolean

            Dim success As Boolean = False
            Dim bpi As Integer = MatchThisPort.BPI
            Dim adjecentLevelToLookAt As Integer
            Dim oppositeKind As portType

            If MatchThisPort.Kind = PLCnodePort.portType.input Then
                adjecentLevelToLookAt = LevelNumber - 1
                oppositeKind = portType.output
            Else
                adjecentLevelToLookAt = LevelNumber + 1
                oppositeKind = portType.input
            End If

            For Each node As PLCnode In _allNodes

                If node.Level = adjecentLevelToLookAt Then
                    If node.NodeLCM = BaslerMarkers.LogicComponentMnemonics.Buffer Then
                        If node.Stealth Then
                            For Each port As PLCnodePort In node.Ports
                                If port.Kind = oppositeKind Then
                                    If port.BPI = bpi Then
                                        port.MarkForDeletion = True
                                        success = True
                                        Exit For
                                    End If
                                End If
                            Next
                        End If
                    End If
                End If
                If success Then
                    Exit For
                End If

            Next

            Return success

        End Function

        ''' <summary>
        ''' Handles each link leaving PushedNode's outputs according to its target. A non-buffer
        ''' target is pushed too, through ReWirePushedNode. A buffer below LastLevel - 1 gives up
        ''' the lane that link fed: the pushed output takes that lane's output BPI and inherits its
        ''' downstream links. A buffer on LastLevel - 1 turns the last node in _allNodes into a real
        ''' buffer one level up. The result is True once any link is handled, so a node with no
        ''' output links returns False and is not pushed.
        ''' </summary>
        Private Function RippleOutputToBuffer(ByVal PushedNode As PLCnode) As Boolean

            Dim success As Boolean = False
            Dim thisMethodName As String = "RippleOutputToBuffer"

            With PushedNode

                For Each port As PLCnodePort In .Ports

                    If port.Kind = PLCnodePort.portType.output Then

                        For Each link As PLCgraphLink In GetLinksFromThisPortExceptThisOne(port)

                            Dim node As PLCnode = CType(link.ToNode, PLCnode)
                            Dim targetPort As PLCnodePort = CType(link.ToPort, PLCnodePort)

                            If node.NodeLCM = BaslerMarkers.LogicComponentMnemonics.Buffer Then

                                If node.Level = _lastLevel - 1 Then

                                    Dim lastBufferNode As PLCnode = _allNodes(_allNodes.Count - 1)
                                    ' RealignStealthBuffer adds the missing low BPIs at this
                                    ' node's present level before the node is moved up and made
                                    ' non-stealth.
                                    If RealignStealthBuffer(lastBufferNode.Level) Then
                                        With lastBufferNode
                                            .Level = node.Level + 1
                                            .Stealth = False

                                            ' Taken on the new level, so the new input lane uses a
                                            ' BPI that is free there.
                                            Dim bpiFromStealth As Integer = StealPortFromStealthNode(portType.input, lastBufferNode.Level)

                                            Dim bufferlastInputPort As New PLCnodePort
                                            .AddLeftPort(bufferlastInputPort)
                                            With bufferlastInputPort
                                                .Kind = PLCnodePort.portType.input
                                                .BPI = bpiFromStealth
                                                .Level = node.Level + 1
                                            End With

                                            Dim bufferlastOutputPort As New PLCnodePort
                                            .AddRightPort(bufferlastOutputPort)
                                            With bufferlastOutputPort
                                                .Kind = PLCnodePort.portType.output
                                                ' The new output carries the BPI of the old buffer's
                                                ' lane, so downstream ports keep reading the same
                                                ' BPI.
                                                .BPI = FindBufferInputsOutput(node, targetPort).BPI
                                                .Level = lastBufferNode.Level
                                            End With

                                            With link
                                                .BPI = bpiFromStealth
                                                .Level = lastBufferNode.Level                                           ' was ThisLevel, changed to LastBufferLevel 07/23/07
                                                .ToPort = bufferlastInputPort
                                                .Visible = True
                                                .Relinkable = False
                                                .PenWidth = 1
                                                .PenColor = Color.ForestGreen
                                            End With

                                            ' The old lane on the top buffer is retired by marking
                                            ' its input here and its output just below. The marks
                                            ' are set before ReWireLastBuffer, so its copying
                                            ' skips this lane.
                                            targetPort.MarkForDeletion = True
                                            Dim internalInput As PLCnodePort = FindBufferInputsOutput(node, targetPort)
                                            internalInput.MarkForDeletion = True
                                            port.BPI = bpiFromStealth
                                            ' ReWireLastBuffer copies the old buffer's live lanes
                                            ' to the new one and joins each old output to the new
                                            ' input that carries the same BPI.
                                            If ReWireLastBuffer(node, lastBufferNode) Then
                                                success = True
                                            Else
                                                Beep()
                                                ReportSuccessesAndFailures(False, thisMethodName, "call to ReWireLastBuffer failed!!!!!", "no exception.")
                                            End If

                                        End With
                                    Else
                                        ReportSuccessesAndFailures(False, thisMethodName, "call to RealignStealthBuffer failed!!!!!", "no exception.")
                                    End If

                                Else

                                    ' Finds the lane's output by SideIndex before its input is
                                    ' marked.
                                    Dim internBufInputFromOldPort As PLCnodePort = FindBufferInputsOutput(node, targetPort)
                                    targetPort.MarkForDeletion = True
                                    Dim newLink As New PLCgraphLink
                                    For Each goodLink As PLCgraphLink In port.Links
                                        newLink = goodLink
                                    Next
                                    link.Remove()
                                    port.BPI = internBufInputFromOldPort.BPI
                                    ' Every link the lane's output drove now starts at the pushed
                                    ' node's output, which already carries that output's BPI. The
                                    ' lane output itself is marked for deletion.
                                    ChangeLinksSources(internBufInputFromOldPort, port)
                                    success = True

                                End If


                            Else

                                ' Recursion: the downstream node is pushed one level too, and it
                                ' may in turn push the nodes it feeds.
                                If ReWirePushedNode(node) Then
                                    success = True
                                Else
                                    ReportSuccessesAndFailures(False, thisMethodName, "call to ReWirePushedNode failed!!!!!", "no exception.")
                                End If

                            End If

                        Next

                    End If

                Next

            End With

            Return success

        End Function

        ''' <summary>
        ''' Returns the first non-stealth buffer on ThisLevel, or a fresh PLCnode belonging to no
        ''' list when the level has none.
        ''' </summary>
        Private Function FindRealBufferNode() As PLCnode

            Dim bufferNode As New PLCnode

            For Each node As PLCnode In _allNodes
                If node.Level = ThisLevel Then
                    If node.NodeLCM = BaslerMarkers.LogicComponentMnemonics.Buffer Then
                        If node.Stealth Then
                        Else
                            bufferNode = node
                            Exit For
                        End If
                    End If
                End If
            Next

            Return bufferNode

        End Function

        ''' <summary>
        ''' Same search, for the stealth buffer. RealignStealthBuffer sets ThisLevel first so the
        ''' intended level is searched.
        ''' </summary>
        Private Function FindStealthBuffer() As PLCnode

            Dim bufferNode As New PLCnode

            For Each node As PLCnode In _allNodes
                If node.Level = ThisLevel Then
                    If node.NodeLCM = BaslerMarkers.LogicComponentMnemonics.Buffer Then
                        If node.Stealth Then
                            bufferNode = node
                            Exit For
                        End If
                    End If
                End If
            Next

            Return bufferNode

        End Function

        ''' <summary>
        ''' Runs buyer and seller searches with a Broker over the level's nodes. It stops when no
        ''' buyer is found (done), when a buyer has no seller (abort), or after 50 cycles without
        ''' finishing. The counter is tested after it is raised, so the 51st cycle aborts. Abort
        ''' reports pass doneThisLevel, which is False then, so they are logged as failures. The
        ''' status MakeTheTrade returns is not examined.
        ''' </summary>
        Private Function LookForTradesOnOneLevel() As Boolean

            Dim success As Boolean = True
            Dim thisMethodName As String = "LookForTradesOnOneLevel"
            Dim doneThisLevel As Boolean = False
            Dim abortThisLevel As Boolean = False
            Dim cycles As Integer = 0
            Dim status As Integer

            Try

                Dim tradeBroker As New Broker

                With tradeBroker
                    While (doneThisLevel Or abortThisLevel) = False
                        If .FindABuyer(NodesThisLevel) Then
                            If .FindASeller(NodesThisLevel) Then
                                status = .MakeTheTrade
                            Else
                                abortThisLevel = True
                                ReportSuccessesAndFailures(doneThisLevel, thisMethodName, String.Format("Failed to find Seller on Level {0}.", ThisLevel), "no exception.")
                            End If
                        Else
                            doneThisLevel = True
                        End If
                        cycles += 1
                        If Not doneThisLevel And cycles > 50 Then
                            abortThisLevel = True
                            ReportSuccessesAndFailures(doneThisLevel, thisMethodName, String.Format("Failed to make trade(s) on Level {0} after {1} cycles.", ThisLevel, cycles), "no exception.")
                        End If
                    End While
                End With

                If abortThisLevel Then
                    success = False
                End If

            Catch ex As Exception
                success = False
                ReportSuccessesAndFailures(False, thisMethodName, "exception", ex.Message)
            End Try

            Return success

        End Function

        ''' <summary>
        ''' Merges other inputs of the buffer that carry Input's BPI and whose paired outputs share
        ''' the Bin of Input's output. Their downstream links move onto Input's output, and both
        ''' ports of the duplicate lane are marked for deletion. Example: if inputs A and B both
        ''' carry BPI 12 and both outputs are in bin 2, B's consumers now read from A's output.
        ''' Lanes in different bins are kept.
        ''' </summary>
        Private Sub FindAllOtherInputBPIs(ByVal Buffer As PLCnode, ByVal Input As PLCnodePort)

            Dim inputOutput As PLCnodePort = FindBufferInputsOutput(Buffer, Input)
            Dim tisInput, thatOutput As PLCnodePort

            For Each port As PLCnodePort In Buffer.Ports

                If port.Kind = PLCnodePort.portType.input Then

                    If port.BPI = Input.BPI Then
                        If port.PartID <> Input.PartID Then
                            tisInput = port
                            thatOutput = FindBufferInputsOutput(Buffer, tisInput)
                            If inputOutput.Bin = thatOutput.Bin Then
                                ChangeLinksSources(thatOutput, inputOutput)
                                tisInput.MarkForDeletion = True
                                thatOutput.MarkForDeletion = True
                            End If
                        End If
                    End If
                End If

            Next

        End Sub

        ''' <summary>
        ''' For each other output with the same BPI, every link from it into another buffer marks
        ''' four ports for deletion: that buffer's input, the duplicate output, its paired input and
        ''' the port FindBufferInputsOutput returns for it. Links to non-buffer nodes leave the
        ''' duplicate in place.
        ''' </summary>
        Private Sub FindAllOtherOutputBPIs(ByVal thisBuffer As PLCnode, ByVal thisOutput As PLCnodePort)

            Dim tisOutput As PLCnodePort
            Dim thatInput As PLCnodePort
            Dim bufferOutputLinks As List(Of PLCgraphLink)

            For Each port As PLCnodePort In thisBuffer.Ports

                If port.Kind = PLCnodePort.portType.output Then

                    If port.BPI = thisOutput.BPI Then
                        If port.PartID <> thisOutput.PartID Then

                            tisOutput = port
                            thatInput = FindBufferOutputsInput(thisBuffer, port)
                            bufferOutputLinks = GetLinksFromThisPortExceptThisOne(port)
                            For Each link As PLCgraphLink In bufferOutputLinks

                                Dim toNode As PLCnode = CType(link.ToNode, PLCnode)
                                If toNode.NodeLCM = BaslerMarkers.LogicComponentMnemonics.Buffer Then

                                    Dim toPort As PLCnodePort = CType(link.ToPort, PLCnodePort)
                                    Dim trash As PLCnodePort

                                    With toPort
                                        .MarkForDeletion = True
                                    End With

                                    trash = FindBufferInputsOutput(thisBuffer, tisOutput)
                                    trash.MarkForDeletion = True
                                    thatInput.MarkForDeletion = True
                                    tisOutput.MarkForDeletion = True

                                End If
                            Next

                        End If
                    End If
                End If

            Next

        End Sub

        ''' <summary>
        ''' Moves every link from FromOutput to ToOutput and sets each target port's BPI to
        ''' ToOutput's, so both ends of a link agree. It then marks FromOutput for deletion. The
        ''' loop runs over a copy, so relinking does not disturb it.
        ''' </summary>
        Private Sub ChangeLinksSources(ByVal FromOutput As PLCnodePort, ByVal ToOutput As PLCnodePort)

            Dim thisMethodName As String = "ChangeLinksSources"

            Try

                For Each link As PLCgraphLink In GetLinksFromThisPortExceptThisOne(FromOutput)
                    link.FromPort = ToOutput
                    Dim toPort As PLCnodePort = CType(link.ToPort, PLCnodePort)
                    toPort.BPI = ToOutput.BPI
                Next

                FromOutput.MarkForDeletion = True

            Catch ex As Exception
                ReportSuccessesAndFailures(False, thisMethodName, "exception", ex.Message)
            End Try

        End Sub

        ''' <summary>
        ''' A buffer lane is an input and an output at the same SideIndex. This returns the first
        ''' output with a matching SideIndex, so an input at left index 3 pairs with the output at
        ''' right index 3. With no match, a fresh PLCnodePort that belongs to no node comes back.
        ''' </summary>
        Private Function FindBufferInputsOutput(ByVal Buffer As PLCnode, ByVal Input As PLCnodePort) As PLCnodePort

            Dim output As New PLCnodePort
            Dim quantity As Integer = Buffer.Ports.Count \ 2

            For Each port As PLCnodePort In Buffer.Ports
                If port.Kind = PLCnodePort.portType.output Then
                    If port.SideIndex = Input.SideIndex Then
                        output = port
                        Exit For
                    End If
                End If
            Next

            Return output

        End Function

        ''' <summary>
        ''' Reverse lookup using the same SideIndex pairing, returning a fresh PLCnodePort when no
        ''' input matches.
        ''' </summary>
        Private Function FindBufferOutputsInput(ByVal Buffer As PLCnode, ByVal Output As PLCnodePort) As PLCnodePort

            Dim input As New PLCnodePort
            Dim quantity As Integer = Buffer.Ports.Count \ 2

            For Each port As PLCnodePort In Buffer.Ports
                If port.Kind = PLCnodePort.portType.input Then
                    If port.SideIndex = Output.SideIndex Then
                        input = port
                        Exit For
                    End If
                End If
            Next

            Return input

        End Function

        ''' <summary>
        ''' Scanned nodes in document order, followed by the stealth nodes
        ''' ScanGoDocJustForStealthObjects appends. LinkedNodes values, node numbers and GetBPI's
        ''' NodeID are all used as indexes into it.
        ''' </summary>
        Private _allNodes As New List(Of PLCnode)
        ''' <summary>
        ''' Replaced wholesale by CollectAllLinks whenever CollectAllBPIsOnThisLevel runs.
        ''' </summary>
        Private _allLinks As New List(Of PLCgraphLink)
        ''' <summary>
        ''' Filled by ScoreAllNodeBINs in _allNodes order and not cleared anywhere in this class.
        ''' </summary>
        Private _allBINscores As New List(Of Double)

        ''' <summary>
        ''' Splits the document into nodes and links, and also adds a NodeStructure snapshot of each
        ''' node to Nodes. Every IGoNode is cast to PLCnode and every IGoLink to PLCgraphLink, so
        ''' another implementing type throws, stops the scan and gives False with the lists half
        ''' filled. Nothing is cleared here: SetupBPIs clears first, and Constrain does not.
        ''' </summary>
        Private Function ScanGoDoc() As Boolean

            Dim success As Boolean = True
            Dim thisMethodName As String = "ScanGoDoc"

            Try
                For Each goObject As Northwoods.Go.GoObject In _goDoc
                    If TypeOf (goObject) Is Northwoods.Go.IGoNode Then

                        Dim node As PLCnode = CType(goObject, PLCnode)
                        _allNodes.Add(node)
                        Nodes.Add(ConvertPLCnodeToNodeStructure(node))

                    ElseIf TypeOf (goObject) Is Northwoods.Go.IGoLink Then

                        Dim link As PLCgraphLink = CType(goObject, Basler.IXSATRO.LogicLibrary.LogicCompiler.PLCgraphLink)
                        _allLinks.Add(link)

                    End If
                Next

            Catch ex As Exception
                success = False
                ReportSuccessesAndFailures(False, thisMethodName, "exception", ex.Message)
            End Try

            Return success

        End Function

        ''' <summary>
        ''' Copies the node's level, mnemonic, number and ports into a new NodeStructure. Each port
        ''' keeps its BPI, SideIndex and PreviousBPI, and is counted as input, output or, for any
        ''' other kind, ctNumber under Others.
        ''' </summary>
        Private Function ConvertPLCnodeToNodeStructure(ByVal ThisNode As PLCnode) As NodeStructure

            Dim thisNodeStructure As New NodeStructure

            With thisNodeStructure

                .Level = ThisNode.Level
                .nodeLCM = ThisNode.NodeLCM
                .NodeNumber = ThisNode.NodeNum

                Dim thisPortStructure As PortStructure
                For Each port As PLCnodePort In ThisNode.Ports
                    thisPortStructure = New PortStructure
                    thisPortStructure.BPI = port.BPI
                    If port.Kind = PLCnodePort.portType.input Then
                        thisPortStructure.Kind = portType.input
                        .Inputs += 1
                    ElseIf port.Kind = PLCnodePort.portType.output Then
                        thisPortStructure.Kind = portType.output
                        .Outputs += 1
                    Else
                        thisPortStructure.Kind = portType.ctNumber
                        .Others += 1
                    End If

                    thisPortStructure.PortIndex = port.SideIndex
                    thisPortStructure.RippledBPI = port.PreviousBPI
                    .ports.Add(thisPortStructure)
                Next
            End With

            Return thisNodeStructure

        End Function

        ''' <summary>
        ''' Second pass after AddStealthNodes. It appends only stealth nodes and stealth links, so
        ''' the new stealth buffers join _allNodes after every real node.
        ''' </summary>
        Private Function ScanGoDocJustForStealthObjects() As Boolean

            Dim success As Boolean = True
            Dim thisMethodName As String = "ScanGoDocJustForStealthObjects"

            Try
                For Each goObject As Northwoods.Go.GoObject In _goDoc
                    If TypeOf (goObject) Is Northwoods.Go.IGoNode Then

                        Dim node As PLCnode = CType(goObject, PLCnode)
                        If node.Stealth Then
                            _allNodes.Add(node)
                        End If

                    ElseIf TypeOf (goObject) Is Northwoods.Go.IGoLink Then

                        Dim link As PLCgraphLink = CType(goObject, Basler.IXSATRO.LogicLibrary.LogicCompiler.PLCgraphLink)
                        If link.Stealth Then
                            _allLinks.Add(link)
                        End If

                    End If
                Next

            Catch ex As Exception
                success = False
                ReportSuccessesAndFailures(False, thisMethodName, "exception", ex.Message)
            End Try

            Return success

        End Function

        ''' <summary>
        ''' Builds the pool of spare BPIs. A stealth buffer on level 0 comes first. Then, for each
        ''' level L from 1 upward, a new stealth buffer on L gets an input for every BPI from 0 to
        ''' count + 3 * BinSize + 1 that links on L do not use, each linked from a matching output
        ''' on the stealth buffer one level below. The loop stops at the first level with no links,
        ''' and a portless stealth buffer on the level before it is added last.
        ''' </summary>
        Private Function AddStealthNodes(ByVal NextNodeNumber As Integer) As Boolean

            Dim success As Boolean = True
            Dim thisMethodName As String = "AddStealthNodes"
            Dim stealthNodePortsQty As New List(Of Integer)

            Try

                ThisLevel = 0
                Dim done As Boolean = False

                Dim stealthNode As New PLCnode    ' Stealth buffer always next, then intrnal BPI buffers
                With stealthNode
                    .Level = ThisLevel
                    .NodeLCM = BaslerMarkers.LogicComponentMnemonics.Buffer
                    .Stealth = True
                    .NodeNum = NextNodeNumber
                End With
                _goDoc.Add(stealthNode)

                Dim stealthBufferNodeNumber As Integer = NextNodeNumber

                While (done = False)

                    ThisLevel += 1
                    stealthNodePortsQty = CollectAllBPIsOnThisLevel()

                    stealthBufferNodeNumber += 1
                    Dim newStealthBuffer As New PLCnode
                    With newStealthBuffer
                        .Level = ThisLevel
                        .NodeLCM = BaslerMarkers.LogicComponentMnemonics.Buffer
                        .Stealth = True
                        .NodeNum = stealthBufferNodeNumber
                    End With

                    ' Example: with BinSize 32 and BPIs {0,1,2} used on a level, the range is 0 to
                    ' 100, so lanes 3 to 100 are made, 98 in all. The level with no links gets
                    ' lanes 0 to 97.
                    For PortBPI As Integer = 0 To stealthNodePortsQty.Count + 3 * _binSize + 1
                        If Not stealthNodePortsQty.Contains(PortBPI) Then
                            Dim stealthInputPort As New PLCnodePort
                            newStealthBuffer.AddLeftPort(stealthInputPort)
                            With stealthInputPort
                                .Kind = PLCnodePort.portType.input
                                .BPI = PortBPI
                                .Level = ThisLevel
                            End With

                            Dim stealthOutputPort As New PLCnodePort
                            stealthNode.AddRightPort(stealthOutputPort)
                            With stealthOutputPort
                                .Kind = PLCnodePort.portType.output
                                .BPI = PortBPI
                                .Level = ThisLevel - 1
                            End With

                            Dim stealthOut2InLink As New PLCgraphLink
                            With stealthOut2InLink
                                .BPI = PortBPI
                                ' Level L keeps these links out of the next level's
                                ' CollectAllBPIsOnThisLevel, but later scans of L include them.
                                .Level = ThisLevel
                                .FromPort = stealthOutputPort
                                .ToPort = stealthInputPort
                                .Visible = True
                                .Relinkable = False
                                .PenWidth = 1
                                .PenColor = Color.ForestGreen
                            End With
                            _goDoc.Add(stealthOut2InLink)

                        End If

                    Next
                    ' The next level's outputs go on this buffer, so each lane spans two
                    ' neighbouring stealth buffers.
                    stealthNode = newStealthBuffer
                    _goDoc.Add(newStealthBuffer)
                    done = (stealthNodePortsQty.Count = 0)

                End While

                Dim lastStealthBuffer As New PLCnode
                With lastStealthBuffer
                    .Level = ThisLevel - 1
                    .NodeLCM = BaslerMarkers.LogicComponentMnemonics.Buffer
                    .Stealth = True
                    .NodeNum = stealthBufferNodeNumber + 1
                End With
                _goDoc.Add(lastStealthBuffer)

            Catch ex As Exception
                success = False
                ReportSuccessesAndFailures(success, thisMethodName, "exception", ex.Message)
            End Try

            Return success

        End Function

        ''' <summary>
        ''' Refreshes _allLinks from the document, then lists each distinct BPI of the links on
        ''' ThisLevel. With IncludeStealthBuffers False, links whose source node is stealth are
        ''' skipped. An exception returns what was gathered so far.
        ''' </summary>
        Private Function CollectAllBPIsOnThisLevel(Optional ByVal IncludeStealthBuffers As Boolean = True) As List(Of Integer)

            Dim bpiList As New List(Of Integer)
            Dim thisMethodName As String = "CollectAllBPIsOnThisLevel"

            Try
                bpiList.Clear()
                CollectAllLinks()
                For Each thisLink As PLCgraphLink In _allLinks
                    If thisLink.Level = ThisLevel Then
                        If IncludeStealthBuffers Then
                            If Not bpiList.Contains(thisLink.BPI) Then
                                bpiList.Add(thisLink.BPI)
                            End If
                        Else

                            Dim fromNode As PLCnode = CType(thisLink.FromNode, PLCnode)
                            If Not fromNode.Stealth Then
                                If Not bpiList.Contains(thisLink.BPI) Then
                                    bpiList.Add(thisLink.BPI)
                                End If
                            End If
                        End If
                    End If
                Next

            Catch ex As Exception
                ReportSuccessesAndFailures(False, thisMethodName, "exception", ex.Message)
            End Try

            Return bpiList

        End Function

        ''' <summary>
        ''' Replaces _allLinks with the document's current links, dropping anything
        ''' ScanGoDocJustForStealthObjects appended that the document no longer holds.
        ''' </summary>
        Private Function CollectAllLinks() As Boolean

            Dim success As Boolean = True
            Dim thisMethodName As String = "CollectAllLinks"

            Try

                _allLinks.Clear()

                For Each goObject As Northwoods.Go.GoObject In _goDoc
                    If TypeOf (goObject) Is Northwoods.Go.IGoLink Then
                        Dim link As PLCgraphLink = CType(goObject, Basler.IXSATRO.LogicLibrary.LogicCompiler.PLCgraphLink)
                        _allLinks.Add(link)
                    End If
                Next
            Catch ex As Exception
                success = False
                ReportSuccessesAndFailures(False, thisMethodName, "exception", ex.Message)
            End Try

            Return success

        End Function

        ''' <summary>
        ''' Adds the missing low BPIs as lanes on a level's stealth buffer. Values run from 0 to the
        ''' count of BPIs in use minus 1, and for each one no link on the level carries, an input on
        ''' the level and an output one level down are added to that buffer and linked. With BPIs
        ''' {0,2,5} in use, values 0 to 2 are checked and only 1 is added.
        ''' </summary>
        Private Function RealignStealthBuffer(Optional ByVal LevelToReAlign As Integer = -2) As Boolean

            Dim success As Boolean = False
            Dim thisMethodName As String = "RealignStealthBuffer"
            Dim bpiList As New List(Of Integer)
            Dim correctThisLevelValue As Integer = ThisLevel

            Try

                If LevelToReAlign < 0 Then                      ' new code, 08/15/07
                    ' The default of -2 means the current ThisLevel. Any other level is written
                    ' into ThisLevel so FindStealthBuffer and the BPI scan use it, and the old
                    ' value is put back after the Try, whether or not an exception occurred.
                    LevelToReAlign = ThisLevel
                Else
                    ThisLevel = LevelToReAlign
                End If

                bpiList = CollectAllBPIsOnThisLevel()
                Dim stealthNode As PLCnode = FindStealthBuffer()

                For stealthNodePortBPI As Integer = 0 To bpiList.Count - 1
                    If Not bpiList.Contains(stealthNodePortBPI) Then
                        Dim stealthInputPort As New PLCnodePort
                        stealthNode.AddLeftPort(stealthInputPort)
                        With stealthInputPort
                            .Kind = PLCnodePort.portType.input
                            .BPI = stealthNodePortBPI
                            .Level = ThisLevel
                        End With

                        Dim stealthOutputPort As New PLCnodePort
                        stealthNode.AddRightPort(stealthOutputPort)
                        With stealthOutputPort
                            .Kind = PLCnodePort.portType.output
                            .BPI = stealthNodePortBPI
                            .Level = ThisLevel - 1
                        End With

                        Dim stealthOut2InLink As New PLCgraphLink
                        With stealthOut2InLink
                            .BPI = stealthNodePortBPI
                            .Level = ThisLevel
                            .FromPort = stealthOutputPort
                            .ToPort = stealthInputPort
                            .Visible = True
                            .Relinkable = False
                            .PenWidth = 1
                            .PenColor = Color.ForestGreen
                        End With
                        _goDoc.Add(stealthOut2InLink)
                    End If

                Next
                success = True

            Catch ex As Exception
                ReportSuccessesAndFailures(False, thisMethodName, "exception", ex.Message)
            End Try

            ThisLevel = correctThisLevelValue

            Return success

        End Function

        ''' <summary>
        ''' Public rescan of the current document into _allNodes and _allLinks for GetBPI. Nodes is
        ''' not cleared, so each call appends another set of snapshots.
        ''' </summary>
        Public Sub SetupBPIs()

            _allNodes.Clear()
            _allLinks.Clear()
            ScanGoDoc()

        End Sub

        ''' <summary>
        ''' Returns the BPI of the port at position PortID, counting from 0 in Ports order, on
        ''' _allNodes(NodeID), or -1 when PortID is negative or past the last port. With ports
        ''' carrying 4, 9 and 11, PortID 1 gives 9. Both branches return the port's current BPI, so
        ''' BPInow does not change the result. An out-of-range NodeID throws, since there is no Try.
        ''' </summary>
        Public Function GetBPI(ByVal NodeID As Integer, ByVal PortID As Integer, ByVal BPInow As Integer) As Integer

            Dim bpi As Integer = -1

            Dim node As PLCnode = _allNodes(NodeID)
            Dim qty As Integer = node.Ports.Count
            Dim portNum As Integer = -1
            For Each port As PLCnodePort In node.Ports
                portNum += 1
                If PortID = portNum Then
                    If BPInow <> port.BPI Then
                        Return port.BPI
                    End If
                    Return port.BPI
                End If
            Next

            Return bpi

        End Function

        ''' <summary>
        ''' Appends a numbered line, where the number is the list count plus one. For example, a
        ''' failure logged when two entries already exist reads "Failure Reason # 3" followed by the
        ''' message and the exception text. A failure also beeps.
        ''' </summary>
        Public Sub ReportSuccessesAndFailures(ByVal SuccessReported As Boolean, ByVal Source As String, ByVal InternalMessage As String, Optional ByVal ExceptionMessage As String = "no exception.")

            Dim reasonNumber As Integer = _reasonForSuccessOrFailure.Count + 1
            If SuccessReported Then
                Me.Success = Me.Success And SuccessReported
                _reasonForSuccessOrFailure.Add(String.Format("Succes Reason # {0} {1},{2}", reasonNumber, InternalMessage, ExceptionMessage))
            Else
                Me.Success = False
                Beep()
                _reasonForSuccessOrFailure.Add(String.Format("Failure Reason # {0} {1},{2}", reasonNumber, InternalMessage, ExceptionMessage))
            End If

        End Sub

        Private Sub DumpReports()

            For Each report As String In _reasonForSuccessOrFailure
            Next

        End Sub

        ''' <summary>
        ''' Snapshots ScanGoDoc adds, one NodeStructure for each node scanned.
        ''' </summary>
        Public Nodes As New NodeCollection

    End Class

End Namespace
