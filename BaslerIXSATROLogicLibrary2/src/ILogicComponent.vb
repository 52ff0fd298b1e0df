''' <summary>
''' Implementers expose only a read-only component name string.
''' </summary>
Public Interface ILogicComponent
    ReadOnly Property ComponentName() As String

End Interface
