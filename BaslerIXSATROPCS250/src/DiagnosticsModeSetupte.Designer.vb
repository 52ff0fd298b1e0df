<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DiagnosticsModeSetup
    Inherits Basler.IXSATRO.MainLibrary.BaseSettingsView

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
        Me.uiDiagEnableGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiEnableButton = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiPassword = New Basler.IXSATRO.CustomControls.BaslerTextBox()
        Me.BaslerLabel2 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiTitle = New Basler.IXSATRO.CustomControls.BaslerTitle()
        Me.uiDiagEnableGroup.SuspendLayout()
        Me.SuspendLayout()
        '
        'uiToolTipController
        '
        Me.uiToolTipController.Appearance.BackColor = System.Drawing.Color.White
        Me.uiToolTipController.Appearance.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(201, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.uiToolTipController.Appearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(111, Byte), Integer), CType(CType(121, Byte), Integer), CType(CType(133, Byte), Integer))
        Me.uiToolTipController.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.uiToolTipController.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.uiToolTipController.Appearance.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.uiToolTipController.Appearance.Options.UseBackColor = True
        Me.uiToolTipController.Appearance.Options.UseBorderColor = True
        Me.uiToolTipController.Appearance.Options.UseFont = True
        Me.uiToolTipController.Appearance.Options.UseForeColor = True
        Me.uiToolTipController.AppearanceTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.uiToolTipController.AppearanceTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.uiToolTipController.AppearanceTitle.Options.UseFont = True
        Me.uiToolTipController.AppearanceTitle.Options.UseForeColor = True
        '
        'uiDiagEnableGroup
        '
        Me.uiDiagEnableGroup.Controls.Add(Me.uiEnableButton)
        Me.uiDiagEnableGroup.Controls.Add(Me.uiPassword)
        Me.uiDiagEnableGroup.Controls.Add(Me.BaslerLabel2)
        Me.uiDiagEnableGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiDiagEnableGroup.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.uiDiagEnableGroup.Location = New System.Drawing.Point(12, 40)
        Me.uiDiagEnableGroup.Name = "uiDiagEnableGroup"
        Me.uiDiagEnableGroup.Size = New System.Drawing.Size(332, 129)
        Me.uiDiagEnableGroup.TabIndex = 3
        Me.uiDiagEnableGroup.TabStop = False
        Me.uiDiagEnableGroup.Text = "Diagnostics Mode Enable"
        '
        'uiEnableButton
        '
        Me.uiEnableButton.FailureCaption = Nothing
        Me.uiEnableButton.FailureMessage = Nothing
        Me.uiEnableButton.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiEnableButton.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.uiEnableButton.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.uiEnableButton.Initialized = False
        Me.uiEnableButton.Location = New System.Drawing.Point(12, 83)
        Me.uiEnableButton.MinimumSize = New System.Drawing.Size(63, 23)
        Me.uiEnableButton.Name = "uiEnableButton"
        Me.uiEnableButton.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiEnableButton.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiEnableButton.PromptCaption = Nothing
        Me.uiEnableButton.PromptMessage = Nothing
        Me.uiEnableButton.PromptOnClick = False
        Me.uiEnableButton.ShowFailureMessage = False
        Me.uiEnableButton.Size = New System.Drawing.Size(112, 28)
        Me.uiEnableButton.TabIndex = 1
        Me.uiEnableButton.Text = "Enable"
        '
        'uiPassword
        '
        Me.uiPassword.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.uiPassword.Description = ""
        Me.uiPassword.DeviceData = ""
        Me.uiPassword.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.uiPassword.IsValidObject = False
        Me.uiPassword.Location = New System.Drawing.Point(12, 45)
        Me.uiPassword.MaxLength = 16
        Me.uiPassword.Name = "uiPassword"
        Me.uiPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.uiPassword.Size = New System.Drawing.Size(308, 21)
        Me.uiPassword.TabIndex = 0
        '
        'BaslerLabel2
        '
        Me.BaslerLabel2.AutoSize = True
        Me.BaslerLabel2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BaslerLabel2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Underline)
        Me.BaslerLabel2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.BaslerLabel2.Location = New System.Drawing.Point(12, 29)
        Me.BaslerLabel2.Name = "BaslerLabel2"
        Me.BaslerLabel2.Size = New System.Drawing.Size(61, 13)
        Me.BaslerLabel2.TabIndex = 2
        Me.BaslerLabel2.Text = "Password"
        '
        'uiTitle
        '
        Me.uiTitle.AutoSize = True
        Me.uiTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiTitle.Location = New System.Drawing.Point(12, 8)
        Me.uiTitle.Name = "uiTitle"
        Me.uiTitle.Size = New System.Drawing.Size(205, 20)
        Me.uiTitle.TabIndex = 4
        Me.uiTitle.Text = "Diagnostics Mode Setup"
        '
        'DiagnosticsModeSetup
        '
        Me.AcceptButton = Me.uiEnableButton
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(361, 188)
        Me.Controls.Add(Me.uiTitle)
        Me.Controls.Add(Me.uiDiagEnableGroup)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "DiagnosticsModeSetup"
        Me.Text = "Diagnostics Mode Setup"
        Me.uiDiagEnableGroup.ResumeLayout(False)
        Me.uiDiagEnableGroup.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uiDiagEnableGroup As CustomControls.BaslerGroupBox
    Friend WithEvents uiPassword As CustomControls.BaslerTextBox
    Friend WithEvents BaslerLabel2 As CustomControls.BaslerLabel
    Friend WithEvents uiEnableButton As CustomControls.BaslerButton
    Friend WithEvents uiTitle As CustomControls.BaslerTitle
End Class
