''' <summary>
''' Keeps BaseController instances keyed by the text of their view's Tag, so screen controllers can
''' be added, looked up, checked for and removed by that key. Looking up or removing a missing key
''' throws a plain Exception with a localized message, while ControllerExists returns False instead.
''' </summary>
Public Class BaseControllerCollection

    Private _dictionary As Dictionary(Of String, BaseController)

    Public ReadOnly Property Controllers() As ICollection(Of BaseController)
        Get
            Return _dictionary.Values
        End Get
    End Property

    Public ReadOnly Property Count() As Integer
        Get
            Return _dictionary.Count
        End Get
    End Property

    Public Function GetKeys() As List(Of String)
        ' Copies the keys into a new list, so callers can remove controllers while looping over
        ' the result.
        Dim keys As New List(Of String)
        For Each key As String In _dictionary.Keys
            keys.Add(key)
        Next
        Return keys
    End Function

    Default Public ReadOnly Property Item(ByVal key As String) As BaseController
        Get
            If _dictionary.ContainsKey(key) Then
                Return _dictionary.Item(key)
            Else
                Throw New Exception(String.Format(MLString.ml_string(321, "Key '{0}' does not exist."), key))
            End If
        End Get
    End Property


    Public Sub New()
        _dictionary = New Dictionary(Of String, BaseController)
    End Sub

    Public Sub Add(ByVal value As BaseController)
        ' A second view with the same Tag text makes Dictionary.Add throw, and a view with no Tag
        ' fails at ToString.
        _dictionary.Add(CType(value.View, Control).Tag.ToString, value)
    End Sub

    Public Function ControllerExists(ByVal key As String) As Boolean
        If key Is Nothing Then Return False
        Return _dictionary.ContainsKey(key)
    End Function

    Public Sub Remove(ByVal key As String)
        If _dictionary.ContainsKey(key) Then
            Try
                _dictionary.Remove(key)
            Catch ex As Exception
                Throw
            End Try
        Else
            Throw New Exception(MLString.ml_string(323, "Key not found."))
        End If
    End Sub

End Class
