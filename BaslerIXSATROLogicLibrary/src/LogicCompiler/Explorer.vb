' Walks a logic graph depth-first from every link that leaves an entry port, stamps each link with
' the current traverse number, and reports every step to a PathFinder that builds the calculation
' paths. MakeList resets the run counters, swaps in cloned markers, then hands each unvisited
' entry link to TraceThisLink. TraceThisLink pushes the link on its target node's in-link stack
' and records it through MarkAndSaveLimb. It then either moves forward with TraceAnOutLink or
' backs up with BackToPreviousNode, which pops those stacks and re-enters out-links still below
' the traverse number. Along the way feedback links get binary point indexes, dead ends are logged
' as bad paths, and node programmable logic levels are raised.
Imports Basler.IXSATRO.LogicLibrary.BaslerGoObjects
Imports Basler.IXSATRO.LogicLibrary.BaslerMarkers
Imports System.Collections.Generic
Imports Northwoods.Go
Imports Basler.IXSATRO.LogicLibrary.MLStrings


Namespace LogicCompiler

  Partial Public Class Explorer : Inherits CompilerBaseClass

#Region "Class variables"
    ''' <summary>
    ''' Every exploration step is written as a text line to the CalcList file through this handler.
    ''' </summary>
    Private _myFileHandler As ICompilerFileHandler
#End Region

    Private BoxNumber As Integer = 1
    Private myLinkHighlightPen As New Drawing.Pen(Drawing.Color.DeepPink, 7)
    ''' <summary>
    ''' Counts feedback links first seen in the current run; MarkAsFeedback compares it with
    ''' MaxFeedbackAllowed.
    ''' </summary>
    Private _feedbacksNow As Integer = 0
    ''' <summary>
    ''' Supplies MaxFeedbackAllowed and is also handed to the PathFinder.
    ''' </summary>
    Private _logicSetupData As LogicSetupData

#Region "Constructor"
    ''' <summary>
    ''' The PathFinder gets the same file handler and setup data, so its output and limits match
    ''' this explorer's.
    ''' </summary>
    Sub New(ByVal fileHandler As ICompilerFileHandler, ByVal logicSetupData As LogicSetupData)
      _myFileHandler = fileHandler
      _logicSetupData = logicSetupData
      MyPathFinder = New PathFinder(fileHandler, logicSetupData)
    End Sub
#End Region

#Region "Preping work"
    ''' <summary>
    ''' Replaces the marker on every node, port and link with the result of its Clone before a run,
    ''' so the marks written during exploration go onto the objects now attached to the graph.
    ''' </summary>
    Private Sub PrepAllNodesAndLinksInDoc(ByVal graphDoc As LogicGraphDocument)

      For Each thing As GoObject In graphDoc
        If TypeOf thing Is IGoNode Then
          Dim node As IGoNode = CType(thing, IGoNode)
          Dim marker As NodeMarker = CType(node.UserObject, NodeMarker)
          ' Every IGoNode in the document is expected to carry a NodeMarker; any other user object
          ' makes this cast fail.
          node.UserObject = marker.Clone

          Dim ports As GoNodePortEnumerator = CType(node, GoNode).Ports
          For Each port As GoPort In ports
            If port.UserObject IsNot Nothing Then
              If TypeOf port.UserObject Is InputPortMarker Then
                Dim inPort As InputPortMarker = CType(port.UserObject, InputPortMarker)
                Dim NewPort As InputPortMarker = CType(inPort.Clone, InputPortMarker)
                Dim BPI As Integer

                ' In Debug or Test mode the port's PartID becomes its binary point index.
                ' Otherwise the index already stored on the port is used, which requires the port
                ' to be a BaseInputPort.
                If Me.CompilerMode = ILogicCompiler.CompilerModes.Debug Or _
                    Me.CompilerMode = ILogicCompiler.CompilerModes.Test Then
                  BPI = port.PartID
                Else
                  BPI = CType(port, BaseInputPort).BinaryPointIndex
                End If
                NewPort.BinaryPointIndex = BPI
                port.UserObject = NewPort

              ElseIf TypeOf port.UserObject Is OutputPortMarker Then
                Dim outPort As OutputPortMarker = CType(port.UserObject, OutputPortMarker)
                Dim NewPort As OutputPortMarker = CType(outPort.Clone, OutputPortMarker)
                Dim BPI As Integer

                If Me.CompilerMode = ILogicCompiler.CompilerModes.Debug Or _
                    Me.CompilerMode = ILogicCompiler.CompilerModes.Test Then
                  BPI = port.PartID
                Else
                  BPI = CType(port, BaseOutputPort).BinaryPointIndex
                End If
                NewPort.BinaryPointIndex = BPI
                port.UserObject = NewPort
              End If
            End If
          Next

        End If

        ' Only the link marker is cloned here; ports on links are handled through their nodes
        ' above.
        If TypeOf thing Is IGoLink Then
          Dim link As GraphLink = CType(thing, GraphLink)
          Dim marker As LinkMarker = CType(link.UserObject, LinkMarker)
          Dim newMarker As LinkMarker = marker.Clone
          link.UserObject = newMarker
        End If
      Next

    End Sub
