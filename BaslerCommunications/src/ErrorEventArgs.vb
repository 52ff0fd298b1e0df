''' <summary>
''' Raised with OnError: a text for the user and a status code (for example 50 for a failed
''' connect and 51 for a failed disconnect in Usb).
''' </summary>
Public Class ErrorEventArgs
    Inherits EventArgs

    Public Property Description() As String
    Public Property StatusCode() As Integer

End Class
