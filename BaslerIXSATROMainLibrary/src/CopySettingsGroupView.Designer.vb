<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CopySettingsGroupView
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CopySettingsGroupView))
        Me.uiTitle = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.BaslerGroupBox1 = New System.Windows.Forms.GroupBox()
        Me.uiGroup3 = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
        Me.uiGroup2 = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
        Me.uiGroup1 = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
        Me.uiGroup0 = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
        Me.uiOK = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiCancel = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.BaslerGroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'uiTitle
        '
        resources.ApplyResources(Me.uiTitle, "uiTitle")
        Me.uiTitle.Name = "uiTitle"
        '
        'BaslerGroupBox1
        '
        Me.BaslerGroupBox1.Controls.Add(Me.uiGroup3)
        Me.BaslerGroupBox1.Controls.Add(Me.uiGroup2)
        Me.BaslerGroupBox1.Controls.Add(Me.uiGroup1)
        Me.BaslerGroupBox1.Controls.Add(Me.uiGroup0)
        Me.BaslerGroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.BaslerGroupBox1, "BaslerGroupBox1")
        Me.BaslerGroupBox1.Name = "BaslerGroupBox1"
        Me.BaslerGroupBox1.TabStop = False
        '
        'uiGroup3
        '
        Me.uiGroup3.BinaryBitState = Basler.IXSATRO.CustomControls.BaslerRadioControl.BinaryBitStateType.Clear
        resources.ApplyResources(Me.uiGroup3, "uiGroup3")
        Me.uiGroup3.Name = "uiGroup3"
        Me.uiGroup3.RadioButtonMode = Basler.IXSATRO.CustomControls.BaslerRadioControl.RadioButtonModeType.Normal
        Me.uiGroup3.TabStop = True
        '
        'uiGroup2
        '
        Me.uiGroup2.BinaryBitState = Basler.IXSATRO.CustomControls.BaslerRadioControl.BinaryBitStateType.Clear
        resources.ApplyResources(Me.uiGroup2, "uiGroup2")
        Me.uiGroup2.Name = "uiGroup2"
        Me.uiGroup2.RadioButtonMode = Basler.IXSATRO.CustomControls.BaslerRadioControl.RadioButtonModeType.Normal
        Me.uiGroup2.TabStop = True
        '
        'uiGroup1
        '
        Me.uiGroup1.BinaryBitState = Basler.IXSATRO.CustomControls.BaslerRadioControl.BinaryBitStateType.Clear
        resources.ApplyResources(Me.uiGroup1, "uiGroup1")
        Me.uiGroup1.Name = "uiGroup1"
        Me.uiGroup1.RadioButtonMode = Basler.IXSATRO.CustomControls.BaslerRadioControl.RadioButtonModeType.Normal
        Me.uiGroup1.TabStop = True
        '
        'uiGroup0
        '
        Me.uiGroup0.BinaryBitState = Basler.IXSATRO.CustomControls.BaslerRadioControl.BinaryBitStateType.Clear
        resources.ApplyResources(Me.uiGroup0, "uiGroup0")
        Me.uiGroup0.Name = "uiGroup0"
        Me.uiGroup0.RadioButtonMode = Basler.IXSATRO.CustomControls.BaslerRadioControl.RadioButtonModeType.Normal
        Me.uiGroup0.TabStop = True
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
        'CopySettingsGroupView
        '
        Me.AcceptButton = Me.uiOK
        resources.ApplyResources(Me, "$this")
        Me.CancelButton = Me.uiCancel
        Me.ControlBox = False
        Me.Controls.Add(Me.uiCancel)
        Me.Controls.Add(Me.uiOK)
        Me.Controls.Add(Me.BaslerGroupBox1)
        Me.Controls.Add(Me.uiTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "CopySettingsGroupView"
        Me.ShowInTaskbar = False
        Me.BaslerGroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BaslerGroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents uiTitle As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiGroup0 As Basler.IXSATRO.CustomControls.BaslerRadioControl
    Friend WithEvents uiGroup1 As Basler.IXSATRO.CustomControls.BaslerRadioControl
    Friend WithEvents uiGroup2 As Basler.IXSATRO.CustomControls.BaslerRadioControl
    Friend WithEvents uiGroup3 As Basler.IXSATRO.CustomControls.BaslerRadioControl
    Friend WithEvents uiOK As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiCancel As Basler.IXSATRO.CustomControls.BaslerButton
End Class
