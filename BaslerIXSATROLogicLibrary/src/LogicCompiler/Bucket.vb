' Wraps an ArrayList as a growable list of integers that can be set at any index, with gaps padded
' by -1.
Namespace LogicCompiler

Public Class Bucket
    Private _bucketStore As ArrayList
    Public Sub New()
        _bucketStore = New ArrayList
    End Sub
    Public ReadOnly Property Count() As Integer
        Get
            Return _bucketStore.Count
        End Get
    End Property
    Public Function Add(ByVal Value As Integer) As Integer
        Return _bucketStore.Add(Value)
    End Function
    Public Function Item(ByVal Index As Integer) As Integer
        ' Unboxes the stored value; an Index outside the list throws ArgumentOutOfRangeException.
        Return CType(_bucketStore.Item(Index), Integer)
    End Function
    Public Function Contains(ByVal Value As Integer) As Boolean
        Return _bucketStore.Contains(Value)
    End Function
    Public Function IndexOf(ByVal Value As Integer) As Integer
        Return _bucketStore.IndexOf(Value)
    End Function
    Public Sub RemoveAt(ByVal Index As Integer)
        _bucketStore.RemoveAt(Index)
    End Sub
    ''' <summary>
    ''' Pads with -1 until Index exists, then overwrites it; for example, PlaceAt(7, 3) on an empty
    ''' bucket gives -1, -1, -1, 7.
    ''' </summary>
    Public Sub PlaceAt(ByVal Value As Integer, ByVal Index As Integer)
        ' Add placeholder items in case the array is less than 1 larger than the inserted index
        While _bucketStore.Count <= Index
            _bucketStore.Add(-1)
        End While
        _bucketStore.Item(Index) = Value
    End Sub


End Class
End Namespace
