Imports System.IO
Imports System.Xml
Imports System.Drawing
Imports Basler.IXSATRO.LogicLibrary2.BaslerMarkers
Imports Basler.ConfigSettings.LogicSettings
Imports Basler.TracerX
Imports Basler.ConfigSettings

Public Class LogicComparer

    Enum InOut
        Input
        Output
        None
    End Enum

    ''' <summary>
    ''' One entry per port in the diagram graph. inOrOutNode sets the entry's role in
    ''' CreateLinks: Input starts a path, Output ends one, and None passes through to
    ''' outputPartId.
    ''' </summary>
    Structure NodeDetails
        Dim nodeName As String
        Dim lcmEnum As BaslerMarkers.LogicComponentMnemonics
        Dim layerName As String
        Dim outputPartId As Int32
        Dim inOrOutNode As LogicComparer.InOut
        Dim nodePartId As Int32
        Dim portName As String
    End Structure

    ''' <summary>
    ''' All To targets of one From part, in file order.
    ''' </summary>
    Structure LinkDetails
        Dim fromPartId As Int32
        Dim toPartId As ArrayList
    End Structure

    ''' <summary>
    ''' PLC1Paths and PLC2Paths are index-aligned, and an unmatched entry faces the text "Not
    ''' Matching". Both are Nothing when the logic matched and no diagram check ran.
    ''' </summary>
    Structure PathComparison
        Dim PLC1Paths As ArrayList
        Dim PLC2Paths As ArrayList
        Dim isEqual As Boolean
    End Structure


#Region "Private variables"

    Private _firstFilePaths As New ArrayList
    Private _secondFilePaths As New ArrayList

    ''' <summary>
    ''' Maps level number to Levels for the file being decoded. It is shared scratch, cleared
    ''' between files.
    ''' </summary>
    Private _totalNodes As New SortedList
    Private _feedbackList As New ArrayList
    ''' <summary>
    ''' Leftovers after exact matching. MatchClosestPath removes each path it pairs.
    ''' </summary>
    Private _firstNoMatch As New ArrayList
    Private _secondNoMatch As New ArrayList
    Private _firstXmlLinks As New ArrayList
    Private _secondXmlLinks As New ArrayList
    Private _firstXMLName As String = ""
    Private _secondXMLName As String = ""

    Private Structure PortStructure
        Dim BPI As Int32
        Dim BufferIndex As Int32
        Dim PartID As Int32
        Dim IsInput As Boolean
    End Structure

    ''' <summary>
    ''' Ports hold inputs first, then outputs, and ComputePaths relies on that order.
    ''' </summary>
    Structure Nodes
        Dim nodeType As BaslerMarkers.LogicComponentMnemonics
        Dim ports As ArrayList
    End Structure

    Structure MatchPairs
        Dim left As String
        Dim matches As Int32
    End Structure

    ''' <summary>
    ''' One line of logic. _totalNodes keys these by levelNumber.
    ''' </summary>
    Structure Levels
        Dim levelNumber As Int32
        Dim NodesColl As ArrayList
    End Structure

    ''' <summary>
    ''' One decoded element. Level is its line index minus one.
    ''' </summary>
    Private Structure NodeStructure
        Dim NodeLCM As LogicComponentMnemonics
        Dim nodeName As String
        Dim Ports As ArrayList
        Dim Level As Int32
        Dim LayerName As String

        'Use for back annotated counters and timers
        Dim CntTimType As Int32
    End Structure

#End Region

