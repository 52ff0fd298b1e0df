' Compares two logic programs, first by signal paths traced through their compact PLC text and
' then, when those differ or the caller asks for it, by link chains read from their XML files.
' Compare2Files drives everything: each PLC string goes through CreatePathsArray, where
' DecodeLines parses nodes, LoadPLCFiles groups them by level into _totalNodes, and
' CreatePathsList with ComputePaths walks those levels into path strings. _totalNodes is shared
' working state that is cleared between the two texts, so the texts must be loaded one after the
' other. CreateComparisonList pairs equal strings and hands what is left to MatchClosestPath,
' which pairs by a similarity score and fills any gaps with "Not Matching". On the XML side,
' LoadXMLDetails, ProcessLayer, LoadNodeLayer, LoadLinksLayer and CreateLinks build strings of the
' form "layer : a->b->c" that are compared the same way.
Imports Basler.IXSATRO.LogicLibrary.BaslerMarkers

''' <summary>
''' An instance keeps the state of a comparison in its fields, so calls to Compare2Files on one
''' instance must not overlap; each call rebuilds the lists it uses.
''' </summary>
Public Class CompareSettings
#Region "Structures"
    ' Structures For PLC Code Handling
    Private Structure NodeStructure
        ''' <summary>
        ''' One node parsed from PLC text by DecodeLines; Ports holds PortStructure values in the
        ''' order their numbers appeared in the node's group.
        ''' </summary>
        Dim NodeLCM As LogicComponentMnemonics
        Dim nodeName As String
        Dim Ports As ArrayList
        ''' <summary>
        ''' Level is the source line index minus one, so nodes from the third line (index 2) get
        ''' level 1; blank lines still count toward the index.
        ''' </summary>
        Dim Level As Integer
        Dim LayerName As String
        ''' <summary>
        ''' Set only for counters and timers, from the fourth ':'-separated part of the node's
        ''' group.
        ''' </summary>
        Dim CntTimType As Integer
    End Structure
    Private Structure PortStructure
        ''' <summary>
        ''' BPI is the numeric token's value; IsInput is the alternating part flag from DecodeLines
        ''' at the moment the token was read.
        ''' </summary>
        Dim BPI As Integer
        Dim BufferIndex As Integer
        Dim PartID As Integer
        Dim IsInput As Boolean
    End Structure
    Public Structure Nodes
        ''' <summary>
        ''' Per-level copy of a parsed node that keeps only its type and ports; the ports list is
        ''' the same ArrayList object as in the NodeStructure.
        ''' </summary>
        Dim nodeType As LogicComponentMnemonics
        Dim ports As ArrayList
    End Structure
    Public Structure Levels
        ''' <summary>
        ''' All nodes of one level, stored in _totalNodes under levelNumber.
        ''' </summary>
        Dim levelNumber As Integer
        Dim NodesColl As ArrayList
    End Structure

    'File Structure
    Public Enum InOut
        ''' <summary>
        ''' Input marks a node where a CreateLinks walk starts, Output one where a walk stops and is
        ''' recorded, and None a node that a walk passes through.
        ''' </summary>
        Input = 0
        Output = 1
        None = 2
    End Enum

    Public Structure LinkDetails
        ''' <summary>
        ''' All link targets of one source PartID, gathered by LoadLinksLayer from every Link
        ''' element with that From value.
        ''' </summary>
        Dim fromPartId As Integer
        Dim toPartId As ArrayList
    End Structure

    Public Structure MatchPairs
        Dim left As String
        Dim matches As Integer
    End Structure

    Public Structure NodeDetails
        ''' <summary>
        ''' One entry per port PartID of an XML node; outputPartId is the PartID the walk continues
        ''' from after reaching this entry, and portName tells multi-input parts apart.
        ''' </summary>
        Dim nodeName As String
        Dim lcmEnum As LogicComponentMnemonics
        Dim layerName As String
        Dim outputPartId As Integer
        Dim inOrOutNode As InOut
        Dim nodePartId As Integer
        Dim portName As String
    End Structure

#End Region
    ''' <summary>
    ''' Path strings built from each PLC text; CreatePathsList clears a list before filling it, and
    ''' CreateComparisonList removes matched entries from the second one.
    ''' </summary>
    Private _firstFilePaths As ArrayList = New ArrayList
    Private _secondFilePaths As ArrayList = New ArrayList
    ''' <summary>
    ''' Maps a level number to its Levels value for one PLC text at a time; Compare2Files clears it
    ''' between texts and CreatePathsArray clears it on failure.
    ''' </summary>
    Private _totalNodes As New SortedList
    Private _feedbackList As New ArrayList
    ''' <summary>
    ''' Leftovers of the exact matching in CreateComparisonList; MatchClosestPath removes the
    ''' entries it pairs from both.
    ''' </summary>
    Private _firstNoMatch As New ArrayList
    Private _secondNoMatch As New ArrayList
    ''' <summary>
    ''' Link strings read from each XML file; LoadXMLDetails clears a list before filling it.
    ''' </summary>
    Private _firstXmlLinks As New ArrayList
    Private _secondXmlLinks As New ArrayList
    Private _firstXMLName As String = ""
    Private _secondXMLName As String = ""

