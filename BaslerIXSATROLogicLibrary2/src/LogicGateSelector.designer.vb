<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LogicGateSelector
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LogicGateSelector))
        Me.uiGroupBox = New System.Windows.Forms.GroupBox
        Me.uiFlowLayoutPanel = New System.Windows.Forms.FlowLayoutPanel
        Me.uiOK = New Basler.IXSATRO.CustomControls.BaslerButton
        Me.uiCancel = New Basler.IXSATRO.CustomControls.BaslerButton
        Me.uiTableLayoutPanel = New System.Windows.Forms.TableLayoutPanel
        Me.uiGroupBox.SuspendLayout()
        Me.uiTableLayoutPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'uiGroupBox
        '
        resources.ApplyResources(Me.uiGroupBox, "uiGroupBox")
        Me.uiTableLayoutPanel.SetColumnSpan(Me.uiGroupBox, 2)
        Me.uiGroupBox.Controls.Add(Me.uiFlowLayoutPanel)
        Me.uiGroupBox.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiGroupBox.Name = "uiGroupBox"
        Me.uiGroupBox.TabStop = False
        '
        'uiFlowLayoutPanel
        '
        resources.ApplyResources(Me.uiFlowLayoutPanel, "uiFlowLayoutPanel")
        Me.uiFlowLayoutPanel.Name = "uiFlowLayoutPanel"
        '
        'uiOK
        '
        resources.ApplyResources(Me.uiOK, "uiOK")
        Me.uiOK.ColumnAlignment = Basler.IXSATRO.CustomControls.ColumnControlAlignment.Right
        Me.uiOK.Initialized = False
        Me.uiOK.Name = "uiOK"
        Me.uiOK.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiOK.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiOK.PromptOnClick = False
        Me.uiOK.ShowFailureMessage = False
        '
        'uiCancel
        '
        resources.ApplyResources(Me.uiCancel, "uiCancel")
        Me.uiCancel.ColumnAlignment = Basler.IXSATRO.CustomControls.ColumnControlAlignment.Right
        Me.uiCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.uiCancel.Initialized = False
        Me.uiCancel.Name = "uiCancel"
        Me.uiCancel.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiCancel.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiCancel.PromptOnClick = False
        Me.uiCancel.ShowFailureMessage = False
        '
        'uiTableLayoutPanel
        '
        resources.ApplyResources(Me.uiTableLayoutPanel, "uiTableLayoutPanel")
        Me.uiTableLayoutPanel.Controls.Add(Me.uiGroupBox, 0, 0)
        Me.uiTableLayoutPanel.Controls.Add(Me.uiOK, 0, 1)
        Me.uiTableLayoutPanel.Controls.Add(Me.uiCancel, 1, 1)
        Me.uiTableLayoutPanel.Name = "uiTableLayoutPanel"
        '
        'LogicGateSelector
        '
        Me.AcceptButton = Me.uiOK
        resources.ApplyResources(Me, "$this")
        Me.CancelButton = Me.uiCancel
        Me.ControlBox = False
        Me.Controls.Add(Me.uiTableLayoutPanel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "LogicGateSelector"
        Me.uiGroupBox.ResumeLayout(False)
        Me.uiGroupBox.PerformLayout()
        Me.uiTableLayoutPanel.ResumeLayout(False)
        Me.uiTableLayoutPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uiGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents uiOK As CustomControls.BaslerButton
    Friend WithEvents uiCancel As CustomControls.BaslerButton
    Friend WithEvents uiTableLayoutPanel As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents uiFlowLayoutPanel As System.Windows.Forms.FlowLayoutPanel
End Class
