#Region "Using directives"

Imports Basler.IXSATRO.LogicLibrary.BaslerGoObjects
Imports Northwoods.Go

#End Region

Namespace LogicCompiler
    ''' <summary>
    ''' Walks each path supplied by the path finder link by link and encodes every link as points in
    ''' the ProgrammableLogicMaster. Along the way it writes buffer indices and flags onto the node,
    ''' port and link markers of the document, and at the end it prints the logic program text.
    ''' </summary>
    Public Class Tourist
        Inherits CompilerBaseClass

#Region "Declarations"

        Private _myFileHandler As ICompilerFileHandler, _maxGatesAllowedPerPLLevel As Integer

        Private Hopper As New LinkHopper

        Private workingDoc As LogicGraphDocument

        Private myLinkHighlightPen As New Pen(Color.DeepPink, 7.0F)

#End Region

#Region "Constructor"
        ''' <summary>
        ''' not exposed -- no one ever will create his object from nothing
        ''' </summary>
        ''' <remarks>0</remarks>
        Public Sub New(ByVal fileHandler As ICompilerFileHandler, ByVal logicSetupData As LogicSetupData)
            ' The path finder and the gate list both write through the same file handler.
            MyBase.New()
            _myFileHandler = fileHandler
            MyPathFinder = New PathFinder(fileHandler, logicSetupData)
            plm = New ProgrammableLogicMaster(_myFileHandler)
        End Sub

#End Region

#Region "Helper Methods"

        ''' <summary>
        ''' The link's ult out port has it's in link traversals list zeroed out.
        ''' </summary>
        ''' <remarks>0</remarks>
        Private Sub ZeroOutAllOutPortInLinkLists(ByRef AnyLink As IGoLink)
            Dim thisOutPort As BaslerGoObjects.OutputPort = CType(AnyLink.FromPort, BaslerGoObjects.OutputPort)
            Dim bpm As BaslerMarkers.OutputPortMarker = CType(thisOutPort.UserObject, BaslerMarkers.OutputPortMarker)
            ' FromPort must carry an OutputPortMarker. Only its record of in-link traversals is
            ' cleared.
            bpm.InLinkTraversals.Clear()
        End Sub

        Private Sub PrepAllNodesAndLinks(ByVal graphDoc As LogicGraphDocument)
            Dim curPart As GoObject
            Dim curNode As IGoNode
            Dim nm As BaslerMarkers.NodeMarker
            Dim gp As GoPort
            Dim ipm, ipmClone As BaslerMarkers.InputPortMarker
            Dim opm, opmClone As BaslerMarkers.OutputPortMarker
            Dim glk As GraphLink
            Dim lm, lmClone As BaslerMarkers.LinkMarker

            ' Nodes get their flag set and their port markers cloned, but node markers themselves
            ' are not replaced. Parts that are neither nodes nor links are left alone.
            For Each curPart In graphDoc
                If TypeOf curPart Is IGoNode Then
                    curNode = CType(curPart, IGoNode)
                    nm = CType(curNode.UserObject, BaslerMarkers.NodeMarker)
                    'since we will initially start at an exit node, that is already an "*ToNode".
                    nm.IsToNode = True
                    For Each gp In curNode.Ports
                        ' Ports without a UserObject are skipped.
                        If gp.UserObject IsNot Nothing Then
                            If TypeOf gp.UserObject Is BaslerMarkers.InputPortMarker Then
                                ipm = CType(gp.UserObject, BaslerMarkers.InputPortMarker)
                                ipmClone = ipm.Clone
                                ' FeedbackPort is copied over from the original marker after
                                ' Clone, so the clone carries that value whatever Clone does with
                                ' it.
                                ipmClone.FeedbackPort = ipm.FeedbackPort
                                gp.UserObject = ipmClone
                            ElseIf TypeOf gp.UserObject Is BaslerMarkers.OutputPortMarker Then
                                opm = CType(gp.UserObject, BaslerMarkers.OutputPortMarker)
                                opmClone = opm.Clone
                                ' FeedbackBPIs is taken over from the original marker in the same
                                ' way.
                                opmClone.FeedbackBPIs = opm.FeedbackBPIs
                                gp.UserObject = opmClone
                            End If
                        End If
                    Next
                End If
                If TypeOf curPart Is IGoLink Then
                    ' Every link part is taken to be a GraphLink carrying a LinkMarker. Any other
                    ' link type fails the cast.
                    glk = CType(curPart, GraphLink)
                    lm = CType(glk.UserObject, BaslerMarkers.LinkMarker)
                    lmClone = lm.Clone
                    glk.UserObject = lmClone
                End If
            Next

        End Sub

        ''' <summary>
        ''' Walks backwards from a link's from node by popping that node's InLinkStack and
        ''' recursing, until it reaches a link whose from port is an entry port.
        ''' RecursiveBackingUpCount follows the depth of this recursion.
        ''' </summary>
        Private Sub BackToPreviousNode(ByVal LastLink As GraphLink)
            'Figure out the previous link by looking at the Node, then find that link.
            'Node marker will contain a list of the out links exploreed. Necessary for when more than one
            'out link stems from that node.
            Dim thisNodeMarker As BaslerMarkers.NodeMarker, ThisLinksFU As IGoIdentifiablePart, GLkPreviousLink As GraphLink
            Dim OkToProceed As Boolean = True
            Dim PreviousLinkNumber As Integer, InLinksLinkMarker As BaslerMarkers.LinkMarker
            Dim oops As IGoLink
            Dim myPrevNodeMarker As BaslerMarkers.NodeMarker

            thisNodeMarker = CType(LastLink.FromNode.UserObject, BaslerMarkers.NodeMarker)
            ' Clearing IsToNode marks the node as a from node on the way back.
            thisNodeMarker.IsToNode = False
            RecursiveBackingUpCount += 1

            If thisNodeMarker.LogicCompMnemonic <> BaslerMarkers.LogicComponentMnemonics.FunctionBlock Then
                oops = Nothing
                Dim StillOops As Boolean = True

                'we've to figure out if we arrived here too early, i.e., all of the input links to 
                'the ToNode of this Link have not been explored and ready.
                While StillOops
                    PreviousLinkNumber = MyPathFinder.GetNextPathsLink
                    ThisLinksFU = workingDoc.FindPart(PreviousLinkNumber)
                    GLkPreviousLink = CType(ThisLinksFU, GraphLink)
                    InLinksLinkMarker = CType(oops.UserObject, BaslerMarkers.LinkMarker)
                    'need to make sure all of the input links to the ToNode have been explored.
                    If InLinksLinkMarker.TraverseCount < MyPathFinder.TraverseNumber Then
                        OkToProceed = False
                        StillOops = True
                        myPrevNodeMarker = CType(oops.FromNode.UserObject, BaslerMarkers.NodeMarker)
                        myPrevNodeMarker.IsToNode = False
                    End If
                End While
            Else
                'don't do anything. Due to the re-traversal of the muxes (to collect all codes from all the muxes in the CASE statement(s)
                'the link stack does not hold all the links that were explored at any given time.
            End If

            If OkToProceed Then
                'If LastLink from node port is not an entry port, then keep backing up to the previous node.
                Dim NodePort As BaslerMarkers.BasePortMarker
                NodePort = CType(LastLink.FromPort.UserObject, BaslerMarkers.BasePortMarker)
                ' Recursion stops at a link that leaves an entry port.
                If Not NodePort.EntryPort Then
                    If thisNodeMarker.InLinkStack.Count < 1 Then
                        'Since this fromnode is not an EntryPort.....
                        ' it is a program error.
                        ' an output port of a node (that is not an entryPort node)
                        ' is being interogated for an "in" link.
                        'This is a 'possible'. This code was in the field and a 'phantom' out link 
                        'may have been created.
                        Exit Sub

                    End If
                    Dim LinksPreviousLink As GraphLink
                    ' Pop removes the link, so each stacked in-link is backed over at most once.
                    LinksPreviousLink = CType(thisNodeMarker.InLinkStack.Pop, GraphLink)

                    BackToPreviousNode(LinksPreviousLink)

                End If
            End If
            RecursiveBackingUpCount -= 1

        End Sub

        ''' <summary>
        ''' Stamps a link with the current traverse number. It also records, on the from port, which
        ''' in-link of the from node led to this link.
        ''' </summary>
        Private Sub MarkAndSavePath(ByVal Link As GraphLink)
            'this is called after all nuances of the link have been handled
            'a good time to mark that we have been on this link.
            'We get here after encodinging an entire string of links.
            Dim nodeMarker As BaslerMarkers.NodeMarker
            Dim portMarker As BaslerMarkers.OutputPortMarker
            Dim myLinkMarker As BaslerMarkers.LinkMarker
            myLinkMarker = CType(Link.UserObject, BaslerMarkers.LinkMarker)

            ' StopTraversing is a lasting stamp. Once a link carries it, later traverse numbers do
            ' not replace it.
            If myLinkMarker.TraverseCount <> StopTraversing Then
                myLinkMarker.TraverseCount = MyPathFinder.TraverseNumber
            End If
            nodeMarker = CType(Link.FromNode.UserObject, BaslerMarkers.NodeMarker)
            nodeMarker.IsToNode = False

            'at this time we can now map the in link traversal to the outPort "from" the in link that was just traversed.
            'will use the stack to determine which node/link just traversed
            portMarker = CType(Link.FromPort.UserObject, BaslerMarkers.OutputPortMarker)
            ' Links leaving an entry port are always stamped StopTraversing, and they record no
            ' in-link.
            If portMarker.EntryPort Then
                myLinkMarker.TraverseCount = StopTraversing
            Else
                Dim inLinkNumber As Integer = -1
                Try
                    ' Peek rather than Pop, so the in-link stays on the stack for
                    ' BackToPreviousNode to pop.
                    inLinkNumber = CType(nodeMarker.InLinkStack.Peek, GraphLink).PartID
                    portMarker = CType(Link.FromPort.UserObject, BaslerMarkers.OutputPortMarker)
                Catch ex As Exception
                    ' An empty in-link stack ends up here. -29 is recorded in place of a link id,
                    ' so the port still gets one entry for this traversal.
                    inLinkNumber = -29
                End Try
                portMarker.InLinkTraversals.Add(inLinkNumber)
            End If

        End Sub

        ''' <summary>
        ''' Handles one link of a path. It flags the nodes, stacks the in-link, sets the from port's
        ''' buffer index and marks the link. Then it either ends the path or encodes the link and
        ''' moves on through TraceAnOutLink, which recurses back into this method.
        ''' </summary>
        Private Sub TraceThisLink(ByVal ThisLink As GraphLink)
            'the link, first time through, should always be an 'exit' to begin;
            'However, we should be able to use this subroutine to-trace the link.
            Dim ThisLinksLM As BaslerMarkers.LinkMarker, ThisFNM As BaslerMarkers.NodeMarker
            Dim thisFPM As BaslerMarkers.BasePortMarker, ThisTNM As BaslerMarkers.NodeMarker
            Dim ThisTPM As BaslerMarkers.BasePortMarker, CompletedTraverses As Integer
            ThisLinksLM = CType(ThisLink.UserObject, BaslerMarkers.LinkMarker)

            'marking the link NOW, will indicate that the 'AddSegment' has been done.
            ''also create a count of how many times we recurse in
            RecursiveTransversingCount += 1

            ThisFNM = CType(ThisLink.FromNode.UserObject, BaslerMarkers.NodeMarker)
            ThisFNM.IsToNode = False

            ThisTNM = CType(ThisLink.ToNode.UserObject, BaslerMarkers.NodeMarker)
            ThisTNM.IsToNode = True

            ' Within this class this is the only push onto InLinkStack, so feedback links are
            ' never popped when backing up.
            If ThisLinksLM.Feedback.Count <= 0 Then
                'Don't need to push links on the stack if we know for sure all 
                'of the input links to the ToNode will not be traversed before the
                'ToNode "Resolves" (comes out of the stack)
                ThisTNM.InLinkStack.Push(ThisLink)
            End If

            ' Read before MarkAndSavePath stamps the link, so zero here means the link has not
            ' been traversed before and still needs encoding.
            CompletedTraverses = ThisLinksLM.TraverseCount
            thisFPM = CType(ThisLink.FromPort.UserObject, BaslerMarkers.BasePortMarker)
            ' The from port takes the from node's pass-through index before anything below encodes
            ' the link.
            thisFPM.BufferedToIndex = ThisFNM.PassThroughBufferIndex

            ' Only a warning on the error stream; tracing continues. Links out of entry ports and
            ' feedback links are not checked.
            If Not thisFPM.EntryPort And ThisLinksLM.Feedback.Count <= 0 And ThisFNM.ProgrammableLogicLevel > ThisTNM.ProgrammableLogicLevel Then
                System.Console.Error.WriteLine("On link # " & ThisLink.PartID & " PL level decreased " _
                & ThisFNM.ProgrammableLogicLevel & " to " & ThisTNM.ProgrammableLogicLevel & " node to node. " _
                & CType(ThisLink.FromNode, GoNode).PartID & " to " & CType(ThisLink.ToNode, GoNode).PartID,
                "Cross-Feedback Detection", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If

            'mark the link NOW, this indicates that the link HAS BEEN traversed
            MarkAndSavePath(ThisLink)

            ThisTPM = CType(ThisLink.ToPort.UserObject, BaslerMarkers.BasePortMarker)
            ' Adding the current path number to the to port makes the Contains test below true for
            ' every feedback link, so a feedback link always takes the end-of-path branch.
            If ThisLinksLM.Feedback.Count > 0 Then
                'this part is handled here as a courtesy only -- for graphical purposes.
                ' i.e. this code visually turns go to red if there is a topological error.
                ThisTPM.Feedback.Add(MyPathFinder.PathNumber)
                thisFPM.Feedback.Add(MyPathFinder.PathNumber)
            End If


            If ThisTPM.ExitPort Or ThisTPM.FeedbackPort Or ThisTPM.Feedback.Contains(MyPathFinder.PathNumber) Then
                ' A terminal link that was traversed before only ends the path; it is not encoded
                ' a second time.
                If CompletedTraverses = 0 Then
                    If thisFPM.EntryPort Then
                        EncodeThisEntryLink(ThisLink)
                    Else
                        EncodeExitLinks(ThisLink)
                    End If
                Else
                    MyPathFinder.FoundEndOfPath = True
                End If
            Else

                If CompletedTraverses = 0 Then
                    ' A link between two off-page nodes is only reported. Nothing is encoded for
                    ' it, and tracing still moves on to the next link.
                    If ThisFNM.LogicCompMnemonic = BaslerMarkers.LogicComponentMnemonics.OffPageInput And ThisTNM.LogicCompMnemonic = BaslerMarkers.LogicComponentMnemonics.OffPageOutput Then
                        System.Console.Error.WriteLine("This link # " & ThisLink.PartID & " is between two Off-Page nodes.")
                    ElseIf ThisTPM.ExitPort Or ThisTPM.FeedbackPort Or ThisTPM.Feedback.Contains(MyPathFinder.PathNumber) Then
                        EncodeThisExitLink(ThisLink)
                    Else
                        'this is NOT an exit port or a feedback port
                        'do the 'work' meaning "encode" this link.
                        EncodeThisLink(ThisLink)
                    End If
                    ' ThisLink is passed ByRef into the encoders, so after a hop it can now be a
                    ' later link. This re-reads the to port of whatever link the encoders left
                    ' here, and the out-link step below also starts from that link.
                    ThisTPM = CType(ThisLink.ToPort.UserObject, BaslerMarkers.BasePortMarker)
                    If ThisTPM.ExitPort Then
                        Exit Sub
                    End If
                End If

                'If this link has not ever been visited OR if it has, but the "from" node has input links that have not been visited,
                'then, this method (i.e., this link) will eventually return and need to be walked again

                'don't need to back to a "fromNode" because a node is
                'only from a node and to a port
                'no not need to go back to node, just find the next out-link
                TraceAnOutLink(ThisLink)
            End If
        End Sub

        ''' <summary>
        ''' The next link is chosen by the path finder, not from the to node's out-links. The list
        ''' built here only serves the error message.
        ''' </summary>
        Private Sub TraceAnOutLink(ByVal ThisLink As GraphLink)
            Dim s As String = "Out Links-> "
            Dim lnk As GraphLink
            For Each lnk In ThisLink.ToNode.DestinationLinks
                Dim lk As GraphLink = lnk
                s += lk.PartID & ", "
            Next
            Dim nextLnkPartID As Integer, nextFU As IGoIdentifiablePart, LinkToTrace As GraphLink
            Try
                nextLnkPartID = MyPathFinder.GetNextPathsLink
                nextFU = workingDoc.FindPart(nextLnkPartID)
                LinkToTrace = CType(nextFU, GraphLink)
                TraceThisLink(LinkToTrace)
            Catch ex As Exception
                System.Console.Error.WriteLine("Error attempting to get a Link (most likely one of these: " & s & " ).")
                Return
            End Try
            ' Pairs with the increment in TraceThisLink.
            RecursiveTransversingCount -= 1
        End Sub

        ''' <summary>
        ''' Filled by MakeList and printed to the logic program text at the end of that method.
        ''' </summary>
        Public plm As ProgrammableLogicMaster

#End Region

#Region "Making the Lists of Gates"
        Public Sub MakeList(ByVal graphDoc As LogicGraphDocument)
            ' Both recursion counters and the gate list are reset on every call.
            RecursiveTransversingCount = 0
            RecursiveBackingUpCount = 0
            plm.Reset()
            plm.MaxPLlevel = MyPathFinder.MaxPLlevel
            ' Must be set before any tracing, since every encoder looks up parts and layer markers
            ' through workingDoc.
            workingDoc = graphDoc
            MyPathFinder.StartNavigating()


            ' Every port and link marker is swapped for a clone before tracing starts, so the
            ' traversal writes onto the clones.
            PrepAllNodesAndLinks(graphDoc)
            'TFS 1640
            'objects were missed by this loop-- triggered by the feedback path number.
            Dim i As Integer, currentLinksPartID As Integer, nextFU As IGoIdentifiablePart, LinkToTrace As GraphLink
            ' The first path's start link comes from GetFirstPathsLink. Later paths are started by
            ' ReadyForNewPath.
            currentLinksPartID = MyPathFinder.GetFirstPathsLink
            For i = 0 To MyPathFinder.TotalPaths - 1
                If i > 0 Then
                    ' A failure here abandons the remaining paths. StopNavigating and PrintOut
                    ' still run on what was collected so far.
                    Try
                        currentLinksPartID = MyPathFinder.ReadyForNewPath()
                    Catch ex As Exception
                        Beep()
                        System.Console.Error.WriteLine("Compiler phase 2 error getting new path (#" & i.ToString & " ).")
                        _myFileHandler.WriteStuff(ICompilerFileHandler.Files.TouristLog, _
                            "Compiler phase 2 error getting new path (#" & i.ToString & " ).")
                        Exit For
                    End Try
                End If
                nextFU = graphDoc.FindPart(currentLinksPartID)
                LinkToTrace = CType(nextFU, GraphLink)
                Dim lm As BaslerMarkers.LinkMarker
                lm = CType(LinkToTrace.UserObject, BaslerMarkers.LinkMarker)
                Dim NodePort As BaslerMarkers.BasePortMarker
                NodePort = CType(LinkToTrace.FromPort.UserObject, BaslerMarkers.BasePortMarker)
                If NodePort.EntryPort Then
                    EncodeThisEntryLink(LinkToTrace)
                    ' lm was read from the starting link before the encode call, so the count of 1
                    ' lands on that link even when a hop replaced LinkToTrace. It also overwrites
                    ' any StopTraversing stamp MarkAndSavePath put on that link during the hop.
                    lm.TraverseCount = 1
                Else
                    TraceThisLink(LinkToTrace)
                End If

                '******* After each Path Made, re-initialize the PathFinder. Reset all the PLC pointers for each Path end
                If Not MyPathFinder.FoundEndOfPath Then
                    'hmm, if this is true sumpin' is scrwed up!

                    Try
                        ' If a path did not reach its end, exactly one more link is fetched and
                        ' traced for it before the next path starts.
                        currentLinksPartID = MyPathFinder.GetNextPathsLink
                    Catch ex As Exception
                        System.Console.Error.WriteLine("Compiler phase 2 error getting new path (#" & i.ToString & " ).")
                        _myFileHandler.WriteStuff(ICompilerFileHandler.Files.TouristLog, _
                            "Compiler phase 2 error getting next step (#" & i.ToString & " ).")
                        Exit For
                    End Try
                    nextFU = graphDoc.FindPart(currentLinksPartID)
                    LinkToTrace = CType(nextFU, GraphLink)
                    TraceThisLink(LinkToTrace)
                End If
            Next

            MyPathFinder.StopNavigating()
            ' The program text goes to the writer the file handler supplies for the PLC text file.
            plm.PrintOut(_myFileHandler.GetFileWriter(ICompilerFileHandler.Files.PLCText))
        End Sub

#End Region

        ''' <summary>
        ''' Reached only on a first visit to a link whose from port is not an entry port and whose
        ''' to port ends a path. An exit port gives an exit link; anything else is encoded as
        ''' feedback.
        ''' </summary>
        Private Sub EncodeExitLinks(ByVal link As GraphLink)
            'This handles most cases other than a link to "ourself", i.e. the "link" is a "fbo to FB1".
            Dim portMarker As BaslerMarkers.BasePortMarker
            portMarker = CType(link.ToPort.UserObject, BaslerMarkers.BasePortMarker)
            If portMarker.ExitPort Then
                EncodeThisExitLink(link)
            Else
                EncodeFeedbackLink(link)
            End If
        End Sub
        ''' <summary>
        ''' link is ByRef, so a hop inside the encoders replaces the caller's link as well.
        ''' </summary>
        Private Sub EncodeThisLink(ByRef link As GraphLink)
            'this method should always a entry or an internal
            'THIS CODE IS CALLED ONLY WHEN WE ARE ENTERING A TARGET NODE, 
            'NOT HOPPING OVER A REPLICATE.
            Dim FromPortMarker As BaslerMarkers.BasePortMarker
            FromPortMarker = CType(link.FromPort.UserObject, BaslerMarkers.BasePortMarker)
            If FromPortMarker.EntryPort Then
                EncodeThisEntryLink(link)
            Else
                EncodeInternalLink(link)
            End If
        End Sub
        ''' <summary>
        ''' Writes the fake entry and then the fake exit, and the path ends on the feedback link.
        ''' </summary>
        Private Sub EncodeFeedbackLink(ByVal link As GraphLink)
            'Most likely a link to ourselves, i.e. "link" is a link from one fbo
            'placed back onto another fbo.
            EncodeFakeEntryLink(link)
            EncodeFakeExitLink(link)
            MyPathFinder.FoundEndOfPath = True
        End Sub
        ''' <summary>
        ''' Writes an entry point from the from node to the to port, then a next-left point for the
        ''' to node.
        ''' </summary>
        Private Sub EncodeFakeEntryLink(ByVal link As GraphLink)
            'make this a "fake" entry link. The "right-most" point is a "R_EntryPoint" and the "left-most"  point is a "next-left-point",
            '(e.g. -also- a physical exit point.)

            'New method of encoding the NODE information for the next "pll_outcode" node.
            Dim BOXNumber As Integer, BOXname As String
            BOXNumber = PullBoxNumberFromLink(link)
            BOXname = PullBoxNameFromLink(link)

            'make these nodes the right - most point
            Dim Thisfromnode As BaslerGoNode, ThisFromMarker As BaslerMarkers.NodeMarker
            Dim ThisFromPort As BaslerMarkers.OutputPortMarker
            Thisfromnode = CType(link.FromNode, BaslerGoNode)
            ThisFromMarker = CType(Thisfromnode.UserObject, BaslerMarkers.NodeMarker)
            ThisFromPort = CType(link.FromPort.UserObject, BaslerMarkers.OutputPortMarker)
            Dim rightMost As Node3D

            Dim ThisToNode As BaslerGoNode, ThisToMarker As BaslerMarkers.NodeMarker
            Dim ThisToPort As BaslerMarkers.BasePortMarker, leftMost As Node3D, CurLayerNumber As Integer
            ThisToNode = CType(link.ToNode, BaslerGoNode)
            ThisToMarker = CType(ThisToNode.UserObject, BaslerMarkers.NodeMarker)
            ThisToMarker.IsToNode = True
            ThisToPort = CType(link.ToPort.UserObject, BaslerMarkers.BasePortMarker)

            rightMost = New Node3D
            With rightMost
                CurLayerNumber = workingDoc.LogicLayerMarkers(Thisfromnode.Layer.Identifier).LayerNumber
                .boxnumber = BOXNumber
                .LayerNumber = CurLayerNumber
                .UpperLeft = Point.Round(Thisfromnode.Location)
                ' Each call takes one queued BPI from the from port. That port needs one queued
                ' entry for every feedback link encoded out of it.
                .BPI = CInt(ThisFromPort.FeedbackBPIs.Dequeue)
                .CounterTimerNumber = GetCounterTimerNumber(Thisfromnode, ThisFromMarker)

            End With

            leftMost = New Node3D
            With leftMost
                .BPI = ThisToPort.BufferedToIndex
                .InputPosition = ThisToPort.Position

                .CounterTimerNumber = GetCounterTimerNumber(ThisToNode, ThisToMarker)

            End With

            plm.AddEntryPoint(rightMost, BOXname, link.PartID, leftMost)


            'make a "dummy" node for the fake FBO
            rightMost = New Node3D
            With rightMost
                CurLayerNumber = workingDoc.LogicLayerMarkers(ThisToNode.Layer.Identifier).LayerNumber
                .boxnumber = BOXNumber
                .LayerNumber = CurLayerNumber
                .UpperLeft = Point.Round(ThisToNode.Location)
                .BPI = ThisToPort.BinaryPointIndex
                .CounterTimerNumber = GetCounterTimerNumber(ThisToNode, ThisToMarker)

            End With
            leftMost.InputPosition = ThisToPort.Position
            ' The previous level is passed as 0, as in EncodeThisEntryLink.
            plm.AddNextLeftPoint(rightMost, BOXname, 0, ThisToMarker.ProgrammableLogicLevel, link.PartID, CType(link.ToNode, GoNode).PartID, ThisToMarker.LogicCompMnemonic, leftMost)

        End Sub
        ''' <summary>
        ''' Writes a right point for the from node and then an exit point on the to node, using the
        ''' from node's level and the path finder's maximum level. The path ends here.
        ''' </summary>
        Private Sub EncodeFakeExitLink(ByVal link As GraphLink)
            'from and to node are the same, no code will be written for this link.
            'the right-most point has BPI of the left-most point.
            'New method of encoding the NODE information for the next "pll_outcode" node.
            Dim BOXNumber As Integer, BOXname As String
            BOXNumber = PullBoxNumberFromLink(link)
            BOXname = PullBoxNameFromLink(link)

            'make these nodes the right - most point
            Dim ThisFromNode As BaslerGoNode, ThisFromMarker As BaslerMarkers.NodeMarker
            Dim ThisFromPort As BaslerMarkers.BasePortMarker, CurLayerNumber As Integer
            Dim rightMost As Node3D, leftMost As Node3D
            ThisFromNode = CType(link.FromNode, BaslerGoNode)
            ThisFromMarker = CType(ThisFromNode.UserObject, BaslerMarkers.NodeMarker)
            ThisFromMarker.IsToNode = False
            ThisFromPort = CType(link.FromPort.UserObject, BaslerMarkers.BasePortMarker)

            Dim ThisToNode As BaslerGoNode, ThisToMarker As BaslerMarkers.NodeMarker
            Dim ThisToPort As BaslerMarkers.BasePortMarker
            ThisToNode = CType(link.ToNode, BaslerGoNode)
            ThisToMarker = CType(ThisToNode.UserObject, BaslerMarkers.NodeMarker)
            ThisToMarker.IsToNode = True
            ThisToPort = CType(link.ToPort.UserObject, BaslerMarkers.BasePortMarker)

            rightMost = New Node3D
            With rightMost
                CurLayerNumber = workingDoc.LogicLayerMarkers(ThisToNode.Layer.Identifier).LayerNumber
                .boxnumber = BOXNumber
                .LayerNumber = CurLayerNumber
                .UpperLeft = Point.Round(ThisToNode.Location)
                .BPI = ThisToPort.BinaryPointIndex
                .CounterTimerNumber = GetCounterTimerNumber(ThisToNode, ThisToMarker)
            End With

            leftMost = New Node3D
            With leftMost
                .BPI = ThisFromPort.BufferedToIndex
                .CounterTimerNumber = GetCounterTimerNumber(ThisFromNode, ThisFromMarker)
            End With

            plm.AddRightPoint(rightMost, BOXname, ThisFromMarker.ProgrammableLogicLevel, link.PartID, CType(link.FromNode, GoNode).PartID, ThisFromMarker.LogicCompMnemonic, leftMost)
            ' Read after AddRightPoint, so the to port takes the BPI the left-most point holds
            ' once the right point is added.
            ThisToPort.BufferedToIndex = leftMost.BPI

            'make a "dummy" node for the fake FBO
            Dim RightMostSideFinal As Node3D
            RightMostSideFinal = New Node3D
            With RightMostSideFinal
                CurLayerNumber = workingDoc.LogicLayerMarkers(ThisToNode.Layer.Identifier).LayerNumber
                .boxnumber = BOXNumber
                .LayerNumber = CurLayerNumber
                .UpperLeft = Point.Round(ThisToNode.Location)
                .BPI = ThisToPort.BinaryPointIndex

            End With

            Dim LeftMostSideFinal As Node3D
            LeftMostSideFinal = New Node3D
            With LeftMostSideFinal
                ' The exit point's left side repeats the BPI and counter/timer number of the right
                ' point's left side.
                .BPI = leftMost.BPI
                .CounterTimerNumber = leftMost.CounterTimerNumber
            End With
            plm.AddExitPoint(RightMostSideFinal, BOXname, ThisFromMarker.ProgrammableLogicLevel, MyPathFinder.MaxPLlevel, link.PartID, LeftMostSideFinal)
            MyPathFinder.FoundEndOfPath = True

        End Sub

        ''' <summary>
        ''' Steps over a chain of nodes whose markers have HopThisNode set, giving each the start
        ''' link's buffered index as its pass-through index. Returns the first link reached whose to
        ''' node is not hopped.
        ''' </summary>
        Private Function HopTillWeDrop(ByVal hopLinkStart As GraphLink) As GraphLink
            Dim LastFU As IGoIdentifiablePart, HopOn As Boolean, HopNodeMarker As BaslerMarkers.NodeMarker
            'Replica/Repeat Steps 1.
            'the current outPort of the fromNode is an Entry port.
            'need to 'hop' a 'pll_outcode', i.e. Entry to Exit, code gate.
            HopNodeMarker = CType(hopLinkStart.FromNode.UserObject, BaslerMarkers.NodeMarker)
            Dim Nnextlink As Integer 'next link number
            Dim ifp As BaslerMarkers.InputPortMarker, tempN As Integer 'N tempor
            Dim nextLinkNumber As Integer
            Dim tpm As BaslerMarkers.InputPortMarker, nmtn As BaslerMarkers.NodeMarker
            Dim nmn As BaslerMarkers.NodeMarker, nuf As IGoIdentifiablePart, htpm As BaslerMarkers.BasePortMarker
            htpm = CType(hopLinkStart.ToPort.UserObject, BaslerMarkers.BasePortMarker)
            ' tempN is the one buffer index carried along the whole chain. Every hopped node, and
            ' every node fed by the first one, gets this same value.
            tempN = htpm.BufferedToIndex
            'the next node actually has to be a cm_input_node. interrogate it's "out links(links out to", and set the input node's passthrough 
            'index to it's (current) out BPI. tabula rasa
            Dim curLinksToNode As GraphLink = Nothing
            ' Every node fed by the first hopped node gets tempN up front, before the loop walks
            ' the chain.
            For Each lnk As GraphLink In hopLinkStart.ToNode.DestinationLinks
                nmn = CType(lnk.ToNode.UserObject, BaslerMarkers.NodeMarker)
                nmn.PassThroughBufferIndex = tempN
            Next
            HopOn = True
            Do While HopOn
                'HopSkip this link, implicitly stepping AROUND THE FBO replica that is on the link
                curLinksToNode = Hopper.HopThis(hopLinkStart)
                ' The path finder advances one link on each pass. When its link differs from the
                ' hopper's, the path finder's link is used.
                Nnextlink = MyPathFinder.GetNextPathsLink()

                If curLinksToNode.PartID <> Nnextlink Then
                    'And I think, I would not be playing with this "next" link

                    nuf = workingDoc.FindPart(Nnextlink)
                    curLinksToNode = CType(nuf, GraphLink)

                End If
                'propogate this 'passthrough' index through each subsequent link's toNode (aka current link's fromNode)
                'and link's toPort
                nmtn = CType(curLinksToNode.ToNode.UserObject, BaslerMarkers.NodeMarker)
                nmtn.PassThroughBufferIndex = tempN
                'HopSkip this link, implicitly stepping AROUND THE FBO replica that is on the link
                ifp = CType(curLinksToNode.ToPort.UserObject, BaslerMarkers.InputPortMarker)
                nextLinkNumber = Nnextlink
                LastFU = workingDoc.FindPart(nextLinkNumber)
                curLinksToNode = CType(LastFU, GraphLink)
                tpm = CType(curLinksToNode.ToPort.UserObject, BaslerMarkers.InputPortMarker)
                tpm.BufferedToIndex = ifp.BufferedToIndex

                'propogate this 'passthrough' index through each subsequent link's toNode (aka current link's fromNode)
                'and link's toPort
                nmtn = CType(curLinksToNode.ToNode.UserObject, BaslerMarkers.NodeMarker)
                HopNodeMarker = CType(curLinksToNode.FromNode.UserObject, BaslerMarkers.NodeMarker)
                ' The loop ends at the first link whose to node is not hopped, and that link is
                ' returned.
                HopOn = nmtn.HopThisNode
            Loop
            Return curLinksToNode
        End Function
        ''' <summary>
        ''' link is ByRef. After a hop chain, and after the extra step at the end, the caller's link
        ''' is the last link encoded here.
        ''' </summary>
        Private Sub EncodeThisEntryLink(ByRef link As GraphLink)
            'an entry link  is not necessarily an 'entryPort'.
            '(On page Inputs FU have eps, but no Immd. and the on page inputs AND offpage inputs output links have the appearance of being 'entryPorts')
            'the record keeping is all independent of this codecreator though.
            'it is possible we are on an entry link and instead of encoding that link, we should in fact be encoding a later link (the next exit link).
            '
            'New method of encoding the NODE information for the next "pll_outcode" node.
            Dim BOXNumber As Integer, BOXname As String
            BOXNumber = PullBoxNumberFromLink(link)
            BOXname = PullBoxNameFromLink(link)

            Dim ThisFromNode As BaslerGoNode, ThisFromMarker As BaslerMarkers.NodeMarker
            Dim ThisFromPort As BaslerMarkers.BasePortMarker, LinkThatWasNotEncoded As Boolean = False
            ThisFromNode = CType(link.FromNode, BaslerGoNode)
            ThisFromMarker = CType(link.FromNode.UserObject, BaslerMarkers.NodeMarker)
            ThisFromMarker.IsToNode = False
            ThisFromPort = CType(link.FromPort.UserObject, BaslerMarkers.BasePortMarker)

            Dim ThisToNode As BaslerGoNode, ThisToMarker As BaslerMarkers.NodeMarker
            Dim ThisToPort As BaslerMarkers.BasePortMarker
            ThisToNode = CType(link.ToNode, BaslerGoNode)
            ThisToMarker = CType(link.ToNode.UserObject, BaslerMarkers.NodeMarker)
            ThisToMarker.IsToNode = True
            ThisToPort = CType(link.ToPort.UserObject, BaslerMarkers.BasePortMarker)
            Dim ProgLogicLevel As Integer
            If ThisFromMarker.LogicCompMnemonic = BaslerMarkers.LogicComponentMnemonics.FunctionBlock Then
                'This is the entry into a fb1 graph node
                'It should only be a function block out node (which is lnputProgLogicLevel)
                ProgLogicLevel = 0
            Else
                ProgLogicLevel = ThisFromMarker.ProgrammableLogicLevel
            End If

            Dim RightMostSignal As Node3D, LeftMostSignal As Node3D, CurLayerNumber As Integer
            'make these nodes the right - most point
            If ThisToPort.ExitPort Then
                'Can we put this Exit port code here? 
                'does not appear to have been packaged correctly. all via.
                Dim RMSfinal As New Node3D, LMSfinal As Node3D
                ' A direct entry-to-exit link produces an entry point followed by an exit point.
                With RMSfinal
                    'there is a slight difference here between this code and the same code if the link was a "run-length" link.
                    'in this case "buffer index" is retreived from the link, not from the approp port marker but "buffer index_to".
                    'in the other part, the RMS is retrieved from a previous traversed link, i.e. the last 'link before a string
                    ' of links normal to this block, the previous link goes into an entry port, the /next/ link is an exitport
                    ' and the buffer indices can come from either the "out" or "to" data members
                    CurLayerNumber = workingDoc.LogicLayerMarkers(ThisFromNode.Layer.Identifier).LayerNumber
                    'i.e. the "from" point (the first signal, if you will)
                    .boxnumber = BOXNumber
                    .LayerNumber = CurLayerNumber
                    .UpperLeft = Point.Round(ThisFromNode.Location)
                    .BPI = ThisFromPort.BinaryPointIndex
                End With
                LMSfinal = New Node3D
                With LMSfinal
                    .BPI = ThisToPort.BufferedToIndex
                    .InputPosition = ThisToPort.Position
                    .UpperLeft = Point.Round(ThisToNode.Location)
                    .CounterTimerNumber = GetCounterTimerNumber(ThisToNode, ThisToMarker)
                End With

                plm.AddEntryPoint(RMSfinal, BOXname, link.PartID, LMSfinal)

                'make these nodes the left - most point
                RightMostSignal = New Node3D
                With RightMostSignal '(This.First, This.Current)
                    CurLayerNumber = workingDoc.LogicLayerMarkers(ThisToNode.Layer.Identifier).LayerNumber
                    .boxnumber = BOXNumber
                    .LayerNumber = CurLayerNumber
                    .UpperLeft = Point.Round(ThisToNode.Location)
                    .BPI = ThisToPort.BinaryPointIndex


                End With
                'make these nodes the left - most point
                LeftMostSignal = New Node3D
                With LeftMostSignal
                    ' The exit point's left side reuses the entry point's left BPI, which is the
                    ' to port's buffered index.
                    .BPI = LMSfinal.BPI
                    .InputPosition = ThisToPort.Position
                    .UpperLeft = Point.Round(ThisToNode.Location)
                    .CounterTimerNumber = GetCounterTimerNumber(ThisToNode, ThisToMarker)


                End With

                plm.AddExitPoint(RightMostSignal, BOXname, ProgLogicLevel, MyPathFinder.MaxPLlevel, link.PartID, LeftMostSignal)
                MyPathFinder.FoundEndOfPath = True

            Else
                RightMostSignal = New Node3D
                With RightMostSignal
                    CurLayerNumber = workingDoc.LogicLayerMarkers(ThisFromNode.Layer.Identifier).LayerNumber
                    .LayerNumber = CurLayerNumber
                    .UpperLeft = Point.Round(ThisFromNode.Location)
                    .BPI = ThisFromPort.BinaryPointIndex

                End With

                LeftMostSignal = New Node3D
                With LeftMostSignal
                    .BPI = ThisToPort.BufferedToIndex
                    .CounterTimerNumber = GetCounterTimerNumber(ThisToNode, ThisToMarker)

                End With

                plm.AddEntryPoint(RightMostSignal, BOXname, link.PartID, LeftMostSignal)
                'this is an important step, set this "from marker's Down stream, thru the To port 
                'that does nothing and through the To port then down stream
                ThisToMarker.PassThroughBufferIndex = LeftMostSignal.BPI
                ThisToPort.BufferedToIndex = LeftMostSignal.BPI

                'Replica/Repeat Steps 
                'the current outPort of the fromNode is an Entry port.
                'need to 'hop' a 'pll_outcode', i.e. Entry to Exit, code gate.
                If ThisToMarker.HopThisNode = True Then

                    ' The start link is marked before hopping, because link is replaced by the
                    ' hop's last link right after.
                    MarkAndSavePath(link)
                    link = HopTillWeDrop(link)
                    ' From here on, the pre-hop to port stands as the from port. The exit branch
                    ' below therefore writes the buffer index onto it, not onto the start link's
                    ' out port.
                    ThisFromPort = ThisToPort
                    If link IsNot Nothing Then
                        ' Flags that the hop's last link still needs the extra step further down.
                        LinkThatWasNotEncoded = True
                        BOXNumber = PullBoxNumberFromLink(link)
                        BOXname = PullBoxNameFromLink(link)
                        ThisToNode = CType(link.ToNode, BaslerGoNode)
                        ThisToMarker = CType(ThisToNode.UserObject, BaslerMarkers.NodeMarker)
                        ThisToMarker.IsToNode = True
                        ThisToPort = CType(link.ToPort.UserObject, BaslerMarkers.BasePortMarker)
                    End If
                End If

                'MUST crate a test here to determine if most recent link load will be an EXitPort
                If ThisToPort.ExitPort Then
                    Dim RightMostSigFinal As Node3D, LeftMostSigFinal As Node3D

                    RightMostSigFinal = New Node3D
                    With RightMostSigFinal
                        CurLayerNumber = workingDoc.LogicLayerMarkers(ThisToNode.Layer.Identifier).LayerNumber
                        .boxnumber = BOXNumber
                        .LayerNumber = CurLayerNumber
                        .UpperLeft = Point.Round(ThisToNode.Location)
                        .BPI = ThisToPort.BinaryPointIndex
                    End With
                    LeftMostSigFinal = New Node3D
                    With LeftMostSigFinal
                        ' The exit point's left side repeats the entry point's left BPI and
                        ' counter/timer number.
                        .BPI = LeftMostSignal.BPI
                        .CounterTimerNumber = LeftMostSignal.CounterTimerNumber
                    End With

                    ThisFromPort.BufferedToIndex = LeftMostSignal.BPI
                    plm.AddExitPoint(RightMostSigFinal, BOXname, ProgLogicLevel, MyPathFinder.MaxPLlevel, link.PartID, LeftMostSigFinal)
                    MyPathFinder.FoundEndOfPath = True
                Else

                    Dim RMS As New Node3D
                    With RMS
                        CurLayerNumber = workingDoc.LogicLayerMarkers(ThisToNode.Layer.Identifier).LayerNumber
                        .boxnumber = BOXNumber
                        .LayerNumber = CurLayerNumber
                        .UpperLeft = Point.Round(ThisToNode.Location)
                        .BPI = ThisToPort.BinaryPointIndex
                        .CounterTimerNumber = GetCounterTimerNumber(ThisToNode, ThisToMarker)
                    End With

                    LeftMostSignal.InputPosition = ThisToPort.Position


                    ' The previous level is passed as 0 for this first next-left point.
                    plm.AddNextLeftPoint(RMS, BOXname, 0, ThisToMarker.ProgrammableLogicLevel, link.PartID, CType(link.ToNode, GoNode).PartID, ThisToMarker.LogicCompMnemonic, LeftMostSignal)
                    If LinkThatWasNotEncoded = True Then
                        link = Hopper.GetNonTraversedOutLink(link)
                        Dim nextLink As Integer, ThisFU As IGoIdentifiablePart
                        'PathFinder will jump in charge and get the next
                        ' valid outstanding link. I.E., the next
                        'outstanding path in to a port, from a node, into a link.
                        'The PathFinder will AWAY Traverse links into a "to" port
                        'that already contains the value of the Path Number.
                        '  Otherwise the PathFinder will not inordinantly be prompted 
                        'to find a new path each time tourist goes thru this routine.
                        nextLink = MyPathFinder.GetNextPathsLink
                        ThisFU = workingDoc.FindPart(nextLink)
                        link = CType(ThisFU, GraphLink)
                        ThisToPort = CType(link.ToPort.UserObject, BaslerMarkers.BasePortMarker)
                        If ThisToPort.ExitPort Then
                            EncodeThisExitLink(link)
                        Else
                            EncodeThisLink(link)
                        End If
                    End If
                End If
            End If

        End Sub

        ''' <summary>
        ''' Returns the counter or timer number for counter and timer nodes, and 1 for every other
        ''' mnemonic. The node must be of the component type its mnemonic names, or the cast throws.
        ''' </summary>
        Private Function GetCounterTimerNumber(ByVal AnyNode As BaslerGoNode, ByVal ItsMarker As BaslerMarkers.NodeMarker) As Integer
            GetCounterTimerNumber = 1
            If ItsMarker.LogicCompMnemonic = BaslerMarkers.LogicComponentMnemonics.Counter Then
                Dim ThisCounter As LogicComponents.Counter
                ThisCounter = CType(AnyNode, LogicComponents.Counter)
                GetCounterTimerNumber = ThisCounter.CounterNumber
            ElseIf ItsMarker.LogicCompMnemonic = BaslerMarkers.LogicComponentMnemonics.DropOutTimer Or _
            ItsMarker.LogicCompMnemonic = BaslerMarkers.LogicComponentMnemonics.PickupTimer Then
                Dim ThisTimer As LogicComponents.LogicTimer
                ThisTimer = CType(AnyNode, LogicComponents.LogicTimer)
                GetCounterTimerNumber = ThisTimer.TimerNumber
            End If
        End Function

        ''' <summary>
        ''' Encodes a run of ordinary links. It writes a right point for the from node, optionally
        ''' hops over pass-through nodes, then writes an exit point if the final to port is an exit
        ''' port and a next-left point otherwise.
        ''' </summary>
        Private Sub EncodeInternalLink(ByRef link As GraphLink)
            _myFileHandler.WriteStuff(ICompilerFileHandler.Files.TouristLog, "Encoding an Internal Link " & link.PartID.ToString)
            Dim ThisFromNode As BaslerGoNode, ThisFromMarker As BaslerMarkers.NodeMarker
            Dim ThisFromPort As BaslerMarkers.BasePortMarker, BufferIndex As Integer, BOXname As String
            Dim ThisToNode As BaslerGoNode, ThisToMarker As BaslerMarkers.NodeMarker
            Dim ThisToPort As BaslerMarkers.BasePortMarker, OriginalToMarker As BaslerMarkers.NodeMarker
            Dim CurLayerNumber As Integer, BOXNumber As Integer, LeftMostSignal As Node3D

            'Walk along a string of 1 or more normal links.
            'we will eventually come to a link that connects to an Exit node, Input Type node, or an FBO.

            'Step 1. is to determine what type of fu the fromNode is and what type of fu the toNode is
            'Then, determine if the from port is an entry
            BOXNumber = PullBoxNumberFromLink(link)
            BOXname = PullBoxNameFromLink(link)
            ThisFromNode = CType(link.FromNode, BaslerGoNode)
            ThisFromMarker = CType(ThisFromNode.UserObject, BaslerMarkers.NodeMarker)
            ThisFromMarker.IsToNode = False
            ThisFromPort = CType(link.FromPort.UserObject, BaslerMarkers.BasePortMarker)
            ThisToNode = CType(link.ToNode, BaslerGoNode)
            ThisToMarker = CType(link.ToNode.UserObject, BaslerMarkers.NodeMarker)
            OriginalToMarker = ThisToMarker
            ThisToMarker.IsToNode = True
            ThisToPort = CType(link.ToPort.UserObject, BaslerMarkers.BasePortMarker)
            'I believe that since this is on the 'right' of the "pll_exit_code" (or
            'next_pll_right_code") the CURRENT node of the left-most point 
            'is the {control_device_input} and the CURRENT node of the right-most point (of the
            'next automic block) is also NOW the {control_device_input}.
            LeftMostSignal = New Node3D
            With LeftMostSignal '(This.First, This.Current)
                CurLayerNumber = workingDoc.LogicLayerMarkers(ThisToNode.Layer.Identifier).LayerNumber
                .boxnumber = BOXNumber
                .LayerNumber = CurLayerNumber
                .UpperLeft = Point.Round(ThisToNode.Location)
                .BPI = ThisToPort.BinaryPointIndex
                .CounterTimerNumber = GetCounterTimerNumber(ThisToNode, ThisToMarker)
            End With
            'This is important. Try this analysis. Consider a termination resistor on the Entire logic (via  stdbi).....
            'Consider 2 compressors, kwick starts. 
            'output of compressor subtracts the output of kw transducer and sends to errorSummation and the termresisotr
            'sends to ErrorSummation. The rightMost side of this next point (i.e., the Exit BPI) has already been used
            'as the left most side of two other Points.
            Dim HoppOn As Boolean
            Dim RightMostSideFirst As Node3D
            'propogate this 'passthrough' index through each subsequent link's toNode (aka current link's fromNode)
            'and link's toPort
            HoppOn = False
            ' A hopped from node contributes its spoofed part id, port position and level, and its
            ' pass-through index serves as the buffer index. No counter/timer number is set in
            ' this branch.
            If ThisFromMarker.HopThisNode = True Then

                HoppOn = True
                BufferIndex = ThisFromMarker.PassThroughBufferIndex
                RightMostSideFirst = New Node3D
                'Always make this a "fbo" Node3D (not physically mapped) so there is no cross-chassis link created in the front panel connection matrix
                With RightMostSideFirst
                    .NodePartId = ThisFromMarker.spoofedNodePartID
                    .BPI = BufferIndex
                    .InputPosition = ThisFromMarker.spoofedPortPosition
                End With
                _myFileHandler.WriteStuff(ICompilerFileHandler.Files.TouristLog, "Adding Right Point from an Off Page. in Node BPI = " & LeftMostSignal.BPI.ToString & " out Node BPI = " & RightMostSideFirst.BPI.ToString)
                plm.AddRightPoint(LeftMostSignal, BOXname, ThisFromMarker.spoofedPLL, link.PartID, ThisFromMarker.spoofedNodePartID, ThisFromMarker.spoofedNodeLCM, RightMostSideFirst)
                _myFileHandler.WriteStuff(ICompilerFileHandler.Files.TouristLog, "Post Right Point add from an Off Page. in Node BPI = " & LeftMostSignal.BPI.ToString & " out Node BPI = " & RightMostSideFirst.BPI.ToString)

            Else

                RightMostSideFirst = New Node3D
                With RightMostSideFirst
                    'helper method to abstract from the code -- Don't need - unless "FromNode" is a funcBlockOutputNode
                    .NodePartId = ThisFromMarker.spoofedNodePartID
                    .BPI = -1

                    .InputPosition = ThisFromPort.Position
                    .CounterTimerNumber = GetCounterTimerNumber(ThisFromNode, ThisFromMarker)
                End With
                'On Aug 8, 2004 in the command line compiler I noticed the fromNode is an input_type node and therefore a ThisFromMarker.ProgrammableLogic level should be zero.
                _myFileHandler.WriteStuff(ICompilerFileHandler.Files.TouristLog, "Adding Right Point. in Node BPI = " & LeftMostSignal.BPI.ToString & " out Node BPI = " & RightMostSideFirst.BPI.ToString)
                plm.AddRightPoint(LeftMostSignal, BOXname, ThisFromMarker.ProgrammableLogicLevel, link.PartID, CType(link.FromNode, GoNode).PartID, ThisFromMarker.LogicCompMnemonic, RightMostSideFirst)
                _myFileHandler.WriteStuff(ICompilerFileHandler.Files.TouristLog, "Post Right Point add. in Node BPI = " & LeftMostSignal.BPI.ToString & " out Node BPI = " & RightMostSideFirst.BPI.ToString)
                ' BPI went in as -1. The index used from here on is whatever the point holds once
                ' AddRightPoint returns.
                BufferIndex = RightMostSideFirst.BPI
                ThisFromPort.BufferedToIndex = BufferIndex
                ThisToMarker.PassThroughBufferIndex = BufferIndex

            End If

            'MUST crate a test here to determine if most recent link load will be an EXitPort 

            Dim RightMostSignalNext As Node3D

            RightMostSignalNext = New Node3D
            CurLayerNumber = workingDoc.LogicLayerMarkers(ThisToNode.Layer.Identifier).LayerNumber
            With RightMostSignalNext
                .boxnumber = BOXNumber
                .LayerNumber = CurLayerNumber
                .UpperLeft = Point.Round(ThisToNode.Location)
                .BPI = ThisToPort.BinaryPointIndex
                .CounterTimerNumber = GetCounterTimerNumber(ThisToNode, ThisToMarker)
            End With

            HoppOn = False
            ' The buffer index is written to the to port and node before the hop, so HopTillWeDrop
            ' starts from it. After the hop, the box, node and port are re-read from the new link,
            ' and its to node gets the same index.
            If ThisToMarker.HopThisNode Then
                'If thereare a chain of replicates, enjoy the ride!!! the highest number of consecutive reps 
                'allowed is 20, we will find the first 'out link" of the 20th replicate node
                HoppOn = True
                'This is most likely an error. This condition existed before the TFS bug report still,
                ThisToPort.BufferedToIndex = BufferIndex
                ThisToMarker.PassThroughBufferIndex = BufferIndex
                link = HopTillWeDrop(link)
                'from the end of the link, now set this marker to the port "here, in the thick of things, reset the BufferedToIndex
                BOXNumber = PullBoxNumberFromLink(link)
                BOXname = PullBoxNameFromLink(link)
                ' RightMostSignalNext was filled from the to node as it was before the hop. Only
                ' its BPI is set again below.
                ThisToNode = CType(link.ToNode, BaslerGoNode)
                ThisToMarker = CType(ThisToNode.UserObject, BaslerMarkers.NodeMarker)
                ThisToMarker.PassThroughBufferIndex = BufferIndex

                ThisToMarker.IsToNode = True
                ThisToPort = CType(link.ToPort.UserObject, BaslerMarkers.BasePortMarker)
            End If
            'THis is also WRONG, This.Nodes do NOT have a buffer index per se.
            Dim RightMostSignalFinal As Node3D
            RightMostSignalFinal = New Node3D
            With RightMostSignalFinal
                .BPI = BufferIndex
                .InputPosition = ThisToPort.Position
                'The original code did not work if the right-most == real 3d, and the left-most == fbo
                .CounterTimerNumber = GetCounterTimerNumber(ThisFromNode, ThisFromMarker)
            End With
            ' An exit port uses the to port's own BinaryPointIndex. Otherwise the from port's
            ' buffered index is used.
            If ThisToPort.ExitPort Then
                RightMostSignalNext.BPI = ThisToPort.BinaryPointIndex
                plm.AddExitPoint(RightMostSignalNext, BOXname, ThisFromMarker.ProgrammableLogicLevel, MyPathFinder.MaxPLlevel, link.PartID, RightMostSignalFinal)
                MyPathFinder.FoundEndOfPath = True

            Else
                ' When the from node is not hopped, this equals the BufferIndex set above. When it
                ' is hopped, this method leaves the from port's value as it was.
                RightMostSignalNext.BPI = ThisFromPort.BufferedToIndex
                _myFileHandler.WriteStuff(ICompilerFileHandler.Files.TouristLog, "Adding Next Left Point. in Node BPI = " & RightMostSignalNext.BPI.ToString & " out Node BPI = " & RightMostSignalFinal.BPI.ToString)
                plm.AddNextLeftPoint(RightMostSignalNext, BOXname, ThisFromMarker.ProgrammableLogicLevel, ThisToMarker.ProgrammableLogicLevel, link.PartID, CType(link.ToNode, GoNode).PartID, ThisToMarker.LogicCompMnemonic, RightMostSignalFinal)
                _myFileHandler.WriteStuff(ICompilerFileHandler.Files.TouristLog, "Post Next Left Point add. in Node BPI = " & RightMostSignalNext.BPI.ToString & " out Node BPI = " & RightMostSignalFinal.BPI.ToString)

            End If
            _myFileHandler.WriteStuff(ICompilerFileHandler.Files.TouristLog, "Finished encoding an Internal Link (link hopping may have occurred) " & link.PartID.ToString)

        End Sub
        ''' <summary>
        ''' Writes the final exit point of a path. A link from an entry port gives only the exit
        ''' point. Otherwise a right point for the from node comes first, except when the from node
        ''' is an off-page input.
        ''' </summary>
        Private Sub EncodeThisExitLink(ByVal link As GraphLink)
            'It is an exitLink; However, we still need to get the BPI for the exitLink, it's not buffered.
            'this "HereIsLastPoint" now should be
            'renamed to "HereIsLastPointWeCanGetTheBufferTo" to make things clearer.
            'This "last" point needs to be exclusive of normal, i.e. the left reads cm_null and every "middle" node (other than first 
            'and last) reads a any other mnemonic (i.e., the "last_pll_right_code". Then the LeftMostSignal is a cm_input and RightMostSignal
            'is a cm_null
            Dim ThisFromNode As BaslerGoNode, ThisFromMarker As BaslerMarkers.NodeMarker
            Dim ThisFromPort As BaslerMarkers.BasePortMarker
            Dim ThisToNode As BaslerGoNode, ThisToMarker As BaslerMarkers.NodeMarker
            Dim ThisToPort As BaslerMarkers.BasePortMarker
            Dim RightMostSignal As Node3D, LeftMostSignal As Node3D
            Dim BOXNumber As Integer, BOXname As String
            BOXNumber = PullBoxNumberFromLink(link)
            BOXname = PullBoxNameFromLink(link)
            ThisFromNode = CType(link.FromNode, BaslerGoNode)
            ThisFromMarker = CType(link.FromNode.UserObject, BaslerMarkers.NodeMarker)
            ThisFromMarker.IsToNode = False
            ThisFromPort = CType(link.FromPort.UserObject, BaslerMarkers.BasePortMarker)
            ThisToNode = CType(link.ToNode, BaslerGoNode)
            ThisToMarker = CType(link.ToNode.UserObject, BaslerMarkers.NodeMarker)
            ThisToMarker.IsToNode = True
            ThisToPort = CType(link.ToPort.UserObject, BaslerMarkers.BasePortMarker)
            RightMostSignal = New Node3D
            LeftMostSignal = New Node3D
            LeftMostSignal.UpperLeft = Point.Round(ThisFromNode.Location)
            'THIS is an important section of code, it only gets executed when we traverse to an exit port.
            'It serves as a "latchmem" (be it a command line or the main app) for finally searching the list
            'and finding the highest program logic level that needs to be resolved, resolve it.
            'select selectcase, from 1st node SetPoint logic, do that part, if an exitPort then, follow the node traverse
            'pathnumber scheme. Hmmm, Thought, i could "Zero" out the pathtraversenumber, i.e, make it untraversed.
            'then any bit that has traversed may have to go thru (or at least consider the first_level_setpoint_logic)
            If ThisFromPort.EntryPort Then
                With RightMostSignal '(This.First, This.Current)
                    Dim CurLayerNumber As Integer
                    CurLayerNumber = workingDoc.LogicLayerMarkers(ThisToNode.Layer.Identifier).LayerNumber
                    .boxnumber = BOXNumber
                    .LayerNumber = CurLayerNumber
                    .UpperLeft = Point.Round(ThisToNode.Location)
                    .BPI = ThisToPort.BinaryPointIndex
                    .CounterTimerNumber = GetCounterTimerNumber(ThisToNode, ThisToMarker)
                End With
                With LeftMostSignal '(This.Previous, This.Current)
                    LeftMostSignal.BPI = ThisFromPort.BufferedToIndex
                    .CounterTimerNumber = GetCounterTimerNumber(ThisFromNode, ThisFromMarker)
                End With
                plm.AddExitPoint(RightMostSignal, BOXname, ThisFromMarker.ProgrammableLogicLevel, MyPathFinder.MaxPLlevel, link.PartID, LeftMostSignal)
                MyPathFinder.FoundEndOfPath = True

            Else
                ' For an off-page input, this buffered index is used as the left side unchanged.
                LeftMostSignal.BPI = ThisFromPort.BufferedToIndex
                'if the exitlink is between an off-page node, then the entire if is false, and we go directly to 
                'an add right point
                If ThisFromMarker.LogicCompMnemonic = BaslerMarkers.LogicComponentMnemonics.OffPageInput Then
                    'do nuthin, nope, nothing, nuthin
                Else
                    Dim curLayerNumber As Integer
                    curLayerNumber = workingDoc.LogicLayerMarkers(ThisFromNode.Layer.Identifier).LayerNumber
                    With RightMostSignal '(This.Previous, This.Current)
                        .LayerNumber = curLayerNumber
                        .UpperLeft = Point.Round(ThisFromNode.Location)
                        .BPI = ThisFromPort.BinaryPointIndex
                        .CounterTimerNumber = GetCounterTimerNumber(ThisFromNode, ThisFromMarker)

                    End With

                    With LeftMostSignal
                        LeftMostSignal.BPI = ThisFromPort.BufferedToIndex
                        .CounterTimerNumber = GetCounterTimerNumber(ThisFromNode, ThisFromMarker)
                    End With

                    plm.AddRightPoint(RightMostSignal, BOXname, _
                                      ThisFromMarker.ProgrammableLogicLevel, link.PartID, _
                                      CType(link.FromNode, GoNode).PartID, _
                                      ThisFromMarker.LogicCompMnemonic, LeftMostSignal)
                    'Take the buffer index and pass it down the stream of links connected to the same port
                    ThisFromPort.BufferedToIndex = LeftMostSignal.BPI
                    ' The left BPI, as it stands after AddRightPoint, is passed to the from port
                    ' and then on to the to port.
                    ThisToPort.BufferedToIndex = ThisFromPort.BufferedToIndex
                End If

                Dim curlayer As Integer
                curlayer = workingDoc.LogicLayerMarkers(ThisToNode.Layer.Identifier).LayerNumber
                ' The same Node3D objects given to AddRightPoint are filled again here for the
                ' exit point on the to node.
                With RightMostSignal
                    .boxnumber = BOXNumber
                    .LayerNumber = curlayer
                    .UpperLeft = Point.Round(ThisToNode.Location)
                    .BPI = _
                          ThisToPort.BinaryPointIndex
                    .CounterTimerNumber = GetCounterTimerNumber(ThisToNode, ThisToMarker)
                End With
                plm.AddExitPoint(RightMostSignal, BOXname, _
                                 ThisFromMarker.ProgrammableLogicLevel, _
                                 MyPathFinder.MaxPLlevel, _
                                 link.PartID, LeftMostSignal)
                MyPathFinder.FoundEndOfPath = True
            End If
        End Sub

        ''' <summary>
        ''' The box number does not depend on the link. It is 0 whenever the link's layer identifier
        ''' can be read, and -29 if reading it throws.
        ''' </summary>
        Private Function PullBoxNumberFromLink(ByVal link As GraphLink) As Integer
            Try
                Dim LayerID As String
                LayerID = CType(link, GoObject).Layer.Identifier
                Return 0
            Catch ex As Exception
                System.Console.Error.WriteLine("Failed to retrieve box number in Tourist (aka PLcompiler[phase 2 of analyze].")
                Return -29
            End Try
        End Function
        ''' <summary>
        ''' Unlike the box number, this has no exception handling, so a link without a layer fails
        ''' in the caller.
        ''' </summary>
        Private Function PullBoxNameFromLink(ByVal link As GraphLink) As String
            Return CType(link, GoObject).Layer.Document.Name
        End Function


    End Class
End Namespace
