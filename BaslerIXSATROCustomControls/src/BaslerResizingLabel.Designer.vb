<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BaslerResizingLabel
    Inherits BaslerLabel

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.Padding = New System.Windows.Forms.Padding(0, 0, 8, 0)
        Me.ResumeLayout(False)
    End Sub

End Class
