' Turns rows of PLC code text held in PLCcode into logic nodes, then drives an optimisation
' pipeline over them and writes the result through the file handler. DecodeLines builds
' NodeStructure entries straight into Nodes. ParsePLCCode instead draws each node into the private
' Go document through a SketchArtist, and OptimizeNEW reads that drawing back level by level into
' a fresh NodeCollection. Optimize runs the older chain: parse, remove duplicates, check per-level
' points, link ports, prioritise, normalise and constrain, each stage gated on the one before it.
' Nodes, Links, PLCcode, WiredBPIs, _goDoc and BoundMast are shared between these methods, so the
' parse step must run before any step that reads them.
Namespace LogicCompiler
Public Class CompilerOTF : Inherits DRingBaseClass
#Region "Properties"
    Public MaxInputLevels As Integer = 0 'put the DRing numbers here
    Public MaxOutputLevels As Integer = 0
    Public MaxInputVerticals As Integer = 0
    Public MaxOutputVerticals As Integer = 0
    Public Levels As New LevelCollection
    ''' <summary>
    ''' Diagram that ParsePLCCode fills through its SketchArtist, and that
    ''' GetAllRealNodesOnThisLevel and BackFillNodesFromGoDoc later read. It lives for the life of
    ''' the instance, so a second parse adds to the nodes already drawn.
    ''' </summary>
    Private _goDoc As New Northwoods.Go.GoDocument
    ''' <summary>
    ''' Holds the Go document and a Success flag for OptimizeNEW. It also maps port BPIs for
    ''' BackFillNodes.
    ''' </summary>
    Private BoundMast As New BoundaryMaster

#End Region

#Region "Constructors"
    ''' <summary>
    ''' The file handler goes to the base class, which exposes it as _myFileHandler to every method
    ''' here. The setup data is kept, and its per-level point limit is copied into the inherited
    ''' MaxPointsAllowedPerPLlevel.
    ''' </summary>
    Public Sub New(ByVal fileHandler As ICompilerFileHandler, ByVal logicSetupData As LogicSetupData)
        MyBase.New(fileHandler)
        _logicSetupData = logicSetupData
        Me.MaxPointsAllowedPerPLlevel = _logicSetupData.MaxPointsAllowedPerPLLevel
    End Sub

#End Region

