''' <summary>
''' Size of the icons a custom connection control builds its image list with.
''' </summary>
Public Enum IconMode
    Small = 0
    Large = 1
End Enum
