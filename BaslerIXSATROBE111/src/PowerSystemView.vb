''' <summary>
''' Declares the public PowerSystemView class; this declaration adds no members.
''' </summary>
Public Class PowerSystemView

End Class
