''' <summary>
''' Holds a named string with its English text and that text's ID.
''' </summary>
Public Class Strings

    Public Property Name As String

    Public Property English As String

    Public Property EnglishStringID As Integer

End Class
