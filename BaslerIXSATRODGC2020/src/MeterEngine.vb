''' <summary>
''' An empty class: it declares no members, base type or behavior of its own.
''' </summary>
Public Class MeterEngine

End Class