#Region "PLC Code Handling "
    ''' <summary>
    ''' Turns PLC text lines into NodeStructure values appended to nodes: each line is cut on ';',
    ''' its first field on '|' into node groups, each group on ':' into parts and each part on ','
    ''' into tokens. Three-letter non-numeric tokens give the node type and numeric tokens become
    ''' ports.
    ''' </summary>
    Private Sub DecodeLines(ByVal PLCcode() As String, ByRef nodes As ArrayList)
        Dim nodeNo As Integer, io_no As Integer, Port As Integer
        Dim lcmMnemonic As LogicComponentMnemonics
        Dim lcmFound As Boolean
        Dim nodeTypeFound As Boolean

        Dim allIO() As String = Nothing
        Dim delim() As Char
        ' Holds the split result of each nesting step: index 0 the ';' fields, 1 the '|' groups, 2
        ' the ':' parts and 3 the ',' tokens.
        Dim parsedLine(5)() As String
        Dim errorstream As System.IO.TextWriter = Console.Error

        Try


            Dim levelStr As String
            Dim j As Integer
            Dim tmpNode As NodeStructure
            Dim tmpPort As PortStructure
            Dim portNo As Integer

            ' Based on a single CR format localise each node input/output port grouping
            ' and level
            ' fields are split using ';' 
            '
            ' field 1= level in which node resides 
            ' field 2= list of I0 for the node
            '          each io is separated by ':'
            ' field 3= blocks of eigth IO
            '          Atleast one block needed [only '|']
            ' field 4= each element in the block of IO
            '
            ' field of interest is field 2. Node I/P details are before ':' and get the 
            ' rest of the io of the node in a search range for the level (field 1)
            '
            For i As Integer = 0 To PLCcode.GetUpperBound(0)
                ' Blank lines are skipped but still advance i, which shifts the Level of every
                ' later line.
                If PLCcode(i).TrimStart.Length > 0 Then
                    nodeNo = 0

                    delim = CType(";", Char())
                    parsedLine(0) = PLCcode(i).Trim.Split(delim)
                    ' Only the first ';' field of a line is parsed; any later fields are not read.
                    If parsedLine(0)(0) <> "" Then
                        ' level 1 split is against '|'
                        '                   field1             field2            field3 
                        ' syntax is 'levelnm ; body : input index,io code, input index, io code , input index, io code |outputio|'
                        '
                        delim = CType("|", Char())
                        parsedLine(1) = parsedLine(0)(0).Trim.Split(delim)
                        For io_no = 0 To parsedLine(1).GetUpperBound(0)
                            ' Resetting the flag for each group makes its alternation restart at
                            ' the first part of every node.
                            lcmFound = False
                            ' level 2 split is against ':'
                            '                    field1 
                            ' syntax is 'input0,IO-code1,input1,IO-code-2,..','output0, output1 '
                            ' first element will be inputs  
                            delim = CType(":", Char())
                            parsedLine(2) = parsedLine(1)(io_no).Trim.Split(delim)
                            tmpNode = New NodeStructure
                            tmpNode.Ports = New ArrayList
                            ' level 3 split is against ',' - Port code information
                            '                    field1                                     foed2......
                            ' syntax is 'level; input0 IO-code input-1 io-code , '
                            For j = 0 To parsedLine(2).GetUpperBound(0)
                                ' get input -code
                                lcmFound = (Not lcmFound)
                                ' The flag flipped just above alternates per ':' part (part 0
                                ' True, part 1 False, part 2 True, and so on), and a type code
                                ' sets it back to False for the rest of that part.
                                delim = CType(",", Char())
                                parsedLine(3) = parsedLine(2)(j).Trim.Split(delim)
                                'level 4 is split of [i/p info eg format is input-index, io-code, input-index-i io-code]
                                '                    field1 | field2 | field3 |  field4 |  field5 | field6 etc
                                ' syntax is 'level; i0-code, input0, IO-code1, input1, io-code-2, input-2 , '
                                For port = 0 To parsedLine(3).GetUpperBound(0)
                                    levelStr = parsedLine(3)(port)
                                    ' Get the I/O information
                                    ' from the bit stream get the lcm 

                                    ' find the index in the bit structure map and gather  
                                    If Not IsNumeric(levelStr) And levelStr.Length = 3 Then
                                        ' A three-character non-numeric token is the node's type
                                        ' code. The found flag set with it is never cleared during
                                        ' the call, so once any code has been read, numeric tokens
                                        ' of every later group are kept, even those before that
                                        ' group's own code.
                                        lcmMnemonic = LogicComponentHelpers.PLCCodeToLCMEnum(levelStr)
                                        lcmFound = False
                                        ' Node type
                                        nodeTypeFound = True
                                    ElseIf nodeTypeFound = True Then
                                        ' Empty tokens from doubled or trailing commas are
                                        ' skipped.
                                        If levelStr <> "" Then
                                            'Node-data
                                            Try
                                                ' Circuitry part of the port information
                                                portNo = CType(levelStr, Integer)
                                                'level 5 is Port index information for a node [I/P/O]
                                                '                                  field1  field2 
                                                ' Ends with 'input0,10,input1,10,....', 
                                                ' input0 will be NameIndex of User Assigned NameTable String
                                                '
                                                tmpPort = New PortStructure()
                                                tmpPort.BPI = portNo
                                                tmpPort.BufferIndex = 29
                                                ' The port's direction is whatever the alternating
                                                ' flag holds at this token.
                                                tmpPort.IsInput = lcmFound
                                                tmpNode.Ports.Add(tmpPort)
                                            Catch ex As Exception
                                                ' should never happen but on the off change that a wierd character 
                                                ' is in the PLC code, dump the character and log the error
                                                errorstream.WriteLine(String.Format("Conversion error on {0} to an integer for a BPI.", levelStr))
                                                ' A token that is not an integer is logged and
                                                ' rethrown; it then also passes the outer handler,
                                                ' which writes its own message and rethrows again.
                                                errorstream.WriteLine("Error message was --> " & ex.Message)
                                                ' throw the exception to the user
                                                Throw ex
                                            End Try
                                        End If
                                    End If


                                Next
                                parsedLine(3) = Nothing
                            Next

                            ' A group that yielded no ports adds no node, so a group holding only
                            ' a type code is dropped.
                            If tmpNode.Ports.Count > 0 Then
                                nodeNo += 1
                                ' The type is the last code parsed in the call, so a group without
                                ' its own code takes the type of an earlier group.
                                tmpNode.NodeLCM = lcmMnemonic
                                ' Example: a group on line index 3 gets level 2.
                                tmpNode.Level = i - 1
                                If (LogicComponentMnemonics.DropOutTimer = lcmMnemonic) Or (LogicComponentMnemonics.PickupTimer = lcmMnemonic) Or LogicComponentMnemonics.Counter = lcmMnemonic Then
                                    ' Needs at least four ':' parts in the group; with fewer,
                                    ' indexing throws and decoding ends through the outer handler.
                                    tmpNode.CntTimType = CType(parsedLine(2)(3), Integer)
                                End If
                                ' Nodes are appended in line order, so all nodes of one level sit
                                ' next to each other, which LoadPLCFiles relies on.
                                nodes.Add(tmpNode)
                                parsedLine(2) = Nothing
                            End If
                        Next
                        parsedLine(1) = Nothing
                    End If
                    parsedLine(0) = Nothing
                End If

            Next
        Catch ex As Exception
            Beep()
            ' Writes to the error stream and rethrows the original exception to CreatePathsArray.
            errorstream.WriteLine("Duplicate Point Name sorted list key!" & ex.Message)
            If allIO IsNot Nothing Then
                errorstream.WriteLine(String.Format("BPI # = {0} {1} key not added.", allIO(0).ToString, allIO(2).ToString))
            End If
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Groups the decoded nodes into Levels values stored in _totalNodes under their level number,
    ''' then builds the path strings into paths from those levels.
    ''' </summary>
    Private Sub LoadPLCFiles(ByVal nodes As ArrayList, ByVal paths As ArrayList)
        ' Starting at Integer.MinValue makes the first node always open a new level.
        Dim levelNum As Integer = Integer.MinValue
        Dim lvl As New Levels

        Dim tmpNode As NodeStructure
        Dim tmp As Nodes
        If Not nodes Is Nothing Then

            For i = 0 To nodes.Count - 1

                tmpNode = CType(nodes.Item(i), NodeStructure)
                ' A level change closes the current group; because each level number comes from a
                ' single line, a level never comes back later and SortedList.Add never sees a
                ' repeated key.
                If levelNum <> tmpNode.Level Then
                    ' At the first change NodesColl is still Nothing, so nothing is stored yet.
                    If Not lvl.NodesColl Is Nothing Then
                        _totalNodes.Add(levelNum, lvl)
                        lvl = New Levels
                    End If

                    levelNum = tmpNode.Level
                    lvl = New Levels
                    lvl.NodesColl = New ArrayList
                    lvl.levelNumber = tmpNode.Level
                End If

                tmp = New Nodes
                tmp.ports = New ArrayList
                tmp.nodeType = tmpNode.NodeLCM
                ' The Nodes value shares the ports list of the parsed node rather than copying its
                ' items.
                tmp.ports = tmpNode.Ports
                lvl.NodesColl.Add(tmp)
                tmp = New Nodes
            Next
            ' Stores the last open level; with an empty node list nothing was opened and nothing
            ' is stored.
            If Not lvl.NodesColl Is Nothing Then
                _totalNodes.Add(levelNum, lvl)
            End If

            ' path creation
            CreatePathsList(paths)

        End If
        ' Clearing the ByVal parameter only drops the local reference; the caller's list keeps its
        ' contents.
        nodes = Nothing
    End Sub

    ''' <summary>
    ''' Seeds path tracing from the first node of level 0 and lets ComputePaths collect every
    ''' finished path into path.
    ''' </summary>
    Private Function CreatePathsList(ByVal path As ArrayList) As Boolean
        Dim operationstr As Boolean = True
        Dim links As String = ""
        ' The list is emptied first, so a later call replaces the paths of an earlier one.
        path.Clear()
        If _totalNodes.Count > 0 Then
            ' SortedList.Item takes a key, so this reads the level numbered 0 (from line index 1),
            ' not the first stored entry; a missing key yields Nothing and an empty Levels value.
            Dim l As Levels = CType(_totalNodes.Item(0), Levels)
            Dim tmp As Nodes = CType(l.NodesColl.Item(0), Nodes)
            Dim inputPorts As PortStructure
            Dim outputports As PortStructure
            ' The seed node's ports are taken as two halves, port j paired with port j plus half;
            ' with 6 ports the pairs are (0,3), (1,4) and (2,5).
            For j = 0 To CInt(tmp.ports.Count / 2) - 1
                inputPorts = CType(tmp.ports(j), PortStructure)
                outputports = CType(tmp.ports(j + CInt(tmp.ports.Count / 2)), PortStructure)
                ' Each path string starts with the input BPI as text, and the walk continues from
                ' the paired output BPI at level counter 0; the returned string is not used.
                links = ComputePaths(inputPorts.BPI.ToString, inputPorts.BPI, outputports.BPI, 0, path)
            Next
        End If
        ' The result is always True.
        Return operationstr
    End Function


    ''' <summary>
    ''' Recursively extends one path through the levels: it finds every node in the next level with
    ''' an input port equal to fromPort and recurses from that node's chosen output. Example with
    ''' two levels: a call with "12", output 40 and level 0 looks at level 1, finds an AndGate whose
    ''' input BPI is 40 and last port 55, and recurses with "12-&gt;AndGate" and 55; that call
    ''' reaches the level count and records "12-&gt;AndGate".
    ''' </summary>
    Private Function ComputePaths(ByVal link As String, ByVal fromBPI As Integer, ByVal fromPort As Integer, ByVal levelNo As Integer, ByVal pathList As ArrayList) As String
        ' Incrementing first means a call made with level 0 inspects the level keyed 1.
        levelNo += 1
        Dim tmpLink As String = link
        ' The walk ends when the counter equals the number of stored levels, and the accumulated
        ' string is recorded as a finished path.
        If _totalNodes.Count = levelNo Then
            pathList.Add(link)
            Return link
        End If
        Dim getPort As Integer = -1
        ' Looked up by key, so level numbers are expected to run without gaps up to the count.
        Dim nextStage As Levels = CType(_totalNodes.Item(levelNo), Levels)

        For i = 0 To nextStage.NodesColl.Count - 1     'nodes in the next level
            getPort = -1

            Dim tmp As Nodes = CType(nextStage.NodesColl.Item(i), Nodes)

            For j = 0 To tmp.ports.Count - 1          'ports in the current nodes
                Dim tmpPort As PortStructure = CType(tmp.ports.Item(j), PortStructure)
                ' A port continues the path when it is flagged as input and its BPI equals the
                ' output BPI of the previous stage; several matching nodes give several branches.
                If tmpPort.IsInput = True And tmpPort.BPI = fromPort Then

                    ' The link is created in the below construct

                    ' check for a buffer or oround gate specification, bufffer gates have an output named input 

                    If tmp.nodeType = LogicComponentMnemonics.Buffer Then
                        ' A buffer continues from the output paired with the matched input, half
                        ' the port count further on.
                        getPort = CType(tmp.ports(j + CInt(tmp.ports.Count / 2)), PortStructure).BPI
                    ElseIf tmp.nodeType = LogicComponentMnemonics.Counter Or tmp.nodeType = LogicComponentMnemonics.DropOutTimer _
                    Or tmp.nodeType = LogicComponentMnemonics.PickupTimer Then
                        ' Counters and timers continue from their second-to-last port.
                        getPort = CType(tmp.ports(tmp.ports.Count - 2), PortStructure).BPI
                    Else
                        ' Any other type continues from its last port.
                        getPort = CType(tmp.ports(tmp.ports.Count - 1), PortStructure).BPI
                    End If

                    If (tmp.nodeType <> LogicComponentMnemonics.Buffer) And (tmp.nodeType <> LogicComponentMnemonics.AndGate) And (tmp.nodeType <> LogicComponentMnemonics.OrGate) _
                    And (tmp.nodeType <> LogicComponentMnemonics.XOrGate) And (tmp.nodeType <> LogicComponentMnemonics.XNOrGate) _
                    And (tmp.nodeType <> LogicComponentMnemonics.NAndGate) And (tmp.nodeType <> LogicComponentMnemonics.NOrGate) And (tmp.nodeType <> LogicComponentMnemonics.NotGate) Then
                        ' Types that are neither gates nor buffers add their type and the label of
                        ' the matched input, for example "->Counter,Count Down" for input 1 of a
                        ' counter.
                        ComputePaths(link & "->" + tmp.nodeType.ToString + "," + GetInputportName(tmp.nodeType, j), tmpPort.BPI, getPort, levelNo, pathList)
                    ElseIf tmp.nodeType = LogicComponentMnemonics.Buffer And levelNo = _totalNodes.Count - 1 Then
                        ' A buffer on the final level adds its output number to the path.
                        ComputePaths(tmpLink & "->" + getPort.ToString, tmpPort.BPI, getPort, levelNo, pathList)
                    ElseIf (tmp.nodeType = LogicComponentMnemonics.AndGate) Or (tmp.nodeType = LogicComponentMnemonics.OrGate) Or (tmp.nodeType = LogicComponentMnemonics.XOrGate) _
                    Or (tmp.nodeType = LogicComponentMnemonics.XNOrGate) Or (tmp.nodeType = LogicComponentMnemonics.NAndGate) Or (tmp.nodeType = LogicComponentMnemonics.NOrGate) Or (tmp.nodeType = LogicComponentMnemonics.NotGate) Then
                        ' Gates add only their type name, so the input they were reached through
                        ' is not recorded.
                        ComputePaths(tmpLink & "->" + tmp.nodeType.ToString, tmpPort.BPI, getPort, levelNo, pathList)
                    Else

                        ' A buffer before the final level adds nothing to the path.
                        ComputePaths(link, tmpPort.BPI, getPort, levelNo, pathList)
                    End If
                ElseIf tmpPort.IsInput = False Then
                    ' Scanning a node's ports stops at the first port not flagged as input.
                    Exit For
                End If
            Next
        Next
        ' Callers ignore this value; finished paths are only the ones added to pathList.
        Return link
    End Function

    ''' <summary>
    ''' Builds the path list for one PLC text: splits it into lines, decodes them into nodes and
    ''' loads them into levels and then paths in filePaths.
    ''' </summary>
    Private Sub CreatePathsArray(ByVal plcString As String, ByVal nodes As ArrayList, ByVal filePaths As ArrayList)
        'for db file
        Dim lines As String()
        Try
            ' Line breaks are first unified to CRLF and then split on CR, so every line after the
            ' first keeps a leading LF, which the trims in DecodeLines remove.
            lines = plcString.Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf).Split(ControlChars.Cr)
        Catch ex As Exception
            _totalNodes.Clear()
            ' If splitting throws, for example on a Nothing string, the level state is cleared and
            ' a fixed message replaces the original one.
            Throw New Exception(MLString.ml_string(129, "Error Loading the First PLC File : "))
        End Try

        Try
            ' DecodeLines fills nodes, and LoadPLCFiles then groups that same list and builds the
            ' paths.
            DecodeLines(lines, nodes)
            LoadPLCFiles(nodes, filePaths)


        Catch ex As Exception
            _totalNodes.Clear()
            ' Decode errors are shown in a message box and then rethrown, so Compare2Files stops.
            MsgBox(MLString.ml_string(130, "Error in Decoding Paths and Loading PLC : ") & ex.Message)
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Maps a node type and the index of its matched input to the label used in PLC paths; for
    ''' example a counter with index 1 gives "Count Down".
    ''' </summary>
    Private Function GetInputportName(ByVal lcm As LogicComponentMnemonics, ByVal portNo As Integer) As String
        Select Case lcm
            Case LogicComponentMnemonics.Counter
                If portNo = 0 Then
                    Return "Count Up"

                ElseIf portNo = 1 Then
                    Return "Count Down"
                ElseIf portNo = 2 Then
                    Return "Reset"
                End If
            Case LogicComponentMnemonics.ResetPriorityLatch
                If portNo = 0 Then
                    Return "Set"

                ElseIf portNo = 1 Then
                    Return "Reset"
                End If
            Case LogicComponentMnemonics.FallingEdge, LogicComponentMnemonics.RisingEdge
                Return "Initiate"
            Case LogicComponentMnemonics.PickupTimer, LogicComponentMnemonics.DropOutTimer
                Return "Initiate"
            Case LogicComponentMnemonics.SetPriorityLatch
                If portNo = 0 Then
                    Return "Set"

                ElseIf portNo = 1 Then
                    Return "Reset"
                End If
            Case Else
                ' Unlisted types beep and fall through; counters and latches with an index outside
                ' their cases also reach "NotDefined", without a beep.
                Beep()
        End Select
        Return "NotDefined"
    End Function

#End Region

#Region "Compare Methods"

    ''' <summary>
    ''' PLC1Paths and PLC2Paths are parallel: entry k of one is paired with entry k of the other,
    ''' and isEqual is True only when every string matched exactly.
    ''' </summary>
    Public Structure PathComparison
        Dim PLC1Paths As ArrayList
        Dim PLC2Paths As ArrayList
        Dim isEqual As Boolean
    End Structure

    ''' <summary>
    ''' Pairs equal strings first, then pairs the rest by similarity. Example: left {A, B, C} and
    ''' right {C, A, D} give pairs A/A and C/C, leave B and D for MatchClosestPath and set isEqual
    ''' to False.
    ''' </summary>
    Private Function CreateComparisonList(ByVal left As ArrayList, ByVal right As ArrayList) As PathComparison
        _firstNoMatch.Clear()
        _secondNoMatch.Clear()
        Dim returnVal As New PathComparison
        returnVal.PLC1Paths = New ArrayList
        returnVal.PLC2Paths = New ArrayList
        returnVal.isEqual = True
        Dim i, j As Integer

        For i = 0 To left.Count - 1
            ' ArrayList.Contains compares strings by value; removing the match right away means
            ' duplicate strings are paired one for one.
            If right.Contains(left.Item(i)) Then
                returnVal.PLC1Paths.Add(left.Item(i))
                returnVal.PLC2Paths.Add(left.Item(i))
                ' Matched entries are removed from the list passed as right, so the caller's list
                ' is consumed.
                right.Remove(left.Item(i))

            Else
                _firstNoMatch.Add(left.Item(i))
                returnVal.isEqual = False
            End If
        Next

        ' Anything still in right had no exact partner on the left.
        If right.Count > 0 Then
            returnVal.isEqual = False
            For j = 0 To right.Count - 1
                _secondNoMatch.Add(right.Item(j))
            Next
        End If

        ' Closest-match pairs and "Not Matching" fillers are appended after all exact pairs.
        If _firstNoMatch.Count > 0 Or _secondNoMatch.Count > 0 Then
            Dim insertList As PathComparison = MatchClosestPath(_firstNoMatch, _secondNoMatch)
            returnVal.PLC1Paths.InsertRange(returnVal.PLC1Paths.Count, insertList.PLC1Paths)
            returnVal.PLC2Paths.InsertRange(returnVal.PLC2Paths.Count, insertList.PLC2Paths)
        End If

        Return returnVal
    End Function

    ''' <summary>
    ''' For each unmatched right path, scores every left path starting from 99999 and subtracting
    ''' similarity, so a lower key is a better match. It then pairs each right path with its best
    ''' unused left path below the threshold, and pads what is left with "Not Matching".
    ''' </summary>
    Private Function MatchClosestPath(ByVal leftPath As ArrayList, ByVal rightPath As ArrayList) As PathComparison
        Dim templeft As New ArrayList
        Dim StartIndex As Integer
        Dim tmp As New SortedList
        Dim finalLeftArray As ArrayList
        Dim firstPath As New ArrayList
        Dim maxVal As Integer
        Dim value As SortedList
        Dim resultStruct As New PathComparison
        Dim i, j, k, l As Integer
        Dim finalPaths As String
        Dim buf2 As SortedList

        resultStruct.PLC1Paths = New ArrayList
        resultStruct.PLC2Paths = New ArrayList

        For i = 0 To rightPath.Count - 1

            firstPath = BreakToArrayList(rightPath.Item(i).ToString)

            finalPaths = ""
            StartIndex = -1

            For j = 0 To leftPath.Count - 1
                ' Each score starts at 99999 and only goes down from there.
                maxVal = 99999
                templeft = BreakToArrayList(leftPath.Item(j).ToString)

                ' if find a match on non input head then make it a composite path
                If CType(firstPath.Item(0), String) = CType(templeft.Item(0), String) Then
                    ' An equal first token, such as the same layer name or start input, lowers the
                    ' score by 10.
                    maxVal = maxVal - 10
                End If

                ' Compare2Lists adds a further reduction for shared tokens, with earlier tokens
                ' weighing more.
                maxVal = maxVal - Compare2Lists(templeft, firstPath)

                'place theleftpath value at key maxval into the tmp sorted list
                ' if the key already exists decrement the max val untill you find a non matching key
                If j = 0 Then
                    ' The first left path creates or reuses the score list for this right path; it
                    ' is reused when the same right path string occurs twice, and the score is
                    ' then lowered until it is free so both entries are kept.
                    If tmp.Contains(rightPath.Item(i).ToString) Then
                        buf2 = CType(tmp.Item(rightPath.Item(i).ToString), SortedList)
                        Do While buf2.ContainsKey(maxVal)
                            maxVal = maxVal - 1
                        Loop

                        CType(tmp.Item(rightPath.Item(i).ToString), SortedList).Add(maxVal, leftPath.Item(j).ToString)

                    Else
                        value = New SortedList
                        value.Add(maxVal, leftPath.Item(j).ToString)
                        tmp.Add(rightPath.Item(i).ToString, value)
                    End If
                    value = Nothing
                    Continue For
                End If
                ' For later left paths, a score already present is not overwritten, so on a tie
                ' the earlier left path is kept and the later one is not recorded for this right
                ' path.
                value = CType(tmp.Item(rightPath.Item(i)), SortedList)
                If Not value.ContainsKey(maxVal) Then
                    CType(tmp.Item(rightPath.Item(i)), SortedList).Add(maxVal, leftPath.Item(j))
                End If
                value = Nothing
            Next
        Next

        finalLeftArray = New ArrayList
        ' tmp is sorted by right path string, so right paths are paired in that order; each inner
        ' list is sorted by score, so the best candidate comes first.
        For i = 0 To tmp.Count - 1
            value = CType(tmp.GetByIndex(i), SortedList)
            For j = 0 To value.Count - 1
                ' A score below 99989 needs a total reduction above 10. Example: right "a->b->c"
                ' and left "a->b->d" share the head (minus 10) and score 5 from Compare2Lists,
                ' giving 99984, which qualifies; finalLeftArray keeps a left path from being used
                ' twice.
                If Not finalLeftArray.Contains(value.GetByIndex(j).ToString) And CType(value.GetKey(j), Integer) < 99989 Then
                    finalLeftArray.Add(value.GetByIndex(j).ToString)
                    resultStruct.PLC1Paths.Add(value.GetByIndex(j).ToString)
                    resultStruct.PLC2Paths.Add(tmp.GetKey(i))
                    ' Paired strings are removed from both input lists, so only the unpaired ones
                    ' remain for the fillers below.
                    rightPath.Remove(tmp.GetKey(i).ToString)
                    leftPath.Remove(value.GetByIndex(j).ToString)
                    Exit For
                End If
            Next
        Next
        ' Each unpaired left path is listed against a "Not Matching" filler, and each unpaired
        ' right path likewise.
        For l = 0 To leftPath.Count - 1
            resultStruct.PLC1Paths.Add(leftPath(l))
            resultStruct.PLC2Paths.Add("Not Matching")
        Next
        For k = 0 To rightPath.Count - 1
            resultStruct.PLC2Paths.Add(rightPath(k))
            resultStruct.PLC1Paths.Add("Not Matching")
        Next

        firstPath = Nothing
        templeft = Nothing
        Return resultStruct
    End Function

    ''' <summary>
    ''' Weights shared tokens by their position in list1: a token at index k found anywhere in list2
    ''' adds list2.Count minus k. Example: [a, b, d] against [a, b, c] gives 3 + 2 = 5. A token at
    ''' an index at or beyond list2.Count adds zero or a negative amount.
    ''' </summary>
    Private Function Compare2Lists(ByVal list1 As ArrayList, ByVal list2 As ArrayList) As Integer
        Dim matchCount As Integer = 0
        Dim k As Integer
        For k = 0 To list1.Count - 1
            If list2.Contains(list1.Item(k)) Then
                matchCount += (list2.Count - k)
            End If
        Next
        Return matchCount
    End Function

    ''' <summary>
    ''' Cuts a path into tokens on "-&gt;" and ':', keeping spaces and commas: "L1 : A-&gt;B" gives
    ''' ["L1 ", " A", "B"], and "12-&gt;Counter,Count Up" gives ["12", "Counter,Count Up"].
    ''' </summary>
    Private Function BreakToArrayList(ByVal path As String) As ArrayList
        Dim returnList As New ArrayList
        Dim node() As String
        Dim i As Integer
        Dim delim() As Char = New Char(1) {}
        delim(0) = "$"c
        delim(1) = ":"c
        path = path.Replace("->", "$")
        node = path.Split(delim)
        For i = 0 To node.Length - 1
            returnList.Add(node(i))
        Next
        Return returnList
    End Function