#End Region

#Region "Step into the unknown"
#Region "Initial run through the routines"
#Region "Not on the first pass of going through the nodes or links"

    ''' <summary>
    ''' Backs up from a link to its source node after a branch ends. It first tries that node's
    ''' remaining out-links. When none are left, it pops a non-feedback in-link and repeats on that
    ''' link's source, stopping at an entry port.
    ''' </summary>
    Private Sub BackToPreviousNode(ByVal LastLink As GraphLink)
      _myFileHandler.WriteStuff(ICompilerFileHandler.Files.CalcList, "<-<-<-< Back to Previous Node we go from link # " & _
          LastLink.PartID.ToString)

      ' TraceThisLink reads this flag to learn that the next link is being entered while backing
      ' up.
      MyPathFinder.BackPedaling = True

      Dim stepIntoNode As NodeMarker = CType(LastLink.FromNode.UserObject, NodeMarker)
      stepIntoNode.IsToNode = False

      Dim stepIntoPort As BasePortMarker = CType(LastLink.FromPort.UserObject, BasePortMarker)
      ' An entry port resets the level to 0; otherwise the level restarts from the source node's
      ' own level.
      If stepIntoPort.EntryPort Then
        MyPathFinder.PLlevel = 0
      Else
        MyPathFinder.PLlevel = stepIntoNode.ProgrammableLogicLevel
      End If

      ' Paired with the decrement at the end; this counter shows how deeply BackToPreviousNode
      ' calls are nested.
      RecursiveBackingUpCount += 1
      Dim PopThisOnz As GraphLink
      ' True means no out-link of this node was left to trace, or the node is a function block, so
      ' backing up continues. False means a new branch was already traced from here.
      If FindAndTraceNonTraversedOutLinks(LastLink) Then
        _myFileHandler.WriteStuff(ICompilerFileHandler.Files.CalcList, "No more Out Links for this Node # " & _
            CType(LastLink.FromNode, GoNode).PartID)
        'No in links on the FromNode need be popped and pushed into another up-stream node
        'Links that are holding out-link counts on the FromNode will be dealt with along the way
        'But when the From node's out links have all been traversed then the in-links
        'need to be dealt with.  So . . .
        'The FromNode pops off an in-link and goes to the FromNode's FromNode . . .
        'But when it is found that the FromNode's FromNode's out-port is an entry port,
        'then it doesn't continue backwards,
        'unless there are multiple FromNode out-links
        'to traverse. So . . .

        If Not stepIntoPort.EntryPort Then
          ' Nothing left to pop means the stack was emptied earlier; the method logs and returns
          ' at once.
          If stepIntoNode.InLinkStack.Count < 1 Then
            _myFileHandler.WriteStuff(ICompilerFileHandler.Files.CalcList, "DANGER DANGER Will Robinson @@@@@@ From Node in Link stack has been popped too much. node # " & CType(LastLink.FromNode, GoNode).PartID.ToString)
            Exit Sub
          Else
            'pop an in-link off the From Node in-link stack
            PopThisOnz = PopTillNonFeedbackInLinkFound(LastLink)
            ' Nothing comes back only when the stack was already empty.
            If PopThisOnz Is Nothing Then
              _myFileHandler.WriteStuff(ICompilerFileHandler.Files.CalcList, "DANGER DANGER could not find a non-feedback link on the FromNode in-Link stack")
            Else

              stepIntoPort = PopThisOnz.FromPort.UserObject
              ' Recursion continues upstream until the popped link starts at an entry port.
              If Not stepIntoPort.EntryPort Then
                _myFileHandler.WriteStuff(ICompilerFileHandler.Files.CalcList, "Recursively backing up and reducing the link " & LastLink.PartID & "'s traverse count by 1.")
                'Recursively backing up and reducing the link's traverse count by 1 until we find an entry port.
                BackToPreviousNode(PopThisOnz)
              End If
            End If
          End If

        Else
          ' The source port is an entry port, so there is nothing further back and the level is
          ' reset.
          MyPathFinder.PLlevel = 0
        End If

      End If

      RecursiveBackingUpCount -= 1
      _myFileHandler.WriteStuff(ICompilerFileHandler.Files.CalcList, "Dump Recursive Backing up of link # " & LastLink.PartID & " Count by -1 " & RecursiveBackingUpCount)
    End Sub

    ''' <summary>
    ''' Pops in-links off the source node's stack until one without feedback entries is found, then
    ''' lowers the forward link's traverse count by one. For a stack holding L7 (feedback) on top of
    ''' L3 (none), L7 is popped and logged, then L3 is popped and returned. Both leave the stack.
    ''' </summary>
    Private Function PopTillNonFeedbackInLinkFound(ByVal forwardLink As GraphLink) As GraphLink
      Dim ToNodeMarker As NodeMarker = CType(forwardLink.FromNode.Userobject, NodeMarker)
      Dim LinkMarker As LinkMarker = CType(forwardLink.UserObject, LinkMarker)
      Dim LinkToPop As GraphLink = Nothing

      ' The upper bound is evaluated once, so popping does not shorten the loop; it runs at most
      ' the starting stack size.
      For x As Integer = 0 To ToNodeMarker.InLinkStack.Count - 1
        'pop an in-link off the From Node's in-link stack
        LinkToPop = CType(ToNodeMarker.InLinkStack.Pop, GraphLink)
        Dim inLinkMarker As LinkMarker = CType(LinkToPop.UserObject, LinkMarker)
        If inLinkMarker.Feedback.Count < 1 Then
          'If it ain't got a fdbk we done and can move on
          LinkMarker.TraverseCount -= 1
          Exit For
        Else
          _myFileHandler.WriteStuff(ICompilerFileHandler.Files.CalcList, "Pop another in-Link off the stack. Link # " & LinkToPop.PartID.ToString & " is a feedback link.")
        End If
      Next
      ' If every popped link had feedback, the stack ends empty and the last popped feedback link
      ' is returned.
      PopTillNonFeedbackInLinkFound = LinkToPop

    End Function

    ''' <summary>
    ''' Traces only the first out-link of the source node whose count is below the current traverse
    ''' number. Returns False when one was traced and True otherwise.
    ''' </summary>
    Private Function FindAndTraceNonTraversedOutLinks(ByVal LastLink As GraphLink) As Boolean
      Dim stepIntoNode As NodeMarker = CType(LastLink.FromNode.UserObject, NodeMarker)
      Dim stepIntoPort As BasePortMarker = CType(LastLink.FromPort.UserObject, BasePortMarker)
      Dim returnState As Boolean = True

      _myFileHandler.WriteStuff(ICompilerFileHandler.Files.CalcList, "->->->- Find and Trace non-Traversed Out-LinkS from link # " & LastLink.PartID.ToString)
      ' Function block nodes are never re-entered here, so backing up passes straight through
      ' them.
      If stepIntoNode.LogicCompMnemonic <> LogicComponentMnemonics.FunctionBlock Then
        For Each outgoinglink As IGoLink In LastLink.FromNode.DestinationLinks
          Dim outgoingGoLink As GraphLink = CType(outgoinglink, GraphLink)
          Dim ThisLinkMarker As LinkMarker = CType(outgoingGoLink.UserObject, LinkMarker)
          Dim ToNodeMaker As NodeMarker = CType(outgoingGoLink.ToNode.UserObject, NodeMarker)

          If ThisLinkMarker.TraverseCount < MyPathFinder.TraverseNumber Then
            returnState = False
            Dim callItAnEntryLayer As Boolean = True
            ' The new path counts as an entry layer only when the source port is not an entry
            ' port.
            If stepIntoPort.EntryPort Then
              callItAnEntryLayer = False
            End If
            MyPathFinder.NewCalcPath(callItAnEntryLayer, CType(LastLink.FromNode, GoNode).PartID)
            TraceThisLink(outgoingGoLink)
            Exit For
          End If
        Next
      End If
      Return returnState

    End Function

    ''' <summary>
    ''' Records one traversed link. It sets the traverse count and the from and to node flags,
    ''' raises programmable logic levels, and adds the step to the PathFinder. It also routes the
    ''' link to the feedback or dead-end handling and closes the path at an exit port.
    ''' </summary>
    Private Sub MarkAndSaveLimb(ByVal Link As GraphLink)
      Dim LinkMarker As LinkMarker = CType(Link.UserObject, LinkMarker)

      'Bump the link traverse number
      If LinkMarker.TraverseCount <> StopTraversing Then
        ' StopTraversing is never overwritten, so a used entry link stays closed to MakeList for
        ' the rest of the run.
        LinkMarker.TraverseCount = MyPathFinder.TraverseNumber
      End If

      Dim FromNodeMarker As NodeMarker = CType(Link.FromNode.UserObject, NodeMarker)
      FromNodeMarker.IsToNode = False
      _myFileHandler.WriteStuff(ICompilerFileHandler.Files.CalcList, "Mark and save limb # " & Link.PartID.ToString & " for path # " & MyPathFinder.PathNumber.ToString & " and traverse # " & MyPathFinder.TraverseNumber.ToString)

      Dim stepIntoPort As OutputPortMarker = CType(Link.FromPort.UserObject, OutputPortMarker)
      ' The source node's level is recomputed by the PathFinder from its current level and this
      ' output port.
      FromNodeMarker.ProgrammableLogicLevel = MyPathFinder.BumpFromNodesPLL(FromNodeMarker, stepIntoPort)
      ' Stamping an entry link with StopTraversing keeps MakeList from starting a second branch on
      ' it.
      If stepIntoPort.EntryPort Then
        LinkMarker.TraverseCount = StopTraversing
        _myFileHandler.WriteStuff(ICompilerFileHandler.Files.CalcList, "marking link " & Link.PartID.ToString & " with an Entry Point.")
      Else
        Dim inNumber As Integer
        Try
          ' The top of the source node's in-link stack is the link that most recently reached that
          ' node; its PartID is recorded on the output port below.
          inNumber = (CType(FromNodeMarker.InLinkStack.Peek, GraphLink)).PartID
        Catch ex As Exception
          Dim StdErr As System.IO.TextWriter
          StdErr = Console.Error
          StdErr.WriteLine("Failed to peek a LinkNumber from Node in MarkAndSaveLimb in Explorer (aka CalcList[phase 1 of analyze].")
          ' When the stack cannot be peeked, the error goes to standard error and a fixed number
          ' is recorded instead, so tracing carries on.
          inNumber = 2
        End Try
        stepIntoPort = CType(Link.FromPort.UserObject, OutputPortMarker)
        stepIntoPort.InLinkTraversals.Add(inNumber)
      End If


      Dim ToNode As GoNode = Link.ToNode
      Dim ToNodeMarker As NodeMarker = CType(ToNode.UserObject, NodeMarker)
      ToNodeMarker.IsToNode = True

      'arrange descriptions for adding to path stuff
      Dim fromNode3d As New Node3D
      With fromNode3d
        .NodeName = FromNodeMarker.Name
        .NodePartId = CType(Link.FromNode, GoNode).PartID
        .PortName = stepIntoPort.Name
        .IsFunctionBlock = (FromNodeMarker.LogicCompMnemonic = LogicComponentMnemonics.FunctionBlock)
      End With

      Dim toPortMarker As BasePortMarker = CType(Link.ToPort.UserObject, BasePortMarker)
      Dim toNode3d As New Node3D
      With toNode3d
        .NodeName = ToNodeMarker.Name
        .NodePartId = CType(Link.ToNode, GoNode).PartID
        .PortName = toPortMarker.Name
        .IsFunctionBlock = (ToNodeMarker.LogicCompMnemonic = LogicComponentMnemonics.FunctionBlock)
      End With

      Dim isStopPath As Boolean = False
      If Not toPortMarker.ExitPort Then
        Dim goToNode As BaslerGoNode = CType(Link.ToNode, BaslerGoNode)
        ' MoveNext on a fresh enumerator is False only when the target node has no out-links at
        ' all.
        If Not goToNode.DestinationLinks.MoveNext Then
          'if the toNode has no out-links then its a dead end, and we won't continue beyond this.
          isStopPath = True
          MarkAsBadPath(Link)
        End If
      End If
      'Add this link to end of the path we are exploring
      If MyPathFinder.AddToPath(Link, fromNode3d, toNode3d, toPortMarker.ExitPort, isStopPath) Then
        'if returns true then this is a feedback link, else a normal link
        MarkAsFeedback(Link)
      Else
        ' A LogicInOuts node passing through an invisible connecting port keeps the source node's
        ' level instead of being bumped.
        If TypeOf ToNode Is LogicInOuts.LogicInOutsBase AndAlso _
            CType(ToNode, LogicInOuts.LogicInOutsBase).HasInvisibleConnectingPort Then
          'if the ToNode is a LogicInOuts and the exit port is internally connected through then the
          'PLL does not go up.
          ToNodeMarker.ProgrammableLogicLevel = FromNodeMarker.ProgrammableLogicLevel
        Else
          ToNodeMarker.ProgrammableLogicLevel = MyPathFinder.BumpToNodesPLL(ToNodeMarker.ProgrammableLogicLevel)
        End If
      End If

      ' Reaching an exit port ends the current calculation path.
      If toPortMarker.ExitPort Then
        MyPathFinder.CompletePath()
      End If
    End Sub

    ''' <summary>
    ''' Handles a link that AddToPath reported as feedback. It assigns a binary point index once and
    ''' stamps the path number on the link and both ports. The target port is marked as a feedback
    ''' port, which stops TraceThisLink at it, and the path is closed.
    ''' </summary>
    Private Sub MarkAsFeedback(ByVal fdbkLink As GraphLink)

      Dim LinkMarker As LinkMarker = CType(fdbkLink.UserObject, LinkMarker)
      Dim fromPort As OutputPortMarker = CType(fdbkLink.FromPort.UserObject, OutputPortMarker)
      Dim toPort As BasePortMarker = CType(fdbkLink.ToPort.UserObject, BasePortMarker)
      Dim theDoc As LogicGraphDocument = CType(fdbkLink.Document, LogicGraphDocument)
      Dim feedbackBPI As Integer

      'Give the feedback a BPI if it doesn't already have one!
      With LinkMarker
        ' A link seen again as feedback reuses the index already held by its target port instead
        ' of taking a new one.
        If .Feedback.Count > 0 Then
          feedbackBPI = toPort.BinaryPointIndex
          _myFileHandler.WriteStuff(ICompilerFileHandler.Files.CalcList, "\\\\\\\ Feedback link " & fdbkLink.PartID.ToString & " already has fdbk BPI # " & feedbackBPI.ToString)
        Else
          ' The count grows during a run. MakeList resets it, so each run on one Explorer
          ' starts from zero.
          _feedbacksNow += 1
          ' TraceAnOutLink recognises links near this value as feedback out-links.
          .TraverseCount = StopTraversingFeedback
          'Limit the number of feedbacks to the maximum allowed
          If _feedbacksNow <= _logicSetupData.MaxFeedbackAllowed Then
            ' With MaxFeedbackAllowed at 4, the fifth new feedback link gets only the warning. Its
            ' feedbackBPI stays at the Integer default of 0.
            feedbackBPI = theDoc.FeedbackBPITracker.GetBPINumber
            _myFileHandler.WriteStuff(ICompilerFileHandler.Files.CalcList, "\\\\\\\ Feedback link " & fdbkLink.PartID.ToString & " gets BPI # " & feedbackBPI.ToString)
          Else
            Beep()
            MyMessageBox.Show("Too many feedbacks!  Only " & _logicSetupData.MaxFeedbackAllowed.ToString & " allowed.", "Maximum Feedback Error")
          End If
        End If

        ' One path number is added per visit, so a link on several paths builds a list of path
        ' numbers.
        .Feedback.Add(MyPathFinder.PathNumber)
      End With
      fromPort.Feedback.Add(MyPathFinder.PathNumber)
      ' The source port keeps its indexes in a queue, one per feedback visit, in the order they
      ' were assigned.
      fromPort.FeedbackBPIs.Enqueue(feedbackBPI)

      With toPort
        .Feedback.Add(MyPathFinder.PathNumber)
        .BinaryPointIndex = feedbackBPI
        .FeedbackPort = True
      End With
      ' A feedback link always ends the current path.
      MyPathFinder.CompletePath()
    End Sub

    ''' <summary>
    ''' Follows one link: pushes it on the target node's in-link stack, records it, then either
    ''' keeps going forward or backs up. TraceAnOutLink and BackToPreviousNode both call back into
    ''' this method, so the whole depth-first walk is mutual recursion.
    ''' </summary>
    Private Sub TraceThisLink(ByVal ThisLink As GraphLink)

      RecursiveTransversingCount += 1
      Dim fromPort As BasePortMarker
      Dim toNodeMarker As New NodeMarker
      ' A missing node marker raises NullReferenceException here; the user is warned and tracing
      ' continues.
      Try
        toNodeMarker = CType(ThisLink.ToNode.UserObject, NodeMarker)
        toNodeMarker.IsToNode = True
        toNodeMarker.InLinkStack.Push(ThisLink)
      Catch ex As Exception
        If TypeOf ex Is NullReferenceException Then
          Beep()
          MyMessageBox.Show(ml_string(591, "Compiler exploration error occurred. Compilation may yet succeed."), _
              ml_string(141, "Compiler Phase 0 error."))
        End If
      End Try

      _myFileHandler.WriteStuff(ICompilerFileHandler.Files.CalcList, "------- Traversing link " & ThisLink.PartID & " to Node # " & CType(ThisLink.ToNode, GoNode).PartID)

      Dim ThisLinkMarker As LinkMarker = CType(ThisLink.UserObject, LinkMarker)
      Dim TraverseHopeNumber As Integer = ThisLinkMarker.TraverseCount
      Dim WeComeFromFeedback As Boolean = False

      fromPort = CType(ThisLink.FromPort.UserObject, BasePortMarker)
      Dim fromNodeMarker As NodeMarker = CType(ThisLink.FromNode.UserObject, NodeMarker)
      ' While backing up, counts the source node's out-links; more than one sets
      ' WeComeFromFeedback.
      If MyPathFinder.BackPedaling Then
        'the port is pretty much always an entry port, but if at a function block then it can't be entry port, go figure .. a function block :)
        Dim fromNode As BaslerGoNode = CType(ThisLink.FromNode, BaslerGoNode)
        Dim lnkCount As Integer = 0
        For Each link As IGoLink In fromNode.DestinationLinks
          lnkCount += 1
        Next
        If lnkCount > 1 Then
          WeComeFromFeedback = True
        End If
      End If
      ' The link is recorded before the target port is inspected, so feedback detection in
      ' MarkAndSaveLimb can mark the port checked next.
      MarkAndSaveLimb(ThisLink)

      Dim PortMarker As BasePortMarker = CType(ThisLink.ToPort.UserObject, BasePortMarker)
      ' Exit ports, ports already carrying feedback path numbers, and feedback ports all end
      ' forward travel on this branch.
      If PortMarker.ExitPort = True Or PortMarker.Feedback.Count > 0 Or PortMarker.FeedbackPort Then
        If PortMarker.ExitPort = True Then
          _myFileHandler.WriteStuff(ICompilerFileHandler.Files.CalcList, "Exit port end of line! Trying to Backtrack now.")
        ElseIf PortMarker.FeedbackPort Then
          _myFileHandler.WriteStuff(ICompilerFileHandler.Files.CalcList, "Feedback exit port end of line! Trying to Backtrack now.")
        Else
          'port has a feedback stamp but it is not exit port so proceed elsewhere
        End If
        BackToPreviousNode(ThisLink)
      Else
        ' Otherwise the walk continues through the target node's out-links.
        TraceAnOutLink(ThisLink)
      End If

      RecursiveTransversingCount -= 1
      _myFileHandler.WriteStuff(ICompilerFileHandler.Files.CalcList, "Ending of traversing link # " & ThisLink.PartID & " Count by -1 " & RecursiveTransversingCount)
    End Sub

    ''' <summary>
    ''' Chooses which out-links of the target node to follow next. The first untraversed link or
    ''' first feedback-stamped link is traced and ends the loop. Already traversed links are traced
    ''' only if their source port has not yet been traversed through this in-link.
    ''' </summary>
    Private Sub TraceAnOutLink(ByVal lastLink As GraphLink)
      Dim LinkStream As String = "Out Links-> "
      For Each eachLink As IGoLink In lastLink.ToNode.DestinationLinks
        LinkStream &= CType(eachLink, GraphLink).PartID.ToString & ", "
      Next
      ' Logs the source port's destination link count, while LinkStream lists the target node's
      ' out-links.
      _myFileHandler.WriteStuff(ICompilerFileHandler.Files.CalcList, "This node's link count is " & lastLink.FromPort.DestinationLinksCount)
      _myFileHandler.WriteStuff(ICompilerFileHandler.Files.CalcList, LinkStream)

      For Each link As IGoLink In lastLink.ToNode.DestinationLinks
        Dim thisLink As GraphLink = CType(link, GraphLink)

        Dim ThisToNodeMarker As NodeMarker = CType(thisLink.ToNode.UserObject, NodeMarker)
        Dim ThisLinkMarker As LinkMarker = CType(thisLink.UserObject, LinkMarker)
        ' Only one untraversed link is taken here; the others are reached later through
        ' BackToPreviousNode.
        If ThisLinkMarker.TraverseCount < MyPathFinder.TraverseNumber Then

          _myFileHandler.WriteStuff(ICompilerFileHandler.Files.CalcList, "Found link " & thisLink.PartID & " that we haven't traversed.")
          TraceThisLink(thisLink)
          Exit For
        ElseIf ThisLinkMarker.TraverseCount + 1000 > StopTraversingFeedback Then
          _myFileHandler.WriteStuff(ICompilerFileHandler.Files.CalcList, "Found feedback outlink.")
          If ThisLinkMarker.Feedback.Count > 0 Then
            Dim feedbackOutNode As NodeMarker = CType(thisLink.FromNode.UserObject, NodeMarker)
            feedbackOutNode.IsToNode = False

            ' The path's maximum level is raised to one more than the feedback source node's
            ' level.
            MyPathFinder.BumpPathMaxPLL(feedbackOutNode.ProgrammableLogicLevel + 1)
          End If
          MyPathFinder.WriteALine(False)
          _myFileHandler.WriteStuff(ICompilerFileHandler.Files.CalcList, "Found fdbk link " & thisLink.PartID & " that we haven't traversed.")
          TraceThisLink(thisLink)
          Exit For
        Else
          'If this outlink is pointing at a port that is already connected by
          'an inlink identical to the one that we are here for, then we won't waste 
          'any more time going down that path through this inLink
          Dim toPort As OutputPortMarker = CType(thisLink.FromPort.UserObject, OutputPortMarker)
          ' No Exit For here, so several already traversed links can each be traced again once per
          ' new in-link.
          If toPort.TraversedThisLinkNumberYet(lastLink.PartID) = False Then
            _myFileHandler.WriteStuff(ICompilerFileHandler.Files.CalcList, "Found link " & thisLink.PartID & " that we haven't traversed through this In-Link " & lastLink.PartID)
            TraceThisLink(thisLink)
          Else
            _myFileHandler.WriteStuff(ICompilerFileHandler.Files.CalcList, "Found redundant link " & thisLink.PartID & " that we won't traverse " & lastLink.PartID)
          End If
        End If
      Next

      _myFileHandler.WriteStuff(ICompilerFileHandler.Files.CalcList, "Trace an out link " & lastLink.PartID.ToString & " completed.")
    End Sub

