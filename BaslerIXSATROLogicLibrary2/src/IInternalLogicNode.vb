''' <summary>
''' Exposes read-only layer name, node name and validity; the border styling depends on whether the
''' node is reachable from an input.
''' </summary>
Public Interface IInternalLogicNode
    ReadOnly Property LayerName() As String
    ReadOnly Property NodeName() As String
    ReadOnly Property ValidInternalLogicNode() As Boolean

    Sub UpdateBorderColor(ByVal reachableFromInputNode As Boolean)


End Interface
