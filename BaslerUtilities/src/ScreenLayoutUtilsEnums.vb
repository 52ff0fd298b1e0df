''' <summary>
''' How AlignInRowsUsingGrid lines up the controls of one row.
''' </summary>
Public Enum ScreenLayoutUtilsRowAlignment
    Tops
    Centers
    Bottoms
    StretchMaxHeight
    ''' <summary>Every control of the row takes the height of the tallest.</summary>
    EvenHeights = StretchMaxHeight
End Enum

''' <summary>
''' Order ScreenLayoutUtils sorts its target controls in.
''' </summary>
Public Enum ScreenLayoutUtilsSortType
    Horizontal
    Vertically
    Column
    Rows
End Enum

''' <summary>
''' How ScreenLayoutUtils groups its controls into a grid. UnKnown builds the grid the caller
''' asks for; Rows and Columns always build that one and transpose it when needed.
''' </summary>
Public Enum ScreenLayoutUtilsGridLayoutType
    UnKnown
    Rows
    Columns
    ''' <summary>A view laid out horizontally, read column by column.</summary>
    HorizontalOrderByColumn = Columns
    ''' <summary>A view laid out vertically, read row by row.</summary>
    VerticalOrderByRow = Rows
End Enum