#End Region

    ''' <summary>
    ''' Records a dead-end link whose target has no out-links: notes its layer as a bad path layer
    ''' and adds it to the path marked as both stopped and exit.
    ''' </summary>
    Private Sub MarkAsBadPath(ByVal endLink As GraphLink)
      Dim fromNode As NodeMarker = CType(endLink.FromNode.UserObject, NodeMarker)
      Dim fromPort As BasePortMarker = CType(endLink.FromPort.UserObject, BasePortMarker)
      Dim toNode As NodeMarker = CType(endLink.ToNode.UserObject, NodeMarker)
      Dim toPort As BasePortMarker = CType(endLink.ToPort.UserObject, BasePortMarker)
      Dim badLayerIdentifier As String = CType(endLink.Layer.Identifier, String)
      MyPathFinder.BadPathLayers = badLayerIdentifier
      Dim fromNode3d As New Node3D
      With fromNode3d
        .NodeName = fromNode.Name
        .NodePartId = CType(endLink.FromNode, GoNode).PartID
        .PortName = fromPort.Name
        .IsFunctionBlock = (fromNode.LogicCompMnemonic = LogicComponentMnemonics.FunctionBlock)
      End With

      Dim toNode3d As New Node3D
      With toNode3d
        .NodeName = toNode.Name
        .NodePartId = CType(endLink.ToNode, GoNode).PartID
        .PortName = toPort.Name
        .IsFunctionBlock = (toNode.LogicCompMnemonic = LogicComponentMnemonics.FunctionBlock)
      End With

      Dim stopPlease As Boolean = True
      Dim BeStopped As Boolean = True
      ' Both flags are True, so the PathFinder treats this step as the end of a stopped path.
      MyPathFinder.AddToPath(endLink, fromNode3d, toNode3d, BeStopped, stopPlease)
      _myFileHandler.WriteStuff(ICompilerFileHandler.Files.CalcList, "Found a -@@@ BAD PATH @@@ ending on link " & endLink.PartID)
    End Sub
