' Walks a logic graph depth-first from every entry-port link and hands each traversed link to a
' PathFinder, which builds the paths and the calc list. MakeList is the entry point: it puts
' cloned markers on every node, port and link, then starts a branch at each entry-port link and
' calls TraceThisLink. TraceThisLink pushes the link onto its to-node's in-link stack and records
' it through MarkAndSaveLimb. It then either follows an out-link through TraceAnOutLink or, at an
' exit or feedback port, backs up through BackToPreviousNode. Backing up pops in-link stacks and
' retries out-links whose TraverseCount is still below PathFinder.TraverseNumber. Every step is
' logged to the CalcList file.
Imports System
Imports System.Drawing
Imports Northwoods.Go
Imports Basler.IXSATRO.LogicLibrary.BaslerGoObjects
Imports Basler.IXSATRO.LogicLibrary.BaslerMarkers
Imports Basler.IXSATRO.LogicLibrary.LogicInOuts
Imports System.Collections
Imports Basler.IXSATRO.LogicLibrary.CompilerUtilities

Namespace LogicCompilerOrg2020
''' <summary>
''' Chooses which link to follow next and keeps the walk's marker state; the path records themselves
''' are built by the PathFinder made in the constructor.
''' </summary>
Public Class Explorer
    Inherits CompilerBaseClass

    ''' <summary>
    ''' Every trace step, back-up and warning is written to the CalcList file through this handler.
    ''' </summary>
    Private _myFileHandler As ICompilerFileHandler
    Private BoxNumber As Integer = 1
    Private myLinkHighlightPen As Pen = New Pen(Color.DeepPink, 7)
    ''' <summary>
    ''' Counts feedback links given a fresh feedback BPI during one MakeList run; it is checked
    ''' against MaxFeedbackAllowed.
    ''' </summary>
    Private _feedbacksNow As Integer = 0
    ''' <summary>
    ''' Supplies MaxFeedbackAllowed and is also handed to the PathFinder.
    ''' </summary>
    Private _logicSetupData As LogicSetupData

    Public Sub New(ByVal fileHandler As ICompilerFileHandler, ByVal logicSetupData As LogicSetupData)
        _myFileHandler = fileHandler
        _logicSetupData = logicSetupData
        ' The PathFinder gets the same handler and setup data, so its output goes to the same
        ' files as this class's log lines.
        MyPathFinder = New PathFinder(fileHandler, logicSetupData)
    End Sub

    ''' <summary>
    ''' Replaces the marker on every node, port and link with what its Clone returns, so all walk
    ''' state is written to these markers. Port markers also get a BinaryPointIndex, chosen by
    ''' compiler mode.
    ''' </summary>
    Private Sub PrepAllNodesAndLinksInDoc(ByVal graphDoc As LogicGraphDocument)
        Dim lnkMarker As LinkMarker
        Dim lnkMarkerClone As LinkMarker

        Dim anodeMarkerBM As NodeMarker
        Dim anodeMarkerBMClone As NodeMarker
        Dim iterObjects As GoLayerCollectionObjectEnumerator
        Dim iterPorts As GoNodePortEnumerator
        Dim http As Integer
        Dim aPort As GoPort
        Dim pbasePtIndex As Integer
        Dim pInputPortMarker As InputPortMarker
        Dim pInputPortMarkerClone As InputPortMarker
        Dim pOutputPortMarker As OutputPortMarker
        Dim pOutputPortMarkerClone As OutputPortMarker

        iterObjects = graphDoc.GetEnumerator
        Do While iterObjects.MoveNext
            Dim aPart As GoObject = iterObjects.Current
            If TypeOf aPart Is IGoNode Then
                Dim aNode As GoNode = CType(aPart, GoNode)
                anodeMarkerBM = CType(aNode.UserObject, NodeMarker)
                ' Later writes to IsToNode, InLinkStack and ProgrammableLogicLevel go to this
                ' clone, which is now the node's UserObject.
                anodeMarkerBMClone = anodeMarkerBM.Clone
                aNode.UserObject = anodeMarkerBMClone

                iterPorts = aNode.Ports
                Dim pitr As GoNodePortEnumerator
                pitr = iterPorts.GetEnumerator
                Do While pitr.MoveNext
                    aPort = CType(pitr.Current, GoPort)
                    If aPort.UserObject IsNot Nothing Then
                        If TypeOf (aPort.UserObject) Is InputPortMarker Then

                            pInputPortMarker = CType(aPort.UserObject, InputPortMarker)
                            pInputPortMarkerClone = pInputPortMarker.Clone

                            ' In Debug or Test mode the port's PartID serves as the binary point
                            ' index. Otherwise the port's own BinaryPointIndex is used, which
                            ' requires the port to be a BaseInputPort, or the CType throws
                            ' InvalidCastException.
                            If CompilerMode = Basler.IXSATRO.LogicLibrary.ILogicCompiler.CompilerModes.Debug _
                            Or CompilerMode = Basler.IXSATRO.LogicLibrary.ILogicCompiler.CompilerModes.Test Then
                                pbasePtIndex = CType(aPort, GoPort).PartID

                            Else
                                pbasePtIndex = CType(aPort, BaseInputPort).BinaryPointIndex
                            End If
                            pInputPortMarkerClone.BinaryPointIndex = pbasePtIndex
                            aPort.UserObject = pInputPortMarkerClone
                        ElseIf TypeOf (aPort.UserObject) Is OutputPortMarker Then

                            pOutputPortMarker = CType(aPort.UserObject, OutputPortMarker)
                            pOutputPortMarkerClone = pOutputPortMarker.Clone
                            If CompilerMode = Basler.IXSATRO.LogicLibrary.ILogicCompiler.CompilerModes.Debug _
                            Or CompilerMode = Basler.IXSATRO.LogicLibrary.ILogicCompiler.CompilerModes.Test Then
                                ' Same mode rule as for input ports; outside Debug and Test the
                                ' port must be a BaseOutputPort.
                                http = CType(aPort, GoPort).PartID
                            Else
                                http = CType(aPort, BaseOutputPort).BinaryPointIndex
                            End If
                            pOutputPortMarkerClone.BinaryPointIndex = http
                            aPort.UserObject = pOutputPortMarkerClone

                        End If
                    End If
                Loop

            End If
            '======================================================================
            '              LINKS
            '-------------------------------------------------------------
            If TypeOf aPart Is IGoLink Then
                ' Link markers are replaced too, so TraverseCount and Feedback are read and
                ' written on the clone during the walk.
                Dim aLink As GraphLink = CType(aPart, GraphLink)
                lnkMarker = CType(aLink.UserObject, LinkMarker)
                lnkMarkerClone = lnkMarker.Clone
                aLink.UserObject = lnkMarkerClone
            End If
        Loop

    End Sub

    ''' <summary>
    ''' Backs up from LastLink to its from-node and tries that node's remaining out-links. If none
    ''' are left, it pops the node's in-link stack to the previous non-feedback link and recurses
    ''' from there, until it reaches an entry port or runs out of stack.
    ''' </summary>
    Private Sub BackToPreviousNode(ByVal LastLink As GraphLink)
        _myFileHandler.WriteStuff(ICompilerFileHandler.Files.CalcList, "<-<-<-< Back to Previous Node we go from link # " & LastLink.PartID.ToString)
        MyPathFinder.BackPedaling = True
        Dim nodeMarker As NodeMarker = CType(CType(LastLink.FromNode, IGoGraphPart).UserObject, NodeMarker)
        nodeMarker.IsToNode = False
        Dim portMarker As BasePortMarker = CType(CType(LastLink.FromPort, IGoGraphPart).UserObject, BasePortMarker)
        ' An entry-port origin resets the PathFinder's PL level to 0; otherwise the level resumes
        ' from the from-node's ProgrammableLogicLevel.
        If portMarker.EntryPort Then
            MyPathFinder.PLlevel = 0
        Else
            MyPathFinder.PLlevel = nodeMarker.ProgrammableLogicLevel
        End If
        RecursiveBackingUpCount += 1
        Dim fwdLink As GraphLink

        ' True means no untraversed out-link was found. On False, an out-link has already been
        ' traced inside the call, so there is nothing more to do here.
        If Me.FindAndTraceNonTraversedOutLinks(LastLink) Then
            _myFileHandler.WriteStuff(ICompilerFileHandler.Files.CalcList, "No more Out Links for this Node # " & CStr(CType(LastLink.FromNode, GoNode).PartID))
            If Not portMarker.EntryPort Then
                ' Guards against popping an empty stack. The counter is decremented here because
                ' Exit Sub skips the decrement at the end.
                If nodeMarker.InLinkStack.Count < 1 Then
                    _myFileHandler.WriteStuff(ICompilerFileHandler.Files.CalcList, "DANGER DANGER Will Robinson @@@@@@ From Node in Link stack has been popped too much. node # " & CType(LastLink.FromNode, GoNode).PartID.ToString)
                    RecursiveBackingUpCount -= 1
                    Exit Sub
                End If
                ' Besides popping, this lowers LastLink's TraverseCount by one, so the same
                ' out-link can be walked again when the node is reached through another in-link.
                fwdLink = Me.PopTillNonFeedbackInLinkFound(LastLink)
                If fwdLink Is Nothing Then
                    _myFileHandler.WriteStuff(ICompilerFileHandler.Files.CalcList, "DANGER DANGER could not find a non-feedback link on the FromNode in-Link stack")
                Else
                    portMarker = CType(CType(fwdLink.FromPort, IGoGraphPart).UserObject, BasePortMarker)
                    ' Recursion stops at a link leaving an entry port; only non-entry links are
                    ' backed up further.
                    If Not portMarker.EntryPort Then
                        _myFileHandler.WriteStuff(ICompilerFileHandler.Files.CalcList, "Recursively backing up and reducing the link " & LastLink.PartID & "'s traverse count by 1.")
                        Me.BackToPreviousNode(fwdLink)
                    End If
                End If
            Else
                ' Reached when LastLink leaves an entry port: there is no earlier node, so only
                ' the PL level is reset.
                MyPathFinder.PLlevel = 0
            End If
        End If
        RecursiveBackingUpCount -= 1
        _myFileHandler.WriteStuff(ICompilerFileHandler.Files.CalcList, "Dump Recursive Backing up of link # " & LastLink.PartID & " Count by -1 " & RecursiveBackingUpCount)
    End Sub
    ''' <summary>
    ''' Pops the from-node's in-link stack until it reaches a link with no feedback entries.
    ''' Feedback links above it are discarded. For example, with L7 (feedback) on top of L3 (plain),
    ''' both are popped and L3 is returned.
    ''' </summary>
    Private Function PopTillNonFeedbackInLinkFound(ByVal forwardLink As GraphLink) As GraphLink
        Dim nodeMarker As NodeMarker = CType(CType(forwardLink.FromNode, IGoGraphPart).UserObject, NodeMarker)
        Dim linkMarker As LinkMarker = CType(forwardLink.UserObject, LinkMarker)
        '--------------- get the from out link of the forward marked link---------------------
        'all we want is the FROM Out link.  No more, no less.
        'We can't just get the first in Link off the pile.  It's a feedback link.
        Dim ilink As GraphLink = Nothing
        Dim imarker As LinkMarker
        ' Count is read once when the loop starts and each pass pops one item, so the loop can
        ' never pop more than the stack held.
        For pops As Integer = 0 To nodeMarker.InLinkStack.Count - 1
            ilink = CType(nodeMarker.InLinkStack.Pop(), GraphLink)
            imarker = CType(ilink.UserObject, LinkMarker)
            If imarker.Feedback.Count < 1 Then
                ' Only the forward link's count is lowered, and only when a non-feedback in-link
                ' is found.
                linkMarker.TraverseCount -= 1
                Exit For
            Else
                _myFileHandler.WriteStuff(ICompilerFileHandler.Files.CalcList, "Pop another in-Link off the stack. Link # " & ilink.PartID.ToString & " is a feedback link.")
                ilink = Nothing
            End If
        Next
        ' Nothing is returned when the stack started empty. If every popped link is feedback,
        ' the stack ends empty and Nothing is returned.
        Return ilink
    End Function
    ''' <summary>
    ''' Looks for the first out-link of LastLink's from-node whose TraverseCount is below the
    ''' current TraverseNumber. It starts a new calc path and traces that link, then returns False.
    ''' It returns True when no such link exists.
    ''' </summary>
    Private Function FindAndTraceNonTraversedOutLinks(ByVal LastLink As GraphLink) As Boolean
        '=============================================================================================
        'Gets the current out link, traces it as many times as there are mathched types in the pathnumber
        '=============================================================================================

        Dim nodeMarker As NodeMarker = CType(CType(LastLink.FromNode, IGoGraphPart).UserObject, NodeMarker)
        Dim fromPortMarker As BasePortMarker = CType(CType(LastLink.FromPort, IGoGraphPart).UserObject, BasePortMarker)
        Dim iLink As IGoLink
        Dim nLink As GraphLink
        Dim nMarker As LinkMarker
        Dim noMoreOutLinks As Boolean = True
        _myFileHandler.WriteStuff(ICompilerFileHandler.Files.CalcList, "->->->- Find and Trace non-Traversed Out-LinkS from link # " & LastLink.PartID.ToString)
        ' Function block nodes skip the search entirely, so for them the result is always True.
        If nodeMarker.LogicCompMnemonic <> LogicComponentMnemonics.FunctionBlock Then
            'Cycle through all the LINKS that leave this node. 
            For Each iLink In LastLink.FromNode.DestinationLinks
                nLink = CType(iLink, GraphLink)
                nMarker = CType(nLink.UserObject, LinkMarker)
                Dim aNodeMarker As NodeMarker = CType((CType(nLink.ToNode, IGoGraphPart).UserObject), NodeMarker)
                ' Only the first eligible link is traced; GoTo leaves the loop right after it.
                If nMarker.TraverseCount < MyPathFinder.TraverseNumber Then
                    noMoreOutLinks = False
                    Dim checkFBs As Boolean = True
                    ' New calc paths opened from an entry port do not check function blocks; all
                    ' others do.
                    If fromPortMarker.EntryPort Then checkFBs = False
                    'Build the path in progress and the calc list.
                    MyPathFinder.NewCalcPath(checkFBs, CType(LastLink.FromNode, GoNode).PartID)
                    TraceThisLink(nLink)
                    GoTo ExitLocal
                End If
            Next
        End If

