' Turns line-based PLC logic text into a graph of nodes and ports grouped by level, renumbers the
' port numbers (BPIs) so each level's inputs fit blocks of BoundaryLevel ports, and writes the
' graph back in the same text form. The loaders fill PLCcode, ParseRawCode turns it into Nodes,
' and LinkNodePorts or WireNodePortsFromScratch join each input to the driving output of the
' previous level through PreviousNodePort and NextNodePort Nortex entries. PrioritizeNodes builds
' the nodeOrder and reOrder permutations that Normalize walks. Normalize, Constrain and
' RemoveDuplicates change BPIs, and RipplePort with CatchDuplicateBINs carries each change back to
' the driving port and its other consumers. CreateLinks turns the nodes into per-level link lists
' and CreateOutputFile serializes them. Nodes, LevelMaster, _boundaries and WiredBPIs are shared
' by all of these, so PLCcode must be loaded before parsing, ports must be linked before any
' ripple, and reOrder must exist before Normalize.
Option Strict Off
Imports System.IO
Imports Basler.IXSATRO.LogicLibrary.BaslerMarkers


Namespace LogicCompiler
    Public Class DRingBaseClass
        Public LastTry As Boolean = False
        ''' <summary>
        ''' Raw input lines. Every loader splits the text on carriage returns, so each element after
        ''' the first begins with a line feed, which ParseRawCode removes by trimming.
        ''' </summary>
        Protected PLCcode() As String
        ''' <summary>
        ''' All nodes of all levels in file order. After ParseRawCode a node's position equals its
        ''' NodeNumber, and WireNodePortsFromScratch and SetBoundariesThisLevel rely on that when
        ''' they use NodeNumber as an index into this collection.
        ''' </summary>
        Protected Nodes As New NodeCollection
        ''' <summary>
        ''' Per-level link lists, filled when this collection is handed to CreateLinks; ParseRawCode
        ''' empties it on every call.
        ''' </summary>
        Public Links As New LinkCollection
        ''' <summary>
        ''' Replaced by the text after the first ';' of any line whose first ';' field is empty.
        ''' </summary>
        Protected Header As String = ";Header should always start with a ;"
        ''' <summary>
        ''' BPI numbers treated as wired points. Nothing in this class creates the list, so it must
        ''' be assigned before ParseRawCode runs with coordinates and before CreateLinks or
        ''' RemoveIODups, all of which call Contains on it.
        ''' </summary>
        Protected WiredBPIs As ArrayList
        ''' <summary>
        ''' Permutation from the first pass of PrioritizeNodes: nodeOrder(k) is the position in
        ''' Nodes of the node at sorted place k. Nodes itself is never reordered.
        ''' </summary>
        Protected nodeOrder() As Integer
        ''' <summary>
        ''' Size of one port block. IndexCheck, SetNodesInputsToBoundary and the boundary searches
        ''' split port numbers into blocks of this many; with 32, BPIs 0 to 31 form block 0 and 32
        ''' to 63 block 1.
        ''' </summary>
        Public BoundaryLevel As Integer = 32
        ''' <summary>
        ''' Second permutation from PrioritizeNodes, ordered by descending level with each level's
        ''' nodes adjacent. Normalize and FindDupPortsAndRipple read nodes only through it, so
        ''' PrioritizeNodes must run before them.
        ''' </summary>
        Protected reOrder() As Integer
        ''' <summary>
        ''' Per-level port numbering state. FillLevelsInfo loads it; Normalize, CheckPortBoundries
        ''' and Constrain set PresentLevel before each query so answers refer to the node's own
        ''' level.
        ''' </summary>
        Protected LevelMaster As New LevelsKeeper
        ''' <summary>
        ''' Receives the optimizer log lines written by Constrain and both LinkNodePorts passes, so
        ''' it must not be Nothing when those run.
        ''' </summary>
        Protected _myFileHandler As ICompilerFileHandler
        Protected _logicSetupData As LogicSetupData
        ''' <summary>
        ''' Limit on input ports per level used by CheckPointConstraintPerLevel; any negative value,
        ''' such as the default -1, turns that check off.
        ''' </summary>
        Protected MaxPointsAllowedPerPLlevel As Integer = -1
        ''' <summary>
        ''' In CreateLinks only node inputs whose BPI is greater than this value go through the long
        ''' relinking search of pass four.
        ''' </summary>
        Public MaxBPIinFile As Integer

        ''' <summary>
        ''' When True, ParseRawCode reads the box,x,y text after each line's ';' and
        ''' CreateOutputFile writes it back in the same layout.
        ''' </summary>
        Public UsingCoordinates As Boolean = False

        Private _shouldBeQuiet As Boolean = True
        ''' <summary>
        ''' Input counts per block for the level SetBoundariesThisLevel is working on; the array has
        ''' 257 slots, indices 0 to 256.
        ''' </summary>
        Protected _boundaries(256) As Integer

        ''' <summary>
        ''' When False, FillLevelsInfo and LinkNodePortsBackwards also show a message box for
        ''' corrupt ports or broken level continuity; the console error text is written either way.
        ''' </summary>
        Public Property ShouldBeQuiet() As Boolean
            Get
                Return _shouldBeQuiet
            End Get
            Set(ByVal Value As Boolean)
                _shouldBeQuiet = Value
            End Set
        End Property

        'constructor
        Public Sub New(ByVal CompilerFileHandle As ICompilerFileHandler)
            ' The handler is only stored here; it is first used for logging by Constrain and the
            ' LinkNodePorts passes.
            _myFileHandler = CompilerFileHandle
        End Sub

        ' ======================================================================================
        '    Initialization Line  Functions
        ' ======================================================================================
        Protected Sub LoadCsvFile(ByVal file_name As String)

            ' Reads the whole file into PLCcode. The replace pair first turns every CR LF into LF
            ' and then every LF into CR LF, so mixed line endings become uniform before the split
            ' on CR; 'a' CR LF 'b' LF 'c' becomes 'a', LF 'b', LF 'c', and ParseRawCode later
            ' trims the leading LF. Any failure, from a missing file to an unreadable one, is
            ' rethrown as a plain Exception carrying message 398 from ml_string, without the
            ' original exception attached.
            Dim inputText As String

            Try
                Using inputStream As StreamReader = New StreamReader(file_name)

                    inputText = inputStream.ReadToEnd
                    inputStream.Close()
                End Using
                PLCcode = inputText.Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf).Split(Chr(13))

            Catch ex As Exception
                Throw New Exception(ml_string(398, "Error Loading PLC File Name"))

            End Try

        End Sub

        ''' <summary>
        ''' Same normalizing split as LoadCsvFile, but from a reader the caller opened. The reader
        ''' is closed only after a successful read; when ReadToEnd throws, control goes straight to
        ''' the handler and the reader is left open.
        ''' </summary>
        Protected Sub LoadStream(ByVal stream_reader As StreamReader)

            Dim inputText As String

            Try
                inputText = stream_reader.ReadToEnd
                stream_reader.Close()
                PLCcode = inputText.Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf).Split(Chr(13))

            Catch ex As Exception
                Throw New Exception(ml_string(398, "Error Loading PLC File Name"))

            End Try

        End Sub

        ''' <summary>
        ''' Public counterpart of LoadStream reporting message 399. The Finally block closes the
        ''' reader whether the read succeeds or fails; a Nothing reader fails at ReadToEnd inside
        ''' the inner Try and is reported through the same message.
        ''' </summary>
        Public Sub StreamToString(ByVal stream_reader As StreamReader)

            Try
                Dim inputText As String
                Try
                    inputText = stream_reader.ReadToEnd
                    PLCcode = inputText.Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf).Split(Chr(13))
                Catch ex As Exception
                    Throw New Exception(ml_string(399, "Error Loading PLC code stream into string"))
                End Try
            Finally
                If Not (stream_reader Is Nothing) Then
                    stream_reader.Close()
                End If
            End Try
        End Sub


        'This bad boy takes raw PLC code and turns it into a 
        'collection of nodes.  Each node will in turn have 
        'a collection of ports.
        Protected Function ParseRawCode() As Integer
            ' Each PLCcode line holds one level. Before the first ';' come the level's nodes
            ' separated by '|'; each node splits on ':' into a mnemonic section, an input section,
            ' an output section and, for counters and timers, a fourth section, with ',' between
            ' numbers. After the ';' come '|'-separated box,x,y entries. Example: 'BUF:4,6:5,7;'
            ' yields one node whose mnemonic token is BUF, inputs 4 and 6 and outputs 5 and 7, at
            ' level m - 1.
            Dim j, k, l, n As Integer
            ' KillMe stays Nothing; assigning it to a gh entry drops each split array once its
            ' parts have been consumed.
            Dim KillMe() As String = Nothing
            ' gh(0) to gh(3) hold the four split stages: the line on ';', the node list on '|',
            ' one node on ':', and one section on ','.
            Dim gh(5)(), coorgh(), coorTabs() As String
            Dim chr As Char
            Dim CompMagnet As String
            Dim CntTmrBool As Boolean
            Dim L2 As Boolean
            Dim ThisNode As NodeStructure
            Dim NewNodePort As PortStructure
            Dim lcm As LogicComponentMnemonics
            ' Input/output switch. It flips at every ':' section and is cleared when the mnemonic
            ' token is read, so the first section after the mnemonic gives inputs and the next
            ' gives outputs.
            Dim OurDotNetKeyBug As Boolean
            Dim BPInumber As Integer

            'We may get called more than once for the same CSV file data externals
            Dim stdErr As TextWriter = Console.Error

            'reset everything to start fresh.
            If Nodes Is Nothing Then Nodes = New NodeCollection
            Nodes.Reset()

            If Links Is Nothing Then Links = New LinkCollection
            Links.Reset()

            'l is something to do with the node number.
            l = 0

#If Not PocketPC Then
            Try
#End If
                ' ParseRawCode sets Level to m - 1, so nodes on the second line are level 0 and a
                ' node on the first line would get level -1.
                For m As Integer = 0 To PLCcode.GetUpperBound(0)
                    ' TrimStart with an empty character array strips white space, so blank lines,
                    ' including the lone line feed left after a final CR LF, are skipped.
                    If PLCcode(m).TrimStart(New Char() {}).Length > 0 Then 'got to have a least one char to make smmothing out of.
                        '** lets deconstruct the afore built string back to variables.
                        chr = ";"
                        gh(0) = PLCcode(m).Trim.Split(chr)
                        ' A line starting with ';' has an empty first field and only updates
                        ' Header. A non-blank line without any ';' has no gh(0)(1) and raises an
                        ' index error that the outer handler rethrows.
                        If gh(0)(0) = "" Then   '// no name for first ^R x1,1 ;file Header;
                            Header = gh(0)(1)     '// no..... no name!
                        Else
                            ' vb.net needs sticky fingers! to escape damnation.
                            coorTabs = gh(0)(1).Trim.TrimEnd(New Char() {":"}).Split(New Char() {"|"})
                            ' coorTabs was trimmed of the trailing ':' that CreateOutputFile
                            ' writes, so the last box entry is not followed by an empty piece; its
                            ' entries pair with nodes and I/O points by position.
                            gh(1) = gh(0)(0).Trim.Split(New Char() {"|"})
                            For j = 0 To gh(1).GetUpperBound(0)
                                OurDotNetKeyBug = False
                                If UsingCoordinates Then
                                    ' coorTabs(j) is the box,x,y entry of the j-th node on this
                                    ' line.
                                    coorgh = coorTabs(j).Split(New Char() {","})
                                End If
                                gh(2) = gh(1)(j).Trim.Split(New Char() {":"})
                                'ok here is where we build linker data. Only give it to its level.
                                ThisNode = New NodeStructure
                                ' Only the second element of PLCcode and the element before the
                                ' last get an IOPorts list. When the text ends with a line break
                                ' the last element is blank, so these are the first and last lines
                                ' holding nodes; IOPorts on other nodes stays unset.
                                If ((1 = m) Or (PLCcode.GetUpperBound(0) - 1) = m) Then
                                    ThisNode.IOPorts = New ArrayList()
                                End If
                                For k = 0 To gh(2).GetUpperBound(0)
                                    ' After a mnemonic clears the switch, section 1 flips it to
                                    ' True (inputs), section 2 to False (outputs) and section 3 to
                                    ' True again.
                                    OurDotNetKeyBug = Not OurDotNetKeyBug   'toggle us back and forth.
                                    gh(3) = gh(2)(k).Trim.Split(New Char() {","})

                                    For n = 0 To gh(3).GetUpperBound(0)
                                        CompMagnet = gh(3)(n)
                                        ' A three-character non-numeric token is taken as the node
                                        ' mnemonic. It also sets L2, which is never cleared again,
                                        ' so numbers are read only once the first mnemonic of the
                                        ' parse has been seen.
                                        If Not IsNumeric(CompMagnet) And CompMagnet.Length = 3 Then
                                            lcm = LogicComponentHelpers.PLCCodeToLCMEnum(CompMagnet)
                                            If lcm = LogicComponentMnemonics.Counter Or lcm = LogicComponentMnemonics.DropOutTimer Or lcm = LogicComponentMnemonics.PickupTimer Then
                                                CntTmrBool = True
                                            Else
                                                CntTmrBool = False
                                            End If
                                            OurDotNetKeyBug = False
                                            L2 = True
                                        ElseIf L2 AndAlso CompMagnet <> "" Then
                                            Try
                                                'val can zero out my number in error. Force error reporting.
                                                BPInumber = CInt(CompMagnet)
                                                NewNodePort = New PortStructure
                                                With NewNodePort
                                                    .BPI = BPInumber
                                                    .BufferIndex = -2
                                                    ' For a counter or timer, section k = 3 holds
                                                    ' ctNumber ports: sections '1:2:7' after such a
                                                    ' mnemonic give input 1, output 2 and ctNumber 7.
                                                    If CntTmrBool And k = 3 Then
                                                        .Kind = portType.ctNumber
                                                    ElseIf OurDotNetKeyBug Then
                                                        .Kind = portType.input
                                                    Else
                                                        .Kind = portType.output
                                                    End If
                                                End With
                                                ' Ports are appended in text order, so inputs
                                                ' precede outputs. Several methods pair input i with
                                                ' port i + Count \ 2, which holds for nodes with as
                                                ' many outputs as inputs, such as buffers.
                                                ThisNode.ports.Add(NewNodePort)
                                            Catch ex As Exception
                                                stdErr.WriteLine("Conversion error on " & CompMagnet & " to an integer for a BPI.")
                                                stdErr.WriteLine("Erro message was --> " & ex.Message)
                                                Throw ex
                                            End Try
                                            If UsingCoordinates Then
                                                Try
                                                    ' With coordinates, input ports of the first node
                                                    ' line and output ports of the last one become I/O
                                                    ' points. coorTabs(n + 1) is chosen by the port's
                                                    ' place n in its section, skipping entry 0; with
                                                    ' coorTabs '2,10,20|3,5,6|3,7,8' the first port gets
                                                    ' box 3, x 5, y 6 and the second box 3, x 7, y 8.
                                                    If ((1 = m) And OurDotNetKeyBug) Or ((PLCcode.GetUpperBound(0) - 1) = m And Not OurDotNetKeyBug) Then
                                                        Dim NIOS As New IOStructure
                                                        NIOS.ioNumber = BPInumber
                                                        Dim foundBoxNumber() As String = coorTabs(n + 1).Split(New Char() {","})
                                                        NIOS.boxNumber = foundBoxNumber(0)
                                                        NIOS.xAxis = foundBoxNumber(1)
                                                        NIOS.yAxis = foundBoxNumber(2)
                                                        ThisNode.IOPorts.Add(NIOS)
                                                        ' A node with no coordinates yet takes those of its
                                                        ' first I/O point whose BPI is wired; the node's own
                                                        ' entry, read after its ports, replaces them when
                                                        ' both of its values are non-zero.
                                                        If WiredBPIs.Contains(BPInumber) And ThisNode.XAxis = 0 And ThisNode.YAxis = 0 Then
                                                            ThisNode.XAxis = foundBoxNumber(1)
                                                            ThisNode.YAxis = foundBoxNumber(2)
                                                        End If
                                                    End If
                                                Catch ex As Exception
                                                    stdErr.WriteLine("Bounds error somewhere.")
                                                    stdErr.WriteLine("Erro message was --> " & ex.Message)
                                                    Throw ex
                                                End Try
                                            End If
                                        End If
                                    Next
                                    'Kill me but don't let on here...
                                    gh(3) = KillMe
                                Next
                                'ea.filled from CoorTabs as the data gets populated
                                ThisNode.nodeLCM = lcm
                                ' Box number stays 0 when coordinates are off.
                                ThisNode.BoxNumber = 0
                                ' Level comes from the line index, so all nodes on one line share
                                ' a level and levels rise by one per line.
                                ThisNode.Level = m - 1
                                ' NodeNumber equals the node's position in Nodes; VeriticalOrder
                                ' gets the count after the increment, so it runs from 1.
                                ThisNode.NodeNumber = l
                                l += 1
                                If UsingCoordinates Then
                                    Try
                                        ThisNode.BoxNumber = coorgh(0)
                                        ' Node coordinates are taken only when x and y are both
                                        ' non-zero, so an entry such as '4,0,0' keeps any
                                        ' coordinates from an I/O point. Non-numeric text makes
                                        ' CInt throw, which is logged and rethrown.
                                        If CInt(coorgh(1)) <> 0 And CInt(coorgh(2)) <> 0 Then
                                            ThisNode.XAxis = coorgh(1)
                                            ThisNode.YAxis = coorgh(2)
                                        End If
                                    Catch ex As Exception
                                        stdErr.WriteLine("BoxNumber is not in valid Format: " & ex.Message)
                                        Throw ex
                                    End Try
                                End If
                                If BaslerMarkers.LogicComponentMnemonics.DropOutTimer = lcm Or BaslerMarkers.LogicComponentMnemonics.PickupTimer = lcm Or BaslerMarkers.LogicComponentMnemonics.Counter = lcm Then
                                    ' CntTimType keeps the raw text of the fourth ':' section, the
                                    ' same section whose numbers became ctNumber ports.
                                    ThisNode.CntTimType = gh(2)(3)
                                End If
                                ThisNode.VeriticalOrder = l
                                Nodes.Add(ThisNode)
                                gh(2) = KillMe
                            Next
                            'Kill me but don't let on here...
                            gh(1) = KillMe
                        End If
                        'Kill me but don't let on here...
                        gh(0) = KillMe
                    End If
                Next
