' Walks a logic diagram document one path at a time, in the order a path-finder object hands out
' link IDs, and turns each link it crosses into entry, right, next-left and exit points on a
' ProgrammableLogicMaster; the master's listing is printed at the end. MakeList drives the run: it
' resets the master, starts navigation and clones every marker, then for each path either encodes
' an entry link directly or recurses through TraceThisLink and TraceAnOutLink. The encoders pass
' state to each other through the markers on nodes, ports and links: IsToNode flags, in-link
' stacks, traverse counts and buffered indexes that one step writes and a later step reads. An
' encoder signals that a path is finished by setting the path finder's FoundEndOfPath flag, which
' MakeList checks before taking a second step.
Option Explicit On
Option Strict On

Imports System.Drawing
Imports System.Windows.Forms
Imports Northwoods.Go
Imports Basler.IXSATRO.LogicLibrary.LogicComponents
Imports Basler.DeviceDataLibrary
Imports Basler.IXSATRO.LogicLibrary.BaslerGoObjects
Imports Basler.IXSATRO.LogicLibrary.BaslerMarkers

Namespace LogicCompilerOrg2020

    ''' <summary>
    ''' Tourist is the engine behind the programmable logic compiler. It follows the
    ''' paths handed out by PathFinder through the logic diagram, link by link, and
    ''' passes the entry, exit, right and next-left points of every link to the
    ''' ProgrammableLogicMaster, which prints the resulting instruction listing.
    ''' </summary>
    Public Class Tourist
        Inherits CompilerBaseClass

        ''' <summary>
        ''' Writes the Tourist log lines and supplies the PLC text writer that MakeList prints into;
        ''' the same handler is given to the path finder and to the master in the constructor.
        ''' </summary>
        Private _myFileHandler As ICompilerFileHandler
        Private _maxGatesAllowedPerPLLevel As Integer

        ' LinkHopper assists Tourist in passing over pass-through nodes to find
        ' the real inputs of the next node.
        Private Hopper As New LinkHopper

        'used in conjuction with pathfinder
        Private workingDoc As LogicGraphDocument

        ''' <summary>
        ''' Collects every encoded point. MakeList resets it at the start of each run and prints it
        ''' at the end, so after a run it holds only the last document's listing.
        ''' </summary>
        Public plm As ProgrammableLogicMaster

        'Pen used to highlight links on the diagram
        Private myLinkHighlightPen As Pen = New Pen(Color.DeepPink, 7)


        ''' <summary>
        ''' The path finder and the master are built from the same file handler, so all three
        ''' objects log through one handler; the setup data goes only to the path finder.
        ''' </summary>
        Public Sub New(ByVal fileHandler As ICompilerFileHandler, ByVal logicSetupData As LogicSetupData)
            _myFileHandler = fileHandler
            MyPathFinder = New PathFinder(fileHandler, logicSetupData)
            plm = New ProgrammableLogicMaster(_myFileHandler)
        End Sub


        '****************************************************************************
        ' Give every node port and every link a fresh copy of its marker before
        ' the paths are traversed.
        '****************************************************************************
        Private Sub PrepAllNodesAndLinks(ByVal graphDoc As LogicGraphDocument)
            Dim iGoObj As Northwoods.Go.GoObject
            Dim iGoNode As Northwoods.Go.IGoNode
            Dim myNodeMarker As BaslerMarkers.NodeMarker
            Dim aPort As GoPort
            Dim oldInputMarker As InputPortMarker
            Dim newInputMarker As InputPortMarker
            Dim oldOutputMarker As OutputPortMarker
            Dim newOutputMarker As OutputPortMarker
            Dim linkPart As GraphLink
            Dim oldLinkMarker As LinkMarker
            Dim newLinkMarker As LinkMarker


            ' loop through all the nodes and links and prep them
            For Each iGoObj In graphDoc

                ' Before traversal every node is flagged IsToNode, and each input or output port
                ' marker is replaced by a clone, so data written during the walk lands on fresh
                ' marker objects. The node's UserObject must be a NodeMarker or the cast throws.
                If TypeOf iGoObj Is Northwoods.Go.IGoNode Then   'prepare a node

                    iGoNode = CType(iGoObj, Northwoods.Go.IGoNode)
                    myNodeMarker = CType(CType(iGoNode, IGoGraphPart).UserObject, NodeMarker)

                    myNodeMarker.IsToNode = True

                    For Each aPort In iGoNode.Ports
                        ' Ports with no marker, and ports whose marker is neither an input nor an
                        ' output port marker, are left unchanged.
                        If Not aPort.UserObject Is Nothing Then
                            If TypeOf aPort.UserObject Is BaslerMarkers.InputPortMarker Then
                                oldInputMarker = CType(aPort.UserObject, BaslerMarkers.InputPortMarker)
                                newInputMarker = oldInputMarker.Clone()
                                ' FeedbackPort is copied onto the clone explicitly, so the new
                                ' marker has the old flag whatever Clone copies; TraceThisLink
                                ' tests this flag to detect a path end.
                                newInputMarker.FeedbackPort = oldInputMarker.FeedbackPort
                                aPort.UserObject = newInputMarker
                            ElseIf TypeOf aPort.UserObject Is BaslerMarkers.OutputPortMarker Then
                                oldOutputMarker = CType(aPort.UserObject, BaslerMarkers.OutputPortMarker)
                                newOutputMarker = oldOutputMarker.Clone()
                                ' FeedbackBPIs is carried over after cloning because
                                ' EncodeFakeEntryLink later takes one BPI from this queue for each
                                ' feedback link it encodes from this port.
                                newOutputMarker.FeedbackBPIs = oldOutputMarker.FeedbackBPIs
                                aPort.UserObject = newOutputMarker
                            End If
                        End If
                    Next
                End If

                ' Each link also gets a cloned LinkMarker, which holds the traverse count and
                ' feedback list read during the walk. Every IGoLink in the document is cast to
                ' GraphLink and its UserObject to LinkMarker, so a link of any other kind throws
                ' here.
                If TypeOf iGoObj Is Northwoods.Go.IGoLink Then
                    linkPart = CType(iGoObj, GraphLink)
                    oldLinkMarker = CType(linkPart.UserObject, BaslerMarkers.LinkMarker)
                    newLinkMarker = oldLinkMarker.Clone()
                    linkPart.UserObject = newLinkMarker
                End If

            Next

        End Sub 'PrepAllNodesAndLinks


        ''' <summary>
        ''' Steps back from a dead end: clears IsToNode on the from node of the last link and raises
        ''' RecursiveBackingUpCount for one level of backing up. The count is lowered again at the
        ''' end of the method.
        ''' </summary>
        Private Sub BackToPreviousNode(ByVal LastLink As GraphLink)
            ' To get here means that we ran into something where we cannot do anything more.  Let's back up.

            Dim myNodeMarker As NodeMarker

            ' we are no longer looking for any links out of this node
            myNodeMarker = CType(CType(LastLink.FromNode, IGoGraphPart).UserObject, NodeMarker)
            myNodeMarker.IsToNode = False

            ' Indicate we are backing up
            RecursiveBackingUpCount += 1

            ' Stays True unless the loop below finds a link whose traverse count is below the path
            ' finder's current TraverseNumber. The method only thinks about backing up further
            ' while it is True.
            Dim IsThisGoodMr As Boolean = True

            ' Check to see if this node still has links that can be taken.
            If myNodeMarker.LogicCompMnemonic <> BaslerMarkers.LogicComponentMnemonics.FunctionBlock Then
                Dim nextLinkOutOfNode As Northwoods.Go.IGoLink = Nothing


                Dim keepGoing As Boolean = True
                While keepGoing = True

                    ' Each pass takes one link ID from the path finder, so running this loop moves
                    ' the path finder's position forward.
                    Dim thisLinkNumber As Integer = MyPathFinder.GetNextPathsLink()
                    Dim nextPart As Northwoods.Go.IGoIdentifiablePart = workingDoc.FindPart(thisLinkNumber)
                    Dim nextLink As GraphLink = CType(nextPart, GraphLink)

                    Dim linkMarker As LinkMarker
                    linkMarker = CType(CType(nextLinkOutOfNode, IGoGraphPart).UserObject, LinkMarker)
                    If linkMarker.TraverseCount < MyPathFinder.TraverseNumber Then
                        IsThisGoodMr = False
                        keepGoing = True

                        'this node still has more links to follow
                        Dim myFromNodeMarker As NodeMarker

                        myFromNodeMarker = CType(CType(nextLinkOutOfNode.FromNode, IGoGraphPart).UserObject, NodeMarker)
                        myFromNodeMarker.IsToNode = False

                    End If

                End While

            End If

            ' check to see if we are backing up past an input node,
            ' if yes, we are done.
            If (IsThisGoodMr = True) Then
                ' Backing up stops at a link that leaves an entry port. Otherwise the from node's
                ' newest in link is popped and the method calls itself on it, going back one node
                ' per call. An empty in-link stack returns at once.
                Dim ThisCurrentPort As BasePortMarker = CType(CType(LastLink.FromPort, IGoGraphPart).UserObject, BasePortMarker)

                If (ThisCurrentPort.EntryPort = False) Then

                    If myNodeMarker.InLinkStack.Count < 1 Then
                        Return
                    End If
                    ' take the last link off the node's stack because we are leaving the node to back up
                    LastLink = CType(myNodeMarker.InLinkStack.Pop(), GraphLink)

                    ' keep backing up
                    BackToPreviousNode(LastLink)

                End If
            End If

            ' Indicate we are done backing up
            RecursiveBackingUpCount -= 1

        End Sub


        ''' <summary>
        ''' Records that a link was walked in this traversal and, for a link leaving a non-entry
        ''' port, which in link brought the walk into its from node. StopTraversing is sticky: a
        ''' link that already holds it keeps it, and any other link gets the path finder's current
        ''' TraverseNumber.
        ''' </summary>
        Private Sub MarkAndSavePath(ByVal Link As GraphLink)
            Dim myNodeMarker As BaslerMarkers.NodeMarker
            Dim myOutPortMarker As BaslerMarkers.OutputPortMarker
            Dim LinkStorage As GraphLink


            ' get the current link as the one we are leaving the node on and going down
            LinkStorage = Link

            ' The link's UserObject must be a LinkMarker, as set up by PrepAllNodesAndLinks.
            Dim linkMarker As LinkMarker = CType(Link.UserObject, LinkMarker)

            If linkMarker.TraverseCount <> StopTraversing Then

                ' mark the link with the current traverse number
                linkMarker.TraverseCount = MyPathFinder.TraverseNumber

            End If


            ' We are not to this node anymore
            myNodeMarker = CType(CType(Link.FromNode, IGoGraphPart).UserObject, NodeMarker)
            myNodeMarker.IsToNode = False

            ' save the position of currentLink in the path
            Dim cameFromInLinkPartId As Integer

            ' The from port must carry an OutputPortMarker; a link drawn from any other kind of
            ' port makes this cast throw.
            myOutPortMarker = CType(CType(Link.FromPort, IGoGraphPart).UserObject, BaslerMarkers.OutputPortMarker)

            ' A link leaving an entry port is stamped StopTraversing instead, and no entry is
            ' added to the port's InLinkTraversals.
            If myOutPortMarker.EntryPort = True Then
                linkMarker.TraverseCount = StopTraversing   ' set to a stop traversing flag

            Else
                ' If reading the top of the from node's in-link stack fails for any reason, -29 is
                ' recorded instead of a part ID, so InLinkTraversals can contain -29 entries.
                cameFromInLinkPartId = -1

                Try

                    ' get the previously traversed InLink
                    cameFromInLinkPartId = CType(myNodeMarker.InLinkStack.Peek(), GraphLink).PartID

                    myOutPortMarker = CType(CType(Link.FromPort, IGoGraphPart).UserObject, BaslerMarkers.OutputPortMarker)

                Catch ex As Exception
                    cameFromInLinkPartId = -29

                End Try

                ' This is done per port, not per node, so it can happen more than once
                ' for the same node.
                myOutPortMarker.InLinkTraversals.Add(cameFromInLinkPartId)
            End If

        End Sub 'MarkAndSavePath


        ''' <summary>
        ''' Handles one link of the current path. When the link goes on into an ordinary node, the
        ''' method continues through TraceAnOutLink to the next link, so a path is walked as a chain
        ''' of nested calls. The traverse count is read before MarkAndSavePath changes it. A count
        ''' of 0 means a first visit, which is encoded. A later visit either ends the path at an
        ''' output or passes straight on to the next link without encoding.
        ''' </summary>
        Private Sub TraceThisLink(ByVal ThisLink As GraphLink)
            ' Link Processing

            Dim linkMarker As LinkMarker
            Dim fromNodeMarker As NodeMarker
            Dim toNodeMarker As NodeMarker
            Dim fromPortMarker As BasePortMarker
            Dim toPortMarker As BasePortMarker

            ' The link's marker holds the feedback list and traverse count that decide every
            ' branch below.
            linkMarker = CType(ThisLink.UserObject, LinkMarker)

            ' Mark that we are going to traverse this link
            RecursiveTransversingCount += 1

            ' We are done looking for links from this node
            fromNodeMarker = CType(CType(ThisLink.FromNode, IGoGraphPart).UserObject, NodeMarker)
            ' These two flags keep IsToNode on only for the node the walk is currently entering;
            ' every encoder sets the same pair again.
            fromNodeMarker.IsToNode = False

            ' We are looking for links to this node
            toNodeMarker = CType(CType(ThisLink.ToNode, IGoGraphPart).UserObject, NodeMarker)
            toNodeMarker.IsToNode = True

            ' Links without feedback are pushed on the to node's stack of in links.
            If (linkMarker.Feedback.Count <= 0) Then
                toNodeMarker.InLinkStack.Push(ThisLink)
            End If


            ' Read before MarkAndSavePath overwrites it with the current traverse number. A value
            ' of 0 here means the link has not been encoded in this run.
            Dim currentTraverseCount As Integer = linkMarker.TraverseCount

            fromPortMarker = CType(CType(ThisLink.FromPort, IGoGraphPart).UserObject, BasePortMarker)

            '********************************************************************************
            '********************    Detect Cross Feedback     ******************************
            '********************************************************************************
            ' Report a link without feedback that goes from a higher ProgrammableLogicLevel
            ' to a lower one.
            If Not fromPortMarker.EntryPort And linkMarker.Feedback.Count <= 0 And fromNodeMarker.ProgrammableLogicLevel > toNodeMarker.ProgrammableLogicLevel Then
                Dim Host As IO.TextWriter = Console.Error
                Host.WriteLine("On link # " + CType(ThisLink.PartID, String) + " PL level decreased " + CType(fromNodeMarker.ProgrammableLogicLevel, String) + _
                               " to " + CType(toNodeMarker.ProgrammableLogicLevel, String) + " node to node. " & _
                               CType(CType(ThisLink.FromNode, GoNode).PartID, String) + " to " + CType(CType(ThisLink.ToNode, GoNode).PartID, String), _
                                "Cross-Feedback Detection", _
                               MessageBoxButtons.OK, _
                               MessageBoxIcon.Warning)
            End If

            ' Marking comes before encoding, so the encoders see this link already stamped with
            ' the current traverse number.
            MarkAndSavePath(ThisLink)

            ' The to port decides the branch: an exit port, a feedback port, or a port holding
            ' this path's number counts as the path's end.
            toPortMarker = CType(CType(ThisLink.ToPort, IGoGraphPart).UserObject, BasePortMarker)

            ' Both ends of a feedback link record the current path number. For this path only,
            ' that makes the to port count as a path end in the test below.
            If (linkMarker.Feedback.Count > 0) Then
                ' Put the PathFinder's path number in the feedback list of both ports.
                toPortMarker.Feedback.Add(MyPathFinder.PathNumber)

                fromPortMarker.Feedback.Add(MyPathFinder.PathNumber)

            End If


            '******************************************************************************************
            ' Code a Found Output Node
            '******************************************************************************************
            If (toPortMarker.ExitPort = True) Or (toPortMarker.FeedbackPort = True) _
                Or toPortMarker.Feedback.Contains(MyPathFinder.PathNumber) Then

                ' On a first visit to a path end, a link from an entry port is encoded as a
                ' complete entry and exit. A link from any other port goes to EncodeExitLinks,
                ' which chooses between a true exit and a feedback pair.
                If currentTraverseCount = 0 Then
                    If fromPortMarker.EntryPort = True Then
                        EncodeThisEntryLink(ThisLink)

                    Else
                        ' Reached only when the to port is an exit, a feedback port or tagged with
                        ' this path, so EncodeExitLinks never sees an ordinary to port.
                        EncodeExitLinks(ThisLink)

                    End If

                Else
                    ' This leg is already traversed, so we end this leg.
                    MyPathFinder.FoundEndOfPath = True

                End If
                '******************************************************************************************
                ' Code a node
                '******************************************************************************************
            Else
                ' On a first visit into an ordinary node, the link is encoded and the walk
                ' continues, unless the to port turns out to be an exit. On a later visit nothing
                ' is encoded and the walk simply continues.
                If currentTraverseCount = 0 Then
                    ' Make sure that we are not between two OffPageNodes
                    If fromNodeMarker.LogicCompMnemonic = BaslerMarkers.LogicComponentMnemonics.OffPageInput And _
                        toNodeMarker.LogicCompMnemonic = BaslerMarkers.LogicComponentMnemonics.OffPageOutput Then
                        ' A link from an off-page input straight into an off-page output is only
                        ' reported, not encoded; the walk still continues past it.
                        Dim Host As IO.TextWriter = Console.Error
                        Host.WriteLine("This link # " + CType(ThisLink.PartID, String) + " is between two Off-Page nodes.")

                    ElseIf toPortMarker.ExitPort = True Or toPortMarker.FeedbackPort = True Or _
                        toPortMarker.Feedback.Contains(MyPathFinder.PathNumber) Then
                        EncodeThisExitLink(ThisLink)

                    Else
                        ' Code an internal link going down a leg's nodes
                        EncodeThisLink(ThisLink)
                    End If

                    ' EncodeThisLink takes the link ByRef and can replace it with the last link of
                    ' a hop over pass-through nodes. The to port is therefore read again from
                    ' whatever ThisLink now holds, and TraceAnOutLink continues from that link.
                    toPortMarker = CType(CType(ThisLink.ToPort, IGoGraphPart).UserObject, BasePortMarker)

                    ' Once the first pass ends on any path, do not continue down that path
                    If toPortMarker.ExitPort = True Then Return
                End If

                ' traverse the outgoing links of the current node to find the next link to follow (recursively)
                TraceAnOutLink(ThisLink)

            End If
        End Sub 'TraceThisLink


        ''' <summary>
        ''' Moves the walk one step: asks the path finder for the next link ID, finds that link in
        ''' the working document and traces it, so each step of a path adds one level of nesting.
        ''' The nested TraceThisLink call is inside the Try, so an exception anywhere deeper in the
        ''' path is caught by the innermost TraceAnOutLink, reported, and ends the walk at that
        ''' point without the decrement below.
        ''' </summary>
        Private Sub TraceAnOutLink(ByVal ThisLink As GraphLink)
            'Go to the next node in the path

            Dim outs As String = "Out Links-> "

            ' The list of the to node's outgoing link IDs is built only for the error message.
            ' Example: outgoing links 12 and 15 give "Out Links-> 12, 15, ".
            For Each aLink As GraphLink In ThisLink.ToNode.DestinationLinks
                Dim aNamedLink As GraphLink = aLink
                outs &= aNamedLink.PartID & ", "
            Next

            Try
                Dim nextLinkNumber As Integer = MyPathFinder.GetNextPathsLink()
                Dim nextIGoIdentifiablePart As Northwoods.Go.IGoIdentifiablePart = workingDoc.FindPart(nextLinkNumber)
                ' If the ID does not resolve to a GraphLink, the cast or the trace throws and the
                ' Catch below reports the candidate links.
                Dim nextLink As GraphLink = CType(nextIGoIdentifiablePart, GraphLink)

                TraceThisLink(nextLink)

            Catch ex As Exception

                Dim Host As IO.TextWriter = Console.Error
                Host.WriteLine("Error attempting to get a Link (most likely one of these: " + outs + " ).")
                Return
            End Try

            ' Lowers the count raised when this link's TraceThisLink began, once the whole nested
            ' walk below it has returned.
            RecursiveTransversingCount -= 1


        End Sub 'TraceAnOutLink


        ''' <summary>
        ''' Runs one full compile of a document. Counters and master are reset first, navigation
        ''' starts before the markers are cloned, and the listing is printed only after navigation
        ''' stops. Path 0 starts from GetFirstPathsLink and every later path from ReadyForNewPath. A
        ''' failure to get a path or a step is logged and ends the loop, but everything encoded so
        ''' far is still printed.
        ''' </summary>
        Public Sub MakeList(ByVal graphDoc As LogicGraphDocument)

            ' Both recursion counters start from zero on every run.
            RecursiveTransversingCount = 0
            RecursiveBackingUpCount = 0

            plm.Reset()
            ' The master gets the highest programmable logic level before any points are added.
            plm.MaxPLlevel = MyPathFinder.MaxPLlevel

            ' Save the graphDoc so that other procedures can use it later
            workingDoc = graphDoc

            ' Tell pathfinder to find the paths; it will hand them out one link at a time.
            MyPathFinder.StartNavigating()

            ' reset all the nodes and links
            PrepAllNodesAndLinks(graphDoc)

            ' Get the first path's first link (startLink)
            Dim nextLinkNumber As Integer = MyPathFinder.GetFirstPathsLink()

            Dim k As Integer

            ' Runs once per path the path finder reports. With TotalPaths of 0 the body never
            ' runs, and the listing is printed right after the reset.
            For k = 0 To MyPathFinder.TotalPaths - 1

                If k > 0 Then
                    Try
                        nextLinkNumber = MyPathFinder.ReadyForNewPath()

                    Catch ex As Exception
                        ' Failing to start a path stops all remaining paths; the message goes to
                        ' standard error and to the Tourist log.
                        Beep()
                        Console.Error.WriteLine("Compiler phase 2 error getting new path (#" + k.ToString + " ).")
                        _myFileHandler.WriteStuff(ICompilerFileHandler.Files.TouristLog, "Compiler phase 2 error getting new path (#" + k.ToString + " ).")
                        Exit For
                    End Try
                End If

                ' FindPart maps the path finder's link ID back to the GraphLink in this document.
                Dim startIGoIdentifiablePart As Northwoods.Go.IGoIdentifiablePart = graphDoc.FindPart(nextLinkNumber)
                Dim startLink As GraphLink = CType(startIGoIdentifiablePart, GraphLink)

                Dim startLinkMarker As LinkMarker = CType(startLink.UserObject, LinkMarker)
                ' Only the from port matters here: whether the first link of the path leaves an
                ' entry port.
                Dim startPortMarker As BasePortMarker = CType(CType(startLink.FromPort, IGoGraphPart).UserObject, BasePortMarker)

                ' If it is an EntryPort, we will encode it now.  Otherwise, we will just go
                ' on to code all the rest of the links in PL order.
                If startPortMarker.EntryPort = True Then

                    ' An entry link is encoded directly, without going through TraceThisLink. Its
                    ' TraverseCount is then set to 1, so any later TraceThisLink on the same link
                    ' sees a non-zero count and does not encode it again.
                    EncodeThisEntryLink(startLink)

                    ' Prevent any retraversal of this entry link
                    startLinkMarker.TraverseCount = 1

                Else
                    TraceThisLink(startLink)

                End If

                ' If the first step did not already end the path, the next link is fetched and
                ' traced, and the nested trace from it carries the rest of the path.
                If Not (MyPathFinder.FoundEndOfPath) Then
                    Try

                        nextLinkNumber = MyPathFinder.GetNextPathsLink()

                    Catch ex As Exception
                        Dim Host As IO.TextWriter = Console.Error
                        Host.WriteLine("Compiler phase 2 error getting new path (#" + k.ToString + " ).")
                        _myFileHandler.WriteStuff(ICompilerFileHandler.Files.TouristLog, "Compiler phase 2 error getting next step (#" + k.ToString + " ).")
                        Exit For
                    End Try

                    startIGoIdentifiablePart = graphDoc.FindPart(nextLinkNumber)

                    startLink = CType(startIGoIdentifiablePart, GraphLink)

                    TraceThisLink(startLink)

                End If


            Next k

            ' Navigation is stopped even when the loop above was left early through Exit For.
            MyPathFinder.StopNavigating()

            ' The finished listing is written to the handler's PLC text writer.
            plm.PrintOut(_myFileHandler.GetFileWriter(ICompilerFileHandler.Files.PLCText))

        End Sub 'MakeList


        ''' <summary>
        ''' Used for a first visit that ends at an output from a non-entry port. An exit port gets a
        ''' normal exit encoding; a feedback port, or a port tagged with the path number, is encoded
        ''' as a feedback pair that ends the path.
        ''' </summary>
        Private Sub EncodeExitLinks(ByVal link As GraphLink)
            'Only handle path's exit links.
            Dim myToPortMarker As BasePortMarker

            myToPortMarker = CType(CType(link.ToPort, IGoGraphPart).UserObject, BasePortMarker)

            If myToPortMarker.ExitPort = True Then
                EncodeThisExitLink(link)

            Else
                EncodeFeedbackLink(link)
            End If
        End Sub


        ''' <summary>
        ''' The link is taken ByRef and passed on ByRef, so a hop inside EncodeThisEntryLink or
        ''' EncodeInternalLink replaces the caller's link variable.
        ''' </summary>
        Private Sub EncodeThisLink(ByRef link As GraphLink)

            Dim myFromPortMarker As BasePortMarker


            myFromPortMarker = CType(CType(link.FromPort, IGoGraphPart).UserObject, BasePortMarker)

            If myFromPortMarker.EntryPort = True Then
                EncodeThisEntryLink(link)

            Else
                ' Internal Link Code
                EncodeInternalLink(link)

            End If

        End Sub

        ''' <summary>
        ''' Order matters: the fake entry reads the to port's BufferedToIndex before the fake exit
        ''' overwrites it.
        ''' </summary>
        Private Sub EncodeFeedbackLink(ByVal link As GraphLink)
            ' A feedback link is coded as a fake entry followed by a fake exit,
            ' and ends the current path.
            EncodeFakeEntryLink(link)
            EncodeFakeExitLink(link)
            MyPathFinder.FoundEndOfPath = True
        End Sub

        ''' <summary>
        ''' Encodes the start of a feedback link as if its from node were a path entry: an entry
        ''' point from the from node into the to node, then a next-left point for the to node. Each
        ''' call takes one value from the from port's FeedbackBPIs queue, so the queue needs one
        ''' entry per feedback link encoded from that port.
        ''' </summary>
        Private Sub EncodeFakeEntryLink(ByVal link As GraphLink)
            Dim BoxNumber As Integer = PullBoxNumberFromLink(link)
            Dim BoxName As String = PullBoxNameFromLink(link)



            ' Get all the needed link information
            Dim aNode As BaslerGoNode = CType(link.FromNode, BaslerGoNode)
            ' The from node's marker supplies the counter or timer number for the in side; the
            ' from port must carry an OutputPortMarker.
            Dim aNodeMarker As NodeMarker = CType(aNode.UserObject, NodeMarker)
            Dim aPortMarker As OutputPortMarker = CType(CType(link.FromPort, IGoGraphPart).UserObject, OutputPortMarker)


            Dim bNode As BaslerGoNode = CType(link.ToNode, BaslerGoNode)
            Dim bNodeMarker As NodeMarker = CType(CType(link.ToNode, IGoGraphPart).UserObject, NodeMarker)
            bNodeMarker.IsToNode = True

            Dim bPortMarker As BasePortMarker = CType(CType(link.ToPort, IGoGraphPart).UserObject, BasePortMarker)


            ' Create an input Node3D for the Entry Point Node
            Dim inFakeEntryNode3D As New Node3D
            With inFakeEntryNode3D
                .BoxNumber = BoxNumber
                ' The layer number is looked up in the document's LogicLayerMarkers using the
                ' node's layer identifier, which must be a String key in that collection.
                .LayerNumber = workingDoc.LogicLayerMarkers(DirectCast(aNode.Layer.Identifier, String)).LayerNumber
                .UpperLeft = Point.Round(aNode.Location)
                .BPI = DirectCast(aPortMarker.FeedbackBPIs.Dequeue, Integer)
                ' Counter and timer nodes carry their own number; every other node gets 1 from
                ' GetCounterTimerNumber.
                .CounterTimerNumber = GetCounterTimerNumber(aNode, aNodeMarker)
            End With

            ' Create an outFakeEntryNode3D with the details for the to node
            Dim outFakeEntryNode3D As New Node3D
            With outFakeEntryNode3D
                ' The out side carries the to port's buffered index as earlier steps left it,
                ' together with the to port's Position.
                .BPI = bPortMarker.BufferedToIndex
                .InputPosition = bPortMarker.Position
                .CounterTimerNumber = GetCounterTimerNumber(bNode, bNodeMarker)
            End With


            ' The entry point pairs the from node's dequeued feedback BPI with the to port's
            ' buffered index.
            plm.AddEntryPoint(inFakeEntryNode3D, BoxName, link.PartID, outFakeEntryNode3D)

            Dim inFakeNextLeftNode3D As New Node3D
            With inFakeNextLeftNode3D
                .BoxNumber = BoxNumber
                .LayerNumber = workingDoc.LogicLayerMarkers(DirectCast(bNode.Layer.Identifier, String)).LayerNumber
                .UpperLeft = Point.Round(bNode.Location)
                ' The next-left point is placed on the to node and uses the to port's own
                ' BinaryPointIndex.
                .BPI = bPortMarker.BinaryPointIndex
                .CounterTimerNumber = GetCounterTimerNumber(bNode, bNodeMarker)

            End With
            outFakeEntryNode3D.InputPosition = bPortMarker.Position

            ' Passes 0 in the slot where EncodeInternalLink passes the from node's level, as
            ' EncodeThisEntryLink also does.
            plm.AddNextLeftPoint(inFakeNextLeftNode3D, BoxName, 0, bNodeMarker.ProgrammableLogicLevel, link.PartID, _
                 CType(link.ToNode, GoNode).PartID, bNodeMarker.LogicCompMnemonic, outFakeEntryNode3D)


        End Sub


        ''' <summary>
        ''' Encodes the end of a feedback link: a right point carrying the from node's value, then
        ''' an exit point on the to node, then ends the path. Whatever BPI inFakeExitNode3D holds
        ''' after AddRightPoint is written to the to port's BufferedToIndex and reused as the exit
        ''' point's out BPI, so both see the same index.
        ''' </summary>
        Private Sub EncodeFakeExitLink(ByVal link As GraphLink)
            Dim BoxNumber As Integer = PullBoxNumberFromLink(link)
            Dim BoxName As String = PullBoxNameFromLink(link)


            ' Get the details for the from node and port
            Dim aNode As BaslerGoNode = CType(link.FromNode, BaslerGoNode)
            Dim aNodeMarker As NodeMarker = CType(aNode.UserObject, NodeMarker)
            ' Only the flags change here; the from node's marker otherwise supplies its level and
            ' mnemonic for the right point.
            aNodeMarker.IsToNode = False

            Dim aPortMarker As BasePortMarker = CType(CType(link.FromPort, IGoGraphPart).UserObject, BasePortMarker)

            ' Get the details for the to node
            Dim bNode As BaslerGoNode = CType(link.ToNode, BaslerGoNode)
            Dim bNodeMarker As NodeMarker = CType(CType(link.ToNode, IGoGraphPart).UserObject, NodeMarker)
            bNodeMarker.IsToNode = True

            Dim bPortMarker As BasePortMarker = CType(CType(link.ToPort, IGoGraphPart).UserObject, BasePortMarker)

            ' Create an output Node3D for the Exit Point Node
            Dim outFakeExitNode3D As New Node3D
            With outFakeExitNode3D
                .BoxNumber = BoxNumber
                .LayerNumber = workingDoc.LogicLayerMarkers(DirectCast(bNode.Layer.Identifier, String)).LayerNumber
                .UpperLeft = Point.Round(bNode.Location)
                ' The right point's placed side is the to node, at the to port's BinaryPointIndex.
                .BPI = bPortMarker.BinaryPointIndex
                .CounterTimerNumber = GetCounterTimerNumber(bNode, bNodeMarker)

            End With

            ' Now create an input Node3D for the Exit Point node
            Dim inFakeExitNode3D As New Node3D
            With inFakeExitNode3D
                .BPI = aPortMarker.BufferedToIndex
                .CounterTimerNumber = GetCounterTimerNumber(aNode, aNodeMarker)
            End With

            ' The from node's level, part ID and mnemonic describe where the value comes from.
            plm.AddRightPoint(outFakeExitNode3D, BoxName, aNodeMarker.ProgrammableLogicLevel, link.PartID, _
                CType(link.FromNode, GoNode).PartID, aNodeMarker.LogicCompMnemonic, inFakeExitNode3D)

            bPortMarker.BufferedToIndex = inFakeExitNode3D.BPI

            ' Now create another Node3D for the Exit Point node
            Dim inNextLeftExitNode3D As New Node3D
            With inNextLeftExitNode3D
                .BoxNumber = BoxNumber
                .LayerNumber = workingDoc.LogicLayerMarkers(DirectCast(bNode.Layer.Identifier, String)).LayerNumber
                .UpperLeft = Point.Round(bNode.Location)
                .BPI = bPortMarker.BinaryPointIndex
            End With

            ' Now create another input Node3D for the Exit Point node
            Dim outNextLeftExitNode3D As New Node3D
            With outNextLeftExitNode3D
                ' The exit point reuses the BPI and counter/timer number of the right point's in
                ' side.
                .BPI = inFakeExitNode3D.BPI
                .CounterTimerNumber = inFakeExitNode3D.CounterTimerNumber
            End With

            ' The exit is given the from node's level together with the path finder's MaxPLlevel.
            plm.AddExitPoint(inNextLeftExitNode3D, BoxName, aNodeMarker.ProgrammableLogicLevel, _
            MyPathFinder.MaxPLlevel, link.PartID, outNextLeftExitNode3D)

            ' A feedback pair always ends the current path.
            MyPathFinder.FoundEndOfPath = True
        End Sub

        ''' <summary>
        ''' Follows the path across consecutive nodes for which Hopper.AreWeGoingToHop is True and
        ''' returns the first link whose to node is not one. Each step takes the next link ID from
        ''' the path finder, so the path finder moves past every hopped link. Example: for a start
        ''' link S→P1 followed by P1→P2 and P2→N, P2 and N both get the start port's BufferedToIndex
        ''' as PassThroughBufferIndex, and P2→N is returned. The loop always runs at least once, so
        ''' at least one link is consumed.
        ''' </summary>
        Private Function HopTillWeDrop(ByVal hopLinkStart As GraphLink) As GraphLink
            Dim myBufferToNodeIndex As Integer
            Dim nextHopLink As GraphLink
            Dim IshouldHop As Boolean

            ' Pass the buffered index of the start link's to port on to every
            ' node we hop over.
            Dim midNodeMarker As NodeMarker = CType(CType(hopLinkStart.ToNode, IGoGraphPart).UserObject, NodeMarker)
            Dim midPortMarker As BasePortMarker = CType(CType(hopLinkStart.ToPort, IGoGraphPart).UserObject, BasePortMarker)
            ' Read once before the loop; later hops all pass on this same value.
            myBufferToNodeIndex = midPortMarker.BufferedToIndex
            nextHopLink = Nothing


            IshouldHop = True
            While IshouldHop = True
                ' The loop continues from the link fetched from the path finder below, not from
                ' this call's result.
                nextHopLink = Hopper.HopThis(hopLinkStart)

                ' Get the next link of the path
                Dim nextLinkNumber As Integer = MyPathFinder.GetNextPathsLink()
                Dim nextPart As Northwoods.Go.IGoIdentifiablePart = workingDoc.FindPart(nextLinkNumber)
                nextHopLink = CType(nextPart, GraphLink)
                midNodeMarker = CType(CType(nextHopLink.ToNode, IGoGraphPart).UserObject, NodeMarker)

                ' This node is getting its input from its prior code.
                midNodeMarker.PassThroughBufferIndex = myBufferToNodeIndex

                ' Whether to keep hopping depends on the mnemonic of the node just reached.
                IshouldHop = Hopper.AreWeGoingToHop(midNodeMarker.LogicCompMnemonic)

            End While


            Return (nextHopLink)

        End Function

        ''' <summary>
        ''' Encodes a link that leaves an entry port. If the to port is an exit, the path is this
        ''' single link: an entry point and an exit point are added and the path ends. Otherwise an
        ''' entry point is added, the to node's buffered index is recorded and pass-through nodes
        ''' are hopped. Then an exit point or a next-left point is added for the node reached, and
        ''' after a hop ending in a next-left point one more link is taken from the path finder and
        ''' encoded.
        ''' </summary>
        Private Sub EncodeThisEntryLink(ByRef link As GraphLink)

            Dim BoxNumber As Integer = PullBoxNumberFromLink(link)
            Dim BoxName As String = PullBoxNameFromLink(link)


            ' Like every encoder, this leaves the from node with IsToNode False and the to node
            ' with it True.
            Dim aNode As BaslerGoNode = CType(link.FromNode, BaslerGoNode)
            Dim aNodeMarker As NodeMarker = CType(CType(link.FromNode, IGoGraphPart).UserObject, NodeMarker)
            aNodeMarker.IsToNode = False
            Dim aPortMarker As BasePortMarker = CType(CType(link.FromPort, IGoGraphPart).UserObject, BasePortMarker)

            Dim bNode As BaslerGoNode = CType(link.ToNode, BaslerGoNode)
            Dim bNodeMarker As NodeMarker = CType(CType(link.ToNode, IGoGraphPart).UserObject, NodeMarker)
            bNodeMarker.IsToNode = True
            Dim bPortMarker As BasePortMarker = CType(CType(link.ToPort, IGoGraphPart).UserObject, BasePortMarker)

            'A function block leaves at level 0.
            Dim lMinWorkingPLLevel As Integer
            ' lMinWorkingPLLevel is the level given to AddExitPoint: 0 when the path starts at a
            ' function block, otherwise the entry node's own level. For example, an entry node at
            ' level 2 passes 2.
            If aNodeMarker.LogicCompMnemonic = BaslerMarkers.LogicComponentMnemonics.FunctionBlock Then
                lMinWorkingPLLevel = 0
            Else
                lMinWorkingPLLevel = aNodeMarker.ProgrammableLogicLevel
            End If

            If bPortMarker.ExitPort = True Then
                ' Create an input Node3D for the Entry Point Node
                '######################################
                Dim inNode3D As New Node3D
                With inNode3D
                    .BoxNumber = BoxNumber
                    .LayerNumber = workingDoc.LogicLayerMarkers(DirectCast(aNode.Layer.Identifier, String)).LayerNumber
                    .UpperLeft = Point.Round(aNode.Location)
                    .BPI = aPortMarker.BinaryPointIndex
                End With

                '######################################
                Dim outEntryNode3D As New Node3D
                With outEntryNode3D
                    ' The exit point below reuses this BPI on its out side, so entry and exit
                    ' refer to the same buffered index.
                    .BPI = bPortMarker.BufferedToIndex
                    .InputPosition = bPortMarker.Position
                    .UpperLeft = Point.Round(bNode.Location)
                    .CounterTimerNumber = GetCounterTimerNumber(bNode, bNodeMarker)

                End With
                ' The in side is placed on the entry node at its port's BinaryPointIndex.
                plm.AddEntryPoint(inNode3D, BoxName, link.PartID, outEntryNode3D)


                Dim inNext3D As New Node3D
                With inNext3D
                    .BoxNumber = BoxNumber
                    .LayerNumber = workingDoc.LogicLayerMarkers(DirectCast(bNode.Layer.Identifier, String)).LayerNumber
                    .UpperLeft = Point.Round(bNode.Location)
                    .BPI = bPortMarker.BinaryPointIndex

                End With
                '########################################
                Dim outExit3D As New Node3D
                With outExit3D
                    .BPI = outEntryNode3D.BPI
                    .InputPosition = bPortMarker.Position
                    .UpperLeft = Point.Round(bNode.Location)
                    .CounterTimerNumber = GetCounterTimerNumber(bNode, bNodeMarker)
                End With
                ' A one-link path ends here.
                plm.AddExitPoint(inNext3D, BoxName, lMinWorkingPLLevel, MyPathFinder.MaxPLlevel, link.PartID, outExit3D)
                MyPathFinder.FoundEndOfPath = True

            Else
                ' This is not a terminal node.
                ' Code the from node as an entry into the to node, hopping over
                ' pass-through nodes where needed.
                Dim inFromNode3D As New Node3D
                With inFromNode3D
                    .LayerNumber = workingDoc.LogicLayerMarkers(DirectCast(aNode.Layer.Identifier, String)).LayerNumber
                    .UpperLeft = Point.Round(aNode.Location)
                    .BPI = aPortMarker.BinaryPointIndex
                End With
                Dim outToNode3D As New Node3D
                With outToNode3D
                    .BPI = bPortMarker.BufferedToIndex
                    .CounterTimerNumber = GetCounterTimerNumber(bNode, bNodeMarker)
                End With
                plm.AddEntryPoint(inFromNode3D, BoxName, link.PartID, outToNode3D)

                ' Both the to node and its port keep this buffered index. HopTillWeDrop reads the
                ' port's copy and carries it forward onto hopped nodes.
                bNodeMarker.PassThroughBufferIndex = outToNode3D.BPI
                bPortMarker.BufferedToIndex = outToNode3D.BPI

                Dim weHopped As Boolean = False
                If Hopper.AreWeGoingToHop(bNodeMarker.LogicCompMnemonic) Then
                    ' The entry link is marked here because the links skipped by the hop are taken
                    ' from the path finder without passing through TraceThisLink.
                    MarkAndSavePath(link)
                    link = HopTillWeDrop(link)
                    ' From here on aPortMarker is the from port of the hop's last link; the exit
                    ' branch below writes its BufferedToIndex.
                    aPortMarker = CType(CType(link.FromPort, IGoGraphPart).UserObject, BasePortMarker)
                    If link IsNot Nothing Then
                        weHopped = True
                        ' Box number, name, to node and to port are all taken again from the link
                        ' reached by hopping.
                        BoxNumber = PullBoxNumberFromLink(link)
                        BoxName = PullBoxNameFromLink(link)

                        bNode = CType(link.ToNode, BaslerGoNode)
                        bNodeMarker = CType(bNode.UserObject, NodeMarker)
                        bNodeMarker.IsToNode = True

                        bPortMarker = CType(CType(link.ToPort, IGoGraphPart).UserObject, BasePortMarker)
                        ' The post-hop port takes the buffered index kept on the original to
                        ' node.
                        bPortMarker.BufferedToIndex = outToNode3D.BPI
                    End If
                End If

                ' The node reached, after any hop, is an exit. Its exit point carries the entry's
                ' buffered BPI and counter/timer number, and the path ends.
                If bPortMarker.ExitPort = True Then
                    Dim exitNode3D As New Node3D
                    With exitNode3D
                        .BoxNumber = BoxNumber
                        .LayerNumber = workingDoc.LogicLayerMarkers(DirectCast(bNode.Layer.Identifier, String)).LayerNumber
                        .UpperLeft = Point.Round(bNode.Location)
                        .BPI = bPortMarker.BinaryPointIndex
                    End With
                    Dim exitOutNode3D As New Node3D
                    With exitOutNode3D
                        .BPI = outToNode3D.BPI
                        .CounterTimerNumber = outToNode3D.CounterTimerNumber
                    End With
                    aPortMarker.BufferedToIndex = outToNode3D.BPI
                    plm.AddExitPoint(exitNode3D, BoxName, lMinWorkingPLLevel, MyPathFinder.MaxPLlevel, link.PartID, exitOutNode3D)
                    MyPathFinder.FoundEndOfPath = True

                Else
                    Dim nextLeftNode3D As New Node3D
                    With nextLeftNode3D
                        .BoxNumber = BoxNumber
                        .LayerNumber = workingDoc.LogicLayerMarkers(DirectCast(bNode.Layer.Identifier, String)).LayerNumber
                        .UpperLeft = Point.Round(bNode.Location)
                        .BPI = bPortMarker.BinaryPointIndex
                        .CounterTimerNumber = GetCounterTimerNumber(bNode, bNodeMarker)
                    End With
                    With outToNode3D
                        .InputPosition = bPortMarker.Position
                    End With
                    ' As in EncodeFakeEntryLink, 0 fills the slot that EncodeInternalLink uses for
                    ' the from node's level.
                    plm.AddNextLeftPoint(nextLeftNode3D, BoxName, 0, bNodeMarker.ProgrammableLogicLevel, link.PartID, _
                        CType(link.ToNode, GoNode).PartID, bNodeMarker.LogicCompMnemonic, outToNode3D)

                    ' After a hop that ended in a next-left point, the following path link is
                    ' fetched and encoded at once, by EncodeThisExitLink or EncodeThisLink
                    ' depending on its to port.
                    If weHopped Then
                        ' Continue with the next link of the path after the hop.
                        link = Hopper.GetNonTraversedOutLink(link)
                        Dim nextLinkNumber As Integer = MyPathFinder.GetNextPathsLink()
                        Dim nextPart As Northwoods.Go.IGoIdentifiablePart = workingDoc.FindPart(nextLinkNumber)
                        link = CType(nextPart, GraphLink)
                        bPortMarker = CType(CType(link.ToPort, IGoGraphPart).UserObject, BasePortMarker)
                        If bPortMarker.ExitPort = True Then
                            EncodeThisExitLink(link)
                        Else
                            EncodeThisLink(link)
                        End If
                    End If
                End If

            End If
        End Sub



        ''' <summary>
        ''' Returns the counter number for counter nodes, the timer number for pickup and drop-out
        ''' timers, and 1 for any other mnemonic. The node object must really be a Counter or
        ''' LogicTimer when its marker says so, since the mnemonic alone chooses the cast. Example:
        ''' a node marked PickupTimer whose TimerNumber is 4 gives 4.
        ''' </summary>
        Private Function GetCounterTimerNumber(ByVal AnyNode As BaslerGoNode, ByVal ItsMarker As NodeMarker) As Integer
            Dim anUpdateCounterTimerNumber As Integer = 1

            If ItsMarker.LogicCompMnemonic = BaslerMarkers.LogicComponentMnemonics.Counter Then
                Dim AnyCounter As Counter = CType(AnyNode, Counter)
                anUpdateCounterTimerNumber = AnyCounter.CounterNumber
            ElseIf ItsMarker.LogicCompMnemonic = BaslerMarkers.LogicComponentMnemonics.DropOutTimer Or ItsMarker.LogicCompMnemonic = BaslerMarkers.LogicComponentMnemonics.PickupTimer Then
                Dim DropNPickupTimer As LogicTimer = CType(AnyNode, LogicTimer)
                anUpdateCounterTimerNumber = DropNPickupTimer.TimerNumber

            End If

            Return anUpdateCounterTimerNumber
        End Function


        ''' <summary>
        ''' Encodes a link whose from port is not an entry port, in two halves: a right point for
        ''' the from node's output, then an exit point or a next-left point for the to node. If the
        ''' from node is a pass-through node, the right point comes from the spoofed fields on its
        ''' marker. If the to node is a pass-through node, HopTillWeDrop moves the path past it and
        ''' the caller's link variable is replaced by the hop's last link.
        ''' </summary>
        Private Sub EncodeInternalLink(ByRef link As GraphLink)
            ' Encode a link between two internal nodes, hopping over pass-through
            ' nodes at either end when necessary.

            _myFileHandler.WriteStuff(ICompilerFileHandler.Files.TouristLog, "Encoding an Internal Link " + link.PartID.ToString)

            ' Box number and name are read for the original link and read again if a hop replaces
            ' it.
            Dim BoxNumber As Integer = PullBoxNumberFromLink(link)
            Dim BoxName As String = PullBoxNameFromLink(link)

            '****************************************************************************
            ' Get all the needed link information
            '****************************************************************************
            Dim aNode As BaslerGoNode = CType(link.FromNode, BaslerGoNode)
            ' The from node's marker supplies level, mnemonic and, for pass-through nodes, the
            ' spoofed source fields used below.
            Dim aNodeMarker As NodeMarker = CType(aNode.UserObject, NodeMarker)
            aNodeMarker.IsToNode = False

            Dim aPortMarker As BasePortMarker = CType(CType(link.FromPort, IGoGraphPart).UserObject, BasePortMarker)

            Dim bNode As BaslerGoNode = CType(link.ToNode, BaslerGoNode)
            Dim bNodeMarker As NodeMarker = CType(CType(link.ToNode, IGoGraphPart).UserObject, NodeMarker)
            bNodeMarker.IsToNode = True

            Dim bPortMarker As BasePortMarker = CType(CType(link.ToPort, IGoGraphPart).UserObject, BasePortMarker)

            ' Step 1: Write links from aNode to bNode.
            Dim inNext3D As New Node3D

            ' The right point is placed on the to node at its port's BinaryPointIndex, in both
            ' branches below.
            With inNext3D
                .BoxNumber = BoxNumber
                .LayerNumber = workingDoc.LogicLayerMarkers(DirectCast(bNode.Layer.Identifier, String)).LayerNumber
                .UpperLeft = Point.Round(bNode.Location)
                .BPI = bPortMarker.BinaryPointIndex
                .CounterTimerNumber = GetCounterTimerNumber(bNode, bNodeMarker)
            End With


            Dim WeHoped As Boolean = False
            ' For a pass-through from node, the value is described by the spoofed node part ID,
            ' port position, level and mnemonic stored on its marker. The BPI comes from
            ' PassThroughBufferIndex, which HopTillWeDrop or EncodeThisEntryLink set.
            If Hopper.AreWeGoingToHop(aNodeMarker.LogicCompMnemonic) = True Then

                WeHoped = True

                ' The from node is a pass-through node: use its spoofed source.
                Dim midNode3D As New Node3D
                With midNode3D
                    .NodePartId = aNodeMarker.spoofedNodePartID
                    .BPI = aNodeMarker.PassThroughBufferIndex
                    .InputPosition = aNodeMarker.spoofedPortPosition
                End With
                _myFileHandler.WriteStuff(ICompilerFileHandler.Files.TouristLog, "Adding Right Point from an Off Page. in Node BPI = " + inNext3D.BPI.ToString _
                                              + " out Node BPI = " + midNode3D.BPI.ToString)
                ' Before-and-after log lines record both BPIs, so any change made by AddRightPoint
                ' shows in the Tourist log.
                plm.AddRightPoint(inNext3D, BoxName, aNodeMarker.spoofedPLL, link.PartID, aNodeMarker.spoofedNodePartID, aNodeMarker.spoofedNodeLCM, midNode3D)
                _myFileHandler.WriteStuff(ICompilerFileHandler.Files.TouristLog, "Post Right Point add from an Off Page. in Node BPI = " + inNext3D.BPI.ToString _
                                         + " out Node BPI = " + midNode3D.BPI.ToString)

                ' The from port keeps the right point's out BPI; the second half of this method
                ' reads it back.
                aPortMarker.BufferedToIndex = midNode3D.BPI

            Else
                Dim outBuffer3D As New Node3D
                With outBuffer3D
                    .NodePartId = aNodeMarker.spoofedNodePartID
                    .BPI = aPortMarker.BufferedToIndex
                    .BPI = -1
                    .InputPosition = aPortMarker.Position
                    .CounterTimerNumber = GetCounterTimerNumber(aNode, aNodeMarker)
                End With
                _myFileHandler.WriteStuff(ICompilerFileHandler.Files.TouristLog, "Adding Right Point. in Node BPI = " + inNext3D.BPI.ToString _
                              + " out Node BPI = " + outBuffer3D.BPI.ToString)
                ' For an ordinary from node, its real part ID, level and mnemonic are used.
                plm.AddRightPoint(inNext3D, BoxName, aNodeMarker.ProgrammableLogicLevel, link.PartID, CType(link.FromNode, GoNode).PartID, aNodeMarker.LogicCompMnemonic, outBuffer3D)
                _myFileHandler.WriteStuff(ICompilerFileHandler.Files.TouristLog, "Post Right Point add. in Node BPI = " + inNext3D.BPI.ToString _
                                         + " out Node BPI = " + outBuffer3D.BPI.ToString)
                ' The from port's BufferedToIndex becomes whatever out BPI outBuffer3D holds after
                ' AddRightPoint.
                aPortMarker.BufferedToIndex = outBuffer3D.BPI
            End If

            ' Step 2.  Hop if necessary.
            WeHoped = False
            ' If the to node is a pass-through node, the path is hopped to the first ordinary
            ' node, and the to node and to port are taken from the hop's last link.
            If Hopper.AreWeGoingToHop(bNodeMarker.LogicCompMnemonic) Then

                WeHoped = True

                ' Hop link by link until we come to a node that is not a pass-through node.
                link = HopTillWeDrop(link)

                BoxNumber = PullBoxNumberFromLink(link)
                BoxName = PullBoxNameFromLink(link)

                bNode = CType(link.ToNode, BaslerGoNode)
                bNodeMarker = CType(bNode.UserObject, NodeMarker)
                bNodeMarker.IsToNode = True

                bPortMarker = CType(CType(link.ToPort, IGoGraphPart).UserObject, BasePortMarker)
            End If

            ' In both cases the to port inherits the from port's buffered index.
            If WeHoped = True Then
                bPortMarker.BufferedToIndex = aPortMarker.BufferedToIndex
            Else
                bPortMarker.BufferedToIndex = aPortMarker.BufferedToIndex
            End If


            '*********************************************************************************************
            ' Encode the leaving node's transmitted value.
            '*********************************************************************************************
            Dim outNext3D As New Node3D
            ' The exit or next-left point is placed on the to node, reached after any hop.
            With outNext3D
                .BoxNumber = BoxNumber
                .LayerNumber = workingDoc.LogicLayerMarkers(DirectCast(bNode.Layer.Identifier, String)).LayerNumber
                .UpperLeft = Point.Round(bNode.Location)
                .BPI = bPortMarker.BinaryPointIndex
                .CounterTimerNumber = GetCounterTimerNumber(bNode, bNodeMarker)
            End With

            Dim outLast3D As New Node3D
            With outLast3D
                ' Special case: while the path finder is backpedaling, an off-page input feeding a
                ' physical hardware output takes TraverseNumber - 1 as its BPI instead of the from
                ' port's buffered index. For example, a traverse number of 5 gives BPI 4.
                If MyPathFinder.BackPedaling = True And aNodeMarker.LogicCompMnemonic = BaslerMarkers.LogicComponentMnemonics.OffPageInput And _
                    bNodeMarker.LogicCompMnemonic = BaslerMarkers.LogicComponentMnemonics.PhysicalHardwareOutput Then
                    .BPI = MyPathFinder.TraverseNumber - 1
                Else
                    .BPI = aPortMarker.BufferedToIndex
                End If
                .InputPosition = bPortMarker.Position
                .CounterTimerNumber = GetCounterTimerNumber(aNode, aNodeMarker)
            End With

            If bPortMarker.ExitPort = True Then
                ' An exit port reached here, even after a hop, ends the path.
                plm.AddExitPoint(outNext3D, BoxName, aNodeMarker.ProgrammableLogicLevel, MyPathFinder.MaxPLlevel, link.PartID, outLast3D)
                MyPathFinder.FoundEndOfPath = True

            Else
                ' For a next-left point, the placed side's BPI is replaced by the from port's
                ' buffered index, overriding the BinaryPointIndex set above.
                outNext3D.BPI = aPortMarker.BufferedToIndex
                _myFileHandler.WriteStuff(ICompilerFileHandler.Files.TouristLog, "Adding Next Left Point. in Node BPI = " + outNext3D.BPI.ToString _
                              + " out Node BPI = " + outLast3D.BPI.ToString)
                ' Unlike the entry encoders, this passes the from node's real level as well as the
                ' to node's level.
                plm.AddNextLeftPoint(outNext3D, BoxName, aNodeMarker.ProgrammableLogicLevel, _
                    bNodeMarker.ProgrammableLogicLevel, link.PartID, CType(link.ToNode, GoNode).PartID, bNodeMarker.LogicCompMnemonic, outLast3D)
                _myFileHandler.WriteStuff(ICompilerFileHandler.Files.TouristLog, "Post Next Left Point add. in Node BPI = " + outNext3D.BPI.ToString _
                              + " out Node BPI = " + outLast3D.BPI.ToString)
            End If
            ' The log shows the part ID of the link the caller now holds, which is the hop's last
            ' link if a hop occurred.
            _myFileHandler.WriteStuff(ICompilerFileHandler.Files.TouristLog, "Finished encoding an Internal Link (link hopping may have occurred) " + link.PartID.ToString)


        End Sub


        ''' <summary>
        ''' Encodes a link into an output node and always ends the path. From an entry port it is a
        ''' single exit point carrying the entry's buffered index. From any other port, a right
        ''' point for the from node's value comes first, except when the from node is an off-page
        ''' input, which gets only the exit point, using the from port's current buffered index.
        ''' </summary>
        Private Sub EncodeThisExitLink(ByVal link As GraphLink)
            ' This routine deals with the links into an output node.
            Dim BoxNumber As Integer = PullBoxNumberFromLink(link)
            Dim BoxName As String = PullBoxNameFromLink(link)

            Dim aNode As BaslerGoNode = CType(link.FromNode, BaslerGoNode)
            Dim aNodeMarker As NodeMarker = CType(CType(link.FromNode, IGoGraphPart).UserObject, NodeMarker)
            aNodeMarker.IsToNode = False
            Dim aPortMarker As BasePortMarker = CType(CType(link.FromPort, IGoGraphPart).UserObject, BasePortMarker)

            Dim bNode As BaslerGoNode = CType(link.ToNode, BaslerGoNode)
            Dim bNodeMarker As NodeMarker = CType(CType(link.ToNode, IGoGraphPart).UserObject, NodeMarker)
            bNodeMarker.IsToNode = True
            Dim bPortMarker As BasePortMarker = CType(CType(link.ToPort, IGoGraphPart).UserObject, BasePortMarker)

            Dim outNext3D As New Node3D
            Dim inNext3D As New Node3D
            ' The in side always points at the from node's location, whichever branch runs.
            inNext3D.UpperLeft = Point.Round(aNode.Location)

            ' An entry port feeding an output directly needs no right point.
            If aPortMarker.EntryPort = True Then
                With outNext3D
                    .BoxNumber = BoxNumber
                    .LayerNumber = workingDoc.LogicLayerMarkers(DirectCast(bNode.Layer.Identifier, String)).LayerNumber
                    .UpperLeft = Point.Round(bNode.Location)
                    .BPI = bPortMarker.BinaryPointIndex
                    .CounterTimerNumber = GetCounterTimerNumber(bNode, bNodeMarker)
                End With
                With inNext3D
                    .BPI = aPortMarker.BufferedToIndex
                    .CounterTimerNumber = GetCounterTimerNumber(aNode, aNodeMarker)
                End With

                ' The exit is given the entry node's level and the path finder's MaxPLlevel.
                plm.AddExitPoint(outNext3D, BoxName, aNodeMarker.ProgrammableLogicLevel, MyPathFinder.MaxPLlevel, link.PartID, inNext3D)
                MyPathFinder.FoundEndOfPath = True
            Else
                ' This value is kept as it is for an off-page input, because the right-point block
                ' below is skipped for it.
                inNext3D.BPI = aPortMarker.BufferedToIndex

                ' Unless the from node is an off-page input, add a right point for the
                ' from node's value first.
                If Not (aNodeMarker.LogicCompMnemonic = BaslerMarkers.LogicComponentMnemonics.OffPageInput) Then
                    ' The right point is placed on the from node itself, at its port's
                    ' BinaryPointIndex.
                    With outNext3D
                        .LayerNumber = workingDoc.LogicLayerMarkers(DirectCast(aNode.Layer.Identifier, String)).LayerNumber
                        .UpperLeft = Point.Round(aNode.Location)
                        .BPI = aPortMarker.BinaryPointIndex
                        .CounterTimerNumber = GetCounterTimerNumber(aNode, aNodeMarker)
                    End With
                    With inNext3D
                        .BPI = aPortMarker.BufferedToIndex
                        .CounterTimerNumber = GetCounterTimerNumber(aNode, aNodeMarker)
                    End With

                    plm.AddRightPoint(outNext3D, BoxName, aNodeMarker.ProgrammableLogicLevel, link.PartID, CType(link.FromNode, GoNode).PartID, aNodeMarker.LogicCompMnemonic, inNext3D)
                    ' The right point's out BPI is copied onto both the from port and the to port,
                    ' so the exit point below and later readers of either port see the same index.
                    aPortMarker.BufferedToIndex = inNext3D.BPI

                    bPortMarker.BufferedToIndex = aPortMarker.BufferedToIndex

                End If

                ' The exit point is placed on the output node, at its port's BinaryPointIndex.
                With outNext3D
                    .BoxNumber = BoxNumber
                    .LayerNumber = workingDoc.LogicLayerMarkers(DirectCast(bNode.Layer.Identifier, String)).LayerNumber
                    .UpperLeft = Point.Round(bNode.Location)
                    .BPI = bPortMarker.BinaryPointIndex
                    .CounterTimerNumber = GetCounterTimerNumber(bNode, bNodeMarker)
                End With

                ' In both branches the path ends once the exit point has been added.
                plm.AddExitPoint(outNext3D, BoxName, aNodeMarker.ProgrammableLogicLevel, MyPathFinder.MaxPLlevel, link.PartID, inNext3D)
                MyPathFinder.FoundEndOfPath = True
            End If

        End Sub


        ''' <summary>
        ''' Returns 0 whenever the link's layer identifier can be read as a String, and -29 if that
        ''' read throws, for example when the link has no layer or the identifier is not a String.
        ''' The identifier's value is not otherwise used.
        ''' </summary>
        Private Function PullBoxNumberFromLink(ByVal link As GraphLink) As Integer
            Dim boxNumber As Integer

            Try
                Dim LayerIdentifier As String = DirectCast(link.Layer.Identifier, String)
                boxNumber = 0
            Catch ex As Exception
                Dim Host As IO.TextWriter = Console.Error
                Host.WriteLine("Failed to retrieve box number in Tourist (aka PLcompiler[phase 2 of analyze].")
                boxNumber = -29  ' return rather than crash.
            End Try

            Return boxNumber

        End Function

        ''' <summary>
        ''' The box name is the Name of the document that owns the link's layer. This function has
        ''' no Try, so any exception while reading the layer or the document goes to the caller.
        ''' </summary>
        Private Function PullBoxNameFromLink(ByVal link As GraphLink) As String

            Dim myLayer As GoLayer = link.Layer

            Return myLayer.Document.Name

        End Function


    End Class 'Tourist
End Namespace
