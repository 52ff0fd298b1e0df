' Abstract base for worker event arguments: it stores the worker's identity once, at construction,
' and exposes it read-only to every derived argument type.
Namespace Events

    Public MustInherit Class BaseEventArgs
        Inherits System.EventArgs

        Private aIdentity As String
        Public ReadOnly Property Identity() As String
            Get
                Return aIdentity
            End Get
        End Property

        Protected Sub New(ByVal identity As String)
            aIdentity = identity
        End Sub
    End Class
End Namespace
