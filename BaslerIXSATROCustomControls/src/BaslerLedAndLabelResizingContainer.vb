''' <summary>
''' Resizing group box subclass whose constructor only calls InitializeComponent.
''' </summary>
Public Class BaslerLedAndLabelResizingContainer
    Inherits BaslerResizingGroupBox

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
