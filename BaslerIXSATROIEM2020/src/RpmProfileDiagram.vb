''' <summary>
''' Declares an empty public class; nothing in its body adds state or behavior.
''' </summary>
Public Class RpmProfileDiagram

End Class
