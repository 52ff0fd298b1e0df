Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.LogicLibrary.BaslerMarkers
Imports Basler.IXSATRO.LogicLibrary.BaslerGoObjects
Imports Northwoods.Go

Namespace LogicCompiler

	''' <summary>
	''' Simulates a railroad pointsman, except returns to reset points after traversing trains.
	''' </summary>
  Public Class PointMan
    Inherits CompilerBaseClass

    Public MaxPLLAllowable As Integer = 8
    ''' <summary>
    ''' Only ever raised in this class, so a second call on the same instance still counts depths
    ''' from earlier walks.
    ''' </summary>
    Public MaxPLLPresently As Integer = 0
    Private ThisLink As GraphLink = New GraphLink()
    Private FromNodeMarker As NodeMarker = New NodeMarker()
    Private ToNodeMarker As NodeMarker = New NodeMarker()
    Private FromPortMarker As OutputPortMarker = New OutputPortMarker()
    Private ToPortMarker As InputPortMarker = New InputPortMarker()
    Private LinksMarker As LinkMarker = New LinkMarker()
    ''' <summary>
    ''' Links whose TraverseCount is below this value count as not yet traversed.
    ''' </summary>
    Private TraverseNumber As Integer = 0
    Private JustDrawnLinkPartID As Integer = -1
    Private BackPedaling As Boolean = False

    ''' <summary>
    ''' Calculates all maxProgramableLogicLevel values associated with a new link.
    ''' </summary>
    ''' <param name="StartingLink">Newly created link to begin calculations with.</param>
    ''' <returns>True when the deepest programmable logic level found is within the allowable maximum.</returns>
    ''' <remarks>
    ''' <para>Setting the topological rank for a traversed node updates the overall depth of the graph if its rank happens to be greater than the previously encountered ranks. The first node in a train always has rank 0.</para>
    ''' </remarks>
    Public Function ResetPLLsOutwardFromLink(ByVal StartingLink As GraphLink) As Boolean

      ' Remembered so the walk recognises this link when it comes back to it, and skips it.
      JustDrawnLinkPartID = StartingLink.PartID
      TraverseNumber += 1
      ThisLink = StartingLink
      TraceThisLink()
      ' Inclusive: with the default limit of 8, depth 8 passes and 9 fails.
      Return MaxPLLPresently <= MaxPLLAllowable

    End Function

    ''' <summary>
    ''' Set up things now that are common to both portMarkers and the link.
    ''' </summary>
    ''' <param name="NewLink">A new instance of the link to process.</param>
    ''' <returns>True when this newlink is the firstlink entering logic.</returns>
    ''' <remarks>Markers combine GoObjects with respective public variables to
    ''' make coding algorithms easier.</remarks>
    Private Function MakeThisLinkTheOne(ByVal NewLink As GraphLink) As Boolean
      Dim IsJustDrawnPLFirstLink As Boolean

      ThisLink = NewLink
      IsJustDrawnPLFirstLink = MarkLinksEndPoints()
      Return IsJustDrawnPLFirstLink

    End Function

    ''' <summary>
    ''' Treats ToNodeMarker like it is next in pathdistance from start.
    ''' </summary>
    ''' <returns>True when this newlink is the firstlink entering logic.</returns>
    Private Function MarkLinksEndPoints() As Boolean
      Dim FirstJustDrawnLink As Boolean

      FromNodeMarker = CType(CType(ThisLink.FromNode, IGoGraphPart).UserObject, NodeMarker)
      FromPortMarker = CType(CType(ThisLink.FromPort, IGoGraphPart).UserObject, OutputPortMarker)
      ' A train entering through an entry port starts at level 0.
      If FromPortMarker.EntryPort = True Then FromNodeMarker.ProgrammableLogicLevel = 0
      ' Now do the to node of current link
      ToNodeMarker = CType(CType(ThisLink.ToNode, IGoGraphPart).UserObject, NodeMarker)
      ToPortMarker = CType(CType(ThisLink.ToPort, IGoGraphPart).UserObject, InputPortMarker)
      ' Only standard links add depth, e.g. from level 2 the to node gets level 3.
      If ThisLink.LinkType = GraphLink.GraphLinkType.Standard Then
        ToNodeMarker.ProgrammableLogicLevel = FromNodeMarker.ProgrammableLogicLevel + 1
        MaxPLLPresently = Math.Max(MaxPLLPresently, ToNodeMarker.ProgrammableLogicLevel)
      End If
      If ToPortMarker.ExitPort = True Then
        FromNodeMarker.ProgrammableLogicLevel = MaxPLLPresently
      End If

      LinksMarker = CType(ThisLink.UserObject, LinkMarker)
      FirstJustDrawnLink = (ThisLink.PartID = JustDrawnLinkPartID)
      Return FirstJustDrawnLink

    End Function

    Private Sub TraceThisLink()
      Dim MultiOutLinks As Boolean
      Dim OriginalLinknumber As Integer
      Dim DestinationPort As BasePortMarker

      ' Raised on entry and lowered on exit, so it tracks the current recursion depth.
      RecursiveTransversingCount += 1

      ' ensure markers exist
      MarkLinksEndPoints()

      ' We mark at the LinksMarker so ports (such as output ports) can skip back here...and not continue back on its line.
      OriginalLinknumber = LinksMarker.TraverseCount
      If BackPedaling Then
        Dim OutLink As IGoLink
        Dim FromGoNode As BaslerGoNode = CType(ThisLink.FromNode, BaslerGoNode)
        Dim OutLinkCount As Integer = 0
        For Each OutLink In FromGoNode.DestinationLinks
          OutLinkCount += 1
        Next
        MultiOutLinks = OutLinkCount > 1
      Else
        MultiOutLinks = False
      End If

      ' Add the just traversed link, but maybe not this node, cuz maybe its visit to the same visited node.
      MarkAndSaveLimb()

      ' Now check if the path ends at an exit port or has reached a feedback port.
      DestinationPort = CType(CType(ThisLink.ToPort, IGoGraphPart).UserObject, BasePortMarker)
      If DestinationPort.ExitPort = True Or DestinationPort.Feedback.Count > 0 Or DestinationPort.FeedbackPort Then
        ' return to original node to finish input feedback arm...then exit back to original call so it can move on.
        BackToPreviousNode()
      Else
        TraceAnOutLink()
      End If

      RecursiveTransversingCount -= 1

    End Sub

    Private Sub TraceAnOutLink()
      ' Now traverse all of current node's output links
      Dim FromIGoLink As IGoLink
      Dim FromLink As GraphLink
      Dim FromLinkMarker As LinkMarker
      Dim FromToNodeMarker As NodeMarker
      Dim FromPortMarker As OutputPortMarker
      Dim output As String

      output = "Out Links-> "
      For Each FromIGoLink In ThisLink.ToNode.DestinationLinks
        output &= CType(FromIGoLink, GraphLink).PartID.ToString & ", "
      Next

      ' The collection is read once, so reassigning ThisLink inside the loop does not change which
      ' links are iterated.
      For Each FromIGoLink In ThisLink.ToNode.DestinationLinks
        FromLink = CType(FromIGoLink, GraphLink)
        FromToNodeMarker = CType(CType(FromLink.ToNode, IGoGraphPart).UserObject, NodeMarker)
        FromLinkMarker = CType(FromLink.UserObject, LinkMarker)

        If FromLinkMarker.TraverseCount < TraverseNumber Then
          ' This link needs to be traversed for the 1st time, and then it slides back to categorize that link as a TrainLimb
          ' before calling the from port of this traced link, which then sets traversing flags on its in links.
          If MakeThisLinkTheOne(FromLink) Then Continue For
          TraceThisLink()
          ' Only the first untraversed out link is followed here; the others are picked up by
          ' FindAndTraceNonTraversedOutLinks while backing up.
          Exit Sub
        ElseIf FromLinkMarker.TraverseCount = StopTraversingFeedback Then
          If FromLinkMarker.Feedback.Count > 0 Then
            ' When this link is a feedback from a port, then first have permission to come back to its
            ' FromPort to course in on the other feedback links above.
            ' permit re-entry of related node.
            FromToNodeMarker = CType(CType(FromLink.FromNode, IGoGraphPart).UserObject, NodeMarker)
            ' Each re-entry through a feedback link raises that node's level by one and may raise
            ' the overall maximum.
            FromToNodeMarker.IsToNode = False
            FromToNodeMarker.ProgrammableLogicLevel = FromToNodeMarker.ProgrammableLogicLevel + 1
            MaxPLLPresently = Math.Max(FromToNodeMarker.ProgrammableLogicLevel, MaxPLLPresently)
          End If

          ' When this link goes right back to this just traversed node, but maybe not due to feedback, don't return, next line calls BackToPreviousNode()
          If MakeThisLinkTheOne(FromLink) Then Continue For
          BackToPreviousNode()
          Exit Sub
        Else
          ' Will be doing this because of an uncleared feedback
          FromPortMarker = CType(CType(FromLink.FromPort, IGoGraphPart).UserObject, OutputPortMarker)
          ' AndAlso ensures MakeThisLinkTheOne, which moves ThisLink, runs only for a link this
          ' port has not yet traversed.
          If FromPortMarker.TraversedThisLinkNumberYet(ThisLink.PartID) = False AndAlso Not (MakeThisLinkTheOne(FromLink)) Then
            ' Keep going along train edges.
            TraceThisLink()
            Exit Sub
          End If
        End If
      Next ' loop through out links

    End Sub

    Private Sub BackToPreviousNode()
      Dim Link As GraphLink

      ' Never reset in this class, so every later TraceThisLink counts the from node's out links.
      BackPedaling = True
      ' ensure markers exist
      MarkLinksEndPoints()

      RecursiveBackingUpCount += 1

      ' return to the FromNode by the Link just stored, but now see if links need to be traversed yet
      If FindAndTraceNonTraversedOutLinks() AndAlso FromPortMarker.EntryPort = False Then
        ' Links leading out have all been traversed, so now find another way back
        ' to a fromnode that has another arm to traverse.
        ' Now pop the stack until a valid place to start traversing.
        If FromNodeMarker.InLinkStack.Count < 1 Then
          RecursiveBackingUpCount -= 1
          Exit Sub
        End If
        Link = PopTillNonFeedbackInLinkFound()
        If Not (Link Is Nothing) Then
          FromPortMarker = CType(CType(Link.FromPort, IGoGraphPart).UserObject, OutputPortMarker)

          If FromPortMarker.EntryPort = False AndAlso Not (MakeThisLinkTheOne(Link)) Then
            BackToPreviousNode()
          End If ' not entryport false
        End If ' link not nothing
      End If ' FindAndTraceNonTraversedOutLinks() and not entryport

      RecursiveBackingUpCount -= 1

    End Sub

    Private Sub MarkAndSaveLimb()
      Dim PoppingOnLinknumber As Integer

      ' A StopTraversing mark is never overwritten, and links leaving an entry port always get it.
      If LinksMarker.TraverseCount <> StopTraversing Then LinksMarker.TraverseCount = TraverseNumber
      If FromPortMarker.EntryPort = True Then
        LinksMarker.TraverseCount = StopTraversing ' Stop traversing here.
      Else
        Try
          ' Peeking an empty stack throws; the catch logs the failure and the walk continues.
          PoppingOnLinknumber = CType(FromNodeMarker.InLinkStack.Peek, GraphLink).PartID
        Catch ex As Exception
          Console.Error.WriteLine("Failed to peek a LinkNumber from Node in MarkAndSaveLimb in Explorer (aka CalcList[phase 1 of analyze].")
          PoppingOnLinknumber = 2
        End Try
      End If

    End Sub

    Private Function PopTillNonFeedbackInLinkFound() As GraphLink
      Dim PoppedLink As GraphLink = Nothing
      Dim PoppedLinkMarker As LinkMarker

      ' Do reverse popping until a link that is not a feedback link has been found
      For TimesPopped As Integer = 0 To FromNodeMarker.InLinkStack.Count - 1
        PoppedLink = CType(FromNodeMarker.InLinkStack.Pop, GraphLink)
        PoppedLinkMarker = CType(PoppedLink.UserObject, LinkMarker)
        If PoppedLinkMarker.Feedback.Count < 1 Then
          ' This lowers the current link's count, not the popped one's, so the current link again
          ' reads as not yet traversed.
          LinksMarker.TraverseCount -= 1
          Exit For
        End If
        PoppedLink = Nothing
      Next

      Return PoppedLink

    End Function

    Private Function FindAndTraceNonTraversedOutLinks() As Boolean
      Dim FromLink As GraphLink
      Dim FromLinkMarker As LinkMarker
      Dim ToNodeMarker As NodeMarker
      Dim AllLinksTraversedAlready As Boolean

      AllLinksTraversedAlready = True

      ' Function blocks are not traced any further.
      If (FromNodeMarker.LogicCompMnemonic = LogicComponentMnemonics.FunctionBlock) Then
        Return AllLinksTraversedAlready
      End If

      For Each FromIGoLink As IGoLink In ThisLink.FromNode.DestinationLinks
        FromLink = CType(FromIGoLink, GraphLink)
        FromLinkMarker = CType(FromLink.UserObject, LinkMarker)
        ToNodeMarker = CType(CType(FromLink.ToNode, IGoGraphPart).UserObject, NodeMarker)

        If FromLinkMarker.TraverseCount < TraverseNumber Then
          ' This fromlink needs to be traversed for the 1st time.
          AllLinksTraversedAlready = False

          Dim DoubleBack As Boolean = True
          If FromPortMarker.EntryPort Then DoubleBack = False
          If MakeThisLinkTheOne(FromLink) Then Continue For
          TraceThisLink()
          ' Returns False after following one untraversed link; the rest wait for the next
          ' back-up.
          Exit For

        End If ' linkmarker.traversenumber is less than traversenumber
      Next ' links out

      Return AllLinksTraversedAlready

    End Function

  End Class ' pointman

End Namespace
