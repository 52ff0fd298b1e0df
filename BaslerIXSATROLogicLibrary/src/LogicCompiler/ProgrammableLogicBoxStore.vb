' Keeps an indexed list of ProgLogBoxItem objects, each pairing a box number and name with its own
' ProgrammableLogicLevelStore. One CheckHappiness call here re-evaluates the whole tree: each box
' asks its level store, which asks each level's sublevel store. The scan stops at the first
' unhappy box, and that box's reason comes back through the ByRef argument.
Imports System.Windows.Forms

Namespace LogicCompiler
    '/ this class contains/associates specific ProgrammableLogicLevels and box number
    '/ with box name
    Public Class ProgrammableLogicBoxStore
        'holds on to all the ProgrammableLogicBoxStore.ProgLogBoxItem:s
        Inherits CollectionBase
        Private _areWeHappy As Boolean = False
        Private PathNumber As Integer
        Private Boxes As New ArrayList()
        Private Levels As New ArrayList()

        Default Public Property Item(ByVal index As Integer) As ProgLogBoxItem
            Get
                Return CType(List.Item(index), ProgLogBoxItem)
            End Get
            Set(ByVal Value As ProgLogBoxItem)
                List.Item(index) = Value
            End Set
        End Property
        Public Sub Add(ByVal aPLbox As ProgLogBoxItem)
            List.Add(aPLbox)
        End Sub

        ''' <summary>
        ''' An index outside 0 to Count-1 only shows a message box and leaves the list unchanged, so
        ''' the caller gets no exception or return value to test.
        ''' </summary>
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

        ''' <summary>
        ''' An empty store returns True. Explanation is written only when a box fails, so when all
        ''' boxes pass it keeps whatever the caller passed in.
        ''' </summary>
        Public Function CheckHappiness(ByRef Explanation As String) As Boolean
            Dim ptIndex As Integer
            Dim aProgLogBox As ProgLogBoxItem
            _areWeHappy = True
            For ptIndex = 0 To List.Count - 1
                aProgLogBox = CType(List(ptIndex), ProgLogBoxItem) ' get my object
                If (aProgLogBox.AmIHappy = False) Then
                    _areWeHappy = False
                    Explanation = aProgLogBox.WhyAmIHappy
                    Exit For
                End If
            Next
            Return _areWeHappy
        End Function
        Public Class ProgLogBoxItem
            Public BoxNumber As Integer
            Public BoxName As String
            Public ProgLogicLevels As New ProgrammableLogicLevelStore()
            Private _amIHappy As Boolean = False
            Public WhyAmIHappy As String = "I'm an infant(empty vessel) with empty buckets!"
            ''' <summary>
            ''' Each read re-runs the check, so reading this property also refreshes WhyAmIHappy.
            ''' </summary>
            Public ReadOnly Property AmIHappy() As Boolean
                Get
                    Me.CheckHappiness()
                    Return Me._amIHappy
                End Get
            End Property

            Private Sub CheckHappiness()
                ' This empty string survives when every level passes, so a happy box ends with an
                ' empty WhyAmIHappy rather than the initial text.
                Dim EEEEpppp As String = String.Empty
                Me._amIHappy = Me.ProgLogicLevels.CheckHappiness(EEEEpppp)
                Me.WhyAmIHappy = EEEEpppp
            End Sub
        End Class ' ProgLogBoxItem
    End Class
End Namespace
