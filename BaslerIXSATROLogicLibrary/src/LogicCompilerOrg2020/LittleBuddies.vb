Imports System.Drawing
Imports System.Windows.Forms
Imports Northwoods.Go
Imports Basler.IXSATRO.LogicLibrary.BaslerGoObjects
Imports Markers = Basler.IXSATRO.LogicLibrary.BaslerMarkers

Namespace LogicCompilerOrg2020

    ''' <summary>
    ''' Walks links outward from a just-drawn link, depth first, giving each node a programmable
    ''' logic level. All walk state lives in fields, not parameters, so one instance cannot run two
    ''' walks at the same time.
    ''' </summary>
    Public Class PointMan
        Inherits CompilerBaseClass
        Public MaxPLLAllowable As Integer = 8 'Used to avoid too-wide Hardware boxes
        ''' <summary>
        ''' In this class it is only raised, through Math.Max.
        ''' </summary>
        Public MaxPLLPresently As Integer = 0
        ''' <summary>
        ''' Shared by every level of the recursion. After a nested TraceThisLink or
        ''' BackToPreviousNode returns, ThisLink and the marker fields below describe the last link
        ''' visited, not the caller's link. This is why BackToPreviousNode calls MarkLinksEndPoints
        ''' before it reads them.
        ''' </summary>
        Private ThisLink As New GraphLink
        Private FromNodeMarker As New Markers.NodeMarker
        Private ToNodeMarker As New Markers.NodeMarker
        Private FromPortMarker As New Markers.OutputPortMarker
        Private ToPortMarker As New Markers.InputPortMarker
        Private LinksMarker As New Markers.LinkMarker
        Private TraverseNumber As Integer = 0
        ''' <summary>
        ''' Set by ResetPLLsOutwardFromLink. MarkLinksEndPoints returns True only for this link, and
        ''' every caller treats True as a stop. So a walk that comes round to the just-drawn link
        ''' again does not trace past it.
        ''' </summary>
        Private JustDrawnLinkPartID As Integer = -1 'Denotes link needing marking
        Private BackPedaling As Boolean = False
        '-----------------------------------------
        Public Function ResetPLLsOutwardFromLink(ByVal StartingLink As GraphLink) As Boolean
            '-------------------------------------------------------------------------------------------------
            '   1 This is called from the two link drawing routines and after dragging a node.
            '       It makes sure that all new/drawn/dragged links get marked 1st.
            '-------------------------------------------------------------------------------------------------
            JustDrawnLinkPartID = StartingLink.PartID
            TraverseNumber += 1
            ' TraceThisLink works on the ThisLink field rather than a parameter, so the field must
            ' be set first.
            ThisLink = StartingLink  '2 We then call TraceThisLink to do the marking.
            TraceThisLink()
            ' True while no level set so far exceeds MaxPLLAllowable. For example, a deepest level
            ' of 9 against the limit of 8 returns False.
            Return (MaxPLLPresently <= MaxPLLAllowable)
        End Function
        Private Function MakeThisLinkTheOne(ByVal NewLink As GraphLink) As Boolean
            '-------------------------------------------------------------------------------------------------
            '           This is the routine used to pass
            '           ONE of the two variables that PinPoint laser needs to hone in on a link,
            '           The other is usually a Traverse count or 'stop' traverse count.
            '-------------------------------------------------------------------------------------------------
            ThisLink = NewLink
            Return MarkLinksEndPoints()
        End Function
        Private Function MarkLinksEndPoints() As Boolean
            ' Each node, port and link must carry a marker of the matching type as its UserObject.
            ' A wrong type makes CType throw, and a missing marker fails at its first member
            ' access.
            FromNodeMarker = CType(ThisLink.FromNode.UserObject(), Markers.NodeMarker)
            FromPortMarker = CType(ThisLink.FromPort.UserObject, Markers.OutputPortMarker)
            ' Runs before the level step below, so a link leaving an entry port gives its
            ' destination level 1 (0 + 1).
            If FromPortMarker.EntryPort Then FromNodeMarker.ProgrammableLogicLevel = 0
            ToNodeMarker = CType(ThisLink.ToNode.UserObject(), Markers.NodeMarker)
            ToPortMarker = CType(ThisLink.ToPort.UserObject, Markers.InputPortMarker)
            If ThisLink.LinkType = GraphLink.GraphLinkType.Standard Then
                ' Only Standard links add a level. For example, a from node at level 2 puts its to
                ' node at 3 and lifts MaxPLLPresently to at least 3. Other link types leave both
                ' levels as they are.
                ToNodeMarker.ProgrammableLogicLevel = FromNodeMarker.ProgrammableLogicLevel + 1
                MaxPLLPresently = Math.Max(MaxPLLPresently, ToNodeMarker.ProgrammableLogicLevel)
            End If
            ' Runs after the maximum is updated. A node feeding an exit port is therefore pushed
            ' to the deepest level reached so far, including this link's destination.
            If ToPortMarker.ExitPort Then FromNodeMarker.ProgrammableLogicLevel = MaxPLLPresently
            LinksMarker = CType(ThisLink.UserObject, Markers.LinkMarker)
            'True only for the link that was just drawn
            Return (ThisLink.PartID = JustDrawnLinkPartID)
        End Function
        Private Sub TraceThisLink()
            '-------------------------------------------------------------------------------------------------
            '   3. This routine is the main logic/traverse routine for marking programmable logic
            '   levels. If we are marking, we simply mark the destination port/node and the traverse
            '   count of THIS link.
            '--------------------------------------------------------------------------------------------------
            RecursiveTransversingCount += 1
            Dim ResetLink As Boolean
            ' Must run before MarkAndSaveLimb, which reads LinksMarker and FromPortMarker for this
            ' link.
            MarkLinksEndPoints()
            Dim CurrentTraverseCount As Integer = LinksMarker.TraverseCount
            '   If we are backing up, we need to check on the previous from node.
            If BackPedaling Then
                Dim NumDestinationLinks As Integer = 0
                For Each DestinationLink As IGoLink In CType(ThisLink.FromNode, BaslerGoNode).DestinationLinks
                    NumDestinationLinks += 1
                Next
                ResetLink = (NumDestinationLinks > 1)
            Else
                ResetLink = False
            End If
            MarkAndSaveLimb()
            '   Now we need to determine if we should stop (exit/feedback/feedbackport node).
            Dim TestBasePort As Markers.BasePortMarker = CType(ThisLink.ToPort.UserObject, Markers.BasePortMarker)
            ' Or evaluates all three operands, so Feedback must be non-Nothing even on an exit
            ' port. Exit ports, feedback ports and ports with feedback entries end forward travel
            ' and start the backing up.
            If TestBasePort.ExitPort Or TestBasePort.Feedback.Count > 0 Or TestBasePort.FeedbackPort _
                Then BackToPreviousNode() Else TraceAnOutLink()
            RecursiveTransversingCount -= 1
        End Sub
        Private Sub TraceAnOutLink()
            '-------------------------------------------------------------------------------------------------
            '   4. This routine looks between out links. Only if one is not-marked, or marked and needs a
            '   stop (basically, either not marked or in feedback) does the point man move on to it.
            '-------------------------------------------------------------------------------------
            Dim ThisOutGoLink As IGoLink
            Dim temp As String
            Dim NextLink As GraphLink
            Dim nextNodeMarker As Markers.NodeMarker
            Dim LinkMarker As Markers.LinkMarker

            temp = "Out Links-> "
            For Each ThisOutGoLink In ThisLink.ToNode.DestinationLinks
                temp += DirectCast(ThisOutGoLink, GraphLink).PartID.ToString + ", "
            Next ThisOutGoLink

            For Each ThisOutGoLink In ThisLink.ToNode.DestinationLinks
                NextLink = CType(ThisOutGoLink, GraphLink)
                nextNodeMarker = CType(NextLink.ToNode.UserObject(), Markers.NodeMarker)

                LinkMarker = CType(NextLink.UserObject, Markers.LinkMarker)
                If (LinkMarker.TraverseCount < TraverseNumber) Then
                    '   Case 1: <New>
                    If Not MakeThisLinkTheOne(NextLink) Then
                        ' Only the first untraversed out link is followed from here. Exit Sub
                        ' leaves the rest for FindAndTraceNonTraversedOutLinks when the walk backs
                        ' up to this node. If NextLink is the just-drawn link, the loop moves on
                        ' to the next out link instead, but that link's end levels have still been
                        ' set.
                        TraceThisLink()
                        Exit Sub
                    End If
                ElseIf LinkMarker.TraverseCount = StopTraversingFeedback Then
                    '   Case 2a: <NewFeedback>
                    '   Handles monitoring and marking as feedback 
                    If LinkMarker.Feedback.Count > 0 Then
                        ' The node whose out link closes a feedback loop is lifted one level and
                        ' is no longer counted as a to node. For example, level 3 becomes 4, and
                        ' MaxPLLPresently becomes at least 4.
                        With CType(NextLink.FromNode.UserObject, Markers.NodeMarker)
                            .IsToNode = False
                            .ProgrammableLogicLevel += 1
                            MaxPLLPresently = Math.Max(.ProgrammableLogicLevel, MaxPLLPresently)
                        End With
                    End If
                    ' After a feedback link the walk backs up instead of going on through it,
                    ' unless it is the just-drawn link.
                    If Not MakeThisLinkTheOne(NextLink) Then BackToPreviousNode() : Exit Sub
                Else
                    '   Case 2b: have I been here? (if already traversed, do nothing)
                    Dim OLPtestBasePort As Markers.OutputPortMarker = CType(NextLink.FromPort.UserObject, Markers.OutputPortMarker)
                    ' The check is keyed by the PartID of the link that led here, not by
                    ' NextLink's PartID.
                    If Not OLPtestBasePort.TraversedThisLinkNumberYet(ThisLink.PartID) Then
                        If Not MakeThisLinkTheOne(NextLink) Then TraceThisLink() : Exit Sub
                    End If
                End If

            Next ThisOutGoLink
        End Sub
        Private Sub BackToPreviousNode()
            '-------------------------------------------------------------------------------------------------
            ' 5. So here we are... we can't move forward anymore. Now we need to decide:
            '   a) Are we just starting? (entry point) If not,
            '   b) Are there any out links non-traversed? If not, then
            '       - Is the InLinkStack empty?? if so, return
            '       - Pop the last(most recent) links off the InLinkStack until a non-feedback one is found.
            '----------------------------------------------------------------------------------------------------
            BackPedaling = True
            ' Refreshes the marker fields for ThisLink, which a nested call may have changed.
            MarkLinksEndPoints()
            RecursiveBackingUpCount += 1
            '   If OutLinks all traversed... and NOT an input node. Pop the InLinkStack and trace
            '   back from that link.
            If FindAndTraceNonTraversedOutLinks() AndAlso Not FromPortMarker.EntryPort Then
                ' An empty InLinkStack leaves no way back from here. This check also guarantees
                ' that the pop loop runs at least once.
                If FromNodeMarker.InLinkStack.Count < 1 Then RecursiveBackingUpCount -= 1 : Exit Sub
                Dim BuddyLink As GraphLink = PopTillNonFeedbackInLinkFound()
                If BuddyLink IsNot Nothing Then
                    FromPortMarker = CType(BuddyLink.FromPort.UserObject, Markers.OutputPortMarker)
                    ' AndAlso skips MakeThisLinkTheOne for entry-port links, so ThisLink is not
                    ' moved onto them. Backing up recurses until it reaches an entry port, the
                    ' just-drawn link or an empty stack.
                    If Not FromPortMarker.EntryPort AndAlso Not MakeThisLinkTheOne(BuddyLink) _
                        Then BackToPreviousNode()
                End If
            End If
            RecursiveBackingUpCount -= 1
        End Sub
        Private Sub MarkAndSaveLimb()
            '   1. First we mark this link. Do not erase the stop traverse number!!!!!!!!!
            If LinksMarker.TraverseCount <> StopTraversing Then LinksMarker.TraverseCount = TraverseNumber
            '   If at 'EntryPort' do NOT save.
            If FromPortMarker.EntryPort Then
                ' Overwrites the stamp just written. The stamp above skips links already at
                ' StopTraversing, so entry-port links keep this value on later passes.
                LinksMarker.TraverseCount = StopTraversing
            Else
                Dim CurrentLink As Integer
                ' An empty InLinkStack makes Peek throw. The exception is only written to standard
                ' error, and the walk carries on.
                Try
                    CurrentLink = CType(FromNodeMarker.InLinkStack.Peek(), GraphLink).PartID
                Catch e As Exception

                    Console.Error.WriteLine("Failed to peek a LinkNumber from Node in MarkAndSaveLimb in Explorer (aka CalcList[phase 1 of analyze].")

                    CurrentLink = 2
                End Try

            End If

        End Sub
        Private Function PopTillNonFeedbackInLinkFound() As GraphLink
            '--------------------------------------------------------------------------------------
            '   Here we scroll back up the InLinkStack, we pop inlinks 1-by-1 until a
            '   non-feedback inlink is found. Returns the 'PointMan' link.
            '--------------------------------------------------------------------------------------
            Dim il As Markers.LinkMarker
            Dim PointLink As GraphLink = Nothing

            ' The loop bound is fixed on entry while Pop shrinks the stack, so the loop pops at
            ' most the original count and never pops an empty stack. If every popped link carries
            ' feedback, Nothing is returned and the stack is left empty.
            For i As Integer = 0 To FromNodeMarker.InLinkStack.Count - 1
                PointLink = CType(FromNodeMarker.InLinkStack.Pop(), GraphLink)
                il = CType(PointLink.UserObject, Markers.LinkMarker)
                ' This lowers the count on the current link (LinksMarker), not on the popped link
                ' il.
                If il.Feedback.Count < 1 Then LinksMarker.TraverseCount -= 1 : Exit For
                PointLink = Nothing
            Next i
            Return (PointLink)
        End Function
        '=========================== Utility Routines ======================================
        Private Function FindAndTraceNonTraversedOutLinks() As Boolean
            Dim MakeTrueIfAll_IsTrue As Boolean = True

            ' No out links are scanned for FunctionBlock nodes, so the result is True for them and
            ' backing up carries on past them.
            If FromNodeMarker.LogicCompMnemonic <> Markers.LogicComponentMnemonics.FunctionBlock Then
                For Each ThisGoLink As IGoLink In ThisLink.FromNode.DestinationLinks
                    Dim pp As GraphLink = CType(ThisGoLink, GraphLink)
                    Dim LinkTraverse As Markers.LinkMarker = CType(pp.UserObject, Markers.LinkMarker)
                    Dim NextNodeMarker As Markers.NodeMarker = CType(pp.ToNode.UserObject(), Markers.NodeMarker)
                    ' Any untraversed out link makes the result False, even the just-drawn one,
                    ' which is not traced.
                    If LinkTraverse.TraverseCount < TraverseNumber Then
                        MakeTrueIfAll_IsTrue = False
                        Dim x As Boolean = True
                        If FromPortMarker.EntryPort Then x = False
                        ' Only the first untraversed link other than the just-drawn one is traced.
                        ' The rest wait for a later back-up to this node.
                        If MakeThisLinkTheOne(pp) = False Then TraceThisLink() : Exit For
                    End If
                Next ThisGoLink
            End If
            Return MakeTrueIfAll_IsTrue
        End Function
    End Class


#Region "Stores for Programmable Log Info and process 'happiness'."
    '-------------------------------------------------------------------------------------------------
    '   This store is added to as the Point-Man goes around finding feedbacks,
    '   adding flanking components(where applicable), link numbers and input/output bpi's.
    '   The creation of the 'ProgrammableLogicLevelStore' follows this proccess, adding
    '   each time more and more PL info.
    '-------------------------------------------------------------------------------------------------
    Public Class ProgrammableLogicSubLevelStore
        Inherits CollectionBase

        Private _areWeHappy As Boolean = False  'Happy for logic = all subLevels are happy.

        Public Sub New()
            MyBase.New()
        End Sub
        Public Sub Add(ByVal aPLsubLevel As ProgLogSubLevel)
            List.Add(aPLsubLevel)
        End Sub
        Public Sub Remove(ByVal index As Integer)
            '-------------------------------------------------------------------------------------------------
            '   .RemoveAt(index) is built into the "CollectionBase" from the System namespace.
            '-------------------------------------------------------------------------------------------------
            If index > (Count - 1) Or index < 0 Then
                ' An out-of-range index shows a message instead of throwing, and the store is left
                ' unchanged.
                MessageBox.Show(MLString.ml_string(364, "Bad index for PL subLevel removal."))
            Else
                List.RemoveAt(index)
            End If
        End Sub
        Public Sub Reset()
            List.Clear()    'Erase(this whole object/store)
        End Sub
        Default Public Property Item(ByVal index As Integer) As _
            ProgrammableLogicSubLevelStore.ProgLogSubLevel
            Get
                Return CType(List(index), ProgLogSubLevel)
            End Get
            Set(ByVal Value As ProgLogSubLevel)
                List(index) = Value
            End Set
        End Property
        ''' <summary>
        ''' Stops at the first unhappy sublevel and puts its reason in Explanation. On success
        ''' Explanation is left as passed in. An empty store returns True.
        ''' </summary>
        Public Function CheckHappiness(ByRef Explanation As String) As Boolean
            _areWeHappy = True
            For i As Integer = 0 To List.Count - 1
                Dim aSubLevel As ProgLogSubLevel = CType(List(i), ProgLogSubLevel)
                If Not aSubLevel.AmIHappy Then _areWeHappy = False : Explanation = aSubLevel.WhyAmIHappy : Exit For
            Next i
            Return _areWeHappy
        End Function
        Public Class ProgLogSubLevel
            '-------------------------------------------------------------------------------------------------
            '
            '     SubLevels are stored as follows:
            '        1. Where they are:
            '              This is done so the feedback and signal type nodes can be assigned the
            '              correct feedback symbols.
            '        2. Component that they represent.
            '        3. Link Numbers.
            '        4. BPI lists: input and output.
            '
            'BPI Requirements:
            '
            '   A. Straight bpi pathways. Each component has a straight forward bpi path through it,
            '       from 1 above the in node, to 1 below the out node.  This must be maintained to
            '       correspond from one SubLevel to the next.
            '   B. Position between Levels for the same BPI's must remain consistent. The order
            '       between levels is unimportant, as long as they make sense.
            '
            '   C. Major & Minor Bundle Associations. If a Minor Bundle(Minor BPI group) is not
            '       called out by it's Major Bundle(Major BPI), a large and early crossover with
            '       feedbacks can happen. With the minor bundle called and 'peeled off' of it's
            '       major bundle, it's bpi's are the ones contained in the feedback(not the major
            '       bundles bpi's).
            '
            '   D. LaserLink Paths in that they do not require specific bpi association. Once a
            '       component is placed, any return path or related bpi position movement is
            '       inherent and not stored or programmed.
            '-------------------------------------------------------------------------------------------------

            Public NodeNumber As Integer
            Public LogicComponentMoniker As Markers.LogicComponentMnemonics 'vs selectedComponent type
            Public UpperLeft As New Point           'As Position
            Public CounterTimerNumber As Integer = 9
            ''' <summary>
            ''' Elements are read back with CType to Integer.
            ''' </summary>
            Public LinkBucket As New ArrayList()    'LinkNumber
            ''' <summary>
            ''' Elements must be Node3D. NoNegativesInBuckets reads them with DirectCast, which
            ''' throws on any other type.
            ''' </summary>
            Public InputBPIbucket As New ArrayList()
            Public OutputBPIbucket As New ArrayList()
            Public Setting As String
            '----------------------------
            Private _amIHappy As Boolean = False
            Public WhyAmIHappy As String = "I'm an infant(empty vessel) with empty buckets!"
            Public MayNotBeHappyAnymore As Boolean = True
            '-------------------------------------------------------------------------------
            '   Methods for Buck
            '-------------------------------------------------------------------------------
            Public ReadOnly Property AmIHappy() As Boolean
                '-------------------------------------------------------------------------------------------------
                '   Buck checks that the In and out buckets have values. Also that the logic component's
                '   bucket counts are reasonable.
                '-------------------------------------------------------------------------------------------------
                Get
                    Dim tempstring As String = "I dunno"
                    _amIHappy = CheckHappiness()

                    Return _amIHappy
                End Get
            End Property
            ''' <summary>
            ''' With MayNotBeHappyAnymore True (its default) every read reruns the checks. When it
            ''' is False, the last result stored by AmIHappy is returned unchanged. The checks run
            ''' in order and stop at the first failure, so WhyAmIHappy names that failure. On
            ''' success WhyAmIHappy is not cleared and still holds its earlier text.
            ''' </summary>
            Private Function CheckHappiness() As Boolean

                '-------------------------------------------------------------------------------------------------
                '   Buck dislikes empty buckets and negative numbers in them. Also...
                '   1. If the component is a BUFFER then BPIin is symetrical to BPIout
                '   2. Other components have a single output and the number of inputs their type needs.
                '-------------------------------------------------------------------------------------------------
                If MayNotBeHappyAnymore Then
                    Dim TemporaryHappyLevel As Boolean = False
                    If SomethingInAllThreeBuckets() Then
                        If NoNegativesInBuckets() Then
                            If AreBPIBucketsWellFormed() Then
                                TemporaryHappyLevel = True
                            End If
                        End If
                    End If
                    Return TemporaryHappyLevel
                End If
                Return _amIHappy
            End Function
            Private Function SomethingInAllThreeBuckets() As Boolean
                Dim bGood As Boolean = True
                '-------------------------------------------------------------------------------------------------
                '   Now lets make sure there is something in each bucket.
                '-------------------------------------------------------------------------------------------------
                If InputBPIbucket.Count < 1 Then
                    bGood = False
                    WhyAmIHappy = "Input BPI bucket is empty!"
                ElseIf OutputBPIbucket.Count < 1 Then
                    bGood = False
                    WhyAmIHappy = "Output BPI bucket is empty!"
                ElseIf LinkBucket.Count < 1 Then
                    bGood = False
                    WhyAmIHappy = "Link bucket is empty!"
                End If
                Return bGood
            End Function
            Private Function NoNegativesInBuckets() As Boolean
                '-------------------------------------------------------------------------------------------------
                '   Makes sure none of the BPI's or link numbers are negative.
                '-------------------------------------------------------------------------------------------------
                Dim bGood As Boolean = True
                Dim BPIstorage As Node3D
                Dim bpi As Integer
                For i As Integer = 0 To InputBPIbucket.Count - 1
                    BPIstorage = DirectCast(InputBPIbucket(i), Node3D)
                    bpi = BPIstorage.BPI
                    If bpi < 0 Then
                        bGood = False
                        ' The index is zero-based: a -1 in the first element reads "has a -1 in
                        ' the 0th spot".
                        WhyAmIHappy = "Input BPI bucket has a " + bpi.ToString + " in the " + i.ToString + "th spot!"
                        Exit For
                    End If
                Next
                If bGood Then
                    For i As Integer = 0 To OutputBPIbucket.Count - 1
                        BPIstorage = DirectCast(OutputBPIbucket(i), Node3D)
                        bpi = BPIstorage.BPI
                        If bpi < 0 Then
                            bGood = False
                            WhyAmIHappy = "Output BPI bucket has a " + bpi.ToString + " in the " + i.ToString + "th spot!"
                            Exit For
                        End If
                    Next
                End If
                If bGood Then
                    For i As Integer = 0 To LinkBucket.Count - 1
                        bpi = CType(LinkBucket(i), Integer)
                        If bpi < 0 Then
                            bGood = False
                            WhyAmIHappy = "Link bucket has a " + bpi.ToString + " in the " + i.ToString + "th spot!"
                            Exit For
                        End If
                    Next
                End If
                Return bGood
            End Function
            Private Function AreBPIBucketsWellFormed() As Boolean
                '-------------------------------------------------------------------------------------------------
                '   Make sure the BPI to BPI associations for each component is correct.
                '-------------------------------------------------------------------------------------------------
                Dim bGood As Boolean = True


                ' A buffer may have any number of outputs, as long as it has exactly as many
                ' inputs.
                If LogicComponentMoniker = Markers.LogicComponentMnemonics.Buffer Then
                    '   Make sure the number of in and out bpi's are the same
                    If InputBPIbucket.Count <> OutputBPIbucket.Count Then
                        bGood = False
                        Dim bDiff As Integer = InputBPIbucket.Count - OutputBPIbucket.Count
                        WhyAmIHappy = "For buffers, both BPI buckets have to be symetrical. " + _
                           bDiff.ToString + " difference(Out-In)!"
                    End If
                Else
                    ' Every other component needs exactly one output. The input count it needs
                    ' then depends on its type.
                    If OutputBPIbucket.Count = 1 Then
                        Select Case LogicComponentMoniker
                            Case Markers.LogicComponentMnemonics.NotGate, Markers.LogicComponentMnemonics.PickupTimer, _
                                Markers.LogicComponentMnemonics.DropOutTimer, _
                                Markers.LogicComponentMnemonics.FallingEdge, Markers.LogicComponentMnemonics.RisingEdge
                                '   Make sure the inputs to outputs make sense.
                                If InputBPIbucket.Count <> 1 Then bGood = False : WhyAmIHappy _
                                    = "Timers only have 1 input, not " + InputBPIbucket.Count.ToString

                            Case Markers.LogicComponentMnemonics.SetPriorityLatch, Markers.LogicComponentMnemonics.ResetPriorityLatch
                                If InputBPIbucket.Count <> 2 Then bGood = False : WhyAmIHappy _
                                    = "Latches have to have 2 inputs, not " + InputBPIbucket.Count.ToString
                            Case Markers.LogicComponentMnemonics.AndGate, Markers.LogicComponentMnemonics.OrGate, _
                                Markers.LogicComponentMnemonics.XOrGate, Markers.LogicComponentMnemonics.NAndGate, _
                                 Markers.LogicComponentMnemonics.NOrGate, Markers.LogicComponentMnemonics.XNOrGate, _
                                 Markers.LogicComponentMnemonics.HardwareOrGate
                                ' Two or more inputs are needed, with no upper limit.
                                If InputBPIbucket.Count < 2 Then
                                    bGood = False
                                    WhyAmIHappy = "Multi-port gates have to have at least 2 inputs, not " + InputBPIbucket.Count.ToString
                                    WhyAmIHappy = (LogicComponentMoniker).ToString + " have to have at least 2 inputs, not " + InputBPIbucket.Count.ToString
                                End If
                            Case Markers.LogicComponentMnemonics.Counter
                                If InputBPIbucket.Count <> 3 Then bGood = False : WhyAmIHappy _
                                    = "Counters have to have 3 inputs, not " + InputBPIbucket.Count.ToString
                            ' Any other mnemonic only beeps. bGood stays True, so such a component
                            ' passes this check.
                            Case Else
                                Beep()
                        End Select
                    Else
                        bGood = False
                        WhyAmIHappy = "Only buffers are allowed to have " + OutputBPIbucket.Count.ToString + " outputs!"
                    End If
                End If
                Return bGood
            End Function
        End Class

    End Class

