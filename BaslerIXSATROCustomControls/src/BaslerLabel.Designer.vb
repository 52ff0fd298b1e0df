<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BaslerLabel
    Inherits System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.AutoSize = True
        Me.Size = New System.Drawing.Size(67, 16)
        Me.Text = "Basler Label"
    End Sub

End Class