#If Not PocketPC Then
            Catch ex As Exception
                ' Every parse error ends here on builds without PocketPC: it beeps, logs and
                ' rethrows the original exception. PocketPC builds have no handler, so the
                ' exception passes through unlogged.
                Beep()
                stdErr.WriteLine("Duplicate Point Name sorted list key!" & ex.Message)
                If KillMe IsNot Nothing Then stdErr.WriteLine("BPI # = " & KillMe(0).ToString & " " & KillMe(2).ToString & " key not added.")
                Throw ex
            End Try
#End If
            Return l
        End Function

        '=================================================================================
        ' Public Methods
        '=================================================================================

        'FindNonBufferNodeCount
        'Counts every node in the collection from Nodes(1) to Nodes(Nodes.Count - 2)
        'that is not a buffer.
        Protected Function FindNonBufferNodeCount() As Integer
            ' The loop bounds leave out the first and last nodes, so with five nodes only
            ' positions 1, 2 and 3 are checked, and with two or fewer nodes the result is 0.
            Dim NonBufferNodes As Integer = 0
            Dim ThisNode As New NodeStructure
            For m As Integer = 1 To Nodes.Count - 2
                ThisNode = Nodes.item(m)
                If ThisNode.nodeLCM <> LogicComponentMnemonics.Buffer Then
                    NonBufferNodes += 1
                End If
            Next
            Return NonBufferNodes
        End Function

        'TagAllTheseNodePorts
        Protected Sub TagAllTheseNodePorts(ByVal np As PortStructure, ByVal OutBPIs As ArrayList, ByVal Nortexes As ArrayList)
            ' OutBPIs and Nortexes are parallel lists. Every position whose BPI equals np's BPI
            ' appends the matching Nortex to np.NextNodePort, so equal BPIs add several entries
            ' and a repeated call with the same lists adds them again; LinkNodePortsForward later
            ' cuts each consumer in a driver's list to one entry.
            Dim InpBPI As Integer = np.BPI
            Dim Norty As Nortex
            For N As Integer = 0 To OutBPIs.Count - 1
                If InpBPI = CInt(OutBPIs(N)) Then
                    Norty = CType(Nortexes(N), Nortex)
                    np.NextNodePort.Add(Norty)
                End If
            Next
        End Sub

        'FillLevelsInfo
        Protected Sub FillLevelsInfo()
            ' Walks every node except position 0 in order and gives LevelMaster the node, the
            ' level when it changes, the port count, and each input and output BPI through the
            ' InputPortCount and OutputPortCount setters, then calls WrapUp. The first output of
            ' the last node ends that node's port loop. A ctNumber port falls into the error
            ' branch and is reported, with a message box only when ShouldBeQuiet is False.
            Dim ThisNode As New NodeStructure
            Dim stdErr As TextWriter = Console.Error
            Dim LastLevel As Integer = -1
            LevelMaster.Reset()

            ' Position 0 is skipped, so the first node's ports never reach LevelMaster.
            For ThisNodeNumber As Integer = 1 To Nodes.Count - 1
                ThisNode = Nodes.item(ThisNodeNumber)
                LevelMaster.SubNodes.Add(ThisNode)
                If ThisNode.Level <> LastLevel Then
                    LastLevel = ThisNode.Level
                    LevelMaster.PresentLevel = LastLevel
                End If
                Dim portCount As Integer = ThisNode.ports.Count
                LevelMaster.PortCount = portCount
                For PortIndex As Integer = 0 To ThisNode.ports.Count - 1
                    Dim ThisPort As PortStructure = CType(ThisNode.ports(PortIndex), PortStructure)
                    If ThisPort.Kind = portType.input Then
                        LevelMaster.InputPortCount = ThisPort.BPI
                    ElseIf ThisPort.Kind = portType.output Then
                        If ThisNodeNumber = Nodes.Count - 1 Then
                            Exit For
                        Else
                            LevelMaster.OutputPortCount = ThisPort.BPI
                        End If
                    Else
                        stdErr.WriteLine("All ports should be input or output in PLC. Corrupted?" & ThisPort.BPI.ToString)
                        If Not ShouldBeQuiet Then
                            MsgBox("Port structure may be corrupt.", MsgBoxStyle.Critical)
                        End If
                    End If
                Next
                ThisNode = Nothing
            Next
            LevelMaster.WrapUp()
        End Sub

        'SwapNodeOrder
        Protected Sub SwapNodeOrder(ByVal firstIndex As Integer, ByVal secondIndex As Integer)
            ' Exchanges two entries of nodeOrder; only the permutation changes, never Nodes.
            Dim tempIndex As Integer = nodeOrder(firstIndex)
            nodeOrder(firstIndex) = nodeOrder(secondIndex)
            nodeOrder(secondIndex) = tempIndex
        End Sub

        'SwapReOrder
        Protected Sub SwapReOrder(ByVal firstIndex As Integer, ByVal secondIndex As Integer)
            ' Same exchange for reOrder.
            Dim tempIndex As Integer = reOrder(firstIndex)
            reOrder(firstIndex) = reOrder(secondIndex)
            reOrder(secondIndex) = tempIndex
        End Sub

        'SortNodes
        Protected Sub SortNodes(ByRef ports As ArrayList, ByVal isInp As portType)
            ' Sorts the leading block of ports of kind isInp by BPI and moves each port's partner
            ' in step. firstOut ends as the index of the block's last port, and the partner of
            ' port p is read at p + firstOut + 1, which assumes the ports after the block mirror
            ' it one for one, as buffer inputs and outputs do. Example: [in 7, in 3, out 70, out
            ' 30] gives firstOut 1; comparing 7 with 3 swaps the inputs to [3, 7] and the outputs
            ' to [30, 70]. With no port of another kind firstOut stays -1 and nothing moves.
            Dim firstInp As Integer = -1
            Dim firstOut As Integer = -1
            For p As Integer = 0 To ports.Count - 1
                Dim port As PortStructure = CType(ports(p), PortStructure)
                If (port.Kind = isInp) And (firstInp = -1) Then
                    firstInp = p
                End If
                If (port.Kind <> isInp) And (firstOut = -1) Then
                    firstOut = p - 1
                End If
            Next
            For p As Integer = firstInp To firstOut - 1
                For q As Integer = p To firstOut
                    Dim tmp1 As PortStructure = CType(ports(p), PortStructure)
                    Dim tmp2 As PortStructure = CType(ports(q), PortStructure)
                    If (tmp1.BPI > tmp2.BPI) Then
                        Dim port As PortStructure = CType(ports(p), PortStructure)
                        Dim other As PortStructure = CType(ports(q), PortStructure)
                        tmp1 = other
                        ports.Item(p) = other
                        other = port
                        ports.Item(q) = port
                        port = CType(ports(p + firstOut + 1), PortStructure)
                        ports.Item(p + firstOut + 1) = ports(q + firstOut + 1)
                        ports.Item(q + firstOut + 1) = port
                    End If
                Next
            Next
        End Sub


        'PrioritizeNodes
        'This function probably plays a useful role when it comes to scheduling the order in which nodes are considered
        'for within-level attempted optimizations.
        Protected Function PrioritizeNodes() As Boolean
            ' Builds both permutations with adjacent-swap passes repeated until a full pass makes
            ' no swap. In nodeOrder, nodes on one level are arranged with buffers after
            ' non-buffers and non-buffers by descending port count, while nodes on different
            ' levels keep their places. reOrder follows the same rules and also swaps when the
            ' earlier node has the lower level, so it lists the highest level first. Example:
            ' levels [0, 0, 1] with port counts [2, 4, 3] give nodeOrder [1, 0, 2] and reOrder [2,
            ' 1, 0]. The result is True in every path.
            Dim NotFlippedPositions As Boolean = True
            Dim AllNodeCnt As Integer = Nodes.Count
            ReDim nodeOrder(AllNodeCnt - 1)
            ReDim reOrder(AllNodeCnt - 1)
            Dim ThisNode As New NodeStructure
            Dim LastNode As New NodeStructure

            For m As Integer = 0 To AllNodeCnt - 1
                nodeOrder(m) = m
                reOrder(m) = m
            Next

            Dim TryAttempts As Boolean = True
            While TryAttempts
                TryAttempts = False
                ' Compares each adjacent pair of places in the current order; any swap forces
                ' another full pass.
                For orderNumber As Integer = 1 To AllNodeCnt - 1
                    ' nodeOrder() holds the identity of the node whose order number is "orderNumber".
                    ThisNode = CType(Nodes.item(nodeOrder(orderNumber)), NodeStructure)
                    LastNode = Nodes.item(nodeOrder(orderNumber - 1))
                    If LastNode.Level = ThisNode.Level Then
                        If LastNode.nodeLCM = LogicComponentMnemonics.Buffer Then
                            SwapNodeOrder(orderNumber - 1, orderNumber)
                            TryAttempts = True
                        ElseIf ThisNode.nodeLCM <> LogicComponentMnemonics.Buffer Then
                            If LastNode.ports.Count < ThisNode.ports.Count Then
                                SwapNodeOrder(orderNumber - 1, orderNumber)
                                TryAttempts = True
                            End If
                        End If
                    Else
                        ' should be sorted, should have an ascending level.
                    End If
                Next
            End While

            ' The second pass starts from the identity order still held in reOrder, not from
            ' nodeOrder.
            TryAttempts = True
            While TryAttempts
                TryAttempts = False
                For orderNumber As Integer = 1 To AllNodeCnt - 1
                    ' reOrder() holds the sorted_order of the node whose identity is "reOrder(orderNumber)".
                    ThisNode = CType(Nodes.item(reOrder(orderNumber)), NodeStructure)
                    LastNode = Nodes.item(reOrder(orderNumber - 1))
                    If LastNode.Level = ThisNode.Level Then
                        ' For equal level nodes, place it at the end since we can always optimize on interconnects.
                        If LastNode.nodeLCM = LogicComponentMnemonics.Buffer Then
                            SwapReOrder(orderNumber - 1, orderNumber)
                            TryAttempts = True
                        ElseIf ThisNode.nodeLCM <> LogicComponentMnemonics.Buffer Then
                            If LastNode.ports.Count < ThisNode.ports.Count Then
                                SwapReOrder(orderNumber - 1, orderNumber)
                                TryAttempts = True
                            Else
                                ' should be sorted, should have a descending # of ports.
                            End If
                        End If
                    ElseIf LastNode.Level < ThisNode.Level Then
                        SwapReOrder(orderNumber - 1, orderNumber)
                        TryAttempts = True
                    Else
                        ' should be sorted, should have an ascending level.
                    End If
                Next
            End While
            Return NotFlippedPositions
        End Function


        'IndexCheck
        'This function checks whether a new port number can be given, and if so, returns the new port number.
        Protected Function IndexCheck(ByVal originalIndex As Integer, ByVal portCount As Integer) As Integer
            ' Keeps a run of portCount numbers starting at originalIndex inside one BoundaryLevel
            ' block, or moves its start to the next block. With 32: 10 and 5 give blocks 0 and 0,
            ' so 10 is returned; 30 and 4 give blocks 0 and 1, so 32 is returned. The end is taken
            ' as originalIndex + portCount, so 28 with 4 ports also returns 32.
            Dim lowBound, highBound As Integer
            lowBound = originalIndex \ BoundaryLevel
            highBound = (originalIndex + portCount) \ BoundaryLevel
            If lowBound = highBound Then
                'Return same value, we fit in this box.
                Return originalIndex
            Else
                Return highBound * BoundaryLevel
            End If
        End Function


        'CreateLinks
        'This function creates links.
        Public Sub CreateLinks(ByRef linksColl As LinkCollection, _
                               ByVal nodesColl As NodeCollection, _
                               ByRef bpi124 As Integer)
            ' Builds linksColl in five passes: one LinksLevelStructure per level with NodeDetails
            ' for every node and a LinksStructure for each input of every node after the first;
            ' buffer outputs then inherit PartIDs from the previous level; level-0 links follow
            ' buffer chains to borrow PartIDs; inputs numbered above MaxBPIinFile are traced
            ' through buffers to give waiting links a PartID; finally level-0 links still without
            ' a PartID are removed. The loops count with the Nodes field but read nodesColl, so
            ' both must hold the same nodes.
            Dim tempPort As New PortStructure
            Dim tempNode As New NodeStructure
            Dim tempLevel As New LinksLevelStructure
            Dim smallestLink As Integer
            Dim CheckAngle As Boolean = False
            Dim CurrentNode As String

            Dim tempCurrentLevel As Integer

            Dim CurrentLayer As Integer
            Dim outLevelIndex As Integer


            Dim currentDetails As NodeDetails
            Dim currentSubLinkStruct As LinksStructure

            'paRALaxis angles to the outside world
            Dim vertLinks As New ArrayList()
            ' Parallel lists: vertLinks gets a wired input BPI and lastWire the BPI of the output
            ' paired with it, so a wire can be followed onward through later buffers.
            Dim lastWire As New ArrayList()

            For m As Integer = 0 To Nodes.Count - 1
                ' CheckAngle stays True only while ports are inputs; the first other port ends it,
                ' and every later port of the node, ctNumber ports included, is recorded as an
                ' output.
                CheckAngle = True

                tempNode = nodesColl.item(m)
                'get input/output port lists, put into internal array (node details).
                'foreach input/output port, create one link.

                currentDetails = New NodeDetails
                tempCurrentLevel = tempNode.Level

                ' nodeType keeps the mnemonic text; the later passes recognize buffers by
                ' comparing it with 'BUF'.
                CurrentNode = LogicComponentHelpers.LcmEnumToPLCCode(nodesColl.item(m).nodeLCM)

                currentDetails.nodeType = CurrentNode

                For i As Integer = 0 To tempNode.ports.Count - 1
                    tempPort = CType(tempNode.ports(i), PortStructure)

                    If tempPort.Kind = portType.input And CheckAngle Then
                        currentDetails.inputPorts.Add(tempPort.BPI)
                        'when we find input for gen set level,
                        'any previous level really have any outputs on level 1?
                        If (m <> 0) Then
                            'process all links for this port.
                            currentSubLinkStruct = New LinksStructure
                            ' If an earlier wired input led to this BPI, the link records the BPI
                            ' as portNumber and inputBPI. A buffer moves the wire on to its paired
                            ' output so a later level can continue it; any other node ends the
                            ' wire by setting both list entries to -9999.
                            If lastWire.Contains(tempPort.BPI) Then
                                ' if last levels wire was contructed from this BPI, find the hooked input BPI keep
                                'terminate this link structure.
                                For r As Integer = 0 To lastWire.Count - 1
                                    CurrentLayer = DirectCast(lastWire(r), Integer)
                                    If (CurrentLayer = tempPort.BPI) Then
                                        currentSubLinkStruct.portNumber = CurrentLayer
                                        currentSubLinkStruct.inputBPI = CurrentLayer

                                        If tempNode.nodeName = "BUF" Then
                                            Dim asw As PortStructure = CType(tempNode.ports.Item(i + (tempNode.ports.Count \ 2)), PortStructure)
                                            lastWire(r) = asw.BPI
                                        Else
                                            lastWire(r) = -9999
                                            vertLinks(r) = -9999
                                        End If
                                    End If
                                Next
                            Else   ' If we have never had a wire from this BPI
                                currentSubLinkStruct.portNumber = tempPort.BPI
                            End If

                            currentSubLinkStruct.partId = tempPort.PartID
                            ' For the last node, inputs in the first half of its ports take the
                            ' box number of the matching I/O point; every other link uses the
                            ' node's own BoxNumber.
                            If ((Nodes.Count - 1 = m) And (i < tempNode.ports.Count / 2)) Then
                                Dim tio As IOStructure = tempNode.IOPorts(i)
                                currentSubLinkStruct.nodeLevel = tio.boxNumber
                            Else
                                currentSubLinkStruct.nodeLevel = tempNode.BoxNumber
                            End If

                            ' outLevelIndex is set to -1 just before the test, so every link goes
                            ' to linksColl entry Level - 1, which with levels numbered from 0 in
                            ' file order is the structure of the previous level.
                            outLevelIndex = -1
                            If outLevelIndex <> -1 Then
                                linksColl.item(outLevelIndex).linksList.Add(currentSubLinkStruct)
                            Else
                                linksColl.item(tempCurrentLevel - 1).linksList.Add(currentSubLinkStruct)
                                currentSubLinkStruct = Nothing
                            End If
                        End If
                        ' A wired input starts a wire: its BPI and the BPI of the port half a list
                        ' further on are stored for the checks above on later nodes.
                        If WiredBPIs.Contains(tempPort.BPI) Then
                            vertLinks.Add(tempPort.BPI)
                            Dim wow As PortStructure = CType(tempNode.ports(i + (tempNode.ports.Count \ 2)), PortStructure)
                            lastWire.Add(wow.BPI)
                        End If
                        ' layerNumber gets one entry per input: the first and last nodes take box
                        ' numbers from their I/O points by port index, other nodes repeat their
                        ' BoxNumber.
                        If (0 = m) Or (Nodes.Count - 1 = m) Then
                            Dim tic As IOStructure = CType(tempNode.IOPorts(i), IOStructure)
                            currentDetails.layerNumber.Add((tic.boxNumber))
                        Else
                            currentDetails.layerNumber.Add((tempNode.BoxNumber))
                        End If
                    Else
                        CheckAngle = False
                        currentDetails.outputPorts.Add(tempPort.BPI)
                        currentDetails.outputPortPartIDs.Add(tempPort.PartID)
                    End If
                Next
                tempLevel.nodeDetails.Add(currentDetails)
                currentDetails = Nothing

                ' A level's structure is added when the next node has a higher level, and after
                ' the last node, so nodes of one level must be adjacent in Nodes.
                If (m <> Nodes.Count - 1) Then
                    If (tempNode.Level < Nodes.item(m + 1).Level) Then
                        linksColl.Add(tempLevel)
                        tempLevel = Nothing
                        tempLevel = New LinksLevelStructure()
                    End If
                Else
                    linksColl.Add(tempLevel)
                End If
                tempNode = Nothing
            Next

            Dim previousLevel As ArrayList
            Dim currentLevel As ArrayList
            Dim currentOuput As NodeDetails
            Dim currentInPort As Integer
            Dim currentOutPort As Integer

            Dim currentInPortID As Integer
            Dim CurrentInput As NodeDetails
            Dim previousInput As NodeDetails
            Dim currentPointer As Integer
            Dim refTemp As Integer
            Dim searchIndex As Integer
            ' Pass two: each input p of a buffer on level m looks for an output with the same BPI
            ' and a non-zero PartID among the previous level's nodes. The inner Exit For only
            ' leaves the port loop, so a match in a later node of that level replaces an earlier
            ' one. The buffer's output p takes that PartID and layer only while its own PartID is
            ' 0; otherwise, or with no match, it beeps.
            For m As Integer = 1 To linksColl.Count - 1
                previousLevel = linksColl.item(m - 1).nodeDetails
                currentLevel = linksColl.item(m).nodeDetails
                For n As Integer = 0 To currentLevel.Count - 1
                    currentOuput = CType(currentLevel.Item(n), NodeDetails)
                    If currentOuput.nodeType = "BUF" Then
                        For p As Integer = 0 To currentOuput.inputPorts.Count - 1
                            currentInPort = CInt(currentOuput.inputPorts(p))
                            currentInPortID = -1
                            refTemp = -1
                            For k As Integer = 0 To previousLevel.Count - 1
                                CurrentInput = CType(previousLevel.Item(k), NodeDetails)
                                For t As Integer = 0 To CurrentInput.outputPorts.Count - 1
                                    currentOutPort = CInt(CurrentInput.outputPorts.Item(t))
                                    searchIndex = CInt(CurrentInput.outputPortPartIDs.Item(t))
                                    If (currentOutPort = currentInPort And Not (searchIndex = 0)) Then
                                        currentInPortID = CInt(CurrentInput.outputPortPartIDs.Item(t))
                                        refTemp = CInt(CurrentInput.layerNumber.Item(t))
                                        Exit For
                                    End If
                                Next
                            Next
                            previousInput = currentOuput
                            currentPointer = CInt(previousInput.outputPortPartIDs.Item(p))
                            If Not (currentInPortID = -1) And currentPointer = 0 Then
                                currentOuput.outputPortPartIDs(p) = currentInPortID
                                currentOuput.layerNumber(p) = refTemp
                            Else
                                Beep()
                            End If
                        Next
                    End If
                Next
            Next

            Dim InternalBPI As Integer
            Dim foundBPI As Integer
            Dim possibleNewPort As Integer
            Dim ConnectionLayer As Integer

            Dim indexHolder As Integer
            Dim startLevel As LinksLevelStructure
            Dim scanThisLevel As LinksLevelStructure
            Dim currentLink As LinksStructure
            Dim portStarter As NodeDetails
            Dim portNext As NodeDetails

            Dim smashThisPort As LinksStructure
            Dim tempBPI As Integer
            Dim idHold As Integer
            Dim layHold As Integer

            'lets undo our temporary clear of a new levels ports.
            smallestLink = -999
            startLevel = CType(linksColl.item(0), LinksLevelStructure)
            For m As Integer = 0 To startLevel.linksList.Count - 1
                smashThisPort = CType(startLevel.linksList(m), LinksStructure)
                If (smashThisPort.partId = 0) Then
                    tempBPI = smashThisPort.portNumber
                    If WiredBPIs.Contains(tempBPI) Then
                        tempBPI = smashThisPort.inputBPI
                    End If
                    smallestLink = smashThisPort.portNumber
                    'find in next level scan.
                    For k As Integer = 1 To linksColl.Count - 1
                        'scan the levels
                        scanThisLevel = CType(linksColl.item(k), LinksLevelStructure)
                        For detailsIndex As Integer = 0 To scanThisLevel.nodeDetails.Count - 1
                            portNext = CType(scanThisLevel.nodeDetails(detailsIndex), NodeDetails)
                            For portIndex As Integer = 0 To portNext.inputPorts.Count - 1
                                idHold = CInt(portNext.inputPorts(portIndex))
                                If (idHold = tempBPI And portNext.nodeType = "BUF") Then
                                    layHold = CInt(portNext.outputPorts(portIndex))
                                    possibleNewPort = layHold
                                    tempBPI = layHold
                                    Exit For
                                End If
                            Next
                        Next

                        For f As Integer = 0 To scanThisLevel.linksList.Count - 1
                            currentLink = CType(scanThisLevel.linksList(f), LinksStructure)
                            If (tempBPI = currentLink.portNumber And smashThisPort.partId = 0) Then
                                'Exit if portNumber (the outputPort of the last level) is not in WiredBPIs,
                                'otherwise take over the partID of the link.
                                If Not (WiredBPIs.Contains(smashThisPort.portNumber)) Then
                                    Exit For
                                Else
                                    smashThisPort.partId = currentLink.partId
                                    If Not (smashThisPort.partId = 0) Then
                                        tempBPI = -2
                                    End If
                                    Exit For
                                End If
                            End If
                        Next

                    Next
                End If
            Next


            'start big re-link to previous level stuff.
            Dim levelLinks As ArrayList
            Dim levelDetails As ArrayList
            Dim lastLinks As ArrayList
            Dim outputLevel As ArrayList
            ' Pass four runs over every level L and every input p of each node there.
            For L As Integer = 0 To linksColl.Count - 1
                'linksColl >holds everything we want to view up/down.
                levelLinks = linksColl.item(L).linksList
                levelDetails = linksColl.item(L).nodeDetails
                For n As Integer = 0 To levelDetails.Count - 1
                    currentOuput = CType(levelDetails.Item(n), NodeDetails)
                    'for each port in sub levels we need to find the level below it that links.


                    '===============================================
                    For p As Integer = 0 To currentOuput.inputPorts.Count - 1
                        If currentOuput.nodeType = "BUF" Then
                            ConnectionLayer = CInt(currentOuput.outputPorts(p))
                            ' A buffer whose output p is BPI 124 sets bpi124 to the PartID of the
                            ' previous level's link for its input; with several such links the
                            ' last one wins.
                            If ConnectionLayer = 124 Then
                                InternalBPI = CInt(currentOuput.inputPorts(p))
                                lastLinks = linksColl.item(L - 1).linksList
                                For wq As Integer = 0 To lastLinks.Count - 1
                                    With CType(lastLinks.Item(wq), LinksStructure)
                                        If (.portNumber = InternalBPI) Then
                                            bpi124 = .partId
                                        End If
                                    End With
                                Next    'wq, investigates finished.
                            End If
                        End If
                        InternalBPI = CInt(currentOuput.inputPorts(p))
                        ' Inputs numbered above MaxBPIinFile are traced: from level L on, a buffer
                        ' input equal to the paired output number moves the search to that
                        ' buffer's output, and the first link in a level with that number and a
                        ' non-zero PartID gives foundBPI, its nodeLevel and the level index.
                        If (InternalBPI > MaxBPIinFile) Then

                            'LinksStructure.portNumber & BPIs
                            tempBPI = CInt(currentOuput.inputPorts(p))
                            possibleNewPort = CInt(currentOuput.outputPorts(p))
                            ConnectionLayer = CInt(currentOuput.layerNumber(p))

                            foundBPI = -1
                            indexHolder = -1

                            For k As Integer = L To linksColl.Count - 1
                                previousLevel = linksColl.item(k).linksList
                                currentLevel = linksColl.item(k).nodeDetails
                                For q As Integer = 0 To currentLevel.Count - 1
                                    portStarter = CType(currentLevel.Item(q), NodeDetails)
                                    For t As Integer = 0 To portStarter.inputPorts.Count - 1
                                        currentInPort = CInt(portStarter.inputPorts.Item(t))
                                        If (currentInPort = possibleNewPort And portStarter.nodeType = "BUF") Then
                                            possibleNewPort = CInt(portStarter.outputPorts(t))
                                            indexHolder = -1
                                            foundBPI = 0
                                            Exit For
                                        End If
                                    Next
                                    If foundBPI <> -1 Then
                                        Exit For
                                    End If
                                Next

                                For z As Integer = 0 To previousLevel.Count - 1
                                    currentLink = CType(previousLevel.Item(z), LinksStructure)
                                    If (currentLink.portNumber = possibleNewPort And Not (currentLink.partId = 0)) Then
                                        foundBPI = currentLink.partId
                                        ConnectionLayer = currentLink.nodeLevel
                                        indexHolder = k
                                        Exit For
                                    End If
                                Next
                                If foundBPI <> -1 Then Exit For
                            Next
                            Dim whatNode As Integer = -1
                            Dim whatLevel As Integer = -1

                            ' The search for the buffer whose output equals the input's own BPI
                            ' starts after the level where foundBPI was found, or at level 0 when
                            ' nothing was found; that buffer's input names the zero-PartID links
                            ' one level lower that receive foundBPI and the layer.
                            For y As Integer = indexHolder + 1 To linksColl.Count - 1
                                outputLevel = linksColl.item(y).nodeDetails
                                For z As Integer = 0 To outputLevel.Count - 1
                                    portStarter = CType(outputLevel.Item(z), NodeDetails)
                                    For aa As Integer = 0 To portStarter.outputPorts.Count - 1
                                        If (CInt(portStarter.outputPorts(aa)) = tempBPI And portStarter.nodeType = "BUF") Then
                                            whatNode = CInt(portStarter.inputPorts(aa))
                                            whatLevel = y
                                            Exit For
                                        End If
                                    Next
                                    If whatNode <> -1 Then Exit For
                                Next
                                If whatNode <> -1 Then Exit For
                            Next

                            For w As Integer = 0 To linksColl.item(whatLevel - 1).linksList.Count - 1
                                currentLink = CType(linksColl.item(whatLevel - 1).linksList.Item(w), LinksStructure)
                                If (currentLink.portNumber = whatNode And currentLink.partId = 0) Then
                                    currentLink.partId = foundBPI
                                    currentLink.nodeLevel = ConnectionLayer
                                End If
                            Next

                        End If

                    Next

                    '===============================================

                Next
            Next


            Dim tempHold As Integer
            ' Pass five removes level-0 links whose PartID is still 0. The index only advances
            ' when nothing is removed, because RemoveAt shifts later entries left; PartIDs [5, 0,
            ' 0, 7] leave [5, 7].
            tempHold = linksColl.item(0).linksList.Count

            Dim JTE As LinksStructure

            Dim ji As Integer = 0
            While ji < tempHold
                JTE = CType(linksColl.item(0).linksList(ji), LinksStructure)
                If (JTE.partId = 0) Then
                    linksColl.item(0).linksList.RemoveAt(ji)
                    tempHold -= 1
                Else
                    ji += 1
                End If
            End While

        End Sub

        ''' <summary>
        ''' Called by RipplePort after pnp, an output of prevNode at portIndex, got a new BPI; it
        ''' makes every consumer in pnp.NextNodePort follow. Consumers must be on the next level,
        ''' and one that is not stops the loop. Normally each consumer input takes the new BPI and
        ''' keeps the old one in RippledBPI. With StopGateRipple set, a buffer feeding a gate whose
        ''' number differs is split instead: the gate gets a fresh number and the buffer gains a new
        ''' input/output pair carrying it. Returns True when any gate input changed; errors are
        ''' printed and swallowed.
        ''' </summary>
        Protected Function CatchDuplicateBINs(ByVal pnp As PortStructure, ByVal portIndex As Integer, ByVal prevNode As NodeStructure, ByVal StopGateRipple As Boolean) As Boolean
            Dim catchAFire As Boolean = False
            Dim dupBPI As Integer = pnp.BPI
            Dim key As String = "CatchDuplicateBPIs"
            Dim condemnedSections As New List(Of Integer)
            Dim newNortOutput As New Nortex
            Dim newNortLower As New Nortex
            Dim oldInputPort As PortStructure = Nothing
            Dim tempore As List(Of Nortex)
            Dim tempino As Nortex
            Dim nextNort As Nortex
            Dim ThisNode As NodeStructure
            Dim NodePort As PortStructure
            Dim newOutPortIndex As Integer
            Dim newOutputPort As PortStructure
            Dim newNortInput As Nortex

            Dim testNode As NodeStructure
            Dim testPort As PortStructure
            Dim thisPort As PortStructure
            Dim levelNode As NodeStructure
            Dim levelPort As PortStructure
            Dim bufferPort As PortStructure
            Dim newNortex As Nortex
            Dim NodePortNorts As Nortex
            Dim iconClass As ArrayList
            Dim breakPoint As Integer

            Try
                If prevNode.nodeLCM = LogicComponentMnemonics.Buffer Then
                    ' A buffer's output pairs with the input half a list earlier; with 6 ports,
                    ' output 4 pairs with input 1. CInt rounds the half to even, so an even port
                    ' count is needed for the pairing to hold.
                    oldInputPort = CType(prevNode.ports(portIndex - CInt(prevNode.ports.Count / 2)), PortStructure)
                    If oldInputPort.PreviousNodePort IsNot Nothing Then
                        Reporter(key & " Old Input Port->", prevNode.Level, prevNode.NodeNumber, oldInputPort.PortIndex, oldInputPort.BPI, oldInputPort.Kind, oldInputPort.PreviousNodePort, False, False)
                    End If
                End If
                'Now hook up all the upper ports to the new output port.
                For nextNodes As Integer = 0 To pnp.NextNodePort.Count - 1
                    nextNort = CType(pnp.NextNodePort.Item(nextNodes), Nortex)
                    ThisNode = CType(Nodes.item(nextNort.NodeIndex), NodeStructure)

                    ' if from a buffer to a gate then...(need to reverse ripple later)
                    If ThisNode.Level <> prevNode.Level + 1 Then
                        Beep()
                        'This should never be called.
                        'back out of this function call.
                        Exit For
                    End If

                    NodePort = CType(ThisNode.ports(nextNort.PortIndex), PortStructure)
                    ' Rename in place unless StopGateRipple is set and a buffer drives a gate;
                    ' Changed marks the consumer for later passes, and only a gate consumer counts
                    ' toward the result.
                    If (Not StopGateRipple) Or (Not (prevNode.nodeLCM = LogicComponentMnemonics.Buffer) Or (ThisNode.nodeLCM = LogicComponentMnemonics.Buffer)) Then
                        If NodePort.BPI <> dupBPI Then
                            NodePort.RippledBPI = NodePort.BPI
                            NodePort.BPI = dupBPI
                            NodePort.Changed = True
                        End If
                        If ThisNode.nodeLCM <> LogicComponentMnemonics.Buffer Then
                            catchAFire = True
                        End If
                    ElseIf NodePort.BPI <> dupBPI Then
                        catchAFire = True
                        condemnedSections.Add(nextNodes)
                        ' The gate input gets the next free number within its boundary range from
                        ' LevelMaster's next level, and its slot in pnp.NextNodePort is recorded
                        ' for removal after the loop, since removing now would shift indices still
                        ' being read.
                        NodePort.BPI = LevelMaster.NextLevel.FindNextPortNumber(ThisNode.BoundaryLo, ThisNode.BoundaryHi)
                        NodePort.Changed = True

                        'build new buffer output port.
                        testPort = New PortStructure
                        ' The copy takes the buffer input that feeds pnp, including its driver, so
                        ' the new pair is fed by the same wire.
                        With testPort
                            .BPI = oldInputPort.BPI
                            .RippledBPI = oldInputPort.RippledBPI
                            .Changed = True
                            .Kind = oldInputPort.Kind
                            .PartID = oldInputPort.PartID
                        End With
                        newNortInput = New Nortex With {.NodeIndex = oldInputPort.PreviousNodePort.NodeIndex, .PortIndex = oldInputPort.PreviousNodePort.PortIndex}
                        testPort.PreviousNodePort = newNortInput

                        'find out where in the pecking order we take place 
                        newOutPortIndex = CInt(prevNode.ports.Count / 2)
                        'build new nortex output linking stuff.
                        newNortOutput.NodeIndex = pnp.PreviousNodePort.NodeIndex
                        newNortOutput.PortIndex = newOutPortIndex
                        newOutputPort = New PortStructure
                        With newOutputPort
                            .Kind = portType.output
                            .BufferIndex = pnp.BufferIndex
                            .PortIndex = newOutPortIndex
                            .BPI = NodePort.BPI
                            .RippledBPI = pnp.RippledBPI
                            .Changed = True
                            .PartID = pnp.PartID
                            .NextNodePort.Add(nextNort)
                            .PreviousNodePort = newNortOutput
                        End With

                        'build lower nortxes here
                        newNortLower.NodeIndex = pnp.PreviousNodePort.NodeIndex
                        ' The new input is inserted at Count / 2, the end of the input half.
                        ' Example with 4 ports: the input lands at 2, the old outputs move to 3
                        ' and 4, and the new output is appended at 5, the value stored here before
                        ' the insertion.
                        newNortLower.PortIndex = prevNode.ports.Count + 1
                        testPort.NextNodePort.Add(newNortLower)
                        testPort.PortIndex = newOutPortIndex
                        prevNode.ports.Insert(newOutPortIndex, testPort)
                        prevNode.ports.Add(newOutputPort)
                        NodePort.Changed = True

                        'build connect-back linking stuff.
                        NodePort.PreviousNodePort.PortIndex = newNortLower.PortIndex
                        ' If the copied input has a driver (NodeIndex not -1), that driver's port
                        ' also lists newNortOutput as a consumer.
                        If (testPort.PreviousNodePort.NodeIndex <> -1) Then
                            testNode = CType(Nodes.item(testPort.PreviousNodePort.NodeIndex), NodeStructure)
                            thisPort = CType(testNode.ports.Item(testPort.PreviousNodePort.PortIndex), PortStructure)
                            thisPort.NextNodePort.Add(newNortOutput)
                        End If

                        ' Inserting at newOutPortIndex moved every old output up by one, so
                        ' next-level inputs pointing into this buffer at indices from
                        ' newOutPortIndex up to, but not including, the appended index are moved
                        ' up by one as well.
                        For Each levelNode In Nodes
                            If levelNode.Level = prevNode.Level + 1 Then
                                For Each levelPort In levelNode.ports
                                    If levelPort.Kind = portType.input Then
                                        If (levelPort.PreviousNodePort.PortIndex >= newOutPortIndex) And (levelPort.PreviousNodePort.PortIndex < newNortLower.PortIndex) Then
                                            If levelPort.PreviousNodePort.NodeIndex = newNortLower.NodeIndex Then
                                                newNortex = New Nortex With {.PortIndex = levelPort.PreviousNodePort.PortIndex + 1, .NodeIndex = levelPort.PreviousNodePort.NodeIndex}
                                                levelPort.PreviousNodePort = newNortex

                                            End If
                                            'we bumped the node right... we should then renumber it's outputs.
                                        End If
                                    End If
                                Next
                            End If
                        Next

                        ' Buffer inputs get their NextNodePort rebuilt: entries inside the shifted
                        ' range become shifted copies, entries of -1/-1 are dropped, and others
                        ' are kept.
                        For Each bufferPort In prevNode.ports
                            If bufferPort.Kind = portType.input Then
                                iconClass = New ArrayList
                                For Each NodePortNorts In bufferPort.NextNodePort
                                    If (NodePortNorts.NodeIndex = -1) And (NodePortNorts.PortIndex = -1) Then
                                        'youu're all mine now!
                                    ElseIf (NodePortNorts.PortIndex >= newOutPortIndex) And (NodePortNorts.PortIndex < newNortLower.PortIndex) Then
                                        newNortex = New Nortex With {.PortIndex = NodePortNorts.PortIndex + 1, .NodeIndex = NodePortNorts.NodeIndex}
                                        iconClass.Add(newNortex)
                                    Else
                                        iconClass.Add(NodePortNorts)
                                    End If
                                Next
                                bufferPort.NextNodePort = iconClass
                            End If
                        Next
                    End If
                Next

                ' condemned sections dispensing work goes here.
                ' when the "<" character goes to the grave.
                tempore = New List(Of Nortex)
                For Each tempNort As Integer In condemnedSections
                    If CType(pnp.NextNodePort(tempNort), Nortex).PortIndex = newNortOutput.PortIndex Or CType(pnp.NextNodePort(tempNort), Nortex).PortIndex = newNortLower.PortIndex Then
                        breakPoint = 0
                    End If
                    tempore.Add(CType(pnp.NextNodePort(tempNort), Nortex))
                Next

                Dim nextIndex As Integer
                ' Each copied Nortex is removed from pnp.NextNodePort by value, and the scan
                ' repeats until no equal entry remains, so duplicates go too.
                For Each tempNort2 As Nortex In tempore
                    Dim tempCO As Boolean = True
                    While tempCO
                        tempCO = False
                        For nextIndex = 0 To pnp.NextNodePort.Count - 1
                            tempino = CType(pnp.NextNodePort(nextIndex), Nortex)
                            If (tempino.PortIndex = tempNort2.PortIndex) And (tempino.NodeIndex = tempNort2.NodeIndex) Then
                                tempCO = True
                                pnp.NextNodePort.RemoveAt(nextIndex)
                                Exit For
                            End If
                        Next
                    End While
                Next


            Catch ex As Exception
                Beep()
                Console.WriteLine("CatchDuplicateBPIs exception " & ex.Message)

            End Try
            Return catchAFire

        End Function

        'Normalize is the big flow of control for the process of Constraining the ports on the logic to within the rectangles
        Protected Function Normalize() As Boolean
            ' Gives each port the lowest number LevelMaster holds for it: FillLevelsInfo loads
            ' LevelMaster, then nodes are visited through reOrder, which PrioritizeNodes must have
            ' built, except its last place. When a port's number differs from a non-negative
            ' lowest number, FindDupPortsAndRipple renames inputs with that number on this and
            ' later nodes of the level and ripples the change back; for an output port only
            ' matching inputs are renamed. For non-buffers portCount is aligned to a block by
            ' IndexCheck. The result is True in every path.
            Dim NoMoreEnder As Boolean = True
            Dim thisLevel As Integer = Nodes.item(Nodes.Count - 1).Level
            Dim ThisNode As New NodeStructure
            Dim stdErr As TextWriter = Console.Error
            Dim LastLevel As Integer = -1
            Dim portCount As Integer
            FillLevelsInfo()
            For m As Integer = 0 To Nodes.Count - 2
                ThisNode = Nodes.item(reOrder(m))
                ' On a level change portCount restarts at 0 and LevelMaster switches to the new
                ' level before any lookup.
                If ThisNode.Level <> LastLevel Then
                    portCount = 0
                    LastLevel = ThisNode.Level
                    'levelmaster is set here.
                    LevelMaster.PresentLevel = LastLevel
                End If
                'Get initial nodes level master constrainment started.
                If ThisNode.nodeLCM <> LogicComponentMnemonics.Buffer Then
                    portCount = IndexCheck(portCount, ThisNode.ports.Count)
                End If

                For pctr As Integer = 0 To ThisNode.ports.Count - 1
                    Dim LevelChnagePort As PortStructure = CType(ThisNode.ports.Item(pctr), PortStructure)
                    If LevelChnagePort.Kind = portType.input Then
                        If m < 0 Then Exit For
                        Dim PortNumber As Integer = LevelChnagePort.BPI
                        ' A negative answer from LevelMaster leaves the port unchanged.
                        Dim LowestPortNumber As Integer = LevelMaster.FindLowestInputPortNumber(PortNumber)
                        If Not (PortNumber = LowestPortNumber) And (LowestPortNumber >= 0) Then
                            FindDupPortsAndRipple(m, LastLevel, PortNumber, LowestPortNumber)
                            portCount += 1
                        End If
                        'update new outputs
                    ElseIf LevelChnagePort.Kind = portType.output Then
                        If m = Nodes.Count - 1 Then
                            Exit For
                        Else
                            Dim PortNumber As Integer = LevelChnagePort.BPI
                            Dim LowestPortNumber As Integer = LevelMaster.FindLowestOutputPortNumber(PortNumber)
                            If (Not (PortNumber = LowestPortNumber) And (LowestPortNumber >= 0)) Then
                                FindDupPortsAndRipple(m, LastLevel, PortNumber, LowestPortNumber)
                                portCount += 1
                            End If
                        End If
                    End If
                Next
                ThisNode = Nothing
            Next
            Return NoMoreEnder
        End Function


        'FindDupPortsAndRipple is used by the normalize method to attempt to fix error conditions during translation of the logic
        Protected Sub FindDupPortsAndRipple(ByVal NodeStart As Integer, ByVal ThisLevel As Integer, ByVal OldPortNumber As Integer, ByVal NewPortNumber As Integer)
            ' Walks reOrder from place NodeStart while the level stays ThisLevel; PrioritizeNodes
            ' keeps each level's nodes adjacent in reOrder, so the walk covers the rest of that
            ' level. Every input with OldPortNumber gets NewPortNumber and remembers the old one
            ' in RippledBPI, and RipplePort renames the driving output with StopGateRipple False,
            ' so a buffer driving a gate is renamed rather than split.
            Dim ThisNode As New NodeStructure
            Dim ThisPort As PortStructure
            For NodeIndex As Integer = NodeStart To Nodes.Count - 2
                ThisNode = Nodes.item(reOrder(NodeIndex))
                If ThisNode.Level <> ThisLevel Then
                    Exit For
                Else
                    For PortIndex As Integer = 0 To ThisNode.ports.Count - 1
                        ThisPort = CType(ThisNode.ports.Item(PortIndex), PortStructure)
                        With ThisPort
                            If .Kind = portType.input Then
                                If .BPI = OldPortNumber Then
                                    'lets not forget that we may have rippled this output from an input.
                                    .RippledBPI = .BPI
                                    .BPI = NewPortNumber
                                    .Changed = True
                                    RipplePort(ThisPort, NewPortNumber, False)
                                End If
                            End If
                        End With
                    Next
                End If
            Next
        End Sub


        'RipplePort
        Protected Function RipplePort(ByVal ThisPort As PortStructure, ByVal newPortNum As Integer, ByVal StopGateRipple As Boolean) As Boolean

            ' Renames the output that drives ThisPort to newPortNum and then lets
            ' CatchDuplicateBINs bring that output's other consumers in line. The driver comes
            ' from PreviousNodePort; when its BPI differs from ThisPort's old number in
            ' RippledBPI, the driving node's outputs are searched for one carrying the old number,
            ' and the original port is kept, with a beep, if none is found. Returns False when the
            ' driver already carried newPortNum or on any exception, otherwise the
            ' CatchDuplicateBINs result.
            Dim RippleFirst As Boolean
            Try
                'find the node port at the input that hooks to ThisPort
                Dim RippleDest As NodeStructure
                Dim BackHoe As PortStructure
                With ThisPort
                    RippleDest = CType(Nodes.item(.PreviousNodePort.NodeIndex), NodeStructure)
                    BackHoe = CType(RippleDest.ports(.PreviousNodePort.PortIndex), PortStructure)
                    If ThisPort.RippledBPI <> BackHoe.BPI Then
                        Dim oldBpiHold As Integer = ThisPort.RippledBPI
                        Dim FoundIt As Boolean = False
                        ' Only output ports are searched, and the first one with the old number is
                        ' used.
                        For Each testPort As PortStructure In RippleDest.ports
                            If (testPort.Kind = portType.output) AndAlso (testPort.BPI = oldBpiHold) Then
                                BackHoe = Nothing
                                BackHoe = testPort
                                FoundIt = True
                                Exit For
                            End If
                        Next
                        If FoundIt Then
                        Else
                            Beep()
                        End If
                    End If
                    BackHoe.RippledBPI = BackHoe.BPI
                    BackHoe.BPI = newPortNum
                    BackHoe.Changed = True
                    If BackHoe.RippledBPI = BackHoe.BPI Then
                        Return False
                    End If
                    Reporter("RipplePort to CatchDuplicateBINs", RippleDest.Level, RippleDest.NodeNumber, BackHoe.PortIndex, BackHoe.BPI, BackHoe.Kind, .PreviousNodePort, False, False)
                    RippleFirst = CatchDuplicateBINs(BackHoe, .PreviousNodePort.PortIndex, RippleDest, StopGateRipple)
                End With
            Catch ex As Exception
                Beep()
                Console.WriteLine("RipplePort exception " & ex.Message)
                Return False
            End Try
            Return RippleFirst
        End Function


        'CheckPortBoundries
        Protected Function CheckPortBoundries() As Boolean
            ' Scans nodes 1 to Count - 2, rewrites NodeNumber to the node's position, and returns
            ' True at the first non-buffer that LevelMaster reports from CheckAllPortBoundaries.
            ' LastLevel starts at 0, so PresentLevel first changes at a node above level 0 and
            ' level-0 nodes are checked under whatever level LevelMaster held before.
            Dim ThisNode As NodeStructure
            Dim LastLevel As Integer = 0
            For NodeCounter As Integer = 1 To Nodes.Count - 2
                ThisNode = Nodes.item(NodeCounter)
                ThisNode.NodeNumber = NodeCounter
                If ThisNode.nodeLCM <> LogicComponentMnemonics.Buffer Then
                    If ThisNode.Level <> LastLevel Then
                        LastLevel = ThisNode.Level
                        LevelMaster.PresentLevel = LastLevel
                    End If
                    If (LevelMaster.CheckAllPortBoundaries(ThisNode)) Then
                        Return True
                    End If
                End If
                ThisNode = Nothing
            Next
            Return False
        End Function

        'RemoveDuplicates
        Protected Sub RemoveDuplicates()
            ' For every buffer except the last node, sorts inputs by BPI with their outputs, then
            ' repeatedly removes one run of adjacent ports with equal BPI and kind. The run starts
            ' at placeHolder with dupPortsFound extra copies; those copies and the same number of
            ' ports at the end of the list are removed. forwardPorts is built from the shortened
            ' list with the ports at placeHolder and at placeHolder plus half the count repeated
            ' dupPortsFound extra times, so it has as many entries as newPorts, and ReplacePorts
            ' renames next-level inputs through that pairing.
            Dim FinishedLevelSearch As Boolean
            Dim ThisNode As New NodeStructure
            Dim dupPortSearch2 As Integer
            Dim stdErr As TextWriter = Console.Error
            Dim dupPortsFound As Integer   'Counter for number of ports to remove.
            Dim placeHolder As Integer
            Dim forwardPorts As New ArrayList
            Dim tmpPort2 As PortStructure
            Dim tmpPort As PortStructure
            Dim portIndexer, level, _indexer As Integer
            Dim newPorts As New ArrayList
            FinishedLevelSearch = False
            For nodeIndex As Integer = 0 To Nodes.Count - 2
                ThisNode = Nodes.item(nodeIndex)
                dupPortsFound = 0
                dupPortSearch2 = 0
                If ThisNode.nodeLCM = LogicComponentMnemonics.Buffer Then
                    SortNodes(ThisNode.ports, portType.input)
                    FinishedLevelSearch = False
                    Try
                        Do Until FinishedLevelSearch
                            'build forwards ports list.
                            newPorts.InsertRange((0), ThisNode.ports)
                            ' newPorts keeps the port list as it was before removal, so
                            ' ReplacePorts can look up the old numbers.
                            For portIndexer = 0 To ThisNode.ports.Count - 2
                                ' The pass is marked finished only when the scan reaches the
                                ' second-to-last port; an Exit For after a run leaves it False, so
                                ' the Do loop scans again once that run is removed.
                                If (portIndexer = ThisNode.ports.Count - 2) Then FinishedLevelSearch = True
                                tmpPort2 = CType(ThisNode.ports(portIndexer), PortStructure)
                                tmpPort = CType(ThisNode.ports(portIndexer + 1), PortStructure)
                                If (tmpPort2.BPI = tmpPort.BPI) And (tmpPort2.Kind = tmpPort.Kind) Then
                                    'we have found a duplicate port
                                    If 0 = dupPortsFound Then placeHolder = portIndexer
                                    dupPortsFound += 1     'this "if" code counts the number of Apples
                                ElseIf 0 <> dupPortsFound Then
                                    Exit For 'given certain conditions attempt a break
                                End If   'The required conditions were not met, rotten apple discount
                            Next

                            If dupPortsFound > 0 Then  'If we got a rotten apple then throw that bad boy out.
                                ThisNode.ports.RemoveRange(placeHolder + 1, dupPortsFound)
                                ThisNode.ports.RemoveRange(ThisNode.ports.Count - dupPortsFound, dupPortsFound)
                            End If

                            For portIndexer = 0 To ThisNode.ports.Count - 1
                                '    if we are at the merge point
                                If portIndexer = placeHolder Then
                                    'yo... this merge is going no where fast.
                                    For _indexer = 0 To dupPortsFound - 1
                                        'take merge point, set to next port.(bad dust)
                                        forwardPorts.Add(ThisNode.ports(portIndexer))
                                    Next
                                End If
                                If portIndexer = placeHolder + (ThisNode.ports.Count / 2) Then
                                    'yo... this merge is going no where fast.
                                    For _indexer = 0 To dupPortsFound - 1
                                        'take merge point, and fill it with buffer of rotten data.
                                        forwardPorts.Add(ThisNode.ports(portIndexer))
                                    Next
                                End If
                                'take all node in a new link array, ajust nextport connects to match
                                'later levels.
                                forwardPorts.Add(ThisNode.ports(portIndexer))
                            Next

                            Try
                                'grab next level.
                                level = CType(Nodes.item(nodeIndex), NodeStructure).Level + 1
                                ' Next-level nodes are searched from this buffer's position
                                ' onward, so they must follow it in Nodes.
                                For nodeLoop As Integer = nodeIndex To Nodes.Count - 1
                                    'find next level from node list(everything).
                                    If CType((Nodes.item(nodeLoop)), NodeStructure).Level = level Then
                                        ReplacePorts(forwardPorts, newPorts, CType(Nodes.item(nodeLoop), NodeStructure).ports)
                                    End If
                                Next
                            Catch ex As Exception
                                Beep()
                                stdErr.WriteLine("Error in Replacing the old ports in successive Levels : " & ex.Message)
                            End Try
                            ' Both work lists are reused by every iteration of the Do loop, so
                            ' they are cleared here.
                            newPorts.Clear()
                            forwardPorts.Clear()
                            dupPortsFound = 0
                        Loop
                    Catch ex As Exception
                        Beep()
                        stdErr.WriteLine(String.Format("Error Working node {0} during 'Removing Duplicates' in main loop : {1}", nodeIndex, ex.Message))
                        stdErr.WriteLine("Error 'Removing Duplicates' in main loop : " & ex.Message)
                    End Try
                    ThisNode = Nothing
                End If
            Next
        End Sub


        'ReplacePorts
        Protected Sub ReplacePorts(ByVal newPorts As ArrayList, ByVal oldPorts As ArrayList, ByRef ports As ArrayList)
            ' For each input at the start of a consumer's list, finds the first old port with the
            ' same BPI whose kind is not input and gives the consumer the BPI of the new port at
            ' the same index. The scan stops at the first non-input port and never reaches the
            ' last port; newPorts must be at least as long as oldPorts.
            For portIndex As Integer = 0 To ports.Count - 2
                Dim tempPort As PortStructure = CType(ports(portIndex), PortStructure)
                If tempPort.Kind <> portType.input Then Exit For
                For n As Integer = 0 To oldPorts.Count - 1
                    Dim renamePort As PortStructure = CType(newPorts(n), PortStructure)
                    Dim renameThis As PortStructure = CType(oldPorts(n), PortStructure)
                    If (tempPort.BPI = renameThis.BPI) And (tempPort.Kind = portType.input) And Not (renameThis.Kind = portType.input) Then
                        tempPort.BPI = renamePort.BPI
                        tempPort.Changed = True
                        Exit For
                    End If
                Next
            Next
        End Sub

        'RemoveIODups
        Protected Sub RemoveIODups(ByRef iolist As ArrayList)
            Dim hij, i, j As Integer
            Dim ioIndex As IOStructure
            Dim ioIndex2 As IOStructure
            Dim ioIndex3 As IOStructure
            Dim ioFirst As IOStructure
            Dim ioNext As IOStructure

            For i = 0 To iolist.Count - 2
                ioIndex = CType(iolist.Item(i), IOStructure)
                For j = i + 1 To iolist.Count - 1
                    ioIndex2 = CType(iolist.Item(j), IOStructure)
                    If ioIndex.ioNumber > ioIndex2.ioNumber Then
                        ioIndex3 = CType(iolist.Item(i), IOStructure)
                        ioIndex = ioIndex2
                        ioIndex2 = ioIndex3
                    End If
                Next
            Next

            ' Drops every later entry whose ioNumber equals an earlier one unless the number is
            ' wired, keeping the first; each entry is compared with all later ones, so the list
            ' order does not matter. hij tracks the shrinking count and j only advances when
            ' nothing is removed. Example: numbers [5, 7, 5, 5] with 5 not wired become [5, 7].
            hij = iolist.Count
            i = 0
            j = 1
            While i < hij - 1
                ioFirst = CType(iolist.Item(i), IOStructure)
                While j < hij
                    ioNext = CType(iolist.Item(j), IOStructure)
                    If ioFirst.ioNumber = ioNext.ioNumber And Not WiredBPIs.Contains(ioFirst.ioNumber) Then
                        iolist.RemoveAt(j)
                        hij = hij - 1
                    Else
                        j = j + 1
                    End If
                End While
                i = i + 1
                j = i + 1
            End While
        End Sub

        'ToColonOrNotToColon()
        'This function will return either FinalChar or FinalChar preceded by a colon.
        'Counters and timers get no colon.
        Protected Function ToColonOrNotToColon(ByVal FinalChar As String, ByVal NodesLCM As LogicComponentMnemonics) As String
            ' CreateOutputFile uses it for node and line separators: after a gate's text
            ' '...:1,2:3' the '|' separator gives '...:1,2:3:|', and ParseRawCode later skips the
            ' empty token after that last ':'.
            If ((NodesLCM = LogicComponentMnemonics.Counter) Or (NodesLCM = LogicComponentMnemonics.DropOutTimer) Or (NodesLCM = LogicComponentMnemonics.PickupTimer)) Then
                Return FinalChar
            End If
            Return ":" & FinalChar
        End Function


        'Constrain is the orchestra controlling the constraintment of logic.
        'It calculates smarter port numbers to give.
        Protected Function Constrain(Optional ByVal stopGateRipple As Boolean = False) As Boolean
            ' Sets input blocks with SetBoundaries, then visits nodes 1 to Count - 2, setting
            ' NodeNumber to the position and LevelMaster to the node's level. A node LevelMaster
            ' reports in the wrong block is logged and renumbered by RevampPortNumbers, and every
            ' port left with Changed set is rippled back to its driver with stopGateRipple.
            ' Returns True if any ripple changed a gate input; errors are printed and the value so
            ' far is returned.
            Dim NoMore As Boolean = False
            Dim key As String = "Constrain"
            Try
                Dim ThisNode As New NodeStructure
                Dim stdErr As TextWriter = Console.Error

                Dim outNorts As New ArrayList
                Dim inNorts As New ArrayList
                Dim outPorts As New ArrayList
                Dim inPorts As New ArrayList
                Dim LastLevel As Integer = 0
                SetBoundaries()  'Any buffers on this level that have 32 significant inputs constrained to that level set the level boundaries.
                For NodeCounter As Integer = 1 To Nodes.Count - 2
                    ThisNode = Nodes.item(NodeCounter)
                    ThisNode.NodeNumber = NodeCounter
                    If ThisNode.Level <> LastLevel Then
                        LastLevel = ThisNode.Level
                        LevelMaster.PresentLevel = LastLevel
                    End If
                    If LevelMaster.CheckAllPortBoundaries(ThisNode) Then   'see if any of the ports are constrained to the wrong rectangle.
                        _myFileHandler.WriteStuff(ICompilerFileHandler.Files.OptimizerLog, $"Constrain has found Node {ThisNode.NodeNumber} at level {ThisNode.Level} needs boundary level alignment.")
                        LevelMaster.RevampPortNumbers(ThisNode)
                        For t As Integer = 0 To ThisNode.ports.Count - 1
                            Dim testPort As PortStructure = CType(ThisNode.ports(t), PortStructure)
                            If testPort.Changed Then
                                ' Results are joined with Or, so one gate change anywhere makes
                                ' the result True.
                                NoMore = NoMore Or RipplePort(testPort, testPort.BPI, stopGateRipple)
                            End If
                        Next
                    End If
                    ThisNode = Nothing

                Next
            Catch ex As Exception
                Beep()
                Console.WriteLine("Constrain exception " & ex.Message)
            End Try

            Return NoMore
        End Function


        '1. Boundaries are now established within a level that are related to port constraints...
        '2. With respect to this boundary, the inputs are numbered in the second pass within the level.
        '3. What ever level you are on, ports from all future levels are numbered in the 3rd pass
        'It does not really consider the problem of routing again to numbers that happen to be
        'in boundaries other than the current ones.

        Protected Sub SetBoundaries()
            ' Recounts ports and virtual inputs on every node, then sets blocks for levels 1
            ' through the last level minus 2; with a last level of 5 that is levels 1, 2 and 3,
            ' and a last level of 2 or less processes none.
            Dim key As String = "SetBoundaries"
            Dim oThisNode As NodeStructure = Nodes.item(Nodes.Count - 1)
            Dim oLastLevel As Integer = oThisNode.Level
            Try
                ResetAllNodesPortCount()
                ResetAllNodesVirtualCounts()
                For nextLevel As Integer = 1 To oLastLevel - 2
                    SetBoundariesThisLevel(nextLevel)
                Next
            Catch ex As Exception
                Beep()
                Console.WriteLine("{0} exception {1}", key, ex.Message)
            End Try
        End Sub

        '1. Set PortCounts for this level: the number of inputs belonging to gates on this level that exceed our current DR's capacity, and the 1st boundary
        '2. Now set input numbers within a boundary, stepping from the first to the next successive boundaries
        '   as needed. In step 1 we first gave out inputs to buffers and then to gates. So we should not have any
        '   cases of a buffer's inputs not fitting in the last boundary of gates but fitting in the next one, nor any cases
        '   of a buffer's inputs' port numbers to be assigned in 2 boundaries so we don't have to break up its ports.
        '   3. Traverse all future levels and renumber the inputs to gates and buffers on those levels to these ports
        '   This should result in adding links. And we should also reassign outputs to any buffers in the next level,
        '   plus reassign their inputs to the link. For now we will add links at the end.

        Protected Sub SetBoundariesThisLevel(ByVal ThisLevel As Integer)
            ' Places the inputs of level ThisLevel into blocks of BoundaryLevel: every node first
            ' starts at block 0, buffers are then moved past the blocks the level's inputs fill,
            ' and while any block holds more than BoundaryLevel inputs the smallest node covering
            ' the lowest such block moves up one block. _boundaries carries the per-block counts
            ' throughout.
            Dim key As String = "SetBoundariesThisLevel"
            Dim NumberOfNodeInputsThisLevel As Integer = 0

            Try
                Dim NodeBoundaryCounter As Integer = 0
                Dim BirdMan As NodeStructure
                Dim NodeBoundaryMax As Integer = 0
                For Each BirdMan In Nodes
                    If BirdMan.Level = ThisLevel Then
                        BirdMan.BoundaryLo = NodeBoundaryCounter     'set to 0/0
                        BirdMan.BoundaryHi = NodeBoundaryMax         'set to 0/0
                        NumberOfNodeInputsThisLevel += BirdMan.Inputs 'number of inputs for the node
                    End If
                Next
                ' Slot 0 takes the level's total input count: AlterPortBoundary only moves a
                ' port's count when its block changes, so ports still in block 0 are counted here.
                ' Other slots are not cleared.
                _boundaries(0) = NumberOfNodeInputsThisLevel
                NumberOfNodeInputsThisLevel = 0

                ' Some of the Code below should be PLL level constrainment, and no PLL, or level constrainment should be due to increasing BPI indexes.

                ' put all inputs for this level in boundaries
                For Each B3 As NodeStructure In Nodes
                    If B3.Level = ThisLevel Then
                        ' Each node's inputs start at its BoundaryLo, which the loop above set to
                        ' 0, so this pass places every input of the level from block 0.
                        SetNodesInputsToBoundary(B3)
                        NumberOfNodeInputsThisLevel += B3.Inputs
                    End If
                Next

                'Now lets do some boundary definition.
                NodeBoundaryCounter = NumberOfNodeInputsThisLevel \ BoundaryLevel + 1
                NodeBoundaryMax = NodeBoundaryCounter
                For Each nextNode As NodeStructure In Nodes
                    'this for will process all buffer nodes on the same level.

                    If (nextNode.Level = ThisLevel) AndAlso (nextNode.nodeLCM = LogicComponentMnemonics.Buffer) Then
                        'Push buffer to where nodes. and set the buffer boundary to match.

                        Dim JimmyDeanNeedsSomeSausageNode As Integer = nextNode.Inputs \ BoundaryLevel
                        ' A buffer spans Inputs \ BoundaryLevel extra blocks; one with 40 inputs
                        ' starting at block 2 gets BoundaryHi 3.
                        nextNode.BoundaryLo = NodeBoundaryCounter
                        nextNode.BoundaryHi = NodeBoundaryMax + JimmyDeanNeedsSomeSausageNode
                        SetNodesInputsToBoundary(nextNode)
                    End If
                Next

                Dim finalBoundary As Integer = -1
                Dim finalNodeNumber As Integer
                Dim finalBoundsCheck As Boolean = AreBoundariesSet()

                'Fix boundaries over 32.
                While Not (finalBoundsCheck)
                    ' The loop ends when no block is over the limit, or with a beep when no node
                    ' of this level covers the crowded block.
                    finalBoundary = FindLowestBoundaryWithTooManyInputs()
                    If finalBoundary < 0 Then
                        finalBoundsCheck = True
                    Else
                        finalNodeNumber = FindSmallestNodeToPushToNextBoundary(ThisLevel, finalBoundary)
                        If finalNodeNumber < 0 Then
                            Beep()
                            finalBoundsCheck = True
                        Else
                            ' The returned NodeNumber is used as a position in Nodes, so
                            ' NodeNumber must equal the position, as ParseRawCode and Constrain
                            ' set it. Raising both bounds by one and reassigning moves all of the
                            ' node's inputs up one block.
                            Dim thisNode As NodeStructure = Nodes.item(finalNodeNumber)
                            thisNode.BoundaryLo += 1
                            thisNode.BoundaryHi += 1
                            SetNodesInputsToBoundary(thisNode)
                        End If
                    End If
                End While
            Catch ex As Exception
                Beep()
                Console.WriteLine("{0} level {1} exception {2}", key, ThisLevel, ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Sets port count variables on Nodes and Levels.
        ''' </summary>
        ''' <remarks>
        ''' If you call this just after CreateLinks, the BS has not yet happened into the port collections
        ''' of the Nodes, and the levels are intact.
        ''' If you call this either on or just after Normalize, (or equivalent),  the BS has already happened.  
        ''' The levels are gone. If you call ResetAllNodesVirtualCounts, capture the output of that call to 
        ''' InputCount.
        ''' </remarks>
        Protected Sub ResetAllNodesPortCount()
            ' Recounts Inputs, Outputs and Others (ctNumber or any other kind) from each node's
            ' current ports and clears both block bounds.
            Dim key As String = "ResetAllNodesPortCount"

            For Each node As NodeStructure In Nodes
                With node
                    .BoundaryLo = 0
                    .BoundaryHi = 0
                    .Inputs = 0
                    .Outputs = 0
                    .Others = 0
                    For Each port As PortStructure In .ports
                        If port.Kind = portType.input Then
                            .Inputs += 1
                        ElseIf port.Kind = portType.output Then
                            .Outputs += 1
                        Else
                            .Others += 1
                        End If
                    Next
                End With
            Next
        End Sub

        ''' <summary>
        ''' Clears VirtualInputs and, for nodes with VirtualPortNumbers, rebuilds the shared counts
        ''' through ScanNodesForLinkedPorts. The work sits inside the port loop, so it repeats once
        ''' per port and a node with no ports is left as it was.
        ''' </summary>
        Protected Sub ResetAllNodesVirtualCounts()
            Dim key As String = "ResetAllNodesVirtualCounts"

            For Each node As NodeStructure In Nodes
                With node
                    For Each port As PortStructure In .ports
                        If .VirtualPortNumbers.Count > 0 Then
                            .VirtualInputs = 0
                            ScanNodesForLinkedPorts(node)
                        Else
                            .VirtualInputs = 0
                        End If
                    Next
                End With
            Next
        End Sub

        ''' <summary>
        ''' Groups ThisNode with every other non-buffer on its level that has an input whose BPI is
        ''' in ThisNode.VirtualPortNumbers. The first pass adds each such node's Inputs to
        ''' ThisNode.VirtualInputs, the GoTo leaving after the first matching port so a node counts
        ''' once; the second pass gives every grouped node ThisNode's final total. Example: partners
        ''' with 5 and 3 inputs bring ThisNode from 0 to 8, and both partners end at 8. The function
        ''' always returns 0.
        ''' </summary>
        Protected Function ScanNodesForLinkedPorts(ByVal ThisNode As NodeStructure) As Integer
            ScanNodesForLinkedPorts = 0
            Dim key As String = "ScanNodesForLinkedPorts"

            Dim bpi As Integer
            For Each node As NodeStructure In Nodes
                With node
                    If (.Level = ThisNode.Level) And Not (.nodeLCM = LogicComponentMnemonics.Buffer) Then
                        If .NodeNumber <> ThisNode.NodeNumber Then
                            For Each port As PortStructure In .ports
                                If port.Kind = portType.input Then
                                    bpi = port.BPI
                                    If ThisNode.VirtualPortNumbers.Contains(bpi) Then
                                        ThisNode.VirtualInputs += node.Inputs
                                        node.VirtualInputs += ThisNode.VirtualInputs
                                        GoTo NextNode
                                    End If
                                End If
                            Next
                        End If
                    End If
