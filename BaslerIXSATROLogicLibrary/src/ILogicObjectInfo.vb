''' <summary>
''' Reports an object's layer, its input and output port counts and whether it has a BPI from the
''' device; the layer can be set.
''' </summary>
Public Interface ILogicObjectInfo
    ReadOnly Property LayerIdentifier() As String
    ReadOnly Property InPortQuantity() As Integer
    ReadOnly Property OutPortQuantity() As Integer
    ReadOnly Property HasBPIFromDevice() As Boolean
    Sub SetLayerIdentifier(ByVal newLayerIdentifier As String)

End Interface
