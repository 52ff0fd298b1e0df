''' <summary>
''' Declares the DemandVAEditor type, which holds no members of its own here.
''' </summary>
Public Class DemandVAEditor

End Class
