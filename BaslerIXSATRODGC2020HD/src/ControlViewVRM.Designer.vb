<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ControlViewVRM
    Inherits Basler.IXSATRO.MainLibrary.BaseMeterView

    'UserControl overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ControlViewVRM))
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.uiStartStopGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiStopBtn = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiStartBtn = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiStartLed = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.uiStopLed = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.uiAvrFcrGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiFCRBtn = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiAVRBtn = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiFCRLed = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.uiAVRLed = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.uiSetpointPPGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiPP5Led = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.uiSetPP5Btn = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiPP4Led = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.uiSetPP4Btn = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiPP3Led = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.uiSetPP3Btn = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiPP2Led = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.uiPP1Led = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.uiSetPP2Btn = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiSetPP1Btn = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.BaslerGroupBox1 = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiAVRSetpoint = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiFCRSetpoint = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiSetpointFineAdjust = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiLowerBtn = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiRaiseBtn = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiReturnSetpoint = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiReturnBtn = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.BaslerGroupBox2 = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiSetpointUpperLimitLed = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.uiSetpointLowerLimitLed = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.uiNullBalanceGroupBox = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiOELStatusLED = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.uiSoftStartStatusLED = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.uiUnderFrequencyStatusLED = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.uiUELStatusLED = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.uiNullBalanceStatusLed = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.FlowLayoutPanel2.SuspendLayout()
        Me.uiStartStopGroup.SuspendLayout()
        Me.uiAvrFcrGroup.SuspendLayout()
        Me.uiSetpointPPGroup.SuspendLayout()
        Me.BaslerGroupBox1.SuspendLayout()
        Me.uiSetpointFineAdjust.SuspendLayout()
        Me.uiReturnSetpoint.SuspendLayout()
        Me.BaslerGroupBox2.SuspendLayout()
        Me.uiNullBalanceGroupBox.SuspendLayout()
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
        'FlowLayoutPanel2
        '
        resources.ApplyResources(Me.FlowLayoutPanel2, "FlowLayoutPanel2")
        Me.FlowLayoutPanel2.Controls.Add(Me.uiStartStopGroup)
        Me.FlowLayoutPanel2.Controls.Add(Me.uiAvrFcrGroup)
        Me.FlowLayoutPanel2.Controls.Add(Me.uiSetpointPPGroup)
        Me.FlowLayoutPanel2.Controls.Add(Me.BaslerGroupBox1)
        Me.FlowLayoutPanel2.Controls.Add(Me.uiSetpointFineAdjust)
        Me.FlowLayoutPanel2.Controls.Add(Me.uiReturnSetpoint)
        Me.FlowLayoutPanel2.Controls.Add(Me.BaslerGroupBox2)
        Me.FlowLayoutPanel2.Controls.Add(Me.uiNullBalanceGroupBox)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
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
        Me.uiStopBtn.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiStopBtn.PromptOnClick = True
        Me.uiStopBtn.ShowFailureMessage = True
        '
        'uiStartBtn
        '
        resources.ApplyResources(Me.uiStartBtn, "uiStartBtn")
        Me.uiStartBtn.Initialized = False
        Me.uiStartBtn.Name = "uiStartBtn"
        Me.uiStartBtn.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiStartBtn.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiStartBtn.PromptOnClick = True
        Me.uiStartBtn.ShowFailureMessage = True
        '
        'uiStartLed
        '
        Me.uiStartLed.Bit = 0
        Me.uiStartLed.ColumnNumber = 3
        resources.ApplyResources(Me.uiStartLed, "uiStartLed")
        Me.uiStartLed.DisableUpdates = False
        Me.uiStartLed.LEDState = 0
        Me.uiStartLed.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Gray
        Me.uiStartLed.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiStartLed.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiStartLed.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Gray
        Me.uiStartLed.LEDState2EndColor = System.Drawing.Color.Green
        Me.uiStartLed.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.uiStartLed.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Gray
        Me.uiStartLed.LEDState3EndColor = System.Drawing.Color.Red
        Me.uiStartLed.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.uiStartLed.Name = "uiStartLed"
        Me.uiStartLed.UpdateDescription = False
        '
        'uiStopLed
        '
        Me.uiStopLed.Bit = 0
        Me.uiStopLed.ColumnNumber = 3
        resources.ApplyResources(Me.uiStopLed, "uiStopLed")
        Me.uiStopLed.DisableUpdates = False
        Me.uiStopLed.LEDState = 0
        Me.uiStopLed.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Gray
        Me.uiStopLed.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiStopLed.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiStopLed.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Gray
        Me.uiStopLed.LEDState2EndColor = System.Drawing.Color.Green
        Me.uiStopLed.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.uiStopLed.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Gray
        Me.uiStopLed.LEDState3EndColor = System.Drawing.Color.Red
        Me.uiStopLed.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.uiStopLed.Name = "uiStopLed"
        Me.uiStopLed.UpdateDescription = False
        '
        'uiAvrFcrGroup
        '
        Me.uiAvrFcrGroup.ContainerNumberofColumns = 3
        Me.uiAvrFcrGroup.Controls.Add(Me.uiFCRBtn)
        Me.uiAvrFcrGroup.Controls.Add(Me.uiAVRBtn)
        Me.uiAvrFcrGroup.Controls.Add(Me.uiFCRLed)
        Me.uiAvrFcrGroup.Controls.Add(Me.uiAVRLed)
        Me.uiAvrFcrGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiAvrFcrGroup, "uiAvrFcrGroup")
        Me.uiAvrFcrGroup.Name = "uiAvrFcrGroup"
        Me.uiAvrFcrGroup.TabStop = False
        '
        'uiFCRBtn
        '
        Me.uiFCRBtn.ColumnNumber = 2
        resources.ApplyResources(Me.uiFCRBtn, "uiFCRBtn")
        Me.uiFCRBtn.Initialized = False
        Me.uiFCRBtn.Name = "uiFCRBtn"
        Me.uiFCRBtn.PromptAcceptResult = System.Windows.Forms.DialogResult.None
        Me.uiFCRBtn.PromptButtons = System.Windows.Forms.MessageBoxButtons.OK
        Me.uiFCRBtn.PromptOnClick = False
        Me.uiFCRBtn.ShowFailureMessage = True
        '
        'uiAVRBtn
        '
        resources.ApplyResources(Me.uiAVRBtn, "uiAVRBtn")
        Me.uiAVRBtn.Initialized = False
        Me.uiAVRBtn.Name = "uiAVRBtn"
        Me.uiAVRBtn.PromptAcceptResult = System.Windows.Forms.DialogResult.None
        Me.uiAVRBtn.PromptButtons = System.Windows.Forms.MessageBoxButtons.OK
        Me.uiAVRBtn.PromptOnClick = False
        Me.uiAVRBtn.ShowFailureMessage = True
        '
        'uiFCRLed
        '
        Me.uiFCRLed.Bit = 0
        Me.uiFCRLed.ColumnNumber = 3
        resources.ApplyResources(Me.uiFCRLed, "uiFCRLed")
        Me.uiFCRLed.DisableUpdates = False
        Me.uiFCRLed.LEDState = 0
        Me.uiFCRLed.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Gray
        Me.uiFCRLed.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiFCRLed.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiFCRLed.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Gray
        Me.uiFCRLed.LEDState2EndColor = System.Drawing.Color.Green
        Me.uiFCRLed.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.uiFCRLed.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Gray
        Me.uiFCRLed.LEDState3EndColor = System.Drawing.Color.Red
        Me.uiFCRLed.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.uiFCRLed.Name = "uiFCRLed"
        Me.uiFCRLed.UpdateDescription = False
        '
        'uiAVRLed
        '
        Me.uiAVRLed.Bit = 0
        Me.uiAVRLed.ColumnNumber = 3
        resources.ApplyResources(Me.uiAVRLed, "uiAVRLed")
        Me.uiAVRLed.DisableUpdates = False
        Me.uiAVRLed.LEDState = 0
        Me.uiAVRLed.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Gray
        Me.uiAVRLed.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiAVRLed.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiAVRLed.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Gray
        Me.uiAVRLed.LEDState2EndColor = System.Drawing.Color.Green
        Me.uiAVRLed.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.uiAVRLed.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Gray
        Me.uiAVRLed.LEDState3EndColor = System.Drawing.Color.Red
        Me.uiAVRLed.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.uiAVRLed.Name = "uiAVRLed"
        Me.uiAVRLed.UpdateDescription = False
        '
        'uiSetpointPPGroup
        '
        Me.uiSetpointPPGroup.ContainerLayoutType = Basler.IXSATRO.CustomControls.ContainerLayoutType.Vertical
        Me.uiSetpointPPGroup.ContainerNumberofColumns = 2
        Me.uiSetpointPPGroup.Controls.Add(Me.uiPP5Led)
        Me.uiSetpointPPGroup.Controls.Add(Me.uiSetPP5Btn)
        Me.uiSetpointPPGroup.Controls.Add(Me.uiPP4Led)
        Me.uiSetpointPPGroup.Controls.Add(Me.uiSetPP4Btn)
        Me.uiSetpointPPGroup.Controls.Add(Me.uiPP3Led)
        Me.uiSetpointPPGroup.Controls.Add(Me.uiSetPP3Btn)
        Me.uiSetpointPPGroup.Controls.Add(Me.uiPP2Led)
        Me.uiSetpointPPGroup.Controls.Add(Me.uiPP1Led)
        Me.uiSetpointPPGroup.Controls.Add(Me.uiSetPP2Btn)
        Me.uiSetpointPPGroup.Controls.Add(Me.uiSetPP1Btn)
        Me.uiSetpointPPGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiSetpointPPGroup, "uiSetpointPPGroup")
        Me.uiSetpointPPGroup.Name = "uiSetpointPPGroup"
        Me.uiSetpointPPGroup.TabStop = False
        '
        'uiPP5Led
        '
        Me.uiPP5Led.Bit = 0
        Me.uiPP5Led.ColumnNumber = 2
        resources.ApplyResources(Me.uiPP5Led, "uiPP5Led")
        Me.uiPP5Led.DisableUpdates = False
        Me.uiPP5Led.LEDState = 0
        Me.uiPP5Led.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Gray
        Me.uiPP5Led.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiPP5Led.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiPP5Led.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Gray
        Me.uiPP5Led.LEDState2EndColor = System.Drawing.Color.Green
        Me.uiPP5Led.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.uiPP5Led.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Gray
        Me.uiPP5Led.LEDState3EndColor = System.Drawing.Color.Red
        Me.uiPP5Led.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.uiPP5Led.Name = "uiPP5Led"
        Me.uiPP5Led.UpdateDescription = False
        '
        'uiSetPP5Btn
        '
        resources.ApplyResources(Me.uiSetPP5Btn, "uiSetPP5Btn")
        Me.uiSetPP5Btn.Initialized = False
        Me.uiSetPP5Btn.Name = "uiSetPP5Btn"
        Me.uiSetPP5Btn.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiSetPP5Btn.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiSetPP5Btn.PromptOnClick = False
        Me.uiSetPP5Btn.ShowFailureMessage = True
        '
        'uiPP4Led
        '
        Me.uiPP4Led.Bit = 0
        Me.uiPP4Led.ColumnNumber = 2
        resources.ApplyResources(Me.uiPP4Led, "uiPP4Led")
        Me.uiPP4Led.DisableUpdates = False
        Me.uiPP4Led.LEDState = 0
        Me.uiPP4Led.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Gray
        Me.uiPP4Led.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiPP4Led.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiPP4Led.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Gray
        Me.uiPP4Led.LEDState2EndColor = System.Drawing.Color.Green
        Me.uiPP4Led.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.uiPP4Led.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Gray
        Me.uiPP4Led.LEDState3EndColor = System.Drawing.Color.Red
        Me.uiPP4Led.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.uiPP4Led.Name = "uiPP4Led"
        Me.uiPP4Led.UpdateDescription = False
        '
        'uiSetPP4Btn
        '
        resources.ApplyResources(Me.uiSetPP4Btn, "uiSetPP4Btn")
        Me.uiSetPP4Btn.Initialized = False
        Me.uiSetPP4Btn.Name = "uiSetPP4Btn"
        Me.uiSetPP4Btn.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiSetPP4Btn.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiSetPP4Btn.PromptOnClick = False
        Me.uiSetPP4Btn.ShowFailureMessage = True
        '
        'uiPP3Led
        '
        Me.uiPP3Led.Bit = 0
        Me.uiPP3Led.ColumnNumber = 2
        resources.ApplyResources(Me.uiPP3Led, "uiPP3Led")
        Me.uiPP3Led.DisableUpdates = False
        Me.uiPP3Led.LEDState = 0
        Me.uiPP3Led.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Gray
        Me.uiPP3Led.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiPP3Led.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiPP3Led.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Gray
        Me.uiPP3Led.LEDState2EndColor = System.Drawing.Color.Green
        Me.uiPP3Led.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.uiPP3Led.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Gray
        Me.uiPP3Led.LEDState3EndColor = System.Drawing.Color.Red
        Me.uiPP3Led.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.uiPP3Led.Name = "uiPP3Led"
        Me.uiPP3Led.UpdateDescription = False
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
        'uiPP2Led
        '
        Me.uiPP2Led.Bit = 0
        Me.uiPP2Led.ColumnNumber = 2
        resources.ApplyResources(Me.uiPP2Led, "uiPP2Led")
        Me.uiPP2Led.DisableUpdates = False
        Me.uiPP2Led.LEDState = 0
        Me.uiPP2Led.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Gray
        Me.uiPP2Led.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiPP2Led.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiPP2Led.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Gray
        Me.uiPP2Led.LEDState2EndColor = System.Drawing.Color.Green
        Me.uiPP2Led.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.uiPP2Led.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Gray
        Me.uiPP2Led.LEDState3EndColor = System.Drawing.Color.Red
        Me.uiPP2Led.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.uiPP2Led.Name = "uiPP2Led"
        Me.uiPP2Led.UpdateDescription = False
        '
        'uiPP1Led
        '
        Me.uiPP1Led.Bit = 0
        Me.uiPP1Led.ColumnNumber = 2
        resources.ApplyResources(Me.uiPP1Led, "uiPP1Led")
        Me.uiPP1Led.DisableUpdates = False
        Me.uiPP1Led.LEDState = 0
        Me.uiPP1Led.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Gray
        Me.uiPP1Led.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiPP1Led.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiPP1Led.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Gray
        Me.uiPP1Led.LEDState2EndColor = System.Drawing.Color.Green
        Me.uiPP1Led.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.uiPP1Led.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Gray
        Me.uiPP1Led.LEDState3EndColor = System.Drawing.Color.Red
        Me.uiPP1Led.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.uiPP1Led.Name = "uiPP1Led"
        Me.uiPP1Led.UpdateDescription = False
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
        'BaslerGroupBox1
        '
        Me.BaslerGroupBox1.Controls.Add(Me.uiAVRSetpoint)
        Me.BaslerGroupBox1.Controls.Add(Me.uiFCRSetpoint)
        Me.BaslerGroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.BaslerGroupBox1, "BaslerGroupBox1")
        Me.BaslerGroupBox1.Name = "BaslerGroupBox1"
        Me.BaslerGroupBox1.TabStop = False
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
        'uiFCRSetpoint
        '
        resources.ApplyResources(Me.uiFCRSetpoint, "uiFCRSetpoint")
        Me.uiFCRSetpoint.MeterGridColumnName = Nothing
        Me.uiFCRSetpoint.Name = "uiFCRSetpoint"
        Me.uiFCRSetpoint.Strings = Nothing
        Me.uiFCRSetpoint.Units = ""
        Me.uiFCRSetpoint.Value = ""
        '
        'uiSetpointFineAdjust
        '
        Me.uiSetpointFineAdjust.ColumnNumber = 2
        Me.uiSetpointFineAdjust.ContainerNumberofColumns = 2
        Me.uiSetpointFineAdjust.Controls.Add(Me.uiLowerBtn)
        Me.uiSetpointFineAdjust.Controls.Add(Me.uiRaiseBtn)
        Me.uiSetpointFineAdjust.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiSetpointFineAdjust, "uiSetpointFineAdjust")
        Me.uiSetpointFineAdjust.Name = "uiSetpointFineAdjust"
        Me.uiSetpointFineAdjust.TabStop = False
        '
        'uiLowerBtn
        '
        Me.uiLowerBtn.ColumnNumber = 2
        resources.ApplyResources(Me.uiLowerBtn, "uiLowerBtn")
        Me.uiLowerBtn.Initialized = False
        Me.uiLowerBtn.Name = "uiLowerBtn"
        Me.uiLowerBtn.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiLowerBtn.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiLowerBtn.PromptOnClick = False
        Me.uiLowerBtn.ShowFailureMessage = True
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
        Me.uiReturnBtn.ColumnAlignment = Basler.IXSATRO.CustomControls.ColumnControlAlignment.Left
        resources.ApplyResources(Me.uiReturnBtn, "uiReturnBtn")
        Me.uiReturnBtn.Initialized = False
        Me.uiReturnBtn.Name = "uiReturnBtn"
        Me.uiReturnBtn.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiReturnBtn.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiReturnBtn.PromptOnClick = False
        Me.uiReturnBtn.ShowFailureMessage = True
        '
        'BaslerGroupBox2
        '
        Me.BaslerGroupBox2.ContainerNumberofColumns = 2
        Me.BaslerGroupBox2.Controls.Add(Me.uiSetpointUpperLimitLed)
        Me.BaslerGroupBox2.Controls.Add(Me.uiSetpointLowerLimitLed)
        Me.BaslerGroupBox2.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.BaslerGroupBox2, "BaslerGroupBox2")
        Me.BaslerGroupBox2.Name = "BaslerGroupBox2"
        Me.BaslerGroupBox2.TabStop = False
        '
        'uiSetpointUpperLimitLed
        '
        Me.uiSetpointUpperLimitLed.Bit = 0
        resources.ApplyResources(Me.uiSetpointUpperLimitLed, "uiSetpointUpperLimitLed")
        Me.uiSetpointUpperLimitLed.DisableUpdates = False
        Me.uiSetpointUpperLimitLed.LEDState = 0
        Me.uiSetpointUpperLimitLed.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Gray
        Me.uiSetpointUpperLimitLed.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiSetpointUpperLimitLed.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiSetpointUpperLimitLed.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Gray
        Me.uiSetpointUpperLimitLed.LEDState2EndColor = System.Drawing.Color.Green
        Me.uiSetpointUpperLimitLed.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.uiSetpointUpperLimitLed.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Gray
        Me.uiSetpointUpperLimitLed.LEDState3EndColor = System.Drawing.Color.Red
        Me.uiSetpointUpperLimitLed.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.uiSetpointUpperLimitLed.Name = "uiSetpointUpperLimitLed"
        Me.uiSetpointUpperLimitLed.UpdateDescription = False
        '
        'uiSetpointLowerLimitLed
        '
        Me.uiSetpointLowerLimitLed.Bit = 0
        Me.uiSetpointLowerLimitLed.ColumnNumber = 2
        resources.ApplyResources(Me.uiSetpointLowerLimitLed, "uiSetpointLowerLimitLed")
        Me.uiSetpointLowerLimitLed.DisableUpdates = False
        Me.uiSetpointLowerLimitLed.LEDState = 0
        Me.uiSetpointLowerLimitLed.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Gray
        Me.uiSetpointLowerLimitLed.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiSetpointLowerLimitLed.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiSetpointLowerLimitLed.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Gray
        Me.uiSetpointLowerLimitLed.LEDState2EndColor = System.Drawing.Color.Green
        Me.uiSetpointLowerLimitLed.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.uiSetpointLowerLimitLed.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Gray
        Me.uiSetpointLowerLimitLed.LEDState3EndColor = System.Drawing.Color.Red
        Me.uiSetpointLowerLimitLed.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.uiSetpointLowerLimitLed.Name = "uiSetpointLowerLimitLed"
        Me.uiSetpointLowerLimitLed.UpdateDescription = False
        '
        'uiNullBalanceGroupBox
        '
        Me.uiNullBalanceGroupBox.ContainerNumberofColumns = 2
        Me.uiNullBalanceGroupBox.Controls.Add(Me.uiOELStatusLED)
        Me.uiNullBalanceGroupBox.Controls.Add(Me.uiSoftStartStatusLED)
        Me.uiNullBalanceGroupBox.Controls.Add(Me.uiUnderFrequencyStatusLED)
        Me.uiNullBalanceGroupBox.Controls.Add(Me.uiUELStatusLED)
        Me.uiNullBalanceGroupBox.Controls.Add(Me.uiNullBalanceStatusLed)
        Me.uiNullBalanceGroupBox.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiNullBalanceGroupBox, "uiNullBalanceGroupBox")
        Me.uiNullBalanceGroupBox.Name = "uiNullBalanceGroupBox"
        Me.uiNullBalanceGroupBox.TabStop = False
        '
        'uiOELStatusLED
        '
        resources.ApplyResources(Me.uiOELStatusLED, "uiOELStatusLED")
        Me.uiOELStatusLED.Bit = 0
        Me.uiOELStatusLED.DisableUpdates = False
        Me.uiOELStatusLED.LEDState = 0
        Me.uiOELStatusLED.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Gray
        Me.uiOELStatusLED.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiOELStatusLED.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiOELStatusLED.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Gray
        Me.uiOELStatusLED.LEDState2EndColor = System.Drawing.Color.Green
        Me.uiOELStatusLED.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.uiOELStatusLED.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Gray
        Me.uiOELStatusLED.LEDState3EndColor = System.Drawing.Color.Red
        Me.uiOELStatusLED.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.uiOELStatusLED.Name = "uiOELStatusLED"
        Me.uiOELStatusLED.UpdateDescription = False
        '
        'uiSoftStartStatusLED
        '
        resources.ApplyResources(Me.uiSoftStartStatusLED, "uiSoftStartStatusLED")
        Me.uiSoftStartStatusLED.Bit = 0
        Me.uiSoftStartStatusLED.DisableUpdates = False
        Me.uiSoftStartStatusLED.LEDState = 0
        Me.uiSoftStartStatusLED.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Gray
        Me.uiSoftStartStatusLED.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiSoftStartStatusLED.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiSoftStartStatusLED.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Gray
        Me.uiSoftStartStatusLED.LEDState2EndColor = System.Drawing.Color.Green
        Me.uiSoftStartStatusLED.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.uiSoftStartStatusLED.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Gray
        Me.uiSoftStartStatusLED.LEDState3EndColor = System.Drawing.Color.Red
        Me.uiSoftStartStatusLED.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.uiSoftStartStatusLED.Name = "uiSoftStartStatusLED"
        Me.uiSoftStartStatusLED.UpdateDescription = False
        '
        'uiUnderFrequencyStatusLED
        '
        resources.ApplyResources(Me.uiUnderFrequencyStatusLED, "uiUnderFrequencyStatusLED")
        Me.uiUnderFrequencyStatusLED.Bit = 0
        Me.uiUnderFrequencyStatusLED.DisableUpdates = False
        Me.uiUnderFrequencyStatusLED.LEDState = 0
        Me.uiUnderFrequencyStatusLED.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Gray
        Me.uiUnderFrequencyStatusLED.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiUnderFrequencyStatusLED.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiUnderFrequencyStatusLED.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Gray
        Me.uiUnderFrequencyStatusLED.LEDState2EndColor = System.Drawing.Color.Green
        Me.uiUnderFrequencyStatusLED.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.uiUnderFrequencyStatusLED.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Gray
        Me.uiUnderFrequencyStatusLED.LEDState3EndColor = System.Drawing.Color.Red
        Me.uiUnderFrequencyStatusLED.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.uiUnderFrequencyStatusLED.Name = "uiUnderFrequencyStatusLED"
        Me.uiUnderFrequencyStatusLED.UpdateDescription = False
        '
        'uiUELStatusLED
        '
        resources.ApplyResources(Me.uiUELStatusLED, "uiUELStatusLED")
        Me.uiUELStatusLED.Bit = 0
        Me.uiUELStatusLED.DisableUpdates = False
        Me.uiUELStatusLED.LEDState = 0
        Me.uiUELStatusLED.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Gray
        Me.uiUELStatusLED.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiUELStatusLED.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiUELStatusLED.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Gray
        Me.uiUELStatusLED.LEDState2EndColor = System.Drawing.Color.Green
        Me.uiUELStatusLED.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.uiUELStatusLED.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Gray
        Me.uiUELStatusLED.LEDState3EndColor = System.Drawing.Color.Red
        Me.uiUELStatusLED.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.uiUELStatusLED.Name = "uiUELStatusLED"
        Me.uiUELStatusLED.UpdateDescription = False
        '
        'uiNullBalanceStatusLed
        '
        resources.ApplyResources(Me.uiNullBalanceStatusLed, "uiNullBalanceStatusLed")
        Me.uiNullBalanceStatusLed.Bit = 0
        Me.uiNullBalanceStatusLed.DisableUpdates = False
        Me.uiNullBalanceStatusLed.LEDState = 0
        Me.uiNullBalanceStatusLed.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Gray
        Me.uiNullBalanceStatusLed.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiNullBalanceStatusLed.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiNullBalanceStatusLed.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Gray
        Me.uiNullBalanceStatusLed.LEDState2EndColor = System.Drawing.Color.Green
        Me.uiNullBalanceStatusLed.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.uiNullBalanceStatusLed.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Gray
        Me.uiNullBalanceStatusLed.LEDState3EndColor = System.Drawing.Color.Red
        Me.uiNullBalanceStatusLed.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.uiNullBalanceStatusLed.Name = "uiNullBalanceStatusLed"
        Me.uiNullBalanceStatusLed.UpdateDescription = False
        '
        'ControlViewVRM
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.FlowLayoutPanel2)
        Me.Name = "ControlViewVRM"
        Me.ShowHint = WeifenLuo.WinFormsUI.Docking.DockState.DockRightAutoHide
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.uiStartStopGroup.ResumeLayout(False)
        Me.uiAvrFcrGroup.ResumeLayout(False)
        Me.uiSetpointPPGroup.ResumeLayout(False)
        Me.BaslerGroupBox1.ResumeLayout(False)
        Me.uiSetpointFineAdjust.ResumeLayout(False)
        Me.uiReturnSetpoint.ResumeLayout(False)
        Me.BaslerGroupBox2.ResumeLayout(False)
        Me.uiNullBalanceGroupBox.ResumeLayout(False)
        Me.uiNullBalanceGroupBox.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents uiEmergencyStopPanel As Basler.IXSATRO.CustomControls.BaslerPanel
    Friend WithEvents uiEmergencyStopButton As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiEmergencyStopLed As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiEngineControlGroup As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiRemoteStop As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiRemoteStart As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiGenBrkrGroup As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiGenBrkrStatusLed As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiGenBrkrOpnBtn As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiGenBrkrClsBtn As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiMainsBrkrGroup As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiMainsBrkrOpnBtn As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiMainsBrkrStatusLed As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiMainsBrkrClsBtn As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents BaslerEnhancedGroupBox1 As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiSwitch1Closed As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiSwitch1Open As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiSwitch1StatusLed As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents BaslerEnhancedGroupBox2 As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiSwitch2Closed As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiSwitch2Open As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiSwitch2StatusLed As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents BaslerEnhancedGroupBox3 As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiSwitch3Closed As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiSwitch3Open As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiSwitch3StatusLed As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents BaslerEnhancedGroupBox4 As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiSwitch4Closed As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiSwitch4Open As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiSwitch4StatusLed As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiGenStatus As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiRunModeButton As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiAutoModeButton As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiAutoModeLed As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiRunModeLed As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiOffModeLed As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiOffModeButton As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents BaslerEnhancedGroupBox5 As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiSwitch5Closed As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiSwitch5Open As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiSwitch5StatusLed As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents BaslerEnhancedGroupBox6 As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiSwitch6Closed As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiSwitch6Open As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiSwitch6StatusLed As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiEngineRunGroup As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents uiGroupBrkrGroup As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiGroupBrkrOpnBtn As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiGroupBrkrStatusLed As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiGroupBrkrClsBtn As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiTieBrkrGroup As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiTieBrkrOpnBtn As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiTieBrkrStatusLed As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiTieBrkrClsBtn As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiBreakerConfigGroup As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiBreakerConfig As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiGenStatusPanel As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiBreakerConfigDiagram As System.Windows.Forms.PictureBox
    Friend WithEvents uiTieBrkr2Group As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiTieBrkr2OpnBtn As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiTieBrkr2StatusLed As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiTieBrkr2ClsBtn As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiStartStopGroup As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiStopBtn As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiStartBtn As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiStartLed As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiStopLed As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiAvrFcrGroup As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiFCRBtn As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiAVRBtn As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiFCRLed As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiAVRLed As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiSetpointPPGroup As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiPP5Led As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiSetPP5Btn As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiPP4Led As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiSetPP4Btn As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiPP3Led As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiSetPP3Btn As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiPP2Led As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiPP1Led As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiSetPP2Btn As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiSetPP1Btn As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents BaslerGroupBox1 As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiAVRSetpoint As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiFCRSetpoint As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents BaslerGroupBox2 As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiSetpointUpperLimitLed As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiSetpointLowerLimitLed As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiSetpointFineAdjust As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiLowerBtn As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiRaiseBtn As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiReturnSetpoint As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiReturnBtn As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiNullBalanceGroupBox As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiNullBalanceStatusLed As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiOELStatusLED As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiSoftStartStatusLED As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiUnderFrequencyStatusLED As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiUELStatusLED As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Private WithEvents FlowLayoutPanel2 As System.Windows.Forms.FlowLayoutPanel
End Class
