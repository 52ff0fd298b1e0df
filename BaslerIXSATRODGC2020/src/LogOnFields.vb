''' <summary>
''' Log-on values AppRules uses to write the style code back after a firmware upload. The
''' developer PIN is not part of this source: it stays empty, so that log-on is refused by the
''' unit and the style code is left as the upload left it.
''' </summary>
Friend NotInheritable Class LogOnFields
    Friend NotInheritable Class Security
        Friend Shared ReadOnly DeveloperPIN As String = String.Empty
    End Class
End Class
