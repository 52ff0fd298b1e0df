''' <summary>
''' Contract for a container that arranges its child controls into columns or rows according to
''' LayoutType and the spacing and width settings.
''' </summary>
Public Interface IColumnContainer

    Event ContainerSizeChanged(ByVal sender As Object, ByVal e As EventArgs)

    Property NumberOfColumns() As Integer
    Property MinimumColumnWidth() As Integer
    Property LayoutType() As ContainerLayoutType
    ''' <summary>
    ''' This is a String while SpacingVertical is an Integer, so the implementer parses it.
    ''' </summary>
    Property SpacingHorizontal() As String
    Property SpacingVertical() As Integer
    Property IgnoreInvisibleControlSize() As ContainerIgnoreInvisibleControlSizeType
    Property IgnoreTopPaddingWhenCaptionIsBlank() As Boolean

    ''' <summary>
    ''' If true, the control should not reduce in size when containing controls are made invisible
    ''' </summary>
    Property GrowOnly As Boolean

    ''' <summary>
    ''' Streches out all containing columns to the same width
    ''' and aligns the control right adjusted.
    ''' </summary>
    Property FreezeColumns() As Boolean

    ''' <summary>
    ''' Sets all containing controls that are larger than containingControl to containingControl's width.
    ''' Only applies to controls the same width as the first controls in a row.
    ''' Attempts from pulling additional rows into spaces that this row took.
    ''' </summary>
    Property FreezeRows() As Boolean

    Sub SetColumnWidths(ByVal widths As List(Of Integer))

    ''' <summary>
    ''' Forces the columns to be no less than the widths as specified in MinColumnWidths.
    ''' </summary>
    Sub SetColumnMinWidths(ByVal widths As List(Of Integer))

    Sub RefreshContainer(Optional ByVal recursive As Boolean = True)

    Sub SetFont(ByVal fnt As Font)

    ''' <summary>
    ''' Returns one inner list of controls per column; GetColumn returns a single column by number.
    ''' </summary>
    Function ToColumnArray() As List(Of List(Of Control))

    Function GetColumn(ByVal colNum As Integer) As List(Of Control)

    ReadOnly Property isDirty As Boolean

    ''' <summary>
    ''' recursive defaults to True, so the reset reaches nested containers unless the caller passes
    ''' False.
    ''' </summary>
    Sub Reset(Optional recursive As Boolean = True)

End Interface
