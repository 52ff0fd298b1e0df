''' <summary>
''' Declares the public class _79View; this declaration itself adds no members.
''' </summary>
Public Class _79View

End Class
