<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PssModel
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PssModel))
        Me.pictModel = New System.Windows.Forms.PictureBox()
        CType(Me.pictModel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pictModel
        '
        Me.pictModel.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        resources.ApplyResources(Me.pictModel, "pictModel")
        Me.pictModel.Name = "pictModel"
        Me.pictModel.TabStop = False
        '
        'PssModel
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.Controls.Add(Me.pictModel)
        Me.Name = "PssModel"
        Me.ShowInTaskbar = False
        CType(Me.pictModel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pictModel As System.Windows.Forms.PictureBox
End Class
