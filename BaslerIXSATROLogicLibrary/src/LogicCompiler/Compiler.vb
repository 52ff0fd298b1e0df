Imports System.IO

Namespace LogicCompiler
''' <summary>
''' Compiles in phases: 0 opens the output files, 1 explores the diagram's paths, 2 walks them into
''' PLC equations, and 3 optimizes the raw code.
''' </summary>
Public Class Compiler
    Inherits CompilerBaseClass
    Implements ILogicCompiler

    Public MaxNonFeedbackBPI As Integer ' The PartIdentification (for a buffer) number is incremented from this value
    Public plB As New PLEquationStore 'ProgrammableLogicLines
    Public MyPLC As ProgrammableLogicMaster

    Private _dynamicCheckOfMaxPLLevel As Boolean = False
    Public Property DynamicCheckOfMaxPLLevel() As Boolean Implements ILogicCompiler.DynamicCheckOfMaxPLLevel
        Get
            Return _dynamicCheckOfMaxPLLevel
        End Get
        Set(ByVal Value As Boolean)
            _dynamicCheckOfMaxPLLevel = Value
        End Set
    End Property
    Public _partialCompileMode As Boolean = False
    Private _totalPaths As Integer
    Private _totalBadPaths As Integer

    ''' <summary>
    ''' Stays -1 until Phase 0 succeeds, then rises by one after each phase. Compile's exception
    ''' message reports this value.
    ''' </summary>
    Private _lastPhaseCompleted As Integer = -1
    Public ReadOnly Property LastPhaseCompleted() As Integer Implements ILogicCompiler.LastPhaseCompleted
        Get
            Return _lastPhaseCompleted
        End Get
    End Property

    Private _myFileHandler As ICompilerFileHandler
    Public ReadOnly Property MyFileHandler() As ICompilerFileHandler Implements ILogicCompiler.MyFileHandler
        Get
            Return _myFileHandler
        End Get
    End Property
    Private _myExplorer As Explorer
    Private _quietMode As Boolean

    Private _logicSetupData As LogicSetupData
    ' This Optimizer is used for the sole purpose of accessing 
    '  OptimizerBaseClass's Sub Deoptimize. It gets plugged into the
    '  IXSATRO.manager and a new (different Optimizer can be used
    '  when performing Phase 3 - Optimize.
    Private _optimizer As Optimizer

    ''' <summary>
    ''' This also sets ShouldBeQuiet, which reaches MyPathFinder's message box, so MyPathFinder must
    ''' already be set. The constructor sets it.
    ''' </summary>
    Public Property QuietMode() As Boolean
        Get
            Return _quietMode
        End Get
        Set(ByVal Value As Boolean)
            _quietMode = Value
            If Value Then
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

    ''' <summary>
    ''' The file handler is created first because the path finder, the explorer and the optimizer
    ''' all take it.
    ''' </summary>
    Public Sub New(ByVal logicPLCCodeVersion As String, ByVal logicSetupData As LogicSetupData)
        _logicSetupData = logicSetupData
        _myFileHandler = New FileHandler(logicPLCCodeVersion)
        MyPathFinder = New PathFinder(_myFileHandler, _logicSetupData)
        _myExplorer = New Explorer(_myFileHandler, _logicSetupData)
        _optimizer = New Optimizer("Device doesn't Matter", _myFileHandler, _logicSetupData)
    End Sub

    Private Sub TellEveryoneToBeQuiet(ByVal quiet As Boolean)
        _myExplorer.ShouldBeQuiet = quiet
    End Sub
    ''' <summary>
    ''' Runs only Phases 0 and 1, always quietly. It succeeds when MaxPLlevel is within the allowed
    ''' maximum; bad paths are not checked here. Finally restores the caller's undo setting on the
    ''' early Return paths too, but sets QuietMode back to False rather than to its earlier value.
    ''' </summary>
    Public Function PartialCompile(ByVal graphDoc As BaslerGoObjects.LogicGraphDocument, Optional ByVal compileMode As ILogicCompiler.CompilerModes = ILogicCompiler.CompilerModes.Normal) As Boolean Implements ILogicCompiler.PartialCompile
        Dim _SkipUndoManager As Boolean = graphDoc.SkipsUndoManager
        graphDoc.SkipsUndoManager = True
        _partialCompileMode = True
        CompilerMode = compileMode
        QuietMode = True
        Dim OkToContinue As Boolean = True
        _lastPhaseCompleted = -1
        Dim NumberOfLogicLevels As Integer = 0
        Try
            ' Open output files
            If Phase0(graphDoc.Name) Then
                _lastPhaseCompleted += 1
                ' Explore all Funtion and sequencing box combinations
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
            ' Addressing a IXSATRO crash when trying to compile a blank diagram
            Beep()
            _myFileHandler.CloseTextFiles()
            Return False
        Finally
            graphDoc.SkipsUndoManager = _SkipUndoManager
            QuietMode = False
            _partialCompileMode = False
        End Try
        Return True
    End Function
    ''' <summary>
    ''' Runs every phase in order. Any failure, including an exception, ends with
    ''' CreateBlankPLCCodeFile, which runs after Finally has closed the text files.
    ''' </summary>
    Public Sub Compile(ByVal graphDoc As BaslerGoObjects.LogicGraphDocument, Optional ByVal compileMode As ILogicCompiler.CompilerModes = ILogicCompiler.CompilerModes.Normal, Optional ByVal quietMode As Boolean = False) Implements ILogicCompiler.Compile
        Dim _SkipUndoManager As Boolean = graphDoc.SkipsUndoManager
        graphDoc.SkipsUndoManager = True
        CompilerMode = compileMode
        Me.QuietMode = quietMode
        Dim SystemFailure As Boolean = False
        Dim TooManyLogicLevels As Boolean = False
        Dim OkToContinue As Boolean = True
        Dim NumberOfLogicLevels As Integer = 0
        _lastPhaseCompleted = -1
        Try
            ' Open output files
            If Phase0(graphDoc.Name) Then
                _lastPhaseCompleted += 1
                ' Explore all Funtion and sequencing box combinations
                If Phase1(graphDoc) Then
                    _lastPhaseCompleted += 1
                    ' The calculated net list is written right after exploration, before Phase 2
                    ' runs.
                    MakeNetList(graphDoc, _myFileHandler.GetFileWriter(ICompilerFileHandler.Files.NetListCalc))
                    ' Perform graph traversal to map out the PLC code
                    If Phase2(graphDoc) Then
                        ' Be sure to use the path from here forward, 
                        ' not just from exploration!
                        MyPathFinder = _myExplorer.MyPathFinder
                        PageThroughAllBoxes()
                        ' Raw code is written before Phase 3, whose error messages refer to
                        ' reading the PLC raw code file.
                        PrintOut(_myFileHandler.GetFileWriter(ICompilerFileHandler.Files.PLCRawCode))
                        _lastPhaseCompleted += 1
                        ' Perform optimization of the PLC to eliminate redundant operands 
                        '  and keep operator count down.
                        If Phase3(graphDoc.Name) Then
                            OkToContinue = False
                            MakeNetList(graphDoc, _myFileHandler.GetFileWriter(ICompilerFileHandler.Files.NetListPL))
                            _lastPhaseCompleted += 1
                        Else
                            Beep()
                            SystemFailure = True
                            MyMessageBox.CriticalOneShot = True
                            MyMessageBox.Show(ml_string(136, "Optimizing of diagram failed."), ml_string(137, "Compiler Phase 3 error."))
                        End If
                    Else
                        Beep()
                        SystemFailure = True
                        ' The raw code is still built and written when Phase 2 reports bad code.
                        PageThroughAllBoxes()
                        PrintOut(_myFileHandler.GetFileWriter(ICompilerFileHandler.Files.PLCRawCode))
                        MyMessageBox.CriticalOneShot = True
                        MyMessageBox.Show("Compiling of diagram resulted in an incorrect PLC code file. " & MyPLC.WhyCodeIsBad, "Compiler Phase 2 error.")
                        ' As a result, not going to compile a new PLC code file
                    End If ' PL Code is Good
                Else
                    SystemFailure = True
                    If _totalPaths = 0 Then
                        Console.WriteLine("Diagram is blank (no logic, may have comment blocks or an unconnected input or input-less function blocks).")
                    ElseIf _totalBadPaths = 0 Then
                        Beep()
                        MyMessageBox.CriticalOneShot = True
                        MyMessageBox.Show(ml_string(138, "Compilation exploration failed."), ml_string(139, "Compiler Phase 1 error."))
                        If Not _quietMode Then MsgBox(ml_string(406, "Too many logic levels!"), MsgBoxStyle.Critical)
                    End If
                End If ' Compiled ok
            Else
                Beep()
                SystemFailure = True
                MyMessageBox.CriticalOneShot = True
                MyMessageBox.Show(ml_string(140, "Opening of files failure."), ml_string(141, "Compiler Phase 0 error."))
            End If ' Opened files ok
        Catch ex As Exception
            Beep()
            SystemFailure = True
            MyMessageBox.CriticalOneShot = True
            ' The title shows the phase after the last completed one, which is the phase that
            ' was running when the exception occurred.
            MyMessageBox.Show(ml_string(144, "Logic compiler failure."), String.Format(ml_string(143, "Compiler Phase {0} error."), (_lastPhaseCompleted + 1).ToString))
        Finally
            _myFileHandler.CloseTextFiles()
        End Try
        If SystemFailure Then
            _myFileHandler.CreateBlankPLCCodeFile(graphDoc.Name)
        End If
        graphDoc.SkipsUndoManager = _SkipUndoManager
        Me.QuietMode = False
    End Sub

    Private Function Phase0(ByVal DeviceName As String) As Boolean
        Dim Response As Boolean = False
        Try
            _myFileHandler.OpenTextFiles()
            _myFileHandler.WriteHeaderLines(DeviceName)
            Response = True
        Catch ex As Exception
            MyMessageBox.CriticalOneShot = True
            MyMessageBox.Show(ml_string(142, "Opening of temporary files failure."), ml_string(141, "Compiler Phase 0 error."))
        End Try
        Return Response
    End Function


    ''' <summary>
    ''' A new Explorer on every run keeps no state from an earlier compile. The quiet flag that
    ''' QuietMode set on the previous explorer is not copied to this one, so ShouldBeQuiet is passed
    ''' to MakeList instead.
    ''' </summary>
    Private Function Phase1(ByVal graphDoc As BaslerGoObjects.LogicGraphDocument) As Boolean
        _myExplorer = Nothing
        _myExplorer = New Explorer(_myFileHandler, _logicSetupData)
        With _myExplorer
            .CompilerMode = CompilerMode
            If .CompilerMode = ILogicCompiler.CompilerModes.Normal Then
                ' Reset buffer addresses and numbers if the starting BPI in the logicSetupData has changed
                If _logicSetupData.FeedbackStartingBPI <> graphDoc.FeedbackBPITracker.BPIStartingNumber Then
                    graphDoc.FeedbackBPITracker.ResetStartingBPINumber(_logicSetupData.FeedbackStartingBPI)
                End If
                ' So that explorer can be used more than once.
                graphDoc.FeedbackBPITracker.ResetBPINumber(-1)
            Else
                ' Other modes use BPIs starting from 3999
                graphDoc.FeedbackBPITracker.ResetBPINumber(3999)
            End If
            .MakeList(graphDoc, ShouldBeQuiet)
            MyPathFinder = .MyPathFinder
            _totalPaths = .MyPathFinder.TotalPaths
            _totalBadPaths = .MyPathFinder.BadPaths
        End With
        If _partialCompileMode Then
            ' Succeeds if the compiled max pl level is not more than the allowed max pl level.
            Return _myExplorer.MyPathFinder.MaxPLlevel <= _logicSetupData.MaxPLLevelAllowed
        ElseIf DynamicCheckOfMaxPLLevel Then
            ' Succeeds if there are no bad paths and the compiled max pl level is not more than the allowed max pl level.
            Return _totalBadPaths < 1 And _myExplorer.MyPathFinder.MaxPLlevel <= _logicSetupData.MaxPLLevelAllowed
        Else
            ' A normal compile without the dynamic check ignores MaxPLlevel.
            Return _totalBadPaths < 1 ' False = Failure
        End If
    End Function

    ''' <summary>
    ''' plB is cleared so that PageThroughAllBoxes starts from an empty store. Success is
    ''' MyPLC.CodeIsGood after MakeList has run.
    ''' </summary>
    Private Function Phase2(ByVal graphDoc As BaslerGoObjects.LogicGraphDocument) As Boolean
        Dim myTourist As New Tourist(_myFileHandler, _logicSetupData)
        With myTourist
            .ShouldBeQuiet = ShouldBeQuiet
            .MyPathFinder = _myExplorer.MyPathFinder
            ' In case the compiler is in developer mode.
            .CompilerMode = CompilerMode
            plB.Clear()
            MyPLC = .plm
            .MakeList(graphDoc)
        End With
        Return MyPLC.CodeIsGood
    End Function

    ''' <summary>
    ''' Returns False when Optimize throws, because the function's value is never assigned in that
    ''' case. An exception message of exactly "this" is reported as a raw code file read failure.
    ''' </summary>
    Private Function Phase3(ByVal deviceName As String) As Boolean
        Try
            Phase3 = _optimizer.Optimize(deviceName)
        Catch ex As Exception
            If ex.Message = "this" Then
                MyMessageBox.CriticalOneShot = True
                MyMessageBox.Show(ml_string(145, "Reading of PLC raw code file failure."), ml_string(146, "Compiler Phase 3 (Optimizer) error."))
            Else
                MyMessageBox.CriticalOneShot = True
                MyMessageBox.Show(ml_string(147, "Optimization of PLC raw code file failure."), ml_string(146, "Compiler Phase 3 (Optimizer) error."))
            End If
        End Try
    End Function

    Public Sub MakeNetList(ByVal graphDoc As BaslerGoObjects.LogicGraphDocument, ByVal writer As StreamWriter)
        Dim myNetListMaker As New NetList()
        With myNetListMaker
            .MakeList(graphDoc, writer)
        End With
    End Sub

    Public Sub Reset()
        plB.Clear()
    End Sub

    ''' <summary>
    ''' Joins the sub-level strings of one level with "|" and ends the result with ";". For
    ''' sub-levels "A" and "B", " A|B|" becomes "A|B;"; with no sub-levels the result is ";". The
    ''' trims also strip any "|" or spaces at the end or start of the sub-level strings themselves.
    ''' </summary>
    Private Function BuildALevelLine(ByVal boxNumber As Integer, ByVal levelNumber As Integer) As String
        Dim S As String = " "
        For i As Integer = 0 To MyPLC.GetNumberOfSubLevels(boxNumber, levelNumber) - 1
            S &= MyPLC.GetSubLevelLeftString(boxNumber, levelNumber, i)
            S &= "|"
        Next
        S = S.TrimEnd({"|"c}) & ";"
        S = S.TrimStart({" "c})
        Return S
    End Function

    ''' <summary>
    ''' Appends to plB without clearing it. Phase 2 clears plB first, so calling this twice after
    ''' one Phase 2 would list each box twice.
    ''' </summary>
    Private Sub PageThroughAllBoxes()
        For i As Integer = 0 To MyPLC.GetNumberOfBoxes - 1
            Dim boxNum As Integer = MyPLC.GetBoxNumber(i)
            Dim pleItem As New PLEquationStore.PLEquationItem
            pleItem.BoxNumber = boxNum
            pleItem.BoxName = MyPLC.GetNameOfBox(boxNum)
            ' How many levels
            For j As Integer = 0 To MyPLC.GetNumberOfLevels(boxNum) - 1
                pleItem.ProgLogicLevels.Levels.Add(BuildALevelLine(boxNum, j))
            Next
            plB.Add(pleItem)
        Next
    End Sub

    ''' <summary>
    ''' For each box, writes a header line, every level but the last on its own line, and then the
    ''' last level. Outside ConJoined mode the last level has no line break, so the separator joins
    ''' it, as in "A|B;;next box". Each box needs at least one level; with none, index -1 throws.
    ''' </summary>
    Public Sub PrintOut(ByVal writer As StreamWriter)
        For i As Integer = 0 To plB.Count - 1
            Dim pleItem As PLEquationStore.PLEquationItem = plB.Item(i)
            ' The following had code that will add a "Noise" bit line in if the box has no equations.
            ' As of BASELINE 3.00, this code has been removed and each box needs a line of equations.
            '  Those Empty boxes with no equations will not do anything so this is best.  Also, some
            '  boxes with no equations confused the compiler by having no "/E" following the name.
            If CompilerMode = ILogicCompiler.CompilerModes.Normal Then
                writer.Write(";" & pleItem.BoxName & " raw code")
            Else
                writer.Write(";Box:" & pleItem.BoxNumber & "," & pleItem.BoxName & " raw code")
            End If
            ' Print the equations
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

            For j As Integer = 0 To pleItem.ProgLogicLevels.Levels.Count - 2
                writer.WriteLine(pleItem.ProgLogicLevels.Levels(j))
            Next
            If CompilerMode = ILogicCompiler.CompilerModes.ConJoined Then
                writer.WriteLine(pleItem.ProgLogicLevels.Levels(pleItem.ProgLogicLevels.Levels.Count - 1))
            Else
                writer.Write(pleItem.ProgLogicLevels.Levels(pleItem.ProgLogicLevels.Levels.Count - 1))
            End If
            ' Only print crlf between boxes and not at end of diagram
            If plB.Count > 1 And i < plB.Count - 1 Then
                writer.WriteLine(";next box")
            End If
        Next
    End Sub
End Class
End Namespace
