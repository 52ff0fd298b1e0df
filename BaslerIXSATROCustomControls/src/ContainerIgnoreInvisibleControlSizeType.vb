''' <summary>
''' Selects none, width only, height only, or width and height, with the implicit values 0 to 3.
''' </summary>
Public Enum ContainerIgnoreInvisibleControlSizeType
    None
    WidthOnly
    HeightOnly
    WidthAndHeight
End Enum
