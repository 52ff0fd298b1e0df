''' <summary>
''' Declares an empty class that adds no members or behaviour.
''' </summary>
Public Class _87CalTapsDebug

End Class
