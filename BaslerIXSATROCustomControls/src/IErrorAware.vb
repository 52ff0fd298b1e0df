''' <summary>
''' Sets a control's error message; unless given, the icon sits middle right with padding 2 and
''' blink rate 500, blinking only for a different error.
''' </summary>
Public Interface IErrorAware

    Sub SetError(ByVal message As String, Optional ByVal alignment As ErrorIconAlignment = ErrorIconAlignment.MiddleRight, _
                 Optional ByVal padding As Integer = 2, Optional ByVal blinkrate As Integer = 500, _
                 Optional ByVal style As ErrorBlinkStyle = ErrorBlinkStyle.BlinkIfDifferentError)

End Interface
