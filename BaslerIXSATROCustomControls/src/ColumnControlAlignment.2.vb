''' <summary>
''' Specifies the alignment of the control to correspond with another control, when added to a column layout.
''' </summary>
Public Enum ColumnControlAlignment
    ''' <summary>
    ''' None sits at -1, outside the 0 to 2 range of real alignments.
    ''' </summary>
    None = -1
    Left = 0
    Center = 1
    Right = 2
End Enum
