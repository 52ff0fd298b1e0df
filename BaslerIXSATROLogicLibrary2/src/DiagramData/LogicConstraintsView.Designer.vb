Namespace DiagramData
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LogicConstraintsView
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LogicConstraintsView))
        Me.uiConstraintListView = New System.Windows.Forms.ListView()
        Me.uiConstraintSetupData = New System.Windows.Forms.ListView()
        Me.SuspendLayout()
        '
        'uiConstraintListView
        '
        resources.ApplyResources(Me.uiConstraintListView, "uiConstraintListView")
        Me.uiConstraintListView.Name = "uiConstraintListView"
        Me.uiConstraintListView.TabStop = False
        Me.uiConstraintListView.UseCompatibleStateImageBehavior = False
        '
        'uiConstraintSetupData
        '
        resources.ApplyResources(Me.uiConstraintSetupData, "uiConstraintSetupData")
        Me.uiConstraintSetupData.Name = "uiConstraintSetupData"
        Me.uiConstraintSetupData.TabStop = False
        Me.uiConstraintSetupData.UseCompatibleStateImageBehavior = False
        '
        'LogicConstraintsView
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.uiConstraintSetupData)
        Me.Controls.Add(Me.uiConstraintListView)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "LogicConstraintsView"
        Me.ShowInTaskbar = False
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents uiConstraintListView As System.Windows.Forms.ListView
    Friend WithEvents uiConstraintSetupData As System.Windows.Forms.ListView
End Class
End Namespace
