' Turns a path diagram into a chain of logic levels and checks that chain against device limits.
' The chain is an input level, one internal level per group of internal nodes, and an output
' level. Generate builds the levels and fills the internal ones with gates. It then walks back
' from the output level, so each level asks its predecessor for every signal it reads; that adds
' buffer nodes to the predecessor, which are resolved when the predecessor is processed in turn.
' VerifyLogicConstraints reads the levels Generate left behind and reports each limit it finds
' exceeded.
Imports Basler.IXSATRO.LogicLibrary2.DiagramData

Namespace LogicCompiler2
Friend Class PLCDiagram

#Region "Private Fields"

    Private ReadOnly log As Basler.TracerX.Logger = Basler.TracerX.Logger.GetLogger("Basler.IXSATRO.LogicLibrary2.LogicCompiler2.PLCDiagram")

    Private _inputLevel As LogicLevel
    ''' <summary>
    ''' One entry per internal level, ordered from the input side to the output side; constraint
    ''' messages report a level as its position plus one.
    ''' </summary>
    Private _internalLevels As New List(Of LogicLevel)
    Private _outputLevel As LogicLevel

#End Region

#Region "Public Properties"

    'Contains the input level data
    Public ReadOnly Property InputLevel As LogicLevel
        Get
            Return _inputLevel
        End Get
    End Property

    'Contains all of the internal level data
    Public ReadOnly Property InternalLevels As List(Of LogicLevel)
        Get
            Return _internalLevels
        End Get
    End Property

    Public ReadOnly Property OutputLevel As LogicLevel
        Get
            Return _outputLevel
        End Get
    End Property

#End Region

