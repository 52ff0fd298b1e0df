' Builds and stores a tree of logic boxes, where each box holds numbered levels and each level
' holds sublevels (one per gate or buffer) with input, output and link buckets of BPI numbers. The
' public Add methods copy a node's details into private fields and then call down through
' FindOrMakeSubLevel, GetSetStuff, SetLevel and SetSubLevel, which read those fields instead of
' taking parameters, so every Add method must set them before that call. A BPI of -1 asks
' SetSubLevel to allocate a new number from the level, while -99 marks a side that gets no BPI at
' all. The Get methods read the finished store back by box number, level number and sublevel
' index, and PrintOut runs the store's happiness check and writes every box to a text stream.
' MaxPLlevel must be set by the caller before any Add call, since it marks the last level, clamps
' level targets and selects the exit formatting.
Imports System.Drawing
Imports Basler.IXSATRO.LogicLibrary.BaslerMarkers

Namespace LogicCompiler

    ''' <summary>
    ''' This class encapsulates all of the information about each logic box.  
    ''' </summary>
    Public Class ProgrammableLogicMaster

#Region "Class Variables"
        ''' <summary>
        ''' Starts True and is only ever set to False: by CreateNewSubLevel when a gate maps to
        ''' "ERR", and by PrintOut when the checks fail; Reset does not restore it.
        ''' </summary>
        Public CodeIsGood As Boolean = True
        ''' <summary>
        ''' Holds the latest reason text, either "Gate type was mangled" from CreateNewSubLevel or
        ''' whatever the store's happiness check reported, which overwrites it on every check
        ''' whatever its outcome.
        ''' </summary>
        Public WhyCodeIsBad As String
        'This is the main store for Logic information.
        Private pls As New ProgrammableLogicBoxStore()

        'The PLCH builder class will call this method in this class to
        'find out what the next Buffer Node will be.
        Public BufferNodeNumber As Integer = 99999

