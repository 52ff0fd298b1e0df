Imports Basler.IXSATRO.CustomControls

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ControlView
    Inherits Basler.IXSATRO.MainLibrary.BaseMeterView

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
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.uiGenStatusPanel = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiGenStatus = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiEmergencyStopPanel = New Basler.IXSATRO.CustomControls.BaslerPanel()
        Me.uiEmergencyStopButton = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiEmergencyStopLed = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.uiBreakerConfigGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiBreakerConfigDiagram = New System.Windows.Forms.PictureBox()
        Me.uiBreakerConfig = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiEngineControlGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiRemoteStop = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiRemoteStart = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiEngineRunGroup = New System.Windows.Forms.TableLayoutPanel()
        Me.uiRunModeButton = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiRunModeLed = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.uiOffModeButton = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiOffModeLed = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.uiAutoModeButton = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiAutoModeLed = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.uiGenBrkrGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiGenBrkrStatusLed = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.uiGenBrkrOpnBtn = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiGenBrkrClsBtn = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiMainsBrkrGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiMainsBrkrOpnBtn = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiMainsBrkrStatusLed = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.uiMainsBrkrClsBtn = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiGroupBrkrGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiGroupBrkrOpnBtn = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiGroupBrkrStatusLed = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.uiGroupBrkrClsBtn = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiTieBrkrGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiTieBrkrOpnBtn = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiTieBrkrStatusLed = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.uiTieBrkrClsBtn = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiTieBrkr2Group = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiTieBrkr2OpnBtn = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiTieBrkr2StatusLed = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.uiTieBrkr2ClsBtn = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.BaslerEnhancedGroupBox1 = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiSwitch1Closed = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiSwitch1Open = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiSwitch1StatusLed = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.BaslerEnhancedGroupBox2 = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiSwitch2Closed = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiSwitch2Open = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiSwitch2StatusLed = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.BaslerEnhancedGroupBox3 = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiSwitch3Closed = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiSwitch3Open = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiSwitch3StatusLed = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.BaslerEnhancedGroupBox4 = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiSwitch4Closed = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiSwitch4Open = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiSwitch4StatusLed = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.BaslerEnhancedGroupBox5 = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiSwitch5Closed = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiSwitch5Open = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiSwitch5StatusLed = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.BaslerEnhancedGroupBox6 = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiSwitch6Closed = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiSwitch6Open = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiSwitch6StatusLed = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.uiGenStatusPanel.SuspendLayout()
        Me.uiEmergencyStopPanel.SuspendLayout()
        Me.uiBreakerConfigGroup.SuspendLayout()
        CType(Me.uiBreakerConfigDiagram, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uiEngineControlGroup.SuspendLayout()
        Me.uiEngineRunGroup.SuspendLayout()
        Me.uiGenBrkrGroup.SuspendLayout()
        Me.uiMainsBrkrGroup.SuspendLayout()
        Me.uiGroupBrkrGroup.SuspendLayout()
        Me.uiTieBrkrGroup.SuspendLayout()
        Me.uiTieBrkr2Group.SuspendLayout()
        Me.BaslerEnhancedGroupBox1.SuspendLayout()
        Me.BaslerEnhancedGroupBox2.SuspendLayout()
        Me.BaslerEnhancedGroupBox3.SuspendLayout()
        Me.BaslerEnhancedGroupBox4.SuspendLayout()
        Me.BaslerEnhancedGroupBox5.SuspendLayout()
        Me.BaslerEnhancedGroupBox6.SuspendLayout()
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
        Me.FlowLayoutPanel1.Controls.Add(Me.uiGenStatusPanel)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiEmergencyStopPanel)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiBreakerConfigGroup)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiEngineControlGroup)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiEngineRunGroup)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiGenBrkrGroup)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiMainsBrkrGroup)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiGroupBrkrGroup)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiTieBrkrGroup)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiTieBrkr2Group)
        Me.FlowLayoutPanel1.Controls.Add(Me.BaslerEnhancedGroupBox1)
        Me.FlowLayoutPanel1.Controls.Add(Me.BaslerEnhancedGroupBox2)
        Me.FlowLayoutPanel1.Controls.Add(Me.BaslerEnhancedGroupBox3)
        Me.FlowLayoutPanel1.Controls.Add(Me.BaslerEnhancedGroupBox4)
        Me.FlowLayoutPanel1.Controls.Add(Me.BaslerEnhancedGroupBox5)
        Me.FlowLayoutPanel1.Controls.Add(Me.BaslerEnhancedGroupBox6)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        '
        'uiGenStatusPanel
        '
        resources.ApplyResources(Me.uiGenStatusPanel, "uiGenStatusPanel")
        Me.uiGenStatusPanel.Controls.Add(Me.uiGenStatus)
        Me.uiGenStatusPanel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiGenStatusPanel.Name = "uiGenStatusPanel"
        Me.uiGenStatusPanel.TabStop = False
        '
        'uiGenStatus
        '
        resources.ApplyResources(Me.uiGenStatus, "uiGenStatus")
        Me.uiGenStatus.MeterGridColumnName = Nothing
        Me.uiGenStatus.Name = "uiGenStatus"
        Me.uiGenStatus.Strings = Nothing
        Me.uiGenStatus.TabStop = False
        Me.uiGenStatus.Tag = ""
        Me.uiGenStatus.Units = ""
        Me.uiGenStatus.UseDescription = False
        Me.uiGenStatus.Value = ""
        Me.uiGenStatus.ValueLength = 137
        '
        'uiEmergencyStopPanel
        '
        Me.uiEmergencyStopPanel.ContainerIgnoreInvisibleControlSize = Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType.None
        Me.uiEmergencyStopPanel.ContainerNumberofColumns = 2
        Me.uiEmergencyStopPanel.Controls.Add(Me.uiEmergencyStopButton)
        Me.uiEmergencyStopPanel.Controls.Add(Me.uiEmergencyStopLed)
        resources.ApplyResources(Me.uiEmergencyStopPanel, "uiEmergencyStopPanel")
        Me.uiEmergencyStopPanel.Name = "uiEmergencyStopPanel"
        '
        'uiEmergencyStopButton
        '
        resources.ApplyResources(Me.uiEmergencyStopButton, "uiEmergencyStopButton")
        Me.uiEmergencyStopButton.BackColor = System.Drawing.Color.Red
        Me.uiEmergencyStopButton.ForeColor = System.Drawing.Color.White
        Me.uiEmergencyStopButton.Initialized = False
        Me.uiEmergencyStopButton.Name = "uiEmergencyStopButton"
        Me.uiEmergencyStopButton.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiEmergencyStopButton.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiEmergencyStopButton.PromptOnClick = True
        Me.uiEmergencyStopButton.ShowFailureMessage = True
        Me.uiEmergencyStopButton.UseVisualStyleBackColor = False
        '
        'uiEmergencyStopLed
        '
        Me.uiEmergencyStopLed.Bit = 0
        Me.uiEmergencyStopLed.ColumnNumber = 2
        resources.ApplyResources(Me.uiEmergencyStopLed, "uiEmergencyStopLed")
        Me.uiEmergencyStopLed.DisableUpdates = False
        Me.uiEmergencyStopLed.LEDState = 0
        Me.uiEmergencyStopLed.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Yellow
        Me.uiEmergencyStopLed.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiEmergencyStopLed.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiEmergencyStopLed.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Yellow
        Me.uiEmergencyStopLed.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiEmergencyStopLed.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiEmergencyStopLed.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Yellow
        Me.uiEmergencyStopLed.LEDState3EndColor = System.Drawing.Color.Gray
        Me.uiEmergencyStopLed.LEDState3StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiEmergencyStopLed.Name = "uiEmergencyStopLed"
        Me.uiEmergencyStopLed.TabStop = False
        Me.uiEmergencyStopLed.UseDescription = False
        '
        'uiBreakerConfigGroup
        '
        resources.ApplyResources(Me.uiBreakerConfigGroup, "uiBreakerConfigGroup")
        Me.uiBreakerConfigGroup.Controls.Add(Me.uiBreakerConfigDiagram)
        Me.uiBreakerConfigGroup.Controls.Add(Me.uiBreakerConfig)
        Me.uiBreakerConfigGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiBreakerConfigGroup.Name = "uiBreakerConfigGroup"
        Me.uiBreakerConfigGroup.TabStop = False
        '
        'uiBreakerConfigDiagram
        '
        resources.ApplyResources(Me.uiBreakerConfigDiagram, "uiBreakerConfigDiagram")
        Me.uiBreakerConfigDiagram.Name = "uiBreakerConfigDiagram"
        Me.uiBreakerConfigDiagram.TabStop = False
        '
        'uiBreakerConfig
        '
        resources.ApplyResources(Me.uiBreakerConfig, "uiBreakerConfig")
        Me.uiBreakerConfig.Name = "uiBreakerConfig"
        '
        'uiEngineControlGroup
        '
        resources.ApplyResources(Me.uiEngineControlGroup, "uiEngineControlGroup")
        Me.uiEngineControlGroup.ContainerNumberofColumns = 2
        Me.uiEngineControlGroup.Controls.Add(Me.uiRemoteStop)
        Me.uiEngineControlGroup.Controls.Add(Me.uiRemoteStart)
        Me.uiEngineControlGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiEngineControlGroup.Name = "uiEngineControlGroup"
        Me.uiEngineControlGroup.TabStop = False
        '
        'uiRemoteStop
        '
        Me.uiRemoteStop.ColumnNumber = 2
        Me.uiRemoteStop.DataToSend = "1"
        resources.ApplyResources(Me.uiRemoteStop, "uiRemoteStop")
        Me.uiRemoteStop.Initialized = False
        Me.uiRemoteStop.Name = "uiRemoteStop"
        Me.uiRemoteStop.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiRemoteStop.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiRemoteStop.PromptOnClick = True
        Me.uiRemoteStop.ShowFailureMessage = True
        '
        'uiRemoteStart
        '
        Me.uiRemoteStart.DataToSend = "1"
        resources.ApplyResources(Me.uiRemoteStart, "uiRemoteStart")
        Me.uiRemoteStart.Initialized = False
        Me.uiRemoteStart.Name = "uiRemoteStart"
        Me.uiRemoteStart.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiRemoteStart.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiRemoteStart.PromptOnClick = True
        Me.uiRemoteStart.ShowFailureMessage = True
        '
        'uiEngineRunGroup
        '
        resources.ApplyResources(Me.uiEngineRunGroup, "uiEngineRunGroup")
        Me.uiEngineRunGroup.Controls.Add(Me.uiRunModeButton, 0, 0)
        Me.uiEngineRunGroup.Controls.Add(Me.uiRunModeLed, 1, 0)
        Me.uiEngineRunGroup.Controls.Add(Me.uiOffModeButton, 0, 1)
        Me.uiEngineRunGroup.Controls.Add(Me.uiOffModeLed, 1, 1)
        Me.uiEngineRunGroup.Controls.Add(Me.uiAutoModeButton, 0, 2)
        Me.uiEngineRunGroup.Controls.Add(Me.uiAutoModeLed, 1, 2)
        Me.uiEngineRunGroup.Name = "uiEngineRunGroup"
        '
        'uiRunModeButton
        '
        resources.ApplyResources(Me.uiRunModeButton, "uiRunModeButton")
        Me.uiRunModeButton.DataToSend = "1"
        Me.uiRunModeButton.Initialized = False
        Me.uiRunModeButton.Name = "uiRunModeButton"
        Me.uiRunModeButton.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiRunModeButton.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiRunModeButton.PromptOnClick = True
        Me.uiRunModeButton.ShowFailureMessage = True
        '
        'uiRunModeLed
        '
        resources.ApplyResources(Me.uiRunModeLed, "uiRunModeLed")
        Me.uiRunModeLed.Bit = 0
        Me.uiRunModeLed.ColumnNumber = 2
        Me.uiRunModeLed.DisableUpdates = False
        Me.uiRunModeLed.LEDState = 0
        Me.uiRunModeLed.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Yellow
        Me.uiRunModeLed.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiRunModeLed.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiRunModeLed.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Yellow
        Me.uiRunModeLed.LEDState2EndColor = System.Drawing.Color.Green
        Me.uiRunModeLed.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.uiRunModeLed.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Yellow
        Me.uiRunModeLed.LEDState3EndColor = System.Drawing.Color.Gray
        Me.uiRunModeLed.LEDState3StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiRunModeLed.Name = "uiRunModeLed"
        Me.uiRunModeLed.TabStop = False
        Me.uiRunModeLed.UseDescription = False
        '
        'uiOffModeButton
        '
        resources.ApplyResources(Me.uiOffModeButton, "uiOffModeButton")
        Me.uiOffModeButton.DataToSend = "1"
        Me.uiOffModeButton.Initialized = False
        Me.uiOffModeButton.Name = "uiOffModeButton"
        Me.uiOffModeButton.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiOffModeButton.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiOffModeButton.PromptOnClick = True
        Me.uiOffModeButton.ShowFailureMessage = True
        '
        'uiOffModeLed
        '
        resources.ApplyResources(Me.uiOffModeLed, "uiOffModeLed")
        Me.uiOffModeLed.Bit = 0
        Me.uiOffModeLed.ColumnNumber = 2
        Me.uiOffModeLed.DisableUpdates = False
        Me.uiOffModeLed.LEDState = 0
        Me.uiOffModeLed.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Yellow
        Me.uiOffModeLed.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiOffModeLed.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiOffModeLed.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Yellow
        Me.uiOffModeLed.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiOffModeLed.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiOffModeLed.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Yellow
        Me.uiOffModeLed.LEDState3EndColor = System.Drawing.Color.Gray
        Me.uiOffModeLed.LEDState3StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiOffModeLed.Name = "uiOffModeLed"
        Me.uiOffModeLed.TabStop = False
        Me.uiOffModeLed.UseDescription = False
        '
        'uiAutoModeButton
        '
        resources.ApplyResources(Me.uiAutoModeButton, "uiAutoModeButton")
        Me.uiAutoModeButton.DataToSend = "1"
        Me.uiAutoModeButton.Initialized = False
        Me.uiAutoModeButton.Name = "uiAutoModeButton"
        Me.uiAutoModeButton.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiAutoModeButton.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiAutoModeButton.PromptOnClick = True
        Me.uiAutoModeButton.ShowFailureMessage = True
        '
        'uiAutoModeLed
        '
        resources.ApplyResources(Me.uiAutoModeLed, "uiAutoModeLed")
        Me.uiAutoModeLed.Bit = 0
        Me.uiAutoModeLed.ColumnNumber = 2
        Me.uiAutoModeLed.DisableUpdates = False
        Me.uiAutoModeLed.LEDState = 0
        Me.uiAutoModeLed.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Yellow
        Me.uiAutoModeLed.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiAutoModeLed.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiAutoModeLed.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Yellow
        Me.uiAutoModeLed.LEDState2EndColor = System.Drawing.Color.Green
        Me.uiAutoModeLed.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.uiAutoModeLed.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Yellow
        Me.uiAutoModeLed.LEDState3EndColor = System.Drawing.Color.Gray
        Me.uiAutoModeLed.LEDState3StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiAutoModeLed.Name = "uiAutoModeLed"
        Me.uiAutoModeLed.TabStop = False
        Me.uiAutoModeLed.UseDescription = False
        '
        'uiGenBrkrGroup
        '
        resources.ApplyResources(Me.uiGenBrkrGroup, "uiGenBrkrGroup")
        Me.uiGenBrkrGroup.ContainerNumberofColumns = 3
        Me.uiGenBrkrGroup.Controls.Add(Me.uiGenBrkrStatusLed)
        Me.uiGenBrkrGroup.Controls.Add(Me.uiGenBrkrOpnBtn)
        Me.uiGenBrkrGroup.Controls.Add(Me.uiGenBrkrClsBtn)
        Me.uiGenBrkrGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiGenBrkrGroup.Name = "uiGenBrkrGroup"
        Me.uiGenBrkrGroup.TabStop = False
        '
        'uiGenBrkrStatusLed
        '
        Me.uiGenBrkrStatusLed.Bit = 0
        Me.uiGenBrkrStatusLed.ColumnNumber = 3
        resources.ApplyResources(Me.uiGenBrkrStatusLed, "uiGenBrkrStatusLed")
        Me.uiGenBrkrStatusLed.DisableUpdates = False
        Me.uiGenBrkrStatusLed.LEDState = 0
        Me.uiGenBrkrStatusLed.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Yellow
        Me.uiGenBrkrStatusLed.LEDState1EndColor = System.Drawing.Color.Green
        Me.uiGenBrkrStatusLed.LEDState1StartColor = System.Drawing.Color.GreenYellow
        Me.uiGenBrkrStatusLed.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Yellow
        Me.uiGenBrkrStatusLed.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiGenBrkrStatusLed.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiGenBrkrStatusLed.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Yellow
        Me.uiGenBrkrStatusLed.LEDState3EndColor = System.Drawing.Color.Gray
        Me.uiGenBrkrStatusLed.LEDState3StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiGenBrkrStatusLed.Name = "uiGenBrkrStatusLed"
        Me.uiGenBrkrStatusLed.TabStop = False
        Me.uiGenBrkrStatusLed.UseDescription = False
        '
        'uiGenBrkrOpnBtn
        '
        Me.uiGenBrkrOpnBtn.DataToSend = "1"
        resources.ApplyResources(Me.uiGenBrkrOpnBtn, "uiGenBrkrOpnBtn")
        Me.uiGenBrkrOpnBtn.Initialized = False
        Me.uiGenBrkrOpnBtn.Name = "uiGenBrkrOpnBtn"
        Me.uiGenBrkrOpnBtn.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiGenBrkrOpnBtn.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiGenBrkrOpnBtn.PromptOnClick = True
        Me.uiGenBrkrOpnBtn.ShowFailureMessage = True
        '
        'uiGenBrkrClsBtn
        '
        Me.uiGenBrkrClsBtn.ColumnNumber = 2
        Me.uiGenBrkrClsBtn.DataToSend = "1"
        resources.ApplyResources(Me.uiGenBrkrClsBtn, "uiGenBrkrClsBtn")
        Me.uiGenBrkrClsBtn.Initialized = False
        Me.uiGenBrkrClsBtn.Name = "uiGenBrkrClsBtn"
        Me.uiGenBrkrClsBtn.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiGenBrkrClsBtn.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiGenBrkrClsBtn.PromptOnClick = True
        Me.uiGenBrkrClsBtn.ShowFailureMessage = True
        '
        'uiMainsBrkrGroup
        '
        resources.ApplyResources(Me.uiMainsBrkrGroup, "uiMainsBrkrGroup")
        Me.uiMainsBrkrGroup.ContainerNumberofColumns = 3
        Me.uiMainsBrkrGroup.Controls.Add(Me.uiMainsBrkrOpnBtn)
        Me.uiMainsBrkrGroup.Controls.Add(Me.uiMainsBrkrStatusLed)
        Me.uiMainsBrkrGroup.Controls.Add(Me.uiMainsBrkrClsBtn)
        Me.uiMainsBrkrGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiMainsBrkrGroup.Name = "uiMainsBrkrGroup"
        Me.uiMainsBrkrGroup.TabStop = False
        '
        'uiMainsBrkrOpnBtn
        '
        Me.uiMainsBrkrOpnBtn.DataToSend = "1"
        resources.ApplyResources(Me.uiMainsBrkrOpnBtn, "uiMainsBrkrOpnBtn")
        Me.uiMainsBrkrOpnBtn.Initialized = False
        Me.uiMainsBrkrOpnBtn.Name = "uiMainsBrkrOpnBtn"
        Me.uiMainsBrkrOpnBtn.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiMainsBrkrOpnBtn.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiMainsBrkrOpnBtn.PromptOnClick = True
        Me.uiMainsBrkrOpnBtn.ShowFailureMessage = True
        '
        'uiMainsBrkrStatusLed
        '
        Me.uiMainsBrkrStatusLed.Bit = 0
        Me.uiMainsBrkrStatusLed.ColumnNumber = 3
        resources.ApplyResources(Me.uiMainsBrkrStatusLed, "uiMainsBrkrStatusLed")
        Me.uiMainsBrkrStatusLed.DisableUpdates = False
        Me.uiMainsBrkrStatusLed.LEDState = 0
        Me.uiMainsBrkrStatusLed.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Yellow
        Me.uiMainsBrkrStatusLed.LEDState1EndColor = System.Drawing.Color.Green
        Me.uiMainsBrkrStatusLed.LEDState1StartColor = System.Drawing.Color.GreenYellow
        Me.uiMainsBrkrStatusLed.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Yellow
        Me.uiMainsBrkrStatusLed.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiMainsBrkrStatusLed.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiMainsBrkrStatusLed.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Yellow
        Me.uiMainsBrkrStatusLed.LEDState3EndColor = System.Drawing.Color.Gray
        Me.uiMainsBrkrStatusLed.LEDState3StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiMainsBrkrStatusLed.Name = "uiMainsBrkrStatusLed"
        Me.uiMainsBrkrStatusLed.TabStop = False
        Me.uiMainsBrkrStatusLed.UseDescription = False
        '
        'uiMainsBrkrClsBtn
        '
        Me.uiMainsBrkrClsBtn.ColumnNumber = 2
        Me.uiMainsBrkrClsBtn.DataToSend = "1"
        resources.ApplyResources(Me.uiMainsBrkrClsBtn, "uiMainsBrkrClsBtn")
        Me.uiMainsBrkrClsBtn.Initialized = False
        Me.uiMainsBrkrClsBtn.Name = "uiMainsBrkrClsBtn"
        Me.uiMainsBrkrClsBtn.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiMainsBrkrClsBtn.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiMainsBrkrClsBtn.PromptOnClick = True
        Me.uiMainsBrkrClsBtn.ShowFailureMessage = True
        '
        'uiGroupBrkrGroup
        '
        resources.ApplyResources(Me.uiGroupBrkrGroup, "uiGroupBrkrGroup")
        Me.uiGroupBrkrGroup.ContainerNumberofColumns = 3
        Me.uiGroupBrkrGroup.Controls.Add(Me.uiGroupBrkrOpnBtn)
        Me.uiGroupBrkrGroup.Controls.Add(Me.uiGroupBrkrStatusLed)
        Me.uiGroupBrkrGroup.Controls.Add(Me.uiGroupBrkrClsBtn)
        Me.uiGroupBrkrGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiGroupBrkrGroup.Name = "uiGroupBrkrGroup"
        Me.uiGroupBrkrGroup.TabStop = False
        '
        'uiGroupBrkrOpnBtn
        '
        Me.uiGroupBrkrOpnBtn.DataToSend = "1"
        resources.ApplyResources(Me.uiGroupBrkrOpnBtn, "uiGroupBrkrOpnBtn")
        Me.uiGroupBrkrOpnBtn.Initialized = False
        Me.uiGroupBrkrOpnBtn.Name = "uiGroupBrkrOpnBtn"
        Me.uiGroupBrkrOpnBtn.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiGroupBrkrOpnBtn.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiGroupBrkrOpnBtn.PromptOnClick = True
        Me.uiGroupBrkrOpnBtn.ShowFailureMessage = True
        '
        'uiGroupBrkrStatusLed
        '
        Me.uiGroupBrkrStatusLed.Bit = 0
        Me.uiGroupBrkrStatusLed.ColumnNumber = 3
        resources.ApplyResources(Me.uiGroupBrkrStatusLed, "uiGroupBrkrStatusLed")
        Me.uiGroupBrkrStatusLed.DisableUpdates = False
        Me.uiGroupBrkrStatusLed.LEDState = 0
        Me.uiGroupBrkrStatusLed.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Yellow
        Me.uiGroupBrkrStatusLed.LEDState1EndColor = System.Drawing.Color.Green
        Me.uiGroupBrkrStatusLed.LEDState1StartColor = System.Drawing.Color.GreenYellow
        Me.uiGroupBrkrStatusLed.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Yellow
        Me.uiGroupBrkrStatusLed.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiGroupBrkrStatusLed.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiGroupBrkrStatusLed.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Yellow
        Me.uiGroupBrkrStatusLed.LEDState3EndColor = System.Drawing.Color.Gray
        Me.uiGroupBrkrStatusLed.LEDState3StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiGroupBrkrStatusLed.Name = "uiGroupBrkrStatusLed"
        Me.uiGroupBrkrStatusLed.TabStop = False
        Me.uiGroupBrkrStatusLed.UseDescription = False
        '
        'uiGroupBrkrClsBtn
        '
        Me.uiGroupBrkrClsBtn.ColumnNumber = 2
        Me.uiGroupBrkrClsBtn.DataToSend = "1"
        resources.ApplyResources(Me.uiGroupBrkrClsBtn, "uiGroupBrkrClsBtn")
        Me.uiGroupBrkrClsBtn.Initialized = False
        Me.uiGroupBrkrClsBtn.Name = "uiGroupBrkrClsBtn"
        Me.uiGroupBrkrClsBtn.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiGroupBrkrClsBtn.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiGroupBrkrClsBtn.PromptOnClick = True
        Me.uiGroupBrkrClsBtn.ShowFailureMessage = True
        '
        'uiTieBrkrGroup
        '
        resources.ApplyResources(Me.uiTieBrkrGroup, "uiTieBrkrGroup")
        Me.uiTieBrkrGroup.ContainerNumberofColumns = 3
        Me.uiTieBrkrGroup.Controls.Add(Me.uiTieBrkrOpnBtn)
        Me.uiTieBrkrGroup.Controls.Add(Me.uiTieBrkrStatusLed)
        Me.uiTieBrkrGroup.Controls.Add(Me.uiTieBrkrClsBtn)
        Me.uiTieBrkrGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiTieBrkrGroup.Name = "uiTieBrkrGroup"
        Me.uiTieBrkrGroup.TabStop = False
        '
        'uiTieBrkrOpnBtn
        '
        Me.uiTieBrkrOpnBtn.DataToSend = "1"
        resources.ApplyResources(Me.uiTieBrkrOpnBtn, "uiTieBrkrOpnBtn")
        Me.uiTieBrkrOpnBtn.Initialized = False
        Me.uiTieBrkrOpnBtn.Name = "uiTieBrkrOpnBtn"
        Me.uiTieBrkrOpnBtn.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiTieBrkrOpnBtn.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiTieBrkrOpnBtn.PromptOnClick = True
        Me.uiTieBrkrOpnBtn.ShowFailureMessage = True
        '
        'uiTieBrkrStatusLed
        '
        Me.uiTieBrkrStatusLed.Bit = 0
        Me.uiTieBrkrStatusLed.ColumnNumber = 3
        resources.ApplyResources(Me.uiTieBrkrStatusLed, "uiTieBrkrStatusLed")
        Me.uiTieBrkrStatusLed.DisableUpdates = False
        Me.uiTieBrkrStatusLed.LEDState = 0
        Me.uiTieBrkrStatusLed.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Yellow
        Me.uiTieBrkrStatusLed.LEDState1EndColor = System.Drawing.Color.Green
        Me.uiTieBrkrStatusLed.LEDState1StartColor = System.Drawing.Color.GreenYellow
        Me.uiTieBrkrStatusLed.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Yellow
        Me.uiTieBrkrStatusLed.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiTieBrkrStatusLed.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiTieBrkrStatusLed.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Yellow
        Me.uiTieBrkrStatusLed.LEDState3EndColor = System.Drawing.Color.Gray
        Me.uiTieBrkrStatusLed.LEDState3StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiTieBrkrStatusLed.Name = "uiTieBrkrStatusLed"
        Me.uiTieBrkrStatusLed.TabStop = False
        Me.uiTieBrkrStatusLed.UseDescription = False
        '
        'uiTieBrkrClsBtn
        '
        Me.uiTieBrkrClsBtn.ColumnNumber = 2
        Me.uiTieBrkrClsBtn.DataToSend = "1"
        resources.ApplyResources(Me.uiTieBrkrClsBtn, "uiTieBrkrClsBtn")
        Me.uiTieBrkrClsBtn.Initialized = False
        Me.uiTieBrkrClsBtn.Name = "uiTieBrkrClsBtn"
        Me.uiTieBrkrClsBtn.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiTieBrkrClsBtn.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiTieBrkrClsBtn.PromptOnClick = True
        Me.uiTieBrkrClsBtn.ShowFailureMessage = True
        '
        'uiTieBrkr2Group
        '
        resources.ApplyResources(Me.uiTieBrkr2Group, "uiTieBrkr2Group")
        Me.uiTieBrkr2Group.ContainerNumberofColumns = 3
        Me.uiTieBrkr2Group.Controls.Add(Me.uiTieBrkr2OpnBtn)
        Me.uiTieBrkr2Group.Controls.Add(Me.uiTieBrkr2StatusLed)
        Me.uiTieBrkr2Group.Controls.Add(Me.uiTieBrkr2ClsBtn)
        Me.uiTieBrkr2Group.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiTieBrkr2Group.Name = "uiTieBrkr2Group"
        Me.uiTieBrkr2Group.TabStop = False
        '
        'uiTieBrkr2OpnBtn
        '
        Me.uiTieBrkr2OpnBtn.DataToSend = "1"
        resources.ApplyResources(Me.uiTieBrkr2OpnBtn, "uiTieBrkr2OpnBtn")
        Me.uiTieBrkr2OpnBtn.Initialized = False
        Me.uiTieBrkr2OpnBtn.Name = "uiTieBrkr2OpnBtn"
        Me.uiTieBrkr2OpnBtn.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiTieBrkr2OpnBtn.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiTieBrkr2OpnBtn.PromptOnClick = True
        Me.uiTieBrkr2OpnBtn.ShowFailureMessage = True
        '
        'uiTieBrkr2StatusLed
        '
        Me.uiTieBrkr2StatusLed.Bit = 0
        Me.uiTieBrkr2StatusLed.ColumnNumber = 3
        resources.ApplyResources(Me.uiTieBrkr2StatusLed, "uiTieBrkr2StatusLed")
        Me.uiTieBrkr2StatusLed.DisableUpdates = False
        Me.uiTieBrkr2StatusLed.LEDState = 0
        Me.uiTieBrkr2StatusLed.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Yellow
        Me.uiTieBrkr2StatusLed.LEDState1EndColor = System.Drawing.Color.Green
        Me.uiTieBrkr2StatusLed.LEDState1StartColor = System.Drawing.Color.GreenYellow
        Me.uiTieBrkr2StatusLed.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Yellow
        Me.uiTieBrkr2StatusLed.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiTieBrkr2StatusLed.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiTieBrkr2StatusLed.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Yellow
        Me.uiTieBrkr2StatusLed.LEDState3EndColor = System.Drawing.Color.Gray
        Me.uiTieBrkr2StatusLed.LEDState3StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiTieBrkr2StatusLed.Name = "uiTieBrkr2StatusLed"
        Me.uiTieBrkr2StatusLed.TabStop = False
        Me.uiTieBrkr2StatusLed.UseDescription = False
        '
        'uiTieBrkr2ClsBtn
        '
        Me.uiTieBrkr2ClsBtn.ColumnNumber = 2
        Me.uiTieBrkr2ClsBtn.DataToSend = "1"
        resources.ApplyResources(Me.uiTieBrkr2ClsBtn, "uiTieBrkr2ClsBtn")
        Me.uiTieBrkr2ClsBtn.Initialized = False
        Me.uiTieBrkr2ClsBtn.Name = "uiTieBrkr2ClsBtn"
        Me.uiTieBrkr2ClsBtn.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiTieBrkr2ClsBtn.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiTieBrkr2ClsBtn.PromptOnClick = True
        Me.uiTieBrkr2ClsBtn.ShowFailureMessage = True
        '
        'BaslerEnhancedGroupBox1
        '
        resources.ApplyResources(Me.BaslerEnhancedGroupBox1, "BaslerEnhancedGroupBox1")
        Me.BaslerEnhancedGroupBox1.ContainerNumberofColumns = 3
        Me.BaslerEnhancedGroupBox1.Controls.Add(Me.uiSwitch1Closed)
        Me.BaslerEnhancedGroupBox1.Controls.Add(Me.uiSwitch1Open)
        Me.BaslerEnhancedGroupBox1.Controls.Add(Me.uiSwitch1StatusLed)
        Me.BaslerEnhancedGroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BaslerEnhancedGroupBox1.Name = "BaslerEnhancedGroupBox1"
        Me.BaslerEnhancedGroupBox1.TabStop = False
        '
        'uiSwitch1Closed
        '
        Me.uiSwitch1Closed.ColumnNumber = 2
        resources.ApplyResources(Me.uiSwitch1Closed, "uiSwitch1Closed")
        Me.uiSwitch1Closed.Initialized = False
        Me.uiSwitch1Closed.Name = "uiSwitch1Closed"
        Me.uiSwitch1Closed.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiSwitch1Closed.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiSwitch1Closed.PromptOnClick = True
        Me.uiSwitch1Closed.ShowFailureMessage = True
        '
        'uiSwitch1Open
        '
        resources.ApplyResources(Me.uiSwitch1Open, "uiSwitch1Open")
        Me.uiSwitch1Open.Initialized = False
        Me.uiSwitch1Open.Name = "uiSwitch1Open"
        Me.uiSwitch1Open.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiSwitch1Open.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiSwitch1Open.PromptOnClick = True
        Me.uiSwitch1Open.ShowFailureMessage = True
        '
        'uiSwitch1StatusLed
        '
        Me.uiSwitch1StatusLed.Bit = 0
        Me.uiSwitch1StatusLed.ColumnNumber = 3
        resources.ApplyResources(Me.uiSwitch1StatusLed, "uiSwitch1StatusLed")
        Me.uiSwitch1StatusLed.DisableUpdates = False
        Me.uiSwitch1StatusLed.LEDState = 0
        Me.uiSwitch1StatusLed.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Yellow
        Me.uiSwitch1StatusLed.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiSwitch1StatusLed.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiSwitch1StatusLed.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Yellow
        Me.uiSwitch1StatusLed.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiSwitch1StatusLed.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiSwitch1StatusLed.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Yellow
        Me.uiSwitch1StatusLed.LEDState3EndColor = System.Drawing.Color.Gray
        Me.uiSwitch1StatusLed.LEDState3StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiSwitch1StatusLed.Name = "uiSwitch1StatusLed"
        Me.uiSwitch1StatusLed.TabStop = False
        Me.uiSwitch1StatusLed.UseDescription = False
        '
        'BaslerEnhancedGroupBox2
        '
        Me.BaslerEnhancedGroupBox2.ContainerNumberofColumns = 3
        Me.BaslerEnhancedGroupBox2.Controls.Add(Me.uiSwitch2Closed)
        Me.BaslerEnhancedGroupBox2.Controls.Add(Me.uiSwitch2Open)
        Me.BaslerEnhancedGroupBox2.Controls.Add(Me.uiSwitch2StatusLed)
        Me.BaslerEnhancedGroupBox2.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.BaslerEnhancedGroupBox2, "BaslerEnhancedGroupBox2")
        Me.BaslerEnhancedGroupBox2.Name = "BaslerEnhancedGroupBox2"
        Me.BaslerEnhancedGroupBox2.TabStop = False
        '
        'uiSwitch2Closed
        '
        Me.uiSwitch2Closed.ColumnNumber = 2
        resources.ApplyResources(Me.uiSwitch2Closed, "uiSwitch2Closed")
        Me.uiSwitch2Closed.Initialized = False
        Me.uiSwitch2Closed.Name = "uiSwitch2Closed"
        Me.uiSwitch2Closed.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiSwitch2Closed.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiSwitch2Closed.PromptOnClick = True
        Me.uiSwitch2Closed.ShowFailureMessage = True
        '
        'uiSwitch2Open
        '
        resources.ApplyResources(Me.uiSwitch2Open, "uiSwitch2Open")
        Me.uiSwitch2Open.Initialized = False
        Me.uiSwitch2Open.Name = "uiSwitch2Open"
        Me.uiSwitch2Open.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiSwitch2Open.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiSwitch2Open.PromptOnClick = True
        Me.uiSwitch2Open.ShowFailureMessage = True
        '
        'uiSwitch2StatusLed
        '
        Me.uiSwitch2StatusLed.Bit = 0
        Me.uiSwitch2StatusLed.ColumnNumber = 3
        resources.ApplyResources(Me.uiSwitch2StatusLed, "uiSwitch2StatusLed")
        Me.uiSwitch2StatusLed.DisableUpdates = False
        Me.uiSwitch2StatusLed.LEDState = 0
        Me.uiSwitch2StatusLed.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Yellow
        Me.uiSwitch2StatusLed.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiSwitch2StatusLed.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiSwitch2StatusLed.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Yellow
        Me.uiSwitch2StatusLed.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiSwitch2StatusLed.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiSwitch2StatusLed.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Yellow
        Me.uiSwitch2StatusLed.LEDState3EndColor = System.Drawing.Color.Gray
        Me.uiSwitch2StatusLed.LEDState3StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiSwitch2StatusLed.Name = "uiSwitch2StatusLed"
        Me.uiSwitch2StatusLed.TabStop = False
        Me.uiSwitch2StatusLed.UseDescription = False
        '
        'BaslerEnhancedGroupBox3
        '
        Me.BaslerEnhancedGroupBox3.ContainerLayoutType = Basler.IXSATRO.CustomControls.ContainerLayoutType.Fill
        Me.BaslerEnhancedGroupBox3.ContainerNumberofColumns = 3
        Me.BaslerEnhancedGroupBox3.Controls.Add(Me.uiSwitch3Closed)
        Me.BaslerEnhancedGroupBox3.Controls.Add(Me.uiSwitch3Open)
        Me.BaslerEnhancedGroupBox3.Controls.Add(Me.uiSwitch3StatusLed)
        Me.BaslerEnhancedGroupBox3.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.BaslerEnhancedGroupBox3, "BaslerEnhancedGroupBox3")
        Me.BaslerEnhancedGroupBox3.Name = "BaslerEnhancedGroupBox3"
        Me.BaslerEnhancedGroupBox3.TabStop = False
        '
        'uiSwitch3Closed
        '
        Me.uiSwitch3Closed.ColumnNumber = 2
        resources.ApplyResources(Me.uiSwitch3Closed, "uiSwitch3Closed")
        Me.uiSwitch3Closed.Initialized = False
        Me.uiSwitch3Closed.Name = "uiSwitch3Closed"
        Me.uiSwitch3Closed.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiSwitch3Closed.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiSwitch3Closed.PromptOnClick = True
        Me.uiSwitch3Closed.ShowFailureMessage = True
        '
        'uiSwitch3Open
        '
        resources.ApplyResources(Me.uiSwitch3Open, "uiSwitch3Open")
        Me.uiSwitch3Open.Initialized = False
        Me.uiSwitch3Open.Name = "uiSwitch3Open"
        Me.uiSwitch3Open.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiSwitch3Open.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiSwitch3Open.PromptOnClick = True
        Me.uiSwitch3Open.ShowFailureMessage = True
        '
        'uiSwitch3StatusLed
        '
        Me.uiSwitch3StatusLed.Bit = 0
        Me.uiSwitch3StatusLed.ColumnNumber = 3
        resources.ApplyResources(Me.uiSwitch3StatusLed, "uiSwitch3StatusLed")
        Me.uiSwitch3StatusLed.DisableUpdates = False
        Me.uiSwitch3StatusLed.LEDState = 0
        Me.uiSwitch3StatusLed.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Yellow
        Me.uiSwitch3StatusLed.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiSwitch3StatusLed.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiSwitch3StatusLed.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Yellow
        Me.uiSwitch3StatusLed.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiSwitch3StatusLed.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiSwitch3StatusLed.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Yellow
        Me.uiSwitch3StatusLed.LEDState3EndColor = System.Drawing.Color.Gray
        Me.uiSwitch3StatusLed.LEDState3StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiSwitch3StatusLed.Name = "uiSwitch3StatusLed"
        Me.uiSwitch3StatusLed.TabStop = False
        Me.uiSwitch3StatusLed.UseDescription = False
        '
        'BaslerEnhancedGroupBox4
        '
        Me.BaslerEnhancedGroupBox4.ContainerNumberofColumns = 3
        Me.BaslerEnhancedGroupBox4.Controls.Add(Me.uiSwitch4Closed)
        Me.BaslerEnhancedGroupBox4.Controls.Add(Me.uiSwitch4Open)
        Me.BaslerEnhancedGroupBox4.Controls.Add(Me.uiSwitch4StatusLed)
        Me.BaslerEnhancedGroupBox4.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.BaslerEnhancedGroupBox4, "BaslerEnhancedGroupBox4")
        Me.BaslerEnhancedGroupBox4.Name = "BaslerEnhancedGroupBox4"
        Me.BaslerEnhancedGroupBox4.TabStop = False
        '
        'uiSwitch4Closed
        '
        Me.uiSwitch4Closed.ColumnNumber = 2
        resources.ApplyResources(Me.uiSwitch4Closed, "uiSwitch4Closed")
        Me.uiSwitch4Closed.Initialized = False
        Me.uiSwitch4Closed.Name = "uiSwitch4Closed"
        Me.uiSwitch4Closed.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiSwitch4Closed.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiSwitch4Closed.PromptOnClick = True
        Me.uiSwitch4Closed.ShowFailureMessage = True
        '
        'uiSwitch4Open
        '
        resources.ApplyResources(Me.uiSwitch4Open, "uiSwitch4Open")
        Me.uiSwitch4Open.Initialized = False
        Me.uiSwitch4Open.Name = "uiSwitch4Open"
        Me.uiSwitch4Open.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiSwitch4Open.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiSwitch4Open.PromptOnClick = True
        Me.uiSwitch4Open.ShowFailureMessage = True
        '
        'uiSwitch4StatusLed
        '
        Me.uiSwitch4StatusLed.Bit = 0
        Me.uiSwitch4StatusLed.ColumnNumber = 3
        resources.ApplyResources(Me.uiSwitch4StatusLed, "uiSwitch4StatusLed")
        Me.uiSwitch4StatusLed.DisableUpdates = False
        Me.uiSwitch4StatusLed.LEDState = 0
        Me.uiSwitch4StatusLed.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Yellow
        Me.uiSwitch4StatusLed.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiSwitch4StatusLed.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiSwitch4StatusLed.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Yellow
        Me.uiSwitch4StatusLed.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiSwitch4StatusLed.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiSwitch4StatusLed.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Yellow
        Me.uiSwitch4StatusLed.LEDState3EndColor = System.Drawing.Color.Gray
        Me.uiSwitch4StatusLed.LEDState3StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiSwitch4StatusLed.Name = "uiSwitch4StatusLed"
        Me.uiSwitch4StatusLed.TabStop = False
        Me.uiSwitch4StatusLed.UseDescription = False
        '
        'BaslerEnhancedGroupBox5
        '
        Me.BaslerEnhancedGroupBox5.ContainerNumberofColumns = 3
        Me.BaslerEnhancedGroupBox5.Controls.Add(Me.uiSwitch5Closed)
        Me.BaslerEnhancedGroupBox5.Controls.Add(Me.uiSwitch5Open)
        Me.BaslerEnhancedGroupBox5.Controls.Add(Me.uiSwitch5StatusLed)
        Me.BaslerEnhancedGroupBox5.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.BaslerEnhancedGroupBox5, "BaslerEnhancedGroupBox5")
        Me.BaslerEnhancedGroupBox5.Name = "BaslerEnhancedGroupBox5"
        Me.BaslerEnhancedGroupBox5.TabStop = False
        '
        'uiSwitch5Closed
        '
        Me.uiSwitch5Closed.ColumnNumber = 2
        resources.ApplyResources(Me.uiSwitch5Closed, "uiSwitch5Closed")
        Me.uiSwitch5Closed.Initialized = False
        Me.uiSwitch5Closed.Name = "uiSwitch5Closed"
        Me.uiSwitch5Closed.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiSwitch5Closed.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiSwitch5Closed.PromptOnClick = True
        Me.uiSwitch5Closed.ShowFailureMessage = True
        '
        'uiSwitch5Open
        '
        resources.ApplyResources(Me.uiSwitch5Open, "uiSwitch5Open")
        Me.uiSwitch5Open.Initialized = False
        Me.uiSwitch5Open.Name = "uiSwitch5Open"
        Me.uiSwitch5Open.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiSwitch5Open.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiSwitch5Open.PromptOnClick = True
        Me.uiSwitch5Open.ShowFailureMessage = True
        '
        'uiSwitch5StatusLed
        '
        Me.uiSwitch5StatusLed.Bit = 0
        Me.uiSwitch5StatusLed.ColumnNumber = 3
        resources.ApplyResources(Me.uiSwitch5StatusLed, "uiSwitch5StatusLed")
        Me.uiSwitch5StatusLed.DisableUpdates = False
        Me.uiSwitch5StatusLed.LEDState = 0
        Me.uiSwitch5StatusLed.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Yellow
        Me.uiSwitch5StatusLed.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiSwitch5StatusLed.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiSwitch5StatusLed.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Yellow
        Me.uiSwitch5StatusLed.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiSwitch5StatusLed.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiSwitch5StatusLed.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Yellow
        Me.uiSwitch5StatusLed.LEDState3EndColor = System.Drawing.Color.Gray
        Me.uiSwitch5StatusLed.LEDState3StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiSwitch5StatusLed.Name = "uiSwitch5StatusLed"
        Me.uiSwitch5StatusLed.TabStop = False
        Me.uiSwitch5StatusLed.UseDescription = False
        '
        'BaslerEnhancedGroupBox6
        '
        Me.BaslerEnhancedGroupBox6.ContainerNumberofColumns = 3
        Me.BaslerEnhancedGroupBox6.Controls.Add(Me.uiSwitch6Closed)
        Me.BaslerEnhancedGroupBox6.Controls.Add(Me.uiSwitch6Open)
        Me.BaslerEnhancedGroupBox6.Controls.Add(Me.uiSwitch6StatusLed)
        Me.BaslerEnhancedGroupBox6.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.BaslerEnhancedGroupBox6, "BaslerEnhancedGroupBox6")
        Me.BaslerEnhancedGroupBox6.Name = "BaslerEnhancedGroupBox6"
        Me.BaslerEnhancedGroupBox6.TabStop = False
        '
        'uiSwitch6Closed
        '
        Me.uiSwitch6Closed.ColumnNumber = 2
        resources.ApplyResources(Me.uiSwitch6Closed, "uiSwitch6Closed")
        Me.uiSwitch6Closed.Initialized = False
        Me.uiSwitch6Closed.Name = "uiSwitch6Closed"
        Me.uiSwitch6Closed.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiSwitch6Closed.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiSwitch6Closed.PromptOnClick = True
        Me.uiSwitch6Closed.ShowFailureMessage = True
        '
        'uiSwitch6Open
        '
        resources.ApplyResources(Me.uiSwitch6Open, "uiSwitch6Open")
        Me.uiSwitch6Open.Initialized = False
        Me.uiSwitch6Open.Name = "uiSwitch6Open"
        Me.uiSwitch6Open.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiSwitch6Open.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiSwitch6Open.PromptOnClick = True
        Me.uiSwitch6Open.ShowFailureMessage = True
        '
        'uiSwitch6StatusLed
        '
        Me.uiSwitch6StatusLed.Bit = 0
        Me.uiSwitch6StatusLed.ColumnNumber = 3
        resources.ApplyResources(Me.uiSwitch6StatusLed, "uiSwitch6StatusLed")
        Me.uiSwitch6StatusLed.DisableUpdates = False
        Me.uiSwitch6StatusLed.LEDState = 0
        Me.uiSwitch6StatusLed.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Yellow
        Me.uiSwitch6StatusLed.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiSwitch6StatusLed.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiSwitch6StatusLed.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Yellow
        Me.uiSwitch6StatusLed.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiSwitch6StatusLed.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiSwitch6StatusLed.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Yellow
        Me.uiSwitch6StatusLed.LEDState3EndColor = System.Drawing.Color.Gray
        Me.uiSwitch6StatusLed.LEDState3StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiSwitch6StatusLed.Name = "uiSwitch6StatusLed"
        Me.uiSwitch6StatusLed.TabStop = False
        Me.uiSwitch6StatusLed.UseDescription = False
        '
        'ControlView
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.MinimizeBox = False
        Me.Name = "ControlView"
        Me.ShowHint = WeifenLuo.WinFormsUI.Docking.DockState.DockRightAutoHide
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.uiGenStatusPanel.ResumeLayout(False)
        Me.uiEmergencyStopPanel.ResumeLayout(False)
        Me.uiBreakerConfigGroup.ResumeLayout(False)
        Me.uiBreakerConfigGroup.PerformLayout()
        CType(Me.uiBreakerConfigDiagram, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uiEngineControlGroup.ResumeLayout(False)
        Me.uiEngineRunGroup.ResumeLayout(False)
        Me.uiGenBrkrGroup.ResumeLayout(False)
        Me.uiMainsBrkrGroup.ResumeLayout(False)
        Me.uiGroupBrkrGroup.ResumeLayout(False)
        Me.uiTieBrkrGroup.ResumeLayout(False)
        Me.uiTieBrkr2Group.ResumeLayout(False)
        Me.BaslerEnhancedGroupBox1.ResumeLayout(False)
        Me.BaslerEnhancedGroupBox2.ResumeLayout(False)
        Me.BaslerEnhancedGroupBox3.ResumeLayout(False)
        Me.BaslerEnhancedGroupBox4.ResumeLayout(False)
        Me.BaslerEnhancedGroupBox5.ResumeLayout(False)
        Me.BaslerEnhancedGroupBox6.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel

    Friend WithEvents uiEmergencyStopPanel As BaslerPanel
    Friend WithEvents uiEmergencyStopButton As BaslerButton
    Friend WithEvents uiEmergencyStopLed As BaslerBitmappedLEDAndLabel
    Friend WithEvents uiEngineControlGroup As BaslerGroupBox
    Friend WithEvents uiRemoteStop As BaslerButton
    Friend WithEvents uiRemoteStart As BaslerButton
    Friend WithEvents uiGenBrkrGroup As BaslerGroupBox
    Friend WithEvents uiGenBrkrStatusLed As BaslerBitmappedLEDAndLabel
    Friend WithEvents uiGenBrkrOpnBtn As BaslerButton
    Friend WithEvents uiGenBrkrClsBtn As BaslerButton
    Friend WithEvents uiMainsBrkrGroup As BaslerGroupBox
    Friend WithEvents uiMainsBrkrOpnBtn As BaslerButton
    Friend WithEvents uiMainsBrkrStatusLed As BaslerBitmappedLEDAndLabel
    Friend WithEvents uiMainsBrkrClsBtn As BaslerButton
    Friend WithEvents BaslerEnhancedGroupBox1 As BaslerGroupBox
    Friend WithEvents uiSwitch1Closed As BaslerButton
    Friend WithEvents uiSwitch1Open As BaslerButton
    Friend WithEvents uiSwitch1StatusLed As BaslerBitmappedLEDAndLabel
    Friend WithEvents BaslerEnhancedGroupBox2 As BaslerGroupBox
    Friend WithEvents uiSwitch2Closed As BaslerButton
    Friend WithEvents uiSwitch2Open As BaslerButton
    Friend WithEvents uiSwitch2StatusLed As BaslerBitmappedLEDAndLabel
    Friend WithEvents BaslerEnhancedGroupBox3 As BaslerGroupBox
    Friend WithEvents uiSwitch3Closed As BaslerButton
    Friend WithEvents uiSwitch3Open As BaslerButton
    Friend WithEvents uiSwitch3StatusLed As BaslerBitmappedLEDAndLabel
    Friend WithEvents BaslerEnhancedGroupBox4 As BaslerGroupBox
    Friend WithEvents uiSwitch4Closed As BaslerButton
    Friend WithEvents uiSwitch4Open As BaslerButton
    Friend WithEvents uiSwitch4StatusLed As BaslerBitmappedLEDAndLabel
    Friend WithEvents uiGenStatus As BaslerMeterValue
    Friend WithEvents uiRunModeButton As BaslerButton
    Friend WithEvents uiAutoModeButton As BaslerButton
    Friend WithEvents uiAutoModeLed As BaslerBitmappedLEDAndLabel
    Friend WithEvents uiRunModeLed As BaslerBitmappedLEDAndLabel
    Friend WithEvents uiOffModeLed As BaslerBitmappedLEDAndLabel
    Friend WithEvents uiOffModeButton As BaslerButton
    Friend WithEvents BaslerEnhancedGroupBox5 As BaslerGroupBox
    Friend WithEvents uiSwitch5Closed As BaslerButton
    Friend WithEvents uiSwitch5Open As BaslerButton
    Friend WithEvents uiSwitch5StatusLed As BaslerBitmappedLEDAndLabel
    Friend WithEvents BaslerEnhancedGroupBox6 As BaslerGroupBox
    Friend WithEvents uiSwitch6Closed As BaslerButton
    Friend WithEvents uiSwitch6Open As BaslerButton
    Friend WithEvents uiSwitch6StatusLed As BaslerBitmappedLEDAndLabel
    Friend WithEvents uiEngineRunGroup As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents uiGroupBrkrGroup As BaslerGroupBox
    Friend WithEvents uiGroupBrkrOpnBtn As BaslerButton
    Friend WithEvents uiGroupBrkrStatusLed As BaslerBitmappedLEDAndLabel
    Friend WithEvents uiGroupBrkrClsBtn As BaslerButton
    Friend WithEvents uiTieBrkrGroup As BaslerGroupBox
    Friend WithEvents uiTieBrkrOpnBtn As BaslerButton
    Friend WithEvents uiTieBrkrStatusLed As BaslerBitmappedLEDAndLabel
    Friend WithEvents uiTieBrkrClsBtn As BaslerButton
    Friend WithEvents uiBreakerConfigGroup As BaslerGroupBox
    Friend WithEvents uiBreakerConfig As BaslerLabel
    Friend WithEvents uiGenStatusPanel As BaslerGroupBox
    Friend WithEvents uiBreakerConfigDiagram As System.Windows.Forms.PictureBox
    Friend WithEvents uiTieBrkr2Group As BaslerGroupBox
    Friend WithEvents uiTieBrkr2OpnBtn As BaslerButton
    Friend WithEvents uiTieBrkr2StatusLed As BaslerBitmappedLEDAndLabel
    Friend WithEvents uiTieBrkr2ClsBtn As BaslerButton
End Class
