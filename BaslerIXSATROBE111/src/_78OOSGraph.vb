''' <summary>
''' A public class with no members, so it adds no behavior.
''' </summary>
Public Class _78OOSGraph

End Class
