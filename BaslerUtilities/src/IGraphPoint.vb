''' <summary>
''' One point of a graph curve with an optional label.
''' </summary>
Public Interface IGraphPoint
    Property X As Single
    Property Y As Single
    Property Label As String
End Interface
