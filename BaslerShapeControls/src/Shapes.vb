''' <summary>
''' Outline that ShapeEx draws. Custom has no path of its own from any caller and is drawn as
''' the ellipse that fills the control.
''' </summary>
Public Enum Shapes
    Ellipse = 0
    Rectangle = 1
    RoundRectangle = 2
    Custom = 3
End Enum

''' <summary>
''' Side on which ShapeEx draws its shadow. Forms written at different times name the same
''' position three ways, so DownRight and Bottom_Right stand for BottomRight.
''' </summary>
Public Enum Shadowpositions
    BottomRight = 0
    DownRight = BottomRight
    Bottom_Right = BottomRight
End Enum
