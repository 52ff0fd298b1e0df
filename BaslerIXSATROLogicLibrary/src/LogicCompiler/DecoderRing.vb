' Turns the compiler's line-based logic text into a collection of nodes and drives the later
' compile phases over it. DecodeLines reads each line of PLCcode into one NodeStructure per box,
' with level, coordinates, mnemonic and I/O box positions, and writes the result through
' CreateOutputFile. Optimize instead starts from ParseRawCode and runs duplicate removal, linking,
' prioritizing, normalizing, wiring and repeated Constrain passes, writing a numbered intermediate
' snapshot after each step. PLCSyntaxCheck rebuilds each port's previous and next links by BPI,
' one level at a time, and its result decides whether Optimize writes the final output. All phases
' work on the same inherited Nodes collection, so each phase sees what the one before left.
Option Strict On
Option Explicit On

Imports Basler.IXSATRO.LogicLibrary.BaslerMarkers

Namespace LogicCompiler
    ''' <summary>
    ''' Nodes, Links, PLCcode, WiredBPIs and the phase methods used here are not declared in this
    ''' class and come from DRingBaseClass.
    ''' </summary>
    Public Class DecoderRing
        Inherits Basler.IXSATRO.LogicLibrary.LogicCompiler.DRingBaseClass

        Public MaxInputLevels As Integer = 0
        Public MaxOutputLevels As Integer = 0
        Public MaxInputVerticals As Integer = 0
        Public MaxOutputVerticals As Integer = 0
        Public Levels As New LevelCollection()

        ''' <summary>
        ''' Copies the per-level point limit from the setup data and sizes _boundaries with indices
        ''' 0 through MaxPLLevelAllowed, so a limit of 7 gives 8 slots.
        ''' </summary>
        Public Sub New(ByVal fileHandler As ICompilerFileHandler, ByVal logicSetupData As LogicSetupData)
            MyBase.New(fileHandler)
            _logicSetupData = logicSetupData
            Me.MaxPointsAllowedPerPLlevel = _logicSetupData.MaxPointsAllowedPerPLLevel
            ReDim Me._boundaries(logicSetupData.MaxPLLevelAllowed)
        End Sub

        ''' <summary>
        ''' Each nonblank line has the form boxes;entries. The entries form a '|' list that starts
        ''' with one 'number,x,y' item per box, in box order, followed by I/O 'box,x,y' items. With
        ''' replace set, duplicates are removed after decoding. If bpiList is given, it collects
        ''' wired input BPIs, each mapped to its I/O box number.
        ''' </summary>
        Function DecodeLines(ByVal stream_writer As IO.StreamWriter, Optional ByVal replace As Boolean = True, Optional ByRef bpiList As SortedList = Nothing) As NodeCollection
            Dim ErrorWriter As IO.TextWriter = System.Console.Error
            Dim ValueArray(5)() As String
            Dim OutputArray() As String
            Dim NormalArray() As String = Nothing
            Dim Input_ored As Boolean
            Dim BPIArray() As String
            Dim CntTimer As Boolean
            Dim PointCollectionIndex As Integer
            Dim therest As String
            Dim decLcm As LogicComponentMnemonics
            Dim lookahead As Boolean
            Dim BPIIndex As Integer
            Dim IOBoxArray() As String

            If Me.Nodes Is Nothing Then
                Me.Nodes = New NodeCollection()
            End If
            Me.Nodes.Reset()

            If Me.Links Is Nothing Then
                Me.Links = New LinkCollection()
            End If
            Me.Links.Reset()

            Try

                For LineOfCode = 0 To Me.PLCcode.GetUpperBound(0)

                    ' Blank lines are skipped but still advance LineOfCode, so they still shift
                    ' the level numbers of the lines after them.
                    If Me.PLCcode(LineOfCode).TrimStart().Length > 0 Then
                        PointCollectionIndex = 0
                        Dim delimiter As Char = ";"c
                        ' Field 0 holds the boxes and field 1 holds the entries. A line with no
                        ' ';' has no field 1, throws on the next access and ends the whole decode
                        ' through the outer handler.
                        ValueArray(0) = Me.PLCcode(LineOfCode).Trim().Split(delimiter)

                        If ValueArray(0)(0) <> "" Then

                            ' BPIArray(BoxCount) is read for every box, so the entry list needs at
                            ' least as many items as there are boxes.
                            BPIArray = ValueArray(0)(1).Trim().TrimEnd(New Char() {":"c}).Split("|"c)
                            ValueArray(1) = ValueArray(0)(0).Trim.Split("|"c)
                            For BoxCount = 0 To ValueArray(1).GetUpperBound(0)
                                Input_ored = False
                                Dim Values_suqence As String = BPIArray(BoxCount)

                                ' These fields are read after the port loops as box number, x and
                                ' y, so the entry needs three numeric fields.
                                OutputArray = Values_suqence.Split(","c) 'used to split the different ports on one node

                                ' Each ':' group of a box is a run of ports. Input_ored alternates
                                ' the groups between inputs and outputs.
                                ValueArray(2) = ValueArray(1)(BoxCount).Trim.Split(":"c)

                                '$$$$$$ new node keeps track of all the data in 1 node
                                Dim temp_node As New NodeStructure()

                                'one time needed to look at the Rtime and Ptime
                                'Second loop is needed in order to cut the frame off
                                'the last level
                                If (1 = LineOfCode) Or (LineOfCode = (Me.PLCcode.GetUpperBound(0) - 1)) Then
                                    temp_node.IOPorts = New ArrayList
                                End If

                                'Loop ncessary to deal with input or output ports
                                For OutputLoop = 0 To ValueArray(2).GetUpperBound(0)
                                    ' Input_ored starts False for each box, so this toggle makes
                                    ' group 0 inputs, group 1 outputs and so on, until a mnemonic
                                    ' resets it.
                                    Input_ored = Not Input_ored
                                    ValueArray(3) = ValueArray(2)(OutputLoop).Trim().Split(","c)

                                    'This loop deals with the box number , x-axis , Y-axis and value part of the statement
                                    For SingleNumbers = 0 To ValueArray(3).GetUpperBound(0)
                                        therest = ValueArray(3)(SingleNumbers)

                                        ' A three-character non-numeric field is taken as the
                                        ' component mnemonic. decLcm and CntTimer keep their
                                        ' values when a box has none, so such a box takes the type
                                        ' of the box before it. Numbers seen before the first
                                        ' mnemonic of the call are ignored because lookahead is
                                        ' still False, and nothing sets lookahead back to False
                                        ' afterwards.
                                        If Not IsNumeric(therest) And therest.Length = 3 Then
                                            'Convert the PLC-code to the LCM enum
                                            decLcm = LogicComponentHelpers.PLCCodeToLCMEnum(therest)
                                            'If the LCM is a type that requires a part type value
                                            If decLcm = LogicComponentMnemonics.Counter Or decLcm = LogicComponentMnemonics.DropOutTimer Or decLcm = LogicComponentMnemonics.PickupTimer Then
                                                ' Counters and both timer kinds carry a count or
                                                ' time value in their fourth ':' group, which is
                                                ' read into CntTimType after the loops.
                                                CntTimer = True
                                            Else
                                                CntTimer = False
                                            End If

                                            'The rest are the ports 
                                            Input_ored = False
                                            ' Example: for a box 'ABC,4,5:6' the mnemonic resets
                                            ' Input_ored to False, so BPIs 4 and 5 are marked as
                                            ' outputs, and the toggle at the next group makes 6 an
                                            ' input.
                                            lookahead = True

                                        ElseIf lookahead = True Then

                                            If therest <> "" Then
                                                Try

                                                    ' Any text that is not numeric and is not three
                                                    ' characters long lands here, and CInt throws on it.
                                                    ' The exception is logged and rethrown below.
                                                    BPIIndex = CInt(therest)
                                                    Dim add_Port As New PortStructure()

                                                    With add_Port

                                                        .BPI = BPIIndex
                                                        .BufferIndex = CInt(-2)

                                                        ' In a counter or timer box, the fourth ':' group
                                                        ' (OutputLoop 3) holds the count or time value
                                                        ' rather than an ordinary port.
                                                        If CntTimer = True And OutputLoop = 3 Then
                                                            .Kind = portType.ctNumber
                                                        ElseIf Input_ored = True Then
                                                            .Kind = portType.input
                                                        Else
                                                            .Kind = portType.output
                                                        End If

                                                    End With

                                                    ' I/O boxes are recorded for inputs on the level-0
                                                    ' line and for outputs on the second-to-last line.
                                                    ' No other port gets an I/O box entry.
                                                    If ((1 = LineOfCode) And Input_ored = True) _
                                                       Or ((LineOfCode = (Me.PLCcode.GetUpperBound(0) - 1)) And Input_ored = False) Then

                                                        Dim temp_IOBox As New IOStructure()
                                                        temp_IOBox.ioNumber = BPIIndex

                                                        ' The I/O "box,x,y" entries follow the one entry per
                                                        ' box on the line, in port order; where the line has
                                                        ' none, the box's own entry is used. Each entry needs
                                                        ' three numeric fields or CInt throws.
                                                        Dim ioEntry As Integer = ValueArray(1).GetUpperBound(0) + 1 + SingleNumbers
                                                        IOBoxArray = BPIArray(If(ioEntry <= BPIArray.GetUpperBound(0), ioEntry, BoxCount)).Split(","c)


                                                        temp_IOBox.boxNumber = CInt(IOBoxArray(0))
                                                        temp_IOBox.xAxis = CInt(IOBoxArray(1))
                                                        temp_IOBox.yAxis = CInt(IOBoxArray(2))

                                                        temp_node.IOPorts.Add(temp_IOBox)

                                                        ' A wired BPI gives the node its coordinates only
                                                        ' while both are still zero, so the first wired I/O
                                                        ' entry wins.
                                                        If (Me.WiredBPIs.Contains(BPIIndex) And (temp_node.XAxis = 0) And (temp_node.YAxis = 0)) Then
                                                            temp_node.XAxis = CInt(IOBoxArray(1))
                                                            temp_node.YAxis = CInt(IOBoxArray(2))
                                                            ' SortedList.Add throws on a repeated BPI key. The
                                                            ' catch below reports that as a conversion error,
                                                            ' and the outer handler then reports it again.
                                                            If Not bpiList Is Nothing And Input_ored Then
                                                                'bp indexes and box number for input IO statements
                                                                bpiList.Add(BPIIndex, IOBoxArray(0))
                                                            End If
                                                        End If
                                                    End If

                                                Catch cast_except As Exception

                                                    ErrorWriter.WriteLine("Conversion error on " + therest + " to an integer for a BPI.")
                                                    ErrorWriter.WriteLine("Erro message was --> " + cast_except.Message)
                                                    Throw cast_except

                                                End Try

                                            End If

                                        End If


                                    Next 'SingleNumbers - close loop

                                    ValueArray(3) = Nothing

                                Next 'OutputLoop

                                ' PointCollectionIndex restarts at 0 on every line, so
                                ' VeriticalOrder is the box's 1-based position within its line:
                                ' the third box on a line gets 3.
                                PointCollectionIndex = PointCollectionIndex + 1
                                temp_node.nodeLCM = decLcm
                                temp_node.BoxNumber = 0

                                temp_node.Level = (LineOfCode - 1)

                                Try
                                    temp_node.BoxNumber = CInt(OutputArray(0))
                                    ' Box coordinates replace any taken from an I/O entry only
                                    ' when both are nonzero. For example, '12,0,5' sets box number
                                    ' 12 but keeps the earlier coordinates.
                                    If (CInt(OutputArray(1)) <> 0) And (CInt(OutputArray(2)) <> 0) Then
                                        temp_node.XAxis = CInt(OutputArray(1))
                                        temp_node.YAxis = CInt(OutputArray(2))
                                    End If

                                Catch convert_except As Exception

                                    ErrorWriter.WriteLine("BoxNumber is not in valid Format: " + convert_except.Message)
                                    Throw convert_except

                                End Try

                                'this added to put the predecing counter or time into the node structure if this is a counter, drop or pickup timer
                                If LogicComponentMnemonics.DropOutTimer = decLcm _
                                   Or LogicComponentMnemonics.PickupTimer = decLcm _
                                   Or LogicComponentMnemonics.Counter = decLcm Then
                                    ' The whole fourth ':' group must be one integer here. This
                                    ' conversion sits outside the inner Try, so a bad value goes
                                    ' straight to the outer handler.
                                    temp_node.CntTimType = CInt(ValueArray(2)(3))

                                End If

                                temp_node.VeriticalOrder = PointCollectionIndex
                                Nodes.Add(temp_node)
                                ValueArray(2) = Nothing

                            Next 'BoxCount

                            ValueArray(1) = Nothing
                        End If
                        ValueArray(0) = Nothing
                    End If

                Next 'LineOfCode

            Catch dup_exception As Exception

                ' Every failure in the decode ends here, not only duplicate keys, and is rethrown.
                ' CreateOutputFile is then never reached, so a failed decode writes no output.
                Beep()
                ErrorWriter.WriteLine("Duplicate Point Name sorted list key!" + dup_exception.Message)
                If NormalArray IsNot Nothing Then
                    ErrorWriter.WriteLine("BPI # = " + NormalArray(0).ToString + " " + NormalArray(2).ToString + " key not added.")
                End If
                Throw dup_exception

            End Try

            ' The loop only fetches the first node, if any, and removes I/O duplicates from its
            ' IOPorts. With no nodes, RemoveIODups is not called.
            If replace = True Then
                Me.RemoveDuplicates()
                For Each firstNode As NodeStructure In Me.Nodes
                    Me.RemoveIODups(firstNode.IOPorts)
                    Exit For
                Next
            End If

            CreateOutputFile(Nodes, stream_writer)

            Return (Nodes)

        End Function

        'New condensed optimize 6/1/2004     
        'MaxGatesAllowed added as a parameter 9/13/04
        Function Optimize(ByVal stream_writer As IO.StreamWriter, ByVal MaxGatesAllowed As Integer, ByVal RemoveDups As Boolean) As Boolean
            Dim ConstrainCrash As Boolean = False
            Dim ErrorWriter As IO.TextWriter = System.Console.Error
            Dim numberOfNodes As Integer
            Dim compilerSuccess As Boolean = False
            numberOfNodes = Me.ParseRawCode()


            'Handle the cases of an empty screen input and a screen with label numbers but no actually logic. 
            'In both cases we still need to generate the PLC CONST and UCON o send to the Unit.
            If numberOfNodes = 0 Then
                ' With no nodes every phase is skipped, but the syntax check and link at the end
                ' still run and the empty result is written to stream_writer.
                compilerSuccess = True
            End If

            If numberOfNodes > 0 Then
                Dim nonBuffer As Integer = Me.FindNonBufferNodeCount()

                'Check if output file count is < or = MaxGatesAllowed
                If ((MaxGatesAllowed < 0) Or (nonBuffer <= MaxGatesAllowed)) Then

                    If (RemoveDups = True) Then
                        Me.RemoveDuplicates()
                        Me.RemoveIODups(Me.Nodes.item(0).IOPorts)
                    End If

                    ' Only a negative result goes on to the phases. Any other value takes the
                    ' branch that logs too many input points per level.
                    If (Me.CheckPointConstraintPerLevel() < 0) Then

                        ConstrainCrash = True 'Assume Constrain crashed

                        Try

                            ' Each intermediate writer call saves a numbered snapshot of Nodes,
                            ' titled after the step just finished, so the output of each phase can
                            ' be compared with the one before.
                            CreateOutputFile(Nodes, _myFileHandler.GetPLCIntermediateWriter(5, "Intermediate post Remove Dups and IODups"))
                            If (Me.LinkNodePorts() = True) Then
                                If (Me.PrioritizeNodes() = True) Then

                                    ' Each later phase overwrites compilerSuccess, so a failure
                                    ' here does not fail the compile on its own. The value leaving
                                    ' this chain is set by WireNodePortsFromScratch (2) and the
                                    ' constrain loop.
                                    If (Me.Normalize() = True) Then
                                        compilerSuccess = True
                                    Else
                                        Beep()
                                        ErrorWriter.WriteLine("Compiler phase 3 error. Normalize (1) node ports crash! ")
                                    End If

                                    CreateOutputFile(Nodes, _myFileHandler.GetPLCIntermediateWriter(6, "Intermediate post Normalize (1)"))
                                    numberOfNodes = LevelMaster.CheckInterconnects(Nodes)
                                    CreateOutputFile(Nodes, _myFileHandler.GetPLCIntermediateWriter(7, "Intermediate post InterConnect Check"))
                                    If (Me.LinkNodePorts() = True) Then
                                        compilerSuccess = True
                                    Else
                                        Beep()
                                        ErrorWriter.WriteLine("Compiler phase 3 error. LinkNodePorts (2) node ports crash! ")
                                    End If

                                    CreateOutputFile(Nodes, _myFileHandler.GetPLCIntermediateWriter(8, "Intermediate post LinkNodePorts (2)"))
                                    If (Me.Normalize() = True) Then
                                        compilerSuccess = True
                                    Else
                                        Beep()
                                        ErrorWriter.WriteLine("Compiler phase 3 error. Normalize (2) node ports crash! ")
                                    End If

                                    CreateOutputFile(Nodes, _myFileHandler.GetPLCIntermediateWriter(9, "Intermediate post Normalize (2)"))
                                    If (Me.WireNodePortsFromScratch() = True) Then
                                        compilerSuccess = True
                                    Else
                                        Beep()
                                        ErrorWriter.WriteLine("Compiler phase 3 error. WireNodePortsFromScratch (1) node ports crash! ")
                                    End If

                                    CreateOutputFile(Nodes, _myFileHandler.GetPLCIntermediateWriter(10, "Intermediate post WireNodePortsFromScratch (1)"))
                                    ' Constrain runs twice with False here and its return values
                                    ' are ignored. Whether constraining succeeded is decided by
                                    ' the loop further down.
                                    Me.Constrain(False)
                                    Me.Constrain(False)
                                    CreateOutputFile(Nodes, _myFileHandler.GetPLCIntermediateWriter(11, "Intermediate post first Constrain (1)"))

                                    If (Me.WireNodePortsFromScratch() = True) Then
                                        compilerSuccess = True
                                    Else
                                        Beep()
                                        compilerSuccess = False
                                        ErrorWriter.WriteLine("Compiler phase 3 error. WireNodePortsFromScratch (2) node ports crash! ")
                                    End If
                                    CreateOutputFile(Nodes, _myFileHandler.GetPLCIntermediateWriter(12, "Intermediate post WireNodePortsFromScratch (2)"))


                                    Dim constrain_count As Integer = -1 'no constraint has been done yet

                                    Dim constrain_complete As Boolean = True
                                    ' Up to six passes, each writing snapshot 13 + i, so snapshots
                                    ' 13 to 18. Constrain receives the previous pass's flag, which
                                    ' is True on the first pass.
                                    For i As Integer = 0 To 5
                                        constrain_count = 13 + i
                                        ' AndAlso skips Constrain whenever CheckPortBoundries
                                        ' returns False. Either False clears constrain_complete
                                        ' and ends the loop, while a pass where both succeed runs
                                        ' PLCSyntaxCheck.
                                        If ((Me.CheckPortBoundries() = True) AndAlso (Me.Constrain(constrain_complete) = True)) Then
                                            constrain_complete = True
                                            CreateOutputFile(Nodes, _myFileHandler.GetPLCIntermediateWriter(constrain_count, String.Format("Intermediate ReRun of Old Constrain ({0})", constrain_count)))
                                            If (Me.PLCSyntaxCheck()) Then
                                                Trace.WriteLine(String.Format("Optimize PLCSyntaxCheck {0} is good.", (i + 1)))
                                            Else
                                                compilerSuccess = False
                                                Trace.WriteLine(String.Format("Optimize PLCSyntaxCheck {0} FAILED!!!", (i + 1)))
                                                Exit For
                                            End If
                                        Else
                                            constrain_complete = False
                                            CreateOutputFile(Nodes, _myFileHandler.GetPLCIntermediateWriter(constrain_count, String.Format("Intermediate ReRun of Old Constrain ({0})", constrain_count)))
                                            Exit For
                                        End If
                                    Next

                                    ' constrain_complete is still True only if all six passes
                                    ' succeeded or a syntax check failed. If the first pass
                                    ' (snapshot 13) returns False, the flag is cleared and no
                                    ' limit message appears.
                                    If constrain_complete = True Then
                                        Beep()
                                        compilerSuccess = False
                                        MsgBox(MLString.ml_string(-1, "A configuration limit has been exceeded by logic combination. Please contact Basler Technical Support for assistance."), MsgBoxStyle.Critical)
                                        ErrorWriter.WriteLine("Unable to fit gates into boundries! Shows 'A configuration limit has been exceeded...'")
                                    End If


                                Else
                                    Beep()
                                    ErrorWriter.WriteLine("PrioritizeNodes should never return false!!! ")
                                End If
                            Else
                                Beep()
                                ErrorWriter.WriteLine("Continuity of indexes from level to level error! ")
                            End If 'LinkNodePorts

                        Catch except As Exception
                            ' Any exception here fails the compile, whatever an earlier phase
                            ' reported.
                            compilerSuccess = False
                            Beep()
                            ErrorWriter.WriteLine("Compiler optimize error! " + except.Message)
                            MsgBox(MLString.ml_string(584, "Compiler optimize error! ") + except.Message, MsgBoxStyle.Critical)


                        End Try

                    Else

                        Beep()
                        ErrorWriter.WriteLine("Compiler phase 3 error. Too many input points per PL level!")
                    End If 'end IF constrain passed

                Else
                    ' Reached when MaxGatesAllowed is zero or more and the non-buffer node count
                    ' exceeds it.
                    Beep()
                    ErrorWriter.WriteLine("Compiler phase 3 error. PrioritizeNodes  crash!")
                End If 'end Gate count <= Max gates allowed

            End If

            'Call PLC Syntax check
            If (compilerSuccess) Then
                ' This final check rebuilds every port link by BPI. With zero nodes there is
                ' nothing to fail, so it returns True.
                compilerSuccess = PLCSyntaxCheck()
            Else
                ' On failure the current nodes are still saved as snapshot 19, and stream_writer
                ' gets nothing.
                CreateOutputFile(Nodes, _myFileHandler.GetPLCIntermediateWriter(19, "Intermediate PLC Syntax Check."))
            End If

            'If OK, link the buffers and CreateOutputFile
            If (compilerSuccess) Then

                ' LinkNodePorts runs once more before the final write. A False here fails the
                ' compile even after the syntax check passed, and writes snapshot 20 plus a line
                ' in the optimizer log.
                If (Me.LinkNodePorts() = True) Then

                    CreateOutputFile(Nodes, stream_writer)

                Else
                    Beep()
                    compilerSuccess = False  'at least one return was false
                    ErrorWriter.WriteLine("Continuity of indexes from level to level error! ")
                    CreateOutputFile(Nodes, _myFileHandler.GetPLCIntermediateWriter(20, "Intermediate post Link Node Ports"))
                    _myFileHandler.WriteStuff(ICompilerFileHandler.Files.OptimizerLog, "Continuity of indexes from level to level error!")
                End If 'end node link

            End If 'end syntax compliance

            Return (compilerSuccess)

        End Function 'end optimize

        ''' <summary>
        ''' Walks Nodes in collection order and treats each change of Level as the start of a new
        ''' level. It relinks each input to the output with the same BPI on the level walked just
        ''' before, and adds that input to the output's next ports. Errors set the result to False
        ''' without stopping the walk, so every port is still relinked. Nodes of one level must be
        ''' contiguous, because a level met again later only sees the outputs of the level just
        ''' before it.
        ''' </summary>
        Private Function PLCSyntaxCheck() As Boolean
            Dim MethodName As String = "PLCSyntaxCheck"
            Dim rtnValue As Boolean = True
            Dim currentLevel As Integer = 0
            Dim portsPerNode As Integer = 0

            Dim portCount As Integer

            'Create a dictionary finding a port given its BPI.
            Dim fromPortsByBPI As New Dictionary(Of Integer, Nortex)
            ' Collects the outputs of the level being walked. At the next level change they become
            ' the only entries in fromPortsByBPI.
            Dim toPortsByBPI As New Dictionary(Of Integer, Nortex)

            Try

                For Each nodeStruct As NodeStructure In Me.Nodes

                    ' The previous sources are dropped and the outputs of the level just finished
                    ' become the new sources. For example, an input at level 2 can only take a BPI
                    ' produced at level 1, not at level 0.
                    If (currentLevel <> nodeStruct.Level) Then
                        'Remove all sources at the previous level   --- currentLevel 
                        fromPortsByBPI.Clear()

                        'Every Sinks at the previous level have a preceeding defined source
                        For Each sinkNortexKeyPair As KeyValuePair(Of Integer, Nortex) In toPortsByBPI
                            If (fromPortsByBPI.ContainsKey(sinkNortexKeyPair.Key)) Then
                                Beep()
                                rtnValue = False
                                Dim sink As Nortex = sinkNortexKeyPair.Value
                            Else
                                fromPortsByBPI.Add(sinkNortexKeyPair.Key, sinkNortexKeyPair.Value)
                            End If
                        Next

                        toPortsByBPI.Clear()
                        currentLevel = nodeStruct.Level
                    End If

                    ' portsPerNode is used only to compute the provisional next-port index of each
                    ' port below.
                    portsPerNode = nodeStruct.ports.Count
                    portCount = -1

                    ' For a buffer, an input's provisional next index is its own position plus
                    ' half the port count, so in a four-port buffer the inputs at positions 0 and
                    ' 1 point to 2 and 3.
                    If nodeStruct.nodeLCM = LogicComponentMnemonics.Buffer Then

                        For Each port As PortStructure In nodeStruct.ports

                            portCount += 1
                            port.Changed = False

                            Dim ppPort As New Nortex()
                            ppPort.NodeIndex = nodeStruct.NodeNumber

                            If (port.Kind = portType.input) Then 'Should be always by design.

                                port.NextNodePort.Clear()
                                ppPort.PortIndex = (portsPerNode \ 2) + portCount
                                port.NextNodePort.Add(ppPort)

                                ' The source node is looked up by position in Nodes using its
                                ' NodeNumber. NodeNumber must therefore equal the node's index in
                                ' the collection, and PortIndex must be a valid index into that
                                ' node's ports.
                                If (fromPortsByBPI.ContainsKey(port.BPI)) Then
                                    port.PreviousNodePort = fromPortsByBPI(port.BPI)
                                    Dim lnk As NodeStructure = CType(Me.Nodes.item(port.PreviousNodePort.NodeIndex), NodeStructure)
                                    Dim rlPort As PortStructure = CType(lnk.ports(port.PreviousNodePort.PortIndex), PortStructure)
                                    ppPort.PortIndex = port.PortIndex
                                    rlPort.NextNodePort.Add(ppPort)

                                Else
                                    ' An input with no source gets -1, -1 as its previous port.
                                    ' That is accepted only at level 0, since no earlier level
                                    ' exists for its inputs to come from.
                                    ppPort.NodeIndex = -1 'is this desired? 
                                    ppPort.PortIndex = -1 'is this desired?
                                    port.PreviousNodePort = ppPort
                                    If (currentLevel > 0) Then
                                        rtnValue = False
                                    End If
                                End If

                            ElseIf (port.Kind = portType.output) Then 'Should be always by design.
                                port.NextNodePort.Clear()
                                ppPort.PortIndex = (portCount - (portsPerNode \ 2))
                                port.PreviousNodePort = ppPort
                                ppPort.PortIndex = port.PortIndex

                                ' A BPI may be driven by only one output per level. A second one
                                ' fails the check, and the first registration is kept.
                                If (toPortsByBPI.ContainsKey(port.BPI)) Then
                                    Beep()
                                    rtnValue = False
                                Else
                                    toPortsByBPI.Add(port.BPI, ppPort)
                                End If
                            End If
                        Next

                    Else

                        ' Non-buffer nodes follow the same steps. The differences are that an
                        ' input's provisional next index is the last port, for example 2 in a
                        ' three-port gate, and that a missing source also beeps.
                        For Each port As PortStructure In nodeStruct.ports

                            portCount += 1
                            port.Changed = False

                            Dim ppPort As New Nortex()
                            ppPort.NodeIndex = nodeStruct.NodeNumber

                            If (port.Kind = portType.input) Then 'Should be always by design.

                                port.NextNodePort.Clear()
                                ppPort.PortIndex = portsPerNode - 1
                                port.NextNodePort.Add(ppPort)

                                If (fromPortsByBPI.ContainsKey(port.BPI)) Then
                                    port.PreviousNodePort = fromPortsByBPI(port.BPI)
                                    Dim lnk As NodeStructure = CType(Me.Nodes.item(port.PreviousNodePort.NodeIndex), NodeStructure)
                                    Dim rlPort As PortStructure = CType(lnk.ports(port.PreviousNodePort.PortIndex), PortStructure)
                                    ppPort.PortIndex = port.PortIndex
                                    rlPort.NextNodePort.Add(ppPort)

                                Else
                                    ppPort.NodeIndex = -1 'is this desired? 
                                    ppPort.PortIndex = -1 'is this desired?
                                    port.PreviousNodePort = ppPort
                                    If (currentLevel > 0) Then
                                        Beep()
                                        rtnValue = False
                                    End If
                                End If

                            ElseIf (port.Kind = portType.output) Then 'Should be always by design.
                                port.NextNodePort.Clear()
                                ppPort.PortIndex = (portCount - (portsPerNode \ 2))
                                port.PreviousNodePort = ppPort
                                ppPort.PortIndex = port.PortIndex

                                If (toPortsByBPI.ContainsKey(port.BPI)) Then
                                    Beep()
                                    rtnValue = False
                                Else
                                    toPortsByBPI.Add(port.BPI, ppPort)
                                End If
                            End If
                        Next

                    End If

                Next

            Catch ex As Exception

                ' Any exception, such as an out-of-range lookup of a source port, stops the walk
                ' and fails the check. Ports visited before it keep their new links.
                Beep()
                rtnValue = False
                Console.WriteLine("{0} exception {1}", MethodName, ex.Message)

            End Try

            Return rtnValue

        End Function

    End Class

End Namespace
