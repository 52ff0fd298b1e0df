Option Strict On
Option Explicit On 

Imports System.Windows.Forms
Imports Basler.IXSATRO.LogicLibrary.BaslerMarkers

Namespace LogicCompilerOrg2020
Public Class Nortex
    'This class is designed to help keep track of 1 node, and 1 port -- 1 "nort" of the 2020 logic lines.
    Public NodeIndex As Integer = (-1)
    Public PortIndex As Integer = (-1)
End Class


Public Class PortStructure
    Public BPI As Integer
    Public BufferIndex As Integer
    Public PartID As Integer
    Public Kind As portType
    Public PreviousNodePort As New Nortex
    Public NextNodePort As New ArrayList
    ''' <summary>
    ''' Stays -1 until a remainder is assigned. AddThisRemainder uses the remainder as a list index,
    ''' so -1 cannot be recorded there.
    ''' </summary>
    Public Mod32Rem As Integer = (-1)
    Public Changed As Boolean = False
End Class

Public Class NodeStructure
    Public nodeLCM As Basler.IXSATRO.LogicLibrary.BaslerMarkers.LogicComponentMnemonics
    Public nodeName As String
    Public ports As New ArrayList
    Public Level As Integer
    Public BoxNumber As Integer
    Public VeriticalOrder As Integer
    Public XAxis As Integer
    Public YAxis As Integer
    Public IOPorts As ArrayList
    Public CntTimType As Integer 'Just temporary for case 2752...should be planned better in future
    ''' <summary>
    ''' Starts at 0. MarkAllConstrainedPorts overwrites it, and ports that differ from it are marked
    ''' Changed.
    ''' </summary>
    Public PreferedMod32Rem As Integer = 0
    'temp stuff, really
    Public nodeNumber As Integer
End Class

Public Class IOStructure
    Public ioNumber As Integer
    Public boxNumber As Integer
    Public xAxis As Integer
    Public yAxis As Integer
End Class

Public Class NodeCollection
    Inherits CollectionBase

    Public Sub Add(ByVal node As NodeStructure)
        'When a new node object is created, add it to the collection.
        List.Add(node)
    End Sub

    Public Sub Remove(ByVal index As Integer)
        ' Check to see if there is an item at the supplied index.
        If index > Count - 1 Or index < 0 Then
            MessageBox.Show(MLString.ml_string(364, "Bad index for PL subLevel removal."))
        Else
            'If item found, remove it from the List.
            List.RemoveAt(index)
        End If
    End Sub

    Public Sub Reset()
        ' Clear the collection.
        List.Clear()
    End Sub

    Public Function item(ByVal index As Integer) As NodeStructure
        ' Return a reference to this node which is used when accessing elements in the collection by an index.
        Dim node As NodeStructure
        node = CType(List.Item(index), NodeStructure)
        Return node
    End Function

End Class

Public Class Surfer
    Inherits CollectionBase

    Public Sub Add(ByVal level As LevelStructure)
        'When a new level object is created, add it to the collection.
        List.Add(level)
    End Sub

    Public Sub Remove(ByVal index As Integer)
        ' Check to see if there is an item at the supplied index.
        If index > Count - 1 Or index < 0 Then
            MessageBox.Show(MLString.ml_string(364, "Bad index for PL subLevel removal."))
        Else
            'If item found, remove it from the List.
            List.RemoveAt(index)
        End If
    End Sub

    Public Sub Reset()
        ' Clear the collection.
        List.Clear()
    End Sub

    Public Function item(ByVal index As Integer) As LevelStructure
        ' Return a reference to this node which is used when accessing elements in the collection by an index.
        Dim node As LevelStructure
        node = CType(List.Item(index), LevelStructure)
        Return node
    End Function

End Class
Public Class LevelStructure
    Public levelNumber As Integer
    Public portCount As Integer
    Public inputPortCount As Integer
    Public portsToReassign As Integer
    Public usedPorts As New ArrayList
    ' The Rems ArrayList holds RemainderStructures, and HERE WE BUILD a surface full of pot holes.
    Public rems As New ArrayList
End Class

Public Class RemainderStructure
    Public remainder As Integer
    ' These BIN-nstructures represent the pothole....
    Public BINNs As New ArrayList 'An array of BPI/Nortex sets (my crude way of describing another structure that will actually hold the PortStructure somewhere in the NodeCollection)
End Class

Public Class BINNstructure  'BIN stands for Buffer Index Number, and nstructure rymes, so there you go -- problems ahead?
    'The class is designed to hold a BPI, and a Location (the Nort).
    Public BIN As Integer   'Solely for referencial purposes.
    Public Nort As New Nortex   'Indicates exactly who is what
End Class


