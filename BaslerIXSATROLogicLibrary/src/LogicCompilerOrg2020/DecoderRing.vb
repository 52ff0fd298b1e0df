' Parses PLC logic text held in PLCcode into a NodeCollection of level-numbered nodes and their
' ports, can renumber and check those nodes, and writes them back to a stream in the same line
' format. PLCcode is filled by LoadCsvFile or StreamToString before DecodeLines or Optimize runs.
' DecodeLines parses, optionally merges duplicate ports, and writes. Optimize parses, applies gate
' and per-level point limits, links ports across levels, orders nodes with PrioritizeNodes and
' renumbers them with Normalize before writing. Nodes, LevelMaster, reOrder and WiredBPIs are
' shared state between these steps, and CreateLinks turns a node list into a LinkCollection.
Imports Basler.IXSATRO.LogicLibrary.BaslerMarkers

Namespace LogicCompilerOrg2020

Public Class DecoderRing

    ''' <summary>
    ''' MaxBPIinFile is the threshold CreateLinks compares node input BPIs against; an input above
    ''' it starts a search for the part ID its link should carry.
    ''' </summary>
    Public MaxBPIinFile, MaxInputLevels, MaxOutputLevels, MaxInputVerticals, MaxOutputVerticals As Integer
    ''' <summary>
    ''' When True, ParseRawCode reads box numbers and x/y coordinates from the part after ';' and
    ''' CreateOutputFile writes them back; DecodeLines reads them whatever this is set to.
    ''' </summary>
    Public UsingCoordinates As Boolean = False
    ''' <summary>
    ''' One element per text line. Element 0 is expected to be a header line with nothing before
    ''' ';', because the node line at index i gets level i - 1. With a trailing line break the last
    ''' element is blank, so the last code line sits at upper bound minus one, which is why that
    ''' index is treated as the output level.
    ''' </summary>
    Public PLCcode() As String
    ''' <summary>
    ''' Must be assigned before DecodeLines, ParseRawCode with coordinates, RemoveIODups or
    ''' CreateLinks, which all call Contains on it. A wired BPI lets a node take its IO point's
    ''' coordinates, survives IO deduplication and is followed through buffers in CreateLinks.
    ''' </summary>
    Public WiredBPIs As ArrayList
    ''' <summary>
    ''' Filled in text order, so node levels never decrease along the collection; LinkNodePorts,
    ''' CheckPointConstraintPerLevel and CreateOutputFile depend on that order, and the Nortex node
    ''' indexes written by LinkNodePorts point into it.
    ''' </summary>
    Public Nodes As New NodeCollection
    Public Levels As New LevelCollection
    Public Links As New LinkCollection
    ''' <summary>
    ''' Given port usage per level by FillLevelsInfo, then asked by Normalize which BPIs need
    ''' renumbering and which unused number to give them.
    ''' </summary>
    Public LevelMaster As New LevelsKeeper()
    ''' <summary>
    ''' Upper bound on input ports per level checked by CheckPointConstraintPerLevel; a negative
    ''' value turns the check off.
    ''' </summary>
    Public MaxPointsAllowedPerPLlevel As Integer = 32
    ''' <summary>
    ''' Replaced by the text after ';' when ParseRawCode meets a line whose node part is empty.
    ''' </summary>
    Private Header As String = ";Header should always start with a ;"
    ''' <summary>
    ''' nodeOrder and reOrder are permutations of node indexes built by PrioritizeNodes; nodeOrder
    ''' keeps every level in place, reOrder also puts higher levels first and is the order Normalize
    ''' walks.
    ''' </summary>
    Private nodeOrder() As Integer
    Private reOrder() As Integer
    ''' <summary>
    ''' Set by CreateOutputFile when writing throws; Optimize reads it to roll the stream back to
    ''' where its output began.
    ''' </summary>
    Private outputFailed As Boolean

    ' This method is called from the logic property dialog. It needs an arraylist of the 
    ' wired bpis and the logic code. It returns a collection of nodes.
    Public Function DecodeLines(ByVal stream_writer As System.IO.StreamWriter, Optional ByVal replace As Boolean = True, Optional ByRef bpiList As SortedList = Nothing) As NodeCollection
        ' Uses the same text grammar as ParseRawCode, but box and coordinate lists are always
        ' read, and wired input BPIs on the first level are added to bpiList with their box number
        ' text as value. A duplicate key makes SortedList.Add throw, which ends the whole parse.
        Dim TmpArray()(), brkDwn(), arBPIList() As String
        Dim IsInp As Boolean
        Dim PortNumber, BoxEtc() As String
        Dim MyPortStruct1 As PortStructure
        Dim MyIOStructure As IOStructure
        Dim MyNodeStruct As NodeStructure
        Dim IsTimeCounter As Boolean
        Dim MyLCM As LogicComponentMnemonics
        Dim HasBPIs As Boolean
        Dim iCounter, iLogicIndex, iBRCounter, iPortGroup, iBPIindex As Integer
        Dim MajorModules As String() = Nothing
        Dim ErrorOut As IO.TextWriter
        ErrorOut = Console.Error
        ' Slots 0 to 3 hold the split results for the text line being parsed: 0 the ';' parts, 1
        ' the '|' branches, 2 the ':' port groups of one branch, 3 the ',' tokens of one group.
        ReDim TmpArray(5)
        If Nodes Is Nothing Then
            Nodes = New NodeCollection
        End If
        ' Reset clears nodes and links from any earlier parse, so each call rebuilds from PLCcode
        ' alone.
        Nodes.Reset()
        If Links Is Nothing Then
            Links = New LinkCollection
        End If
        Links.Reset()
        Try
            For iLogicIndex = 0 To Me.PLCcode.GetUpperBound(0)
                ' Blank and white-space-only lines are skipped; an empty char array makes
                ' TrimStart remove white space.
                If Me.PLCcode(iLogicIndex).TrimStart(New Char() {}).Length > 0 Then
                    iCounter = 0
                    TmpArray(0) = Me.PLCcode(iLogicIndex).Trim.Split(";")
                    'here we are making assumptions about string formatting which is BAD!!!
                    If TmpArray(0)(0) <> "" Then
                        ' Part 0 is the node code and part 1 the coordinate list: entry n of the
                        ' list belongs to branch n, and on IO levels entry k + 1 belongs to port
                        ' token k. A line with no ';' throws on index 1. A line starting with ';'
                        ' is a header and produces nothing here.
                        arBPIList = TmpArray(0)(1).Trim.Split("|")
                        TmpArray(1) = TmpArray(0)(0).Trim.Split("|")
                        For iBRCounter = 0 To TmpArray(1).GetUpperBound(0)
                            ' IsInp is toggled once per ':' group and forced False by the
                            ' mnemonic, so the groups after the mnemonic alternate input, output,
                            ' input. For mn:1,2:3 with a three-character mnemonic mn, tokens 1 and
                            ' 2 become inputs and 3 an output.
                            IsInp = False
                            BoxEtc = arBPIList(iBRCounter).Split(",")
                            TmpArray(2) = TmpArray(1)(iBRCounter).Trim.Split(":")
                            MyNodeStruct = New NodeStructure
                            ' IO port lists are created only for the first level (line index 1)
                            ' and the last code line (upper bound minus one); other nodes keep
                            ' IOPorts as NodeStructure leaves it.
                            If 1 = iLogicIndex Or (PLCcode.GetUpperBound(0) - 1) = iLogicIndex Then
                                MyNodeStruct.IOPorts = New ArrayList
                            End If
                            For iPortGroup = 0 To TmpArray(2).GetUpperBound(0)
                                IsInp = Not IsInp
                                'still have the "|" sign as branch, with the ":" sign as the input output 
                                'and "," as the port numbers
                                TmpArray(3) = TmpArray(2)(iPortGroup).Trim.Split(",")
                                For iBPIindex = 0 To TmpArray(3).GetUpperBound(0)
                                    PortNumber = TmpArray(3)(iBPIindex)
                                    ' A non-numeric three-character token is the node mnemonic: it
                                    ' sets the node type, marks timers and counters, and forces
                                    ' IsInp False so the next group toggles to inputs.
                                    If Not IsNumeric(PortNumber) And PortNumber.Length = 3 Then
                                        MyLCM = LogicComponentHelpers.PLCCodeToLCMEnum(PortNumber)
                                        If MyLCM = LogicComponentMnemonics.Counter _
                                            Or MyLCM = LogicComponentMnemonics.DropOutTimer _
                                            Or MyLCM = LogicComponentMnemonics.PickupTimer Then
                                            IsTimeCounter = True
                                        Else
                                            IsTimeCounter = False
                                        End If
                                        IsInp = False
                                        HasBPIs = True
                                    ElseIf HasBPIs AndAlso PortNumber <> "" Then
                                        ' Numeric tokens count as BPIs only after some mnemonic
                                        ' has been seen; HasBPIs is never cleared, so this holds
                                        ' for every later line too. Empty tokens from doubled or
                                        ' trailing separators are skipped.
                                        Try
                                            Dim BPI As Integer
                                            BPI = CInt(PortNumber)
                                            MyPortStruct1 = New PortStructure
                                            With MyPortStruct1
                                                .BPI = BPI
                                                ' BufferIndex starts at -2; Normalize and
                                                ' CatchDuplicateBINs later overwrite it with the BPI
                                                ' the port had before renumbering.
                                                .BufferIndex = -2
                                                ' For timers and counters the fourth ':' group
                                                ' (index 3) holds the count or time value, so its
                                                ' tokens get kind ctNumber instead of the input or
                                                ' output kind the toggle would give.
                                                If IsTimeCounter And iPortGroup = 3 Then
                                                    .Kind = portType.ctNumber
                                                ElseIf IsInp Then
                                                    .Kind = portType.input
                                                Else
                                                    .Kind = portType.output
                                                End If
                                            End With
                                            With MyNodeStruct
                                                .ports.Add(MyPortStruct1)
                                                ' First-level input ports and last-level output
                                                ' ports also get an IOStructure built from
                                                ' coordinate entry iBPIindex + 1, because entry 0 of
                                                ' that list is the node's own box,x,y.
                                                If 1 = iLogicIndex And IsInp Or (PLCcode.GetUpperBound(0) - 1) = iLogicIndex And Not IsInp Then
                                                    MyIOStructure = New IOStructure()
                                                    MyIOStructure.ioNumber = BPI
                                                    brkDwn = arBPIList(iBPIindex + 1).Split(",")
                                                    MyIOStructure.boxNumber = CInt(brkDwn(0))
                                                    MyIOStructure.xAxis = CInt(brkDwn(1))
                                                    MyIOStructure.yAxis = CInt(brkDwn(2))
                                                    .IOPorts.Add(MyIOStructure)
                                                    ' A wired BPI gives the node the IO point's
                                                    ' coordinates only while the node is still at 0,0,
                                                    ' so the first wired port wins; a node box entry
                                                    ' with nonzero x and y overrides it after the port
                                                    ' loop.
                                                    If WiredBPIs.Contains(BPI) And .XAxis = 0 And .YAxis = 0 Then
                                                        .XAxis = CInt(brkDwn(1))
                                                        .YAxis = CInt(brkDwn(2))
                                                        ' Only first-level inputs go into bpiList; keys are
                                                        ' BPIs and values the box-number text of the IO
                                                        ' point.
                                                        If bpiList IsNot Nothing And IsInp Then bpiList.Add(BPI, brkDwn(0))
                                                    End If
                                                End If
                                            End With
                                        Catch ex As Exception
                                            ' Any failure in this block, including a bad
                                            ' coordinate entry or a duplicate bpiList key, is
                                            ' logged as a conversion error and rethrown, so the
                                            ' outer handler logs it a second time.
                                            ErrorOut.WriteLine("Conversion error on " + PortNumber + " to an integer for a BPI.")
                                            ErrorOut.WriteLine("Erro message was --> " + ex.Message)
                                            Throw ex
                                        End Try
                                    End If
                                Next
                                TmpArray(3) = Nothing
                            Next
                            iCounter += 1
                            With MyNodeStruct
                                .nodeLCM = MyLCM
                                .BoxNumber = 0
                                ' Levels are the line index minus one, so line index 1 is level 0.
                                .Level = iLogicIndex - 1
                                Try
                                    .BoxNumber = CInt(BoxEtc(0))
                                    ' Coordinates are taken only when both x and y are nonzero;
                                    ' otherwise any value set from a wired IO point stays.
                                    If CInt(BoxEtc(1)) <> 0 And CInt(BoxEtc(2)) <> 0 Then
                                        .XAxis = CInt(BoxEtc(1))
                                        .YAxis = CInt(BoxEtc(2))
                                    End If
                                Catch ex As Exception
                                    ErrorOut.WriteLine("BoxNumber is not in valid Format: " + ex.Message)
                                    Throw ex
                                End Try

                                If LogicComponentMnemonics.DropOutTimer = MyLCM _
                                    Or LogicComponentMnemonics.PickupTimer = MyLCM _
                                    Or LogicComponentMnemonics.Counter = MyLCM Then
                                    ' Timers and counters store their fourth ':' group as
                                    ' CntTimType; such a node with fewer than four groups throws
                                    ' here.
                                    .CntTimType = CInt(TmpArray(2)(3))
                                End If
                                ' VeriticalOrder is the 1-based position of the branch within its
                                ' text line, since iCounter restarts at 0 on each line and is
                                ' incremented before use.
                                .VeriticalOrder = iCounter
                                Nodes.Add(MyNodeStruct)
                            End With
                            TmpArray(2) = Nothing
                        Next
                        TmpArray(1) = Nothing
                    End If
                    TmpArray(0) = Nothing
                End If
            Next
        Catch ex As Exception
            Beep()
            ' Every exception from the parse reaches here, is logged and rethrown, so a failing
            ' line leaves Nodes partly filled and nothing is written.
            ErrorOut.WriteLine("Duplicate Point Name sorted list key!" + ex.Message)
            If MajorModules IsNot Nothing Then ErrorOut.WriteLine("BPI # = " & MajorModules(0).ToString & " " & MajorModules(2).ToString & " key not added.")
            Throw ex
        End Try
        ' With replace False the nodes are written exactly as parsed.
        If replace Then
            RemoveDuplicates()
            ' Only the first node's IO list is deduplicated.
            If Nodes.Count > 0 Then RemoveIODups(Nodes.item(0).IOPorts)
        End If
        ' Output is appended at the stream's end; write errors are swallowed by CreateOutputFile
        ' and only recorded in outputFailed, which this method does not read.
        CreateOutputFile(Nodes, stream_writer)
        Return Nodes
    End Function

    ''' <summary>
    ''' Returns the branch count of the last non-blank line, or -1 when every line is blank; a
    ''' header line counts as 0. Example: a file whose last code line holds three '|' branches
    ''' returns 3. Optimize treats only a positive result as parsed.
    ''' </summary>
    Private Function ParseRawCode() As Integer
        Dim TmpArray()(), ArBPIList(), brkDwn() As String
        Dim IsInp As Boolean
        Dim PortNumber, BoxEtc() As String
        Dim MyPortStruct1 As PortStructure
        Dim MyIOStructure As IOStructure
        Dim MyNodeStruct As NodeStructure
        Dim IsTimeCounter As Boolean
        Dim MyLCM As LogicComponentMnemonics
        Dim HasBPIs As Boolean
        Dim iCounter, iLogicIndex, iBRCounter, iPortGroup, iBPIindex As Integer
        Dim BPI As Integer
        Dim MajorModules As String() = Nothing
        Dim ErrorOut As IO.TextWriter
        ErrorOut = Console.Error
        ReDim TmpArray(5)
        BoxEtc = Nothing
        If Nodes Is Nothing Then
            Nodes = New NodeCollection
        End If
        Nodes.Reset()
        If Links Is Nothing Then
            Links = New LinkCollection
        End If
        Links.Reset()
        ' Starting at -1 makes an all-blank PLCcode return -1.
        iCounter = -1
        Try
            For iLogicIndex = 0 To Me.PLCcode.GetUpperBound(0)
                If Me.PLCcode(iLogicIndex).TrimStart(New Char() {}).Length > 0 Then
                    iCounter = 0
                    TmpArray(0) = Me.PLCcode(iLogicIndex).Trim.Split(";")
                    ' A line with nothing before ';' is the header; the text after ';' is kept in
                    ' Header and the line produces no nodes.
                    If TmpArray(0)(0) = "" Then
                        Header = TmpArray(0)(1)
                    Else
                        'here we are making assumptions about string formatting which is BAD!!!
                        ArBPIList = TmpArray(0)(1).Trim.Split("|")
                        TmpArray(1) = TmpArray(0)(0).Trim.Split("|")
                        For iBRCounter = 0 To TmpArray(1).GetUpperBound(0)
                            IsInp = False
                            'if there are boxnumbers for the nodes
                            If UsingCoordinates Then BoxEtc = ArBPIList(iBRCounter).Split(",")
                            'branches are seperated with a "|" sign, while the ":" is the sign for the IO ports
                            TmpArray(2) = TmpArray(1)(iBRCounter).Trim.Split(":")
                            'Create new NodeStructure
                            MyNodeStruct = New NodeStructure
                            'have to allocate the new nodestructures arraylist of ioports
                            'particularly for the bufferNodes!!!!
                            If 1 = iLogicIndex Or (PLCcode.GetUpperBound(0) - 1) = iLogicIndex Then
                                ' Buffer nodes on the IO levels need this list too, since the
                                ' coordinate step below adds to it for any node on those levels.
                                MyNodeStruct.IOPorts = New ArrayList
                            End If
                            For iPortGroup = 0 To TmpArray(2).GetUpperBound(0)
                                'Still have the "|" sign as branch, with the ":" sign as the input output, and "," as the port numbers
                                IsInp = Not IsInp
                                TmpArray(3) = TmpArray(2)(iPortGroup).Trim.Split(",")
                                For iBPIindex = 0 To TmpArray(3).GetUpperBound(0)
                                    PortNumber = TmpArray(3)(iBPIindex)
                                    If Not IsNumeric(PortNumber) And PortNumber.Length = 3 Then
                                        MyLCM = LogicComponentHelpers.PLCCodeToLCMEnum(PortNumber)
                                        If MyLCM = LogicComponentMnemonics.Counter _
                                            Or MyLCM = LogicComponentMnemonics.DropOutTimer _
                                            Or MyLCM = LogicComponentMnemonics.PickupTimer Then
                                            IsTimeCounter = True
                                        Else
                                            IsTimeCounter = False
                                        End If
                                        IsInp = False
                                        HasBPIs = True
                                    ElseIf HasBPIs AndAlso PortNumber <> "" Then
                                        Try
                                            ' A token that is not an integer is reported by this
                                            ' handler; coordinate failures are reported separately
                                            ' below as a bounds error.
                                            BPI = CInt(PortNumber)
                                            MyPortStruct1 = New PortStructure
                                            With MyPortStruct1
                                                .BPI = BPI
                                                .BufferIndex = -2
                                                If IsTimeCounter And iPortGroup = 3 Then
                                                    .Kind = portType.ctNumber
                                                ElseIf IsInp Then
                                                    .Kind = portType.input
                                                Else
                                                    .Kind = portType.output
                                                End If
                                            End With

                                            With MyNodeStruct
                                                .ports.Add(MyPortStruct1)
                                            End With
                                        Catch ex As Exception
                                            ErrorOut.WriteLine("Conversion error on " + PortNumber + " to an integer for a BPI.")
                                            ErrorOut.WriteLine("Erro message was --> " + ex.Message)
                                            Throw ex
                                        End Try

                                        ' Without coordinates no IOStructure is built, so IOPorts
                                        ' stays empty on the IO levels and RemoveIODups has
                                        ' nothing to remove.
                                        If UsingCoordinates Then
                                            Try
                                                If 1 = iLogicIndex And IsInp Or (PLCcode.GetUpperBound(0) - 1) = iLogicIndex And Not IsInp Then
                                                    MyIOStructure = New IOStructure()
                                                    MyIOStructure.ioNumber = BPI
                                                    brkDwn = ArBPIList(iBPIindex + 1).Split(",")
                                                    MyIOStructure.boxNumber = CInt(brkDwn(0))
                                                    MyIOStructure.xAxis = CInt(brkDwn(1))
                                                    MyIOStructure.yAxis = CInt(brkDwn(2))
                                                    MyNodeStruct.IOPorts.Add(MyIOStructure)
                                                    If WiredBPIs.Contains(BPI) And MyNodeStruct.XAxis = 0 And MyNodeStruct.YAxis = 0 Then
                                                        MyNodeStruct.XAxis = CInt(brkDwn(1))
                                                        MyNodeStruct.YAxis = CInt(brkDwn(2))
                                                    End If
                                                End If
                                            Catch ex As Exception
                                                ErrorOut.WriteLine("Bounds error somewhere.")
                                                ErrorOut.WriteLine("Erro message was --> " + ex.Message)
                                                Throw ex
                                            End Try
                                        End If
                                    End If
                                Next iBPIindex
                                TmpArray(3) = Nothing
                            Next iPortGroup
                            iCounter = iCounter + 1
                            With MyNodeStruct
                                .nodeLCM = MyLCM
                                .BoxNumber = 0
                                .Level = iLogicIndex - 1
                                ' BoxEtc is only split when UsingCoordinates is on, so the box
                                ' number stays 0 otherwise.
                                If UsingCoordinates Then
                                    Try
                                        .BoxNumber = CInt(BoxEtc(0))
                                        If CInt(BoxEtc(1)) <> 0 And CInt(BoxEtc(2)) <> 0 Then
                                            .XAxis = CInt(BoxEtc(1))
                                            .YAxis = CInt(BoxEtc(2))
                                        End If
                                    Catch ex As Exception
                                        ErrorOut.WriteLine("BoxNumber is not in valid Format: " + ex.Message)
                                        Throw ex
                                    End Try
                                End If
                                If LogicComponentMnemonics.DropOutTimer = MyLCM _
                                    Or LogicComponentMnemonics.PickupTimer = MyLCM _
                                    Or LogicComponentMnemonics.Counter = MyLCM Then
                                    .CntTimType = CInt(TmpArray(2)(3))
                                End If
                                .VeriticalOrder = iCounter
                                Nodes.Add(MyNodeStruct)
                            End With
                            TmpArray(2) = Nothing
                        Next iBRCounter
                        TmpArray(1) = Nothing
                    End If
                    TmpArray(0) = Nothing
                End If
            Next iLogicIndex
        Catch ex As Exception
            Beep()
            ErrorOut.WriteLine("Duplicate Point Name sorted list key!" + ex.Message)
            If MajorModules IsNot Nothing Then ErrorOut.WriteLine("BPI # = " & MajorModules(0).ToString & " " & MajorModules(2).ToString & " key not added.")
            Throw ex
        End Try
        Return iCounter
    End Function

    ''' <summary>
    ''' Returns True only when parsing, both limit checks, linking, prioritizing, normalizing and
    ''' writing all succeed; failedParse is the success flag whatever its name says. Each failed
    ''' stage beeps and logs to standard error, and the limit and optimize failures also show a
    ''' message box. A negative MaxGatesAllowed means no gate limit.
    ''' </summary>
    Public Function Optimize(ByVal stream_writer As System.IO.StreamWriter, ByVal MaxGatesAllowed As Integer) As Boolean
        Dim MaxLevel As Integer
        Dim ErrorOut As IO.TextWriter
        ErrorOut = Console.Error
        Dim Rtrn As Boolean = False
        Dim failedParse As Boolean = False
        MaxLevel = ParseRawCode()
        ' A positive count means the last code line produced nodes; otherwise nothing is checked
        ' or written and False is returned.
        If MaxLevel > 0 Then
            ' The first and last nodes are left out of the gate count.
            Dim NonBufferNodes As Integer = FindNonBufferNodeCount()
            ' Example: 12 non-buffer nodes with MaxGatesAllowed 10 fail here, while -1 lets any
            ' count through.
            If MaxGatesAllowed < 0 Or NonBufferNodes <= MaxGatesAllowed Then
                RemoveDuplicates()
                ' Nodes.item(0) exists here because a positive MaxLevel means at least one node
                ' was added.
                RemoveIODups(Nodes.item(0).IOPorts)
                ' Gets -1 when every level is within MaxPointsAllowedPerPLlevel, otherwise the
                ' first level over it, which may be 0.
                Dim lvl As Integer = CheckPointConstraintPerLevel()
                If lvl < 0 Then
                    Rtrn = True
                    Try
                        ' The phases run in this order because Normalize follows the
                        ' PreviousNodePort links set by LinkNodePorts and walks the reOrder array
                        ' filled by PrioritizeNodes.
                        If Not LinkNodePorts() Then
                            Beep()
                            ErrorOut.WriteLine("Continuity of indexes from level to level error! ")
                        Else
                            Console.WriteLine("Phase 3 Optimizer did good. ")
                            If Not PrioritizeNodes() Then
                                Beep()
                                ErrorOut.WriteLine("PrioritizeNodes should never return false!!! ")
                            Else
                                Console.WriteLine("Phase 3 Node Prioritizer did good. ")
                                If Not Normalize() Then
                                    Beep()
                                    ErrorOut.WriteLine("Compiler phase 3 error. Normalize node ports crash! ")
                                Else
                                    failedParse = True
                                    Console.WriteLine("Phase 3 Normalizer did good. ")
                                End If
                            End If
                        End If
                    Catch ex As Exception
                        ' An exception in any phase leaves failedParse False, so nothing is
                        ' written.
                        Beep()
                        ErrorOut.WriteLine("Compiler optimize error! " + ex.Message)
                        MsgBox("Compiler optimize error! " + ex.Message, MsgBoxStyle.Critical)
                    End Try
                Else
                    Beep()
                    ErrorOut.WriteLine("Compiler phase 3 error. Too many input points per PL level!")
                    MsgBox("Too many input points per logic level " + lvl.ToString + ".", MsgBoxStyle.Critical)
                End If
            Else
                Beep()
                ErrorOut.WriteLine("Compiler phase 3 error. PrioritizeNodes  crash!")
                MsgBox("Too many gates/nodes " + NonBufferNodes.ToString + "!  Only " + MaxGatesAllowed.ToString + " are allowed.", MsgBoxStyle.Critical)
            End If
        End If
        If failedParse Then
            ' Flushing first makes BaseStream.Length include all buffered text, so startLength
            ' marks where this output begins.
            stream_writer.Flush()
            Dim startLength As Long = stream_writer.BaseStream.Length
            CreateOutputFile(Nodes, stream_writer)
            If outputFailed Then
                stream_writer.Flush()
                ' CreateOutputFile may have written part of its output before failing; flushing
                ' and truncating to startLength removes that part.
                stream_writer.BaseStream.SetLength(startLength)
                failedParse = False
                Beep()
                MsgBox("Compiler output error!", MsgBoxStyle.Critical)
            End If
        End If
        Return failedParse
    End Function

    ''' <summary>
    ''' Expects nodes grouped by non-decreasing level: a level's input count is checked when the
    ''' first node of a higher level appears, and the last level after the loop. Example: with the
    ''' limit 32, 33 input ports on level 0 make the first level-1 node return 0.
    ''' </summary>
    Private Function CheckPointConstraintPerLevel() As Integer
        ' returns -1 for standard success
        ' otherwise return the first PL point that violates the gate constraint
        If MaxPointsAllowedPerPLlevel < 0 Then
            Return -1
        End If
        Dim MustIncrementLvlCnt As Integer
        Dim levelCount As Integer = 0
        Dim port As PortStructure
        Dim inputPoint As Integer
        Dim Nd As New NodeStructure
        For inputPoint = 0 To Nodes.Count - 1
            Nd = Nodes.item(inputPoint)
            ' MustIncrementLvlCnt starts at 0 and holds the level being counted.
            If Nd.Level > MustIncrementLvlCnt Then
                If levelCount > MaxPointsAllowedPerPLlevel Then Return MustIncrementLvlCnt
                MustIncrementLvlCnt = Nd.Level
                levelCount = 0
            End If
            For Each port In Nodes.item(inputPoint).ports
                If port.Kind = portType.input Then
                    levelCount += 1
                End If
            Next port
        Next inputPoint
        ' The last level is checked after the loop, since no higher level follows it to trigger
        ' the check inside.
        If levelCount > MaxPointsAllowedPerPLlevel Then Return MustIncrementLvlCnt
        Return -1
    End Function

    ''' <summary>
    ''' Counts non-buffer nodes from index 1 to Count - 2, leaving out the first and last nodes;
    ''' with two or fewer nodes it returns 0.
    ''' </summary>
    Private Function FindNonBufferNodeCount() As Integer
        Dim Nd As New NodeStructure
        Dim inputPoint As Integer
        Dim NonbuffNodeCnt As Integer = 0
        For inputPoint = 1 To Nodes.Count - 2
            Nd = Nodes.item(inputPoint)
            If Nd.nodeLCM <> LogicComponentMnemonics.Buffer Then
                NonbuffNodeCnt += 1
            End If
        Next inputPoint
        Return NonbuffNodeCnt
    End Function

    ''' <summary>
    ''' OutBPIs and Nortexes are parallel lists; every position whose BPI equals np.BPI appends the
    ''' matching Nortex to np.NextNodePort, so repeated BPIs give several links.
    ''' </summary>
    Private Sub TagAllTheseNodePorts(ByVal np As PortStructure, ByVal OutBPIs As ArrayList, ByVal Nortexes As ArrayList)
        ' this function will tag a current node PORT with a list of NEXT NODE ports it links to.
        'the nortexes array list contains the address of the next nodes output BPI's port arraylist that links to the current nodes 
        ' input BPI
        Dim bpi As Integer = np.BPI
        For x As Integer = 0 To OutBPIs.Count - 1
            If bpi = CInt(OutBPIs(x)) Then
                np.NextNodePort.Add(Nortexes(x))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Walks nodes in collection order, keeping the previous level's output BPIs and their node and
    ''' port addresses (Nortex) in parallel lists, and links each input to the last previous-level
    ''' output with the same BPI through PreviousNodePort. Returns False if any input above level 0
    ''' has no such output, but still finishes the walk so every gap is logged.
    ''' </summary>
    Private Function LinkNodePorts() As Boolean
        Dim ErrorOut As IO.TextWriter
        Dim mustReturnBcauseLastLevelFaild As Boolean = False
        Dim MaxLevel As Integer
        Dim pnp As PortStructure
        Dim NdSt As NodeStructure = New NodeStructure
        Dim FoundIndex As Integer
        ErrorOut = Console.Error
        Dim lastlevelInputBPIs As New ArrayList
        Dim curLevelOutputBPIs As New ArrayList
        Dim curLevelInputBPIs As New ArrayList
        Dim lastLevelOutputNortexes As New ArrayList
        Dim curLevelOutputNortexes As New ArrayList
        Dim curLevelInputNortexes As New ArrayList
        MaxLevel = 0
        For NodeCounter As Integer = 0 To Nodes.Count - 1
            NdSt = Nodes.item(NodeCounter)
            ' On a level change the current level's outputs become the lookup lists for the new
            ' level; lastlevelInputBPIs holds those output BPIs.
            If NdSt.Level <> MaxLevel Then
                lastlevelInputBPIs.Clear()
                lastlevelInputBPIs.AddRange(curLevelOutputBPIs.ToArray)
                lastLevelOutputNortexes.Clear()
                lastLevelOutputNortexes.AddRange(curLevelOutputNortexes.ToArray)
                curLevelOutputBPIs.Clear()
                curLevelOutputNortexes.Clear()
                curLevelInputBPIs.Clear()
                curLevelInputNortexes.Clear()
                MaxLevel = NdSt.Level
            End If
            For PortNum As Integer = 0 To NdSt.ports.Count - 1
                pnp = NdSt.ports(PortNum)
                ' ntx addresses this port as node index plus port index, the form stored in
                ' PreviousNodePort and NextNodePort.
                Dim ntx As New Nortex
                ntx.NodeIndex = NodeCounter
                ntx.PortIndex = PortNum
                If NdSt.nodeLCM = LogicComponentMnemonics.Buffer Then
                    ' when the next node we link to is a buffer node by default we HAVE to set its INPUT BPI to its input OUTPUT BPI such that 
                    ' the next logic node knows that the "flow" is to be from the output of the previous node (n - 1)
                    If pnp.Kind = portType.input Then
                        'This means we have to catch the FIRST input that a LOGIC gate port encounters.
                        If lastlevelInputBPIs.Contains(pnp.BPI) Then
                            ' LastIndexOf picks the last matching output, so when two
                            ' previous-level outputs share a BPI the later one feeds this input.
                            FoundIndex = lastlevelInputBPIs.LastIndexOf(pnp.BPI)
                            pnp.PreviousNodePort = lastLevelOutputNortexes.Item(FoundIndex)
                            Dim pnp2 As NodeStructure = Nodes.item(pnp.PreviousNodePort.NodeIndex)
                            Dim pnp3 As PortStructure = DirectCast(pnp2.ports(pnp.PreviousNodePort.PortIndex), PortStructure)
                            ' The upstream output port is then tagged with this level's earlier
                            ' buffer inputs that carry the same BPI; inputs not reached yet on the
                            ' level are not included.
                            TagAllTheseNodePorts(pnp3, curLevelInputBPIs, curLevelInputNortexes)
                        Else

                            ' Level 0 inputs have no previous level, so a miss there is not an
                            ' error.
                            If Not NdSt.Level = 0 Then
                                Beep()
                                mustReturnBcauseLastLevelFaild = True
                                ErrorOut.WriteLine("Deep doodoo in not finding an index number " + pnp.BPI.ToString + " in last level " + NdSt.Level.ToString)
                                MsgBox("Continuity of indexes from level to level error! ", MsgBoxStyle.Critical)
                            End If
                        End If
                        ' Every buffer input, matched or not, joins this level's input lists so
                        ' later inputs with the same BPI can be tagged onto their upstream port.
                        curLevelInputBPIs.Add(pnp.BPI)
                        curLevelInputNortexes.Add(ntx)
                    ElseIf pnp.Kind = portType.output Then
                        curLevelOutputBPIs.Add(pnp.BPI)
                        curLevelOutputNortexes.Add(ntx)
                        ' Buffers keep inputs in the first half and outputs in the second, so
                        ' output PortNum pairs with input PortNum - Count\2; with 6 ports, output
                        ' 4 pairs with input 1. The input is linked forward to the output and the
                        ' output back to the input.
                        Dim PnpIndex As Integer = PortNum - (NdSt.ports.Count \ 2)
                        Dim pnp2 As PortStructure = DirectCast(NdSt.ports.Item(PnpIndex), PortStructure)
                        Dim nortx As New Nortex
                        nortx.NodeIndex = NodeCounter
                        nortx.PortIndex = PortNum
                        pnp2.NextNodePort.Add(nortx)
                        pnp.PreviousNodePort.NodeIndex = NodeCounter
                        pnp.PreviousNodePort.PortIndex = PnpIndex
                    End If
                Else
                    If pnp.Kind = portType.input Then
                        If lastlevelInputBPIs.Contains(pnp.BPI) Then
                            FoundIndex = lastlevelInputBPIs.LastIndexOf(pnp.BPI)
                            pnp.PreviousNodePort = lastLevelOutputNortexes.Item(FoundIndex)
                            ' A non-buffer input is tagged with this level's earlier outputs
                            ' carrying the same BPI.
                            TagAllTheseNodePorts(pnp, curLevelOutputBPIs, curLevelOutputNortexes)
                        Else
                            If Not NdSt.Level = 0 Then
                                Beep()
                                mustReturnBcauseLastLevelFaild = True
                                ErrorOut.WriteLine("Deep doodoo in not finding an index number " + pnp.BPI.ToString + " in last level " + NdSt.Level.ToString)
                                MsgBox("Continuity of indexes from level to level error! ", MsgBoxStyle.Critical)
                            End If
                        End If
                        ' Mod32Rem is the BPI divided by 32 with the remainder dropped; BPI 70
                        ' gives 2.
                        pnp.Mod32Rem = pnp.BPI \ 32
                    ElseIf pnp.Kind = portType.output Then
                        ' Non-buffer outputs are only recorded for the next level's lookup; they
                        ' get no back link.
                        curLevelOutputBPIs.Add(pnp.BPI)
                        curLevelOutputNortexes.Add(ntx)
                        Dim PnpIndex As Integer = PortNum - (NdSt.ports.Count \ 2)
                        Dim pnp2 As PortStructure = DirectCast(NdSt.ports.Item(PnpIndex), PortStructure)
                    End If
                End If
            Next PortNum
            NdSt = Nothing
        Next NodeCounter
        Return Not mustReturnBcauseLastLevelFaild
    End Function


    ''' <summary>
    ''' Reports each node from index 1 on to LevelMaster in collection order: PresentLevel on a
    ''' level change, then PortCount, then UsedPortNumber for each leading input and InputPortCount
    ''' at the first output; WrapUp closes the pass. Node 0 is not reported.
    ''' </summary>
    Private Sub FillLevelsInfo()
        Dim Nd As New NodeStructure
        Dim ErrorOut As IO.TextWriter
        Dim ptCounter, CurrentPortIdx As Integer
        Dim ThisPort As PortStructure
        Dim LastLevel As Integer
        ErrorOut = Console.Error
        LastLevel = -1

        For NodeCounter As Integer = 1 To Nodes.Count - 1
            Nd = Nodes.item(NodeCounter)
            If Nd.Level <> LastLevel Then
                LastLevel = Nd.Level
                LevelMaster.PresentLevel = LastLevel
            End If
            CurrentPortIdx = Nd.ports.Count
            LevelMaster.PortCount = CurrentPortIdx
            For ptCounter = 0 To Nd.ports.Count - 1
                ThisPort = DirectCast(Nd.ports(ptCounter), PortStructure)
                If ThisPort.Kind = portType.input Then
                    LevelMaster.UsedPortNumber = ThisPort.BPI
                ElseIf ThisPort.Kind = portType.output Then
                    ' InputPortCount is the index of the first output plus one: two inputs at 0
                    ' and 1 followed by an output at 2 give 3.
                    LevelMaster.InputPortCount = ptCounter + 1
                    Exit For
                End If
            Next ptCounter
            Nd = Nothing
        Next NodeCounter
        LevelMaster.WrapUp()
    End Sub

    ''' <summary>
    ''' Swaps two entries of nodeOrder; the nodes themselves do not move in the collection.
    ''' </summary>
    Private Sub SwapNodeOrder(ByVal firstIndex As Integer, ByVal secondIndex As Integer)
        Dim tmp As Integer
        tmp = nodeOrder(firstIndex)
        nodeOrder(firstIndex) = nodeOrder(secondIndex)
        nodeOrder(secondIndex) = tmp
    End Sub

    ''' <summary>
    ''' Swaps two entries of reOrder, the permutation Normalize walks.
    ''' </summary>
    Private Sub SwapReOrder(ByVal firstIndex As Integer, ByVal secondIndex As Integer)
        Dim tmp As Integer
        tmp = reOrder(firstIndex)
        reOrder(firstIndex) = reOrder(secondIndex)
        reOrder(secondIndex) = tmp
    End Sub

    ''' <summary>
    ''' Builds nodeOrder and reOrder by repeated adjacent-swap passes until a pass makes no swap.
    ''' Within one level both put non-buffer nodes first, more ports before fewer, and buffers last;
    ''' reOrder also moves higher levels ahead of lower ones. Example: levels 0,0,1 with a buffer
    ''' then a gate on level 0 give nodeOrder 1,0,2 and reOrder 2,1,0. Always returns True.
    ''' </summary>
    Private Function PrioritizeNodes() As Boolean
        ' The node order in the Nodes collection is forward logic reading in nature,
        ' What this will do is to prioritize the working order in which node states 
        ' need to be attended to, from a go back and calc everything with an outlying 
        ' BPI. For example a reverse logic working order index needs to be created 
        ' so that no logic nodes state calc gets ahead of any of its buffer node states
        ' calcs. Basically give them a sort level of sorts.
        ' Worried about circular logic tho. That will take some time to think about.
        ' but not material to figure out right now.
        ' Since they are all buffer nodes at the first level anyway. with the smallest 
        ' number of ports
        Dim NCount As Integer
        Dim pa As Boolean
        Dim slvl As Integer
        Dim PriorityOK As Boolean = True
        NCount = Nodes.Count
        ' Sized to the node count; an empty Nodes gives empty arrays and every loop below does
        ' nothing.
        ReDim nodeOrder(NCount - 1)
        ReDim reOrder(NCount - 1)
        Dim CurrNode As New NodeStructure
        Dim BackwardNode As New NodeStructure


        ' Both permutations start as the identity.
        For slvl = 0 To (NCount - 1)
            nodeOrder(slvl) = slvl
            reOrder(slvl) = slvl
        Next slvl
        '----------------------------------------------
        ' node order
        pa = True
        ' Only adjacent nodes on the same level are compared, so each level keeps its place in
        ' nodeOrder.
        Do While pa
            pa = False
            For slvl = 1 To (NCount - 1)
                CurrNode = Nodes.item(nodeOrder(slvl))
                BackwardNode = Nodes.item(nodeOrder(slvl - 1))
                If BackwardNode.Level = CurrNode.Level Then
                    If BackwardNode.nodeLCM = LogicComponentMnemonics.Buffer AndAlso CurrNode.nodeLCM <> LogicComponentMnemonics.Buffer Then
                        ' Buffer node level is last
                        SwapNodeOrder((slvl - 1), slvl)
                        pa = True
                        'Buffer node does not have to be last at all. only last in level though. In level dominance only 
                    ElseIf (CurrNode.nodeLCM <> LogicComponentMnemonics.Buffer) _
                        AndAlso (BackwardNode.ports.Count < CurrNode.ports.Count) Then
                        SwapNodeOrder((slvl - 1), slvl)
                        pa = True
                    End If
                End If
            Next slvl
        Loop
        '-----------------------------------------------
        ' reverse order
        pa = True
        Do While pa
            pa = False
            For slvl = 1 To (NCount - 1)
                CurrNode = Nodes.item(reOrder(slvl))
                BackwardNode = Nodes.item(reOrder(slvl - 1))
                If BackwardNode.Level = CurrNode.Level Then
                    If BackwardNode.nodeLCM = LogicComponentMnemonics.Buffer AndAlso CurrNode.nodeLCM <> LogicComponentMnemonics.Buffer Then
                        ' Buffer node level is last
                        SwapReOrder((slvl - 1), slvl)
                        pa = True
                        'Buffer node does not have to be last at all. only last in level though. In level dominance only 
                    ElseIf (CurrNode.nodeLCM <> LogicComponentMnemonics.Buffer) Then
                        If (BackwardNode.ports.Count < CurrNode.ports.Count) Then
                            SwapReOrder((slvl - 1), slvl)
                            pa = True
                        End If
                    End If
                ElseIf BackwardNode.Level < CurrNode.Level Then
                    ' A lower level ahead of a higher one is swapped, so reOrder ends with levels
                    ' in descending order and each level's nodes together.
                    SwapReOrder((slvl - 1), slvl)
                    pa = True
                End If
            Next slvl
        Loop
        Return PriorityOK
    End Function

    ''' <summary>
    ''' Keeps a node's run of portCount numbers inside one 32-wide band: returns originalIndex when
    ''' it and originalIndex + portCount fall in the same band, otherwise the start of the band
    ''' holding the end. Example: 10 with 4 ports stays 10; 30 with 4 ports gives 34\32 = 1, so 32.
    ''' </summary>
    Private Function IndexCheck(ByVal originalIndex As Integer, ByVal portCount As Integer) As Integer
        Dim nextEmptyAddressIndex As Integer
        Dim portEnd As Integer
        'The port count is not to be used as the port "count" bit wise,
        'it is really being used as how many more places does the port size take in the BPI space.
        nextEmptyAddressIndex = originalIndex \ 32
        portEnd = (originalIndex + portCount) \ 32
        If nextEmptyAddressIndex = portEnd Then
            Return originalIndex
        Else
            Return (portEnd) * 32
        End If
    End Function

    ' RARITY
    'When this catches duplicate input Bins (bpis -- binaryPlaceMarkers) to the same port number,
    'it catches the first bpi and replaces all following bpis with the first.
    'This is the step that steals the infinitely recursing potential for circular logic.
    Private Sub CatchDuplicateBINs(ByVal pnp As PortStructure)
        ' Every port listed in pnp.NextNodePort takes pnp's BPI, keeps its old BPI in BufferIndex
        ' and is marked Changed, so all consumers of a renumbered output follow its new number.
        Dim bpi As Integer = pnp.BPI
        Dim subPort As PortStructure
        Dim subNode As NodeStructure
        For idx As Integer = 0 To pnp.NextNodePort.Count - 1
            Dim nortx As Nortex = DirectCast(pnp.NextNodePort(idx), Nortex)
            subNode = Nodes.item(nortx.NodeIndex)
            subPort = DirectCast(subNode.ports(nortx.PortIndex), PortStructure)
            subPort.BufferIndex = subPort.BPI
            subPort.BPI = bpi
            subPort.Changed = True
        Next
    End Sub

    ''' <summary>
    ''' Renumbers ports level by level in reOrder order: each port LevelMaster says needs
    ''' normalizing gets LevelMaster.UnUsedPortNumber, and the output feeding it (PreviousNodePort)
    ''' gets the next value of a per-level counter, which CatchDuplicateBINs passes on to that
    ''' output's other consumers. Relies on FillLevelsInfo, called first, and on the links from
    ''' LinkNodePorts. Returns True when it completes.
    ''' </summary>
    Private Function Normalize() As Boolean
        ' For Obvious performance reasons this level based approach is good NOT bad.
        ' it reduces the O notation from n" for each node, to n^2 once per level.
        Dim OldBPI As Integer
        Dim ErrorOut As IO.TextWriter
        Dim ThisPort As PortStructure
        Dim LastLevel As Integer
        Dim NewState As Boolean
        Dim OldPort As PortStructure
        Normalize = True
        Dim goodScaleFactor As Integer = Nodes.item(Nodes.Count - 1).Level
        Dim Nd As New NodeStructure
        ErrorOut = Console.Error
        LastLevel = -1
        FillLevelsInfo()
        ' The last position of reOrder is not visited.
        For NodeCounter As Integer = 0 To Nodes.Count - 2
            Nd = Nodes.item(reOrder(NodeCounter))
            ' Because reOrder keeps each level together, the counter resets and PresentLevel
            ' changes once per level.
            If Nd.Level <> LastLevel Then
                'Yes the index must be reset every level
                OldBPI = 0
                LastLevel = Nd.Level
                LevelMaster.PresentLevel = LastLevel
            End If
            If Not Nd.nodeLCM = LogicComponentMnemonics.Buffer Then
                ' A non-buffer node is moved to a band boundary when its ports would cross one;
                ' buffers are numbered straight on. Example: OldBPI 30 before a 3-port gate
                ' becomes 32, so its sources get 32, 33, 34.
                OldBPI = IndexCheck(OldBPI, Nd.ports.Count)
            End If
            For PortCounter As Integer = 0 To Nd.ports.Count - 1
                ThisPort = DirectCast(Nd.ports(PortCounter), PortStructure)
                NewState = LevelMaster.NeedsNormalizing(ThisPort.BPI)
                ' The first port that needs no renumbering ends this node's loop, so the node's
                ' later ports are left unchanged.
                If Not NewState Then
                    Exit For
                End If
                ThisPort.BufferIndex = ThisPort.BPI
                ThisPort.BPI = LevelMaster.UnUsedPortNumber
                ' OldPort is the output that feeds this port, found through the node and port
                ' indexes LinkNodePorts stored.
                OldPort = DirectCast(Nodes.item(ThisPort.PreviousNodePort.NodeIndex).ports(ThisPort.PreviousNodePort.PortIndex), PortStructure)
                OldPort.BufferIndex = OldPort.BPI
                OldPort.BPI = OldBPI
                CatchDuplicateBINs(OldPort)
                OldBPI += 1
            Next PortCounter
            Nd = Nothing
        Next NodeCounter
    End Function

    ' RARITY
    'This only catches INPUT BIN DUPLICATES. Yes of course we want to catch them all
    'but the size and feasibility of tackling the OUTPUT BIN DUPLICATES (OBD) eventually morphs
    'into an n! (factorial) situation. As it will entails replacing a particular BIN with any of the
    '(n-1) other remaining BINs, in all other levels. thus n! way too brute force based.
    'A level based approach will hopefully prevail. So the input duplicates of the same BIN will catch
    ' any and all OBDs and replace them with the original input BIN.
    Private Sub RemoveDuplicates()
        ' Merges repeated input BPIs inside each buffer node except the last node, and redirects
        ' the next level's inputs. Each pass sorts the buffer's inputs, finds the first run of
        ' adjacent equal ports, removes the extra inputs and as many outputs from the end, then
        ' maps old to new ports by position. Example: inputs 5,5,7 with outputs 20,21,22 become
        ' 5,7 and 20,21, mapping old 20,21,22 to new 20,20,21, so a next-level input 21 becomes 20
        ' and 22 becomes 21.
        Dim FirstDup As Integer
        Dim DupCount As Integer
        Dim tmpd, tmpl As ArrayList
        Dim Nd As New NodeStructure
        Dim pa As Boolean
        Dim ErrorOut As IO.TextWriter
        Dim LvCount As Integer
        Dim OutputIdx As Integer
        Dim ThisPort, MyPort As PortStructure
        ErrorOut = Console.Error
        Dim MyLevel As Integer

        tmpl = New ArrayList
        tmpd = New ArrayList
        pa = False
        For LvCount = 0 To Nodes.Count - 2
            Nd = Nodes.item(LvCount)
            ' The LvCount could end up needing to be advanced MORE.
            OutputIdx = 0
            DupCount = 0
            ' so if the logic components are ALL BUFFERs then the dups are zapped and synced from a level to level innerR basis.
            If Nd.nodeLCM = LogicComponentMnemonics.Buffer Then
                ' so if there is a duplicate buffer input port, then the output has to be removed, and replaced with the first port of the duplicate set
                ' for all points in successive levels
                ' Port numbers have to be sorted first, as the input output numbers were NOT together
                SortNodes(Nd.ports, portType.input)
                ' pa ends the loop only when a scan reaches the last adjacent pair without
                ' stopping early after a run; each pass removes at most one run.
                pa = False
                Do While Not pa
                    ' tmpl snapshots the port order before this pass's removals; tmpd is rebuilt
                    ' to line up with it index for index.
                    tmpl.InsertRange(0, Nd.ports)
                    For PortCounter As Integer = 0 To Nd.ports.Count - 2
                        'This if will ensure that if there are no dups at all that the loop WILL NOT loop forever.
                        If PortCounter = Nd.ports.Count - 2 Then pa = True
                        ' check for duplicates within the node level.
                        MyPort = DirectCast(Nd.ports.Item(PortCounter), PortStructure)
                        ThisPort = DirectCast(Nd.ports(PortCounter + 1), PortStructure)
                        ' Both BPI and kind must match, so an input and an output with the same
                        ' number are not duplicates.
                        If (MyPort.BPI = ThisPort.BPI) And (MyPort.Kind = ThisPort.Kind) Then
                            If 0 = OutputIdx Then
                                FirstDup = PortCounter
                            End If
                            OutputIdx += 1
                        ElseIf 0 <> OutputIdx Then
                            Exit For
                        End If
                    Next PortCounter
                    ' so when done have output index contain count of inputBPI dups
                    If OutputIdx > 0 Then
                        ' The extra inputs directly follow FirstDup; the outputs removed are the
                        ' last OutputIdx entries of the list.
                        Nd.ports.RemoveRange(FirstDup + 1, OutputIdx)
                        Nd.ports.RemoveRange(Nd.ports.Count - OutputIdx, OutputIdx)
                    End If
                    ' At FirstDup and at its paired output FirstDup + Count/2 the surviving port
                    ' is repeated OutputIdx extra times, filling the places the removed ports had
                    ' in tmpl.
                    For PortCounter As Integer = 0 To Nd.ports.Count - 1
                        If PortCounter = FirstDup Then
                            For Cntri As Integer = 0 To OutputIdx - 1
                                tmpd.Add(Nd.ports(PortCounter))
                            Next Cntri
                        End If
                        If PortCounter = (FirstDup + (Nd.ports.Count / 2)) Then
                            For Cntri As Integer = 0 To OutputIdx - 1
                                tmpd.Add(Nd.ports(PortCounter))
                            Next Cntri
                        End If
                        tmpd.Add(Nd.ports.Item(PortCounter))
                    Next PortCounter
                    Try
                        ' Only nodes exactly one level deeper are rewritten; the search starts at
                        ' LvCount since nodes are ordered by level.
                        MyLevel = CInt(Nodes.item(LvCount).Level) + 1
                        For lv As Integer = LvCount To Nodes.Count - 1
                            If Nodes.item(lv).Level = MyLevel Then ReplacePorts(tmpd, tmpl, Nodes.item(lv).ports)
                        Next lv
                    Catch ex As Exception
                        ErrorOut.WriteLine("Error in Replacing the old ports in successive Levels : " + ex.Message)
                        Throw ex
                    End Try
                    tmpl.Clear()
                    tmpd.Clear()
                    OutputIdx = 0
                Loop
                Nd = Nothing
            End If
        Next LvCount
    End Sub

    ''' <summary>
    ''' For each leading input in ports, except the last port which is never examined, the first old
    ''' non-input port with the same BPI supplies the replacement BPI from the same position in
    ''' newPorts. Scanning stops at the first non-input port.
    ''' </summary>
    Private Sub ReplacePorts(ByVal newPorts As ArrayList, ByVal oldPorts As ArrayList, ByRef ports As ArrayList)
        Dim SlavePort As PortStructure
        Dim ReplacedPort As PortStructure
        Dim OldPort As PortStructure
        For PortCounter As Integer = 0 To ports.Count - 2
            SlavePort = DirectCast(ports.Item(PortCounter), PortStructure)
            If SlavePort.Kind <> portType.input Then Exit For
            For Cntr As Integer = 0 To oldPorts.Count - 1
                ReplacedPort = DirectCast(newPorts.Item(Cntr), PortStructure)
                OldPort = DirectCast(oldPorts.Item(Cntr), PortStructure)
                If (SlavePort.BPI = OldPort.BPI) And (SlavePort.Kind = portType.input) _
                And Not (OldPort.Kind = portType.input) Then
                    SlavePort.BPI = ReplacedPort.BPI
                    Exit For
                End If
            Next Cntr
        Next
    End Sub

    ''' <summary>
    ''' Keeps the first IOStructure for each ioNumber and removes later ones with the same ioNumber
    ''' unless that number is in WiredBPIs; surviving entries keep their order. Example: ioNumbers
    ''' 4,9,4,4 with 4 not wired become 4,9, while with 4 wired all four stay.
    ''' </summary>
    Private Sub RemoveIODups(ByRef iolist As ArrayList)
        Dim j, g, k As Integer
        Dim ionPost As IOStructure
        Dim ionPreLast As IOStructure
        Dim i As IOStructure
        Dim counter As IOStructure
        Dim tmpIO As IOStructure
        For g = 0 To iolist.Count - 2
            ionPreLast = iolist.Item(g)
            For k = g + 1 To iolist.Count - 1
                counter = iolist.Item(k)
                If (ionPreLast.ioNumber > counter.ioNumber) Then
                    tmpIO = iolist.Item(g)
                    ionPreLast = counter
                    counter = tmpIO
                End If
            Next
        Next
        j = iolist.Count
        g = 0
        k = 1
        ' j tracks the shrinking count, and k only advances when nothing was removed, because
        ' RemoveAt shifts the next entry into position k.
        Do While g < (j - 1)
            i = iolist.Item(g)
            'Maybe the ioNumberDups should NOT be removed if they are
            ' ALSO wired bpis and not inputs??????
            Do While k < j
                ionPost = iolist(k)
                If (i.ioNumber = ionPost.ioNumber) And Not WiredBPIs.Contains(i.ioNumber) Then
                    iolist.RemoveAt(k)
                    j -= 1
                Else
                    k += 1
                End If
            Loop
            g += 1
            k = g + 1
        Loop
    End Sub

    ''' <summary>
    ''' Timers and counters get the bare separator and other nodes get ':' before it, giving ':;'
    ''' after a gate's last port and ';' after a timer's count group.
    ''' </summary>
    Private Function ToColonOrNotToColon(ByVal FinalChar As String, ByVal NodesLCM As LogicComponentMnemonics) As String
        If NodesLCM = LogicComponentMnemonics.Counter Or NodesLCM = LogicComponentMnemonics.DropOutTimer _
            Or NodesLCM = LogicComponentMnemonics.PickupTimer Then
            Return FinalChar
        Else
            Return ":" + FinalChar
        End If
    End Function

    ''' <summary>
    ''' Writes one text line per level in collection order: each node is its mnemonic and ':', then
    ''' its ports with ',' between ports of the same kind and ':' where the kind changes, and nodes
    ''' on one level are joined by '|'. Example without coordinates: inputs 1,2 and output 3
    ''' followed by a higher level give mn:1,2:3:; for mnemonic mn. Exceptions set outputFailed and
    ''' are not rethrown.
    ''' </summary>
    Private Sub CreateOutputFile(ByVal nodes As NodeCollection, ByVal Stream As System.IO.StreamWriter)
        Dim iIOIndex, iIndex, node As Integer
        Dim KeptPort1, KeptPort2 As PortStructure
        Dim IOStruct1 As IOStructure
        Dim Node1 As NodeStructure
        Dim StartingNode As Integer = 0
        Dim ErrorOut As IO.TextWriter
        ErrorOut = Console.Error
        outputFailed = False
        ' Seeking to the end appends after any text already in the stream, which is what lets
        ' Optimize truncate a failed write back to its starting length.
        Stream.BaseStream.Seek(0, IO.SeekOrigin.End)
        Try
            Dim LineStr As String = ""
            For iNode As Integer = 0 To nodes.Count - 1

                Node1 = nodes.item(iNode)
                LineStr = LineStr + LogicComponentHelpers.LcmEnumToPLCCode(Node1.nodeLCM) + ":"

                For ports As Integer = 0 To Node1.ports.Count - 1
                    KeptPort1 = Node1.ports(ports)
                    ' The separator is chosen by comparing with the next port's kind; the last
                    ' port gets none.
                    If ports <> Node1.ports.Count - 1 Then
                        KeptPort2 = Node1.ports.Item(ports + 1)
                        If KeptPort1.Kind <> KeptPort2.Kind Then
                            LineStr = LineStr & KeptPort1.BPI
                            LineStr = LineStr & ":"
                        Else

                            LineStr = LineStr & KeptPort1.BPI & ","
                        End If
                    Else
                        LineStr = LineStr & KeptPort1.BPI
                    End If
                Next ports
                If iNode < (nodes.Count - 1) Then
                    ' A higher level next ends the line; StartingNode marks the first node of the
                    ' next line for its coordinate list.
                    If Node1.Level < nodes.item(iNode + 1).Level Then
                        LineStr = LineStr + ToColonOrNotToColon(";", Node1.nodeLCM) '":" delimits the type of LCM, and the , delimits the values.
                        If UsingCoordinates Then
                            For node = StartingNode To iNode
                                ' With coordinates, each node of the line adds box,x,y, joined by
                                ' '|', and ':' closes the list after any IO points.
                                LineStr = LineStr & nodes.item(node).BoxNumber & "," & nodes.item(node).XAxis & "," & nodes.item(node).YAxis
                                If Not node = iNode Then
                                    LineStr = LineStr + "|"
                                End If
                            Next node
                            ' print the IO points if (1st/0 or last level/9) nodes
                            If 0 = iNode Then

                                ' Only when node 0 ends its own line are its IO points appended,
                                ' each prefixed with '|'.
                                For iIndex = 0 To Node1.IOPorts.Count - 1
                                    IOStruct1 = Node1.IOPorts(iIndex)
                                    LineStr = LineStr & "|" & IOStruct1.boxNumber & "," & IOStruct1.xAxis & "," & IOStruct1.yAxis
                                Next iIndex
                            End If
                            LineStr = LineStr + ":"
                        End If
                        Stream.WriteLine(LineStr)
                        LineStr = ""
                        StartingNode = iNode + 1
                    ElseIf Node1.Level = nodes.item(iNode + 1).Level Then
                        ' Nodes on the same level are joined by '|', with ':' first for non-timer
                        ' nodes.
                        LineStr = LineStr + ToColonOrNotToColon("|", Node1.nodeLCM) 'added check for timer to possibly replace branch operators.
                    End If
                ElseIf iNode = (nodes.Count - 1) Then

                    ' The last node closes the final line; with coordinates every node box entry
                    ' is followed by '|', and the IO points are joined by '|' and closed by ';'.
                    LineStr = LineStr + ToColonOrNotToColon(";", Node1.nodeLCM)
                    If UsingCoordinates Then
                        For node = StartingNode To iNode
                            LineStr = LineStr & nodes.item(node).BoxNumber & "," & nodes.item(node).XAxis & "," & nodes.item(node).YAxis & "|"
                        Next node
                        For iIOIndex = 0 To Node1.IOPorts.Count - 1
                            IOStruct1 = Node1.IOPorts.Item(iIOIndex)
                            LineStr = LineStr & IOStruct1.boxNumber & "," & IOStruct1.xAxis & "," & IOStruct1.yAxis
                            If iIOIndex = Node1.IOPorts.Count - 1 Then
                                LineStr = LineStr + ";"
                            Else
                                LineStr = LineStr & "|"
                            End If
                        Next iIOIndex
                    End If
                    If iNode = (nodes.Count - 1) Then
                        ' The final line is written without a trailing line break.
                        Stream.Write(LineStr)
                    Else
                        Stream.WriteLine(LineStr)
                    End If

                End If
            Next iNode
        Catch ex As Exception
            ErrorOut.WriteLine("Decoder Ring Create Output File method error.")
            ErrorOut.WriteLine("Erro message was --> " + ex.Message)
            outputFailed = True
        End Try
    End Sub

    ''' <summary>
    ''' Sorts the contiguous block of ports of kind isInp by BPI ascending and swaps the port at the
    ''' same offset after the block with each exchange, so every input keeps its paired output.
    ''' Example: inputs 7,5 with outputs 20,21 become 5,7 with 21,20. The pairing expects the block
    ''' to start at index 0, since the partner offset is CountOutputLvl + 1.
    ''' </summary>
    Private Sub SortNodes(ByRef ports As ArrayList, ByVal isInp As Basler.IXSATRO.LogicLibrary.LogicCompilerOrg2020.portType)
        Dim port1 As PortStructure
        Dim port2 As PortStructure
        Dim port3 As PortStructure
        Dim Inp12prt As Integer = -1
        Dim CountOutputLvl As Integer = -1

        For pcnt As Integer = 0 To ports.Count - 1
            port1 = DirectCast(ports.Item(pcnt), PortStructure)
            If port1.Kind = isInp And Inp12prt = -1 Then Inp12prt = pcnt
            ' CountOutputLvl is the index just before the first port of another kind; when no such
            ' port exists it stays -1 and nothing is sorted.
            If port1.Kind <> isInp And CountOutputLvl = -1 Then CountOutputLvl = pcnt - 1
        Next
        For cnt1 As Integer = Inp12prt To CountOutputLvl - 1
            For cnt2 As Integer = cnt1 To CountOutputLvl
                port2 = DirectCast(ports.Item(cnt1), PortStructure)
                port3 = DirectCast(ports.Item(cnt2), PortStructure)
                If port2.BPI > port3.BPI Then
                    port1 = DirectCast(ports.Item(cnt1), PortStructure)
                    port3 = DirectCast(ports.Item(cnt2), PortStructure)
                    port2 = port3
                    ports.Item(cnt1) = port3
                    port3 = port1
                    ports.Item(cnt2) = port1
                    port1 = DirectCast(ports.Item(cnt1 + CountOutputLvl + 1), PortStructure)
                    ports.Item(cnt1 + CountOutputLvl + 1) = ports.Item(cnt2 + CountOutputLvl + 1)
                    ports.Item(cnt2 + CountOutputLvl + 1) = port1
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Builds a LinkCollection from a node list in four passes: per-level node details with input
    ''' links, part IDs copied down into buffer outputs, part IDs carried to first-level links and
    ''' to inputs above MaxBPIinFile, then removal of first-level links still at part ID 0. bpi124
    ''' gets the part ID of the link feeding a buffer whose output BPI is 124. The loop bound comes
    ''' from the Nodes field while nodes are read from nodesColl, so both must hold the same count.
    ''' </summary>
    Public Sub CreateLinks(ByRef linksColl As LinkCollection, ByVal nodesColl As NodeCollection, ByRef bpi124 As Integer)
        '
        'Assumption:  We just removed all duplicate input bpis and replaced all such occurrences
        ' with the first in the series. And all the output ports automatically should be
        ' replaced with their next bpi values.
        'Create the (front end) links collection.
        'This collection should contain no recorded duplicates as all dups should have been tossed
        ' in the process of optimizing the node input bpis with OUTPUT-to-INPUT bpi replacement.
        'Each node should have a unique output bpi.
        Dim port, level As Integer
        Dim currentLevel As Boolean
        Dim lastLevelsPorts As ArrayList
        Dim lastLevelsPortIds As ArrayList
        Dim portno1, portNumber As Integer
        Dim alink As LinksStructure
        Dim level1, level2 As LinksLevelStructure
        Dim parent1, parentPort As Integer
        Dim DummyPort As New PortStructure
        Dim nodes1 As NodeStructure = New NodeStructure
        Dim KeptPort1, KeptPort2 As PortStructure
        Dim IOStruct1 As IOStructure
        Dim linksList As LinksStructure
        Dim linksLevel As LinksStructure
        Dim lastNodeDetails, curNodeDetails As ArrayList
        Dim lastNodeDetail, curNodeDetail As NodeDetails
        Dim childInpPort As Integer
        level1 = New LinksLevelStructure
        currentLevel = False
        lastLevelsPortIds = New ArrayList
        lastLevelsPorts = New ArrayList
        ' Each node becomes a NodeDetails in the current LinksLevelStructure; each leading input
        ' of every node but node 0 also becomes a LinksStructure added to the previous level's
        ' linksList.
        For i As Integer = 0 To Nodes.Count - 1
            currentLevel = True
            'output bpi as node identifier
            nodes1 = nodesColl.item(i)
            Dim myNodeDetails As New NodeDetails
            level = nodes1.Level
            myNodeDetails.nodeType = LogicComponentHelpers.LcmEnumToPLCCode(nodesColl.item(i).nodeLCM)
            For port = 0 To nodes1.ports.Count - 1
                DummyPort = nodes1.ports.Item(port)
                ' currentLevel flips to False at the first non-input port, so any input listed
                ' after an output is recorded as an output.
                If DummyPort.Kind = portType.input And currentLevel = True Then
                    myNodeDetails.inputPorts.Add(DummyPort.BPI)
                    If i <> 0 Then
                        alink = New LinksStructure
                        ' lastLevelsPorts collects, across all levels so far, the output BPI
                        ' paired with each wired input. A match through a BUF node advances that
                        ' entry to the buffer's paired output so deeper levels keep following the
                        ' chain; any other node sets it and its id to -9999 so it cannot match
                        ' again.
                        If lastLevelsPorts.Contains(DummyPort.BPI) Then
                            For aPort As Integer = 0 To lastLevelsPorts.Count - 1
                                portNumber = DirectCast(lastLevelsPorts(aPort), Integer)
                                If portNumber = DummyPort.BPI Then
                                    alink.portNumber = portNumber
                                    alink.inputBPI = portNumber
                                    'nextPortnumber in the next rung of "ladder"
                                    If nodes1.nodeName = "BUF" Then
                                        KeptPort2 = DirectCast(nodes1.ports.Item(port + (nodes1.ports.Count \ 2)), PortStructure)
                                        lastLevelsPorts(aPort) = CInt(KeptPort2.BPI)
                                    Else
                                        lastLevelsPorts(aPort) = -9999
                                        lastLevelsPortIds(aPort) = -9999
                                    End If
                                End If
                            Next
                        Else
                            'Last level had no output that linked a corresponding input BPI to the value of the firstLevel/current output BPI.
                            'ie: it's a pickupTimer or something like that.
                            alink.portNumber = DummyPort.BPI
                        End If
                        alink.partId = DummyPort.PartID
                        'Add the next level number. BUT check for if Input ports. if so use ioNumber as layer/ladder number,
                        'otherwise let the box number suffice, and not TOP 0 NOR LAST level layer(9).
                        If Nodes.Count - 1 = i And port < nodes1.ports.Count / 2 Then
                            IOStruct1 = DirectCast(nodes1.IOPorts.Item(port), IOStructure)
                            alink.nodeLevel = IOStruct1.boxNumber
                        Else
                            alink.nodeLevel = nodes1.BoxNumber
                        End If
                        ' With linksColl starting empty and levels numbered 0,1,2 in turn, item
                        ' level - 1 is the structure of the previous level, already added when
                        ' that level ended.
                        linksColl.item(level - 1).linksList.Add(alink)
                        alink = Nothing
                    End If
                    If WiredBPIs.Contains(DummyPort.BPI) Then
                        lastLevelsPortIds.Add(DummyPort.BPI)
                        ' A wired input remembers the BPI of its paired output at port + Count\2,
                        ' which deeper-level inputs are then matched against.
                        KeptPort1 = DirectCast(nodes1.ports.Item(port + (nodes1.ports.Count \ 2)), PortStructure)
                        lastLevelsPorts.Add(CInt(KeptPort1.BPI))
                    End If
                    ' First and last nodes record the IO-point box number of each input as
                    ' layerNumber; others repeat the node's box number.
                    If i = 0 Or i = Nodes.Count - 1 Then
                        IOStruct1 = DirectCast(nodes1.IOPorts.Item(port), IOStructure)
                        myNodeDetails.layerNumber.Add(CInt(IOStruct1.boxNumber))
                    Else
                        myNodeDetails.layerNumber.Add(nodes1.BoxNumber)
                    End If
                Else
                    currentLevel = False
                    myNodeDetails.outputPorts.Add(DummyPort.BPI)
                    myNodeDetails.outputPortPartIDs.Add(DummyPort.PartID)
                End If

            Next port
            level1.nodeDetails.Add(myNodeDetails)
            myNodeDetails = Nothing
            ' A level's structure is added when the next node is on a higher level or this is the
            ' last node, and a fresh one is started.
            If i <> Nodes.Count - 1 Then
                If nodes1.Level < Nodes.item(i + 1).Level Then
                    linksColl.Add(level1)
                    level1 = Nothing
                    level1 = New LinksLevelStructure
                End If
            Else : linksColl.Add(level1)
            End If
            nodes1 = Nothing
        Next
        ' For each BUF node from level 1 on, an input takes the part ID and layer number of a
        ' previous-level output with the same BPI and a nonzero part ID, provided its own output
        ' at the same index still has part ID 0. When outputs of several parent nodes match, the
        ' last one wins; without a usable match it beeps.
        For i As Integer = 1 To linksColl.Count - 1

            lastNodeDetails = (linksColl.item(i - 1).nodeDetails)
            curNodeDetails = linksColl.item(i).nodeDetails
            For childNodeDetail As Integer = 0 To curNodeDetails.Count - 1
                curNodeDetail = DirectCast(curNodeDetails(childNodeDetail), NodeDetails)
                If curNodeDetail.nodeType = "BUF" Then
                    For cpinp As Integer = 0 To curNodeDetail.inputPorts.Count - 1
                        childInpPort = CInt(curNodeDetail.inputPorts(cpinp))
                        Dim parPart1 As Integer = -1
                        Dim parPort As Integer = -1
                        For parNodeDetail As Integer = 0 To lastNodeDetails.Count - 1
                            lastNodeDetail = DirectCast(lastNodeDetails(parNodeDetail), NodeDetails)
                            For parpo As Integer = 0 To lastNodeDetail.outputPorts.Count - 1
                                parent1 = CInt(lastNodeDetail.outputPorts(parpo))
                                portNumber = CInt(lastNodeDetail.outputPortPartIDs(parpo))
                                If parent1 = childInpPort And Not portNumber = 0 Then
                                    parPart1 = CInt(lastNodeDetail.outputPortPartIDs(parpo))
                                    parPort = CInt(lastNodeDetail.layerNumber(parpo))
                                    Exit For
                                End If
                            Next parpo
                        Next parNodeDetail
                        Dim mynode As NodeDetails = curNodeDetail
                        portno1 = CInt(mynode.outputPortPartIDs(cpinp))
                        If parPart1 <> -1 And portno1 = 0 Then
                            curNodeDetail.outputPortPartIDs(cpinp) = parPart1
                            curNodeDetail.layerNumber(cpinp) = parPort
                        Else
                            Beep()
                        End If
                    Next cpinp
                End If
            Next childNodeDetail
        Next i

        'Here we need to know:  BPI 124 part id value.
        'The one thing we need to find there is the partId of the first
        'bufferNode that outputs to a bpi # is greater than the maxBpi in the original file.
        'The partId of that buffer becomes the return value expected.
        'So, searching for a bufferNode with its output bpi = 124.
        Dim parentLine As LinksStructure
        Dim childNode As NodeDetails
        Dim subChildNode As NodeDetails
        Dim portNo, levelNo, partID, portNo2, subPortNo As Integer
        Dim links As Integer
        'Let's find out what output bpi we need to find an associate Input BPI with.
        portNumber = -999
        ' Each first-level link with part ID 0 follows its BPI down through BUF nodes level by
        ' level and takes the part ID of the first matching link on a deeper level.
        level2 = linksColl.item(0)
        Dim parentNodeLinks, childNodesLinks As ArrayList
        For parentPort0 As Integer = 0 To level2.linksList.Count - 1
            parentLine = DirectCast(level2.linksList.Item(parentPort0), LinksStructure)
            If parentLine.partId = 0 Then
                parentPort = parentLine.portNumber
                ' For a wired port number the search starts from the link's inputBPI instead.
                If WiredBPIs.Contains(parentPort) Then parentPort = parentLine.inputBPI
                'here we need to find the partId of the buffer Node whose input bpi equals parentPort
                portNumber = parentLine.portNumber
                For lvlcount As Integer = 1 To linksColl.Count - 1
                    Dim ldtlvl As LinksLevelStructure = linksColl.item(lvlcount)
                    For nodeCts As Integer = 0 To ldtlvl.nodeDetails.Count - 1
                        childNode = DirectCast(ldtlvl.nodeDetails.Item(nodeCts), NodeDetails)
                        For thePort As Integer = 0 To childNode.inputPorts.Count - 1
                            portNo = CInt(childNode.inputPorts(thePort))
                            ' A BUF input equal to parentPort moves the search to the same-index
                            ' output, following the value through the buffer.
                            If portNo = parentPort And childNode.nodeType = "BUF" Then
                                portNo1 = CInt(childNode.outputPorts(thePort))
                                portNumber = portNo1
                                parentPort = portNo1
                                Exit For
                            End If
                        Next
                    Next
                    For theLink As Integer = 0 To ldtlvl.linksList.Count - 1
                        linksList = DirectCast(ldtlvl.linksList.Item(theLink), LinksStructure)
                        If parentPort = linksList.portNumber And parentLine.partId = 0 Then
                            ' A match for a top link whose port number is not wired stops this
                            ' level's scan without copying the part ID, so only wired top links
                            ' are filled.
                            If Not WiredBPIs.Contains(parentLine.portNumber) Then
                                Exit For
                            End If
                            parentLine.partId = linksList.partId
                            'obviously the products of the BPI remapping are not allowed to link back, only 
                            'the original BPI.
                            If parentLine.partId <> 0 Then
                                ' Setting parentPort to -2 once a nonzero part ID is found keeps
                                ' later levels from matching this link again.
                                parentPort = -2
                            End If
                            Exit For
                        End If
                    Next theLink
                Next lvlcount
            End If
        Next parentPort0
        'does not have parent ports then it must have wired bpi
        ' It has the wired bpi when it has a parent port, when it is linked to by its parent using the first bpi
        For links = 0 To (linksColl.Count - 1)
            ' For every input of every node: a BUF whose paired output is 124 sets bpi124 from the
            ' previous level's link carrying the buffer's input BPI, the last such link winning;
            ' and an input above MaxBPIinFile starts the part-ID search below.
            parentNodeLinks = (linksColl.item(links).linksList)
            childNodesLinks = linksColl.item(links).nodeDetails
            For nodeCts As Integer = 0 To childNodesLinks.Count - 1
                childNode = DirectCast(childNodesLinks.Item(nodeCts), NodeDetails)
                For thePort As Integer = 0 To childNode.inputPorts.Count - 1
                    If childNode.nodeType = "BUF" Then
                        portNumber = CInt(childNode.outputPorts(thePort))
                        If portNumber = 124 Then
                            portNo = CInt(childNode.inputPorts(thePort))
                            Dim linksInfo As ArrayList = linksColl.item(links - 1).linksList
                            For sublinks As Integer = 0 To linksInfo.Count - 1
                                linksList = DirectCast(linksInfo.Item(sublinks), LinksStructure)
                                If linksList.portNumber = portNo Then
                                    bpi124 = linksList.partId
                                End If
                            Next sublinks
                        End If
                    End If
                    portNumber = CInt(childNode.inputPorts(thePort))
                    ' Example: with MaxBPIinFile 100, input 130 paired with output 140 searches
                    ' from this level on. A BUF whose input is 140 moves the search to that
                    ' buffer's output with partID 0, and a link on the same level with that port
                    ' and a nonzero part ID gives partID, levelNo and lineNo; the first level with
                    ' either result ends the search.
                    If portNumber > MaxBPIinFile Then
                        portNo = CInt(childNode.inputPorts(thePort))
                        ' Inputs beyond the node's output count have no pair and use -1.
                        portNo1 = If(thePort < childNode.outputPorts.Count, CInt(childNode.outputPorts(thePort)), -1)
                        levelNo = CInt(childNode.layerNumber(thePort))
                        partID = -1
                        Dim lineNo As Integer = -1
                        For lvlcount As Integer = links To linksColl.Count - 1
                            Dim tmpParentNodeLinks As ArrayList = linksColl.item(lvlcount).linksList
                            Dim tmpChildNodeLinks As ArrayList = linksColl.item(lvlcount).nodeDetails
                            For subNodeCts As Integer = 0 To tmpChildNodeLinks.Count - 1
                                subChildNode = DirectCast(tmpChildNodeLinks.Item(subNodeCts), NodeDetails)
                                For chnodeports As Integer = 0 To subChildNode.inputPorts.Count - 1
                                    subPortNo = CInt(subChildNode.inputPorts(chnodeports))
                                    If subPortNo = portNo1 And subChildNode.nodeType = "BUF" Then
                                        portNo1 = CInt(subChildNode.outputPorts(chnodeports))
                                        lineNo = -1
                                        partID = 0
                                        Exit For
                                    End If
                                Next
                                If partID <> -1 Then
                                    Exit For
                                End If
                            Next
                            For parentLine4 As Integer = 0 To tmpParentNodeLinks.Count - 1
                                linksList = DirectCast(tmpParentNodeLinks.Item(parentLine4), LinksStructure)
                                If linksList.portNumber = portNo1 And Not linksList.partId = 0 Then
                                    partID = linksList.partId
                                    levelNo = linksList.nodeLevel
                                    lineNo = lvlcount
                                    Exit For
                                End If
                            Next
                            If partID <> -1 Then
                                Exit For
                            End If
                        Next
                        portNo1 = -1
                        'should find the bufferNode in the levels AFTER only, not previous levels
                        'that links to portNo1 and set it to it like a "circle of Trust" or equilibrium. for above.
                        Dim bufLevel As Integer = -1
                        ' Then, on levels after lineNo, or from level 0 when no link matched, the
                        ' first BUF whose output equals the original input gives its paired input;
                        ' links on the level before that buffer carrying that input with part ID 0
                        ' take the found partID and levelNo.
                        For lvlcount As Integer = lineNo + 1 To linksColl.Count - 1
                            Dim tmpChildNodeLinks As ArrayList = linksColl.item(lvlcount).nodeDetails
                            For subNodeCts As Integer = 0 To tmpChildNodeLinks.Count - 1
                                subChildNode = DirectCast(tmpChildNodeLinks.Item(subNodeCts), NodeDetails)
                                For subChOutPorts As Integer = 0 To subChildNode.outputPorts.Count - 1
                                    portNo2 = CInt(subChildNode.outputPorts(subChOutPorts))
                                    If portNo2 = portNo And subChildNode.nodeType = "BUF" Then
                                        portNo1 = CInt(subChildNode.inputPorts(subChOutPorts))
                                        bufLevel = lvlcount
                                        Exit For
                                    End If
                                Next subChOutPorts
                                If portNo1 <> -1 Then Exit For
                            Next subNodeCts
                            If portNo1 <> -1 Then Exit For
                        Next lvlcount
                        ' A bufLevel of 0 or -1 means no buffer above level 0 was found, so no
                        ' link changes.
                        If bufLevel > 0 Then
                            For outlink As Integer = 0 To linksColl.item(bufLevel - 1).linksList.Count - 1
                                linksList = DirectCast(linksColl.item(bufLevel - 1).linksList.Item(outlink), LinksStructure)
                                If linksList.portNumber = portNo1 And linksList.partId = 0 Then
                                    linksList.partId = partID
                                    linksList.nodeLevel = levelNo
                                End If
                            Next
                        End If
                    End If
                Next thePort
            Next nodeCts
        Next links
        Dim countOut3 As Integer
        countOut3 = linksColl.item(0).linksList.Count
        links = 0
        ' The index advances only when nothing is removed, because RemoveAt shifts the next link
        ' into the same position.
        Do While links < countOut3
            'If the partId = 0 at the top level then remove it!!!!
            linksLevel = DirectCast((linksColl.item(0).linksList.Item(links)), LinksStructure)
            If linksLevel.partId = 0 Then
                linksColl.item(0).linksList.RemoveAt(links)
                countOut3 -= 1
            Else
                links += 1
            End If
        Loop
    End Sub

#Region "Parsing routines simplified"
    ' Need a Method that will load the whole text file into memory.
    Public Sub LoadCsvFile(ByVal file_name As String)
        ' Line endings are made uniform by turning CRLF into LF and every LF back into CRLF, then
        ' the text is split on CR, so every element after the first starts with a line feed that
        ' the parsers trim away. Text ending in a line break gives a final element holding only a
        ' line feed. Any failure is replaced by a new exception carrying the text
        ' MLString.ml_string returns for id 398.
        Dim file_dump As String
        Dim stream_reader As System.IO.StreamReader
        Try
            stream_reader = New System.IO.StreamReader(file_name)
            file_dump = stream_reader.ReadToEnd()
            stream_reader.Close()
            Me.PLCcode = file_dump.Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf).Split(vbCr)
        Catch ex As Exception
            Throw New Exception(MLString.ml_string(398, "Error Loading PLC File Name"))
        End Try
    End Sub

    ' Need a Method that will load the whole text stream into memory.
    Public Sub StreamToString(ByVal stream_reader As System.IO.StreamReader)
        ' Uses the same line splitting as LoadCsvFile; the reader passed in is closed in every
        ' case, including on failure, so callers must not use it afterwards.
        Dim file_dump As String
        Try
            file_dump = stream_reader.ReadToEnd()
            Me.PLCcode = file_dump.Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf).Split(vbCr)
        Catch ex As Exception
            Throw New Exception(MLString.ml_string(399, "Error Loading PLC code stream into string"))
        Finally
            If stream_reader IsNot Nothing Then
                stream_reader.Close()
            End If
        End Try
    End Sub
#End Region

End Class
End Namespace
