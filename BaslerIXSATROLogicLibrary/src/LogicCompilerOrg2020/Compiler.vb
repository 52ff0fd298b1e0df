Imports System
Imports System.IO
Imports System.ComponentModel
Imports System.Math
Imports Basler.IXSATRO.LogicLibrary.LogicCommon
Imports Basler.IXSATRO.LogicLibrary.BaslerGoObjects
Imports Basler.IXSATRO.LogicLibrary.BaslerMarkers
Imports Basler.IXSATRO.LogicLibrary.LogicCompilerOrg2020

Namespace LogicCompilerOrg2020
    ''' <summary>
    ''' Runs the compile in phases 0 to 3. Each phase runs only if the one before it passed, and all
    ''' phases share one file handler and one setup data object.
    ''' </summary>
    Public Class Compiler
        Inherits Basler.IXSATRO.LogicLibrary.LogicCompilerOrg2020.CompilerBaseClass
        Implements ILogicCompiler

#Region " Class Level Variables "

        Public MaxNonFeedbackBPI As Integer

        'this is the MASTER programmable equation store!
        Public plB As New PLEquationStore

        'The Progr. Logic Code data object
        Public MyPLC As ProgrammableLogicMaster

        ''' <summary>
        ''' This is only read by a full compile. A partial compile always checks MaxPLlevel against
        ''' MaxPLLevelAllowed.
        ''' </summary>
        Private _dynamicCheckOfMaxPLLevel As Boolean = False
        Public Property DynamicCheckOfMaxPLLevel() As Boolean Implements ILogicCompiler.DynamicCheckOfMaxPLLevel
            Get
                Return _dynamicCheckOfMaxPLLevel
            End Get
            Set(ByVal value As Boolean)
                _dynamicCheckOfMaxPLLevel = value
            End Set
        End Property

#End Region

#Region " Setup For New Concept on Tapping Feedback Modifier Paths "

        ''' <summary>
        ''' This is True only while PartialCompile runs and is reset in its Finally. While it is
        ''' set, Phase1 judges success by level depth alone and ignores bad paths.
        ''' </summary>
        Public _partialCompileMode As Boolean = False

        ''' <summary>
        ''' Both counts are copied from the path finder in Phase1. When phase 1 fails, Compile uses
        ''' them to decide which message to show.
        ''' </summary>
        Private _totalPaths As Integer
        Private _totalBadPaths As Integer

#End Region

#Region " Compiler Phase Info "

        ''' <summary>
        ''' Holds -1 before any phase and goes up by one as each phase passes, so it names the last
        ''' phase that passed. The phase that threw is not recorded here.
        ''' </summary>
        Private _lastPhaseCompleted As Integer = -1
        Public ReadOnly Property LastPhaseCompleted() As Integer Implements ILogicCompiler.LastPhaseCompleted
            Get
                Return _lastPhaseCompleted
            End Get
        End Property

#End Region

#Region " Compiler Files "

        Private _myFileHandler As ICompilerFileHandler
        Public ReadOnly Property MyFileHandler() As ICompilerFileHandler Implements ILogicCompiler.MyFileHandler
            Get
                Return _myFileHandler
            End Get
        End Property

#End Region

#Region " Setups for Explorer and Tourist Classes "

        Private _myExplorer As Explorer

#End Region

#Region " Quiet Mode Stuff "

        Private _quietMode As Boolean
        ''' <summary>
        ''' The setter dereferences _myExplorer, and ShouldBeQuiet dereferences MyPathFinder. Both
        ''' must exist before this is set, which is why the constructor creates them.
        ''' </summary>
        Public Property QuietMode() As Boolean
            Get
                Return _quietMode
            End Get
            Set(ByVal value As Boolean)
                _quietMode = value
                ' Phase1 replaces _myExplorer, so this flag does not reach the new explorer.
                ' Phase1 passes ShouldBeQuiet to MakeList instead.
                If value = True Then
                    ShouldBeQuiet = True
                    MyMessageBox.QuietMode = True
                    _myExplorer.ShouldBeQuiet = True
                Else
                    ShouldBeQuiet = False
                    MyMessageBox.QuietMode = False
                    _myExplorer.ShouldBeQuiet = False
                End If
            End Set
        End Property

#End Region

#Region " Constructor, etc "

