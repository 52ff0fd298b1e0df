' Walks and records signal paths through a logic graph whose nodes, ports and links carry marker
' objects in their UserObject. LinkHopper follows links forward from a starting link and stamps
' each link marker with the current traverse number. It stops at the first out link that leaves an
' output-style node and returns that link. NetList writes every link of a document as
' comma-separated text, with its traverse count, programmable logic levels, port kinds and layer
' number. PathFinder keeps the path, traverse and level counters while a PathRepository stores
' paths during exploring and replays them during navigating, and it logs each change through the
' compiler file handler.
Imports System.IO

Imports Northwoods.Go


Imports Basler.IXSATRO.LogicLibrary.BaslerMarkers
Imports Basler.IXSATRO.LogicLibrary.BaslerGoObjects
Namespace LogicCompilerOrg2020


''' <summary>
''' Depth-first walker whose marker fields are shared instance state. Each recursion level
''' overwrites them through SetMarkers.
''' </summary>
Public Class LinkHopper
#Region " Lets Hop That "
    ''' <summary>
    ''' Callers set this before HopThis. A link counts as untraversed while its marker's
    ''' TraverseCount is below this value, so the value must grow between traversals for links to be
    ''' walked again.
    ''' </summary>
    Public TraverseNumber As Integer = 0 'A number to designate one traverse from another
    ''' <summary>
    ''' Sentinel written to TraverseCount of links leaving entry ports. While TraverseNumber stays
    ''' below 999999, such links always fall into the already-traversed branch of TraceAnOutLink.
    ''' </summary>
    Public StopTraversing As Integer = 999999 'indicate the end of this path
    ''' <summary>
    ''' Only HopThis (reset to 1) and TraceAnOutLink (one decrement per call) touch this.
    ''' </summary>
    Private RecursiveTransversingCount As Integer = 1


    ''' <summary>
    ''' Set only when a hop is taken, and HopThis does not clear it. If a trace takes no hop, the
    ''' link from the previous call is returned, or Nothing on the first call.
    ''' </summary>
    Private NextVisibleLink As GraphLink

    ''' <summary>
    ''' Markers of the link most recently loaded by SetMarkers. After a nested TraceThisLink
    ''' returns, these fields describe the last link loaded deeper down, not the caller's link.
    ''' </summary>
    Private FromNodeMarker As BaslerMarkers.NodeMarker = Nothing
    ''' <summary>
    ''' Source node and port of the first link of the current hop, captured while FromNodeMarker is
    ''' Nothing.
    ''' </summary>
    Private SpoofedNodeMarker As BaslerMarkers.NodeMarker
    Private FromPortMarker As BaslerMarkers.OutputPortMarker
    Private SpoofedPortMarker As BaslerMarkers.OutputPortMarker
    Private ToNodeMarker As BaslerMarkers.NodeMarker
    Private LinkMarker As BaslerMarkers.LinkMarker

    ''' <summary>
    ''' Clearing FromNodeMarker makes the first SetMarkers capture the link's source as the spoofed
    ''' origin. The trace then runs until an out link leaves a hoppable node, and the origin's level
    ''' and port data are copied onto the node where the walk stopped.
    ''' </summary>
    Public Function HopThis(ByVal link As GraphLink) As GraphLink

        Me.RecursiveTransversingCount = 1
        Me.FromNodeMarker = Nothing

        Me.TraceThisLink(link)

        SpoofNextVisibleLink()
        Return NextVisibleLink
    End Function

    Private Sub TraceThisLink(ByVal ThisLink As GraphLink)


        SetMarkers(ThisLink)



        ' Only non-feedback links are pushed, so the top of the destination's InLinkStack is the
        ' last non-feedback link into it. MarkAndSavePath later peeks that stack on the source
        ' side.
        If LinkMarker.Feedback.Count <= 0 Then
            ToNodeMarker.InLinkStack.Push(ThisLink)
        End If


        Dim Links As String
        Dim ThisTraverseNumber As Integer
        Dim ThisFromPortMarker As BaslerMarkers.BasePortMarker
        Dim l As GraphLink


        ThisTraverseNumber = Me.LinkMarker.TraverseCount
        ThisFromPortMarker = DirectCast(ThisLink.FromPort.UserObject, BasePortMarker)
        'cross-feedback detection

        If ThisFromPortMarker.EntryPort = False And Me.LinkMarker.Feedback.Count <= 0 And Me.FromNodeMarker.ProgrammableLogicLevel > Me.ToNodeMarker.ProgrammableLogicLevel Then
            ' Warns about a non-feedback link from a non-entry port whose source level exceeds its
            ' destination level, e.g. 4 to 2. The walk continues after the message.
            MessageBox.Show("On link # " & ThisLink.PartID & " PL level decreased " & Me.FromNodeMarker.ProgrammableLogicLevel & " to " & Me.ToNodeMarker.ProgrammableLogicLevel & " node to node. " & DirectCast(ThisLink.FromNode, GoNode).PartID & " to " & DirectCast(ThisLink.ToNode, GoNode).PartID, "Cross-Feedback Detection", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

        ' Stamps this link before its out links are followed, so a cycle that leads back to it
        ' lands in the already-traversed branch.
        Me.MarkAndSavePath(ThisLink)

        Dim ThisToPortMarker As BaslerMarkers.BasePortMarker = DirectCast(ThisLink.ToPort.UserObject, BasePortMarker)

        Links = "Out Links-> "
        For Each l In ThisLink.ToNode.DestinationLinks
            Dim ThisLink2 As GraphLink = DirectCast(l, GraphLink)
            Links = Links & ThisLink2.PartID & ", "
        Next

        ' Continues from the destination node of ThisLink.
        Me.TraceAnOutLink(ThisLink)
    End Sub
    ''' <summary>
    ''' True for the ten output, connector and off-page mnemonics below. A trace stops on an out
    ''' link whose source node has one of them.
    ''' </summary>
    Public Function AreWeGoingToHop(ByVal tfnmLCM As LogicComponentMnemonics) As Boolean
        Dim WeAreGoingToHop As Boolean = False


        If tfnmLCM = LogicComponentMnemonics.OffPageOutput Or tfnmLCM = LogicComponentMnemonics.OffPageInput Or tfnmLCM = LogicComponentMnemonics.PhysicalOutput Or tfnmLCM = LogicComponentMnemonics.PhysicalOutputConnector Or tfnmLCM = LogicComponentMnemonics.RemoteOutputConnector Or tfnmLCM = LogicComponentMnemonics.RemoteOutput Or tfnmLCM = LogicComponentMnemonics.CtrlRelayOutput Or tfnmLCM = LogicComponentMnemonics.LCROutputConnector Or tfnmLCM = LogicComponentMnemonics._61850Output Or tfnmLCM = LogicComponentMnemonics._61850OutputConnector Then
            WeAreGoingToHop = True
        End If

        Return WeAreGoingToHop

    End Function
    ''' <summary>
    ''' Because SetMarkers runs on each out link, FromNodeMarker is ThisLink's destination node. The
    ''' hop test therefore asks whether that node is hoppable.
    ''' </summary>
    Private Sub TraceAnOutLink(ByVal ThisLink As GraphLink)
        Dim ThisLink2 As GraphLink


        For Each link As IGoLink In ThisLink.ToNode.DestinationLinks
            ThisLink2 = DirectCast(link, GraphLink)
            SetMarkers(ThisLink2)
            ' Untraversed link: either hop here or recurse, and in both cases leave the loop. Only
            ' the first untraversed out link of each node is followed.
            If Me.LinkMarker.TraverseCount < Me.TraverseNumber Then

                'Stop at hoppable objects
                If Me.AreWeGoingToHop(FromNodeMarker.LogicCompMnemonic) Then

                    ' Stamping the hopped link makes later traces with the same number treat it as
                    ' traversed.
                    Me.LinkMarker.TraverseCount = Me.TraverseNumber
                    Me.LinkMarker.Name = "Hopped Link"

                    Me.NextVisibleLink = ThisLink2
                    Exit For
                Else

                    Me.TraceThisLink(ThisLink2)
                    Exit For

                End If

            Else

                ' Already-traversed link: it is walked again only when TraversedThisLinkNumberYet
                ' returns False for the incoming link's PartID. Unlike the branch above, recursing
                ' here does not leave the loop, so remaining out links are still examined.
                If Me.FromPortMarker.TraversedThisLinkNumberYet(ThisLink.PartID) = False Then


                    If Me.AreWeGoingToHop(FromNodeMarker.LogicCompMnemonic) Then
                        Me.LinkMarker.TraverseCount = Me.TraverseNumber
                        Me.LinkMarker.Name = "Hopped Link"
                        Me.NextVisibleLink = ThisLink2
                        Exit For

                    Else


                        Me.TraceThisLink(ThisLink2)

                    End If

                End If
            End If

        Next
        ' Runs once per call, whether the loop ended by Exit For or exhausted the links.
        Me.RecursiveTransversingCount -= 1


    End Sub

    ''' <summary>
    ''' Stamps the current link with TraverseNumber unless it is already pinned at StopTraversing.
    ''' Links leaving an entry port are pinned at StopTraversing. For other links, the PartID of the
    ''' link on top of the source node's InLinkStack is appended to the source port's
    ''' InLinkTraversals.
    ''' </summary>
    Private Sub MarkAndSavePath(ByVal Link As GraphLink)

        If LinkMarker.TraverseCount <> StopTraversing Then
            Me.LinkMarker.TraverseCount = TraverseNumber
        End If

        If Me.FromPortMarker.EntryPort = True Then
            Me.LinkMarker.TraverseCount = Me.StopTraversing

        Else

            ' If the peek or either cast throws, -29 is recorded instead. FromPortMarker then
            ' keeps the marker SetMarkers loaded.
            Dim InPort As Integer = -1
            Try
                InPort = DirectCast(FromNodeMarker.InLinkStack.Peek, GraphLink).PartID


                FromPortMarker = DirectCast(Link.FromPort.UserObject, OutputPortMarker)


            Catch ex As Exception
                InPort = -29
            End Try

            FromPortMarker.InLinkTraversals.Add(InPort)

        End If

    End Sub

    ''' <summary>
    ''' Pushes ThisLink onto its destination's InLinkStack and clears that node's IsToNode flag.
    ''' Returns the first out link whose TraverseCount is below TraverseNumber, or Nothing when
    ''' there is none. Unlike TraceAnOutLink, it stamps no link.
    ''' </summary>
    Public Function GetNonTraversedOutLink(ByVal ThisLink As GraphLink) As GraphLink
        Dim link As IGoLink
        Dim Links As String
        Dim TraversedLink As GraphLink
        Dim tfnToNodeMarker As BaslerMarkers.NodeMarker

        Dim tfnToNode As IGoNode = ThisLink.ToNode
        tfnToNodeMarker = DirectCast(tfnToNode.UserObject, BaslerMarkers.NodeMarker)
        tfnToNodeMarker.IsToNode = False
        tfnToNodeMarker.InLinkStack.Push(ThisLink)
        Links = "Out Links-> "


        TraversedLink = Nothing

        For Each link In tfnToNode.DestinationLinks

            Dim ThisLink2 As GraphLink = DirectCast(link, GraphLink)
            Dim LinkMarker As BaslerMarkers.LinkMarker = DirectCast(ThisLink2.UserObject, BaslerMarkers.LinkMarker)

            If LinkMarker.TraverseCount < Me.TraverseNumber Then

                TraversedLink = ThisLink2

                Exit For
            End If

        Next


        Return TraversedLink

    End Function


