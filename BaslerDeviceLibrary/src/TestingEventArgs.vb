''' <summary>
''' Carries a description of something that happened on the device link, for a test harness that
''' watches ICommunications.EventOccurredForTesting.
''' </summary>
Public Class TestingEventArgs
    Inherits EventArgs

    Public Property Description As String

    Public Sub New(ByVal description As String)
        Me.Description = description
    End Sub
End Class
