Partial Class StepResponseView
    Inherits Basler.IXSATRO.MainLibrary.BaseMeterView

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(StepResponseView))
        Me.uiStatusBar = New System.Windows.Forms.StatusBar()
        Me.uiStatusDescription = New System.Windows.Forms.StatusBarPanel()
        Me.uiMinPanel = New System.Windows.Forms.StatusBarPanel()
        Me.uiMaxPanel = New System.Windows.Forms.StatusBarPanel()
        Me.uiStepPanel = New System.Windows.Forms.StatusBarPanel()
        Me.uiTabControl = New System.Windows.Forms.TabControl()
        Me.uiAVRTab = New System.Windows.Forms.TabPage()
        Me.uiAVRSetPoint = New Basler.IXSATRO.CustomControls.NumericTextBox()
        Me.uiAVROriginalSetpoint = New System.Windows.Forms.TextBox()
        Me.uiAVRRestore = New System.Windows.Forms.Button()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.uiAVRLowerValue = New Basler.IXSATRO.CustomControls.NumericTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.uiAVRRaiseValue = New Basler.IXSATRO.CustomControls.NumericTextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.uiAVRLowerPercent = New Basler.IXSATRO.CustomControls.NumericTextBox()
        Me.uiAVRRaisePercent = New Basler.IXSATRO.CustomControls.NumericTextBox()
        Me.uiAVRSendLower = New System.Windows.Forms.Button()
        Me.uiAVRSendRaise = New System.Windows.Forms.Button()
        Me.uiFCRTab = New System.Windows.Forms.TabPage()
        Me.uiFCROriginalSetpoint = New System.Windows.Forms.TextBox()
        Me.uiFCRLowerValue = New Basler.IXSATRO.CustomControls.NumericTextBox()
        Me.uiFCRRestore = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.uiFCRSetPoint = New Basler.IXSATRO.CustomControls.NumericTextBox()
        Me.uiFCRRaiseValue = New Basler.IXSATRO.CustomControls.NumericTextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.uiFCRLowerPercent = New Basler.IXSATRO.CustomControls.NumericTextBox()
        Me.uiFCRRaisePercent = New Basler.IXSATRO.CustomControls.NumericTextBox()
        Me.uiFCRSendLower = New System.Windows.Forms.Button()
        Me.uiFCRSendRaise = New System.Windows.Forms.Button()
        Me.uiFVRTab = New System.Windows.Forms.TabPage()
        Me.uiFVRRestore = New System.Windows.Forms.Button()
        Me.uiFVROriginalSetpoint = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.uiFVRLowerValue = New Basler.IXSATRO.CustomControls.NumericTextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.uiFVRLowerPercent = New Basler.IXSATRO.CustomControls.NumericTextBox()
        Me.uiFVRSetPoint = New Basler.IXSATRO.CustomControls.NumericTextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.uiFVRRaiseValue = New Basler.IXSATRO.CustomControls.NumericTextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.uiFVRRaisePercent = New Basler.IXSATRO.CustomControls.NumericTextBox()
        Me.uiFVRSendLower = New System.Windows.Forms.Button()
        Me.uiFVRSendRaise = New System.Windows.Forms.Button()
        Me.uiVARTab = New System.Windows.Forms.TabPage()
        Me.uiStepPoint1 = New System.Windows.Forms.Label()
        Me.uiCurrentSetPoint = New System.Windows.Forms.Label()
        Me.uiVarSetPoint = New Basler.IXSATRO.CustomControls.NumericTextBox()
        Me.uiStepPoint1PU = New System.Windows.Forms.Label()
        Me.uiVARPoint1 = New Basler.IXSATRO.CustomControls.NumericTextBox()
        Me.uiStepPoint2PU = New System.Windows.Forms.Label()
        Me.uiVAROriginalSetpoint = New System.Windows.Forms.TextBox()
        Me.uiCurrentSetpointPU = New System.Windows.Forms.Label()
        Me.uiStepPoint2 = New System.Windows.Forms.Label()
        Me.varflow = New System.Windows.Forms.FlowLayoutPanel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.uiVARSendPoint1a = New System.Windows.Forms.Button()
        Me.uiVARSendPoint2a = New System.Windows.Forms.Button()
        Me.uiVARSendPoint1 = New System.Windows.Forms.Button()
        Me.uiVARSendPoint2 = New System.Windows.Forms.Button()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.BaslerLine5 = New Basler.IXSATRO.CustomControls.BaslerLine()
        Me.BaslerLine6 = New Basler.IXSATRO.CustomControls.BaslerLine()
        Me.BaslerLine7 = New Basler.IXSATRO.CustomControls.BaslerLine()
        Me.BaslerLine8 = New Basler.IXSATRO.CustomControls.BaslerLine()
        Me.uiVARPoint2 = New Basler.IXSATRO.CustomControls.NumericTextBox()
        Me.uiVARRestore = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.uiPFTab = New System.Windows.Forms.TabPage()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.BaslerLine4 = New Basler.IXSATRO.CustomControls.BaslerLine()
        Me.BaslerLine3 = New Basler.IXSATRO.CustomControls.BaslerLine()
        Me.BaslerLine2 = New Basler.IXSATRO.CustomControls.BaslerLine()
        Me.BaslerLine1 = New Basler.IXSATRO.CustomControls.BaslerLine()
        Me.uiPFSendPoint1a = New System.Windows.Forms.Button()
        Me.uiPFSendPoint2a = New System.Windows.Forms.Button()
        Me.uiPFOriginalSetpoint = New System.Windows.Forms.TextBox()
        Me.uiPFRestore = New System.Windows.Forms.Button()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.uiPFPoint2 = New Basler.IXSATRO.CustomControls.NumericTextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.uiPFPoint1 = New Basler.IXSATRO.CustomControls.NumericTextBox()
        Me.uiPFSetPoint = New Basler.IXSATRO.CustomControls.NumericTextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.uiExit = New System.Windows.Forms.Button()
        Me.uiTriggerDataLog = New Basler.IXSATRO.CustomControls.BaslerCheckBox()
        Me.uiMeterPanel = New System.Windows.Forms.Panel()
        Me.uiMeterPF = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiMeterVave = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiMeterkVar = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiMeterIfd = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiMeterVfd = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.lblAlarms = New System.Windows.Forms.Label()
        Me.uiVavgMeter = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiMeterPanelPU = New System.Windows.Forms.Panel()
        Me.uiMeterPFPU = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiMeterVavePU = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiMeterkVarPU = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiMeterIfdPU = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiMeterVfdPU = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiAlarms = New Basler.IXSATRO.CustomControls.BaslerMeterListBox()
        Me.uiAutoRefreshSetpoints = New System.Windows.Forms.CheckBox()
        Me.uiRefreshSetpoints = New System.Windows.Forms.Timer(Me.components)
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.uiPFSetPointMetered = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiAVRSetPointMetered = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiFCRSetPointMetered = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiVarSetPointMetered = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiFVRSetPointMetered = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiDelay = New System.Windows.Forms.Timer(Me.components)
        Me.uiRefreshScreenStatus = New System.Windows.Forms.Timer(Me.components)
        CType(Me.uiStatusDescription, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uiMinPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uiMaxPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uiStepPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uiTabControl.SuspendLayout()
        Me.uiAVRTab.SuspendLayout()
        Me.uiFCRTab.SuspendLayout()
        Me.uiFVRTab.SuspendLayout()
        Me.uiVARTab.SuspendLayout()
        Me.varflow.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.uiPFTab.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.uiMeterPanel.SuspendLayout()
        Me.uiMeterPanelPU.SuspendLayout()
        Me.Panel5.SuspendLayout()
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
        'uiStatusBar
        '
        resources.ApplyResources(Me.uiStatusBar, "uiStatusBar")
        Me.uiStatusBar.Name = "uiStatusBar"
        Me.uiStatusBar.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.uiStatusDescription, Me.uiMinPanel, Me.uiMaxPanel, Me.uiStepPanel})
        Me.uiStatusBar.ShowPanels = True
        Me.uiStatusBar.SizingGrip = False
        '
        'uiStatusDescription
        '
        resources.ApplyResources(Me.uiStatusDescription, "uiStatusDescription")
        '
        'uiMinPanel
        '
        resources.ApplyResources(Me.uiMinPanel, "uiMinPanel")
        '
        'uiMaxPanel
        '
        resources.ApplyResources(Me.uiMaxPanel, "uiMaxPanel")
        '
        'uiStepPanel
        '
        Me.uiStepPanel.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        resources.ApplyResources(Me.uiStepPanel, "uiStepPanel")
        '
        'uiTabControl
        '
        Me.uiTabControl.Controls.Add(Me.uiAVRTab)
        Me.uiTabControl.Controls.Add(Me.uiFCRTab)
        Me.uiTabControl.Controls.Add(Me.uiFVRTab)
        Me.uiTabControl.Controls.Add(Me.uiVARTab)
        Me.uiTabControl.Controls.Add(Me.uiPFTab)
        resources.ApplyResources(Me.uiTabControl, "uiTabControl")
        Me.uiTabControl.Name = "uiTabControl"
        Me.uiTabControl.SelectedIndex = 0
        '
        'uiAVRTab
        '
        Me.uiAVRTab.BackColor = System.Drawing.Color.Transparent
        Me.uiAVRTab.Controls.Add(Me.Label2)
        Me.uiAVRTab.Controls.Add(Me.uiAVRSetPoint)
        Me.uiAVRTab.Controls.Add(Me.uiAVROriginalSetpoint)
        Me.uiAVRTab.Controls.Add(Me.uiAVRRestore)
        Me.uiAVRTab.Controls.Add(Me.Label14)
        Me.uiAVRTab.Controls.Add(Me.uiAVRLowerValue)
        Me.uiAVRTab.Controls.Add(Me.Label3)
        Me.uiAVRTab.Controls.Add(Me.uiAVRRaiseValue)
        Me.uiAVRTab.Controls.Add(Me.Label1)
        Me.uiAVRTab.Controls.Add(Me.uiAVRLowerPercent)
        Me.uiAVRTab.Controls.Add(Me.uiAVRRaisePercent)
        Me.uiAVRTab.Controls.Add(Me.uiAVRSendLower)
        Me.uiAVRTab.Controls.Add(Me.uiAVRSendRaise)
        resources.ApplyResources(Me.uiAVRTab, "uiAVRTab")
        Me.uiAVRTab.Name = "uiAVRTab"
        Me.uiAVRTab.Tag = "AVR"
        '
        'uiAVRSetPoint
        '
        Me.uiAVRSetPoint.Description = ""
        Me.uiAVRSetPoint.DeviceData = Nothing
        Me.uiAVRSetPoint.DeviceFormat = Nothing
        Me.uiAVRSetPoint.DeviceNumIncrement = Nothing
        Me.uiAVRSetPoint.DeviceNumMax = Nothing
        Me.uiAVRSetPoint.DeviceNumMin = Nothing
        Me.uiAVRSetPoint.DeviceNumZeroAllowed = False
        resources.ApplyResources(Me.uiAVRSetPoint, "uiAVRSetPoint")
        Me.uiAVRSetPoint.HideUnit = False
        Me.uiAVRSetPoint.IgnoreDeviceAndSettingsRead = False
        Me.uiAVRSetPoint.IsValidObject = False
        Me.uiAVRSetPoint.Name = "uiAVRSetPoint"
        Me.uiAVRSetPoint.ReadOnly = True
        Me.uiAVRSetPoint.SpecialAltDisplayUnit = Nothing
        Me.uiAVRSetPoint.SpecialDisplayUnit = Nothing
        Me.uiAVRSetPoint.TabStop = False
        Me.uiAVRSetPoint.Unit = Nothing
        Me.uiAVRSetPoint.UnitFormat = Nothing
        Me.uiAVRSetPoint.UseSpecialDisplayUnit = False
        '
        'uiAVROriginalSetpoint
        '
        resources.ApplyResources(Me.uiAVROriginalSetpoint, "uiAVROriginalSetpoint")
        Me.uiAVROriginalSetpoint.Name = "uiAVROriginalSetpoint"
        Me.uiAVROriginalSetpoint.ReadOnly = True
        Me.uiAVROriginalSetpoint.TabStop = False
        '
        'uiAVRRestore
        '
        Me.uiAVRRestore.BackColor = System.Drawing.SystemColors.Control
        Me.uiAVRRestore.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        resources.ApplyResources(Me.uiAVRRestore, "uiAVRRestore")
        Me.uiAVRRestore.Image = My.Resources.Resources.action_reset
        Me.uiAVRRestore.Name = "uiAVRRestore"
        Me.uiAVRRestore.UseVisualStyleBackColor = True
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'uiAVRLowerValue
        '
        Me.uiAVRLowerValue.Description = ""
        Me.uiAVRLowerValue.DeviceData = Nothing
        Me.uiAVRLowerValue.DeviceFormat = Nothing
        Me.uiAVRLowerValue.DeviceNumIncrement = Nothing
        Me.uiAVRLowerValue.DeviceNumMax = Nothing
        Me.uiAVRLowerValue.DeviceNumMin = Nothing
        Me.uiAVRLowerValue.DeviceNumZeroAllowed = False
        resources.ApplyResources(Me.uiAVRLowerValue, "uiAVRLowerValue")
        Me.uiAVRLowerValue.HideUnit = False
        Me.uiAVRLowerValue.IgnoreDeviceAndSettingsRead = False
        Me.uiAVRLowerValue.IsValidObject = False
        Me.uiAVRLowerValue.Name = "uiAVRLowerValue"
        Me.uiAVRLowerValue.ReadOnly = True
        Me.uiAVRLowerValue.SpecialAltDisplayUnit = Nothing
        Me.uiAVRLowerValue.SpecialDisplayUnit = Nothing
        Me.uiAVRLowerValue.TabStop = False
        Me.uiAVRLowerValue.Unit = Nothing
        Me.uiAVRLowerValue.UnitFormat = Nothing
        Me.uiAVRLowerValue.UseSpecialDisplayUnit = False
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'uiAVRRaiseValue
        '
        Me.uiAVRRaiseValue.Description = ""
        Me.uiAVRRaiseValue.DeviceData = Nothing
        Me.uiAVRRaiseValue.DeviceFormat = Nothing
        Me.uiAVRRaiseValue.DeviceNumIncrement = Nothing
        Me.uiAVRRaiseValue.DeviceNumMax = Nothing
        Me.uiAVRRaiseValue.DeviceNumMin = Nothing
        Me.uiAVRRaiseValue.DeviceNumZeroAllowed = False
        resources.ApplyResources(Me.uiAVRRaiseValue, "uiAVRRaiseValue")
        Me.uiAVRRaiseValue.HideUnit = False
        Me.uiAVRRaiseValue.IgnoreDeviceAndSettingsRead = False
        Me.uiAVRRaiseValue.IsValidObject = False
        Me.uiAVRRaiseValue.Name = "uiAVRRaiseValue"
        Me.uiAVRRaiseValue.ReadOnly = True
        Me.uiAVRRaiseValue.SpecialAltDisplayUnit = Nothing
        Me.uiAVRRaiseValue.SpecialDisplayUnit = Nothing
        Me.uiAVRRaiseValue.TabStop = False
        Me.uiAVRRaiseValue.Unit = Nothing
        Me.uiAVRRaiseValue.UnitFormat = Nothing
        Me.uiAVRRaiseValue.UseSpecialDisplayUnit = False
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'uiAVRLowerPercent
        '
        Me.uiAVRLowerPercent.AllowUpDownArrows = True
        Me.uiAVRLowerPercent.Description = ""
        Me.uiAVRLowerPercent.DeviceData = Nothing
        Me.uiAVRLowerPercent.DeviceFormat = Nothing
        Me.uiAVRLowerPercent.DeviceNumIncrement = Nothing
        Me.uiAVRLowerPercent.DeviceNumMax = Nothing
        Me.uiAVRLowerPercent.DeviceNumMin = Nothing
        Me.uiAVRLowerPercent.DeviceNumZeroAllowed = False
        resources.ApplyResources(Me.uiAVRLowerPercent, "uiAVRLowerPercent")
        Me.uiAVRLowerPercent.HideUnit = False
        Me.uiAVRLowerPercent.IgnoreDeviceAndSettingsRead = False
        Me.uiAVRLowerPercent.IsValidObject = False
        Me.uiAVRLowerPercent.Name = "uiAVRLowerPercent"
        Me.uiAVRLowerPercent.SpecialAltDisplayUnit = Nothing
        Me.uiAVRLowerPercent.SpecialDisplayUnit = Nothing
        Me.uiAVRLowerPercent.Unit = Nothing
        Me.uiAVRLowerPercent.UnitFormat = Nothing
        Me.uiAVRLowerPercent.UseSpecialDisplayUnit = False
        '
        'uiAVRRaisePercent
        '
        Me.uiAVRRaisePercent.AllowUpDownArrows = True
        Me.uiAVRRaisePercent.Description = ""
        Me.uiAVRRaisePercent.DeviceData = Nothing
        Me.uiAVRRaisePercent.DeviceFormat = Nothing
        Me.uiAVRRaisePercent.DeviceNumIncrement = Nothing
        Me.uiAVRRaisePercent.DeviceNumMax = Nothing
        Me.uiAVRRaisePercent.DeviceNumMin = Nothing
        Me.uiAVRRaisePercent.DeviceNumZeroAllowed = False
        resources.ApplyResources(Me.uiAVRRaisePercent, "uiAVRRaisePercent")
        Me.uiAVRRaisePercent.HideUnit = False
        Me.uiAVRRaisePercent.IgnoreDeviceAndSettingsRead = False
        Me.uiAVRRaisePercent.IsValidObject = False
        Me.uiAVRRaisePercent.Name = "uiAVRRaisePercent"
        Me.uiAVRRaisePercent.SpecialAltDisplayUnit = Nothing
        Me.uiAVRRaisePercent.SpecialDisplayUnit = Nothing
        Me.uiAVRRaisePercent.Unit = Nothing
        Me.uiAVRRaisePercent.UnitFormat = Nothing
        Me.uiAVRRaisePercent.UseSpecialDisplayUnit = False
        '
        'uiAVRSendLower
        '
        Me.uiAVRSendLower.BackColor = System.Drawing.SystemColors.Window
        Me.uiAVRSendLower.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        resources.ApplyResources(Me.uiAVRSendLower, "uiAVRSendLower")
        Me.uiAVRSendLower.Name = "uiAVRSendLower"
        Me.uiAVRSendLower.UseVisualStyleBackColor = False
        '
        'uiAVRSendRaise
        '
        Me.uiAVRSendRaise.BackColor = System.Drawing.SystemColors.Window
        Me.uiAVRSendRaise.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        resources.ApplyResources(Me.uiAVRSendRaise, "uiAVRSendRaise")
        Me.uiAVRSendRaise.Name = "uiAVRSendRaise"
        Me.uiAVRSendRaise.UseVisualStyleBackColor = False
        '
        'uiFCRTab
        '
        Me.uiFCRTab.BackColor = System.Drawing.Color.Transparent
        Me.uiFCRTab.Controls.Add(Me.uiFCROriginalSetpoint)
        Me.uiFCRTab.Controls.Add(Me.uiFCRLowerValue)
        Me.uiFCRTab.Controls.Add(Me.uiFCRRestore)
        Me.uiFCRTab.Controls.Add(Me.Label10)
        Me.uiFCRTab.Controls.Add(Me.Label4)
        Me.uiFCRTab.Controls.Add(Me.uiFCRSetPoint)
        Me.uiFCRTab.Controls.Add(Me.uiFCRRaiseValue)
        Me.uiFCRTab.Controls.Add(Me.Label5)
        Me.uiFCRTab.Controls.Add(Me.Label6)
        Me.uiFCRTab.Controls.Add(Me.uiFCRLowerPercent)
        Me.uiFCRTab.Controls.Add(Me.uiFCRRaisePercent)
        Me.uiFCRTab.Controls.Add(Me.uiFCRSendLower)
        Me.uiFCRTab.Controls.Add(Me.uiFCRSendRaise)
        resources.ApplyResources(Me.uiFCRTab, "uiFCRTab")
        Me.uiFCRTab.Name = "uiFCRTab"
        Me.uiFCRTab.Tag = "FCR"
        Me.uiFCRTab.UseVisualStyleBackColor = True
        '
        'uiFCROriginalSetpoint
        '
        resources.ApplyResources(Me.uiFCROriginalSetpoint, "uiFCROriginalSetpoint")
        Me.uiFCROriginalSetpoint.Name = "uiFCROriginalSetpoint"
        Me.uiFCROriginalSetpoint.ReadOnly = True
        Me.uiFCROriginalSetpoint.TabStop = False
        '
        'uiFCRLowerValue
        '
        Me.uiFCRLowerValue.Description = ""
        Me.uiFCRLowerValue.DeviceData = Nothing
        Me.uiFCRLowerValue.DeviceFormat = Nothing
        Me.uiFCRLowerValue.DeviceNumIncrement = Nothing
        Me.uiFCRLowerValue.DeviceNumMax = Nothing
        Me.uiFCRLowerValue.DeviceNumMin = Nothing
        Me.uiFCRLowerValue.DeviceNumZeroAllowed = False
        resources.ApplyResources(Me.uiFCRLowerValue, "uiFCRLowerValue")
        Me.uiFCRLowerValue.HideUnit = False
        Me.uiFCRLowerValue.IgnoreDeviceAndSettingsRead = False
        Me.uiFCRLowerValue.IsValidObject = False
        Me.uiFCRLowerValue.Name = "uiFCRLowerValue"
        Me.uiFCRLowerValue.ReadOnly = True
        Me.uiFCRLowerValue.SpecialAltDisplayUnit = Nothing
        Me.uiFCRLowerValue.SpecialDisplayUnit = Nothing
        Me.uiFCRLowerValue.TabStop = False
        Me.uiFCRLowerValue.Unit = Nothing
        Me.uiFCRLowerValue.UnitFormat = Nothing
        Me.uiFCRLowerValue.UseSpecialDisplayUnit = False
        '
        'uiFCRRestore
        '
        Me.uiFCRRestore.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        resources.ApplyResources(Me.uiFCRRestore, "uiFCRRestore")
        Me.uiFCRRestore.Image = My.Resources.Resources.action_reset
        Me.uiFCRRestore.Name = "uiFCRRestore"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'uiFCRSetPoint
        '
        Me.uiFCRSetPoint.Description = ""
        Me.uiFCRSetPoint.DeviceData = Nothing
        Me.uiFCRSetPoint.DeviceFormat = Nothing
        Me.uiFCRSetPoint.DeviceNumIncrement = Nothing
        Me.uiFCRSetPoint.DeviceNumMax = Nothing
        Me.uiFCRSetPoint.DeviceNumMin = Nothing
        Me.uiFCRSetPoint.DeviceNumZeroAllowed = False
        resources.ApplyResources(Me.uiFCRSetPoint, "uiFCRSetPoint")
        Me.uiFCRSetPoint.HideUnit = False
        Me.uiFCRSetPoint.IgnoreDeviceAndSettingsRead = False
        Me.uiFCRSetPoint.IsValidObject = False
        Me.uiFCRSetPoint.Name = "uiFCRSetPoint"
        Me.uiFCRSetPoint.ReadOnly = True
        Me.uiFCRSetPoint.SpecialAltDisplayUnit = Nothing
        Me.uiFCRSetPoint.SpecialDisplayUnit = Nothing
        Me.uiFCRSetPoint.TabStop = False
        Me.uiFCRSetPoint.Unit = Nothing
        Me.uiFCRSetPoint.UnitFormat = Nothing
        Me.uiFCRSetPoint.UseSpecialDisplayUnit = False
        '
        'uiFCRRaiseValue
        '
        Me.uiFCRRaiseValue.Description = ""
        Me.uiFCRRaiseValue.DeviceData = Nothing
        Me.uiFCRRaiseValue.DeviceFormat = Nothing
        Me.uiFCRRaiseValue.DeviceNumIncrement = Nothing
        Me.uiFCRRaiseValue.DeviceNumMax = Nothing
        Me.uiFCRRaiseValue.DeviceNumMin = Nothing
        Me.uiFCRRaiseValue.DeviceNumZeroAllowed = False
        resources.ApplyResources(Me.uiFCRRaiseValue, "uiFCRRaiseValue")
        Me.uiFCRRaiseValue.HideUnit = False
        Me.uiFCRRaiseValue.IgnoreDeviceAndSettingsRead = False
        Me.uiFCRRaiseValue.IsValidObject = False
        Me.uiFCRRaiseValue.Name = "uiFCRRaiseValue"
        Me.uiFCRRaiseValue.ReadOnly = True
        Me.uiFCRRaiseValue.SpecialAltDisplayUnit = Nothing
        Me.uiFCRRaiseValue.SpecialDisplayUnit = Nothing
        Me.uiFCRRaiseValue.TabStop = False
        Me.uiFCRRaiseValue.Unit = Nothing
        Me.uiFCRRaiseValue.UnitFormat = Nothing
        Me.uiFCRRaiseValue.UseSpecialDisplayUnit = False
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'uiFCRLowerPercent
        '
        Me.uiFCRLowerPercent.AllowUpDownArrows = True
        Me.uiFCRLowerPercent.Description = ""
        Me.uiFCRLowerPercent.DeviceData = Nothing
        Me.uiFCRLowerPercent.DeviceFormat = Nothing
        Me.uiFCRLowerPercent.DeviceNumIncrement = Nothing
        Me.uiFCRLowerPercent.DeviceNumMax = Nothing
        Me.uiFCRLowerPercent.DeviceNumMin = Nothing
        Me.uiFCRLowerPercent.DeviceNumZeroAllowed = False
        resources.ApplyResources(Me.uiFCRLowerPercent, "uiFCRLowerPercent")
        Me.uiFCRLowerPercent.HideUnit = False
        Me.uiFCRLowerPercent.IgnoreDeviceAndSettingsRead = False
        Me.uiFCRLowerPercent.IsValidObject = False
        Me.uiFCRLowerPercent.Name = "uiFCRLowerPercent"
        Me.uiFCRLowerPercent.SpecialAltDisplayUnit = Nothing
        Me.uiFCRLowerPercent.SpecialDisplayUnit = Nothing
        Me.uiFCRLowerPercent.Unit = Nothing
        Me.uiFCRLowerPercent.UnitFormat = Nothing
        Me.uiFCRLowerPercent.UseSpecialDisplayUnit = False
        '
        'uiFCRRaisePercent
        '
        Me.uiFCRRaisePercent.AllowUpDownArrows = True
        Me.uiFCRRaisePercent.Description = ""
        Me.uiFCRRaisePercent.DeviceData = Nothing
        Me.uiFCRRaisePercent.DeviceFormat = Nothing
        Me.uiFCRRaisePercent.DeviceNumIncrement = Nothing
        Me.uiFCRRaisePercent.DeviceNumMax = Nothing
        Me.uiFCRRaisePercent.DeviceNumMin = Nothing
        Me.uiFCRRaisePercent.DeviceNumZeroAllowed = False
        resources.ApplyResources(Me.uiFCRRaisePercent, "uiFCRRaisePercent")
        Me.uiFCRRaisePercent.HideUnit = False
        Me.uiFCRRaisePercent.IgnoreDeviceAndSettingsRead = False
        Me.uiFCRRaisePercent.IsValidObject = False
        Me.uiFCRRaisePercent.Name = "uiFCRRaisePercent"
        Me.uiFCRRaisePercent.SpecialAltDisplayUnit = Nothing
        Me.uiFCRRaisePercent.SpecialDisplayUnit = Nothing
        Me.uiFCRRaisePercent.Unit = Nothing
        Me.uiFCRRaisePercent.UnitFormat = Nothing
        Me.uiFCRRaisePercent.UseSpecialDisplayUnit = False
        '
        'uiFCRSendLower
        '
        Me.uiFCRSendLower.BackColor = System.Drawing.SystemColors.Window
        Me.uiFCRSendLower.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        resources.ApplyResources(Me.uiFCRSendLower, "uiFCRSendLower")
        Me.uiFCRSendLower.Name = "uiFCRSendLower"
        Me.uiFCRSendLower.UseVisualStyleBackColor = False
        '
        'uiFCRSendRaise
        '
        Me.uiFCRSendRaise.BackColor = System.Drawing.SystemColors.Window
        Me.uiFCRSendRaise.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        resources.ApplyResources(Me.uiFCRSendRaise, "uiFCRSendRaise")
        Me.uiFCRSendRaise.Name = "uiFCRSendRaise"
        Me.uiFCRSendRaise.UseVisualStyleBackColor = False
        '
        'uiFVRTab
        '
        Me.uiFVRTab.BackColor = System.Drawing.Color.Transparent
        Me.uiFVRTab.Controls.Add(Me.uiFVRRestore)
        Me.uiFVRTab.Controls.Add(Me.uiFVROriginalSetpoint)
        Me.uiFVRTab.Controls.Add(Me.Label28)
        Me.uiFVRTab.Controls.Add(Me.uiFVRLowerValue)
        Me.uiFVRTab.Controls.Add(Me.Label27)
        Me.uiFVRTab.Controls.Add(Me.uiFVRLowerPercent)
        Me.uiFVRTab.Controls.Add(Me.uiFVRSetPoint)
        Me.uiFVRTab.Controls.Add(Me.Label26)
        Me.uiFVRTab.Controls.Add(Me.uiFVRRaiseValue)
        Me.uiFVRTab.Controls.Add(Me.Label25)
        Me.uiFVRTab.Controls.Add(Me.uiFVRRaisePercent)
        Me.uiFVRTab.Controls.Add(Me.uiFVRSendLower)
        Me.uiFVRTab.Controls.Add(Me.uiFVRSendRaise)
        resources.ApplyResources(Me.uiFVRTab, "uiFVRTab")
        Me.uiFVRTab.Name = "uiFVRTab"
        Me.uiFVRTab.Tag = "FVR"
        Me.uiFVRTab.UseVisualStyleBackColor = True
        '
        'uiFVRRestore
        '
        Me.uiFVRRestore.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        resources.ApplyResources(Me.uiFVRRestore, "uiFVRRestore")
        Me.uiFVRRestore.Image = My.Resources.Resources.action_reset
        Me.uiFVRRestore.Name = "uiFVRRestore"
        '
        'uiFVROriginalSetpoint
        '
        resources.ApplyResources(Me.uiFVROriginalSetpoint, "uiFVROriginalSetpoint")
        Me.uiFVROriginalSetpoint.Name = "uiFVROriginalSetpoint"
        Me.uiFVROriginalSetpoint.ReadOnly = True
        Me.uiFVROriginalSetpoint.TabStop = False
        '
        'Label28
        '
        resources.ApplyResources(Me.Label28, "Label28")
        Me.Label28.Name = "Label28"
        '
        'uiFVRLowerValue
        '
        Me.uiFVRLowerValue.Description = ""
        Me.uiFVRLowerValue.DeviceData = Nothing
        Me.uiFVRLowerValue.DeviceFormat = Nothing
        Me.uiFVRLowerValue.DeviceNumIncrement = Nothing
        Me.uiFVRLowerValue.DeviceNumMax = Nothing
        Me.uiFVRLowerValue.DeviceNumMin = Nothing
        Me.uiFVRLowerValue.DeviceNumZeroAllowed = False
        Me.uiFVRLowerValue.HideUnit = False
        Me.uiFVRLowerValue.IgnoreDeviceAndSettingsRead = False
        Me.uiFVRLowerValue.IsValidObject = False
        resources.ApplyResources(Me.uiFVRLowerValue, "uiFVRLowerValue")
        Me.uiFVRLowerValue.Name = "uiFVRLowerValue"
        Me.uiFVRLowerValue.ReadOnly = True
        Me.uiFVRLowerValue.SpecialAltDisplayUnit = Nothing
        Me.uiFVRLowerValue.SpecialDisplayUnit = Nothing
        Me.uiFVRLowerValue.TabStop = False
        Me.uiFVRLowerValue.Unit = Nothing
        Me.uiFVRLowerValue.UnitFormat = Nothing
        Me.uiFVRLowerValue.UseSpecialDisplayUnit = False
        '
        'Label27
        '
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.Name = "Label27"
        '
        'uiFVRLowerPercent
        '
        Me.uiFVRLowerPercent.AllowUpDownArrows = True
        Me.uiFVRLowerPercent.Description = ""
        Me.uiFVRLowerPercent.DeviceData = Nothing
        Me.uiFVRLowerPercent.DeviceFormat = Nothing
        Me.uiFVRLowerPercent.DeviceNumIncrement = Nothing
        Me.uiFVRLowerPercent.DeviceNumMax = Nothing
        Me.uiFVRLowerPercent.DeviceNumMin = Nothing
        Me.uiFVRLowerPercent.DeviceNumZeroAllowed = False
        resources.ApplyResources(Me.uiFVRLowerPercent, "uiFVRLowerPercent")
        Me.uiFVRLowerPercent.HideUnit = False
        Me.uiFVRLowerPercent.IgnoreDeviceAndSettingsRead = False
        Me.uiFVRLowerPercent.IsValidObject = False
        Me.uiFVRLowerPercent.Name = "uiFVRLowerPercent"
        Me.uiFVRLowerPercent.SpecialAltDisplayUnit = Nothing
        Me.uiFVRLowerPercent.SpecialDisplayUnit = Nothing
        Me.uiFVRLowerPercent.Unit = Nothing
        Me.uiFVRLowerPercent.UnitFormat = Nothing
        Me.uiFVRLowerPercent.UseSpecialDisplayUnit = False
        '
        'uiFVRSetPoint
        '
        Me.uiFVRSetPoint.Description = ""
        Me.uiFVRSetPoint.DeviceData = Nothing
        Me.uiFVRSetPoint.DeviceFormat = Nothing
        Me.uiFVRSetPoint.DeviceNumIncrement = Nothing
        Me.uiFVRSetPoint.DeviceNumMax = Nothing
        Me.uiFVRSetPoint.DeviceNumMin = Nothing
        Me.uiFVRSetPoint.DeviceNumZeroAllowed = False
        resources.ApplyResources(Me.uiFVRSetPoint, "uiFVRSetPoint")
        Me.uiFVRSetPoint.HideUnit = False
        Me.uiFVRSetPoint.IgnoreDeviceAndSettingsRead = False
        Me.uiFVRSetPoint.IsValidObject = False
        Me.uiFVRSetPoint.Name = "uiFVRSetPoint"
        Me.uiFVRSetPoint.ReadOnly = True
        Me.uiFVRSetPoint.SpecialAltDisplayUnit = Nothing
        Me.uiFVRSetPoint.SpecialDisplayUnit = Nothing
        Me.uiFVRSetPoint.TabStop = False
        Me.uiFVRSetPoint.Unit = Nothing
        Me.uiFVRSetPoint.UnitFormat = Nothing
        Me.uiFVRSetPoint.UseSpecialDisplayUnit = False
        '
        'Label26
        '
        resources.ApplyResources(Me.Label26, "Label26")
        Me.Label26.Name = "Label26"
        '
        'uiFVRRaiseValue
        '
        Me.uiFVRRaiseValue.Description = ""
        Me.uiFVRRaiseValue.DeviceData = Nothing
        Me.uiFVRRaiseValue.DeviceFormat = Nothing
        Me.uiFVRRaiseValue.DeviceNumIncrement = Nothing
        Me.uiFVRRaiseValue.DeviceNumMax = Nothing
        Me.uiFVRRaiseValue.DeviceNumMin = Nothing
        Me.uiFVRRaiseValue.DeviceNumZeroAllowed = False
        resources.ApplyResources(Me.uiFVRRaiseValue, "uiFVRRaiseValue")
        Me.uiFVRRaiseValue.HideUnit = False
        Me.uiFVRRaiseValue.IgnoreDeviceAndSettingsRead = False
        Me.uiFVRRaiseValue.IsValidObject = False
        Me.uiFVRRaiseValue.Name = "uiFVRRaiseValue"
        Me.uiFVRRaiseValue.ReadOnly = True
        Me.uiFVRRaiseValue.SpecialAltDisplayUnit = Nothing
        Me.uiFVRRaiseValue.SpecialDisplayUnit = Nothing
        Me.uiFVRRaiseValue.TabStop = False
        Me.uiFVRRaiseValue.Unit = Nothing
        Me.uiFVRRaiseValue.UnitFormat = Nothing
        Me.uiFVRRaiseValue.UseSpecialDisplayUnit = False
        '
        'Label25
        '
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.Name = "Label25"
        '
        'uiFVRRaisePercent
        '
        Me.uiFVRRaisePercent.AllowUpDownArrows = True
        Me.uiFVRRaisePercent.Description = ""
        Me.uiFVRRaisePercent.DeviceData = Nothing
        Me.uiFVRRaisePercent.DeviceFormat = Nothing
        Me.uiFVRRaisePercent.DeviceNumIncrement = Nothing
        Me.uiFVRRaisePercent.DeviceNumMax = Nothing
        Me.uiFVRRaisePercent.DeviceNumMin = Nothing
        Me.uiFVRRaisePercent.DeviceNumZeroAllowed = False
        resources.ApplyResources(Me.uiFVRRaisePercent, "uiFVRRaisePercent")
        Me.uiFVRRaisePercent.HideUnit = False
        Me.uiFVRRaisePercent.IgnoreDeviceAndSettingsRead = False
        Me.uiFVRRaisePercent.IsValidObject = False
        Me.uiFVRRaisePercent.Name = "uiFVRRaisePercent"
        Me.uiFVRRaisePercent.SpecialAltDisplayUnit = Nothing
        Me.uiFVRRaisePercent.SpecialDisplayUnit = Nothing
        Me.uiFVRRaisePercent.Unit = Nothing
        Me.uiFVRRaisePercent.UnitFormat = Nothing
        Me.uiFVRRaisePercent.UseSpecialDisplayUnit = False
        '
        'uiFVRSendLower
        '
        Me.uiFVRSendLower.BackColor = System.Drawing.SystemColors.Window
        Me.uiFVRSendLower.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        resources.ApplyResources(Me.uiFVRSendLower, "uiFVRSendLower")
        Me.uiFVRSendLower.Name = "uiFVRSendLower"
        Me.uiFVRSendLower.UseVisualStyleBackColor = False
        '
        'uiFVRSendRaise
        '
        Me.uiFVRSendRaise.BackColor = System.Drawing.SystemColors.Window
        Me.uiFVRSendRaise.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        resources.ApplyResources(Me.uiFVRSendRaise, "uiFVRSendRaise")
        Me.uiFVRSendRaise.Name = "uiFVRSendRaise"
        Me.uiFVRSendRaise.UseVisualStyleBackColor = False
        '
        'uiVARTab
        '
        Me.uiVARTab.BackColor = System.Drawing.Color.Transparent
        Me.uiVARTab.Controls.Add(Me.uiStepPoint1)
        Me.uiVARTab.Controls.Add(Me.uiCurrentSetPoint)
        Me.uiVARTab.Controls.Add(Me.uiVarSetPoint)
        Me.uiVARTab.Controls.Add(Me.uiStepPoint1PU)
        Me.uiVARTab.Controls.Add(Me.uiVARPoint1)
        Me.uiVARTab.Controls.Add(Me.uiStepPoint2PU)
        Me.uiVARTab.Controls.Add(Me.uiVAROriginalSetpoint)
        Me.uiVARTab.Controls.Add(Me.uiCurrentSetpointPU)
        Me.uiVARTab.Controls.Add(Me.uiStepPoint2)
        Me.uiVARTab.Controls.Add(Me.varflow)
        Me.uiVARTab.Controls.Add(Me.uiVARPoint2)
        Me.uiVARTab.Controls.Add(Me.uiVARRestore)
        Me.uiVARTab.Controls.Add(Me.Label11)
        resources.ApplyResources(Me.uiVARTab, "uiVARTab")
        Me.uiVARTab.Name = "uiVARTab"
        Me.uiVARTab.Tag = "VAR"
        Me.uiVARTab.UseVisualStyleBackColor = True
        '
        'uiStepPoint1
        '
        resources.ApplyResources(Me.uiStepPoint1, "uiStepPoint1")
        Me.uiStepPoint1.Name = "uiStepPoint1"
        '
        'uiCurrentSetPoint
        '
        resources.ApplyResources(Me.uiCurrentSetPoint, "uiCurrentSetPoint")
        Me.uiCurrentSetPoint.Name = "uiCurrentSetPoint"
        '
        'uiVarSetPoint
        '
        Me.uiVarSetPoint.Description = ""
        Me.uiVarSetPoint.DeviceData = Nothing
        Me.uiVarSetPoint.DeviceFormat = Nothing
        Me.uiVarSetPoint.DeviceNumIncrement = Nothing
        Me.uiVarSetPoint.DeviceNumMax = Nothing
        Me.uiVarSetPoint.DeviceNumMin = Nothing
        Me.uiVarSetPoint.DeviceNumZeroAllowed = False
        resources.ApplyResources(Me.uiVarSetPoint, "uiVarSetPoint")
        Me.uiVarSetPoint.HideUnit = False
        Me.uiVarSetPoint.IgnoreDeviceAndSettingsRead = False
        Me.uiVarSetPoint.IsValidObject = False
        Me.uiVarSetPoint.Name = "uiVarSetPoint"
        Me.uiVarSetPoint.ReadOnly = True
        Me.uiVarSetPoint.SpecialAltDisplayUnit = Nothing
        Me.uiVarSetPoint.SpecialDisplayUnit = Nothing
        Me.uiVarSetPoint.TabStop = False
        Me.uiVarSetPoint.Unit = Nothing
        Me.uiVarSetPoint.UnitFormat = Nothing
        Me.uiVarSetPoint.UseSpecialDisplayUnit = False
        '
        'uiStepPoint1PU
        '
        resources.ApplyResources(Me.uiStepPoint1PU, "uiStepPoint1PU")
        Me.uiStepPoint1PU.Name = "uiStepPoint1PU"
        '
        'uiVARPoint1
        '
        Me.uiVARPoint1.AllowUpDownArrows = True
        Me.uiVARPoint1.Description = ""
        Me.uiVARPoint1.DeviceData = Nothing
        Me.uiVARPoint1.DeviceFormat = Nothing
        Me.uiVARPoint1.DeviceNumIncrement = Nothing
        Me.uiVARPoint1.DeviceNumMax = Nothing
        Me.uiVARPoint1.DeviceNumMin = Nothing
        Me.uiVARPoint1.DeviceNumZeroAllowed = False
        resources.ApplyResources(Me.uiVARPoint1, "uiVARPoint1")
        Me.uiVARPoint1.HideUnit = False
        Me.uiVARPoint1.IgnoreDeviceAndSettingsRead = False
        Me.uiVARPoint1.IsValidObject = False
        Me.uiVARPoint1.Name = "uiVARPoint1"
        Me.uiVARPoint1.SpecialAltDisplayUnit = Nothing
        Me.uiVARPoint1.SpecialDisplayUnit = Nothing
        Me.uiVARPoint1.Unit = Nothing
        Me.uiVARPoint1.UnitFormat = Nothing
        Me.uiVARPoint1.UseSpecialDisplayUnit = False
        '
        'uiStepPoint2PU
        '
        resources.ApplyResources(Me.uiStepPoint2PU, "uiStepPoint2PU")
        Me.uiStepPoint2PU.Name = "uiStepPoint2PU"
        '
        'uiVAROriginalSetpoint
        '
        resources.ApplyResources(Me.uiVAROriginalSetpoint, "uiVAROriginalSetpoint")
        Me.uiVAROriginalSetpoint.Name = "uiVAROriginalSetpoint"
        Me.uiVAROriginalSetpoint.ReadOnly = True
        Me.uiVAROriginalSetpoint.TabStop = False
        '
        'uiCurrentSetpointPU
        '
        resources.ApplyResources(Me.uiCurrentSetpointPU, "uiCurrentSetpointPU")
        Me.uiCurrentSetpointPU.Name = "uiCurrentSetpointPU"
        '
        'uiStepPoint2
        '
        resources.ApplyResources(Me.uiStepPoint2, "uiStepPoint2")
        Me.uiStepPoint2.Name = "uiStepPoint2"
        '
        'varflow
        '
        resources.ApplyResources(Me.varflow, "varflow")
        Me.varflow.Controls.Add(Me.Panel2)
        Me.varflow.Controls.Add(Me.Panel3)
        Me.varflow.Name = "varflow"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.uiVARSendPoint1a)
        Me.Panel2.Controls.Add(Me.uiVARSendPoint2a)
        Me.Panel2.Controls.Add(Me.uiVARSendPoint1)
        Me.Panel2.Controls.Add(Me.uiVARSendPoint2)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'uiVARSendPoint1a
        '
        Me.uiVARSendPoint1a.BackColor = System.Drawing.Color.Gainsboro
        Me.uiVARSendPoint1a.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        resources.ApplyResources(Me.uiVARSendPoint1a, "uiVARSendPoint1a")
        Me.uiVARSendPoint1a.Name = "uiVARSendPoint1a"
        Me.uiVARSendPoint1a.UseVisualStyleBackColor = False
        '
        'uiVARSendPoint2a
        '
        Me.uiVARSendPoint2a.BackColor = System.Drawing.Color.Gainsboro
        Me.uiVARSendPoint2a.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        resources.ApplyResources(Me.uiVARSendPoint2a, "uiVARSendPoint2a")
        Me.uiVARSendPoint2a.Name = "uiVARSendPoint2a"
        Me.uiVARSendPoint2a.UseVisualStyleBackColor = False
        '
        'uiVARSendPoint1
        '
        Me.uiVARSendPoint1.BackColor = System.Drawing.SystemColors.Window
        Me.uiVARSendPoint1.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        resources.ApplyResources(Me.uiVARSendPoint1, "uiVARSendPoint1")
        Me.uiVARSendPoint1.Name = "uiVARSendPoint1"
        Me.uiVARSendPoint1.UseVisualStyleBackColor = False
        '
        'uiVARSendPoint2
        '
        Me.uiVARSendPoint2.BackColor = System.Drawing.SystemColors.Window
        Me.uiVARSendPoint2.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        resources.ApplyResources(Me.uiVARSendPoint2, "uiVARSendPoint2")
        Me.uiVARSendPoint2.Name = "uiVARSendPoint2"
        Me.uiVARSendPoint2.UseVisualStyleBackColor = False
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.BaslerLine5)
        Me.Panel3.Controls.Add(Me.BaslerLine6)
        Me.Panel3.Controls.Add(Me.BaslerLine7)
        Me.Panel3.Controls.Add(Me.BaslerLine8)
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Name = "Panel3"
        '
        'BaslerLine5
        '
        Me.BaslerLine5.IsHorizontal = True
        Me.BaslerLine5.Length = 13
        resources.ApplyResources(Me.BaslerLine5, "BaslerLine5")
        Me.BaslerLine5.Name = "BaslerLine5"
        Me.BaslerLine5.PenWidth = 1.0!
        '
        'BaslerLine6
        '
        Me.BaslerLine6.Length = 94
        resources.ApplyResources(Me.BaslerLine6, "BaslerLine6")
        Me.BaslerLine6.Name = "BaslerLine6"
        Me.BaslerLine6.PenWidth = 1.0!
        '
        'BaslerLine7
        '
        Me.BaslerLine7.IsHorizontal = True
        Me.BaslerLine7.Length = 16
        resources.ApplyResources(Me.BaslerLine7, "BaslerLine7")
        Me.BaslerLine7.Name = "BaslerLine7"
        Me.BaslerLine7.PenWidth = 1.0!
        '
        'BaslerLine8
        '
        Me.BaslerLine8.IsHorizontal = True
        Me.BaslerLine8.Length = 16
        resources.ApplyResources(Me.BaslerLine8, "BaslerLine8")
        Me.BaslerLine8.Name = "BaslerLine8"
        Me.BaslerLine8.PenWidth = 1.0!
        '
        'uiVARPoint2
        '
        Me.uiVARPoint2.AllowNegativeSign = True
        Me.uiVARPoint2.AllowUpDownArrows = True
        Me.uiVARPoint2.Description = ""
        Me.uiVARPoint2.DeviceData = Nothing
        Me.uiVARPoint2.DeviceFormat = Nothing
        Me.uiVARPoint2.DeviceNumIncrement = Nothing
        Me.uiVARPoint2.DeviceNumMax = Nothing
        Me.uiVARPoint2.DeviceNumMin = Nothing
        Me.uiVARPoint2.DeviceNumZeroAllowed = False
        resources.ApplyResources(Me.uiVARPoint2, "uiVARPoint2")
        Me.uiVARPoint2.HideUnit = False
        Me.uiVARPoint2.IgnoreDeviceAndSettingsRead = False
        Me.uiVARPoint2.IsValidObject = False
        Me.uiVARPoint2.Name = "uiVARPoint2"
        Me.uiVARPoint2.SpecialAltDisplayUnit = Nothing
        Me.uiVARPoint2.SpecialDisplayUnit = Nothing
        Me.uiVARPoint2.Unit = Nothing
        Me.uiVARPoint2.UnitFormat = Nothing
        Me.uiVARPoint2.UseSpecialDisplayUnit = False
        '
        'uiVARRestore
        '
        Me.uiVARRestore.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        resources.ApplyResources(Me.uiVARRestore, "uiVARRestore")
        Me.uiVARRestore.Image = My.Resources.Resources.action_reset
        Me.uiVARRestore.Name = "uiVARRestore"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'uiPFTab
        '
        Me.uiPFTab.BackColor = System.Drawing.Color.Transparent
        Me.uiPFTab.Controls.Add(Me.Panel4)
        Me.uiPFTab.Controls.Add(Me.uiPFOriginalSetpoint)
        Me.uiPFTab.Controls.Add(Me.uiPFRestore)
        Me.uiPFTab.Controls.Add(Me.Label15)
        Me.uiPFTab.Controls.Add(Me.uiPFPoint2)
        Me.uiPFTab.Controls.Add(Me.Label13)
        Me.uiPFTab.Controls.Add(Me.uiPFPoint1)
        Me.uiPFTab.Controls.Add(Me.uiPFSetPoint)
        Me.uiPFTab.Controls.Add(Me.Label17)
        Me.uiPFTab.Controls.Add(Me.Label18)
        resources.ApplyResources(Me.uiPFTab, "uiPFTab")
        Me.uiPFTab.Name = "uiPFTab"
        Me.uiPFTab.Tag = "PF"
        Me.uiPFTab.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.BaslerLine4)
        Me.Panel4.Controls.Add(Me.BaslerLine3)
        Me.Panel4.Controls.Add(Me.BaslerLine2)
        Me.Panel4.Controls.Add(Me.BaslerLine1)
        Me.Panel4.Controls.Add(Me.uiPFSendPoint1a)
        Me.Panel4.Controls.Add(Me.uiPFSendPoint2a)
        resources.ApplyResources(Me.Panel4, "Panel4")
        Me.Panel4.Name = "Panel4"
        '
        'BaslerLine4
        '
        Me.BaslerLine4.IsHorizontal = True
        Me.BaslerLine4.Length = 42
        resources.ApplyResources(Me.BaslerLine4, "BaslerLine4")
        Me.BaslerLine4.Name = "BaslerLine4"
        Me.BaslerLine4.PenWidth = 1.0!
        '
        'BaslerLine3
        '
        Me.BaslerLine3.Length = 94
        resources.ApplyResources(Me.BaslerLine3, "BaslerLine3")
        Me.BaslerLine3.Name = "BaslerLine3"
        Me.BaslerLine3.PenWidth = 1.0!
        '
        'BaslerLine2
        '
        Me.BaslerLine2.IsHorizontal = True
        Me.BaslerLine2.Length = 16
        resources.ApplyResources(Me.BaslerLine2, "BaslerLine2")
        Me.BaslerLine2.Name = "BaslerLine2"
        Me.BaslerLine2.PenWidth = 1.0!
        '
        'BaslerLine1
        '
        Me.BaslerLine1.IsHorizontal = True
        Me.BaslerLine1.Length = 16
        resources.ApplyResources(Me.BaslerLine1, "BaslerLine1")
        Me.BaslerLine1.Name = "BaslerLine1"
        Me.BaslerLine1.PenWidth = 1.0!
        '
        'uiPFSendPoint1a
        '
        Me.uiPFSendPoint1a.BackColor = System.Drawing.Color.Gainsboro
        Me.uiPFSendPoint1a.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        resources.ApplyResources(Me.uiPFSendPoint1a, "uiPFSendPoint1a")
        Me.uiPFSendPoint1a.Name = "uiPFSendPoint1a"
        Me.uiPFSendPoint1a.UseVisualStyleBackColor = False
        '
        'uiPFSendPoint2a
        '
        Me.uiPFSendPoint2a.BackColor = System.Drawing.Color.Gainsboro
        Me.uiPFSendPoint2a.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        resources.ApplyResources(Me.uiPFSendPoint2a, "uiPFSendPoint2a")
        Me.uiPFSendPoint2a.Name = "uiPFSendPoint2a"
        Me.uiPFSendPoint2a.UseVisualStyleBackColor = False
        '
        'uiPFOriginalSetpoint
        '
        resources.ApplyResources(Me.uiPFOriginalSetpoint, "uiPFOriginalSetpoint")
        Me.uiPFOriginalSetpoint.Name = "uiPFOriginalSetpoint"
        Me.uiPFOriginalSetpoint.ReadOnly = True
        Me.uiPFOriginalSetpoint.TabStop = False
        '
        'uiPFRestore
        '
        Me.uiPFRestore.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        resources.ApplyResources(Me.uiPFRestore, "uiPFRestore")
        Me.uiPFRestore.Image = My.Resources.Resources.action_reset
        Me.uiPFRestore.Name = "uiPFRestore"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        '
        'uiPFPoint2
        '
        Me.uiPFPoint2.AllowNegativeSign = True
        Me.uiPFPoint2.AllowUpDownArrows = True
        Me.uiPFPoint2.Description = ""
        Me.uiPFPoint2.DeviceData = Nothing
        Me.uiPFPoint2.DeviceFormat = Nothing
        Me.uiPFPoint2.DeviceNumIncrement = Nothing
        Me.uiPFPoint2.DeviceNumMax = Nothing
        Me.uiPFPoint2.DeviceNumMin = Nothing
        Me.uiPFPoint2.DeviceNumZeroAllowed = False
        resources.ApplyResources(Me.uiPFPoint2, "uiPFPoint2")
        Me.uiPFPoint2.HideUnit = False
        Me.uiPFPoint2.IgnoreDeviceAndSettingsRead = False
        Me.uiPFPoint2.IsValidObject = False
        Me.uiPFPoint2.Name = "uiPFPoint2"
        Me.uiPFPoint2.SpecialAltDisplayUnit = Nothing
        Me.uiPFPoint2.SpecialDisplayUnit = Nothing
        Me.uiPFPoint2.Unit = Nothing
        Me.uiPFPoint2.UnitFormat = Nothing
        Me.uiPFPoint2.UseSpecialDisplayUnit = False
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'uiPFPoint1
        '
        Me.uiPFPoint1.AllowUpDownArrows = True
        Me.uiPFPoint1.Description = ""
        Me.uiPFPoint1.DeviceData = Nothing
        Me.uiPFPoint1.DeviceFormat = Nothing
        Me.uiPFPoint1.DeviceNumIncrement = Nothing
        Me.uiPFPoint1.DeviceNumMax = Nothing
        Me.uiPFPoint1.DeviceNumMin = Nothing
        Me.uiPFPoint1.DeviceNumZeroAllowed = False
        resources.ApplyResources(Me.uiPFPoint1, "uiPFPoint1")
        Me.uiPFPoint1.HideUnit = False
        Me.uiPFPoint1.IgnoreDeviceAndSettingsRead = False
        Me.uiPFPoint1.IsValidObject = False
        Me.uiPFPoint1.Name = "uiPFPoint1"
        Me.uiPFPoint1.SpecialAltDisplayUnit = Nothing
        Me.uiPFPoint1.SpecialDisplayUnit = Nothing
        Me.uiPFPoint1.Unit = Nothing
        Me.uiPFPoint1.UnitFormat = Nothing
        Me.uiPFPoint1.UseSpecialDisplayUnit = False
        '
        'uiPFSetPoint
        '
        Me.uiPFSetPoint.Description = ""
        Me.uiPFSetPoint.DeviceData = Nothing
        Me.uiPFSetPoint.DeviceFormat = Nothing
        Me.uiPFSetPoint.DeviceNumIncrement = Nothing
        Me.uiPFSetPoint.DeviceNumMax = Nothing
        Me.uiPFSetPoint.DeviceNumMin = Nothing
        Me.uiPFSetPoint.DeviceNumZeroAllowed = False
        resources.ApplyResources(Me.uiPFSetPoint, "uiPFSetPoint")
        Me.uiPFSetPoint.HideUnit = False
        Me.uiPFSetPoint.IgnoreDeviceAndSettingsRead = False
        Me.uiPFSetPoint.IsValidObject = False
        Me.uiPFSetPoint.Name = "uiPFSetPoint"
        Me.uiPFSetPoint.ReadOnly = True
        Me.uiPFSetPoint.SpecialAltDisplayUnit = Nothing
        Me.uiPFSetPoint.SpecialDisplayUnit = Nothing
        Me.uiPFSetPoint.TabStop = False
        Me.uiPFSetPoint.Unit = Nothing
        Me.uiPFSetPoint.UnitFormat = Nothing
        Me.uiPFSetPoint.UseSpecialDisplayUnit = False
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Name = "Label17"
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.ButtonShadow
        Me.Panel1.Controls.Add(Me.uiExit)
        Me.Panel1.Controls.Add(Me.uiTriggerDataLog)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'uiExit
        '
        resources.ApplyResources(Me.uiExit, "uiExit")
        Me.uiExit.Name = "uiExit"
        Me.uiExit.UseVisualStyleBackColor = True
        '
        'uiTriggerDataLog
        '
        resources.ApplyResources(Me.uiTriggerDataLog, "uiTriggerDataLog")
        Me.uiTriggerDataLog.Name = "uiTriggerDataLog"
        Me.uiTriggerDataLog.OldState = False
        Me.uiTriggerDataLog.UseVisualStyleBackColor = True
        '
        'uiMeterPanel
        '
        Me.uiMeterPanel.BackColor = System.Drawing.Color.Silver
        Me.uiMeterPanel.Controls.Add(Me.uiMeterPF)
        Me.uiMeterPanel.Controls.Add(Me.uiMeterVave)
        Me.uiMeterPanel.Controls.Add(Me.uiMeterkVar)
        Me.uiMeterPanel.Controls.Add(Me.uiMeterIfd)
        Me.uiMeterPanel.Controls.Add(Me.uiMeterVfd)
        resources.ApplyResources(Me.uiMeterPanel, "uiMeterPanel")
        Me.uiMeterPanel.Name = "uiMeterPanel"
        '
        'uiMeterPF
        '
        Me.uiMeterPF.ColumnNumber = 2
        resources.ApplyResources(Me.uiMeterPF, "uiMeterPF")
        Me.uiMeterPF.MeterGridColumnName = Nothing
        Me.uiMeterPF.Name = "uiMeterPF"
        Me.uiMeterPF.Strings = Nothing
        Me.uiMeterPF.TabStop = False
        Me.uiMeterPF.Units = ""
        Me.uiMeterPF.Value = ""
        Me.uiMeterPF.ValueLength = 120
        '
        'uiMeterVave
        '
        resources.ApplyResources(Me.uiMeterVave, "uiMeterVave")
        Me.uiMeterVave.MeterGridColumnName = Nothing
        Me.uiMeterVave.Name = "uiMeterVave"
        Me.uiMeterVave.Strings = Nothing
        Me.uiMeterVave.TabStop = False
        Me.uiMeterVave.Units = ""
        Me.uiMeterVave.Value = ""
        Me.uiMeterVave.ValueLength = 120
        '
        'uiMeterkVar
        '
        Me.uiMeterkVar.ColumnNumber = 2
        resources.ApplyResources(Me.uiMeterkVar, "uiMeterkVar")
        Me.uiMeterkVar.MeterGridColumnName = Nothing
        Me.uiMeterkVar.Name = "uiMeterkVar"
        Me.uiMeterkVar.Strings = Nothing
        Me.uiMeterkVar.TabStop = False
        Me.uiMeterkVar.Units = ""
        Me.uiMeterkVar.Value = ""
        Me.uiMeterkVar.ValueLength = 120
        '
        'uiMeterIfd
        '
        resources.ApplyResources(Me.uiMeterIfd, "uiMeterIfd")
        Me.uiMeterIfd.MeterGridColumnName = Nothing
        Me.uiMeterIfd.Name = "uiMeterIfd"
        Me.uiMeterIfd.Strings = Nothing
        Me.uiMeterIfd.TabStop = False
        Me.uiMeterIfd.Units = ""
        Me.uiMeterIfd.Value = ""
        Me.uiMeterIfd.ValueLength = 120
        '
        'uiMeterVfd
        '
        resources.ApplyResources(Me.uiMeterVfd, "uiMeterVfd")
        Me.uiMeterVfd.MeterGridColumnName = Nothing
        Me.uiMeterVfd.Name = "uiMeterVfd"
        Me.uiMeterVfd.Strings = Nothing
        Me.uiMeterVfd.TabStop = False
        Me.uiMeterVfd.Units = ""
        Me.uiMeterVfd.Value = ""
        Me.uiMeterVfd.ValueLength = 120
        '
        'lblAlarms
        '
        resources.ApplyResources(Me.lblAlarms, "lblAlarms")
        Me.lblAlarms.Name = "lblAlarms"
        '
        'uiVavgMeter
        '
        resources.ApplyResources(Me.uiVavgMeter, "uiVavgMeter")
        Me.uiVavgMeter.MeterGridColumnName = Nothing
        Me.uiVavgMeter.Name = "uiVavgMeter"
        Me.uiVavgMeter.Strings = Nothing
        Me.uiVavgMeter.TabStop = False
        Me.uiVavgMeter.Units = ""
        Me.uiVavgMeter.Value = " "
        Me.uiVavgMeter.ValueLength = 87
        '
        'uiMeterPanelPU
        '
        Me.uiMeterPanelPU.BackColor = System.Drawing.Color.Silver
        Me.uiMeterPanelPU.Controls.Add(Me.uiMeterPFPU)
        Me.uiMeterPanelPU.Controls.Add(Me.uiMeterVavePU)
        Me.uiMeterPanelPU.Controls.Add(Me.uiMeterkVarPU)
        Me.uiMeterPanelPU.Controls.Add(Me.uiMeterIfdPU)
        Me.uiMeterPanelPU.Controls.Add(Me.uiMeterVfdPU)
        resources.ApplyResources(Me.uiMeterPanelPU, "uiMeterPanelPU")
        Me.uiMeterPanelPU.Name = "uiMeterPanelPU"
        '
        'uiMeterPFPU
        '
        Me.uiMeterPFPU.ColumnNumber = 2
        resources.ApplyResources(Me.uiMeterPFPU, "uiMeterPFPU")
        Me.uiMeterPFPU.MeterGridColumnName = Nothing
        Me.uiMeterPFPU.Name = "uiMeterPFPU"
        Me.uiMeterPFPU.Strings = Nothing
        Me.uiMeterPFPU.TabStop = False
        Me.uiMeterPFPU.Units = ""
        Me.uiMeterPFPU.Value = ""
        Me.uiMeterPFPU.ValueLength = 120
        '
        'uiMeterVavePU
        '
        resources.ApplyResources(Me.uiMeterVavePU, "uiMeterVavePU")
        Me.uiMeterVavePU.MeterGridColumnName = Nothing
        Me.uiMeterVavePU.Name = "uiMeterVavePU"
        Me.uiMeterVavePU.Strings = Nothing
        Me.uiMeterVavePU.TabStop = False
        Me.uiMeterVavePU.Units = ""
        Me.uiMeterVavePU.Value = ""
        Me.uiMeterVavePU.ValueLength = 120
        '
        'uiMeterkVarPU
        '
        Me.uiMeterkVarPU.ColumnNumber = 2
        resources.ApplyResources(Me.uiMeterkVarPU, "uiMeterkVarPU")
        Me.uiMeterkVarPU.MeterGridColumnName = Nothing
        Me.uiMeterkVarPU.Name = "uiMeterkVarPU"
        Me.uiMeterkVarPU.Strings = Nothing
        Me.uiMeterkVarPU.TabStop = False
        Me.uiMeterkVarPU.Units = ""
        Me.uiMeterkVarPU.Value = ""
        Me.uiMeterkVarPU.ValueLength = 120
        '
        'uiMeterIfdPU
        '
        resources.ApplyResources(Me.uiMeterIfdPU, "uiMeterIfdPU")
        Me.uiMeterIfdPU.MeterGridColumnName = Nothing
        Me.uiMeterIfdPU.Name = "uiMeterIfdPU"
        Me.uiMeterIfdPU.Strings = Nothing
        Me.uiMeterIfdPU.TabStop = False
        Me.uiMeterIfdPU.Units = ""
        Me.uiMeterIfdPU.Value = ""
        Me.uiMeterIfdPU.ValueLength = 120
        '
        'uiMeterVfdPU
        '
        resources.ApplyResources(Me.uiMeterVfdPU, "uiMeterVfdPU")
        Me.uiMeterVfdPU.MeterGridColumnName = Nothing
        Me.uiMeterVfdPU.Name = "uiMeterVfdPU"
        Me.uiMeterVfdPU.Strings = Nothing
        Me.uiMeterVfdPU.TabStop = False
        Me.uiMeterVfdPU.Units = ""
        Me.uiMeterVfdPU.Value = ""
        Me.uiMeterVfdPU.ValueLength = 120
        '
        'uiAlarms
        '
        resources.ApplyResources(Me.uiAlarms, "uiAlarms")
        Me.uiAlarms.BackColor = System.Drawing.Color.Black
        Me.uiAlarms.ForeColor = System.Drawing.Color.Red
        Me.uiAlarms.FormattingEnabled = True
        Me.uiAlarms.IsAutoSized = False
        Me.uiAlarms.IsBitMapped = False
        Me.uiAlarms.MaxItemsToShow = 20
        Me.uiAlarms.MinItemsToShow = 5
        Me.uiAlarms.Name = "uiAlarms"
        Me.uiAlarms.SelectionMode = System.Windows.Forms.SelectionMode.None
        Me.uiAlarms.TabStop = False
        Me.uiAlarms.TimeUntilNextUpdate = 0
        Me.uiAlarms.UpdateRateMs = 5000
        '
        'uiAutoRefreshSetpoints
        '
        resources.ApplyResources(Me.uiAutoRefreshSetpoints, "uiAutoRefreshSetpoints")
        Me.uiAutoRefreshSetpoints.Checked = True
        Me.uiAutoRefreshSetpoints.CheckState = System.Windows.Forms.CheckState.Checked
        Me.uiAutoRefreshSetpoints.Name = "uiAutoRefreshSetpoints"
        Me.uiAutoRefreshSetpoints.UseVisualStyleBackColor = True
        '
        'uiRefreshSetpoints
        '
        Me.uiRefreshSetpoints.Enabled = True
        Me.uiRefreshSetpoints.Interval = 750
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.uiPFSetPointMetered)
        Me.Panel5.Controls.Add(Me.uiAVRSetPointMetered)
        Me.Panel5.Controls.Add(Me.uiFCRSetPointMetered)
        Me.Panel5.Controls.Add(Me.uiVarSetPointMetered)
        Me.Panel5.Controls.Add(Me.uiFVRSetPointMetered)
        resources.ApplyResources(Me.Panel5, "Panel5")
        Me.Panel5.Name = "Panel5"
        '
        'uiPFSetPointMetered
        '
        resources.ApplyResources(Me.uiPFSetPointMetered, "uiPFSetPointMetered")
        Me.uiPFSetPointMetered.MeterGridColumnName = Nothing
        Me.uiPFSetPointMetered.Name = "uiPFSetPointMetered"
        Me.uiPFSetPointMetered.Strings = Nothing
        Me.uiPFSetPointMetered.TabStop = False
        Me.uiPFSetPointMetered.Units = ""
        Me.uiPFSetPointMetered.Value = ""
        Me.uiPFSetPointMetered.ValueLength = 120
        '
        'uiAVRSetPointMetered
        '
        resources.ApplyResources(Me.uiAVRSetPointMetered, "uiAVRSetPointMetered")
        Me.uiAVRSetPointMetered.MeterGridColumnName = Nothing
        Me.uiAVRSetPointMetered.Name = "uiAVRSetPointMetered"
        Me.uiAVRSetPointMetered.Strings = Nothing
        Me.uiAVRSetPointMetered.TabStop = False
        Me.uiAVRSetPointMetered.Units = ""
        Me.uiAVRSetPointMetered.Value = ""
        Me.uiAVRSetPointMetered.ValueLength = 120
        '
        'uiFCRSetPointMetered
        '
        resources.ApplyResources(Me.uiFCRSetPointMetered, "uiFCRSetPointMetered")
        Me.uiFCRSetPointMetered.MeterGridColumnName = Nothing
        Me.uiFCRSetPointMetered.Name = "uiFCRSetPointMetered"
        Me.uiFCRSetPointMetered.Strings = Nothing
        Me.uiFCRSetPointMetered.TabStop = False
        Me.uiFCRSetPointMetered.Units = ""
        Me.uiFCRSetPointMetered.Value = ""
        Me.uiFCRSetPointMetered.ValueLength = 120
        '
        'uiVarSetPointMetered
        '
        resources.ApplyResources(Me.uiVarSetPointMetered, "uiVarSetPointMetered")
        Me.uiVarSetPointMetered.MeterGridColumnName = Nothing
        Me.uiVarSetPointMetered.Name = "uiVarSetPointMetered"
        Me.uiVarSetPointMetered.Strings = Nothing
        Me.uiVarSetPointMetered.TabStop = False
        Me.uiVarSetPointMetered.Units = ""
        Me.uiVarSetPointMetered.Value = ""
        Me.uiVarSetPointMetered.ValueLength = 120
        '
        'uiFVRSetPointMetered
        '
        resources.ApplyResources(Me.uiFVRSetPointMetered, "uiFVRSetPointMetered")
        Me.uiFVRSetPointMetered.MeterGridColumnName = Nothing
        Me.uiFVRSetPointMetered.Name = "uiFVRSetPointMetered"
        Me.uiFVRSetPointMetered.Strings = Nothing
        Me.uiFVRSetPointMetered.TabStop = False
        Me.uiFVRSetPointMetered.Units = ""
        Me.uiFVRSetPointMetered.Value = ""
        Me.uiFVRSetPointMetered.ValueLength = 120
        '
        'uiDelay
        '
        Me.uiDelay.Interval = 750
        '
        'uiRefreshScreenStatus
        '
        Me.uiRefreshScreenStatus.Interval = 500
        '
        'StepResponseView
        '
        Me.AllowEndUserDocking = False
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.uiAutoRefreshSetpoints)
        Me.Controls.Add(Me.uiAlarms)
        Me.Controls.Add(Me.uiMeterPanelPU)
        Me.Controls.Add(Me.lblAlarms)
        Me.Controls.Add(Me.uiMeterPanel)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.uiTabControl)
        Me.Controls.Add(Me.uiStatusBar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "StepResponseView"
        Me.TabText = "Step Response Analysis"
        CType(Me.uiStatusDescription, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uiMinPanel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uiMaxPanel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uiStepPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uiTabControl.ResumeLayout(False)
        Me.uiAVRTab.ResumeLayout(False)
        Me.uiAVRTab.PerformLayout()
        Me.uiFCRTab.ResumeLayout(False)
        Me.uiFCRTab.PerformLayout()
        Me.uiFVRTab.ResumeLayout(False)
        Me.uiFVRTab.PerformLayout()
        Me.uiVARTab.ResumeLayout(False)
        Me.uiVARTab.PerformLayout()
        Me.varflow.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.uiPFTab.ResumeLayout(False)
        Me.uiPFTab.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.uiMeterPanel.ResumeLayout(False)
        Me.uiMeterPanelPU.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
