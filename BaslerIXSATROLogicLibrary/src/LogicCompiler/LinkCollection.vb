' Holds the data shapes a logic compiler uses for nodes, ports, links and levels, along with typed
' CollectionBase wrappers that store them. The collections add, index and clear items, and report
' an out-of-range removal in a message box instead of throwing. PortStructure derives a 32-wide
' boundary from its BPI, and NodeStructure keeps its low and high boundaries equal except on
' buffer nodes. LevelStructure tracks used input port numbers, hands out free ones within one
' boundary or across a range of boundaries, and finds numbers used more than once.
Imports System.Windows.Forms

Namespace LogicCompiler
Public Class LinkCollection
    Inherits CollectionBase
    Public Sub Add(ByVal node As LinksLevelStructure)
        List.Add(node)
    End Sub
    Public Sub Remove(ByVal index As Integer)
        ' Or evaluates both comparisons, and an index of -1 or Count only shows the message and
        ' leaves the list unchanged.
        If index > Count - 1 Or index < 0 Then
            MessageBox.Show(MLString.ml_string(396, "Bad index for Link removal."))
        Else
            List.RemoveAt(index)
        End If
    End Sub
    Public Function item(ByVal index As Integer) As LinksLevelStructure
        ' An out-of-range index throws from the underlying list here, unlike Remove, which shows a
        ' message instead.
        Dim result As LinksLevelStructure = DirectCast(List.Item(index), LinksLevelStructure)
        Return result
    End Function
    Public Sub Reset()
        List.Clear()
    End Sub

End Class
Public Class LinksLevelStructure
    ''' <summary>
    ''' Both lists are created with the object, so callers can add to them without checking for
    ''' Nothing.
    ''' </summary>
    Public nodeDetails As New ArrayList
    Public linksList As New ArrayList

End Class

Public Class NodeDetails
    Public nodeType As String
    Public layerNumber As New ArrayList
    Public inputPorts As New ArrayList
    Public outputPorts As New ArrayList
    Public outputPortPartIDs As New ArrayList
End Class

Public Class LinksStructure
    Public nodeLevel As Integer
    Public portNumber As Integer
    Public partId As Integer
    Public inputBPI As Integer
End Class

Public Class Nortex
    ''' <summary>
    ''' -1 in either index means no node or port has been linked yet.
    ''' </summary>
    Public NodeIndex As Integer = -1
    Public PortIndex As Integer = -1
End Class
Public Class PortStructure
    ''' <summary>
    ''' Boundary is recomputed from this width only when BPI is set, so changing the width
    ''' afterwards leaves Boundary stale until BPI is assigned again.
    ''' </summary>
    Public BoundaryWidth As Integer = 32
    Private _bpi As Integer
    Private _rippledBPI As Integer = -1
    Public Property BPI() As Integer
        Get
            Return _bpi
        End Get
        Set(ByVal Value As Integer)
            _bpi = Value
            ' Integer division, so a BPI of 70 with a width of 32 gives Boundary 2. Boundary is
            ' also a public field and can be written directly.
            Boundary = _bpi \ BoundaryWidth
        End Set
    End Property
    Public Property RippledBPI() As Integer
        Get
            Return _rippledBPI
        End Get
        Set(ByVal Value As Integer)
            _rippledBPI = Value
        End Set
    End Property

    Public Boundary As Integer
    Public BufferIndex As Integer
    Public PortIndex As Integer
    Public PartID As Integer
    Public Kind As portType ' this is could be an input or output or internal port
    Public PreviousNodePort As New Nortex
    ''' <summary>
    ''' A port has one previous port but may feed several next ports, so these are kept as a list.
    ''' </summary>
    Public NextNodePort As New ArrayList
    Public Changed As Boolean = False