NextNode:
                End With
            Next

            'in the second pass you have to set the virtual values for all the nodes on this level.
            For Each Node As NodeStructure In Nodes
                With Node
                    If (.Level = ThisNode.Level) And Not (.nodeLCM = LogicComponentMnemonics.Buffer) Then
                        If .NodeNumber <> ThisNode.NodeNumber Then
                            For Each port As PortStructure In .ports
                                If port.Kind = portType.input Then
                                    bpi = port.BPI
                                    If ThisNode.VirtualPortNumbers.Contains(bpi) Then
                                        Node.VirtualInputs = ThisNode.VirtualInputs
                                        GoTo NextNodeButThisTime
                                    End If
                                End If
                            Next
                        End If
                    End If
NextNodeButThisTime:
                End With
            Next
        End Function

        ''' <summary>
        ''' Assigns the node's inputs, in port order, to blocks starting at BoundaryLo, opening the
        ''' next block after every BoundaryLevel inputs and raising BoundaryHi when the node spills
        ''' further. Example with 32: 70 inputs from block 0 fill blocks 0, 1 and 2 with 32, 32 and
        ''' 6, and BoundaryHi becomes 2. The count restarts on each call, so two nodes in the same
        ''' block can together pass the limit, which the correction loop in SetBoundariesThisLevel
        ''' looks for.
        ''' </summary>
        Protected Sub SetNodesInputsToBoundary(ByVal ThisNode As NodeStructure)
            Dim key As String = "SetNodesInputsToBoundary"
            Dim NumUsedUp As Integer = 0
            Dim BoundaryBump As Integer
            BoundaryBump = ThisNode.BoundaryLo
            With ThisNode
                For Each port As PortStructure In .ports
                    If port.Kind = portType.input Then
                        'put this input in a boundary
                        If NumUsedUp >= BoundaryLevel Then
                            NumUsedUp = 0  'reset for the new boundary
                            BoundaryBump += 1
                            If (BoundaryBump > .BoundaryHi) Then
                                .BoundaryHi = BoundaryBump
                            End If
                        End If
                        AlterPortBoundary(port, BoundaryBump)
                        NumUsedUp += 1
                    End If
                Next
            End With
        End Sub

        ''' <summary>
        ''' Moves one count in _boundaries from the port's current block to the new one, so the
        ''' per-block totals follow each reassignment; a port already in the target block changes
        ''' nothing.
        ''' </summary>
        Private Sub AlterPortBoundary(ByVal ThisPort As PortStructure, ByVal ThisBoundary As Integer)
            With ThisPort
                If .Boundary <> ThisBoundary Then  'old boundary is != to new boundary
                    _boundaries(.Boundary) -= 1 'decrement a value in our array
                    .Boundary = ThisBoundary    'old boundary = new boundary
                    _boundaries(ThisBoundary) += 1  'increment a value in our array
                End If
            End With
        End Sub

        ''' <summary>
        ''' True when no slot of _boundaries holds more than BoundaryLevel inputs; all 257 slots are
        ''' checked, including ones last filled for another level.
        ''' </summary>
        Private Function AreBoundariesSet() As Boolean
            Dim NumInputs As Integer
            AreBoundariesSet = True
            For Each NumInputs In _boundaries
                If NumInputs > BoundaryLevel Then
                    AreBoundariesSet = False
                    Exit For
                End If
            Next
        End Function

        ''' <summary>
        ''' Returns the index of the first slot over BoundaryLevel, or -1 when no slot is.
        ''' </summary>
        Private Function FindLowestBoundaryWithTooManyInputs() As Integer
            FindLowestBoundaryWithTooManyInputs = -1
            Dim i As Integer = 0
            Dim Key As String = "FindLowestBoundaryWithTooManyInputs"
            Dim NumInputs As Integer
            Try
                For Each NumInputs In _boundaries
                    If NumInputs > BoundaryLevel Then
                        FindLowestBoundaryWithTooManyInputs = i
                        Exit For
                    End If
                    i += 1
                Next
            Catch ex As Exception
                Beep()
                Console.WriteLine("{0} Boundary {1} exception {2}", Key, i, ex.Message)
            End Try
        End Function

        ''' <summary>
        ''' Among nodes of ThisLevel whose block range includes ThisBoundary, returns the NodeNumber
        ''' of the one with the fewest Inputs plus VirtualInputs, or -1. The running best is stored
        ''' with Inputs capped at BoundaryLevel: with 40 and then 20 inputs and no virtual inputs,
        ''' 40 beats Int32.MaxValue and is stored as 32, then 20 beats 32.
        ''' </summary>
        Private Function FindSmallestNodeToPushToNextBoundary(ByVal ThisLevel As Integer, ByVal ThisBoundary As Integer) As Integer
            FindSmallestNodeToPushToNextBoundary = -1
            Dim smallestBuffer As Integer = Int32.MaxValue
            Dim key As String = "FindSmallestNodeToPushToNextBoundary"
            Try
                For Each node As NodeStructure In Nodes
                    With node
                        ' A node covers a block when the block lies between its BoundaryLo and
                        ' BoundaryHi, both inclusive.
                        If (.Level = ThisLevel) AndAlso (ThisBoundary >= .BoundaryLo And ThisBoundary <= .BoundaryHi) Then
                            If (.Inputs + .VirtualInputs) < smallestBuffer Then
                                FindSmallestNodeToPushToNextBoundary = .NodeNumber
                                smallestBuffer = Math.Min(.Inputs, BoundaryLevel) + .VirtualInputs
                            End If
                        End If
                    End With
                Next
            Catch ex As Exception
                Beep()
                Console.WriteLine("{0} Level {1} Boundary {2} exception {3}", key, ThisLevel, ThisBoundary, ex.Message)
            End Try
        End Function

        ''' <summary>
        ''' Moves ExitInputs counts from one block's slot to another in a single step.
        ''' </summary>
        Private Sub ShuffleBoundaries(ByVal ExitInputs As Integer, ByVal ExitBoundary As Integer, ByVal EntranceBoundary As Integer)

            Dim key As String = "ShuffleBoundaries"
            Try
                _boundaries(ExitBoundary) -= ExitInputs
                _boundaries(EntranceBoundary) += ExitInputs
            Catch ex As Exception
                Beep()
                Console.WriteLine("{0} Exit Boundary {1} Exit Inputs {2} exception {3}", key, ExitBoundary, ExitInputs, ex.Message)
            End Try

        End Sub

        'LinkNodePorts sets On the very first pass the following ports and variables on each node
        '    node.ports.PortIndex = the index of the port within its node.
        '    node.ports.PreviousNodePort = Nortex structure that includes the node index and port index 
        '                  on the last level that is connected to this port.
        '    node.ports.NextNodePort = [Nortex structures] which include the node index and port index
        '                  that is connected later.
        '    Nodes = the encapsulating  collection


        ''' <summary>
        ''' A member function to link all the node ports on different levels with each other,
        ''' first backwards and then forwards.
        ''' </summary>
        ''' <returns>A boolean true false value.</returns>
        ''' <remarks>Log calls are made to this platform to keep track of the data level.</remarks>
        Protected Function LinkNodePorts() As Boolean
            ' The forward pass runs only after a clean backward pass, because it follows the
            ' PreviousNodePort and PortIndex values the backward pass sets; the result is True
            ' only when both succeed.
            Dim TestOK As Boolean = False
            If LinkNodePortsBackwards() Then
                If LinkNodePortsForward() Then
                    TestOK = True
                Else
                    Beep()
                End If
            Else
                Beep()
            End If
            Return TestOK
        End Function

        ''' <summary>
        ''' Walks nodes in order and links each input to an output of the previous level with the
        ''' same BPI. When the level changes, the outputs gathered for the finished level (outList,
        ''' foundNorts) become the search lists, so only adjacent levels connect. Each port's
        ''' PortIndex is set to its position. Returns False when an input above level 0 finds no
        ''' driver, or on an exception.
        ''' </summary>
        Protected Function LinkNodePortsBackwards() As Boolean

            'Initialize variables for use

            Dim testOK As Boolean = False
            Dim BufferNode As Boolean
            Dim AreWeNext As Boolean = False
            Dim key As String = "LinkNodePortsBackwards"
            Dim PortNorticity As Nortex

            Try
                BufferNode = False
                Dim ThisNode As New NodeStructure
                Dim stdErr As TextWriter = Console.Error
                Dim inList As New ArrayList
                Dim seekList As New ArrayList
                Dim foundList As New ArrayList


                Dim outList As New ArrayList
                Dim seekNorts As New ArrayList
                Dim foundNorts As New ArrayList

                Dim lastLevel As Integer = 0
                Dim NodesIndexer, portIndexer, idx, tempidx, dex, foundDex As Integer
                Dim PortrayedNode As PortStructure

                _myFileHandler.WriteStuff(ICompilerFileHandler.Files.OptimizerLog, key & " start")

                For NodesIndexer = 0 To Nodes.Count - 1
                    ThisNode = Nodes.item(NodesIndexer)
                    ' lastLevel starts at 0, so level-0 nodes run with empty search lists; with
                    ' levels [0, 0, 1], node 2 searches the outputs of nodes 0 and 1.
                    If ThisNode.Level <> lastLevel Then
                        _myFileHandler.WriteStuff(ICompilerFileHandler.Files.OptimizerLog, $"node {NodesIndexer} level {ThisNode.Level} begins a new level (Clear and Push Backwards)")
                        seekList.Clear()
                        seekList.AddRange(outList.ToArray())
                        seekNorts.Clear()
                        seekNorts.AddRange(foundNorts.ToArray())

                        outList.Clear()
                        foundNorts.Clear()
                        inList.Clear()   'so we can read the BPIs in foundList in case we need to link to a BPI in the input of the previous level, with a not-first input
                        foundList.Clear()
                        lastLevel = ThisNode.Level

                    End If
                    For portIndexer = 0 To ThisNode.ports.Count - 1
                        PortrayedNode = CType(ThisNode.ports(portIndexer), PortStructure)
                        PortrayedNode.PortIndex = portIndexer
                        PortNorticity = New Nortex
                        With PortNorticity
                            .NodeIndex = NodesIndexer
                            .PortIndex = portIndexer
                        End With

                        If (ThisNode.nodeLCM = LogicComponentMnemonics.Buffer) Then
                            If (PortrayedNode.Kind = portType.input) Then
                                'now let's connect the port if possible to an output port of the last level
                                inList.Add(PortrayedNode.BPI)
                                foundList.Add(PortNorticity)
                                ' an input port in the logic circuit on this level, which should connect to a corresponding output port on the last
                                ' level in the logic circuit. 
                                If seekList.Contains(PortrayedNode.BPI) Then
                                    ' LastIndexOf picks the most recently listed output with that
                                    ' BPI, so when two outputs on a level share a number the later
                                    ' one wins.
                                    dex = seekList.LastIndexOf(PortrayedNode.BPI)
                                    PortrayedNode.PreviousNodePort = CType(seekNorts(dex), Nortex)
                                    Dim checkNode1 As NodeStructure = CType(Nodes.item(PortrayedNode.PreviousNodePort.NodeIndex), NodeStructure)
                                    Dim checkPort1 As PortStructure = CType(checkNode1.ports(PortrayedNode.PreviousNodePort.PortIndex), PortStructure)
                                    ' The driver's NextNodePort gains a Nortex for every input
                                    ' recorded so far on this level with the same BPI, earlier
                                    ' ones included; LinkNodePortsForward later cuts each consumer
                                    ' to one entry.
                                    TagAllTheseNodePorts(checkPort1, inList, foundList)
                                ElseIf (ThisNode.Level <> 0) Then
                                    Beep()
                                    BufferNode = True
                                    _myFileHandler.WriteStuff(ICompilerFileHandler.Files.OptimizerLog, $"Deep doo, node {NodesIndexer} level {ThisNode.Level} type {ThisNode.nodeLCM.ToString}")
                                    _myFileHandler.WriteStuff(ICompilerFileHandler.Files.OptimizerLog, $"port {portIndexer} BPI {PortrayedNode.BPI} MOD rem {PortrayedNode.Boundary}")
                                    stdErr.WriteLine("Deep doodoo in not finding an index number " & PortrayedNode.BPI.ToString & " in last level " & ThisNode.Level.ToString)
                                    If Not ShouldBeQuiet Then
                                        MsgBox("Continuity of indexes from level to level error! ", MsgBoxStyle.Critical)
                                    End If
                                End If
                            ElseIf PortrayedNode.Kind = portType.output Then
                                'let's add an output port and connect it to a node port at the next level.
                                outList.Add(PortrayedNode.BPI)
                                foundNorts.Add(PortNorticity)
                                ' A buffer output pairs with the input half a list earlier; with 6
                                ' ports, output 4 pairs with input 1. The input lists the output
                                ' as its next port, and the output's PreviousNodePort points back
                                ' at that input inside the same node.
                                tempidx = portIndexer - (ThisNode.ports.Count \ 2)  'temp index for the listing portion of code
                                Dim HK As PortStructure = CType(ThisNode.ports.Item(tempidx), PortStructure)

                                Dim HT As New Nortex
                                HT.NodeIndex = NodesIndexer
                                HT.PortIndex = portIndexer
                                HK.NextNodePort.Add(HT)
                                PortrayedNode.PreviousNodePort.NodeIndex = NodesIndexer
                                PortrayedNode.PreviousNodePort.PortIndex = tempidx
                            End If
                        ElseIf (PortrayedNode.Kind = portType.input) Then
                            If (seekList.Contains(PortrayedNode.BPI)) Then
                                'attempt to look at data at the level just before last.
                                'An input port is a matter of wiring - relinking to an output port of an earlier (without careful optimization any level)
                                inList.Add(PortrayedNode.BPI)
                                foundList.Add(PortNorticity)
                                idx = seekList.LastIndexOf(PortrayedNode.BPI)
                                PortrayedNode.PreviousNodePort = CType(seekNorts(idx), Nortex)
                                ' A gate input is also tagged with any outputs gathered so far on
                                ' its own level that share its BPI.
                                TagAllTheseNodePorts(PortrayedNode, outList, foundNorts)
                                Dim checkNode1 As NodeStructure = CType(Nodes.item(PortrayedNode.PreviousNodePort.NodeIndex), NodeStructure)
                                Dim checkPort1 As PortStructure = CType(checkNode1.ports(PortrayedNode.PreviousNodePort.PortIndex), PortStructure)
                                TagAllTheseNodePorts(checkPort1, inList, foundList)
                            ElseIf (ThisNode.Level <> 0) Then
                                Beep()
                                BufferNode = True
                                _myFileHandler.WriteStuff(ICompilerFileHandler.Files.OptimizerLog, $"Deep doo doo, node {NodesIndexer} level {ThisNode.Level} type {ThisNode.nodeLCM.ToString}")
                                _myFileHandler.WriteStuff(ICompilerFileHandler.Files.OptimizerLog, $"port {portIndexer} BPI {PortrayedNode.BPI} MOD rem {PortrayedNode.Boundary}")
                                stdErr.WriteLine("Deep doodoo in not finding an index number " & PortrayedNode.BPI.ToString & " in last level " & ThisNode.Level.ToString)
                                If Not ShouldBeQuiet Then
                                    MsgBox("Continuity of indexes from level to level error! ", MsgBoxStyle.Critical)
                                End If
                            End If
                        ElseIf (PortrayedNode.Kind = portType.output) Then
                            ' Gate outputs are only listed so the next level can find them.
                            outList.Add(PortrayedNode.BPI)
                            foundNorts.Add(PortNorticity)
                            foundDex = portIndexer - (ThisNode.ports.Count \ 2)  'temp index for the listing portion of code
                            Dim HK As PortStructure = CType(ThisNode.ports.Item(foundDex), PortStructure)
                        End If
                    Next
                    ThisNode = Nothing
                Next
                _myFileHandler.WriteStuff(ICompilerFileHandler.Files.OptimizerLog, "Link Node Ports normal stop")
                ' BufferNode is set by either branch that finds no driver, for gates as well as
                ' buffers.
                testOK = Not BufferNode

            Catch ex As Exception
                Beep()
                Console.WriteLine("CheckInterconnects exception " & ex.Message)
            End Try

            Return testOK
        End Function

        ''' <summary>
        ''' Runs from the last node down to node 1 and, for each input, replaces every Nortex naming
        ''' that input in its driver's NextNodePort with one fresh entry, so each driver lists each
        ''' consumer once. Node 0 is skipped because its inputs have no driver. Any exception is
        ''' printed and makes the result False.
        ''' </summary>
        Protected Function LinkNodePortsForward() As Boolean
            ' Set up variables and note log file
            Dim done As Boolean = False
            Dim key As String = "LinkNodePortsForward"
            Dim n As Integer
            Dim ThisNode As New NodeStructure
            Dim stdErr As TextWriter = Console.Error
            Dim outPort As Nortex
            Dim inPort As Nortex
            Dim i As Integer
            Dim ThatNode As NodeStructure
            Dim ThatPort As PortStructure

            Try
                _myFileHandler.WriteStuff(ICompilerFileHandler.Files.OptimizerLog, key & " start")

                For n = Nodes.Count - 1 To 1 Step -1

                    ThisNode = Nodes.item(n)
                    _myFileHandler.WriteStuff(ICompilerFileHandler.Files.OptimizerLog, $"node {n} level {ThisNode.Level} begins a new level (Clear and Push Forwards)")

                    ' Iterate through all ports in the node
                    For Each port As PortStructure In ThisNode.ports

                        outPort = New Nortex
                        With outPort
                            .NodeIndex = n
                            .PortIndex = port.PortIndex
                        End With

                        ' Only do the following if we have an input port
                        If port.Kind = portType.input Then
                            inPort = CType(port.PreviousNodePort, Nortex)
                            ' The driver is found through PreviousNodePort, so node and port
                            ' indices set by the backward pass must still match positions.
                            ThatNode = CType(Nodes.item(inPort.NodeIndex), NodeStructure)
                            ThatPort = CType(ThatNode.ports(inPort.PortIndex), PortStructure)
                            i = CleanOutPortsNortexList(outPort, ThatPort.NextNodePort)
                            ThatPort.NextNodePort.Add(outPort)
                        End If

                    Next

                    ThisNode = Nothing

                Next

                done = True

            Catch ex As Exception
                Beep()
                Console.WriteLine("{0} exception {1}", key, ex.Message)
            End Try

            _myFileHandler.WriteStuff(ICompilerFileHandler.Files.OptimizerLog, key & " end")
            Return done

        End Function

        Private Function CleanOutPortsNortexList(ByVal ThisNort As Nortex, ByVal NortexList As ArrayList) As Integer
            'This function has side effects: it removes every entry of NortexList that matches ThisNort
            'and returns the number of entries removed.
            CleanOutPortsNortexList = 0
            ' Each scan removes the first matching entry and starts over, ending when a scan finds
            ' none or the list is empty; [(3,1), (4,0), (3,1)] cleaned of (3,1) leaves [(4,0)] and
            ' returns 2. On an exception the count removed so far is returned negated.
            Dim isEmpty As Boolean
            Dim n As Integer = -1
            isEmpty = (NortexList.Count < 1)
            Try
                If isEmpty Then
                    CleanOutPortsNortexList = 0
                End If
                While Not isEmpty
                    n = -1
                    For Each k As Nortex In NortexList
                        n += 1
                        If (k.NodeIndex = ThisNort.NodeIndex) AndAlso (k.PortIndex = ThisNort.PortIndex) Then
                            isEmpty = False
                            Exit For
                        Else
                            isEmpty = True
                        End If
                    Next
                    If isEmpty Then
                    Else
                        NortexList.RemoveAt(n)
                        CleanOutPortsNortexList += 1
                        isEmpty = (NortexList.Count < 1)
                    End If
                End While
            Catch ex As Exception
                Beep()
                Console.WriteLine("CleanOutPortsNortexList exception " & ex.Message)
                CleanOutPortsNortexList *= -1
            End Try
        End Function

        'Attempt to wire from scratch because BPI numbers are not enough to identify duplicate ports
        Protected Function WireNodePortsFromScratch() As Boolean
            'array lists can hold nortex's etc.
            Dim nothingToReport As Boolean = False
            ' Rebuilds all links from BPIs alone. Outputs of each level go into a dictionary keyed
            ' by BPI that the next level reads; an input whose BPI is there takes that entry as
            ' PreviousNodePort and is added to the driver's NextNodePort, otherwise it gets -1/-1
            ' and beeps above level 0. Every port's Changed flag is cleared. Nortex entries use
            ' NodeNumber, so it must equal the node's position. Dictionary.Add throws on two
            ' outputs with one BPI in a level; the exception is printed and the result is False.
            Dim key As String = "WireNodePortsFromScratch"
            Dim levelHolder As Integer = 0
            Dim lastLevelLinks As New Dictionary(Of Integer, Nortex)
            Dim thisLevelLinks As New Dictionary(Of Integer, Nortex)

            Try
                Dim ThisNode As NodeStructure
                Dim portCount As Integer
                Dim portNumber As Integer  'this is the nth port, the lowest is 0
                For Each ThisNode In Nodes
                    ' levelHolder starts at 0, so level-0 outputs are collected before the first
                    ' level change moves them to lastLevelLinks.
                    If levelHolder <> ThisNode.Level Then
                        lastLevelLinks.Clear()
                        ' The finished level's dictionary replaces lastLevelLinks, so inputs only
                        ' see outputs of the level directly before.
                        For Each LinkClass As KeyValuePair(Of Integer, Nortex) In thisLevelLinks
                            lastLevelLinks.Add(LinkClass.Key, LinkClass.Value)
                        Next
                        thisLevelLinks.Clear()
                        levelHolder = ThisNode.Level
                    End If
                    portCount = ThisNode.ports.Count
                    portNumber = -1
                    If ThisNode.nodeLCM = LogicComponentMnemonics.Buffer Then

                        For Each ThisPort As PortStructure In ThisNode.ports
                            portNumber = portNumber + 1

                            'turn change flag off.
                            ThisPort.Changed = False

                            Dim TheLink As New Nortex
                            TheLink.NodeIndex = ThisNode.NodeNumber
                            If ThisPort.Kind = portType.input Then
                                ThisPort.NextNodePort.Clear()
                                ' A buffer input first lists its paired output at count \ 2 plus
                                ' its own place; with 6 ports, input 1 lists port 4.
                                TheLink.PortIndex = portCount \ 2 + portNumber
                                ThisPort.NextNodePort.Add(TheLink)
                                If lastLevelLinks.ContainsKey(ThisPort.BPI) Then
                                    'found a link to last level link
                                    ThisPort.PreviousNodePort = lastLevelLinks(ThisPort.BPI)
                                    'attempt to go to the last ones last level
                                    Dim PreviousNode As NodeStructure = CType(Nodes.item(ThisPort.PreviousNodePort.NodeIndex), NodeStructure)
                                    Dim PreviusPort As PortStructure = CType(PreviousNode.ports.Item(ThisPort.PreviousNodePort.PortIndex), PortStructure)
                                    TheLink.PortIndex = ThisPort.PortIndex
                                    PreviusPort.NextNodePort.Add(TheLink)
                                Else
                                    TheLink.NodeIndex = -1
                                    TheLink.PortIndex = -1
                                    ThisPort.PreviousNodePort = TheLink
                                    If levelHolder > 0 Then
                                        Beep()
                                    End If
                                End If


                            ElseIf ThisPort.Kind = portType.output Then
                                ThisPort.NextNodePort.Clear()
                                TheLink.PortIndex = portNumber - portCount \ 2
                                ThisPort.PreviousNodePort = TheLink
                                ' The entry stored for the next level names this output by its own
                                ' PortIndex, which an earlier linking pass must have set.
                                TheLink.PortIndex = ThisPort.PortIndex
                                thisLevelLinks.Add(ThisPort.BPI, TheLink)

                            End If

                        Next

                    Else

                        For Each ThisPort As PortStructure In ThisNode.ports
                            portNumber = portNumber + 1
                            'turn change flag off.
                            ThisPort.Changed = False

                            Dim TheLink As New Nortex
                            TheLink.NodeIndex = ThisNode.NodeNumber
                            If ThisPort.Kind = portType.input Then
                                ThisPort.Changed = False
                                ThisPort.NextNodePort.Clear()
                                ' A gate input first lists the node's last port.
                                TheLink.PortIndex = portCount - 1
                                ThisPort.NextNodePort.Add(TheLink)

                                If lastLevelLinks.ContainsKey(ThisPort.BPI) Then
                                    'found a link to last level link
                                    ThisPort.PreviousNodePort = lastLevelLinks(ThisPort.BPI)
                                    'attempt to go to the last ones last level
                                    Dim PreviousNode As NodeStructure = CType(Nodes.item(ThisPort.PreviousNodePort.NodeIndex), NodeStructure)
                                    Dim PreviusPort As PortStructure = CType(PreviousNode.ports.Item(ThisPort.PreviousNodePort.PortIndex), PortStructure)
                                    TheLink.PortIndex = ThisPort.PortIndex
                                    PreviusPort.NextNodePort.Add(TheLink)
                                Else
                                    TheLink.NodeIndex = -1
                                    TheLink.PortIndex = -1
                                    ThisPort.PreviousNodePort = TheLink
                                    If levelHolder > 0 Then
                                        Beep()
                                    End If
                                End If

                            ElseIf ThisPort.Kind = portType.output Then
                                ThisPort.NextNodePort.Clear()
                                TheLink.PortIndex = portNumber - portCount \ 2
                                ThisPort.PreviousNodePort = TheLink
                                TheLink.PortIndex = ThisPort.PortIndex
                                thisLevelLinks.Add(ThisPort.BPI, TheLink)
                            End If

                        Next

                    End If 'node is buffer
                Next

                nothingToReport = True

            Catch ex As Exception
                Beep()
                Console.WriteLine("WireNodePortsFromScratch exception " & ex.Message)

            End Try

            Return nothingToReport

        End Function


        ''' <summary>
        ''' Builds label strings from its arguments: PortKind gives Input, Output or Counter/Timer
        ''' Number, OutGoing picks the Nortex direction and Real picks Adding or Storing.
        ''' </summary>
        Private Sub Reporter(ByVal Source As String, _
                            ByVal LevelNumber As Integer, _
                            ByVal NodeNumber As Integer, _
                            ByVal PortNumber As Integer, _
                            ByVal BPI As Integer, _
                            ByVal PortKind As portType, _
                            ByVal Nortx As Nortex, _
                            ByVal OutGoing As Boolean, _
                            ByVal Real As Boolean)
            Dim inorout As String = "Incoming Nortex"
            If OutGoing Then inorout = "OutGoing Nortex"
            Dim direction As String = "Input"
            If PortKind = portType.output Then
                direction = "Output"
            ElseIf PortKind = portType.ctNumber Then
                direction = "Counter/Timer Number"
            End If
            Dim addOrStore As String = "Adding"
            If Real Then addOrStore = "Storing"

        End Sub

        ' Counts the inputs on each level. Returns the level number plus one of the first level whose number of inputs
        ' exceeds MaxPointsAllowedPerPLlevel, the negated value if only the last level exceeds it, or -1.
        Protected Function CheckPointConstraintPerLevel() As Integer
            ' For the last node the count is tested after every port, so a last level that goes
            ' over is returned as a positive value from inside the loop; the negative form after
            ' the loop is reached only when the last node has no ports.
            If MaxPointsAllowedPerPLlevel < 0 Then Return -1
            Dim NumberOfInputsThisLevel As Integer = 0
            Dim LastLevel As Integer = 0
            Dim ThisNode As New NodeStructure
            LastLevel = 0

            For nodecounter As Integer = 0 To Nodes.Count - 1
                ThisNode = CType(Nodes.item(nodecounter), NodeStructure)
                If ThisNode.Level > LastLevel Then
                    ' The count is checked when the next level's first node is reached, before
                    ' LastLevel moves on. With a limit of 10 and 12 inputs on level 0,
                    ' the function returns 1.
                    If (NumberOfInputsThisLevel > MaxPointsAllowedPerPLlevel) Then
                        Return LastLevel + 1
                    End If
                    LastLevel = ThisNode.Level
                    NumberOfInputsThisLevel = 0
                End If

                For Each port As PortStructure In CType(Nodes.item(nodecounter), NodeStructure).ports
                    If port.Kind = portType.input Then
                        NumberOfInputsThisLevel += 1
                    End If
                    If nodecounter = Nodes.Count - 1 And NumberOfInputsThisLevel > MaxPointsAllowedPerPLlevel Then
                        Return LastLevel + 1
                    End If
                Next

            Next
            If (NumberOfInputsThisLevel > MaxPointsAllowedPerPLlevel) Then Return -1 * (LastLevel + 1)

            Return -1

        End Function

        ''' <summary>
        ''' Appends the nodes to the stream in the text form ParseRawCode reads: one line per level,
        ''' each node as its mnemonic and ':', then BPIs joined by ',' with ':' where the port kind
        ''' changes, and nodes on a line joined by ToColonOrNotToColon('|'). Example: a gate with
        ''' inputs 1, 2 and output 3 ending a level writes '...:1,2:3:;'. With coordinates each line
        ''' adds box,x,y for its nodes joined by '|', then a closing ':'.
        ''' </summary>
        Protected Sub CreateOutputFile(ByVal nodes As NodeCollection, ByVal Stream As StreamWriter)

            Dim x As Integer
            Dim i As Integer
            Dim n As Integer
            Dim tempNodeNumString As String
            Dim Node As NodeStructure
            Dim boxCount As Integer = 0
            Dim stdErr As TextWriter = Console.Error
            ' Seeking to the end makes the new text follow whatever the stream already holds.
            Stream.BaseStream.Seek(0, SeekOrigin.End)

            Try
                tempNodeNumString = ""
                For n = 0 To nodes.Count - 1 'for each node
                    Node = nodes.item(n)
                    tempNodeNumString &= LogicComponentHelpers.LcmEnumToPLCCode(Node.nodeLCM) & ":"
                    For i = 0 To Node.ports.Count - 1
                        With CType(Node.ports(i), PortStructure)
                            ' Ports in 1, in 2, out 3 give '1,2:3': ',' follows a port whose
                            ' successor has the same kind, ':' one whose successor differs, and
                            ' the last port gets nothing.
                            If i <> Node.ports.Count - 1 Then
                                If CType(Node.ports.Item(i + 1), PortStructure).Kind <> .Kind Then
                                    tempNodeNumString &= (.BPI)
                                    tempNodeNumString &= ":"
                                Else
                                    tempNodeNumString &= (.BPI) & ","
                                End If
                            Else
                                tempNodeNumString &= (.BPI)
                            End If
                        End With
                    Next
                    If n < nodes.Count - 1 Then
                        If Node.Level < nodes.item(n + 1).Level Then
                            tempNodeNumString &= ToColonOrNotToColon(";", Node.nodeLCM)
                            If (UsingCoordinates) Then
                                ' boxCount is the first node of the current line, so x covers
                                ' exactly this line's nodes.
                                For x = boxCount To n
                                    tempNodeNumString &= CStr(nodes.item(x).BoxNumber) & "," & CStr(nodes.item(x).XAxis) & "," & CStr(nodes.item(x).YAxis)
                                    If x <> n Then tempNodeNumString &= "|"
                                Next
                                ' This branch runs for node 0 only when it is alone on its line;
                                ' its I/O points then follow its own box entry.
                                If (0 = n) Then
                                    For i = 0 To Node.IOPorts.Count - 1
                                        With CType(Node.IOPorts(i), IOStructure)
                                            tempNodeNumString &= "|" & CStr(.boxNumber) & "," & CStr(.xAxis) & "," & CStr(.yAxis)
                                        End With
                                    Next
                                End If
                                tempNodeNumString &= ":"
                            End If
                            Stream.WriteLine(tempNodeNumString)
                            tempNodeNumString = ""
                            boxCount = n + 1
                        ElseIf Node.Level = nodes.item(n + 1).Level Then
                            tempNodeNumString &= ToColonOrNotToColon("|", Node.nodeLCM)
                        End If

                    ElseIf n = nodes.Count - 1 Then
                        ' The last node closes the text with ';', and with coordinates every box
                        ' entry is followed by '|' and the I/O points end with ';'. It is written
                        ' with Write, so the text ends without a line break.
                        tempNodeNumString &= ToColonOrNotToColon(";", Node.nodeLCM)
                        If (UsingCoordinates) Then
                            For x = boxCount To n
                                tempNodeNumString &= CStr(nodes.item(x).BoxNumber) & "," & CStr(nodes.item(x).XAxis) & "," & CStr(nodes.item(x).YAxis) & "|"
                            Next

                            For i = 0 To Node.IOPorts.Count - 1
                                With CType(Node.IOPorts(i), IOStructure)
                                    tempNodeNumString &= CStr(.boxNumber) & "," & CStr(.xAxis) & "," & CStr(.yAxis)
                                    If i = Node.IOPorts.Count - 1 Then
                                        tempNodeNumString &= ";"
                                    Else : tempNodeNumString &= "|"
                                    End If
                                End With
                            Next
                        End If
                        If n = nodes.Count - 1 Then
                            Stream.Write(tempNodeNumString)
                        Else
                            Stream.WriteLine(tempNodeNumString)
                        End If
                    End If

                Next
            Catch ex As Exception
                ' Errors go to standard error and are rethrown; text already written stays in
                ' the stream.
                stdErr.WriteLine("Decoder Ring Create Output File method error.")
                stdErr.WriteLine("Erro message was --> " & ex.Message)
                Throw
            End Try
        End Sub

    End Class

End Namespace
