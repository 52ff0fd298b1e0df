Partial Class BaslerRadioControlContainer
    Inherits BaslerGroupBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    End Sub

End Class
