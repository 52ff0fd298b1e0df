Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.CustomControls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ControlView
    Inherits BaseMeterView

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ControlView))
        Me.BaseBaslerEnhancedPanel = New Basler.IXSATRO.CustomControls.BaslerPanel()
        Me.LedContainer = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.uiReturnSetpoint = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiReturnBtn = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.BaslerGroupBox1 = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiSetpointUpperLimitLed = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiSetpointLowerLimitLed = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiVirtualSwitches = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiVirtualSwitch6 = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiSw6CloseBtn = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiSw6OpenBtn = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiSwitch6StatusLed = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiVirtualSwitch5 = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiSw5CloseBtn = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiSw5OpenBtn = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiSwitch5StatusLed = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiVirtualSwitch4 = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiSw4CloseBtn = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiSw4OpenBtn = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiSwitch4StatusLed = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiVirtualSwitch3 = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiSw3CloseBtn = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiSw3OpenBtn = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiSwitch3StatusLed = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiVirtualSwitch2 = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiSw2CloseBtn = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiSw2OpenBtn = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiSwitch2StatusLed = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiVirtualSwitch1 = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiSw1CloseBtn = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiSw1OpenBtn = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiSwitch1StatusLed = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.BaslerEnhancedGroupBox3 = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiAlarmStatusLed = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.BaslerEnhancedGroupBox2 = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiPSSStatusLed = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.BaslerEnhancedGroupBox5 = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiNullBalanceLed = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiSetpointFineAdjust = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.uiLowerBtn = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiStepSize = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiRaiseBtn = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.BaslerEnhancedGroupBox1 = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiPFSetpoint = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiVARSetpoint = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiFCRSetpoint = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiAVRSetpoint = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiSetpointPPGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiPP3Led = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiPP2Led = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiPP1Led = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiSetPP3Btn = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiSetPP2Btn = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiSetPP1Btn = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiVarPFModeGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiPfBtn = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiVarBtn = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiOffBtn = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiVARLed = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiPfLed = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiOffLed = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiAvrFcrGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiManualBtn = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiAvrBtn = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiManualLed = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiAvrLed = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiStartStopGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiStopBtn = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiStartBtn = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiStartLed = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiStopLed = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.BaseBaslerEnhancedPanel.SuspendLayout()
        Me.uiReturnSetpoint.SuspendLayout()
        Me.BaslerGroupBox1.SuspendLayout()
        Me.uiVirtualSwitches.SuspendLayout()
        Me.uiVirtualSwitch6.SuspendLayout()
        Me.uiVirtualSwitch5.SuspendLayout()
        Me.uiVirtualSwitch4.SuspendLayout()
        Me.uiVirtualSwitch3.SuspendLayout()
        Me.uiVirtualSwitch2.SuspendLayout()
        Me.uiVirtualSwitch1.SuspendLayout()
        Me.BaslerEnhancedGroupBox3.SuspendLayout()
        Me.BaslerEnhancedGroupBox2.SuspendLayout()
        Me.BaslerEnhancedGroupBox5.SuspendLayout()
        Me.uiSetpointFineAdjust.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.BaslerEnhancedGroupBox1.SuspendLayout()
        Me.uiSetpointPPGroup.SuspendLayout()
        Me.uiVarPFModeGroup.SuspendLayout()
        Me.uiAvrFcrGroup.SuspendLayout()
        Me.uiStartStopGroup.SuspendLayout()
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
        'BaseBaslerEnhancedPanel
        '
        Me.BaseBaslerEnhancedPanel.ContainerIgnoreInvisibleControlSize = CType(3, Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType)
        Me.BaseBaslerEnhancedPanel.ContainerNumberofColumns = 3
        Me.BaseBaslerEnhancedPanel.Controls.Add(Me.LedContainer)
        Me.BaseBaslerEnhancedPanel.Controls.Add(Me.uiReturnSetpoint)
        Me.BaseBaslerEnhancedPanel.Controls.Add(Me.BaslerGroupBox1)
        Me.BaseBaslerEnhancedPanel.Controls.Add(Me.uiVirtualSwitches)
        Me.BaseBaslerEnhancedPanel.Controls.Add(Me.BaslerEnhancedGroupBox3)
        Me.BaseBaslerEnhancedPanel.Controls.Add(Me.BaslerEnhancedGroupBox2)
        Me.BaseBaslerEnhancedPanel.Controls.Add(Me.BaslerEnhancedGroupBox5)
        Me.BaseBaslerEnhancedPanel.Controls.Add(Me.uiSetpointFineAdjust)
        Me.BaseBaslerEnhancedPanel.Controls.Add(Me.BaslerEnhancedGroupBox1)
        Me.BaseBaslerEnhancedPanel.Controls.Add(Me.uiSetpointPPGroup)
        Me.BaseBaslerEnhancedPanel.Controls.Add(Me.uiVarPFModeGroup)
        Me.BaseBaslerEnhancedPanel.Controls.Add(Me.uiAvrFcrGroup)
        Me.BaseBaslerEnhancedPanel.Controls.Add(Me.uiStartStopGroup)
        resources.ApplyResources(Me.BaseBaslerEnhancedPanel, "BaseBaslerEnhancedPanel")
        Me.BaseBaslerEnhancedPanel.Name = "BaseBaslerEnhancedPanel"
        '
        'LedContainer
        '
        Me.LedContainer.Bit = 0
        resources.ApplyResources(Me.LedContainer, "LedContainer")
        Me.LedContainer.DisableUpdates = False
        Me.LedContainer.LEDState = 0
        Me.LedContainer.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.LedContainer.LEDState1EndColor = System.Drawing.Color.Gray
        Me.LedContainer.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.LedContainer.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.LedContainer.LEDState2EndColor = System.Drawing.Color.Red
        Me.LedContainer.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.LedContainer.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.LedContainer.LEDState3EndColor = System.Drawing.Color.Green
        Me.LedContainer.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.LedContainer.Name = "LedContainer"
        '
        'uiReturnSetpoint
        '
        Me.uiReturnSetpoint.ColumnNumber = 2
        Me.uiReturnSetpoint.Controls.Add(Me.uiReturnBtn)
        Me.uiReturnSetpoint.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiReturnSetpoint, "uiReturnSetpoint")
        Me.uiReturnSetpoint.Name = "uiReturnSetpoint"
        Me.uiReturnSetpoint.TabStop = False
        '
        'uiReturnBtn
        '
        Me.uiReturnBtn.ColumnAlignment = Basler.IXSATRO.CustomControls.ColumnControlAlignment.Right
        resources.ApplyResources(Me.uiReturnBtn, "uiReturnBtn")
        Me.uiReturnBtn.Initialized = False
        Me.uiReturnBtn.Name = "uiReturnBtn"
        Me.uiReturnBtn.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiReturnBtn.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiReturnBtn.PromptOnClick = False
        Me.uiReturnBtn.ShowFailureMessage = True
        '
        'BaslerGroupBox1
        '
        Me.BaslerGroupBox1.ColumnNumber = 2
        Me.BaslerGroupBox1.ContainerLayoutType = Basler.IXSATRO.CustomControls.ContainerLayoutType.AlignLabelRight
        Me.BaslerGroupBox1.ContainerNumberofColumns = 2
        Me.BaslerGroupBox1.Controls.Add(Me.uiSetpointUpperLimitLed)
        Me.BaslerGroupBox1.Controls.Add(Me.uiSetpointLowerLimitLed)
        Me.BaslerGroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.BaslerGroupBox1, "BaslerGroupBox1")
        Me.BaslerGroupBox1.Name = "BaslerGroupBox1"
        Me.BaslerGroupBox1.TabStop = False
        '
        'uiSetpointUpperLimitLed
        '
        Me.uiSetpointUpperLimitLed.Bit = 0
        resources.ApplyResources(Me.uiSetpointUpperLimitLed, "uiSetpointUpperLimitLed")
        Me.uiSetpointUpperLimitLed.DisableUpdates = False
        Me.uiSetpointUpperLimitLed.LEDState = 0
        Me.uiSetpointUpperLimitLed.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiSetpointUpperLimitLed.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiSetpointUpperLimitLed.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiSetpointUpperLimitLed.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiSetpointUpperLimitLed.LEDState2EndColor = System.Drawing.Color.Green
        Me.uiSetpointUpperLimitLed.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.uiSetpointUpperLimitLed.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiSetpointUpperLimitLed.LEDState3EndColor = System.Drawing.Color.Red
        Me.uiSetpointUpperLimitLed.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.uiSetpointUpperLimitLed.Name = "uiSetpointUpperLimitLed"
        '
        'uiSetpointLowerLimitLed
        '
        Me.uiSetpointLowerLimitLed.Bit = 0
        Me.uiSetpointLowerLimitLed.ColumnNumber = 2
        resources.ApplyResources(Me.uiSetpointLowerLimitLed, "uiSetpointLowerLimitLed")
        Me.uiSetpointLowerLimitLed.DisableUpdates = False
        Me.uiSetpointLowerLimitLed.LEDState = 0
        Me.uiSetpointLowerLimitLed.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiSetpointLowerLimitLed.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiSetpointLowerLimitLed.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiSetpointLowerLimitLed.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiSetpointLowerLimitLed.LEDState2EndColor = System.Drawing.Color.Green
        Me.uiSetpointLowerLimitLed.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.uiSetpointLowerLimitLed.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiSetpointLowerLimitLed.LEDState3EndColor = System.Drawing.Color.Red
        Me.uiSetpointLowerLimitLed.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.uiSetpointLowerLimitLed.Name = "uiSetpointLowerLimitLed"
        '
        'uiVirtualSwitches
        '
        Me.uiVirtualSwitches.ColumnNumber = 3
        Me.uiVirtualSwitches.Controls.Add(Me.uiVirtualSwitch6)
        Me.uiVirtualSwitches.Controls.Add(Me.uiVirtualSwitch5)
        Me.uiVirtualSwitches.Controls.Add(Me.uiVirtualSwitch4)
        Me.uiVirtualSwitches.Controls.Add(Me.uiVirtualSwitch3)
        Me.uiVirtualSwitches.Controls.Add(Me.uiVirtualSwitch2)
        Me.uiVirtualSwitches.Controls.Add(Me.uiVirtualSwitch1)
        Me.uiVirtualSwitches.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiVirtualSwitches, "uiVirtualSwitches")
        Me.uiVirtualSwitches.Name = "uiVirtualSwitches"
        Me.uiVirtualSwitches.TabStop = False
        '
        'uiVirtualSwitch6
        '
        Me.uiVirtualSwitch6.ContainerNumberofColumns = 3
        Me.uiVirtualSwitch6.Controls.Add(Me.uiSw6CloseBtn)
        Me.uiVirtualSwitch6.Controls.Add(Me.uiSw6OpenBtn)
        Me.uiVirtualSwitch6.Controls.Add(Me.uiSwitch6StatusLed)
        Me.uiVirtualSwitch6.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiVirtualSwitch6, "uiVirtualSwitch6")
        Me.uiVirtualSwitch6.Name = "uiVirtualSwitch6"
        Me.uiVirtualSwitch6.TabStop = False
        '
        'uiSw6CloseBtn
        '
        Me.uiSw6CloseBtn.ColumnNumber = 2
        resources.ApplyResources(Me.uiSw6CloseBtn, "uiSw6CloseBtn")
        Me.uiSw6CloseBtn.Initialized = False
        Me.uiSw6CloseBtn.Name = "uiSw6CloseBtn"
        Me.uiSw6CloseBtn.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiSw6CloseBtn.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiSw6CloseBtn.PromptOnClick = True
        Me.uiSw6CloseBtn.ShowFailureMessage = True
        '
        'uiSw6OpenBtn
        '
        resources.ApplyResources(Me.uiSw6OpenBtn, "uiSw6OpenBtn")
        Me.uiSw6OpenBtn.Initialized = False
        Me.uiSw6OpenBtn.Name = "uiSw6OpenBtn"
        Me.uiSw6OpenBtn.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiSw6OpenBtn.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiSw6OpenBtn.PromptOnClick = True
        Me.uiSw6OpenBtn.ShowFailureMessage = True
        '
        'uiSwitch6StatusLed
        '
        Me.uiSwitch6StatusLed.Bit = 0
        Me.uiSwitch6StatusLed.ColumnNumber = 3
        resources.ApplyResources(Me.uiSwitch6StatusLed, "uiSwitch6StatusLed")
        Me.uiSwitch6StatusLed.DisableUpdates = False
        Me.uiSwitch6StatusLed.LEDState = 0
        Me.uiSwitch6StatusLed.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiSwitch6StatusLed.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiSwitch6StatusLed.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiSwitch6StatusLed.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiSwitch6StatusLed.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiSwitch6StatusLed.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiSwitch6StatusLed.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiSwitch6StatusLed.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiSwitch6StatusLed.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiSwitch6StatusLed.Name = "uiSwitch6StatusLed"
        Me.uiSwitch6StatusLed.TabStop = False
        Me.uiSwitch6StatusLed.UseDescription = False
        '
        'uiVirtualSwitch5
        '
        Me.uiVirtualSwitch5.ContainerNumberofColumns = 3
        Me.uiVirtualSwitch5.Controls.Add(Me.uiSw5CloseBtn)
        Me.uiVirtualSwitch5.Controls.Add(Me.uiSw5OpenBtn)
        Me.uiVirtualSwitch5.Controls.Add(Me.uiSwitch5StatusLed)
        Me.uiVirtualSwitch5.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiVirtualSwitch5, "uiVirtualSwitch5")
        Me.uiVirtualSwitch5.Name = "uiVirtualSwitch5"
        Me.uiVirtualSwitch5.TabStop = False
        '
        'uiSw5CloseBtn
        '
        Me.uiSw5CloseBtn.ColumnNumber = 2
        resources.ApplyResources(Me.uiSw5CloseBtn, "uiSw5CloseBtn")
        Me.uiSw5CloseBtn.Initialized = False
        Me.uiSw5CloseBtn.Name = "uiSw5CloseBtn"
        Me.uiSw5CloseBtn.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiSw5CloseBtn.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiSw5CloseBtn.PromptOnClick = True
        Me.uiSw5CloseBtn.ShowFailureMessage = True
        '
        'uiSw5OpenBtn
        '
        resources.ApplyResources(Me.uiSw5OpenBtn, "uiSw5OpenBtn")
        Me.uiSw5OpenBtn.Initialized = False
        Me.uiSw5OpenBtn.Name = "uiSw5OpenBtn"
        Me.uiSw5OpenBtn.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiSw5OpenBtn.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiSw5OpenBtn.PromptOnClick = True
        Me.uiSw5OpenBtn.ShowFailureMessage = True
        '
        'uiSwitch5StatusLed
        '
        Me.uiSwitch5StatusLed.Bit = 0
        Me.uiSwitch5StatusLed.ColumnNumber = 3
        resources.ApplyResources(Me.uiSwitch5StatusLed, "uiSwitch5StatusLed")
        Me.uiSwitch5StatusLed.DisableUpdates = False
        Me.uiSwitch5StatusLed.LEDState = 0
        Me.uiSwitch5StatusLed.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiSwitch5StatusLed.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiSwitch5StatusLed.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiSwitch5StatusLed.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiSwitch5StatusLed.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiSwitch5StatusLed.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiSwitch5StatusLed.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiSwitch5StatusLed.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiSwitch5StatusLed.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiSwitch5StatusLed.Name = "uiSwitch5StatusLed"
        Me.uiSwitch5StatusLed.TabStop = False
        Me.uiSwitch5StatusLed.UseDescription = False
        '
        'uiVirtualSwitch4
        '
        Me.uiVirtualSwitch4.ContainerNumberofColumns = 3
        Me.uiVirtualSwitch4.Controls.Add(Me.uiSw4CloseBtn)
        Me.uiVirtualSwitch4.Controls.Add(Me.uiSw4OpenBtn)
        Me.uiVirtualSwitch4.Controls.Add(Me.uiSwitch4StatusLed)
        Me.uiVirtualSwitch4.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiVirtualSwitch4, "uiVirtualSwitch4")
        Me.uiVirtualSwitch4.Name = "uiVirtualSwitch4"
        Me.uiVirtualSwitch4.TabStop = False
        '
        'uiSw4CloseBtn
        '
        Me.uiSw4CloseBtn.ColumnNumber = 2
        resources.ApplyResources(Me.uiSw4CloseBtn, "uiSw4CloseBtn")
        Me.uiSw4CloseBtn.Initialized = False
        Me.uiSw4CloseBtn.Name = "uiSw4CloseBtn"
        Me.uiSw4CloseBtn.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiSw4CloseBtn.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiSw4CloseBtn.PromptOnClick = True
        Me.uiSw4CloseBtn.ShowFailureMessage = True
        '
        'uiSw4OpenBtn
        '
        resources.ApplyResources(Me.uiSw4OpenBtn, "uiSw4OpenBtn")
        Me.uiSw4OpenBtn.Initialized = False
        Me.uiSw4OpenBtn.Name = "uiSw4OpenBtn"
        Me.uiSw4OpenBtn.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiSw4OpenBtn.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiSw4OpenBtn.PromptOnClick = True
        Me.uiSw4OpenBtn.ShowFailureMessage = True
        '
        'uiSwitch4StatusLed
        '
        Me.uiSwitch4StatusLed.Bit = 0
        Me.uiSwitch4StatusLed.ColumnNumber = 3
        resources.ApplyResources(Me.uiSwitch4StatusLed, "uiSwitch4StatusLed")
        Me.uiSwitch4StatusLed.DisableUpdates = False
        Me.uiSwitch4StatusLed.LEDState = 0
        Me.uiSwitch4StatusLed.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiSwitch4StatusLed.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiSwitch4StatusLed.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiSwitch4StatusLed.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiSwitch4StatusLed.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiSwitch4StatusLed.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiSwitch4StatusLed.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiSwitch4StatusLed.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiSwitch4StatusLed.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiSwitch4StatusLed.Name = "uiSwitch4StatusLed"
        Me.uiSwitch4StatusLed.TabStop = False
        Me.uiSwitch4StatusLed.UseDescription = False
        '
        'uiVirtualSwitch3
        '
        Me.uiVirtualSwitch3.ContainerNumberofColumns = 3
        Me.uiVirtualSwitch3.Controls.Add(Me.uiSw3CloseBtn)
        Me.uiVirtualSwitch3.Controls.Add(Me.uiSw3OpenBtn)
        Me.uiVirtualSwitch3.Controls.Add(Me.uiSwitch3StatusLed)
        Me.uiVirtualSwitch3.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiVirtualSwitch3, "uiVirtualSwitch3")
        Me.uiVirtualSwitch3.Name = "uiVirtualSwitch3"
        Me.uiVirtualSwitch3.TabStop = False
        '
        'uiSw3CloseBtn
        '
        Me.uiSw3CloseBtn.ColumnNumber = 2
        resources.ApplyResources(Me.uiSw3CloseBtn, "uiSw3CloseBtn")
        Me.uiSw3CloseBtn.Initialized = False
        Me.uiSw3CloseBtn.Name = "uiSw3CloseBtn"
        Me.uiSw3CloseBtn.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiSw3CloseBtn.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiSw3CloseBtn.PromptOnClick = True
        Me.uiSw3CloseBtn.ShowFailureMessage = True
        '
        'uiSw3OpenBtn
        '
        resources.ApplyResources(Me.uiSw3OpenBtn, "uiSw3OpenBtn")
        Me.uiSw3OpenBtn.Initialized = False
        Me.uiSw3OpenBtn.Name = "uiSw3OpenBtn"
        Me.uiSw3OpenBtn.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiSw3OpenBtn.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiSw3OpenBtn.PromptOnClick = True
        Me.uiSw3OpenBtn.ShowFailureMessage = True
        '
        'uiSwitch3StatusLed
        '
        Me.uiSwitch3StatusLed.Bit = 0
        Me.uiSwitch3StatusLed.ColumnNumber = 3
        resources.ApplyResources(Me.uiSwitch3StatusLed, "uiSwitch3StatusLed")
        Me.uiSwitch3StatusLed.DisableUpdates = False
        Me.uiSwitch3StatusLed.LEDState = 0
        Me.uiSwitch3StatusLed.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiSwitch3StatusLed.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiSwitch3StatusLed.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiSwitch3StatusLed.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiSwitch3StatusLed.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiSwitch3StatusLed.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiSwitch3StatusLed.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiSwitch3StatusLed.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiSwitch3StatusLed.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiSwitch3StatusLed.Name = "uiSwitch3StatusLed"
        Me.uiSwitch3StatusLed.TabStop = False
        Me.uiSwitch3StatusLed.UseDescription = False
        '
        'uiVirtualSwitch2
        '
        Me.uiVirtualSwitch2.ContainerNumberofColumns = 3
        Me.uiVirtualSwitch2.Controls.Add(Me.uiSw2CloseBtn)
        Me.uiVirtualSwitch2.Controls.Add(Me.uiSw2OpenBtn)
        Me.uiVirtualSwitch2.Controls.Add(Me.uiSwitch2StatusLed)
        Me.uiVirtualSwitch2.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiVirtualSwitch2, "uiVirtualSwitch2")
        Me.uiVirtualSwitch2.Name = "uiVirtualSwitch2"
        Me.uiVirtualSwitch2.TabStop = False
        '
        'uiSw2CloseBtn
        '
        Me.uiSw2CloseBtn.ColumnNumber = 2
        resources.ApplyResources(Me.uiSw2CloseBtn, "uiSw2CloseBtn")
        Me.uiSw2CloseBtn.Initialized = False
        Me.uiSw2CloseBtn.Name = "uiSw2CloseBtn"
        Me.uiSw2CloseBtn.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiSw2CloseBtn.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiSw2CloseBtn.PromptOnClick = True
        Me.uiSw2CloseBtn.ShowFailureMessage = True
        '
        'uiSw2OpenBtn
        '
        resources.ApplyResources(Me.uiSw2OpenBtn, "uiSw2OpenBtn")
        Me.uiSw2OpenBtn.Initialized = False
        Me.uiSw2OpenBtn.Name = "uiSw2OpenBtn"
        Me.uiSw2OpenBtn.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiSw2OpenBtn.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiSw2OpenBtn.PromptOnClick = True
        Me.uiSw2OpenBtn.ShowFailureMessage = True
        '
        'uiSwitch2StatusLed
        '
        Me.uiSwitch2StatusLed.Bit = 0
        Me.uiSwitch2StatusLed.ColumnNumber = 3
        resources.ApplyResources(Me.uiSwitch2StatusLed, "uiSwitch2StatusLed")
        Me.uiSwitch2StatusLed.DisableUpdates = False
        Me.uiSwitch2StatusLed.LEDState = 0
        Me.uiSwitch2StatusLed.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiSwitch2StatusLed.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiSwitch2StatusLed.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiSwitch2StatusLed.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiSwitch2StatusLed.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiSwitch2StatusLed.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiSwitch2StatusLed.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiSwitch2StatusLed.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiSwitch2StatusLed.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiSwitch2StatusLed.Name = "uiSwitch2StatusLed"
        Me.uiSwitch2StatusLed.TabStop = False
        Me.uiSwitch2StatusLed.UseDescription = False
        '
        'uiVirtualSwitch1
        '
        Me.uiVirtualSwitch1.ContainerNumberofColumns = 3
        Me.uiVirtualSwitch1.Controls.Add(Me.uiSw1CloseBtn)
        Me.uiVirtualSwitch1.Controls.Add(Me.uiSw1OpenBtn)
        Me.uiVirtualSwitch1.Controls.Add(Me.uiSwitch1StatusLed)
        Me.uiVirtualSwitch1.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiVirtualSwitch1, "uiVirtualSwitch1")
        Me.uiVirtualSwitch1.Name = "uiVirtualSwitch1"
        Me.uiVirtualSwitch1.TabStop = False
        '
        'uiSw1CloseBtn
        '
        Me.uiSw1CloseBtn.ColumnNumber = 2
        resources.ApplyResources(Me.uiSw1CloseBtn, "uiSw1CloseBtn")
        Me.uiSw1CloseBtn.Initialized = False
        Me.uiSw1CloseBtn.Name = "uiSw1CloseBtn"
        Me.uiSw1CloseBtn.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiSw1CloseBtn.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiSw1CloseBtn.PromptOnClick = True
        Me.uiSw1CloseBtn.ShowFailureMessage = True
        '
        'uiSw1OpenBtn
        '
        resources.ApplyResources(Me.uiSw1OpenBtn, "uiSw1OpenBtn")
        Me.uiSw1OpenBtn.Initialized = False
        Me.uiSw1OpenBtn.Name = "uiSw1OpenBtn"
        Me.uiSw1OpenBtn.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiSw1OpenBtn.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiSw1OpenBtn.PromptOnClick = True
        Me.uiSw1OpenBtn.ShowFailureMessage = True
        '
        'uiSwitch1StatusLed
        '
        Me.uiSwitch1StatusLed.Bit = 0
        Me.uiSwitch1StatusLed.ColumnNumber = 3
        resources.ApplyResources(Me.uiSwitch1StatusLed, "uiSwitch1StatusLed")
        Me.uiSwitch1StatusLed.DisableUpdates = False
        Me.uiSwitch1StatusLed.LEDState = 0
        Me.uiSwitch1StatusLed.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiSwitch1StatusLed.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiSwitch1StatusLed.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiSwitch1StatusLed.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiSwitch1StatusLed.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiSwitch1StatusLed.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiSwitch1StatusLed.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiSwitch1StatusLed.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiSwitch1StatusLed.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiSwitch1StatusLed.Name = "uiSwitch1StatusLed"
        Me.uiSwitch1StatusLed.TabStop = False
        Me.uiSwitch1StatusLed.UseDescription = False
        '
        'BaslerEnhancedGroupBox3
        '
        Me.BaslerEnhancedGroupBox3.ColumnNumber = 2
        Me.BaslerEnhancedGroupBox3.Controls.Add(Me.uiAlarmStatusLed)
        Me.BaslerEnhancedGroupBox3.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.BaslerEnhancedGroupBox3, "BaslerEnhancedGroupBox3")
        Me.BaslerEnhancedGroupBox3.Name = "BaslerEnhancedGroupBox3"
        Me.BaslerEnhancedGroupBox3.TabStop = False
        '
        'uiAlarmStatusLed
        '
        Me.uiAlarmStatusLed.Bit = 0
        resources.ApplyResources(Me.uiAlarmStatusLed, "uiAlarmStatusLed")
        Me.uiAlarmStatusLed.DisableUpdates = False
        Me.uiAlarmStatusLed.LEDState = 0
        Me.uiAlarmStatusLed.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiAlarmStatusLed.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiAlarmStatusLed.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiAlarmStatusLed.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiAlarmStatusLed.LEDState2EndColor = System.Drawing.Color.Green
        Me.uiAlarmStatusLed.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.uiAlarmStatusLed.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiAlarmStatusLed.LEDState3EndColor = System.Drawing.Color.Red
        Me.uiAlarmStatusLed.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.uiAlarmStatusLed.Name = "uiAlarmStatusLed"
        '
        'BaslerEnhancedGroupBox2
        '
        Me.BaslerEnhancedGroupBox2.ColumnNumber = 2
        Me.BaslerEnhancedGroupBox2.Controls.Add(Me.uiPSSStatusLed)
        Me.BaslerEnhancedGroupBox2.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.BaslerEnhancedGroupBox2, "BaslerEnhancedGroupBox2")
        Me.BaslerEnhancedGroupBox2.Name = "BaslerEnhancedGroupBox2"
        Me.BaslerEnhancedGroupBox2.TabStop = False
        '
        'uiPSSStatusLed
        '
        Me.uiPSSStatusLed.Bit = 0
        resources.ApplyResources(Me.uiPSSStatusLed, "uiPSSStatusLed")
        Me.uiPSSStatusLed.DisableUpdates = False
        Me.uiPSSStatusLed.LEDState = 0
        Me.uiPSSStatusLed.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiPSSStatusLed.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiPSSStatusLed.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiPSSStatusLed.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiPSSStatusLed.LEDState2EndColor = System.Drawing.Color.Green
        Me.uiPSSStatusLed.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.uiPSSStatusLed.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiPSSStatusLed.LEDState3EndColor = System.Drawing.Color.Red
        Me.uiPSSStatusLed.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.uiPSSStatusLed.Name = "uiPSSStatusLed"
        '
        'BaslerEnhancedGroupBox5
        '
        Me.BaslerEnhancedGroupBox5.ColumnNumber = 2
        Me.BaslerEnhancedGroupBox5.Controls.Add(Me.uiNullBalanceLed)
        Me.BaslerEnhancedGroupBox5.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.BaslerEnhancedGroupBox5, "BaslerEnhancedGroupBox5")
        Me.BaslerEnhancedGroupBox5.Name = "BaslerEnhancedGroupBox5"
        Me.BaslerEnhancedGroupBox5.TabStop = False
        '
        'uiNullBalanceLed
        '
        Me.uiNullBalanceLed.Bit = 0
        resources.ApplyResources(Me.uiNullBalanceLed, "uiNullBalanceLed")
        Me.uiNullBalanceLed.DisableUpdates = False
        Me.uiNullBalanceLed.LEDState = 0
        Me.uiNullBalanceLed.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiNullBalanceLed.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiNullBalanceLed.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiNullBalanceLed.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiNullBalanceLed.LEDState2EndColor = System.Drawing.Color.Green
        Me.uiNullBalanceLed.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.uiNullBalanceLed.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiNullBalanceLed.LEDState3EndColor = System.Drawing.Color.Red
        Me.uiNullBalanceLed.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.uiNullBalanceLed.Name = "uiNullBalanceLed"
        '
        'uiSetpointFineAdjust
        '
        Me.uiSetpointFineAdjust.ColumnNumber = 2
        Me.uiSetpointFineAdjust.ContainerLayoutType = Basler.IXSATRO.CustomControls.ContainerLayoutType.AlignLabelRight
        Me.uiSetpointFineAdjust.ContainerNumberofColumns = 2
        Me.uiSetpointFineAdjust.Controls.Add(Me.TableLayoutPanel1)
        Me.uiSetpointFineAdjust.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiSetpointFineAdjust, "uiSetpointFineAdjust")
        Me.uiSetpointFineAdjust.Name = "uiSetpointFineAdjust"
        Me.uiSetpointFineAdjust.TabStop = False
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.uiLowerBtn, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.uiStepSize, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.uiRaiseBtn, 0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'uiLowerBtn
        '
        Me.uiLowerBtn.ColumnNumber = 3
        resources.ApplyResources(Me.uiLowerBtn, "uiLowerBtn")
        Me.uiLowerBtn.Initialized = False
        Me.uiLowerBtn.Name = "uiLowerBtn"
        Me.uiLowerBtn.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiLowerBtn.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiLowerBtn.PromptOnClick = False
        Me.uiLowerBtn.ShowFailureMessage = True
        '
        'uiStepSize
        '
        resources.ApplyResources(Me.uiStepSize, "uiStepSize")
        Me.uiStepSize.ColumnNumber = 2
        Me.uiStepSize.MeterGridColumnName = Nothing
        Me.uiStepSize.Name = "uiStepSize"
        Me.uiStepSize.Strings = Nothing
        Me.uiStepSize.Units = ""
        Me.uiStepSize.UseDescription = False
        Me.uiStepSize.UseDisplayRangeUnits = False
        Me.uiStepSize.Value = ""
        Me.uiStepSize.ValueLength = 65
        '
        'uiRaiseBtn
        '
        resources.ApplyResources(Me.uiRaiseBtn, "uiRaiseBtn")
        Me.uiRaiseBtn.Initialized = False
        Me.uiRaiseBtn.Name = "uiRaiseBtn"
        Me.uiRaiseBtn.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiRaiseBtn.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiRaiseBtn.PromptOnClick = False
        Me.uiRaiseBtn.ShowFailureMessage = True
        '
        'BaslerEnhancedGroupBox1
        '
        Me.BaslerEnhancedGroupBox1.ColumnNumber = 2
        Me.BaslerEnhancedGroupBox1.Controls.Add(Me.uiPFSetpoint)
        Me.BaslerEnhancedGroupBox1.Controls.Add(Me.uiVARSetpoint)
        Me.BaslerEnhancedGroupBox1.Controls.Add(Me.uiFCRSetpoint)
        Me.BaslerEnhancedGroupBox1.Controls.Add(Me.uiAVRSetpoint)
        Me.BaslerEnhancedGroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.BaslerEnhancedGroupBox1, "BaslerEnhancedGroupBox1")
        Me.BaslerEnhancedGroupBox1.Name = "BaslerEnhancedGroupBox1"
        Me.BaslerEnhancedGroupBox1.TabStop = False
        '
        'uiPFSetpoint
        '
        resources.ApplyResources(Me.uiPFSetpoint, "uiPFSetpoint")
        Me.uiPFSetpoint.MeterGridColumnName = Nothing
        Me.uiPFSetpoint.Name = "uiPFSetpoint"
        Me.uiPFSetpoint.Strings = Nothing
        Me.uiPFSetpoint.Units = ""
        Me.uiPFSetpoint.Value = ""
        '
        'uiVARSetpoint
        '
        resources.ApplyResources(Me.uiVARSetpoint, "uiVARSetpoint")
        Me.uiVARSetpoint.MeterGridColumnName = Nothing
        Me.uiVARSetpoint.Name = "uiVARSetpoint"
        Me.uiVARSetpoint.Strings = Nothing
        Me.uiVARSetpoint.Units = ""
        Me.uiVARSetpoint.Value = ""
        '
        'uiFCRSetpoint
        '
        resources.ApplyResources(Me.uiFCRSetpoint, "uiFCRSetpoint")
        Me.uiFCRSetpoint.MeterGridColumnName = Nothing
        Me.uiFCRSetpoint.Name = "uiFCRSetpoint"
        Me.uiFCRSetpoint.Strings = Nothing
        Me.uiFCRSetpoint.Units = ""
        Me.uiFCRSetpoint.Value = ""
        '
        'uiAVRSetpoint
        '
        resources.ApplyResources(Me.uiAVRSetpoint, "uiAVRSetpoint")
        Me.uiAVRSetpoint.MeterGridColumnName = Nothing
        Me.uiAVRSetpoint.Name = "uiAVRSetpoint"
        Me.uiAVRSetpoint.Strings = Nothing
        Me.uiAVRSetpoint.Units = ""
        Me.uiAVRSetpoint.Value = ""
        '
        'uiSetpointPPGroup
        '
        Me.uiSetpointPPGroup.ContainerLayoutType = Basler.IXSATRO.CustomControls.ContainerLayoutType.AlignLabelRight
        Me.uiSetpointPPGroup.ContainerNumberofColumns = 2
        Me.uiSetpointPPGroup.Controls.Add(Me.uiPP3Led)
        Me.uiSetpointPPGroup.Controls.Add(Me.uiPP2Led)
        Me.uiSetpointPPGroup.Controls.Add(Me.uiPP1Led)
        Me.uiSetpointPPGroup.Controls.Add(Me.uiSetPP3Btn)
        Me.uiSetpointPPGroup.Controls.Add(Me.uiSetPP2Btn)
        Me.uiSetpointPPGroup.Controls.Add(Me.uiSetPP1Btn)
        Me.uiSetpointPPGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiSetpointPPGroup, "uiSetpointPPGroup")
        Me.uiSetpointPPGroup.Name = "uiSetpointPPGroup"
        Me.uiSetpointPPGroup.TabStop = False
        '
        'uiPP3Led
        '
        Me.uiPP3Led.Bit = 0
        Me.uiPP3Led.ColumnNumber = 2
        resources.ApplyResources(Me.uiPP3Led, "uiPP3Led")
        Me.uiPP3Led.DisableUpdates = False
        Me.uiPP3Led.LEDState = 0
        Me.uiPP3Led.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiPP3Led.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiPP3Led.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiPP3Led.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiPP3Led.LEDState2EndColor = System.Drawing.Color.Green
        Me.uiPP3Led.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.uiPP3Led.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiPP3Led.LEDState3EndColor = System.Drawing.Color.Red
        Me.uiPP3Led.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.uiPP3Led.Name = "uiPP3Led"
        '
        'uiPP2Led
        '
        Me.uiPP2Led.Bit = 0
        Me.uiPP2Led.ColumnNumber = 2
        resources.ApplyResources(Me.uiPP2Led, "uiPP2Led")
        Me.uiPP2Led.DisableUpdates = False
        Me.uiPP2Led.LEDState = 0
        Me.uiPP2Led.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiPP2Led.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiPP2Led.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiPP2Led.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiPP2Led.LEDState2EndColor = System.Drawing.Color.Green
        Me.uiPP2Led.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.uiPP2Led.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiPP2Led.LEDState3EndColor = System.Drawing.Color.Red
        Me.uiPP2Led.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.uiPP2Led.Name = "uiPP2Led"
        '
        'uiPP1Led
        '
        Me.uiPP1Led.Bit = 0
        Me.uiPP1Led.ColumnNumber = 2
        resources.ApplyResources(Me.uiPP1Led, "uiPP1Led")
        Me.uiPP1Led.DisableUpdates = False
        Me.uiPP1Led.LEDState = 0
        Me.uiPP1Led.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiPP1Led.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiPP1Led.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiPP1Led.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiPP1Led.LEDState2EndColor = System.Drawing.Color.Green
        Me.uiPP1Led.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.uiPP1Led.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiPP1Led.LEDState3EndColor = System.Drawing.Color.Red
        Me.uiPP1Led.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.uiPP1Led.Name = "uiPP1Led"
        '
        'uiSetPP3Btn
        '
        resources.ApplyResources(Me.uiSetPP3Btn, "uiSetPP3Btn")
        Me.uiSetPP3Btn.Initialized = False
        Me.uiSetPP3Btn.Name = "uiSetPP3Btn"
        Me.uiSetPP3Btn.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiSetPP3Btn.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiSetPP3Btn.PromptOnClick = False
        Me.uiSetPP3Btn.ShowFailureMessage = True
        '
        'uiSetPP2Btn
        '
        resources.ApplyResources(Me.uiSetPP2Btn, "uiSetPP2Btn")
        Me.uiSetPP2Btn.Initialized = False
        Me.uiSetPP2Btn.Name = "uiSetPP2Btn"
        Me.uiSetPP2Btn.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiSetPP2Btn.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiSetPP2Btn.PromptOnClick = False
        Me.uiSetPP2Btn.ShowFailureMessage = True
        '
        'uiSetPP1Btn
        '
        resources.ApplyResources(Me.uiSetPP1Btn, "uiSetPP1Btn")
        Me.uiSetPP1Btn.Initialized = False
        Me.uiSetPP1Btn.Name = "uiSetPP1Btn"
        Me.uiSetPP1Btn.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiSetPP1Btn.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiSetPP1Btn.PromptOnClick = False
        Me.uiSetPP1Btn.ShowFailureMessage = True
        '
        'uiVarPFModeGroup
        '
        Me.uiVarPFModeGroup.ContainerLayoutType = Basler.IXSATRO.CustomControls.ContainerLayoutType.AlignLabelRight
        Me.uiVarPFModeGroup.ContainerNumberofColumns = 2
        Me.uiVarPFModeGroup.Controls.Add(Me.uiPfBtn)
        Me.uiVarPFModeGroup.Controls.Add(Me.uiVarBtn)
        Me.uiVarPFModeGroup.Controls.Add(Me.uiOffBtn)
        Me.uiVarPFModeGroup.Controls.Add(Me.uiVARLed)
        Me.uiVarPFModeGroup.Controls.Add(Me.uiPfLed)
        Me.uiVarPFModeGroup.Controls.Add(Me.uiOffLed)
        Me.uiVarPFModeGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiVarPFModeGroup, "uiVarPFModeGroup")
        Me.uiVarPFModeGroup.Name = "uiVarPFModeGroup"
        Me.uiVarPFModeGroup.TabStop = False
        '
        'uiPfBtn
        '
        resources.ApplyResources(Me.uiPfBtn, "uiPfBtn")
        Me.uiPfBtn.Initialized = False
        Me.uiPfBtn.Name = "uiPfBtn"
        Me.uiPfBtn.PromptAcceptResult = System.Windows.Forms.DialogResult.None
        Me.uiPfBtn.PromptButtons = System.Windows.Forms.MessageBoxButtons.OK
        Me.uiPfBtn.PromptOnClick = False
        Me.uiPfBtn.ShowFailureMessage = True
        '
        'uiVarBtn
        '
        resources.ApplyResources(Me.uiVarBtn, "uiVarBtn")
        Me.uiVarBtn.Initialized = False
        Me.uiVarBtn.Name = "uiVarBtn"
        Me.uiVarBtn.PromptAcceptResult = System.Windows.Forms.DialogResult.None
        Me.uiVarBtn.PromptButtons = System.Windows.Forms.MessageBoxButtons.OK
        Me.uiVarBtn.PromptOnClick = False
        Me.uiVarBtn.ShowFailureMessage = True
        '
        'uiOffBtn
        '
        resources.ApplyResources(Me.uiOffBtn, "uiOffBtn")
        Me.uiOffBtn.Initialized = False
        Me.uiOffBtn.Name = "uiOffBtn"
        Me.uiOffBtn.PromptAcceptResult = System.Windows.Forms.DialogResult.None
        Me.uiOffBtn.PromptButtons = System.Windows.Forms.MessageBoxButtons.OK
        Me.uiOffBtn.PromptOnClick = False
        Me.uiOffBtn.ShowFailureMessage = True
        '
        'uiVARLed
        '
        Me.uiVARLed.Bit = 0
        Me.uiVARLed.ColumnNumber = 2
        resources.ApplyResources(Me.uiVARLed, "uiVARLed")
        Me.uiVARLed.DisableUpdates = False
        Me.uiVARLed.LEDState = 0
        Me.uiVARLed.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiVARLed.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiVARLed.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiVARLed.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiVARLed.LEDState2EndColor = System.Drawing.Color.Green
        Me.uiVARLed.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.uiVARLed.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiVARLed.LEDState3EndColor = System.Drawing.Color.Red
        Me.uiVARLed.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.uiVARLed.Name = "uiVARLed"
        '
        'uiPfLed
        '
        Me.uiPfLed.Bit = 0
        Me.uiPfLed.ColumnNumber = 2
        resources.ApplyResources(Me.uiPfLed, "uiPfLed")
        Me.uiPfLed.DisableUpdates = False
        Me.uiPfLed.LEDState = 0
        Me.uiPfLed.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiPfLed.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiPfLed.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiPfLed.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiPfLed.LEDState2EndColor = System.Drawing.Color.Green
        Me.uiPfLed.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.uiPfLed.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiPfLed.LEDState3EndColor = System.Drawing.Color.Red
        Me.uiPfLed.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.uiPfLed.Name = "uiPfLed"
        '
        'uiOffLed
        '
        Me.uiOffLed.Bit = 0
        Me.uiOffLed.ColumnNumber = 2
        resources.ApplyResources(Me.uiOffLed, "uiOffLed")
        Me.uiOffLed.DisableUpdates = False
        Me.uiOffLed.LEDState = 0
        Me.uiOffLed.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiOffLed.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiOffLed.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiOffLed.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiOffLed.LEDState2EndColor = System.Drawing.Color.Green
        Me.uiOffLed.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.uiOffLed.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiOffLed.LEDState3EndColor = System.Drawing.Color.Red
        Me.uiOffLed.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.uiOffLed.Name = "uiOffLed"
        '
        'uiAvrFcrGroup
        '
        Me.uiAvrFcrGroup.ContainerNumberofColumns = 3
        Me.uiAvrFcrGroup.Controls.Add(Me.uiManualBtn)
        Me.uiAvrFcrGroup.Controls.Add(Me.uiAvrBtn)
        Me.uiAvrFcrGroup.Controls.Add(Me.uiManualLed)
        Me.uiAvrFcrGroup.Controls.Add(Me.uiAvrLed)
        Me.uiAvrFcrGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiAvrFcrGroup, "uiAvrFcrGroup")
        Me.uiAvrFcrGroup.Name = "uiAvrFcrGroup"
        Me.uiAvrFcrGroup.TabStop = False
        '
        'uiManualBtn
        '
        Me.uiManualBtn.ColumnNumber = 2
        resources.ApplyResources(Me.uiManualBtn, "uiManualBtn")
        Me.uiManualBtn.Initialized = False
        Me.uiManualBtn.Name = "uiManualBtn"
        Me.uiManualBtn.PromptAcceptResult = System.Windows.Forms.DialogResult.None
        Me.uiManualBtn.PromptButtons = System.Windows.Forms.MessageBoxButtons.OK
        Me.uiManualBtn.PromptOnClick = False
        Me.uiManualBtn.ShowFailureMessage = True
        '
        'uiAvrBtn
        '
        resources.ApplyResources(Me.uiAvrBtn, "uiAvrBtn")
        Me.uiAvrBtn.Initialized = False
        Me.uiAvrBtn.Name = "uiAvrBtn"
        Me.uiAvrBtn.PromptAcceptResult = System.Windows.Forms.DialogResult.None
        Me.uiAvrBtn.PromptButtons = System.Windows.Forms.MessageBoxButtons.OK
        Me.uiAvrBtn.PromptOnClick = False
        Me.uiAvrBtn.ShowFailureMessage = True
        '
        'uiManualLed
        '
        Me.uiManualLed.Bit = 0
        Me.uiManualLed.ColumnNumber = 3
        resources.ApplyResources(Me.uiManualLed, "uiManualLed")
        Me.uiManualLed.DisableUpdates = False
        Me.uiManualLed.LEDState = 0
        Me.uiManualLed.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiManualLed.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiManualLed.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiManualLed.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiManualLed.LEDState2EndColor = System.Drawing.Color.Green
        Me.uiManualLed.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.uiManualLed.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiManualLed.LEDState3EndColor = System.Drawing.Color.Red
        Me.uiManualLed.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.uiManualLed.Name = "uiManualLed"
        '
        'uiAvrLed
        '
        Me.uiAvrLed.Bit = 0
        Me.uiAvrLed.ColumnNumber = 3
        resources.ApplyResources(Me.uiAvrLed, "uiAvrLed")
        Me.uiAvrLed.DisableUpdates = False
        Me.uiAvrLed.LEDState = 0
        Me.uiAvrLed.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiAvrLed.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiAvrLed.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiAvrLed.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiAvrLed.LEDState2EndColor = System.Drawing.Color.Green
        Me.uiAvrLed.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.uiAvrLed.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiAvrLed.LEDState3EndColor = System.Drawing.Color.Red
        Me.uiAvrLed.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.uiAvrLed.Name = "uiAvrLed"
        '
        'uiStartStopGroup
        '
        Me.uiStartStopGroup.ContainerNumberofColumns = 3
        Me.uiStartStopGroup.Controls.Add(Me.uiStopBtn)
        Me.uiStartStopGroup.Controls.Add(Me.uiStartBtn)
        Me.uiStartStopGroup.Controls.Add(Me.uiStartLed)
        Me.uiStartStopGroup.Controls.Add(Me.uiStopLed)
        Me.uiStartStopGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiStartStopGroup, "uiStartStopGroup")
        Me.uiStartStopGroup.Name = "uiStartStopGroup"
        Me.uiStartStopGroup.TabStop = False
        '
        'uiStopBtn
        '
        Me.uiStopBtn.ColumnNumber = 2
        resources.ApplyResources(Me.uiStopBtn, "uiStopBtn")
        Me.uiStopBtn.Initialized = False
        Me.uiStopBtn.Name = "uiStopBtn"
        Me.uiStopBtn.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiStopBtn.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNoCancel
        Me.uiStopBtn.PromptOnClick = True
        Me.uiStopBtn.ShowFailureMessage = True
        '
        'uiStartBtn
        '
        resources.ApplyResources(Me.uiStartBtn, "uiStartBtn")
        Me.uiStartBtn.Initialized = False
        Me.uiStartBtn.Name = "uiStartBtn"
        Me.uiStartBtn.PromptAcceptResult = System.Windows.Forms.DialogResult.None
        Me.uiStartBtn.PromptButtons = System.Windows.Forms.MessageBoxButtons.OK
        Me.uiStartBtn.PromptOnClick = False
        Me.uiStartBtn.ShowFailureMessage = True
        '
        'uiStartLed
        '
        Me.uiStartLed.Bit = 0
        Me.uiStartLed.ColumnNumber = 3
        resources.ApplyResources(Me.uiStartLed, "uiStartLed")
        Me.uiStartLed.DisableUpdates = False
        Me.uiStartLed.LEDState = 0
        Me.uiStartLed.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiStartLed.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiStartLed.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiStartLed.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiStartLed.LEDState2EndColor = System.Drawing.Color.Green
        Me.uiStartLed.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.uiStartLed.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiStartLed.LEDState3EndColor = System.Drawing.Color.Red
        Me.uiStartLed.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.uiStartLed.Name = "uiStartLed"
        '
        'uiStopLed
        '
        Me.uiStopLed.Bit = 0
        Me.uiStopLed.ColumnNumber = 3
        resources.ApplyResources(Me.uiStopLed, "uiStopLed")
        Me.uiStopLed.DisableUpdates = False
        Me.uiStopLed.LEDState = 0
        Me.uiStopLed.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiStopLed.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiStopLed.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiStopLed.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiStopLed.LEDState2EndColor = System.Drawing.Color.Green
        Me.uiStopLed.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.uiStopLed.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiStopLed.LEDState3EndColor = System.Drawing.Color.Red
        Me.uiStopLed.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.uiStopLed.Name = "uiStopLed"
        '
        'ControlView
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.BaseBaslerEnhancedPanel)
        Me.MinimizeBox = False
        Me.Name = "ControlView"
        Me.ShowHint = WeifenLuo.WinFormsUI.Docking.DockState.DockRightAutoHide
        Me.BaseBaslerEnhancedPanel.ResumeLayout(False)
        Me.uiReturnSetpoint.ResumeLayout(False)
        Me.BaslerGroupBox1.ResumeLayout(False)
        Me.uiVirtualSwitches.ResumeLayout(False)
        Me.uiVirtualSwitch6.ResumeLayout(False)
        Me.uiVirtualSwitch5.ResumeLayout(False)
        Me.uiVirtualSwitch4.ResumeLayout(False)
        Me.uiVirtualSwitch3.ResumeLayout(False)
        Me.uiVirtualSwitch2.ResumeLayout(False)
        Me.uiVirtualSwitch1.ResumeLayout(False)
        Me.BaslerEnhancedGroupBox3.ResumeLayout(False)
        Me.BaslerEnhancedGroupBox2.ResumeLayout(False)
        Me.BaslerEnhancedGroupBox5.ResumeLayout(False)
        Me.uiSetpointFineAdjust.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.BaslerEnhancedGroupBox1.ResumeLayout(False)
        Me.uiSetpointPPGroup.ResumeLayout(False)
        Me.uiVarPFModeGroup.ResumeLayout(False)
        Me.uiAvrFcrGroup.ResumeLayout(False)
        Me.uiStartStopGroup.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents BaseBaslerEnhancedPanel As BaslerPanel
    Friend WithEvents uiVirtualSwitches As BaslerGroupBox
    Friend WithEvents uiVirtualSwitch6 As BaslerGroupBox
    Friend WithEvents uiSw6CloseBtn As BaslerButton
    Friend WithEvents uiSw6OpenBtn As BaslerButton
    Friend WithEvents uiSwitch6StatusLed As BaslerLEDAndLabel
    Friend WithEvents uiVirtualSwitch5 As BaslerGroupBox
    Friend WithEvents uiSw5CloseBtn As BaslerButton
    Friend WithEvents uiSw5OpenBtn As BaslerButton
    Friend WithEvents uiSwitch5StatusLed As BaslerLEDAndLabel
    Friend WithEvents uiVirtualSwitch4 As BaslerGroupBox
    Friend WithEvents uiSw4CloseBtn As BaslerButton
    Friend WithEvents uiSw4OpenBtn As BaslerButton
    Friend WithEvents uiSwitch4StatusLed As BaslerLEDAndLabel
    Friend WithEvents uiVirtualSwitch3 As BaslerGroupBox
    Friend WithEvents uiSw3CloseBtn As BaslerButton
    Friend WithEvents uiSw3OpenBtn As BaslerButton
    Friend WithEvents uiSwitch3StatusLed As BaslerLEDAndLabel
    Friend WithEvents uiVirtualSwitch2 As BaslerGroupBox
    Friend WithEvents uiSw2CloseBtn As BaslerButton
    Friend WithEvents uiSw2OpenBtn As BaslerButton
    Friend WithEvents uiSwitch2StatusLed As BaslerLEDAndLabel
    Friend WithEvents uiVirtualSwitch1 As BaslerGroupBox
    Friend WithEvents uiSw1CloseBtn As BaslerButton
    Friend WithEvents uiSw1OpenBtn As BaslerButton
    Friend WithEvents uiSwitch1StatusLed As BaslerLEDAndLabel
    Friend WithEvents BaslerEnhancedGroupBox3 As BaslerGroupBox
    Friend WithEvents uiAlarmStatusLed As BaslerLEDAndLabel
    Friend WithEvents BaslerEnhancedGroupBox2 As BaslerGroupBox
    Friend WithEvents uiPSSStatusLed As BaslerLEDAndLabel
    Friend WithEvents BaslerEnhancedGroupBox5 As BaslerGroupBox
    Friend WithEvents uiNullBalanceLed As BaslerLEDAndLabel
    Friend WithEvents uiSetpointFineAdjust As BaslerGroupBox
    Friend WithEvents uiLowerBtn As BaslerButton
    Friend WithEvents uiRaiseBtn As BaslerButton
    Friend WithEvents BaslerEnhancedGroupBox1 As BaslerGroupBox
    Friend WithEvents uiPFSetpoint As BaslerMeterValue
    Friend WithEvents uiVARSetpoint As BaslerMeterValue
    Friend WithEvents uiFCRSetpoint As BaslerMeterValue
    Friend WithEvents uiAVRSetpoint As BaslerMeterValue
    Friend WithEvents uiSetpointPPGroup As BaslerGroupBox
    Friend WithEvents uiPP3Led As BaslerLEDAndLabel
    Friend WithEvents uiPP2Led As BaslerLEDAndLabel
    Friend WithEvents uiPP1Led As BaslerLEDAndLabel
    Friend WithEvents uiSetPP3Btn As BaslerButton
    Friend WithEvents uiSetPP2Btn As BaslerButton
    Friend WithEvents uiSetPP1Btn As BaslerButton
    Friend WithEvents uiVarPFModeGroup As BaslerGroupBox
    Friend WithEvents uiPfBtn As BaslerButton
    Friend WithEvents uiVarBtn As BaslerButton
    Friend WithEvents uiOffBtn As BaslerButton
    Friend WithEvents uiVARLed As BaslerLEDAndLabel
    Friend WithEvents uiPfLed As BaslerLEDAndLabel
    Friend WithEvents uiOffLed As BaslerLEDAndLabel
    Friend WithEvents uiAvrFcrGroup As BaslerGroupBox
    Friend WithEvents uiManualBtn As BaslerButton
    Friend WithEvents uiAvrBtn As BaslerButton
    Friend WithEvents uiManualLed As BaslerLEDAndLabel
    Friend WithEvents uiAvrLed As BaslerLEDAndLabel
    Friend WithEvents uiStartStopGroup As BaslerGroupBox
    Friend WithEvents uiStopBtn As BaslerButton
    Friend WithEvents uiStartBtn As BaslerButton
    Friend WithEvents uiStartLed As BaslerLEDAndLabel
    Friend WithEvents uiStopLed As BaslerLEDAndLabel
    Friend WithEvents BaslerGroupBox1 As BaslerGroupBox
    Friend WithEvents uiSetpointUpperLimitLed As BaslerLEDAndLabel
    Friend WithEvents uiSetpointLowerLimitLed As BaslerLEDAndLabel
    Friend WithEvents uiReturnSetpoint As BaslerGroupBox
    Friend WithEvents uiReturnBtn As BaslerButton
    Friend WithEvents uiStepSize As BaslerMeterValue
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LedContainer As BaslerBitmappedLEDAndLabel
End Class