#Region "Diagram parsing and Node to network mapping"


    ''' <summary>
    ''' Decode each line of the PLC code and populate the corresponding structures
    ''' </summary>
    ''' <param name="PLCcode"></param>
    ''' <remarks></remarks>

    Private Sub DecodeLines(ByVal PLCcode() As String, ByRef nodes As ArrayList)

        'Declare variables used in this routine
        Dim SingleNode() As String = Nothing
        ' Scratch arrays, one per split depth: DATA(0) holds semicolon parts, DATA(1) pipe
        ' elements, DATA(2) colon columns, and DATA(3) comma tokens. Only the text before the
        ' first semicolon of a line is decoded.
        Dim DATA As String()() = New String(5)() {}


        Dim IsLCMnemonic As Boolean
        Dim IsInput As Boolean
        Dim i As Int32
        Dim j As Int32
        Dim m As Int32
        Dim component As String
        Dim Port As PortStructure
        Dim NodeLCM As BaslerMarkers.LogicComponentMnemonics
        Dim errOut As System.IO.TextWriter = Console.Error

        Try

            'Loop through each line of PLC code
            For lineNumber As Integer = 0 To PLCcode.GetUpperBound(0)

                'Code needs to be valid, otherwise don't process
                If (PLCcode(lineNumber).TrimStart.Length > 0) Then

                    'node counter to this point
                    Dim innerIndex As Int32 = 0

                    'Split the PLC code structure by semicolons
                    DATA(0) = PLCcode(lineNumber).Trim.Split(New [Char]() {";"c})

                    'If we have valid code
                    If DATA(0)(0) <> "" Then

                        'Split the code by pipe character
                        DATA(1) = DATA(0)(0).Trim.Split(New [Char]() {"|"c})

                        'Loop through each element
                        For i = 0 To DATA(1).GetUpperBound(0)

                            IsInput = False
                            'Split each pipe node by colon to separate the Port 1 column from the input list column 
                            DATA(2) = DATA(1)(i).Trim.Split(New [Char]() {":"c})
                            Dim portNodeGroup As NodeStructure = New NodeStructure 'define a new structure

                            'Create a new portnode group
                            portNodeGroup.Ports = New ArrayList
                            For j = 0 To DATA(2).GetUpperBound(0)

                                'Toggle boolean variable IsInput (input side flag)
                                IsInput = Not IsInput

                                'Split the rest of the structure by comma delimiters
                                DATA(3) = DATA(2)(j).Trim.Split(New [Char]() {","c})

                                For m = 0 To DATA(3).GetUpperBound(0)

                                    'Assign each node in this line
                                    component = DATA(3)(m)

                                    'If not a valid Basler Logic mnemonic, then assume to be BPI, otherwise, assume it to be an LCM (yes, lazy coding)
                                    If Not IsNumeric(component) And component.Length = 3 Then

                                        NodeLCM = LogicComponentHelpers.PLCCodeToLCMEnum(component)

                                        ' A mnemonic clears IsInput for the rest of its
                                        ' column. The toggle at the next column then sets it
                                        ' True again.
                                        IsInput = False
                                        ' This flag is never cleared, so numbers are kept as
                                        ' BPIs for every later element and line. Numbers
                                        ' before the first mnemonic in the program are not
                                        ' kept.
                                        IsLCMnemonic = True
                                    Else

                                        'If we've seen an LCM in this block, then assume any integer is a BPI
                                        If IsLCMnemonic Then

                                            'Lets make sure that the node is not a blank and has at least a one-character BPI
                                            If component <> "" Then

                                                Try

                                                    'Set portnode object Parameters
                                                    Dim nodeObjectBPI As Integer = CInt(component)

                                                    'Set Port object BPI
                                                    Port.BPI = nodeObjectBPI
                                                    Port.BufferIndex = 29
                                                    Port.IsInput = IsInput

                                                    'Add it to the list of ports
                                                    portNodeGroup.Ports.Add(Port)
                                                Catch ex As Exception

                                                    'Dump error to the error output and throw error
                                                    errOut.WriteLine(String.Format( _
                                                     "Conversion error on {0} to an integer for a BPI.", component))

                                                    errOut.WriteLine("Error message was --> " & ex.Message)

                                                    'Re-throw
                                                    Throw ex
                                                End Try
                                            End If
                                        End If
                                    End If

                                Next
                                DATA(3) = Nothing
                            Next j


                            'we add the node only if it has ports associated with it. Else, we assume it to be an orphaned element
                            If portNodeGroup.Ports.Count > 0 Then

                                'Increment the number of nodes
                                innerIndex = innerIndex + 1

                                'Add more attributes to the Node object
                                portNodeGroup.NodeLCM = NodeLCM
                                portNodeGroup.Level = lineNumber - 1

                                'Timers and counters have special logic in them and the cnttimtype is something we need to set
                                If NodeLCM = BaslerMarkers.LogicComponentMnemonics.DropOutTimer _
                                 Or NodeLCM = BaslerMarkers.LogicComponentMnemonics.PickupTimer _
                                 Or NodeLCM = BaslerMarkers.LogicComponentMnemonics.Counter Then


                                    ' Timers and counters need at least four colon-separated
                                    ' columns. The fourth column holds CntTimType and must be
                                    ' numeric, or CInt throws.
                                    portNodeGroup.CntTimType = CInt(DATA(2)(3))

                                End If


                                'Add our new node to our portnode group list
                                nodes.Add(portNodeGroup)

                                DATA(2) = Nothing
                            End If
                        Next i
                        DATA(1) = Nothing
                    End If
                    DATA(0) = Nothing
                End If
            Next lineNumber

        Catch ex As Exception
            ' Every decoding failure ends here. It beeps, writes to standard error and is
            ' rethrown for CreatePathsArray to report.
            Beep()

            errOut.WriteLine("Duplicate Point Name sorted list key!" + ex.Message + "")
            If SingleNode IsNot Nothing Then
                errOut.WriteLine(String.Format("BPI # = {0} {1} key not added.", SingleNode(0).ToString, _
                   SingleNode(2).ToString))
            End If
            Throw ex

        End Try

    End Sub



    ''' <summary>
    ''' Create links from nodes
    ''' </summary>
    ''' <param name="nodes"></param>
    ''' <remarks></remarks>

    Private Sub LoadPLCFiles(ByVal nodes As ArrayList, ByVal paths As ArrayList)

        'Get the node counter, but set it to be something that is improper for use in the first iteration of the for loop

        Dim currentLevel As Int32 = Int32.MinValue

        'Code level variable
        Dim CodeLevel As New Levels

        If Not nodes Is Nothing Then

            'Loop through each node in the list
            For NodeCounter As Int32 = 0 To nodes.Count - 1 Step 1

                'Type-cast each object as being a nodestructure, get level of this node
                Dim NodeObj As NodeStructure = CType(nodes(NodeCounter), NodeStructure)

                'the first time when the level is null, we initialize the different structures
                If currentLevel <> NodeObj.Level Then

                    'If we have data in our level, store it off
                    If CodeLevel.NodesColl IsNot Nothing Then

                        'If nodes of a particular level have no ports then do not add that
                        _totalNodes.Add(currentLevel, CodeLevel)

                        'Create new level (or re-initialize level counter)
                        CodeLevel = New Levels

                    End If

                    'Update current level
                    currentLevel = NodeObj.Level

                    'Create new level (or re-initialize level counter)
                    CodeLevel = New Levels
                    CodeLevel.NodesColl = New ArrayList

                    'Set new level number
                    CodeLevel.levelNumber = NodeObj.Level

                End If

                Dim ObjNode As New Nodes

                'create a new NodeStructure and set the Parameters
                ObjNode.ports = New ArrayList
                ObjNode.nodeType = NodeObj.NodeLCM
                ' This shares the NodeStructure's ArrayList instead of copying it.
                ObjNode.ports = NodeObj.Ports

                'Add new node to our levels
                CodeLevel.NodesColl.Add(ObjNode)

                'Create a new node object for our next node in the for loop
                ObjNode = New Nodes

            Next

            'this block is exectued outside the for loop to add the last Node&Level structure 
            If CodeLevel.NodesColl IsNot Nothing Then

                'If nodes of a particular level have no ports then do not add that
                _totalNodes.Add(currentLevel, CodeLevel)
            End If

            'Create arrays of paths
            CreatePathsList(paths)

        End If
        nodes = Nothing

    End Sub

#End Region


