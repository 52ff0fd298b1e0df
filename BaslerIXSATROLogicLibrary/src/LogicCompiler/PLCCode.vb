' Reads a text file of per-level logic equations into an in-memory level/node/port graph, checks
' that graph, and derives numeric validation codes that let two parsed files be compared. Parse
' loads the file through ParseFile, builds one LogicLevel per non-blank, non-header line, then
' calls Validate, which runs ValidateUniqueness and ValidateConnectivity. Validate then links
' ports backwards through the levels with GetDescendantNodesFromPort, logs each resulting tree
' with Logger, and hashes it with CalculateValidationCode. Equals compares two instances by their
' ValidationCodeList, so the left-hand instance must already have been parsed.
Imports Basler.IXSATRO.LogicLibrary.BaslerMarkers

Namespace LogicCompiler
Public Class PLCCode
#Region "Privates"
    ''' <summary>
    ''' Selects which port list GetDescendantNodesFromPort and LogicNode.ContainsPort search; only
    ''' input and output are handled by ContainsPort.
    ''' </summary>
    Private Enum portType
        input
        output
        ctNumber
    End Enum
    ''' <summary>
    ''' Validate produces one validation code per entry here, passing the entry's index to
    ''' CalculateValidationCode, so three entries give each output port three codes.
    ''' </summary>
    Dim validationSeeds() As Integer = {7919, 7927, 7933}
    
