''' <summary>
''' Declares the public class; this declaration itself adds no members or behavior.
''' </summary>
Public Class OutputOverrideMeterView

End Class
