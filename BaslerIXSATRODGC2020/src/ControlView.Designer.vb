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
        Me.BaseBaslerEnhancedPanel = New Basler.IXSATRO.CustomControls.BaslerPanel()
        Me.uiDGC2020ControlGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiOffModeLed = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiAutoModeLed = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiOffModeButton = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiRunModeButton = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiAutoModeButton = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiRunModeLed = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiGenStatusGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiGenStatus = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.BaslerSpacer2 = New Basler.IXSATRO.CustomControls.BaslerSpacer()
        Me.uiEmergencyStopButton = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiEmergencyStopLed = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiEngineControlGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiRemoteStop = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiRemoteStart = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.uiGenBrkrGroup = New Basler.IXSATRO.CustomControls.BaslerLedAndLabelContainer()
        Me.BaslerEnhancedPanel3 = New Basler.IXSATRO.CustomControls.BaslerPanel()
        Me.uiGenBrkrOpnBtn = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiGenBrkrClsBtn = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiGenBrkrStatusLed = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiMainsBrkrGroup = New Basler.IXSATRO.CustomControls.BaslerLedAndLabelContainer()
        Me.BaslerEnhancedPanel4 = New Basler.IXSATRO.CustomControls.BaslerPanel()
        Me.uiMainsBrkrOpnBtn = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiMainsBrkrClsBtn = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiMainsBrkrStatusLed = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiSwitch1Group = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.BaslerEnhancedPanel5 = New Basler.IXSATRO.CustomControls.BaslerPanel()
        Me.uiSwitch1Open = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiSwitch1Closed = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiSwitch1StatusLed = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiSwitch2Group = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.BaslerEnhancedPanel6 = New Basler.IXSATRO.CustomControls.BaslerPanel()
        Me.uiSwitch2Open = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiSwitch2Closed = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiSwitch2StatusLed = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiSwitch3Group = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.BaslerEnhancedPanel7 = New Basler.IXSATRO.CustomControls.BaslerPanel()
        Me.uiSwitch3Open = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiSwitch3Closed = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiSwitch3StatusLed = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiSwitch4Group = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.BaslerEnhancedPanel8 = New Basler.IXSATRO.CustomControls.BaslerPanel()
        Me.uiSwitch4Open = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiSwitch4Closed = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiSwitch4StatusLed = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.BaseBaslerEnhancedPanel.SuspendLayout()
        Me.uiDGC2020ControlGroup.SuspendLayout()
        Me.uiGenStatusGroup.SuspendLayout()
        Me.uiEngineControlGroup.SuspendLayout()
        Me.uiGenBrkrGroup.SuspendLayout()
        Me.BaslerEnhancedPanel3.SuspendLayout()
        Me.uiMainsBrkrGroup.SuspendLayout()
        Me.BaslerEnhancedPanel4.SuspendLayout()
        Me.uiSwitch1Group.SuspendLayout()
        Me.BaslerEnhancedPanel5.SuspendLayout()
        Me.uiSwitch2Group.SuspendLayout()
        Me.BaslerEnhancedPanel6.SuspendLayout()
        Me.uiSwitch3Group.SuspendLayout()
        Me.BaslerEnhancedPanel7.SuspendLayout()
        Me.uiSwitch4Group.SuspendLayout()
        Me.BaslerEnhancedPanel8.SuspendLayout()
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
        resources.ApplyResources(Me.BaseBaslerEnhancedPanel, "BaseBaslerEnhancedPanel")
        Me.BaseBaslerEnhancedPanel.ContainerIgnoreInvisibleControlSize = Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType.Both
        Me.BaseBaslerEnhancedPanel.ContainerSpacingHorizontal = "0"
        Me.BaseBaslerEnhancedPanel.ContainerSpacingVertical = 0
        Me.BaseBaslerEnhancedPanel.Controls.Add(Me.uiDGC2020ControlGroup)
        Me.BaseBaslerEnhancedPanel.Controls.Add(Me.uiGenStatusGroup)
        Me.BaseBaslerEnhancedPanel.Controls.Add(Me.uiEngineControlGroup)
        Me.BaseBaslerEnhancedPanel.Controls.Add(Me.TableLayoutPanel1)
        Me.BaseBaslerEnhancedPanel.Controls.Add(Me.uiGenBrkrGroup)
        Me.BaseBaslerEnhancedPanel.Controls.Add(Me.uiMainsBrkrGroup)
        Me.BaseBaslerEnhancedPanel.Controls.Add(Me.uiSwitch1Group)
        Me.BaseBaslerEnhancedPanel.Controls.Add(Me.uiSwitch2Group)
        Me.BaseBaslerEnhancedPanel.Controls.Add(Me.uiSwitch3Group)
        Me.BaseBaslerEnhancedPanel.Controls.Add(Me.uiSwitch4Group)
        Me.BaseBaslerEnhancedPanel.Name = "BaseBaslerEnhancedPanel"
        '
        'uiDGC2020ControlGroup
        '
        Me.uiDGC2020ControlGroup.ContainerLayoutType = Basler.IXSATRO.CustomControls.ContainerLayoutType.Columns
        Me.uiDGC2020ControlGroup.ContainerMinimumColumnWidth = 0
        Me.uiDGC2020ControlGroup.ContainerNumberofColumns = 2
        Me.uiDGC2020ControlGroup.ContainerSpacingHorizontal = "5"
        Me.uiDGC2020ControlGroup.ContainerSpacingVertical = 2
        Me.uiDGC2020ControlGroup.Controls.Add(Me.uiOffModeLed)
        Me.uiDGC2020ControlGroup.Controls.Add(Me.uiAutoModeLed)
        Me.uiDGC2020ControlGroup.Controls.Add(Me.uiOffModeButton)
        Me.uiDGC2020ControlGroup.Controls.Add(Me.uiRunModeButton)
        Me.uiDGC2020ControlGroup.Controls.Add(Me.uiAutoModeButton)
        Me.uiDGC2020ControlGroup.Controls.Add(Me.uiRunModeLed)
        Me.uiDGC2020ControlGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiDGC2020ControlGroup, "uiDGC2020ControlGroup")
        Me.uiDGC2020ControlGroup.Name = "uiDGC2020ControlGroup"
        Me.uiDGC2020ControlGroup.TabStop = False
        '
        'uiOffModeLed
        '
        resources.ApplyResources(Me.uiOffModeLed, "uiOffModeLed")
        Me.uiOffModeLed.Bit = 0
        Me.uiOffModeLed.ColumnNumber = 2
        Me.uiOffModeLed.DisableUpdates = False
        Me.uiOffModeLed.LEDState = 0
        Me.uiOffModeLed.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Preset
        Me.uiOffModeLed.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiOffModeLed.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiOffModeLed.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Preset
        Me.uiOffModeLed.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiOffModeLed.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiOffModeLed.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Preset
        Me.uiOffModeLed.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiOffModeLed.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiOffModeLed.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Round
        Me.uiOffModeLed.Name = "uiOffModeLed"
        Me.uiOffModeLed.TabStop = False
        Me.uiOffModeLed.UseDescription = False
        '
        'uiAutoModeLed
        '
        resources.ApplyResources(Me.uiAutoModeLed, "uiAutoModeLed")
        Me.uiAutoModeLed.Bit = 0
        Me.uiAutoModeLed.ColumnNumber = 2
        Me.uiAutoModeLed.DisableUpdates = False
        Me.uiAutoModeLed.LEDState = 0
        Me.uiAutoModeLed.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Preset
        Me.uiAutoModeLed.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiAutoModeLed.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiAutoModeLed.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Preset
        Me.uiAutoModeLed.LEDState2EndColor = System.Drawing.Color.Green
        Me.uiAutoModeLed.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.uiAutoModeLed.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Preset
        Me.uiAutoModeLed.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiAutoModeLed.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiAutoModeLed.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Round
        Me.uiAutoModeLed.Name = "uiAutoModeLed"
        Me.uiAutoModeLed.TabStop = False
        Me.uiAutoModeLed.UseDescription = False
        '
        'uiOffModeButton
        '
        resources.ApplyResources(Me.uiOffModeButton, "uiOffModeButton")
        Me.uiOffModeButton.Name = "uiOffModeButton"
        Me.uiOffModeButton.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiOffModeButton.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiOffModeButton.PromptOnClick = True
        Me.uiOffModeButton.ShowFailureMessage = True
        '
        'uiRunModeButton
        '
        resources.ApplyResources(Me.uiRunModeButton, "uiRunModeButton")
        Me.uiRunModeButton.Name = "uiRunModeButton"
        Me.uiRunModeButton.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiRunModeButton.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiRunModeButton.PromptOnClick = True
        Me.uiRunModeButton.ShowFailureMessage = True
        '
        'uiAutoModeButton
        '
        resources.ApplyResources(Me.uiAutoModeButton, "uiAutoModeButton")
        Me.uiAutoModeButton.Name = "uiAutoModeButton"
        Me.uiAutoModeButton.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiAutoModeButton.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiAutoModeButton.PromptOnClick = True
        Me.uiAutoModeButton.ShowFailureMessage = True
        '
        'uiRunModeLed
        '
        resources.ApplyResources(Me.uiRunModeLed, "uiRunModeLed")
        Me.uiRunModeLed.Bit = 0
        Me.uiRunModeLed.ColumnNumber = 2
        Me.uiRunModeLed.DisableUpdates = False
        Me.uiRunModeLed.LEDState = 0
        Me.uiRunModeLed.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Preset
        Me.uiRunModeLed.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiRunModeLed.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiRunModeLed.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Preset
        Me.uiRunModeLed.LEDState2EndColor = System.Drawing.Color.Green
        Me.uiRunModeLed.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.uiRunModeLed.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Preset
        Me.uiRunModeLed.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiRunModeLed.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiRunModeLed.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Round
        Me.uiRunModeLed.Name = "uiRunModeLed"
        Me.uiRunModeLed.TabStop = False
        Me.uiRunModeLed.UseDescription = False
        '
        'uiGenStatusGroup
        '
        Me.uiGenStatusGroup.ContainerLayoutType = Basler.IXSATRO.CustomControls.ContainerLayoutType.Columns
        Me.uiGenStatusGroup.ContainerMinimumColumnWidth = 0
        Me.uiGenStatusGroup.ContainerNumberofColumns = 2
        Me.uiGenStatusGroup.ContainerSpacingHorizontal = "5"
        Me.uiGenStatusGroup.ContainerSpacingVertical = 5
        Me.uiGenStatusGroup.Controls.Add(Me.uiGenStatus)
        Me.uiGenStatusGroup.Controls.Add(Me.BaslerSpacer2)
        Me.uiGenStatusGroup.Controls.Add(Me.uiEmergencyStopButton)
        Me.uiGenStatusGroup.Controls.Add(Me.uiEmergencyStopLed)
        Me.uiGenStatusGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiGenStatusGroup, "uiGenStatusGroup")
        Me.uiGenStatusGroup.Name = "uiGenStatusGroup"
        Me.uiGenStatusGroup.TabStop = False
        '
        'uiGenStatus
        '
        resources.ApplyResources(Me.uiGenStatus, "uiGenStatus")
        Me.uiGenStatus.Name = "uiGenStatus"
        Me.uiGenStatus.Strings = Nothing
        Me.uiGenStatus.TabStop = False
        Me.uiGenStatus.Tag = ""
        Me.uiGenStatus.Units = ""
        Me.uiGenStatus.UseDescription = False
        Me.uiGenStatus.Value = ""
        Me.uiGenStatus.ValueLength = 137
        '
        'BaslerSpacer2
        '
        Me.BaslerSpacer2.ColumnNumber = 2
        resources.ApplyResources(Me.BaslerSpacer2, "BaslerSpacer2")
        Me.BaslerSpacer2.Name = "BaslerSpacer2"
        '
        'uiEmergencyStopButton
        '
        resources.ApplyResources(Me.uiEmergencyStopButton, "uiEmergencyStopButton")
        Me.uiEmergencyStopButton.BackColor = System.Drawing.Color.Red
        Me.uiEmergencyStopButton.ForeColor = System.Drawing.Color.White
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
        Me.uiEmergencyStopLed.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Preset
        Me.uiEmergencyStopLed.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiEmergencyStopLed.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiEmergencyStopLed.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Preset
        Me.uiEmergencyStopLed.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiEmergencyStopLed.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiEmergencyStopLed.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Preset
        Me.uiEmergencyStopLed.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiEmergencyStopLed.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiEmergencyStopLed.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Round
        Me.uiEmergencyStopLed.Name = "uiEmergencyStopLed"
        Me.uiEmergencyStopLed.TabStop = False
        Me.uiEmergencyStopLed.UseDescription = False
        '
        'uiEngineControlGroup
        '
        Me.uiEngineControlGroup.ContainerNumberofColumns = 2
        Me.uiEngineControlGroup.ContainerSpacingHorizontal = "10"
        Me.uiEngineControlGroup.Controls.Add(Me.uiRemoteStop)
        Me.uiEngineControlGroup.Controls.Add(Me.uiRemoteStart)
        Me.uiEngineControlGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiEngineControlGroup, "uiEngineControlGroup")
        Me.uiEngineControlGroup.Name = "uiEngineControlGroup"
        Me.uiEngineControlGroup.TabStop = False
        '
        'uiRemoteStop
        '
        Me.uiRemoteStop.ColumnNumber = 2
        resources.ApplyResources(Me.uiRemoteStop, "uiRemoteStop")
        Me.uiRemoteStop.Name = "uiRemoteStop"
        Me.uiRemoteStop.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiRemoteStop.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiRemoteStop.PromptOnClick = True
        Me.uiRemoteStop.ShowFailureMessage = True
        '
        'uiRemoteStart
        '
        resources.ApplyResources(Me.uiRemoteStart, "uiRemoteStart")
        Me.uiRemoteStart.Name = "uiRemoteStart"
        Me.uiRemoteStart.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiRemoteStart.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiRemoteStart.PromptOnClick = True
        Me.uiRemoteStart.ShowFailureMessage = True
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'uiGenBrkrGroup
        '
        resources.ApplyResources(Me.uiGenBrkrGroup, "uiGenBrkrGroup")
        Me.uiGenBrkrGroup.ContainerLayoutType = Basler.IXSATRO.CustomControls.ContainerLayoutType.Columns
        Me.uiGenBrkrGroup.ContainerMinimumColumnWidth = 0
        Me.uiGenBrkrGroup.ContainerNumberofColumns = 2
        Me.uiGenBrkrGroup.ContainerSpacingHorizontal = "6"
        Me.uiGenBrkrGroup.Controls.Add(Me.BaslerEnhancedPanel3)
        Me.uiGenBrkrGroup.Controls.Add(Me.uiGenBrkrStatusLed)
        Me.uiGenBrkrGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiGenBrkrGroup.Name = "uiGenBrkrGroup"
        Me.uiGenBrkrGroup.TabStop = False
        '
        'BaslerEnhancedPanel3
        '
        Me.BaslerEnhancedPanel3.ContainerIgnoreInvisibleControlSize = Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType.Both
        Me.BaslerEnhancedPanel3.ContainerNumberofColumns = 2
        Me.BaslerEnhancedPanel3.ContainerSpacingHorizontal = "10"
        Me.BaslerEnhancedPanel3.Controls.Add(Me.uiGenBrkrOpnBtn)
        Me.BaslerEnhancedPanel3.Controls.Add(Me.uiGenBrkrClsBtn)
        resources.ApplyResources(Me.BaslerEnhancedPanel3, "BaslerEnhancedPanel3")
        Me.BaslerEnhancedPanel3.Name = "BaslerEnhancedPanel3"
        '
        'uiGenBrkrOpnBtn
        '
        resources.ApplyResources(Me.uiGenBrkrOpnBtn, "uiGenBrkrOpnBtn")
        Me.uiGenBrkrOpnBtn.Name = "uiGenBrkrOpnBtn"
        Me.uiGenBrkrOpnBtn.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiGenBrkrOpnBtn.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiGenBrkrOpnBtn.PromptOnClick = True
        Me.uiGenBrkrOpnBtn.ShowFailureMessage = True
        '
        'uiGenBrkrClsBtn
        '
        Me.uiGenBrkrClsBtn.ColumnNumber = 2
        resources.ApplyResources(Me.uiGenBrkrClsBtn, "uiGenBrkrClsBtn")
        Me.uiGenBrkrClsBtn.Name = "uiGenBrkrClsBtn"
        Me.uiGenBrkrClsBtn.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiGenBrkrClsBtn.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiGenBrkrClsBtn.PromptOnClick = True
        Me.uiGenBrkrClsBtn.ShowFailureMessage = True
        '
        'uiGenBrkrStatusLed
        '
        Me.uiGenBrkrStatusLed.Bit = 8
        Me.uiGenBrkrStatusLed.ColumnNumber = 2
        resources.ApplyResources(Me.uiGenBrkrStatusLed, "uiGenBrkrStatusLed")
        Me.uiGenBrkrStatusLed.DisableUpdates = False
        Me.uiGenBrkrStatusLed.LEDState = 0
        Me.uiGenBrkrStatusLed.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Preset
        Me.uiGenBrkrStatusLed.LEDState1EndColor = System.Drawing.Color.Green
        Me.uiGenBrkrStatusLed.LEDState1StartColor = System.Drawing.Color.GreenYellow
        Me.uiGenBrkrStatusLed.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Preset
        Me.uiGenBrkrStatusLed.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiGenBrkrStatusLed.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiGenBrkrStatusLed.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Preset
        Me.uiGenBrkrStatusLed.LEDState3EndColor = System.Drawing.Color.Gray
        Me.uiGenBrkrStatusLed.LEDState3StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiGenBrkrStatusLed.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Round
        Me.uiGenBrkrStatusLed.Name = "uiGenBrkrStatusLed"
        Me.uiGenBrkrStatusLed.TabStop = False
        Me.uiGenBrkrStatusLed.UseDescription = False
        '
        'uiMainsBrkrGroup
        '
        resources.ApplyResources(Me.uiMainsBrkrGroup, "uiMainsBrkrGroup")
        Me.uiMainsBrkrGroup.ContainerLayoutType = Basler.IXSATRO.CustomControls.ContainerLayoutType.Columns
        Me.uiMainsBrkrGroup.ContainerMinimumColumnWidth = 0
        Me.uiMainsBrkrGroup.ContainerNumberofColumns = 2
        Me.uiMainsBrkrGroup.ContainerSpacingHorizontal = "6"
        Me.uiMainsBrkrGroup.Controls.Add(Me.BaslerEnhancedPanel4)
        Me.uiMainsBrkrGroup.Controls.Add(Me.uiMainsBrkrStatusLed)
        Me.uiMainsBrkrGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiMainsBrkrGroup.Name = "uiMainsBrkrGroup"
        Me.uiMainsBrkrGroup.TabStop = False
        '
        'BaslerEnhancedPanel4
        '
        Me.BaslerEnhancedPanel4.ContainerIgnoreInvisibleControlSize = Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType.Both
        Me.BaslerEnhancedPanel4.ContainerNumberofColumns = 2
        Me.BaslerEnhancedPanel4.ContainerSpacingHorizontal = "10"
        Me.BaslerEnhancedPanel4.Controls.Add(Me.uiMainsBrkrOpnBtn)
        Me.BaslerEnhancedPanel4.Controls.Add(Me.uiMainsBrkrClsBtn)
        resources.ApplyResources(Me.BaslerEnhancedPanel4, "BaslerEnhancedPanel4")
        Me.BaslerEnhancedPanel4.Name = "BaslerEnhancedPanel4"
        '
        'uiMainsBrkrOpnBtn
        '
        resources.ApplyResources(Me.uiMainsBrkrOpnBtn, "uiMainsBrkrOpnBtn")
        Me.uiMainsBrkrOpnBtn.Name = "uiMainsBrkrOpnBtn"
        Me.uiMainsBrkrOpnBtn.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiMainsBrkrOpnBtn.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiMainsBrkrOpnBtn.PromptOnClick = True
        Me.uiMainsBrkrOpnBtn.ShowFailureMessage = True
        '
        'uiMainsBrkrClsBtn
        '
        Me.uiMainsBrkrClsBtn.ColumnNumber = 2
        resources.ApplyResources(Me.uiMainsBrkrClsBtn, "uiMainsBrkrClsBtn")
        Me.uiMainsBrkrClsBtn.Name = "uiMainsBrkrClsBtn"
        Me.uiMainsBrkrClsBtn.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiMainsBrkrClsBtn.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiMainsBrkrClsBtn.PromptOnClick = True
        Me.uiMainsBrkrClsBtn.ShowFailureMessage = True
        '
        'uiMainsBrkrStatusLed
        '
        Me.uiMainsBrkrStatusLed.Bit = 7
        Me.uiMainsBrkrStatusLed.ColumnNumber = 2
        resources.ApplyResources(Me.uiMainsBrkrStatusLed, "uiMainsBrkrStatusLed")
        Me.uiMainsBrkrStatusLed.DisableUpdates = False
        Me.uiMainsBrkrStatusLed.LEDState = 0
        Me.uiMainsBrkrStatusLed.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Preset
        Me.uiMainsBrkrStatusLed.LEDState1EndColor = System.Drawing.Color.Green
        Me.uiMainsBrkrStatusLed.LEDState1StartColor = System.Drawing.Color.GreenYellow
        Me.uiMainsBrkrStatusLed.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Preset
        Me.uiMainsBrkrStatusLed.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiMainsBrkrStatusLed.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiMainsBrkrStatusLed.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Preset
        Me.uiMainsBrkrStatusLed.LEDState3EndColor = System.Drawing.Color.Gray
        Me.uiMainsBrkrStatusLed.LEDState3StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiMainsBrkrStatusLed.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Round
        Me.uiMainsBrkrStatusLed.Name = "uiMainsBrkrStatusLed"
        Me.uiMainsBrkrStatusLed.TabStop = False
        Me.uiMainsBrkrStatusLed.UseDescription = False
        '
        'uiSwitch1Group
        '
        resources.ApplyResources(Me.uiSwitch1Group, "uiSwitch1Group")
        Me.uiSwitch1Group.ContainerLayoutType = Basler.IXSATRO.CustomControls.ContainerLayoutType.Columns
        Me.uiSwitch1Group.ContainerMinimumColumnWidth = 0
        Me.uiSwitch1Group.ContainerNumberofColumns = 2
        Me.uiSwitch1Group.ContainerSpacingHorizontal = "6"
        Me.uiSwitch1Group.Controls.Add(Me.BaslerEnhancedPanel5)
        Me.uiSwitch1Group.Controls.Add(Me.uiSwitch1StatusLed)
        Me.uiSwitch1Group.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiSwitch1Group.Name = "uiSwitch1Group"
        Me.uiSwitch1Group.TabStop = False
        '
        'BaslerEnhancedPanel5
        '
        Me.BaslerEnhancedPanel5.ContainerIgnoreInvisibleControlSize = Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType.Both
        Me.BaslerEnhancedPanel5.ContainerNumberofColumns = 2
        Me.BaslerEnhancedPanel5.ContainerSpacingHorizontal = "10"
        Me.BaslerEnhancedPanel5.Controls.Add(Me.uiSwitch1Open)
        Me.BaslerEnhancedPanel5.Controls.Add(Me.uiSwitch1Closed)
        resources.ApplyResources(Me.BaslerEnhancedPanel5, "BaslerEnhancedPanel5")
        Me.BaslerEnhancedPanel5.Name = "BaslerEnhancedPanel5"
        '
        'uiSwitch1Open
        '
        resources.ApplyResources(Me.uiSwitch1Open, "uiSwitch1Open")
        Me.uiSwitch1Open.Name = "uiSwitch1Open"
        Me.uiSwitch1Open.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiSwitch1Open.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiSwitch1Open.PromptOnClick = True
        Me.uiSwitch1Open.ShowFailureMessage = True
        '
        'uiSwitch1Closed
        '
        Me.uiSwitch1Closed.ColumnNumber = 2
        resources.ApplyResources(Me.uiSwitch1Closed, "uiSwitch1Closed")
        Me.uiSwitch1Closed.Name = "uiSwitch1Closed"
        Me.uiSwitch1Closed.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiSwitch1Closed.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiSwitch1Closed.PromptOnClick = True
        Me.uiSwitch1Closed.ShowFailureMessage = True
        '
        'uiSwitch1StatusLed
        '
        Me.uiSwitch1StatusLed.Bit = 0
        Me.uiSwitch1StatusLed.ColumnNumber = 2
        resources.ApplyResources(Me.uiSwitch1StatusLed, "uiSwitch1StatusLed")
        Me.uiSwitch1StatusLed.DisableUpdates = False
        Me.uiSwitch1StatusLed.LEDState = 0
        Me.uiSwitch1StatusLed.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Preset
        Me.uiSwitch1StatusLed.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiSwitch1StatusLed.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiSwitch1StatusLed.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Preset
        Me.uiSwitch1StatusLed.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiSwitch1StatusLed.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiSwitch1StatusLed.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Preset
        Me.uiSwitch1StatusLed.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiSwitch1StatusLed.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiSwitch1StatusLed.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Round
        Me.uiSwitch1StatusLed.Name = "uiSwitch1StatusLed"
        Me.uiSwitch1StatusLed.TabStop = False
        Me.uiSwitch1StatusLed.UseDescription = False
        '
        'uiSwitch2Group
        '
        Me.uiSwitch2Group.ContainerLayoutType = Basler.IXSATRO.CustomControls.ContainerLayoutType.Columns
        Me.uiSwitch2Group.ContainerMinimumColumnWidth = 0
        Me.uiSwitch2Group.ContainerNumberofColumns = 2
        Me.uiSwitch2Group.ContainerSpacingHorizontal = "5"
        Me.uiSwitch2Group.Controls.Add(Me.BaslerEnhancedPanel6)
        Me.uiSwitch2Group.Controls.Add(Me.uiSwitch2StatusLed)
        Me.uiSwitch2Group.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiSwitch2Group, "uiSwitch2Group")
        Me.uiSwitch2Group.Name = "uiSwitch2Group"
        Me.uiSwitch2Group.TabStop = False
        '
        'BaslerEnhancedPanel6
        '
        Me.BaslerEnhancedPanel6.ContainerIgnoreInvisibleControlSize = Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType.Both
        Me.BaslerEnhancedPanel6.ContainerNumberofColumns = 2
        Me.BaslerEnhancedPanel6.ContainerSpacingHorizontal = "10"
        Me.BaslerEnhancedPanel6.Controls.Add(Me.uiSwitch2Open)
        Me.BaslerEnhancedPanel6.Controls.Add(Me.uiSwitch2Closed)
        resources.ApplyResources(Me.BaslerEnhancedPanel6, "BaslerEnhancedPanel6")
        Me.BaslerEnhancedPanel6.Name = "BaslerEnhancedPanel6"
        '
        'uiSwitch2Open
        '
        resources.ApplyResources(Me.uiSwitch2Open, "uiSwitch2Open")
        Me.uiSwitch2Open.Name = "uiSwitch2Open"
        Me.uiSwitch2Open.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiSwitch2Open.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiSwitch2Open.PromptOnClick = True
        Me.uiSwitch2Open.ShowFailureMessage = True
        '
        'uiSwitch2Closed
        '
        Me.uiSwitch2Closed.ColumnNumber = 2
        resources.ApplyResources(Me.uiSwitch2Closed, "uiSwitch2Closed")
        Me.uiSwitch2Closed.Name = "uiSwitch2Closed"
        Me.uiSwitch2Closed.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiSwitch2Closed.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiSwitch2Closed.PromptOnClick = True
        Me.uiSwitch2Closed.ShowFailureMessage = True
        '
        'uiSwitch2StatusLed
        '
        Me.uiSwitch2StatusLed.Bit = 0
        Me.uiSwitch2StatusLed.ColumnNumber = 2
        resources.ApplyResources(Me.uiSwitch2StatusLed, "uiSwitch2StatusLed")
        Me.uiSwitch2StatusLed.DisableUpdates = False
        Me.uiSwitch2StatusLed.LEDState = 0
        Me.uiSwitch2StatusLed.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Preset
        Me.uiSwitch2StatusLed.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiSwitch2StatusLed.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiSwitch2StatusLed.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Preset
        Me.uiSwitch2StatusLed.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiSwitch2StatusLed.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiSwitch2StatusLed.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Preset
        Me.uiSwitch2StatusLed.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiSwitch2StatusLed.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiSwitch2StatusLed.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Round
        Me.uiSwitch2StatusLed.Name = "uiSwitch2StatusLed"
        Me.uiSwitch2StatusLed.TabStop = False
        Me.uiSwitch2StatusLed.UseDescription = False
        '
        'uiSwitch3Group
        '
        Me.uiSwitch3Group.ContainerLayoutType = Basler.IXSATRO.CustomControls.ContainerLayoutType.Columns
        Me.uiSwitch3Group.ContainerMinimumColumnWidth = 0
        Me.uiSwitch3Group.ContainerNumberofColumns = 2
        Me.uiSwitch3Group.ContainerSpacingHorizontal = "5"
        Me.uiSwitch3Group.Controls.Add(Me.BaslerEnhancedPanel7)
        Me.uiSwitch3Group.Controls.Add(Me.uiSwitch3StatusLed)
        Me.uiSwitch3Group.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiSwitch3Group, "uiSwitch3Group")
        Me.uiSwitch3Group.Name = "uiSwitch3Group"
        Me.uiSwitch3Group.TabStop = False
        '
        'BaslerEnhancedPanel7
        '
        Me.BaslerEnhancedPanel7.ContainerIgnoreInvisibleControlSize = Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType.Both
        Me.BaslerEnhancedPanel7.ContainerNumberofColumns = 2
        Me.BaslerEnhancedPanel7.ContainerSpacingHorizontal = "10"
        Me.BaslerEnhancedPanel7.Controls.Add(Me.uiSwitch3Open)
        Me.BaslerEnhancedPanel7.Controls.Add(Me.uiSwitch3Closed)
        resources.ApplyResources(Me.BaslerEnhancedPanel7, "BaslerEnhancedPanel7")
        Me.BaslerEnhancedPanel7.Name = "BaslerEnhancedPanel7"
        '
        'uiSwitch3Open
        '
        resources.ApplyResources(Me.uiSwitch3Open, "uiSwitch3Open")
        Me.uiSwitch3Open.Name = "uiSwitch3Open"
        Me.uiSwitch3Open.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiSwitch3Open.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiSwitch3Open.PromptOnClick = True
        Me.uiSwitch3Open.ShowFailureMessage = True
        '
        'uiSwitch3Closed
        '
        Me.uiSwitch3Closed.ColumnNumber = 2
        resources.ApplyResources(Me.uiSwitch3Closed, "uiSwitch3Closed")
        Me.uiSwitch3Closed.Name = "uiSwitch3Closed"
        Me.uiSwitch3Closed.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiSwitch3Closed.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiSwitch3Closed.PromptOnClick = True
        Me.uiSwitch3Closed.ShowFailureMessage = True
        '
        'uiSwitch3StatusLed
        '
        Me.uiSwitch3StatusLed.Bit = 0
        Me.uiSwitch3StatusLed.ColumnNumber = 2
        resources.ApplyResources(Me.uiSwitch3StatusLed, "uiSwitch3StatusLed")
        Me.uiSwitch3StatusLed.DisableUpdates = False
        Me.uiSwitch3StatusLed.LEDState = 0
        Me.uiSwitch3StatusLed.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Preset
        Me.uiSwitch3StatusLed.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiSwitch3StatusLed.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiSwitch3StatusLed.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Preset
        Me.uiSwitch3StatusLed.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiSwitch3StatusLed.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiSwitch3StatusLed.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Preset
        Me.uiSwitch3StatusLed.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiSwitch3StatusLed.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiSwitch3StatusLed.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Round
        Me.uiSwitch3StatusLed.Name = "uiSwitch3StatusLed"
        Me.uiSwitch3StatusLed.TabStop = False
        Me.uiSwitch3StatusLed.UseDescription = False
        '
        'uiSwitch4Group
        '
        Me.uiSwitch4Group.ContainerLayoutType = Basler.IXSATRO.CustomControls.ContainerLayoutType.Columns
        Me.uiSwitch4Group.ContainerMinimumColumnWidth = 0
        Me.uiSwitch4Group.ContainerNumberofColumns = 2
        Me.uiSwitch4Group.ContainerSpacingHorizontal = "5"
        Me.uiSwitch4Group.Controls.Add(Me.BaslerEnhancedPanel8)
        Me.uiSwitch4Group.Controls.Add(Me.uiSwitch4StatusLed)
        Me.uiSwitch4Group.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiSwitch4Group, "uiSwitch4Group")
        Me.uiSwitch4Group.Name = "uiSwitch4Group"
        Me.uiSwitch4Group.TabStop = False
        '
        'BaslerEnhancedPanel8
        '
        Me.BaslerEnhancedPanel8.ContainerIgnoreInvisibleControlSize = Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType.Both
        Me.BaslerEnhancedPanel8.ContainerNumberofColumns = 2
        Me.BaslerEnhancedPanel8.ContainerSpacingHorizontal = "10"
        Me.BaslerEnhancedPanel8.Controls.Add(Me.uiSwitch4Open)
        Me.BaslerEnhancedPanel8.Controls.Add(Me.uiSwitch4Closed)
        resources.ApplyResources(Me.BaslerEnhancedPanel8, "BaslerEnhancedPanel8")
        Me.BaslerEnhancedPanel8.Name = "BaslerEnhancedPanel8"
        '
        'uiSwitch4Open
        '
        resources.ApplyResources(Me.uiSwitch4Open, "uiSwitch4Open")
        Me.uiSwitch4Open.Name = "uiSwitch4Open"
        Me.uiSwitch4Open.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiSwitch4Open.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiSwitch4Open.PromptOnClick = True
        Me.uiSwitch4Open.ShowFailureMessage = True
        '
        'uiSwitch4Closed
        '
        Me.uiSwitch4Closed.ColumnNumber = 2
        resources.ApplyResources(Me.uiSwitch4Closed, "uiSwitch4Closed")
        Me.uiSwitch4Closed.Name = "uiSwitch4Closed"
        Me.uiSwitch4Closed.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiSwitch4Closed.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiSwitch4Closed.PromptOnClick = True
        Me.uiSwitch4Closed.ShowFailureMessage = True
        '
        'uiSwitch4StatusLed
        '
        Me.uiSwitch4StatusLed.Bit = 0
        Me.uiSwitch4StatusLed.ColumnNumber = 2
        resources.ApplyResources(Me.uiSwitch4StatusLed, "uiSwitch4StatusLed")
        Me.uiSwitch4StatusLed.DisableUpdates = False
        Me.uiSwitch4StatusLed.LEDState = 0
        Me.uiSwitch4StatusLed.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Preset
        Me.uiSwitch4StatusLed.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiSwitch4StatusLed.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiSwitch4StatusLed.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Preset
        Me.uiSwitch4StatusLed.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiSwitch4StatusLed.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiSwitch4StatusLed.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Preset
        Me.uiSwitch4StatusLed.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiSwitch4StatusLed.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiSwitch4StatusLed.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Round
        Me.uiSwitch4StatusLed.Name = "uiSwitch4StatusLed"
        Me.uiSwitch4StatusLed.TabStop = False
        Me.uiSwitch4StatusLed.UseDescription = False
        '
        'ControlView
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.BaseBaslerEnhancedPanel)
        Me.MinimizeBox = False
        Me.Name = "ControlView"
        Me.ShowHint = WeifenLuo.WinFormsUI.Docking.DockState.DockRightAutoHide
        Me.TabText = ""
        Me.BaseBaslerEnhancedPanel.ResumeLayout(False)
        Me.BaseBaslerEnhancedPanel.PerformLayout()
        Me.uiDGC2020ControlGroup.ResumeLayout(False)
        Me.uiGenStatusGroup.ResumeLayout(False)
        Me.uiGenStatusGroup.PerformLayout()
        Me.uiEngineControlGroup.ResumeLayout(False)
        Me.uiGenBrkrGroup.ResumeLayout(False)
        Me.BaslerEnhancedPanel3.ResumeLayout(False)
        Me.uiMainsBrkrGroup.ResumeLayout(False)
        Me.BaslerEnhancedPanel4.ResumeLayout(False)
        Me.uiSwitch1Group.ResumeLayout(False)
        Me.BaslerEnhancedPanel5.ResumeLayout(False)
        Me.uiSwitch2Group.ResumeLayout(False)
        Me.BaslerEnhancedPanel6.ResumeLayout(False)
        Me.uiSwitch3Group.ResumeLayout(False)
        Me.BaslerEnhancedPanel7.ResumeLayout(False)
        Me.uiSwitch4Group.ResumeLayout(False)
        Me.BaslerEnhancedPanel8.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BaseBaslerEnhancedPanel As Basler.IXSATRO.CustomControls.BaslerPanel
    Friend WithEvents uiDGC2020ControlGroup As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiOffModeLed As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiAutoModeLed As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiOffModeButton As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiRunModeButton As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiAutoModeButton As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiRunModeLed As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiGenStatus As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiGenStatusGroup As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiEmergencyStopButton As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiEmergencyStopLed As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiEngineControlGroup As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiRemoteStop As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiRemoteStart As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents uiGenBrkrGroup As Basler.IXSATRO.CustomControls.BaslerLedAndLabelContainer
    Friend WithEvents uiGenBrkrStatusLed As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiGenBrkrOpnBtn As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiGenBrkrClsBtn As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiMainsBrkrGroup As Basler.IXSATRO.CustomControls.BaslerLedAndLabelContainer
    Friend WithEvents uiMainsBrkrOpnBtn As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiMainsBrkrClsBtn As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiSwitch1Group As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiSwitch1Closed As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiSwitch1Open As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiSwitch1StatusLed As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiSwitch2Group As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiSwitch2Closed As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiSwitch2Open As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiSwitch2StatusLed As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiSwitch3Group As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiSwitch3Closed As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiSwitch3Open As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiSwitch3StatusLed As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiSwitch4Group As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiSwitch4Closed As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiSwitch4Open As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiSwitch4StatusLed As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiMainsBrkrStatusLed As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents BaslerEnhancedPanel3 As Basler.IXSATRO.CustomControls.BaslerPanel
    Friend WithEvents BaslerEnhancedPanel4 As Basler.IXSATRO.CustomControls.BaslerPanel
    Friend WithEvents BaslerEnhancedPanel5 As Basler.IXSATRO.CustomControls.BaslerPanel
    Friend WithEvents BaslerEnhancedPanel6 As Basler.IXSATRO.CustomControls.BaslerPanel
    Friend WithEvents BaslerEnhancedPanel7 As Basler.IXSATRO.CustomControls.BaslerPanel
    Friend WithEvents BaslerEnhancedPanel8 As Basler.IXSATRO.CustomControls.BaslerPanel
    Friend WithEvents BaslerSpacer2 As Basler.IXSATRO.CustomControls.BaslerSpacer

End Class
