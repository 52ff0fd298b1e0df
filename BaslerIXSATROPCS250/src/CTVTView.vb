''' <summary>
''' Declares the public class CTVTView; this declaration itself adds no members, fields or behavior.
''' </summary>
Public Class CTVTView

End Class