#Region "Path Creation and Decoding"

    Private Function CreatePathsList(ByVal path As ArrayList) As Boolean
        Dim success As Boolean = True
        ' The caller's list is refilled from scratch for each file.
        path.Clear()

        If _totalNodes.Count > 0 Then

            ' _totalNodes is indexed by key, not by position. This reads level 0, the second
            ' line, and only its first node.
            Dim Level1 As Levels = CType(_totalNodes(CInt(0)), Levels)

            Dim nodeIn As Nodes = CType(Level1.NodesColl(CInt(0)), Nodes)

            ' The first half of the ports are inputs and the second half outputs, and index i
            ' pairs with i + Count/2. With 6 ports the pairs are 0-3, 1-4 and 2-5. CInt rounds
            ' halves to even, so with 5 ports CInt(2.5) = 2, giving pairs 0-2 and 1-3 and
            ' leaving port 4 unused.
            For portIndex As Integer = 0 To CInt(nodeIn.ports.Count / 2) - 1

                Dim port1 As PortStructure = CType(nodeIn.ports(CInt(portIndex)), PortStructure)

                Dim port2 As PortStructure = CType(nodeIn.ports(portIndex + CInt(nodeIn.ports.Count / 2)), PortStructure)


                ' Each path string starts with the input BPI and follows the paired output BPI
                ' into level 1.
                ComputePaths(port1.BPI.ToString, port1.BPI, port2.BPI, 0, path)

            Next


        End If

        Return success

    End Function

    ''' <summary>
    ''' recursively
    ''' </summary>
    ''' <param name="link"></param>
    ''' <param name="fromBPI"></param>
    ''' <param name="fromPort"></param>
    ''' <param name="levelNo"></param>
    ''' <param name="pathList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ComputePaths(ByVal link As String, ByVal fromBPI As Int32, ByVal fromPort As Int32, ByVal levelNo As Int32, ByVal pathList As ArrayList) As String
        'increment level number to look for the port in the next level
        levelNo = levelNo + 1
        Dim link1 As String = link

        'if reached the last node then add the final link to the pathList
        If _totalNodes.Count = levelNo Then
            pathList.Add(link)
            Return link
        End If

        Dim destPort As Int32 = -1

        'get the next level node collections (Levels object contains NodeColl-arraylist of nodes)
        Dim Level As Levels = CType(_totalNodes(levelNo), Levels)

        'go through each node in the collection
        For nodeCounter As Int32 = 0 To (Level.NodesColl.Count - 1) Step 1
            destPort = -1

            Dim node As Nodes = CType(Level.NodesColl(nodeCounter), Nodes)

            'check for all input ports in the node

            For portCounter As Int32 = 0 To (node.ports.Count - 1) Step 1
                Dim port As PortStructure = CType(node.ports(portCounter), PortStructure)

                'if port is input and matches the source BPI then compute path
                If port.IsInput And port.BPI = fromPort Then

                    If node.nodeType = LogicComponentMnemonics.Buffer Then

                        ' A buffer passes each input to its paired output in the second half
                        ' of the list, the same pairing as in CreatePathsList.
                        destPort = (CType(node.ports(portCounter + CInt(node.ports.Count / 2)), PortStructure)).BPI

                    ElseIf node.nodeType = LogicComponentMnemonics.Counter Or node.nodeType = LogicComponentMnemonics.DropOutTimer Or _
                              node.nodeType = LogicComponentMnemonics.PickupTimer Or node.nodeType = LogicComponentMnemonics.ToggleLatch Then
                        'reset is considered to be the last port for Count and Timer and Toggle blocks
                        destPort = (CType(node.ports(node.ports.Count - 2), PortStructure)).BPI
                    Else

                        'get the last non input port (output of the node) for building the link
                        destPort = (CType(node.ports(node.ports.Count - 1), PortStructure)).BPI
                    End If

                    'condition incase the input port is not an output port
                    If node.nodeType <> LogicComponentMnemonics.Buffer _
                     And node.nodeType <> LogicComponentMnemonics.AndGate And node.nodeType <> LogicComponentMnemonics.OrGate _
                     And node.nodeType <> LogicComponentMnemonics.XOrGate And node.nodeType <> LogicComponentMnemonics.XNOrGate _
                     And node.nodeType <> LogicComponentMnemonics.NAndGate And node.nodeType <> LogicComponentMnemonics.NOrGate _
                     And node.nodeType <> LogicComponentMnemonics.NotGate Then
                        'only edit the link when the node is not a gate
                        ComputePaths(link & "->" & node.nodeType.ToString & "," & GetInputportName(node.nodeType, portCounter), port.BPI, destPort, levelNo, pathList)

                    ElseIf node.nodeType = LogicComponentMnemonics.Buffer And levelNo = _totalNodes.Count - 1 Then
                        ' Buffers leave no mark in the path except at the final level, where
                        ' the output BPI closes the string.
                        ComputePaths(link1 & "->" & destPort.ToString, port.BPI, destPort, levelNo, pathList)

                    ElseIf node.nodeType = LogicComponentMnemonics.AndGate Or node.nodeType = LogicComponentMnemonics.OrGate Or _
                        node.nodeType = LogicComponentMnemonics.XOrGate Or node.nodeType = LogicComponentMnemonics.XNOrGate Or _
                        node.nodeType = LogicComponentMnemonics.NAndGate Or node.nodeType = LogicComponentMnemonics.NOrGate Or _
                        node.nodeType = LogicComponentMnemonics.NotGate Then

                        ' Gates add only their mnemonic, so entering a different input of the
                        ' same gate gives the same path text.
                        ComputePaths(link1 & "->" & node.nodeType.ToString, port.BPI, destPort, levelNo, pathList)

                    Else
                        ' Reached only by buffers before the last level. The link text passes
                        ' through unchanged.
                        ComputePaths(link, port.BPI, destPort, levelNo, pathList)

                    End If

                ElseIf port.IsInput = False Then ' if reached an output port then exit the node processing

                    ' Relies on inputs preceding outputs in each port list. The first output
                    ' port ends the search in this node.
                    Exit For

                End If
            Next

        Next

        Return link
    End Function

    ''' <summary>
    ''' decode logic code from DAD
    ''' </summary>
    ''' <param name="plcString"></param>
    ''' <param name="nodes"></param>
    ''' <remarks></remarks>
    Private Sub CreatePathsArray(ByVal plcString As String, ByVal nodes As ArrayList, ByVal filePaths As ArrayList)
        Dim plcCode() As String


        'Parse the returned DynamicActivation element of the data file
        Try
            ' Splitting on CR alone leaves a leading LF on later lines, which the Trim calls
            ' in DecodeLines remove. Only a Nothing string makes Split throw here.
            plcCode = plcString.Split(New [Char]() {ControlChars.Cr})

        Catch ex As Exception
            _totalNodes.Clear()
            Throw New System.Exception(MLString.ml_string(500, "Error Loading the First PLC File : "))

        End Try

        Try
            DecodeLines(plcCode, nodes)
            LoadPLCFiles(nodes, filePaths)

        Catch ex As Exception
            _totalNodes.Clear()
            ' Decoding errors are shown to the user and then rethrown, so Compare2Files stops.
            MsgBox(MLString.ml_string(130, "Error in Decoding Paths and Loading PLC : ") & ex.Message)
            Throw

        End Try

    End Sub

#End Region