#End Region

    ''' <summary>
    ''' Only stores its arguments; nothing is read until Parse is called.
    ''' </summary>
    Public Sub New(ByVal fileHandler As ICompilerFileHandler, ByVal fileName As String)
        _myFileHandler = fileHandler
        _fileName = fileName

    End Sub

    Private _myFileHandler As ICompilerFileHandler
    Private _fileName As String

    Private _plcCode() As String
    Private ReadOnly Property PlcCode() As String()
        Get
            Return _plcCode
        End Get
    End Property

    Private _header As String
    Private ReadOnly Property Header() As String
        Get
            Return _header
        End Get
    End Property


    ''' <summary>
    ''' Filled by Parse in file order, so a level's index in this list is one less than its line
    ''' index when the header sits on the first line and no blank lines come before it; Validate and
    ''' GetDescendantNodesFromPort index by list position, not by levelNumber.
    ''' </summary>
    Private _logicLevels As List(Of LogicLevel)
    Private ReadOnly Property LogicLevels() As List(Of LogicLevel)
        Get
            If _logicLevels Is Nothing Then
                _logicLevels = New List(Of LogicLevel)
            End If
            Return _logicLevels
        End Get
    End Property

    ''' <summary>
    ''' Filled only by Validate, and only for buffer nodes on the last level; stays empty when
    ''' validation fails early.
    ''' </summary>
    Private _validationCodeList As List(Of ValidationCode)
    Public ReadOnly Property ValidationCodeList() As List(Of ValidationCode)
        Get
            If _validationCodeList Is Nothing Then
                _validationCodeList = New List(Of ValidationCode)
            End If
            Return _validationCodeList
        End Get
    End Property

    ''' <summary>
    ''' Compares two parsed files by their validation codes. The other instance is parsed here on
    ''' demand, so this call can read a file and throw, while this instance must already have been
    ''' parsed.
    ''' </summary>
    Public Overrides Function Equals(ByVal obj As Object) As Boolean
        If obj Is Nothing OrElse Not Me.GetType().Equals(obj.GetType()) Then
            Return False
        End If

        ' The list is created only by Validate or by the property getter, so an unparsed instance
        ' never equals anything.
        If _validationCodeList Is Nothing Then
            Return False
        End If

        Dim pc As PLCCode = CType(obj, PLCCode)

        ' Parsing the other side fills its ValidationCodeList, which the comparisons below rely
        ' on.
        If Not pc.IsParsed Then
            pc.Parse()
        End If

        If pc.ValidationCodeList Is Nothing Then
            Return False
        End If

        ' A difference in count makes the result False.
        If _validationCodeList.Count <> pc.ValidationCodeList.Count Then

            Beep()
            Return False
        End If

        ' Every code of the other instance must be found in this list.
        For i As Integer = 0 To pc.ValidationCodeList.Count - 1
            If Not _validationCodeList.Contains(pc.ValidationCodeList(i)) Then
                Return False
            End If
        Next

        ' Codes found only on this side cause a beep and make the result False.
        For i As Integer = 0 To _validationCodeList.Count - 1
            If Not pc.ValidationCodeList.Contains(_validationCodeList(i)) Then

                Beep()
                Return False
            End If

        Next

        Return True
    End Function


    Private _isParsed As Boolean
    Public ReadOnly Property IsParsed() As Boolean
        Get
            Return _isParsed
        End Get
    End Property

    Private _isValid As Boolean
    Public ReadOnly Property IsValid() As Boolean
        Get
            Return _isValid
        End Get
    End Property


    'Reads PLC Code.  Not robust to file format, beware.
    Public Sub Parse()
        ' Each non-blank line is either a header, which is ";" followed by header text, or one
        ' level written as "comment nodes;equations". Both halves hold "|"-separated entries that
        ' are matched by position. A comment entry is "mnemonic:inputs:outputs[:types]" and an
        ' equation entry is "mnemonic:coefficients", with at least one further colon field; lists
        ' are comma separated and each coefficient is "a-b-c".
        Dim clevel As LogicLevel
        Dim splCdArry As String()
        Dim splComArry As String()
        Dim ComNodes As String
        Dim PLCEquations As String
        Dim MnemOutPorts As String()
        Dim PLCInOutSides As String()
        Dim MnemInPorts As String()
        Dim PLCNodeParts As String()
        Dim MnemOutputs As String()
        Dim buffernum As Integer = -1
        Dim PropBuffer As New List(Of UInt32)

        Dim CntTimTypArry As String()

        ' Clearing makes a second Parse rebuild the levels instead of appending to them.
        LogicLevels.Clear()

        ' Throws before the Try below when the name is empty or the file is missing, so such
        ' errors are not written to the optimizer log.
        ParseFile() 'Load file into memory.


        'For Each record in PLCDATA
        Try
            For i As Integer = 0 To PlcCode.GetUpperBound(0)

                Dim InputCntTim As String()
                ' ParseFile leaves a line feed at the start of each line after the first;
                ' TrimStart drops it, and whitespace-only lines are skipped without creating a
                ' level.
                If PlcCode(i).TrimStart.Length > 0 Then
                    Dim propIndex As Integer
                    Dim tmpInt As Integer

                    buffernum = 0
                    'substring comment// from plc code

                    'split into 2 equations, text only, and comments (node names)
                    splComArry = (PlcCode(i).Trim).Split(";"c)


                    ' A line that starts with ";" has an empty first part and is kept as the
                    ' header instead of becoming a level.
                    If splComArry(0) = "" Then
                        _header = splComArry(1)
                    Else
                        clevel = New LogicLevel
                        clevel.levelNumber = i - 1
                        ' Coefficients are collected per line, so indexes into PropBuffer are
                        ' relative to the current level only.
                        PropBuffer.Clear()
                        LogicLevels.Add(clevel)

                        ComNodes = splComArry(0)
                        PLCEquations = splComArry(1)

                        'split by port for each set of node characteristics
                        MnemOutPorts = (ComNodes.Trim).Split("|"c)
                        PLCInOutSides = (PLCEquations.Trim).Split("|"c)

                        ' The mismatch warnings here and below only show a message box; parsing
                        ' continues with the entries as split.
                        If MnemOutPorts.Length <> PLCInOutSides.Length Then
                            Beep()
                            MsgBox(MLString.ml_string(619, "Unequal amount of PLC equations and commented nodes in raw feed.")) 'AAAAWOOOOGAAAH!
                        End If

                        For tmpp As Integer = 0 To MnemOutPorts.GetUpperBound(0)

                            InputCntTim = Nothing
                            MnemOutputs = Nothing
                            CntTimTypArry = Nothing

                            ' Entries with fewer than three colon-separated fields, on either
                            ' side, are skipped without a message.
                            MnemInPorts = (MnemOutPorts(tmpp).Trim).Split(":"c)
                            PLCNodeParts = (PLCInOutSides(tmpp).Trim).Split(":"c)


                            If MnemInPorts.GetUpperBound(0) > 1 Then         'default upper bound will be a value 1 less than you think because
                                '                                             ' zero-based.  Value is checking if extra 
                                '                                             'hardware specific field was added.
                                Dim commentMnem As String
                                Dim PLCMnem As String

                                commentMnem = MnemInPorts(0)
                                ' Inputs and outputs stay as text here and are converted to Int32
                                ' only when a LogicPort is built; non-numeric text throws, and
                                ' that is caught by the handler below.
                                InputCntTim = (MnemInPorts(1).Trim).Split(","c)


                                MnemOutputs = (MnemInPorts(2).Trim).Split(","c)

                                'trim and put propogation coefficient values in a single array to be used later
                                'stored as a-b-c
                                If PLCNodeParts.GetUpperBound(0) > 1 Then         'default upper bound will be a value 1 less than you think because
                                    ' zero-based.
                                    PLCMnem = PLCNodeParts(0)


                                    ' Each comma-separated item is one output port's "a-b-c"
                                    ' triple; all three values are appended, so an item with fewer
                                    ' than three parts throws and a value outside UInt32 fails to
                                    ' convert.
                                    splCdArry = (PLCNodeParts(1).Trim).Split(","c)
                                    'for each output port
                                    For ai As Integer = 0 To splCdArry.GetUpperBound(0)
                                        Dim coefficients() As String

                                        'for each coeficcient of the current port
                                        coefficients = (splCdArry(ai).Trim).Split("-"c)

                                        'propogation coefficients **stored after array of nodes within level.
                                        PropBuffer.Add(Convert.ToUInt32(coefficients(0)))
                                        PropBuffer.Add(Convert.ToUInt32(coefficients(1)))
                                        PropBuffer.Add(Convert.ToUInt32(coefficients(2)))

                                    Next

                                    ' The comment-side mnemonic decides the node type below; the
                                    ' equation-side one is only used for this check.
                                    If commentMnem <> PLCMnem Then
                                        Beep()
                                        MsgBox(MLString.ml_string(620, "Logic Mnemonic don't match in PLC equation and comment in raw feed.")) 'AAAAWOOOOGAAAH!
                                    End If

                                    ' Buffer splitting below pairs the i-th input with the i-th
                                    ' output and the i-th coefficient triple, which is why these
                                    ' counts should agree.
                                    If MnemOutputs.Length <> splCdArry.Length Then
                                        Beep()
                                        MsgBox(MLString.ml_string(621, "Number of Output ports and Propogation Coeficients don't match in PLC equation and comment in raw feed.")) 'AAAAWOOOOGAAAH!
                                    End If

                                    Dim l As LogicNode

                                    'Basler splits buffer into separate nodes with individual equations
                                    If LogicComponentHelpers.PLCCodeToLCMEnum(commentMnem) = LogicComponentMnemonics.Buffer Then

                                        ' A buffer entry becomes one single-input, single-output
                                        ' node per listed input. For example, "BUF:4,5:9,10" gives
                                        ' node 4→9 and node 5→10, each with its own coefficient
                                        ' triple.
                                        For tmpI As Integer = 0 To InputCntTim.GetUpperBound(0)
                                            'add a node for each buffer
                                            l = New LogicNode()
                                            With l
                                                .nodeLCM = LogicComponentMnemonics.Buffer
                                                .levelNumber = clevel.levelNumber
                                                .InputPorts.Add(New LogicPort(InputCntTim(tmpI)))
                                                .OutputPorts.Add(New LogicPort(MnemOutputs(tmpI)))

                                                'Propogation coefficients
                                                propIndex = PropBuffer.Count - (splCdArry.Length * 3) + tmpI * 3
                                                ' Entry tmpI reads triple tmpI counted from the
                                                ' first triple this entry added to PropBuffer, so
                                                ' earlier entries on the line do not shift it.
                                                .OutputPorts(0).PropCoef(0) = PropBuffer(propIndex)
                                                propIndex = propIndex + 1
                                                .OutputPorts(0).PropCoef(1) = PropBuffer(propIndex)
                                                propIndex = propIndex + 1
                                                .OutputPorts(0).PropCoef(2) = PropBuffer(propIndex)
                                            End With
                                            clevel.Nodes.Add(l)
                                            clevel.UsedInPorts.Add(InputCntTim(tmpI))
                                            clevel.UsedOutPorts.Add(MnemOutputs(tmpI))
                                        Next
                                    Else
                                        buffernum += 1
                                        l = New LogicNode()

                                        With l
                                            ' A non-buffer entry becomes a single node holding
                                            ' every listed input and output. Its ports keep
                                            ' LogicPort's default coefficients, because PropBuffer
                                            ' is read only for buffers.
                                            .nodeLCM = LogicComponentHelpers.PLCCodeToLCMEnum(commentMnem)
                                            .levelNumber = clevel.levelNumber
                                        End With

                                        For ai As Integer = 0 To InputCntTim.GetUpperBound(0)

                                            l.InputPorts.Add(New LogicPort(InputCntTim(ai)))
                                            clevel.UsedInPorts.Add(InputCntTim(ai))
                                        Next

                                        'get element information from comment line
                                        For ai As Integer = 0 To MnemOutputs.GetUpperBound(0)
                                            l.OutputPorts.Add(New LogicPort(MnemOutputs(ai)))
                                            clevel.UsedOutPorts.Add(MnemOutputs(ai))
                                        Next

                                        'Counters and timers need node type
                                        Select Case l.nodeLCM
                                            Case LogicComponentMnemonics.Counter, LogicComponentMnemonics.PickupTimer, _
                                                 LogicComponentMnemonics.DropOutTimer
                                                ' The optional fourth comment field holds counter or
                                                ' timer types; each value overwrites the previous
                                                ' one, so a node keeps only the last.
                                                If MnemInPorts.GetUpperBound(0) > 2 Then         'default upper bound will be a value 1 less than you think because
                                                    '                                             ' zero-based.  Value is checking if extra 

                                                    CntTimTypArry = (MnemInPorts(3).Trim).Split(","c) 'latching/momentary/pulse/etc for cntrs
                                                    For tmpInt = 0 To CntTimTypArry.GetUpperBound(0)
                                                        l.CntTimType = CInt(CntTimTypArry(tmpInt))
                                                    Next
                                                End If

                                        End Select
                                        ' The node is added even when its type field is absent, in
                                        ' which case CntTimType stays 0.
                                        clevel.Nodes.Add(l)

                                    End If
                                End If
                            End If
                        Next            'end looking at colon delimited node definitions.
                    End If  'comment/code split

                End If

            Next

        Catch ex As Exception
            ' Any conversion or indexing error is logged and rethrown, leaving IsParsed and
            ' IsValid unchanged and LogicLevels partly built.
            Beep()
            _myFileHandler.WriteStuff(ICompilerFileHandler.Files.OptimizerLog, "Error parsing PLC Code" + ex.Message)
            Throw ex

        End Try
        ' Set before validation, so IsParsed is True even when Validate returns False.
        _isParsed = True

        _isValid = Validate()
    End Sub

    Private Sub ParseFile()
        ' Both checks throw ordinary exceptions with localized text instead of returning a status.
        If _fileName.Length = 0 Then
            Throw New Exception(MLString.ml_string(622, "FileName must be specified"))
        End If

        If Not IO.File.Exists(_fileName) Then
            Throw New Exception(String.Format(MLString.ml_string(623, "File {0} does not exist"), _fileName))
        End If

        ' Closing the StreamReader in the Finally block also closes this FileStream.
        Dim fs As New IO.FileStream(_fileName, IO.FileMode.Open, IO.FileAccess.Read)
        Dim sr As New IO.StreamReader(fs)

        Try
            Dim s As String
            Try
                s = sr.ReadToEnd()
                ' CRLF is first collapsed to LF and then every LF is widened back to CRLF, so both
                ' line-ending styles end up as CRLF. Splitting on CR then leaves each later
                ' element starting with LF, which Parse trims away.
                _plcCode = s.Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf).Split(ControlChars.Cr)
            Catch ex As Exception
                Throw New Exception(MLString.ml_string(399, "Error Loading PLC code stream into string"))
            End Try
        Finally
            If sr IsNot Nothing Then
                sr.Close()
            End If
        End Try


    End Sub

    Private Function Validate() As Boolean
        Dim plcLevel As LogicLevel
        Dim hardwareNode As LogicNode

        Dim portCode As LogicPort

        ' The connectivity and tree building below need at least one level feeding another.
        If LogicLevels.Count < 2 Then
            _myFileHandler.WriteStuff(ICompilerFileHandler.Files.OptimizerLog, String.Format(MLString.ml_string(624, "PLC Code must have at least 2 levels. Only has {0}."), LogicLevels.Count))
            Return False
        End If

        ' Uniqueness is checked before connectivity, so a duplicate output is reported even if
        ' ports are also unconnected.
        If Not ValidateUniqueness() Then
            Return False
        End If

        If Not ValidateConnectivity() Then
            Return False
        End If

        'Here I am sure there are no duplicates, and that all ports connect
        Dim lastLevelIndex As Integer = LogicLevels.Count - 1
        Dim allPorts As New List(Of LogicPort)

        ' Only buffer nodes on the last level are turned into output ports for validation; other
        ' node types on that level produce no code.
        plcLevel = LogicLevels(lastLevelIndex)

        For i As Integer = 0 To plcLevel.Nodes.Count - 1
            hardwareNode = plcLevel.Nodes(i)

            'If Node is a buffer create a dummy hardware node for output port
            If hardwareNode.nodeLCM = LogicComponentMnemonics.Buffer Then
                ' Buffer nodes from Parse have one input and one output, so output k is paired
                ' with input k.
                For k As Integer = 0 To hardwareNode.OutputPorts.Count - 1
                    portCode = hardwareNode.OutputPorts(k).Clone()
                    ' A new node stands in for the last-level buffer: its input is a copy of the
                    ' buffer's input, so tree building starts one level lower.
                    portCode.ConnectedNode = New LogicNode

                    With portCode.ConnectedNode
                        .OutputPorts.Add(New LogicPort(portCode.BPI))
                        .InputPorts.Add(hardwareNode.InputPorts(k).Clone())
                        .nodeLCM = LogicComponentMnemonics.Buffer
                        .levelNumber = hardwareNode.levelNumber
                    End With

                    allPorts.Add(portCode)
                Next
            End If

        Next


        ' Walks backwards from every collected output. GetDescendantNodesFromPort starts at list
        ' index Count - 2 and sets ConnectedNode on the real nodes held in LogicLevels, so outputs
        ' that share upstream logic share the same subtree objects.
        For i As Integer = 0 To allPorts.Count - 1
            portCode = allPorts(i)
            Dim levelIndex As Integer = LogicLevels.Count - 1

            If portCode.ConnectedNode IsNot Nothing Then
                For Each descendantPort As LogicPort In portCode.ConnectedNode.InputPorts
                    descendantPort.ConnectedNode = GetDescendantNodesFromPort(levelIndex - 1, _
                                                   descendantPort.BPI, portType.output)
                Next
            End If
        Next

        'Log all validation codes
        For Each portCode In allPorts
            ' Each tree is logged as an indented listing under its output port number, before any
            ' codes are computed.
            Dim msg As New Text.StringBuilder

            msg.AppendLine(String.Format("Output Port {0}", portCode.BPI))
            Logger(portCode.ConnectedNode, msg)

            _myFileHandler.WriteStuff(ICompilerFileHandler.Files.OptimizerLog, msg.ToString())
        Next

        'Generate all validation codes here
        For Each portCode In allPorts
            With portCode

                Dim vCode As ValidationCode
                Dim bob As UInt32

                ' Ports whose backward search found nothing get no ValidationCode entry.
                If .ConnectedNode IsNot Nothing Then
                    vCode = New ValidationCode
                    vCode.OutputPortBPI = .BPI

                    ' Each seed yields one code for the same tree, stored in seed order;
                    ' ValidationCode.Equals compares them position by position.
                    For i As Integer = 0 To validationSeeds.GetUpperBound(0)
                        bob = Convert.ToUInt32(CalculateValidationCode(.ConnectedNode, i))
                        vCode.ValidationCodes.Add(bob)
                    Next

                    ValidationCodeList.Add(vCode)

                    Dim output As New Text.StringBuilder

                    output.Append(String.Format("Validation Codes for Port {0} are (", .BPI.ToString))

                    For j As Integer = 0 To vCode.ValidationCodes.Count - 1
                        If j > 0 Then
                            output.Append(", ")
                        End If

                        output.Append(vCode.ValidationCodes(j).ToString)
                    Next

                    _myFileHandler.WriteStuff(ICompilerFileHandler.Files.OptimizerLog, output.Append(")").ToString)


                End If

            End With
        Next

        Return True
    End Function


    Private Function ValidateUniqueness() As Boolean
        For Each clevel As LogicLevel In LogicLevels
            ' Sorting is by string, which still puts identical strings next to each other. Each
            ' value must fit in Int16, or Convert.ToInt16 throws OverflowException, which neither
            ' Validate nor Parse catches.
            clevel.UsedOutPorts.Sort()

            Dim previousPort As Integer = -1

            'If there are adjacent integers in a sorted list with the same value
            'then this is a duplicate entry
            For i As Integer = 0 To clevel.UsedOutPorts.Count - 1
                ' previousPort starts at -1, so the first port never counts as a duplicate.
                If previousPort = Convert.ToInt16(clevel.UsedOutPorts(i)) Then
                    Dim msg = String.Format("Error Validating RawPLC file : OutputPort {0} appears more than once on Level {1}", previousPort.ToString, clevel.levelNumber.ToString)
                    _myFileHandler.WriteStuff(ICompilerFileHandler.Files.OptimizerLog, msg)
                    Return False
                Else
                    previousPort = Convert.ToInt16(clevel.UsedOutPorts(i))
                End If
            Next
        Next

        Return True
    End Function

    Private Function ValidateConnectivity() As Boolean
        'Check that the output of each node on each level is consumured
        'by a next level node
        Dim currentLevel As LogicLevel
        Dim nextLevel As LogicLevel


        ' The last level is never a current level, so its outputs need no consumer.
        For i As Integer = 0 To LogicLevels.Count - 2
            currentLevel = LogicLevels(i)
            nextLevel = LogicLevels(i + 1)

            For k As Integer = 0 To currentLevel.UsedOutPorts.Count - 1
                ' Ports are compared as the raw strings from the file, so "7" on one level and
                ' "07" on the next do not match. For example, level 0 outputs {3, 4} need 3 and 4
                ' among level 1's inputs.
                If Not nextLevel.UsedInPorts.Contains(currentLevel.UsedOutPorts(k)) Then
                    Dim msg = String.Format("Error Validating RawPLC file : Level {0} OutputPort {1} does not have corresponding InputPort on next level ({2})", currentLevel.levelNumber.ToString, currentLevel.UsedOutPorts(k).ToString, nextLevel.levelNumber.ToString)
                    _myFileHandler.WriteStuff(ICompilerFileHandler.Files.OptimizerLog, msg)
                    Return False
                End If
            Next
        Next

        Return True
    End Function

    'Recursive
    Private Function GetDescendantNodesFromPort(ByVal levelNumber As Integer, ByVal portNumber As Integer, _
                            ByVal portKind As portType) As LogicNode

        ' levelNumber is a list index into LogicLevels, not a LogicLevel.levelNumber value.
        Dim descendantNode As LogicNode = Nothing

        ' A negative index ends the recursion below level 0 and returns Nothing.
        If levelNumber >= 0 Then
            For Each descendantNode In LogicLevels(levelNumber).Nodes
                ' LogicPort.Equals compares only port numbers, so this matches the first node on
                ' that level with an output of that number.
                If descendantNode.ContainsPort(portNumber, portKind) Then
                    ' The index is lowered once, and the matched node's inputs are then resolved
                    ' on the level below.
                    levelNumber = levelNumber - 1

                    If levelNumber >= 0 Then
                        For Each port As LogicPort In descendantNode.InputPorts
                            port.ConnectedNode = GetDescendantNodesFromPort(levelNumber, port.BPI, portType.output)
                        Next
                    End If

                    ' Returns the node shared with LogicLevels, after its input ports have been
                    ' linked in place.
                    Return descendantNode
                End If
            Next
        End If

        Return Nothing
    End Function

    ''' <summary>
    ''' Writes the tree depth first, indenting two spaces per depth starting at two, and listing a
    ''' node's inputs before descending into each connected input.
    ''' </summary>
    Private Sub Logger(ByVal node As PLCCode.LogicNode, ByVal logMsg As Text.StringBuilder, Optional ByVal recursionLevel As Int32 = 0)
        Dim iLevel As Int32 = recursionLevel + 1
        Dim sSpace As String = Space(iLevel * 2)

        If node IsNot Nothing Then
            logMsg.Append(sSpace & String.Format("Node {0} Input Ports: ", node.nodeLCM))

            For Each port As LogicPort In node.InputPorts
                logMsg.Append(String.Format(" {0}, ", port.BPI))
            Next

            logMsg.AppendLine()

            For Each port As LogicPort In node.InputPorts
                If port.ConnectedNode IsNot Nothing Then
                    logMsg.AppendLine(sSpace & String.Format("Port {0} connects to Node {1}", port.BPI, port.ConnectedNode.nodeLCM))
                    Logger(port.ConnectedNode, logMsg, iLevel)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Hashes the tree under a node. A level-0 node returns the sum of its input port numbers times
    ''' the chosen seed; for example, inputs 3 and 5 with seed index 0 give (3 + 5) * 7919 = 63352.
    ''' Any other node sums its connected children's codes, multiplies by its mnemonic's factor and
    ''' reduces the result modulo 2^32.
    ''' </summary>
    Private Function CalculateValidationCode(ByVal node As PLCCode.LogicNode, ByVal seedIndex As Int32) As UInt64
        Dim validationCode As UInt64 = 0

        ' Basler specific
        If node.levelNumber = 0 Then
            ' The base case tests LogicNode.levelNumber, not the list index used when building the
            ' tree.
            For Each port As LogicPort In node.InputPorts
                validationCode += Convert.ToUInt32(port.BPI)
            Next

            validationCode *= Convert.ToUInt32(validationSeeds(seedIndex))
            Return validationCode
        End If

        ' Unconnected inputs contribute nothing, so a node with no connected inputs hashes to 0.
        For Each port As LogicPort In node.InputPorts
            If port.ConnectedNode IsNot Nothing Then
                validationCode += CalculateValidationCode(port.ConnectedNode, seedIndex)
            End If
        Next

        ' If the factor for the mnemonic were 3, children coding 63352 and 100 would give (63352 +
        ' 100) * 3 = 190356.
        validationCode *= LogicHelpers.LCMtoValidatePrimeNumber(node.nodeLCM)

        ' Only non-base nodes are reduced here; a level-0 result returns unreduced.
        validationCode = validationCode Mod Convert.ToUInt64(Math.Pow(2, 32))

        Return validationCode


    End Function

    ''' <summary>
    ''' One line of the file: its nodes plus the raw port strings used by the uniqueness and
    ''' connectivity checks.
    ''' </summary>
    Private Class LogicLevel
        Public levelNumber As Integer

        Private _nodes As List(Of LogicNode)
        Public ReadOnly Property Nodes() As List(Of LogicNode)
            Get
                If _nodes Is Nothing Then
                    _nodes = New List(Of LogicNode)
                End If

                Return _nodes
            End Get
        End Property

        Private _validationCodeList As List(Of ValidationCode)
        Public ReadOnly Property ValidationCodeList() As List(Of ValidationCode)
            Get
                If _validationCodeList Is Nothing Then
                    _validationCodeList = New List(Of ValidationCode)
                End If

                Return _validationCodeList
            End Get
        End Property

        ''' <summary>
        ''' Every input string listed by any node on this level, in file order, duplicates kept.
        ''' </summary>
        Private _usedInPorts As List(Of String)
        Public ReadOnly Property UsedInPorts() As List(Of String)
            Get
                If _usedInPorts Is Nothing Then
                    _usedInPorts = New List(Of String)
                End If
                Return _usedInPorts
            End Get

        End Property

        ''' <summary>
        ''' Every output string listed by any node on this level; ValidateUniqueness sorts this list
        ''' in place.
        ''' </summary>
        Private _usedOutPorts As List(Of String)
        Public ReadOnly Property UsedOutPorts() As List(Of String)
            Get
                If _usedOutPorts Is Nothing Then
                    _usedOutPorts = New List(Of String)
                End If
                Return _usedOutPorts
            End Get

        End Property


    End Class

    ''' <summary>
    ''' A gate, buffer, counter or timer; after Validate, its input ports' ConnectedNode point at
    ''' the nodes that feed it.
    ''' </summary>
    Private Class LogicNode
        Public nodeLCM As LogicComponentMnemonics
        Public levelNumber As Integer
        Public CntTimType As Integer

        Private _inputPorts As List(Of LogicPort)
        Public ReadOnly Property InputPorts() As List(Of LogicPort)
            Get
                If _inputPorts Is Nothing Then
                    _inputPorts = New List(Of LogicPort)
                End If

                Return _inputPorts
            End Get
        End Property

        Private _outputPorts As List(Of LogicPort)
        Public ReadOnly Property OutputPorts() As List(Of LogicPort)
            Get
                If _outputPorts Is Nothing Then
                    _outputPorts = New List(Of LogicPort)
                End If

                Return _outputPorts
            End Get
        End Property

        Public Function ContainsPort(ByVal portNumber As Integer, _
                                     Optional ByVal portKind As portType = portType.input) As Boolean


            ' Builds a probe port and relies on LogicPort.Equals, so only the port number matters;
            ' any other kind falls through and returns False.
            If portKind = portType.input Then
                Return InputPorts.Contains(New LogicPort(portNumber))
            ElseIf portKind = portType.output Then
                Return OutputPorts.Contains(New LogicPort(portNumber))
            End If

        End Function

        ''' <summary>
        ''' Copies the mnemonic, counter/timer type and deep copies of both port lists; levelNumber
        ''' is left at its default of 0.
        ''' </summary>
        Public Function Clone() As LogicNode
            Dim clonedNode As New LogicNode

            With clonedNode
                .nodeLCM = nodeLCM
                .CntTimType = CntTimType

                For Each port As LogicPort In InputPorts
                    .InputPorts.Add(port.Clone)
                Next

                For Each port As LogicPort In OutputPorts
                    .OutputPorts.Add(port.Clone)
                Next
            End With

            Return clonedNode
        End Function
    End Class

    ''' <summary>
    ''' One numbered port. Its ConnectedNode is the node one level down that drives it, and PropCoef
    ''' holds its a-b-c coefficients.
    ''' </summary>
    Private Class LogicPort
        Public BPI As Int32
        ''' <summary>
        ''' Ports built by Parse for non-buffer nodes keep these defaults.
        ''' </summary>
        Public PropCoef() As UInt32 = {1, 2, 3}
        Public ConnectedNode As LogicNode

        Public Sub New()

        End Sub

        Public Sub New(ByVal portNumber As Int32)
            BPI = portNumber
        End Sub

        Public Function Clone() As LogicPort
            Dim clonedPort As New LogicPort
            With clonedPort
                .BPI = BPI
                ' The array reference is assigned, so the clone and the original share one
                ' coefficient array, while ConnectedNode is copied deeply.
                .PropCoef = PropCoef

                If ConnectedNode IsNot Nothing Then
                    .ConnectedNode = ConnectedNode.Clone
                End If
            End With

            Return clonedPort

        End Function

        ''' <summary>
        ''' Equality by port number only; List.Contains uses this in ContainsPort.
        ''' </summary>
        Public Overrides Function Equals(ByVal obj As Object) As Boolean
            If obj Is Nothing OrElse Not Me.GetType().Equals(obj.GetType()) Then
                Return False
            End If

            Dim lobj As LogicPort = CType(obj, LogicPort)

            Return (lobj.BPI = BPI)
        End Function
    End Class


End Class

''' <summary>
''' The codes for one output port, one per validation seed, in seed order.
''' </summary>
Public Class ValidationCode
    Public OutputPortBPI As Integer

    Private _validationCodes As List(Of UInt32)
    Public ReadOnly Property ValidationCodes() As List(Of UInt32)
        Get
            If _validationCodes Is Nothing Then
                _validationCodes = New List(Of UInt32)
            End If

            Return _validationCodes
        End Get
    End Property

    Public Overrides Function Equals(ByVal obj As Object) As Boolean
        If obj Is Nothing OrElse Not Me.GetType().Equals(obj.GetType()) Then
            Return False
        End If

        Dim lobj As ValidationCode = CType(obj, ValidationCode)

        With lobj
            ' If the port numbers or code counts differ, the function falls through and returns
            ' Boolean's default of False; otherwise every code must match at the same position.
            If .OutputPortBPI = OutputPortBPI And .ValidationCodes.Count = ValidationCodes.Count Then
                For i As Integer = 0 To ValidationCodes.Count - 1
                    If ValidationCodes(i) <> .ValidationCodes(i) Then
                        Return False
                    End If
                Next

                Return True
            End If
        End With

    End Function

End Class
End Namespace
