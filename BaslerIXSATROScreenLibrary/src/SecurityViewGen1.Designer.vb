<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SecurityViewGen1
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SecurityViewGen1))
        Me.uiAccessLevel = New Basler.IXSATRO.CustomControls.BaslerTextBox()
        Me.BaslerLabel2 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiUserInfo = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiUserDescription = New Basler.IXSATRO.CustomControls.BaslerTextBox()
        Me.uiPassword = New Basler.IXSATRO.CustomControls.BaslerTextBox()
        Me.BaslerLabel3 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiSavePassword = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiClose = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiPasswordLevels = New System.Windows.Forms.ListView()
        Me.uiTitle = New Basler.IXSATRO.CustomControls.BaslerTitle()
        Me.FunctionDisabledMessageControl = New Basler.IXSATRO.CustomControls.FunctionDisabledMessage()
        Me.uiUserInfo.SuspendLayout()
        Me.SuspendLayout()
        '
        'uiToolTipController
        '
        Me.uiToolTipController.Appearance.BackColor = CType(resources.GetObject("uiToolTipController.Appearance.BackColor"), System.Drawing.Color)
        Me.uiToolTipController.Appearance.BackColor2 = CType(resources.GetObject("uiToolTipController.Appearance.BackColor2"), System.Drawing.Color)
        Me.uiToolTipController.Appearance.BorderColor = CType(resources.GetObject("uiToolTipController.Appearance.BorderColor"), System.Drawing.Color)
        Me.uiToolTipController.Appearance.Font = CType(resources.GetObject("uiToolTipController.Appearance.Font"), System.Drawing.Font)
        Me.uiToolTipController.Appearance.ForeColor = CType(resources.GetObject("uiToolTipController.Appearance.ForeColor"), System.Drawing.Color)
        Me.uiToolTipController.Appearance.GradientMode = CType(resources.GetObject("uiToolTipController.Appearance.GradientMode"), System.Drawing.Drawing2D.LinearGradientMode)
        Me.uiToolTipController.Appearance.Options.UseBackColor = True
        Me.uiToolTipController.Appearance.Options.UseBorderColor = True
        Me.uiToolTipController.Appearance.Options.UseFont = True
        Me.uiToolTipController.Appearance.Options.UseForeColor = True
        Me.uiToolTipController.AppearanceTitle.Font = CType(resources.GetObject("uiToolTipController.AppearanceTitle.Font"), System.Drawing.Font)
        Me.uiToolTipController.AppearanceTitle.ForeColor = CType(resources.GetObject("uiToolTipController.AppearanceTitle.ForeColor"), System.Drawing.Color)
        Me.uiToolTipController.AppearanceTitle.Options.UseFont = True
        Me.uiToolTipController.AppearanceTitle.Options.UseForeColor = True
        '
        'uiAccessLevel
        '
        Me.uiAccessLevel.Description = ""
        Me.uiAccessLevel.DeviceData = ""
        Me.uiAccessLevel.IsValidObject = False
        resources.ApplyResources(Me.uiAccessLevel, "uiAccessLevel")
        Me.uiAccessLevel.Name = "uiAccessLevel"
        Me.uiAccessLevel.ReadOnly = True
        Me.uiAccessLevel.TabStop = False
        '
        'BaslerLabel2
        '
        resources.ApplyResources(Me.BaslerLabel2, "BaslerLabel2")
        Me.BaslerLabel2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BaslerLabel2.Name = "BaslerLabel2"
        '
        'uiUserInfo
        '
        Me.uiUserInfo.Controls.Add(Me.uiUserDescription)
        Me.uiUserInfo.Controls.Add(Me.uiPassword)
        Me.uiUserInfo.Controls.Add(Me.BaslerLabel3)
        Me.uiUserInfo.Controls.Add(Me.uiAccessLevel)
        Me.uiUserInfo.Controls.Add(Me.BaslerLabel2)
        Me.uiUserInfo.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiUserInfo, "uiUserInfo")
        Me.uiUserInfo.Name = "uiUserInfo"
        Me.uiUserInfo.TabStop = False
        '
        'uiUserDescription
        '
        Me.uiUserDescription.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.uiUserDescription.Description = ""
        Me.uiUserDescription.DeviceData = ""
        Me.uiUserDescription.IsValidObject = False
        resources.ApplyResources(Me.uiUserDescription, "uiUserDescription")
        Me.uiUserDescription.Name = "uiUserDescription"
        Me.uiUserDescription.ReadOnly = True
        '
        'uiPassword
        '
        Me.uiPassword.Description = ""
        Me.uiPassword.DeviceData = ""
        Me.uiPassword.IsValidObject = False
        resources.ApplyResources(Me.uiPassword, "uiPassword")
        Me.uiPassword.Name = "uiPassword"
        '
        'BaslerLabel3
        '
        resources.ApplyResources(Me.BaslerLabel3, "BaslerLabel3")
        Me.BaslerLabel3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BaslerLabel3.Name = "BaslerLabel3"
        '
        'uiSavePassword
        '
        resources.ApplyResources(Me.uiSavePassword, "uiSavePassword")
        Me.uiSavePassword.Initialized = False
        Me.uiSavePassword.Name = "uiSavePassword"
        Me.uiSavePassword.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiSavePassword.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiSavePassword.PromptOnClick = False
        Me.uiSavePassword.ShowFailureMessage = False
        '
        'uiClose
        '
        Me.uiClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.uiClose, "uiClose")
        Me.uiClose.Initialized = False
        Me.uiClose.Name = "uiClose"
        Me.uiClose.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiClose.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiClose.PromptOnClick = False
        Me.uiClose.ShowFailureMessage = False
        '
        'uiPasswordLevels
        '
        Me.uiPasswordLevels.AutoArrange = False
        Me.uiPasswordLevels.FullRowSelect = True
        Me.uiPasswordLevels.HideSelection = False
        resources.ApplyResources(Me.uiPasswordLevels, "uiPasswordLevels")
        Me.uiPasswordLevels.MultiSelect = False
        Me.uiPasswordLevels.Name = "uiPasswordLevels"
        Me.uiPasswordLevels.UseCompatibleStateImageBehavior = False
        '
        'uiTitle
        '
        resources.ApplyResources(Me.uiTitle, "uiTitle")
        Me.uiTitle.Name = "uiTitle"
        '
        'FunctionDisabledMessageControl
        '
        resources.ApplyResources(Me.FunctionDisabledMessageControl, "FunctionDisabledMessageControl")
        Me.FunctionDisabledMessageControl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FunctionDisabledMessageControl.ErrorMessage = Nothing
        Me.FunctionDisabledMessageControl.Name = "FunctionDisabledMessageControl"
        '
        'SecurityViewGen1
        '
        Me.AcceptButton = Me.uiSavePassword
        resources.ApplyResources(Me, "$this")
        Me.CancelButton = Me.uiClose
        Me.Controls.Add(Me.FunctionDisabledMessageControl)
        Me.Controls.Add(Me.uiTitle)
        Me.Controls.Add(Me.uiPasswordLevels)
        Me.Controls.Add(Me.uiClose)
        Me.Controls.Add(Me.uiSavePassword)
        Me.Controls.Add(Me.uiUserInfo)
        Me.MinimizeBox = False
        Me.Name = "SecurityViewGen1"
        Me.ShowInTaskbar = False
        Me.TabText = "<Device Security Setup>"
        Me.uiUserInfo.ResumeLayout(False)
        Me.uiUserInfo.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BaslerLabel2 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiUserInfo As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents BaslerLabel3 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiClose As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiUserDescription As Basler.IXSATRO.CustomControls.BaslerTextBox
    Friend WithEvents uiSavePassword As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiPasswordLevels As System.Windows.Forms.ListView
    Friend WithEvents uiAccessLevel As Basler.IXSATRO.CustomControls.BaslerTextBox
    Friend WithEvents uiPassword As Basler.IXSATRO.CustomControls.BaslerTextBox
    Friend WithEvents FunctionDisabledMessageControl As Basler.IXSATRO.CustomControls.FunctionDisabledMessage
    Friend WithEvents uiTitle As Basler.IXSATRO.CustomControls.BaslerTitle

End Class
