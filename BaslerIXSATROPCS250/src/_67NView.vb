''' <summary>
''' Public class that declares no members of its own here.
''' </summary>
Public Class _67NView

End Class