#Region " Constructor "

        Private _logicSetupData As LogicSetupData

        ''' <summary>
        ''' The file handler is created first because the path finder and the explorer both take it.
        ''' MyPathFinder is set here so the quiet setters have a target before any compile.
        ''' </summary>
        Public Sub New(ByVal logicPLCCodeVersion As String, ByVal logicSetupData As LogicSetupData)
            _logicSetupData = logicSetupData
            _myFileHandler = New FileHandler(logicPLCCodeVersion)
            MyPathFinder = New PathFinder(
                _myFileHandler,
                _logicSetupData
            )
            _myExplorer = New Explorer(
                _myFileHandler,
                _logicSetupData
            )
        End Sub

#End Region

#Region " Internal "

        Private Sub TellEveryoneToBeQuiet(ByVal quiet As Boolean)
            _myExplorer.ShouldBeQuiet = quiet
        End Sub

#End Region

#End Region

        ' ********************************************************************************************************************************
        ' ********************************************************************************************************************************
        ' ********************************************************************************************************************************

#Region " Partial Compile (for new concept of conjoined feedback modifier paths) "

        ''' <summary>
        ''' Runs only phases 0 and 1, always quietly. It returns True only when both pass; any
        ''' exception returns False with no dialog.
        ''' </summary>
        Public Function PartialCompile(ByVal graphDoc As LogicGraphDocument, Optional ByVal compileMode As ILogicCompiler.CompilerModes = ILogicCompiler.CompilerModes.Normal) As Boolean Implements ILogicCompiler.PartialCompile

            Dim undoSaved As Boolean = graphDoc.SkipsUndoManager
            ' Undo recording stays off for the whole run and is restored in Finally, even on
            ' failure.
            graphDoc.SkipsUndoManager = True

            _partialCompileMode = True
            CompilerMode = compileMode
            QuietMode = True

            Dim allGood As Boolean = True
            _lastPhaseCompleted = -1
            Dim totalTries As Integer = 0

            Try

                ' phase 0: create or open the rungs file (calc version)
                If Phase0(graphDoc.Name) Then
                    _lastPhaseCompleted += 1

                    ' phase 1: explore the graph document and make a data object (from all the parts) (calc version)
                    If Phase1(graphDoc) Then
                        _lastPhaseCompleted += 1
                    Else
                        _myFileHandler.CloseTextFiles()
                        Return False
                    End If

                    _myFileHandler.CloseTextFiles()

                Else
                    _myFileHandler.CloseTextFiles()
                    Return False
                End If

            Catch ex As Exception
                Beep()
                _myFileHandler.CloseTextFiles()
                Return False
            Finally
                graphDoc.SkipsUndoManager = undoSaved
                ' QuietMode goes back to False here, not to the value it had before the call.
                QuietMode = False
                _partialCompileMode = False
            End Try

            Return True

        End Function

#End Region