#Region " Markup Code "

    ''' <summary>
    ''' Loads all four marker fields for thisLink. DirectCast throws if the source port's marker is
    ''' not an OutputPortMarker.
    ''' </summary>
    Private Sub SetMarkers(ByVal thisLink As GraphLink)

        If Me.FromNodeMarker Is Nothing Then
            ' HopThis clears FromNodeMarker, so the spoofed markers come from the source end of
            ' the first link of each hop.
            Me.SpoofedNodeMarker = DirectCast(thisLink.FromNode.UserObject, BaslerMarkers.NodeMarker)
            Me.SpoofedPortMarker = DirectCast(thisLink.FromPort.UserObject, OutputPortMarker)

        End If
        ' IsToNode is cleared on the source and set on the destination, so a node's flag reflects
        ' the last link loaded that touched it.
        Me.FromNodeMarker = DirectCast(thisLink.FromNode.UserObject, BaslerMarkers.NodeMarker)
        Me.FromNodeMarker.IsToNode = False
        Me.FromPortMarker = DirectCast(thisLink.FromPort.UserObject, OutputPortMarker)
        Me.ToNodeMarker = DirectCast(thisLink.ToNode.UserObject, BaslerMarkers.NodeMarker)
        Me.ToNodeMarker.IsToNode = True

        Me.LinkMarker = DirectCast(thisLink.UserObject, LinkMarker)
    End Sub
