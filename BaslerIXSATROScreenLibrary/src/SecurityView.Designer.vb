<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SecurityView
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SecurityView))
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.uiSaveUserInfo = New IXSATRO.CustomControls.BaslerButton()
        Me.uiDeleteUser = New IXSATRO.CustomControls.BaslerButton()
        Me.uiUsers = New IXSATRO.CustomControls.BaslerListView(Me.components)
        Me.uiUserInfo = New IXSATRO.CustomControls.BaslerGroupBox()
        Me.BaslerLabel6 = New IXSATRO.CustomControls.BaslerLabel()
        Me.uiUserExpirationDate = New IXSATRO.CustomControls.BaslerTextBox()
        Me.uiUserVerifyPassword = New IXSATRO.CustomControls.BaslerTextBox()
        Me.BaslerLabel5 = New IXSATRO.CustomControls.BaslerLabel()
        Me.uiUserDescription = New IXSATRO.CustomControls.BaslerTextBox()
        Me.uiUserMaxAccess = New IXSATRO.CustomControls.BaslerComboBox()
        Me.uiUserPassword = New IXSATRO.CustomControls.BaslerTextBox()
        Me.BaslerLabel3 = New IXSATRO.CustomControls.BaslerLabel()
        Me.uiUserName = New IXSATRO.CustomControls.BaslerTextBox()
        Me.BaslerLabel2 = New IXSATRO.CustomControls.BaslerLabel()
        Me.BaslerLabel4 = New IXSATRO.CustomControls.BaslerLabel()
        Me.BaslerLabel1 = New IXSATRO.CustomControls.BaslerLabel()
        Me.FunctionDisabledMessageControl = New IXSATRO.CustomControls.FunctionDisabledMessage()
        Me.FlowLayoutPanel1.SuspendLayout()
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
        'FlowLayoutPanel1
        '
        resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
        Me.FlowLayoutPanel1.Controls.Add(Me.uiSaveUserInfo)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiDeleteUser)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        '
        'uiSaveUserInfo
        '
        resources.ApplyResources(Me.uiSaveUserInfo, "uiSaveUserInfo")
        Me.uiSaveUserInfo.Initialized = False
        Me.uiSaveUserInfo.Name = "uiSaveUserInfo"
        Me.uiSaveUserInfo.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiSaveUserInfo.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiSaveUserInfo.PromptOnClick = False
        Me.uiSaveUserInfo.ShowFailureMessage = False
        '
        'uiDeleteUser
        '
        resources.ApplyResources(Me.uiDeleteUser, "uiDeleteUser")
        Me.uiDeleteUser.Initialized = False
        Me.uiDeleteUser.Name = "uiDeleteUser"
        Me.uiDeleteUser.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiDeleteUser.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiDeleteUser.PromptOnClick = False
        Me.uiDeleteUser.ShowFailureMessage = False
        '
        'uiUsers
        '
        Me.uiUsers.AutoArrange = False
        resources.ApplyResources(Me.uiUsers, "uiUsers")
        Me.uiUsers.FullRowSelect = True
        Me.uiUsers.HideSelection = False
        Me.uiUsers.MultiSelect = False
        Me.uiUsers.Name = "uiUsers"
        Me.uiUsers.UseCompatibleStateImageBehavior = False
        '
        'uiUserInfo
        '
        Me.uiUserInfo.Controls.Add(Me.BaslerLabel6)
        Me.uiUserInfo.Controls.Add(Me.uiUserExpirationDate)
        Me.uiUserInfo.Controls.Add(Me.uiUserVerifyPassword)
        Me.uiUserInfo.Controls.Add(Me.BaslerLabel5)
        Me.uiUserInfo.Controls.Add(Me.uiUserDescription)
        Me.uiUserInfo.Controls.Add(Me.uiUserMaxAccess)
        Me.uiUserInfo.Controls.Add(Me.uiUserPassword)
        Me.uiUserInfo.Controls.Add(Me.BaslerLabel3)
        Me.uiUserInfo.Controls.Add(Me.uiUserName)
        Me.uiUserInfo.Controls.Add(Me.BaslerLabel2)
        Me.uiUserInfo.Controls.Add(Me.BaslerLabel4)
        Me.uiUserInfo.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiUserInfo, "uiUserInfo")
        Me.uiUserInfo.Name = "uiUserInfo"
        Me.uiUserInfo.TabStop = False
        '
        'BaslerLabel6
        '
        resources.ApplyResources(Me.BaslerLabel6, "BaslerLabel6")
        Me.BaslerLabel6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BaslerLabel6.Name = "BaslerLabel6"
        '
        'uiUserExpirationDate
        '
        Me.uiUserExpirationDate.AllowDrop = True
        Me.uiUserExpirationDate.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.uiUserExpirationDate.Description = ""
        Me.uiUserExpirationDate.DeviceData = ""
        resources.ApplyResources(Me.uiUserExpirationDate, "uiUserExpirationDate")
        Me.uiUserExpirationDate.IsValidObject = False
        Me.uiUserExpirationDate.Name = "uiUserExpirationDate"
        '
        'uiUserVerifyPassword
        '
        Me.uiUserVerifyPassword.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.uiUserVerifyPassword.Description = ""
        Me.uiUserVerifyPassword.DeviceData = ""
        resources.ApplyResources(Me.uiUserVerifyPassword, "uiUserVerifyPassword")
        Me.uiUserVerifyPassword.IsValidObject = False
        Me.uiUserVerifyPassword.Name = "uiUserVerifyPassword"
        '
        'BaslerLabel5
        '
        resources.ApplyResources(Me.BaslerLabel5, "BaslerLabel5")
        Me.BaslerLabel5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BaslerLabel5.Name = "BaslerLabel5"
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
        'uiUserMaxAccess
        '
        Me.uiUserMaxAccess.Description = ""
        Me.uiUserMaxAccess.DisabledWhileUpdatingDevice = False
        Me.uiUserMaxAccess.DisableMouseWheelScrool = True
        Me.uiUserMaxAccess.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.uiUserMaxAccess, "uiUserMaxAccess")
        Me.uiUserMaxAccess.Name = "uiUserMaxAccess"
        Me.uiUserMaxAccess.OldState = 0
        Me.uiUserMaxAccess.Tag1 = Nothing
        '
        'uiUserPassword
        '
        Me.uiUserPassword.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.uiUserPassword.Description = ""
        Me.uiUserPassword.DeviceData = ""
        resources.ApplyResources(Me.uiUserPassword, "uiUserPassword")
        Me.uiUserPassword.IsValidObject = False
        Me.uiUserPassword.Name = "uiUserPassword"
        '
        'BaslerLabel3
        '
        resources.ApplyResources(Me.BaslerLabel3, "BaslerLabel3")
        Me.BaslerLabel3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BaslerLabel3.Name = "BaslerLabel3"
        '
        'uiUserName
        '
        Me.uiUserName.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.uiUserName.Description = ""
        Me.uiUserName.DeviceData = ""
        Me.uiUserName.IsValidObject = False
        resources.ApplyResources(Me.uiUserName, "uiUserName")
        Me.uiUserName.Name = "uiUserName"
        '
        'BaslerLabel2
        '
        resources.ApplyResources(Me.BaslerLabel2, "BaslerLabel2")
        Me.BaslerLabel2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BaslerLabel2.Name = "BaslerLabel2"
        '
        'BaslerLabel4
        '
        resources.ApplyResources(Me.BaslerLabel4, "BaslerLabel4")
        Me.BaslerLabel4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BaslerLabel4.Name = "BaslerLabel4"
        '
        'BaslerLabel1
        '
        resources.ApplyResources(Me.BaslerLabel1, "BaslerLabel1")
        Me.BaslerLabel1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BaslerLabel1.Name = "BaslerLabel1"
        '
        'FunctionDisabledMessageControl
        '
        resources.ApplyResources(Me.FunctionDisabledMessageControl, "FunctionDisabledMessageControl")
        Me.FunctionDisabledMessageControl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FunctionDisabledMessageControl.ErrorMessage = Nothing
        Me.FunctionDisabledMessageControl.Name = "FunctionDisabledMessageControl"
        '
        'SecurityView
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.FunctionDisabledMessageControl)
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Controls.Add(Me.uiUsers)
        Me.Controls.Add(Me.uiUserInfo)
        Me.Controls.Add(Me.BaslerLabel1)
        Me.Name = "SecurityView"
        Me.TabText = "Device Users"
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.uiUserInfo.ResumeLayout(False)
        Me.uiUserInfo.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents BaslerLabel1 As IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiUserName As IXSATRO.CustomControls.BaslerTextBox
    Friend WithEvents BaslerLabel2 As IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiUserInfo As IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiUserPassword As IXSATRO.CustomControls.BaslerTextBox
    Friend WithEvents BaslerLabel3 As IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiUserMaxAccess As IXSATRO.CustomControls.BaslerComboBox
    Friend WithEvents BaslerLabel4 As IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiSaveUserInfo As IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiUserDescription As IXSATRO.CustomControls.BaslerTextBox
    Friend WithEvents uiUserVerifyPassword As IXSATRO.CustomControls.BaslerTextBox
    Friend WithEvents BaslerLabel5 As IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiUsers As IXSATRO.CustomControls.BaslerListView
    Friend WithEvents BaslerLabel6 As IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiUserExpirationDate As IXSATRO.CustomControls.BaslerTextBox
    Friend WithEvents uiDeleteUser As IXSATRO.CustomControls.BaslerButton
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents FunctionDisabledMessageControl As IXSATRO.CustomControls.FunctionDisabledMessage

End Class
