<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OutputOverrideMeterView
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
        Me.uiTitle = New Basler.IXSATRO.CustomControls.BaslerTitle()
        Me.Output6Label = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.Output5Label = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.Output4Label = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.Output3Label = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.Output2Label = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.Output1Label = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.Output6StateStatus = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.Output5StateStatus = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.Output4StateStatus = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.Output3StateStatus = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.Output2StateStatus = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.Output1StateStatus = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.Output6ActionButton = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.Output5ActionButton = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.Output4ActionButton = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.Output3ActionButton = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.Output2ActionButton = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.Output1ActionButton = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.Output6ActionList = New Basler.IXSATRO.CustomControls.BaslerComboBox()
        Me.Output5ActionList = New Basler.IXSATRO.CustomControls.BaslerComboBox()
        Me.Output4ActionList = New Basler.IXSATRO.CustomControls.BaslerComboBox()
        Me.Output3ActionList = New Basler.IXSATRO.CustomControls.BaslerComboBox()
        Me.Output2ActionList = New Basler.IXSATRO.CustomControls.BaslerComboBox()
        Me.Output1ActionList = New Basler.IXSATRO.CustomControls.BaslerComboBox()
        Me.Output6ControlStatus = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.Output5ControlStatus = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.Output4ControlStatus = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.Output3ControlStatus = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.Output2ControlStatus = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.Output1ControlStatus = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.Output6Control = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.Output5Control = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.Output4Control = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.Output3Control = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.Output2Control = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.Output1Control = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.Output6StaticLabel = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.Output5StaticLabel = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.Output4StaticLabel = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.Output3StaticLabel = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.Output2StaticLabel = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.Output1StaticLabel = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.HeaderLabel = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.HeaderStateStatus = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.HeaderState = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.HeaderControlStatus = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.HeaderControl = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.LedContainer = New Basler.IXSATRO.CustomControls.BaslerLedAndLabelContainer()
        Me.BaslerSpacer2 = New Basler.IXSATRO.CustomControls.BaslerSpacer()
        Me.BaslerSpacer1 = New Basler.IXSATRO.CustomControls.BaslerSpacer()
        Me.LedContainer.SuspendLayout()
        Me.SuspendLayout()
        '
        'uiToolTipController
        '
        Me.uiToolTipController.Appearance.BackColor = System.Drawing.Color.White
        Me.uiToolTipController.Appearance.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(201, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.uiToolTipController.Appearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(111, Byte), Integer), CType(CType(121, Byte), Integer), CType(CType(133, Byte), Integer))
        Me.uiToolTipController.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.uiToolTipController.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.uiToolTipController.Appearance.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.uiToolTipController.Appearance.Options.UseBackColor = True
        Me.uiToolTipController.Appearance.Options.UseBorderColor = True
        Me.uiToolTipController.Appearance.Options.UseFont = True
        Me.uiToolTipController.Appearance.Options.UseForeColor = True
        Me.uiToolTipController.AppearanceTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiToolTipController.AppearanceTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.uiToolTipController.AppearanceTitle.Options.UseFont = True
        Me.uiToolTipController.AppearanceTitle.Options.UseForeColor = True
        '
        'uiTitle
        '
        Me.uiTitle.AutoSize = True
        Me.uiTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiTitle.Location = New System.Drawing.Point(12, 8)
        Me.uiTitle.Name = "uiTitle"
        Me.uiTitle.Size = New System.Drawing.Size(136, 20)
        Me.uiTitle.TabIndex = 38
        Me.uiTitle.Text = "Output Override"
        '
        'Output6Label
        '
        Me.Output6Label.AutoSize = True
        Me.Output6Label.ColumnNumber = 7
        Me.Output6Label.Location = New System.Drawing.Point(634, 198)
        Me.Output6Label.Name = "Output6Label"
        Me.Output6Label.Size = New System.Drawing.Size(110, 16)
        Me.Output6Label.TabIndex = 43
        Me.Output6Label.Tag = ""
        Me.Output6Label.Text = "<Output N Label>"
        '
        'Output5Label
        '
        Me.Output5Label.AutoSize = True
        Me.Output5Label.ColumnNumber = 7
        Me.Output5Label.Location = New System.Drawing.Point(634, 168)
        Me.Output5Label.Name = "Output5Label"
        Me.Output5Label.Size = New System.Drawing.Size(110, 16)
        Me.Output5Label.TabIndex = 43
        Me.Output5Label.Tag = ""
        Me.Output5Label.Text = "<Output N Label>"
        '
        'Output4Label
        '
        Me.Output4Label.AutoSize = True
        Me.Output4Label.ColumnNumber = 7
        Me.Output4Label.Location = New System.Drawing.Point(634, 138)
        Me.Output4Label.Name = "Output4Label"
        Me.Output4Label.Size = New System.Drawing.Size(110, 16)
        Me.Output4Label.TabIndex = 43
        Me.Output4Label.Tag = ""
        Me.Output4Label.Text = "<Output N Label>"
        '
        'Output3Label
        '
        Me.Output3Label.AutoSize = True
        Me.Output3Label.ColumnNumber = 7
        Me.Output3Label.Location = New System.Drawing.Point(634, 108)
        Me.Output3Label.Name = "Output3Label"
        Me.Output3Label.Size = New System.Drawing.Size(110, 16)
        Me.Output3Label.TabIndex = 43
        Me.Output3Label.Tag = ""
        Me.Output3Label.Text = "<Output N Label>"
        '
        'Output2Label
        '
        Me.Output2Label.AutoSize = True
        Me.Output2Label.ColumnNumber = 7
        Me.Output2Label.Location = New System.Drawing.Point(634, 78)
        Me.Output2Label.Name = "Output2Label"
        Me.Output2Label.Size = New System.Drawing.Size(110, 16)
        Me.Output2Label.TabIndex = 43
        Me.Output2Label.Tag = ""
        Me.Output2Label.Text = "<Output N Label>"
        '
        'Output1Label
        '
        Me.Output1Label.AutoSize = True
        Me.Output1Label.ColumnNumber = 7
        Me.Output1Label.Location = New System.Drawing.Point(634, 48)
        Me.Output1Label.Name = "Output1Label"
        Me.Output1Label.Size = New System.Drawing.Size(110, 16)
        Me.Output1Label.TabIndex = 42
        Me.Output1Label.Tag = ""
        Me.Output1Label.Text = "<Output N Label>"
        '
        'Output6StateStatus
        '
        Me.Output6StateStatus.Bit = 0
        Me.Output6StateStatus.ColumnNumber = 6
        Me.Output6StateStatus.Description = ""
        Me.Output6StateStatus.DisableUpdates = False
        Me.Output6StateStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Output6StateStatus.LEDState = 0
        Me.Output6StateStatus.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.Output6StateStatus.LEDState1EndColor = System.Drawing.Color.Gray
        Me.Output6StateStatus.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.Output6StateStatus.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.Output6StateStatus.LEDState2EndColor = System.Drawing.Color.Green
        Me.Output6StateStatus.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.Output6StateStatus.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.Output6StateStatus.LEDState3EndColor = System.Drawing.Color.Red
        Me.Output6StateStatus.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.Output6StateStatus.Location = New System.Drawing.Point(531, 200)
        Me.Output6StateStatus.Name = "Output6StateStatus"
        Me.Output6StateStatus.Size = New System.Drawing.Size(13, 16)
        Me.Output6StateStatus.TabIndex = 42
        Me.Output6StateStatus.UseDescription = False
        '
        'Output5StateStatus
        '
        Me.Output5StateStatus.Bit = 0
        Me.Output5StateStatus.ColumnNumber = 6
        Me.Output5StateStatus.Description = ""
        Me.Output5StateStatus.DisableUpdates = False
        Me.Output5StateStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Output5StateStatus.LEDState = 0
        Me.Output5StateStatus.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.Output5StateStatus.LEDState1EndColor = System.Drawing.Color.Gray
        Me.Output5StateStatus.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.Output5StateStatus.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.Output5StateStatus.LEDState2EndColor = System.Drawing.Color.Green
        Me.Output5StateStatus.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.Output5StateStatus.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.Output5StateStatus.LEDState3EndColor = System.Drawing.Color.Red
        Me.Output5StateStatus.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.Output5StateStatus.Location = New System.Drawing.Point(531, 170)
        Me.Output5StateStatus.Name = "Output5StateStatus"
        Me.Output5StateStatus.Size = New System.Drawing.Size(13, 16)
        Me.Output5StateStatus.TabIndex = 42
        Me.Output5StateStatus.UseDescription = False
        '
        'Output4StateStatus
        '
        Me.Output4StateStatus.Bit = 0
        Me.Output4StateStatus.ColumnNumber = 6
        Me.Output4StateStatus.Description = ""
        Me.Output4StateStatus.DisableUpdates = False
        Me.Output4StateStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Output4StateStatus.LEDState = 0
        Me.Output4StateStatus.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.Output4StateStatus.LEDState1EndColor = System.Drawing.Color.Gray
        Me.Output4StateStatus.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.Output4StateStatus.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.Output4StateStatus.LEDState2EndColor = System.Drawing.Color.Green
        Me.Output4StateStatus.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.Output4StateStatus.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.Output4StateStatus.LEDState3EndColor = System.Drawing.Color.Red
        Me.Output4StateStatus.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.Output4StateStatus.Location = New System.Drawing.Point(531, 140)
        Me.Output4StateStatus.Name = "Output4StateStatus"
        Me.Output4StateStatus.Size = New System.Drawing.Size(13, 16)
        Me.Output4StateStatus.TabIndex = 42
        Me.Output4StateStatus.UseDescription = False
        '
        'Output3StateStatus
        '
        Me.Output3StateStatus.Bit = 0
        Me.Output3StateStatus.ColumnNumber = 6
        Me.Output3StateStatus.Description = ""
        Me.Output3StateStatus.DisableUpdates = False
        Me.Output3StateStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Output3StateStatus.LEDState = 0
        Me.Output3StateStatus.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.Output3StateStatus.LEDState1EndColor = System.Drawing.Color.Gray
        Me.Output3StateStatus.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.Output3StateStatus.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.Output3StateStatus.LEDState2EndColor = System.Drawing.Color.Green
        Me.Output3StateStatus.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.Output3StateStatus.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.Output3StateStatus.LEDState3EndColor = System.Drawing.Color.Red
        Me.Output3StateStatus.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.Output3StateStatus.Location = New System.Drawing.Point(531, 110)
        Me.Output3StateStatus.Name = "Output3StateStatus"
        Me.Output3StateStatus.Size = New System.Drawing.Size(13, 16)
        Me.Output3StateStatus.TabIndex = 42
        Me.Output3StateStatus.UseDescription = False
        '
        'Output2StateStatus
        '
        Me.Output2StateStatus.Bit = 0
        Me.Output2StateStatus.ColumnNumber = 6
        Me.Output2StateStatus.Description = ""
        Me.Output2StateStatus.DisableUpdates = False
        Me.Output2StateStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Output2StateStatus.LEDState = 0
        Me.Output2StateStatus.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.Output2StateStatus.LEDState1EndColor = System.Drawing.Color.Gray
        Me.Output2StateStatus.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.Output2StateStatus.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.Output2StateStatus.LEDState2EndColor = System.Drawing.Color.Green
        Me.Output2StateStatus.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.Output2StateStatus.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.Output2StateStatus.LEDState3EndColor = System.Drawing.Color.Red
        Me.Output2StateStatus.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.Output2StateStatus.Location = New System.Drawing.Point(531, 80)
        Me.Output2StateStatus.Name = "Output2StateStatus"
        Me.Output2StateStatus.Size = New System.Drawing.Size(13, 16)
        Me.Output2StateStatus.TabIndex = 42
        Me.Output2StateStatus.UseDescription = False
        '
        'Output1StateStatus
        '
        Me.Output1StateStatus.Bit = 0
        Me.Output1StateStatus.ColumnNumber = 6
        Me.Output1StateStatus.Description = ""
        Me.Output1StateStatus.DisableUpdates = False
        Me.Output1StateStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Output1StateStatus.LEDState = 0
        Me.Output1StateStatus.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.Output1StateStatus.LEDState1EndColor = System.Drawing.Color.Gray
        Me.Output1StateStatus.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.Output1StateStatus.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.Output1StateStatus.LEDState2EndColor = System.Drawing.Color.Green
        Me.Output1StateStatus.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.Output1StateStatus.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.Output1StateStatus.LEDState3EndColor = System.Drawing.Color.Red
        Me.Output1StateStatus.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.Output1StateStatus.Location = New System.Drawing.Point(531, 50)
        Me.Output1StateStatus.Name = "Output1StateStatus"
        Me.Output1StateStatus.Size = New System.Drawing.Size(13, 16)
        Me.Output1StateStatus.TabIndex = 41
        Me.Output1StateStatus.UseDescription = False
        '
        'Output6ActionButton
        '
        Me.Output6ActionButton.AutoSize = True
        Me.Output6ActionButton.ColumnNumber = 5
        Me.Output6ActionButton.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Output6ActionButton.Image = My.Resources.Resources.go
        Me.Output6ActionButton.Initialized = False
        Me.Output6ActionButton.Location = New System.Drawing.Point(466, 196)
        Me.Output6ActionButton.MinimumSize = New System.Drawing.Size(63, 23)
        Me.Output6ActionButton.Name = "Output6ActionButton"
        Me.Output6ActionButton.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.Output6ActionButton.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.Output6ActionButton.PromptOnClick = False
        Me.Output6ActionButton.ShowFailureMessage = False
        Me.Output6ActionButton.Size = New System.Drawing.Size(63, 25)
        Me.Output6ActionButton.TabIndex = 42
        Me.Output6ActionButton.UseVisualStyleBackColor = True
        '
        'Output5ActionButton
        '
        Me.Output5ActionButton.AutoSize = True
        Me.Output5ActionButton.ColumnNumber = 5
        Me.Output5ActionButton.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Output5ActionButton.Image = My.Resources.Resources.go
        Me.Output5ActionButton.Initialized = False
        Me.Output5ActionButton.Location = New System.Drawing.Point(466, 166)
        Me.Output5ActionButton.MinimumSize = New System.Drawing.Size(63, 23)
        Me.Output5ActionButton.Name = "Output5ActionButton"
        Me.Output5ActionButton.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.Output5ActionButton.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.Output5ActionButton.PromptOnClick = False
        Me.Output5ActionButton.ShowFailureMessage = False
        Me.Output5ActionButton.Size = New System.Drawing.Size(63, 25)
        Me.Output5ActionButton.TabIndex = 42
        Me.Output5ActionButton.UseVisualStyleBackColor = True
        '
        'Output4ActionButton
        '
        Me.Output4ActionButton.AutoSize = True
        Me.Output4ActionButton.ColumnNumber = 5
        Me.Output4ActionButton.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Output4ActionButton.Image = My.Resources.Resources.go
        Me.Output4ActionButton.Initialized = False
        Me.Output4ActionButton.Location = New System.Drawing.Point(466, 136)
        Me.Output4ActionButton.MinimumSize = New System.Drawing.Size(63, 23)
        Me.Output4ActionButton.Name = "Output4ActionButton"
        Me.Output4ActionButton.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.Output4ActionButton.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.Output4ActionButton.PromptOnClick = False
        Me.Output4ActionButton.ShowFailureMessage = False
        Me.Output4ActionButton.Size = New System.Drawing.Size(63, 25)
        Me.Output4ActionButton.TabIndex = 42
        Me.Output4ActionButton.UseVisualStyleBackColor = True
        '
        'Output3ActionButton
        '
        Me.Output3ActionButton.AutoSize = True
        Me.Output3ActionButton.ColumnNumber = 5
        Me.Output3ActionButton.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Output3ActionButton.Image = My.Resources.Resources.go
        Me.Output3ActionButton.Initialized = False
        Me.Output3ActionButton.Location = New System.Drawing.Point(466, 106)
        Me.Output3ActionButton.MinimumSize = New System.Drawing.Size(63, 23)
        Me.Output3ActionButton.Name = "Output3ActionButton"
        Me.Output3ActionButton.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.Output3ActionButton.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.Output3ActionButton.PromptOnClick = False
        Me.Output3ActionButton.ShowFailureMessage = False
        Me.Output3ActionButton.Size = New System.Drawing.Size(63, 25)
        Me.Output3ActionButton.TabIndex = 42
        Me.Output3ActionButton.UseVisualStyleBackColor = True
        '
        'Output2ActionButton
        '
        Me.Output2ActionButton.AutoSize = True
        Me.Output2ActionButton.ColumnNumber = 5
        Me.Output2ActionButton.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Output2ActionButton.Image = My.Resources.Resources.go
        Me.Output2ActionButton.Initialized = False
        Me.Output2ActionButton.Location = New System.Drawing.Point(466, 76)
        Me.Output2ActionButton.MinimumSize = New System.Drawing.Size(63, 23)
        Me.Output2ActionButton.Name = "Output2ActionButton"
        Me.Output2ActionButton.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.Output2ActionButton.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.Output2ActionButton.PromptOnClick = False
        Me.Output2ActionButton.ShowFailureMessage = False
        Me.Output2ActionButton.Size = New System.Drawing.Size(63, 25)
        Me.Output2ActionButton.TabIndex = 42
        Me.Output2ActionButton.UseVisualStyleBackColor = True
        '
        'Output1ActionButton
        '
        Me.Output1ActionButton.AutoSize = True
        Me.Output1ActionButton.ColumnNumber = 5
        Me.Output1ActionButton.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Output1ActionButton.Image = My.Resources.Resources.go
        Me.Output1ActionButton.Initialized = False
        Me.Output1ActionButton.Location = New System.Drawing.Point(466, 46)
        Me.Output1ActionButton.MinimumSize = New System.Drawing.Size(63, 23)
        Me.Output1ActionButton.Name = "Output1ActionButton"
        Me.Output1ActionButton.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.Output1ActionButton.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.Output1ActionButton.PromptOnClick = False
        Me.Output1ActionButton.ShowFailureMessage = False
        Me.Output1ActionButton.Size = New System.Drawing.Size(63, 25)
        Me.Output1ActionButton.TabIndex = 41
        Me.Output1ActionButton.UseVisualStyleBackColor = True
        '
        'Output6ActionList
        '
        Me.Output6ActionList.ColumnNumber = 4
        Me.Output6ActionList.ComboBoxMinWidth = 75
        Me.Output6ActionList.Description = ""
        Me.Output6ActionList.DisableMouseWheelScrool = True
        Me.Output6ActionList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Output6ActionList.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Output6ActionList.Location = New System.Drawing.Point(375, 198)
        Me.Output6ActionList.Name = "Output6ActionList"
        Me.Output6ActionList.OldState = 0
        Me.Output6ActionList.Size = New System.Drawing.Size(84, 21)
        Me.Output6ActionList.TabIndex = 41
        Me.Output6ActionList.Tag1 = Nothing
        '
        'Output5ActionList
        '
        Me.Output5ActionList.ColumnNumber = 4
        Me.Output5ActionList.ComboBoxMinWidth = 75
        Me.Output5ActionList.Description = ""
        Me.Output5ActionList.DisableMouseWheelScrool = True
        Me.Output5ActionList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Output5ActionList.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Output5ActionList.Location = New System.Drawing.Point(375, 168)
        Me.Output5ActionList.Name = "Output5ActionList"
        Me.Output5ActionList.OldState = 0
        Me.Output5ActionList.Size = New System.Drawing.Size(84, 21)
        Me.Output5ActionList.TabIndex = 41
        Me.Output5ActionList.Tag1 = Nothing
        '
        'Output4ActionList
        '
        Me.Output4ActionList.ColumnNumber = 4
        Me.Output4ActionList.ComboBoxMinWidth = 75
        Me.Output4ActionList.Description = ""
        Me.Output4ActionList.DisableMouseWheelScrool = True
        Me.Output4ActionList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Output4ActionList.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Output4ActionList.Location = New System.Drawing.Point(375, 138)
        Me.Output4ActionList.Name = "Output4ActionList"
        Me.Output4ActionList.OldState = 0
        Me.Output4ActionList.Size = New System.Drawing.Size(84, 21)
        Me.Output4ActionList.TabIndex = 41
        Me.Output4ActionList.Tag1 = Nothing
        '
        'Output3ActionList
        '
        Me.Output3ActionList.ColumnNumber = 4
        Me.Output3ActionList.ComboBoxMinWidth = 75
        Me.Output3ActionList.Description = ""
        Me.Output3ActionList.DisableMouseWheelScrool = True
        Me.Output3ActionList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Output3ActionList.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Output3ActionList.Location = New System.Drawing.Point(375, 108)
        Me.Output3ActionList.Name = "Output3ActionList"
        Me.Output3ActionList.OldState = 0
        Me.Output3ActionList.Size = New System.Drawing.Size(84, 21)
        Me.Output3ActionList.TabIndex = 41
        Me.Output3ActionList.Tag1 = Nothing
        '
        'Output2ActionList
        '
        Me.Output2ActionList.ColumnNumber = 4
        Me.Output2ActionList.ComboBoxMinWidth = 75
        Me.Output2ActionList.Description = ""
        Me.Output2ActionList.DisableMouseWheelScrool = True
        Me.Output2ActionList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Output2ActionList.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Output2ActionList.Location = New System.Drawing.Point(375, 78)
        Me.Output2ActionList.Name = "Output2ActionList"
        Me.Output2ActionList.OldState = 0
        Me.Output2ActionList.Size = New System.Drawing.Size(84, 21)
        Me.Output2ActionList.TabIndex = 41
        Me.Output2ActionList.Tag1 = Nothing
        '
        'Output1ActionList
        '
        Me.Output1ActionList.ColumnNumber = 4
        Me.Output1ActionList.ComboBoxMinWidth = 75
        Me.Output1ActionList.Description = ""
        Me.Output1ActionList.DisableMouseWheelScrool = True
        Me.Output1ActionList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Output1ActionList.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Output1ActionList.Location = New System.Drawing.Point(375, 48)
        Me.Output1ActionList.Name = "Output1ActionList"
        Me.Output1ActionList.OldState = 0
        Me.Output1ActionList.Size = New System.Drawing.Size(84, 21)
        Me.Output1ActionList.TabIndex = 40
        Me.Output1ActionList.Tag1 = Nothing
        '
        'Output6ControlStatus
        '
        Me.Output6ControlStatus.Bit = 0
        Me.Output6ControlStatus.ColumnNumber = 3
        Me.Output6ControlStatus.Description = ""
        Me.Output6ControlStatus.DisableUpdates = False
        Me.Output6ControlStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Output6ControlStatus.LEDState = 0
        Me.Output6ControlStatus.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.Output6ControlStatus.LEDState1EndColor = System.Drawing.Color.Gray
        Me.Output6ControlStatus.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.Output6ControlStatus.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.Output6ControlStatus.LEDState2EndColor = System.Drawing.Color.Green
        Me.Output6ControlStatus.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.Output6ControlStatus.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.Output6ControlStatus.LEDState3EndColor = System.Drawing.Color.Red
        Me.Output6ControlStatus.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.Output6ControlStatus.Location = New System.Drawing.Point(255, 200)
        Me.Output6ControlStatus.Name = "Output6ControlStatus"
        Me.Output6ControlStatus.Size = New System.Drawing.Size(13, 16)
        Me.Output6ControlStatus.TabIndex = 41
        Me.Output6ControlStatus.UseDescription = False
        '
        'Output5ControlStatus
        '
        Me.Output5ControlStatus.Bit = 0
        Me.Output5ControlStatus.ColumnNumber = 3
        Me.Output5ControlStatus.Description = ""
        Me.Output5ControlStatus.DisableUpdates = False
        Me.Output5ControlStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Output5ControlStatus.LEDState = 0
        Me.Output5ControlStatus.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.Output5ControlStatus.LEDState1EndColor = System.Drawing.Color.Gray
        Me.Output5ControlStatus.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.Output5ControlStatus.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.Output5ControlStatus.LEDState2EndColor = System.Drawing.Color.Green
        Me.Output5ControlStatus.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.Output5ControlStatus.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.Output5ControlStatus.LEDState3EndColor = System.Drawing.Color.Red
        Me.Output5ControlStatus.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.Output5ControlStatus.Location = New System.Drawing.Point(255, 170)
        Me.Output5ControlStatus.Name = "Output5ControlStatus"
        Me.Output5ControlStatus.Size = New System.Drawing.Size(13, 16)
        Me.Output5ControlStatus.TabIndex = 41
        Me.Output5ControlStatus.UseDescription = False
        '
        'Output4ControlStatus
        '
        Me.Output4ControlStatus.Bit = 0
        Me.Output4ControlStatus.ColumnNumber = 3
        Me.Output4ControlStatus.Description = ""
        Me.Output4ControlStatus.DisableUpdates = False
        Me.Output4ControlStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Output4ControlStatus.LEDState = 0
        Me.Output4ControlStatus.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.Output4ControlStatus.LEDState1EndColor = System.Drawing.Color.Gray
        Me.Output4ControlStatus.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.Output4ControlStatus.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.Output4ControlStatus.LEDState2EndColor = System.Drawing.Color.Green
        Me.Output4ControlStatus.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.Output4ControlStatus.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.Output4ControlStatus.LEDState3EndColor = System.Drawing.Color.Red
        Me.Output4ControlStatus.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.Output4ControlStatus.Location = New System.Drawing.Point(255, 140)
        Me.Output4ControlStatus.Name = "Output4ControlStatus"
        Me.Output4ControlStatus.Size = New System.Drawing.Size(13, 16)
        Me.Output4ControlStatus.TabIndex = 41
        Me.Output4ControlStatus.UseDescription = False
        '
        'Output3ControlStatus
        '
        Me.Output3ControlStatus.Bit = 0
        Me.Output3ControlStatus.ColumnNumber = 3
        Me.Output3ControlStatus.Description = ""
        Me.Output3ControlStatus.DisableUpdates = False
        Me.Output3ControlStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Output3ControlStatus.LEDState = 0
        Me.Output3ControlStatus.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.Output3ControlStatus.LEDState1EndColor = System.Drawing.Color.Gray
        Me.Output3ControlStatus.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.Output3ControlStatus.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.Output3ControlStatus.LEDState2EndColor = System.Drawing.Color.Green
        Me.Output3ControlStatus.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.Output3ControlStatus.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.Output3ControlStatus.LEDState3EndColor = System.Drawing.Color.Red
        Me.Output3ControlStatus.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.Output3ControlStatus.Location = New System.Drawing.Point(255, 110)
        Me.Output3ControlStatus.Name = "Output3ControlStatus"
        Me.Output3ControlStatus.Size = New System.Drawing.Size(13, 16)
        Me.Output3ControlStatus.TabIndex = 41
        Me.Output3ControlStatus.UseDescription = False
        '
        'Output2ControlStatus
        '
        Me.Output2ControlStatus.Bit = 0
        Me.Output2ControlStatus.ColumnNumber = 3
        Me.Output2ControlStatus.Description = ""
        Me.Output2ControlStatus.DisableUpdates = False
        Me.Output2ControlStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Output2ControlStatus.LEDState = 0
        Me.Output2ControlStatus.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.Output2ControlStatus.LEDState1EndColor = System.Drawing.Color.Gray
        Me.Output2ControlStatus.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.Output2ControlStatus.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.Output2ControlStatus.LEDState2EndColor = System.Drawing.Color.Green
        Me.Output2ControlStatus.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.Output2ControlStatus.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.Output2ControlStatus.LEDState3EndColor = System.Drawing.Color.Red
        Me.Output2ControlStatus.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.Output2ControlStatus.Location = New System.Drawing.Point(255, 80)
        Me.Output2ControlStatus.Name = "Output2ControlStatus"
        Me.Output2ControlStatus.Size = New System.Drawing.Size(13, 16)
        Me.Output2ControlStatus.TabIndex = 41
        Me.Output2ControlStatus.UseDescription = False
        '
        'Output1ControlStatus
        '
        Me.Output1ControlStatus.Bit = 0
        Me.Output1ControlStatus.ColumnNumber = 3
        Me.Output1ControlStatus.Description = ""
        Me.Output1ControlStatus.DisableUpdates = False
        Me.Output1ControlStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Output1ControlStatus.LEDState = 0
        Me.Output1ControlStatus.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.Output1ControlStatus.LEDState1EndColor = System.Drawing.Color.Gray
        Me.Output1ControlStatus.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.Output1ControlStatus.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.Output1ControlStatus.LEDState2EndColor = System.Drawing.Color.Green
        Me.Output1ControlStatus.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.Output1ControlStatus.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.Output1ControlStatus.LEDState3EndColor = System.Drawing.Color.Red
        Me.Output1ControlStatus.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.Output1ControlStatus.Location = New System.Drawing.Point(255, 50)
        Me.Output1ControlStatus.Name = "Output1ControlStatus"
        Me.Output1ControlStatus.Size = New System.Drawing.Size(13, 16)
        Me.Output1ControlStatus.TabIndex = 40
        Me.Output1ControlStatus.UseDescription = False
        '
        'Output6Control
        '
        Me.Output6Control.AutoSize = True
        Me.Output6Control.ColumnNumber = 2
        Me.Output6Control.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Output6Control.Initialized = False
        Me.Output6Control.Location = New System.Drawing.Point(130, 194)
        Me.Output6Control.MinimumSize = New System.Drawing.Size(63, 23)
        Me.Output6Control.Name = "Output6Control"
        Me.Output6Control.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.Output6Control.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.Output6Control.PromptOnClick = False
        Me.Output6Control.ShowFailureMessage = False
        Me.Output6Control.Size = New System.Drawing.Size(109, 25)
        Me.Output6Control.TabIndex = 41
        Me.Output6Control.Text = "<Disabled>"
        Me.Output6Control.UseVisualStyleBackColor = True
        '
        'Output5Control
        '
        Me.Output5Control.AutoSize = True
        Me.Output5Control.ColumnNumber = 2
        Me.Output5Control.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Output5Control.Initialized = False
        Me.Output5Control.Location = New System.Drawing.Point(130, 165)
        Me.Output5Control.MinimumSize = New System.Drawing.Size(63, 23)
        Me.Output5Control.Name = "Output5Control"
        Me.Output5Control.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.Output5Control.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.Output5Control.PromptOnClick = False
        Me.Output5Control.ShowFailureMessage = False
        Me.Output5Control.Size = New System.Drawing.Size(109, 25)
        Me.Output5Control.TabIndex = 41
        Me.Output5Control.Text = "<Disabled>"
        Me.Output5Control.UseVisualStyleBackColor = True
        '
        'Output4Control
        '
        Me.Output4Control.AutoSize = True
        Me.Output4Control.ColumnNumber = 2
        Me.Output4Control.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Output4Control.Initialized = False
        Me.Output4Control.Location = New System.Drawing.Point(130, 136)
        Me.Output4Control.MinimumSize = New System.Drawing.Size(63, 23)
        Me.Output4Control.Name = "Output4Control"
        Me.Output4Control.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.Output4Control.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.Output4Control.PromptOnClick = False
        Me.Output4Control.ShowFailureMessage = False
        Me.Output4Control.Size = New System.Drawing.Size(109, 25)
        Me.Output4Control.TabIndex = 41
        Me.Output4Control.Text = "<Disabled>"
        Me.Output4Control.UseVisualStyleBackColor = True
        '
        'Output3Control
        '
        Me.Output3Control.AutoSize = True
        Me.Output3Control.ColumnNumber = 2
        Me.Output3Control.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Output3Control.Initialized = False
        Me.Output3Control.Location = New System.Drawing.Point(130, 106)
        Me.Output3Control.MinimumSize = New System.Drawing.Size(63, 23)
        Me.Output3Control.Name = "Output3Control"
        Me.Output3Control.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.Output3Control.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.Output3Control.PromptOnClick = False
        Me.Output3Control.ShowFailureMessage = False
        Me.Output3Control.Size = New System.Drawing.Size(109, 25)
        Me.Output3Control.TabIndex = 43
        Me.Output3Control.Text = "<Disabled>"
        Me.Output3Control.UseVisualStyleBackColor = True
        '
        'Output2Control
        '
        Me.Output2Control.AutoSize = True
        Me.Output2Control.ColumnNumber = 2
        Me.Output2Control.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Output2Control.Initialized = False
        Me.Output2Control.Location = New System.Drawing.Point(130, 76)
        Me.Output2Control.MinimumSize = New System.Drawing.Size(63, 23)
        Me.Output2Control.Name = "Output2Control"
        Me.Output2Control.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.Output2Control.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.Output2Control.PromptOnClick = False
        Me.Output2Control.ShowFailureMessage = False
        Me.Output2Control.Size = New System.Drawing.Size(109, 25)
        Me.Output2Control.TabIndex = 41
        Me.Output2Control.Text = "<Disabled>"
        Me.Output2Control.UseVisualStyleBackColor = True
        '
        'Output1Control
        '
        Me.Output1Control.AutoSize = True
        Me.Output1Control.ColumnNumber = 2
        Me.Output1Control.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Output1Control.Initialized = False
        Me.Output1Control.Location = New System.Drawing.Point(130, 46)
        Me.Output1Control.MinimumSize = New System.Drawing.Size(63, 23)
        Me.Output1Control.Name = "Output1Control"
        Me.Output1Control.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.Output1Control.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.Output1Control.PromptOnClick = False
        Me.Output1Control.ShowFailureMessage = False
        Me.Output1Control.Size = New System.Drawing.Size(109, 25)
        Me.Output1Control.TabIndex = 40
        Me.Output1Control.Text = "<Disabled>"
        Me.Output1Control.UseVisualStyleBackColor = True
        '
        'Output6StaticLabel
        '
        Me.Output6StaticLabel.AutoSize = True
        Me.Output6StaticLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Output6StaticLabel.Location = New System.Drawing.Point(11, 198)
        Me.Output6StaticLabel.Name = "Output6StaticLabel"
        Me.Output6StaticLabel.Size = New System.Drawing.Size(80, 16)
        Me.Output6StaticLabel.TabIndex = 42
        Me.Output6StaticLabel.Text = "<Output #N>"
        '
        'Output5StaticLabel
        '
        Me.Output5StaticLabel.AutoSize = True
        Me.Output5StaticLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Output5StaticLabel.Location = New System.Drawing.Point(11, 168)
        Me.Output5StaticLabel.Name = "Output5StaticLabel"
        Me.Output5StaticLabel.Size = New System.Drawing.Size(80, 16)
        Me.Output5StaticLabel.TabIndex = 42
        Me.Output5StaticLabel.Text = "<Output #N>"
        '
        'Output4StaticLabel
        '
        Me.Output4StaticLabel.AutoSize = True
        Me.Output4StaticLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Output4StaticLabel.Location = New System.Drawing.Point(11, 138)
        Me.Output4StaticLabel.Name = "Output4StaticLabel"
        Me.Output4StaticLabel.Size = New System.Drawing.Size(80, 16)
        Me.Output4StaticLabel.TabIndex = 42
        Me.Output4StaticLabel.Text = "<Output #N>"
        '
        'Output3StaticLabel
        '
        Me.Output3StaticLabel.AutoSize = True
        Me.Output3StaticLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Output3StaticLabel.Location = New System.Drawing.Point(11, 108)
        Me.Output3StaticLabel.Name = "Output3StaticLabel"
        Me.Output3StaticLabel.Size = New System.Drawing.Size(80, 16)
        Me.Output3StaticLabel.TabIndex = 42
        Me.Output3StaticLabel.Text = "<Output #N>"
        '
        'Output2StaticLabel
        '
        Me.Output2StaticLabel.AutoSize = True
        Me.Output2StaticLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Output2StaticLabel.Location = New System.Drawing.Point(11, 78)
        Me.Output2StaticLabel.Name = "Output2StaticLabel"
        Me.Output2StaticLabel.Size = New System.Drawing.Size(80, 16)
        Me.Output2StaticLabel.TabIndex = 42
        Me.Output2StaticLabel.Text = "<Output #N>"
        '
        'Output1StaticLabel
        '
        Me.Output1StaticLabel.AutoSize = True
        Me.Output1StaticLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Output1StaticLabel.Location = New System.Drawing.Point(11, 48)
        Me.Output1StaticLabel.Name = "Output1StaticLabel"
        Me.Output1StaticLabel.Size = New System.Drawing.Size(80, 16)
        Me.Output1StaticLabel.TabIndex = 41
        Me.Output1StaticLabel.Text = "<Output #N>"
        '
        'HeaderLabel
        '
        Me.HeaderLabel.AutoSize = True
        Me.HeaderLabel.ColumnNumber = 7
        Me.HeaderLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HeaderLabel.Location = New System.Drawing.Point(634, 18)
        Me.HeaderLabel.Name = "HeaderLabel"
        Me.HeaderLabel.Size = New System.Drawing.Size(95, 16)
        Me.HeaderLabel.TabIndex = 41
        Me.HeaderLabel.Text = "Output Label"
        '
        'HeaderStateStatus
        '
        Me.HeaderStateStatus.AutoSize = True
        Me.HeaderStateStatus.ColumnNumber = 6
        Me.HeaderStateStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HeaderStateStatus.Location = New System.Drawing.Point(531, 18)
        Me.HeaderStateStatus.Name = "HeaderStateStatus"
        Me.HeaderStateStatus.Size = New System.Drawing.Size(99, 16)
        Me.HeaderStateStatus.TabIndex = 41
        Me.HeaderStateStatus.Text = "Output Status"
        '
        'HeaderState
        '
        Me.HeaderState.AutoSize = True
        Me.HeaderState.ColumnNumber = 4
        Me.HeaderState.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HeaderState.Location = New System.Drawing.Point(375, 18)
        Me.HeaderState.Name = "HeaderState"
        Me.HeaderState.Size = New System.Drawing.Size(51, 16)
        Me.HeaderState.TabIndex = 41
        Me.HeaderState.Text = "Action"
        '
        'HeaderControlStatus
        '
        Me.HeaderControlStatus.AutoSize = True
        Me.HeaderControlStatus.ColumnNumber = 3
        Me.HeaderControlStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HeaderControlStatus.Location = New System.Drawing.Point(255, 18)
        Me.HeaderControlStatus.Name = "HeaderControlStatus"
        Me.HeaderControlStatus.Size = New System.Drawing.Size(51, 16)
        Me.HeaderControlStatus.TabIndex = 42
        Me.HeaderControlStatus.Text = "Status"
        '
        'HeaderControl
        '
        Me.HeaderControl.AutoSize = True
        Me.HeaderControl.ColumnNumber = 2
        Me.HeaderControl.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HeaderControl.Location = New System.Drawing.Point(130, 18)
        Me.HeaderControl.Name = "HeaderControl"
        Me.HeaderControl.Size = New System.Drawing.Size(57, 16)
        Me.HeaderControl.TabIndex = 41
        Me.HeaderControl.Text = "Control"
        '
        'LedContainer
        '
        Me.LedContainer.ContainerIgnoreInvisibleControlSize = Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType.Neither
        Me.LedContainer.ContainerLayoutType = Basler.IXSATRO.CustomControls.ContainerLayoutType.Vertical
        Me.LedContainer.ContainerNumberofColumns = 7
        Me.LedContainer.ContainerSpacingVertical = 10
        Me.LedContainer.Controls.Add(Me.BaslerSpacer2)
        Me.LedContainer.Controls.Add(Me.BaslerSpacer1)
        Me.LedContainer.Controls.Add(Me.Output6ActionButton)
        Me.LedContainer.Controls.Add(Me.Output6Label)
        Me.LedContainer.Controls.Add(Me.Output5ActionButton)
        Me.LedContainer.Controls.Add(Me.HeaderControl)
        Me.LedContainer.Controls.Add(Me.Output4ActionButton)
        Me.LedContainer.Controls.Add(Me.Output5Label)
        Me.LedContainer.Controls.Add(Me.Output3ActionButton)
        Me.LedContainer.Controls.Add(Me.HeaderControlStatus)
        Me.LedContainer.Controls.Add(Me.Output2ActionButton)
        Me.LedContainer.Controls.Add(Me.Output4Label)
        Me.LedContainer.Controls.Add(Me.Output1ActionButton)
        Me.LedContainer.Controls.Add(Me.HeaderState)
        Me.LedContainer.Controls.Add(Me.Output3Label)
        Me.LedContainer.Controls.Add(Me.HeaderStateStatus)
        Me.LedContainer.Controls.Add(Me.Output2Label)
        Me.LedContainer.Controls.Add(Me.HeaderLabel)
        Me.LedContainer.Controls.Add(Me.Output1Label)
        Me.LedContainer.Controls.Add(Me.Output1StaticLabel)
        Me.LedContainer.Controls.Add(Me.Output6StateStatus)
        Me.LedContainer.Controls.Add(Me.Output2StaticLabel)
        Me.LedContainer.Controls.Add(Me.Output5StateStatus)
        Me.LedContainer.Controls.Add(Me.Output3StaticLabel)
        Me.LedContainer.Controls.Add(Me.Output4StateStatus)
        Me.LedContainer.Controls.Add(Me.Output4StaticLabel)
        Me.LedContainer.Controls.Add(Me.Output3StateStatus)
        Me.LedContainer.Controls.Add(Me.Output5StaticLabel)
        Me.LedContainer.Controls.Add(Me.Output2StateStatus)
        Me.LedContainer.Controls.Add(Me.Output6StaticLabel)
        Me.LedContainer.Controls.Add(Me.Output1StateStatus)
        Me.LedContainer.Controls.Add(Me.Output1Control)
        Me.LedContainer.Controls.Add(Me.Output2Control)
        Me.LedContainer.Controls.Add(Me.Output3Control)
        Me.LedContainer.Controls.Add(Me.Output4Control)
        Me.LedContainer.Controls.Add(Me.Output5Control)
        Me.LedContainer.Controls.Add(Me.Output6Control)
        Me.LedContainer.Controls.Add(Me.Output1ControlStatus)
        Me.LedContainer.Controls.Add(Me.Output6ActionList)
        Me.LedContainer.Controls.Add(Me.Output2ControlStatus)
        Me.LedContainer.Controls.Add(Me.Output5ActionList)
        Me.LedContainer.Controls.Add(Me.Output3ControlStatus)
        Me.LedContainer.Controls.Add(Me.Output4ActionList)
        Me.LedContainer.Controls.Add(Me.Output4ControlStatus)
        Me.LedContainer.Controls.Add(Me.Output3ActionList)
        Me.LedContainer.Controls.Add(Me.Output5ControlStatus)
        Me.LedContainer.Controls.Add(Me.Output2ActionList)
        Me.LedContainer.Controls.Add(Me.Output6ControlStatus)
        Me.LedContainer.Controls.Add(Me.Output1ActionList)
        Me.LedContainer.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.LedContainer.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LedContainer.Location = New System.Drawing.Point(12, 32)
        Me.LedContainer.Name = "LedContainer"
        Me.LedContainer.Size = New System.Drawing.Size(790, 245)
        Me.LedContainer.TabIndex = 40
        Me.LedContainer.TabStop = False
        '
        'BaslerSpacer2
        '
        Me.BaslerSpacer2.ColumnNumber = 5
        Me.BaslerSpacer2.DependencyControlName = "Output1ActionButton"
        Me.BaslerSpacer2.Location = New System.Drawing.Point(466, 18)
        Me.BaslerSpacer2.Name = "BaslerSpacer2"
        Me.BaslerSpacer2.Size = New System.Drawing.Size(59, 31)
        Me.BaslerSpacer2.TabIndex = 45
        Me.BaslerSpacer2.Text = "     "
        '
        'BaslerSpacer1
        '
        Me.BaslerSpacer1.DependencyControlName = "Output1StaticLabel"
        Me.BaslerSpacer1.Location = New System.Drawing.Point(15, 21)
        Me.BaslerSpacer1.Name = "BaslerSpacer1"
        Me.BaslerSpacer1.Size = New System.Drawing.Size(76, 16)
        Me.BaslerSpacer1.TabIndex = 44
        Me.BaslerSpacer1.Text = " "
        '
        'OutputOverrideMeterView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(847, 313)
        Me.Controls.Add(Me.LedContainer)
        Me.Controls.Add(Me.uiTitle)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "OutputOverrideMeterView"
        Me.TabText = "OutputOverrideMeterView"
        Me.Text = "OutputOverrideMeterView"
        Me.LedContainer.ResumeLayout(False)
        Me.LedContainer.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uiTitle As Basler.IXSATRO.CustomControls.BaslerTitle
    Friend WithEvents HeaderControl As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents HeaderLabel As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents HeaderStateStatus As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents HeaderState As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents HeaderControlStatus As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents Output6StaticLabel As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents Output5StaticLabel As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents Output4StaticLabel As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents Output3StaticLabel As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents Output2StaticLabel As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents Output1StaticLabel As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents Output6Control As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents Output5Control As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents Output4Control As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents Output3Control As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents Output2Control As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents Output1Control As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents Output1ControlStatus As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents Output6ControlStatus As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents Output5ControlStatus As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents Output4ControlStatus As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents Output3ControlStatus As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents Output2ControlStatus As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents Output1ActionList As Basler.IXSATRO.CustomControls.BaslerComboBox
    Friend WithEvents Output1ActionButton As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents Output6ActionList As Basler.IXSATRO.CustomControls.BaslerComboBox
    Friend WithEvents Output5ActionList As Basler.IXSATRO.CustomControls.BaslerComboBox
    Friend WithEvents Output4ActionList As Basler.IXSATRO.CustomControls.BaslerComboBox
    Friend WithEvents Output3ActionList As Basler.IXSATRO.CustomControls.BaslerComboBox
    Friend WithEvents Output2ActionList As Basler.IXSATRO.CustomControls.BaslerComboBox
    Friend WithEvents Output5ActionButton As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents Output4ActionButton As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents Output3ActionButton As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents Output2ActionButton As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents Output6ActionButton As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents Output6StateStatus As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents Output5StateStatus As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents Output4StateStatus As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents Output3StateStatus As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents Output2StateStatus As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents Output1StateStatus As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents Output6Label As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents Output5Label As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents Output4Label As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents Output3Label As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents Output2Label As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents Output1Label As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents LedContainer As Basler.IXSATRO.CustomControls.BaslerLedAndLabelContainer
    Friend WithEvents BaslerSpacer2 As Basler.IXSATRO.CustomControls.BaslerSpacer
    Friend WithEvents BaslerSpacer1 As Basler.IXSATRO.CustomControls.BaslerSpacer
End Class