ExitLocal:
        FindAndTraceNonTraversedOutLinks = noMoreOutLinks
    End Function
    ''' <summary>
    ''' Records one traversed link as a path step. It marks the link's TraverseCount, updates both
    ''' nodes' PL levels and IsToNode flags, and notes which in-link led to the from-port. It also
    ''' sends the step to PathFinder.AddToPath, which may declare it feedback.
    ''' </summary>
    Private Sub MarkAndSaveLimb(ByVal Link As GraphLink)
        '========================================================================================================
        Dim pPath3D As Node3D 'node in the Limb.
        Dim anodeMarker As NodeMarker
        Dim afromPortMarker As OutputPortMarker
        Dim linkMarker As LinkMarker = CType(Link.UserObject, LinkMarker)
        ' A link already marked StopTraversing keeps that mark; any other link is stamped with the
        ' current TraverseNumber.
        If linkMarker.TraverseCount <> StopTraversing Then linkMarker.TraverseCount = MyPathFinder.TraverseNumber
        anodeMarker = CType(CType(Link.FromNode, IGoGraphPart).UserObject, NodeMarker)
        anodeMarker.IsToNode = False
        _myFileHandler.WriteStuff(ICompilerFileHandler.Files.CalcList, "Mark and save limb # " & Link.PartID.ToString & " for path # " & MyPathFinder.PathNumber.ToString & " and traverse # " & MyPathFinder.TraverseNumber.ToString)
        afromPortMarker = CType(CType(Link.FromPort, IGoGraphPart).UserObject, OutputPortMarker)
        '-----------------------------------------------------------
        '  Set the PL level for the From Node
        anodeMarker.ProgrammableLogicLevel = MyPathFinder.BumpFromNodesPLL(anodeMarker, afromPortMarker)
        ' Entry-port links get StopTraversing, so MakeList will not start from them again and the
        ' check above will not overwrite the mark.
        If afromPortMarker.EntryPort Then
            linkMarker.TraverseCount = StopTraversing
            _myFileHandler.WriteStuff(ICompilerFileHandler.Files.CalcList, "marking link " & Link.PartID.ToString & " with an Entry Point.")
        Else
            '----Is not entry point, get the InLinkTraversal number.
            Dim inLinkNumber As Integer
            ' Stack.Peek throws on an empty stack. The error is reported on the console and the
            ' walk goes on without recording an in-link traversal.
            Try
                ' The top of the stack is the link TraceThisLink pushed onto this node last, that
                ' is, the in-link that led here. TraceAnOutLink later asks
                ' TraversedThisLinkNumberYet with that same in-link PartID.
                inLinkNumber = (CType(anodeMarker.InLinkStack.Peek(), GraphLink).PartID)
                afromPortMarker.InLinkTraversals.Add(inLinkNumber)
            Catch x As Exception
                Dim te As IO.TextWriter = Console.Error
                te.WriteLine("Failed to peek a LinkNumber from Node in MarkAndSaveLimb in Explorer (aka CalcList[phase 1 of analyze].")
                inLinkNumber = 2
            End Try
            afromPortMarker = CType(CType(Link.FromPort, IGoGraphPart).UserObject, OutputPortMarker)
        End If
        '------------------------------------
        Dim fromGoNode As GoNode = CType(Link.ToNode, GoNode)
        Dim atoNodeMarker As NodeMarker = CType(fromGoNode.UserObject, NodeMarker)
        atoNodeMarker.IsToNode = True
        '------------------------------------
        pPath3D = New Node3D
        With pPath3D
            .NodeName = anodeMarker.Name
            .NodePartId = CType(Link.FromNode, GoNode).PartID
            .PortName = afromPortMarker.Name
            .IsFunctionBlock = (anodeMarker.LogicCompMnemonic = LogicComponentMnemonics.FunctionBlock)
        End With

        Dim atoPortMarker As BasePortMarker = CType(CType(Link.ToPort, IGoGraphPart).UserObject, BasePortMarker)
        Dim pTo3DNode As Node3D
        pTo3DNode = New Node3D

        With pTo3DNode
            .NodeName = atoNodeMarker.Name
            .NodePartId = CType(Link.ToNode, GoNode).PartID
            .PortName = atoPortMarker.Name
            .IsFunctionBlock = (atoNodeMarker.LogicCompMnemonic = LogicComponentMnemonics.FunctionBlock)
        End With

        Dim toNodeEndsThePath As Boolean = False
        ' A to-port that is not an exit port, on a node whose destination-link enumerator yields
        ' nothing on its first MoveNext, is a dead end. MarkAsBadPath then adds the link to the
        ' path itself before the AddToPath call below.
        If Not atoPortMarker.ExitPort Then
            Dim exitLinkItr As BaslerGoNode = CType(Link.ToNode, BaslerGoNode)
            If Not exitLinkItr.DestinationLinks.MoveNext() Then
                toNodeEndsThePath = True
                Me.MarkAsBadPath(Link)
            End If
        End If

        ' When AddToPath returns True the link is treated as feedback and the to-node's PL level
        ' is left unchanged.
        If MyPathFinder.AddToPath(Link, pPath3D, pTo3DNode, atoPortMarker.ExitPort, toNodeEndsThePath) Then
            Me.MarkAsFeedback(Link)
        Else
            ' A to-node of type LogicInOutsBase with an invisible connecting port copies the
            ' from-node's level, so the level is bumped only once across the hidden connection.
            If TypeOf fromGoNode Is LogicInOutsBase AndAlso CType(fromGoNode, LogicInOutsBase).HasInvisibleConnectingPort Then
                'Bumping the PLL level shouldn't happen twice if the original link
                'is to the input box. Make it true for the 1st one that adds to the path.
                atoNodeMarker.ProgrammableLogicLevel = anodeMarker.ProgrammableLogicLevel  'just reflect the to the from's value.
            Else
                atoNodeMarker.ProgrammableLogicLevel = MyPathFinder.BumpToNodesPLL(atoNodeMarker.ProgrammableLogicLevel)
            End If
        End If
        ' Reaching an exit port closes the current path.
        If atoPortMarker.ExitPort Then MyPathFinder.CompletePath()
        '---------------------------------------------------------------------------
    End Sub
    ''' <summary>
    ''' Turns a link into a feedback link. The link, both its ports and the to-port's binary point
    ''' index record the feedback, and the current path is closed.
    ''' </summary>
    Private Sub MarkAsFeedback(ByVal fdbkLink As GraphLink)
        '=============================================================================
        Dim aFBlinkMarker As LinkMarker = CType(fdbkLink.UserObject, LinkMarker)
        Dim fdbkPort As OutputPortMarker = CType(CType(fdbkLink.FromPort, IGoGraphPart).UserObject, OutputPortMarker)
        Dim fdbkTopPortZ As BasePortMarker = CType(CType(fdbkLink.ToPort, IGoGraphPart).UserObject, BasePortMarker)
        Dim thisDoc As LogicGraphDocument = CType(fdbkLink.Document, LogicGraphDocument)
        Dim bpi As Integer
        With aFBlinkMarker
            ' A link that already has feedback entries reuses the BPI stored on its to-port and
            ' does not add to the feedback count.
            If .Feedback.Count > 0 Then
                bpi = fdbkTopPortZ.BinaryPointIndex
                _myFileHandler.WriteStuff(ICompilerFileHandler.Files.CalcList, "\\\\\\\ Feedback link " & fdbkLink.PartID.ToString & " already has fdbk BPI # " & bpi.ToString)
            Else
                ' _feedbacksNow grows during a run. MakeList resets it, so each run on one
                ' Explorer starts from zero.
                _feedbacksNow += 1
                ' StopTraversingFeedback lets TraceAnOutLink recognise this link later as a
                ' feedback out-link.
                .TraverseCount = StopTraversingFeedback
                ' With MaxFeedbackAllowed at 8, feedbacks 1 to 8 draw a BPI and the 9th raises
                ' the message. When the limit is hit no BPI is drawn, and bpi stays 0.
                If (_feedbacksNow <= _logicSetupData.MaxFeedbackAllowed) Then
                    bpi = thisDoc.FeedbackBPITracker.GetBPINumber()
                    _myFileHandler.WriteStuff(ICompilerFileHandler.Files.CalcList, "\\\\\\\ Feedback link " & fdbkLink.PartID.ToString & " gets BPI # " & bpi.ToString)
                Else
                    Beep()
                    MyMessageBox.Show("Too many feedbacks!  Only " & _logicSetupData.MaxFeedbackAllowed.ToString & " allowed.", "Maximum Feedback Error")
                End If

            End If
            ' The current path number is added to the link, the from-port and the to-port on every
            ' call, including repeats.
            .Feedback.Add(MyPathFinder.PathNumber)
        End With
        fdbkPort.Feedback.Add(MyPathFinder.PathNumber)
        ' One BPI is queued per call, so the from-port's queue matches its Feedback list entry for
        ' entry, including any 0 queued when the limit was exceeded.
        fdbkPort.FeedbackBPIs.Enqueue(bpi)
        With fdbkTopPortZ
            .Feedback.Add(MyPathFinder.PathNumber)
            .BinaryPointIndex = bpi
            ' FeedbackPort True makes TraceThisLink back up right after this link instead of
            ' following the to-node's out-links.
            .FeedbackPort = True
        End With

        MyPathFinder.CompletePath()

    End Sub
    ''' <summary>
    ''' Follows one link. It pushes the link onto the to-node's in-link stack and records it with
    ''' MarkAndSaveLimb. Then it either continues forward through TraceAnOutLink or backs up when
    ''' the to-port ends the line. The recursion counter goes up on entry and down on exit.
    ''' </summary>
    Private Sub TraceThisLink(ByVal ThisLink As GraphLink)
        RecursiveTransversingCount += 1
        Dim anodeMarker As NodeMarker = New NodeMarker()
        Try
            anodeMarker = CType(CType(ThisLink.ToNode, IGoGraphPart).UserObject, NodeMarker)
            anodeMarker.IsToNode = True
            ' The push has to come before MarkAndSaveLimb so that a later peek on this node
            ' returns this link.
            anodeMarker.InLinkStack.Push(ThisLink)
        Catch ex As Exception
            ' Only a NullReferenceException shows a message; any exception is swallowed and the
            ' walk goes on with this link.
            If TypeOf (ex) Is NullReferenceException Then
                Beep()
                MyMessageBox.Show(MLString.ml_string(591, "Compiler exploration error occurred. Compilation may yet succeed."), MLString.ml_string(141, "Compiler Phase 0 error."))
            End If
        End Try
        _myFileHandler.WriteStuff(ICompilerFileHandler.Files.CalcList, "------- Traversing link " & ThisLink.PartID & " to Node # " & CType(ThisLink.ToNode, GoNode).PartID)
        Dim linkMarker As LinkMarker = CType(ThisLink.UserObject, LinkMarker)
        Dim entrylevel As Integer = linkMarker.TraverseCount
        Dim fromPortMarker As BasePortMarker = CType(CType(ThisLink.FromPort, IGoGraphPart).UserObject, BasePortMarker)
        Dim fromNodeMarker As NodeMarker = CType(CType(ThisLink.FromNode, IGoGraphPart).UserObject, NodeMarker)
        Dim thereAreOutLinksFromThisNodesbackStack As Boolean
        If Me.MyPathFinder.BackPedaling Then
            Dim thisItr As GoNodeLinkEnumerator
            Dim nodeInLinkItr As BaslerGoNode = CType(ThisLink.FromNode, BaslerGoNode)
            Dim numOfOutLinksStillBeingWorked As Integer = 0
            thisItr = nodeInLinkItr.DestinationLinks.GetEnumerator()
            Do While thisItr.MoveNext
                Dim tlink As IGoLink = CType(thisItr.Current, IGoLink)
                numOfOutLinksStillBeingWorked += 1
            Loop
            thereAreOutLinksFromThisNodesbackStack = numOfOutLinksStillBeingWorked > 1
        Else
            thereAreOutLinksFromThisNodesbackStack = False
        End If
        'assign ptPLL to toNode and bump 
        Me.MarkAndSaveLimb(ThisLink)
        Dim pInputPortMarker As BasePortMarker = CType(CType(ThisLink.ToPort, IGoGraphPart).UserObject, BasePortMarker)
        ' An exit port, a port with feedback entries or a port flagged as a feedback port ends
        ' forward travel, so the walk backs up.
        If pInputPortMarker.ExitPort Or pInputPortMarker.Feedback.Count > 0 Or pInputPortMarker.FeedbackPort Then
            If pInputPortMarker.ExitPort Then
                _myFileHandler.WriteStuff(ICompilerFileHandler.Files.CalcList, "Exit port end of line! Trying to Backtrack now.")
            ElseIf pInputPortMarker.FeedbackPort Then
                _myFileHandler.WriteStuff(ICompilerFileHandler.Files.CalcList, "Feedback exit port end of line! Trying to Backtrack now.")
            End If
            BackToPreviousNode(ThisLink)
        Else
            ' Any other to-port means the walk continues from the to-node.
            TraceAnOutLink(ThisLink)
        End If
        RecursiveTransversingCount -= 1
        _myFileHandler.WriteStuff(ICompilerFileHandler.Files.CalcList, "Ending of traversing link # " & ThisLink.PartID & " Count by -1 " & RecursiveTransversingCount)
    End Sub
    ''' <summary>
    ''' Continues from lastLink's to-node. An untraversed or feedback out-link is traced and the
    ''' search stops. Otherwise every already-traversed out-link not yet walked from this in-link is
    ''' traced in turn.
    ''' </summary>
    Private Sub TraceAnOutLink(ByVal lastLink As GraphLink)
        'The output port is traced once PartID # of a link coming into it is recorded.

        Dim outLink As IGoLink
        Dim linkOutPutMessage As String = "Out Links-> "
        ' Builds the log line listing the PartIDs of all out-links of the to-node.
        For Each outLink In lastLink.ToNode.DestinationLinks
            linkOutPutMessage &= CType(outLink, GraphLink).PartID.ToString & ", "
        Next
        _myFileHandler.WriteStuff(ICompilerFileHandler.Files.CalcList, "This node's link count is " & CStr(lastLink.FromPort.DestinationLinksCount))
        _myFileHandler.WriteStuff(ICompilerFileHandler.Files.CalcList, linkOutPutMessage)
        Dim nlink As GraphLink
        Dim nodeMarker As NodeMarker
        Dim toNodeMarker As NodeMarker
        For Each outLink In lastLink.ToNode.DestinationLinks
            nlink = CType(outLink, GraphLink)
            nodeMarker = CType((CType(nlink.ToNode, IGoGraphPart).UserObject), NodeMarker)
            Dim linkMarker As LinkMarker = CType(nlink.UserObject, LinkMarker)
            ' A link below the current TraverseNumber has not been walked in this pass; it is
            ' traced and the loop is left.
            If linkMarker.TraverseCount < MyPathFinder.TraverseNumber Then
                _myFileHandler.WriteStuff(ICompilerFileHandler.Files.CalcList, "Found link " & nlink.PartID & " that we haven't traversed.")
                TraceThisLink(nlink)
                GoTo ExitLocal
            Else
                ' A feedback link is traced once more. If it has feedback entries, the path's
                ' maximum PL level is first raised from this node.
                If linkMarker.TraverseCount = StopTraversingFeedback Then
                    _myFileHandler.WriteStuff(ICompilerFileHandler.Files.CalcList, "Found feedback outlink.")
                    If linkMarker.Feedback.Count > 0 Then
                        ' nlink's from-node is lastLink's to-node, so this marker is the current
                        ' node despite its name.
                        toNodeMarker = CType(CType(nlink.FromNode, IGoGraphPart).UserObject, NodeMarker)
                        toNodeMarker.IsToNode = False
                        ' For example, a node at PL level 3 raises the path maximum to 4.
                        MyPathFinder.BumpPathMaxPLL(toNodeMarker.ProgrammableLogicLevel + 1)
                    End If
                    MyPathFinder.WriteALine(False)
                    _myFileHandler.WriteStuff(ICompilerFileHandler.Files.CalcList, "Found fdbk link " & nlink.PartID & " that we haven't traversed.")
                    TraceThisLink(nlink)
                    GoTo ExitLocal
                End If

            End If
            ' Reached only for out-links already walked in this pass that are not feedback. There
            ' is no GoTo here, so several such links may each be traced from one in-link.
            Dim fromPortMarker As OutputPortMarker = CType(CType(nlink.FromPort, IGoGraphPart).UserObject, OutputPortMarker)
            If Not fromPortMarker.TraversedThisLinkNumberYet(lastLink.PartID) Then
                _myFileHandler.WriteStuff(ICompilerFileHandler.Files.CalcList, "Found link " & nlink.PartID & " that we haven't traversed through this In-Link " & lastLink.PartID)
                TraceThisLink(nlink)
            Else
                _myFileHandler.WriteStuff(ICompilerFileHandler.Files.CalcList, "Found redundant link " & nlink.PartID.ToString & " that we won't traverse " & lastLink.PartID.ToString)
            End If
        Next
ExitLocal:
        _myFileHandler.WriteStuff(ICompilerFileHandler.Files.CalcList, "Trace an out link " & lastLink.PartID.ToString & " completed.")
    End Sub
    ''' <summary>
    ''' Records a dead-end link in the path, with both end flags set, and stores the link's layer
    ''' identifier as the bad path's layer. It is called from MarkAndSaveLimb when the to-port is
    ''' not an exit port and the to-node has no destination links.
    ''' </summary>
    Private Sub MarkAsBadPath(ByVal endLink As GraphLink)
        'This Link is from a function block going to stop with only an in-Link
        'and need to write "bad path" to the summary list
        Dim aFromNodeMarker As NodeMarker = CType(CType(endLink.FromNode, IGoGraphPart).UserObject, NodeMarker)
        Dim aFromPortMarker As BasePortMarker = CType(CType(endLink.FromPort, IGoGraphPart).UserObject, BasePortMarker)
        Dim aToNodeMarker As NodeMarker = CType(CType(endLink.ToNode, IGoGraphPart).UserObject, NodeMarker)
        Dim aToPortMarker As BasePortMarker = CType(CType(endLink.ToPort, IGoGraphPart).UserObject, BasePortMarker)
        ' The layer identifier must be a String, or DirectCast throws InvalidCastException.
        MyPathFinder.BadPathLayers = DirectCast(endLink.Layer.Identifier, String)
        Dim pFromAPath3D As Node3D = New Node3D
        With pFromAPath3D
            .NodeName = aFromNodeMarker.Name
            .NodePartId = CType(endLink.FromNode, GoNode).PartID
            .PortName = aFromPortMarker.Name
            .IsFunctionBlock = (aFromNodeMarker.LogicCompMnemonic = LogicComponentMnemonics.FunctionBlock)
        End With
        Dim pToAPath3D As Node3D = New Node3D
        With pToAPath3D
            .NodeName = aToNodeMarker.Name
            .NodePartId = CType(endLink.ToNode, GoNode).PartID
            .PortName = aToPortMarker.Name
            .IsFunctionBlock = (aToNodeMarker.LogicCompMnemonic = LogicComponentMnemonics.FunctionBlock)
        End With

        Dim toNodeEndsThePath As Boolean = True
        Dim agoToLink As Boolean = True
        ' Both flags are True, so the PathFinder treats the link as ending the path, the same as
        ' reaching an exit port.
        MyPathFinder.AddToPath(endLink, pFromAPath3D, pToAPath3D, agoToLink, toNodeEndsThePath)
        _myFileHandler.WriteStuff(ICompilerFileHandler.Files.CalcList, "Found a -@@@ BAD PATH @@@ ending on link " & endLink.PartID.ToString)

    End Sub
    ''' <summary>
    ''' Runs the whole exploration on one document. It resets the counters, clones all markers,
    ''' starts the PathFinder and traces every entry-port link not yet marked StopTraversing, one
    ''' branch each. It then stops the PathFinder, passing Quietly.
    ''' </summary>
    Public Sub MakeList(ByVal GraphDoc As LogicGraphDocument, ByVal Quietly As Boolean)
        RecursiveTransversingCount = 0
        RecursiveBackingUpCount = 0
        ' Resetting the counter lets the same Explorer be run again with a full feedback
        ' allowance.
        _feedbacksNow = 0
        ' Markers must be replaced before the walk, because every later step reads and writes
        ' them.
        Me.PrepAllNodesAndLinksInDoc(GraphDoc)

        MyPathFinder.StartExploring()
        'Now we will cycle through each LINK
        Dim iter As GoLayerCollectionObjectEnumerator
        iter = GraphDoc.GetEnumerator
        Do While iter.MoveNext
            Dim obj As GoObject = iter.Current
            If TypeOf obj Is IGoLink Then
                Dim Link As GraphLink = CType(obj, GraphLink)
                _myFileHandler.WriteStuff(ICompilerFileHandler.Files.CalcList, "Working link " & Link.PartID)
                Dim linkMarker As LinkMarker = CType(Link.UserObject, LinkMarker)
                Dim fromPortMarker As BasePortMarker = CType(CType(Link.FromPort, IGoGraphPart).UserObject, BasePortMarker)
                ' The whole document is enumerated, but only links leaving an entry port start a
                ' branch; all other links are reached by tracing.
                If fromPortMarker.EntryPort And Not linkMarker.TraverseCount = StopTraversing Then
                    'BeginNewBranch increments the path number and adds the current path to the master path list.
                    MyPathFinder.BeginNewBranch()
                    Dim checkFBs As Boolean = False

                    Dim fromNode As NodeMarker = CType(CType(Link.FromNode, IGoGraphPart).UserObject, NodeMarker)
                    ' NewCalcPath here adds TRACE Not link numbers to the calclist during phase 3
                    MyPathFinder.NewCalcPath(checkFBs, CType(Link.FromPort, GoPort).PartID)

                    _myFileHandler.WriteStuff(ICompilerFileHandler.Files.CalcList, "Working link " & Link.PartID & " with an Entry Point.")
                    ' The layer number comes from the to-node's layer identifier, looked up in the
                    ' LogicLayerMarkers of the document that owns that layer.
                    Dim layerKey As String = DirectCast(CType(Link.ToNode, IGoGraphPart).GoObject.Layer.Identifier, String)
                    Dim progLogicBox As LogicGraphDocument = CType(CType(Link.ToNode, IGoGraphPart).GoObject.Layer.Document, LogicGraphDocument)
                    Dim layerNumber As Integer = progLogicBox.LogicLayerMarkers.Item(layerKey).LayerNumber
                    ' BoxNumber and LayerNumber both receive the same layer number.
                    MyPathFinder.BoxNumber = layerNumber
                    MyPathFinder.LayerNumber = layerNumber
                    _myFileHandler.WriteStuff(ICompilerFileHandler.Files.CalcList, "Found link " & Link.PartID & " that we haven't traversed.")
                    TraceThisLink(Link)
                End If
            End If
        Loop
        ' Reached after every entry link has been tried; Quietly is passed straight to the
        ' PathFinder.
        MyPathFinder.StopExploring(Quietly)
    End Sub
    Private Sub PropogateInternalBPIsBackward()
        'Not finished, but we haven't seen the need in the operation during compiles directly before matirx printing has succeeded.
    End Sub

End Class
End Namespace