#End Region
#Region "Constructors"

        ''' <summary>
        ''' These fields act as hidden arguments for the FindOrMakeSubLevel chain: each public Add
        ''' method assigns them, and SetLevel, SetSubLevel and CreateNewSubLevel read them, so their
        ''' values carry over from one Add call to the next. BoxNumber picks the box, LevelNumber
        ''' the level, and NodeNumber plus LinkNumber the sublevel and its link entry.
        ''' </summary>
        Private BoxNumber As Integer
        Private BoxMoniker As String
        Private LevelNumber As Integer
        Private LinkNumber As Integer
        Private NodeNumber As Integer
        ''' <summary>
        ''' Copied into a new sublevel's CounterTimerNumber, which BucketsToString prints only for
        ''' counters and timers.
        ''' </summary>
        Private NodesCounterTimerNumber As Integer
        ''' <summary>
        ''' Gate type of the current node; Buffer changes how SetSubLevel reuses outputs and whether
        ''' it lets an input appear twice.
        ''' </summary>
        Private NodesLCM As LogicComponentMnemonics
        ''' <summary>
        ''' Written into the sublevel's UpperLeft on every visit, so the last visit wins;
        ''' PageThroughBox prints it for the middle levels.
        ''' </summary>
        Private NodesPosition As Point
        Private NodesLayer As Integer = 4
        ''' <summary>
        ''' True only for Counter, ResetPriorityLatch and SetPriorityLatch; those gates place inputs
        ''' by position with PlaceAt instead of appending them.
        ''' </summary>
        Private SpecialLCM As Boolean
        ''' <summary>
        ''' The highest level number, compared with LevelNumber to detect the exit level, so it must
        ''' be set before any Add call.
        ''' </summary>
        Public MaxPLlevel As Integer


        Private BucketPlaceHolder As Integer = -1
        Private _myFileHandler As ICompilerFileHandler

        ''' <summary>
        ''' Every log line in this class goes through this handler to the PLCText file.
        ''' </summary>
        Public Sub New(ByVal fileHandler As ICompilerFileHandler)
            _myFileHandler = fileHandler
        End Sub
#End Region
#Region "Public Methods"

        ''' <summary>
        ''' Only the box store is cleared; CodeIsGood, WhyCodeIsBad, MaxPLlevel, BufferNodeNumber
        ''' and the current-node fields keep their values.
        ''' </summary>
        Public Sub Reset()
            pls.Clear()
        End Sub

        ''' <summary>
        ''' Passes messages to the level class.
        ''' </summary>
        Private Sub SetLevel(ByRef box As ProgrammableLogicBoxStore.ProgLogBoxItem, ByRef NodeIn As Node3D, ByRef NodeOut As Node3D)
            _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PLCText, "Set Level " & LevelNumber.ToString)
            ' Levels are matched by their LevelNumber, not by list position; for example with
            ' levels 0, 1 and 3 stored, LevelNumber 3 yields index 2.
            Dim lvlNum As Integer = -1
            'Do we have a level already?  No, make one.  Yes, tell it what to do.
            For indexjj As Integer = 0 To box.ProgLogicLevels.Count - 1
                If box.ProgLogicLevels(indexjj).LevelNumber = LevelNumber Then
                    lvlNum = indexjj
                    Exit For
                End If
            Next
            ' A new level is appended at the end of the list, so its index can differ from its
            ' number.
            If lvlNum < 0 Then
                'no level yet, so add one
                Dim pll As New ProgrammableLogicLevelStore.ProgLogLevel
                pll.LevelNumber = LevelNumber
                box.ProgLogicLevels.Add(pll)
                lvlNum = box.ProgLogicLevels.Count - 1
                'The calling code needs to define
                'MaxPLlevel as the highest level of logic.
                If LevelNumber > MaxPLlevel Then
                    ' The level is still created and used after this warning; the message box only
                    ' reports.
                    MsgBox("Adding a new level to the PLC store beyond the MaxPLlevel can't be good!", MsgBoxStyle.Critical)
                End If
            End If
            ' Diagnostic logging only: these two blocks log the first input and output BPI of
            ' sublevel 0 in the level stored at list index 2, and when that entry or bucket does
            ' not exist the exception is swallowed and a "got nothin" line with lvlNum is logged
            ' instead.
            Try
                Dim intInputBPI As Integer = box.ProgLogicLevels(2).ProgLogicSubLevels(0).InputBPIbucket.Item(0)
                _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PLCText, "-->> First Input Bucket lev 2 subLev 0==" & intInputBPI.ToString())
            Catch ex As Exception
                _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PLCText, String.Format("-->> I got nothin on level {0}, left side/input ", lvlNum))
            End Try
            Try
                Dim intOutBPI As Integer = box.ProgLogicLevels(2).ProgLogicSubLevels(0).OutputBPIbucket.Item(0)
                _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PLCText, "-->> First Output Bucket lev 2 subLev 0==" & intOutBPI.ToString())
            Catch ex As Exception
                _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PLCText, String.Format("-->> I got nothin on level {0}, right side/output", lvlNum))

            End Try
            'message the next level down the line
            SetSubLevel(box.ProgLogicLevels(lvlNum), NodeIn, NodeOut)
            _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PLCText, "---------- Set Level departure -------")

        End Sub

        ''' <summary>
        ''' Places one link into a sublevel of the given level: it finds or creates the sublevel for
        ''' NodeNumber, settles NodeOut.BPI from what that sublevel already holds, then adds
        ''' NodeIn.BPI and NodeOut.BPI to the buckets under the -1 and -99 rules and records
        ''' LinkNumber. Both nodes are ByRef, so the caller sees the BPI numbers chosen here and, in
        ''' one catch, a replaced NodeOut object.
        ''' </summary>
        Private Sub SetSubLevel(ByRef level As ProgrammableLogicLevelStore.ProgLogLevel, ByRef NodeIn As Node3D, ByRef NodeOut As Node3D)
            _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PLCText, "Set Sub Level " & level.LevelNumber.ToString & " on link # " & LinkNumber.ToString)
            _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PLCText, "Node In BPI = " & NodeIn.BPI.ToString() & " Node Out BPI = " & NodeOut.BPI.ToString)
            ' Set when this call appends an input; read only by the exit-level buffer case below
            ' that removes that input again.
            Dim needtopushin As Boolean = False
#Region "Find or Build the Sublevel"
            'classic find or create a level gate.
            Dim SubLevelIndex As Integer = -1
            ' All buffers share BufferNodeNumber, so for buffers the node number can match several
            ' sublevels and the link number is what tells them apart.
            For jj As Integer = 0 To level.ProgLogicSubLevels.Count - 1
                If level.ProgLogicSubLevels(jj).NodeNumber = NodeNumber Then
                    ' A link already recorded here means this connection was seen before;
                    ' LinkBucket and OutputBPIbucket are read at the same index, so NodeOut gets
                    ' back the output that was added together with this link.
                    If (level.ProgLogicSubLevels(jj).LinkBucket.Contains(LinkNumber)) Then
                        SubLevelIndex = jj
                        Dim listIndex As Integer = level.ProgLogicSubLevels(jj).LinkBucket.IndexOf(LinkNumber)
                        Try
                            NodeOut.BPI = level.ProgLogicSubLevels(jj).OutputBPIbucket.Item(listIndex)
                            _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PLCText, "-> NodeOut modification " & NodeOut.BPI.ToString)
                        Catch ex As Exception
                            _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PLCText, "-> ERROR trying to do a NodeOut modification " & NodeOut.BPI.ToString())
                            Dim newNodeOut As New Node3D
                            newNodeOut.BPI = -1
                            NodeOut = newNodeOut
                            _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PLCText, "-> [CATCH] NodeOut modification " & NodeOut.BPI.ToString)
                        End Try
                        Exit For
                    End If
                    ' The node matches but the link is new. A gate that is not a buffer and
                    ' already has an output hands its first output to NodeOut, so every link
                    ' leaving one gate shares that BPI; otherwise -1 requests a new output below.
                    ' Example: an AND sublevel with outputs {12} gives NodeOut.BPI 12 for its
                    ' second outgoing link.
                    SubLevelIndex = jj
                    ' When NodeOut.BPI is -99 or this is the exit level, the loop does not stop
                    ' here, so a later sublevel with the same node number can still take
                    ' SubLevelIndex and the last match wins.
                    If NodeOut.BPI <> -99 And level.LevelNumber <> MaxPLlevel Then
                        'change the NodeOut if it's not a left side, and it's not end of the level.
                        'If the NodesLCM is not a Buffer and the Output Bucket count is greater
                        'than zero then change the NodeOut.BPI.
                        If NodesLCM <> LogicComponentMnemonics.Buffer And level.ProgLogicSubLevels(jj).OutputBPIbucket.Count > 0 Then
                            NodeOut.BPI = level.ProgLogicSubLevels(jj).OutputBPIbucket.Item(0)
                            _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PLCText, "-> NodeOut modification " & NodeOut.BPI.ToString)
                        Else
                            NodeOut.BPI = -1
                            _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PLCText, "NodeOut modification to -1")
                        End If
                        Exit For
                    End If
                End If
            Next
            _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PLCText, "Set Sub Level index " & SubLevelIndex.ToString)
            'We didn't find the new node, let's make a new sublevel.
            If SubLevelIndex < 0 Then
                Dim ProgLogicSubLevel As ProgrammableLogicSubLevelStore.ProgLogSubLevel
                ProgLogicSubLevel = CreateNewSubLevel(NodeNumber, NodesLCM, NodesCounterTimerNumber)
                level.ProgLogicSubLevels.Add(ProgLogicSubLevel)
                SubLevelIndex = level.ProgLogicSubLevels.Count - 1
                ' A fresh sublevel has no output to reuse, so under the same -99 and exit-level
                ' condition NodeOut is set to -1 to request one.
                If NodeOut.BPI <> -99 And level.LevelNumber <> MaxPLlevel Then
                    NodeOut.BPI = -1
                    _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PLCText, "NodeOut modification to -1")
                End If
            End If
            _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PLCText, "Set Sub Level index " & SubLevelIndex.ToString)
            'Sublevel is found or is created. Let's talk to it.
#End Region
            ' Input side: -1 allocates a new input BPI from the level, -99 skips inputs entirely,
            ' and any other value is an existing BPI that is added unless it repeats.
            With level.ProgLogicSubLevels(SubLevelIndex)
                _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PLCText, "Input Bucket count = " & .InputBPIbucket.Count.ToString() & " Output Bucket count = " & .OutputBPIbucket.Count.ToString())
                .LogicComponentMoniker = NodesLCM
                .UpperLeft = NodesPosition
                If NodeIn.BPI = -1 Then
                    NodeIn.BPI = level.NextBPIin
                    _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PLCText, "NodeOut modification to -1")
                    Dim newinBPI As Node3D = New Node3D
                    ' Special gates put the BPI at NodeIn.InputPosition with PlaceAt; this branch
                    ' sets neither needtopushin nor PushBPIin.
                    If SpecialLCM = True Then
                        newinBPI.BPI = NodeIn.BPI
                        .InputBPIbucket.PlaceAt(newinBPI.BPI, NodeIn.InputPosition)
                        _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PLCText, "== Input Bucket Mod " & newinBPI.BPI.ToString)
                    Else
                        newinBPI.BPI = NodeIn.BPI
                        .InputBPIbucket.Add(newinBPI.BPI)
                        _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PLCText, "-> Input Bucket Add " & newinBPI.BPI.ToString)
                        needtopushin = True
                        ' The level's PushBPIin receives the BPI that was just appended, here and
                        ' in the branches below.
                        level.PushBPIin = newinBPI.BPI
                    End If
                ElseIf NodeIn.BPI <> -99 Then
                    Dim NodeInBPI As Node3D = New Node3D
                    NodeInBPI.BPI = NodeIn.BPI
                    If SpecialLCM = True Then
                        .InputBPIbucket.PlaceAt(NodeInBPI.BPI, NodeIn.InputPosition)
                        level.PushBPIin = NodeInBPI.BPI
                        _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PLCText, "-> Input Bucket Add (special LCM) " & NodeInBPI.BPI.ToString)
                    ' For ordinary gates, an empty bucket takes the BPI, a BPI not yet present is
                    ' appended, and a BPI already present is appended again only for a buffer
                    ' whose outputs do not yet hold NodeOut.BPI. Example: a buffer with inputs {5}
                    ' and outputs {8}, given NodeIn 5 and NodeOut 9, ends with inputs {5,5}; with
                    ' NodeOut 8 nothing is added.
                    ElseIf .InputBPIbucket.Count = 0 Then
                        .InputBPIbucket.Add(NodeInBPI.BPI)
                        _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PLCText, "-> Input Bucket Add " & NodeInBPI.BPI.ToString)
                        needtopushin = True
                        level.PushBPIin = NodeInBPI.BPI
                    ElseIf .InputBPIbucket.Contains(NodeInBPI.BPI) = True Then
                        ' The same input and output pair already present means the connection
                        ' repeats, so nothing is added.
                        If .OutputBPIbucket.Contains(NodeOut.BPI) Then
                            _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PLCText, "Skipped Input Bucket Add " & NodeIn.BPI.ToString)
                        Else
                            If NodesLCM = LogicComponentMnemonics.Buffer Then
                                .InputBPIbucket.Add(NodeInBPI.BPI)
                                _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PLCText, "-> Input Bucket Add (not found) " & NodeInBPI.BPI.ToString)
                                needtopushin = True
                                level.PushBPIin = NodeInBPI.BPI
                            End If
                        End If
                    Else
                        .InputBPIbucket.Add(NodeInBPI.BPI)
                        _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PLCText, "-> Input Bucket Add (not found) " & NodeInBPI.BPI.ToString)
                        needtopushin = True
                        level.PushBPIin = NodeInBPI.BPI
                    End If
                End If
                ' Output side, with the same -1 and -99 meanings as the input side.
                Dim NodeOutBPI As New Node3D
                If NodeOut.BPI = -1 Then
                    ' A new output is allocated only while the sublevel has fewer outputs than
                    ' inputs: with inputs {3,4} and outputs {7} a second output is created, with
                    ' inputs {3} and outputs {7} the add is skipped. The link is recorded in both
                    ' cases.
                    If .OutputBPIbucket.Count < .InputBPIbucket.Count Then
                        NodeOut.BPI = level.NextBPIout
                        _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PLCText, "NodeOut modification to -1")
                        NodeOutBPI.BPI = NodeOut.BPI
                        .OutputBPIbucket.Add(NodeOutBPI.BPI)
                        _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PLCText, "-> Output Bucket Add " & NodeOutBPI.BPI.ToString)
                    Else
                        _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PLCText, "Skipped Output bucket add because imbalance.")
                    End If
                    .LinkBucket.Add(LinkNumber)
                    _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PLCText, "-> Link Bucket Add " & LinkNumber.ToString)
                ElseIf NodeOut.BPI <> -99 Then
                    ' An output already present is not added again, and its link is not recorded a
                    ' second time.
                    If .OutputBPIbucket.Contains(NodeOut.BPI) Then
                        _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PLCText, "No Output Bucket Add (Link #) " & LinkNumber.ToString)
                        'Special Case for Bypass Buffer, "+1, to fix bad INPUT
                        If (needtopushin = True And level.LevelNumber = MaxPLlevel) And .LogicComponentMoniker = LogicComponentMnemonics.Buffer Then
                            .InputBPIbucket.RemoveAt(.InputBPIbucket.Count - 1)
                            Dim lev As Integer = level.PreviousBPIin
                            _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PLCText, "<== Input Bucket Removal (Link #) " & LinkNumber.ToString)
                        End If
                    Else
                        ' A new output value goes in together with its link, keeping the two
                        ' buckets aligned by index for the link lookup at the start of this
                        ' method.
                        NodeOutBPI.BPI = NodeOut.BPI
                        .OutputBPIbucket.Add(NodeOutBPI.BPI)
                        _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PLCText, "-> Output Bucket Add " & NodeOutBPI.BPI.ToString)
                        .LinkBucket.Add(LinkNumber)
                        _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PLCText, "-> Link Bucket Add " & LinkNumber.ToString)
                    End If
                End If
            End With
#Region "Happiness Check"
            _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PLCText, "------------------- Happy Check ---------------")
            ' Logged only; the result of AmIHappy does not change what was stored.
            If level.ProgLogicSubLevels(SubLevelIndex).AmIHappy Then
                _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PLCText, "The Sublevels are happy.")
            Else
                _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PLCText, "SubLevels are NOT happy. " & level.ProgLogicSubLevels(SubLevelIndex).WhyAmIHappy)
            End If
#End Region
            _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PLCText, "------------------- Set Sub Level departure ---------------")

        End Sub

        ''' <summary>
        ''' Builds a detached sublevel that the caller then adds to a level. The gate code from
        ''' LcmEnumToPLCCode is checked only here, and an "ERR" result marks the whole compile bad
        ''' through CodeIsGood and WhyCodeIsBad; newNode only carries the values put into the
        ''' buckets.
        ''' </summary>
        Private Function CreateNewSubLevel(ByVal nodeNum As Integer, ByVal lcm As LogicComponentMnemonics, ByVal ctn As Integer) As ProgrammableLogicSubLevelStore.ProgLogSubLevel
            _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PLCText, "Create New Sub Level for node # " & nodeNum.ToString())
            Dim NewSubLevel As New ProgrammableLogicSubLevelStore.ProgLogSubLevel
            With NewSubLevel
                .NodeNumber = nodeNum
                .LogicComponentMoniker = lcm
                .CounterTimerNumber = ctn
            End With
            Dim newNode As Node3D = New Node3D
            With newNode
                .BPI = -290
                .NodeName = LcmEnumToPLCCode(lcm) 'This would be the only place when the logic gate is actually entered into the code. elsewhere, it is just
                'messed with because of this.
                If .NodeName = "ERR" Then
                    CodeIsGood = False
                    WhyCodeIsBad = "Gate type was mangled"
                End If
            End With
            ' Counters get three and the two latch types two identical input entries, so these
            ' gates start with that many entries; SetSubLevel then fills them through PlaceAt at
            ' the node's InputPosition rather than appending.
            If lcm = LogicComponentMnemonics.Counter Then
                NewSubLevel.InputBPIbucket.Add(newNode.BPI)
                NewSubLevel.InputBPIbucket.Add(newNode.BPI)
                NewSubLevel.InputBPIbucket.Add(newNode.BPI)
            ElseIf lcm = LogicComponentMnemonics.ResetPriorityLatch Or lcm = LogicComponentMnemonics.SetPriorityLatch Then
                NewSubLevel.InputBPIbucket.Add(newNode.BPI)
                NewSubLevel.InputBPIbucket.Add(newNode.BPI)
            End If
            Return NewSubLevel
        End Function

        ''' <summary>
        ''' Finds the box whose BoxNumber matches the field (lvlNum is a box index here, not a
        ''' level), appends a new box named BoxMoniker when none exists, and passes it on to
        ''' SetLevel. MadeNewBox is always left False.
        ''' </summary>
        Private Sub GetSetStuff(ByRef NodeIn As Node3D, ByRef NodeOut As Node3D, ByRef MadeNewBox As Boolean)
            MadeNewBox = False
            Dim bli As New ProgrammableLogicBoxStore.ProgLogBoxItem
            Dim lvlNum As Integer = -1
            For indexjj As Integer = 0 To pls.Count - 1
                If pls(indexjj).BoxNumber = BoxNumber Then
                    lvlNum = indexjj
                    Exit For
                End If
            Next
            If lvlNum < 0 Then
                Dim newbox As New ProgrammableLogicBoxStore.ProgLogBoxItem
                newbox.BoxNumber = BoxNumber
                newbox.BoxName = BoxMoniker
                pls.Add(newbox)
                lvlNum = pls.Count - 1
            End If
            SetLevel(pls(lvlNum), NodeIn, NodeOut)
        End Sub

        Private Function GetSetBox(ByVal index As Integer, ByVal levNumber As Integer, ByVal nodeNum As Integer, ByVal lcm As LogicComponentMnemonics, ByRef BPIin As Integer, ByRef BPIout As Integer, ByRef MadeNewBox As Boolean, ByVal CTn As Integer, ByRef NodeIn As Node3D, ByRef NodeOut As Node3D, ByVal NewBoxName As String) As ProgrammableLogicBoxStore.ProgLogBoxItem
            _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PLCText, "Get Set Box " & index.ToString & " (level " & levNumber.ToString & " )")
            MadeNewBox = False
            Dim bliForack As New ProgrammableLogicBoxStore.ProgLogBoxItem
            For Each bliForack In pls
                If bliForack.BoxNumber = index Then
                    Return bliForack
                End If
            Next
            MadeNewBox = True
            Dim availBox As New ProgrammableLogicBoxStore.ProgLogBoxItem
            availBox.BoxNumber = index
            availBox.BoxName = NewBoxName
            Dim lvl As New ProgrammableLogicLevelStore.ProgLogLevel
            availBox.ProgLogicLevels.Add(lvl)
            availBox.ProgLogicLevels(0).LevelNumber = levNumber
            Dim ProgramableLogicSubLevel As New ProgrammableLogicSubLevelStore.ProgLogSubLevel
            ProgramableLogicSubLevel = CreateNewSubLevel(nodeNum, lcm, CTn)
            availBox.ProgLogicLevels(0).ProgLogicSubLevels.Add(ProgramableLogicSubLevel)
            availBox.ProgLogicLevels(0).ProgLogicSubLevels(0).NodeNumber = nodeNum
            availBox.ProgLogicLevels(0).ProgLogicSubLevels(0).LogicComponentMoniker = lcm
            With availBox.ProgLogicLevels(0).ProgLogicSubLevels(0)
                If BPIin = -1 Then
                    If SpecialLCM = True Then
                        NodeIn.BPI = availBox.ProgLogicLevels(0).NextBPIin
                        .InputBPIbucket.PlaceAt(NodeIn.BPI, NodeIn.InputPosition)
                        _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PLCText, "-> Input Bucket special LCM Mod " & NodeIn.BPI.ToString() & " @ " & NodeIn.InputPosition)
                    Else
                        NodeIn.BPI = availBox.ProgLogicLevels(0).NextBPIin
                        .InputBPIbucket.Add(NodeIn.BPI)
                        _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PLCText, "-> Input Bucket Add " & NodeIn.BPI.ToString)
                    End If
                ElseIf BPIin <> -99 Then
                    'In here, we "know" NodeIn.BPI is totally okay...because we just checked it above.
                    NodeIn.BPI = BPIin
                    If SpecialLCM = True Then
                        .InputBPIbucket.PlaceAt(NodeIn.BPI, NodeIn.InputPosition)
                        _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PLCText, "-> Input Bucket special LCM Mod " & NodeIn.BPI.ToString() & " @ " & NodeIn.InputPosition)
                    Else
                        .InputBPIbucket.Add(BPIin)
                        _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PLCText, "-> Input Bucket Add " & NodeIn.BPI.ToString)
                    End If
                End If
                If BPIout = -1 Then
                    'we were just an entrance point. create a new bpi-out and throw it away
                    NodeOut.BPI = availBox.ProgLogicLevels(0).NextBPIout
                    .OutputBPIbucket.Add(NodeOut.BPI)
                    _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PLCText, "-> Output Bucket Add " & NodeOut.BPI.ToString)
                ElseIf BPIout <> -99 Then
                    'In here, we "know" NodeIn.BPI is totally okay...because we just checked it above.
                    NodeOut.BPI = BPIout
                    .OutputBPIbucket.Add(NodeOut.BPI)
                    _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PLCText, "-> Output Bucket Add " & NodeOut.BPI.ToString)
                End If
            End With
            pls.Add(availBox)
            Return availBox
        End Function

        ''' <summary>
        ''' Returns the stored box with that number; when none matches, a new empty box is returned
        ''' without being added to the store, so anything GetLevel adds to it is not kept.
        ''' </summary>
        Private Function GetBox(ByVal index As Integer) As ProgrammableLogicBoxStore.ProgLogBoxItem
            Dim bliForack As New ProgrammableLogicBoxStore.ProgLogBoxItem
            For Each bliForack In pls
                If bliForack.BoxNumber = index Then
                    Return bliForack
                End If
            Next
            Dim availBox As New ProgrammableLogicBoxStore.ProgLogBoxItem
            Return availBox
        End Function

        ''' <summary>
        ''' Counts boxes only, not levels or sublevels.
        ''' </summary>
        Public Function GetNumberOfBoxes() As Integer
            Return pls.Count
        End Function

        ''' <summary>
        ''' "Empty" is returned when no box has that number, which a caller cannot tell apart from a
        ''' box actually named "Empty".
        ''' </summary>
        Public Function GetNameOfBox(ByVal boxNumber As Integer) As String
            Dim bli As New ProgrammableLogicBoxStore.ProgLogBoxItem
            For Each bli In pls
                If bli.BoxNumber = boxNumber Then
                    Return bli.BoxName
                End If
            Next
            Return "Empty"
        End Function

        ''' <summary>
        ''' index is a position in the store from 0 to GetNumberOfBoxes() - 1, not a box number;
        ''' together these two let a caller walk all boxes and then query each by number.
        ''' </summary>
        Public Function GetBoxNumber(ByVal index As Integer) As Integer
            Return pls(index).BoxNumber
        End Function

        ''' <summary>
        ''' Returns 0 when no box matches, because a Visual Basic function that ends without Return
        ''' yields the default value of its type.
        ''' </summary>
        Public Function GetNumberOfLevels(ByVal boxNumber As Integer) As Integer
            Dim bli As New ProgrammableLogicBoxStore.ProgLogBoxItem
            For Each bli In pls
                If bli.BoxNumber = boxNumber Then
                    Return bli.ProgLogicLevels.Count
                End If
            Next
        End Function

        ''' <summary>
        ''' Levels are matched by LevelNumber, and a missing one is created and appended to the box,
        ''' so the Get methods below can add empty levels to a stored box.
        ''' </summary>
        Private Function GetLevel(ByRef box As ProgrammableLogicBoxStore.ProgLogBoxItem, ByVal index As Integer) As ProgrammableLogicLevelStore.ProgLogLevel
            Dim level As New ProgrammableLogicLevelStore.ProgLogLevel
            For Each level In box.ProgLogicLevels
                If level.LevelNumber = index Then
                    Return level
                End If
            Next
            Dim lev As New ProgrammableLogicLevelStore.ProgLogLevel
            lev.LevelNumber = index
            box.ProgLogicLevels.Add(lev)
            Return lev
        End Function

        ''' <summary>
        ''' Asking for a level the box lacks adds that level to the box as a side effect.
        ''' </summary>
        Public Function GetNumberOfSubLevels(ByVal boxNumber As Integer, ByVal levelNumber As Integer) As Integer
            Return GetLevel(GetBox(boxNumber), levelNumber).ProgLogicSubLevels.Count
        End Function

        ''' <summary>
        ''' Builds one line per sublevel: gate code, a colon, then the buckets. Level 0 and
        ''' MaxPLlevel use the entry and exit formats, which leave out the counter or timer number;
        ''' the other levels use BucketsToString. For example a middle-level sublevel with inputs
        ''' {3,4} and outputs {7} gives "&lt;code&gt;:3,4:7:". subLevelNumber is a list index.
        ''' </summary>
        Public Function GetSubLevelLeftString(ByVal boxNumber As Integer, ByVal levelNumber As Integer, ByVal subLevelNumber As Integer) As String
            Dim sl As New ProgrammableLogicSubLevelStore.ProgLogSubLevel
            Dim box As ProgrammableLogicBoxStore.ProgLogBoxItem = GetBox(boxNumber)
            Dim level As ProgrammableLogicLevelStore.ProgLogLevel = GetLevel(box, levelNumber)
            Dim strToReturn As String = ""
            sl = level.ProgLogicSubLevels(subLevelNumber)
            strToReturn = strToReturn & LcmEnumToPLCCode(sl.LogicComponentMoniker)
            strToReturn = strToReturn & ":"
            If levelNumber = 0 Then
                strToReturn = strToReturn & EntryBucketsToString(sl)
            ElseIf levelNumber = MaxPLlevel Then
                strToReturn = strToReturn & ExitBucketsToString(sl)
            Else
                strToReturn = strToReturn & BucketsToString(sl)
            End If
            Return strToReturn
        End Function

        Public Function GetNumberOfEntryPoints(ByVal boxNumber As Integer) As Integer
            ' Counts the inputs of the first sublevel at level 0, where AddEntryPoint collects
            ' entry buffers, since they all share BufferNodeNumber and reuse the first matching
            ' buffer sublevel.
            Return GetLevel(GetBox(boxNumber), 0).ProgLogicSubLevels(0).InputBPIbucket.Count
        End Function

        Public Function GetNumberOfExitPoints(ByVal boxNumber As Integer) As Integer
            ' Counts the outputs of the first sublevel at the exit level, the counterpart of the
            ' entry count above.
            Return GetLevel(GetBox(boxNumber), MaxPLlevel).ProgLogicSubLevels(0).OutputBPIbucket.Count
        End Function

        ''' <summary>
        ''' Layout is the inputs joined by commas, a colon, the outputs joined by commas, a colon,
        ''' and then the counter or timer number for those types only. Example: a counter with
        ''' inputs {1,2,3}, output {9} and CounterTimerNumber 4 gives "1,2,3:9:4"; empty buckets on
        ''' a plain gate give "::".
        ''' </summary>
        Private Function BucketsToString(ByVal sublevel As ProgrammableLogicSubLevelStore.ProgLogSubLevel) As String
            Dim result As String = ""
            Dim value As Integer
            For jj As Integer = 0 To sublevel.InputBPIbucket.Count - 1
                value = sublevel.InputBPIbucket.Item(jj)
                result &= value.ToString() & ","
            Next
            result = result.TrimEnd(","c)
            result &= ":"
            For jj As Integer = 0 To sublevel.OutputBPIbucket.Count - 1
                value = sublevel.OutputBPIbucket.Item(jj)
                result &= value.ToString() & ","
            Next
            result = result.TrimEnd(","c)
            result &= ":"
            If IsCounterOrTimer(sublevel.LogicComponentMoniker) Then
                result &= sublevel.CounterTimerNumber
            End If
            result = result.TrimEnd(","c)
            Return result
        End Function

        ''' <summary>
        ''' Same inputs:outputs: layout with no counter field. If reading a bucket throws, "-29," is
        ''' appended after whatever was already written and a message box is shown, so a string is
        ''' still returned.
        ''' </summary>
        Private Function EntryBucketsToString(ByVal sublevel As ProgrammableLogicSubLevelStore.ProgLogSubLevel) As String
            Dim result As String = ""
            Dim value As Integer
            Try
                For jj As Integer = 0 To sublevel.InputBPIbucket.Count - 1
                    value = sublevel.InputBPIbucket.Item(jj)
                    result &= value.ToString() & ","
                Next
            Catch ex As Exception
                result &= "-29,"
                MsgBox("Non-Entry/Exit Point in Input BPI bucket. OH NO! EntryBucketsToString")
            End Try
            result = result.TrimEnd(","c)
            result &= ":"
            Try
                For jj As Integer = 0 To sublevel.OutputBPIbucket.Count - 1
                    value = sublevel.OutputBPIbucket.Item(jj)
                    result &= value.ToString() & ","
                Next
            Catch ex As Exception
                result &= "-29,"
                MsgBox("Non-Entry/Exit Point in Output BPI bucket. OH NO! EntryBucketsToString")
            End Try
            result = result.TrimEnd(","c)
            result &= ":"

            result = result.TrimEnd(","c)
            Return result
        End Function

        ''' <summary>
        ''' Same layout and error handling as EntryBucketsToString, used for the exit level.
        ''' </summary>
        Private Function ExitBucketsToString(ByVal sublevel As ProgrammableLogicSubLevelStore.ProgLogSubLevel) As String
            Dim result As String = ""
            Dim value As Integer
            Try
                For jj As Integer = 0 To sublevel.InputBPIbucket.Count - 1
                    value = sublevel.InputBPIbucket.Item(jj)
                    result &= value.ToString() & ","
                Next
            Catch ex As Exception
                result &= "-29,"
                MsgBox("Exit Point in Input BPI bucket. OH NO! EntryBucketsToString")
            End Try
            result = result.TrimEnd(","c)
            result &= ":"
            Try
                For jj As Integer = 0 To sublevel.OutputBPIbucket.Count - 1
                    value = sublevel.OutputBPIbucket.Item(jj)
                    result &= value.ToString() & ","
                Next
            Catch ex As Exception
                result &= "-29,"
                MsgBox("Exit Point in Output BPI bucket. OH NO! EntryBucketsToString")
            End Try
            result = result.TrimEnd(","c)
            result &= ":"

            result = result.TrimEnd(","c)
            Return result
        End Function

        ''' <summary>
        ''' A very simple function that takes an LCM and returns true if it is either a counter or a timer.
        ''' </summary>
        Protected Function IsCounterOrTimer(ByVal lcm As LogicComponentMnemonics) As Boolean
            ' The latch types are not included, so this test and SpecialLCM overlap only on
            ' Counter.
            Return (lcm = LogicComponentMnemonics.Counter Or lcm = LogicComponentMnemonics.DropOutTimer _
                Or lcm = LogicComponentMnemonics.PickupTimer)
        End Function

        Private Function GetSubLevel(ByRef level As ProgrammableLogicLevelStore.ProgLogLevel, ByVal nodeNum As Integer, ByVal lcm As LogicComponentMnemonics, ByVal ctn As Integer) As ProgrammableLogicSubLevelStore.ProgLogSubLevel
            Dim indexSL As New ProgrammableLogicSubLevelStore.ProgLogSubLevel
            For Each indexSL In level.ProgLogicSubLevels
                If indexSL.NodeNumber = nodeNum Then
                    Return indexSL
                End If
            Next
            Dim newSL As ProgrammableLogicSubLevelStore.ProgLogSubLevel
            newSL = CreateNewSubLevel(nodeNum, lcm, ctn)
            level.ProgLogicSubLevels.Add(newSL)
            Return newSL
        End Function

        ''' <summary>
        ''' Hands over to GetSetStuff; every other input comes from the fields set just before this
        ''' call.
        ''' </summary>
        Private Sub FindOrMakeSubLevel(ByRef NodeIn As Node3D, ByRef NodeOut As Node3D)
            Dim madeNewBox As Boolean = False
            GetSetStuff(NodeIn, NodeOut, madeNewBox) 'called level above for actual work.
        End Sub

        ''' <summary>
        ''' Records an entry of a box at level 0 as a buffer, with the entry node on the input side.
        ''' The ByRef NodeOut comes back holding the buffer's output BPI for the caller to use as
        ''' the next connection's input; for example with both BPIs at -1 the input takes the
        ''' level's next input BPI and a new output is added while the buffer has fewer outputs than
        ''' inputs.
        ''' </summary>
        Public Sub AddEntryPoint(ByVal NodeIn As Node3D, ByVal boxName As String, ByVal linkNum As Integer, ByRef NodeOut As Node3D)
            _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PLCText, "Add Entry Point.")
            BoxNumber = NodeIn.boxnumber
            NodesLayer = NodeIn.LayerNumber
            NodesPosition = NodeIn.UpperLeft
            BoxMoniker = boxName
            LevelNumber = 0
            LinkNumber = linkNum
            NodeNumber = BufferNodeNumber
            NodesLCM = LogicComponentMnemonics.Buffer
            NodesCounterTimerNumber = 0
            SpecialLCM = False
            ' Each Add method lowers InputPosition of the node it forwards by one per call, so a
            ' node passed through several calls is lowered several times; AddNextLeftPoint saves
            ' and restores it for that reason.
            NodeOut.InputPosition -= 1
            FindOrMakeSubLevel(NodeIn, NodeOut)
        End Sub

        Public Sub AddNextLeftPoint(ByVal NodeLeft As Node3D, ByVal boxName As String, ByVal levelnumFrom As Integer, ByVal levelnumTo As Integer, ByVal linkNum As Integer, ByVal nodeNum As Integer, ByVal lcm As LogicComponentMnemonics, ByRef rightNode As Node3D)
            _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PLCText, "Add Next Left Point.")
            ' A target past the last level is clamped to MaxPLlevel with a beep instead of an
            ' error.
            If levelnumTo > MaxPLlevel Then
                levelnumTo = MaxPLlevel
                Beep()
            End If
            ' NodeLeft goes in as NodeOut with BPI -99, so SetSubLevel works only on the input
            ' side taken from rightNode.
            With NodeLeft
                .BPI = -99 'just get rid of this junk.
                BoxMoniker = boxName
                BoxNumber = .boxnumber
                NodesLayer = .LayerNumber
                NodesPosition = .UpperLeft
            End With
            LinkNumber = linkNum
            'Counter is defined as (for this and other fcts)...ALL connections
            ' to and from a counter get the same number. 
            NodeNumber = nodeNum
            rightNode.InputPosition -= 1
            NodesCounterTimerNumber = NodeLeft.CounterTimerNumber
            ' hanginto keeps the lowered position because each AddRightPoint below lowers
            ' rightNode's InputPosition again; it is put back before the final gate, which needs
            ' it for PlaceAt.
            Dim hanginto As Integer = rightNode.InputPosition
            ' Adjacent levels connect directly; any other gap, including a target at or below
            ' levelnumFrom, is bridged with buffers.
            If levelnumTo = levelnumFrom + 1 Then
                LevelNumber = levelnumTo
                NodesLCM = lcm
                ' The first = assigns and the others compare, so SpecialLCM becomes True for
                ' Counter, ResetPriorityLatch or SetPriorityLatch.
                SpecialLCM = lcm = LogicComponentMnemonics.Counter Or lcm = LogicComponentMnemonics.ResetPriorityLatch _
                Or lcm = LogicComponentMnemonics.SetPriorityLatch
                FindOrMakeSubLevel(rightNode, NodeLeft)
            Else
                ' Bridging: the signal enters a buffer at the next level, AddRightPoint gives that
                ' buffer an output that lands in rightNode.BPI, and each loop pass repeats this
                ' one level higher until the real gate at levelnumTo takes the last buffer's
                ' output as its input. Example: from 1 to 4 builds buffers at levels 2 and 3 and
                ' the gate at 4; from 1 to 3 skips the loop.
                LevelNumber = levelnumFrom + 1
                NodeNumber = BufferNodeNumber
                NodesLCM = LogicComponentMnemonics.Buffer
                SpecialLCM = False
                FindOrMakeSubLevel(rightNode, NodeLeft)
                AddRightPoint(NodeLeft, boxName, levelnumFrom + 1, linkNum, BufferNodeNumber, LogicComponentMnemonics.Buffer, rightNode)
                Dim junkBPI As Integer = rightNode.BPI
                ' The loop counter is the LevelNumber field itself, so each FindOrMakeSubLevel in
                ' the loop works on the current pass's level, using the buffer node number and
                ' type left in the fields by the previous AddRightPoint.
                For LevelNumber = levelnumFrom + 2 To levelnumTo - 1
                    FindOrMakeSubLevel(rightNode, NodeLeft)
                    Dim jBPI As New Node3D
                    jBPI.BPI = -1
                    AddRightPoint(NodeLeft, boxName, LevelNumber, linkNum, BufferNodeNumber, LogicComponentMnemonics.Buffer, jBPI)
                    junkBPI = jBPI.BPI
                    rightNode.BPI = junkBPI
                Next
                ' Restores the gate's own level, node, position and type, which the buffer calls
                ' overwrote.
                LevelNumber = levelnumTo
                NodeNumber = nodeNum
                rightNode.InputPosition = hanginto
                NodesLCM = lcm
                SpecialLCM = lcm = LogicComponentMnemonics.Counter Or lcm = LogicComponentMnemonics.ResetPriorityLatch _
                Or lcm = LogicComponentMnemonics.SetPriorityLatch
                FindOrMakeSubLevel(rightNode, NodeLeft)

            End If
        End Sub

        ''' <summary>
        ''' Records the output side of a link on node nodenum at levelnum. The input node is a fresh
        ''' one with BPI -99, so no input is added, and the ByRef nodeLeft comes back with the
        ''' output BPI that SetSubLevel reused or allocated; NodeRight supplies only the box, layer,
        ''' position and counter or timer number.
        ''' </summary>
        Public Sub AddRightPoint(ByVal NodeRight As Node3D, ByVal boxName As String, ByVal levelnum As Integer, ByVal linkNum As Integer, ByVal nodenum As Integer, ByVal lcm As LogicComponentMnemonics, ByRef nodeLeft As Node3D)
            _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PLCText, "Add Right Point.")
            With NodeRight
                BoxNumber = .boxnumber
                NodesLayer = .LayerNumber
                NodesPosition = .UpperLeft
            End With
            BoxMoniker = boxName
            LevelNumber = levelnum
            LinkNumber = linkNum
            NodeNumber = nodenum
            NodesLCM = lcm
            NodesCounterTimerNumber = NodeRight.CounterTimerNumber
            SpecialLCM = lcm = LogicComponentMnemonics.Counter Or lcm = LogicComponentMnemonics.ResetPriorityLatch _
                Or lcm = LogicComponentMnemonics.SetPriorityLatch
            nodeLeft.InputPosition -= 1
            Dim testbpi As Node3D = New Node3D
            testbpi.BPI = -99 ' we aren't doing a BPI from here. Only logic components can do that
            FindOrMakeSubLevel(testbpi, nodeLeft)
        End Sub

        ''' <summary>
        ''' Connects NodeIn's BPI to an exit buffer at levelnumTo, with NodeOut as that buffer's
        ''' output side. Levels in between are bridged with buffers as in AddNextLeftPoint, but here
        ''' the BPI travels in LeftBPInode, whose BPI each AddRightPoint replaces with that level's
        ''' buffer output.
        ''' </summary>
        Public Sub AddExitPoint(ByVal NodeOut As Node3D, ByVal boxName As String, ByVal levelnumFrom As Integer, ByVal levelnumTo As Integer, ByVal linkNum As Integer, ByRef NodeIn As Node3D)
            _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PLCText, ">Add Exit Point.")
            With NodeOut
                BoxNumber = NodeOut.boxnumber
                NodesLayer = NodeOut.LayerNumber
                NodesPosition = NodeOut.UpperLeft
            End With
            BoxMoniker = boxName
            LinkNumber = linkNum
            NodeNumber = BufferNodeNumber
            NodesLCM = LogicComponentMnemonics.Buffer
            NodesCounterTimerNumber = 0
            SpecialLCM = False
            NodeIn.InputPosition -= 1
            If levelnumTo = levelnumFrom + 1 Then
                LevelNumber = levelnumTo
                _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PLCText, ">>Find or Make Sub Level.")
                FindOrMakeSubLevel(NodeIn, NodeOut)
            Else
                Dim LeftBPInode As Node3D = New Node3D
                LeftBPInode.BPI = NodeIn.BPI
                LevelNumber = levelnumFrom + 1
                Dim RightBPInode As Node3D = New Node3D
                RightBPInode.BPI = -99 ' we aren't doing a BPI from here. Only logic components can do that
                _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PLCText, ">>Find or Make Sub Level.")
                ' The first buffer takes the incoming BPI with no output side (-99); AddRightPoint
                ' then writes its output into LeftBPInode for the next level.
                FindOrMakeSubLevel(LeftBPInode, RightBPInode)
                Dim RightBPInodeNext As Node3D = New Node3D
                RightBPInodeNext.BPI = -1
                _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PLCText, ">>>Add Right Point.")
                AddRightPoint(NodeOut, boxName, levelnumFrom + 1, linkNum, BufferNodeNumber, LogicComponentMnemonics.Buffer, LeftBPInode)
                For LevelNumber = levelnumFrom + 2 To levelnumTo - 1
                    Dim RightBPInodeLoop As New Node3D
                    RightBPInodeLoop.BPI = -99
                    _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PLCText, ">>>>Find or Make Sub Level.")
                    FindOrMakeSubLevel(LeftBPInode, RightBPInodeLoop)
                    _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PLCText, ">>>>>Add Right Point.")
                    AddRightPoint(NodeOut, boxName, LevelNumber, linkNum, BufferNodeNumber, LogicComponentMnemonics.Buffer, LeftBPInode)
                Next
                LevelNumber = levelnumTo
                Dim LeftBPInodeExit As New Node3D
                LeftBPInodeExit.BPI = LeftBPInode.BPI
                _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PLCText, ">>>>>>Find or Make Sub Level.")
                ' The last bridged output becomes the input of the exit-level buffer, whose output
                ' side is NodeOut.
                FindOrMakeSubLevel(LeftBPInodeExit, NodeOut)
            End If
            _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PLCText, ">>>>>>>>END of Add Exit Point.")
        End Sub
