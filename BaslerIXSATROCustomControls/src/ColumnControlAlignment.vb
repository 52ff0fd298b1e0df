''' <summary>
''' Alignment choices whose aliases reuse the three base values, so Top and Bottom both equal Left
''' and DialogRightLabel equals Right.
''' </summary>
Public Enum ColumnControlAlignment
    Left = 0
    Center = 1
    Right = 2
    ParentLeft = 5
    ParentCenter = 3
    ParentRight = 4
    ' Names the screens use.
    Near = Left
    Far = Right
    Top = Left
    Bottom = Left
    LeftColumnControls = Left
    CenterColumnControls = Center
    RightColumnControls = Right
    DialogRightLabel = Right
End Enum
