''' <summary>
''' Specifies the layout of the container that contains Combo boxes and Text boxes.
''' </summary>
''' <remarks>
''' None: No layout class is used
''' Default: The <see cref="ContainerLayoutColumn"/> is used
''' Columns: The <see cref="ContainerColumns"/> is used
''' AlignInRowsByTops: The <see cref="ContainerAlignControlsInRowsByTops"/> is used
''' AlignInRowsByCenters: The <see cref="ContainerAlignControlsInRowsByCenters"/> is used
''' AlignInRowsByBottoms: The <see cref="ContainerAlignControlsInRowsByBottoms"/> is used
''' '''</remarks>
Public Enum ContainerLayoutType
    ''' <summary>
    ''' None is -1, so Default is 0, the value an unset ContainerLayoutType field holds.
    ''' </summary>
    None = -1
    [Default] = 0
    Columns = 1
    AlignInRowsByTops = 2
    AlignInRowsByCenters = 3
    AlignInRowsByBottoms = 4
    AlignInRowsEvenHeights = 5
    ' Names the screens use: one column ...
    NotSet = [Default]
    Vertical = [Default]
    OneCol = [Default]
    Fill = [Default]
    Dynamic = [Default]
    StandardCollapsed = [Default]
    STANDARD_CONTAINER = [Default]
    ' ... columns ...
    AlignInColumns = Columns
    Table = Columns
    HorizontalTable = Columns
    FitColumns = Columns
    Grid2 = Columns
    AlignLabelRight = Columns
    ' ... rows ...
    Horizontal = AlignInRowsByTops
    FlowHorizontal = AlignInRowsByTops
    LayoutTopRightAligned = AlignInRowsByTops
    FlowHorizontal2 = AlignInRowsByCenters
    ' ... or no layout.
    Dock = None
    NO_CONTAINER = None
End Enum

''' <summary>
''' Specifies the size behavior of the container to ignore size of invisible controls.
''' </summary>
Public Enum ContainerIgnoreInvisibleControlSizeType
    ''' <summary>
    ''' WidthAndHeight (3) equals Width (1) Or Height (2), so a bitwise test for either also matches
    ''' it.
    ''' </summary>
    None = 0
    Width = 1
    Height = 2
    WidthAndHeight = 3
    WidthOnly = Width
    HeightOnly = Height
    ' Names the screens use.
    Horizontal = Width
    IgnoreWidthProperty = Width
    Both = WidthAndHeight
    [True] = WidthAndHeight
    All = WidthAndHeight
    [Default] = WidthAndHeight
    DefaultSettingIsIgnoreControlSize = WidthAndHeight
    BothHeightAndWidth = WidthAndHeight
    BothHorizontalAndVerticalDimension = WidthAndHeight
    Both_Vertical_And_Horizontal = WidthAndHeight
    BothTopAndLeft = WidthAndHeight
    ColumnAndRow = WidthAndHeight
    CONTAINER_IGNORE_WIDTH_AND_HEIGHT = WidthAndHeight
    Height_And_Width = WidthAndHeight
    IgnoreBoth = WidthAndHeight
    IgnoreBothVisibleAndInvisible = WidthAndHeight
    IgnoreHeightAndWidth = WidthAndHeight
    IgnoreRowWhenControlInvisibleOrIgnoreColumnWhenControlInvisible = WidthAndHeight
    IgnoreTopAndLeftMostInvisibleControls = WidthAndHeight
    InvisibleWidthAndHeight = WidthAndHeight
    Invisible_And_Disabled = WidthAndHeight
    X_and_Y = WidthAndHeight
    AdjustForHiddenControls = WidthAndHeight
    AutoResize = WidthAndHeight
    ShrinkWhenNotVisible = WidthAndHeight
    Neither = None
    NeverIgnore = None
    NotUsed = None
    VisibleAndInvisible = None
    Prespective = None
End Enum
