<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class _43View
    Inherits MainLibrary.BaseMeterView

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
    Friend WithEvents uiTitle As Basler.IXSATRO.CustomControls.BaslerTitle
    Friend WithEvents BinaryCheckBox1 As Basler.IXSATRO.CustomControls.BinaryCheckBox
    Friend WithEvents BinaryCheckBox2 As Basler.IXSATRO.CustomControls.BinaryCheckBox
    Friend WithEvents ui43Button As Basler.IXSATRO.CustomControls._43Button
    Friend WithEvents ui143Button As Basler.IXSATRO.CustomControls._43Button
    Friend WithEvents ui243Button As Basler.IXSATRO.CustomControls._43Button
    Friend WithEvents ui343Button As Basler.IXSATRO.CustomControls._43Button
    Friend WithEvents ui443Button As Basler.IXSATRO.CustomControls._43Button
    Friend WithEvents uiInfoButton1 As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiInfoLED1 As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiBlockLED1 As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiBlockButton1 As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiInfoLED2 As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiInfoButton2 As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiBlockButton2 As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiInfoLED3 As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiInfoButton3 As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiInfoLED4 As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiInfoButton4 As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiInfoLED5 As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiInfoButton5 As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiBlockButton3 As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiBlockButton4 As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiBlockButton5 As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiBlockLED2 As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiBlockLED3 As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiBlockLED4 As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiBlockLED5 As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiInfoContainer1 As Basler.IXSATRO.CustomControls.BaslerLedAndLabelContainer
    Friend WithEvents uiBlockContainer1 As Basler.IXSATRO.CustomControls.BaslerLedAndLabelContainer
    Friend WithEvents uiInfoContainer2 As Basler.IXSATRO.CustomControls.BaslerLedAndLabelContainer
    Friend WithEvents uiBlockContainer2 As Basler.IXSATRO.CustomControls.BaslerLedAndLabelContainer
    Friend WithEvents uiInfoContainer3 As Basler.IXSATRO.CustomControls.BaslerLedAndLabelContainer
    Friend WithEvents uiInfoContainer4 As Basler.IXSATRO.CustomControls.BaslerLedAndLabelContainer
    Friend WithEvents uiInfoContainer5 As Basler.IXSATRO.CustomControls.BaslerLedAndLabelContainer
    Friend WithEvents uiBlockContainer3 As Basler.IXSATRO.CustomControls.BaslerLedAndLabelContainer
    Friend WithEvents uiBlockContainer4 As Basler.IXSATRO.CustomControls.BaslerLedAndLabelContainer
    Friend WithEvents uiBlockContainer5 As Basler.IXSATRO.CustomControls.BaslerLedAndLabelContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.uiTitle = New Basler.IXSATRO.CustomControls.BaslerTitle()
        Me.ui43Button = New Basler.IXSATRO.CustomControls._43Button()
        Me.ui143Button = New Basler.IXSATRO.CustomControls._43Button()
        Me.ui243Button = New Basler.IXSATRO.CustomControls._43Button()
        Me.ui343Button = New Basler.IXSATRO.CustomControls._43Button()
        Me.ui443Button = New Basler.IXSATRO.CustomControls._43Button()
        Me.uiInfoButton1 = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiInfoContainer1 = New Basler.IXSATRO.CustomControls.BaslerLedAndLabelContainer()
        Me.uiInfoLED1 = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiBlockContainer1 = New Basler.IXSATRO.CustomControls.BaslerLedAndLabelContainer()
        Me.uiBlockLED1 = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiBlockButton1 = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiInfoContainer2 = New Basler.IXSATRO.CustomControls.BaslerLedAndLabelContainer()
        Me.uiInfoLED2 = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiInfoButton2 = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiBlockContainer2 = New Basler.IXSATRO.CustomControls.BaslerLedAndLabelContainer()
        Me.uiBlockLED2 = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiBlockButton2 = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiInfoContainer3 = New Basler.IXSATRO.CustomControls.BaslerLedAndLabelContainer()
        Me.uiInfoLED3 = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiInfoButton3 = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiInfoContainer4 = New Basler.IXSATRO.CustomControls.BaslerLedAndLabelContainer()
        Me.uiInfoLED4 = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiInfoButton4 = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiInfoContainer5 = New Basler.IXSATRO.CustomControls.BaslerLedAndLabelContainer()
        Me.uiInfoLED5 = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiInfoButton5 = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiBlockContainer3 = New Basler.IXSATRO.CustomControls.BaslerLedAndLabelContainer()
        Me.uiBlockLED3 = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiBlockButton3 = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiBlockContainer4 = New Basler.IXSATRO.CustomControls.BaslerLedAndLabelContainer()
        Me.uiBlockLED4 = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiBlockButton4 = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiBlockContainer5 = New Basler.IXSATRO.CustomControls.BaslerLedAndLabelContainer()
        Me.uiBlockLED5 = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiBlockButton5 = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiMainPanel = New Basler.IXSATRO.CustomControls.BaslerPanel()
        Me.ui43_5SwitchPanel = New Basler.IXSATRO.CustomControls.BaslerPanel()
        Me.ui43_4SwitchPanel = New Basler.IXSATRO.CustomControls.BaslerPanel()
        Me.ui43_3SwitchPanel = New Basler.IXSATRO.CustomControls.BaslerPanel()
        Me.ui43_2SwitchPanel = New Basler.IXSATRO.CustomControls.BaslerPanel()
        Me.ui43_1SwitchPanel = New Basler.IXSATRO.CustomControls.BaslerPanel()
        Me.uiInfoContainer1.SuspendLayout()
        Me.uiBlockContainer1.SuspendLayout()
        Me.uiInfoContainer2.SuspendLayout()
        Me.uiBlockContainer2.SuspendLayout()
        Me.uiInfoContainer3.SuspendLayout()
        Me.uiInfoContainer4.SuspendLayout()
        Me.uiInfoContainer5.SuspendLayout()
        Me.uiBlockContainer3.SuspendLayout()
        Me.uiBlockContainer4.SuspendLayout()
        Me.uiBlockContainer5.SuspendLayout()
        Me.uiMainPanel.SuspendLayout()
        Me.ui43_5SwitchPanel.SuspendLayout()
        Me.ui43_4SwitchPanel.SuspendLayout()
        Me.ui43_3SwitchPanel.SuspendLayout()
        Me.ui43_2SwitchPanel.SuspendLayout()
        Me.ui43_1SwitchPanel.SuspendLayout()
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
        Me.uiToolTipController.AppearanceTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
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
        Me.uiTitle.Size = New System.Drawing.Size(243, 25)
        Me.uiTitle.TabIndex = 37
        Me.uiTitle.Text = "Virtual Control Switches"
        '
        'ui43Button
        '
        Me.ui43Button.AutoSize = True
        Me.ui43Button.BackColor = System.Drawing.SystemColors.Control
        Me.ui43Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.ui43Button.IsBlocked = False
        Me.ui43Button.IsInformational = False
        Me.ui43Button.IsSelected = False
        Me.ui43Button.IsValidObject = False
        Me.ui43Button.KeysToSend = Basler.IXSATRO.CustomControls._43Button.Keys.None
        Me.ui43Button.Label = "43-1"
        Me.ui43Button.Location = New System.Drawing.Point(4, 4)
        Me.ui43Button.Mode = Basler.IXSATRO.CustomControls._43Button.Modes.MomentaryFixed
        Me.ui43Button.Name = "ui43Button"
        Me.ui43Button.Size = New System.Drawing.Size(103, 82)
        Me.ui43Button.State = Basler.IXSATRO.CustomControls._43Button.ButtonState.Deselected
        Me.ui43Button.TabIndex = 1
        '
        'ui143Button
        '
        Me.ui143Button.AutoSize = True
        Me.ui143Button.BackColor = System.Drawing.SystemColors.Control
        Me.ui143Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.ui143Button.IsBlocked = False
        Me.ui143Button.IsInformational = False
        Me.ui143Button.IsSelected = False
        Me.ui143Button.IsValidObject = False
        Me.ui143Button.KeysToSend = Basler.IXSATRO.CustomControls._43Button.Keys.None
        Me.ui143Button.Label = "43-2"
        Me.ui143Button.Location = New System.Drawing.Point(4, 4)
        Me.ui143Button.Mode = Basler.IXSATRO.CustomControls._43Button.Modes.MomentaryFixed
        Me.ui143Button.Name = "ui143Button"
        Me.ui143Button.Size = New System.Drawing.Size(103, 82)
        Me.ui143Button.State = Basler.IXSATRO.CustomControls._43Button.ButtonState.Deselected
        Me.ui143Button.TabIndex = 4
        '
        'ui243Button
        '
        Me.ui243Button.AutoSize = True
        Me.ui243Button.BackColor = System.Drawing.SystemColors.Control
        Me.ui243Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.ui243Button.IsBlocked = False
        Me.ui243Button.IsInformational = False
        Me.ui243Button.IsSelected = False
        Me.ui243Button.IsValidObject = False
        Me.ui243Button.KeysToSend = Basler.IXSATRO.CustomControls._43Button.Keys.None
        Me.ui243Button.Label = "43-3"
        Me.ui243Button.Location = New System.Drawing.Point(4, 4)
        Me.ui243Button.Mode = Basler.IXSATRO.CustomControls._43Button.Modes.MomentaryFixed
        Me.ui243Button.Name = "ui243Button"
        Me.ui243Button.Size = New System.Drawing.Size(103, 82)
        Me.ui243Button.State = Basler.IXSATRO.CustomControls._43Button.ButtonState.Deselected
        Me.ui243Button.TabIndex = 7
        '
        'ui343Button
        '
        Me.ui343Button.AutoSize = True
        Me.ui343Button.BackColor = System.Drawing.SystemColors.Control
        Me.ui343Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.ui343Button.IsBlocked = False
        Me.ui343Button.IsInformational = False
        Me.ui343Button.IsSelected = False
        Me.ui343Button.IsValidObject = False
        Me.ui343Button.KeysToSend = Basler.IXSATRO.CustomControls._43Button.Keys.None
        Me.ui343Button.Label = "43-4"
        Me.ui343Button.Location = New System.Drawing.Point(4, 4)
        Me.ui343Button.Mode = Basler.IXSATRO.CustomControls._43Button.Modes.MomentaryFixed
        Me.ui343Button.Name = "ui343Button"
        Me.ui343Button.Size = New System.Drawing.Size(103, 82)
        Me.ui343Button.State = Basler.IXSATRO.CustomControls._43Button.ButtonState.Deselected
        Me.ui343Button.TabIndex = 10
        '
        'ui443Button
        '
        Me.ui443Button.AutoSize = True
        Me.ui443Button.BackColor = System.Drawing.SystemColors.Control
        Me.ui443Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.ui443Button.IsBlocked = False
        Me.ui443Button.IsInformational = False
        Me.ui443Button.IsSelected = False
        Me.ui443Button.IsValidObject = False
        Me.ui443Button.KeysToSend = Basler.IXSATRO.CustomControls._43Button.Keys.None
        Me.ui443Button.Label = "43-5"
        Me.ui443Button.Location = New System.Drawing.Point(4, 4)
        Me.ui443Button.Mode = Basler.IXSATRO.CustomControls._43Button.Modes.MomentaryFixed
        Me.ui443Button.Name = "ui443Button"
        Me.ui443Button.Size = New System.Drawing.Size(103, 82)
        Me.ui443Button.State = Basler.IXSATRO.CustomControls._43Button.ButtonState.Deselected
        Me.ui443Button.TabIndex = 13
        '
        'uiInfoButton1
        '
        Me.uiInfoButton1.AutoSize = True
        Me.uiInfoButton1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiInfoButton1.Location = New System.Drawing.Point(16, 28)
        Me.uiInfoButton1.Name = "uiInfoButton1"
        Me.uiInfoButton1.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiInfoButton1.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiInfoButton1.PromptOnClick = False
        Me.uiInfoButton1.ShowFailureMessage = False
        Me.uiInfoButton1.Size = New System.Drawing.Size(67, 29)
        Me.uiInfoButton1.TabIndex = 38
        Me.uiInfoButton1.Text = "Reset"
        '
        'uiInfoContainer1
        '
        Me.uiInfoContainer1.Controls.Add(Me.uiInfoLED1)
        Me.uiInfoContainer1.Controls.Add(Me.uiInfoButton1)
        Me.uiInfoContainer1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiInfoContainer1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiInfoContainer1.Location = New System.Drawing.Point(12, 100)
        Me.uiInfoContainer1.ContainerMinimumColumnWidth = 20
        Me.uiInfoContainer1.Name = "uiInfoContainer1"
        Me.uiInfoContainer1.ContainerNumberofColumns = 2
        Me.uiInfoContainer1.Size = New System.Drawing.Size(100, 64)
        Me.uiInfoContainer1.TabIndex = 40
        Me.uiInfoContainer1.TabStop = False
        Me.uiInfoContainer1.Text = "Info Tag"
        '
        'uiInfoLED1
        '
        Me.uiInfoLED1.Bit = 1322
        Me.uiInfoLED1.ColumnNumber = 2
        Me.uiInfoLED1.Description = ""
        Me.uiInfoLED1.DisableUpdates = False
        Me.uiInfoLED1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.uiInfoLED1.LEDState = CType(0, Short)
        Me.uiInfoLED1.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Traditional_Light
        Me.uiInfoLED1.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiInfoLED1.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiInfoLED1.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Traditional_Light
        Me.uiInfoLED1.LEDState2EndColor = System.Drawing.Color.Green
        Me.uiInfoLED1.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.uiInfoLED1.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Traditional_Light
        Me.uiInfoLED1.LEDState3EndColor = System.Drawing.Color.Red
        Me.uiInfoLED1.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.uiInfoLED1.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Circle
        Me.uiInfoLED1.Location = New System.Drawing.Point(76, 32)
        Me.uiInfoLED1.Name = "uiInfoLED1"
        Me.uiInfoLED1.Size = New System.Drawing.Size(15, 20)
        Me.uiInfoLED1.TabIndex = 40
        Me.uiInfoLED1.UseDescription = False
        '
        'uiBlockContainer1
        '
        Me.uiBlockContainer1.Controls.Add(Me.uiBlockLED1)
        Me.uiBlockContainer1.Controls.Add(Me.uiBlockButton1)
        Me.uiBlockContainer1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiBlockContainer1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiBlockContainer1.Location = New System.Drawing.Point(12, 180)
        Me.uiBlockContainer1.ContainerMinimumColumnWidth = 20
        Me.uiBlockContainer1.Name = "uiBlockContainer1"
        Me.uiBlockContainer1.ContainerNumberofColumns = 2
        Me.uiBlockContainer1.Size = New System.Drawing.Size(100, 64)
        Me.uiBlockContainer1.TabIndex = 41
        Me.uiBlockContainer1.TabStop = False
        Me.uiBlockContainer1.Text = "Block Tag"
        '
        'uiBlockLED1
        '
        Me.uiBlockLED1.Bit = 1321
        Me.uiBlockLED1.ColumnNumber = 2
        Me.uiBlockLED1.Description = ""
        Me.uiBlockLED1.DisableUpdates = False
        Me.uiBlockLED1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.uiBlockLED1.LEDState = CType(0, Short)
        Me.uiBlockLED1.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Traditional_Light
        Me.uiBlockLED1.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiBlockLED1.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiBlockLED1.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Traditional_Light
        Me.uiBlockLED1.LEDState2EndColor = System.Drawing.Color.Green
        Me.uiBlockLED1.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.uiBlockLED1.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Traditional_Light
        Me.uiBlockLED1.LEDState3EndColor = System.Drawing.Color.Red
        Me.uiBlockLED1.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.uiBlockLED1.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Circle
        Me.uiBlockLED1.Location = New System.Drawing.Point(76, 32)
        Me.uiBlockLED1.Name = "uiBlockLED1"
        Me.uiBlockLED1.Size = New System.Drawing.Size(15, 20)
        Me.uiBlockLED1.TabIndex = 41
        Me.uiBlockLED1.UseDescription = False
        '
        'uiBlockButton1
        '
        Me.uiBlockButton1.AutoSize = True
        Me.uiBlockButton1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiBlockButton1.Location = New System.Drawing.Point(16, 28)
        Me.uiBlockButton1.Name = "uiBlockButton1"
        Me.uiBlockButton1.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiBlockButton1.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiBlockButton1.PromptOnClick = False
        Me.uiBlockButton1.ShowFailureMessage = False
        Me.uiBlockButton1.Size = New System.Drawing.Size(67, 29)
        Me.uiBlockButton1.TabIndex = 39
        Me.uiBlockButton1.Text = "Reset"
        '
        'uiInfoContainer2
        '
        Me.uiInfoContainer2.ColumnNumber = 2
        Me.uiInfoContainer2.Controls.Add(Me.uiInfoLED2)
        Me.uiInfoContainer2.Controls.Add(Me.uiInfoButton2)
        Me.uiInfoContainer2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiInfoContainer2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiInfoContainer2.Location = New System.Drawing.Point(164, 100)
        Me.uiInfoContainer2.ContainerMinimumColumnWidth = 20
        Me.uiInfoContainer2.Name = "uiInfoContainer2"
        Me.uiInfoContainer2.ContainerNumberofColumns = 2
        Me.uiInfoContainer2.Size = New System.Drawing.Size(100, 64)
        Me.uiInfoContainer2.TabIndex = 41
        Me.uiInfoContainer2.TabStop = False
        Me.uiInfoContainer2.Text = "Info Tag"
        '
        'uiInfoLED2
        '
        Me.uiInfoLED2.Bit = 1354
        Me.uiInfoLED2.ColumnNumber = 2
        Me.uiInfoLED2.Description = ""
        Me.uiInfoLED2.DisableUpdates = False
        Me.uiInfoLED2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.uiInfoLED2.LEDState = CType(0, Short)
        Me.uiInfoLED2.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Traditional_Light
        Me.uiInfoLED2.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiInfoLED2.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiInfoLED2.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Traditional_Light
        Me.uiInfoLED2.LEDState2EndColor = System.Drawing.Color.Green
        Me.uiInfoLED2.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.uiInfoLED2.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Traditional_Light
        Me.uiInfoLED2.LEDState3EndColor = System.Drawing.Color.Red
        Me.uiInfoLED2.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.uiInfoLED2.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Circle
        Me.uiInfoLED2.Location = New System.Drawing.Point(76, 32)
        Me.uiInfoLED2.Name = "uiInfoLED2"
        Me.uiInfoLED2.Size = New System.Drawing.Size(15, 20)
        Me.uiInfoLED2.TabIndex = 40
        Me.uiInfoLED2.UseDescription = False
        '
        'uiInfoButton2
        '
        Me.uiInfoButton2.AutoSize = True
        Me.uiInfoButton2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiInfoButton2.Location = New System.Drawing.Point(16, 28)
        Me.uiInfoButton2.Name = "uiInfoButton2"
        Me.uiInfoButton2.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiInfoButton2.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiInfoButton2.PromptOnClick = False
        Me.uiInfoButton2.ShowFailureMessage = False
        Me.uiInfoButton2.Size = New System.Drawing.Size(67, 29)
        Me.uiInfoButton2.TabIndex = 38
        Me.uiInfoButton2.Text = "Reset"
        '
        'uiBlockContainer2
        '
        Me.uiBlockContainer2.ColumnNumber = 2
        Me.uiBlockContainer2.Controls.Add(Me.uiBlockLED2)
        Me.uiBlockContainer2.Controls.Add(Me.uiBlockButton2)
        Me.uiBlockContainer2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiBlockContainer2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiBlockContainer2.Location = New System.Drawing.Point(164, 180)
        Me.uiBlockContainer2.ContainerMinimumColumnWidth = 20
        Me.uiBlockContainer2.Name = "uiBlockContainer2"
        Me.uiBlockContainer2.ContainerNumberofColumns = 2
        Me.uiBlockContainer2.Size = New System.Drawing.Size(100, 64)
        Me.uiBlockContainer2.TabIndex = 42
        Me.uiBlockContainer2.TabStop = False
        Me.uiBlockContainer2.Text = "Block Tag"
        '
        'uiBlockLED2
        '
        Me.uiBlockLED2.Bit = 1353
        Me.uiBlockLED2.ColumnNumber = 2
        Me.uiBlockLED2.Description = ""
        Me.uiBlockLED2.DisableUpdates = False
        Me.uiBlockLED2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.uiBlockLED2.LEDState = CType(0, Short)
        Me.uiBlockLED2.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Traditional_Light
        Me.uiBlockLED2.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiBlockLED2.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiBlockLED2.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Traditional_Light
        Me.uiBlockLED2.LEDState2EndColor = System.Drawing.Color.Green
        Me.uiBlockLED2.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.uiBlockLED2.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Traditional_Light
        Me.uiBlockLED2.LEDState3EndColor = System.Drawing.Color.Red
        Me.uiBlockLED2.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.uiBlockLED2.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Circle
        Me.uiBlockLED2.Location = New System.Drawing.Point(76, 32)
        Me.uiBlockLED2.Name = "uiBlockLED2"
        Me.uiBlockLED2.Size = New System.Drawing.Size(15, 20)
        Me.uiBlockLED2.TabIndex = 41
        Me.uiBlockLED2.UseDescription = False
        '
        'uiBlockButton2
        '
        Me.uiBlockButton2.AutoSize = True
        Me.uiBlockButton2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiBlockButton2.Location = New System.Drawing.Point(16, 28)
        Me.uiBlockButton2.Name = "uiBlockButton2"
        Me.uiBlockButton2.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiBlockButton2.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiBlockButton2.PromptOnClick = False
        Me.uiBlockButton2.ShowFailureMessage = False
        Me.uiBlockButton2.Size = New System.Drawing.Size(67, 29)
        Me.uiBlockButton2.TabIndex = 39
        Me.uiBlockButton2.Text = "Reset"
        '
        'uiInfoContainer3
        '
        Me.uiInfoContainer3.ColumnNumber = 3
        Me.uiInfoContainer3.Controls.Add(Me.uiInfoLED3)
        Me.uiInfoContainer3.Controls.Add(Me.uiInfoButton3)
        Me.uiInfoContainer3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiInfoContainer3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiInfoContainer3.Location = New System.Drawing.Point(316, 100)
        Me.uiInfoContainer3.ContainerMinimumColumnWidth = 20
        Me.uiInfoContainer3.Name = "uiInfoContainer3"
        Me.uiInfoContainer3.ContainerNumberofColumns = 2
        Me.uiInfoContainer3.Size = New System.Drawing.Size(100, 64)
        Me.uiInfoContainer3.TabIndex = 43
        Me.uiInfoContainer3.TabStop = False
        Me.uiInfoContainer3.Text = "Info Tag"
        '
        'uiInfoLED3
        '
        Me.uiInfoLED3.Bit = 1386
        Me.uiInfoLED3.ColumnNumber = 2
        Me.uiInfoLED3.Description = ""
        Me.uiInfoLED3.DisableUpdates = False
        Me.uiInfoLED3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.uiInfoLED3.LEDState = CType(0, Short)
        Me.uiInfoLED3.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Traditional_Light
        Me.uiInfoLED3.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiInfoLED3.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiInfoLED3.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Traditional_Light
        Me.uiInfoLED3.LEDState2EndColor = System.Drawing.Color.Green
        Me.uiInfoLED3.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.uiInfoLED3.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Traditional_Light
        Me.uiInfoLED3.LEDState3EndColor = System.Drawing.Color.Red
        Me.uiInfoLED3.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.uiInfoLED3.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Circle
        Me.uiInfoLED3.Location = New System.Drawing.Point(76, 32)
        Me.uiInfoLED3.Name = "uiInfoLED3"
        Me.uiInfoLED3.Size = New System.Drawing.Size(15, 20)
        Me.uiInfoLED3.TabIndex = 40
        Me.uiInfoLED3.UseDescription = False
        '
        'uiInfoButton3
        '
        Me.uiInfoButton3.AutoSize = True
        Me.uiInfoButton3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiInfoButton3.Location = New System.Drawing.Point(16, 28)
        Me.uiInfoButton3.Name = "uiInfoButton3"
        Me.uiInfoButton3.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiInfoButton3.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiInfoButton3.PromptOnClick = False
        Me.uiInfoButton3.ShowFailureMessage = False
        Me.uiInfoButton3.Size = New System.Drawing.Size(67, 29)
        Me.uiInfoButton3.TabIndex = 38
        Me.uiInfoButton3.Text = "Reset"
        '
        'uiInfoContainer4
        '
        Me.uiInfoContainer4.ColumnNumber = 4
        Me.uiInfoContainer4.Controls.Add(Me.uiInfoLED4)
        Me.uiInfoContainer4.Controls.Add(Me.uiInfoButton4)
        Me.uiInfoContainer4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiInfoContainer4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiInfoContainer4.Location = New System.Drawing.Point(468, 100)
        Me.uiInfoContainer4.ContainerMinimumColumnWidth = 20
        Me.uiInfoContainer4.Name = "uiInfoContainer4"
        Me.uiInfoContainer4.ContainerNumberofColumns = 2
        Me.uiInfoContainer4.Size = New System.Drawing.Size(100, 64)
        Me.uiInfoContainer4.TabIndex = 44
        Me.uiInfoContainer4.TabStop = False
        Me.uiInfoContainer4.Text = "Info Tag"
        '
        'uiInfoLED4
        '
        Me.uiInfoLED4.Bit = 1418
        Me.uiInfoLED4.ColumnNumber = 2
        Me.uiInfoLED4.Description = ""
        Me.uiInfoLED4.DisableUpdates = False
        Me.uiInfoLED4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.uiInfoLED4.LEDState = CType(0, Short)
        Me.uiInfoLED4.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Traditional_Light
        Me.uiInfoLED4.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiInfoLED4.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiInfoLED4.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Traditional_Light
        Me.uiInfoLED4.LEDState2EndColor = System.Drawing.Color.Green
        Me.uiInfoLED4.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.uiInfoLED4.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Traditional_Light
        Me.uiInfoLED4.LEDState3EndColor = System.Drawing.Color.Red
        Me.uiInfoLED4.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.uiInfoLED4.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Circle
        Me.uiInfoLED4.Location = New System.Drawing.Point(76, 32)
        Me.uiInfoLED4.Name = "uiInfoLED4"
        Me.uiInfoLED4.Size = New System.Drawing.Size(15, 20)
        Me.uiInfoLED4.TabIndex = 40
        Me.uiInfoLED4.UseDescription = False
        '
        'uiInfoButton4
        '
        Me.uiInfoButton4.AutoSize = True
        Me.uiInfoButton4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiInfoButton4.Location = New System.Drawing.Point(16, 28)
        Me.uiInfoButton4.Name = "uiInfoButton4"
        Me.uiInfoButton4.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiInfoButton4.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiInfoButton4.PromptOnClick = False
        Me.uiInfoButton4.ShowFailureMessage = False
        Me.uiInfoButton4.Size = New System.Drawing.Size(67, 29)
        Me.uiInfoButton4.TabIndex = 38
        Me.uiInfoButton4.Text = "Reset"
        '
        'uiInfoContainer5
        '
        Me.uiInfoContainer5.ColumnNumber = 5
        Me.uiInfoContainer5.Controls.Add(Me.uiInfoLED5)
        Me.uiInfoContainer5.Controls.Add(Me.uiInfoButton5)
        Me.uiInfoContainer5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiInfoContainer5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiInfoContainer5.Location = New System.Drawing.Point(620, 100)
        Me.uiInfoContainer5.ContainerMinimumColumnWidth = 20
        Me.uiInfoContainer5.Name = "uiInfoContainer5"
        Me.uiInfoContainer5.ContainerNumberofColumns = 2
        Me.uiInfoContainer5.Size = New System.Drawing.Size(100, 64)
        Me.uiInfoContainer5.TabIndex = 45
        Me.uiInfoContainer5.TabStop = False
        Me.uiInfoContainer5.Text = "Info Tag"
        '
        'uiInfoLED5
        '
        Me.uiInfoLED5.Bit = 1450
        Me.uiInfoLED5.ColumnNumber = 2
        Me.uiInfoLED5.Description = ""
        Me.uiInfoLED5.DisableUpdates = False
        Me.uiInfoLED5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.uiInfoLED5.LEDState = CType(0, Short)
        Me.uiInfoLED5.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Traditional_Light
        Me.uiInfoLED5.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiInfoLED5.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiInfoLED5.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Traditional_Light
        Me.uiInfoLED5.LEDState2EndColor = System.Drawing.Color.Green
        Me.uiInfoLED5.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.uiInfoLED5.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Traditional_Light
        Me.uiInfoLED5.LEDState3EndColor = System.Drawing.Color.Red
        Me.uiInfoLED5.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.uiInfoLED5.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Circle
        Me.uiInfoLED5.Location = New System.Drawing.Point(76, 32)
        Me.uiInfoLED5.Name = "uiInfoLED5"
        Me.uiInfoLED5.Size = New System.Drawing.Size(15, 20)
        Me.uiInfoLED5.TabIndex = 40
        Me.uiInfoLED5.UseDescription = False
        '
        'uiInfoButton5
        '
        Me.uiInfoButton5.AutoSize = True
        Me.uiInfoButton5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiInfoButton5.Location = New System.Drawing.Point(16, 28)
        Me.uiInfoButton5.Name = "uiInfoButton5"
        Me.uiInfoButton5.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiInfoButton5.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiInfoButton5.PromptOnClick = False
        Me.uiInfoButton5.ShowFailureMessage = False
        Me.uiInfoButton5.Size = New System.Drawing.Size(67, 29)
        Me.uiInfoButton5.TabIndex = 38
        Me.uiInfoButton5.Text = "Reset"
        '
        'uiBlockContainer3
        '
        Me.uiBlockContainer3.ColumnNumber = 3
        Me.uiBlockContainer3.Controls.Add(Me.uiBlockLED3)
        Me.uiBlockContainer3.Controls.Add(Me.uiBlockButton3)
        Me.uiBlockContainer3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiBlockContainer3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiBlockContainer3.Location = New System.Drawing.Point(316, 180)
        Me.uiBlockContainer3.ContainerMinimumColumnWidth = 20
        Me.uiBlockContainer3.Name = "uiBlockContainer3"
        Me.uiBlockContainer3.ContainerNumberofColumns = 2
        Me.uiBlockContainer3.Size = New System.Drawing.Size(100, 64)
        Me.uiBlockContainer3.TabIndex = 46
        Me.uiBlockContainer3.TabStop = False
        Me.uiBlockContainer3.Text = "Block Tag"
        '
        'uiBlockLED3
        '
        Me.uiBlockLED3.Bit = 1385
        Me.uiBlockLED3.ColumnNumber = 2
        Me.uiBlockLED3.Description = ""
        Me.uiBlockLED3.DisableUpdates = False
        Me.uiBlockLED3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.uiBlockLED3.LEDState = CType(0, Short)
        Me.uiBlockLED3.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Traditional_Light
        Me.uiBlockLED3.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiBlockLED3.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiBlockLED3.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Traditional_Light
        Me.uiBlockLED3.LEDState2EndColor = System.Drawing.Color.Green
        Me.uiBlockLED3.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.uiBlockLED3.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Traditional_Light
        Me.uiBlockLED3.LEDState3EndColor = System.Drawing.Color.Red
        Me.uiBlockLED3.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.uiBlockLED3.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Circle
        Me.uiBlockLED3.Location = New System.Drawing.Point(76, 32)
        Me.uiBlockLED3.Name = "uiBlockLED3"
        Me.uiBlockLED3.Size = New System.Drawing.Size(15, 20)
        Me.uiBlockLED3.TabIndex = 41
        Me.uiBlockLED3.UseDescription = False
        '
        'uiBlockButton3
        '
        Me.uiBlockButton3.AutoSize = True
        Me.uiBlockButton3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiBlockButton3.Location = New System.Drawing.Point(16, 28)
        Me.uiBlockButton3.Name = "uiBlockButton3"
        Me.uiBlockButton3.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiBlockButton3.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiBlockButton3.PromptOnClick = False
        Me.uiBlockButton3.ShowFailureMessage = False
        Me.uiBlockButton3.Size = New System.Drawing.Size(67, 29)
        Me.uiBlockButton3.TabIndex = 39
        Me.uiBlockButton3.Text = "Reset"
        '
        'uiBlockContainer4
        '
        Me.uiBlockContainer4.ColumnNumber = 4
        Me.uiBlockContainer4.Controls.Add(Me.uiBlockLED4)
        Me.uiBlockContainer4.Controls.Add(Me.uiBlockButton4)
        Me.uiBlockContainer4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiBlockContainer4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiBlockContainer4.Location = New System.Drawing.Point(468, 180)
        Me.uiBlockContainer4.ContainerMinimumColumnWidth = 20
        Me.uiBlockContainer4.Name = "uiBlockContainer4"
        Me.uiBlockContainer4.ContainerNumberofColumns = 2
        Me.uiBlockContainer4.Size = New System.Drawing.Size(100, 64)
        Me.uiBlockContainer4.TabIndex = 47
        Me.uiBlockContainer4.TabStop = False
        Me.uiBlockContainer4.Text = "Block Tag"
        '
        'uiBlockLED4
        '
        Me.uiBlockLED4.Bit = 1417
        Me.uiBlockLED4.ColumnNumber = 2
        Me.uiBlockLED4.Description = ""
        Me.uiBlockLED4.DisableUpdates = False
        Me.uiBlockLED4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.uiBlockLED4.LEDState = CType(0, Short)
        Me.uiBlockLED4.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Traditional_Light
        Me.uiBlockLED4.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiBlockLED4.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiBlockLED4.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Traditional_Light
        Me.uiBlockLED4.LEDState2EndColor = System.Drawing.Color.Green
        Me.uiBlockLED4.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.uiBlockLED4.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Traditional_Light
        Me.uiBlockLED4.LEDState3EndColor = System.Drawing.Color.Red
        Me.uiBlockLED4.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.uiBlockLED4.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Circle
        Me.uiBlockLED4.Location = New System.Drawing.Point(76, 32)
        Me.uiBlockLED4.Name = "uiBlockLED4"
        Me.uiBlockLED4.Size = New System.Drawing.Size(15, 20)
        Me.uiBlockLED4.TabIndex = 41
        Me.uiBlockLED4.UseDescription = False
        '
        'uiBlockButton4
        '
        Me.uiBlockButton4.AutoSize = True
        Me.uiBlockButton4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiBlockButton4.Location = New System.Drawing.Point(16, 28)
        Me.uiBlockButton4.Name = "uiBlockButton4"
        Me.uiBlockButton4.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiBlockButton4.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiBlockButton4.PromptOnClick = False
        Me.uiBlockButton4.ShowFailureMessage = False
        Me.uiBlockButton4.Size = New System.Drawing.Size(67, 29)
        Me.uiBlockButton4.TabIndex = 39
        Me.uiBlockButton4.Text = "Reset"
        '
        'uiBlockContainer5
        '
        Me.uiBlockContainer5.ColumnNumber = 5
        Me.uiBlockContainer5.Controls.Add(Me.uiBlockLED5)
        Me.uiBlockContainer5.Controls.Add(Me.uiBlockButton5)
        Me.uiBlockContainer5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiBlockContainer5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiBlockContainer5.Location = New System.Drawing.Point(620, 180)
        Me.uiBlockContainer5.ContainerMinimumColumnWidth = 20
        Me.uiBlockContainer5.Name = "uiBlockContainer5"
        Me.uiBlockContainer5.ContainerNumberofColumns = 2
        Me.uiBlockContainer5.Size = New System.Drawing.Size(100, 64)
        Me.uiBlockContainer5.TabIndex = 48
        Me.uiBlockContainer5.TabStop = False
        Me.uiBlockContainer5.Text = "Block Tag"
        '
        'uiBlockLED5
        '
        Me.uiBlockLED5.Bit = 1449
        Me.uiBlockLED5.ColumnNumber = 2
        Me.uiBlockLED5.Description = ""
        Me.uiBlockLED5.DisableUpdates = False
        Me.uiBlockLED5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.uiBlockLED5.LEDState = CType(0, Short)
        Me.uiBlockLED5.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Traditional_Light
        Me.uiBlockLED5.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiBlockLED5.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiBlockLED5.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Traditional_Light
        Me.uiBlockLED5.LEDState2EndColor = System.Drawing.Color.Green
        Me.uiBlockLED5.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.uiBlockLED5.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Traditional_Light
        Me.uiBlockLED5.LEDState3EndColor = System.Drawing.Color.Red
        Me.uiBlockLED5.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.uiBlockLED5.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Circle
        Me.uiBlockLED5.Location = New System.Drawing.Point(76, 32)
        Me.uiBlockLED5.Name = "uiBlockLED5"
        Me.uiBlockLED5.Size = New System.Drawing.Size(15, 20)
        Me.uiBlockLED5.TabIndex = 41
        Me.uiBlockLED5.UseDescription = False
        '
        'uiBlockButton5
        '
        Me.uiBlockButton5.AutoSize = True
        Me.uiBlockButton5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiBlockButton5.Location = New System.Drawing.Point(16, 28)
        Me.uiBlockButton5.Name = "uiBlockButton5"
        Me.uiBlockButton5.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiBlockButton5.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiBlockButton5.PromptOnClick = False
        Me.uiBlockButton5.ShowFailureMessage = False
        Me.uiBlockButton5.Size = New System.Drawing.Size(67, 29)
        Me.uiBlockButton5.TabIndex = 39
        Me.uiBlockButton5.Text = "Reset"
        '
        'uiMainPanel
        '
        Me.uiMainPanel.Controls.Add(Me.ui43_5SwitchPanel)
        Me.uiMainPanel.Controls.Add(Me.uiBlockContainer5)
        Me.uiMainPanel.Controls.Add(Me.ui43_4SwitchPanel)
        Me.uiMainPanel.Controls.Add(Me.uiBlockContainer4)
        Me.uiMainPanel.Controls.Add(Me.ui43_3SwitchPanel)
        Me.uiMainPanel.Controls.Add(Me.uiBlockContainer3)
        Me.uiMainPanel.Controls.Add(Me.ui43_2SwitchPanel)
        Me.uiMainPanel.Controls.Add(Me.uiInfoContainer5)
        Me.uiMainPanel.Controls.Add(Me.ui43_1SwitchPanel)
        Me.uiMainPanel.Controls.Add(Me.uiInfoContainer4)
        Me.uiMainPanel.Controls.Add(Me.uiInfoContainer2)
        Me.uiMainPanel.Controls.Add(Me.uiInfoContainer3)
        Me.uiMainPanel.Controls.Add(Me.uiInfoContainer1)
        Me.uiMainPanel.Controls.Add(Me.uiBlockContainer2)
        Me.uiMainPanel.Controls.Add(Me.uiBlockContainer1)
        Me.uiMainPanel.Location = New System.Drawing.Point(12, 40)
        Me.uiMainPanel.Name = "uiMainPanel"
        Me.uiMainPanel.ContainerNumberofColumns = 5
        Me.uiMainPanel.Size = New System.Drawing.Size(740, 273)
        Me.uiMainPanel.TabIndex = 49
        '
        'ui43_5SwitchPanel
        '
        Me.ui43_5SwitchPanel.ColumnNumber = 5
        Me.ui43_5SwitchPanel.Controls.Add(Me.ui443Button)
        Me.ui43_5SwitchPanel.Location = New System.Drawing.Point(592, 4)
        Me.ui43_5SwitchPanel.Name = "ui43_5SwitchPanel"
        Me.ui43_5SwitchPanel.Size = New System.Drawing.Size(113, 89)
        Me.ui43_5SwitchPanel.TabIndex = 4
        '
        'ui43_4SwitchPanel
        '
        Me.ui43_4SwitchPanel.ColumnNumber = 4
        Me.ui43_4SwitchPanel.Controls.Add(Me.ui343Button)
        Me.ui43_4SwitchPanel.Location = New System.Drawing.Point(456, 4)
        Me.ui43_4SwitchPanel.Name = "ui43_4SwitchPanel"
        Me.ui43_4SwitchPanel.Size = New System.Drawing.Size(110, 90)
        Me.ui43_4SwitchPanel.TabIndex = 3
        '
        'ui43_3SwitchPanel
        '
        Me.ui43_3SwitchPanel.ColumnNumber = 3
        Me.ui43_3SwitchPanel.Controls.Add(Me.ui243Button)
        Me.ui43_3SwitchPanel.Location = New System.Drawing.Point(312, 4)
        Me.ui43_3SwitchPanel.Name = "ui43_3SwitchPanel"
        Me.ui43_3SwitchPanel.Size = New System.Drawing.Size(109, 90)
        Me.ui43_3SwitchPanel.TabIndex = 2
        '
        'ui43_2SwitchPanel
        '
        Me.ui43_2SwitchPanel.ColumnNumber = 2
        Me.ui43_2SwitchPanel.Controls.Add(Me.ui143Button)
        Me.ui43_2SwitchPanel.Location = New System.Drawing.Point(172, 4)
        Me.ui43_2SwitchPanel.Name = "ui43_2SwitchPanel"
        Me.ui43_2SwitchPanel.Size = New System.Drawing.Size(109, 91)
        Me.ui43_2SwitchPanel.TabIndex = 1
        '
        'ui43_1SwitchPanel
        '
        Me.ui43_1SwitchPanel.Controls.Add(Me.ui43Button)
        Me.ui43_1SwitchPanel.Location = New System.Drawing.Point(8, 4)
        Me.ui43_1SwitchPanel.Name = "ui43_1SwitchPanel"
        Me.ui43_1SwitchPanel.Size = New System.Drawing.Size(111, 91)
        Me.ui43_1SwitchPanel.TabIndex = 0
        '
        '_43View
        '
        Me.ClientSize = New System.Drawing.Size(820, 329)
        Me.Controls.Add(Me.uiMainPanel)
        Me.Controls.Add(Me.uiTitle)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "_43View"
        Me.TabText = "Virtual Control Switches"
        Me.Text = "Virtual Control Switches"
        Me.TransparencyKey = System.Drawing.Color.Transparent
        Me.uiInfoContainer1.ResumeLayout(False)
        Me.uiInfoContainer1.PerformLayout()
        Me.uiBlockContainer1.ResumeLayout(False)
        Me.uiBlockContainer1.PerformLayout()
        Me.uiInfoContainer2.ResumeLayout(False)
        Me.uiInfoContainer2.PerformLayout()
        Me.uiBlockContainer2.ResumeLayout(False)
        Me.uiBlockContainer2.PerformLayout()
        Me.uiInfoContainer3.ResumeLayout(False)
        Me.uiInfoContainer3.PerformLayout()
        Me.uiInfoContainer4.ResumeLayout(False)
        Me.uiInfoContainer4.PerformLayout()
        Me.uiInfoContainer5.ResumeLayout(False)
        Me.uiInfoContainer5.PerformLayout()
        Me.uiBlockContainer3.ResumeLayout(False)
        Me.uiBlockContainer3.PerformLayout()
        Me.uiBlockContainer4.ResumeLayout(False)
        Me.uiBlockContainer4.PerformLayout()
        Me.uiBlockContainer5.ResumeLayout(False)
        Me.uiBlockContainer5.PerformLayout()
        Me.uiMainPanel.ResumeLayout(False)
        Me.ui43_5SwitchPanel.ResumeLayout(False)
        Me.ui43_5SwitchPanel.PerformLayout()
        Me.ui43_4SwitchPanel.ResumeLayout(False)
        Me.ui43_4SwitchPanel.PerformLayout()
        Me.ui43_3SwitchPanel.ResumeLayout(False)
        Me.ui43_3SwitchPanel.PerformLayout()
        Me.ui43_2SwitchPanel.ResumeLayout(False)
        Me.ui43_2SwitchPanel.PerformLayout()
        Me.ui43_1SwitchPanel.ResumeLayout(False)
        Me.ui43_1SwitchPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uiMainPanel As Basler.IXSATRO.CustomControls.BaslerPanel
    Friend WithEvents ui43_5SwitchPanel As Basler.IXSATRO.CustomControls.BaslerPanel
    Friend WithEvents ui43_4SwitchPanel As Basler.IXSATRO.CustomControls.BaslerPanel
    Friend WithEvents ui43_3SwitchPanel As Basler.IXSATRO.CustomControls.BaslerPanel
    Friend WithEvents ui43_2SwitchPanel As Basler.IXSATRO.CustomControls.BaslerPanel
    Friend WithEvents ui43_1SwitchPanel As Basler.IXSATRO.CustomControls.BaslerPanel
End Class