#End Region

#Region "Compare XML files"
    'Parases the XML file and loads 
    Private Function LoadXMLDetails(ByVal xmlFileName As String, ByRef list As ArrayList) As Boolean
        ' Reads every Layer element under the document root in order and fills list with the link
        ' strings ProcessLayer builds; the result is False only if a layer reports failure.
        list.Clear()
        Dim filestrm As System.IO.FileStream = Nothing
        ' Both lists are shared by all layers but cleared only when a layer of their own kind is
        ' read, so a links layer is resolved against the nodes of the most recent node layer.
        Dim allnodes As New SortedList
        Dim links As New SortedList
        Try
            Dim xmlDoc As New Xml.XmlDocument
            ' With no resolver set, external resources referenced by the document are not fetched.
            xmlDoc.XmlResolver = Nothing
            filestrm = New IO.FileStream(xmlFileName, IO.FileMode.Open)
            xmlDoc.Load(filestrm)
            Dim root As Xml.XmlNode = xmlDoc.DocumentElement
            ' Only direct children of the root are visited, and only those named Layer are
            ' processed.
            For Each node As Xml.XmlNode In root
                If node.NodeType = Xml.XmlNodeType.Element Then
                    'Get Each layer
                    If node.Name = "Layer" Then
                        If Not ProcessLayer(node, allnodes, links, list) Then
                            Return False
                        End If
                    End If
                End If
            Next

        Catch ex As Exception
            ' On any failure the stream is closed before the exception is rethrown to
            ' Compare2Files.
            If filestrm IsNot Nothing Then
                filestrm.Close()
            End If
            Throw ex
        End Try
        filestrm.Close()
        Return True
    End Function

    'process single layer and get all the links 
    Private Function ProcessLayer(ByVal node As Xml.XmlNode, ByVal nodes As SortedList, ByVal links As SortedList, ByVal finalLinks As ArrayList) As Boolean
        ' Loads one layer's nodes or links into the shared lists and, whenever links are known,
        ' walks from every Input-kind node that is a link source, adding finished chains to
        ' finalLinks; the result is always True.
        Dim layerName As String = ""
        Dim layerNodeId As String, layerNumber As Integer
        Dim linksLayer As Boolean
        Dim mockList As ArrayList = New ArrayList

        ' Missing attributes fall back to -1, "*ERROR*" and False.
        layerNumber = XMLLogicFileRoutines.GetAttribute_Integer(node, "LayerNumber", -1)
        layerName = XMLLogicFileRoutines.GetAttribute_String(node, "LayerName", "*ERROR*")
        linksLayer = XMLLogicFileRoutines.GetAttribute_Boolean(node, "LinksLayer", False)

        layerNodeId = BaslerMarkers.LayerMarker.GenerateLayerIdentifier(layerNumber)
        ' Layers whose name contains any of the three output-layer titles are skipped entirely.
        If layerName.Contains(MLString.ml_string(294, "Physical Output")) = False And layerName.Contains(MLString.ml_string(295, "Remote Output")) = False _
        And layerName.Contains(MLString.ml_string(579, "LCR Outputs")) = False Then
            ' A layer flagged LinksLayer holds Link elements; any other layer holds Node elements.
            If linksLayer = False Then
                LoadNodeLayer(node, layerName, nodes)
            Else
                LoadLinksLayer(node, layerName, links)
            End If
            'get all the links for the layer

            If links.Count > 0 Then
                For linkNo = 0 To links.Count - 1
                    ' Only link sources that are known node PartIDs of Input kind start a walk;
                    ' outputs and pass-through nodes are reached only through walks.
                    If nodes.ContainsKey(links.GetKey(linkNo)) Then
                        Dim tmp As NodeDetails = CType(nodes.Item(links.GetKey(linkNo)), NodeDetails)
                        If tmp.inOrOutNode = InOut.Input Then
                            If tmp.lcmEnum = LogicComponentMnemonics.OffPageInput Then
                                ' Off-page inputs are wrapped so their chains can be told apart
                                ' from chains of other inputs with the same name.
                                CreateLinks(finalLinks, "OffPageInput(" & tmp.nodeName & ")", tmp.outputPartId, mockList, tmp.layerName, nodes, links)
                            Else
                                CreateLinks(finalLinks, tmp.nodeName, tmp.outputPartId, mockList, tmp.layerName, nodes, links)
                            End If
                            ' The visited list is emptied between starts, so each start walks its
                            ' chains independently.
                            mockList.Clear()
                        End If
                    End If
                Next
            End If

        End If
        Return True
    End Function

    'Create list of links 
    Private Sub LoadLinksLayer(ByVal layerNode As Xml.XmlNode, ByVal layername As String, ByRef links As SortedList)
        ' Gathers all Link elements of the layer into entries keyed by the From PartID, each
        ' holding every To PartID for that source.
        links.Clear()
        For Each child As Xml.XmlNode In layerNode
            If child.Name = "Link" Then
                If links.ContainsKey(XMLLogicFileRoutines.GetAttribute_Integer(child, "From", -1)) Then
                    ' LinkDetails is a value type, but its toPartId is a reference to an
                    ' ArrayList, so adding through the returned copy updates the stored entry.
                    CType(links.Item(XMLLogicFileRoutines.GetAttribute_Integer(child, "From", -1)), LinkDetails).toPartId.Add(XMLLogicFileRoutines.GetAttribute_Integer(child, "To", -1))
                Else
                    Dim tmpLinkDetails As New LinkDetails
                    tmpLinkDetails.toPartId = New ArrayList
                    tmpLinkDetails.fromPartId = XMLLogicFileRoutines.GetAttribute_Integer(child, "From", -1)
                    tmpLinkDetails.toPartId.Add(XMLLogicFileRoutines.GetAttribute_Integer(child, "To", -1))
                    links.Add(tmpLinkDetails.fromPartId, tmpLinkDetails)
                    tmpLinkDetails = New LinkDetails
                End If
            End If
        Next
    End Sub

    'Processes the storage layer 
    Private Sub LoadNodeLayer(ByVal layerRoot As Xml.XmlNode, ByVal layername As String, ByRef nodes As SortedList)
        ' Replaces the node map with one entry per relevant port PartID of this layer. Gates,
        ' counters, timers and latches are keyed by their input ports, while sources, outputs and
        ' function blocks are keyed by the port a link uses. SortedList.Add throws on a repeated
        ' PartID, which ends loading of the file.
        nodes.Clear()
        For Each child As Xml.XmlNode In layerRoot
            If child.Name = "Node" Then
                ' Nodes without a Type attribute are ignored; a non-integer Type value makes
                ' XmlConvert throw.
                Dim typeAttribute As Xml.XmlAttribute = child.Attributes.Item("Type")

                If Not typeAttribute Is Nothing Then
                    'This is a storage node
                    Dim node_type As LogicComponentMnemonics = CType(System.Xml.XmlConvert.ToInt32(typeAttribute.Value), LogicComponentMnemonics)
                    Select Case node_type
                        'compare for links
                        Case LogicComponentMnemonics.AndGate, LogicComponentMnemonics.OrGate, LogicComponentMnemonics.XOrGate _
                        , LogicComponentMnemonics.NotGate, LogicComponentMnemonics.FallingEdge, LogicComponentMnemonics.RisingEdge _
                        , LogicComponentMnemonics.NAndGate, LogicComponentMnemonics.NOrGate, LogicComponentMnemonics.XNOrGate

                            Dim tmp As NodeDetails
                            Dim tmpchild As Xml.XmlNode
                            tmp = New NodeDetails
                            tmp.inOrOutNode = InOut.None
                            tmp.lcmEnum = node_type
                            ' Each input port of a gate gets its own entry, and all of them share
                            ' the gate's output PartID so a walk continues from there.
                            tmp.nodePartId = XMLLogicFileRoutines.GetAttribute_Integer(child, "PartID", -1)
                            tmp.nodeName = node_type.ToString()
                            tmp.layerName = layername
                            For Each tmpchild In child
                                If Not TypeOf tmpchild Is Xml.XmlElement Then
                                    Continue For
                                End If
                                If tmpchild.Name.ToUpper = "Port".ToUpper And XMLLogicFileRoutines.GetAttribute_String(tmpchild, "Type", "") = "Output" Then
                                    tmp.outputPartId = XMLLogicFileRoutines.GetAttribute_Integer(tmpchild, "PartID", -1)
                                End If
                            Next
                            For Each tmpchild In child
                                If Not TypeOf tmpchild Is Xml.XmlElement Then
                                    Continue For
                                End If
                                If tmpchild.Name.ToUpper = "Port".ToUpper And XMLLogicFileRoutines.GetAttribute_String(tmpchild, "Type", "") = "Input" Then
                                    ' Add stores a copy of the structure, so every input port of
                                    ' the gate gets an identical entry.
                                    nodes.Add(XMLLogicFileRoutines.GetAttribute_Integer(tmpchild, "PartID", -1), tmp)
                                End If
                            Next
                            tmp = New NodeDetails
                        Case LogicComponentMnemonics.Counter

                            Dim tmp As NodeDetails
                            tmp = New NodeDetails
                            tmp.inOrOutNode = InOut.None
                            tmp.lcmEnum = node_type
                            tmp.nodePartId = XMLLogicFileRoutines.GetAttribute_Integer(child, "PartID", -1)
                            ' A counter gets three entries, one per input attribute, each
                            ' continuing from the O-Alarm-PartID output.
                            tmp.nodeName = node_type.ToString() & "(Count Up)"
                            tmp.layerName = layername
                            tmp.portName = "Count Up"
                            tmp.outputPartId = XMLLogicFileRoutines.GetAttribute_Integer(child, "O-Alarm-PartID", -1)
                            nodes.Add(XMLLogicFileRoutines.GetAttribute_Integer(child, "I-CountUp-PartID", -1), tmp)

                            ' Changing the name after the Add does not alter the entry already
                            ' stored, because the structure was copied.
                            tmp.portName = "Count Down"
                            tmp.nodeName = node_type.ToString() & "(Count Down)"
                            nodes.Add(XMLLogicFileRoutines.GetAttribute_Integer(child, "I-CountDown-PartID", -1), tmp)

                            tmp.portName = "Reset"
                            tmp.nodeName = node_type.ToString() & "(Reset)"
                            nodes.Add(XMLLogicFileRoutines.GetAttribute_Integer(child, "I-Reset-PartID", -1), tmp)

                            tmp = New NodeDetails
                        Case LogicComponentMnemonics.FixedZero, LogicComponentMnemonics.FixedOne, LogicComponentMnemonics.PowerUpInitialize, LogicComponentMnemonics.SetGroupChange _
                        , LogicComponentMnemonics.PhysicalInput, LogicComponentMnemonics.RemoteInput, LogicComponentMnemonics.VirtualInput, LogicComponentMnemonics.StatusInput _
                        , LogicComponentMnemonics.CtrlRelayInput, LogicComponentMnemonics.SenderFail, LogicComponentMnemonics.PreAlarm, LogicComponentMnemonics.Alarm _
                        , LogicComponentMnemonics.Target

                            Dim tmp As NodeDetails
                            tmp = New NodeDetails
                            ' Sources are Input kind: they start walks and are keyed by the PartID
                            ' of their first child node, which is also where the walk continues
                            ' from.
                            tmp.inOrOutNode = InOut.Input
                            tmp.lcmEnum = node_type
                            tmp.nodePartId = XMLLogicFileRoutines.GetAttribute_Integer(child, "PartID", -1)
                            tmp.nodeName = XMLLogicFileRoutines.GetAttribute_String(child, "PointName", "")
                            tmp.layerName = layername
                            tmp.outputPartId = XMLLogicFileRoutines.GetAttribute_Integer(child.ChildNodes.Item(0), "PartID", -1)
                            nodes.Add(tmp.outputPartId, tmp)
                            tmp = New NodeDetails
                        Case LogicComponentMnemonics._61850Output, LogicComponentMnemonics.PhysicalOutput, LogicComponentMnemonics.RemoteOutput, LogicComponentMnemonics.OffPageOutput, LogicComponentMnemonics.CtrlRelayOutput
                            Dim tmp As NodeDetails
                            tmp = New NodeDetails
                            ' Outputs are Output kind and keyed by their first child's PartID, so
                            ' reaching them ends and records a chain.
                            tmp.inOrOutNode = InOut.Output
                            tmp.lcmEnum = node_type
                            tmp.nodePartId = XMLLogicFileRoutines.GetAttribute_Integer(child, "PartID", -1)
                            tmp.nodeName = XMLLogicFileRoutines.GetAttribute_String(child, "PointName", "")
                            tmp.layerName = layername
                            tmp.outputPartId = XMLLogicFileRoutines.GetAttribute_Integer(child.ChildNodes.Item(0), "PartID", -1)
                            nodes.Add(XMLLogicFileRoutines.GetAttribute_Integer(child.ChildNodes.Item(0), "PartID", -1), tmp)
                            tmp = New NodeDetails
                        Case LogicComponentMnemonics.OffPageInput
                            Dim tmp As NodeDetails
                            tmp = New NodeDetails
                            tmp.inOrOutNode = InOut.Input
                            tmp.lcmEnum = node_type
                            tmp.nodePartId = XMLLogicFileRoutines.GetAttribute_Integer(child, "PartID", -1)
                            tmp.nodeName = XMLLogicFileRoutines.GetAttribute_String(child, "PointName", "")
                            tmp.layerName = layername
                            tmp.outputPartId = XMLLogicFileRoutines.GetAttribute_Integer(child.ChildNodes.Item(0), "PartID", -1)
                            nodes.Add(XMLLogicFileRoutines.GetAttribute_Integer(child.ChildNodes.Item(0), "PartID", -1), tmp)
                            tmp = New NodeDetails
                        Case LogicComponentMnemonics.PickupTimer, LogicComponentMnemonics.DropOutTimer
                            Dim tmp As NodeDetails
                            tmp = New NodeDetails
                            tmp.inOrOutNode = InOut.None
                            tmp.lcmEnum = node_type
                            tmp.nodePartId = XMLLogicFileRoutines.GetAttribute_Integer(child, "PartID", -1)
                            tmp.nodeName = node_type.ToString() & "(Initiate)"
                            tmp.layerName = layername
                            tmp.portName = "Initiate"
                            ' Timers have a single entry for their Initiate input, continuing from
                            ' O-Output-PartID.
                            tmp.outputPartId = XMLLogicFileRoutines.GetAttribute_Integer(child, "O-Output-PartID", -1)
                            nodes.Add(XMLLogicFileRoutines.GetAttribute_Integer(child, "I-Initiate-PartID", -1), tmp)
                            tmp = New NodeDetails
                        Case LogicComponentMnemonics.SetPriorityLatch, LogicComponentMnemonics.ResetPriorityLatch
                            Dim tmp As NodeDetails
                            tmp = New NodeDetails
                            tmp.inOrOutNode = InOut.None
                            tmp.lcmEnum = node_type
                            tmp.nodePartId = XMLLogicFileRoutines.GetAttribute_Integer(child, "PartID", -1)
                            tmp.nodeName = node_type.ToString() & "(Set)"
                            tmp.layerName = layername
                            tmp.portName = "Set"
                            tmp.outputPartId = XMLLogicFileRoutines.GetAttribute_Integer(child, "O-Output-PartID", -1)
                            ' Latches get a Set and a Reset entry that both continue from
                            ' O-Output-PartID.
                            nodes.Add(XMLLogicFileRoutines.GetAttribute_Integer(child, "I-Set-PartID", -1), tmp)

                            tmp.portName = "Reset"
                            tmp.nodeName = node_type.ToString() & "(Reset)"
                            nodes.Add(XMLLogicFileRoutines.GetAttribute_Integer(child, "I-Reset-PartID", -1), tmp)
                            tmp = New NodeDetails
                        Case LogicComponentMnemonics.FunctionBlock
                            'Get All the attributes
                            Dim attribute As Xml.XmlAttribute
                            For Each attribute In child.Attributes
                                'get Input attributes
                                Dim tmp As NodeDetails
                                tmp = New NodeDetails
                                tmp.lcmEnum = node_type
                                tmp.nodePartId = XMLLogicFileRoutines.GetAttribute_Integer(child, "PartID", -1)
                                tmp.nodeName = XMLLogicFileRoutines.GetAttribute_String(child, "ElementName", "")
                                tmp.layerName = layername
                                ' A name must be longer than the nine characters of "I-" plus
                                ' "-PartID" to hold a port name; "I-Trip-PartID" has 13 characters
                                ' and yields port "Trip".
                                If attribute.Name.Length > 9 Then
                                    If attribute.Name.Substring(0, 2) = "I-" And attribute.Name.Substring(attribute.Name.Length - 7) = "-PartID" Then
                                        ' A block input ("I-") ends a chain like an output does,
                                        ' while a block output ("O-") starts chains like a source
                                        ' does.
                                        tmp.inOrOutNode = InOut.Output
                                        tmp.portName = attribute.Name.Substring(2, attribute.Name.Length - 9)
                                        tmp.nodeName = tmp.nodeName & "(" & attribute.Name.Substring(2, attribute.Name.Length - 9) & ")"
                                        nodes.Add(System.Xml.XmlConvert.ToInt32(attribute.Value), tmp)
                                    ElseIf attribute.Name.Substring(0, 2) = "O-" And attribute.Name.Substring(attribute.Name.Length - 7) = "-PartID" Then
                                        tmp.inOrOutNode = InOut.Input
                                        tmp.portName = attribute.Name.Substring(2, attribute.Name.Length - 9)
                                        tmp.nodeName = tmp.nodeName & "(" & attribute.Name.Substring(2, attribute.Name.Length - 9) & ")"
                                        tmp.outputPartId = System.Xml.XmlConvert.ToInt32(attribute.Value)
                                        nodes.Add(System.Xml.XmlConvert.ToInt32(attribute.Value), tmp)
                                    End If
                                End If
                                tmp = New NodeDetails
                            Next

                        Case LogicComponentMnemonics.CommentBlock
                            ' Comment blocks are not part of any link chain.
                            Continue For
                        Case Else
                            ' Any other node type only beeps and adds no entry.
                            Beep()
                    End Select
                End If
            End If
        Next
    End Sub

    'Create free flow links
    Private Sub CreateLinks(ByVal finalLinks As ArrayList, ByVal link As String, ByVal fromPartId As Integer _
    , ByVal visitedNodes As ArrayList, ByVal layerName As String, ByVal nodesList As SortedList, ByVal linksList As SortedList)
        ' Depth-first walk from fromPartId that appends one finished string per branch to
        ' finalLinks. Example: link "A" reaching an AndGate input whose output is 9 marks 9 as
        ' visited and recurses with "A->AndGate"; if 9 links to an Output-kind node OUT1, it
        ' records "L : A->AndGate->OUT1".
        Dim allLinks As LinkDetails = CType(linksList.Item(fromPartId), LinkDetails)
        Dim toPartIds As ArrayList = allLinks.toPartId
        ' A PartID with no link entry reads back as an empty LinkDetails, so the branch ends
        ' without recording anything.
        If toPartIds Is Nothing Then
            Return
        End If
        Dim tmp As NodeDetails

        For i As Integer = 0 To toPartIds.Count - 1
            tmp = CType(nodesList.Item(toPartIds.Item(i)), NodeDetails)
            ' A branch is recorded when it reaches an Output-kind node or a node whose output was
            ' already visited, which also stops walks around feedback loops.
            If tmp.inOrOutNode = InOut.Output Or visitedNodes.Contains(tmp.outputPartId) Then

                If tmp.lcmEnum = LogicComponentMnemonics.OffPageOutput Then
                    finalLinks.Add(layerName & " : " & link & "->OffPageOutput(" & tmp.nodeName & ")")
                Else
                    finalLinks.Add(layerName & " : " & link & "->" & tmp.nodeName)
                End If

            Else
                ' The visited list is shared by all branches from one start, so a node reached
                ' again through another branch ends that branch there instead of being walked
                ' twice.
                visitedNodes.Add(tmp.outputPartId)
                CreateLinks(finalLinks, link & "->" & tmp.nodeName, tmp.outputPartId, visitedNodes, layerName, nodesList, linksList)
            End If

        Next

    End Sub

