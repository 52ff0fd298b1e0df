Partial Class BaslerLedAndLabelResizingContainer
    Inherits BaslerResizingGroupBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    End Sub

End Class
