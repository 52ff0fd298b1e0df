<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LogicDocumentPassword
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

    Friend WithEvents uiCancel As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiOK As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiPassword As Basler.IXSATRO.CustomControls.BaslerTextBox

    ' NOTE: The following procedure is required by the Windows Form Designer
    ' It can be modified using the Windows Form Designer.  
    ' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LogicDocumentPassword))
        Me.uiCancel = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiOK = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiPassword = New Basler.IXSATRO.CustomControls.BaslerTextBox()
        Me.uiVerifyLabel = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiPasswordLabel = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiPasswordOptionalLabel = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiVerifyMessage = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'uiCancel
        '
        Me.uiCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.uiCancel, "uiCancel")
        Me.uiCancel.Initialized = False
        Me.uiCancel.Name = "uiCancel"
        Me.uiCancel.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiCancel.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiCancel.PromptOnClick = False
        Me.uiCancel.ShowFailureMessage = False
        '
        'uiOK
        '
        resources.ApplyResources(Me.uiOK, "uiOK")
        Me.uiOK.Initialized = False
        Me.uiOK.Name = "uiOK"
        Me.uiOK.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiOK.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiOK.PromptOnClick = False
        Me.uiOK.ShowFailureMessage = False
        '
        'uiPassword
        '
        Me.uiPassword.Description = ""
        Me.uiPassword.DeviceData = ""
        resources.ApplyResources(Me.uiPassword, "uiPassword")
        Me.uiPassword.IsValidObject = False
        Me.uiPassword.Name = "uiPassword"
        '
        'uiVerifyLabel
        '
        resources.ApplyResources(Me.uiVerifyLabel, "uiVerifyLabel")
        Me.uiVerifyLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiVerifyLabel.Name = "uiVerifyLabel"
        '
        'uiPasswordLabel
        '
        resources.ApplyResources(Me.uiPasswordLabel, "uiPasswordLabel")
        Me.uiPasswordLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiPasswordLabel.Name = "uiPasswordLabel"
        '
        'uiPasswordOptionalLabel
        '
        resources.ApplyResources(Me.uiPasswordOptionalLabel, "uiPasswordOptionalLabel")
        Me.uiPasswordOptionalLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiPasswordOptionalLabel.Name = "uiPasswordOptionalLabel"
        '
        'uiVerifyMessage
        '
        resources.ApplyResources(Me.uiVerifyMessage, "uiVerifyMessage")
        Me.uiVerifyMessage.Name = "uiVerifyMessage"
        '
        'LogicDocumentPassword
        '
        Me.AcceptButton = Me.uiOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.uiCancel
        Me.Controls.Add(Me.uiVerifyMessage)
        Me.Controls.Add(Me.uiPasswordOptionalLabel)
        Me.Controls.Add(Me.uiPassword)
        Me.Controls.Add(Me.uiVerifyLabel)
        Me.Controls.Add(Me.uiPasswordLabel)
        Me.Controls.Add(Me.uiCancel)
        Me.Controls.Add(Me.uiOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "LogicDocumentPassword"
        Me.Opacity = 0R
        Me.ShowInTaskbar = False
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uiVerifyLabel As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiPasswordLabel As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiPasswordOptionalLabel As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiVerifyMessage As System.Windows.Forms.Label
End Class