#End Region
#End Region

    ''' <summary>
    ''' Runs one full exploration of the document. It resets the counters, prepares markers, and
    ''' starts a branch at every entry-port link not yet closed. The walk runs between the
    ''' PathFinder's StartExploring and StopExploring calls.
    ''' </summary>
    Public Sub MakeList(ByVal GraphDoc As LogicGraphDocument, ByVal Quietly As Boolean)
      ' Resetting these here lets one Explorer run MakeList more than once.
      RecursiveTransversingCount = 0
      RecursiveBackingUpCount = 0
      _feedbacksNow = 0
      ' Markers must be replaced before StartExploring so the PathFinder sees only this run's
      ' marks.
      PrepAllNodesAndLinksInDoc(GraphDoc)
      MyPathFinder.StartExploring()

      For Each obj As GoObject In GraphDoc
        If TypeOf obj Is IGoLink Then
          Dim Link As GraphLink = CType(obj, GraphLink)
          _myFileHandler.WriteStuff(ICompilerFileHandler.Files.CalcList, "Working link " & Link.PartID.ToString)
          Dim LinkMarker As LinkMarker = CType(Link.UserObject, LinkMarker)
          Dim stepIntoPort As BasePortMarker = CType(Link.FromPort.UserObject, BasePortMarker)

          ' Entry links already closed with StopTraversing, usually by an earlier branch, are
          ' skipped.
          If stepIntoPort.EntryPort = True And LinkMarker.TraverseCount <> StopTraversing Then
            'we've found an entry port link
            MyPathFinder.BeginNewBranch()
            'in this case we are the FromNode and we want to see if its an entry layer
            'so it must be an Entry point or an invisible port at a LogicInOut
            Dim callItAnEntryLayer As Boolean = False
            Dim fromNodeMarker As NodeMarker = CType(Link.FromNode.Userobject, NodeMarker)
            ' Entry branches pass False and the source port's PartID, not the node's PartID used
            ' when backing up.
            MyPathFinder.NewCalcPath(callItAnEntryLayer, CType(Link.FromPort, GoPort).PartID)
            _myFileHandler.WriteStuff(ICompilerFileHandler.Files.CalcList, "Working link " & Link.PartID.ToString & " with an Entry Point.")
            Dim layerName As String = CType(CType(Link.ToNode, GoNode).GoObject.Layer.Identifier, String)
            Dim layerGraphDoc As LogicGraphDocument = CType(CType(Link.ToNode, GoNode).GoObject.Layer.Document, LogicGraphDocument)
            ' The target node's layer number, looked up by layer identifier, serves as both box
            ' and layer number for this branch.
            Dim Boxer As Integer = layerGraphDoc.LogicLayerMarkers(layerName).LayerNumber
            MyPathFinder.BoxNumber = Boxer
            MyPathFinder.LayerNumber = Boxer
            _myFileHandler.WriteStuff(ICompilerFileHandler.Files.CalcList, "Found link " & Link.PartID & " that we haven't traversed.")
            TraceThisLink(Link)
          End If
        End If
      Next
      ' Quietly is passed on unchanged to the PathFinder when the walk ends.
      MyPathFinder.StopExploring(Quietly)

    End Sub

    Private Sub PropogateInternalBPIsBackward()

    End Sub

  End Class

End Namespace