#End Region

#Region " Next - dump the traverse "


    ''' <summary>
    ''' Copies onto FromNodeMarker the origin's programmable logic level, its spoofedNodeLCM (not
    ''' its LogicCompMnemonic), and its port's BufferedToIndex and Position. After a hop,
    ''' FromNodeMarker is the hoppable node that owns NextVisibleLink.
    ''' </summary>
    Private Sub SpoofNextVisibleLink()

        With Me.FromNodeMarker
            .spoofedPLL = Me.SpoofedNodeMarker.ProgrammableLogicLevel
            .spoofedNodeLCM = Me.SpoofedNodeMarker.spoofedNodeLCM
            .SpoofedPortBuffIndex = Me.SpoofedPortMarker.BufferedToIndex
            .spoofedPortPosition = Me.SpoofedPortMarker.Position
        End With

    End Sub
#End Region

#End Region


End Class
Public Class NetList

    Private _NextNodeNumber As Integer = 1
    Private _NextLinkNumber As Integer = 1

    ''' <summary>
    ''' Writes one row per GraphLink, in document enumeration order, skipping other parts. Each row
    ''' holds the link number, its TraverseCount, then level, part number, name, port number and
    ''' port kind for source and destination. The row ends with the destination layer's number under
    ''' the Box # heading.
    ''' </summary>
    Public Sub MakeList(ByVal graphDoc As BaslerGoObjects.LogicGraphDocument, ByVal writer As System.IO.StreamWriter)
        writer.WriteLine("Link # ,Link Traversals, From Prog Level, From Object #, From Object, From Port #, [BPI] From Port Type, From Prog Level, To Object #, To Object, To Port #, [BPI] To Port Type, Box #")
        Dim LinkTraversals As Integer = 0

        ' A single text line naming the document, written between the heading and the data rows.
        writer.WriteLine("GraphDoc/GoDocument " & graphDoc.Name)
        For Each part As Northwoods.Go.GoObject In graphDoc
            If TypeOf part Is GraphLink Then
                Dim link As GraphLink = DirectCast(part, GraphLink)
                writer.Write(link.PartID.ToString & ", ")

                Dim LnkMarker As LinkMarker = DirectCast(link.UserObject, LinkMarker)
                writer.Write(LnkMarker.TraverseCount.ToString & ", ")


                Dim fromNode As BaslerGoNode = DirectCast(link.FromNode, BaslerGoNode)
                Dim fromNodeMarker As NodeMarker = DirectCast(fromNode.UserObject, NodeMarker)
                writer.Write(fromNodeMarker.ProgrammableLogicLevel & ", ")
                writer.Write(fromNode.PartID.ToString & ", ")
                writer.Write(fromNodeMarker.Name & ", ")
                Dim fromPort As Northwoods.Go.GoPort = CType(link.FromPort, Northwoods.Go.GoPort)
                writer.Write(fromPort.PartID & ", ")

                Dim fromPortMarker As BasePortMarker = DirectCast(fromPort.UserObject, BasePortMarker)

                ' Source port kind, in order of precedence: Entry, Exit, Fdbk when the port has
                ' feedback entries, otherwise Local with no index.
                If fromPortMarker.EntryPort = True Then
                    writer.Write(fromPortMarker.BinaryPointIndex.ToString & " Entry, ")
                Else
                    If fromPortMarker.ExitPort = True Then
                        writer.Write(fromPortMarker.BinaryPointIndex.ToString & " Exit, ")
                    Else

                        If fromPortMarker.Feedback.Count > 0 Then
                            writer.Write(fromPortMarker.BinaryPointIndex.ToString & " Fdbk, ")
                        Else
                            writer.Write("Local, ")
                        End If

                    End If

                End If

                Dim toNode As BaslerGoNode = DirectCast(link.ToNode, BaslerGoNode)
                Dim toNodeMarker As NodeMarker = DirectCast(toNode.UserObject, NodeMarker)
                writer.Write(toNodeMarker.ProgrammableLogicLevel & ", ")
                writer.Write(toNode.PartID.ToString & ", ")
                writer.Write(toNodeMarker.Name & ", ")

                Dim toPort As Northwoods.Go.GoPort = CType(link.ToPort, Northwoods.Go.GoPort)
                writer.Write(toPort.PartID & ", ")
                ' The to-port markers give the box numbers that are ending
                Dim toPortMarker As BasePortMarker = DirectCast(toPort.UserObject, BasePortMarker)

                ' The destination checks Exit before Entry, so a port flagged as both reads Exit
                ' here but Entry on the source side.
                If toPortMarker.ExitPort = True Then
                    writer.Write(toPortMarker.BinaryPointIndex.ToString & " Exit, ")
                Else
                    If toPortMarker.EntryPort Then
                        writer.Write(toPortMarker.BinaryPointIndex.ToString & " Entry, ")

                    Else
                        If toPortMarker.Feedback.Count > 0 Then
                            writer.Write(toPortMarker.BinaryPointIndex.ToString & " Fdbk, ")
                        Else
                            writer.Write("Local, ")
                        End If
                    End If
                End If
                ' The layer's Identifier must be a String, or DirectCast throws, and it must be a
                ' key in LogicLayerMarkers for the lookup to succeed.
                Dim LayerID As String = DirectCast(link.ToNode.GoObject.Layer.Identifier, String)
                Dim layerNumber As Integer = graphDoc.LogicLayerMarkers(LayerID).LayerNumber
                writer.WriteLine(layerNumber.ToString)


            End If
        Next


    End Sub

End Class
''' <summary>
''' Exploring order is StartExploring, then per path NewCalcPath, AddToPath per link and
''' CompletePath, then StopExploring. Navigating order is StartNavigating, GetFirstPathsLink, then
''' GetNextPathsLink within a path and ReadyForNewPath between paths.
''' </summary>
Public Class PathFinder

    Public TotalPaths As Integer = 0
    Private MyPathRepository As PathRepository
    ''' <summary>
    ''' Selects the log file: PLlevel and PathMaxPLlevel write to PathFinder2 while this is True and
    ''' to PathFinder1 otherwise.
    ''' </summary>
    Private Navigating As Boolean = False
    Private _myFileHandler As ICompilerFileHandler
    Public FilesPath As String = "../BestLogicOutputs"
    Private _plLevel As Integer
    Private _pathMaxPLlevel As Integer = 0
    Private _maxPLlevel As Integer = 0
    Private _pathNumber As Integer = 0
    Private _foundEndOfPath As Boolean = False
    Private _traverseNumber As Integer = 1
    ''' <summary>
    ''' Link numbers handed out since the current traverse began. ReadyForNewPath skips any link
    ''' already listed.
    ''' </summary>
    Private _navigationList As New ArrayList
    Public BackPedaling As Boolean = False
    Public BoxNumber As Integer
    Public LayerNumber As Integer
    Private _linkPartID As Integer = -1
    Private PathList As New ArrayList
    ''' <summary>
    ''' Receives every link PartID through LinkPartID and a 0 from FeedbackPlaceHolder. WriteALine
    ''' overwrites its first entry.
    ''' </summary>
    Private CalcList As New ArrayList
    Private _badPaths As Integer
    Private _badPathLayers As New ArrayList
    Public MyMessageBox As New ComplierMessages

    ''' <summary>
    ''' Setting the level also raises PathMaxPLlevel to at least the new value. Setting 3 after a
    ''' path maximum of 5 leaves 5, so lowering the level never lowers the maximum.
    ''' </summary>
    Public Property PLlevel() As Integer
        Get
            Return _plLevel
        End Get
        Set(ByVal value As Integer)
            _plLevel = value
            PathMaxPLlevel = Math.Max(_pathMaxPLlevel, value)
            If Navigating Then
                _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PathFinder2, "PL Level = " & _plLevel.ToString)
            Else
                _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PathFinder1, "PL Level = " & _plLevel.ToString)
            End If
        End Set
    End Property

    Public Property PathMaxPLlevel() As Integer
        Get
            Return _pathMaxPLlevel
        End Get
        Set(ByVal value As Integer)
            _pathMaxPLlevel = value
            If Navigating Then
                _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PathFinder2, "Path's Max PL Level = " & _pathMaxPLlevel.ToString)
            Else
                _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PathFinder1, "Path's Max PL Level = " & _pathMaxPLlevel.ToString)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Setting 0 also zeroes PathMaxPLlevel. This setter logs to PathFinder1 even while navigating.
    ''' </summary>
    Public Property MaxPLlevel() As Integer
        Get
            Return _maxPLlevel
        End Get
        Set(ByVal value As Integer)
            _maxPLlevel = value
            If value = 0 Then
                PathMaxPLlevel = 0
            End If
            _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PathFinder1, "Max PL Level = " & _maxPLlevel.ToString)
        End Set
    End Property

    ''' <summary>
    ''' Each new path number clears FoundEndOfPath.
    ''' </summary>
    Public Property PathNumber() As Integer
        Get
            Return _pathNumber
        End Get
        Set(ByVal value As Integer)
            _foundEndOfPath = False
            _pathNumber = value
        End Set
    End Property

    Public Property FoundEndOfPath() As Boolean
        Get
            Return _foundEndOfPath
        End Get
        Set(ByVal value As Boolean)
            _foundEndOfPath = value
        End Set
    End Property

    ''' <summary>
    ''' Always logs to PathFinder1, including during navigating.
    ''' </summary>
    Public Property TraverseNumber() As Integer
        Get
            Return _traverseNumber
        End Get
        Set(ByVal value As Integer)
            _traverseNumber = value
            _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PathFinder1, "Traverse Number = " & _traverseNumber.ToString)
        End Set
    End Property

    ''' <summary>
    ''' Each assignment appends to CalcList, so the list keeps every link added to a path,
    ''' duplicates included.
    ''' </summary>
    Private Property LinkPartID() As Integer
        Get
            Return _linkPartID
        End Get
        Set(ByVal value As Integer)
            _linkPartID = value
            CalcList.Add(value)
        End Set
    End Property

    Public Property BadPaths() As Integer
        Get
            Return _badPaths
        End Get
        Set(ByVal value As Integer)
            _badPaths = value
        End Set
    End Property

    ''' <summary>
    ''' Each layer name stored also counts one bad path, keeping the count and the location list in
    ''' step. Assigning BadPaths directly bypasses the list.
    ''' </summary>
    Public WriteOnly Property BadPathLayers() As String
        Set(ByVal value As String)
            _badPathLayers.Add(value)
            _badPaths += 1
        End Set
    End Property

    ''' <summary>
    ''' The repository shares this file handler and receives the setup data.
    ''' </summary>
    Public Sub New(ByVal fileHandler As ICompilerFileHandler, ByVal logicSetupData As LogicSetupData)
        _myFileHandler = fileHandler
        MyPathRepository = New PathRepository(_myFileHandler, logicSetupData)
    End Sub

    ''' <summary>
    ''' Advances TraverseNumber, so after StartExploring sets 0 the first branch uses 1.
    ''' </summary>
    Public Sub BeginNewBranch()
        PathMaxPLlevel = 0
        TraverseNumber += 1
        BackPedaling = False
    End Sub

    Public Sub EndNewBranch()
    End Sub

    ''' <summary>
    ''' Stands in for a feedback step so CalcList keeps one entry per step.
    ''' </summary>
    Public Sub FeedbackPlaceHolder()
        CalcList.Add(0)
    End Sub

    ''' <summary>
    ''' Beeps once per LayerMarker in CalcList. Unless debugging, it writes PathNumber into the
    ''' first entry, so CalcList must then be non-empty or the ArrayList indexer throws.
    ''' </summary>
    Public Sub WriteALine(Optional ByVal IAmDebugging As Boolean = False)
        Dim CalcEnumerator As IEnumerator = CalcList.GetEnumerator
        While CalcEnumerator.MoveNext
            If TypeOf CalcEnumerator.Current Is BaslerMarkers.LayerMarker Then
                Beep()
            End If
        End While
        If IAmDebugging Then
        Else
            CalcList(0) = PathNumber
        End If
    End Sub

    ''' <summary>
    ''' True for the eight source-type mnemonics listed, such as fixed values, physical inputs and
    ''' alarms.
    ''' </summary>
    Private Function IsThisNodeAnEntryPoint(ByVal nM As BaslerMarkers.NodeMarker) As Boolean
        Dim EntryPoint As Boolean
        With nM
            EntryPoint = .LogicCompMnemonic = LogicComponentMnemonics.FixedOne Or .LogicCompMnemonic = LogicComponentMnemonics.FixedZero Or .LogicCompMnemonic = LogicComponentMnemonics.PowerUpInitialize Or .LogicCompMnemonic = LogicComponentMnemonics.SetGroupChange Or .LogicCompMnemonic = LogicComponentMnemonics.PhysicalInput Or .LogicCompMnemonic = LogicComponentMnemonics.Alarm Or .LogicCompMnemonic = LogicComponentMnemonics.Target Or .LogicCompMnemonic = LogicComponentMnemonics.FunctionBlock
        End With
        Return EntryPoint
    End Function

    ''' <summary>
    ''' An entry port restarts at level 0 and also resets PLlevel. Otherwise the result is the
    ''' larger of PLlevel and the node's stored level, e.g. 3 and 5 give 5. PLlevel is not raised in
    ''' that case.
    ''' </summary>
    Public Function BumpFromNodesPLL(ByVal nodeMarker As BaslerMarkers.NodeMarker, ByVal portMarker As BaslerMarkers.BasePortMarker) As Integer
        Dim NodesPLL As Integer
        If portMarker.EntryPort Then
            NodesPLL = 0
            PLlevel = 0
        Else
            NodesPLL = Math.Max(PLlevel, nodeMarker.ProgrammableLogicLevel)
        End If
        Return NodesPLL
    End Function

    ''' <summary>
    ''' The destination sits at least one level past the running level. PLlevel 3 with NodesPLLnow 5
    ''' gives 5, and with NodesPLLnow 2 gives 4. Returns the path maximum, which the PLlevel setter
    ''' has already raised.
    ''' </summary>
    Public Function BumpToNodesPLL(ByVal NodesPLLnow As Integer) As Integer
        PLlevel = Math.Max(PLlevel + 1, NodesPLLnow)
        Return PathMaxPLlevel
    End Function

    Public Function BumpPathMaxPLL(ByVal thisPLL As Integer) As Integer
        PathMaxPLlevel = Math.Max(PathMaxPLlevel, thisPLL)
        Return PathMaxPLlevel
    End Function

    ''' <summary>
    ''' Navigating is cleared so these resets log to PathFinder1. PathNumber starts at -1 so the
    ''' first NewCalcPath numbers its path 0.
    ''' </summary>
    Public Sub StartExploring()
        _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PathFinder1, "PathFinder has started exploring.")
        Navigating = False
        MyPathRepository.StartRecording()
        TraverseNumber = 0
        PathNumber = -1
        PLlevel = 0
        ' Must follow PLlevel = 0: that setter can only raise the path maximum, while MaxPLlevel =
        ' 0 forces it back to 0.
        MaxPLlevel = 0
        TotalPaths = 0
        ' Cleared directly because the BadPathLayers setter only counts up.
        _badPaths = 0
        _badPathLayers.Clear()
    End Sub

    ''' <summary>
    ''' When bad paths were counted, asks whether to list them, with Quiet controlling the message
    ''' box's quiet mode. Locations are numbered from 0 in the order BadPathLayers received them.
    ''' </summary>
    Public Sub StopExploring(ByVal Quiet As Boolean)
        _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PathFinder1, "PathFinder has stopped exploring.")
        MyPathRepository.StopRecording()
        If _badPaths > 0 Then
            MyMessageBox.QuietMode = Quiet
            MyMessageBox.CriticalOneShot = True
            MyMessageBox.ButtonYesNo = True
            If MyMessageBox.Show(String.Format(MLString.ml_string(358, "{0} bad path(s) were detected. Care to see locations?"), _badPaths.ToString), MLString.ml_string(359, "Bad paths detected")) = DialogResult.Yes Then
                Dim Locations As String = String.Empty
                For i As Integer = 0 To _badPathLayers.Count - 1
                    Locations = Locations & String.Format(MLString.ml_string(360, "Bad path # {0} is on {1}"), i.ToString, CStr(_badPathLayers(i))) & Environment.NewLine
                Next
                MyMessageBox.Show(Locations, MLString.ml_string(359, "Bad paths detected"))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Numbers the path, clears its maximum level, and opens it in the repository under the current
    ''' traverse and box numbers.
    ''' </summary>
    Public Sub NewCalcPath(Optional ByVal AnyFanOut As Boolean = False, Optional ByVal FromNodePartID As Integer = -1)
        PathNumber += 1
        PathMaxPLlevel = 0
        _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PathFinder1, "New Path # " & PathNumber.ToString & " started.")
        MyPathRepository.StartNewPath(PathNumber, TraverseNumber, BoxNumber, AnyFanOut, FromNodePartID)
    End Sub

    ''' <summary>
    ''' The PartID goes into CalcList whether or not the repository accepts the link. A stored link
    ''' raises the path maximum to at least PLlevel + 1, e.g. PLlevel 4 gives 5. A rejected exit
    ''' link instead calls WriteALine, which writes PathNumber into CalcList's first entry.
    ''' </summary>
    Public Function AddToPath(ByVal graphLink As GraphLink, ByVal FromNode3 As Node3D, ByVal ToNode3 As Node3D, ByVal IsExitLink As Boolean, ByVal IsBadPath As Boolean) As Boolean
        LinkPartID = graphLink.PartID
        Dim Stored As Boolean = MyPathRepository.StorePath(graphLink, FromNode3, ToNode3, IsExitLink, IsBadPath)
        If Stored Then
            PathMaxPLlevel = Math.Max(_pathMaxPLlevel, _plLevel + 1)
        ElseIf IsExitLink Then
            WriteALine(False)
        End If
        Return Stored
    End Function

    ''' <summary>
    ''' Folds this path's maximum level into the overall maximum and counts the path.
    ''' </summary>
    Public Sub CompletePath()
        _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PathFinder1, "Path # " & PathNumber.ToString & " complete.")
        MaxPLlevel = Math.Max(_maxPLlevel, _pathMaxPLlevel)
        TotalPaths += 1
    End Sub

    ''' <summary>
    ''' Navigating is set first so the PLlevel reset logs to PathFinder2. The TraverseNumber reset
    ''' still logs to PathFinder1.
    ''' </summary>
    Public Sub StartNavigating()
        _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PathFinder2, "PathFinder has started navigating.")
        Navigating = True
        TraverseNumber = 1
        PathNumber = 0
        PLlevel = 0
    End Sub

    ''' <summary>
    ''' Starts a fresh navigation list holding only the first path's link.
    ''' </summary>
    Public Function GetFirstPathsLink() As Integer
        _navigationList.Clear()
        Dim FirstLink As Integer = MyPathRepository.GetFirstPath
        _navigationList.Add(FirstLink)
        _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PathFinder2, "Ready for first path # 0 (link #) " & FirstLink.ToString)
        Return FirstLink
    End Function

    Public Function ReadyForNewPath() As Integer
        PathNumber += 1
        _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PathFinder2, "Ready for new Path # " & PathNumber.ToString)
        Dim NextLink As Integer = MyPathRepository.GetNextPath
        Dim FoundLink As Integer
        Dim Searching As Boolean
        ' A link already handed out in this traverse is skipped by pulling further links until an
        ' unseen one appears. That link is returned without being added to the list and without
        ' advancing TraverseNumber.
        If _navigationList.Contains(NextLink) Then
            Searching = True
            While Searching
                NextLink = MyPathRepository.GetNextPath
                If Not _navigationList.Contains(NextLink) Then
                    _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PathFinder2, "Found new link # " & NextLink.ToString & " to traverse.")
                    Searching = False
                End If
            End While
            FoundLink = NextLink
            _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PathFinder2, "Traversing next path step (link #): " & NextLink.ToString)
            Return FoundLink
        End If
        ' Otherwise a new traverse begins: the old number is logged, TraverseNumber is advanced,
        ' and the list restarts with this link.
        _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PathFinder2, "Traverse # " & TraverseNumber.ToString & " start.")
        TraverseNumber += 1
        _navigationList.Clear()
        _navigationList.Add(NextLink)
        _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PathFinder2, "Providing next path step (link #): " & NextLink.ToString)
        Return NextLink
    End Function

    ''' <summary>
    ''' Within a path, each link handed out is remembered so ReadyForNewPath can skip it.
    ''' </summary>
    Public Function GetNextPathsLink() As Integer
        Dim NextLink As Integer = MyPathRepository.GetNextPath
        _navigationList.Add(NextLink)
        _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PathFinder2, "Providing next path step (link #): " & NextLink.ToString)
        Return NextLink
    End Function

    Public Sub StopNavigating()
        _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PathFinder2, "PathFinder has stopped navigating.")
    End Sub

End Class
End Namespace
