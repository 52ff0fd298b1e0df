''' <summary>
''' Gives a logic component a single read-only name.
''' </summary>
Public Interface ILogicComponent

    ReadOnly Property ComponentName() As String

End Interface
