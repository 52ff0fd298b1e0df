''' <summary>
''' Raised with OnDisconnected. Requested tells a disconnect the user asked for from a lost link;
''' ShowMessage tells the receiver whether to show Description to the user.
''' </summary>
Public Class DisconnectedEventArgs
    Inherits EventArgs

    Public Sub New()
    End Sub

    Public Sub New(ByVal requested As Boolean, ByVal showMessage As Boolean)
        Me.Requested = requested
        Me.ShowMessage = showMessage
    End Sub

    Public Property Description() As String
    Public Property StatusCode() As Integer
    Public Property Requested() As Boolean
    Public Property ShowMessage() As Boolean

End Class
