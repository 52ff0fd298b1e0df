Partial Class MeterVirtualSwitches
    Inherits Basler.IXSATRO.MainLibrary.BaseMeterView

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(MeterVirtualSwitches))
        Me.BaslerGroupBox4 = New Basler.IXSATRO.CustomControls.BaslerGroupBox
        Me.uiSwitch1Closed = New Basler.IXSATRO.CustomControls.BaslerButton
        Me.uiSwitch1Open = New Basler.IXSATRO.CustomControls.BaslerButton
        Me.uiSwitch1StatusLed = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
        Me.BaslerGroupBox5 = New Basler.IXSATRO.CustomControls.BaslerGroupBox
        Me.uiSwitch2Closed = New Basler.IXSATRO.CustomControls.BaslerButton
        Me.uiSwitch2Open = New Basler.IXSATRO.CustomControls.BaslerButton
        Me.uiSwitch2StatusLed = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
        Me.BaslerGroupBox6 = New Basler.IXSATRO.CustomControls.BaslerGroupBox
        Me.uiSwitch3Closed = New Basler.IXSATRO.CustomControls.BaslerButton
        Me.uiSwitch3Open = New Basler.IXSATRO.CustomControls.BaslerButton
        Me.uiSwitch3StatusLed = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
        Me.BaslerGroupBox7 = New Basler.IXSATRO.CustomControls.BaslerGroupBox
        Me.uiSwitch4Closed = New Basler.IXSATRO.CustomControls.BaslerButton
        Me.uiSwitch4Open = New Basler.IXSATRO.CustomControls.BaslerButton
        Me.uiSwitch4StatusLed = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
        Me.BaslerGroupBox1 = New Basler.IXSATRO.CustomControls.BaslerGroupBox
        Me.uiSwitch5Closed = New Basler.IXSATRO.CustomControls.BaslerButton
        Me.uiSwitch5Open = New Basler.IXSATRO.CustomControls.BaslerButton
        Me.uiSwitch5StatusLed = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
        Me.BaslerGroupBox2 = New Basler.IXSATRO.CustomControls.BaslerGroupBox
        Me.uiSwitch6Closed = New Basler.IXSATRO.CustomControls.BaslerButton
        Me.uiSwitch6Open = New Basler.IXSATRO.CustomControls.BaslerButton
        Me.uiSwitch6StatusLed = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
        Me.BaslerGroupBox3 = New Basler.IXSATRO.CustomControls.BaslerGroupBox
        Me.uiSwitch7Closed = New Basler.IXSATRO.CustomControls.BaslerButton
        Me.uiSwitch7Open = New Basler.IXSATRO.CustomControls.BaslerButton
        Me.uiSwitch7StatusLed = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
        Me.BaslerGroupBox8 = New Basler.IXSATRO.CustomControls.BaslerGroupBox
        Me.uiSwitch8Closed = New Basler.IXSATRO.CustomControls.BaslerButton
        Me.uiSwitch8Open = New Basler.IXSATRO.CustomControls.BaslerButton
        Me.uiSwitch8StatusLed = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
        Me.BaslerGroupBox9 = New Basler.IXSATRO.CustomControls.BaslerGroupBox
        Me.uiSwitch9Closed = New Basler.IXSATRO.CustomControls.BaslerButton
        Me.uiSwitch9Open = New Basler.IXSATRO.CustomControls.BaslerButton
        Me.uiSwitch9StatusLed = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
        Me.BaslerGroupBox10 = New Basler.IXSATRO.CustomControls.BaslerGroupBox
        Me.uiSwitch10Closed = New Basler.IXSATRO.CustomControls.BaslerButton
        Me.uiSwitch10Open = New Basler.IXSATRO.CustomControls.BaslerButton
        Me.uiSwitch10StatusLed = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
        Me.BaslerGroupBox4.SuspendLayout()
        Me.BaslerGroupBox5.SuspendLayout()
        Me.BaslerGroupBox6.SuspendLayout()
        Me.BaslerGroupBox7.SuspendLayout()
        Me.BaslerGroupBox1.SuspendLayout()
        Me.BaslerGroupBox2.SuspendLayout()
        Me.BaslerGroupBox3.SuspendLayout()
        Me.BaslerGroupBox8.SuspendLayout()
        Me.BaslerGroupBox9.SuspendLayout()
        Me.BaslerGroupBox10.SuspendLayout()
        Me.SuspendLayout()
        '
        'BaslerGroupBox4
        '
        Me.BaslerGroupBox4.AccessibleDescription = resources.GetString("BaslerGroupBox4.AccessibleDescription")
        Me.BaslerGroupBox4.AccessibleName = resources.GetString("BaslerGroupBox4.AccessibleName")
        Me.BaslerGroupBox4.Anchor = CType(resources.GetObject("BaslerGroupBox4.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.BaslerGroupBox4.BackgroundImage = CType(resources.GetObject("BaslerGroupBox4.BackgroundImage"), System.Drawing.Image)
        Me.BaslerGroupBox4.Controls.Add(Me.uiSwitch1Closed)
        Me.BaslerGroupBox4.Controls.Add(Me.uiSwitch1Open)
        Me.BaslerGroupBox4.Controls.Add(Me.uiSwitch1StatusLed)
        Me.BaslerGroupBox4.Dock = CType(resources.GetObject("BaslerGroupBox4.Dock"), System.Windows.Forms.DockStyle)
        Me.BaslerGroupBox4.Enabled = CType(resources.GetObject("BaslerGroupBox4.Enabled"), Boolean)
        Me.BaslerGroupBox4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BaslerGroupBox4.Font = CType(resources.GetObject("BaslerGroupBox4.Font"), System.Drawing.Font)
        Me.BaslerGroupBox4.ImeMode = CType(resources.GetObject("BaslerGroupBox4.ImeMode"), System.Windows.Forms.ImeMode)
        Me.BaslerGroupBox4.Location = CType(resources.GetObject("BaslerGroupBox4.Location"), System.Drawing.Point)
        Me.BaslerGroupBox4.Name = "BaslerGroupBox4"
        Me.BaslerGroupBox4.RightToLeft = CType(resources.GetObject("BaslerGroupBox4.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.BaslerGroupBox4.Size = CType(resources.GetObject("BaslerGroupBox4.Size"), System.Drawing.Size)
        Me.BaslerGroupBox4.TabIndex = CType(resources.GetObject("BaslerGroupBox4.TabIndex"), Integer)
        Me.BaslerGroupBox4.TabStop = False
        Me.BaslerGroupBox4.Text = resources.GetString("BaslerGroupBox4.Text")
        Me.BaslerGroupBox4.Visible = CType(resources.GetObject("BaslerGroupBox4.Visible"), Boolean)
        '
        'uiSwitch1Closed
        '
        Me.uiSwitch1Closed.AccessibleDescription = resources.GetString("uiSwitch1Closed.AccessibleDescription")
        Me.uiSwitch1Closed.AccessibleName = resources.GetString("uiSwitch1Closed.AccessibleName")
        Me.uiSwitch1Closed.Anchor = CType(resources.GetObject("uiSwitch1Closed.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiSwitch1Closed.BackgroundImage = CType(resources.GetObject("uiSwitch1Closed.BackgroundImage"), System.Drawing.Image)
        Me.uiSwitch1Closed.Dock = CType(resources.GetObject("uiSwitch1Closed.Dock"), System.Windows.Forms.DockStyle)
        Me.uiSwitch1Closed.Enabled = CType(resources.GetObject("uiSwitch1Closed.Enabled"), Boolean)
        Me.uiSwitch1Closed.FailureCaption = resources.GetString("uiSwitch1Closed.FailureCaption")
        Me.uiSwitch1Closed.FailureMessage = resources.GetString("uiSwitch1Closed.FailureMessage")
        Me.uiSwitch1Closed.FlatStyle = CType(resources.GetObject("uiSwitch1Closed.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.uiSwitch1Closed.Font = CType(resources.GetObject("uiSwitch1Closed.Font"), System.Drawing.Font)
        Me.uiSwitch1Closed.Image = CType(resources.GetObject("uiSwitch1Closed.Image"), System.Drawing.Image)
        Me.uiSwitch1Closed.ImageAlign = CType(resources.GetObject("uiSwitch1Closed.ImageAlign"), System.Drawing.ContentAlignment)
        Me.uiSwitch1Closed.ImageIndex = CType(resources.GetObject("uiSwitch1Closed.ImageIndex"), Integer)
        Me.uiSwitch1Closed.ImeMode = CType(resources.GetObject("uiSwitch1Closed.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiSwitch1Closed.IsCompatible = True
        Me.uiSwitch1Closed.Location = CType(resources.GetObject("uiSwitch1Closed.Location"), System.Drawing.Point)
        Me.uiSwitch1Closed.Name = "uiSwitch1Closed"
        Me.uiSwitch1Closed.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiSwitch1Closed.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiSwitch1Closed.PromptCaption = resources.GetString("uiSwitch1Closed.PromptCaption")
        Me.uiSwitch1Closed.PromptMessage = resources.GetString("uiSwitch1Closed.PromptMessage")
        Me.uiSwitch1Closed.PromptOnClick = True
        Me.uiSwitch1Closed.RightToLeft = CType(resources.GetObject("uiSwitch1Closed.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiSwitch1Closed.ShowFailureMessage = True
        Me.uiSwitch1Closed.Size = CType(resources.GetObject("uiSwitch1Closed.Size"), System.Drawing.Size)
        Me.uiSwitch1Closed.TabIndex = CType(resources.GetObject("uiSwitch1Closed.TabIndex"), Integer)
        Me.uiSwitch1Closed.Text = resources.GetString("uiSwitch1Closed.Text")
        Me.uiSwitch1Closed.TextAlign = CType(resources.GetObject("uiSwitch1Closed.TextAlign"), System.Drawing.ContentAlignment)
        Me.uiSwitch1Closed.Visible = CType(resources.GetObject("uiSwitch1Closed.Visible"), Boolean)
        '
        'uiSwitch1Open
        '
        Me.uiSwitch1Open.AccessibleDescription = resources.GetString("uiSwitch1Open.AccessibleDescription")
        Me.uiSwitch1Open.AccessibleName = resources.GetString("uiSwitch1Open.AccessibleName")
        Me.uiSwitch1Open.Anchor = CType(resources.GetObject("uiSwitch1Open.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiSwitch1Open.BackgroundImage = CType(resources.GetObject("uiSwitch1Open.BackgroundImage"), System.Drawing.Image)
        Me.uiSwitch1Open.Dock = CType(resources.GetObject("uiSwitch1Open.Dock"), System.Windows.Forms.DockStyle)
        Me.uiSwitch1Open.Enabled = CType(resources.GetObject("uiSwitch1Open.Enabled"), Boolean)
        Me.uiSwitch1Open.FailureCaption = resources.GetString("uiSwitch1Open.FailureCaption")
        Me.uiSwitch1Open.FailureMessage = resources.GetString("uiSwitch1Open.FailureMessage")
        Me.uiSwitch1Open.FlatStyle = CType(resources.GetObject("uiSwitch1Open.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.uiSwitch1Open.Font = CType(resources.GetObject("uiSwitch1Open.Font"), System.Drawing.Font)
        Me.uiSwitch1Open.Image = CType(resources.GetObject("uiSwitch1Open.Image"), System.Drawing.Image)
        Me.uiSwitch1Open.ImageAlign = CType(resources.GetObject("uiSwitch1Open.ImageAlign"), System.Drawing.ContentAlignment)
        Me.uiSwitch1Open.ImageIndex = CType(resources.GetObject("uiSwitch1Open.ImageIndex"), Integer)
        Me.uiSwitch1Open.ImeMode = CType(resources.GetObject("uiSwitch1Open.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiSwitch1Open.IsCompatible = True
        Me.uiSwitch1Open.Location = CType(resources.GetObject("uiSwitch1Open.Location"), System.Drawing.Point)
        Me.uiSwitch1Open.Name = "uiSwitch1Open"
        Me.uiSwitch1Open.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiSwitch1Open.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiSwitch1Open.PromptCaption = resources.GetString("uiSwitch1Open.PromptCaption")
        Me.uiSwitch1Open.PromptMessage = resources.GetString("uiSwitch1Open.PromptMessage")
        Me.uiSwitch1Open.PromptOnClick = True
        Me.uiSwitch1Open.RightToLeft = CType(resources.GetObject("uiSwitch1Open.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiSwitch1Open.ShowFailureMessage = True
        Me.uiSwitch1Open.Size = CType(resources.GetObject("uiSwitch1Open.Size"), System.Drawing.Size)
        Me.uiSwitch1Open.TabIndex = CType(resources.GetObject("uiSwitch1Open.TabIndex"), Integer)
        Me.uiSwitch1Open.Text = resources.GetString("uiSwitch1Open.Text")
        Me.uiSwitch1Open.TextAlign = CType(resources.GetObject("uiSwitch1Open.TextAlign"), System.Drawing.ContentAlignment)
        Me.uiSwitch1Open.Visible = CType(resources.GetObject("uiSwitch1Open.Visible"), Boolean)
        '
        'uiSwitch1StatusLed
        '
        Me.uiSwitch1StatusLed.AccessibleDescription = resources.GetString("uiSwitch1StatusLed.AccessibleDescription")
        Me.uiSwitch1StatusLed.AccessibleName = resources.GetString("uiSwitch1StatusLed.AccessibleName")
        Me.uiSwitch1StatusLed.Anchor = CType(resources.GetObject("uiSwitch1StatusLed.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiSwitch1StatusLed.AutoScroll = CType(resources.GetObject("uiSwitch1StatusLed.AutoScroll"), Boolean)
        Me.uiSwitch1StatusLed.AutoScrollMargin = CType(resources.GetObject("uiSwitch1StatusLed.AutoScrollMargin"), System.Drawing.Size)
        Me.uiSwitch1StatusLed.AutoScrollMinSize = CType(resources.GetObject("uiSwitch1StatusLed.AutoScrollMinSize"), System.Drawing.Size)
        Me.uiSwitch1StatusLed.BackgroundImage = CType(resources.GetObject("uiSwitch1StatusLed.BackgroundImage"), System.Drawing.Image)
        Me.uiSwitch1StatusLed.Bit = 0
        Me.uiSwitch1StatusLed.DeEnergizedState = resources.GetString("uiSwitch1StatusLed.DeEnergizedState")
        Me.uiSwitch1StatusLed.Description = resources.GetString("uiSwitch1StatusLed.Description")
        Me.uiSwitch1StatusLed.Dock = CType(resources.GetObject("uiSwitch1StatusLed.Dock"), System.Windows.Forms.DockStyle)
        Me.uiSwitch1StatusLed.Enabled = CType(resources.GetObject("uiSwitch1StatusLed.Enabled"), Boolean)
        Me.uiSwitch1StatusLed.EnergizedState = resources.GetString("uiSwitch1StatusLed.EnergizedState")
        Me.uiSwitch1StatusLed.Font = CType(resources.GetObject("uiSwitch1StatusLed.Font"), System.Drawing.Font)
        Me.uiSwitch1StatusLed.ImeMode = CType(resources.GetObject("uiSwitch1StatusLed.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiSwitch1StatusLed.IsCompatible = True
        Me.uiSwitch1StatusLed.LEDState = 0
        Me.uiSwitch1StatusLed.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Color
        Me.uiSwitch1StatusLed.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiSwitch1StatusLed.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiSwitch1StatusLed.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Color
        Me.uiSwitch1StatusLed.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiSwitch1StatusLed.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiSwitch1StatusLed.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Color
        Me.uiSwitch1StatusLed.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiSwitch1StatusLed.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiSwitch1StatusLed.Location = CType(resources.GetObject("uiSwitch1StatusLed.Location"), System.Drawing.Point)
        Me.uiSwitch1StatusLed.Name = "uiSwitch1StatusLed"
        Me.uiSwitch1StatusLed.RightToLeft = CType(resources.GetObject("uiSwitch1StatusLed.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiSwitch1StatusLed.Size = CType(resources.GetObject("uiSwitch1StatusLed.Size"), System.Drawing.Size)
        Me.uiSwitch1StatusLed.TabIndex = CType(resources.GetObject("uiSwitch1StatusLed.TabIndex"), Integer)
        Me.uiSwitch1StatusLed.TabStop = False
        Me.uiSwitch1StatusLed.UseDescription = False
        Me.uiSwitch1StatusLed.Visible = CType(resources.GetObject("uiSwitch1StatusLed.Visible"), Boolean)
        '
        'BaslerGroupBox5
        '
        Me.BaslerGroupBox5.AccessibleDescription = resources.GetString("BaslerGroupBox5.AccessibleDescription")
        Me.BaslerGroupBox5.AccessibleName = resources.GetString("BaslerGroupBox5.AccessibleName")
        Me.BaslerGroupBox5.Anchor = CType(resources.GetObject("BaslerGroupBox5.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.BaslerGroupBox5.BackgroundImage = CType(resources.GetObject("BaslerGroupBox5.BackgroundImage"), System.Drawing.Image)
        Me.BaslerGroupBox5.Controls.Add(Me.uiSwitch2Closed)
        Me.BaslerGroupBox5.Controls.Add(Me.uiSwitch2Open)
        Me.BaslerGroupBox5.Controls.Add(Me.uiSwitch2StatusLed)
        Me.BaslerGroupBox5.Dock = CType(resources.GetObject("BaslerGroupBox5.Dock"), System.Windows.Forms.DockStyle)
        Me.BaslerGroupBox5.Enabled = CType(resources.GetObject("BaslerGroupBox5.Enabled"), Boolean)
        Me.BaslerGroupBox5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BaslerGroupBox5.Font = CType(resources.GetObject("BaslerGroupBox5.Font"), System.Drawing.Font)
        Me.BaslerGroupBox5.ImeMode = CType(resources.GetObject("BaslerGroupBox5.ImeMode"), System.Windows.Forms.ImeMode)
        Me.BaslerGroupBox5.Location = CType(resources.GetObject("BaslerGroupBox5.Location"), System.Drawing.Point)
        Me.BaslerGroupBox5.Name = "BaslerGroupBox5"
        Me.BaslerGroupBox5.RightToLeft = CType(resources.GetObject("BaslerGroupBox5.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.BaslerGroupBox5.Size = CType(resources.GetObject("BaslerGroupBox5.Size"), System.Drawing.Size)
        Me.BaslerGroupBox5.TabIndex = CType(resources.GetObject("BaslerGroupBox5.TabIndex"), Integer)
        Me.BaslerGroupBox5.TabStop = False
        Me.BaslerGroupBox5.Text = resources.GetString("BaslerGroupBox5.Text")
        Me.BaslerGroupBox5.Visible = CType(resources.GetObject("BaslerGroupBox5.Visible"), Boolean)
        '
        'uiSwitch2Closed
        '
        Me.uiSwitch2Closed.AccessibleDescription = resources.GetString("uiSwitch2Closed.AccessibleDescription")
        Me.uiSwitch2Closed.AccessibleName = resources.GetString("uiSwitch2Closed.AccessibleName")
        Me.uiSwitch2Closed.Anchor = CType(resources.GetObject("uiSwitch2Closed.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiSwitch2Closed.BackgroundImage = CType(resources.GetObject("uiSwitch2Closed.BackgroundImage"), System.Drawing.Image)
        Me.uiSwitch2Closed.Dock = CType(resources.GetObject("uiSwitch2Closed.Dock"), System.Windows.Forms.DockStyle)
        Me.uiSwitch2Closed.Enabled = CType(resources.GetObject("uiSwitch2Closed.Enabled"), Boolean)
        Me.uiSwitch2Closed.FailureCaption = resources.GetString("uiSwitch2Closed.FailureCaption")
        Me.uiSwitch2Closed.FailureMessage = resources.GetString("uiSwitch2Closed.FailureMessage")
        Me.uiSwitch2Closed.FlatStyle = CType(resources.GetObject("uiSwitch2Closed.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.uiSwitch2Closed.Font = CType(resources.GetObject("uiSwitch2Closed.Font"), System.Drawing.Font)
        Me.uiSwitch2Closed.Image = CType(resources.GetObject("uiSwitch2Closed.Image"), System.Drawing.Image)
        Me.uiSwitch2Closed.ImageAlign = CType(resources.GetObject("uiSwitch2Closed.ImageAlign"), System.Drawing.ContentAlignment)
        Me.uiSwitch2Closed.ImageIndex = CType(resources.GetObject("uiSwitch2Closed.ImageIndex"), Integer)
        Me.uiSwitch2Closed.ImeMode = CType(resources.GetObject("uiSwitch2Closed.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiSwitch2Closed.IsCompatible = True
        Me.uiSwitch2Closed.Location = CType(resources.GetObject("uiSwitch2Closed.Location"), System.Drawing.Point)
        Me.uiSwitch2Closed.Name = "uiSwitch2Closed"
        Me.uiSwitch2Closed.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiSwitch2Closed.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiSwitch2Closed.PromptCaption = resources.GetString("uiSwitch2Closed.PromptCaption")
        Me.uiSwitch2Closed.PromptMessage = resources.GetString("uiSwitch2Closed.PromptMessage")
        Me.uiSwitch2Closed.PromptOnClick = True
        Me.uiSwitch2Closed.RightToLeft = CType(resources.GetObject("uiSwitch2Closed.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiSwitch2Closed.ShowFailureMessage = True
        Me.uiSwitch2Closed.Size = CType(resources.GetObject("uiSwitch2Closed.Size"), System.Drawing.Size)
        Me.uiSwitch2Closed.TabIndex = CType(resources.GetObject("uiSwitch2Closed.TabIndex"), Integer)
        Me.uiSwitch2Closed.Text = resources.GetString("uiSwitch2Closed.Text")
        Me.uiSwitch2Closed.TextAlign = CType(resources.GetObject("uiSwitch2Closed.TextAlign"), System.Drawing.ContentAlignment)
        Me.uiSwitch2Closed.Visible = CType(resources.GetObject("uiSwitch2Closed.Visible"), Boolean)
        '
        'uiSwitch2Open
        '
        Me.uiSwitch2Open.AccessibleDescription = resources.GetString("uiSwitch2Open.AccessibleDescription")
        Me.uiSwitch2Open.AccessibleName = resources.GetString("uiSwitch2Open.AccessibleName")
        Me.uiSwitch2Open.Anchor = CType(resources.GetObject("uiSwitch2Open.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiSwitch2Open.BackgroundImage = CType(resources.GetObject("uiSwitch2Open.BackgroundImage"), System.Drawing.Image)
        Me.uiSwitch2Open.Dock = CType(resources.GetObject("uiSwitch2Open.Dock"), System.Windows.Forms.DockStyle)
        Me.uiSwitch2Open.Enabled = CType(resources.GetObject("uiSwitch2Open.Enabled"), Boolean)
        Me.uiSwitch2Open.FailureCaption = resources.GetString("uiSwitch2Open.FailureCaption")
        Me.uiSwitch2Open.FailureMessage = resources.GetString("uiSwitch2Open.FailureMessage")
        Me.uiSwitch2Open.FlatStyle = CType(resources.GetObject("uiSwitch2Open.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.uiSwitch2Open.Font = CType(resources.GetObject("uiSwitch2Open.Font"), System.Drawing.Font)
        Me.uiSwitch2Open.Image = CType(resources.GetObject("uiSwitch2Open.Image"), System.Drawing.Image)
        Me.uiSwitch2Open.ImageAlign = CType(resources.GetObject("uiSwitch2Open.ImageAlign"), System.Drawing.ContentAlignment)
        Me.uiSwitch2Open.ImageIndex = CType(resources.GetObject("uiSwitch2Open.ImageIndex"), Integer)
        Me.uiSwitch2Open.ImeMode = CType(resources.GetObject("uiSwitch2Open.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiSwitch2Open.IsCompatible = True
        Me.uiSwitch2Open.Location = CType(resources.GetObject("uiSwitch2Open.Location"), System.Drawing.Point)
        Me.uiSwitch2Open.Name = "uiSwitch2Open"
        Me.uiSwitch2Open.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiSwitch2Open.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiSwitch2Open.PromptCaption = resources.GetString("uiSwitch2Open.PromptCaption")
        Me.uiSwitch2Open.PromptMessage = resources.GetString("uiSwitch2Open.PromptMessage")
        Me.uiSwitch2Open.PromptOnClick = True
        Me.uiSwitch2Open.RightToLeft = CType(resources.GetObject("uiSwitch2Open.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiSwitch2Open.ShowFailureMessage = True
        Me.uiSwitch2Open.Size = CType(resources.GetObject("uiSwitch2Open.Size"), System.Drawing.Size)
        Me.uiSwitch2Open.TabIndex = CType(resources.GetObject("uiSwitch2Open.TabIndex"), Integer)
        Me.uiSwitch2Open.Text = resources.GetString("uiSwitch2Open.Text")
        Me.uiSwitch2Open.TextAlign = CType(resources.GetObject("uiSwitch2Open.TextAlign"), System.Drawing.ContentAlignment)
        Me.uiSwitch2Open.Visible = CType(resources.GetObject("uiSwitch2Open.Visible"), Boolean)
        '
        'uiSwitch2StatusLed
        '
        Me.uiSwitch2StatusLed.AccessibleDescription = resources.GetString("uiSwitch2StatusLed.AccessibleDescription")
        Me.uiSwitch2StatusLed.AccessibleName = resources.GetString("uiSwitch2StatusLed.AccessibleName")
        Me.uiSwitch2StatusLed.Anchor = CType(resources.GetObject("uiSwitch2StatusLed.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiSwitch2StatusLed.AutoScroll = CType(resources.GetObject("uiSwitch2StatusLed.AutoScroll"), Boolean)
        Me.uiSwitch2StatusLed.AutoScrollMargin = CType(resources.GetObject("uiSwitch2StatusLed.AutoScrollMargin"), System.Drawing.Size)
        Me.uiSwitch2StatusLed.AutoScrollMinSize = CType(resources.GetObject("uiSwitch2StatusLed.AutoScrollMinSize"), System.Drawing.Size)
        Me.uiSwitch2StatusLed.BackgroundImage = CType(resources.GetObject("uiSwitch2StatusLed.BackgroundImage"), System.Drawing.Image)
        Me.uiSwitch2StatusLed.Bit = 0
        Me.uiSwitch2StatusLed.DeEnergizedState = resources.GetString("uiSwitch2StatusLed.DeEnergizedState")
        Me.uiSwitch2StatusLed.Description = resources.GetString("uiSwitch2StatusLed.Description")
        Me.uiSwitch2StatusLed.Dock = CType(resources.GetObject("uiSwitch2StatusLed.Dock"), System.Windows.Forms.DockStyle)
        Me.uiSwitch2StatusLed.Enabled = CType(resources.GetObject("uiSwitch2StatusLed.Enabled"), Boolean)
        Me.uiSwitch2StatusLed.EnergizedState = resources.GetString("uiSwitch2StatusLed.EnergizedState")
        Me.uiSwitch2StatusLed.Font = CType(resources.GetObject("uiSwitch2StatusLed.Font"), System.Drawing.Font)
        Me.uiSwitch2StatusLed.ImeMode = CType(resources.GetObject("uiSwitch2StatusLed.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiSwitch2StatusLed.IsCompatible = True
        Me.uiSwitch2StatusLed.LEDState = 0
        Me.uiSwitch2StatusLed.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Color
        Me.uiSwitch2StatusLed.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiSwitch2StatusLed.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiSwitch2StatusLed.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Color
        Me.uiSwitch2StatusLed.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiSwitch2StatusLed.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiSwitch2StatusLed.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Color
        Me.uiSwitch2StatusLed.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiSwitch2StatusLed.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiSwitch2StatusLed.Location = CType(resources.GetObject("uiSwitch2StatusLed.Location"), System.Drawing.Point)
        Me.uiSwitch2StatusLed.Name = "uiSwitch2StatusLed"
        Me.uiSwitch2StatusLed.RightToLeft = CType(resources.GetObject("uiSwitch2StatusLed.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiSwitch2StatusLed.Size = CType(resources.GetObject("uiSwitch2StatusLed.Size"), System.Drawing.Size)
        Me.uiSwitch2StatusLed.TabIndex = CType(resources.GetObject("uiSwitch2StatusLed.TabIndex"), Integer)
        Me.uiSwitch2StatusLed.TabStop = False
        Me.uiSwitch2StatusLed.UseDescription = False
        Me.uiSwitch2StatusLed.Visible = CType(resources.GetObject("uiSwitch2StatusLed.Visible"), Boolean)
        '
        'BaslerGroupBox6
        '
        Me.BaslerGroupBox6.AccessibleDescription = resources.GetString("BaslerGroupBox6.AccessibleDescription")
        Me.BaslerGroupBox6.AccessibleName = resources.GetString("BaslerGroupBox6.AccessibleName")
        Me.BaslerGroupBox6.Anchor = CType(resources.GetObject("BaslerGroupBox6.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.BaslerGroupBox6.BackgroundImage = CType(resources.GetObject("BaslerGroupBox6.BackgroundImage"), System.Drawing.Image)
        Me.BaslerGroupBox6.Controls.Add(Me.uiSwitch3Closed)
        Me.BaslerGroupBox6.Controls.Add(Me.uiSwitch3Open)
        Me.BaslerGroupBox6.Controls.Add(Me.uiSwitch3StatusLed)
        Me.BaslerGroupBox6.Dock = CType(resources.GetObject("BaslerGroupBox6.Dock"), System.Windows.Forms.DockStyle)
        Me.BaslerGroupBox6.Enabled = CType(resources.GetObject("BaslerGroupBox6.Enabled"), Boolean)
        Me.BaslerGroupBox6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BaslerGroupBox6.Font = CType(resources.GetObject("BaslerGroupBox6.Font"), System.Drawing.Font)
        Me.BaslerGroupBox6.ImeMode = CType(resources.GetObject("BaslerGroupBox6.ImeMode"), System.Windows.Forms.ImeMode)
        Me.BaslerGroupBox6.Location = CType(resources.GetObject("BaslerGroupBox6.Location"), System.Drawing.Point)
        Me.BaslerGroupBox6.Name = "BaslerGroupBox6"
        Me.BaslerGroupBox6.RightToLeft = CType(resources.GetObject("BaslerGroupBox6.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.BaslerGroupBox6.Size = CType(resources.GetObject("BaslerGroupBox6.Size"), System.Drawing.Size)
        Me.BaslerGroupBox6.TabIndex = CType(resources.GetObject("BaslerGroupBox6.TabIndex"), Integer)
        Me.BaslerGroupBox6.TabStop = False
        Me.BaslerGroupBox6.Text = resources.GetString("BaslerGroupBox6.Text")
        Me.BaslerGroupBox6.Visible = CType(resources.GetObject("BaslerGroupBox6.Visible"), Boolean)
        '
        'uiSwitch3Closed
        '
        Me.uiSwitch3Closed.AccessibleDescription = resources.GetString("uiSwitch3Closed.AccessibleDescription")
        Me.uiSwitch3Closed.AccessibleName = resources.GetString("uiSwitch3Closed.AccessibleName")
        Me.uiSwitch3Closed.Anchor = CType(resources.GetObject("uiSwitch3Closed.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiSwitch3Closed.BackgroundImage = CType(resources.GetObject("uiSwitch3Closed.BackgroundImage"), System.Drawing.Image)
        Me.uiSwitch3Closed.Dock = CType(resources.GetObject("uiSwitch3Closed.Dock"), System.Windows.Forms.DockStyle)
        Me.uiSwitch3Closed.Enabled = CType(resources.GetObject("uiSwitch3Closed.Enabled"), Boolean)
        Me.uiSwitch3Closed.FailureCaption = resources.GetString("uiSwitch3Closed.FailureCaption")
        Me.uiSwitch3Closed.FailureMessage = resources.GetString("uiSwitch3Closed.FailureMessage")
        Me.uiSwitch3Closed.FlatStyle = CType(resources.GetObject("uiSwitch3Closed.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.uiSwitch3Closed.Font = CType(resources.GetObject("uiSwitch3Closed.Font"), System.Drawing.Font)
        Me.uiSwitch3Closed.Image = CType(resources.GetObject("uiSwitch3Closed.Image"), System.Drawing.Image)
        Me.uiSwitch3Closed.ImageAlign = CType(resources.GetObject("uiSwitch3Closed.ImageAlign"), System.Drawing.ContentAlignment)
        Me.uiSwitch3Closed.ImageIndex = CType(resources.GetObject("uiSwitch3Closed.ImageIndex"), Integer)
        Me.uiSwitch3Closed.ImeMode = CType(resources.GetObject("uiSwitch3Closed.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiSwitch3Closed.IsCompatible = True
        Me.uiSwitch3Closed.Location = CType(resources.GetObject("uiSwitch3Closed.Location"), System.Drawing.Point)
        Me.uiSwitch3Closed.Name = "uiSwitch3Closed"
        Me.uiSwitch3Closed.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiSwitch3Closed.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiSwitch3Closed.PromptCaption = resources.GetString("uiSwitch3Closed.PromptCaption")
        Me.uiSwitch3Closed.PromptMessage = resources.GetString("uiSwitch3Closed.PromptMessage")
        Me.uiSwitch3Closed.PromptOnClick = True
        Me.uiSwitch3Closed.RightToLeft = CType(resources.GetObject("uiSwitch3Closed.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiSwitch3Closed.ShowFailureMessage = True
        Me.uiSwitch3Closed.Size = CType(resources.GetObject("uiSwitch3Closed.Size"), System.Drawing.Size)
        Me.uiSwitch3Closed.TabIndex = CType(resources.GetObject("uiSwitch3Closed.TabIndex"), Integer)
        Me.uiSwitch3Closed.Text = resources.GetString("uiSwitch3Closed.Text")
        Me.uiSwitch3Closed.TextAlign = CType(resources.GetObject("uiSwitch3Closed.TextAlign"), System.Drawing.ContentAlignment)
        Me.uiSwitch3Closed.Visible = CType(resources.GetObject("uiSwitch3Closed.Visible"), Boolean)
        '
        'uiSwitch3Open
        '
        Me.uiSwitch3Open.AccessibleDescription = resources.GetString("uiSwitch3Open.AccessibleDescription")
        Me.uiSwitch3Open.AccessibleName = resources.GetString("uiSwitch3Open.AccessibleName")
        Me.uiSwitch3Open.Anchor = CType(resources.GetObject("uiSwitch3Open.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiSwitch3Open.BackgroundImage = CType(resources.GetObject("uiSwitch3Open.BackgroundImage"), System.Drawing.Image)
        Me.uiSwitch3Open.Dock = CType(resources.GetObject("uiSwitch3Open.Dock"), System.Windows.Forms.DockStyle)
        Me.uiSwitch3Open.Enabled = CType(resources.GetObject("uiSwitch3Open.Enabled"), Boolean)
        Me.uiSwitch3Open.FailureCaption = resources.GetString("uiSwitch3Open.FailureCaption")
        Me.uiSwitch3Open.FailureMessage = resources.GetString("uiSwitch3Open.FailureMessage")
        Me.uiSwitch3Open.FlatStyle = CType(resources.GetObject("uiSwitch3Open.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.uiSwitch3Open.Font = CType(resources.GetObject("uiSwitch3Open.Font"), System.Drawing.Font)
        Me.uiSwitch3Open.Image = CType(resources.GetObject("uiSwitch3Open.Image"), System.Drawing.Image)
        Me.uiSwitch3Open.ImageAlign = CType(resources.GetObject("uiSwitch3Open.ImageAlign"), System.Drawing.ContentAlignment)
        Me.uiSwitch3Open.ImageIndex = CType(resources.GetObject("uiSwitch3Open.ImageIndex"), Integer)
        Me.uiSwitch3Open.ImeMode = CType(resources.GetObject("uiSwitch3Open.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiSwitch3Open.IsCompatible = True
        Me.uiSwitch3Open.Location = CType(resources.GetObject("uiSwitch3Open.Location"), System.Drawing.Point)
        Me.uiSwitch3Open.Name = "uiSwitch3Open"
        Me.uiSwitch3Open.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiSwitch3Open.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiSwitch3Open.PromptCaption = resources.GetString("uiSwitch3Open.PromptCaption")
        Me.uiSwitch3Open.PromptMessage = resources.GetString("uiSwitch3Open.PromptMessage")
        Me.uiSwitch3Open.PromptOnClick = True
        Me.uiSwitch3Open.RightToLeft = CType(resources.GetObject("uiSwitch3Open.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiSwitch3Open.ShowFailureMessage = True
        Me.uiSwitch3Open.Size = CType(resources.GetObject("uiSwitch3Open.Size"), System.Drawing.Size)
        Me.uiSwitch3Open.TabIndex = CType(resources.GetObject("uiSwitch3Open.TabIndex"), Integer)
        Me.uiSwitch3Open.Text = resources.GetString("uiSwitch3Open.Text")
        Me.uiSwitch3Open.TextAlign = CType(resources.GetObject("uiSwitch3Open.TextAlign"), System.Drawing.ContentAlignment)
        Me.uiSwitch3Open.Visible = CType(resources.GetObject("uiSwitch3Open.Visible"), Boolean)
        '
        'uiSwitch3StatusLed
        '
        Me.uiSwitch3StatusLed.AccessibleDescription = resources.GetString("uiSwitch3StatusLed.AccessibleDescription")
        Me.uiSwitch3StatusLed.AccessibleName = resources.GetString("uiSwitch3StatusLed.AccessibleName")
        Me.uiSwitch3StatusLed.Anchor = CType(resources.GetObject("uiSwitch3StatusLed.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiSwitch3StatusLed.AutoScroll = CType(resources.GetObject("uiSwitch3StatusLed.AutoScroll"), Boolean)
        Me.uiSwitch3StatusLed.AutoScrollMargin = CType(resources.GetObject("uiSwitch3StatusLed.AutoScrollMargin"), System.Drawing.Size)
        Me.uiSwitch3StatusLed.AutoScrollMinSize = CType(resources.GetObject("uiSwitch3StatusLed.AutoScrollMinSize"), System.Drawing.Size)
        Me.uiSwitch3StatusLed.BackgroundImage = CType(resources.GetObject("uiSwitch3StatusLed.BackgroundImage"), System.Drawing.Image)
        Me.uiSwitch3StatusLed.Bit = 0
        Me.uiSwitch3StatusLed.DeEnergizedState = resources.GetString("uiSwitch3StatusLed.DeEnergizedState")
        Me.uiSwitch3StatusLed.Description = resources.GetString("uiSwitch3StatusLed.Description")
        Me.uiSwitch3StatusLed.Dock = CType(resources.GetObject("uiSwitch3StatusLed.Dock"), System.Windows.Forms.DockStyle)
        Me.uiSwitch3StatusLed.Enabled = CType(resources.GetObject("uiSwitch3StatusLed.Enabled"), Boolean)
        Me.uiSwitch3StatusLed.EnergizedState = resources.GetString("uiSwitch3StatusLed.EnergizedState")
        Me.uiSwitch3StatusLed.Font = CType(resources.GetObject("uiSwitch3StatusLed.Font"), System.Drawing.Font)
        Me.uiSwitch3StatusLed.ImeMode = CType(resources.GetObject("uiSwitch3StatusLed.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiSwitch3StatusLed.IsCompatible = True
        Me.uiSwitch3StatusLed.LEDState = 0
        Me.uiSwitch3StatusLed.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Color
        Me.uiSwitch3StatusLed.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiSwitch3StatusLed.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiSwitch3StatusLed.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Color
        Me.uiSwitch3StatusLed.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiSwitch3StatusLed.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiSwitch3StatusLed.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Color
        Me.uiSwitch3StatusLed.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiSwitch3StatusLed.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiSwitch3StatusLed.Location = CType(resources.GetObject("uiSwitch3StatusLed.Location"), System.Drawing.Point)
        Me.uiSwitch3StatusLed.Name = "uiSwitch3StatusLed"
        Me.uiSwitch3StatusLed.RightToLeft = CType(resources.GetObject("uiSwitch3StatusLed.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiSwitch3StatusLed.Size = CType(resources.GetObject("uiSwitch3StatusLed.Size"), System.Drawing.Size)
        Me.uiSwitch3StatusLed.TabIndex = CType(resources.GetObject("uiSwitch3StatusLed.TabIndex"), Integer)
        Me.uiSwitch3StatusLed.TabStop = False
        Me.uiSwitch3StatusLed.UseDescription = False
        Me.uiSwitch3StatusLed.Visible = CType(resources.GetObject("uiSwitch3StatusLed.Visible"), Boolean)
        '
        'BaslerGroupBox7
        '
        Me.BaslerGroupBox7.AccessibleDescription = resources.GetString("BaslerGroupBox7.AccessibleDescription")
        Me.BaslerGroupBox7.AccessibleName = resources.GetString("BaslerGroupBox7.AccessibleName")
        Me.BaslerGroupBox7.Anchor = CType(resources.GetObject("BaslerGroupBox7.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.BaslerGroupBox7.BackgroundImage = CType(resources.GetObject("BaslerGroupBox7.BackgroundImage"), System.Drawing.Image)
        Me.BaslerGroupBox7.Controls.Add(Me.uiSwitch4Closed)
        Me.BaslerGroupBox7.Controls.Add(Me.uiSwitch4Open)
        Me.BaslerGroupBox7.Controls.Add(Me.uiSwitch4StatusLed)
        Me.BaslerGroupBox7.Dock = CType(resources.GetObject("BaslerGroupBox7.Dock"), System.Windows.Forms.DockStyle)
        Me.BaslerGroupBox7.Enabled = CType(resources.GetObject("BaslerGroupBox7.Enabled"), Boolean)
        Me.BaslerGroupBox7.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BaslerGroupBox7.Font = CType(resources.GetObject("BaslerGroupBox7.Font"), System.Drawing.Font)
        Me.BaslerGroupBox7.ImeMode = CType(resources.GetObject("BaslerGroupBox7.ImeMode"), System.Windows.Forms.ImeMode)
        Me.BaslerGroupBox7.Location = CType(resources.GetObject("BaslerGroupBox7.Location"), System.Drawing.Point)
        Me.BaslerGroupBox7.Name = "BaslerGroupBox7"
        Me.BaslerGroupBox7.RightToLeft = CType(resources.GetObject("BaslerGroupBox7.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.BaslerGroupBox7.Size = CType(resources.GetObject("BaslerGroupBox7.Size"), System.Drawing.Size)
        Me.BaslerGroupBox7.TabIndex = CType(resources.GetObject("BaslerGroupBox7.TabIndex"), Integer)
        Me.BaslerGroupBox7.TabStop = False
        Me.BaslerGroupBox7.Text = resources.GetString("BaslerGroupBox7.Text")
        Me.BaslerGroupBox7.Visible = CType(resources.GetObject("BaslerGroupBox7.Visible"), Boolean)
        '
        'uiSwitch4Closed
        '
        Me.uiSwitch4Closed.AccessibleDescription = resources.GetString("uiSwitch4Closed.AccessibleDescription")
        Me.uiSwitch4Closed.AccessibleName = resources.GetString("uiSwitch4Closed.AccessibleName")
        Me.uiSwitch4Closed.Anchor = CType(resources.GetObject("uiSwitch4Closed.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiSwitch4Closed.BackgroundImage = CType(resources.GetObject("uiSwitch4Closed.BackgroundImage"), System.Drawing.Image)
        Me.uiSwitch4Closed.Dock = CType(resources.GetObject("uiSwitch4Closed.Dock"), System.Windows.Forms.DockStyle)
        Me.uiSwitch4Closed.Enabled = CType(resources.GetObject("uiSwitch4Closed.Enabled"), Boolean)
        Me.uiSwitch4Closed.FailureCaption = resources.GetString("uiSwitch4Closed.FailureCaption")
        Me.uiSwitch4Closed.FailureMessage = resources.GetString("uiSwitch4Closed.FailureMessage")
        Me.uiSwitch4Closed.FlatStyle = CType(resources.GetObject("uiSwitch4Closed.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.uiSwitch4Closed.Font = CType(resources.GetObject("uiSwitch4Closed.Font"), System.Drawing.Font)
        Me.uiSwitch4Closed.Image = CType(resources.GetObject("uiSwitch4Closed.Image"), System.Drawing.Image)
        Me.uiSwitch4Closed.ImageAlign = CType(resources.GetObject("uiSwitch4Closed.ImageAlign"), System.Drawing.ContentAlignment)
        Me.uiSwitch4Closed.ImageIndex = CType(resources.GetObject("uiSwitch4Closed.ImageIndex"), Integer)
        Me.uiSwitch4Closed.ImeMode = CType(resources.GetObject("uiSwitch4Closed.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiSwitch4Closed.IsCompatible = True
        Me.uiSwitch4Closed.Location = CType(resources.GetObject("uiSwitch4Closed.Location"), System.Drawing.Point)
        Me.uiSwitch4Closed.Name = "uiSwitch4Closed"
        Me.uiSwitch4Closed.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiSwitch4Closed.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiSwitch4Closed.PromptCaption = resources.GetString("uiSwitch4Closed.PromptCaption")
        Me.uiSwitch4Closed.PromptMessage = resources.GetString("uiSwitch4Closed.PromptMessage")
        Me.uiSwitch4Closed.PromptOnClick = True
        Me.uiSwitch4Closed.RightToLeft = CType(resources.GetObject("uiSwitch4Closed.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiSwitch4Closed.ShowFailureMessage = True
        Me.uiSwitch4Closed.Size = CType(resources.GetObject("uiSwitch4Closed.Size"), System.Drawing.Size)
        Me.uiSwitch4Closed.TabIndex = CType(resources.GetObject("uiSwitch4Closed.TabIndex"), Integer)
        Me.uiSwitch4Closed.Text = resources.GetString("uiSwitch4Closed.Text")
        Me.uiSwitch4Closed.TextAlign = CType(resources.GetObject("uiSwitch4Closed.TextAlign"), System.Drawing.ContentAlignment)
        Me.uiSwitch4Closed.Visible = CType(resources.GetObject("uiSwitch4Closed.Visible"), Boolean)
        '
        'uiSwitch4Open
        '
        Me.uiSwitch4Open.AccessibleDescription = resources.GetString("uiSwitch4Open.AccessibleDescription")
        Me.uiSwitch4Open.AccessibleName = resources.GetString("uiSwitch4Open.AccessibleName")
        Me.uiSwitch4Open.Anchor = CType(resources.GetObject("uiSwitch4Open.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiSwitch4Open.BackgroundImage = CType(resources.GetObject("uiSwitch4Open.BackgroundImage"), System.Drawing.Image)
        Me.uiSwitch4Open.Dock = CType(resources.GetObject("uiSwitch4Open.Dock"), System.Windows.Forms.DockStyle)
        Me.uiSwitch4Open.Enabled = CType(resources.GetObject("uiSwitch4Open.Enabled"), Boolean)
        Me.uiSwitch4Open.FailureCaption = resources.GetString("uiSwitch4Open.FailureCaption")
        Me.uiSwitch4Open.FailureMessage = resources.GetString("uiSwitch4Open.FailureMessage")
        Me.uiSwitch4Open.FlatStyle = CType(resources.GetObject("uiSwitch4Open.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.uiSwitch4Open.Font = CType(resources.GetObject("uiSwitch4Open.Font"), System.Drawing.Font)
        Me.uiSwitch4Open.Image = CType(resources.GetObject("uiSwitch4Open.Image"), System.Drawing.Image)
        Me.uiSwitch4Open.ImageAlign = CType(resources.GetObject("uiSwitch4Open.ImageAlign"), System.Drawing.ContentAlignment)
        Me.uiSwitch4Open.ImageIndex = CType(resources.GetObject("uiSwitch4Open.ImageIndex"), Integer)
        Me.uiSwitch4Open.ImeMode = CType(resources.GetObject("uiSwitch4Open.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiSwitch4Open.IsCompatible = True
        Me.uiSwitch4Open.Location = CType(resources.GetObject("uiSwitch4Open.Location"), System.Drawing.Point)
        Me.uiSwitch4Open.Name = "uiSwitch4Open"
        Me.uiSwitch4Open.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiSwitch4Open.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiSwitch4Open.PromptCaption = resources.GetString("uiSwitch4Open.PromptCaption")
        Me.uiSwitch4Open.PromptMessage = resources.GetString("uiSwitch4Open.PromptMessage")
        Me.uiSwitch4Open.PromptOnClick = True
        Me.uiSwitch4Open.RightToLeft = CType(resources.GetObject("uiSwitch4Open.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiSwitch4Open.ShowFailureMessage = True
        Me.uiSwitch4Open.Size = CType(resources.GetObject("uiSwitch4Open.Size"), System.Drawing.Size)
        Me.uiSwitch4Open.TabIndex = CType(resources.GetObject("uiSwitch4Open.TabIndex"), Integer)
        Me.uiSwitch4Open.Text = resources.GetString("uiSwitch4Open.Text")
        Me.uiSwitch4Open.TextAlign = CType(resources.GetObject("uiSwitch4Open.TextAlign"), System.Drawing.ContentAlignment)
        Me.uiSwitch4Open.Visible = CType(resources.GetObject("uiSwitch4Open.Visible"), Boolean)
        '
        'uiSwitch4StatusLed
        '
        Me.uiSwitch4StatusLed.AccessibleDescription = resources.GetString("uiSwitch4StatusLed.AccessibleDescription")
        Me.uiSwitch4StatusLed.AccessibleName = resources.GetString("uiSwitch4StatusLed.AccessibleName")
        Me.uiSwitch4StatusLed.Anchor = CType(resources.GetObject("uiSwitch4StatusLed.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiSwitch4StatusLed.AutoScroll = CType(resources.GetObject("uiSwitch4StatusLed.AutoScroll"), Boolean)
        Me.uiSwitch4StatusLed.AutoScrollMargin = CType(resources.GetObject("uiSwitch4StatusLed.AutoScrollMargin"), System.Drawing.Size)
        Me.uiSwitch4StatusLed.AutoScrollMinSize = CType(resources.GetObject("uiSwitch4StatusLed.AutoScrollMinSize"), System.Drawing.Size)
        Me.uiSwitch4StatusLed.BackgroundImage = CType(resources.GetObject("uiSwitch4StatusLed.BackgroundImage"), System.Drawing.Image)
        Me.uiSwitch4StatusLed.Bit = 0
        Me.uiSwitch4StatusLed.DeEnergizedState = resources.GetString("uiSwitch4StatusLed.DeEnergizedState")
        Me.uiSwitch4StatusLed.Description = resources.GetString("uiSwitch4StatusLed.Description")
        Me.uiSwitch4StatusLed.Dock = CType(resources.GetObject("uiSwitch4StatusLed.Dock"), System.Windows.Forms.DockStyle)
        Me.uiSwitch4StatusLed.Enabled = CType(resources.GetObject("uiSwitch4StatusLed.Enabled"), Boolean)
        Me.uiSwitch4StatusLed.EnergizedState = resources.GetString("uiSwitch4StatusLed.EnergizedState")
        Me.uiSwitch4StatusLed.Font = CType(resources.GetObject("uiSwitch4StatusLed.Font"), System.Drawing.Font)
        Me.uiSwitch4StatusLed.ImeMode = CType(resources.GetObject("uiSwitch4StatusLed.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiSwitch4StatusLed.IsCompatible = True
        Me.uiSwitch4StatusLed.LEDState = 0
        Me.uiSwitch4StatusLed.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Color
        Me.uiSwitch4StatusLed.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiSwitch4StatusLed.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiSwitch4StatusLed.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Color
        Me.uiSwitch4StatusLed.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiSwitch4StatusLed.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiSwitch4StatusLed.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Color
        Me.uiSwitch4StatusLed.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiSwitch4StatusLed.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiSwitch4StatusLed.Location = CType(resources.GetObject("uiSwitch4StatusLed.Location"), System.Drawing.Point)
        Me.uiSwitch4StatusLed.Name = "uiSwitch4StatusLed"
        Me.uiSwitch4StatusLed.RightToLeft = CType(resources.GetObject("uiSwitch4StatusLed.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiSwitch4StatusLed.Size = CType(resources.GetObject("uiSwitch4StatusLed.Size"), System.Drawing.Size)
        Me.uiSwitch4StatusLed.TabIndex = CType(resources.GetObject("uiSwitch4StatusLed.TabIndex"), Integer)
        Me.uiSwitch4StatusLed.TabStop = False
        Me.uiSwitch4StatusLed.UseDescription = False
        Me.uiSwitch4StatusLed.Visible = CType(resources.GetObject("uiSwitch4StatusLed.Visible"), Boolean)
        '
        'BaslerGroupBox1
        '
        Me.BaslerGroupBox1.AccessibleDescription = resources.GetString("BaslerGroupBox1.AccessibleDescription")
        Me.BaslerGroupBox1.AccessibleName = resources.GetString("BaslerGroupBox1.AccessibleName")
        Me.BaslerGroupBox1.Anchor = CType(resources.GetObject("BaslerGroupBox1.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.BaslerGroupBox1.BackgroundImage = CType(resources.GetObject("BaslerGroupBox1.BackgroundImage"), System.Drawing.Image)
        Me.BaslerGroupBox1.Controls.Add(Me.uiSwitch5Closed)
        Me.BaslerGroupBox1.Controls.Add(Me.uiSwitch5Open)
        Me.BaslerGroupBox1.Controls.Add(Me.uiSwitch5StatusLed)
        Me.BaslerGroupBox1.Dock = CType(resources.GetObject("BaslerGroupBox1.Dock"), System.Windows.Forms.DockStyle)
        Me.BaslerGroupBox1.Enabled = CType(resources.GetObject("BaslerGroupBox1.Enabled"), Boolean)
        Me.BaslerGroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BaslerGroupBox1.Font = CType(resources.GetObject("BaslerGroupBox1.Font"), System.Drawing.Font)
        Me.BaslerGroupBox1.ImeMode = CType(resources.GetObject("BaslerGroupBox1.ImeMode"), System.Windows.Forms.ImeMode)
        Me.BaslerGroupBox1.Location = CType(resources.GetObject("BaslerGroupBox1.Location"), System.Drawing.Point)
        Me.BaslerGroupBox1.Name = "BaslerGroupBox1"
        Me.BaslerGroupBox1.RightToLeft = CType(resources.GetObject("BaslerGroupBox1.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.BaslerGroupBox1.Size = CType(resources.GetObject("BaslerGroupBox1.Size"), System.Drawing.Size)
        Me.BaslerGroupBox1.TabIndex = CType(resources.GetObject("BaslerGroupBox1.TabIndex"), Integer)
        Me.BaslerGroupBox1.TabStop = False
        Me.BaslerGroupBox1.Text = resources.GetString("BaslerGroupBox1.Text")
        Me.BaslerGroupBox1.Visible = CType(resources.GetObject("BaslerGroupBox1.Visible"), Boolean)
        '
        'uiSwitch5Closed
        '
        Me.uiSwitch5Closed.AccessibleDescription = resources.GetString("uiSwitch5Closed.AccessibleDescription")
        Me.uiSwitch5Closed.AccessibleName = resources.GetString("uiSwitch5Closed.AccessibleName")
        Me.uiSwitch5Closed.Anchor = CType(resources.GetObject("uiSwitch5Closed.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiSwitch5Closed.BackgroundImage = CType(resources.GetObject("uiSwitch5Closed.BackgroundImage"), System.Drawing.Image)
        Me.uiSwitch5Closed.Dock = CType(resources.GetObject("uiSwitch5Closed.Dock"), System.Windows.Forms.DockStyle)
        Me.uiSwitch5Closed.Enabled = CType(resources.GetObject("uiSwitch5Closed.Enabled"), Boolean)
        Me.uiSwitch5Closed.FailureCaption = resources.GetString("uiSwitch5Closed.FailureCaption")
        Me.uiSwitch5Closed.FailureMessage = resources.GetString("uiSwitch5Closed.FailureMessage")
        Me.uiSwitch5Closed.FlatStyle = CType(resources.GetObject("uiSwitch5Closed.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.uiSwitch5Closed.Font = CType(resources.GetObject("uiSwitch5Closed.Font"), System.Drawing.Font)
        Me.uiSwitch5Closed.Image = CType(resources.GetObject("uiSwitch5Closed.Image"), System.Drawing.Image)
        Me.uiSwitch5Closed.ImageAlign = CType(resources.GetObject("uiSwitch5Closed.ImageAlign"), System.Drawing.ContentAlignment)
        Me.uiSwitch5Closed.ImageIndex = CType(resources.GetObject("uiSwitch5Closed.ImageIndex"), Integer)
        Me.uiSwitch5Closed.ImeMode = CType(resources.GetObject("uiSwitch5Closed.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiSwitch5Closed.IsCompatible = True
        Me.uiSwitch5Closed.Location = CType(resources.GetObject("uiSwitch5Closed.Location"), System.Drawing.Point)
        Me.uiSwitch5Closed.Name = "uiSwitch5Closed"
        Me.uiSwitch5Closed.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiSwitch5Closed.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiSwitch5Closed.PromptCaption = resources.GetString("uiSwitch5Closed.PromptCaption")
        Me.uiSwitch5Closed.PromptMessage = resources.GetString("uiSwitch5Closed.PromptMessage")
        Me.uiSwitch5Closed.PromptOnClick = True
        Me.uiSwitch5Closed.RightToLeft = CType(resources.GetObject("uiSwitch5Closed.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiSwitch5Closed.ShowFailureMessage = True
        Me.uiSwitch5Closed.Size = CType(resources.GetObject("uiSwitch5Closed.Size"), System.Drawing.Size)
        Me.uiSwitch5Closed.TabIndex = CType(resources.GetObject("uiSwitch5Closed.TabIndex"), Integer)
        Me.uiSwitch5Closed.Text = resources.GetString("uiSwitch5Closed.Text")
        Me.uiSwitch5Closed.TextAlign = CType(resources.GetObject("uiSwitch5Closed.TextAlign"), System.Drawing.ContentAlignment)
        Me.uiSwitch5Closed.Visible = CType(resources.GetObject("uiSwitch5Closed.Visible"), Boolean)
        '
        'uiSwitch5Open
        '
        Me.uiSwitch5Open.AccessibleDescription = resources.GetString("uiSwitch5Open.AccessibleDescription")
        Me.uiSwitch5Open.AccessibleName = resources.GetString("uiSwitch5Open.AccessibleName")
        Me.uiSwitch5Open.Anchor = CType(resources.GetObject("uiSwitch5Open.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiSwitch5Open.BackgroundImage = CType(resources.GetObject("uiSwitch5Open.BackgroundImage"), System.Drawing.Image)
        Me.uiSwitch5Open.Dock = CType(resources.GetObject("uiSwitch5Open.Dock"), System.Windows.Forms.DockStyle)
        Me.uiSwitch5Open.Enabled = CType(resources.GetObject("uiSwitch5Open.Enabled"), Boolean)
        Me.uiSwitch5Open.FailureCaption = resources.GetString("uiSwitch5Open.FailureCaption")
        Me.uiSwitch5Open.FailureMessage = resources.GetString("uiSwitch5Open.FailureMessage")
        Me.uiSwitch5Open.FlatStyle = CType(resources.GetObject("uiSwitch5Open.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.uiSwitch5Open.Font = CType(resources.GetObject("uiSwitch5Open.Font"), System.Drawing.Font)
        Me.uiSwitch5Open.Image = CType(resources.GetObject("uiSwitch5Open.Image"), System.Drawing.Image)
        Me.uiSwitch5Open.ImageAlign = CType(resources.GetObject("uiSwitch5Open.ImageAlign"), System.Drawing.ContentAlignment)
        Me.uiSwitch5Open.ImageIndex = CType(resources.GetObject("uiSwitch5Open.ImageIndex"), Integer)
        Me.uiSwitch5Open.ImeMode = CType(resources.GetObject("uiSwitch5Open.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiSwitch5Open.IsCompatible = True
        Me.uiSwitch5Open.Location = CType(resources.GetObject("uiSwitch5Open.Location"), System.Drawing.Point)
        Me.uiSwitch5Open.Name = "uiSwitch5Open"
        Me.uiSwitch5Open.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiSwitch5Open.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiSwitch5Open.PromptCaption = resources.GetString("uiSwitch5Open.PromptCaption")
        Me.uiSwitch5Open.PromptMessage = resources.GetString("uiSwitch5Open.PromptMessage")
        Me.uiSwitch5Open.PromptOnClick = True
        Me.uiSwitch5Open.RightToLeft = CType(resources.GetObject("uiSwitch5Open.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiSwitch5Open.ShowFailureMessage = True
        Me.uiSwitch5Open.Size = CType(resources.GetObject("uiSwitch5Open.Size"), System.Drawing.Size)
        Me.uiSwitch5Open.TabIndex = CType(resources.GetObject("uiSwitch5Open.TabIndex"), Integer)
        Me.uiSwitch5Open.Text = resources.GetString("uiSwitch5Open.Text")
        Me.uiSwitch5Open.TextAlign = CType(resources.GetObject("uiSwitch5Open.TextAlign"), System.Drawing.ContentAlignment)
        Me.uiSwitch5Open.Visible = CType(resources.GetObject("uiSwitch5Open.Visible"), Boolean)
        '
        'uiSwitch5StatusLed
        '
        Me.uiSwitch5StatusLed.AccessibleDescription = resources.GetString("uiSwitch5StatusLed.AccessibleDescription")
        Me.uiSwitch5StatusLed.AccessibleName = resources.GetString("uiSwitch5StatusLed.AccessibleName")
        Me.uiSwitch5StatusLed.Anchor = CType(resources.GetObject("uiSwitch5StatusLed.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiSwitch5StatusLed.AutoScroll = CType(resources.GetObject("uiSwitch5StatusLed.AutoScroll"), Boolean)
        Me.uiSwitch5StatusLed.AutoScrollMargin = CType(resources.GetObject("uiSwitch5StatusLed.AutoScrollMargin"), System.Drawing.Size)
        Me.uiSwitch5StatusLed.AutoScrollMinSize = CType(resources.GetObject("uiSwitch5StatusLed.AutoScrollMinSize"), System.Drawing.Size)
        Me.uiSwitch5StatusLed.BackgroundImage = CType(resources.GetObject("uiSwitch5StatusLed.BackgroundImage"), System.Drawing.Image)
        Me.uiSwitch5StatusLed.Bit = 0
        Me.uiSwitch5StatusLed.DeEnergizedState = resources.GetString("uiSwitch5StatusLed.DeEnergizedState")
        Me.uiSwitch5StatusLed.Description = resources.GetString("uiSwitch5StatusLed.Description")
        Me.uiSwitch5StatusLed.Dock = CType(resources.GetObject("uiSwitch5StatusLed.Dock"), System.Windows.Forms.DockStyle)
        Me.uiSwitch5StatusLed.Enabled = CType(resources.GetObject("uiSwitch5StatusLed.Enabled"), Boolean)
        Me.uiSwitch5StatusLed.EnergizedState = resources.GetString("uiSwitch5StatusLed.EnergizedState")
        Me.uiSwitch5StatusLed.Font = CType(resources.GetObject("uiSwitch5StatusLed.Font"), System.Drawing.Font)
        Me.uiSwitch5StatusLed.ImeMode = CType(resources.GetObject("uiSwitch5StatusLed.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiSwitch5StatusLed.IsCompatible = True
        Me.uiSwitch5StatusLed.LEDState = 0
        Me.uiSwitch5StatusLed.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Color
        Me.uiSwitch5StatusLed.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiSwitch5StatusLed.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiSwitch5StatusLed.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Color
        Me.uiSwitch5StatusLed.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiSwitch5StatusLed.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiSwitch5StatusLed.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Color
        Me.uiSwitch5StatusLed.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiSwitch5StatusLed.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiSwitch5StatusLed.Location = CType(resources.GetObject("uiSwitch5StatusLed.Location"), System.Drawing.Point)
        Me.uiSwitch5StatusLed.Name = "uiSwitch5StatusLed"
        Me.uiSwitch5StatusLed.RightToLeft = CType(resources.GetObject("uiSwitch5StatusLed.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiSwitch5StatusLed.Size = CType(resources.GetObject("uiSwitch5StatusLed.Size"), System.Drawing.Size)
        Me.uiSwitch5StatusLed.TabIndex = CType(resources.GetObject("uiSwitch5StatusLed.TabIndex"), Integer)
        Me.uiSwitch5StatusLed.TabStop = False
        Me.uiSwitch5StatusLed.UseDescription = False
        Me.uiSwitch5StatusLed.Visible = CType(resources.GetObject("uiSwitch5StatusLed.Visible"), Boolean)
        '
        'BaslerGroupBox2
        '
        Me.BaslerGroupBox2.AccessibleDescription = resources.GetString("BaslerGroupBox2.AccessibleDescription")
        Me.BaslerGroupBox2.AccessibleName = resources.GetString("BaslerGroupBox2.AccessibleName")
        Me.BaslerGroupBox2.Anchor = CType(resources.GetObject("BaslerGroupBox2.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.BaslerGroupBox2.BackgroundImage = CType(resources.GetObject("BaslerGroupBox2.BackgroundImage"), System.Drawing.Image)
        Me.BaslerGroupBox2.Controls.Add(Me.uiSwitch6Closed)
        Me.BaslerGroupBox2.Controls.Add(Me.uiSwitch6Open)
        Me.BaslerGroupBox2.Controls.Add(Me.uiSwitch6StatusLed)
        Me.BaslerGroupBox2.Dock = CType(resources.GetObject("BaslerGroupBox2.Dock"), System.Windows.Forms.DockStyle)
        Me.BaslerGroupBox2.Enabled = CType(resources.GetObject("BaslerGroupBox2.Enabled"), Boolean)
        Me.BaslerGroupBox2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BaslerGroupBox2.Font = CType(resources.GetObject("BaslerGroupBox2.Font"), System.Drawing.Font)
        Me.BaslerGroupBox2.ImeMode = CType(resources.GetObject("BaslerGroupBox2.ImeMode"), System.Windows.Forms.ImeMode)
        Me.BaslerGroupBox2.Location = CType(resources.GetObject("BaslerGroupBox2.Location"), System.Drawing.Point)
        Me.BaslerGroupBox2.Name = "BaslerGroupBox2"
        Me.BaslerGroupBox2.RightToLeft = CType(resources.GetObject("BaslerGroupBox2.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.BaslerGroupBox2.Size = CType(resources.GetObject("BaslerGroupBox2.Size"), System.Drawing.Size)
        Me.BaslerGroupBox2.TabIndex = CType(resources.GetObject("BaslerGroupBox2.TabIndex"), Integer)
        Me.BaslerGroupBox2.TabStop = False
        Me.BaslerGroupBox2.Text = resources.GetString("BaslerGroupBox2.Text")
        Me.BaslerGroupBox2.Visible = CType(resources.GetObject("BaslerGroupBox2.Visible"), Boolean)
        '
        'uiSwitch6Closed
        '
        Me.uiSwitch6Closed.AccessibleDescription = resources.GetString("uiSwitch6Closed.AccessibleDescription")
        Me.uiSwitch6Closed.AccessibleName = resources.GetString("uiSwitch6Closed.AccessibleName")
        Me.uiSwitch6Closed.Anchor = CType(resources.GetObject("uiSwitch6Closed.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiSwitch6Closed.BackgroundImage = CType(resources.GetObject("uiSwitch6Closed.BackgroundImage"), System.Drawing.Image)
        Me.uiSwitch6Closed.Dock = CType(resources.GetObject("uiSwitch6Closed.Dock"), System.Windows.Forms.DockStyle)
        Me.uiSwitch6Closed.Enabled = CType(resources.GetObject("uiSwitch6Closed.Enabled"), Boolean)
        Me.uiSwitch6Closed.FailureCaption = resources.GetString("uiSwitch6Closed.FailureCaption")
        Me.uiSwitch6Closed.FailureMessage = resources.GetString("uiSwitch6Closed.FailureMessage")
        Me.uiSwitch6Closed.FlatStyle = CType(resources.GetObject("uiSwitch6Closed.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.uiSwitch6Closed.Font = CType(resources.GetObject("uiSwitch6Closed.Font"), System.Drawing.Font)
        Me.uiSwitch6Closed.Image = CType(resources.GetObject("uiSwitch6Closed.Image"), System.Drawing.Image)
        Me.uiSwitch6Closed.ImageAlign = CType(resources.GetObject("uiSwitch6Closed.ImageAlign"), System.Drawing.ContentAlignment)
        Me.uiSwitch6Closed.ImageIndex = CType(resources.GetObject("uiSwitch6Closed.ImageIndex"), Integer)
        Me.uiSwitch6Closed.ImeMode = CType(resources.GetObject("uiSwitch6Closed.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiSwitch6Closed.IsCompatible = True
        Me.uiSwitch6Closed.Location = CType(resources.GetObject("uiSwitch6Closed.Location"), System.Drawing.Point)
        Me.uiSwitch6Closed.Name = "uiSwitch6Closed"
        Me.uiSwitch6Closed.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiSwitch6Closed.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiSwitch6Closed.PromptCaption = resources.GetString("uiSwitch6Closed.PromptCaption")
        Me.uiSwitch6Closed.PromptMessage = resources.GetString("uiSwitch6Closed.PromptMessage")
        Me.uiSwitch6Closed.PromptOnClick = True
        Me.uiSwitch6Closed.RightToLeft = CType(resources.GetObject("uiSwitch6Closed.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiSwitch6Closed.ShowFailureMessage = True
        Me.uiSwitch6Closed.Size = CType(resources.GetObject("uiSwitch6Closed.Size"), System.Drawing.Size)
        Me.uiSwitch6Closed.TabIndex = CType(resources.GetObject("uiSwitch6Closed.TabIndex"), Integer)
        Me.uiSwitch6Closed.Text = resources.GetString("uiSwitch6Closed.Text")
        Me.uiSwitch6Closed.TextAlign = CType(resources.GetObject("uiSwitch6Closed.TextAlign"), System.Drawing.ContentAlignment)
        Me.uiSwitch6Closed.Visible = CType(resources.GetObject("uiSwitch6Closed.Visible"), Boolean)
        '
        'uiSwitch6Open
        '
        Me.uiSwitch6Open.AccessibleDescription = resources.GetString("uiSwitch6Open.AccessibleDescription")
        Me.uiSwitch6Open.AccessibleName = resources.GetString("uiSwitch6Open.AccessibleName")
        Me.uiSwitch6Open.Anchor = CType(resources.GetObject("uiSwitch6Open.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiSwitch6Open.BackgroundImage = CType(resources.GetObject("uiSwitch6Open.BackgroundImage"), System.Drawing.Image)
        Me.uiSwitch6Open.Dock = CType(resources.GetObject("uiSwitch6Open.Dock"), System.Windows.Forms.DockStyle)
        Me.uiSwitch6Open.Enabled = CType(resources.GetObject("uiSwitch6Open.Enabled"), Boolean)
        Me.uiSwitch6Open.FailureCaption = resources.GetString("uiSwitch6Open.FailureCaption")
        Me.uiSwitch6Open.FailureMessage = resources.GetString("uiSwitch6Open.FailureMessage")
        Me.uiSwitch6Open.FlatStyle = CType(resources.GetObject("uiSwitch6Open.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.uiSwitch6Open.Font = CType(resources.GetObject("uiSwitch6Open.Font"), System.Drawing.Font)
        Me.uiSwitch6Open.Image = CType(resources.GetObject("uiSwitch6Open.Image"), System.Drawing.Image)
        Me.uiSwitch6Open.ImageAlign = CType(resources.GetObject("uiSwitch6Open.ImageAlign"), System.Drawing.ContentAlignment)
        Me.uiSwitch6Open.ImageIndex = CType(resources.GetObject("uiSwitch6Open.ImageIndex"), Integer)
        Me.uiSwitch6Open.ImeMode = CType(resources.GetObject("uiSwitch6Open.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiSwitch6Open.IsCompatible = True
        Me.uiSwitch6Open.Location = CType(resources.GetObject("uiSwitch6Open.Location"), System.Drawing.Point)
        Me.uiSwitch6Open.Name = "uiSwitch6Open"
        Me.uiSwitch6Open.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiSwitch6Open.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiSwitch6Open.PromptCaption = resources.GetString("uiSwitch6Open.PromptCaption")
        Me.uiSwitch6Open.PromptMessage = resources.GetString("uiSwitch6Open.PromptMessage")
        Me.uiSwitch6Open.PromptOnClick = True
        Me.uiSwitch6Open.RightToLeft = CType(resources.GetObject("uiSwitch6Open.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiSwitch6Open.ShowFailureMessage = True
        Me.uiSwitch6Open.Size = CType(resources.GetObject("uiSwitch6Open.Size"), System.Drawing.Size)
        Me.uiSwitch6Open.TabIndex = CType(resources.GetObject("uiSwitch6Open.TabIndex"), Integer)
        Me.uiSwitch6Open.Text = resources.GetString("uiSwitch6Open.Text")
        Me.uiSwitch6Open.TextAlign = CType(resources.GetObject("uiSwitch6Open.TextAlign"), System.Drawing.ContentAlignment)
        Me.uiSwitch6Open.Visible = CType(resources.GetObject("uiSwitch6Open.Visible"), Boolean)
        '
        'uiSwitch6StatusLed
        '
        Me.uiSwitch6StatusLed.AccessibleDescription = resources.GetString("uiSwitch6StatusLed.AccessibleDescription")
        Me.uiSwitch6StatusLed.AccessibleName = resources.GetString("uiSwitch6StatusLed.AccessibleName")
        Me.uiSwitch6StatusLed.Anchor = CType(resources.GetObject("uiSwitch6StatusLed.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiSwitch6StatusLed.AutoScroll = CType(resources.GetObject("uiSwitch6StatusLed.AutoScroll"), Boolean)
        Me.uiSwitch6StatusLed.AutoScrollMargin = CType(resources.GetObject("uiSwitch6StatusLed.AutoScrollMargin"), System.Drawing.Size)
        Me.uiSwitch6StatusLed.AutoScrollMinSize = CType(resources.GetObject("uiSwitch6StatusLed.AutoScrollMinSize"), System.Drawing.Size)
        Me.uiSwitch6StatusLed.BackgroundImage = CType(resources.GetObject("uiSwitch6StatusLed.BackgroundImage"), System.Drawing.Image)
        Me.uiSwitch6StatusLed.Bit = 0
        Me.uiSwitch6StatusLed.DeEnergizedState = resources.GetString("uiSwitch6StatusLed.DeEnergizedState")
        Me.uiSwitch6StatusLed.Description = resources.GetString("uiSwitch6StatusLed.Description")
        Me.uiSwitch6StatusLed.Dock = CType(resources.GetObject("uiSwitch6StatusLed.Dock"), System.Windows.Forms.DockStyle)
        Me.uiSwitch6StatusLed.Enabled = CType(resources.GetObject("uiSwitch6StatusLed.Enabled"), Boolean)
        Me.uiSwitch6StatusLed.EnergizedState = resources.GetString("uiSwitch6StatusLed.EnergizedState")
        Me.uiSwitch6StatusLed.Font = CType(resources.GetObject("uiSwitch6StatusLed.Font"), System.Drawing.Font)
        Me.uiSwitch6StatusLed.ImeMode = CType(resources.GetObject("uiSwitch6StatusLed.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiSwitch6StatusLed.IsCompatible = True
        Me.uiSwitch6StatusLed.LEDState = 0
        Me.uiSwitch6StatusLed.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Color
        Me.uiSwitch6StatusLed.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiSwitch6StatusLed.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiSwitch6StatusLed.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Color
        Me.uiSwitch6StatusLed.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiSwitch6StatusLed.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiSwitch6StatusLed.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Color
        Me.uiSwitch6StatusLed.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiSwitch6StatusLed.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiSwitch6StatusLed.Location = CType(resources.GetObject("uiSwitch6StatusLed.Location"), System.Drawing.Point)
        Me.uiSwitch6StatusLed.Name = "uiSwitch6StatusLed"
        Me.uiSwitch6StatusLed.RightToLeft = CType(resources.GetObject("uiSwitch6StatusLed.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiSwitch6StatusLed.Size = CType(resources.GetObject("uiSwitch6StatusLed.Size"), System.Drawing.Size)
        Me.uiSwitch6StatusLed.TabIndex = CType(resources.GetObject("uiSwitch6StatusLed.TabIndex"), Integer)
        Me.uiSwitch6StatusLed.TabStop = False
        Me.uiSwitch6StatusLed.UseDescription = False
        Me.uiSwitch6StatusLed.Visible = CType(resources.GetObject("uiSwitch6StatusLed.Visible"), Boolean)
        '
        'BaslerGroupBox3
        '
        Me.BaslerGroupBox3.AccessibleDescription = resources.GetString("BaslerGroupBox3.AccessibleDescription")
        Me.BaslerGroupBox3.AccessibleName = resources.GetString("BaslerGroupBox3.AccessibleName")
        Me.BaslerGroupBox3.Anchor = CType(resources.GetObject("BaslerGroupBox3.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.BaslerGroupBox3.BackgroundImage = CType(resources.GetObject("BaslerGroupBox3.BackgroundImage"), System.Drawing.Image)
        Me.BaslerGroupBox3.Controls.Add(Me.uiSwitch7Closed)
        Me.BaslerGroupBox3.Controls.Add(Me.uiSwitch7Open)
        Me.BaslerGroupBox3.Controls.Add(Me.uiSwitch7StatusLed)
        Me.BaslerGroupBox3.Dock = CType(resources.GetObject("BaslerGroupBox3.Dock"), System.Windows.Forms.DockStyle)
        Me.BaslerGroupBox3.Enabled = CType(resources.GetObject("BaslerGroupBox3.Enabled"), Boolean)
        Me.BaslerGroupBox3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BaslerGroupBox3.Font = CType(resources.GetObject("BaslerGroupBox3.Font"), System.Drawing.Font)
        Me.BaslerGroupBox3.ImeMode = CType(resources.GetObject("BaslerGroupBox3.ImeMode"), System.Windows.Forms.ImeMode)
        Me.BaslerGroupBox3.Location = CType(resources.GetObject("BaslerGroupBox3.Location"), System.Drawing.Point)
        Me.BaslerGroupBox3.Name = "BaslerGroupBox3"
        Me.BaslerGroupBox3.RightToLeft = CType(resources.GetObject("BaslerGroupBox3.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.BaslerGroupBox3.Size = CType(resources.GetObject("BaslerGroupBox3.Size"), System.Drawing.Size)
        Me.BaslerGroupBox3.TabIndex = CType(resources.GetObject("BaslerGroupBox3.TabIndex"), Integer)
        Me.BaslerGroupBox3.TabStop = False
        Me.BaslerGroupBox3.Text = resources.GetString("BaslerGroupBox3.Text")
        Me.BaslerGroupBox3.Visible = CType(resources.GetObject("BaslerGroupBox3.Visible"), Boolean)
        '
        'uiSwitch7Closed
        '
        Me.uiSwitch7Closed.AccessibleDescription = resources.GetString("uiSwitch7Closed.AccessibleDescription")
        Me.uiSwitch7Closed.AccessibleName = resources.GetString("uiSwitch7Closed.AccessibleName")
        Me.uiSwitch7Closed.Anchor = CType(resources.GetObject("uiSwitch7Closed.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiSwitch7Closed.BackgroundImage = CType(resources.GetObject("uiSwitch7Closed.BackgroundImage"), System.Drawing.Image)
        Me.uiSwitch7Closed.Dock = CType(resources.GetObject("uiSwitch7Closed.Dock"), System.Windows.Forms.DockStyle)
        Me.uiSwitch7Closed.Enabled = CType(resources.GetObject("uiSwitch7Closed.Enabled"), Boolean)
        Me.uiSwitch7Closed.FailureCaption = resources.GetString("uiSwitch7Closed.FailureCaption")
        Me.uiSwitch7Closed.FailureMessage = resources.GetString("uiSwitch7Closed.FailureMessage")
        Me.uiSwitch7Closed.FlatStyle = CType(resources.GetObject("uiSwitch7Closed.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.uiSwitch7Closed.Font = CType(resources.GetObject("uiSwitch7Closed.Font"), System.Drawing.Font)
        Me.uiSwitch7Closed.Image = CType(resources.GetObject("uiSwitch7Closed.Image"), System.Drawing.Image)
        Me.uiSwitch7Closed.ImageAlign = CType(resources.GetObject("uiSwitch7Closed.ImageAlign"), System.Drawing.ContentAlignment)
        Me.uiSwitch7Closed.ImageIndex = CType(resources.GetObject("uiSwitch7Closed.ImageIndex"), Integer)
        Me.uiSwitch7Closed.ImeMode = CType(resources.GetObject("uiSwitch7Closed.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiSwitch7Closed.IsCompatible = True
        Me.uiSwitch7Closed.Location = CType(resources.GetObject("uiSwitch7Closed.Location"), System.Drawing.Point)
        Me.uiSwitch7Closed.Name = "uiSwitch7Closed"
        Me.uiSwitch7Closed.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiSwitch7Closed.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiSwitch7Closed.PromptCaption = resources.GetString("uiSwitch7Closed.PromptCaption")
        Me.uiSwitch7Closed.PromptMessage = resources.GetString("uiSwitch7Closed.PromptMessage")
        Me.uiSwitch7Closed.PromptOnClick = True
        Me.uiSwitch7Closed.RightToLeft = CType(resources.GetObject("uiSwitch7Closed.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiSwitch7Closed.ShowFailureMessage = True
        Me.uiSwitch7Closed.Size = CType(resources.GetObject("uiSwitch7Closed.Size"), System.Drawing.Size)
        Me.uiSwitch7Closed.TabIndex = CType(resources.GetObject("uiSwitch7Closed.TabIndex"), Integer)
        Me.uiSwitch7Closed.Text = resources.GetString("uiSwitch7Closed.Text")
        Me.uiSwitch7Closed.TextAlign = CType(resources.GetObject("uiSwitch7Closed.TextAlign"), System.Drawing.ContentAlignment)
        Me.uiSwitch7Closed.Visible = CType(resources.GetObject("uiSwitch7Closed.Visible"), Boolean)
        '
        'uiSwitch7Open
        '
        Me.uiSwitch7Open.AccessibleDescription = resources.GetString("uiSwitch7Open.AccessibleDescription")
        Me.uiSwitch7Open.AccessibleName = resources.GetString("uiSwitch7Open.AccessibleName")
        Me.uiSwitch7Open.Anchor = CType(resources.GetObject("uiSwitch7Open.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiSwitch7Open.BackgroundImage = CType(resources.GetObject("uiSwitch7Open.BackgroundImage"), System.Drawing.Image)
        Me.uiSwitch7Open.Dock = CType(resources.GetObject("uiSwitch7Open.Dock"), System.Windows.Forms.DockStyle)
        Me.uiSwitch7Open.Enabled = CType(resources.GetObject("uiSwitch7Open.Enabled"), Boolean)
        Me.uiSwitch7Open.FailureCaption = resources.GetString("uiSwitch7Open.FailureCaption")
        Me.uiSwitch7Open.FailureMessage = resources.GetString("uiSwitch7Open.FailureMessage")
        Me.uiSwitch7Open.FlatStyle = CType(resources.GetObject("uiSwitch7Open.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.uiSwitch7Open.Font = CType(resources.GetObject("uiSwitch7Open.Font"), System.Drawing.Font)
        Me.uiSwitch7Open.Image = CType(resources.GetObject("uiSwitch7Open.Image"), System.Drawing.Image)
        Me.uiSwitch7Open.ImageAlign = CType(resources.GetObject("uiSwitch7Open.ImageAlign"), System.Drawing.ContentAlignment)
        Me.uiSwitch7Open.ImageIndex = CType(resources.GetObject("uiSwitch7Open.ImageIndex"), Integer)
        Me.uiSwitch7Open.ImeMode = CType(resources.GetObject("uiSwitch7Open.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiSwitch7Open.IsCompatible = True
        Me.uiSwitch7Open.Location = CType(resources.GetObject("uiSwitch7Open.Location"), System.Drawing.Point)
        Me.uiSwitch7Open.Name = "uiSwitch7Open"
        Me.uiSwitch7Open.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiSwitch7Open.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiSwitch7Open.PromptCaption = resources.GetString("uiSwitch7Open.PromptCaption")
        Me.uiSwitch7Open.PromptMessage = resources.GetString("uiSwitch7Open.PromptMessage")
        Me.uiSwitch7Open.PromptOnClick = True
        Me.uiSwitch7Open.RightToLeft = CType(resources.GetObject("uiSwitch7Open.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiSwitch7Open.ShowFailureMessage = True
        Me.uiSwitch7Open.Size = CType(resources.GetObject("uiSwitch7Open.Size"), System.Drawing.Size)
        Me.uiSwitch7Open.TabIndex = CType(resources.GetObject("uiSwitch7Open.TabIndex"), Integer)
        Me.uiSwitch7Open.Text = resources.GetString("uiSwitch7Open.Text")
        Me.uiSwitch7Open.TextAlign = CType(resources.GetObject("uiSwitch7Open.TextAlign"), System.Drawing.ContentAlignment)
        Me.uiSwitch7Open.Visible = CType(resources.GetObject("uiSwitch7Open.Visible"), Boolean)
        '
        'uiSwitch7StatusLed
        '
        Me.uiSwitch7StatusLed.AccessibleDescription = resources.GetString("uiSwitch7StatusLed.AccessibleDescription")
        Me.uiSwitch7StatusLed.AccessibleName = resources.GetString("uiSwitch7StatusLed.AccessibleName")
        Me.uiSwitch7StatusLed.Anchor = CType(resources.GetObject("uiSwitch7StatusLed.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiSwitch7StatusLed.AutoScroll = CType(resources.GetObject("uiSwitch7StatusLed.AutoScroll"), Boolean)
        Me.uiSwitch7StatusLed.AutoScrollMargin = CType(resources.GetObject("uiSwitch7StatusLed.AutoScrollMargin"), System.Drawing.Size)
        Me.uiSwitch7StatusLed.AutoScrollMinSize = CType(resources.GetObject("uiSwitch7StatusLed.AutoScrollMinSize"), System.Drawing.Size)
        Me.uiSwitch7StatusLed.BackgroundImage = CType(resources.GetObject("uiSwitch7StatusLed.BackgroundImage"), System.Drawing.Image)
        Me.uiSwitch7StatusLed.Bit = 0
        Me.uiSwitch7StatusLed.DeEnergizedState = resources.GetString("uiSwitch7StatusLed.DeEnergizedState")
        Me.uiSwitch7StatusLed.Description = resources.GetString("uiSwitch7StatusLed.Description")
        Me.uiSwitch7StatusLed.Dock = CType(resources.GetObject("uiSwitch7StatusLed.Dock"), System.Windows.Forms.DockStyle)
        Me.uiSwitch7StatusLed.Enabled = CType(resources.GetObject("uiSwitch7StatusLed.Enabled"), Boolean)
        Me.uiSwitch7StatusLed.EnergizedState = resources.GetString("uiSwitch7StatusLed.EnergizedState")
        Me.uiSwitch7StatusLed.Font = CType(resources.GetObject("uiSwitch7StatusLed.Font"), System.Drawing.Font)
        Me.uiSwitch7StatusLed.ImeMode = CType(resources.GetObject("uiSwitch7StatusLed.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiSwitch7StatusLed.IsCompatible = True
        Me.uiSwitch7StatusLed.LEDState = 0
        Me.uiSwitch7StatusLed.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Color
        Me.uiSwitch7StatusLed.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiSwitch7StatusLed.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiSwitch7StatusLed.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Color
        Me.uiSwitch7StatusLed.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiSwitch7StatusLed.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiSwitch7StatusLed.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Color
        Me.uiSwitch7StatusLed.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiSwitch7StatusLed.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiSwitch7StatusLed.Location = CType(resources.GetObject("uiSwitch7StatusLed.Location"), System.Drawing.Point)
        Me.uiSwitch7StatusLed.Name = "uiSwitch7StatusLed"
        Me.uiSwitch7StatusLed.RightToLeft = CType(resources.GetObject("uiSwitch7StatusLed.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiSwitch7StatusLed.Size = CType(resources.GetObject("uiSwitch7StatusLed.Size"), System.Drawing.Size)
        Me.uiSwitch7StatusLed.TabIndex = CType(resources.GetObject("uiSwitch7StatusLed.TabIndex"), Integer)
        Me.uiSwitch7StatusLed.TabStop = False
        Me.uiSwitch7StatusLed.UseDescription = False
        Me.uiSwitch7StatusLed.Visible = CType(resources.GetObject("uiSwitch7StatusLed.Visible"), Boolean)
        '
        'BaslerGroupBox8
        '
        Me.BaslerGroupBox8.AccessibleDescription = resources.GetString("BaslerGroupBox8.AccessibleDescription")
        Me.BaslerGroupBox8.AccessibleName = resources.GetString("BaslerGroupBox8.AccessibleName")
        Me.BaslerGroupBox8.Anchor = CType(resources.GetObject("BaslerGroupBox8.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.BaslerGroupBox8.BackgroundImage = CType(resources.GetObject("BaslerGroupBox8.BackgroundImage"), System.Drawing.Image)
        Me.BaslerGroupBox8.Controls.Add(Me.uiSwitch8Closed)
        Me.BaslerGroupBox8.Controls.Add(Me.uiSwitch8Open)
        Me.BaslerGroupBox8.Controls.Add(Me.uiSwitch8StatusLed)
        Me.BaslerGroupBox8.Dock = CType(resources.GetObject("BaslerGroupBox8.Dock"), System.Windows.Forms.DockStyle)
        Me.BaslerGroupBox8.Enabled = CType(resources.GetObject("BaslerGroupBox8.Enabled"), Boolean)
        Me.BaslerGroupBox8.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BaslerGroupBox8.Font = CType(resources.GetObject("BaslerGroupBox8.Font"), System.Drawing.Font)
        Me.BaslerGroupBox8.ImeMode = CType(resources.GetObject("BaslerGroupBox8.ImeMode"), System.Windows.Forms.ImeMode)
        Me.BaslerGroupBox8.Location = CType(resources.GetObject("BaslerGroupBox8.Location"), System.Drawing.Point)
        Me.BaslerGroupBox8.Name = "BaslerGroupBox8"
        Me.BaslerGroupBox8.RightToLeft = CType(resources.GetObject("BaslerGroupBox8.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.BaslerGroupBox8.Size = CType(resources.GetObject("BaslerGroupBox8.Size"), System.Drawing.Size)
        Me.BaslerGroupBox8.TabIndex = CType(resources.GetObject("BaslerGroupBox8.TabIndex"), Integer)
        Me.BaslerGroupBox8.TabStop = False
        Me.BaslerGroupBox8.Text = resources.GetString("BaslerGroupBox8.Text")
        Me.BaslerGroupBox8.Visible = CType(resources.GetObject("BaslerGroupBox8.Visible"), Boolean)
        '
        'uiSwitch8Closed
        '
        Me.uiSwitch8Closed.AccessibleDescription = resources.GetString("uiSwitch8Closed.AccessibleDescription")
        Me.uiSwitch8Closed.AccessibleName = resources.GetString("uiSwitch8Closed.AccessibleName")
        Me.uiSwitch8Closed.Anchor = CType(resources.GetObject("uiSwitch8Closed.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiSwitch8Closed.BackgroundImage = CType(resources.GetObject("uiSwitch8Closed.BackgroundImage"), System.Drawing.Image)
        Me.uiSwitch8Closed.Dock = CType(resources.GetObject("uiSwitch8Closed.Dock"), System.Windows.Forms.DockStyle)
        Me.uiSwitch8Closed.Enabled = CType(resources.GetObject("uiSwitch8Closed.Enabled"), Boolean)
        Me.uiSwitch8Closed.FailureCaption = resources.GetString("uiSwitch8Closed.FailureCaption")
        Me.uiSwitch8Closed.FailureMessage = resources.GetString("uiSwitch8Closed.FailureMessage")
        Me.uiSwitch8Closed.FlatStyle = CType(resources.GetObject("uiSwitch8Closed.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.uiSwitch8Closed.Font = CType(resources.GetObject("uiSwitch8Closed.Font"), System.Drawing.Font)
        Me.uiSwitch8Closed.Image = CType(resources.GetObject("uiSwitch8Closed.Image"), System.Drawing.Image)
        Me.uiSwitch8Closed.ImageAlign = CType(resources.GetObject("uiSwitch8Closed.ImageAlign"), System.Drawing.ContentAlignment)
        Me.uiSwitch8Closed.ImageIndex = CType(resources.GetObject("uiSwitch8Closed.ImageIndex"), Integer)
        Me.uiSwitch8Closed.ImeMode = CType(resources.GetObject("uiSwitch8Closed.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiSwitch8Closed.IsCompatible = True
        Me.uiSwitch8Closed.Location = CType(resources.GetObject("uiSwitch8Closed.Location"), System.Drawing.Point)
        Me.uiSwitch8Closed.Name = "uiSwitch8Closed"
        Me.uiSwitch8Closed.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiSwitch8Closed.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiSwitch8Closed.PromptCaption = resources.GetString("uiSwitch8Closed.PromptCaption")
        Me.uiSwitch8Closed.PromptMessage = resources.GetString("uiSwitch8Closed.PromptMessage")
        Me.uiSwitch8Closed.PromptOnClick = True
        Me.uiSwitch8Closed.RightToLeft = CType(resources.GetObject("uiSwitch8Closed.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiSwitch8Closed.ShowFailureMessage = True
        Me.uiSwitch8Closed.Size = CType(resources.GetObject("uiSwitch8Closed.Size"), System.Drawing.Size)
        Me.uiSwitch8Closed.TabIndex = CType(resources.GetObject("uiSwitch8Closed.TabIndex"), Integer)
        Me.uiSwitch8Closed.Text = resources.GetString("uiSwitch8Closed.Text")
        Me.uiSwitch8Closed.TextAlign = CType(resources.GetObject("uiSwitch8Closed.TextAlign"), System.Drawing.ContentAlignment)
        Me.uiSwitch8Closed.Visible = CType(resources.GetObject("uiSwitch8Closed.Visible"), Boolean)
        '
        'uiSwitch8Open
        '
        Me.uiSwitch8Open.AccessibleDescription = resources.GetString("uiSwitch8Open.AccessibleDescription")
        Me.uiSwitch8Open.AccessibleName = resources.GetString("uiSwitch8Open.AccessibleName")
        Me.uiSwitch8Open.Anchor = CType(resources.GetObject("uiSwitch8Open.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiSwitch8Open.BackgroundImage = CType(resources.GetObject("uiSwitch8Open.BackgroundImage"), System.Drawing.Image)
        Me.uiSwitch8Open.Dock = CType(resources.GetObject("uiSwitch8Open.Dock"), System.Windows.Forms.DockStyle)
        Me.uiSwitch8Open.Enabled = CType(resources.GetObject("uiSwitch8Open.Enabled"), Boolean)
        Me.uiSwitch8Open.FailureCaption = resources.GetString("uiSwitch8Open.FailureCaption")
        Me.uiSwitch8Open.FailureMessage = resources.GetString("uiSwitch8Open.FailureMessage")
        Me.uiSwitch8Open.FlatStyle = CType(resources.GetObject("uiSwitch8Open.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.uiSwitch8Open.Font = CType(resources.GetObject("uiSwitch8Open.Font"), System.Drawing.Font)
        Me.uiSwitch8Open.Image = CType(resources.GetObject("uiSwitch8Open.Image"), System.Drawing.Image)
        Me.uiSwitch8Open.ImageAlign = CType(resources.GetObject("uiSwitch8Open.ImageAlign"), System.Drawing.ContentAlignment)
        Me.uiSwitch8Open.ImageIndex = CType(resources.GetObject("uiSwitch8Open.ImageIndex"), Integer)
        Me.uiSwitch8Open.ImeMode = CType(resources.GetObject("uiSwitch8Open.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiSwitch8Open.IsCompatible = True
        Me.uiSwitch8Open.Location = CType(resources.GetObject("uiSwitch8Open.Location"), System.Drawing.Point)
        Me.uiSwitch8Open.Name = "uiSwitch8Open"
        Me.uiSwitch8Open.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiSwitch8Open.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiSwitch8Open.PromptCaption = resources.GetString("uiSwitch8Open.PromptCaption")
        Me.uiSwitch8Open.PromptMessage = resources.GetString("uiSwitch8Open.PromptMessage")
        Me.uiSwitch8Open.PromptOnClick = True
        Me.uiSwitch8Open.RightToLeft = CType(resources.GetObject("uiSwitch8Open.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiSwitch8Open.ShowFailureMessage = True
        Me.uiSwitch8Open.Size = CType(resources.GetObject("uiSwitch8Open.Size"), System.Drawing.Size)
        Me.uiSwitch8Open.TabIndex = CType(resources.GetObject("uiSwitch8Open.TabIndex"), Integer)
        Me.uiSwitch8Open.Text = resources.GetString("uiSwitch8Open.Text")
        Me.uiSwitch8Open.TextAlign = CType(resources.GetObject("uiSwitch8Open.TextAlign"), System.Drawing.ContentAlignment)
        Me.uiSwitch8Open.Visible = CType(resources.GetObject("uiSwitch8Open.Visible"), Boolean)
        '
        'uiSwitch8StatusLed
        '
        Me.uiSwitch8StatusLed.AccessibleDescription = resources.GetString("uiSwitch8StatusLed.AccessibleDescription")
        Me.uiSwitch8StatusLed.AccessibleName = resources.GetString("uiSwitch8StatusLed.AccessibleName")
        Me.uiSwitch8StatusLed.Anchor = CType(resources.GetObject("uiSwitch8StatusLed.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiSwitch8StatusLed.AutoScroll = CType(resources.GetObject("uiSwitch8StatusLed.AutoScroll"), Boolean)
        Me.uiSwitch8StatusLed.AutoScrollMargin = CType(resources.GetObject("uiSwitch8StatusLed.AutoScrollMargin"), System.Drawing.Size)
        Me.uiSwitch8StatusLed.AutoScrollMinSize = CType(resources.GetObject("uiSwitch8StatusLed.AutoScrollMinSize"), System.Drawing.Size)
        Me.uiSwitch8StatusLed.BackgroundImage = CType(resources.GetObject("uiSwitch8StatusLed.BackgroundImage"), System.Drawing.Image)
        Me.uiSwitch8StatusLed.Bit = 0
        Me.uiSwitch8StatusLed.DeEnergizedState = resources.GetString("uiSwitch8StatusLed.DeEnergizedState")
        Me.uiSwitch8StatusLed.Description = resources.GetString("uiSwitch8StatusLed.Description")
        Me.uiSwitch8StatusLed.Dock = CType(resources.GetObject("uiSwitch8StatusLed.Dock"), System.Windows.Forms.DockStyle)
        Me.uiSwitch8StatusLed.Enabled = CType(resources.GetObject("uiSwitch8StatusLed.Enabled"), Boolean)
        Me.uiSwitch8StatusLed.EnergizedState = resources.GetString("uiSwitch8StatusLed.EnergizedState")
        Me.uiSwitch8StatusLed.Font = CType(resources.GetObject("uiSwitch8StatusLed.Font"), System.Drawing.Font)
        Me.uiSwitch8StatusLed.ImeMode = CType(resources.GetObject("uiSwitch8StatusLed.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiSwitch8StatusLed.IsCompatible = True
        Me.uiSwitch8StatusLed.LEDState = 0
        Me.uiSwitch8StatusLed.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Color
        Me.uiSwitch8StatusLed.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiSwitch8StatusLed.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiSwitch8StatusLed.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Color
        Me.uiSwitch8StatusLed.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiSwitch8StatusLed.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiSwitch8StatusLed.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Color
        Me.uiSwitch8StatusLed.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiSwitch8StatusLed.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiSwitch8StatusLed.Location = CType(resources.GetObject("uiSwitch8StatusLed.Location"), System.Drawing.Point)
        Me.uiSwitch8StatusLed.Name = "uiSwitch8StatusLed"
        Me.uiSwitch8StatusLed.RightToLeft = CType(resources.GetObject("uiSwitch8StatusLed.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiSwitch8StatusLed.Size = CType(resources.GetObject("uiSwitch8StatusLed.Size"), System.Drawing.Size)
        Me.uiSwitch8StatusLed.TabIndex = CType(resources.GetObject("uiSwitch8StatusLed.TabIndex"), Integer)
        Me.uiSwitch8StatusLed.TabStop = False
        Me.uiSwitch8StatusLed.UseDescription = False
        Me.uiSwitch8StatusLed.Visible = CType(resources.GetObject("uiSwitch8StatusLed.Visible"), Boolean)
        '
        'BaslerGroupBox9
        '
        Me.BaslerGroupBox9.AccessibleDescription = resources.GetString("BaslerGroupBox9.AccessibleDescription")
        Me.BaslerGroupBox9.AccessibleName = resources.GetString("BaslerGroupBox9.AccessibleName")
        Me.BaslerGroupBox9.Anchor = CType(resources.GetObject("BaslerGroupBox9.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.BaslerGroupBox9.BackgroundImage = CType(resources.GetObject("BaslerGroupBox9.BackgroundImage"), System.Drawing.Image)
        Me.BaslerGroupBox9.Controls.Add(Me.uiSwitch9Closed)
        Me.BaslerGroupBox9.Controls.Add(Me.uiSwitch9Open)
        Me.BaslerGroupBox9.Controls.Add(Me.uiSwitch9StatusLed)
        Me.BaslerGroupBox9.Dock = CType(resources.GetObject("BaslerGroupBox9.Dock"), System.Windows.Forms.DockStyle)
        Me.BaslerGroupBox9.Enabled = CType(resources.GetObject("BaslerGroupBox9.Enabled"), Boolean)
        Me.BaslerGroupBox9.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BaslerGroupBox9.Font = CType(resources.GetObject("BaslerGroupBox9.Font"), System.Drawing.Font)
        Me.BaslerGroupBox9.ImeMode = CType(resources.GetObject("BaslerGroupBox9.ImeMode"), System.Windows.Forms.ImeMode)
        Me.BaslerGroupBox9.Location = CType(resources.GetObject("BaslerGroupBox9.Location"), System.Drawing.Point)
        Me.BaslerGroupBox9.Name = "BaslerGroupBox9"
        Me.BaslerGroupBox9.RightToLeft = CType(resources.GetObject("BaslerGroupBox9.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.BaslerGroupBox9.Size = CType(resources.GetObject("BaslerGroupBox9.Size"), System.Drawing.Size)
        Me.BaslerGroupBox9.TabIndex = CType(resources.GetObject("BaslerGroupBox9.TabIndex"), Integer)
        Me.BaslerGroupBox9.TabStop = False
        Me.BaslerGroupBox9.Text = resources.GetString("BaslerGroupBox9.Text")
        Me.BaslerGroupBox9.Visible = CType(resources.GetObject("BaslerGroupBox9.Visible"), Boolean)
        '
        'uiSwitch9Closed
        '
        Me.uiSwitch9Closed.AccessibleDescription = resources.GetString("uiSwitch9Closed.AccessibleDescription")
        Me.uiSwitch9Closed.AccessibleName = resources.GetString("uiSwitch9Closed.AccessibleName")
        Me.uiSwitch9Closed.Anchor = CType(resources.GetObject("uiSwitch9Closed.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiSwitch9Closed.BackgroundImage = CType(resources.GetObject("uiSwitch9Closed.BackgroundImage"), System.Drawing.Image)
        Me.uiSwitch9Closed.Dock = CType(resources.GetObject("uiSwitch9Closed.Dock"), System.Windows.Forms.DockStyle)
        Me.uiSwitch9Closed.Enabled = CType(resources.GetObject("uiSwitch9Closed.Enabled"), Boolean)
        Me.uiSwitch9Closed.FailureCaption = resources.GetString("uiSwitch9Closed.FailureCaption")
        Me.uiSwitch9Closed.FailureMessage = resources.GetString("uiSwitch9Closed.FailureMessage")
        Me.uiSwitch9Closed.FlatStyle = CType(resources.GetObject("uiSwitch9Closed.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.uiSwitch9Closed.Font = CType(resources.GetObject("uiSwitch9Closed.Font"), System.Drawing.Font)
        Me.uiSwitch9Closed.Image = CType(resources.GetObject("uiSwitch9Closed.Image"), System.Drawing.Image)
        Me.uiSwitch9Closed.ImageAlign = CType(resources.GetObject("uiSwitch9Closed.ImageAlign"), System.Drawing.ContentAlignment)
        Me.uiSwitch9Closed.ImageIndex = CType(resources.GetObject("uiSwitch9Closed.ImageIndex"), Integer)
        Me.uiSwitch9Closed.ImeMode = CType(resources.GetObject("uiSwitch9Closed.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiSwitch9Closed.IsCompatible = True
        Me.uiSwitch9Closed.Location = CType(resources.GetObject("uiSwitch9Closed.Location"), System.Drawing.Point)
        Me.uiSwitch9Closed.Name = "uiSwitch9Closed"
        Me.uiSwitch9Closed.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiSwitch9Closed.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiSwitch9Closed.PromptCaption = resources.GetString("uiSwitch9Closed.PromptCaption")
        Me.uiSwitch9Closed.PromptMessage = resources.GetString("uiSwitch9Closed.PromptMessage")
        Me.uiSwitch9Closed.PromptOnClick = True
        Me.uiSwitch9Closed.RightToLeft = CType(resources.GetObject("uiSwitch9Closed.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiSwitch9Closed.ShowFailureMessage = True
        Me.uiSwitch9Closed.Size = CType(resources.GetObject("uiSwitch9Closed.Size"), System.Drawing.Size)
        Me.uiSwitch9Closed.TabIndex = CType(resources.GetObject("uiSwitch9Closed.TabIndex"), Integer)
        Me.uiSwitch9Closed.Text = resources.GetString("uiSwitch9Closed.Text")
        Me.uiSwitch9Closed.TextAlign = CType(resources.GetObject("uiSwitch9Closed.TextAlign"), System.Drawing.ContentAlignment)
        Me.uiSwitch9Closed.Visible = CType(resources.GetObject("uiSwitch9Closed.Visible"), Boolean)
        '
        'uiSwitch9Open
        '
        Me.uiSwitch9Open.AccessibleDescription = resources.GetString("uiSwitch9Open.AccessibleDescription")
        Me.uiSwitch9Open.AccessibleName = resources.GetString("uiSwitch9Open.AccessibleName")
        Me.uiSwitch9Open.Anchor = CType(resources.GetObject("uiSwitch9Open.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiSwitch9Open.BackgroundImage = CType(resources.GetObject("uiSwitch9Open.BackgroundImage"), System.Drawing.Image)
        Me.uiSwitch9Open.Dock = CType(resources.GetObject("uiSwitch9Open.Dock"), System.Windows.Forms.DockStyle)
        Me.uiSwitch9Open.Enabled = CType(resources.GetObject("uiSwitch9Open.Enabled"), Boolean)
        Me.uiSwitch9Open.FailureCaption = resources.GetString("uiSwitch9Open.FailureCaption")
        Me.uiSwitch9Open.FailureMessage = resources.GetString("uiSwitch9Open.FailureMessage")
        Me.uiSwitch9Open.FlatStyle = CType(resources.GetObject("uiSwitch9Open.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.uiSwitch9Open.Font = CType(resources.GetObject("uiSwitch9Open.Font"), System.Drawing.Font)
        Me.uiSwitch9Open.Image = CType(resources.GetObject("uiSwitch9Open.Image"), System.Drawing.Image)
        Me.uiSwitch9Open.ImageAlign = CType(resources.GetObject("uiSwitch9Open.ImageAlign"), System.Drawing.ContentAlignment)
        Me.uiSwitch9Open.ImageIndex = CType(resources.GetObject("uiSwitch9Open.ImageIndex"), Integer)
        Me.uiSwitch9Open.ImeMode = CType(resources.GetObject("uiSwitch9Open.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiSwitch9Open.IsCompatible = True
        Me.uiSwitch9Open.Location = CType(resources.GetObject("uiSwitch9Open.Location"), System.Drawing.Point)
        Me.uiSwitch9Open.Name = "uiSwitch9Open"
        Me.uiSwitch9Open.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiSwitch9Open.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiSwitch9Open.PromptCaption = resources.GetString("uiSwitch9Open.PromptCaption")
        Me.uiSwitch9Open.PromptMessage = resources.GetString("uiSwitch9Open.PromptMessage")
        Me.uiSwitch9Open.PromptOnClick = True
        Me.uiSwitch9Open.RightToLeft = CType(resources.GetObject("uiSwitch9Open.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiSwitch9Open.ShowFailureMessage = True
        Me.uiSwitch9Open.Size = CType(resources.GetObject("uiSwitch9Open.Size"), System.Drawing.Size)
        Me.uiSwitch9Open.TabIndex = CType(resources.GetObject("uiSwitch9Open.TabIndex"), Integer)
        Me.uiSwitch9Open.Text = resources.GetString("uiSwitch9Open.Text")
        Me.uiSwitch9Open.TextAlign = CType(resources.GetObject("uiSwitch9Open.TextAlign"), System.Drawing.ContentAlignment)
        Me.uiSwitch9Open.Visible = CType(resources.GetObject("uiSwitch9Open.Visible"), Boolean)
        '
        'uiSwitch9StatusLed
        '
        Me.uiSwitch9StatusLed.AccessibleDescription = resources.GetString("uiSwitch9StatusLed.AccessibleDescription")
        Me.uiSwitch9StatusLed.AccessibleName = resources.GetString("uiSwitch9StatusLed.AccessibleName")
        Me.uiSwitch9StatusLed.Anchor = CType(resources.GetObject("uiSwitch9StatusLed.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiSwitch9StatusLed.AutoScroll = CType(resources.GetObject("uiSwitch9StatusLed.AutoScroll"), Boolean)
        Me.uiSwitch9StatusLed.AutoScrollMargin = CType(resources.GetObject("uiSwitch9StatusLed.AutoScrollMargin"), System.Drawing.Size)
        Me.uiSwitch9StatusLed.AutoScrollMinSize = CType(resources.GetObject("uiSwitch9StatusLed.AutoScrollMinSize"), System.Drawing.Size)
        Me.uiSwitch9StatusLed.BackgroundImage = CType(resources.GetObject("uiSwitch9StatusLed.BackgroundImage"), System.Drawing.Image)
        Me.uiSwitch9StatusLed.Bit = 0
        Me.uiSwitch9StatusLed.DeEnergizedState = resources.GetString("uiSwitch9StatusLed.DeEnergizedState")
        Me.uiSwitch9StatusLed.Description = resources.GetString("uiSwitch9StatusLed.Description")
        Me.uiSwitch9StatusLed.Dock = CType(resources.GetObject("uiSwitch9StatusLed.Dock"), System.Windows.Forms.DockStyle)
        Me.uiSwitch9StatusLed.Enabled = CType(resources.GetObject("uiSwitch9StatusLed.Enabled"), Boolean)
        Me.uiSwitch9StatusLed.EnergizedState = resources.GetString("uiSwitch9StatusLed.EnergizedState")
        Me.uiSwitch9StatusLed.Font = CType(resources.GetObject("uiSwitch9StatusLed.Font"), System.Drawing.Font)
        Me.uiSwitch9StatusLed.ImeMode = CType(resources.GetObject("uiSwitch9StatusLed.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiSwitch9StatusLed.IsCompatible = True
        Me.uiSwitch9StatusLed.LEDState = 0
        Me.uiSwitch9StatusLed.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Color
        Me.uiSwitch9StatusLed.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiSwitch9StatusLed.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiSwitch9StatusLed.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Color
        Me.uiSwitch9StatusLed.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiSwitch9StatusLed.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiSwitch9StatusLed.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Color
        Me.uiSwitch9StatusLed.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiSwitch9StatusLed.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiSwitch9StatusLed.Location = CType(resources.GetObject("uiSwitch9StatusLed.Location"), System.Drawing.Point)
        Me.uiSwitch9StatusLed.Name = "uiSwitch9StatusLed"
        Me.uiSwitch9StatusLed.RightToLeft = CType(resources.GetObject("uiSwitch9StatusLed.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiSwitch9StatusLed.Size = CType(resources.GetObject("uiSwitch9StatusLed.Size"), System.Drawing.Size)
        Me.uiSwitch9StatusLed.TabIndex = CType(resources.GetObject("uiSwitch9StatusLed.TabIndex"), Integer)
        Me.uiSwitch9StatusLed.TabStop = False
        Me.uiSwitch9StatusLed.UseDescription = False
        Me.uiSwitch9StatusLed.Visible = CType(resources.GetObject("uiSwitch9StatusLed.Visible"), Boolean)
        '
        'BaslerGroupBox10
        '
        Me.BaslerGroupBox10.AccessibleDescription = resources.GetString("BaslerGroupBox10.AccessibleDescription")
        Me.BaslerGroupBox10.AccessibleName = resources.GetString("BaslerGroupBox10.AccessibleName")
        Me.BaslerGroupBox10.Anchor = CType(resources.GetObject("BaslerGroupBox10.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.BaslerGroupBox10.BackgroundImage = CType(resources.GetObject("BaslerGroupBox10.BackgroundImage"), System.Drawing.Image)
        Me.BaslerGroupBox10.Controls.Add(Me.uiSwitch10Closed)
        Me.BaslerGroupBox10.Controls.Add(Me.uiSwitch10Open)
        Me.BaslerGroupBox10.Controls.Add(Me.uiSwitch10StatusLed)
        Me.BaslerGroupBox10.Dock = CType(resources.GetObject("BaslerGroupBox10.Dock"), System.Windows.Forms.DockStyle)
        Me.BaslerGroupBox10.Enabled = CType(resources.GetObject("BaslerGroupBox10.Enabled"), Boolean)
        Me.BaslerGroupBox10.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BaslerGroupBox10.Font = CType(resources.GetObject("BaslerGroupBox10.Font"), System.Drawing.Font)
        Me.BaslerGroupBox10.ImeMode = CType(resources.GetObject("BaslerGroupBox10.ImeMode"), System.Windows.Forms.ImeMode)
        Me.BaslerGroupBox10.Location = CType(resources.GetObject("BaslerGroupBox10.Location"), System.Drawing.Point)
        Me.BaslerGroupBox10.Name = "BaslerGroupBox10"
        Me.BaslerGroupBox10.RightToLeft = CType(resources.GetObject("BaslerGroupBox10.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.BaslerGroupBox10.Size = CType(resources.GetObject("BaslerGroupBox10.Size"), System.Drawing.Size)
        Me.BaslerGroupBox10.TabIndex = CType(resources.GetObject("BaslerGroupBox10.TabIndex"), Integer)
        Me.BaslerGroupBox10.TabStop = False
        Me.BaslerGroupBox10.Text = resources.GetString("BaslerGroupBox10.Text")
        Me.BaslerGroupBox10.Visible = CType(resources.GetObject("BaslerGroupBox10.Visible"), Boolean)
        '
        'uiSwitch10Closed
        '
        Me.uiSwitch10Closed.AccessibleDescription = resources.GetString("uiSwitch10Closed.AccessibleDescription")
        Me.uiSwitch10Closed.AccessibleName = resources.GetString("uiSwitch10Closed.AccessibleName")
        Me.uiSwitch10Closed.Anchor = CType(resources.GetObject("uiSwitch10Closed.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiSwitch10Closed.BackgroundImage = CType(resources.GetObject("uiSwitch10Closed.BackgroundImage"), System.Drawing.Image)
        Me.uiSwitch10Closed.Dock = CType(resources.GetObject("uiSwitch10Closed.Dock"), System.Windows.Forms.DockStyle)
        Me.uiSwitch10Closed.Enabled = CType(resources.GetObject("uiSwitch10Closed.Enabled"), Boolean)
        Me.uiSwitch10Closed.FailureCaption = resources.GetString("uiSwitch10Closed.FailureCaption")
        Me.uiSwitch10Closed.FailureMessage = resources.GetString("uiSwitch10Closed.FailureMessage")
        Me.uiSwitch10Closed.FlatStyle = CType(resources.GetObject("uiSwitch10Closed.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.uiSwitch10Closed.Font = CType(resources.GetObject("uiSwitch10Closed.Font"), System.Drawing.Font)
        Me.uiSwitch10Closed.Image = CType(resources.GetObject("uiSwitch10Closed.Image"), System.Drawing.Image)
        Me.uiSwitch10Closed.ImageAlign = CType(resources.GetObject("uiSwitch10Closed.ImageAlign"), System.Drawing.ContentAlignment)
        Me.uiSwitch10Closed.ImageIndex = CType(resources.GetObject("uiSwitch10Closed.ImageIndex"), Integer)
        Me.uiSwitch10Closed.ImeMode = CType(resources.GetObject("uiSwitch10Closed.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiSwitch10Closed.IsCompatible = True
        Me.uiSwitch10Closed.Location = CType(resources.GetObject("uiSwitch10Closed.Location"), System.Drawing.Point)
        Me.uiSwitch10Closed.Name = "uiSwitch10Closed"
        Me.uiSwitch10Closed.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiSwitch10Closed.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiSwitch10Closed.PromptCaption = resources.GetString("uiSwitch10Closed.PromptCaption")
        Me.uiSwitch10Closed.PromptMessage = resources.GetString("uiSwitch10Closed.PromptMessage")
        Me.uiSwitch10Closed.PromptOnClick = True
        Me.uiSwitch10Closed.RightToLeft = CType(resources.GetObject("uiSwitch10Closed.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiSwitch10Closed.ShowFailureMessage = True
        Me.uiSwitch10Closed.Size = CType(resources.GetObject("uiSwitch10Closed.Size"), System.Drawing.Size)
        Me.uiSwitch10Closed.TabIndex = CType(resources.GetObject("uiSwitch10Closed.TabIndex"), Integer)
        Me.uiSwitch10Closed.Text = resources.GetString("uiSwitch10Closed.Text")
        Me.uiSwitch10Closed.TextAlign = CType(resources.GetObject("uiSwitch10Closed.TextAlign"), System.Drawing.ContentAlignment)
        Me.uiSwitch10Closed.Visible = CType(resources.GetObject("uiSwitch10Closed.Visible"), Boolean)
        '
        'uiSwitch10Open
        '
        Me.uiSwitch10Open.AccessibleDescription = resources.GetString("uiSwitch10Open.AccessibleDescription")
        Me.uiSwitch10Open.AccessibleName = resources.GetString("uiSwitch10Open.AccessibleName")
        Me.uiSwitch10Open.Anchor = CType(resources.GetObject("uiSwitch10Open.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiSwitch10Open.BackgroundImage = CType(resources.GetObject("uiSwitch10Open.BackgroundImage"), System.Drawing.Image)
        Me.uiSwitch10Open.Dock = CType(resources.GetObject("uiSwitch10Open.Dock"), System.Windows.Forms.DockStyle)
        Me.uiSwitch10Open.Enabled = CType(resources.GetObject("uiSwitch10Open.Enabled"), Boolean)
        Me.uiSwitch10Open.FailureCaption = resources.GetString("uiSwitch10Open.FailureCaption")
        Me.uiSwitch10Open.FailureMessage = resources.GetString("uiSwitch10Open.FailureMessage")
        Me.uiSwitch10Open.FlatStyle = CType(resources.GetObject("uiSwitch10Open.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.uiSwitch10Open.Font = CType(resources.GetObject("uiSwitch10Open.Font"), System.Drawing.Font)
        Me.uiSwitch10Open.Image = CType(resources.GetObject("uiSwitch10Open.Image"), System.Drawing.Image)
        Me.uiSwitch10Open.ImageAlign = CType(resources.GetObject("uiSwitch10Open.ImageAlign"), System.Drawing.ContentAlignment)
        Me.uiSwitch10Open.ImageIndex = CType(resources.GetObject("uiSwitch10Open.ImageIndex"), Integer)
        Me.uiSwitch10Open.ImeMode = CType(resources.GetObject("uiSwitch10Open.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiSwitch10Open.IsCompatible = True
        Me.uiSwitch10Open.Location = CType(resources.GetObject("uiSwitch10Open.Location"), System.Drawing.Point)
        Me.uiSwitch10Open.Name = "uiSwitch10Open"
        Me.uiSwitch10Open.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiSwitch10Open.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiSwitch10Open.PromptCaption = resources.GetString("uiSwitch10Open.PromptCaption")
        Me.uiSwitch10Open.PromptMessage = resources.GetString("uiSwitch10Open.PromptMessage")
        Me.uiSwitch10Open.PromptOnClick = True
        Me.uiSwitch10Open.RightToLeft = CType(resources.GetObject("uiSwitch10Open.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiSwitch10Open.ShowFailureMessage = True
        Me.uiSwitch10Open.Size = CType(resources.GetObject("uiSwitch10Open.Size"), System.Drawing.Size)
        Me.uiSwitch10Open.TabIndex = CType(resources.GetObject("uiSwitch10Open.TabIndex"), Integer)
        Me.uiSwitch10Open.Text = resources.GetString("uiSwitch10Open.Text")
        Me.uiSwitch10Open.TextAlign = CType(resources.GetObject("uiSwitch10Open.TextAlign"), System.Drawing.ContentAlignment)
        Me.uiSwitch10Open.Visible = CType(resources.GetObject("uiSwitch10Open.Visible"), Boolean)
        '
        'uiSwitch10StatusLed
        '
        Me.uiSwitch10StatusLed.AccessibleDescription = resources.GetString("uiSwitch10StatusLed.AccessibleDescription")
        Me.uiSwitch10StatusLed.AccessibleName = resources.GetString("uiSwitch10StatusLed.AccessibleName")
        Me.uiSwitch10StatusLed.Anchor = CType(resources.GetObject("uiSwitch10StatusLed.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiSwitch10StatusLed.AutoScroll = CType(resources.GetObject("uiSwitch10StatusLed.AutoScroll"), Boolean)
        Me.uiSwitch10StatusLed.AutoScrollMargin = CType(resources.GetObject("uiSwitch10StatusLed.AutoScrollMargin"), System.Drawing.Size)
        Me.uiSwitch10StatusLed.AutoScrollMinSize = CType(resources.GetObject("uiSwitch10StatusLed.AutoScrollMinSize"), System.Drawing.Size)
        Me.uiSwitch10StatusLed.BackgroundImage = CType(resources.GetObject("uiSwitch10StatusLed.BackgroundImage"), System.Drawing.Image)
        Me.uiSwitch10StatusLed.Bit = 0
        Me.uiSwitch10StatusLed.DeEnergizedState = resources.GetString("uiSwitch10StatusLed.DeEnergizedState")
        Me.uiSwitch10StatusLed.Description = resources.GetString("uiSwitch10StatusLed.Description")
        Me.uiSwitch10StatusLed.Dock = CType(resources.GetObject("uiSwitch10StatusLed.Dock"), System.Windows.Forms.DockStyle)
        Me.uiSwitch10StatusLed.Enabled = CType(resources.GetObject("uiSwitch10StatusLed.Enabled"), Boolean)
        Me.uiSwitch10StatusLed.EnergizedState = resources.GetString("uiSwitch10StatusLed.EnergizedState")
        Me.uiSwitch10StatusLed.Font = CType(resources.GetObject("uiSwitch10StatusLed.Font"), System.Drawing.Font)
        Me.uiSwitch10StatusLed.ImeMode = CType(resources.GetObject("uiSwitch10StatusLed.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiSwitch10StatusLed.IsCompatible = True
        Me.uiSwitch10StatusLed.LEDState = 0
        Me.uiSwitch10StatusLed.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Color
        Me.uiSwitch10StatusLed.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiSwitch10StatusLed.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiSwitch10StatusLed.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Color
        Me.uiSwitch10StatusLed.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiSwitch10StatusLed.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiSwitch10StatusLed.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Color
        Me.uiSwitch10StatusLed.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiSwitch10StatusLed.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiSwitch10StatusLed.Location = CType(resources.GetObject("uiSwitch10StatusLed.Location"), System.Drawing.Point)
        Me.uiSwitch10StatusLed.Name = "uiSwitch10StatusLed"
        Me.uiSwitch10StatusLed.RightToLeft = CType(resources.GetObject("uiSwitch10StatusLed.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiSwitch10StatusLed.Size = CType(resources.GetObject("uiSwitch10StatusLed.Size"), System.Drawing.Size)
        Me.uiSwitch10StatusLed.TabIndex = CType(resources.GetObject("uiSwitch10StatusLed.TabIndex"), Integer)
        Me.uiSwitch10StatusLed.TabStop = False
        Me.uiSwitch10StatusLed.UseDescription = False
        Me.uiSwitch10StatusLed.Visible = CType(resources.GetObject("uiSwitch10StatusLed.Visible"), Boolean)
        '
        'MeterVirtualSwitches
        '
        Me.AccessibleDescription = resources.GetString("$this.AccessibleDescription")
        Me.AccessibleName = resources.GetString("$this.AccessibleName")
        Me.AutoScaleBaseSize = CType(resources.GetObject("$this.AutoScaleBaseSize"), System.Drawing.Size)
        Me.AutoScroll = CType(resources.GetObject("$this.AutoScroll"), Boolean)
        Me.AutoScrollMargin = CType(resources.GetObject("$this.AutoScrollMargin"), System.Drawing.Size)
        Me.AutoScrollMinSize = CType(resources.GetObject("$this.AutoScrollMinSize"), System.Drawing.Size)
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = CType(resources.GetObject("$this.ClientSize"), System.Drawing.Size)
        Me.Controls.Add(Me.BaslerGroupBox9)
        Me.Controls.Add(Me.BaslerGroupBox10)
        Me.Controls.Add(Me.BaslerGroupBox1)
        Me.Controls.Add(Me.BaslerGroupBox2)
        Me.Controls.Add(Me.BaslerGroupBox3)
        Me.Controls.Add(Me.BaslerGroupBox8)
        Me.Controls.Add(Me.BaslerGroupBox4)
        Me.Controls.Add(Me.BaslerGroupBox5)
        Me.Controls.Add(Me.BaslerGroupBox6)
        Me.Controls.Add(Me.BaslerGroupBox7)
        Me.Enabled = CType(resources.GetObject("$this.Enabled"), Boolean)
        Me.Font = CType(resources.GetObject("$this.Font"), System.Drawing.Font)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.ImeMode = CType(resources.GetObject("$this.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Location = CType(resources.GetObject("$this.Location"), System.Drawing.Point)
        Me.MaximumSize = CType(resources.GetObject("$this.MaximumSize"), System.Drawing.Size)
        Me.MinimumSize = CType(resources.GetObject("$this.MinimumSize"), System.Drawing.Size)
        Me.Name = "MeterVirtualSwitches"
        Me.RightToLeft = CType(resources.GetObject("$this.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.StartPosition = CType(resources.GetObject("$this.StartPosition"), System.Windows.Forms.FormStartPosition)
        Me.TabText = resources.GetString("$this.TabText")
        Me.Text = resources.GetString("$this.Text")
        Me.ToolTipText = resources.GetString("$this.ToolTipText")
        Me.BaslerGroupBox4.ResumeLayout(False)
        Me.BaslerGroupBox5.ResumeLayout(False)
        Me.BaslerGroupBox6.ResumeLayout(False)
        Me.BaslerGroupBox7.ResumeLayout(False)
        Me.BaslerGroupBox1.ResumeLayout(False)
        Me.BaslerGroupBox2.ResumeLayout(False)
        Me.BaslerGroupBox3.ResumeLayout(False)
        Me.BaslerGroupBox8.ResumeLayout(False)
        Me.BaslerGroupBox9.ResumeLayout(False)
        Me.BaslerGroupBox10.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