#Region "Path comparison routine and compare string editor"

    ''' <summary>
    ''' portNo is the port's index within the node's port list, as passed from ComputePaths.
    ''' </summary>
    Private Function GetInputportName(ByVal lcm As LogicComponentMnemonics, ByVal portNo As Int32) As String

        Select Case lcm
            Case LogicComponentMnemonics.Counter
                If portNo = 0 Then
                    Return ("Count Up")
                ElseIf portNo = 1 Then
                    Return ("Count Down")
                ElseIf portNo = 2 Then
                    Return ("Reset")
                End If

            Case LogicComponentMnemonics.ToggleLatch
                If portNo = 0 Then
                    Return ("Set")
                ElseIf portNo = 1 Then
                    Return ("Reset")
                ElseIf portNo = 2 Then
                    Return ("Toggle")
                End If


            Case LogicComponentMnemonics.ResetPriorityLatch
                If portNo = 0 Then
                    Return ("Set")
                ElseIf portNo = 1 Then
                    Return ("Reset")
                End If

            Case LogicComponentMnemonics.FallingEdge, LogicComponentMnemonics.RisingEdge
                Return ("Initiate")

            Case LogicComponentMnemonics.PickupTimer, LogicComponentMnemonics.DropOutTimer
                Return ("Initiate")

            Case LogicComponentMnemonics.SetPriorityLatch
                If portNo = 0 Then
                    Return ("Set")
                ElseIf portNo = 1 Then
                    Return ("Reset")
                End If


            ' Mnemonics not listed here beep and return NotDefined. A
            ' listed mnemonic with an unknown index returns NotDefined without a beep.
            Case Else
                Beep()

        End Select

        Return ("NotDefined")

    End Function


    ''' <summary>
    ''' Compare 2 arraylists holding the path strings and return an arraylist holding common strings
    ''' </summary>
    ''' <param name="left"></param>
    ''' <param name="right"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CreateComparisonList(ByVal left As ArrayList, ByVal right As ArrayList) As PathComparison
        _firstNoMatch.Clear()
        _secondNoMatch.Clear()

        Dim comparison As PathComparison

        comparison.PLC1Paths = New ArrayList
        comparison.PLC2Paths = New ArrayList
        comparison.isEqual = True

        'Find any Matches strings and remove them from lists.
        For leftItem = 0 To (left.Count - 1)

            If right.Contains(left(leftItem)) Then
                comparison.PLC1Paths.Add(left(leftItem))
                comparison.PLC2Paths.Add(left(leftItem))
                ' Remove drops only the first equal string, so duplicates pair one for one.
                ' Left [A, A] against right [A] gives one match and one A left over. The
                ' matched entries are removed from the caller's list itself.
                right.Remove(left(leftItem))
            Else
                _firstNoMatch.Add(left(leftItem))
                comparison.isEqual = False
            End If
        Next

        'All Matches have been removed, move remaining strings to the no match arraylists.
        If right.Count > 0 Then
            comparison.isEqual = False

            For rightItem = 0 To (right.Count - 1)

                _secondNoMatch.Add(right(rightItem))
            Next
        End If

        'Display strings that are not matching
        If _firstNoMatch.Count > 0 Or _secondNoMatch.Count > 0 Then

            Dim matchPaths As PathComparison

            matchPaths = MatchClosestPath(_firstNoMatch, _secondNoMatch)
            ' Closest-match pairs follow the exact matches. Both lists grow by the same count,
            ' so PLC1Paths(i) and PLC2Paths(i) stay side by side.
            comparison.PLC1Paths.InsertRange(comparison.PLC1Paths.Count, matchPaths.PLC1Paths)
            comparison.PLC2Paths.InsertRange(comparison.PLC2Paths.Count, matchPaths.PLC2Paths)

        End If

        Return comparison

    End Function

    ''' <summary>
    ''' Pairs the leftover paths by similarity, where a lower weight means a closer match. Each
    ''' weight starts at 99999, drops by 10 for a shared first segment, and drops further by the
    ''' Compare2Lists score.
    ''' </summary>
    Private Function MatchClosestPath(ByVal leftPath As ArrayList, ByVal rightPath As ArrayList) As PathComparison
        Dim firstFile As New ArrayList, secondFile As New ArrayList
        Dim matchResults As New PathComparison
        Dim weightedMatch As New SortedList

        matchResults.PLC1Paths = New ArrayList
        matchResults.PLC2Paths = New ArrayList


        'Find the closest matching path
        For rightCount As Int32 = 0 To (rightPath.Count - 1)

            secondFile = BreakToArrayList(rightPath(rightCount).ToString)

            For leftCount As Int32 = 0 To (leftPath.Count - 1)

                Dim weight As Int32 = 99999
                firstFile = BreakToArrayList(leftPath(leftCount).ToString)


                'Check and see if the output is the same, and if so, be biased towards it.
                If CStr(secondFile(0)) = CStr(firstFile(0)) Then
                    weight -= 10
                End If

                'Compare the two arrayless and add the score
                weight -= Compare2Lists(firstFile, secondFile)

                If leftCount = 0 Then

                    If weightedMatch.Contains(rightPath(rightCount).ToString) Then
                        With CType(weightedMatch(rightPath(rightCount).ToString), SortedList)
                            ' Only reached when the same right path string occurs more than
                            ' once. The existing inner list is reused and the weight is
                            ' lowered one step at a time until it is a free key.
                            Do While .ContainsKey(weight)
                                weight -= 1
                            Loop

                        End With

                        CType(weightedMatch(rightPath(rightCount).ToString), SortedList).Add(weight, leftPath(leftCount).ToString)
                    Else

                        Dim tempList As New SortedList
                        tempList.Add(weight, leftPath(leftCount).ToString)

                        weightedMatch.Add(rightPath(rightCount).ToString, tempList)
                    End If


                Else

                    ' A later left path whose weight equals one already stored is dropped, so
                    ' ties go to the earliest left path.
                    If Not CType(weightedMatch(rightPath(rightCount)), SortedList).ContainsKey(weight) Then
                        CType(weightedMatch(rightPath(rightCount)), SortedList).Add(weight, leftPath(leftCount))
                    End If
                End If
            Next
        Next

        Dim PathArray As ArrayList = New ArrayList

        ' Pairing is greedy, in the SortedList's key order of the right-hand path strings, not
        ' by best overall score. Each right path takes its lowest-weight left path that is
        ' still unused, so an earlier right path can claim a left path that suited a later one
        ' better.
        For sortedNo As Int32 = 0 To (weightedMatch.Count - 1)
            Dim innerList As SortedList = CType(weightedMatch.GetByIndex(sortedNo), SortedList)

            ' innerList is sorted by weight ascending, so the first acceptable entry is the
            ' closest match. Exit For limits each right path to one pairing.
            For VarCount As Int32 = 0 To (innerList.Count - 1)

                ' A left path is accepted only if its weight ended more than 10 below the
                ' starting 99999. A shared first segment subtracts 10 plus list2.Count for
                ' index 0. Without it, more than 10 must come from Compare2Lists. For example,
                ' with list2.Count 4 and shared items at left indexes 1 and 2, the score is 3
                ' + 2 = 5, the weight is 99994, and the pair is rejected.
                If Not PathArray.Contains(innerList.GetByIndex(VarCount).ToString) And CInt(innerList.GetKey(VarCount)) < 99989 Then

                    PathArray.Add(innerList.GetByIndex(VarCount).ToString)

                    matchResults.PLC1Paths.Add(innerList.GetByIndex(VarCount).ToString)
                    matchResults.PLC2Paths.Add(weightedMatch.GetKey(sortedNo))

                    ' These removals empty the _firstNoMatch and _secondNoMatch fields of
                    ' every paired path, so after the loop only unpaired paths remain in them.
                    rightPath.Remove(weightedMatch.GetKey(sortedNo).ToString)
                    leftPath.Remove(innerList.GetByIndex(VarCount).ToString)

                    Exit For
                End If
            Next
        Next

        For varCount As Int32 = 0 To (leftPath.Count - 1)

            matchResults.PLC1Paths.Add(leftPath.Item(varCount))
            ' The placeholder keeps the two lists index-aligned.
            matchResults.PLC2Paths.Add("Not Matching")
        Next

        For varCount As Int32 = 0 To (rightPath.Count - 1)
            matchResults.PLC2Paths.Add(rightPath.Item(varCount))
            matchResults.PLC1Paths.Add("Not Matching")
        Next

        secondFile = Nothing
        firstFile = Nothing

        Return matchResults

    End Function

    ''' <summary>
    ''' Counts the number common Points between two arraylists
    ''' </summary>
    ''' <param name="list1"></param>
    ''' <param name="list2"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function Compare2Lists(ByVal list1 As ArrayList, ByVal list2 As ArrayList) As Int32
        Dim weight As Int32 = 0

        For i As Int32 = 0 To (list1.Count - 1)

            'If the point exists in the second list, then reduce the weight by the difference between the indexes
            If list2.Contains(list1(i)) Then
                ' The score uses the item's position in list1, not in list2. An item found at
                ' list1 index i adds list2.Count - i, so early matches weigh more, and a match
                ' at an index beyond list2.Count subtracts. For example, with list2.Count 3,
                ' matches at i = 0 and i = 4 add 3 and -1.
                weight += (list2.Count - i)
            End If

        Next

        Return weight

    End Function

    ''' <summary>
    ''' Break to arraylist for weighted comparison
    ''' </summary>
    ''' <param name="path"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function BreakToArrayList(ByVal path As String) As ArrayList
        Dim breaker2 As New ArrayList
        Dim breaker() As Char = {"$"c, ":"c}


        'Replace "->" with "$" to align with the code syntax
        path = path.Replace("->", "$")


        ' For example, "Logic : 12->AndGate->OUT1" becomes ["Logic ", " 12", "AndGate",
        ' "OUT1"]. Surrounding spaces are kept, and commas, as in "Counter,Reset", are not
        ' split.
        Dim list() As String = path.Split(breaker)

        For Count = 0 To list.Length - 1
            breaker2.Add(list(Count))
        Next

        Return breaker2

    End Function

#End Region

