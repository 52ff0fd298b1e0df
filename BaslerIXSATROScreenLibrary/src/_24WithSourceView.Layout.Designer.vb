Partial Class _24WithSourceView
    Inherits Basler.IXSATRO.MainLibrary.BaseSettingsView

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(_24WithSourceView))
        Me.uiGraph = New ZedGraph.ZedGraphControl
        Me.BaslerLabel4 = New Basler.IXSATRO.CustomControls.BaslerLabel
        Me.BaslerGroupBox1 = New Basler.IXSATRO.CustomControls.BaslerGroupBox
        Me.uiModeLabel1 = New Basler.IXSATRO.CustomControls.BaslerLabel
        Me.uiITPUImage = New System.Windows.Forms.PictureBox
        Me.uiITTimeDial = New Basler.IXSATRO.CustomControls.NumericTextBox
        Me.uiITCurve = New Basler.IXSATRO.CustomControls.BaslerComboBox
        Me.uiITResetDial = New Basler.IXSATRO.CustomControls.NumericTextBox
        Me.uiITPickup = New Basler.IXSATRO.CustomControls.NumericTextBox
        Me.uiITPickupLabel = New Basler.IXSATRO.CustomControls.BaslerLabel
        Me.BaslerLabel3 = New Basler.IXSATRO.CustomControls.BaslerLabel
        Me.BaslerLabel2 = New Basler.IXSATRO.CustomControls.BaslerLabel
        Me.BaslerLabel1 = New Basler.IXSATRO.CustomControls.BaslerLabel
        Me.BaslerGroupBox2 = New Basler.IXSATRO.CustomControls.BaslerGroupBox
        Me.uiModeLabel3 = New Basler.IXSATRO.CustomControls.BaslerLabel
        Me.uiModeLabel2 = New Basler.IXSATRO.CustomControls.BaslerLabel
        Me.uiDT2PUImage = New System.Windows.Forms.PictureBox
        Me.uiDT1PUImage = New System.Windows.Forms.PictureBox
        Me.uiDTTime2 = New Basler.IXSATRO.CustomControls.NumericTextBox
        Me.uiDTTime1 = New Basler.IXSATRO.CustomControls.NumericTextBox
        Me.uiDTPickup1 = New Basler.IXSATRO.CustomControls.NumericTextBox
        Me.uiDTPickup2 = New Basler.IXSATRO.CustomControls.NumericTextBox
        Me.uiDTPickup1Label = New Basler.IXSATRO.CustomControls.BaslerLabel
        Me.BaslerLabel8 = New Basler.IXSATRO.CustomControls.BaslerLabel
        Me.uiDTPickup2Label = New Basler.IXSATRO.CustomControls.BaslerLabel
        Me.BaslerLabel6 = New Basler.IXSATRO.CustomControls.BaslerLabel
        Me.BaslerGroupBox3 = New Basler.IXSATRO.CustomControls.BaslerGroupBox
        Me.uiModeLabel4 = New Basler.IXSATRO.CustomControls.BaslerLabel
        Me.uiAlmPUImage = New System.Windows.Forms.PictureBox
        Me.uiAlarmTime = New Basler.IXSATRO.CustomControls.NumericTextBox
        Me.uiAlarmThreshold = New Basler.IXSATRO.CustomControls.NumericTextBox
        Me.uiAlarmThresholdLabel = New Basler.IXSATRO.CustomControls.BaslerLabel
        Me.BaslerLabel10 = New Basler.IXSATRO.CustomControls.BaslerLabel
        Me.BaslerGroupBox4 = New Basler.IXSATRO.CustomControls.BaslerGroupBox
        Me.uiSource = New Basler.IXSATRO.CustomControls.BaslerComboBox
        Me.BaslerLabel5 = New Basler.IXSATRO.CustomControls.BaslerLabel
        Me.uiMode = New Basler.IXSATRO.CustomControls.BaslerComboBox
        Me.BaslerLabel20 = New Basler.IXSATRO.CustomControls.BaslerLabel
        Me.uiTimeToTripXAxis = New Basler.IXSATRO.CustomControls.BaslerRadioControl
        Me.BaslerLabel12 = New Basler.IXSATRO.CustomControls.BaslerLabel
        Me.uiTimeToTripYAxis = New Basler.IXSATRO.CustomControls.BaslerRadioControl
        Me.uiPUImage = New System.Windows.Forms.PictureBox
        Me.uiPUMessage = New Basler.IXSATRO.CustomControls.BaslerLabel
        Me.uiGraphDisabledPanel = New System.Windows.Forms.Panel
        Me.uiGraphDisabledLabel = New System.Windows.Forms.Label
        Me.BaslerGroupBox1.SuspendLayout()
        Me.BaslerGroupBox2.SuspendLayout()
        Me.BaslerGroupBox3.SuspendLayout()
        Me.BaslerGroupBox4.SuspendLayout()
        Me.uiGraphDisabledPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'uiGraph
        '
        Me.uiGraph.AccessibleDescription = resources.GetString("uiGraph.AccessibleDescription")
        Me.uiGraph.AccessibleName = resources.GetString("uiGraph.AccessibleName")
        Me.uiGraph.Anchor = CType(resources.GetObject("uiGraph.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiGraph.AutoScroll = CType(resources.GetObject("uiGraph.AutoScroll"), Boolean)
        Me.uiGraph.AutoScrollMargin = CType(resources.GetObject("uiGraph.AutoScrollMargin"), System.Drawing.Size)
        Me.uiGraph.AutoScrollMinSize = CType(resources.GetObject("uiGraph.AutoScrollMinSize"), System.Drawing.Size)
        Me.uiGraph.BackgroundImage = CType(resources.GetObject("uiGraph.BackgroundImage"), System.Drawing.Image)
        Me.uiGraph.Dock = CType(resources.GetObject("uiGraph.Dock"), System.Windows.Forms.DockStyle)
        Me.uiGraph.Enabled = CType(resources.GetObject("uiGraph.Enabled"), Boolean)
        Me.uiGraph.Font = CType(resources.GetObject("uiGraph.Font"), System.Drawing.Font)
        Me.uiGraph.ImeMode = CType(resources.GetObject("uiGraph.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiGraph.IsEnableHPan = False
        Me.uiGraph.IsEnableVPan = False
        Me.uiGraph.IsEnableHZoom = True
        Me.uiGraph.IsEnableVZoom = True
        Me.uiGraph.IsScrollY2 = True
        Me.uiGraph.IsShowContextMenu = True
        Me.uiGraph.IsShowHScrollBar = False
        Me.uiGraph.IsShowPointValues = False
        Me.uiGraph.IsShowVScrollBar = False
        Me.uiGraph.IsZoomOnMouseCenter = False
        Me.uiGraph.Location = CType(resources.GetObject("uiGraph.Location"), System.Drawing.Point)
        Me.uiGraph.Name = "uiGraph"
        Me.uiGraph.PanButtons = System.Windows.Forms.MouseButtons.Left
        Me.uiGraph.PanButtons2 = System.Windows.Forms.MouseButtons.Middle
        Me.uiGraph.PanModifierKeys2 = System.Windows.Forms.Keys.None
        Me.uiGraph.PointDateFormat = "g"
        Me.uiGraph.PointValueFormat = "G"
        Me.uiGraph.RightToLeft = CType(resources.GetObject("uiGraph.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiGraph.ScrollMaxX = 0
        Me.uiGraph.ScrollMaxY = 0
        Me.uiGraph.ScrollMaxY2 = 0
        Me.uiGraph.ScrollMinX = 0
        Me.uiGraph.ScrollMinY = 0
        Me.uiGraph.ScrollMinY2 = 0
        Me.uiGraph.Size = CType(resources.GetObject("uiGraph.Size"), System.Drawing.Size)
        Me.uiGraph.TabIndex = CType(resources.GetObject("uiGraph.TabIndex"), Integer)
        Me.uiGraph.TabStop = False
        Me.uiGraph.Visible = CType(resources.GetObject("uiGraph.Visible"), Boolean)
        Me.uiGraph.ZoomButtons = System.Windows.Forms.MouseButtons.Left
        Me.uiGraph.ZoomButtons2 = System.Windows.Forms.MouseButtons.None
        Me.uiGraph.ZoomModifierKeys = System.Windows.Forms.Keys.None
        Me.uiGraph.ZoomModifierKeys2 = System.Windows.Forms.Keys.None
        Me.uiGraph.ZoomStepFraction = 0.1
        '
        'BaslerLabel4
        '
        Me.BaslerLabel4.AccessibleDescription = resources.GetString("BaslerLabel4.AccessibleDescription")
        Me.BaslerLabel4.AccessibleName = resources.GetString("BaslerLabel4.AccessibleName")
        Me.BaslerLabel4.Anchor = CType(resources.GetObject("BaslerLabel4.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.BaslerLabel4.AutoSize = CType(resources.GetObject("BaslerLabel4.AutoSize"), Boolean)
        Me.BaslerLabel4.Dock = CType(resources.GetObject("BaslerLabel4.Dock"), System.Windows.Forms.DockStyle)
        Me.BaslerLabel4.Enabled = CType(resources.GetObject("BaslerLabel4.Enabled"), Boolean)
        Me.BaslerLabel4.Font = CType(resources.GetObject("BaslerLabel4.Font"), System.Drawing.Font)
        Me.BaslerLabel4.Image = CType(resources.GetObject("BaslerLabel4.Image"), System.Drawing.Image)
        Me.BaslerLabel4.ImageAlign = CType(resources.GetObject("BaslerLabel4.ImageAlign"), System.Drawing.ContentAlignment)
        Me.BaslerLabel4.ImageIndex = CType(resources.GetObject("BaslerLabel4.ImageIndex"), Integer)
        Me.BaslerLabel4.ImeMode = CType(resources.GetObject("BaslerLabel4.ImeMode"), System.Windows.Forms.ImeMode)
        Me.BaslerLabel4.Location = CType(resources.GetObject("BaslerLabel4.Location"), System.Drawing.Point)
        Me.BaslerLabel4.Name = "BaslerLabel4"
        Me.BaslerLabel4.RightToLeft = CType(resources.GetObject("BaslerLabel4.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.BaslerLabel4.Size = CType(resources.GetObject("BaslerLabel4.Size"), System.Drawing.Size)
        Me.BaslerLabel4.TabIndex = CType(resources.GetObject("BaslerLabel4.TabIndex"), Integer)
        Me.BaslerLabel4.Text = resources.GetString("BaslerLabel4.Text")
        Me.BaslerLabel4.TextAlign = CType(resources.GetObject("BaslerLabel4.TextAlign"), System.Drawing.ContentAlignment)
        Me.BaslerLabel4.Visible = CType(resources.GetObject("BaslerLabel4.Visible"), Boolean)
        '
        'BaslerGroupBox1
        '
        Me.BaslerGroupBox1.AccessibleDescription = resources.GetString("BaslerGroupBox1.AccessibleDescription")
        Me.BaslerGroupBox1.AccessibleName = resources.GetString("BaslerGroupBox1.AccessibleName")
        Me.BaslerGroupBox1.Anchor = CType(resources.GetObject("BaslerGroupBox1.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.BaslerGroupBox1.BackgroundImage = CType(resources.GetObject("BaslerGroupBox1.BackgroundImage"), System.Drawing.Image)
        Me.BaslerGroupBox1.Controls.Add(Me.uiModeLabel1)
        Me.BaslerGroupBox1.Controls.Add(Me.uiITPUImage)
        Me.BaslerGroupBox1.Controls.Add(Me.uiITTimeDial)
        Me.BaslerGroupBox1.Controls.Add(Me.uiITCurve)
        Me.BaslerGroupBox1.Controls.Add(Me.uiITResetDial)
        Me.BaslerGroupBox1.Controls.Add(Me.uiITPickup)
        Me.BaslerGroupBox1.Controls.Add(Me.uiITPickupLabel)
        Me.BaslerGroupBox1.Controls.Add(Me.BaslerLabel3)
        Me.BaslerGroupBox1.Controls.Add(Me.BaslerLabel2)
        Me.BaslerGroupBox1.Controls.Add(Me.BaslerLabel1)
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
        'uiModeLabel1
        '
        Me.uiModeLabel1.AccessibleDescription = resources.GetString("uiModeLabel1.AccessibleDescription")
        Me.uiModeLabel1.AccessibleName = resources.GetString("uiModeLabel1.AccessibleName")
        Me.uiModeLabel1.Anchor = CType(resources.GetObject("uiModeLabel1.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiModeLabel1.AutoSize = CType(resources.GetObject("uiModeLabel1.AutoSize"), Boolean)
        Me.uiModeLabel1.Dock = CType(resources.GetObject("uiModeLabel1.Dock"), System.Windows.Forms.DockStyle)
        Me.uiModeLabel1.Enabled = CType(resources.GetObject("uiModeLabel1.Enabled"), Boolean)
        Me.uiModeLabel1.Font = CType(resources.GetObject("uiModeLabel1.Font"), System.Drawing.Font)
        Me.uiModeLabel1.Image = CType(resources.GetObject("uiModeLabel1.Image"), System.Drawing.Image)
        Me.uiModeLabel1.ImageAlign = CType(resources.GetObject("uiModeLabel1.ImageAlign"), System.Drawing.ContentAlignment)
        Me.uiModeLabel1.ImageIndex = CType(resources.GetObject("uiModeLabel1.ImageIndex"), Integer)
        Me.uiModeLabel1.ImeMode = CType(resources.GetObject("uiModeLabel1.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiModeLabel1.Location = CType(resources.GetObject("uiModeLabel1.Location"), System.Drawing.Point)
        Me.uiModeLabel1.Name = "uiModeLabel1"
        Me.uiModeLabel1.RightToLeft = CType(resources.GetObject("uiModeLabel1.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiModeLabel1.Size = CType(resources.GetObject("uiModeLabel1.Size"), System.Drawing.Size)
        Me.uiModeLabel1.TabIndex = CType(resources.GetObject("uiModeLabel1.TabIndex"), Integer)
        Me.uiModeLabel1.Text = resources.GetString("uiModeLabel1.Text")
        Me.uiModeLabel1.TextAlign = CType(resources.GetObject("uiModeLabel1.TextAlign"), System.Drawing.ContentAlignment)
        Me.uiModeLabel1.Visible = CType(resources.GetObject("uiModeLabel1.Visible"), Boolean)
        '
        'uiITPUImage
        '
        Me.uiITPUImage.AccessibleDescription = resources.GetString("uiITPUImage.AccessibleDescription")
        Me.uiITPUImage.AccessibleName = resources.GetString("uiITPUImage.AccessibleName")
        Me.uiITPUImage.Anchor = CType(resources.GetObject("uiITPUImage.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiITPUImage.BackgroundImage = CType(resources.GetObject("uiITPUImage.BackgroundImage"), System.Drawing.Image)
        Me.uiITPUImage.Dock = CType(resources.GetObject("uiITPUImage.Dock"), System.Windows.Forms.DockStyle)
        Me.uiITPUImage.Enabled = CType(resources.GetObject("uiITPUImage.Enabled"), Boolean)
        Me.uiITPUImage.Font = CType(resources.GetObject("uiITPUImage.Font"), System.Drawing.Font)
        Me.uiITPUImage.Image = CType(resources.GetObject("uiITPUImage.Image"), System.Drawing.Image)
        Me.uiITPUImage.ImeMode = CType(resources.GetObject("uiITPUImage.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiITPUImage.Location = CType(resources.GetObject("uiITPUImage.Location"), System.Drawing.Point)
        Me.uiITPUImage.Name = "uiITPUImage"
        Me.uiITPUImage.RightToLeft = CType(resources.GetObject("uiITPUImage.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiITPUImage.Size = CType(resources.GetObject("uiITPUImage.Size"), System.Drawing.Size)
        Me.uiITPUImage.SizeMode = CType(resources.GetObject("uiITPUImage.SizeMode"), System.Windows.Forms.PictureBoxSizeMode)
        Me.uiITPUImage.TabIndex = CType(resources.GetObject("uiITPUImage.TabIndex"), Integer)
        Me.uiITPUImage.TabStop = False
        Me.uiITPUImage.Text = resources.GetString("uiITPUImage.Text")
        Me.uiITPUImage.Visible = CType(resources.GetObject("uiITPUImage.Visible"), Boolean)
        '
        'uiITTimeDial
        '
        Me.uiITTimeDial.AccessibleDescription = resources.GetString("uiITTimeDial.AccessibleDescription")
        Me.uiITTimeDial.AccessibleName = resources.GetString("uiITTimeDial.AccessibleName")
        Me.uiITTimeDial.AllowUpDownArrows = True
        Me.uiITTimeDial.Anchor = CType(resources.GetObject("uiITTimeDial.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiITTimeDial.AutoSize = CType(resources.GetObject("uiITTimeDial.AutoSize"), Boolean)
        Me.uiITTimeDial.BackgroundImage = CType(resources.GetObject("uiITTimeDial.BackgroundImage"), System.Drawing.Image)
        Me.uiITTimeDial.DeviceData = Nothing
        Me.uiITTimeDial.DeviceFormat = Nothing
        Me.uiITTimeDial.DeviceNumIncrement = Nothing
        Me.uiITTimeDial.DeviceNumMax = Nothing
        Me.uiITTimeDial.DeviceNumMin = Nothing
        Me.uiITTimeDial.DeviceNumZeroAllowed = False
        Me.uiITTimeDial.DisplayUnitCollection = Nothing
        Me.uiITTimeDial.Dock = CType(resources.GetObject("uiITTimeDial.Dock"), System.Windows.Forms.DockStyle)
        Me.uiITTimeDial.Enabled = CType(resources.GetObject("uiITTimeDial.Enabled"), Boolean)
        Me.uiITTimeDial.Font = CType(resources.GetObject("uiITTimeDial.Font"), System.Drawing.Font)
        Me.uiITTimeDial.ImeMode = CType(resources.GetObject("uiITTimeDial.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiITTimeDial.IsCompatible = True
        Me.uiITTimeDial.IsValidObject = False
        Me.uiITTimeDial.Location = CType(resources.GetObject("uiITTimeDial.Location"), System.Drawing.Point)
        Me.uiITTimeDial.MaxLength = CType(resources.GetObject("uiITTimeDial.MaxLength"), Integer)
        Me.uiITTimeDial.Multiline = CType(resources.GetObject("uiITTimeDial.Multiline"), Boolean)
        Me.uiITTimeDial.Name = "uiITTimeDial"
        Me.uiITTimeDial.PasswordChar = CType(resources.GetObject("uiITTimeDial.PasswordChar"), Char)
        Me.uiITTimeDial.RangeAttributeCollection = Nothing
        Me.uiITTimeDial.RightToLeft = CType(resources.GetObject("uiITTimeDial.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiITTimeDial.ScrollBars = CType(resources.GetObject("uiITTimeDial.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.uiITTimeDial.SelectedDisplayUnitIndex = 0
        Me.uiITTimeDial.SelectedRangeAttributesIndex = 0
        Me.uiITTimeDial.Size = CType(resources.GetObject("uiITTimeDial.Size"), System.Drawing.Size)
        Me.uiITTimeDial.TabIndex = CType(resources.GetObject("uiITTimeDial.TabIndex"), Integer)
        Me.uiITTimeDial.Tag = "Update24Graph"
        Me.uiITTimeDial.Text = resources.GetString("uiITTimeDial.Text")
        Me.uiITTimeDial.TextAlign = CType(resources.GetObject("uiITTimeDial.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.uiITTimeDial.Unit = Nothing
        Me.uiITTimeDial.Visible = CType(resources.GetObject("uiITTimeDial.Visible"), Boolean)
        Me.uiITTimeDial.WordWrap = CType(resources.GetObject("uiITTimeDial.WordWrap"), Boolean)
        '
        'uiITCurve
        '
        Me.uiITCurve.AccessibleDescription = resources.GetString("uiITCurve.AccessibleDescription")
        Me.uiITCurve.AccessibleName = resources.GetString("uiITCurve.AccessibleName")
        Me.uiITCurve.Anchor = CType(resources.GetObject("uiITCurve.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiITCurve.BackgroundImage = CType(resources.GetObject("uiITCurve.BackgroundImage"), System.Drawing.Image)
        Me.uiITCurve.Dock = CType(resources.GetObject("uiITCurve.Dock"), System.Windows.Forms.DockStyle)
        Me.uiITCurve.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.uiITCurve.Enabled = CType(resources.GetObject("uiITCurve.Enabled"), Boolean)
        Me.uiITCurve.Font = CType(resources.GetObject("uiITCurve.Font"), System.Drawing.Font)
        Me.uiITCurve.ImeMode = CType(resources.GetObject("uiITCurve.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiITCurve.IntegralHeight = CType(resources.GetObject("uiITCurve.IntegralHeight"), Boolean)
        Me.uiITCurve.IsCompatible = True
        Me.uiITCurve.ItemHeight = CType(resources.GetObject("uiITCurve.ItemHeight"), Integer)
        Me.uiITCurve.Location = CType(resources.GetObject("uiITCurve.Location"), System.Drawing.Point)
        Me.uiITCurve.MaxDropDownItems = CType(resources.GetObject("uiITCurve.MaxDropDownItems"), Integer)
        Me.uiITCurve.MaxLength = CType(resources.GetObject("uiITCurve.MaxLength"), Integer)
        Me.uiITCurve.Name = "uiITCurve"
        Me.uiITCurve.OldState = 0
        Me.uiITCurve.RightToLeft = CType(resources.GetObject("uiITCurve.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiITCurve.Size = CType(resources.GetObject("uiITCurve.Size"), System.Drawing.Size)
        Me.uiITCurve.TabIndex = CType(resources.GetObject("uiITCurve.TabIndex"), Integer)
        Me.uiITCurve.Text = resources.GetString("uiITCurve.Text")
        Me.uiITCurve.UserProgrammableDescription = resources.GetString("uiITCurve.UserProgrammableDescription")
        Me.uiITCurve.Visible = CType(resources.GetObject("uiITCurve.Visible"), Boolean)
        '
        'uiITResetDial
        '
        Me.uiITResetDial.AccessibleDescription = resources.GetString("uiITResetDial.AccessibleDescription")
        Me.uiITResetDial.AccessibleName = resources.GetString("uiITResetDial.AccessibleName")
        Me.uiITResetDial.AllowUpDownArrows = True
        Me.uiITResetDial.Anchor = CType(resources.GetObject("uiITResetDial.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiITResetDial.AutoSize = CType(resources.GetObject("uiITResetDial.AutoSize"), Boolean)
        Me.uiITResetDial.BackgroundImage = CType(resources.GetObject("uiITResetDial.BackgroundImage"), System.Drawing.Image)
        Me.uiITResetDial.DeviceData = Nothing
        Me.uiITResetDial.DeviceFormat = Nothing
        Me.uiITResetDial.DeviceNumIncrement = Nothing
        Me.uiITResetDial.DeviceNumMax = Nothing
        Me.uiITResetDial.DeviceNumMin = Nothing
        Me.uiITResetDial.DeviceNumZeroAllowed = False
        Me.uiITResetDial.DisplayUnitCollection = Nothing
        Me.uiITResetDial.Dock = CType(resources.GetObject("uiITResetDial.Dock"), System.Windows.Forms.DockStyle)
        Me.uiITResetDial.Enabled = CType(resources.GetObject("uiITResetDial.Enabled"), Boolean)
        Me.uiITResetDial.Font = CType(resources.GetObject("uiITResetDial.Font"), System.Drawing.Font)
        Me.uiITResetDial.ImeMode = CType(resources.GetObject("uiITResetDial.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiITResetDial.IsCompatible = True
        Me.uiITResetDial.IsValidObject = False
        Me.uiITResetDial.Location = CType(resources.GetObject("uiITResetDial.Location"), System.Drawing.Point)
        Me.uiITResetDial.MaxLength = CType(resources.GetObject("uiITResetDial.MaxLength"), Integer)
        Me.uiITResetDial.Multiline = CType(resources.GetObject("uiITResetDial.Multiline"), Boolean)
        Me.uiITResetDial.Name = "uiITResetDial"
        Me.uiITResetDial.PasswordChar = CType(resources.GetObject("uiITResetDial.PasswordChar"), Char)
        Me.uiITResetDial.RangeAttributeCollection = Nothing
        Me.uiITResetDial.RightToLeft = CType(resources.GetObject("uiITResetDial.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiITResetDial.ScrollBars = CType(resources.GetObject("uiITResetDial.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.uiITResetDial.SelectedDisplayUnitIndex = 0
        Me.uiITResetDial.SelectedRangeAttributesIndex = 0
        Me.uiITResetDial.Size = CType(resources.GetObject("uiITResetDial.Size"), System.Drawing.Size)
        Me.uiITResetDial.TabIndex = CType(resources.GetObject("uiITResetDial.TabIndex"), Integer)
        Me.uiITResetDial.Text = resources.GetString("uiITResetDial.Text")
        Me.uiITResetDial.TextAlign = CType(resources.GetObject("uiITResetDial.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.uiITResetDial.Unit = Nothing
        Me.uiITResetDial.Visible = CType(resources.GetObject("uiITResetDial.Visible"), Boolean)
        Me.uiITResetDial.WordWrap = CType(resources.GetObject("uiITResetDial.WordWrap"), Boolean)
        '
        'uiITPickup
        '
        Me.uiITPickup.AccessibleDescription = resources.GetString("uiITPickup.AccessibleDescription")
        Me.uiITPickup.AccessibleName = resources.GetString("uiITPickup.AccessibleName")
        Me.uiITPickup.AllowUpDownArrows = True
        Me.uiITPickup.Anchor = CType(resources.GetObject("uiITPickup.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiITPickup.AutoSize = CType(resources.GetObject("uiITPickup.AutoSize"), Boolean)
        Me.uiITPickup.BackgroundImage = CType(resources.GetObject("uiITPickup.BackgroundImage"), System.Drawing.Image)
        Me.uiITPickup.DeviceData = Nothing
        Me.uiITPickup.DeviceFormat = Nothing
        Me.uiITPickup.DeviceNumIncrement = Nothing
        Me.uiITPickup.DeviceNumMax = Nothing
        Me.uiITPickup.DeviceNumMin = Nothing
        Me.uiITPickup.DeviceNumZeroAllowed = False
        Me.uiITPickup.DisplayUnitCollection = Nothing
        Me.uiITPickup.Dock = CType(resources.GetObject("uiITPickup.Dock"), System.Windows.Forms.DockStyle)
        Me.uiITPickup.Enabled = CType(resources.GetObject("uiITPickup.Enabled"), Boolean)
        Me.uiITPickup.Font = CType(resources.GetObject("uiITPickup.Font"), System.Drawing.Font)
        Me.uiITPickup.ImeMode = CType(resources.GetObject("uiITPickup.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiITPickup.IsCompatible = True
        Me.uiITPickup.IsValidObject = False
        Me.uiITPickup.Location = CType(resources.GetObject("uiITPickup.Location"), System.Drawing.Point)
        Me.uiITPickup.MaxLength = CType(resources.GetObject("uiITPickup.MaxLength"), Integer)
        Me.uiITPickup.Multiline = CType(resources.GetObject("uiITPickup.Multiline"), Boolean)
        Me.uiITPickup.Name = "uiITPickup"
        Me.uiITPickup.PasswordChar = CType(resources.GetObject("uiITPickup.PasswordChar"), Char)
        Me.uiITPickup.RangeAttributeCollection = Nothing
        Me.uiITPickup.RightToLeft = CType(resources.GetObject("uiITPickup.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiITPickup.ScrollBars = CType(resources.GetObject("uiITPickup.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.uiITPickup.SelectedDisplayUnitIndex = 0
        Me.uiITPickup.SelectedRangeAttributesIndex = 0
        Me.uiITPickup.Size = CType(resources.GetObject("uiITPickup.Size"), System.Drawing.Size)
        Me.uiITPickup.TabIndex = CType(resources.GetObject("uiITPickup.TabIndex"), Integer)
        Me.uiITPickup.Tag = "Update24Graph"
        Me.uiITPickup.Text = resources.GetString("uiITPickup.Text")
        Me.uiITPickup.TextAlign = CType(resources.GetObject("uiITPickup.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.uiITPickup.Unit = Nothing
        Me.uiITPickup.Visible = CType(resources.GetObject("uiITPickup.Visible"), Boolean)
        Me.uiITPickup.WordWrap = CType(resources.GetObject("uiITPickup.WordWrap"), Boolean)
        '
        'uiITPickupLabel
        '
        Me.uiITPickupLabel.AccessibleDescription = resources.GetString("uiITPickupLabel.AccessibleDescription")
        Me.uiITPickupLabel.AccessibleName = resources.GetString("uiITPickupLabel.AccessibleName")
        Me.uiITPickupLabel.Anchor = CType(resources.GetObject("uiITPickupLabel.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiITPickupLabel.AutoSize = CType(resources.GetObject("uiITPickupLabel.AutoSize"), Boolean)
        Me.uiITPickupLabel.Dock = CType(resources.GetObject("uiITPickupLabel.Dock"), System.Windows.Forms.DockStyle)
        Me.uiITPickupLabel.Enabled = CType(resources.GetObject("uiITPickupLabel.Enabled"), Boolean)
        Me.uiITPickupLabel.Font = CType(resources.GetObject("uiITPickupLabel.Font"), System.Drawing.Font)
        Me.uiITPickupLabel.Image = CType(resources.GetObject("uiITPickupLabel.Image"), System.Drawing.Image)
        Me.uiITPickupLabel.ImageAlign = CType(resources.GetObject("uiITPickupLabel.ImageAlign"), System.Drawing.ContentAlignment)
        Me.uiITPickupLabel.ImageIndex = CType(resources.GetObject("uiITPickupLabel.ImageIndex"), Integer)
        Me.uiITPickupLabel.ImeMode = CType(resources.GetObject("uiITPickupLabel.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiITPickupLabel.Location = CType(resources.GetObject("uiITPickupLabel.Location"), System.Drawing.Point)
        Me.uiITPickupLabel.Name = "uiITPickupLabel"
        Me.uiITPickupLabel.RightToLeft = CType(resources.GetObject("uiITPickupLabel.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiITPickupLabel.Size = CType(resources.GetObject("uiITPickupLabel.Size"), System.Drawing.Size)
        Me.uiITPickupLabel.TabIndex = CType(resources.GetObject("uiITPickupLabel.TabIndex"), Integer)
        Me.uiITPickupLabel.Text = resources.GetString("uiITPickupLabel.Text")
        Me.uiITPickupLabel.TextAlign = CType(resources.GetObject("uiITPickupLabel.TextAlign"), System.Drawing.ContentAlignment)
        Me.uiITPickupLabel.Visible = CType(resources.GetObject("uiITPickupLabel.Visible"), Boolean)
        '
        'BaslerLabel3
        '
        Me.BaslerLabel3.AccessibleDescription = resources.GetString("BaslerLabel3.AccessibleDescription")
        Me.BaslerLabel3.AccessibleName = resources.GetString("BaslerLabel3.AccessibleName")
        Me.BaslerLabel3.Anchor = CType(resources.GetObject("BaslerLabel3.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.BaslerLabel3.AutoSize = CType(resources.GetObject("BaslerLabel3.AutoSize"), Boolean)
        Me.BaslerLabel3.Dock = CType(resources.GetObject("BaslerLabel3.Dock"), System.Windows.Forms.DockStyle)
        Me.BaslerLabel3.Enabled = CType(resources.GetObject("BaslerLabel3.Enabled"), Boolean)
        Me.BaslerLabel3.Font = CType(resources.GetObject("BaslerLabel3.Font"), System.Drawing.Font)
        Me.BaslerLabel3.Image = CType(resources.GetObject("BaslerLabel3.Image"), System.Drawing.Image)
        Me.BaslerLabel3.ImageAlign = CType(resources.GetObject("BaslerLabel3.ImageAlign"), System.Drawing.ContentAlignment)
        Me.BaslerLabel3.ImageIndex = CType(resources.GetObject("BaslerLabel3.ImageIndex"), Integer)
        Me.BaslerLabel3.ImeMode = CType(resources.GetObject("BaslerLabel3.ImeMode"), System.Windows.Forms.ImeMode)
        Me.BaslerLabel3.Location = CType(resources.GetObject("BaslerLabel3.Location"), System.Drawing.Point)
        Me.BaslerLabel3.Name = "BaslerLabel3"
        Me.BaslerLabel3.RightToLeft = CType(resources.GetObject("BaslerLabel3.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.BaslerLabel3.Size = CType(resources.GetObject("BaslerLabel3.Size"), System.Drawing.Size)
        Me.BaslerLabel3.TabIndex = CType(resources.GetObject("BaslerLabel3.TabIndex"), Integer)
        Me.BaslerLabel3.Text = resources.GetString("BaslerLabel3.Text")
        Me.BaslerLabel3.TextAlign = CType(resources.GetObject("BaslerLabel3.TextAlign"), System.Drawing.ContentAlignment)
        Me.BaslerLabel3.Visible = CType(resources.GetObject("BaslerLabel3.Visible"), Boolean)
        '
        'BaslerLabel2
        '
        Me.BaslerLabel2.AccessibleDescription = resources.GetString("BaslerLabel2.AccessibleDescription")
        Me.BaslerLabel2.AccessibleName = resources.GetString("BaslerLabel2.AccessibleName")
        Me.BaslerLabel2.Anchor = CType(resources.GetObject("BaslerLabel2.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.BaslerLabel2.AutoSize = CType(resources.GetObject("BaslerLabel2.AutoSize"), Boolean)
        Me.BaslerLabel2.Dock = CType(resources.GetObject("BaslerLabel2.Dock"), System.Windows.Forms.DockStyle)
        Me.BaslerLabel2.Enabled = CType(resources.GetObject("BaslerLabel2.Enabled"), Boolean)
        Me.BaslerLabel2.Font = CType(resources.GetObject("BaslerLabel2.Font"), System.Drawing.Font)
        Me.BaslerLabel2.Image = CType(resources.GetObject("BaslerLabel2.Image"), System.Drawing.Image)
        Me.BaslerLabel2.ImageAlign = CType(resources.GetObject("BaslerLabel2.ImageAlign"), System.Drawing.ContentAlignment)
        Me.BaslerLabel2.ImageIndex = CType(resources.GetObject("BaslerLabel2.ImageIndex"), Integer)
        Me.BaslerLabel2.ImeMode = CType(resources.GetObject("BaslerLabel2.ImeMode"), System.Windows.Forms.ImeMode)
        Me.BaslerLabel2.Location = CType(resources.GetObject("BaslerLabel2.Location"), System.Drawing.Point)
        Me.BaslerLabel2.Name = "BaslerLabel2"
        Me.BaslerLabel2.RightToLeft = CType(resources.GetObject("BaslerLabel2.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.BaslerLabel2.Size = CType(resources.GetObject("BaslerLabel2.Size"), System.Drawing.Size)
        Me.BaslerLabel2.TabIndex = CType(resources.GetObject("BaslerLabel2.TabIndex"), Integer)
        Me.BaslerLabel2.Text = resources.GetString("BaslerLabel2.Text")
        Me.BaslerLabel2.TextAlign = CType(resources.GetObject("BaslerLabel2.TextAlign"), System.Drawing.ContentAlignment)
        Me.BaslerLabel2.Visible = CType(resources.GetObject("BaslerLabel2.Visible"), Boolean)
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
        'BaslerGroupBox2
        '
        Me.BaslerGroupBox2.AccessibleDescription = resources.GetString("BaslerGroupBox2.AccessibleDescription")
        Me.BaslerGroupBox2.AccessibleName = resources.GetString("BaslerGroupBox2.AccessibleName")
        Me.BaslerGroupBox2.Anchor = CType(resources.GetObject("BaslerGroupBox2.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.BaslerGroupBox2.BackgroundImage = CType(resources.GetObject("BaslerGroupBox2.BackgroundImage"), System.Drawing.Image)
        Me.BaslerGroupBox2.Controls.Add(Me.uiModeLabel3)
        Me.BaslerGroupBox2.Controls.Add(Me.uiModeLabel2)
        Me.BaslerGroupBox2.Controls.Add(Me.uiDT2PUImage)
        Me.BaslerGroupBox2.Controls.Add(Me.uiDT1PUImage)
        Me.BaslerGroupBox2.Controls.Add(Me.uiDTTime2)
        Me.BaslerGroupBox2.Controls.Add(Me.uiDTTime1)
        Me.BaslerGroupBox2.Controls.Add(Me.uiDTPickup1)
        Me.BaslerGroupBox2.Controls.Add(Me.uiDTPickup2)
        Me.BaslerGroupBox2.Controls.Add(Me.uiDTPickup1Label)
        Me.BaslerGroupBox2.Controls.Add(Me.BaslerLabel8)
        Me.BaslerGroupBox2.Controls.Add(Me.uiDTPickup2Label)
        Me.BaslerGroupBox2.Controls.Add(Me.BaslerLabel6)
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
        'uiModeLabel3
        '
        Me.uiModeLabel3.AccessibleDescription = resources.GetString("uiModeLabel3.AccessibleDescription")
        Me.uiModeLabel3.AccessibleName = resources.GetString("uiModeLabel3.AccessibleName")
        Me.uiModeLabel3.Anchor = CType(resources.GetObject("uiModeLabel3.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiModeLabel3.AutoSize = CType(resources.GetObject("uiModeLabel3.AutoSize"), Boolean)
        Me.uiModeLabel3.Dock = CType(resources.GetObject("uiModeLabel3.Dock"), System.Windows.Forms.DockStyle)
        Me.uiModeLabel3.Enabled = CType(resources.GetObject("uiModeLabel3.Enabled"), Boolean)
        Me.uiModeLabel3.Font = CType(resources.GetObject("uiModeLabel3.Font"), System.Drawing.Font)
        Me.uiModeLabel3.Image = CType(resources.GetObject("uiModeLabel3.Image"), System.Drawing.Image)
        Me.uiModeLabel3.ImageAlign = CType(resources.GetObject("uiModeLabel3.ImageAlign"), System.Drawing.ContentAlignment)
        Me.uiModeLabel3.ImageIndex = CType(resources.GetObject("uiModeLabel3.ImageIndex"), Integer)
        Me.uiModeLabel3.ImeMode = CType(resources.GetObject("uiModeLabel3.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiModeLabel3.Location = CType(resources.GetObject("uiModeLabel3.Location"), System.Drawing.Point)
        Me.uiModeLabel3.Name = "uiModeLabel3"
        Me.uiModeLabel3.RightToLeft = CType(resources.GetObject("uiModeLabel3.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiModeLabel3.Size = CType(resources.GetObject("uiModeLabel3.Size"), System.Drawing.Size)
        Me.uiModeLabel3.TabIndex = CType(resources.GetObject("uiModeLabel3.TabIndex"), Integer)
        Me.uiModeLabel3.Text = resources.GetString("uiModeLabel3.Text")
        Me.uiModeLabel3.TextAlign = CType(resources.GetObject("uiModeLabel3.TextAlign"), System.Drawing.ContentAlignment)
        Me.uiModeLabel3.Visible = CType(resources.GetObject("uiModeLabel3.Visible"), Boolean)
        '
        'uiModeLabel2
        '
        Me.uiModeLabel2.AccessibleDescription = resources.GetString("uiModeLabel2.AccessibleDescription")
        Me.uiModeLabel2.AccessibleName = resources.GetString("uiModeLabel2.AccessibleName")
        Me.uiModeLabel2.Anchor = CType(resources.GetObject("uiModeLabel2.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiModeLabel2.AutoSize = CType(resources.GetObject("uiModeLabel2.AutoSize"), Boolean)
        Me.uiModeLabel2.Dock = CType(resources.GetObject("uiModeLabel2.Dock"), System.Windows.Forms.DockStyle)
        Me.uiModeLabel2.Enabled = CType(resources.GetObject("uiModeLabel2.Enabled"), Boolean)
        Me.uiModeLabel2.Font = CType(resources.GetObject("uiModeLabel2.Font"), System.Drawing.Font)
        Me.uiModeLabel2.Image = CType(resources.GetObject("uiModeLabel2.Image"), System.Drawing.Image)
        Me.uiModeLabel2.ImageAlign = CType(resources.GetObject("uiModeLabel2.ImageAlign"), System.Drawing.ContentAlignment)
        Me.uiModeLabel2.ImageIndex = CType(resources.GetObject("uiModeLabel2.ImageIndex"), Integer)
        Me.uiModeLabel2.ImeMode = CType(resources.GetObject("uiModeLabel2.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiModeLabel2.Location = CType(resources.GetObject("uiModeLabel2.Location"), System.Drawing.Point)
        Me.uiModeLabel2.Name = "uiModeLabel2"
        Me.uiModeLabel2.RightToLeft = CType(resources.GetObject("uiModeLabel2.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiModeLabel2.Size = CType(resources.GetObject("uiModeLabel2.Size"), System.Drawing.Size)
        Me.uiModeLabel2.TabIndex = CType(resources.GetObject("uiModeLabel2.TabIndex"), Integer)
        Me.uiModeLabel2.Text = resources.GetString("uiModeLabel2.Text")
        Me.uiModeLabel2.TextAlign = CType(resources.GetObject("uiModeLabel2.TextAlign"), System.Drawing.ContentAlignment)
        Me.uiModeLabel2.Visible = CType(resources.GetObject("uiModeLabel2.Visible"), Boolean)
        '
        'uiDT2PUImage
        '
        Me.uiDT2PUImage.AccessibleDescription = resources.GetString("uiDT2PUImage.AccessibleDescription")
        Me.uiDT2PUImage.AccessibleName = resources.GetString("uiDT2PUImage.AccessibleName")
        Me.uiDT2PUImage.Anchor = CType(resources.GetObject("uiDT2PUImage.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiDT2PUImage.BackgroundImage = CType(resources.GetObject("uiDT2PUImage.BackgroundImage"), System.Drawing.Image)
        Me.uiDT2PUImage.Dock = CType(resources.GetObject("uiDT2PUImage.Dock"), System.Windows.Forms.DockStyle)
        Me.uiDT2PUImage.Enabled = CType(resources.GetObject("uiDT2PUImage.Enabled"), Boolean)
        Me.uiDT2PUImage.Font = CType(resources.GetObject("uiDT2PUImage.Font"), System.Drawing.Font)
        Me.uiDT2PUImage.Image = CType(resources.GetObject("uiDT2PUImage.Image"), System.Drawing.Image)
        Me.uiDT2PUImage.ImeMode = CType(resources.GetObject("uiDT2PUImage.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiDT2PUImage.Location = CType(resources.GetObject("uiDT2PUImage.Location"), System.Drawing.Point)
        Me.uiDT2PUImage.Name = "uiDT2PUImage"
        Me.uiDT2PUImage.RightToLeft = CType(resources.GetObject("uiDT2PUImage.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiDT2PUImage.Size = CType(resources.GetObject("uiDT2PUImage.Size"), System.Drawing.Size)
        Me.uiDT2PUImage.SizeMode = CType(resources.GetObject("uiDT2PUImage.SizeMode"), System.Windows.Forms.PictureBoxSizeMode)
        Me.uiDT2PUImage.TabIndex = CType(resources.GetObject("uiDT2PUImage.TabIndex"), Integer)
        Me.uiDT2PUImage.TabStop = False
        Me.uiDT2PUImage.Text = resources.GetString("uiDT2PUImage.Text")
        Me.uiDT2PUImage.Visible = CType(resources.GetObject("uiDT2PUImage.Visible"), Boolean)
        '
        'uiDT1PUImage
        '
        Me.uiDT1PUImage.AccessibleDescription = resources.GetString("uiDT1PUImage.AccessibleDescription")
        Me.uiDT1PUImage.AccessibleName = resources.GetString("uiDT1PUImage.AccessibleName")
        Me.uiDT1PUImage.Anchor = CType(resources.GetObject("uiDT1PUImage.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiDT1PUImage.BackgroundImage = CType(resources.GetObject("uiDT1PUImage.BackgroundImage"), System.Drawing.Image)
        Me.uiDT1PUImage.Dock = CType(resources.GetObject("uiDT1PUImage.Dock"), System.Windows.Forms.DockStyle)
        Me.uiDT1PUImage.Enabled = CType(resources.GetObject("uiDT1PUImage.Enabled"), Boolean)
        Me.uiDT1PUImage.Font = CType(resources.GetObject("uiDT1PUImage.Font"), System.Drawing.Font)
        Me.uiDT1PUImage.Image = CType(resources.GetObject("uiDT1PUImage.Image"), System.Drawing.Image)
        Me.uiDT1PUImage.ImeMode = CType(resources.GetObject("uiDT1PUImage.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiDT1PUImage.Location = CType(resources.GetObject("uiDT1PUImage.Location"), System.Drawing.Point)
        Me.uiDT1PUImage.Name = "uiDT1PUImage"
        Me.uiDT1PUImage.RightToLeft = CType(resources.GetObject("uiDT1PUImage.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiDT1PUImage.Size = CType(resources.GetObject("uiDT1PUImage.Size"), System.Drawing.Size)
        Me.uiDT1PUImage.SizeMode = CType(resources.GetObject("uiDT1PUImage.SizeMode"), System.Windows.Forms.PictureBoxSizeMode)
        Me.uiDT1PUImage.TabIndex = CType(resources.GetObject("uiDT1PUImage.TabIndex"), Integer)
        Me.uiDT1PUImage.TabStop = False
        Me.uiDT1PUImage.Text = resources.GetString("uiDT1PUImage.Text")
        Me.uiDT1PUImage.Visible = CType(resources.GetObject("uiDT1PUImage.Visible"), Boolean)
        '
        'uiDTTime2
        '
        Me.uiDTTime2.AccessibleDescription = resources.GetString("uiDTTime2.AccessibleDescription")
        Me.uiDTTime2.AccessibleName = resources.GetString("uiDTTime2.AccessibleName")
        Me.uiDTTime2.AllowUpDownArrows = True
        Me.uiDTTime2.Anchor = CType(resources.GetObject("uiDTTime2.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiDTTime2.AutoSize = CType(resources.GetObject("uiDTTime2.AutoSize"), Boolean)
        Me.uiDTTime2.BackgroundImage = CType(resources.GetObject("uiDTTime2.BackgroundImage"), System.Drawing.Image)
        Me.uiDTTime2.DeviceData = Nothing
        Me.uiDTTime2.DeviceFormat = Nothing
        Me.uiDTTime2.DeviceNumIncrement = Nothing
        Me.uiDTTime2.DeviceNumMax = Nothing
        Me.uiDTTime2.DeviceNumMin = Nothing
        Me.uiDTTime2.DeviceNumZeroAllowed = False
        Me.uiDTTime2.DisplayUnitCollection = Nothing
        Me.uiDTTime2.Dock = CType(resources.GetObject("uiDTTime2.Dock"), System.Windows.Forms.DockStyle)
        Me.uiDTTime2.Enabled = CType(resources.GetObject("uiDTTime2.Enabled"), Boolean)
        Me.uiDTTime2.Font = CType(resources.GetObject("uiDTTime2.Font"), System.Drawing.Font)
        Me.uiDTTime2.ImeMode = CType(resources.GetObject("uiDTTime2.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiDTTime2.IsCompatible = True
        Me.uiDTTime2.IsValidObject = False
        Me.uiDTTime2.Location = CType(resources.GetObject("uiDTTime2.Location"), System.Drawing.Point)
        Me.uiDTTime2.MaxLength = CType(resources.GetObject("uiDTTime2.MaxLength"), Integer)
        Me.uiDTTime2.Multiline = CType(resources.GetObject("uiDTTime2.Multiline"), Boolean)
        Me.uiDTTime2.Name = "uiDTTime2"
        Me.uiDTTime2.PasswordChar = CType(resources.GetObject("uiDTTime2.PasswordChar"), Char)
        Me.uiDTTime2.RangeAttributeCollection = Nothing
        Me.uiDTTime2.RightToLeft = CType(resources.GetObject("uiDTTime2.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiDTTime2.ScrollBars = CType(resources.GetObject("uiDTTime2.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.uiDTTime2.SelectedDisplayUnitIndex = 0
        Me.uiDTTime2.SelectedRangeAttributesIndex = 0
        Me.uiDTTime2.Size = CType(resources.GetObject("uiDTTime2.Size"), System.Drawing.Size)
        Me.uiDTTime2.TabIndex = CType(resources.GetObject("uiDTTime2.TabIndex"), Integer)
        Me.uiDTTime2.Tag = "Update24Graph"
        Me.uiDTTime2.Text = resources.GetString("uiDTTime2.Text")
        Me.uiDTTime2.TextAlign = CType(resources.GetObject("uiDTTime2.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.uiDTTime2.Unit = Nothing
        Me.uiDTTime2.Visible = CType(resources.GetObject("uiDTTime2.Visible"), Boolean)
        Me.uiDTTime2.WordWrap = CType(resources.GetObject("uiDTTime2.WordWrap"), Boolean)
        '
        'uiDTTime1
        '
        Me.uiDTTime1.AccessibleDescription = resources.GetString("uiDTTime1.AccessibleDescription")
        Me.uiDTTime1.AccessibleName = resources.GetString("uiDTTime1.AccessibleName")
        Me.uiDTTime1.AllowUpDownArrows = True
        Me.uiDTTime1.Anchor = CType(resources.GetObject("uiDTTime1.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiDTTime1.AutoSize = CType(resources.GetObject("uiDTTime1.AutoSize"), Boolean)
        Me.uiDTTime1.BackgroundImage = CType(resources.GetObject("uiDTTime1.BackgroundImage"), System.Drawing.Image)
        Me.uiDTTime1.DeviceData = Nothing
        Me.uiDTTime1.DeviceFormat = Nothing
        Me.uiDTTime1.DeviceNumIncrement = Nothing
        Me.uiDTTime1.DeviceNumMax = Nothing
        Me.uiDTTime1.DeviceNumMin = Nothing
        Me.uiDTTime1.DeviceNumZeroAllowed = False
        Me.uiDTTime1.DisplayUnitCollection = Nothing
        Me.uiDTTime1.Dock = CType(resources.GetObject("uiDTTime1.Dock"), System.Windows.Forms.DockStyle)
        Me.uiDTTime1.Enabled = CType(resources.GetObject("uiDTTime1.Enabled"), Boolean)
        Me.uiDTTime1.Font = CType(resources.GetObject("uiDTTime1.Font"), System.Drawing.Font)
        Me.uiDTTime1.ImeMode = CType(resources.GetObject("uiDTTime1.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiDTTime1.IsCompatible = True
        Me.uiDTTime1.IsValidObject = False
        Me.uiDTTime1.Location = CType(resources.GetObject("uiDTTime1.Location"), System.Drawing.Point)
        Me.uiDTTime1.MaxLength = CType(resources.GetObject("uiDTTime1.MaxLength"), Integer)
        Me.uiDTTime1.Multiline = CType(resources.GetObject("uiDTTime1.Multiline"), Boolean)
        Me.uiDTTime1.Name = "uiDTTime1"
        Me.uiDTTime1.PasswordChar = CType(resources.GetObject("uiDTTime1.PasswordChar"), Char)
        Me.uiDTTime1.RangeAttributeCollection = Nothing
        Me.uiDTTime1.RightToLeft = CType(resources.GetObject("uiDTTime1.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiDTTime1.ScrollBars = CType(resources.GetObject("uiDTTime1.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.uiDTTime1.SelectedDisplayUnitIndex = 0
        Me.uiDTTime1.SelectedRangeAttributesIndex = 0
        Me.uiDTTime1.Size = CType(resources.GetObject("uiDTTime1.Size"), System.Drawing.Size)
        Me.uiDTTime1.TabIndex = CType(resources.GetObject("uiDTTime1.TabIndex"), Integer)
        Me.uiDTTime1.Tag = "Update24Graph"
        Me.uiDTTime1.Text = resources.GetString("uiDTTime1.Text")
        Me.uiDTTime1.TextAlign = CType(resources.GetObject("uiDTTime1.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.uiDTTime1.Unit = Nothing
        Me.uiDTTime1.Visible = CType(resources.GetObject("uiDTTime1.Visible"), Boolean)
        Me.uiDTTime1.WordWrap = CType(resources.GetObject("uiDTTime1.WordWrap"), Boolean)
        '
        'uiDTPickup1
        '
        Me.uiDTPickup1.AccessibleDescription = resources.GetString("uiDTPickup1.AccessibleDescription")
        Me.uiDTPickup1.AccessibleName = resources.GetString("uiDTPickup1.AccessibleName")
        Me.uiDTPickup1.AllowUpDownArrows = True
        Me.uiDTPickup1.Anchor = CType(resources.GetObject("uiDTPickup1.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiDTPickup1.AutoSize = CType(resources.GetObject("uiDTPickup1.AutoSize"), Boolean)
        Me.uiDTPickup1.BackgroundImage = CType(resources.GetObject("uiDTPickup1.BackgroundImage"), System.Drawing.Image)
        Me.uiDTPickup1.DeviceData = Nothing
        Me.uiDTPickup1.DeviceFormat = Nothing
        Me.uiDTPickup1.DeviceNumIncrement = Nothing
        Me.uiDTPickup1.DeviceNumMax = Nothing
        Me.uiDTPickup1.DeviceNumMin = Nothing
        Me.uiDTPickup1.DeviceNumZeroAllowed = False
        Me.uiDTPickup1.DisplayUnitCollection = Nothing
        Me.uiDTPickup1.Dock = CType(resources.GetObject("uiDTPickup1.Dock"), System.Windows.Forms.DockStyle)
        Me.uiDTPickup1.Enabled = CType(resources.GetObject("uiDTPickup1.Enabled"), Boolean)
        Me.uiDTPickup1.Font = CType(resources.GetObject("uiDTPickup1.Font"), System.Drawing.Font)
        Me.uiDTPickup1.ImeMode = CType(resources.GetObject("uiDTPickup1.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiDTPickup1.IsCompatible = True
        Me.uiDTPickup1.IsValidObject = False
        Me.uiDTPickup1.Location = CType(resources.GetObject("uiDTPickup1.Location"), System.Drawing.Point)
        Me.uiDTPickup1.MaxLength = CType(resources.GetObject("uiDTPickup1.MaxLength"), Integer)
        Me.uiDTPickup1.Multiline = CType(resources.GetObject("uiDTPickup1.Multiline"), Boolean)
        Me.uiDTPickup1.Name = "uiDTPickup1"
        Me.uiDTPickup1.PasswordChar = CType(resources.GetObject("uiDTPickup1.PasswordChar"), Char)
        Me.uiDTPickup1.RangeAttributeCollection = Nothing
        Me.uiDTPickup1.RightToLeft = CType(resources.GetObject("uiDTPickup1.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiDTPickup1.ScrollBars = CType(resources.GetObject("uiDTPickup1.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.uiDTPickup1.SelectedDisplayUnitIndex = 0
        Me.uiDTPickup1.SelectedRangeAttributesIndex = 0
        Me.uiDTPickup1.Size = CType(resources.GetObject("uiDTPickup1.Size"), System.Drawing.Size)
        Me.uiDTPickup1.TabIndex = CType(resources.GetObject("uiDTPickup1.TabIndex"), Integer)
        Me.uiDTPickup1.Tag = "Update24Graph"
        Me.uiDTPickup1.Text = resources.GetString("uiDTPickup1.Text")
        Me.uiDTPickup1.TextAlign = CType(resources.GetObject("uiDTPickup1.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.uiDTPickup1.Unit = Nothing
        Me.uiDTPickup1.Visible = CType(resources.GetObject("uiDTPickup1.Visible"), Boolean)
        Me.uiDTPickup1.WordWrap = CType(resources.GetObject("uiDTPickup1.WordWrap"), Boolean)
        '
        'uiDTPickup2
        '
        Me.uiDTPickup2.AccessibleDescription = resources.GetString("uiDTPickup2.AccessibleDescription")
        Me.uiDTPickup2.AccessibleName = resources.GetString("uiDTPickup2.AccessibleName")
        Me.uiDTPickup2.AllowUpDownArrows = True
        Me.uiDTPickup2.Anchor = CType(resources.GetObject("uiDTPickup2.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiDTPickup2.AutoSize = CType(resources.GetObject("uiDTPickup2.AutoSize"), Boolean)
        Me.uiDTPickup2.BackgroundImage = CType(resources.GetObject("uiDTPickup2.BackgroundImage"), System.Drawing.Image)
        Me.uiDTPickup2.DeviceData = Nothing
        Me.uiDTPickup2.DeviceFormat = Nothing
        Me.uiDTPickup2.DeviceNumIncrement = Nothing
        Me.uiDTPickup2.DeviceNumMax = Nothing
        Me.uiDTPickup2.DeviceNumMin = Nothing
        Me.uiDTPickup2.DeviceNumZeroAllowed = False
        Me.uiDTPickup2.DisplayUnitCollection = Nothing
        Me.uiDTPickup2.Dock = CType(resources.GetObject("uiDTPickup2.Dock"), System.Windows.Forms.DockStyle)
        Me.uiDTPickup2.Enabled = CType(resources.GetObject("uiDTPickup2.Enabled"), Boolean)
        Me.uiDTPickup2.Font = CType(resources.GetObject("uiDTPickup2.Font"), System.Drawing.Font)
        Me.uiDTPickup2.ImeMode = CType(resources.GetObject("uiDTPickup2.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiDTPickup2.IsCompatible = True
        Me.uiDTPickup2.IsValidObject = False
        Me.uiDTPickup2.Location = CType(resources.GetObject("uiDTPickup2.Location"), System.Drawing.Point)
        Me.uiDTPickup2.MaxLength = CType(resources.GetObject("uiDTPickup2.MaxLength"), Integer)
        Me.uiDTPickup2.Multiline = CType(resources.GetObject("uiDTPickup2.Multiline"), Boolean)
        Me.uiDTPickup2.Name = "uiDTPickup2"
        Me.uiDTPickup2.PasswordChar = CType(resources.GetObject("uiDTPickup2.PasswordChar"), Char)
        Me.uiDTPickup2.RangeAttributeCollection = Nothing
        Me.uiDTPickup2.RightToLeft = CType(resources.GetObject("uiDTPickup2.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiDTPickup2.ScrollBars = CType(resources.GetObject("uiDTPickup2.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.uiDTPickup2.SelectedDisplayUnitIndex = 0
        Me.uiDTPickup2.SelectedRangeAttributesIndex = 0
        Me.uiDTPickup2.Size = CType(resources.GetObject("uiDTPickup2.Size"), System.Drawing.Size)
        Me.uiDTPickup2.TabIndex = CType(resources.GetObject("uiDTPickup2.TabIndex"), Integer)
        Me.uiDTPickup2.Tag = "Update24Graph"
        Me.uiDTPickup2.Text = resources.GetString("uiDTPickup2.Text")
        Me.uiDTPickup2.TextAlign = CType(resources.GetObject("uiDTPickup2.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.uiDTPickup2.Unit = Nothing
        Me.uiDTPickup2.Visible = CType(resources.GetObject("uiDTPickup2.Visible"), Boolean)
        Me.uiDTPickup2.WordWrap = CType(resources.GetObject("uiDTPickup2.WordWrap"), Boolean)
        '
        'uiDTPickup1Label
        '
        Me.uiDTPickup1Label.AccessibleDescription = resources.GetString("uiDTPickup1Label.AccessibleDescription")
        Me.uiDTPickup1Label.AccessibleName = resources.GetString("uiDTPickup1Label.AccessibleName")
        Me.uiDTPickup1Label.Anchor = CType(resources.GetObject("uiDTPickup1Label.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiDTPickup1Label.AutoSize = CType(resources.GetObject("uiDTPickup1Label.AutoSize"), Boolean)
        Me.uiDTPickup1Label.Dock = CType(resources.GetObject("uiDTPickup1Label.Dock"), System.Windows.Forms.DockStyle)
        Me.uiDTPickup1Label.Enabled = CType(resources.GetObject("uiDTPickup1Label.Enabled"), Boolean)
        Me.uiDTPickup1Label.Font = CType(resources.GetObject("uiDTPickup1Label.Font"), System.Drawing.Font)
        Me.uiDTPickup1Label.Image = CType(resources.GetObject("uiDTPickup1Label.Image"), System.Drawing.Image)
        Me.uiDTPickup1Label.ImageAlign = CType(resources.GetObject("uiDTPickup1Label.ImageAlign"), System.Drawing.ContentAlignment)
        Me.uiDTPickup1Label.ImageIndex = CType(resources.GetObject("uiDTPickup1Label.ImageIndex"), Integer)
        Me.uiDTPickup1Label.ImeMode = CType(resources.GetObject("uiDTPickup1Label.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiDTPickup1Label.Location = CType(resources.GetObject("uiDTPickup1Label.Location"), System.Drawing.Point)
        Me.uiDTPickup1Label.Name = "uiDTPickup1Label"
        Me.uiDTPickup1Label.RightToLeft = CType(resources.GetObject("uiDTPickup1Label.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiDTPickup1Label.Size = CType(resources.GetObject("uiDTPickup1Label.Size"), System.Drawing.Size)
        Me.uiDTPickup1Label.TabIndex = CType(resources.GetObject("uiDTPickup1Label.TabIndex"), Integer)
        Me.uiDTPickup1Label.Text = resources.GetString("uiDTPickup1Label.Text")
        Me.uiDTPickup1Label.TextAlign = CType(resources.GetObject("uiDTPickup1Label.TextAlign"), System.Drawing.ContentAlignment)
        Me.uiDTPickup1Label.Visible = CType(resources.GetObject("uiDTPickup1Label.Visible"), Boolean)
        '
        'BaslerLabel8
        '
        Me.BaslerLabel8.AccessibleDescription = resources.GetString("BaslerLabel8.AccessibleDescription")
        Me.BaslerLabel8.AccessibleName = resources.GetString("BaslerLabel8.AccessibleName")
        Me.BaslerLabel8.Anchor = CType(resources.GetObject("BaslerLabel8.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.BaslerLabel8.AutoSize = CType(resources.GetObject("BaslerLabel8.AutoSize"), Boolean)
        Me.BaslerLabel8.Dock = CType(resources.GetObject("BaslerLabel8.Dock"), System.Windows.Forms.DockStyle)
        Me.BaslerLabel8.Enabled = CType(resources.GetObject("BaslerLabel8.Enabled"), Boolean)
        Me.BaslerLabel8.Font = CType(resources.GetObject("BaslerLabel8.Font"), System.Drawing.Font)
        Me.BaslerLabel8.Image = CType(resources.GetObject("BaslerLabel8.Image"), System.Drawing.Image)
        Me.BaslerLabel8.ImageAlign = CType(resources.GetObject("BaslerLabel8.ImageAlign"), System.Drawing.ContentAlignment)
        Me.BaslerLabel8.ImageIndex = CType(resources.GetObject("BaslerLabel8.ImageIndex"), Integer)
        Me.BaslerLabel8.ImeMode = CType(resources.GetObject("BaslerLabel8.ImeMode"), System.Windows.Forms.ImeMode)
        Me.BaslerLabel8.Location = CType(resources.GetObject("BaslerLabel8.Location"), System.Drawing.Point)
        Me.BaslerLabel8.Name = "BaslerLabel8"
        Me.BaslerLabel8.RightToLeft = CType(resources.GetObject("BaslerLabel8.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.BaslerLabel8.Size = CType(resources.GetObject("BaslerLabel8.Size"), System.Drawing.Size)
        Me.BaslerLabel8.TabIndex = CType(resources.GetObject("BaslerLabel8.TabIndex"), Integer)
        Me.BaslerLabel8.Text = resources.GetString("BaslerLabel8.Text")
        Me.BaslerLabel8.TextAlign = CType(resources.GetObject("BaslerLabel8.TextAlign"), System.Drawing.ContentAlignment)
        Me.BaslerLabel8.Visible = CType(resources.GetObject("BaslerLabel8.Visible"), Boolean)
        '
        'uiDTPickup2Label
        '
        Me.uiDTPickup2Label.AccessibleDescription = resources.GetString("uiDTPickup2Label.AccessibleDescription")
        Me.uiDTPickup2Label.AccessibleName = resources.GetString("uiDTPickup2Label.AccessibleName")
        Me.uiDTPickup2Label.Anchor = CType(resources.GetObject("uiDTPickup2Label.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiDTPickup2Label.AutoSize = CType(resources.GetObject("uiDTPickup2Label.AutoSize"), Boolean)
        Me.uiDTPickup2Label.Dock = CType(resources.GetObject("uiDTPickup2Label.Dock"), System.Windows.Forms.DockStyle)
        Me.uiDTPickup2Label.Enabled = CType(resources.GetObject("uiDTPickup2Label.Enabled"), Boolean)
        Me.uiDTPickup2Label.Font = CType(resources.GetObject("uiDTPickup2Label.Font"), System.Drawing.Font)
        Me.uiDTPickup2Label.Image = CType(resources.GetObject("uiDTPickup2Label.Image"), System.Drawing.Image)
        Me.uiDTPickup2Label.ImageAlign = CType(resources.GetObject("uiDTPickup2Label.ImageAlign"), System.Drawing.ContentAlignment)
        Me.uiDTPickup2Label.ImageIndex = CType(resources.GetObject("uiDTPickup2Label.ImageIndex"), Integer)
        Me.uiDTPickup2Label.ImeMode = CType(resources.GetObject("uiDTPickup2Label.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiDTPickup2Label.Location = CType(resources.GetObject("uiDTPickup2Label.Location"), System.Drawing.Point)
        Me.uiDTPickup2Label.Name = "uiDTPickup2Label"
        Me.uiDTPickup2Label.RightToLeft = CType(resources.GetObject("uiDTPickup2Label.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiDTPickup2Label.Size = CType(resources.GetObject("uiDTPickup2Label.Size"), System.Drawing.Size)
        Me.uiDTPickup2Label.TabIndex = CType(resources.GetObject("uiDTPickup2Label.TabIndex"), Integer)
        Me.uiDTPickup2Label.Text = resources.GetString("uiDTPickup2Label.Text")
        Me.uiDTPickup2Label.TextAlign = CType(resources.GetObject("uiDTPickup2Label.TextAlign"), System.Drawing.ContentAlignment)
        Me.uiDTPickup2Label.Visible = CType(resources.GetObject("uiDTPickup2Label.Visible"), Boolean)
        '
        'BaslerLabel6
        '
        Me.BaslerLabel6.AccessibleDescription = resources.GetString("BaslerLabel6.AccessibleDescription")
        Me.BaslerLabel6.AccessibleName = resources.GetString("BaslerLabel6.AccessibleName")
        Me.BaslerLabel6.Anchor = CType(resources.GetObject("BaslerLabel6.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.BaslerLabel6.AutoSize = CType(resources.GetObject("BaslerLabel6.AutoSize"), Boolean)
        Me.BaslerLabel6.Dock = CType(resources.GetObject("BaslerLabel6.Dock"), System.Windows.Forms.DockStyle)
        Me.BaslerLabel6.Enabled = CType(resources.GetObject("BaslerLabel6.Enabled"), Boolean)
        Me.BaslerLabel6.Font = CType(resources.GetObject("BaslerLabel6.Font"), System.Drawing.Font)
        Me.BaslerLabel6.Image = CType(resources.GetObject("BaslerLabel6.Image"), System.Drawing.Image)
        Me.BaslerLabel6.ImageAlign = CType(resources.GetObject("BaslerLabel6.ImageAlign"), System.Drawing.ContentAlignment)
        Me.BaslerLabel6.ImageIndex = CType(resources.GetObject("BaslerLabel6.ImageIndex"), Integer)
        Me.BaslerLabel6.ImeMode = CType(resources.GetObject("BaslerLabel6.ImeMode"), System.Windows.Forms.ImeMode)
        Me.BaslerLabel6.Location = CType(resources.GetObject("BaslerLabel6.Location"), System.Drawing.Point)
        Me.BaslerLabel6.Name = "BaslerLabel6"
        Me.BaslerLabel6.RightToLeft = CType(resources.GetObject("BaslerLabel6.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.BaslerLabel6.Size = CType(resources.GetObject("BaslerLabel6.Size"), System.Drawing.Size)
        Me.BaslerLabel6.TabIndex = CType(resources.GetObject("BaslerLabel6.TabIndex"), Integer)
        Me.BaslerLabel6.Text = resources.GetString("BaslerLabel6.Text")
        Me.BaslerLabel6.TextAlign = CType(resources.GetObject("BaslerLabel6.TextAlign"), System.Drawing.ContentAlignment)
        Me.BaslerLabel6.Visible = CType(resources.GetObject("BaslerLabel6.Visible"), Boolean)
        '
        'BaslerGroupBox3
        '
        Me.BaslerGroupBox3.AccessibleDescription = resources.GetString("BaslerGroupBox3.AccessibleDescription")
        Me.BaslerGroupBox3.AccessibleName = resources.GetString("BaslerGroupBox3.AccessibleName")
        Me.BaslerGroupBox3.Anchor = CType(resources.GetObject("BaslerGroupBox3.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.BaslerGroupBox3.BackgroundImage = CType(resources.GetObject("BaslerGroupBox3.BackgroundImage"), System.Drawing.Image)
        Me.BaslerGroupBox3.Controls.Add(Me.uiModeLabel4)
        Me.BaslerGroupBox3.Controls.Add(Me.uiAlmPUImage)
        Me.BaslerGroupBox3.Controls.Add(Me.uiAlarmTime)
        Me.BaslerGroupBox3.Controls.Add(Me.uiAlarmThreshold)
        Me.BaslerGroupBox3.Controls.Add(Me.uiAlarmThresholdLabel)
        Me.BaslerGroupBox3.Controls.Add(Me.BaslerLabel10)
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
        'uiModeLabel4
        '
        Me.uiModeLabel4.AccessibleDescription = resources.GetString("uiModeLabel4.AccessibleDescription")
        Me.uiModeLabel4.AccessibleName = resources.GetString("uiModeLabel4.AccessibleName")
        Me.uiModeLabel4.Anchor = CType(resources.GetObject("uiModeLabel4.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiModeLabel4.AutoSize = CType(resources.GetObject("uiModeLabel4.AutoSize"), Boolean)
        Me.uiModeLabel4.Dock = CType(resources.GetObject("uiModeLabel4.Dock"), System.Windows.Forms.DockStyle)
        Me.uiModeLabel4.Enabled = CType(resources.GetObject("uiModeLabel4.Enabled"), Boolean)
        Me.uiModeLabel4.Font = CType(resources.GetObject("uiModeLabel4.Font"), System.Drawing.Font)
        Me.uiModeLabel4.Image = CType(resources.GetObject("uiModeLabel4.Image"), System.Drawing.Image)
        Me.uiModeLabel4.ImageAlign = CType(resources.GetObject("uiModeLabel4.ImageAlign"), System.Drawing.ContentAlignment)
        Me.uiModeLabel4.ImageIndex = CType(resources.GetObject("uiModeLabel4.ImageIndex"), Integer)
        Me.uiModeLabel4.ImeMode = CType(resources.GetObject("uiModeLabel4.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiModeLabel4.Location = CType(resources.GetObject("uiModeLabel4.Location"), System.Drawing.Point)
        Me.uiModeLabel4.Name = "uiModeLabel4"
        Me.uiModeLabel4.RightToLeft = CType(resources.GetObject("uiModeLabel4.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiModeLabel4.Size = CType(resources.GetObject("uiModeLabel4.Size"), System.Drawing.Size)
        Me.uiModeLabel4.TabIndex = CType(resources.GetObject("uiModeLabel4.TabIndex"), Integer)
        Me.uiModeLabel4.Text = resources.GetString("uiModeLabel4.Text")
        Me.uiModeLabel4.TextAlign = CType(resources.GetObject("uiModeLabel4.TextAlign"), System.Drawing.ContentAlignment)
        Me.uiModeLabel4.Visible = CType(resources.GetObject("uiModeLabel4.Visible"), Boolean)
        '
        'uiAlmPUImage
        '
        Me.uiAlmPUImage.AccessibleDescription = resources.GetString("uiAlmPUImage.AccessibleDescription")
        Me.uiAlmPUImage.AccessibleName = resources.GetString("uiAlmPUImage.AccessibleName")
        Me.uiAlmPUImage.Anchor = CType(resources.GetObject("uiAlmPUImage.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiAlmPUImage.BackgroundImage = CType(resources.GetObject("uiAlmPUImage.BackgroundImage"), System.Drawing.Image)
        Me.uiAlmPUImage.Dock = CType(resources.GetObject("uiAlmPUImage.Dock"), System.Windows.Forms.DockStyle)
        Me.uiAlmPUImage.Enabled = CType(resources.GetObject("uiAlmPUImage.Enabled"), Boolean)
        Me.uiAlmPUImage.Font = CType(resources.GetObject("uiAlmPUImage.Font"), System.Drawing.Font)
        Me.uiAlmPUImage.Image = CType(resources.GetObject("uiAlmPUImage.Image"), System.Drawing.Image)
        Me.uiAlmPUImage.ImeMode = CType(resources.GetObject("uiAlmPUImage.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiAlmPUImage.Location = CType(resources.GetObject("uiAlmPUImage.Location"), System.Drawing.Point)
        Me.uiAlmPUImage.Name = "uiAlmPUImage"
        Me.uiAlmPUImage.RightToLeft = CType(resources.GetObject("uiAlmPUImage.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiAlmPUImage.Size = CType(resources.GetObject("uiAlmPUImage.Size"), System.Drawing.Size)
        Me.uiAlmPUImage.SizeMode = CType(resources.GetObject("uiAlmPUImage.SizeMode"), System.Windows.Forms.PictureBoxSizeMode)
        Me.uiAlmPUImage.TabIndex = CType(resources.GetObject("uiAlmPUImage.TabIndex"), Integer)
        Me.uiAlmPUImage.TabStop = False
        Me.uiAlmPUImage.Text = resources.GetString("uiAlmPUImage.Text")
        Me.uiAlmPUImage.Visible = CType(resources.GetObject("uiAlmPUImage.Visible"), Boolean)
        '
        'uiAlarmTime
        '
        Me.uiAlarmTime.AccessibleDescription = resources.GetString("uiAlarmTime.AccessibleDescription")
        Me.uiAlarmTime.AccessibleName = resources.GetString("uiAlarmTime.AccessibleName")
        Me.uiAlarmTime.AllowUpDownArrows = True
        Me.uiAlarmTime.Anchor = CType(resources.GetObject("uiAlarmTime.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiAlarmTime.AutoSize = CType(resources.GetObject("uiAlarmTime.AutoSize"), Boolean)
        Me.uiAlarmTime.BackgroundImage = CType(resources.GetObject("uiAlarmTime.BackgroundImage"), System.Drawing.Image)
        Me.uiAlarmTime.DeviceData = Nothing
        Me.uiAlarmTime.DeviceFormat = Nothing
        Me.uiAlarmTime.DeviceNumIncrement = Nothing
        Me.uiAlarmTime.DeviceNumMax = Nothing
        Me.uiAlarmTime.DeviceNumMin = Nothing
        Me.uiAlarmTime.DeviceNumZeroAllowed = False
        Me.uiAlarmTime.DisplayUnitCollection = Nothing
        Me.uiAlarmTime.Dock = CType(resources.GetObject("uiAlarmTime.Dock"), System.Windows.Forms.DockStyle)
        Me.uiAlarmTime.Enabled = CType(resources.GetObject("uiAlarmTime.Enabled"), Boolean)
        Me.uiAlarmTime.Font = CType(resources.GetObject("uiAlarmTime.Font"), System.Drawing.Font)
        Me.uiAlarmTime.ImeMode = CType(resources.GetObject("uiAlarmTime.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiAlarmTime.IsCompatible = True
        Me.uiAlarmTime.IsValidObject = False
        Me.uiAlarmTime.Location = CType(resources.GetObject("uiAlarmTime.Location"), System.Drawing.Point)
        Me.uiAlarmTime.MaxLength = CType(resources.GetObject("uiAlarmTime.MaxLength"), Integer)
        Me.uiAlarmTime.Multiline = CType(resources.GetObject("uiAlarmTime.Multiline"), Boolean)
        Me.uiAlarmTime.Name = "uiAlarmTime"
        Me.uiAlarmTime.PasswordChar = CType(resources.GetObject("uiAlarmTime.PasswordChar"), Char)
        Me.uiAlarmTime.RangeAttributeCollection = Nothing
        Me.uiAlarmTime.RightToLeft = CType(resources.GetObject("uiAlarmTime.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiAlarmTime.ScrollBars = CType(resources.GetObject("uiAlarmTime.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.uiAlarmTime.SelectedDisplayUnitIndex = 0
        Me.uiAlarmTime.SelectedRangeAttributesIndex = 0
        Me.uiAlarmTime.Size = CType(resources.GetObject("uiAlarmTime.Size"), System.Drawing.Size)
        Me.uiAlarmTime.TabIndex = CType(resources.GetObject("uiAlarmTime.TabIndex"), Integer)
        Me.uiAlarmTime.Text = resources.GetString("uiAlarmTime.Text")
        Me.uiAlarmTime.TextAlign = CType(resources.GetObject("uiAlarmTime.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.uiAlarmTime.Unit = Nothing
        Me.uiAlarmTime.Visible = CType(resources.GetObject("uiAlarmTime.Visible"), Boolean)
        Me.uiAlarmTime.WordWrap = CType(resources.GetObject("uiAlarmTime.WordWrap"), Boolean)
        '
        'uiAlarmThreshold
        '
        Me.uiAlarmThreshold.AccessibleDescription = resources.GetString("uiAlarmThreshold.AccessibleDescription")
        Me.uiAlarmThreshold.AccessibleName = resources.GetString("uiAlarmThreshold.AccessibleName")
        Me.uiAlarmThreshold.AllowUpDownArrows = True
        Me.uiAlarmThreshold.Anchor = CType(resources.GetObject("uiAlarmThreshold.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiAlarmThreshold.AutoSize = CType(resources.GetObject("uiAlarmThreshold.AutoSize"), Boolean)
        Me.uiAlarmThreshold.BackgroundImage = CType(resources.GetObject("uiAlarmThreshold.BackgroundImage"), System.Drawing.Image)
        Me.uiAlarmThreshold.DeviceData = Nothing
        Me.uiAlarmThreshold.DeviceFormat = Nothing
        Me.uiAlarmThreshold.DeviceNumIncrement = Nothing
        Me.uiAlarmThreshold.DeviceNumMax = Nothing
        Me.uiAlarmThreshold.DeviceNumMin = Nothing
        Me.uiAlarmThreshold.DeviceNumZeroAllowed = False
        Me.uiAlarmThreshold.DisplayUnitCollection = Nothing
        Me.uiAlarmThreshold.Dock = CType(resources.GetObject("uiAlarmThreshold.Dock"), System.Windows.Forms.DockStyle)
        Me.uiAlarmThreshold.Enabled = CType(resources.GetObject("uiAlarmThreshold.Enabled"), Boolean)
        Me.uiAlarmThreshold.Font = CType(resources.GetObject("uiAlarmThreshold.Font"), System.Drawing.Font)
        Me.uiAlarmThreshold.ImeMode = CType(resources.GetObject("uiAlarmThreshold.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiAlarmThreshold.IsCompatible = True
        Me.uiAlarmThreshold.IsValidObject = False
        Me.uiAlarmThreshold.Location = CType(resources.GetObject("uiAlarmThreshold.Location"), System.Drawing.Point)
        Me.uiAlarmThreshold.MaxLength = CType(resources.GetObject("uiAlarmThreshold.MaxLength"), Integer)
        Me.uiAlarmThreshold.Multiline = CType(resources.GetObject("uiAlarmThreshold.Multiline"), Boolean)
        Me.uiAlarmThreshold.Name = "uiAlarmThreshold"
        Me.uiAlarmThreshold.PasswordChar = CType(resources.GetObject("uiAlarmThreshold.PasswordChar"), Char)
        Me.uiAlarmThreshold.RangeAttributeCollection = Nothing
        Me.uiAlarmThreshold.RightToLeft = CType(resources.GetObject("uiAlarmThreshold.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiAlarmThreshold.ScrollBars = CType(resources.GetObject("uiAlarmThreshold.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.uiAlarmThreshold.SelectedDisplayUnitIndex = 0
        Me.uiAlarmThreshold.SelectedRangeAttributesIndex = 0
        Me.uiAlarmThreshold.Size = CType(resources.GetObject("uiAlarmThreshold.Size"), System.Drawing.Size)
        Me.uiAlarmThreshold.TabIndex = CType(resources.GetObject("uiAlarmThreshold.TabIndex"), Integer)
        Me.uiAlarmThreshold.Tag = "Check24Pickups"
        Me.uiAlarmThreshold.Text = resources.GetString("uiAlarmThreshold.Text")
        Me.uiAlarmThreshold.TextAlign = CType(resources.GetObject("uiAlarmThreshold.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.uiAlarmThreshold.Unit = Nothing
        Me.uiAlarmThreshold.Visible = CType(resources.GetObject("uiAlarmThreshold.Visible"), Boolean)
        Me.uiAlarmThreshold.WordWrap = CType(resources.GetObject("uiAlarmThreshold.WordWrap"), Boolean)
        '
        'uiAlarmThresholdLabel
        '
        Me.uiAlarmThresholdLabel.AccessibleDescription = resources.GetString("uiAlarmThresholdLabel.AccessibleDescription")
        Me.uiAlarmThresholdLabel.AccessibleName = resources.GetString("uiAlarmThresholdLabel.AccessibleName")
        Me.uiAlarmThresholdLabel.Anchor = CType(resources.GetObject("uiAlarmThresholdLabel.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiAlarmThresholdLabel.AutoSize = CType(resources.GetObject("uiAlarmThresholdLabel.AutoSize"), Boolean)
        Me.uiAlarmThresholdLabel.Dock = CType(resources.GetObject("uiAlarmThresholdLabel.Dock"), System.Windows.Forms.DockStyle)
        Me.uiAlarmThresholdLabel.Enabled = CType(resources.GetObject("uiAlarmThresholdLabel.Enabled"), Boolean)
        Me.uiAlarmThresholdLabel.Font = CType(resources.GetObject("uiAlarmThresholdLabel.Font"), System.Drawing.Font)
        Me.uiAlarmThresholdLabel.Image = CType(resources.GetObject("uiAlarmThresholdLabel.Image"), System.Drawing.Image)
        Me.uiAlarmThresholdLabel.ImageAlign = CType(resources.GetObject("uiAlarmThresholdLabel.ImageAlign"), System.Drawing.ContentAlignment)
        Me.uiAlarmThresholdLabel.ImageIndex = CType(resources.GetObject("uiAlarmThresholdLabel.ImageIndex"), Integer)
        Me.uiAlarmThresholdLabel.ImeMode = CType(resources.GetObject("uiAlarmThresholdLabel.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiAlarmThresholdLabel.Location = CType(resources.GetObject("uiAlarmThresholdLabel.Location"), System.Drawing.Point)
        Me.uiAlarmThresholdLabel.Name = "uiAlarmThresholdLabel"
        Me.uiAlarmThresholdLabel.RightToLeft = CType(resources.GetObject("uiAlarmThresholdLabel.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiAlarmThresholdLabel.Size = CType(resources.GetObject("uiAlarmThresholdLabel.Size"), System.Drawing.Size)
        Me.uiAlarmThresholdLabel.TabIndex = CType(resources.GetObject("uiAlarmThresholdLabel.TabIndex"), Integer)
        Me.uiAlarmThresholdLabel.Text = resources.GetString("uiAlarmThresholdLabel.Text")
        Me.uiAlarmThresholdLabel.TextAlign = CType(resources.GetObject("uiAlarmThresholdLabel.TextAlign"), System.Drawing.ContentAlignment)
        Me.uiAlarmThresholdLabel.Visible = CType(resources.GetObject("uiAlarmThresholdLabel.Visible"), Boolean)
        '
        'BaslerLabel10
        '
        Me.BaslerLabel10.AccessibleDescription = resources.GetString("BaslerLabel10.AccessibleDescription")
        Me.BaslerLabel10.AccessibleName = resources.GetString("BaslerLabel10.AccessibleName")
        Me.BaslerLabel10.Anchor = CType(resources.GetObject("BaslerLabel10.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.BaslerLabel10.AutoSize = CType(resources.GetObject("BaslerLabel10.AutoSize"), Boolean)
        Me.BaslerLabel10.Dock = CType(resources.GetObject("BaslerLabel10.Dock"), System.Windows.Forms.DockStyle)
        Me.BaslerLabel10.Enabled = CType(resources.GetObject("BaslerLabel10.Enabled"), Boolean)
        Me.BaslerLabel10.Font = CType(resources.GetObject("BaslerLabel10.Font"), System.Drawing.Font)
        Me.BaslerLabel10.Image = CType(resources.GetObject("BaslerLabel10.Image"), System.Drawing.Image)
        Me.BaslerLabel10.ImageAlign = CType(resources.GetObject("BaslerLabel10.ImageAlign"), System.Drawing.ContentAlignment)
        Me.BaslerLabel10.ImageIndex = CType(resources.GetObject("BaslerLabel10.ImageIndex"), Integer)
        Me.BaslerLabel10.ImeMode = CType(resources.GetObject("BaslerLabel10.ImeMode"), System.Windows.Forms.ImeMode)
        Me.BaslerLabel10.Location = CType(resources.GetObject("BaslerLabel10.Location"), System.Drawing.Point)
        Me.BaslerLabel10.Name = "BaslerLabel10"
        Me.BaslerLabel10.RightToLeft = CType(resources.GetObject("BaslerLabel10.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.BaslerLabel10.Size = CType(resources.GetObject("BaslerLabel10.Size"), System.Drawing.Size)
        Me.BaslerLabel10.TabIndex = CType(resources.GetObject("BaslerLabel10.TabIndex"), Integer)
        Me.BaslerLabel10.Text = resources.GetString("BaslerLabel10.Text")
        Me.BaslerLabel10.TextAlign = CType(resources.GetObject("BaslerLabel10.TextAlign"), System.Drawing.ContentAlignment)
        Me.BaslerLabel10.Visible = CType(resources.GetObject("BaslerLabel10.Visible"), Boolean)
        '
        'BaslerGroupBox4
        '
        Me.BaslerGroupBox4.AccessibleDescription = resources.GetString("BaslerGroupBox4.AccessibleDescription")
        Me.BaslerGroupBox4.AccessibleName = resources.GetString("BaslerGroupBox4.AccessibleName")
        Me.BaslerGroupBox4.Anchor = CType(resources.GetObject("BaslerGroupBox4.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.BaslerGroupBox4.BackgroundImage = CType(resources.GetObject("BaslerGroupBox4.BackgroundImage"), System.Drawing.Image)
        Me.BaslerGroupBox4.Controls.Add(Me.uiSource)
        Me.BaslerGroupBox4.Controls.Add(Me.BaslerLabel5)
        Me.BaslerGroupBox4.Controls.Add(Me.uiMode)
        Me.BaslerGroupBox4.Controls.Add(Me.BaslerLabel20)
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
        'uiSource
        '
        Me.uiSource.AccessibleDescription = resources.GetString("uiSource.AccessibleDescription")
        Me.uiSource.AccessibleName = resources.GetString("uiSource.AccessibleName")
        Me.uiSource.Anchor = CType(resources.GetObject("uiSource.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiSource.BackgroundImage = CType(resources.GetObject("uiSource.BackgroundImage"), System.Drawing.Image)
        Me.uiSource.Dock = CType(resources.GetObject("uiSource.Dock"), System.Windows.Forms.DockStyle)
        Me.uiSource.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.uiSource.Enabled = CType(resources.GetObject("uiSource.Enabled"), Boolean)
        Me.uiSource.Font = CType(resources.GetObject("uiSource.Font"), System.Drawing.Font)
        Me.uiSource.ImeMode = CType(resources.GetObject("uiSource.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiSource.IntegralHeight = CType(resources.GetObject("uiSource.IntegralHeight"), Boolean)
        Me.uiSource.IsCompatible = True
        Me.uiSource.ItemHeight = CType(resources.GetObject("uiSource.ItemHeight"), Integer)
        Me.uiSource.Location = CType(resources.GetObject("uiSource.Location"), System.Drawing.Point)
        Me.uiSource.MaxDropDownItems = CType(resources.GetObject("uiSource.MaxDropDownItems"), Integer)
        Me.uiSource.MaxLength = CType(resources.GetObject("uiSource.MaxLength"), Integer)
        Me.uiSource.Name = "uiSource"
        Me.uiSource.OldState = 0
        Me.uiSource.RightToLeft = CType(resources.GetObject("uiSource.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiSource.Size = CType(resources.GetObject("uiSource.Size"), System.Drawing.Size)
        Me.uiSource.TabIndex = CType(resources.GetObject("uiSource.TabIndex"), Integer)
        Me.uiSource.Text = resources.GetString("uiSource.Text")
        Me.uiSource.UserProgrammableDescription = resources.GetString("uiSource.UserProgrammableDescription")
        Me.uiSource.Visible = CType(resources.GetObject("uiSource.Visible"), Boolean)
        '
        'BaslerLabel5
        '
        Me.BaslerLabel5.AccessibleDescription = resources.GetString("BaslerLabel5.AccessibleDescription")
        Me.BaslerLabel5.AccessibleName = resources.GetString("BaslerLabel5.AccessibleName")
        Me.BaslerLabel5.Anchor = CType(resources.GetObject("BaslerLabel5.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.BaslerLabel5.AutoSize = CType(resources.GetObject("BaslerLabel5.AutoSize"), Boolean)
        Me.BaslerLabel5.Dock = CType(resources.GetObject("BaslerLabel5.Dock"), System.Windows.Forms.DockStyle)
        Me.BaslerLabel5.Enabled = CType(resources.GetObject("BaslerLabel5.Enabled"), Boolean)
        Me.BaslerLabel5.Font = CType(resources.GetObject("BaslerLabel5.Font"), System.Drawing.Font)
        Me.BaslerLabel5.Image = CType(resources.GetObject("BaslerLabel5.Image"), System.Drawing.Image)
        Me.BaslerLabel5.ImageAlign = CType(resources.GetObject("BaslerLabel5.ImageAlign"), System.Drawing.ContentAlignment)
        Me.BaslerLabel5.ImageIndex = CType(resources.GetObject("BaslerLabel5.ImageIndex"), Integer)
        Me.BaslerLabel5.ImeMode = CType(resources.GetObject("BaslerLabel5.ImeMode"), System.Windows.Forms.ImeMode)
        Me.BaslerLabel5.Location = CType(resources.GetObject("BaslerLabel5.Location"), System.Drawing.Point)
        Me.BaslerLabel5.Name = "BaslerLabel5"
        Me.BaslerLabel5.RightToLeft = CType(resources.GetObject("BaslerLabel5.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.BaslerLabel5.Size = CType(resources.GetObject("BaslerLabel5.Size"), System.Drawing.Size)
        Me.BaslerLabel5.TabIndex = CType(resources.GetObject("BaslerLabel5.TabIndex"), Integer)
        Me.BaslerLabel5.Text = resources.GetString("BaslerLabel5.Text")
        Me.BaslerLabel5.TextAlign = CType(resources.GetObject("BaslerLabel5.TextAlign"), System.Drawing.ContentAlignment)
        Me.BaslerLabel5.Visible = CType(resources.GetObject("BaslerLabel5.Visible"), Boolean)
        '
        'uiMode
        '
        Me.uiMode.AccessibleDescription = resources.GetString("uiMode.AccessibleDescription")
        Me.uiMode.AccessibleName = resources.GetString("uiMode.AccessibleName")
        Me.uiMode.Anchor = CType(resources.GetObject("uiMode.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiMode.BackgroundImage = CType(resources.GetObject("uiMode.BackgroundImage"), System.Drawing.Image)
        Me.uiMode.Dock = CType(resources.GetObject("uiMode.Dock"), System.Windows.Forms.DockStyle)
        Me.uiMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.uiMode.Enabled = CType(resources.GetObject("uiMode.Enabled"), Boolean)
        Me.uiMode.Font = CType(resources.GetObject("uiMode.Font"), System.Drawing.Font)
        Me.uiMode.ImeMode = CType(resources.GetObject("uiMode.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiMode.IntegralHeight = CType(resources.GetObject("uiMode.IntegralHeight"), Boolean)
        Me.uiMode.IsCompatible = True
        Me.uiMode.ItemHeight = CType(resources.GetObject("uiMode.ItemHeight"), Integer)
        Me.uiMode.Location = CType(resources.GetObject("uiMode.Location"), System.Drawing.Point)
        Me.uiMode.MaxDropDownItems = CType(resources.GetObject("uiMode.MaxDropDownItems"), Integer)
        Me.uiMode.MaxLength = CType(resources.GetObject("uiMode.MaxLength"), Integer)
        Me.uiMode.Name = "uiMode"
        Me.uiMode.OldState = 0
        Me.uiMode.RightToLeft = CType(resources.GetObject("uiMode.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiMode.Size = CType(resources.GetObject("uiMode.Size"), System.Drawing.Size)
        Me.uiMode.TabIndex = CType(resources.GetObject("uiMode.TabIndex"), Integer)
        Me.uiMode.Text = resources.GetString("uiMode.Text")
        Me.uiMode.UserProgrammableDescription = resources.GetString("uiMode.UserProgrammableDescription")
        Me.uiMode.Visible = CType(resources.GetObject("uiMode.Visible"), Boolean)
        '
        'BaslerLabel20
        '
        Me.BaslerLabel20.AccessibleDescription = resources.GetString("BaslerLabel20.AccessibleDescription")
        Me.BaslerLabel20.AccessibleName = resources.GetString("BaslerLabel20.AccessibleName")
        Me.BaslerLabel20.Anchor = CType(resources.GetObject("BaslerLabel20.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.BaslerLabel20.AutoSize = CType(resources.GetObject("BaslerLabel20.AutoSize"), Boolean)
        Me.BaslerLabel20.Dock = CType(resources.GetObject("BaslerLabel20.Dock"), System.Windows.Forms.DockStyle)
        Me.BaslerLabel20.Enabled = CType(resources.GetObject("BaslerLabel20.Enabled"), Boolean)
        Me.BaslerLabel20.Font = CType(resources.GetObject("BaslerLabel20.Font"), System.Drawing.Font)
        Me.BaslerLabel20.Image = CType(resources.GetObject("BaslerLabel20.Image"), System.Drawing.Image)
        Me.BaslerLabel20.ImageAlign = CType(resources.GetObject("BaslerLabel20.ImageAlign"), System.Drawing.ContentAlignment)
        Me.BaslerLabel20.ImageIndex = CType(resources.GetObject("BaslerLabel20.ImageIndex"), Integer)
        Me.BaslerLabel20.ImeMode = CType(resources.GetObject("BaslerLabel20.ImeMode"), System.Windows.Forms.ImeMode)
        Me.BaslerLabel20.Location = CType(resources.GetObject("BaslerLabel20.Location"), System.Drawing.Point)
        Me.BaslerLabel20.Name = "BaslerLabel20"
        Me.BaslerLabel20.RightToLeft = CType(resources.GetObject("BaslerLabel20.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.BaslerLabel20.Size = CType(resources.GetObject("BaslerLabel20.Size"), System.Drawing.Size)
        Me.BaslerLabel20.TabIndex = CType(resources.GetObject("BaslerLabel20.TabIndex"), Integer)
        Me.BaslerLabel20.Text = resources.GetString("BaslerLabel20.Text")
        Me.BaslerLabel20.TextAlign = CType(resources.GetObject("BaslerLabel20.TextAlign"), System.Drawing.ContentAlignment)
        Me.BaslerLabel20.Visible = CType(resources.GetObject("BaslerLabel20.Visible"), Boolean)
        '
        'uiTimeToTripXAxis
        '
        Me.uiTimeToTripXAxis.AccessibleDescription = resources.GetString("uiTimeToTripXAxis.AccessibleDescription")
        Me.uiTimeToTripXAxis.AccessibleName = resources.GetString("uiTimeToTripXAxis.AccessibleName")
        Me.uiTimeToTripXAxis.Anchor = CType(resources.GetObject("uiTimeToTripXAxis.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiTimeToTripXAxis.Appearance = CType(resources.GetObject("uiTimeToTripXAxis.Appearance"), System.Windows.Forms.Appearance)
        Me.uiTimeToTripXAxis.BackgroundImage = CType(resources.GetObject("uiTimeToTripXAxis.BackgroundImage"), System.Drawing.Image)
        Me.uiTimeToTripXAxis.BinaryBitState = Basler.IXSATRO.CustomControls.BaslerRadioControl.BinaryBitStateType.Unknown
        Me.uiTimeToTripXAxis.CheckAlign = CType(resources.GetObject("uiTimeToTripXAxis.CheckAlign"), System.Drawing.ContentAlignment)
        Me.uiTimeToTripXAxis.Dock = CType(resources.GetObject("uiTimeToTripXAxis.Dock"), System.Windows.Forms.DockStyle)
        Me.uiTimeToTripXAxis.Enabled = CType(resources.GetObject("uiTimeToTripXAxis.Enabled"), Boolean)
        Me.uiTimeToTripXAxis.FlatStyle = CType(resources.GetObject("uiTimeToTripXAxis.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.uiTimeToTripXAxis.Font = CType(resources.GetObject("uiTimeToTripXAxis.Font"), System.Drawing.Font)
        Me.uiTimeToTripXAxis.Image = CType(resources.GetObject("uiTimeToTripXAxis.Image"), System.Drawing.Image)
        Me.uiTimeToTripXAxis.ImageAlign = CType(resources.GetObject("uiTimeToTripXAxis.ImageAlign"), System.Drawing.ContentAlignment)
        Me.uiTimeToTripXAxis.ImageIndex = CType(resources.GetObject("uiTimeToTripXAxis.ImageIndex"), Integer)
        Me.uiTimeToTripXAxis.ImeMode = CType(resources.GetObject("uiTimeToTripXAxis.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiTimeToTripXAxis.IsCompatible = True
        Me.uiTimeToTripXAxis.Location = CType(resources.GetObject("uiTimeToTripXAxis.Location"), System.Drawing.Point)
        Me.uiTimeToTripXAxis.Name = "uiTimeToTripXAxis"
        Me.uiTimeToTripXAxis.RadioButtonMode = Basler.IXSATRO.CustomControls.BaslerRadioControl.RadioButtonModeType.OneBitMode
        Me.uiTimeToTripXAxis.RightToLeft = CType(resources.GetObject("uiTimeToTripXAxis.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiTimeToTripXAxis.Size = CType(resources.GetObject("uiTimeToTripXAxis.Size"), System.Drawing.Size)
        Me.uiTimeToTripXAxis.TabIndex = CType(resources.GetObject("uiTimeToTripXAxis.TabIndex"), Integer)
        Me.uiTimeToTripXAxis.TabStop = True
        Me.uiTimeToTripXAxis.Text = resources.GetString("uiTimeToTripXAxis.Text")
        Me.uiTimeToTripXAxis.TextAlign = CType(resources.GetObject("uiTimeToTripXAxis.TextAlign"), System.Drawing.ContentAlignment)
        Me.uiTimeToTripXAxis.Visible = CType(resources.GetObject("uiTimeToTripXAxis.Visible"), Boolean)
        '
        'BaslerLabel12
        '
        Me.BaslerLabel12.AccessibleDescription = resources.GetString("BaslerLabel12.AccessibleDescription")
        Me.BaslerLabel12.AccessibleName = resources.GetString("BaslerLabel12.AccessibleName")
        Me.BaslerLabel12.Anchor = CType(resources.GetObject("BaslerLabel12.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.BaslerLabel12.AutoSize = CType(resources.GetObject("BaslerLabel12.AutoSize"), Boolean)
        Me.BaslerLabel12.Dock = CType(resources.GetObject("BaslerLabel12.Dock"), System.Windows.Forms.DockStyle)
        Me.BaslerLabel12.Enabled = CType(resources.GetObject("BaslerLabel12.Enabled"), Boolean)
        Me.BaslerLabel12.Font = CType(resources.GetObject("BaslerLabel12.Font"), System.Drawing.Font)
        Me.BaslerLabel12.Image = CType(resources.GetObject("BaslerLabel12.Image"), System.Drawing.Image)
        Me.BaslerLabel12.ImageAlign = CType(resources.GetObject("BaslerLabel12.ImageAlign"), System.Drawing.ContentAlignment)
        Me.BaslerLabel12.ImageIndex = CType(resources.GetObject("BaslerLabel12.ImageIndex"), Integer)
        Me.BaslerLabel12.ImeMode = CType(resources.GetObject("BaslerLabel12.ImeMode"), System.Windows.Forms.ImeMode)
        Me.BaslerLabel12.Location = CType(resources.GetObject("BaslerLabel12.Location"), System.Drawing.Point)
        Me.BaslerLabel12.Name = "BaslerLabel12"
        Me.BaslerLabel12.RightToLeft = CType(resources.GetObject("BaslerLabel12.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.BaslerLabel12.Size = CType(resources.GetObject("BaslerLabel12.Size"), System.Drawing.Size)
        Me.BaslerLabel12.TabIndex = CType(resources.GetObject("BaslerLabel12.TabIndex"), Integer)
        Me.BaslerLabel12.Text = resources.GetString("BaslerLabel12.Text")
        Me.BaslerLabel12.TextAlign = CType(resources.GetObject("BaslerLabel12.TextAlign"), System.Drawing.ContentAlignment)
        Me.BaslerLabel12.Visible = CType(resources.GetObject("BaslerLabel12.Visible"), Boolean)
        '
        'uiTimeToTripYAxis
        '
        Me.uiTimeToTripYAxis.AccessibleDescription = resources.GetString("uiTimeToTripYAxis.AccessibleDescription")
        Me.uiTimeToTripYAxis.AccessibleName = resources.GetString("uiTimeToTripYAxis.AccessibleName")
        Me.uiTimeToTripYAxis.Anchor = CType(resources.GetObject("uiTimeToTripYAxis.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiTimeToTripYAxis.Appearance = CType(resources.GetObject("uiTimeToTripYAxis.Appearance"), System.Windows.Forms.Appearance)
        Me.uiTimeToTripYAxis.BackgroundImage = CType(resources.GetObject("uiTimeToTripYAxis.BackgroundImage"), System.Drawing.Image)
        Me.uiTimeToTripYAxis.BinaryBitState = Basler.IXSATRO.CustomControls.BaslerRadioControl.BinaryBitStateType.Unknown
        Me.uiTimeToTripYAxis.CheckAlign = CType(resources.GetObject("uiTimeToTripYAxis.CheckAlign"), System.Drawing.ContentAlignment)
        Me.uiTimeToTripYAxis.Dock = CType(resources.GetObject("uiTimeToTripYAxis.Dock"), System.Windows.Forms.DockStyle)
        Me.uiTimeToTripYAxis.Enabled = CType(resources.GetObject("uiTimeToTripYAxis.Enabled"), Boolean)
        Me.uiTimeToTripYAxis.FlatStyle = CType(resources.GetObject("uiTimeToTripYAxis.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.uiTimeToTripYAxis.Font = CType(resources.GetObject("uiTimeToTripYAxis.Font"), System.Drawing.Font)
        Me.uiTimeToTripYAxis.Image = CType(resources.GetObject("uiTimeToTripYAxis.Image"), System.Drawing.Image)
        Me.uiTimeToTripYAxis.ImageAlign = CType(resources.GetObject("uiTimeToTripYAxis.ImageAlign"), System.Drawing.ContentAlignment)
        Me.uiTimeToTripYAxis.ImageIndex = CType(resources.GetObject("uiTimeToTripYAxis.ImageIndex"), Integer)
        Me.uiTimeToTripYAxis.ImeMode = CType(resources.GetObject("uiTimeToTripYAxis.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiTimeToTripYAxis.IsCompatible = True
        Me.uiTimeToTripYAxis.Location = CType(resources.GetObject("uiTimeToTripYAxis.Location"), System.Drawing.Point)
        Me.uiTimeToTripYAxis.Name = "uiTimeToTripYAxis"
        Me.uiTimeToTripYAxis.RadioButtonMode = Basler.IXSATRO.CustomControls.BaslerRadioControl.RadioButtonModeType.OneBitMode
        Me.uiTimeToTripYAxis.RightToLeft = CType(resources.GetObject("uiTimeToTripYAxis.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiTimeToTripYAxis.Size = CType(resources.GetObject("uiTimeToTripYAxis.Size"), System.Drawing.Size)
        Me.uiTimeToTripYAxis.TabIndex = CType(resources.GetObject("uiTimeToTripYAxis.TabIndex"), Integer)
        Me.uiTimeToTripYAxis.TabStop = True
        Me.uiTimeToTripYAxis.Text = resources.GetString("uiTimeToTripYAxis.Text")
        Me.uiTimeToTripYAxis.TextAlign = CType(resources.GetObject("uiTimeToTripYAxis.TextAlign"), System.Drawing.ContentAlignment)
        Me.uiTimeToTripYAxis.Visible = CType(resources.GetObject("uiTimeToTripYAxis.Visible"), Boolean)
        '
        'uiPUImage
        '
        Me.uiPUImage.AccessibleDescription = resources.GetString("uiPUImage.AccessibleDescription")
        Me.uiPUImage.AccessibleName = resources.GetString("uiPUImage.AccessibleName")
        Me.uiPUImage.Anchor = CType(resources.GetObject("uiPUImage.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiPUImage.BackgroundImage = CType(resources.GetObject("uiPUImage.BackgroundImage"), System.Drawing.Image)
        Me.uiPUImage.Dock = CType(resources.GetObject("uiPUImage.Dock"), System.Windows.Forms.DockStyle)
        Me.uiPUImage.Enabled = CType(resources.GetObject("uiPUImage.Enabled"), Boolean)
        Me.uiPUImage.Font = CType(resources.GetObject("uiPUImage.Font"), System.Drawing.Font)
        Me.uiPUImage.Image = CType(resources.GetObject("uiPUImage.Image"), System.Drawing.Image)
        Me.uiPUImage.ImeMode = CType(resources.GetObject("uiPUImage.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiPUImage.Location = CType(resources.GetObject("uiPUImage.Location"), System.Drawing.Point)
        Me.uiPUImage.Name = "uiPUImage"
        Me.uiPUImage.RightToLeft = CType(resources.GetObject("uiPUImage.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiPUImage.Size = CType(resources.GetObject("uiPUImage.Size"), System.Drawing.Size)
        Me.uiPUImage.SizeMode = CType(resources.GetObject("uiPUImage.SizeMode"), System.Windows.Forms.PictureBoxSizeMode)
        Me.uiPUImage.TabIndex = CType(resources.GetObject("uiPUImage.TabIndex"), Integer)
        Me.uiPUImage.TabStop = False
        Me.uiPUImage.Text = resources.GetString("uiPUImage.Text")
        Me.uiPUImage.Visible = CType(resources.GetObject("uiPUImage.Visible"), Boolean)
        '
        'uiPUMessage
        '
        Me.uiPUMessage.AccessibleDescription = resources.GetString("uiPUMessage.AccessibleDescription")
        Me.uiPUMessage.AccessibleName = resources.GetString("uiPUMessage.AccessibleName")
        Me.uiPUMessage.Anchor = CType(resources.GetObject("uiPUMessage.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiPUMessage.AutoSize = CType(resources.GetObject("uiPUMessage.AutoSize"), Boolean)
        Me.uiPUMessage.Dock = CType(resources.GetObject("uiPUMessage.Dock"), System.Windows.Forms.DockStyle)
        Me.uiPUMessage.Enabled = CType(resources.GetObject("uiPUMessage.Enabled"), Boolean)
        Me.uiPUMessage.Font = CType(resources.GetObject("uiPUMessage.Font"), System.Drawing.Font)
        Me.uiPUMessage.Image = CType(resources.GetObject("uiPUMessage.Image"), System.Drawing.Image)
        Me.uiPUMessage.ImageAlign = CType(resources.GetObject("uiPUMessage.ImageAlign"), System.Drawing.ContentAlignment)
        Me.uiPUMessage.ImageIndex = CType(resources.GetObject("uiPUMessage.ImageIndex"), Integer)
        Me.uiPUMessage.ImeMode = CType(resources.GetObject("uiPUMessage.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiPUMessage.Location = CType(resources.GetObject("uiPUMessage.Location"), System.Drawing.Point)
        Me.uiPUMessage.Name = "uiPUMessage"
        Me.uiPUMessage.RightToLeft = CType(resources.GetObject("uiPUMessage.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiPUMessage.Size = CType(resources.GetObject("uiPUMessage.Size"), System.Drawing.Size)
        Me.uiPUMessage.TabIndex = CType(resources.GetObject("uiPUMessage.TabIndex"), Integer)
        Me.uiPUMessage.Text = resources.GetString("uiPUMessage.Text")
        Me.uiPUMessage.TextAlign = CType(resources.GetObject("uiPUMessage.TextAlign"), System.Drawing.ContentAlignment)
        Me.uiPUMessage.Visible = CType(resources.GetObject("uiPUMessage.Visible"), Boolean)
        '
        'uiGraphDisabledPanel
        '
        Me.uiGraphDisabledPanel.AccessibleDescription = resources.GetString("uiGraphDisabledPanel.AccessibleDescription")
        Me.uiGraphDisabledPanel.AccessibleName = resources.GetString("uiGraphDisabledPanel.AccessibleName")
        Me.uiGraphDisabledPanel.Anchor = CType(resources.GetObject("uiGraphDisabledPanel.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiGraphDisabledPanel.AutoScroll = CType(resources.GetObject("uiGraphDisabledPanel.AutoScroll"), Boolean)
        Me.uiGraphDisabledPanel.AutoScrollMargin = CType(resources.GetObject("uiGraphDisabledPanel.AutoScrollMargin"), System.Drawing.Size)
        Me.uiGraphDisabledPanel.AutoScrollMinSize = CType(resources.GetObject("uiGraphDisabledPanel.AutoScrollMinSize"), System.Drawing.Size)
        Me.uiGraphDisabledPanel.BackgroundImage = CType(resources.GetObject("uiGraphDisabledPanel.BackgroundImage"), System.Drawing.Image)
        Me.uiGraphDisabledPanel.Controls.Add(Me.uiGraphDisabledLabel)
        Me.uiGraphDisabledPanel.Dock = CType(resources.GetObject("uiGraphDisabledPanel.Dock"), System.Windows.Forms.DockStyle)
        Me.uiGraphDisabledPanel.Enabled = CType(resources.GetObject("uiGraphDisabledPanel.Enabled"), Boolean)
        Me.uiGraphDisabledPanel.Font = CType(resources.GetObject("uiGraphDisabledPanel.Font"), System.Drawing.Font)
        Me.uiGraphDisabledPanel.ImeMode = CType(resources.GetObject("uiGraphDisabledPanel.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiGraphDisabledPanel.Location = CType(resources.GetObject("uiGraphDisabledPanel.Location"), System.Drawing.Point)
        Me.uiGraphDisabledPanel.Name = "uiGraphDisabledPanel"
        Me.uiGraphDisabledPanel.RightToLeft = CType(resources.GetObject("uiGraphDisabledPanel.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiGraphDisabledPanel.Size = CType(resources.GetObject("uiGraphDisabledPanel.Size"), System.Drawing.Size)
        Me.uiGraphDisabledPanel.TabIndex = CType(resources.GetObject("uiGraphDisabledPanel.TabIndex"), Integer)
        Me.uiGraphDisabledPanel.Text = resources.GetString("uiGraphDisabledPanel.Text")
        Me.uiGraphDisabledPanel.Visible = CType(resources.GetObject("uiGraphDisabledPanel.Visible"), Boolean)
        '
        'uiGraphDisabledLabel
        '
        Me.uiGraphDisabledLabel.AccessibleDescription = resources.GetString("uiGraphDisabledLabel.AccessibleDescription")
        Me.uiGraphDisabledLabel.AccessibleName = resources.GetString("uiGraphDisabledLabel.AccessibleName")
        Me.uiGraphDisabledLabel.Anchor = CType(resources.GetObject("uiGraphDisabledLabel.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiGraphDisabledLabel.AutoSize = CType(resources.GetObject("uiGraphDisabledLabel.AutoSize"), Boolean)
        Me.uiGraphDisabledLabel.Dock = CType(resources.GetObject("uiGraphDisabledLabel.Dock"), System.Windows.Forms.DockStyle)
        Me.uiGraphDisabledLabel.Enabled = CType(resources.GetObject("uiGraphDisabledLabel.Enabled"), Boolean)
        Me.uiGraphDisabledLabel.Font = CType(resources.GetObject("uiGraphDisabledLabel.Font"), System.Drawing.Font)
        Me.uiGraphDisabledLabel.Image = CType(resources.GetObject("uiGraphDisabledLabel.Image"), System.Drawing.Image)
        Me.uiGraphDisabledLabel.ImageAlign = CType(resources.GetObject("uiGraphDisabledLabel.ImageAlign"), System.Drawing.ContentAlignment)
        Me.uiGraphDisabledLabel.ImageIndex = CType(resources.GetObject("uiGraphDisabledLabel.ImageIndex"), Integer)
        Me.uiGraphDisabledLabel.ImeMode = CType(resources.GetObject("uiGraphDisabledLabel.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiGraphDisabledLabel.Location = CType(resources.GetObject("uiGraphDisabledLabel.Location"), System.Drawing.Point)
        Me.uiGraphDisabledLabel.Name = "uiGraphDisabledLabel"
        Me.uiGraphDisabledLabel.RightToLeft = CType(resources.GetObject("uiGraphDisabledLabel.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiGraphDisabledLabel.Size = CType(resources.GetObject("uiGraphDisabledLabel.Size"), System.Drawing.Size)
        Me.uiGraphDisabledLabel.TabIndex = CType(resources.GetObject("uiGraphDisabledLabel.TabIndex"), Integer)
        Me.uiGraphDisabledLabel.Text = resources.GetString("uiGraphDisabledLabel.Text")
        Me.uiGraphDisabledLabel.TextAlign = CType(resources.GetObject("uiGraphDisabledLabel.TextAlign"), System.Drawing.ContentAlignment)
        Me.uiGraphDisabledLabel.Visible = CType(resources.GetObject("uiGraphDisabledLabel.Visible"), Boolean)
        '
        '_24WithSourceView
        '
        Me.AccessibleDescription = resources.GetString("$this.AccessibleDescription")
        Me.AccessibleName = resources.GetString("$this.AccessibleName")
        Me.AutoScaleBaseSize = CType(resources.GetObject("$this.AutoScaleBaseSize"), System.Drawing.Size)
        Me.AutoScroll = CType(resources.GetObject("$this.AutoScroll"), Boolean)
        Me.AutoScrollMargin = CType(resources.GetObject("$this.AutoScrollMargin"), System.Drawing.Size)
        Me.AutoScrollMinSize = CType(resources.GetObject("$this.AutoScrollMinSize"), System.Drawing.Size)
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = CType(resources.GetObject("$this.ClientSize"), System.Drawing.Size)
        Me.Controls.Add(Me.uiGraphDisabledPanel)
        Me.Controls.Add(Me.uiPUMessage)
        Me.Controls.Add(Me.uiTimeToTripYAxis)
        Me.Controls.Add(Me.BaslerLabel12)
        Me.Controls.Add(Me.BaslerLabel4)
        Me.Controls.Add(Me.uiGraph)
        Me.Controls.Add(Me.uiTimeToTripXAxis)
        Me.Controls.Add(Me.uiPUImage)
        Me.Controls.Add(Me.BaslerGroupBox4)
        Me.Controls.Add(Me.BaslerGroupBox3)
        Me.Controls.Add(Me.BaslerGroupBox2)
        Me.Controls.Add(Me.BaslerGroupBox1)
        Me.Enabled = CType(resources.GetObject("$this.Enabled"), Boolean)
        Me.Font = CType(resources.GetObject("$this.Font"), System.Drawing.Font)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.ImeMode = CType(resources.GetObject("$this.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Location = CType(resources.GetObject("$this.Location"), System.Drawing.Point)
        Me.MaximumSize = CType(resources.GetObject("$this.MaximumSize"), System.Drawing.Size)
        Me.MinimumSize = CType(resources.GetObject("$this.MinimumSize"), System.Drawing.Size)
        Me.Name = "_24WithSourceView"
        Me.RightToLeft = CType(resources.GetObject("$this.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.StartPosition = CType(resources.GetObject("$this.StartPosition"), System.Windows.Forms.FormStartPosition)
        Me.TabText = resources.GetString("$this.TabText")
        Me.Text = resources.GetString("$this.Text")
        Me.ToolTipText = resources.GetString("$this.ToolTipText")
        Me.BaslerGroupBox1.ResumeLayout(False)
        Me.BaslerGroupBox2.ResumeLayout(False)
        Me.BaslerGroupBox3.ResumeLayout(False)
        Me.BaslerGroupBox4.ResumeLayout(False)
        Me.uiGraphDisabledPanel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