#Region " Compile "

        ''' <summary>
        ''' Any failure sets encounteredErrors, and at the end that replaces the PLC code file with
        ''' a blank one.
        ''' </summary>
        Public Sub Compile(ByVal graphDoc As LogicGraphDocument, Optional ByVal compileMode As ILogicCompiler.CompilerModes = ILogicCompiler.CompilerModes.Normal, Optional ByVal quiet As Boolean = False) Implements ILogicCompiler.Compile

            Dim undoSaved As Boolean = graphDoc.SkipsUndoManager
            graphDoc.SkipsUndoManager = True

            Dim encounteredErrors As Boolean = False
            CompilerMode = compileMode
            ' This is set after CompilerMode, so this value overrides the quiet state that Test
            ' mode turns on.
            QuietMode = quiet
            Dim ok2Optimize As Boolean = False
            Dim allGood As Boolean = True
            _lastPhaseCompleted = -1
            Dim totalTries As Integer = 0

            Try

                ' phase 0: create or open the rungs file (calc version)
                If Phase0(graphDoc.Name) Then
                    _lastPhaseCompleted += 1

                    ' phase 1: explore the graph document and make a data object (from all the parts) (calc version)
                    If Phase1(graphDoc) Then
                        _lastPhaseCompleted += 1

                        ' make net list here (return bool not used)
                        MakeNetList(graphDoc, _myFileHandler.GetFileWriter(ICompilerFileHandler.Files.NetListCalc))

                        ' phase 2: make programmable code data (calc version)
                        If Phase2(graphDoc) Then

                            ' BuildRightSideOfLine reads MaxPLlevel through MyPathFinder, so
                            ' MyPathFinder must be the explorer's path finder before the boxes are
                            ' built.
                            MyPathFinder = _myExplorer.MyPathFinder
                            PageThroughAllBoxes()
                            ' The raw code must be written before Phase3, because the optimizer
                            ' reads it back from the raw code file.
                            PrintOut(_myFileHandler.GetFileWriter(ICompilerFileHandler.Files.PLCRawCode))

                            _lastPhaseCompleted += 1

                            ' phase 3: attempt to optimize the programmable code (PEEWEE! version)
                            If Phase3(graphDoc.Name) Then
                                allGood = False  ' optimizer worked

                                ' make net list here (return bool not used)
                                MakeNetList(graphDoc, _myFileHandler.GetFileWriter(ICompilerFileHandler.Files.NetListPL))

                                _lastPhaseCompleted += 1
                            Else
                                Beep()
                                encounteredErrors = True
                                MyMessageBox.CriticalOneShot = True
                                MyMessageBox.Show(MLString.ml_string(136, "Optimizing of diagram failed."), MLString.ml_string(137, "Compiler Phase 3 error."))
                            End If
                        Else
                            Beep()
                            encounteredErrors = True
                            ' The raw code is still written out here. The PLC code file is blanked
                            ' afterwards because encounteredErrors is set.
                            PageThroughAllBoxes()
                            PrintOut(_myFileHandler.GetFileWriter(ICompilerFileHandler.Files.PLCRawCode))
                            MyMessageBox.CriticalOneShot = True
                            MyMessageBox.Show("Compiling of diagram resulted in an incorrect PLC code file. " + MyPLC.WhyCodeIsBad, "Compiler Phase 2 error.")
                        End If
                    Else
                        encounteredErrors = True

                        ' With no paths, the message goes to the console only, with no beep or
                        ' dialog, but the run still counts as an error.
                        If _totalPaths = 0 Then
                            Console.WriteLine("Diagram is blank (no logic, may have comment blocks or an unconnected input or input-less function blocks).")
                        Else
                            ' In a full compile, phase 1 can fail with zero bad paths only when
                            ' the dynamic level check is on and MaxPLlevel is over the limit.
                            ' Hence the levels message. When bad paths exist, nothing is shown
                            ' here.
                            If _totalBadPaths = 0 Then
                                Beep()
                                MyMessageBox.CriticalOneShot = True
                                MyMessageBox.Show(MLString.ml_string(138, "Compilation exploration failed."), MLString.ml_string(139, "Compiler Phase 1 error."))
                                If Not _quietMode Then MsgBox(MLString.ml_string(406, "Too many logic levels!"), MsgBoxStyle.Critical)
                            End If
                        End If
                    End If

                Else
                    Beep()
                    encounteredErrors = True
                    MyMessageBox.CriticalOneShot = True
                    MyMessageBox.Show(MLString.ml_string(140, "Opening of files failure."), MLString.ml_string(141, "Compiler Phase 0 error."))
                End If

                ' close files
                _myFileHandler.CloseTextFiles()

            Catch ex As Exception
                Beep()
                Beep()
                encounteredErrors = True
                MyMessageBox.CriticalOneShot = True
                ' The caption reports the phase after the last one that passed, which is the
                ' phase that was running when the exception occurred.
                MyMessageBox.Show(MLString.ml_string(144, "Logic compiler failure."), String.Format(MLString.ml_string(143, "Compiler Phase {0} error."), (LastPhaseCompleted + 1).ToString))
                _myFileHandler.CloseTextFiles()
            Finally

            End Try

            ' test for problems and/or show everything
            If encounteredErrors Then
                ' if error detected, put a blank file into the PLC's code file
                _myFileHandler.CreateBlankPLCCodeFile(graphDoc.Name)
            End If

            ' This reset is not in Finally. The Catch above handles exceptions, so these lines
            ' still run after a failure.
            graphDoc.SkipsUndoManager = undoSaved
            QuietMode = False

        End Sub

#End Region

#Region " Phase 0: create temporary PLC code file temp file "

        Private Function Phase0(ByVal DeviceName As String) As Boolean

            Dim ok As Boolean = False
            Try

                _myFileHandler.OpenTextFiles()
                ' ok is set only after the header is written, so a failure while writing the
                ' header shows the dialog and the phase returns False.
                _myFileHandler.WriteHeaderLines(DeviceName)
                ok = True

            Catch ex As Exception
                MyMessageBox.CriticalOneShot = True
                MyMessageBox.Show(MLString.ml_string(142, "Opening of temporary files failure."), MLString.ml_string(141, "Compiler Phase 0 error."))
            End Try

            Return ok

        End Function

