''' <summary>
''' Enhanced group box subtype that adds no members of its own.
''' </summary>
Public Class BaslerEnhancedLedAndLabelContainer
    Inherits BaslerEnhancedGroupBox

End Class
