''' <summary>
''' Declares the public class MeterTargets; this part adds no members or behavior.
''' </summary>
Public Class MeterTargets

End Class
