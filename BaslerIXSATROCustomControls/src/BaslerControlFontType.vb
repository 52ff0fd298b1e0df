''' <summary>
''' Explicit values are used. None is 4, the last value, not 0.
''' </summary>
Public Enum BaslerControlFontType As Integer
    Normal = 0
    Meter = 1
    Container = 2
    Title = 3
    None = 4
End Enum
