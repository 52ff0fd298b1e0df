<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PrintPreview
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.PrintControl1 = New DevExpress.XtraPrinting.Control.PrintControl()
        Me.SuspendLayout()
        '
        'PrintControl1
        '
        Me.PrintControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrintControl1.Location = New System.Drawing.Point(0, 0)
        Me.PrintControl1.Name = "PrintControl1"
        Me.PrintControl1.Size = New System.Drawing.Size(884, 661)
        Me.PrintControl1.TabIndex = 0
        '
        'PrintPreview
        '
        Me.ClientSize = New System.Drawing.Size(884, 661)
        Me.Controls.Add(Me.PrintControl1)
        Me.Name = "PrintPreview"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Print Preview"
        Me.ResumeLayout(False)

    End Sub

    Protected WithEvents PrintControl1 As DevExpress.XtraPrinting.Control.PrintControl

End Class
