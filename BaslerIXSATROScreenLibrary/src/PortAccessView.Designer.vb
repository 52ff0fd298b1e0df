<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PortAccessView
    Inherits MainLibrary.BaseSettingsView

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PortAccessView))
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.uiUserInfo = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiUnsecuredAccess = New Basler.IXSATRO.CustomControls.BaslerComboBox()
        Me.uiUserDescription = New Basler.IXSATRO.CustomControls.BaslerTextBox()
        Me.uiSecuredAccess = New Basler.IXSATRO.CustomControls.BaslerComboBox()
        Me.BaslerLabel2 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.BaslerLabel4 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiSavePortInfo = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.BaslerLabel1 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiPorts = New Basler.IXSATRO.CustomControls.BaslerListView(Me.components)
        Me.FlowLayoutPanel3 = New System.Windows.Forms.FlowLayoutPanel()
        Me.FunctionDisabledMessageControl = New Basler.IXSATRO.CustomControls.FunctionDisabledMessage()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.uiUserInfo.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        Me.FlowLayoutPanel3.SuspendLayout()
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
        Me.FlowLayoutPanel1.Controls.Add(Me.uiUserInfo)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiSavePortInfo)
        Me.FlowLayoutPanel3.SetFlowBreak(Me.FlowLayoutPanel1, True)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        '
        'uiUserInfo
        '
        resources.ApplyResources(Me.uiUserInfo, "uiUserInfo")
        Me.uiUserInfo.Controls.Add(Me.uiUnsecuredAccess)
        Me.uiUserInfo.Controls.Add(Me.uiUserDescription)
        Me.uiUserInfo.Controls.Add(Me.uiSecuredAccess)
        Me.uiUserInfo.Controls.Add(Me.BaslerLabel2)
        Me.uiUserInfo.Controls.Add(Me.BaslerLabel4)
        Me.uiUserInfo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiUserInfo.Name = "uiUserInfo"
        Me.uiUserInfo.TabStop = False
        '
        'uiUnsecuredAccess
        '
        Me.uiUnsecuredAccess.Description = ""
        Me.uiUnsecuredAccess.DisableMouseWheelScrool = True
        Me.uiUnsecuredAccess.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.uiUnsecuredAccess, "uiUnsecuredAccess")
        Me.uiUnsecuredAccess.Name = "uiUnsecuredAccess"
        Me.uiUnsecuredAccess.OldState = 0
        Me.uiUnsecuredAccess.Tag1 = Nothing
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
        'uiSecuredAccess
        '
        Me.uiSecuredAccess.Description = ""
        Me.uiSecuredAccess.DisableMouseWheelScrool = True
        Me.uiSecuredAccess.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.uiSecuredAccess, "uiSecuredAccess")
        Me.uiSecuredAccess.Name = "uiSecuredAccess"
        Me.uiSecuredAccess.OldState = 0
        Me.uiSecuredAccess.Tag1 = Nothing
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
        'uiSavePortInfo
        '
        resources.ApplyResources(Me.uiSavePortInfo, "uiSavePortInfo")
        Me.uiSavePortInfo.Initialized = False
        Me.uiSavePortInfo.Name = "uiSavePortInfo"
        Me.uiSavePortInfo.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiSavePortInfo.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiSavePortInfo.PromptOnClick = False
        Me.uiSavePortInfo.ShowFailureMessage = False
        '
        'FlowLayoutPanel2
        '
        resources.ApplyResources(Me.FlowLayoutPanel2, "FlowLayoutPanel2")
        Me.FlowLayoutPanel2.Controls.Add(Me.BaslerLabel1)
        Me.FlowLayoutPanel2.Controls.Add(Me.uiPorts)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        '
        'BaslerLabel1
        '
        resources.ApplyResources(Me.BaslerLabel1, "BaslerLabel1")
        Me.BaslerLabel1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BaslerLabel1.Name = "BaslerLabel1"
        '
        'uiPorts
        '
        resources.ApplyResources(Me.uiPorts, "uiPorts")
        Me.uiPorts.AutoArrange = False
        Me.uiPorts.FullRowSelect = True
        Me.uiPorts.HideSelection = False
        Me.uiPorts.MultiSelect = False
        Me.uiPorts.Name = "uiPorts"
        Me.uiPorts.UseCompatibleStateImageBehavior = False
        '
        'FlowLayoutPanel3
        '
        resources.ApplyResources(Me.FlowLayoutPanel3, "FlowLayoutPanel3")
        Me.FlowLayoutPanel3.Controls.Add(Me.FlowLayoutPanel2)
        Me.FlowLayoutPanel3.Controls.Add(Me.FlowLayoutPanel1)
        Me.FlowLayoutPanel3.Name = "FlowLayoutPanel3"
        '
        'FunctionDisabledMessageControl
        '
        resources.ApplyResources(Me.FunctionDisabledMessageControl, "FunctionDisabledMessageControl")
        Me.FunctionDisabledMessageControl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FunctionDisabledMessageControl.ErrorMessage = Nothing
        Me.FunctionDisabledMessageControl.Name = "FunctionDisabledMessageControl"
        '
        'PortAccessView
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.FunctionDisabledMessageControl)
        Me.Controls.Add(Me.FlowLayoutPanel3)
        Me.Name = "PortAccessView"
        Me.TabText = "Port Access Permission Configuration"
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.uiUserInfo.ResumeLayout(False)
        Me.uiUserInfo.PerformLayout()
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.FlowLayoutPanel2.PerformLayout()
        Me.FlowLayoutPanel3.ResumeLayout(False)
        Me.FlowLayoutPanel3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents uiUserInfo As CustomControls.BaslerGroupBox
    Friend WithEvents uiUnsecuredAccess As CustomControls.BaslerComboBox
    Friend WithEvents uiUserDescription As CustomControls.BaslerTextBox
    Friend WithEvents uiSecuredAccess As CustomControls.BaslerComboBox
    Friend WithEvents BaslerLabel2 As CustomControls.BaslerLabel
    Friend WithEvents BaslerLabel4 As CustomControls.BaslerLabel
    Friend WithEvents uiSavePortInfo As CustomControls.BaslerButton
    Private WithEvents FlowLayoutPanel3 As System.Windows.Forms.FlowLayoutPanel
    Private WithEvents FlowLayoutPanel2 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents BaslerLabel1 As CustomControls.BaslerLabel
    Friend WithEvents uiPorts As CustomControls.BaslerListView
    Friend WithEvents FunctionDisabledMessageControl As CustomControls.FunctionDisabledMessage

End Class