#End Region

#Region " Phase 1: explore the graph and make a list "

        Private Function Phase1(ByVal graphDoc As LogicGraphDocument) As Boolean
            Dim ok As Boolean = False

            ' A fresh Explorer is made on every run, so path results from an earlier compile do
            ' not carry over.
            _myExplorer = Nothing
            _myExplorer = New Explorer(_myFileHandler, _logicSetupData)
            With _myExplorer
                .CompilerMode = CompilerMode

                If .CompilerMode = ILogicCompiler.CompilerModes.Normal Then

                    ' In Normal mode the starting BPI is reset only when the setup value differs
                    ' from the tracker's. The counter is then reset to -1.
                    If _logicSetupData.FeedbackStartingBPI <> graphDoc.FeedbackBPITracker.BPIStartingNumber Then
                        graphDoc.FeedbackBPITracker.ResetStartingBPINumber(_logicSetupData.FeedbackStartingBPI)
                    End If

                    graphDoc.FeedbackBPITracker.ResetBPINumber(-1)

                Else
                    ' Modes other than Normal always reset to 3999, whatever the setup says.
                    graphDoc.FeedbackBPITracker.ResetBPINumber(3999)

                End If

                .MakeList(graphDoc, ShouldBeQuiet)

                MyPathFinder = .MyPathFinder
                _totalPaths = .MyPathFinder.TotalPaths
                _totalBadPaths = .MyPathFinder.BadPaths

            End With

            ' test for problems
            If _partialCompileMode = True Then
                ' In partial mode, bad paths do not fail this phase; only level depth does.
                ok = _myExplorer.MyPathFinder.MaxPLlevel <= _logicSetupData.MaxPLLevelAllowed
            Else
                If _dynamicCheckOfMaxPLLevel = True Then
                    ok = (_totalBadPaths < 1) And (_myExplorer.MyPathFinder.MaxPLlevel <= _logicSetupData.MaxPLLevelAllowed)
                Else
                    ok = _totalBadPaths < 1
                End If
            End If

            Return ok

        End Function

#End Region

#Region " Phase 2: Tourist "

        Private Function Phase2(ByVal graphDoc As LogicGraphDocument) As Boolean

            Dim myTourist As New Tourist(_myFileHandler, _logicSetupData)
            With myTourist
                .ShouldBeQuiet = ShouldBeQuiet

                .MyPathFinder = _myExplorer.MyPathFinder

                .CompilerMode = CompilerMode
                ' PageThroughAllBoxes appends to plB, so it is cleared here to keep equations from
                ' an earlier compile out.
                plB.Clear()  'clear the Path B list

                'make the list
                MyPLC = .plm
                .MakeList(graphDoc)
            End With
            ' Whether the tourist's plm reports good code decides if phase 2 passes.
            Return MyPLC.CodeIsGood
        End Function

#End Region

#Region " Phase 3: optimize the PLC code "

        Private Function Phase3(ByVal deviceName As String) As Boolean

            Return OptimizePLCCode(deviceName)

        End Function

#End Region

#Region " Make Net List "

        Public Sub MakeNetList(ByVal graphDoc As LogicGraphDocument, ByVal writer As StreamWriter)
            Dim myNetList As New NetList
            With myNetList
                .MakeList(graphDoc, writer)
            End With
        End Sub

#End Region

#Region " reset "

        Public Sub Reset()
            'resets all
            plB.Clear()
        End Sub

#End Region

