<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LogonView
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

    Friend WithEvents uiPassword As Basler.IXSATRO.CustomControls.BaslerTextBox
    Friend WithEvents uiCancel As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiUsername As Basler.IXSATRO.CustomControls.BaslerTextBox
    Friend WithEvents uiLogOn As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiUserNameLbl As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiPasswordLbl As Basler.IXSATRO.CustomControls.BaslerLabel
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LogonView))
        Me.uiUsername = New Basler.IXSATRO.CustomControls.BaslerTextBox()
        Me.uiUserNameLbl = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiPasswordLbl = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiPassword = New Basler.IXSATRO.CustomControls.BaslerTextBox()
        Me.uiLogOn = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiCancel = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.SuspendLayout()
        '
        'uiUsername
        '
        Me.uiUsername.Description = ""
        Me.uiUsername.DeviceData = ""
        Me.uiUsername.IsValidObject = False
        resources.ApplyResources(Me.uiUsername, "uiUsername")
        Me.uiUsername.Name = "uiUsername"
        '
        'uiUserNameLbl
        '
        resources.ApplyResources(Me.uiUserNameLbl, "uiUserNameLbl")
        Me.uiUserNameLbl.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiUserNameLbl.Name = "uiUserNameLbl"
        '
        'uiPasswordLbl
        '
        resources.ApplyResources(Me.uiPasswordLbl, "uiPasswordLbl")
        Me.uiPasswordLbl.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiPasswordLbl.Name = "uiPasswordLbl"
        '
        'uiPassword
        '
        resources.ApplyResources(Me.uiPassword, "uiPassword")
        Me.uiPassword.Description = ""
        Me.uiPassword.DeviceData = ""
        Me.uiPassword.IsValidObject = False
        Me.uiPassword.Name = "uiPassword"
        '
        'uiLogOn
        '
        resources.ApplyResources(Me.uiLogOn, "uiLogOn")
        Me.uiLogOn.Initialized = False
        Me.uiLogOn.Name = "uiLogOn"
        Me.uiLogOn.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiLogOn.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiLogOn.PromptOnClick = False
        Me.uiLogOn.ShowFailureMessage = False
        '
        'uiCancel
        '
        resources.ApplyResources(Me.uiCancel, "uiCancel")
        Me.uiCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.uiCancel.Initialized = False
        Me.uiCancel.Name = "uiCancel"
        Me.uiCancel.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiCancel.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiCancel.PromptOnClick = False
        Me.uiCancel.ShowFailureMessage = False
        '
        'LogonView
        '
        Me.AcceptButton = Me.uiLogOn
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.uiCancel
        Me.Controls.Add(Me.uiCancel)
        Me.Controls.Add(Me.uiLogOn)
        Me.Controls.Add(Me.uiPassword)
        Me.Controls.Add(Me.uiUsername)
        Me.Controls.Add(Me.uiPasswordLbl)
        Me.Controls.Add(Me.uiUserNameLbl)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "LogonView"
        Me.ShowInTaskbar = False
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