#End Region
#Region "Private Methods"

#End Region
#Region "Protected Methods"
        'For debugging
        Private Sub PageThroughBox(ByVal index As Integer, ByVal strm As IO.StreamWriter)

            Dim myError As IO.TextWriter = Console.Error
            Dim tmpbox As New ProgrammableLogicBoxStore.ProgLogBoxItem
            tmpbox = pls(index)
            ' Writes "Box:number,name;", then "Level:n;" for each level, then for each sublevel
            ' "node-code:inputs,:outputs,:;" with trailing commas kept, followed by a line with
            ' the box number and name and either the level-0 inputs run together, the exit-level
            ' outputs each followed by ": ", or UpperLeft X,Y for other levels. Bucket read errors
            ' go to Console.Error and the line continues.
            strm.WriteLine("Box:" & tmpbox.BoxNumber & "," & tmpbox.BoxName & ";")
            Dim PLL As New ProgrammableLogicLevelStore.ProgLogLevel
            For Each PLL In tmpbox.ProgLogicLevels
                strm.WriteLine("Level:" & PLL.LevelNumber & ";")
                Dim PLSL As New ProgrammableLogicSubLevelStore.ProgLogSubLevel
                For Each PLSL In PLL.ProgLogicSubLevels
                    strm.Write(PLSL.NodeNumber & "-")
                    strm.Write(LcmEnumToPLCCode(PLSL.LogicComponentMoniker) & ":")
                    Dim bpi As Integer
                    Dim indexBPIa As Integer
                    Try
                        For indexBPIa = 0 To PLSL.InputBPIbucket.Count - 1
                            bpi = PLSL.InputBPIbucket.Item(indexBPIa)
                            strm.Write(bpi.ToString() & ",")
                        Next
                    Catch ex As Exception
                        myError.WriteLine("Was expecting an object in level 0 Input BPI bucket.")
                        myError.WriteLine("Error message was --> " & ex.Message)
                    End Try
                    strm.Write(":")
                    Try
                        For indexBPIa = 0 To PLSL.OutputBPIbucket.Count - 1
                            bpi = PLSL.OutputBPIbucket.Item(indexBPIa)
                            strm.Write(bpi.ToString() & ",")
                        Next
                    Catch ex As Exception
                        myError.WriteLine("Was expecting an object in level 0 Output BPI bucket.")
                        myError.WriteLine("Error message was --> " & ex.Message)
                    End Try
                    strm.Write(":")
                    strm.WriteLine(";")
                    strm.Write("layer # and name>>> " & tmpbox.BoxNumber & "," & tmpbox.BoxName)
                    strm.Write(" coordinates >>> ")
                    If PLL.LevelNumber = 0 Then
                        Try
                            For indexBPIa = 0 To PLSL.InputBPIbucket.Count - 1
                                bpi = PLSL.InputBPIbucket.Item(indexBPIa)
                                strm.Write(bpi.ToString())
                            Next
                        Catch ex As Exception
                            myError.WriteLine("Was expecting an object in level 0 Input BPI bucket.")
                            myError.WriteLine("Error message was --> " & ex.Message)
                        End Try
                    ElseIf PLL.LevelNumber = MaxPLlevel Then
                        Try
                            For indexBPIa = 0 To PLSL.OutputBPIbucket.Count - 1
                                bpi = PLSL.OutputBPIbucket.Item(indexBPIa)
                                strm.Write(bpi.ToString() & ": ")
                            Next
                        Catch ex As Exception
                            myError.WriteLine("Was expecting an object in level 0 Input BPI bucket.")
                            myError.WriteLine("Error message was --> " & ex.Message)
                        End Try
                    Else
                        strm.Write(PLSL.UpperLeft.X.ToString() & "," & PLSL.UpperLeft.Y.ToString())
                    End If
                    strm.WriteLine(";")
                Next
            Next
        End Sub

        Private Function BoxChecks(ByRef boxLevels As ArrayList) As Boolean
            Dim goodRunning As Boolean = True
            _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PLCText, "======= Box checking started.")
            ' Runs the happiness check once per stored box, ANDs the results and logs each pass,
            ' so one failure makes the whole result False.
            For kk As Integer = 0 To pls.Count - 1
                Dim happy As Boolean
                Dim WhyIsItBad As String = String.Empty
                'Clear my mind.
                happy = PLCcodeHappinessCheck(kk, WhyIsItBad)
                goodRunning = goodRunning And happy
                If happy Then
                    _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PLCText, "PLC code passed quality checks.")
                Else
                    _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PLCText, "PLC code failed quality checks on level # " & kk.ToString())
                    _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PLCText, "### failure was " & WhyIsItBad)
                End If
            Next
            _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PLCText, "======= Box checking finished.")
            Return goodRunning
        End Function

        ''' <summary>
        ''' level is not read: each call returns pls.CheckHappiness over the whole store and copies
        ''' its reason into WhyCodeIsBad, so every pass of BoxChecks gets the same answer.
        ''' </summary>
        Private Function PLCcodeHappinessCheck(ByRef level As Integer, ByRef ReasonForUnHappiness As String) As Boolean
            ' Happiness takes on a slightly different meaning here
            Dim Happy As Boolean
            Dim reason As String = String.Empty
            Happy = pls.CheckHappiness(reason)
            ReasonForUnHappiness = reason
            WhyCodeIsBad = reason
            Return Happy
        End Function

#End Region
#Region "Other Public Methods"
        ''' <summary>
        ''' Checks the logic boxes and writes each of them to the writer.
        ''' </summary>
        Public Sub PrintOut(ByVal writer As IO.StreamWriter)
            ' Checks come first, then printing; a failed check clears CodeIsGood, but every box is
            ' still written, and the fixed "Tell me stuff." line always ends the output.
            Dim foobar As New ArrayList
            If BoxChecks(foobar) = True Then
                _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PLCText, "Logic Box checked out fine.")
            Else
                CodeIsGood = False
                _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PLCText, "Logic Box did NOT check out fine.")
            End If
            For jj As Integer = 0 To pls.Count - 1
                PageThroughBox(jj, writer)
            Next

            writer.WriteLine("Tell me stuff.")
        End Sub

#End Region

    End Class

End Namespace