#Region " Build A Level Lines, etc "
        '   Macro types: input: br, cbrk, ctrbr, ctrbrk, cbrg, ctgr1, beginning and
        '                       ctgr2 and addition types 18, 19, 20, 21, ... for stacking on the left
        '                       b
        '                       b, brb ending delta formula of |,;-| (not in PL code file, brb added for the compiler)
        '          input: brb, beginning delta of !-| and statements ending with |b,; must have '!' added to them
        '                      #n,brb  <-- beginning NOT has # AFTER !-| or &, Branch may have !-
        '                      #n      <-- ending NOT non-branch may ONLY have #n, no !
        '          out: or,cor,orb,corb,sr,csr,srb,csrb,srbg,csrbg, beginning
        '          within: #co, co, beginning
        '          ending and beginning out statements have next level sets before them
        'sub to make strings for the __A00000__,#n,and #b level sets
        Private Function BuildALevelLine(ByVal boxNumber As Integer, ByVal levelNumber As Integer) As String
            'has the logic line (string) to be stored to represent all logic (sub, sub-sub, ... levels)
            Dim ALevelLine As String
            ALevelLine = BuildLeftSideOfLine(boxNumber, levelNumber)
            ' BuildLeftSideOfLine function returns the component names
            ' that are deferred to the next descending level.
            ' build the right side of the logic line if in verbose mode
            If CompilationMode = CompilationModes.Verbose Then
                ' The right side is added only in Verbose mode. CompilationMode defaults to Brief,
                ' its first value.
                ALevelLine &= (BuildRightSideOfLine(boxNumber, levelNumber))
            End If
            Return ALevelLine
        End Function

        Private Function BuildLeftSideOfLine(ByVal BoxNumber As Integer, ByVal LevelNumber As Integer) As String
            Dim WiringString As String

            WiringString = " "
            ' Sub-level strings are joined with "|" and then closed with ";". For example, "a" and
            ' "b" give " a|b|", then " a|b;", then "a|b;". Zero sub-levels give ";".
            For Circuit As Integer = 0 To MyPLC.GetNumberOfSubLevels(BoxNumber, LevelNumber) - 1
                WiringString &= MyPLC.GetSubLevelLeftString(BoxNumber, LevelNumber, Circuit) & "|"
            Next Circuit

            ' TrimEnd removes every trailing "|", including any that a sub-level string itself
            ' ends with.
            WiringString = WiringString.TrimEnd("|"c)

            WiringString += ";"
            WiringString = WiringString.TrimStart(" "c)
            Return WiringString
        End Function

        Private Function BuildRightSideOfLine(ByVal BoxNumber As Integer, ByVal LevelNumber As Integer) As String
            'has the logic line (string) to be stored to represent all logic (sub, sub-sub, ... levels)

            Dim RightSideOfLine As String

            RightSideOfLine = " "
            ' Level 0 is tested first, so when MaxPLlevel is 0 the entry point string is used, not
            ' the exit point.
            If LevelNumber = 0 Then
                ' The trailing "|" added here is removed again by TrimEnd below.
                RightSideOfLine = "0,0,0|" & MyPLC.GetEntryPointRightString(BoxNumber, LevelNumber) & "|"
            ElseIf LevelNumber = MyPathFinder.MaxPLlevel Then
                RightSideOfLine = "0,0,0|" & MyPLC.GetExitPointRightString(BoxNumber, LevelNumber)
            Else
                For Circuit As Integer = 0 To MyPLC.GetNumberOfSubLevels(BoxNumber, LevelNumber) - 1
                    RightSideOfLine &= MyPLC.GetSubLevelRightString(BoxNumber, LevelNumber, Circuit) & "|"
                Next
            End If

            RightSideOfLine = RightSideOfLine.TrimEnd("|"c)
            RightSideOfLine += ";"
            RightSideOfLine = RightSideOfLine.TrimStart(" "c)
            Return RightSideOfLine
        End Function

#End Region

#Region " OPTIMIZE the PLC code "

        'this runs the PLC decoder ring and creates a NEW PLC code file. the schmop code file is left alone
        Private Function OptimizePLCCode(ByVal deviceName As String) As Boolean

            ' A read failure is reported and returns False without running Optimize. Otherwise
            ' the second Try decides the result.
            Dim k As New DecoderRing
            With k

                .MaxPointsAllowedPerPLlevel = _logicSetupData.MaxPointsAllowedPerPLLevel

                ' feed the simulator code into the decoder ring
                Dim myErrorWriter As TextWriter = Console.Error

                Dim OptimizerOK As Boolean = False

                Try
                    ' set sim file code reader to stream var "myTextReader" and
                    ' change from PLC schmop code to string format in k.schmopCode
                    .StreamToString(_myFileHandler.GetPLCRawCodeFileReader())
                Catch ex As Exception
                    MyMessageBox.CriticalOneShot = True
                    MyMessageBox.Show(
                        MLString.ml_string(145, "Reading of PLC raw code file failure."),
                        MLString.ml_string(146, "Compiler Phase 3 (Optimizer) error.")
                    )
                    myErrorWriter.WriteLine("Reading of PLC raw code failed. Will try to close all files.")
                    myErrorWriter.WriteLine("Error message was --> " & ex.Message)
                    Return False
                End Try

                Try

                    ' feed PLC writer into the decoder ring
                    If Not .Optimize(_myFileHandler.GetPLCCodeWriter(deviceName), _logicSetupData.MaxGatesAllowedDiagram) Then
                        Console.WriteLine("No optimizations were performed.")
                    End If

                    ' The PLC code writer is closed only on this path. If Optimize throws, the
                    ' writer is not closed here.
                    _myFileHandler.ClosePLCCodeWriter()
                    OptimizerOK = True

                Catch ex As Exception
                    MyMessageBox.CriticalOneShot = True
                    MyMessageBox.Show(
                        MLString.ml_string(147, "Optimization of PLC raw code file failure."),
                        MLString.ml_string(146, "Compiler Phase 3 (Optimizer) error.")
                    )
                    myErrorWriter.WriteLine("Optimization of PLC raw code failed. Will try to close all files.")
                    myErrorWriter.WriteLine("Error message was --> " & ex.Message)
                End Try

                Return OptimizerOK

            End With

        End Function

