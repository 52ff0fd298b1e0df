<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FixedLogicSelector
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

    Friend WithEvents uiGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents uiFixed0 As Basler.IXSATRO.CustomControls.BaslerRadioControl
    Friend WithEvents uiOK As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiCancel As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiFixed1 As Basler.IXSATRO.CustomControls.BaslerRadioControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FixedLogicSelector))
        Me.uiGroupBox = New System.Windows.Forms.GroupBox()
        Me.uiFixed1 = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
        Me.uiFixed0 = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
        Me.uiOK = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiCancel = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiGroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'uiGroupBox
        '
        Me.uiGroupBox.Controls.Add(Me.uiFixed1)
        Me.uiGroupBox.Controls.Add(Me.uiFixed0)
        Me.uiGroupBox.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiGroupBox, "uiGroupBox")
        Me.uiGroupBox.Name = "uiGroupBox"
        Me.uiGroupBox.TabStop = False
        '
        'uiFixed1
        '
        resources.ApplyResources(Me.uiFixed1, "uiFixed1")
        Me.uiFixed1.BinaryBitState = Basler.IXSATRO.CustomControls.BaslerRadioControl.BinaryBitStateType.Low
        Me.uiFixed1.Description = ""
        Me.uiFixed1.Name = "uiFixed1"
        Me.uiFixed1.RadioButtonMode = Basler.IXSATRO.CustomControls.BaslerRadioControl.RadioButtonModeType.Binary
        Me.uiFixed1.TabStop = True
        '
        'uiFixed0
        '
        resources.ApplyResources(Me.uiFixed0, "uiFixed0")
        Me.uiFixed0.BinaryBitState = Basler.IXSATRO.CustomControls.BaslerRadioControl.BinaryBitStateType.Low
        Me.uiFixed0.Description = ""
        Me.uiFixed0.Name = "uiFixed0"
        Me.uiFixed0.RadioButtonMode = Basler.IXSATRO.CustomControls.BaslerRadioControl.RadioButtonModeType.Binary
        Me.uiFixed0.TabStop = True
        '
        'uiOK
        '
        resources.ApplyResources(Me.uiOK, "uiOK")
        Me.uiOK.Name = "uiOK"
        Me.uiOK.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiOK.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiOK.PromptOnClick = False
        Me.uiOK.ShowFailureMessage = False
        '
        'uiCancel
        '
        Me.uiCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.uiCancel, "uiCancel")
        Me.uiCancel.Name = "uiCancel"
        Me.uiCancel.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiCancel.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiCancel.PromptOnClick = False
        Me.uiCancel.ShowFailureMessage = False
        '
        'FixedLogicSelector
        '
        Me.AcceptButton = Me.uiOK
        resources.ApplyResources(Me, "$this")
        Me.CancelButton = Me.uiCancel
        Me.ControlBox = False
        Me.Controls.Add(Me.uiCancel)
        Me.Controls.Add(Me.uiOK)
        Me.Controls.Add(Me.uiGroupBox)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "FixedLogicSelector"
        Me.uiGroupBox.ResumeLayout(False)
        Me.uiGroupBox.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
