<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SecurityView

#Region " Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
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
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.uiTitle = New System.Windows.Forms.Label
        Me.uiPasswordLevels = New System.Windows.Forms.ListView
        Me.uiClose = New Basler.IXSATRO.CustomControls.BaslerButton
        Me.uiSavePassword = New Basler.IXSATRO.CustomControls.BaslerButton
        Me.uiUserInfo = New Basler.IXSATRO.CustomControls.BaslerGroupBox
        Me.uiUserDescription = New Basler.IXSATRO.CustomControls.BaslerTextBox
        Me.uiPassword = New Basler.IXSATRO.CustomControls.BaslerTextBox
        Me.BaslerLabel3 = New Basler.IXSATRO.CustomControls.BaslerLabel
        Me.uiAccessLevel = New Basler.IXSATRO.CustomControls.BaslerTextBox
        Me.BaslerLabel2 = New Basler.IXSATRO.CustomControls.BaslerLabel
        Me.uiUserInfo.SuspendLayout()
        Me.SuspendLayout()
        '
        'uiTitle
        '
        Me.uiTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.uiTitle.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.uiTitle.Location = New System.Drawing.Point(12, 8)
        Me.uiTitle.Name = "uiTitle"
        Me.uiTitle.Size = New System.Drawing.Size(516, 23)
        Me.uiTitle.TabIndex = 5
        Me.uiTitle.Text = "<Device Security Setup>"
        '
        'uiPasswordLevels
        '
        Me.uiPasswordLevels.AutoArrange = False
        Me.uiPasswordLevels.FullRowSelect = True
        Me.uiPasswordLevels.HideSelection = False
        Me.uiPasswordLevels.LabelWrap = False
        Me.uiPasswordLevels.Location = New System.Drawing.Point(4, 40)
        Me.uiPasswordLevels.MultiSelect = False
        Me.uiPasswordLevels.Name = "uiPasswordLevels"
        Me.uiPasswordLevels.Size = New System.Drawing.Size(348, 296)
        Me.uiPasswordLevels.TabIndex = 7
        Me.uiPasswordLevels.UseCompatibleStateImageBehavior = False
        '
        'uiClose
        '
        Me.uiClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.uiClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiClose.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.uiClose.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.uiClose.Location = New System.Drawing.Point(576, 300)
        Me.uiClose.Name = "uiClose"
        Me.uiClose.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiClose.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiClose.PromptOnClick = False
        Me.uiClose.ShowFailureMessage = False
        Me.uiClose.Size = New System.Drawing.Size(124, 36)
        Me.uiClose.TabIndex = 9
        Me.uiClose.Text = "Close"
        Me.uiClose.Visible = False
        '
        'uiSavePassword
        '
        Me.uiSavePassword.Enabled = False
        Me.uiSavePassword.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiSavePassword.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.uiSavePassword.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.uiSavePassword.Location = New System.Drawing.Point(368, 300)
        Me.uiSavePassword.Name = "uiSavePassword"
        Me.uiSavePassword.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiSavePassword.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiSavePassword.PromptOnClick = False
        Me.uiSavePassword.ShowFailureMessage = False
        Me.uiSavePassword.Size = New System.Drawing.Size(128, 36)
        Me.uiSavePassword.TabIndex = 8
        Me.uiSavePassword.Text = "Save Password"
        '
        'uiUserInfo
        '
        Me.uiUserInfo.Controls.Add(Me.uiUserDescription)
        Me.uiUserInfo.Controls.Add(Me.uiPassword)
        Me.uiUserInfo.Controls.Add(Me.BaslerLabel3)
        Me.uiUserInfo.Controls.Add(Me.uiAccessLevel)
        Me.uiUserInfo.Controls.Add(Me.BaslerLabel2)
        Me.uiUserInfo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiUserInfo.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.uiUserInfo.Location = New System.Drawing.Point(369, 36)
        Me.uiUserInfo.Name = "uiUserInfo"
        Me.uiUserInfo.Size = New System.Drawing.Size(332, 256)
        Me.uiUserInfo.TabIndex = 6
        Me.uiUserInfo.TabStop = False
        Me.uiUserInfo.Text = "Selected User Information"
        '
        'uiUserDescription
        '
        Me.uiUserDescription.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.uiUserDescription.DeviceData = ""
        Me.uiUserDescription.IsValidObject = False
        Me.uiUserDescription.Location = New System.Drawing.Point(12, 164)
        Me.uiUserDescription.Multiline = True
        Me.uiUserDescription.Name = "uiUserDescription"
        Me.uiUserDescription.ReadOnly = True
        Me.uiUserDescription.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.uiUserDescription.Size = New System.Drawing.Size(308, 80)
        Me.uiUserDescription.TabIndex = 4
        Me.uiUserDescription.Visible = False
        '
        'uiPassword
        '
        Me.uiPassword.DeviceData = ""
        Me.uiPassword.IsValidObject = False
        Me.uiPassword.Location = New System.Drawing.Point(12, 88)
        Me.uiPassword.Name = "uiPassword"
        Me.uiPassword.Size = New System.Drawing.Size(308, 21)
        Me.uiPassword.TabIndex = 3
        '
        'BaslerLabel3
        '
        Me.BaslerLabel3.AutoSize = True
        Me.BaslerLabel3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BaslerLabel3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Underline)
        Me.BaslerLabel3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.BaslerLabel3.Location = New System.Drawing.Point(12, 72)
        Me.BaslerLabel3.Name = "BaslerLabel3"
        Me.BaslerLabel3.Size = New System.Drawing.Size(61, 13)
        Me.BaslerLabel3.TabIndex = 2
        Me.BaslerLabel3.Text = "Password"
        '
        'uiAccessLevel
        '
        Me.uiAccessLevel.DeviceData = ""
        Me.uiAccessLevel.IsValidObject = False
        Me.uiAccessLevel.Location = New System.Drawing.Point(12, 44)
        Me.uiAccessLevel.Name = "uiAccessLevel"
        Me.uiAccessLevel.ReadOnly = True
        Me.uiAccessLevel.Size = New System.Drawing.Size(308, 21)
        Me.uiAccessLevel.TabIndex = 1
        Me.uiAccessLevel.TabStop = False
        '
        'BaslerLabel2
        '
        Me.BaslerLabel2.AutoSize = True
        Me.BaslerLabel2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BaslerLabel2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Underline)
        Me.BaslerLabel2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.BaslerLabel2.Location = New System.Drawing.Point(12, 28)
        Me.BaslerLabel2.Name = "BaslerLabel2"
        Me.BaslerLabel2.Size = New System.Drawing.Size(80, 13)
        Me.BaslerLabel2.TabIndex = 0
        Me.BaslerLabel2.Text = "Access Level"
        '
        'SecurityView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(724, 366)
        Me.Controls.Add(Me.uiTitle)
        Me.Controls.Add(Me.uiPasswordLevels)
        Me.Controls.Add(Me.uiClose)
        Me.Controls.Add(Me.uiSavePassword)
        Me.Controls.Add(Me.uiUserInfo)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "SecurityView"
        Me.Text = "SecurityView"
        Me.uiUserInfo.ResumeLayout(False)
        Me.uiUserInfo.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents uiTitle As System.Windows.Forms.Label
    Friend WithEvents uiPasswordLevels As System.Windows.Forms.ListView
    Friend WithEvents uiClose As CustomControls.BaslerButton
    Friend WithEvents uiSavePassword As CustomControls.BaslerButton
    Friend WithEvents uiUserInfo As CustomControls.BaslerGroupBox
    Friend WithEvents uiUserDescription As CustomControls.BaslerTextBox
    Friend WithEvents uiPassword As CustomControls.BaslerTextBox
    Friend WithEvents BaslerLabel3 As CustomControls.BaslerLabel
    Friend WithEvents uiAccessLevel As CustomControls.BaslerTextBox
    Friend WithEvents BaslerLabel2 As CustomControls.BaslerLabel

#End Region

End Class
