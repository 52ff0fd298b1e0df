' Holds the ProgLogLevel entries of one box and checks them in order, reporting the first failing
' level's reason. Each ProgLogLevel owns a sublevel store whose result becomes the level's own
' happiness and explanation. Each level also carries two independent counters that hand out input
' and output BPI numbers. Those counters start at -1 and change only through property reads and
' PushBPIin, so the order of reads decides which numbers are issued.
Imports System.Windows.Forms

Namespace LogicCompiler

    Public Class ProgrammableLogicLevelStore
        ' holds on to all the ProgrammableLogicLevels
        Inherits CollectionBase
        Private _areWeHappy As Boolean = False
        Public Sub Add(ByVal aPLsubLevel As ProgLogLevel)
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

        Default Public Property Item(ByVal index As Integer) As ProgLogLevel
            Get
                Return CType(List.Item(index), ProgLogLevel)
            End Get
            Set(ByVal Value As ProgLogLevel)
                List.Item(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Uses the same first-failure scan as the box store: it returns True when empty and leaves
        ''' Explanation untouched when every level passes.
        ''' </summary>
        Public Function CheckHappiness(ByRef Explanation As String) As Boolean
            Dim ptIndex As Integer
            Dim aProgLogLevel As ProgLogLevel
            _areWeHappy = True
            For ptIndex = 0 To List.Count - 1
                aProgLogLevel = CType(List(ptIndex), ProgLogLevel) ' get my object
                If (aProgLogLevel.AmIHappy = False) Then
                    _areWeHappy = False
                    Explanation = aProgLogLevel.WhyAmIHappy
                    Exit For
                End If
            Next
            Return _areWeHappy
        End Function
        Public Class ProgLogLevel
            Public LevelNumber As Integer
            ''' <summary>
            ''' Starts at -1 so that the first NextBPIin read yields 0; _NextBPIout behaves the same
            ''' way.
            ''' </summary>
            Private _NextBPIin As Integer = -1
            Private _NextBPIout As Integer = -1
            Private _amIHappy As Boolean = False
            Public WhyAmIHappy As String = "I'm an infant(empty vessel) with empty buckets!"
            Public ProgLogicSubLevels As New ProgrammableLogicSubLevelStore()

            ''' <summary>
            ''' Each read increments before returning, so any read, even one only for display, uses
            ''' up a number; from a fresh level, successive reads give 0, 1, 2.
            ''' </summary>
            Public ReadOnly Property NextBPIin() As Integer
                Get
                    Me._NextBPIin += 1
                    Return Me._NextBPIin
                End Get
            End Property

            ''' <summary>
            ''' Steps the counter back by one and returns the new value. For example, after 0, 1 and
            ''' 2 have been issued this returns 1, and the next NextBPIin returns 2 again.
            ''' </summary>
            Public ReadOnly Property PreviousBPIin() As Integer
                Get
                    Me._NextBPIin -= 1
                    Return Me._NextBPIin
                End Get
            End Property

            ''' <summary>
            ''' Raises the counter to Value if it is lower and never lowers it. With the counter at
            ''' 2, pushing 5 makes the next NextBPIin return 6, while pushing 1 changes nothing. The
            ''' output counter has no matching setter.
            ''' </summary>
            Public WriteOnly Property PushBPIin() As Integer
                Set(ByVal Value As Integer)
                    Me._NextBPIin = Math.Max(Me._NextBPIin, Value)
                End Set
            End Property

            Public ReadOnly Property NextBPIout() As Integer
                Get
                    Me._NextBPIout += 1
                    Return Me._NextBPIout
                End Get
            End Property
            Public ReadOnly Property PreviousBPIout() As Integer
                Get
                    Me._NextBPIout -= 1
                    Return Me._NextBPIout
                End Get
            End Property

            Public ReadOnly Property AmIHappy() As Boolean
                Get
                    Me.CheckHappiness()
                    Return Me._amIHappy
                End Get
            End Property

            ''' <summary>
            ''' A level with no sublevels counts as happy and gets an empty WhyAmIHappy.
            ''' </summary>
            Private Sub CheckHappiness()
                Dim EEEEpppp As String = String.Empty
                Me._amIHappy = Me.ProgLogicSubLevels.CheckHappiness(EEEEpppp)
                Me.WhyAmIHappy = EEEEpppp
            End Sub

        End Class
    End Class

End Namespace