#Region "Public Methods"

    ''' <summary>
    ''' Input and output become empty Internal-type levels, so later constraint checks see zero
    ''' buffers and zero nodes for them.
    ''' </summary>
    Public Sub Clear()
        _inputLevel = New LogicLevel
        _outputLevel = New LogicLevel
        _internalLevels.Clear()
    End Sub

    'Indicates if the logic constraints have been exceeded.
    Public Function VerifyLogicConstraints(ByVal logicConstraints As DeviceData.LogicConstraints, _
                                           ByVal errorMessage As Text.StringBuilder) As Boolean

        Dim validLogic As Boolean = True

        ' A limit of -1 switches its check off; the same holds for each check below.
        If logicConstraints.MaxPLLevelAllowed <> -1 Then
            ' Reaching the limit already fails, e.g. 3 internal levels against a limit of 3 is
            ' rejected.
            If _internalLevels.Count >= logicConstraints.MaxPLLevelAllowed Then
                validLogic = False
                errorMessage.AppendLine(MLString.ml_string(518, "Error - The diagram contains too many logic levels."))
            End If
        End If

        If logicConstraints.MaxGatesAllowedPerPLLevel <> -1 Then
            Dim errorLevels As List(Of Integer)

            For index As Integer = 0 To _internalLevels.Count - 1
                ' The list is rebuilt for every level, so each offending level produces its own
                ' message naming only that level.
                errorLevels = New List(Of Integer)

                If _internalLevels(index).InternalLogicNodes.Count > logicConstraints.MaxGatesAllowedPerPLLevel Then errorLevels.Add(index + 1)

                If errorLevels.Count > 0 Then
                    validLogic = False
                    Dim levelNames As String
                    If errorLevels.Count = 1 Then
                        levelNames = errorLevels(0).ToString
                    Else
                        levelNames = String.Join(",", errorLevels.ToArray)
                    End If
                    ' A blank line separates this message from any earlier one in the shared
                    ' builder.
                    If errorMessage.Length > 0 Then errorMessage.AppendLine("")
                    errorMessage.AppendLine(String.Format(MLString.ml_string(520, "Error - The following logic levels have too many logic gates - ({0})"), levelNames))
                End If
            Next
        End If

        If logicConstraints.MaxGatesAllowedDiagram <> -1 Then
            Dim gateCount As Integer
            For index As Integer = 0 To _internalLevels.Count - 1
                gateCount += _internalLevels(index).InternalLogicNodes.Count
            Next
            If gateCount > logicConstraints.MaxGatesAllowedDiagram Then
                validLogic = False
                If errorMessage.Length > 0 Then errorMessage.AppendLine("")
                errorMessage.AppendLine(MLString.ml_string(521, "Error - The diagram contains too many logic gates."))
            End If
        End If

        If logicConstraints.MaxPointsAllowedPerPLLevel <> -1 Then
            Dim errorLevels As List(Of String)
            Dim errorLevelStr As String

            errorLevels = New List(Of String)

            ' Points are counted in whole 32-bit buffers, so a level using two buffers counts as
            ' 64 points and fails a limit of 48 even if fewer points are really used.
            If (_inputLevel.Numberof32BitBuffers * 32) > logicConstraints.MaxPointsAllowedPerPLLevel Then errorLevels.Add(MLString.ml_string(523, "Inputs"))
            For index As Integer = 0 To _internalLevels.Count - 1
                If (_internalLevels(index).Numberof32BitBuffers * 32) > logicConstraints.MaxPointsAllowedPerPLLevel Then errorLevels.Add((index + 1).ToString)
            Next
            If (_outputLevel.Numberof32BitBuffers * 32) > logicConstraints.MaxPointsAllowedPerPLLevel Then errorLevels.Add(MLString.ml_string(524, "Outputs"))

            If errorLevels.Count > 0 Then
                validLogic = False
                If errorLevels.Count = 1 Then
                    errorLevelStr = errorLevels(0).ToString
                Else
                    errorLevelStr = String.Join(",", errorLevels.ToArray)
                End If
                If errorMessage.Length > 0 Then errorMessage.AppendLine("")
                errorMessage.AppendLine(String.Format(MLString.ml_string(525, "Error - The following logic levels have too many logic points - ({0})"), errorLevelStr))
            End If
        End If

        If logicConstraints.OverallNodeCountLimit <> -1 Then
            Dim nodeCount As Integer

            ' Input and output levels contribute their buffer items, while internal levels
            ' contribute only their gate nodes.
            nodeCount += _inputLevel.InternalBufferItems.Count   'buffer nodes
            For index As Integer = 0 To _internalLevels.Count - 1
                nodeCount += _internalLevels(index).InternalLogicNodes.Count
            Next
            nodeCount += _outputLevel.InternalBufferItems.Count   'buffer nodes

            If nodeCount > logicConstraints.OverallNodeCountLimit Then
                validLogic = False
                If errorMessage.Length > 0 Then errorMessage.AppendLine("")
                errorMessage.AppendLine(MLString.ml_string(522, "Error - The diagram contains too many logic nodes."))
            End If
        End If

        If Not validLogic Then
            ' Only a summary is logged; the detailed reasons are in errorMessage.
            log.Verbose("Logic Constraint error were generated in the PLCDiagram class.")
        End If

        Return validLogic
    End Function

    'Creates a PLCDiagram instance that represents the logic diagram
    Public Sub Generate(ByVal pathDiagram As PathDiagram)

        Using log.VerboseCall
            ' Must clear first because InitializeInternalLevels appends rather than replaces.
            _internalLevels.Clear()

            _inputLevel = New LogicLevel(pathDiagram.InputNodes, LogicLevel.LevelType.Input)
            _outputLevel = New LogicLevel(pathDiagram.OutputNodes, LogicLevel.LevelType.Output)

            InitializeInternalLevels(pathDiagram.InternalNodes.Count)

            'Insert the logic into the appropriate logic level
            For levelIndex As Integer = pathDiagram.InternalNodes.Count - 1 To 0 Step -1
                ' Internal level N receives the node group at index N of the path diagram.
                _internalLevels(levelIndex).InsertInternalNodes(pathDiagram.InternalNodes(levelIndex))
            Next

            'Insert any input buffer items necessary to address any unfulfilled input paths
            _outputLevel.ProcessInputNodes(If(_internalLevels.Count = 0, _inputLevel, _internalLevels(_internalLevels.Count - 1)))

            ' Linking runs from the output end backwards because ProcessInputNodes adds buffer
            ' nodes to the previous level for signals it lacks. Those buffer items are only routed
            ' further back when that previous level is processed next. Running front to back would
            ' leave them unconnected.
            For levelIndex As Integer = pathDiagram.InternalNodes.Count - 1 To 1 Step -1
                _internalLevels(levelIndex).ProcessInputNodes(_internalLevels(levelIndex - 1))
            Next

            ' With no internal levels, the output level was already linked directly to the input
            ' level, so nothing remains to link.
            If _internalLevels.Count > 0 Then
                _internalLevels(0).ProcessInputNodes(_inputLevel)
            End If
        End Using
    End Sub

#End Region

#Region "Private Methods"

    ''' <summary>
    ''' Adds levelCount empty internal levels, e.g. 3 gives list positions 0 to 2.
    ''' </summary>
    Private Sub InitializeInternalLevels(ByVal levelCount As Integer)
        For level As Integer = 1 To levelCount
            _internalLevels.Add(New LogicLevel)
        Next
    End Sub

#End Region

End Class
End Namespace
