<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LogicSimulationLegend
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LogicSimulationLegend))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.uiLogic1 = New System.Windows.Forms.Label()
        Me.uiLogic0 = New System.Windows.Forms.Label()
        Me.uiLogic1Label = New System.Windows.Forms.Label()
        Me.uiLogic0Label = New System.Windows.Forms.Label()
        Me.uiShowLegend = New System.Windows.Forms.CheckBox()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.uiLogic1)
        Me.GroupBox1.Controls.Add(Me.uiLogic0)
        Me.GroupBox1.Controls.Add(Me.uiLogic1Label)
        Me.GroupBox1.Controls.Add(Me.uiLogic0Label)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'uiLogic1
        '
        resources.ApplyResources(Me.uiLogic1, "uiLogic1")
        Me.uiLogic1.Name = "uiLogic1"
        '
        'uiLogic0
        '
        resources.ApplyResources(Me.uiLogic0, "uiLogic0")
        Me.uiLogic0.Name = "uiLogic0"
        '
        'uiLogic1Label
        '
        resources.ApplyResources(Me.uiLogic1Label, "uiLogic1Label")
        Me.uiLogic1Label.Name = "uiLogic1Label"
        '
        'uiLogic0Label
        '
        resources.ApplyResources(Me.uiLogic0Label, "uiLogic0Label")
        Me.uiLogic0Label.Name = "uiLogic0Label"
        '
        'uiShowLegend
        '
        resources.ApplyResources(Me.uiShowLegend, "uiShowLegend")
        Me.uiShowLegend.Name = "uiShowLegend"
        Me.uiShowLegend.UseVisualStyleBackColor = True
        '
        'LogicSimulationLegend
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.uiShowLegend)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "LogicSimulationLegend"
        Me.ShowInTaskbar = False
        Me.TopMost = True
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents uiLogic1 As System.Windows.Forms.Label
    Friend WithEvents uiLogic0 As System.Windows.Forms.Label
    Friend WithEvents uiLogic1Label As System.Windows.Forms.Label
    Friend WithEvents uiLogic0Label As System.Windows.Forms.Label
    Friend WithEvents uiShowLegend As System.Windows.Forms.CheckBox
End Class