#End Region

    ''' <summary>
    ''' Compares two programs given as PLC text and as XML file names. When the PLC paths match
    ''' exactly and the optional flag is False, it returns isEqual True with both path lists set to
    ''' Nothing; otherwise it returns the XML link comparison.
    ''' </summary>
    Public Function Compare2Files(ByVal plcString1 As String, ByVal plcString2 As String, _
        ByVal XMLfile1 As String, ByVal XMLfile2 As String, Optional ByVal compareXMLEvenPLCMatches As Boolean = False) As PathComparison

        ' save the XML file names for our uses
        _firstXMLName = XMLfile1
        _secondXMLName = XMLfile2

        Dim temp_firstList As ArrayList = New ArrayList
        Try
            ' Paths of the first text go into _firstFilePaths.
            CreatePathsArray(plcString1, temp_firstList, _firstFilePaths)
        Catch ex As Exception
            ' Any failure is reported with a fixed message; the original exception's message is
            ' not included.
            Throw New Exception(MLString.ml_string(131, "Error Loading from the First PLC File : "))
        End Try
        ' The level state must be emptied before the second text is loaded, because both texts are
        ' built through the same _totalNodes.
        _totalNodes.Clear()
        temp_firstList = Nothing


        Dim temp_secondList As ArrayList = New ArrayList
        Try

            CreatePathsArray(plcString2, temp_secondList, _secondFilePaths)
        Catch ex As Exception
            Throw New Exception(MLString.ml_string(132, "Error Loading from the Second PLC File : "))
        End Try
        _totalNodes.Clear()
        temp_secondList = Nothing

        Dim retVal As PathComparison
        Try
            ' Compares the two PLC path lists; this consumes matched entries from
            ' _secondFilePaths.
            retVal = CreateComparisonList(_firstFilePaths, _secondFilePaths)
        Catch ex As Exception
            Throw New Exception(MLString.ml_string(133, "Error while comparing the PLC files"))
        End Try

        ' The XML files are read only when the PLC paths differ or the caller asks for it.
        If retVal.isEqual = False Or compareXMLEvenPLCMatches = True Then
            Try
                If Not LoadXMLDetails(_firstXMLName, _firstXmlLinks) Then
                    Throw New Exception("Error Loading from the First XML File : " & _firstXMLName)
                End If
            Catch ex As Exception
                Throw New Exception("Error Loading from the First XML File : " & _firstXMLName & " :: " & ex.Message)
            End Try
            Try
                If Not LoadXMLDetails(_secondXMLName, _secondXmlLinks) Then
                    Throw New Exception("Error Loading from the Second XML File : " & _secondXMLName)
                End If
            Catch ex As Exception
                Throw New Exception("Error Loading from the Second XML File : " & _secondXMLName & " :: " & ex.Message)
            End Try

            Try
                ' The XML comparison replaces the PLC result entirely, including isEqual.
                retVal = CreateComparisonList(_firstXmlLinks, _secondXmlLinks)

            Catch ex As Exception
                Throw New Exception("Error while comparing the XML Files : " & ex.Message)
            End Try

        Else
            ' The path lists are dropped, so a full PLC match leaves the caller with only isEqual
            ' True.
            retVal.PLC1Paths = Nothing
            retVal.PLC2Paths = Nothing
        End If

        Return retVal

    End Function

End Class