#Region "XML code parsing and Commenting system"

    ''' <summary>
    ''' Load an XML file and parse out Paths
    ''' </summary>
    ''' <param name="xmlFileName">The XML file to divine information from</param>
    ''' <param name="list">The arraylist to add "paths" to</param>
    ''' <returns>True if the layers were processed, otherwise false</returns>
    ''' <remarks></remarks>
    Private Function LoadXMLDetails(ByVal xmlFileName As String, ByRef list As ArrayList) As Boolean
        ' The output list is emptied first, so each call leaves exactly one file's paths in
        ' it.
        list.Clear()
        Dim xmlFileStream As FileStream = Nothing
        ' These tables persist from layer to layer. LoadNodeLayer and LoadLinksLayer each
        ' clear only their own table.
        Dim nodes As New SortedList
        Dim links As New SortedList


        Try

            Dim doc As New XmlDocument()
            ' Nothing stops the load from resolving external DTDs and entities.
            doc.XmlResolver = Nothing

            'Open a stream on the XMLFile for the document to chew on
            xmlFileStream = New FileStream(xmlFileName, FileMode.Open)

            doc.Load(xmlFileStream)

            Dim nodeList As XmlNode = doc.DocumentElement


            'Loop through each node to get the information we need
            For Each child As XmlNode In nodeList

                If child.NodeType = XmlNodeType.Element Then

                    If child.Name = "Layer" Then

                        'Process the current file
                        If Not ProcessLayer(child, nodes, links, list) Then
                            Return False
                        End If

                    End If
                End If

            Next

        Catch ex As Exception
            If xmlFileStream IsNot Nothing Then
                xmlFileStream.Close()
            End If
            Throw ex
        End Try

        xmlFileStream.Close()

        Return True

    End Function

    Private Function ProcessLayer(ByVal node As XmlNode, ByVal nodes As SortedList, ByVal links As SortedList, _
                                  ByVal finalLinks As ArrayList) As Boolean
        Dim visitedList As New ArrayList


        Dim layerNumber As Int32 = XMLLogicFileRoutines.GetAttribute_Integer(node, "LayerNumber", -1)
        Dim layerName As String = XMLLogicFileRoutines.GetAttribute_String(node, "LayerName", "*ERROR*")
        Dim isLinksLayer As Boolean = XMLLogicFileRoutines.GetAttribute_Boolean(node, "LinksLayer", False)
        Dim layerID As String = BaslerMarkers.LayerMarker.GenerateLayerIdentifier(layerNumber)
        ' Layers whose names mark physical, remote or LCR outputs are neither loaded nor
        ' walked.
        If Not layerName.Contains("Physical Output") And Not layerName.Contains("Remote Output") And Not layerName.Contains("LCR Outputs") Then
            'Capture all the nodes for every layer

            If isLinksLayer = False Then
                'Load up all the components from the node layers
                LoadNodeLayer(node, layerName, nodes)
            Else
                'Load up all the components from the links layer
                LoadLinksLayer(node, layerName, links)

            End If

            'Make links between nodes and output tokens so that the node connects directly to the respective nodes
            If links.Count > 0 Then
                ' The walk runs after every processed layer, node or links, against whichever
                ' node and link tables are current. A links layer is therefore matched with
                ' the most recent node layer.
                For linkCounter As Int32 = 0 To (links.Count - 1) Step 1


                    ' Only links leaving a port recorded as InOut.Input start a walk. Other
                    ' links are reached from within CreateLinks.
                    If Not nodes.ContainsKey(links.GetKey(linkCounter)) Then
                    Else

                        'Get the node apropos to what the link is associated with
                        Dim node1 As NodeDetails = CType(nodes.Item(links.GetKey(linkCounter)), NodeDetails)

                        'we build the links table with the input link to the nodes.
                        'This conditional statement checks if the link is an input to build a path by recursively passing through all the  nodes
                        If node1.inOrOutNode = InOut.Input Then

                            'for the offpage input a special link is built with the Offpage mnemonic and the Offpage point name
                            'This is done so that we can compare the actual point names in the navigation tree for OffPageI/O points
                            'while comparing systems with different OffPageI/O points. Eg. Old and New WRD01 systems
                            If node1.lcmEnum = BaslerMarkers.LogicComponentMnemonics.OffPageInput Then
                                CreateLinks(finalLinks, "OffPageInput(" & node1.nodeName & ")", node1.outputPartId, visitedList, node1.layerName, nodes, links)
                            Else
                                CreateLinks(finalLinks, node1.nodeName, node1.outputPartId, visitedList, node1.layerName, nodes, links) 'link, output port, arraylist, layername
                            End If

                            'clear the visitednodes
                            visitedList.Clear()
                        End If

                    End If

                Next
            End If
        End If

        Return True
    End Function

    Private Sub LoadLinksLayer(ByVal layerNode As XmlNode, ByVal layername As String, ByRef links As SortedList)
        ' Only the latest links layer is kept.
        links.Clear()

        For Each node As XmlNode In layerNode

            If node.Name = "Link" Then
                ' All links from one From part collect in one entry, so a source feeding
                ' several inputs becomes a fan-out that CreateLinks follows in turn.
                ' LinkDetails is a structure, so the lookup yields a copy, but toPartId is a
                ' shared ArrayList reference, so the Add reaches the stored entry.
                If links.ContainsKey(XMLLogicFileRoutines.GetAttribute_Integer(node, "From", -1)) Then

                    'If we get here, then we have a link at the same FROM index but that has a different TO address
                    'Add to the list any link connected to this link..this solves the case where one input to a node originates from multiple sources

                    CType(links.Item(XMLLogicFileRoutines.GetAttribute_Integer(node, "From", -1)), LinkDetails).toPartId. _
                        Add(XMLLogicFileRoutines.GetAttribute_Integer(node, "To", -1))
                Else

                    'Otherwise, add the link off of the FROM port and go from there.

                    Dim from As New LinkDetails
                    from.toPartId = New ArrayList
                    from.fromPartId = XMLLogicFileRoutines.GetAttribute_Integer(node, "From", -1)
                    from.toPartId.Add(XMLLogicFileRoutines.GetAttribute_Integer(node, "To", -1))
                    links.Add(from.fromPartId, from)
                    from = New LinkDetails

                End If

            End If

        Next
    End Sub

    Private Sub LoadNodeLayer(ByVal layerRoot As XmlNode, ByVal layername As String, ByRef nodes As SortedList)
        ' Only the latest node layer is kept. Keys are port PartIDs, and SortedList.Add throws
        ' if a PartID repeats.
        nodes.Clear()

        For Each node As XmlNode In layerRoot

            If node.Name = "Node" Then
                'Get the node type
                Dim typeAttribute As XmlAttribute = node.Attributes("Type")

                If typeAttribute IsNot Nothing Then

                    'Get the real type

                    Dim type As Basler.IXSATRO.LogicLibrary2.BaslerMarkers.LogicComponentMnemonics = _
                            CType(XmlConvert.ToInt32(typeAttribute.Value), Basler.IXSATRO.LogicLibrary2.BaslerMarkers.LogicComponentMnemonics)

                    Select Case type

                        ' Comment blocks carry no signal and are skipped without a beep.
                        Case Basler.IXSATRO.LogicLibrary2.BaslerMarkers.LogicComponentMnemonics.CommentBlock

                            'Don't add comment blocks
                        Case Basler.IXSATRO.LogicLibrary2.BaslerMarkers.LogicComponentMnemonics.AndGate, _
                           Basler.IXSATRO.LogicLibrary2.BaslerMarkers.LogicComponentMnemonics.OrGate, _
                           Basler.IXSATRO.LogicLibrary2.BaslerMarkers.LogicComponentMnemonics.XOrGate, _
                           Basler.IXSATRO.LogicLibrary2.BaslerMarkers.LogicComponentMnemonics.NotGate, _
                           Basler.IXSATRO.LogicLibrary2.BaslerMarkers.LogicComponentMnemonics.FallingEdge, _
                           Basler.IXSATRO.LogicLibrary2.BaslerMarkers.LogicComponentMnemonics.RisingEdge, _
                           Basler.IXSATRO.LogicLibrary2.BaslerMarkers.LogicComponentMnemonics.NAndGate, _
                           Basler.IXSATRO.LogicLibrary2.BaslerMarkers.LogicComponentMnemonics.NOrGate, _
                           Basler.IXSATRO.LogicLibrary2.BaslerMarkers.LogicComponentMnemonics.XNOrGate
                            Dim nodeInfo As New NodeDetails

                            'Add a node
                            nodeInfo.inOrOutNode = LogicComparer.InOut.None
                            nodeInfo.lcmEnum = type
                            nodeInfo.nodePartId = XMLLogicFileRoutines.GetAttribute_Integer(node, "PartID", -1)
                            nodeInfo.nodeName = (type).ToString
                            nodeInfo.layerName = layername

                            'get the output portpartId for every node.

                            For Each child As XmlNode In node
                                ' If a node has several Output ports, the last one wins.
                                If TypeOf child Is XmlElement AndAlso (child.Name.ToUpper = "Port".ToUpper And XMLLogicFileRoutines.GetAttribute_String(child, "Type", "") = "Output") Then

                                    nodeInfo.outputPartId = XMLLogicFileRoutines.GetAttribute_Integer(child, "PartID", -1)
                                End If
                            Next

                            'for every input port of the node create a new entry in the node sorted list 
                            For Each child As XmlNode In node
                                If TypeOf child Is XmlElement AndAlso (child.Name.ToUpper = "Port".ToUpper And XMLLogicFileRoutines.GetAttribute_String(child, "Type", "") = "Input") Then

                                    ' A gate is entered once per input port, keyed by that
                                    ' port's PartID, so a link into any of its inputs finds
                                    ' the gate. All these entries share the gate's
                                    ' outputPartId.
                                    nodes.Add(XMLLogicFileRoutines.GetAttribute_Integer(child, "PartID", -1), nodeInfo)
                                End If
                            Next

                            nodeInfo = Nothing

                        Case Basler.IXSATRO.LogicLibrary2.BaslerMarkers.LogicComponentMnemonics.Counter

                            Dim nodeInfo1 As New NodeDetails

                            'Add a node
                            nodeInfo1.inOrOutNode = LogicComparer.InOut.None
                            nodeInfo1.lcmEnum = type
                            nodeInfo1.nodePartId = XMLLogicFileRoutines.GetAttribute_Integer(node, "PartID", -1)
                            nodeInfo1.nodeName = (type).ToString & "(Count Up)"
                            nodeInfo1.layerName = layername
                            nodeInfo1.portName = "Count Up"

                            'get the alarm partid for the counter (When the count Up reaches a target then the alarm output becomes true)
                            nodeInfo1.outputPartId = XMLLogicFileRoutines.GetAttribute_Integer(node, "O-Alarm-PartID", -1)


                            nodes.Add(XMLLogicFileRoutines.GetAttribute_Integer(node, "I-CountUp-PartID", -1), nodeInfo1)


                            ' NodeDetails is a structure, so each Add stores a copy. Changing
                            ' portName and nodeName afterwards builds the next entry without
                            ' altering the one already stored.
                            nodeInfo1.portName = "Count Down"
                            nodeInfo1.nodeName = (type).ToString & "(Count Down)"
                            nodes.Add(XMLLogicFileRoutines.GetAttribute_Integer(node, "I-CountDown-PartID", -1), nodeInfo1)

                            nodeInfo1.portName = "Reset"
                            nodeInfo1.nodeName = (type).ToString & "(Reset)"
                            nodes.Add(XMLLogicFileRoutines.GetAttribute_Integer(node, "I-Reset-PartID", -1), nodeInfo1)


                            nodeInfo1 = Nothing

                        Case Basler.IXSATRO.LogicLibrary2.BaslerMarkers.LogicComponentMnemonics.ToggleLatch

                            Dim nodeInfo2 As New NodeDetails

                            'Add a node
                            nodeInfo2.inOrOutNode = LogicComparer.InOut.None
                            nodeInfo2.lcmEnum = type
                            nodeInfo2.nodePartId = XMLLogicFileRoutines.GetAttribute_Integer(node, "PartID", -1)
                            nodeInfo2.nodeName = (type).ToString & "(Set)"
                            nodeInfo2.layerName = layername
                            nodeInfo2.portName = "Set"

                            'get the output partId for the node
                            nodeInfo2.outputPartId = XMLLogicFileRoutines.GetAttribute_Integer(node, "O-Output-PartID", -1)


                            nodes.Add(XMLLogicFileRoutines.GetAttribute_Integer(node, "I-Set-PartID", -1), nodeInfo2)

                            nodeInfo2.portName = "Reset"
                            nodeInfo2.nodeName = (type).ToString & "(Reset)"
                            nodes.Add(XMLLogicFileRoutines.GetAttribute_Integer(node, "I-Reset-PartID", -1), nodeInfo2)

                            nodeInfo2.portName = "Toggle"
                            nodeInfo2.nodeName = (type).ToString & "(Toggle)"
                            nodes.Add(XMLLogicFileRoutines.GetAttribute_Integer(node, "I-Toggle-PartID", -1), nodeInfo2)

                            nodeInfo2 = Nothing


                        Case Basler.IXSATRO.LogicLibrary2.BaslerMarkers.LogicComponentMnemonics.SetGroupChange, _
                           Basler.IXSATRO.LogicLibrary2.BaslerMarkers.LogicComponentMnemonics.FixedZero, _
                           Basler.IXSATRO.LogicLibrary2.BaslerMarkers.LogicComponentMnemonics.FixedOne, _
                           Basler.IXSATRO.LogicLibrary2.BaslerMarkers.LogicComponentMnemonics.PowerUpInitialize, _
                           Basler.IXSATRO.LogicLibrary2.BaslerMarkers.LogicComponentMnemonics.StatusInput, _
                           Basler.IXSATRO.LogicLibrary2.BaslerMarkers.LogicComponentMnemonics.PhysicalInput, _
                           Basler.IXSATRO.LogicLibrary2.BaslerMarkers.LogicComponentMnemonics.RemoteInput, _
                           Basler.IXSATRO.LogicLibrary2.BaslerMarkers.LogicComponentMnemonics.VirtualInput, _
                           Basler.IXSATRO.LogicLibrary2.BaslerMarkers.LogicComponentMnemonics.SenderFail, _
                           Basler.IXSATRO.LogicLibrary2.BaslerMarkers.LogicComponentMnemonics.Alarm, _
                           Basler.IXSATRO.LogicLibrary2.BaslerMarkers.LogicComponentMnemonics.PreAlarm, _
                           Basler.IXSATRO.LogicLibrary2.BaslerMarkers.LogicComponentMnemonics.CtrlRelayInput, _
                           Basler.IXSATRO.LogicLibrary2.BaslerMarkers.LogicComponentMnemonics.Target
                            Dim nodeInfo3 As New NodeDetails

                            'Add a node
                            nodeInfo3.inOrOutNode = LogicComparer.InOut.Input
                            nodeInfo3.lcmEnum = type
                            nodeInfo3.nodePartId = XMLLogicFileRoutines.GetAttribute_Integer(node, "PartID", -1)
                            nodeInfo3.nodeName = XMLLogicFileRoutines.GetAttribute_String(node, "PointName", "")
                            nodeInfo3.layerName = layername
                            ' Source points are keyed by their first child's PartID, taken as
                            ' the output port, because a walk starts from the links leaving
                            ' that port.
                            nodeInfo3.outputPartId = XMLLogicFileRoutines.GetAttribute_Integer(node.ChildNodes.Item(0), "PartID", -1)

                            nodes.Add(nodeInfo3.outputPartId, nodeInfo3)

                            nodeInfo3 = Nothing

                        Case Basler.IXSATRO.LogicLibrary2.BaslerMarkers.LogicComponentMnemonics.PhysicalOutput, _
                           Basler.IXSATRO.LogicLibrary2.BaslerMarkers.LogicComponentMnemonics.RemoteOutput, _
                           Basler.IXSATRO.LogicLibrary2.BaslerMarkers.LogicComponentMnemonics.OffPageOutput, _
                           Basler.IXSATRO.LogicLibrary2.BaslerMarkers.LogicComponentMnemonics.CtrlRelayOutput, _
                           Basler.IXSATRO.LogicLibrary2.BaslerMarkers.LogicComponentMnemonics._61850Output

                            ' Output points end a path in CreateLinks, and nothing is traced
                            ' beyond them.
                            Dim nodeInfo4 As New NodeDetails

                            'Add a node
                            nodeInfo4.inOrOutNode = LogicComparer.InOut.Output
                            nodeInfo4.lcmEnum = type
                            nodeInfo4.nodePartId = XMLLogicFileRoutines.GetAttribute_Integer(node, "PartID", -1)
                            nodeInfo4.nodeName = XMLLogicFileRoutines.GetAttribute_String(node, "PointName", "")
                            nodeInfo4.layerName = layername
                            nodeInfo4.outputPartId = XMLLogicFileRoutines.GetAttribute_Integer(node.ChildNodes.Item(0), "PartID", -1)

                            nodes.Add(XMLLogicFileRoutines.GetAttribute_Integer(node.ChildNodes.Item(0), "PartID", -1), nodeInfo4)

                            nodeInfo4 = Nothing


                        Case Basler.IXSATRO.LogicLibrary2.BaslerMarkers.LogicComponentMnemonics.OffPageInput
                            Dim nodeInfo5 As New NodeDetails

                            'Add a node
                            nodeInfo5.inOrOutNode = LogicComparer.InOut.Input
                            nodeInfo5.lcmEnum = type
                            nodeInfo5.nodePartId = XMLLogicFileRoutines.GetAttribute_Integer(node, "PartID", -1)
                            nodeInfo5.nodeName = XMLLogicFileRoutines.GetAttribute_String(node, "PointName", "")
                            nodeInfo5.layerName = layername
                            nodeInfo5.outputPartId = XMLLogicFileRoutines.GetAttribute_Integer(node.ChildNodes.Item(0), "PartID", -1)

                            nodes.Add(XMLLogicFileRoutines.GetAttribute_Integer(node.ChildNodes.Item(0), "PartID", -1), nodeInfo5)


                            nodeInfo5 = Nothing

                        Case Basler.IXSATRO.LogicLibrary2.BaslerMarkers.LogicComponentMnemonics.PickupTimer, _
                           Basler.IXSATRO.LogicLibrary2.BaslerMarkers.LogicComponentMnemonics.DropOutTimer

                            Dim nodeInfo6 As New NodeDetails

                            'Add a node
                            nodeInfo6.inOrOutNode = LogicComparer.InOut.None
                            nodeInfo6.lcmEnum = type
                            nodeInfo6.nodePartId = XMLLogicFileRoutines.GetAttribute_Integer(node, "PartID", -1)
                            nodeInfo6.nodeName = (type).ToString & "(Initiate)"
                            nodeInfo6.layerName = layername
                            nodeInfo6.portName = "Initiate"
                            nodeInfo6.outputPartId = XMLLogicFileRoutines.GetAttribute_Integer(node, "O-Output-PartID", -1)


                            nodes.Add(XMLLogicFileRoutines.GetAttribute_Integer(node, "I-Initiate-PartID", -1), nodeInfo6)


                            nodeInfo6 = Nothing

                        Case Basler.IXSATRO.LogicLibrary2.BaslerMarkers.LogicComponentMnemonics.ResetPriorityLatch, _
                             Basler.IXSATRO.LogicLibrary2.BaslerMarkers.LogicComponentMnemonics.SetPriorityLatch

                            Dim nodeInfo7 As New NodeDetails

                            'Add a node
                            nodeInfo7.inOrOutNode = LogicComparer.InOut.None
                            nodeInfo7.lcmEnum = type
                            nodeInfo7.nodePartId = XMLLogicFileRoutines.GetAttribute_Integer(node, "PartID", -1)
                            nodeInfo7.nodeName = (type).ToString & "(Set)"
                            nodeInfo7.layerName = layername
                            nodeInfo7.portName = "Set"
                            nodeInfo7.outputPartId = XMLLogicFileRoutines.GetAttribute_Integer(node, "O-Output-PartID", -1)


                            nodes.Add(XMLLogicFileRoutines.GetAttribute_Integer(node, "I-Set-PartID", -1), nodeInfo7)

                            nodeInfo7.portName = "Reset"
                            nodeInfo7.nodeName = (type).ToString & "(Reset)"
                            nodes.Add(XMLLogicFileRoutines.GetAttribute_Integer(node, "I-Reset-PartID", -1), nodeInfo7)

                            nodeInfo7 = Nothing

                        Case Basler.IXSATRO.LogicLibrary2.BaslerMarkers.LogicComponentMnemonics.FunctionBlock

                            ' One entry is made per I- or O- PartID attribute. Other
                            ' attributes, including the block's own PartID, add nothing.
                            For Each attr As XmlAttribute In node.Attributes
                                Dim nodeInfo8 As New NodeDetails

                                'Add a node

                                nodeInfo8.lcmEnum = type
                                nodeInfo8.nodePartId = XMLLogicFileRoutines.GetAttribute_Integer(node, "PartID", -1)

                                nodeInfo8.nodeName = XMLLogicFileRoutines.GetAttribute_String(node, "ElementName", "")

                                nodeInfo8.layerName = layername
                                ' The "I-" prefix and the "-PartID" suffix take 9 characters,
                                ' so at least one name character must remain. Shorter
                                ' attributes, such as PartID itself, are skipped.
                                If attr.Name.Length > 9 Then
                                    If attr.Name.Substring(0, 2) = "I-" And attr.Name.Substring(attr.Name.Length - 7) = "-PartID" Then
                                        ' The role is the reverse of the attribute prefix. An
                                        ' I- port is where a traced path ends, so it is tagged
                                        ' Output. An O- port is where a new path starts, so it
                                        ' is tagged Input.
                                        nodeInfo8.inOrOutNode = LogicComparer.InOut.Output
                                        ' Strips the 2-character prefix and the 7-character
                                        ' suffix. For example, "I-Trip-PartID" (13 characters)
                                        ' gives Substring(2, 4) = "Trip".
                                        nodeInfo8.portName = attr.Name.Substring(2, attr.Name.Length - 9)

                                        nodeInfo8.nodeName = nodeInfo8.nodeName & "(" & attr.Name.Substring(2, attr.Name.Length - 9) & ")"

                                        nodes.Add(XmlConvert.ToInt32(attr.Value), nodeInfo8)
                                    ElseIf attr.Name.Substring(0, 2) = "O-" And attr.Name.Substring(attr.Name.Length - 7) = "-PartID" Then
                                        nodeInfo8.inOrOutNode = LogicComparer.InOut.Input
                                        nodeInfo8.portName = attr.Name.Substring(2, attr.Name.Length - 9)
                                        nodeInfo8.nodeName = nodeInfo8.nodeName & "(" & attr.Name.Substring(2, attr.Name.Length - 9) & ")"
                                        nodeInfo8.outputPartId = XmlConvert.ToInt32(attr.Value)
                                        nodes.Add(XmlConvert.ToInt32(attr.Value), nodeInfo8)
                                    End If
                                End If

                                nodeInfo8 = Nothing
                            Next

                        Case Else
                            ' Any other type beeps and is left out of the graph, so links into
                            ' it find no node.
                            Beep()

                    End Select

                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Recursively create all Paths to be displayed to the textbox. This loops and loops until all Paths are exhausted
    ''' </summary>
    ''' <param name="finalLinks">The arraylist holding the string of links</param>
    ''' <param name="link">The current link, this is passed recursively and initialized as an empty string the first call</param>
    ''' <param name="fromPartId">The partID to start looking... this is "null" the first call. This will be the originating NodeID off the OUTPUT layer. This lets us GUID which link to follow</param>
    ''' <param name="visitedNodes">Keeps a list of nodes visited so as not the get into an infinite loop, causing a stack overflow</param>
    ''' <param name="layerName">Layer that the links reside on</param>
    ''' <param name="nodesList">Sorted list of nodes, indexed by PartID</param>
    ''' <param name="linksList">Sorted list of links, also indexed by PartID</param>
    ''' <remarks>Everything is by PartID</remarks>
    Private Sub CreateLinks(ByVal finalLinks As ArrayList, ByVal link As String, ByVal fromPartId As Int32, ByVal visitedNodes As ArrayList, _
                            ByVal layerName As String, ByVal nodesList As SortedList, ByVal linksList As SortedList)
        'Get the links assoc with the available ID...this can contain multiple fanouts
        Dim toID As ArrayList = CType(linksList(fromPartId), LinkDetails).toPartId
        If toID Is Nothing Then
            Return
        End If
        'For every ToId in the node get the linked node and check if the node is an output/CtrlRelay/RemoteOutput etc...else call this function again with the valid link
        'EXCEPTION: NO path will be built out from the output node.
        For toIDCtr As Int32 = 0 To toID.Count - 1

            'Get the node from the available ID... note that "Nodes refer to both gates/ points and counter/timer cirtuits                    
            Dim node1 As NodeDetails = CType(nodesList(toID(toIDCtr)), NodeDetails)

            'If we get here, then we have a possible link. Check to see that it is the output of a node and not a logic gate

            If node1.inOrOutNode = LogicComparer.InOut.Output Or visitedNodes.Contains(node1.outputPartId) Then
                'If it is, check and make sure that this is a new link and we aren't caught in an infinite loop ( 2 outputs referenced within each other's logic)
                'it can run into a stack overflow if 2 output nodes are setting/resetting each other
                'false if the link is already present

                If node1.lcmEnum = BaslerMarkers.LogicComponentMnemonics.OffPageOutput Then
                    ' Off-page outputs are wrapped so they compare by point name, matching the
                    ' OffPageInput(...) form used where paths start. Each recorded path reads
                    ' "layer : source->...->sink".
                    finalLinks.Add(layerName & " : " & link & "->" & "OffPageOutput(" & node1.nodeName & ")")
                Else
                    finalLinks.Add(layerName & " : " & link & "->" & node1.nodeName)
                End If


            Else

                'If we reach here, then we have a real link. Add to our list of links and create a path from this link
                visitedNodes.Add(node1.outputPartId)
                ' visitedNodes is shared by all branches from one source and is not unwound on
                ' return. When two branches rejoin at a node, the later branch ends there, and
                ' its path closes with that node's name.
                CreateLinks(finalLinks, link & "->" & node1.nodeName, node1.outputPartId, visitedNodes, layerName, nodesList, linksList)

            End If
        Next


    End Sub

#End Region

#Region "Compare Files and return Comparison list"

    Public Function Compare2Files(ByVal plcString1 As String, ByVal plcString2 As String, _
                                  ByVal XMLfile1 As String, ByVal XMLfile2 As String, _
                                  Optional ByVal compareXMLEvenPLCMatches As Boolean = False) As PathComparison

        _firstXMLName = XMLfile1
        _secondXMLName = XMLfile2

        'Load file 1
        Dim nodes1 As New ArrayList
        Try
            CreatePathsArray(plcString1, nodes1, _firstFilePaths)

        Catch ex As Exception
            Throw New System.Exception(MLString.ml_string(131, "Error Loading from the First PLC File : "))
        End Try

        ' _totalNodes holds one file's levels at a time. It must be empty before the next
        ' file, or LoadPLCFiles would throw on duplicate level keys.
        _totalNodes.Clear()
        nodes1 = Nothing


        'Load file 2
        Dim nodes2 As New ArrayList
        Try
            CreatePathsArray(plcString2, nodes2, _secondFilePaths)

        Catch ex As Exception
            Throw New System.Exception(MLString.ml_string(501, "Error Loading from the Second PLC File : "))
        End Try
        _totalNodes.Clear()
        nodes2 = Nothing

        'Compare logic
        Dim result As PathComparison
        Try
            ' This removes the exact matches from _secondFilePaths, so that list does not come
            ' out of the comparison intact.
            result = CreateComparisonList(_firstFilePaths, _secondFilePaths)

        Catch ex As Exception
            Throw New System.Exception(MLString.ml_string(502, "Error while comparing the PLC files"))
        End Try


        'Load file 1
        If result.isEqual = False Or compareXMLEvenPLCMatches = True Then
            Try
                If LoadXMLDetails(_firstXMLName, _firstXmlLinks) = False Then
                    Throw New System.Exception("Error Loading from the First XML File : " & _firstXMLName)
                End If

            Catch ex As Exception
                Throw New System.Exception("Error Loading from the First XML File : " & _firstXMLName & " :: " & ex.Message)
            End Try

            'Load file 2

            Try
                If LoadXMLDetails(_secondXMLName, _secondXmlLinks) = False Then
                    Throw New System.Exception("Error Loading from the Second XML File : " & _secondXMLName)
                End If

            Catch ex As Exception
                Throw New System.Exception("Error Loading from the Second XML File : " & _secondXMLName & " :: " & ex.Message)
            End Try

            Try
                result = CreateComparisonList(_firstXmlLinks, _secondXmlLinks)

            Catch ex As Exception
                Throw New System.Exception("Error while comparing the XML Files : " & ex.Message)
            End Try

        Else
            ' When the logic matches and no diagram check was requested, only isEqual = True
            ' is returned, and both path lists are Nothing.
            result.PLC1Paths = Nothing
            result.PLC2Paths = Nothing
        End If

        Return result

    End Function

#End Region

End Class
