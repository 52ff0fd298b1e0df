' Holds the sublevels of one programmable-logic level. Each ProgLogSubLevel describes one logic
' component: its kind, its position, and three buckets of integers for links, input BPIs and
' output BPIs. The store's CheckHappiness scans sublevels in order and reports the first failure.
' Each sublevel validates itself in three stages joined by AndAlso: all buckets non-empty, no
' negative entries, then input and output counts that fit the component kind. The first failing
' stage writes WhyAmIHappy and the later stages are skipped, so only one reason is reported at a
' time.
Imports Basler.IXSATRO.LogicLibrary.BaslerMarkers.LogicComponentMnemonics
Imports Basler.IXSATRO.LogicLibrary.BaslerMarkers
Imports Basler.IXSATRO.LogicLibrary.LogicCompiler.EquationBuilder
Imports System.Drawing
Imports System.Windows.Forms

Namespace LogicCompiler
    Public Class ProgrammableLogicSubLevelStore
        ' holds on to all the ProgrammableLogicSubLevels
        Inherits CollectionBase
        Private _areWeHappy As Boolean = False

        Public Sub Add(ByVal aPLsubLevel As ProgLogSubLevel)
            List.Add(aPLsubLevel)
        End Sub

        Public Sub Remove(ByVal index As Integer)
            ' Check to see if there is a widget at the supplied index.
            If ((index > Count - 1) Or (index < 0)) Then
                MessageBox.Show(MLString.ml_string(364, "Bad index for PL subLevel removal."))
            Else
                List.RemoveAt(index)
            End If
        End Sub

        Public Sub Reset()
            List.Clear()
        End Sub

        Default Public Property Item(ByVal index As Integer) As ProgLogSubLevel
            Get
                Return CType(List.Item(index), ProgLogSubLevel)
            End Get
            Set(ByVal Value As ProgLogSubLevel)
                List.Item(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns True for an empty store and writes Explanation only for the first failing
        ''' sublevel.
        ''' </summary>
        Public Function CheckHappiness(ByRef Explanation As String) As Boolean
            Dim ptIndex As Integer
            Dim aProgLogSubLevel As ProgLogSubLevel
            _areWeHappy = True
            For ptIndex = 0 To List.Count - 1
                aProgLogSubLevel = CType(List(ptIndex), ProgLogSubLevel) ' get my object
                If (aProgLogSubLevel.AmIHappy = False) Then
                    _areWeHappy = False
                    Explanation = aProgLogSubLevel.WhyAmIHappy
                    Exit For
                End If
            Next
            Return _areWeHappy
        End Function

        Public Class ProgLogSubLevel
            Public NodeNumber As Integer
            Public LogicComponentMoniker As LogicComponentMnemonics
            Public UpperLeft As New Point
            Public CounterTimerNumber As Integer = 9
            Public LinkBucket As New Bucket()
            Public InputBPIbucket As New Bucket()
            Public OutputBPIbucket As New Bucket()
            Public Setting As String
            Private _amIHappy As Boolean = False

            Public WhyAmIHappy As String = "I'm an infant(empty vessel) with empty buckets!"
            ''' <summary>
            ''' While True, every AmIHappy read re-runs the checks. Once it is set to False, reads
            ''' return the last stored result without looking at the buckets, so it has to be set
            ''' back to True before later bucket changes are seen.
            ''' </summary>
            Public MayNotBeHappyAnymore As Boolean = True
            Public ReadOnly Property AmIHappy() As Boolean
                Get
                    ' The result is stored here rather than inside CheckHappiness, and the frozen
                    ' path in CheckHappiness reads this stored value.
                    Me._amIHappy = Me.CheckHappiness()
                    Return Me._amIHappy
                End Get
            End Property

            ''' <summary>
            ''' When every stage passes, WhyAmIHappy is not reset and keeps its earlier text, which
            ''' for a new sublevel is the initial message.
            ''' </summary>
            Private Function CheckHappiness() As Boolean
                If MayNotBeHappyAnymore Then
                    Dim amIHappyExpl As Boolean = False
                    If SomethingInAllThreeBuckets() _
                    AndAlso NoNegativesInBuckets() _
                    AndAlso AreBPIBucketsWellFormed() Then

                        amIHappyExpl = True
                    End If
                    Return amIHappyExpl
                End If
                Return Me._amIHappy
            End Function

            ''' <summary>
            ''' Checks the input, output and link buckets in that order, and the message names only
            ''' the first empty one. For example, with both the input and output buckets empty, the
            ''' reason given is the off-page loop-back text.
            ''' </summary>
            Private Function SomethingInAllThreeBuckets() As Boolean
                Dim AllExist As Boolean = True
                If Me.InputBPIbucket.Count < 1 Then
                    AllExist = False
                    Me.WhyAmIHappy = "Possible loop back of off-pages."
                ElseIf Me.OutputBPIbucket.Count < 1 Then
                    AllExist = False
                    Me.WhyAmIHappy = "Missing Output(s) detected."
                ElseIf Me.LinkBucket.Count < 1 Then
                    AllExist = False
                    Me.WhyAmIHappy = "Possible wire/link error."
                End If
                Return AllExist
            End Function

            ''' <summary>
            ''' Scans the input, output and link buckets in that order and stops at the first
            ''' negative entry. For example, a -1 at index 2 of the input bucket gives "Input BPI
            ''' bucket has a -1 in the 2th spot!", and the output and link buckets are not examined.
            ''' </summary>
            Private Function NoNegativesInBuckets() As Boolean
                Dim AllExist As Boolean = True
                Dim Stuff As Integer
                Dim Index As Integer
                For Index = 0 To Me.InputBPIbucket.Count - 1
                    Stuff = Me.InputBPIbucket.Item(Index)
                    If Stuff < 0 Then
                        AllExist = False
                        Me.WhyAmIHappy = "Input BPI bucket has a " + Stuff.ToString + " in the " + Index.ToString + "th spot!"
                        Exit For
                    End If
                Next
                If AllExist Then
                    For Index = 0 To Me.OutputBPIbucket.Count - 1
                        Stuff = Me.OutputBPIbucket.Item(Index)
                        If Stuff < 0 Then
                            AllExist = False
                            Me.WhyAmIHappy = "Output BPI bucket has a " + Stuff.ToString + " in the " + Index.ToString + "th spot!"
                            Exit For
                        End If
                    Next
                End If
                If AllExist Then
                    For Index = 0 To Me.LinkBucket.Count - 1
                        Stuff = Me.LinkBucket.Item(Index)
                        If Stuff < 0 Then
                            AllExist = False
                            Me.WhyAmIHappy = "Link bucket has a " + Stuff.ToString + " in the " + Index.ToString + "th spot!"
                            Exit For
                        End If
                    Next
                End If
                Return AllExist
            End Function

            Private Function AreBPIBucketsWellFormed() As Boolean
                Dim WellFormed As Boolean = True

                With Me
                    ' Buffers are checked only for equal input and output counts, so a buffer may
                    ' have any number of outputs. Every other kind must have exactly one output
                    ' and an input count set by its kind.
                    Select Case .LogicComponentMoniker
                        Case buffer
                            If .InputBPIbucket.Count <> .OutputBPIbucket.Count Then
                                WellFormed = False
                                Dim ImbalanceValue As Integer = .InputBPIbucket.Count - .OutputBPIbucket.Count
                                Me.WhyAmIHappy = "For buffers, both BPI buckets have to be symetrical. " + ImbalanceValue.ToString + " difference(Out-In)!"
                            End If
                        Case Else
                            ' The output count is at least 1 here because
                            ' SomethingInAllThreeBuckets ran first, so Case Else means two or more
                            ' outputs.
                            Select Case .OutputBPIbucket.Count
                                Case 1
                                    Select Case .LogicComponentMoniker
                                        ' These single-input kinds fail on any other input count;
                                        ' the message says Timers even for NotGate and the edge
                                        ' detectors.
                                        Case NotGate, PickupTimer, DropOutTimer _
                                        , FallingEdge, RisingEdge
                                            If .InputBPIbucket.Count <> 1 Then
                                                WellFormed = False
                                                Me.WhyAmIHappy = "Timers only have 1 input, not " + .InputBPIbucket.Count.ToString
                                            End If
                                        ' Both latch kinds need exactly two inputs; with 3 inputs
                                        ' the reason reads "Latches have to have 2 inputs, not 3".
                                        Case SetPriorityLatch, ResetPriorityLatch
                                            If .InputBPIbucket.Count <> 2 Then
                                                WellFormed = False
                                                Me.WhyAmIHappy = "Latches have to have 2 inputs, not " + .InputBPIbucket.Count.ToString
                                            End If
                                        ' Two or more inputs pass: an AndGate with 3 inputs is
                                        ' well formed, while one with 1 input fails. The second
                                        ' assignment replaces the first, so the reported text
                                        ' begins with the component's enum name.
                                        Case AndGate, OrGate, XOrGate, NAndGate, NOrGate, XNOrGate, HardwareOrGate
                                            If .InputBPIbucket.Count < 2 Then
                                                WellFormed = False
                                                Me.WhyAmIHappy = "Multi-port gates have to have at least 2 inputs, not " + .InputBPIbucket.Count.ToString
                                                Me.WhyAmIHappy = .LogicComponentMoniker.ToString + " have to have at least 2 inputs, not " + .InputBPIbucket.Count.ToString
                                            End If
                                        ' Counters need exactly three inputs; any other count
                                        ' fails with that count in the message.
                                        Case Counter
                                            If .InputBPIbucket.Count <> 3 Then
                                                WellFormed = False
                                                Me.WhyAmIHappy = "Counters have to have 3 inputs, not " + .InputBPIbucket.Count.ToString
                                            End If
                                        ' A kind not listed only beeps, and WellFormed stays True,
                                        ' so that sublevel still passes this stage.
                                        Case Else
                                            ' something whacked out
                                            Beep()
                                    End Select
                                Case Else
                                    ' only buffers can have more than one output
                                    WellFormed = False
                                    Me.WhyAmIHappy = "Only buffers are allowed to have " + .OutputBPIbucket.Count.ToString + " outputs!"
                            End Select
                    End Select

                End With
                Return WellFormed
            End Function

        End Class
    End Class
End Namespace