#End Region


    ''' <summary>
    ''' Boxes hold levels, and levels hold sublevels. A box is happy only if every level and
    ''' sublevel in it passes.
    ''' </summary>
    Public Class ProgrammableLogicBoxStore
        Inherits CollectionBase

        Private _areWeHappy As Boolean = False  'Happy for logic = all boxes & levels are happy.
        Private PathNumber As Integer
        Private Boxes As New ArrayList()
        Private Levels As New ArrayList()
        '   We just started -  may not be happy yet.
        Public Sub New()
            MyBase.New()
        End Sub
        Default Public Property Item(ByVal index As Integer) As _
            ProgrammableLogicBoxStore.ProgLogBoxItem
            Get
                Return CType(List(index), ProgLogBoxItem)
            End Get
            Set(ByVal Value As ProgLogBoxItem)
                List(index) = Value
            End Set
        End Property
        Public Sub Add(ByVal aPLbox As ProgLogBoxItem)
            List.Add(aPLbox)
        End Sub
        Public Sub Remove(ByVal index As Integer)
            '-------------------------------------------------------------------------------------------------
            '   .RemoveAt(index) is built into the "CollectionBase" from the System namespace.
            '-------------------------------------------------------------------------------------------------
            If index > (Count - 1) Or index < 0 Then
                MessageBox.Show(MLString.ml_string(364, "Bad index for PL subLevel removal."))
            Else
                List.RemoveAt(index)
            End If
        End Sub
        Public Sub Reset()
            List.Clear()    'Erase(this whole object/store)
        End Sub
        ''' <summary>
        ''' Stops at the first unhappy box. Each box's AmIHappy rechecks all of its levels and
        ''' sublevels on every call.
        ''' </summary>
        Public Function CheckHappiness(ByRef Explanation As String) As Boolean
            _areWeHappy = True
            For i As Integer = 0 To List.Count - 1
                Dim aLevel As ProgLogBoxItem = CType(List(i), ProgLogBoxItem)
                If Not aLevel.AmIHappy Then _areWeHappy = False : Explanation = aLevel.WhyAmIHappy : Exit For
            Next i
            Return _areWeHappy
        End Function
        Public Class ProgLogBoxItem


            Public BoxNumber As Integer
            Public BoxName As String
            Public ProgLogicLevels As New ProgrammableLogicLevelStore()
            Private _amIHappy As Boolean = False
            Public WhyAmIHappy As String = "I'm an infant(empty vessel) with empty buckets!"
            '-------------------------------------------------------------------------------
            '   Happiness methods
            '-------------------------------------------------------------------------------
            Public ReadOnly Property AmIHappy() As Boolean
                '-------------------------------------------------------------------------------------------------
                '   A box is only happy if the Levels within it are happy.
                '-------------------------------------------------------------------------------------------------
                Get
                    Dim tempstring As String = "I dunno"
                    CheckHappiness()
                    Return _amIHappy
                End Get
            End Property
            Private Sub CheckHappiness()
                Dim s As String = String.Empty
                ' The level store leaves its explanation untouched on success, so after a pass
                ' WhyAmIHappy is String.Empty. A box with no levels counts as happy.
                _amIHappy = ProgLogicLevels.CheckHappiness(s)
                WhyAmIHappy = s
            End Sub
        End Class
    End Class

    Public Class ProgrammableLogicLevelStore

        Inherits CollectionBase
        Private _areWeHappy As Boolean = False  'Happy for logic = all boxes & levels are happy.

        '   We just started -  may not be happy yet.
        Public Sub New()
            MyBase.New()

        End Sub
        '-------------------------------------------------------------------------------
        '   Methods for "Beyonder Kid" the hip happy/with-it and determined retread
        '-------------------------------------------------------------------------------

        Public Sub Add(ByVal aPLsubLevel As ProgLogLevel)
            List.Add(aPLsubLevel)
        End Sub
        Public Sub Remove(ByVal index As Integer)
            '-------------------------------------------------------------------------------------------------
            '   .RemoveAt(index) is built into the "CollectionBase" from the System namespace.
            '-------------------------------------------------------------------------------------------------
            If index > (Count - 1) Or index < 0 Then
                MessageBox.Show(MLString.ml_string(364, "Bad index for PL subLevel removal."))
            Else
                List.RemoveAt(index)
            End If
        End Sub
        Public Sub Reset()
            List.Clear()    'Erase(this whole object/store)
        End Sub
        Default Public Property Item(ByVal index As Integer) As _
        ProgrammableLogicLevelStore.ProgLogLevel
            Get
                Return CType(List(index), ProgLogLevel)
            End Get
            Set(ByVal Value As ProgLogLevel)
                List(index) = Value
            End Set
        End Property
        ''' <summary>
        ''' Stops at the first unhappy level and passes its reason out. On success Explanation is
        ''' left as passed in.
        ''' </summary>
        Public Function CheckHappiness(ByRef Explanation As String) As Boolean

            _areWeHappy = True
            For i As Integer = 0 To List.Count - 1
                Dim aLevel As ProgLogLevel = CType(List(i), ProgLogLevel)
                If Not aLevel.AmIHappy Then _areWeHappy = False : Explanation = aLevel.WhyAmIHappy : Exit For
            Next i
            Return _areWeHappy
        End Function


        '-------------------------------------------------------------------------------------------------
        '                   Pointer Property and Utility Methods
        '   NextBPIin: The pointer is increased and the new value is sent back to the
        '   calling function.
        '   PreviousBPIin: The pointer is put back 1 and the new value is returned.
        '   PushBPIin: The pointer is raised to the given value if that is higher.
        '-------------------------------------------------------------------------------------------------
        Public Class ProgLogLevel
            Public LevelNumber As Integer
            ''' <summary>
            ''' Starts at -1, so the first NextBPIin read returns 0. Every read of the Next or
            ''' Previous properties moves the pointer, including a read by a debugger watch. For
            ''' example, three NextBPIin reads give 0, 1, 2, and PreviousBPIin then returns 1.
            ''' </summary>
            Private _NextBPIin As Integer = -1
            ''' <summary>
            ''' Same pointer rules as the input side, but there is no push setter for outputs.
            ''' </summary>
            Private _NextBPIout As Integer = -1
            Public ReadOnly Property NextBPIin() As Integer
                Get
                    _NextBPIin += 1
                    Return _NextBPIin
                End Get
            End Property
            Public ReadOnly Property PreviousBPIin() As Integer
                Get
                    _NextBPIin -= 1
                    Return _NextBPIin
                End Get
            End Property
            Public WriteOnly Property PushBPIin() As Integer
                Set(ByVal Value As Integer)
                    ' Only raises the pointer. Pushing 5 makes the next NextBPIin return 6, while
                    ' pushing a value below the current pointer changes nothing.
                    _NextBPIin = Math.Max(_NextBPIin, Value)
                End Set
            End Property
            Public ReadOnly Property NextBPIout() As Integer
                Get
                    _NextBPIout += 1
                    Return _NextBPIout
                End Get
            End Property
            Public ReadOnly Property PreviousBPIout() As Integer
                Get
                    _NextBPIout -= 1
                    Return _NextBPIout
                End Get
            End Property
            '-------------------------------------------------------------------------------
            '   Happiness methods
            '-------------------------------------------------------------------------------
            Private _amIHappy As Boolean = False
            Public WhyAmIHappy As String = "I'm an infant(empty vessel) with empty buckets!"
            Public ProgLogicSubLevels As New ProgrammableLogicSubLevelStore()  'Lowest level, Components,Links...
            Public ReadOnly Property AmIHappy() As Boolean
                '-------------------------------------------------------------------------------------------------
                '   A level is only happy if the subLevels within it are happy.
                '-------------------------------------------------------------------------------------------------
                Get
                    Dim tempstring As String = "I dunno"
                    CheckHappiness()
                    Return _amIHappy
                End Get
            End Property
            Private Sub CheckHappiness()
                Dim s As String = String.Empty
                ' The sublevel store leaves its explanation untouched on success, so after a pass
                ' WhyAmIHappy is String.Empty. A level with no sublevels counts as happy.
                _amIHappy = ProgLogicSubLevels.CheckHappiness(s)
                WhyAmIHappy = s
            End Sub
        End Class
    End Class

End Namespace