Public Class LevelCollection
    Inherits CollectionBase

    Public Sub Add(ByVal level As LevelStructure)
        ' Sorting happens only here. Ports added through UsedPortNumber after a level is stored
        ' keep insertion order.
        level.usedPorts.Sort() ' So that later we can query LevelsKeeper.UnUsedPortNumber and get the next one up the line.
        List.Add(level)
    End Sub

    Public Sub Remove(ByVal index As Integer)
        ' Check to see if there is an item at the supplied index.
        If index > Count - 1 Or index < 0 Then
            MessageBox.Show(MLString.ml_string(397, "Bad index for level removal."))
        Else
            'If item found, remove it from the List.
            List.RemoveAt(index)
        End If
    End Sub

    Public Sub Reset()
        ' Clear the collection.
        List.Clear()
    End Sub

    Public Function item(ByVal index As Integer) As LevelStructure
        ' Return a reference to this node which is used when accessing elements in the collection by an index.
        Dim node As LevelStructure
        node = CType(List.Item(index), LevelStructure)
        Return node
    End Function

End Class

Public Class LevelsKeeper
    ' This class serves to keep track of the levels, when the logic is being compiled.
    Private _levels As New LevelCollection
    Private _nextLevel As LevelStructure
    Private _presentLevel As Integer
    Private _portCount As Integer
    Private _inputPortCount As Integer
    Private _lastUnUsedPortNumber As Integer = (-1)
    Private _indexToNextUsedPortNumber As Integer = 0

    Public Property PresentLevel() As Integer
        Get
            Return _presentLevel

        End Get
        Set(ByVal Value As Integer)
            ' Levels are numbered from 1. A value above the stored count starts a fresh level and
            ' resets both counts; otherwise the stored level and its counts are reloaded.
            Me._presentLevel = Value
            If Value > Me._levels.Count Then
                ' Level 1 has no earlier pending level, so nothing is stored for it. Skipping
                ' several numbers at once stores only the one pending level.
                If Not Value = 1 Then
                    Me._levels.Add(_nextLevel)
                End If
                _nextLevel = New LevelStructure
                Me._portCount = 0
                Me._inputPortCount = 0
            Else
                ' Level n is read from index n - 1.
                Me._nextLevel = Me._levels.item((_presentLevel - 1))

                'Do we have care of the used ports and portsToReassign?
                Me._portCount = Me._nextLevel.portCount
                Me._inputPortCount = Me._nextLevel.inputPortCount
            End If
        End Set
    End Property

    Public Property PortCount() As Integer
        Get
            Return Me._portCount

        End Get
        Set(ByVal Value As Integer)
            ' Setting adds to the running count rather than replacing it. For example, a count of
            ' 3 followed by PortCount = 2 gives 5. The total is copied into the pending level.
            Me._portCount += Value
            Me._nextLevel.portCount = Me._portCount
        End Set
    End Property

    Public Property InputPortCount() As Integer
        Get
            Return Me._inputPortCount
        End Get
        Set(ByVal Value As Integer)
            Me._inputPortCount += Value
            _nextLevel.inputPortCount = Me._inputPortCount
        End Set
    End Property

    Public ReadOnly Property UnUsedPortNumber() As Integer
        Get
            Dim index As Integer
            Dim PortNumber As Integer = -1
            ' Walks the used ports upward from _lastUnUsedPortNumber, advancing it while entries
            ' match. That counter is kept between calls.
            For index = _indexToNextUsedPortNumber To _nextLevel.usedPorts.Count - 1
                PortNumber = CInt(Me._nextLevel.usedPorts.Item(index))
                If PortNumber <> _lastUnUsedPortNumber + 1 Then
                    ' Then we have found a number that has not been used
                    Exit For
                Else
                    _lastUnUsedPortNumber += 1
                End If
            Next
            If PortNumber <> -1 Then PortNumber = _lastUnUsedPortNumber + 1
            ' Returns -1 when the level has no used ports.
            Return PortNumber
        End Get
    End Property

    Public WriteOnly Property UsedPortNumber() As Integer
        Set(ByVal Value As Integer)
            Me._nextLevel.usedPorts.Add(Value)
        End Set
    End Property

    ''' <summary>
    ''' Only a level reached again through PresentLevel is reloaded from the stored list; the
    ''' current pending level is stored by this call.
    ''' </summary>
    Public Sub WrapUp()
        ' If we are done with a level, we call WrapUp() to wrap up what we were doing with that level.
        Me._levels.Add(Me._nextLevel)
    End Sub

    Public Function NeedsNormalizing(ByVal PortNumber As Integer) As Boolean
        ' Returns True when a port number is greater than the highest input port number.
        Return PortNumber > _inputPortCount
    End Function

    Public Sub MarkAllConstrainedPorts(ByVal ThisNode As NodeStructure, ByVal StartingWith As Integer)
        Dim PortCount As Integer    ' Counter.
        ' This sub looks through all the ports (TIDs, etc.) for constraints, starting with STARTINGWITH.  (IncludingTheBPIs)
        ' And then it marks
        ' If more than one remainder, or the same remainder repeats, we'll need to marks ports as changed.
        Dim Remainders As New ArrayList
        Dim BINs As New ArrayList
        ' The node's current preferred remainder is seeded with a count of StartingWith.
        Remainders.Add(ThisNode.PreferedMod32Rem)
        BINs.Add(StartingWith)
        Dim PortStruc As PortStructure
        Dim PortRemainder As Integer
        Dim RemItem As Integer
        For PortCount = StartingWith To (ThisNode.ports.Count - 2) ' Again, we don't care about the BPI. The last one is the BPI, and we don't care.
            PortStruc = CType(ThisNode.ports(PortCount), PortStructure)
            PortRemainder = PortStruc.Mod32Rem
            PortStruc.Mod32Rem = PortRemainder
            Dim BINNum As Integer
            If Remainders.Contains(PortRemainder) Then
                BINNum = Remainders.LastIndexOf(PortRemainder)
                Dim BINCount As Integer = CType(BINs.Item(BINNum), Integer)
                BINCount += 1
                BINs.Item(BINNum) = BINCount
            Else
                Remainders.Add(PortRemainder)
                BINs.Add(1)
            End If
        Next
        Dim PortSubStrctr As Integer = (-1)
        ' Uses strict >, so on a tie the earlier remainder keeps the preference.
        For RemItem = 0 To (BINs.Count - 1)
            Dim CurrentNumber As Integer = (CType(BINs.Item(RemItem), Integer))
            If CurrentNumber > PortSubStrctr Then
                PortSubStrctr = CurrentNumber
                ThisNode.PreferedMod32Rem = CType(Remainders.Item(RemItem), Integer)
            End If
        Next

        ' I tried to do this in some kind of cute way, treating the Mod32Rem Numbers as inecies and adding numbers, but this is what I came up with.
        For PortCount = 0 To (ThisNode.ports.Count - 2) ' Ok, the last guy is not a port. size -1 wasn't working, IDK why. Disgusted, I acted on a small surge on creativity (-2)
            Dim CurrentPort As PortStructure = (CType(ThisNode.ports.Item(PortCount), PortStructure))
            ' Recomputed on every call, so a port that now matches loses an earlier True.
            CurrentPort.Changed = (Not (CurrentPort.Mod32Rem = ThisNode.PreferedMod32Rem))
            If CurrentPort.Changed Then
                ' If this port has changed, and we are all ready to change it, we should put this info in our levels structure, and that presumes we are at assignment, not before.
                ' Just so that the levels go up there, I didn't do anything with the insertion point on this one, so we add!
                Dim ThisNortex As New Nortex
                ThisNortex.NodeIndex = ThisNode.nodeNumber
                ThisNortex.PortIndex = PortCount
                ' Each call appends. Marking the same node twice records its changed ports twice.
                AddThisRemainder(CurrentPort.Mod32Rem, ThisNode.Level, ThisNortex, CurrentPort.BPI)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Records one changed port under its level and remainder, so that rems(r) lists every port at
    ''' that level whose remainder is r.
    ''' </summary>
    Private Sub AddThisRemainder(ByVal Remainder As Integer, ByVal Level As Integer, ByVal LocatedHere As Nortex, ByVal BPI As Integer)
        Dim FoundRemainder As Integer
        Dim BINNitem As BINNstructure
        ' Level n is stored at index n - 1. Missing levels are padded with empty
        ' LevelStructure entries up to it.
        While Me._levels.Count < Level
            Dim newLevel As New LevelStructure
            Me._levels.Add(newLevel)
        End While
        Dim LevelToAddTo As LevelStructure = Me._levels.item(Level - 1)
        FoundRemainder = LevelToAddTo.rems.Count
        ' Pads rems so that the remainder can be used as an index. For example, with 2 entries and
        ' remainder 5, four empty entries are added and rems(5) exists.
        While FoundRemainder <= Remainder
            Dim NewRems As New RemainderStructure
            LevelToAddTo.rems.Add(NewRems)
            FoundRemainder = LevelToAddTo.rems.Count
        End While
        Dim RemToAddTo As RemainderStructure = CType(LevelToAddTo.rems.Item(Remainder), RemainderStructure)
        BINNitem = New BINNstructure
        BINNitem.BIN = BPI
        ' The BINN keeps the caller's Nortex object itself, not a copy.
        BINNitem.Nort = LocatedHere
        RemToAddTo.BINNs.Add(BINNitem)
    End Sub
End Class
End Namespace