#Region "Public Functions"
    ''' <summary>
    ''' Parses every non-blank PLC row into Nodes and records each node's ports, box number,
    ''' coordinates, level and order. Inputs on row 1 and outputs on the row before the last also
    ''' become IOStructure entries on the node. When replace is set, duplicates are pruned
    ''' afterwards. When a bpiList is passed, each wired input BPI on those rows is recorded with
    ''' its box number.
    ''' </summary>
    Public Function DecodeLines( _
  ByVal stream_writer As IO.StreamWriter, _
  Optional ByVal replace As Boolean = True, _
  Optional ByRef bpiList As System.Collections.SortedList = Nothing) As NodeCollection

        ' Make working variables.
        Dim link() As String
        Dim commBox() As String
        ' Every diagnostic in this method goes to the standard error stream.
        Dim stm_wrt As IO.TextWriter = Console.Error
        Dim lineWords(5)() As String
        ' Remembers whether the last mnemonic seen was a counter or a timer. Only then is a number
        ' in section 3 read as a counter/timer number instead of a port.
        Dim counterOrTimerBufferOrWhatever As Boolean
        Dim temp As String
        Dim commaSplit() As String
        Dim nextNormalToken As Boolean
        Dim i, j, k As Integer
        Dim lcm As BaslerMarkers.LogicComponentMnemonics
        ' Set at the first mnemonic and never cleared. After that, numeric elements anywhere in
        ' this call are treated as BPIs.
        Dim evaluatedAToken As Boolean
        Dim counter As Integer
        Dim nodeCounter As Integer
        Dim tempPort As PLCnodePort
        Dim newNode As NodeStructure
        Dim BPI As Integer
        Dim newIO As IOStructure

        Dim filename() As String = Nothing

        ' Reset the nodes and links.
        If Nodes Is Nothing Then
            Nodes = New NodeCollection
        End If
        Nodes.Reset()
        If Links Is Nothing Then
            Links = New LinkCollection
        End If
        Links.Reset()

        Try
            ' Decodes the string array of code into the NodeColection object.
            ' Finds links between nodes as well.
            For j = LBound(Me.PLCcode) To UBound(Me.PLCcode)
                If Me.PLCcode(j).TrimStart.Length > 0 Then

                    ' Counts nodes within this one row. It gives each node's 1-based vertical
                    ' order.
                    nodeCounter = 0
                    ' Line starts here.  Loop through the cases.
                    ' Cases are: 0 = LToken, 1 = RToken, 2 = Comm tokens, 3 = BPI's,
                    '  4 = low limit, 5 = high limit
                    ' Comm token has proto-type format of NODE;Left:Right
                    Dim lineToken As Char = ";"
                    ' A row is split at ";". The text before it holds nodes separated by "|". The
                    ' text after it holds "|"-separated boxes of "box,x,y". A row whose first
                    ' field is empty is skipped here.
                    lineWords(0) = Me.PLCcode(j).Trim.Split(lineToken)
                    If lineWords(0)(0) <> "" Then
                        commBox = lineWords(0)(1).Trim.Split("|")
                        lineWords(1) = lineWords(0)(0).Trim.Split("|")
                        For i = 0 To lineWords(1).GetUpperBound(0)
                            nextNormalToken = False
                            ' The node's own box comes from commBox at the same index i. The
                            ' right-hand side therefore needs at least as many boxes as there are
                            ' nodes on the left.
                            link = commBox(i).Split(",")
                            lineWords(2) = lineWords(1)(i).Trim.Split(":")
                            newNode = New NodeStructure
                            ' Only rows that can carry system inputs or outputs get an IOPorts
                            ' list. The IO branch below adds to it only on these same rows.
                            If j = 1 Or j = Me.PLCcode.GetUpperBound(0) - 1 Then
                                ' It's level 0 and is an input or the last level and is an output.
                                newNode.IOPorts = New ArrayList
                            End If
                            For k = 0 To lineWords(2).GetUpperBound(0)
                                ' The flag flips once per ":" section, and a mnemonic forces it to
                                ' False. Trace for "AND:1,2:3": section 0 holds the mnemonic and
                                ' leaves the flag False. Section 1 flips it to True, so 1 and 2
                                ' are inputs. Section 2 flips it back to False, so 3 is an output.
                                nextNormalToken = Not nextNormalToken
                                lineWords(3) = lineWords(2)(k).Trim.Split(",")
                                For counter = 0 To lineWords(3).GetUpperBound(0)
                                    temp = lineWords(3)(counter)
                                    ' An element counts as a mnemonic only if it is non-numeric
                                    ' and exactly three characters long. Any other text is handed
                                    ' to CInt below.
                                    If Not IsNumeric(temp) And temp.Length = 3 Then
                                        'This element is a node LCM mnemonic.
                                        lcm = Basler.IXSATRO.LogicLibrary.BaslerMarkers.LogicComponentHelpers.PLCCodeToLCMEnum(temp)
                                        If lcm = BaslerMarkers.LogicComponentMnemonics.Counter Or _
                                            lcm = BaslerMarkers.LogicComponentMnemonics.DropOutTimer Or _
                                            lcm = BaslerMarkers.LogicComponentMnemonics.PickupTimer Then
                                            counterOrTimerBufferOrWhatever = True
                                        Else
                                            counterOrTimerBufferOrWhatever = False
                                        End If
                                        ' Clearing the flag here makes the next section flip it to
                                        ' True, so the section after the mnemonic always holds
                                        ' inputs.
                                        nextNormalToken = False
                                        evaluatedAToken = True
                                    ElseIf evaluatedAToken Then
                                        ' Is not a node type symbol.
                                        If temp <> "" Then
                                            Try
                                                ' A non-integer element throws here. The error is
                                                ' logged with the offending text and then rethrown
                                                ' to the outer handler, which rethrows it again.
                                                BPI = CInt(temp)
                                                tempPort = New PLCnodePort
                                                With tempPort
                                                    .BPI = BPI
                                                    .BufferIndex = -2
                                                    ' Section 3 of a counter or timer carries its
                                                    ' count/time value rather than a port. Every other
                                                    ' element takes its direction from the alternating
                                                    ' flag.
                                                    If counterOrTimerBufferOrWhatever And k = 3 Then
                                                        .Kind = PLCnodePort.portType.ctNumber
                                                    ElseIf nextNormalToken Then
                                                        .Kind = PLCnodePort.portType.input
                                                    Else
                                                        .Kind = PLCnodePort.portType.output
                                                    End If
                                                End With
                                                ' Only level-0 inputs and last-level outputs become
                                                ' IO entries. Ports on other rows stay internal to
                                                ' the node.
                                                If (j = 1 And nextNormalToken) Or (Me.PLCcode.GetUpperBound(0) - 1 = j And Not nextNormalToken) Then
                                                    ' It's level 0 and is an input or the last level and is an output.
                                                    newIO = New IOStructure
                                                    newIO.ioNumber = BPI
                                                    ' The IO coordinates come from the box one past the
                                                    ' element's position. For example, the element at
                                                    ' counter 0 reads commBox(1), split into box number,
                                                    ' x and y.
                                                    commaSplit = commBox(counter + 1).Split(",")
                                                    newIO.boxNumber = CInt(commaSplit(0))
                                                    newIO.xAxis = CInt(commaSplit(1))
                                                    newIO.yAxis = CInt(commaSplit(2))
                                                    newNode.IOPorts.Add(newIO)
                                                    ' The first wired IO port on a node that is still at
                                                    ' 0,0 gives the node its position. Later wired ports
                                                    ' do not move it.
                                                    If WiredBPIs.Contains(BPI) And newNode.XAxis = 0 And newNode.YAxis = 0 Then
                                                        newNode.XAxis = CInt(commaSplit(1))
                                                        newNode.YAxis = CInt(commaSplit(2))
                                                        ' SortedList.Add throws on a key already present. A
                                                        ' BPI repeated across nodes therefore ends up in the
                                                        ' outer handler's duplicate-key message and is
                                                        ' rethrown.
                                                        If Not (bpiList Is Nothing) And nextNormalToken Then
                                                            ' Keep track of the boxes used on this level.
                                                            bpiList.Add(BPI, commaSplit(0))
                                                        End If
                                                    End If
                                                End If
                                            Catch ex As Exception
                                                stm_wrt.WriteLine("Conversion error on " & temp & " to an integer for a BPI.")
                                                stm_wrt.WriteLine("Erro message was --> " & ex.Message)
                                                Throw ex
                                            End Try
                                        End If
                                    End If
                                Next counter
                                lineWords(3) = Nothing
                            Next k
                            ' The result is 1 for the first node in a row, so vertical order
                            ' starts at 1 on each row.
                            nodeCounter = nodeCounter + 1
                            ' lcm holds the last mnemonic parsed. A node whose sections carry no
                            ' mnemonic keeps the previous node's type.
                            newNode.nodeLCM = lcm
                            newNode.BoxNumber = 0
                            newNode.Level = j - 1
                            Try
                                ' A link with fewer than three fields, or with non-numeric fields,
                                ' throws here and is reported as a bad box number.
                                newNode.BoxNumber = CInt(link(0))
                                ' Coordinates from the node's own box replace any taken from a
                                ' wired IO port, but only when both x and y are nonzero. A box of
                                ' "4,0,15" therefore leaves the earlier position in place.
                                If CInt(link(1)) <> 0 And CInt(link(2)) <> 0 Then
                                    newNode.XAxis = CInt(link(1))
                                    newNode.YAxis = CInt(link(2))
                                End If
                            Catch ex As Exception
                                stm_wrt.WriteLine("BoxNumber is not in valid Format: " & ex.Message)
                                Throw ex
                            End Try
                            If BaslerMarkers.LogicComponentMnemonics.DropOutTimer = lcm _
                            Or BaslerMarkers.LogicComponentMnemonics.PickupTimer = lcm Or BaslerMarkers.LogicComponentMnemonics.Counter = lcm Then
                                ' The fourth ":" section of a counter or timer is converted whole
                                ' with CInt. It must therefore hold exactly one integer.
                                newNode.CntTimType = CInt(lineWords(2)(3))
                            End If

                            ' Trace: the third node on a row gets nodeCounter 3 and so
                            ' VeriticalOrder 3, whatever its level.
                            newNode.VeriticalOrder = nodeCounter
                            Me.Nodes.Add(newNode)
                            lineWords(2) = Nothing
                        Next i
                        lineWords(1) = Nothing
                    End If
                    lineWords(0) = Nothing
                End If
            Next j
        Catch fail As Exception
            Beep()
            ' Every failure in the parse reaches this handler, including duplicate bpiList keys.
            ' It is logged and rethrown, so Nodes may be left partly filled.
            stm_wrt.WriteLine("Duplicate Point Name sorted list key!" & fail.Message)
            If filename IsNot Nothing AndAlso filename.Length > 2 Then
                stm_wrt.WriteLine("BPI # = " & filename(0).ToString & " " & filename(2).ToString & " key not added.")
            End If
            Throw fail
        End Try

        ' RemoveIODups is given the IO list of the first node in Nodes, so this step needs at
        ' least one parsed node. That node came from row 1 and has an IOPorts list.
        If replace Then
            ' Remove the duplicate nodes.
            Me.RemoveDuplicates()

            'Remove test input BPI's from not being found by simulator if not connected via HMI.
            Me.RemoveIODups(Me.Nodes.item(0).IOPorts)
        End If


        Return Nodes
    End Function

    ''' <summary>
    ''' Parses the same row format as DecodeLines, but builds each node in the Go document through a
    ''' SketchArtist and then auto-wires them. It returns the last vertical order assigned, or -1
    ''' when no code row was found. A row whose first field is empty sets Header instead of adding
    ''' nodes.
    ''' </summary>
    Private Function ParsePLCCode() As Integer

        ' Make working variables.
        Dim commBox() As String
        Dim lineWords(5)() As String
        Dim isCounterOrTimerBufferOrWhatever, evaluatedAToken As Boolean
        Dim temp As String
        Dim link() As String = Nothing
        Dim filename() As String = Nothing
        Dim stm_wrt As IO.TextWriter = Console.Error
        ' Starts at -1 and is raised twice per node. Trace: the first node gets 0 then 1, the
        ' second gets 2 then 3. Orders are therefore odd numbers, and a file with nodes returns a
        ' value above 0.
        Dim OverallVeriticalOrder As Integer = -1
        Dim p As New SketchArtist(Me._goDoc)
        Dim nextNormalToken As Boolean
        Dim j, k, counter As Integer

        Dim LogicComponentMnemonic As BaslerMarkers.LogicComponentMnemonics

        ' Reset the nodes and links.
        If Links Is Nothing Then
            Links = New LinkCollection
        End If
        Links.Reset()

        Try
            ' Decodes the string array of code into the NodeColection object.
            ' Finds links between nodes as well.
            For row As Integer = LBound(Me.PLCcode) To UBound(Me.PLCcode)
                If Me.PLCcode(row).TrimStart.Length > 0 Then

                    ' Line starts here.  Loop through the cases.
                    ' Cases are: 0 = LToken, 1 = RToken, 2 = Comm tokens, 3 = BPI's,
                    '  4 = low limit, 5 = high limit
                    ' Comm token has proto-type format of NODE;Left:Right
                    Dim lineToken As Char = ";"
                    lineWords(0) = Me.PLCcode(row).Trim.Split(lineToken)
                    If lineWords(0)(0) = "" Then
                        Header = lineWords(0)(1)
                    Else
                        ' It's code not a header.
                        p.NewLevel = True
                        commBox = lineWords(0)(1).Trim.Split("|")
                        lineWords(1) = lineWords(0)(0).Trim.Split("|")
                        For j = 0 To lineWords(1).GetUpperBound(0)
                            nextNormalToken = False
                            ' Box coordinates are read only in coordinate mode. Otherwise link
                            ' stays Nothing and the box block further down is skipped.
                            If UsingCoordinates Then
                                'read coordinates
                                link = commBox(j).Split(",")
                            End If
                            lineWords(2) = lineWords(1)(j).Trim.Split(":")
                            OverallVeriticalOrder = OverallVeriticalOrder + 1
                            ' The whole first ":" section is converted to the node type, not just
                            ' its first comma element.
                            LogicComponentMnemonic = BaslerMarkers.LogicComponentHelpers.PLCCodeToLCMEnum(lineWords(2)(0))

                            For k = 0 To lineWords(2).GetUpperBound(0)
                                nextNormalToken = Not nextNormalToken
                                lineWords(3) = lineWords(2)(k).Trim.Split(",")
                                If k = 0 Then
                                    'if this is the node name/type
                                    lineWords(4) = lineWords(2)(k + 1).Trim.Split(",")
                                    lineWords(5) = lineWords(2)(k + 2).Trim.Split(",")
                                    p.PLCnodeBreakout = lineWords
                                End If
                                For counter = 0 To lineWords(3).GetUpperBound(0)
                                    temp = lineWords(3)(counter)
                                    If Not IsNumeric(temp) And temp.Length = 3 Then
                                        'This element is a node LCM mnemonic.
                                        isCounterOrTimerBufferOrWhatever = BaslerMarkers.LogicComponentHelpers.IsCounterTimerWhatever(temp)
                                        nextNormalToken = False
                                        evaluatedAToken = True
                                    ElseIf evaluatedAToken Then
                                        ' Is not a node type symbol.
                                        If temp <> "" Then
                                            Dim BPI As Integer
                                            Try
                                                BPI = CInt(temp)

                                                ' Only sections 0 to 2 create diagram ports. The
                                                ' counter/timer value in section 3 is stored
                                                ' separately on the node after the loop.
                                                If k < 3 Then
                                                    ' The port is chosen by its position and direction
                                                    ' before its fields are set. p.Port refers to
                                                    ' whatever SelectPort picked.
                                                    p.SelectPort(counter, nextNormalToken)
                                                    With p.Port
                                                        .BPI = BPI
                                                        ' The element's position within its section becomes
                                                        ' the buffer index. DecodeLines uses -2 at this
                                                        ' point instead.
                                                        .BufferIndex = counter
                                                        If nextNormalToken Then
                                                            .Kind = PLCnodePort.portType.input
                                                        Else : .Kind = PLCnodePort.portType.output
                                                        End If

                                                    End With
                                                    ' Called only after BPI, index and kind are set, so
                                                    ' the artist works from a complete port.
                                                    p.AddPortNumbers()
                                                End If

                                            Catch ex As Exception
                                                stm_wrt.WriteLine(String.Format("Conversion error on {0} to an integer for a BPI.", temp))
                                                stm_wrt.WriteLine("Erro message was --> " & ex.Message)
                                                Throw ex
                                            End Try
                                            If UsingCoordinates Then
                                                Try
                                                    ' Both tests use the row before the last for
                                                    ' outputs, so inputs on row 1 and outputs on
                                                    ' that row are admitted.
                                                    If (row = 1 And nextNormalToken) Or (Me.PLCcode.GetUpperBound(0) - 1 = row And Not nextNormalToken) Then
                                                        'get BoxNumber
                                                        If (row = 1 And nextNormalToken) Or (Me.PLCcode.GetUpperBound(0) - 1 = row And Not nextNormalToken) Then
                                                            Dim port As New IOStructure
                                                            port.ioNumber = BPI
                                                            Dim temp1() As String
                                                            temp1 = commBox(counter + 1).Split(",")
                                                            port.boxNumber = CInt(temp1(0))
                                                            port.xAxis = CInt(temp1(1))
                                                            port.yAxis = CInt(temp1(2))
                                                            ' As in DecodeLines, the first wired IO port on a
                                                            ' node still at 0,0 sets the node's position on the
                                                            ' diagram.
                                                            If WiredBPIs.Contains(BPI) And p.Node.XAxis = 0 And p.Node.yAxis = 0 Then
                                                                p.Node.XAxis = CInt(temp1(1))
                                                                p.Node.yAxis = CInt(temp1(2))
                                                            End If
                                                        End If

                                                    End If

                                                Catch ex As Exception
                                                    stm_wrt.WriteLine("Bounds error somewhere.")
                                                    stm_wrt.WriteLine("Erro message was --> " & ex.Message)
                                                    Throw ex
                                                End Try
                                            End If
                                        End If
                                    End If

                                Next counter
                                lineWords(3) = Nothing
                                If k = 0 Then
                                    lineWords(4) = Nothing
                                    lineWords(5) = Nothing
                                End If


                            Next k
                            ' This second step per node is what makes the returned order odd and
                            ' lets it exceed 0 even for a single node.
                            OverallVeriticalOrder = OverallVeriticalOrder + 1
                            p.Node.NodeLCM = LogicComponentMnemonic
                            p.Node.BoxNumber = 0
                            p.Node.Level = row - 1

                            ' Outside coordinate mode the box number stays 0, and position comes
                            ' only from the artist or from wired IO ports.
                            If UsingCoordinates Then
                                Try
                                    p.Node.BoxNumber = CInt(link(0))
                                    If CInt(link(1)) <> 0 And CInt(link(2)) <> 0 Then
                                        p.Node.XAxis = CInt(link(1))
                                        p.Node.yAxis = CInt(link(2))

                                    End If
                                Catch ex As Exception
                                    stm_wrt.WriteLine("BoxNumber is not in valid Format: " & ex.Message)
                                    Throw ex
                                End Try
                            End If
                            ' Same rule as in DecodeLines: the fourth section must be a single
                            ' integer for counters and timers.
                            If BaslerMarkers.LogicComponentHelpers.IsCounterTimerWhatever(LogicComponentMnemonic) Then
                                p.Node.CntTimType = CInt(lineWords(2)(3))
                            End If

                            p.Node.VeriticalOrder = OverallVeriticalOrder
                            ' The node is committed to the document only after its type, level,
                            ' box, counter value and order are all set.
                            p.AddNodeToDoc()
                            lineWords(2) = Nothing
                        Next j
                        lineWords(1) = Nothing
                    End If

                    lineWords(0) = Nothing
                End If
            Next row
            ' Wiring runs once, after every row is drawn, so links can reach nodes on any level.
            p.AutoWire()
        Catch fail As Exception
            Beep()
            stm_wrt.WriteLine("Duplicate Point Name sorted list key!" & fail.Message)
            If filename IsNot Nothing AndAlso filename.Length > 2 Then
                stm_wrt.WriteLine("BPI # = " & filename(0).ToString & " " & filename(2).ToString & " key not added.")
            End If
            Throw fail
        End Try
        ' OptimizeNEW treats a value above 0 as parsed code and -1 as a blank file.
        Return OverallVeriticalOrder
    End Function

    ''' <summary>
    ''' Runs the staged optimiser and writes numbered intermediate files after each stage. Each
    ''' stage runs only when the stage before it succeeds. Writing to stream_writer happens only
    ''' when normalisation succeeds and a second link pass holds. The return value is True on that
    ''' success path, and also whenever the last return code is -1.
    ''' </summary>
    Public Function Optimize( _
        ByVal stream_writer As IO.StreamWriter, _
        ByVal MaxGatesAllowed As Integer, _
        ByVal RemoveDups As Boolean) As Boolean

        Dim result As Boolean = False
        Dim stm_wrt As IO.TextWriter = Console.Error
        Dim returnCode As Integer
        Dim goodToGo As Boolean = False

        _myFileHandler.WriteStuff(ICompilerFileHandler.Files.OptimizerLog, "Optimize start.")

        'Bring in a PLC raw list and decode it into the nodes and links.
        returnCode = Me.ParseRawCode()
        If returnCode > 0 Then
            Dim FullNonBufferGateCount As Integer = Me.FindNonBufferNodeCount()

            ' See if there are enough gates to use this code.
            If MaxGatesAllowed < 0 Or FullNonBufferGateCount <= MaxGatesAllowed Then
                ' Make copy of gate count so it can be reduced below the max configurable gates.

                If RemoveDups Then
                    Me.RemoveDuplicates()
                    Me.CreateOutputFile(Me.Nodes, _myFileHandler.GetPLCIntermediateWriter(1, "Intermediate post RemoveDuplicates(1)"))

                    'Remove test input BPI's from not being found by simulator if not connected via HMI.
                    Me.RemoveIODups(Me.Nodes.item(0).IOPorts)
                    Me.CreateOutputFile(Me.Nodes, _myFileHandler.GetPLCIntermediateWriter(2, "Intermediate post RemoveIODups(1)"))
                Else
                    ' When just an opto change is doe we do not want to remove duplicates.
                    Me.CreateOutputFile(Me.Nodes, _myFileHandler.GetPLCIntermediateWriter(1, "Intermediate post RemoveDuplicates(1)"))
                    Me.CreateOutputFile(Me.Nodes, _myFileHandler.GetPLCIntermediateWriter(2, "Intermediate post RemoveIODups(1)"))
                End If


                ' Concatinate.  Assign Output BPI's.  Back Flag. Make kids.  Make sons. Constrain.
                Dim AmountOfPointsPerLevelThatExceedsHardware As Integer = Me.CheckPointConstraintPerLevel()
                ' A negative result means no level is over its point limit. Any other value stops
                ' the pipeline with a message.
                If AmountOfPointsPerLevelThatExceedsHardware < 0 Then
                    result = True
                    Try
                        ' LinkNodePorts, PrioritizeNodes and Normalize are nested, so a False from
                        ' any of them skips the rest of the chain.
                        If Me.LinkNodePorts() Then
                            Me.CreateOutputFile(Me.Nodes, _myFileHandler.GetPLCIntermediateWriter(3, "Intermediate post LinkNodePorts(1)"))
                            Console.WriteLine("Phase 3 Optimizer did good. ")
                            If Me.PrioritizeNodes() Then
                                Me.CreateOutputFile(Me.Nodes, _myFileHandler.GetPLCIntermediateWriter(4, "Intermediate post PrioritizeNodes"))
                                Console.WriteLine("Phase 3 Node Prioritizer did good. ")
                                ' Only a successful Normalize writes the intermediate code file
                                ' and sets goodToGo. The interconnect check and constrain below
                                ' run even when Normalize fails.
                                If Normalize() Then
                                    Me.CreateOutputFile(Me.Nodes, _myFileHandler.GetFileWriter(ICompilerFileHandler.Files.PLCIntermediateCode))
                                    goodToGo = True
                                    Console.WriteLine("Phase 3 Normalizer did good. ")
                                Else
                                    Beep()
                                    stm_wrt.WriteLine("Compiler phase 3 error. Normalize node ports crash! ")
                                End If
                                ' returnCode is overwritten here. A -1 from the interconnect check
                                ' therefore forces a True result at the end of the method.
                                returnCode = LevelMaster.CheckInterconnects(Nodes)
                                Console.WriteLine("Running the New Constrain.")
                                ' Both runs call Constrain with the same argument. Their results
                                ' go to intermediate files 11 and 12.
                                Me.Constrain(False)
                                Me.CreateOutputFile(Me.Nodes, _myFileHandler.GetPLCIntermediateWriter(11, "Intermediate post New Constrain(1)"))
                                Console.WriteLine("Running the Old Constrain.")
                                Me.Constrain(False)
                                Me.CreateOutputFile(Me.Nodes, _myFileHandler.GetPLCIntermediateWriter(12, "Intermediate post Old Constrain(2)"))
                            Else
                                Beep()
                                stm_wrt.WriteLine("PrioritizeNodes should never return false!!! ")
                            End If
                        Else
                            ' LinkNodePorts found a bug.
                            ' Throw a fault.
                            Beep()
                            stm_wrt.WriteLine("Continuity of indexes from level to level error! ")
                        End If
                    Catch fail As Exception
                        ' An exception in any stage is reported and shown to the user but is not
                        ' rethrown. goodToGo keeps whatever value it had when the exception was
                        ' raised.
                        Beep()
                        stm_wrt.WriteLine("Compiler optimize error! " & fail.Message)
                        MsgBox(MLString.ml_string(584, "Compiler optimize error! ") & fail.Message, MsgBoxStyle.Critical)
                    End Try
                Else
                    'AmountOfPointsPerLevelThatExceedsHardware is not less than 0
                    ' Throw a fault.
                    Beep()
                    stm_wrt.WriteLine("Compiler phase 3 error. Too many input points per PL level!")
                End If
            Else
                Beep()
                stm_wrt.WriteLine("Compiler phase 3 error. PrioritizeNodes  crash!")
            End If
        End If


        ' Ports are linked a second time after constraining, and this pass decides whether the
        ' final output is written.
        If goodToGo Then
            Console.WriteLine("Running LinkNodePorts a second time.")
            If LinkNodePorts() Then
                ' Failures while writing the intermediate file are ignored, so the final output is
                ' still written.
                Try
                    Me.CreateOutputFile(Me.Nodes, _myFileHandler.GetPLCIntermediateWriter(13, "Intermediate LinkNodePorts(2)."))
                Catch fail As Exception
                End Try
                ' Create the output file.
                CreateOutputFile(Me.Nodes, stream_writer)
            Else
                ' LinkNodePorts found a bug.
                Try
                    Me.CreateOutputFile(Me.Nodes, _myFileHandler.GetPLCIntermediateWriter(14, "Intermediate LinkNodePorts(2)."))
                Catch fail As Exception
                End Try

                Beep()
                goodToGo = False
                stm_wrt.WriteLine("Continuity of indexes from level to level error! ")
                ' On a failed second link pass, the handler's text files and PLC code writer are
                ' closed and nothing is written to stream_writer.
                _myFileHandler.CloseTextFiles()
                _myFileHandler.ClosePLCCodeWriter()
            End If
        End If

        _myFileHandler.WriteStuff(ICompilerFileHandler.Files.OptimizerLog, "Optimize end.")

        ' Trace: when ParseRawCode returns -1, no stage runs, returnCode stays -1, and the method
        ' returns True.
        If returnCode = -1 Then goodToGo = True
        Return goodToGo


    End Function

    ''' <summary>
    ''' Newer pipeline. It parses into the Go document, rebuilds Nodes from the diagram, and writes
    ''' one intermediate file (19) plus the final output. The return value is the boundary object's
    ''' Success flag, or True for an input with no code rows.
    ''' </summary>
    Public Function OptimizeNEW( _
       ByVal stream_writer As IO.StreamWriter, _
       ByVal MaxGatesAllowed As Integer, _
       ByVal RemoveDups As Boolean) As Boolean

        Dim result As Boolean = False
        Dim stm_wrt As IO.TextWriter = Console.Error
        Dim returnCode As Integer
        Dim goodToGo As Boolean = False


        'Bring in a PLC raw list and decode it into the nodes and links.
        returnCode = Me.ParsePLCCode()
        If returnCode > 0 Then
            Dim FullNonBufferGateCount As Integer = Me.FindNonBufferNodeCount()


            ' The document must be attached before the back-fill, because BackFillNodesFromGoDoc
            ' may clear BoundMast.Success.
            BoundMast.GoDoc = Me._goDoc
            ' The node list is replaced wholesale. Any earlier contents of Nodes are dropped.
            Me.Nodes = Me.BackFillNodesFromGoDoc
            ' Read after the back-fill so that a misaligned node is reflected in the result.
            goodToGo = BoundMast.Success
            CreateOutputFile(Me.Nodes, Me._myFileHandler.GetPLCIntermediateWriter(19, "Intermediate GoDoc."))
        Else
            stm_wrt.WriteLine("Compiler phase 3 was most likely passed a blank PLC code file.")
            goodToGo = True
        End If
        ' The final output is written in both branches. For a blank file, whatever Nodes already
        ' held is written.
        CreateOutputFile(Me.Nodes, stream_writer)
        Return goodToGo
    End Function

    ''' <summary>
    ''' Builds a second compiler over the same file handler and setup data. It loads the
    ''' intermediate code file into that compiler, then remaps this instance's node BPIs through the
    ''' second compiler's boundary object. Log lines mark the start, with the ripple flag, and the
    ''' end.
    ''' </summary>
    Private Function ConstrainNew(Optional ByVal stopGateRipple As Boolean = False) As Boolean

        Dim stm_wrt As IO.TextWriter = Console.Error
        Dim result As Boolean = False

        If stopGateRipple Then
            _myFileHandler.WriteStuff(ICompilerFileHandler.Files.OptimizerLog, "New Constrain start, stopGateRipple TRUE")
        Else
            _myFileHandler.WriteStuff(ICompilerFileHandler.Files.OptimizerLog, "New Constrain start, stopGateRipple FALSE")
        End If

        ' The new instance has its own Go document and boundary object. Only the file handler and
        ' setup data are shared.
        Dim CompOTF As New CompilerOTF(Me._myFileHandler, Me._logicSetupData)
        With CompOTF
            .LoadStream(Me._myFileHandler.GetPLCIntermediateCodeFileReader())
            .BackFillNodes(Me.Nodes)
        End With

        _myFileHandler.WriteStuff(ICompilerFileHandler.Files.OptimizerLog, "Constrain end.")

        Return result

    End Function

    ''' <summary>
    ''' Replaces every port BPI with the one the boundary object returns for that node index, port
    ''' index and old value. The indexes follow the order of Nodes and of each node's port list.
    ''' </summary>
    Public Sub BackFillNodes(ByRef Nodes As NodeCollection)
        ' The BPI tables are set up once, before any lookup.
        BoundMast.SetupBPIs()
        For i As Integer = 0 To Nodes.Count - 1
            Dim aNode As New NodeStructure
            aNode = Nodes.item(i)
            For j As Integer = 0 To aNode.ports.Count - 1
                Dim aPort As New PortStructure
                aPort = CType(aNode.ports(j), PortStructure)

                aPort.BPI = BoundMast.GetBPI(i, j, aPort.BPI)
            Next j
        Next i
    End Sub
    ''' <summary>
    ''' Rebuilds a NodeCollection from the Go document, one level at a time starting at 0. Each real
    ''' node becomes a NodeStructure: inputs first, then outputs, then an optional counter/timer
    ''' port. Marked-for-deletion ports are left out. If any non-buffer node reports unaligned BPIs,
    ''' the user is alerted and BoundMast.Success is set to False.
    ''' </summary>
    Private Function BackFillNodesFromGoDoc() As NodeCollection
        Dim NewNodeCollection As New NodeCollection
        Dim doneDone As Boolean = False
        Dim breaknowB As Boolean = False
        Dim AlarmTitle As String = "BackFillNodesFromGoDoc"

        Dim levelThatIsBeingProcessed As Integer = 0 ' 0 is first level to be processed.
        ' Ends at the first level with no nodes, or after a level that held an unaligned node.
        ' Trace: with nodes on levels 0 to 2, level 3 comes back empty and the loop ends after
        ' four passes.
        While Not (breaknowB Or doneDone)
            Dim GoDoclistOfPLCnodesOnThisLevel As List(Of PLCnode) = Me.GetAllRealNodesOnThisLevel(levelThatIsBeingProcessed)

            For Each GOnode As PLCnode In GoDoclistOfPLCnodesOnThisLevel
                ' Buffer nodes are exempt from the alignment check. All nodes on the level,
                ' aligned or not, are still copied below.
                If GOnode.NodeLCM <> BaslerMarkers.LogicComponentMnemonics.Buffer Then
                    If GOnode.BPIsAligned = False Then
                        Beep()
                        breaknowB = True
                    End If
                End If
                Dim ALLnodeStruct As New NodeStructure
                With ALLnodeStruct
                    .Level = GOnode.Level
                    .nodeLCM = GOnode.NodeLCM
                    .nodeName = GOnode.NodePLCmnemonic
                    .NodeNumber = GOnode.NodeNum
                    .CntTimType = GOnode.CntTimType
                    ' The cast to GoNode gives access to the diagram port list. Every port there
                    ' must be a PLCnodePort, or the loop variable cast throws.
                    For Each ginput As PLCnodePort In CType(GOnode, Northwoods.Go.GoNode).Ports
                        If ginput.Kind = PLCnodePort.portType.input Then
                            If ginput.MarkForDeletion = True Then
                            Else
                                Dim Child As New PortStructure
                                Child.BPI = ginput.BPI
                                Child.Kind = portType.input
                                ' SideIndex keeps the port's position on its side of the diagram
                                ' node.
                                Child.PortIndex = ginput.SideIndex
                                .ports.Add(Child)
                            End If
                        End If
                    Next
                    For Each groutput As PLCnodePort In CType(GOnode, Northwoods.Go.GoNode).Ports
                        If groutput.Kind = PLCnodePort.portType.output Then
                            If groutput.MarkForDeletion = True Then
                            Else
                                Dim Parent As New PortStructure
                                Parent.BPI = groutput.BPI
                                Parent.Kind = portType.output
                                Parent.PortIndex = groutput.SideIndex
                                .ports.Add(Parent)
                            End If
                        End If
                    Next
                    ' A positive counter/timer value is kept as an extra ctNumber port whose BPI
                    ' holds that value. Nodes with 0 get no such port.
                    If GOnode.CntTimType > 0 Then
                        Dim CTport As New PortStructure
                        CTport.BPI = GOnode.CntTimType
                        CTport.Kind = portType.ctNumber
                        .ports.Add(CTport)
                    End If
                End With 'ALLnodeStruct
                NewNodeCollection.Add(ALLnodeStruct)
            Next

            ' The level advances before the emptiness test, so the empty level ends the loop
            ' without adding anything.
            levelThatIsBeingProcessed += 1

            If GoDoclistOfPLCnodesOnThisLevel.Count < 0 Then
                breaknowB = True
            ElseIf GoDoclistOfPLCnodesOnThisLevel.Count = 0 Then
                doneDone = True
            End If
        End While

        ' The alert and the Success flag are set once, after the loop, however many nodes were
        ' unaligned.
        If breaknowB = True Then
            MsgBox(MLString.ml_string(-1, "A configuration limit has been exceeded by logic combination. Please contact Basler Technical Support for assistance."), _
                         MsgBoxStyle.Critical)
            BoundMast.Success = False
        End If

        Return NewNodeCollection
    End Function
    ''' <summary>
    ''' Scans every top-level object in the Go document and returns the visible nodes whose Level
    ''' matches, in document order.
    ''' </summary>
    Private Function GetAllRealNodesOnThisLevel(ByVal ThisLevel As Integer) As List(Of PLCnode)
        Dim listOfnodes As New List(Of PLCnode)
        Dim AlarmTitle As String = "GetAllRealNodesOnThisLevel"

        For Each gob As Northwoods.Go.GoObject In Me._goDoc
            If TypeOf gob Is Northwoods.Go.IGoNode Then
                ' Anything implementing IGoNode is cast to PLCnode, so a node of any other class
                ' in the document throws InvalidCastException here.
                Dim aNode As PLCnode = CType(gob, PLCnode)
                ' Stealth nodes are left out, so they never reach the rebuilt node list.
                If aNode.Stealth = False Then
                    If aNode.Level = ThisLevel Then
                        listOfnodes.Add(aNode)
                    End If
                End If
            End If

        Next
        Return listOfnodes

    End Function

#End Region

End Class
End Namespace
