' Keeps an ordered list of port items, each holding only an input child name, and a counter that
' hands out sequential names such as "InputPort1", "InputPort2". Add wraps a name in a new item.
' Clone copies the counter and re-adds each name, so the copy gets its own item objects. The
' counter is separate from the list: removing ports never lowers it, so handed-out names are not
' reused.
Option Explicit On 

Imports System.Collections

'''<summary>
'''Used by UserLogicFunctionInfo to store lists of input ports.
'''</summary>

<Serializable()> _
Public Class LogicPortCollection

    Inherits System.Collections.CollectionBase

    ' Private data fields.
    ' ====================

    Private _nameCount As Integer

    ' Constructors.
    ' =============

    '''<summary>
    ''' Creates a new instance of the LogicPortCollection object.
    '''</summary>

    Public Sub New()
        MyBase.New()

        _nameCount = 0

    End Sub

    ' Properties.
    ' ===========

    ReadOnly Property GetNextChildName() As String

        Get

            Dim result As String

            ' Reading this property increments the counter, so each read returns a new name; from
            ' a fresh collection the first read gives "InputPort1".
            _nameCount = _nameCount + 1

            result = "InputPort" + _nameCount.ToString

            Return result

        End Get

    End Property

    Default ReadOnly Property Item(ByVal index As Integer) As LogicPortItem

        Get

            Return DirectCast(Me.List.Item(index), LogicPortItem)

        End Get

    End Property

    ' Methods.
    ' ========

    Public Function Add(ByVal inputChildName As String) As Integer

        Dim result As Integer
        Dim logicPort As LogicPortItem

        logicPort = New LogicPortItem

        Try

            logicPort.InputChildName = inputChildName

            ' The result is the zero-based index where the new item was stored.
            result = Me.List.Add(logicPort)

        Finally

            logicPort = Nothing

        End Try

        Return result

    End Function

    ''' <summary>
    ''' Clones the LogicPortCollection object and returns the cloned copy.
    ''' </summary>

    Public Function Clone() As LogicPortCollection

        Dim result As LogicPortCollection

        Dim i As Integer
        Dim j As Integer
        Dim port As LogicPortItem

        result = New LogicPortCollection

        ' The counter is copied first so the clone continues the same name sequence; Add does not
        ' change it.
        result._nameCount = Me._nameCount

        i = 0

        Do While (i <= Me.List.Count - 1)

            port = DirectCast(Me.List.Item(i), LogicPortItem)

            j = result.Add(port.InputChildName)

            i = i + 1

        Loop

        Return result

    End Function

    Public Sub Remove(ByVal index As Integer)

        ' Shifts later items down one index, so stored indexes above this one become stale.
        Me.List.RemoveAt(index)

    End Sub

    <Serializable()> _
    Public Class LogicPortItem

        Private _inputChildName As String

        Public Property InputChildName() As String
            Get
                Return _inputChildName
            End Get
            Set(ByVal value As String)
                _inputChildName = value
            End Set
        End Property

    End Class

End Class

'******* END OF FILE *******