End Class
Public Class NodeStructure
    Public nodeLCM As BaslerMarkers.LogicComponentMnemonics    ' to save the node LCM number.
    Public nodeName As String   'to save the node name 
    Public ports As New ArrayList
    Public Level As Integer        'node level number
    Public BoxNumber As Integer     'to save the node box number
    Public VeriticalOrder As Integer    'to save the node Veritical Order
    Public XAxis As Integer             'to save node x coordinate
    Public YAxis As Integer             'to save node Y coordinate 
    ''' <summary>
    ''' Unlike ports, this list is not created here and stays Nothing until assigned.
    ''' </summary>
    Public IOPorts As ArrayList         'connected Inputs/Outputs array list
    Public CntTimType As Integer        'to show timer from counter
    Private _boundaryLo As Integer = 0
    Private _boundaryHi As Integer = 0
    Public NodeNumber As Integer        'Node number to retrieve original port object id
    Public VirtualPortNumbers As New List(Of Integer)
    Public VirtualInputs As Integer = 0
    Public Inputs As Integer = 0
    Public Outputs As Integer = 0
    Public Others As Integer = 0

    Property BoundaryLo() As Integer
        Get
            Return _boundaryLo
        End Get
        Set(ByVal Value As Integer)
            ' On any node but a buffer, setting either boundary copies the value to the other;
            ' setting BoundaryLo to 3 makes BoundaryHi 3 as well. nodeLCM must be set first, or
            ' the check compares against the enum's default value.
            _boundaryLo = Value
            If nodeLCM <> BaslerMarkers.LogicComponentMnemonics.Buffer Then
                _boundaryHi = Value
            End If
        End Set
    End Property
    Property BoundaryHi() As Integer
        Get
            Return _boundaryHi
        End Get
        Set(ByVal Value As Integer)
            _boundaryHi = Value
            If nodeLCM <> BaslerMarkers.LogicComponentMnemonics.Buffer Then
                _boundaryLo = Value
            End If
        End Set
    End Property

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
        List.Add(node)
    End Sub
    Public Sub Remove(ByVal index As Integer)
        If index > Count - 1 Or index < 0 Then
            MessageBox.Show(MLString.ml_string(364, "Bad index for PL subLevel removal."))
        Else
            List.RemoveAt(index)
        End If

    End Sub
    Public Sub Reset()
        List.Clear()
    End Sub
    Public Function item(ByVal index As Integer) As NodeStructure
        Dim result As NodeStructure = DirectCast(List.Item(index), NodeStructure)
        Return result
    End Function
    Public Sub insert(ByVal index As Integer, ByVal node As NodeStructure)
        ' Insert throws for an index outside 0 to Count, with no message.
        List.Insert(index, node)

    End Sub
End Class
Public Class LevelStructure
    Public levelNumber As Integer
    Public portCount As Integer
    Public inputPortCount As Integer
    Public outputPortCount As Integer
    Public portsToReassign As Integer
    Public usedInPorts As New ArrayList
    Public usedOutPorts As New ArrayList
    Public rems As New ArrayList

    Public Function TradeInThisInputPortNumber(ByVal ThisPortNumber As Integer, ByVal ThisBoundary As Integer) As Integer
        '  This looks for the next available unused input # on this level (usedInPorts)
        '  of the system and if found, it trades it in for ThisPortNumber in the usedInPorts List.
        '  It returns the traded in port number.
        usedInPorts.Sort()
        Dim LoBoundary, HiBoundary, BoundaryCC As Integer
        Dim result As Integer = -1
        ' Each boundary spans 32 port numbers, so boundary 2 searches 64 through 95.
        BoundaryCC = ThisBoundary * 32
        LoBoundary = BoundaryCC
        HiBoundary = BoundaryCC + 31
        For i As Integer = LoBoundary To HiBoundary
            If Not usedInPorts.Contains(i) Then
                result = i
                ' Both branches exit, so the first free number ends the search whatever
                ' ReplaceUsedInPorts returns.
                If ReplaceUsedInPorts(ThisPortNumber, result) Then
                    Exit For
                Else
                    Exit For
                End If

            End If
        Next
        ' result stays -1 when all 32 numbers in the boundary are already used, and no trade is
        ' made.
        If result < 0 Then Console.WriteLine("Trade In This Input Port Number {0} came up dry on level {1}!", ThisPortNumber, ThisBoundary)
        Return result
    End Function

    Public Function ReplaceUsedInPorts(ByVal OldPortNumber As Integer, ByVal NewPortNumber As Integer) As Boolean
        Dim success As Boolean = False
        Try
            ' The new number is added before the old one is removed. Only one copy of OldPortNumber
            ' is removed. If none was present, it only beeps and still returns True.
            usedInPorts.Add(NewPortNumber)
            Dim Count As Integer
            Dim done As Boolean = False
            Count = 0
            ' Either branch sets done, so the body runs once and removes at most one copy.
            Do Until done
                If usedInPorts.Contains(OldPortNumber) Then
                    usedInPorts.Remove(OldPortNumber)
                    Count = Count + 1
                    done = True
                Else
                    done = True
                    If Count < 1 Then Beep()
                End If
            Loop
            success = True
        Catch e As Exception
            Beep()
            Console.WriteLine("ReplaceUsedInPorts exception! Most likely not finding old port # {0} to remove in favor of {1}.", OldPortNumber, NewPortNumber)
        End Try
        Return success
    End Function

    Public Function FindNextPortNumber(Optional ByVal LoBoundary As Integer = 0, Optional ByVal HiBoundary As Integer = 67108863) As Integer
        '  This looks for the next available unused input # on this level (usedInPorts)
        '  of the system and if found, it adds that port number to the usedInPorts List
        '  and then returns it.
        Dim FoundPortNumber As Integer = -1
        Dim ThisMethod As String = "FindNextPortNumber"
        Dim LoPort, HiPort As Integer
        ' HiPort is the first number of HiBoundary, so LoBoundary 1 and HiBoundary 2 search 32
        ' through 64 inclusive.
        LoPort = LoBoundary * 32
        HiPort = HiBoundary * 32
        usedInPorts.Sort()
        For i As Integer = LoPort To HiPort
            If Not usedInPorts.Contains(i) Then
                FoundPortNumber = i
                ' The found number is reserved at once, so repeated calls return successive free
                ' numbers.
                usedInPorts.Add(i)
                Exit For
            End If
        Next
        Return FoundPortNumber
    End Function
    Public Function FindNextDuplicateUsedInputPortNumbers(ByVal StartUsedInputPortNumber As Integer) As Integer
        '  This looks for the next "used" port number > StartUsedInputPortNumber
        '  The usedInPorts List has more than one entry in it.
        '  If found, it returns the desired port number.
        usedInPorts.Sort()
        ' Reading the last item throws on an empty list, so at least one used port must exist.
        Dim EndCC As Integer = CInt(usedInPorts.Item(usedInPorts.Count - 1))
        ' Max keeps the loop running at least once when the start is past the largest entry.
        Dim EndValue As Integer = Math.Max(StartUsedInputPortNumber, EndCC)
        Dim FoundPortNumber As Integer = -1
        Dim count As Integer
        ' For usedInPorts 3, 5, 5, 7 and a start of 4, number 4 counts 0 and 5 counts 2, so 5 is
        ' returned; -1 means no duplicate was found.
        For i As Integer = StartUsedInputPortNumber To EndValue
            count = HowManyUsedInputPortNumbers(i)
            If count > 1 Then
                FoundPortNumber = i
                Exit For
            End If
        Next
        Return FoundPortNumber
    End Function
    Private Function HowManyUsedInputPortNumbers(ByVal InputPortNumber As Integer) As Integer
        Dim count As Integer = 0
        If usedInPorts.Contains(InputPortNumber) Then
            ' This relies on the list being sorted so copies sit together: 5, 5, 7 gives 1 - 0 + 1
            ' = 2.
            count = usedInPorts.LastIndexOf(InputPortNumber) - usedInPorts.IndexOf(InputPortNumber) + 1
        End If
        Return count
    End Function

End Class

Public Class RemainderStructure
    Public remainder As Integer
    Public BINNs As New ArrayList
End Class
Public Class BINNstructure
    Public BIN As Integer
    Public Nort As New Nortex
End Class
Public Class LevelCollection
    Inherits CollectionBase

    Public Sub Add(ByVal level As LevelStructure)
        ' The lists are sorted only when a level is added; later additions leave them unsorted
        ' until a LevelStructure method sorts again.
        level.usedInPorts.Sort()
        level.usedOutPorts.Sort()
        List.Add(level)
    End Sub

    Public Sub Remove(ByVal index As Integer)
        If index > Count - 1 Or index < 0 Then
            MessageBox.Show(MLString.ml_string(397, "Bad index for level removal."))
        Else
            List.RemoveAt(index)
        End If
    End Sub

    Public Sub Reset()
        List.Clear()
    End Sub

    ''' <summary>
    ''' The cast assumes every stored item is a LevelStructure, which Add guarantees.
    ''' </summary>
    Public Function item(ByVal index As Integer) As LevelStructure
        Dim result As LevelStructure = DirectCast(List.Item(index), LevelStructure)
        Return result
    End Function

End Class
End Namespace
