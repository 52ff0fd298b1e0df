Partial Class ControlView
    Inherits Basler.IXSATRO.MainLibrary.BaseMeterView

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents uiRunModeButton As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiOffModeButton As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiAutoModeButton As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiRunModeLed As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiOffModeLed As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiAutoModeLed As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiEmergencyStopButton As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiGenStatus As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiRemoteStop As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiRemoteStart As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents BaslerLabel1 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiEngineControlGroup As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiEmergencyStopLed As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiBrkr1StatusLed As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiBkr1OpnBtn As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiBrkr1ClsBtn As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiBrkr1Group As Basler.IXSATRO.CustomControls.BaslerLedAndLabelContainer
    Friend WithEvents uiBrkr2Group As Basler.IXSATRO.CustomControls.BaslerLedAndLabelContainer
    Friend WithEvents uiBrkr2StatusLed As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiBkr2OpnBtn As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiBrkr2ClsBtn As Basler.IXSATRO.CustomControls.BaslerButton

    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ControlView))
        Me.uiRunModeButton = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiOffModeButton = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiAutoModeButton = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiRunModeLed = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiOffModeLed = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiAutoModeLed = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiBrkr1StatusLed = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiBkr1OpnBtn = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiBrkr1ClsBtn = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiEmergencyStopButton = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiGenStatus = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiEngineControlGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiRemoteStop = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiRemoteStart = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.BaslerLabel1 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiBrkr1Group = New Basler.IXSATRO.CustomControls.BaslerLedAndLabelContainer()
        Me.uiBrkr2Group = New Basler.IXSATRO.CustomControls.BaslerLedAndLabelContainer()
        Me.uiBrkr2StatusLed = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiBkr2OpnBtn = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiBrkr2ClsBtn = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiEmergencyStopLed = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiEngineControlGroup.SuspendLayout()
        Me.uiBrkr1Group.SuspendLayout()
        Me.uiBrkr2Group.SuspendLayout()
        Me.SuspendLayout()
        '
        'uiRunModeButton
        '
        Me.uiRunModeButton.AccessibleDescription = resources.GetString("uiRunModeButton.AccessibleDescription")
        Me.uiRunModeButton.AccessibleName = resources.GetString("uiRunModeButton.AccessibleName")
        Me.uiRunModeButton.Anchor = CType(resources.GetObject("uiRunModeButton.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiRunModeButton.BackgroundImage = CType(resources.GetObject("uiRunModeButton.BackgroundImage"), System.Drawing.Image)
        Me.uiRunModeButton.Dock = CType(resources.GetObject("uiRunModeButton.Dock"), System.Windows.Forms.DockStyle)
        Me.uiRunModeButton.Enabled = CType(resources.GetObject("uiRunModeButton.Enabled"), Boolean)
        Me.uiRunModeButton.FailureCaption = resources.GetString("uiRunModeButton.FailureCaption")
        Me.uiRunModeButton.FailureMessage = resources.GetString("uiRunModeButton.FailureMessage")
        Me.uiRunModeButton.FlatStyle = CType(resources.GetObject("uiRunModeButton.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.uiRunModeButton.Font = CType(resources.GetObject("uiRunModeButton.Font"), System.Drawing.Font)
        Me.uiRunModeButton.Image = CType(resources.GetObject("uiRunModeButton.Image"), System.Drawing.Image)
        Me.uiRunModeButton.ImageAlign = CType(resources.GetObject("uiRunModeButton.ImageAlign"), System.Drawing.ContentAlignment)
        Me.uiRunModeButton.ImageIndex = CType(resources.GetObject("uiRunModeButton.ImageIndex"), Integer)
        Me.uiRunModeButton.ImeMode = CType(resources.GetObject("uiRunModeButton.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiRunModeButton.Location = CType(resources.GetObject("uiRunModeButton.Location"), System.Drawing.Point)
        Me.uiRunModeButton.Name = "uiRunModeButton"
        Me.uiRunModeButton.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiRunModeButton.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiRunModeButton.PromptCaption = resources.GetString("uiRunModeButton.PromptCaption")
        Me.uiRunModeButton.PromptMessage = resources.GetString("uiRunModeButton.PromptMessage")
        Me.uiRunModeButton.PromptOnClick = True
        Me.uiRunModeButton.RightToLeft = CType(resources.GetObject("uiRunModeButton.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiRunModeButton.ShowFailureMessage = True
        Me.uiRunModeButton.Size = CType(resources.GetObject("uiRunModeButton.Size"), System.Drawing.Size)
        Me.uiRunModeButton.TabIndex = CType(resources.GetObject("uiRunModeButton.TabIndex"), Integer)
        Me.uiRunModeButton.Text = resources.GetString("uiRunModeButton.Text")
        Me.uiRunModeButton.TextAlign = CType(resources.GetObject("uiRunModeButton.TextAlign"), System.Drawing.ContentAlignment)
        Me.uiRunModeButton.Visible = CType(resources.GetObject("uiRunModeButton.Visible"), Boolean)
        '
        'uiOffModeButton
        '
        Me.uiOffModeButton.AccessibleDescription = resources.GetString("uiOffModeButton.AccessibleDescription")
        Me.uiOffModeButton.AccessibleName = resources.GetString("uiOffModeButton.AccessibleName")
        Me.uiOffModeButton.Anchor = CType(resources.GetObject("uiOffModeButton.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiOffModeButton.BackgroundImage = CType(resources.GetObject("uiOffModeButton.BackgroundImage"), System.Drawing.Image)
        Me.uiOffModeButton.Dock = CType(resources.GetObject("uiOffModeButton.Dock"), System.Windows.Forms.DockStyle)
        Me.uiOffModeButton.Enabled = CType(resources.GetObject("uiOffModeButton.Enabled"), Boolean)
        Me.uiOffModeButton.FailureCaption = resources.GetString("uiOffModeButton.FailureCaption")
        Me.uiOffModeButton.FailureMessage = resources.GetString("uiOffModeButton.FailureMessage")
        Me.uiOffModeButton.FlatStyle = CType(resources.GetObject("uiOffModeButton.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.uiOffModeButton.Font = CType(resources.GetObject("uiOffModeButton.Font"), System.Drawing.Font)
        Me.uiOffModeButton.Image = CType(resources.GetObject("uiOffModeButton.Image"), System.Drawing.Image)
        Me.uiOffModeButton.ImageAlign = CType(resources.GetObject("uiOffModeButton.ImageAlign"), System.Drawing.ContentAlignment)
        Me.uiOffModeButton.ImageIndex = CType(resources.GetObject("uiOffModeButton.ImageIndex"), Integer)
        Me.uiOffModeButton.ImeMode = CType(resources.GetObject("uiOffModeButton.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiOffModeButton.Location = CType(resources.GetObject("uiOffModeButton.Location"), System.Drawing.Point)
        Me.uiOffModeButton.Name = "uiOffModeButton"
        Me.uiOffModeButton.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiOffModeButton.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiOffModeButton.PromptCaption = resources.GetString("uiOffModeButton.PromptCaption")
        Me.uiOffModeButton.PromptMessage = resources.GetString("uiOffModeButton.PromptMessage")
        Me.uiOffModeButton.PromptOnClick = True
        Me.uiOffModeButton.RightToLeft = CType(resources.GetObject("uiOffModeButton.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiOffModeButton.ShowFailureMessage = True
        Me.uiOffModeButton.Size = CType(resources.GetObject("uiOffModeButton.Size"), System.Drawing.Size)
        Me.uiOffModeButton.TabIndex = CType(resources.GetObject("uiOffModeButton.TabIndex"), Integer)
        Me.uiOffModeButton.Text = resources.GetString("uiOffModeButton.Text")
        Me.uiOffModeButton.TextAlign = CType(resources.GetObject("uiOffModeButton.TextAlign"), System.Drawing.ContentAlignment)
        Me.uiOffModeButton.Visible = CType(resources.GetObject("uiOffModeButton.Visible"), Boolean)
        '
        'uiAutoModeButton
        '
        Me.uiAutoModeButton.AccessibleDescription = resources.GetString("uiAutoModeButton.AccessibleDescription")
        Me.uiAutoModeButton.AccessibleName = resources.GetString("uiAutoModeButton.AccessibleName")
        Me.uiAutoModeButton.Anchor = CType(resources.GetObject("uiAutoModeButton.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiAutoModeButton.BackgroundImage = CType(resources.GetObject("uiAutoModeButton.BackgroundImage"), System.Drawing.Image)
        Me.uiAutoModeButton.Dock = CType(resources.GetObject("uiAutoModeButton.Dock"), System.Windows.Forms.DockStyle)
        Me.uiAutoModeButton.Enabled = CType(resources.GetObject("uiAutoModeButton.Enabled"), Boolean)
        Me.uiAutoModeButton.FailureCaption = resources.GetString("uiAutoModeButton.FailureCaption")
        Me.uiAutoModeButton.FailureMessage = resources.GetString("uiAutoModeButton.FailureMessage")
        Me.uiAutoModeButton.FlatStyle = CType(resources.GetObject("uiAutoModeButton.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.uiAutoModeButton.Font = CType(resources.GetObject("uiAutoModeButton.Font"), System.Drawing.Font)
        Me.uiAutoModeButton.Image = CType(resources.GetObject("uiAutoModeButton.Image"), System.Drawing.Image)
        Me.uiAutoModeButton.ImageAlign = CType(resources.GetObject("uiAutoModeButton.ImageAlign"), System.Drawing.ContentAlignment)
        Me.uiAutoModeButton.ImageIndex = CType(resources.GetObject("uiAutoModeButton.ImageIndex"), Integer)
        Me.uiAutoModeButton.ImeMode = CType(resources.GetObject("uiAutoModeButton.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiAutoModeButton.Location = CType(resources.GetObject("uiAutoModeButton.Location"), System.Drawing.Point)
        Me.uiAutoModeButton.Name = "uiAutoModeButton"
        Me.uiAutoModeButton.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiAutoModeButton.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiAutoModeButton.PromptCaption = resources.GetString("uiAutoModeButton.PromptCaption")
        Me.uiAutoModeButton.PromptMessage = resources.GetString("uiAutoModeButton.PromptMessage")
        Me.uiAutoModeButton.PromptOnClick = True
        Me.uiAutoModeButton.RightToLeft = CType(resources.GetObject("uiAutoModeButton.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiAutoModeButton.ShowFailureMessage = True
        Me.uiAutoModeButton.Size = CType(resources.GetObject("uiAutoModeButton.Size"), System.Drawing.Size)
        Me.uiAutoModeButton.TabIndex = CType(resources.GetObject("uiAutoModeButton.TabIndex"), Integer)
        Me.uiAutoModeButton.Text = resources.GetString("uiAutoModeButton.Text")
        Me.uiAutoModeButton.TextAlign = CType(resources.GetObject("uiAutoModeButton.TextAlign"), System.Drawing.ContentAlignment)
        Me.uiAutoModeButton.Visible = CType(resources.GetObject("uiAutoModeButton.Visible"), Boolean)
        '
        'uiRunModeLed
        '
        Me.uiRunModeLed.AccessibleDescription = resources.GetString("uiRunModeLed.AccessibleDescription")
        Me.uiRunModeLed.AccessibleName = resources.GetString("uiRunModeLed.AccessibleName")
        Me.uiRunModeLed.Anchor = CType(resources.GetObject("uiRunModeLed.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiRunModeLed.AutoScroll = CType(resources.GetObject("uiRunModeLed.AutoScroll"), Boolean)
        Me.uiRunModeLed.AutoScrollMargin = CType(resources.GetObject("uiRunModeLed.AutoScrollMargin"), System.Drawing.Size)
        Me.uiRunModeLed.AutoScrollMinSize = CType(resources.GetObject("uiRunModeLed.AutoScrollMinSize"), System.Drawing.Size)
        Me.uiRunModeLed.BackgroundImage = CType(resources.GetObject("uiRunModeLed.BackgroundImage"), System.Drawing.Image)
        Me.uiRunModeLed.Bit = 0
        Me.uiRunModeLed.DeEnergizedState = resources.GetString("uiRunModeLed.DeEnergizedState")
        Me.uiRunModeLed.Description = resources.GetString("uiRunModeLed.Description")
        Me.uiRunModeLed.Dock = CType(resources.GetObject("uiRunModeLed.Dock"), System.Windows.Forms.DockStyle)
        Me.uiRunModeLed.Enabled = CType(resources.GetObject("uiRunModeLed.Enabled"), Boolean)
        Me.uiRunModeLed.EnergizedState = resources.GetString("uiRunModeLed.EnergizedState")
        Me.uiRunModeLed.Font = CType(resources.GetObject("uiRunModeLed.Font"), System.Drawing.Font)
        Me.uiRunModeLed.ImeMode = CType(resources.GetObject("uiRunModeLed.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiRunModeLed.LEDState = 0
        Me.uiRunModeLed.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiRunModeLed.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiRunModeLed.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiRunModeLed.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiRunModeLed.LEDState2EndColor = System.Drawing.Color.Green
        Me.uiRunModeLed.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.uiRunModeLed.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiRunModeLed.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiRunModeLed.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiRunModeLed.Location = CType(resources.GetObject("uiRunModeLed.Location"), System.Drawing.Point)
        Me.uiRunModeLed.Name = "uiRunModeLed"
        Me.uiRunModeLed.RightToLeft = CType(resources.GetObject("uiRunModeLed.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiRunModeLed.Size = CType(resources.GetObject("uiRunModeLed.Size"), System.Drawing.Size)
        Me.uiRunModeLed.TabIndex = CType(resources.GetObject("uiRunModeLed.TabIndex"), Integer)
        Me.uiRunModeLed.TabStop = False
        Me.uiRunModeLed.UseDescription = False
        Me.uiRunModeLed.Visible = CType(resources.GetObject("uiRunModeLed.Visible"), Boolean)
        '
        'uiOffModeLed
        '
        Me.uiOffModeLed.AccessibleDescription = resources.GetString("uiOffModeLed.AccessibleDescription")
        Me.uiOffModeLed.AccessibleName = resources.GetString("uiOffModeLed.AccessibleName")
        Me.uiOffModeLed.Anchor = CType(resources.GetObject("uiOffModeLed.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiOffModeLed.AutoScroll = CType(resources.GetObject("uiOffModeLed.AutoScroll"), Boolean)
        Me.uiOffModeLed.AutoScrollMargin = CType(resources.GetObject("uiOffModeLed.AutoScrollMargin"), System.Drawing.Size)
        Me.uiOffModeLed.AutoScrollMinSize = CType(resources.GetObject("uiOffModeLed.AutoScrollMinSize"), System.Drawing.Size)
        Me.uiOffModeLed.BackgroundImage = CType(resources.GetObject("uiOffModeLed.BackgroundImage"), System.Drawing.Image)
        Me.uiOffModeLed.Bit = 0
        Me.uiOffModeLed.DeEnergizedState = resources.GetString("uiOffModeLed.DeEnergizedState")
        Me.uiOffModeLed.Description = resources.GetString("uiOffModeLed.Description")
        Me.uiOffModeLed.Dock = CType(resources.GetObject("uiOffModeLed.Dock"), System.Windows.Forms.DockStyle)
        Me.uiOffModeLed.Enabled = CType(resources.GetObject("uiOffModeLed.Enabled"), Boolean)
        Me.uiOffModeLed.EnergizedState = resources.GetString("uiOffModeLed.EnergizedState")
        Me.uiOffModeLed.Font = CType(resources.GetObject("uiOffModeLed.Font"), System.Drawing.Font)
        Me.uiOffModeLed.ImeMode = CType(resources.GetObject("uiOffModeLed.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiOffModeLed.LEDState = 0
        Me.uiOffModeLed.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiOffModeLed.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiOffModeLed.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiOffModeLed.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiOffModeLed.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiOffModeLed.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiOffModeLed.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiOffModeLed.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiOffModeLed.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiOffModeLed.Location = CType(resources.GetObject("uiOffModeLed.Location"), System.Drawing.Point)
        Me.uiOffModeLed.Name = "uiOffModeLed"
        Me.uiOffModeLed.RightToLeft = CType(resources.GetObject("uiOffModeLed.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiOffModeLed.Size = CType(resources.GetObject("uiOffModeLed.Size"), System.Drawing.Size)
        Me.uiOffModeLed.TabIndex = CType(resources.GetObject("uiOffModeLed.TabIndex"), Integer)
        Me.uiOffModeLed.TabStop = False
        Me.uiOffModeLed.UseDescription = False
        Me.uiOffModeLed.Visible = CType(resources.GetObject("uiOffModeLed.Visible"), Boolean)
        '
        'uiAutoModeLed
        '
        Me.uiAutoModeLed.AccessibleDescription = resources.GetString("uiAutoModeLed.AccessibleDescription")
        Me.uiAutoModeLed.AccessibleName = resources.GetString("uiAutoModeLed.AccessibleName")
        Me.uiAutoModeLed.Anchor = CType(resources.GetObject("uiAutoModeLed.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiAutoModeLed.AutoScroll = CType(resources.GetObject("uiAutoModeLed.AutoScroll"), Boolean)
        Me.uiAutoModeLed.AutoScrollMargin = CType(resources.GetObject("uiAutoModeLed.AutoScrollMargin"), System.Drawing.Size)
        Me.uiAutoModeLed.AutoScrollMinSize = CType(resources.GetObject("uiAutoModeLed.AutoScrollMinSize"), System.Drawing.Size)
        Me.uiAutoModeLed.BackgroundImage = CType(resources.GetObject("uiAutoModeLed.BackgroundImage"), System.Drawing.Image)
        Me.uiAutoModeLed.Bit = 0
        Me.uiAutoModeLed.DeEnergizedState = resources.GetString("uiAutoModeLed.DeEnergizedState")
        Me.uiAutoModeLed.Description = resources.GetString("uiAutoModeLed.Description")
        Me.uiAutoModeLed.Dock = CType(resources.GetObject("uiAutoModeLed.Dock"), System.Windows.Forms.DockStyle)
        Me.uiAutoModeLed.Enabled = CType(resources.GetObject("uiAutoModeLed.Enabled"), Boolean)
        Me.uiAutoModeLed.EnergizedState = resources.GetString("uiAutoModeLed.EnergizedState")
        Me.uiAutoModeLed.Font = CType(resources.GetObject("uiAutoModeLed.Font"), System.Drawing.Font)
        Me.uiAutoModeLed.ImeMode = CType(resources.GetObject("uiAutoModeLed.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiAutoModeLed.LEDState = 0
        Me.uiAutoModeLed.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiAutoModeLed.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiAutoModeLed.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiAutoModeLed.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiAutoModeLed.LEDState2EndColor = System.Drawing.Color.Green
        Me.uiAutoModeLed.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.uiAutoModeLed.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiAutoModeLed.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiAutoModeLed.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiAutoModeLed.Location = CType(resources.GetObject("uiAutoModeLed.Location"), System.Drawing.Point)
        Me.uiAutoModeLed.Name = "uiAutoModeLed"
        Me.uiAutoModeLed.RightToLeft = CType(resources.GetObject("uiAutoModeLed.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiAutoModeLed.Size = CType(resources.GetObject("uiAutoModeLed.Size"), System.Drawing.Size)
        Me.uiAutoModeLed.TabIndex = CType(resources.GetObject("uiAutoModeLed.TabIndex"), Integer)
        Me.uiAutoModeLed.TabStop = False
        Me.uiAutoModeLed.UseDescription = False
        Me.uiAutoModeLed.Visible = CType(resources.GetObject("uiAutoModeLed.Visible"), Boolean)
        '
        'uiBrkr1StatusLed
        '
        Me.uiBrkr1StatusLed.AccessibleDescription = resources.GetString("uiBrkr1StatusLed.AccessibleDescription")
        Me.uiBrkr1StatusLed.AccessibleName = resources.GetString("uiBrkr1StatusLed.AccessibleName")
        Me.uiBrkr1StatusLed.Anchor = CType(resources.GetObject("uiBrkr1StatusLed.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiBrkr1StatusLed.AutoScroll = CType(resources.GetObject("uiBrkr1StatusLed.AutoScroll"), Boolean)
        Me.uiBrkr1StatusLed.AutoScrollMargin = CType(resources.GetObject("uiBrkr1StatusLed.AutoScrollMargin"), System.Drawing.Size)
        Me.uiBrkr1StatusLed.AutoScrollMinSize = CType(resources.GetObject("uiBrkr1StatusLed.AutoScrollMinSize"), System.Drawing.Size)
        Me.uiBrkr1StatusLed.BackgroundImage = CType(resources.GetObject("uiBrkr1StatusLed.BackgroundImage"), System.Drawing.Image)
        Me.uiBrkr1StatusLed.Bit = 8
        Me.uiBrkr1StatusLed.DeEnergizedState = resources.GetString("uiBrkr1StatusLed.DeEnergizedState")
        Me.uiBrkr1StatusLed.Description = resources.GetString("uiBrkr1StatusLed.Description")
        Me.uiBrkr1StatusLed.Dock = CType(resources.GetObject("uiBrkr1StatusLed.Dock"), System.Windows.Forms.DockStyle)
        Me.uiBrkr1StatusLed.Enabled = CType(resources.GetObject("uiBrkr1StatusLed.Enabled"), Boolean)
        Me.uiBrkr1StatusLed.EnergizedState = resources.GetString("uiBrkr1StatusLed.EnergizedState")
        Me.uiBrkr1StatusLed.Font = CType(resources.GetObject("uiBrkr1StatusLed.Font"), System.Drawing.Font)
        Me.uiBrkr1StatusLed.ImeMode = CType(resources.GetObject("uiBrkr1StatusLed.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiBrkr1StatusLed.LEDState = 0
        Me.uiBrkr1StatusLed.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiBrkr1StatusLed.LEDState1EndColor = System.Drawing.Color.Green
        Me.uiBrkr1StatusLed.LEDState1StartColor = System.Drawing.Color.GreenYellow
        Me.uiBrkr1StatusLed.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiBrkr1StatusLed.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiBrkr1StatusLed.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiBrkr1StatusLed.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiBrkr1StatusLed.LEDState3EndColor = System.Drawing.Color.Gray
        Me.uiBrkr1StatusLed.LEDState3StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiBrkr1StatusLed.Location = CType(resources.GetObject("uiBrkr1StatusLed.Location"), System.Drawing.Point)
        Me.uiBrkr1StatusLed.Name = "uiBrkr1StatusLed"
        Me.uiBrkr1StatusLed.RightToLeft = CType(resources.GetObject("uiBrkr1StatusLed.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiBrkr1StatusLed.Size = CType(resources.GetObject("uiBrkr1StatusLed.Size"), System.Drawing.Size)
        Me.uiBrkr1StatusLed.TabIndex = CType(resources.GetObject("uiBrkr1StatusLed.TabIndex"), Integer)
        Me.uiBrkr1StatusLed.TabStop = False
        Me.uiBrkr1StatusLed.UseDescription = False
        Me.uiBrkr1StatusLed.Visible = CType(resources.GetObject("uiBrkr1StatusLed.Visible"), Boolean)
        '
        'uiBkr1OpnBtn
        '
        Me.uiBkr1OpnBtn.AccessibleDescription = resources.GetString("uiBkr1OpnBtn.AccessibleDescription")
        Me.uiBkr1OpnBtn.AccessibleName = resources.GetString("uiBkr1OpnBtn.AccessibleName")
        Me.uiBkr1OpnBtn.Anchor = CType(resources.GetObject("uiBkr1OpnBtn.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiBkr1OpnBtn.BackgroundImage = CType(resources.GetObject("uiBkr1OpnBtn.BackgroundImage"), System.Drawing.Image)
        Me.uiBkr1OpnBtn.Dock = CType(resources.GetObject("uiBkr1OpnBtn.Dock"), System.Windows.Forms.DockStyle)
        Me.uiBkr1OpnBtn.Enabled = CType(resources.GetObject("uiBkr1OpnBtn.Enabled"), Boolean)
        Me.uiBkr1OpnBtn.FailureCaption = resources.GetString("uiBkr1OpnBtn.FailureCaption")
        Me.uiBkr1OpnBtn.FailureMessage = resources.GetString("uiBkr1OpnBtn.FailureMessage")
        Me.uiBkr1OpnBtn.FlatStyle = CType(resources.GetObject("uiBkr1OpnBtn.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.uiBkr1OpnBtn.Font = CType(resources.GetObject("uiBkr1OpnBtn.Font"), System.Drawing.Font)
        Me.uiBkr1OpnBtn.Image = CType(resources.GetObject("uiBkr1OpnBtn.Image"), System.Drawing.Image)
        Me.uiBkr1OpnBtn.ImageAlign = CType(resources.GetObject("uiBkr1OpnBtn.ImageAlign"), System.Drawing.ContentAlignment)
        Me.uiBkr1OpnBtn.ImageIndex = CType(resources.GetObject("uiBkr1OpnBtn.ImageIndex"), Integer)
        Me.uiBkr1OpnBtn.ImeMode = CType(resources.GetObject("uiBkr1OpnBtn.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiBkr1OpnBtn.Location = CType(resources.GetObject("uiBkr1OpnBtn.Location"), System.Drawing.Point)
        Me.uiBkr1OpnBtn.Name = "uiBkr1OpnBtn"
        Me.uiBkr1OpnBtn.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiBkr1OpnBtn.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiBkr1OpnBtn.PromptCaption = resources.GetString("uiBkr1OpnBtn.PromptCaption")
        Me.uiBkr1OpnBtn.PromptMessage = resources.GetString("uiBkr1OpnBtn.PromptMessage")
        Me.uiBkr1OpnBtn.PromptOnClick = True
        Me.uiBkr1OpnBtn.RightToLeft = CType(resources.GetObject("uiBkr1OpnBtn.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiBkr1OpnBtn.ShowFailureMessage = True
        Me.uiBkr1OpnBtn.Size = CType(resources.GetObject("uiBkr1OpnBtn.Size"), System.Drawing.Size)
        Me.uiBkr1OpnBtn.TabIndex = CType(resources.GetObject("uiBkr1OpnBtn.TabIndex"), Integer)
        Me.uiBkr1OpnBtn.Text = resources.GetString("uiBkr1OpnBtn.Text")
        Me.uiBkr1OpnBtn.TextAlign = CType(resources.GetObject("uiBkr1OpnBtn.TextAlign"), System.Drawing.ContentAlignment)
        Me.uiBkr1OpnBtn.Visible = CType(resources.GetObject("uiBkr1OpnBtn.Visible"), Boolean)
        '
        'uiBrkr1ClsBtn
        '
        Me.uiBrkr1ClsBtn.AccessibleDescription = resources.GetString("uiBrkr1ClsBtn.AccessibleDescription")
        Me.uiBrkr1ClsBtn.AccessibleName = resources.GetString("uiBrkr1ClsBtn.AccessibleName")
        Me.uiBrkr1ClsBtn.Anchor = CType(resources.GetObject("uiBrkr1ClsBtn.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiBrkr1ClsBtn.BackgroundImage = CType(resources.GetObject("uiBrkr1ClsBtn.BackgroundImage"), System.Drawing.Image)
        Me.uiBrkr1ClsBtn.Dock = CType(resources.GetObject("uiBrkr1ClsBtn.Dock"), System.Windows.Forms.DockStyle)
        Me.uiBrkr1ClsBtn.Enabled = CType(resources.GetObject("uiBrkr1ClsBtn.Enabled"), Boolean)
        Me.uiBrkr1ClsBtn.FailureCaption = resources.GetString("uiBrkr1ClsBtn.FailureCaption")
        Me.uiBrkr1ClsBtn.FailureMessage = resources.GetString("uiBrkr1ClsBtn.FailureMessage")
        Me.uiBrkr1ClsBtn.FlatStyle = CType(resources.GetObject("uiBrkr1ClsBtn.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.uiBrkr1ClsBtn.Font = CType(resources.GetObject("uiBrkr1ClsBtn.Font"), System.Drawing.Font)
        Me.uiBrkr1ClsBtn.Image = CType(resources.GetObject("uiBrkr1ClsBtn.Image"), System.Drawing.Image)
        Me.uiBrkr1ClsBtn.ImageAlign = CType(resources.GetObject("uiBrkr1ClsBtn.ImageAlign"), System.Drawing.ContentAlignment)
        Me.uiBrkr1ClsBtn.ImageIndex = CType(resources.GetObject("uiBrkr1ClsBtn.ImageIndex"), Integer)
        Me.uiBrkr1ClsBtn.ImeMode = CType(resources.GetObject("uiBrkr1ClsBtn.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiBrkr1ClsBtn.Location = CType(resources.GetObject("uiBrkr1ClsBtn.Location"), System.Drawing.Point)
        Me.uiBrkr1ClsBtn.Name = "uiBrkr1ClsBtn"
        Me.uiBrkr1ClsBtn.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiBrkr1ClsBtn.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiBrkr1ClsBtn.PromptCaption = resources.GetString("uiBrkr1ClsBtn.PromptCaption")
        Me.uiBrkr1ClsBtn.PromptMessage = resources.GetString("uiBrkr1ClsBtn.PromptMessage")
        Me.uiBrkr1ClsBtn.PromptOnClick = True
        Me.uiBrkr1ClsBtn.RightToLeft = CType(resources.GetObject("uiBrkr1ClsBtn.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiBrkr1ClsBtn.ShowFailureMessage = True
        Me.uiBrkr1ClsBtn.Size = CType(resources.GetObject("uiBrkr1ClsBtn.Size"), System.Drawing.Size)
        Me.uiBrkr1ClsBtn.TabIndex = CType(resources.GetObject("uiBrkr1ClsBtn.TabIndex"), Integer)
        Me.uiBrkr1ClsBtn.Text = resources.GetString("uiBrkr1ClsBtn.Text")
        Me.uiBrkr1ClsBtn.TextAlign = CType(resources.GetObject("uiBrkr1ClsBtn.TextAlign"), System.Drawing.ContentAlignment)
        Me.uiBrkr1ClsBtn.Visible = CType(resources.GetObject("uiBrkr1ClsBtn.Visible"), Boolean)
        '
        'uiEmergencyStopButton
        '
        Me.uiEmergencyStopButton.AccessibleDescription = resources.GetString("uiEmergencyStopButton.AccessibleDescription")
        Me.uiEmergencyStopButton.AccessibleName = resources.GetString("uiEmergencyStopButton.AccessibleName")
        Me.uiEmergencyStopButton.Anchor = CType(resources.GetObject("uiEmergencyStopButton.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiEmergencyStopButton.BackColor = System.Drawing.Color.Red
        Me.uiEmergencyStopButton.BackgroundImage = CType(resources.GetObject("uiEmergencyStopButton.BackgroundImage"), System.Drawing.Image)
        Me.uiEmergencyStopButton.Dock = CType(resources.GetObject("uiEmergencyStopButton.Dock"), System.Windows.Forms.DockStyle)
        Me.uiEmergencyStopButton.Enabled = CType(resources.GetObject("uiEmergencyStopButton.Enabled"), Boolean)
        Me.uiEmergencyStopButton.FailureCaption = resources.GetString("uiEmergencyStopButton.FailureCaption")
        Me.uiEmergencyStopButton.FailureMessage = resources.GetString("uiEmergencyStopButton.FailureMessage")
        Me.uiEmergencyStopButton.FlatStyle = CType(resources.GetObject("uiEmergencyStopButton.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.uiEmergencyStopButton.Font = CType(resources.GetObject("uiEmergencyStopButton.Font"), System.Drawing.Font)
        Me.uiEmergencyStopButton.ForeColor = System.Drawing.Color.White
        Me.uiEmergencyStopButton.Image = CType(resources.GetObject("uiEmergencyStopButton.Image"), System.Drawing.Image)
        Me.uiEmergencyStopButton.ImageAlign = CType(resources.GetObject("uiEmergencyStopButton.ImageAlign"), System.Drawing.ContentAlignment)
        Me.uiEmergencyStopButton.ImageIndex = CType(resources.GetObject("uiEmergencyStopButton.ImageIndex"), Integer)
        Me.uiEmergencyStopButton.ImeMode = CType(resources.GetObject("uiEmergencyStopButton.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiEmergencyStopButton.Location = CType(resources.GetObject("uiEmergencyStopButton.Location"), System.Drawing.Point)
        Me.uiEmergencyStopButton.Name = "uiEmergencyStopButton"
        Me.uiEmergencyStopButton.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiEmergencyStopButton.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiEmergencyStopButton.PromptCaption = resources.GetString("uiEmergencyStopButton.PromptCaption")
        Me.uiEmergencyStopButton.PromptMessage = resources.GetString("uiEmergencyStopButton.PromptMessage")
        Me.uiEmergencyStopButton.PromptOnClick = True
        Me.uiEmergencyStopButton.RightToLeft = CType(resources.GetObject("uiEmergencyStopButton.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiEmergencyStopButton.ShowFailureMessage = True
        Me.uiEmergencyStopButton.Size = CType(resources.GetObject("uiEmergencyStopButton.Size"), System.Drawing.Size)
        Me.uiEmergencyStopButton.TabIndex = CType(resources.GetObject("uiEmergencyStopButton.TabIndex"), Integer)
        Me.uiEmergencyStopButton.Text = resources.GetString("uiEmergencyStopButton.Text")
        Me.uiEmergencyStopButton.TextAlign = CType(resources.GetObject("uiEmergencyStopButton.TextAlign"), System.Drawing.ContentAlignment)
        Me.uiEmergencyStopButton.Visible = CType(resources.GetObject("uiEmergencyStopButton.Visible"), Boolean)
        '
        'uiGenStatus
        '
        Me.uiGenStatus.AccessibleDescription = resources.GetString("uiGenStatus.AccessibleDescription")
        Me.uiGenStatus.AccessibleName = resources.GetString("uiGenStatus.AccessibleName")
        Me.uiGenStatus.Anchor = CType(resources.GetObject("uiGenStatus.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiGenStatus.AutoScroll = CType(resources.GetObject("uiGenStatus.AutoScroll"), Boolean)
        Me.uiGenStatus.AutoScrollMargin = CType(resources.GetObject("uiGenStatus.AutoScrollMargin"), System.Drawing.Size)
        Me.uiGenStatus.AutoScrollMinSize = CType(resources.GetObject("uiGenStatus.AutoScrollMinSize"), System.Drawing.Size)
        Me.uiGenStatus.BackgroundImage = CType(resources.GetObject("uiGenStatus.BackgroundImage"), System.Drawing.Image)
        Me.uiGenStatus.Description = resources.GetString("uiGenStatus.Description")
        Me.uiGenStatus.DisplayRangesCollection = Nothing
        Me.uiGenStatus.Dock = CType(resources.GetObject("uiGenStatus.Dock"), System.Windows.Forms.DockStyle)
        Me.uiGenStatus.Enabled = CType(resources.GetObject("uiGenStatus.Enabled"), Boolean)
        Me.uiGenStatus.Font = CType(resources.GetObject("uiGenStatus.Font"), System.Drawing.Font)
        Me.uiGenStatus.ImeMode = CType(resources.GetObject("uiGenStatus.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiGenStatus.Location = CType(resources.GetObject("uiGenStatus.Location"), System.Drawing.Point)
        Me.uiGenStatus.Name = "uiGenStatus"
        Me.uiGenStatus.RightToLeft = CType(resources.GetObject("uiGenStatus.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiGenStatus.Size = CType(resources.GetObject("uiGenStatus.Size"), System.Drawing.Size)
        Me.uiGenStatus.Strings = Nothing
        Me.uiGenStatus.TabIndex = CType(resources.GetObject("uiGenStatus.TabIndex"), Integer)
        Me.uiGenStatus.TabStop = False
        Me.uiGenStatus.Units = ""
        Me.uiGenStatus.UseDescription = False
        Me.uiGenStatus.ValueLength = 137
        Me.uiGenStatus.Visible = CType(resources.GetObject("uiGenStatus.Visible"), Boolean)
        '
        'uiEngineControlGroup
        '
        Me.uiEngineControlGroup.AccessibleDescription = resources.GetString("uiEngineControlGroup.AccessibleDescription")
        Me.uiEngineControlGroup.AccessibleName = resources.GetString("uiEngineControlGroup.AccessibleName")
        Me.uiEngineControlGroup.Anchor = CType(resources.GetObject("uiEngineControlGroup.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiEngineControlGroup.BackgroundImage = CType(resources.GetObject("uiEngineControlGroup.BackgroundImage"), System.Drawing.Image)
        Me.uiEngineControlGroup.Controls.Add(Me.uiRemoteStop)
        Me.uiEngineControlGroup.Controls.Add(Me.uiRemoteStart)
        Me.uiEngineControlGroup.Dock = CType(resources.GetObject("uiEngineControlGroup.Dock"), System.Windows.Forms.DockStyle)
        Me.uiEngineControlGroup.Enabled = CType(resources.GetObject("uiEngineControlGroup.Enabled"), Boolean)
        Me.uiEngineControlGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiEngineControlGroup.Font = CType(resources.GetObject("uiEngineControlGroup.Font"), System.Drawing.Font)
        Me.uiEngineControlGroup.ImeMode = CType(resources.GetObject("uiEngineControlGroup.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiEngineControlGroup.Location = CType(resources.GetObject("uiEngineControlGroup.Location"), System.Drawing.Point)
        Me.uiEngineControlGroup.Name = "uiEngineControlGroup"
        Me.uiEngineControlGroup.RightToLeft = CType(resources.GetObject("uiEngineControlGroup.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiEngineControlGroup.Size = CType(resources.GetObject("uiEngineControlGroup.Size"), System.Drawing.Size)
        Me.uiEngineControlGroup.TabIndex = CType(resources.GetObject("uiEngineControlGroup.TabIndex"), Integer)
        Me.uiEngineControlGroup.TabStop = False
        Me.uiEngineControlGroup.Text = resources.GetString("uiEngineControlGroup.Text")
        Me.uiEngineControlGroup.Visible = CType(resources.GetObject("uiEngineControlGroup.Visible"), Boolean)
        '
        'uiRemoteStop
        '
        Me.uiRemoteStop.AccessibleDescription = resources.GetString("uiRemoteStop.AccessibleDescription")
        Me.uiRemoteStop.AccessibleName = resources.GetString("uiRemoteStop.AccessibleName")
        Me.uiRemoteStop.Anchor = CType(resources.GetObject("uiRemoteStop.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiRemoteStop.BackgroundImage = CType(resources.GetObject("uiRemoteStop.BackgroundImage"), System.Drawing.Image)
        Me.uiRemoteStop.Dock = CType(resources.GetObject("uiRemoteStop.Dock"), System.Windows.Forms.DockStyle)
        Me.uiRemoteStop.Enabled = CType(resources.GetObject("uiRemoteStop.Enabled"), Boolean)
        Me.uiRemoteStop.FailureCaption = resources.GetString("uiRemoteStop.FailureCaption")
        Me.uiRemoteStop.FailureMessage = resources.GetString("uiRemoteStop.FailureMessage")
        Me.uiRemoteStop.FlatStyle = CType(resources.GetObject("uiRemoteStop.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.uiRemoteStop.Font = CType(resources.GetObject("uiRemoteStop.Font"), System.Drawing.Font)
        Me.uiRemoteStop.Image = CType(resources.GetObject("uiRemoteStop.Image"), System.Drawing.Image)
        Me.uiRemoteStop.ImageAlign = CType(resources.GetObject("uiRemoteStop.ImageAlign"), System.Drawing.ContentAlignment)
        Me.uiRemoteStop.ImageIndex = CType(resources.GetObject("uiRemoteStop.ImageIndex"), Integer)
        Me.uiRemoteStop.ImeMode = CType(resources.GetObject("uiRemoteStop.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiRemoteStop.Location = CType(resources.GetObject("uiRemoteStop.Location"), System.Drawing.Point)
        Me.uiRemoteStop.Name = "uiRemoteStop"
        Me.uiRemoteStop.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiRemoteStop.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiRemoteStop.PromptCaption = resources.GetString("uiRemoteStop.PromptCaption")
        Me.uiRemoteStop.PromptMessage = resources.GetString("uiRemoteStop.PromptMessage")
        Me.uiRemoteStop.PromptOnClick = True
        Me.uiRemoteStop.RightToLeft = CType(resources.GetObject("uiRemoteStop.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiRemoteStop.ShowFailureMessage = True
        Me.uiRemoteStop.Size = CType(resources.GetObject("uiRemoteStop.Size"), System.Drawing.Size)
        Me.uiRemoteStop.TabIndex = CType(resources.GetObject("uiRemoteStop.TabIndex"), Integer)
        Me.uiRemoteStop.Text = resources.GetString("uiRemoteStop.Text")
        Me.uiRemoteStop.TextAlign = CType(resources.GetObject("uiRemoteStop.TextAlign"), System.Drawing.ContentAlignment)
        Me.uiRemoteStop.Visible = CType(resources.GetObject("uiRemoteStop.Visible"), Boolean)
        '
        'uiRemoteStart
        '
        Me.uiRemoteStart.AccessibleDescription = resources.GetString("uiRemoteStart.AccessibleDescription")
        Me.uiRemoteStart.AccessibleName = resources.GetString("uiRemoteStart.AccessibleName")
        Me.uiRemoteStart.Anchor = CType(resources.GetObject("uiRemoteStart.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiRemoteStart.BackgroundImage = CType(resources.GetObject("uiRemoteStart.BackgroundImage"), System.Drawing.Image)
        Me.uiRemoteStart.Dock = CType(resources.GetObject("uiRemoteStart.Dock"), System.Windows.Forms.DockStyle)
        Me.uiRemoteStart.Enabled = CType(resources.GetObject("uiRemoteStart.Enabled"), Boolean)
        Me.uiRemoteStart.FailureCaption = resources.GetString("uiRemoteStart.FailureCaption")
        Me.uiRemoteStart.FailureMessage = resources.GetString("uiRemoteStart.FailureMessage")
        Me.uiRemoteStart.FlatStyle = CType(resources.GetObject("uiRemoteStart.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.uiRemoteStart.Font = CType(resources.GetObject("uiRemoteStart.Font"), System.Drawing.Font)
        Me.uiRemoteStart.Image = CType(resources.GetObject("uiRemoteStart.Image"), System.Drawing.Image)
        Me.uiRemoteStart.ImageAlign = CType(resources.GetObject("uiRemoteStart.ImageAlign"), System.Drawing.ContentAlignment)
        Me.uiRemoteStart.ImageIndex = CType(resources.GetObject("uiRemoteStart.ImageIndex"), Integer)
        Me.uiRemoteStart.ImeMode = CType(resources.GetObject("uiRemoteStart.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiRemoteStart.Location = CType(resources.GetObject("uiRemoteStart.Location"), System.Drawing.Point)
        Me.uiRemoteStart.Name = "uiRemoteStart"
        Me.uiRemoteStart.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiRemoteStart.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiRemoteStart.PromptCaption = resources.GetString("uiRemoteStart.PromptCaption")
        Me.uiRemoteStart.PromptMessage = resources.GetString("uiRemoteStart.PromptMessage")
        Me.uiRemoteStart.PromptOnClick = True
        Me.uiRemoteStart.RightToLeft = CType(resources.GetObject("uiRemoteStart.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiRemoteStart.ShowFailureMessage = True
        Me.uiRemoteStart.Size = CType(resources.GetObject("uiRemoteStart.Size"), System.Drawing.Size)
        Me.uiRemoteStart.TabIndex = CType(resources.GetObject("uiRemoteStart.TabIndex"), Integer)
        Me.uiRemoteStart.Text = resources.GetString("uiRemoteStart.Text")
        Me.uiRemoteStart.TextAlign = CType(resources.GetObject("uiRemoteStart.TextAlign"), System.Drawing.ContentAlignment)
        Me.uiRemoteStart.Visible = CType(resources.GetObject("uiRemoteStart.Visible"), Boolean)
        '
        'BaslerLabel1
        '
        Me.BaslerLabel1.AccessibleDescription = resources.GetString("BaslerLabel1.AccessibleDescription")
        Me.BaslerLabel1.AccessibleName = resources.GetString("BaslerLabel1.AccessibleName")
        Me.BaslerLabel1.Anchor = CType(resources.GetObject("BaslerLabel1.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.BaslerLabel1.AutoSize = CType(resources.GetObject("BaslerLabel1.AutoSize"), Boolean)
        Me.BaslerLabel1.Dock = CType(resources.GetObject("BaslerLabel1.Dock"), System.Windows.Forms.DockStyle)
        Me.BaslerLabel1.Enabled = CType(resources.GetObject("BaslerLabel1.Enabled"), Boolean)
        Me.BaslerLabel1.Font = CType(resources.GetObject("BaslerLabel1.Font"), System.Drawing.Font)
        Me.BaslerLabel1.Image = CType(resources.GetObject("BaslerLabel1.Image"), System.Drawing.Image)
        Me.BaslerLabel1.ImageAlign = CType(resources.GetObject("BaslerLabel1.ImageAlign"), System.Drawing.ContentAlignment)
        Me.BaslerLabel1.ImageIndex = CType(resources.GetObject("BaslerLabel1.ImageIndex"), Integer)
        Me.BaslerLabel1.ImeMode = CType(resources.GetObject("BaslerLabel1.ImeMode"), System.Windows.Forms.ImeMode)
        Me.BaslerLabel1.Location = CType(resources.GetObject("BaslerLabel1.Location"), System.Drawing.Point)
        Me.BaslerLabel1.Name = "BaslerLabel1"
        Me.BaslerLabel1.RightToLeft = CType(resources.GetObject("BaslerLabel1.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.BaslerLabel1.Size = CType(resources.GetObject("BaslerLabel1.Size"), System.Drawing.Size)
        Me.BaslerLabel1.TabIndex = CType(resources.GetObject("BaslerLabel1.TabIndex"), Integer)
        Me.BaslerLabel1.Text = resources.GetString("BaslerLabel1.Text")
        Me.BaslerLabel1.TextAlign = CType(resources.GetObject("BaslerLabel1.TextAlign"), System.Drawing.ContentAlignment)
        Me.BaslerLabel1.Visible = CType(resources.GetObject("BaslerLabel1.Visible"), Boolean)
        '
        'uiBrkr1Group
        '
        Me.uiBrkr1Group.AccessibleDescription = resources.GetString("uiBrkr1Group.AccessibleDescription")
        Me.uiBrkr1Group.AccessibleName = resources.GetString("uiBrkr1Group.AccessibleName")
        Me.uiBrkr1Group.Anchor = CType(resources.GetObject("uiBrkr1Group.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiBrkr1Group.BackgroundImage = CType(resources.GetObject("uiBrkr1Group.BackgroundImage"), System.Drawing.Image)
        Me.uiBrkr1Group.Controls.Add(Me.uiBrkr1StatusLed)
        Me.uiBrkr1Group.Controls.Add(Me.uiBkr1OpnBtn)
        Me.uiBrkr1Group.Controls.Add(Me.uiBrkr1ClsBtn)
        Me.uiBrkr1Group.Dock = CType(resources.GetObject("uiBrkr1Group.Dock"), System.Windows.Forms.DockStyle)
        Me.uiBrkr1Group.Enabled = CType(resources.GetObject("uiBrkr1Group.Enabled"), Boolean)
        Me.uiBrkr1Group.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiBrkr1Group.Font = CType(resources.GetObject("uiBrkr1Group.Font"), System.Drawing.Font)
        Me.uiBrkr1Group.ImeMode = CType(resources.GetObject("uiBrkr1Group.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiBrkr1Group.Location = CType(resources.GetObject("uiBrkr1Group.Location"), System.Drawing.Point)
        Me.uiBrkr1Group.Name = "uiBrkr1Group"
        Me.uiBrkr1Group.RightToLeft = CType(resources.GetObject("uiBrkr1Group.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiBrkr1Group.Size = CType(resources.GetObject("uiBrkr1Group.Size"), System.Drawing.Size)
        Me.uiBrkr1Group.TabIndex = CType(resources.GetObject("uiBrkr1Group.TabIndex"), Integer)
        Me.uiBrkr1Group.TabStop = False
        Me.uiBrkr1Group.Text = resources.GetString("uiBrkr1Group.Text")
        Me.uiBrkr1Group.Visible = CType(resources.GetObject("uiBrkr1Group.Visible"), Boolean)
        '
        'uiBrkr2Group
        '
        Me.uiBrkr2Group.AccessibleDescription = resources.GetString("uiBrkr2Group.AccessibleDescription")
        Me.uiBrkr2Group.AccessibleName = resources.GetString("uiBrkr2Group.AccessibleName")
        Me.uiBrkr2Group.Anchor = CType(resources.GetObject("uiBrkr2Group.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiBrkr2Group.BackgroundImage = CType(resources.GetObject("uiBrkr2Group.BackgroundImage"), System.Drawing.Image)
        Me.uiBrkr2Group.Controls.Add(Me.uiBrkr2StatusLed)
        Me.uiBrkr2Group.Controls.Add(Me.uiBkr2OpnBtn)
        Me.uiBrkr2Group.Controls.Add(Me.uiBrkr2ClsBtn)
        Me.uiBrkr2Group.Dock = CType(resources.GetObject("uiBrkr2Group.Dock"), System.Windows.Forms.DockStyle)
        Me.uiBrkr2Group.Enabled = CType(resources.GetObject("uiBrkr2Group.Enabled"), Boolean)
        Me.uiBrkr2Group.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiBrkr2Group.Font = CType(resources.GetObject("uiBrkr2Group.Font"), System.Drawing.Font)
        Me.uiBrkr2Group.ImeMode = CType(resources.GetObject("uiBrkr2Group.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiBrkr2Group.Location = CType(resources.GetObject("uiBrkr2Group.Location"), System.Drawing.Point)
        Me.uiBrkr2Group.Name = "uiBrkr2Group"
        Me.uiBrkr2Group.RightToLeft = CType(resources.GetObject("uiBrkr2Group.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiBrkr2Group.Size = CType(resources.GetObject("uiBrkr2Group.Size"), System.Drawing.Size)
        Me.uiBrkr2Group.TabIndex = CType(resources.GetObject("uiBrkr2Group.TabIndex"), Integer)
        Me.uiBrkr2Group.TabStop = False
        Me.uiBrkr2Group.Text = resources.GetString("uiBrkr2Group.Text")
        Me.uiBrkr2Group.Visible = CType(resources.GetObject("uiBrkr2Group.Visible"), Boolean)
        '
        'uiBrkr2StatusLed
        '
        Me.uiBrkr2StatusLed.AccessibleDescription = resources.GetString("uiBrkr2StatusLed.AccessibleDescription")
        Me.uiBrkr2StatusLed.AccessibleName = resources.GetString("uiBrkr2StatusLed.AccessibleName")
        Me.uiBrkr2StatusLed.Anchor = CType(resources.GetObject("uiBrkr2StatusLed.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiBrkr2StatusLed.AutoScroll = CType(resources.GetObject("uiBrkr2StatusLed.AutoScroll"), Boolean)
        Me.uiBrkr2StatusLed.AutoScrollMargin = CType(resources.GetObject("uiBrkr2StatusLed.AutoScrollMargin"), System.Drawing.Size)
        Me.uiBrkr2StatusLed.AutoScrollMinSize = CType(resources.GetObject("uiBrkr2StatusLed.AutoScrollMinSize"), System.Drawing.Size)
        Me.uiBrkr2StatusLed.BackgroundImage = CType(resources.GetObject("uiBrkr2StatusLed.BackgroundImage"), System.Drawing.Image)
        Me.uiBrkr2StatusLed.Bit = 7
        Me.uiBrkr2StatusLed.DeEnergizedState = resources.GetString("uiBrkr2StatusLed.DeEnergizedState")
        Me.uiBrkr2StatusLed.Description = resources.GetString("uiBrkr2StatusLed.Description")
        Me.uiBrkr2StatusLed.Dock = CType(resources.GetObject("uiBrkr2StatusLed.Dock"), System.Windows.Forms.DockStyle)
        Me.uiBrkr2StatusLed.Enabled = CType(resources.GetObject("uiBrkr2StatusLed.Enabled"), Boolean)
        Me.uiBrkr2StatusLed.EnergizedState = resources.GetString("uiBrkr2StatusLed.EnergizedState")
        Me.uiBrkr2StatusLed.Font = CType(resources.GetObject("uiBrkr2StatusLed.Font"), System.Drawing.Font)
        Me.uiBrkr2StatusLed.ImeMode = CType(resources.GetObject("uiBrkr2StatusLed.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiBrkr2StatusLed.LEDState = 0
        Me.uiBrkr2StatusLed.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiBrkr2StatusLed.LEDState1EndColor = System.Drawing.Color.Green
        Me.uiBrkr2StatusLed.LEDState1StartColor = System.Drawing.Color.GreenYellow
        Me.uiBrkr2StatusLed.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiBrkr2StatusLed.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiBrkr2StatusLed.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiBrkr2StatusLed.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiBrkr2StatusLed.LEDState3EndColor = System.Drawing.Color.Gray
        Me.uiBrkr2StatusLed.LEDState3StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiBrkr2StatusLed.Location = CType(resources.GetObject("uiBrkr2StatusLed.Location"), System.Drawing.Point)
        Me.uiBrkr2StatusLed.Name = "uiBrkr2StatusLed"
        Me.uiBrkr2StatusLed.RightToLeft = CType(resources.GetObject("uiBrkr2StatusLed.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiBrkr2StatusLed.Size = CType(resources.GetObject("uiBrkr2StatusLed.Size"), System.Drawing.Size)
        Me.uiBrkr2StatusLed.TabIndex = CType(resources.GetObject("uiBrkr2StatusLed.TabIndex"), Integer)
        Me.uiBrkr2StatusLed.TabStop = False
        Me.uiBrkr2StatusLed.UseDescription = False
        Me.uiBrkr2StatusLed.Visible = CType(resources.GetObject("uiBrkr2StatusLed.Visible"), Boolean)
        '
        'uiBkr2OpnBtn
        '
        Me.uiBkr2OpnBtn.AccessibleDescription = resources.GetString("uiBkr2OpnBtn.AccessibleDescription")
        Me.uiBkr2OpnBtn.AccessibleName = resources.GetString("uiBkr2OpnBtn.AccessibleName")
        Me.uiBkr2OpnBtn.Anchor = CType(resources.GetObject("uiBkr2OpnBtn.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiBkr2OpnBtn.BackgroundImage = CType(resources.GetObject("uiBkr2OpnBtn.BackgroundImage"), System.Drawing.Image)
        Me.uiBkr2OpnBtn.Dock = CType(resources.GetObject("uiBkr2OpnBtn.Dock"), System.Windows.Forms.DockStyle)
        Me.uiBkr2OpnBtn.Enabled = CType(resources.GetObject("uiBkr2OpnBtn.Enabled"), Boolean)
        Me.uiBkr2OpnBtn.FailureCaption = resources.GetString("uiBkr2OpnBtn.FailureCaption")
        Me.uiBkr2OpnBtn.FailureMessage = resources.GetString("uiBkr2OpnBtn.FailureMessage")
        Me.uiBkr2OpnBtn.FlatStyle = CType(resources.GetObject("uiBkr2OpnBtn.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.uiBkr2OpnBtn.Font = CType(resources.GetObject("uiBkr2OpnBtn.Font"), System.Drawing.Font)
        Me.uiBkr2OpnBtn.Image = CType(resources.GetObject("uiBkr2OpnBtn.Image"), System.Drawing.Image)
        Me.uiBkr2OpnBtn.ImageAlign = CType(resources.GetObject("uiBkr2OpnBtn.ImageAlign"), System.Drawing.ContentAlignment)
        Me.uiBkr2OpnBtn.ImageIndex = CType(resources.GetObject("uiBkr2OpnBtn.ImageIndex"), Integer)
        Me.uiBkr2OpnBtn.ImeMode = CType(resources.GetObject("uiBkr2OpnBtn.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiBkr2OpnBtn.Location = CType(resources.GetObject("uiBkr2OpnBtn.Location"), System.Drawing.Point)
        Me.uiBkr2OpnBtn.Name = "uiBkr2OpnBtn"
        Me.uiBkr2OpnBtn.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiBkr2OpnBtn.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiBkr2OpnBtn.PromptCaption = resources.GetString("uiBkr2OpnBtn.PromptCaption")
        Me.uiBkr2OpnBtn.PromptMessage = resources.GetString("uiBkr2OpnBtn.PromptMessage")
        Me.uiBkr2OpnBtn.PromptOnClick = True
        Me.uiBkr2OpnBtn.RightToLeft = CType(resources.GetObject("uiBkr2OpnBtn.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiBkr2OpnBtn.ShowFailureMessage = True
        Me.uiBkr2OpnBtn.Size = CType(resources.GetObject("uiBkr2OpnBtn.Size"), System.Drawing.Size)
        Me.uiBkr2OpnBtn.TabIndex = CType(resources.GetObject("uiBkr2OpnBtn.TabIndex"), Integer)
        Me.uiBkr2OpnBtn.Text = resources.GetString("uiBkr2OpnBtn.Text")
        Me.uiBkr2OpnBtn.TextAlign = CType(resources.GetObject("uiBkr2OpnBtn.TextAlign"), System.Drawing.ContentAlignment)
        Me.uiBkr2OpnBtn.Visible = CType(resources.GetObject("uiBkr2OpnBtn.Visible"), Boolean)
        '
        'uiBrkr2ClsBtn
        '
        Me.uiBrkr2ClsBtn.AccessibleDescription = resources.GetString("uiBrkr2ClsBtn.AccessibleDescription")
        Me.uiBrkr2ClsBtn.AccessibleName = resources.GetString("uiBrkr2ClsBtn.AccessibleName")
        Me.uiBrkr2ClsBtn.Anchor = CType(resources.GetObject("uiBrkr2ClsBtn.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiBrkr2ClsBtn.BackgroundImage = CType(resources.GetObject("uiBrkr2ClsBtn.BackgroundImage"), System.Drawing.Image)
        Me.uiBrkr2ClsBtn.Dock = CType(resources.GetObject("uiBrkr2ClsBtn.Dock"), System.Windows.Forms.DockStyle)
        Me.uiBrkr2ClsBtn.Enabled = CType(resources.GetObject("uiBrkr2ClsBtn.Enabled"), Boolean)
        Me.uiBrkr2ClsBtn.FailureCaption = resources.GetString("uiBrkr2ClsBtn.FailureCaption")
        Me.uiBrkr2ClsBtn.FailureMessage = resources.GetString("uiBrkr2ClsBtn.FailureMessage")
        Me.uiBrkr2ClsBtn.FlatStyle = CType(resources.GetObject("uiBrkr2ClsBtn.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.uiBrkr2ClsBtn.Font = CType(resources.GetObject("uiBrkr2ClsBtn.Font"), System.Drawing.Font)
        Me.uiBrkr2ClsBtn.Image = CType(resources.GetObject("uiBrkr2ClsBtn.Image"), System.Drawing.Image)
        Me.uiBrkr2ClsBtn.ImageAlign = CType(resources.GetObject("uiBrkr2ClsBtn.ImageAlign"), System.Drawing.ContentAlignment)
        Me.uiBrkr2ClsBtn.ImageIndex = CType(resources.GetObject("uiBrkr2ClsBtn.ImageIndex"), Integer)
        Me.uiBrkr2ClsBtn.ImeMode = CType(resources.GetObject("uiBrkr2ClsBtn.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiBrkr2ClsBtn.Location = CType(resources.GetObject("uiBrkr2ClsBtn.Location"), System.Drawing.Point)
        Me.uiBrkr2ClsBtn.Name = "uiBrkr2ClsBtn"
        Me.uiBrkr2ClsBtn.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiBrkr2ClsBtn.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiBrkr2ClsBtn.PromptCaption = resources.GetString("uiBrkr2ClsBtn.PromptCaption")
        Me.uiBrkr2ClsBtn.PromptMessage = resources.GetString("uiBrkr2ClsBtn.PromptMessage")
        Me.uiBrkr2ClsBtn.PromptOnClick = True
        Me.uiBrkr2ClsBtn.RightToLeft = CType(resources.GetObject("uiBrkr2ClsBtn.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiBrkr2ClsBtn.ShowFailureMessage = True
        Me.uiBrkr2ClsBtn.Size = CType(resources.GetObject("uiBrkr2ClsBtn.Size"), System.Drawing.Size)
        Me.uiBrkr2ClsBtn.TabIndex = CType(resources.GetObject("uiBrkr2ClsBtn.TabIndex"), Integer)
        Me.uiBrkr2ClsBtn.Text = resources.GetString("uiBrkr2ClsBtn.Text")
        Me.uiBrkr2ClsBtn.TextAlign = CType(resources.GetObject("uiBrkr2ClsBtn.TextAlign"), System.Drawing.ContentAlignment)
        Me.uiBrkr2ClsBtn.Visible = CType(resources.GetObject("uiBrkr2ClsBtn.Visible"), Boolean)
        '
        'uiEmergencyStopLed
        '
        Me.uiEmergencyStopLed.AccessibleDescription = resources.GetString("uiEmergencyStopLed.AccessibleDescription")
        Me.uiEmergencyStopLed.AccessibleName = resources.GetString("uiEmergencyStopLed.AccessibleName")
        Me.uiEmergencyStopLed.Anchor = CType(resources.GetObject("uiEmergencyStopLed.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiEmergencyStopLed.AutoScroll = CType(resources.GetObject("uiEmergencyStopLed.AutoScroll"), Boolean)
        Me.uiEmergencyStopLed.AutoScrollMargin = CType(resources.GetObject("uiEmergencyStopLed.AutoScrollMargin"), System.Drawing.Size)
        Me.uiEmergencyStopLed.AutoScrollMinSize = CType(resources.GetObject("uiEmergencyStopLed.AutoScrollMinSize"), System.Drawing.Size)
        Me.uiEmergencyStopLed.BackgroundImage = CType(resources.GetObject("uiEmergencyStopLed.BackgroundImage"), System.Drawing.Image)
        Me.uiEmergencyStopLed.Bit = 0
        Me.uiEmergencyStopLed.DeEnergizedState = resources.GetString("uiEmergencyStopLed.DeEnergizedState")
        Me.uiEmergencyStopLed.Description = resources.GetString("uiEmergencyStopLed.Description")
        Me.uiEmergencyStopLed.Dock = CType(resources.GetObject("uiEmergencyStopLed.Dock"), System.Windows.Forms.DockStyle)
        Me.uiEmergencyStopLed.Enabled = CType(resources.GetObject("uiEmergencyStopLed.Enabled"), Boolean)
        Me.uiEmergencyStopLed.EnergizedState = resources.GetString("uiEmergencyStopLed.EnergizedState")
        Me.uiEmergencyStopLed.Font = CType(resources.GetObject("uiEmergencyStopLed.Font"), System.Drawing.Font)
        Me.uiEmergencyStopLed.ImeMode = CType(resources.GetObject("uiEmergencyStopLed.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiEmergencyStopLed.LEDState = 0
        Me.uiEmergencyStopLed.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiEmergencyStopLed.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiEmergencyStopLed.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiEmergencyStopLed.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiEmergencyStopLed.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiEmergencyStopLed.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiEmergencyStopLed.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiEmergencyStopLed.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiEmergencyStopLed.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiEmergencyStopLed.Location = CType(resources.GetObject("uiEmergencyStopLed.Location"), System.Drawing.Point)
        Me.uiEmergencyStopLed.Name = "uiEmergencyStopLed"
        Me.uiEmergencyStopLed.RightToLeft = CType(resources.GetObject("uiEmergencyStopLed.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiEmergencyStopLed.Size = CType(resources.GetObject("uiEmergencyStopLed.Size"), System.Drawing.Size)
        Me.uiEmergencyStopLed.TabIndex = CType(resources.GetObject("uiEmergencyStopLed.TabIndex"), Integer)
        Me.uiEmergencyStopLed.TabStop = False
        Me.uiEmergencyStopLed.UseDescription = False
        Me.uiEmergencyStopLed.Visible = CType(resources.GetObject("uiEmergencyStopLed.Visible"), Boolean)
        '
        'ControlView
        '
        Me.AccessibleDescription = resources.GetString("$this.AccessibleDescription")
        Me.AccessibleName = resources.GetString("$this.AccessibleName")
        Me.AutoScaleBaseSize = CType(resources.GetObject("$this.AutoScaleBaseSize"), System.Drawing.Size)
        Me.AutoScroll = CType(resources.GetObject("$this.AutoScroll"), Boolean)
        Me.AutoScrollMargin = CType(resources.GetObject("$this.AutoScrollMargin"), System.Drawing.Size)
        Me.AutoScrollMinSize = CType(resources.GetObject("$this.AutoScrollMinSize"), System.Drawing.Size)
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = CType(resources.GetObject("$this.ClientSize"), System.Drawing.Size)
        Me.Controls.Add(Me.uiEmergencyStopLed)
        Me.Controls.Add(Me.uiGenStatus)
        Me.Controls.Add(Me.BaslerLabel1)
        Me.Controls.Add(Me.uiRunModeLed)
        Me.Controls.Add(Me.uiOffModeLed)
        Me.Controls.Add(Me.uiAutoModeLed)
        Me.Controls.Add(Me.uiBrkr1Group)
        Me.Controls.Add(Me.uiEmergencyStopButton)
        Me.Controls.Add(Me.uiRunModeButton)
        Me.Controls.Add(Me.uiOffModeButton)
        Me.Controls.Add(Me.uiAutoModeButton)
        Me.Controls.Add(Me.uiEngineControlGroup)
        Me.Controls.Add(Me.uiBrkr2Group)
        Me.Enabled = CType(resources.GetObject("$this.Enabled"), Boolean)
        Me.Font = CType(resources.GetObject("$this.Font"), System.Drawing.Font)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.ImeMode = CType(resources.GetObject("$this.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Location = CType(resources.GetObject("$this.Location"), System.Drawing.Point)
        Me.MaximumSize = CType(resources.GetObject("$this.MaximumSize"), System.Drawing.Size)
        Me.MinimizeBox = False
        Me.MinimumSize = CType(resources.GetObject("$this.MinimumSize"), System.Drawing.Size)
        Me.Name = "ControlView"
        Me.RightToLeft = CType(resources.GetObject("$this.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.ShowHint = WeifenLuo.WinFormsUI.Docking.DockState.DockRightAutoHide
        Me.StartPosition = CType(resources.GetObject("$this.StartPosition"), System.Windows.Forms.FormStartPosition)
        Me.TabText = resources.GetString("$this.TabText")
        Me.Text = resources.GetString("$this.Text")
        Me.ToolTipText = resources.GetString("$this.ToolTipText")
        Me.uiEngineControlGroup.ResumeLayout(False)
        Me.uiBrkr1Group.ResumeLayout(False)
        Me.uiBrkr2Group.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
