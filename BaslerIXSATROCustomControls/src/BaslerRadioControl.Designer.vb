<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BaslerRadioControl
    Inherits System.Windows.Forms.RadioButton

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Size = New System.Drawing.Size(120, 16)
        Me.AutoSize = True
        TabStop = True
        Me.ResumeLayout(False)
    End Sub

End Class
