''' <summary>
''' Specifies if a PasSpacer's size depends on device type compatibility, protective function availability, or both.
''' </summary>
Public Enum SpacerDependencyType
    ''' <summary>
    ''' No explicit values: Width is 0, Height 1 and Both 2.
    ''' </summary>
    Width
    Height
    Both
End Enum