#End Region

#Region " Page Through All Boxes "

        Private Sub PageThroughAllBoxes()

            For bCount As Integer = 0 To MyPLC.GetNumberOfBoxes() - 1
                ' GetBoxNumber maps a list position to a box number, and all later calls take the
                ' number, not the position.
                Dim myBoxNumber As Integer = MyPLC.GetBoxNumber(bCount)
                Dim p As New PLEquationStore.PLEquationItem
                p.BoxNumber = myBoxNumber
                p.BoxName = MyPLC.GetNameOfBox(myBoxNumber)
                For Level As Integer = 0 To MyPLC.GetNumberOfLevels(myBoxNumber) - 1
                    ' This adds one line per level, so each box item holds its levels in order
                    ' from level 0.
                    p.ProgLogicLevels.Levels.Add(BuildALevelLine(myBoxNumber, Level))
                Next
                'add new statement to private storage list
                plB.Add(p)
            Next
        End Sub

#End Region

#Region " Print Out "

        Public Sub PrintOut(ByVal writer As StreamWriter)
            'goes into the private PL equations list and pulls out the eqns and writes them into a print file
            For Lcount As Integer = 0 To plB.Count - 1
                Dim p As PLEquationStore.PLEquationItem = plB.Item(Lcount)
                ' if it's a normal compile, then... write continuous lines
                ' (instead of a bunch of lines for highly verbose runs)
                If CompilerMode = ILogicCompiler.CompilerModes.Normal Then
                    ' In Normal mode the box header is ";Name raw code;". The other modes add the
                    ' box number and a mode tag.
                    writer.Write(";" & p.BoxName & " raw code")
                Else
                    writer.Write(";Box:" & p.BoxNumber & "," & p.BoxName & " raw code")
                End If

                If CompilerMode = ILogicCompiler.CompilerModes.Normal Then
                    writer.WriteLine(";")
                ElseIf CompilerMode = ILogicCompiler.CompilerModes.ConJoined Then
                    writer.WriteLine(",conjoined mode;")
                ElseIf CompilerMode = ILogicCompiler.CompilerModes.Debug Then
                    writer.WriteLine(",debug mode (partIDs instead of BPIs);")
                ElseIf CompilerMode = ILogicCompiler.CompilerModes.Test Then
                    writer.WriteLine(",[unit]Test (partIDs instead of BPIs like Debug) mode;")
                ElseIf CompilerMode = ILogicCompiler.CompilerModes.Developer Then
                    writer.WriteLine(",developer mode;")
                Else
                    writer.WriteLine(";")
                End If
                ' Every level except the last ends with a newline. The last is written without one
                ' unless the mode is ConJoined, so ";next box" follows on the same line, as in
                ' "a|b;;next box".
                For j As Integer = 0 To p.ProgLogicLevels.Levels.Count - 2
                    ' add final list of all level-sets to PLC code file
                    writer.WriteLine(p.ProgLogicLevels.Levels(j))
                Next
                If CompilerMode = ILogicCompiler.CompilerModes.ConJoined Then
                    ' Each box must have at least one level, because Count - 1 is used as an
                    ' index.
                    writer.WriteLine(p.ProgLogicLevels.Levels(p.ProgLogicLevels.Levels.Count - 1))
                Else
                    writer.Write(p.ProgLogicLevels.Levels(p.ProgLogicLevels.Levels.Count - 1))
                End If
                If plB.Count > 1 And Lcount < plB.Count - 1 Then
                    'If equations is the outputs in a schmopfile and there are more than one then add a following line or it lumps them together!
                    writer.WriteLine(";next box")
                End If
            Next

        End Sub

#End Region

    End Class
End Namespace
