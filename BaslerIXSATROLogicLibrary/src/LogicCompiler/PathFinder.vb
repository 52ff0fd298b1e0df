' Records and replays signal paths through a logic graph for the logic compiler, while tracking
' programmable-logic (PL) levels along the way. In the exploring phase, StartExploring resets all
' counters, each path is opened with NewCalcPath, fed link by link through AddToPath into a
' PathRepository, and closed with CompletePath; StopExploring then reports any bad paths to the
' user. In the navigating phase, StartNavigating resets counters, GetFirstPathsLink,
' GetNextPathsLink and ReadyForNewPath pull recorded links back out of the repository, and
' StopNavigating ends it. The Navigating flag decides whether level changes are logged to the
' PathFinder1 or the PathFinder2 file.
Imports Basler.IXSATRO.LogicLibrary.BaslerMarkers
Imports Basler.IXSATRO.LogicLibrary.BaslerGoObjects

Namespace LogicCompiler

    Public Class PathFinder
        ''' <summary>
        ''' Incremented once per CompletePath call and reset by StartExploring.
        ''' </summary>
        Public TotalPaths As Integer = 0
        ''' <summary>
        ''' Starts True so the first NewCalcPath does not log an unfinished previous path.
        ''' </summary>
        Private PathComplete As Boolean = True
        Private MyPathRepository As PathRepository
        ''' <summary>
        ''' Set by StartNavigating and cleared by StartExploring; the PLlevel and PathMaxPLlevel
        ''' setters read it to pick their log file.
        ''' </summary>
        Private Navigating As Boolean = False
        Private _myFileHandler As ICompilerFileHandler
        Public FilesPath As String = "../BestLogicOutputs"
        Private _plLevel As Integer
        ''' <summary>
        ''' Current PL level. Every assignment also raises PathMaxPLlevel to at least this value, so
        ''' the per-path maximum never falls below any level set during the path.
        ''' </summary>
        Public Property PLlevel() As Integer
            Get
                Return _plLevel
            End Get
            Set(ByVal value As Integer)
                _plLevel = value
                PathMaxPLlevel = Math.Max(_pathMaxPLlevel, value)
                If Navigating = True Then
                    _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PathFinder2, "PL Level = " + _plLevel.ToString())
                Else
                    _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PathFinder1, "PL Level = " + _plLevel.ToString())
                End If
            End Set
        End Property
        Dim _pathMaxPLlevel As Integer = 0
        Public Property PathMaxPLlevel() As Integer
            Get
                Return _pathMaxPLlevel
            End Get
            Set(ByVal value As Integer)
                _pathMaxPLlevel = value
                If Navigating = True Then
                    _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PathFinder2, "Path's Max PL Level = " + _pathMaxPLlevel.ToString())
                Else
                    _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PathFinder1, "Path's Max PL Level = " + _pathMaxPLlevel.ToString())
                End If
            End Set
        End Property
        Dim _maxPLlevel As Integer = 0
        ''' <summary>
        ''' Maximum PL level across all completed paths. Assigning 0 also resets PathMaxPLlevel,
        ''' which StartExploring relies on.
        ''' </summary>
        Public Property MaxPLlevel() As Integer
            Get
                Return _maxPLlevel
            End Get
            Set(ByVal value As Integer)
                _maxPLlevel = value
                If value = 0 Then
                    PathMaxPLlevel = 0
                End If
                _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PathFinder1, "Max PL Level = " + _maxPLlevel.ToString())
            End Set
        End Property
        Dim _pathNumber As Integer = 0
        ''' <summary>
        ''' Assigning any path number clears FoundEndOfPath, so each new path starts without an end
        ''' found.
        ''' </summary>
        Public Property PathNumber() As Integer
            Get
                Return _pathNumber
            End Get
            Set(ByVal value As Integer)
                _foundEndOfPath = False
                _pathNumber = value
            End Set
        End Property
        Private _foundEndOfPath As Boolean = False
        Public Property FoundEndOfPath() As Boolean
            Get
                Return _foundEndOfPath
            End Get
            Set(ByVal value As Boolean)
                _foundEndOfPath = value
            End Set
        End Property
        Private _traverseNumber As Integer = 1
        ''' <summary>
        ''' Unlike the PL-level setters, this always logs to PathFinder1, even while navigating.
        ''' </summary>
        Public Property TraverseNumber() As Integer
            Get
                Return _traverseNumber
            End Get
            Set(ByVal value As Integer)
                _traverseNumber = value
                _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PathFinder1, "Traverse Number = " + _traverseNumber.ToString())
            End Set
        End Property
        ''' <summary>
        ''' Links handed out during the current traverse; ReadyForNewPath uses it to skip links
        ''' already visited.
        ''' </summary>
        Private _navigationList As New ArrayList
        Public BackPedaling As Boolean = False
        Dim _linkPartID As Integer = -1
        ''' <summary>
        ''' Every assignment also appends the ID to CalcList, so CalcList accumulates the link IDs
        ''' of the path being built.
        ''' </summary>
        Private Property LinkPartID() As Integer
            Get
                Return _linkPartID
            End Get
            Set(ByVal value As Integer)
                _linkPartID = value
                CalcList.Add(value)
            End Set
        End Property
        Private PathList As New ArrayList
        Private CalcList As New ArrayList
        Private _badPaths As Integer
        Public Property BadPaths() As Integer
            Get
                Return _badPaths
            End Get
            Set(ByVal value As Integer)
                _badPaths = value
            End Set
        End Property
        Private _badPathLayers As New ArrayList
        ''' <summary>
        ''' Each assignment stores one layer description and counts one more bad path; StopExploring
        ''' lists these in the order they were added.
        ''' </summary>
        Public WriteOnly Property BadPathLayers() As String
            Set(ByVal value As String)
                _badPathLayers.Add(value)
                _badPaths += 1
            End Set
        End Property


        Public MyMessageBox As New ComplierMessages()
        Public Sub New(ByVal fileHandler As ICompilerFileHandler, ByVal logicSetupData As LogicSetupData)
            _myFileHandler = fileHandler
            MyPathRepository = New PathRepository(_myFileHandler, logicSetupData)
        End Sub

#Region "Path Finding (as in investigating available paths) Process"
        ''' <summary>
        ''' Resets the per-path maximum and moves to the next traverse number before a new branch is
        ''' explored.
        ''' </summary>
        Public Sub BeginNewBranch()
            PathMaxPLlevel = 0
            TraverseNumber += 1
            BackPedaling = False
        End Sub

        Public Sub EndNewBranch()
        End Sub

        Public Sub FeedbackPlaceHolder()
            ' Appends a 0 to CalcList, keeping a slot for a feedback link in the list of link IDs.
            CalcList.Add(0)
        End Sub
        Public BoxNumber As Integer
        Public LayerNumber As Integer
        ''' <summary>
        ''' Scans CalcList and beeps for each LayerMarker found. Outside debugging, it then
        ''' overwrites the first entry with the current path number.
        ''' </summary>
        Public Sub WriteALine(Optional ByVal IAmDebugging As Boolean = False)
            Dim ie As IEnumerator = CalcList.GetEnumerator
            While ie.MoveNext()
                If TypeOf (ie.Current) Is LayerMarker Then
                    Beep()
                End If
            End While
            If IAmDebugging Then
                ' ignore first one for now
            Else
                CalcList(0) = PathNumber
            End If
        End Sub

        ''' <summary>
        ''' Entry points are nodes whose mnemonic is one of the eight source kinds listed, such as
        ''' fixed values, inputs, alarms, targets and function blocks.
        ''' </summary>
        Private Function IsThisNodeAnEntryPoint(ByVal nM As NodeMarker) As Boolean
            With nM
                Return (.LogicCompMnemonic = LogicComponentMnemonics.FixedOne) Or (.LogicCompMnemonic = LogicComponentMnemonics.FixedZero) Or (.LogicCompMnemonic = LogicComponentMnemonics.PowerUpInitialize) Or (.LogicCompMnemonic = LogicComponentMnemonics.SetGroupChange) Or (.LogicCompMnemonic = LogicComponentMnemonics.PhysicalInput) Or (.LogicCompMnemonic = LogicComponentMnemonics.Alarm) Or (.LogicCompMnemonic = LogicComponentMnemonics.Target) Or (.LogicCompMnemonic = LogicComponentMnemonics.FunctionBlock)
            End With
        End Function

        ''' <summary>
        ''' For an entry port, returns 0 and resets PLlevel to 0. Otherwise it returns the larger of
        ''' PLlevel and the node's own level without changing PLlevel; for example, PLlevel 3 and
        ''' node level 5 give 5.
        ''' </summary>
        Public Function BumpFromNodesPLL(ByVal nodeMarker As NodeMarker, ByVal portMarker As BasePortMarker) As Integer
            If portMarker.EntryPort = True Then
                BumpFromNodesPLL = 0
                PLlevel = 0
            Else
                Return Math.Max(PLlevel, nodeMarker.ProgrammableLogicLevel)
            End If
        End Function

        ''' <summary>
        ''' Moves PLlevel at least one step past its current value, or up to the node's level if
        ''' that is higher: from 2, a node at 1 gives 3 and a node at 7 gives 7. The return value is
        ''' the path maximum, not the new PLlevel.
        ''' </summary>
        Public Function BumpToNodesPLL(ByVal NodesPLLnow As Integer) As Integer
            PLlevel = Math.Max(PLlevel + 1, NodesPLLnow)
            Return PathMaxPLlevel
        End Function

        Public Function BumpPathMaxPLL(ByVal thisPLL As Integer) As Integer
            PathMaxPLlevel = Math.Max(PathMaxPLlevel, thisPLL)
            Return PathMaxPLlevel
        End Function

        ''' <summary>
        ''' Navigating is cleared before any property is set, so the reset values are logged to
        ''' PathFinder1. PathNumber becomes -1 so that the first NewCalcPath numbers its path 0.
        ''' </summary>
        Public Sub StartExploring()
            _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PathFinder1, "PathFinder has started exploring.")
            Navigating = False
            MyPathRepository.StartRecording()
            TraverseNumber = 0
            PathNumber = -1
            PLlevel = 0
            MaxPLlevel = 0
            TotalPaths = 0
            _badPaths = 0
            _badPathLayers.Clear()
        End Sub

        ''' <summary>
        ''' Only asks the user when bad paths were counted; a Yes answer lists each bad path with
        ''' its zero-based index and stored layer.
        ''' </summary>
        Public Sub StopExploring(ByVal Quiet As Boolean)
            _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PathFinder1, "PathFinder has stopped exploring.")
            MyPathRepository.StopRecording()
            If _badPaths > 0 Then
                MyMessageBox.QuietMode = Quiet
                MyMessageBox.CriticalOneShot = True
                MyMessageBox.ButtonYesNo = True
                If MyMessageBox.Show(String.Format(MLString.ml_string(358, "{0} bad path(s) were detected. Care to see locations?"), _badPaths.ToString), MLString.ml_string(359, "Bad paths detected")) = System.Windows.Forms.DialogResult.Yes Then
                    Dim msg As String = String.Empty
                    For i As Integer = 0 To _badPathLayers.Count - 1
                        msg &= String.Format(MLString.ml_string(360, "Bad path # {0} is on {1}"), i.ToString, CType(_badPathLayers(i), String)) & Environment.NewLine
                    Next
                    MyMessageBox.Show(msg, MLString.ml_string(359, "Bad paths detected"))

                End If
            End If
        End Sub



        ''' <summary>
        ''' Bumps the path number, resets the path maximum, and opens a repository entry tagged with
        ''' the current traverse, box and fan-out details.
        ''' </summary>
        Public Sub NewCalcPath(Optional ByVal AnyFanOut As Boolean = False, Optional ByVal FromNodePartID As Integer = -1)
            If Not PathComplete Then
                _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PathFinder1, "Path Finder starting a new path without completing previous path.")
            End If

            PathComplete = False
            PathNumber += 1
            PathMaxPLlevel = 0
            _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PathFinder1, "New Path # " + PathNumber.ToString() + " started.")
            MyPathRepository.StartNewPath(PathNumber, TraverseNumber, BoxNumber, AnyFanOut, FromNodePartID)
        End Sub

        ''' <summary>
        ''' Setting LinkPartID appends the link to CalcList before the repository stores it. When
        ''' StorePath returns True, the path maximum is raised to at least one past the current
        ''' level. When it returns False on an exit link, WriteALine runs instead. The returned flag
        ''' is passed back unchanged to the caller.
        ''' </summary>
        Public Function AddToPath(ByVal graphLink As GraphLink, ByVal FromNode3 As Node3D, ByVal ToNode3 As Node3D, ByVal IsExitLink As Boolean, ByVal IsBadPath As Boolean) As Boolean
            LinkPartID = graphLink.PartID
            Dim dontMoveOnToNextLink As Boolean = MyPathRepository.StorePath(graphLink, FromNode3, ToNode3, IsExitLink, IsBadPath)
            If dontMoveOnToNextLink Then
                PathMaxPLlevel = Math.Max(_pathMaxPLlevel, _plLevel + 1)
            ElseIf IsExitLink Then
                WriteALine()
            End If
            Return dontMoveOnToNextLink
        End Function

        ''' <summary>
        ''' Folds this path's maximum level into the overall maximum and marks the path complete, so
        ''' the next NewCalcPath does not log a warning.
        ''' </summary>
        Public Sub CompletePath()
            _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PathFinder1, "Path # " + PathNumber.ToString() + " complete.")
            MaxPLlevel = Math.Max(_maxPLlevel, _pathMaxPLlevel)
            TotalPaths += 1
            PathComplete = True

        End Sub
#End Region

#Region "Starting of Path Traversing Process"
        ''' <summary>
        ''' Navigating is set first, so the PLlevel reset below is logged to PathFinder2. Numbering
        ''' starts at traverse 1 and path 0.
        ''' </summary>
        Public Sub StartNavigating()
            _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PathFinder2, "PathFinder has started navigating.")
            Navigating = True
            TraverseNumber = 1
            PathNumber = 0
            PLlevel = 0
        End Sub

        ''' <summary>
        ''' Starts a fresh visited list holding only the repository's first link.
        ''' </summary>
        Public Function GetFirstPathsLink() As Integer
            _navigationList.Clear()
            Dim PathsLink As Integer = MyPathRepository.GetFirstPath
            _navigationList.Add(PathsLink)
            _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PathFinder2, "Ready for first path # 0 (link #) " + PathsLink.ToString())

            Return PathsLink
        End Function

        ''' <summary>
        ''' If the next link was already visited in this traverse, links keep being pulled until one
        ''' is not in the list; the loop ends only when such a link appears. An unvisited first link
        ''' instead starts a new traverse: the counter is bumped after logging the old number, and
        ''' the visited list restarts with that link.
        ''' </summary>
        Public Function ReadyForNewPath() As Integer
            PathNumber += 1
            _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PathFinder2, "Ready for new Path # " + PathNumber.ToString())
            Dim PathsLink As Integer = MyPathRepository.GetNextPath
            If _navigationList.Contains(PathsLink) Then
                Dim NotDonePrevTraversing As Boolean = True
                Do While NotDonePrevTraversing
                    PathsLink = MyPathRepository.GetNextPath
                    If Not _navigationList.Contains(PathsLink) Then
                        _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PathFinder2, "Found new link # " + PathsLink.ToString() + " to traverse.")
                        NotDonePrevTraversing = False
                    End If
                Loop
                ReadyForNewPath = PathsLink
                _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PathFinder2, "Traversing next path step (link #): " + PathsLink.ToString())
            Else
                _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PathFinder2, "Traverse # " + TraverseNumber.ToString() + " start.")
                TraverseNumber += 1
                _navigationList.Clear()
                _navigationList.Add(PathsLink)
                _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PathFinder2, "Providing next path step (link #): " + PathsLink.ToString())
                Return PathsLink
            End If
        End Function

        ''' <summary>
        ''' Records the link as visited in the current traverse before returning it.
        ''' </summary>
        Public Function GetNextPathsLink() As Integer
            Dim PathsLink As Integer = MyPathRepository.GetNextPath
            _navigationList.Add(PathsLink)
            _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PathFinder2, "Providing next path step (link #): " + PathsLink.ToString())
            Return PathsLink
        End Function

        ''' <summary>
        ''' LinkNumber is not used; the level comes from the repository's current ToNodePLL or
        ''' FromNodePLL, depending on IsToNode.
        ''' </summary>
        Public Function GetNodesPLL(ByVal LinkNumber As Integer, ByVal IsToNode As Boolean) As Integer

            With MyPathRepository
                If IsToNode Then
                    GetNodesPLL = .ToNodePLL
                Else
                    GetNodesPLL = .FromNodePLL
                End If
            End With

        End Function

        Public Sub StopNavigating()
            _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PathFinder2, "PathFinder has stopped navigating.")
        End Sub
#End Region

    End Class
End Namespace
