''' <summary>
''' Declares an empty class with no members, base type or behaviour.
''' </summary>
Public Class DemandVAEditor

End Class
