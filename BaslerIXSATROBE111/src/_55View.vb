''' <summary>
''' Declares the public class _55View; this declaration adds no members of its own.
''' </summary>
Public Class _55View

End Class
