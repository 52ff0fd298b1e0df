<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class _50BFView
    ''' <summary>
    ''' Required designer variable.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Clean up any resources being used.
    ''' </summary>
    ''' <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(_50BFView))
        Me.uiTitle = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.MainGroupBox = New System.Windows.Forms.GroupBox()
        Me.uiDelayTimerGroup = New System.Windows.Forms.GroupBox()
        Me.uiDelayTimer = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiControlTimeGroup = New System.Windows.Forms.GroupBox()
        Me.uiControlTimer = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiGroundPickupGroup = New System.Windows.Forms.GroupBox()
        Me.uiGroundPickup = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiPhasePickupGroup = New System.Windows.Forms.GroupBox()
        Me.uiPhasePickup = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.PictureboxGates = New System.Windows.Forms.PictureBox()
        Me.uiModePanel = New System.Windows.Forms.FlowLayoutPanel()
        Me.Mode = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel()
        Me.uiSource = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel()
        Me.MainGroupBox.SuspendLayout()
        Me.uiDelayTimerGroup.SuspendLayout()
        Me.uiControlTimeGroup.SuspendLayout()
        Me.uiGroundPickupGroup.SuspendLayout()
        Me.uiPhasePickupGroup.SuspendLayout()
        CType(Me.PictureboxGates, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uiModePanel.SuspendLayout()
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
        Me.uiTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.uiTitle.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.uiTitle.Location = New System.Drawing.Point(12, 8)
        Me.uiTitle.Name = "uiTitle"
        Me.uiTitle.Size = New System.Drawing.Size(115, 20)
        Me.uiTitle.TabIndex = 0
        Me.uiTitle.Text = "<50BF View>"
        '
        'MainGroupBox
        '
        Me.MainGroupBox.Controls.Add(Me.uiDelayTimerGroup)
        Me.MainGroupBox.Controls.Add(Me.uiControlTimeGroup)
        Me.MainGroupBox.Controls.Add(Me.uiGroundPickupGroup)
        Me.MainGroupBox.Controls.Add(Me.uiPhasePickupGroup)
        Me.MainGroupBox.Controls.Add(Me.PictureboxGates)
        Me.MainGroupBox.Controls.Add(Me.uiModePanel)
        Me.MainGroupBox.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.MainGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MainGroupBox.Location = New System.Drawing.Point(12, 40)
        Me.MainGroupBox.Name = "MainGroupBox"
        Me.MainGroupBox.Size = New System.Drawing.Size(712, 389)
        Me.MainGroupBox.TabIndex = 1
        Me.MainGroupBox.TabStop = False
        Me.MainGroupBox.Text = "50BF Element"
        '
        'uiDelayTimerGroup
        '
        Me.uiDelayTimerGroup.AutoSize = True
        Me.uiDelayTimerGroup.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.uiDelayTimerGroup.Controls.Add(Me.uiDelayTimer)
        Me.uiDelayTimerGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiDelayTimerGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiDelayTimerGroup.Location = New System.Drawing.Point(499, 132)
        Me.uiDelayTimerGroup.Name = "uiDelayTimerGroup"
        Me.uiDelayTimerGroup.Size = New System.Drawing.Size(133, 66)
        Me.uiDelayTimerGroup.TabIndex = 4
        Me.uiDelayTimerGroup.TabStop = False
        '
        'uiDelayTimer
        '
        Me.uiDelayTimer.AllowUpDownArrows = True
        Me.uiDelayTimer.AltSideDescription = Nothing
        Me.uiDelayTimer.Description = "<Delay Timer>"
        Me.uiDelayTimer.DeviceData = Nothing
        Me.uiDelayTimer.DeviceFormat = Nothing
        Me.uiDelayTimer.DeviceNumIncrement = Nothing
        Me.uiDelayTimer.DeviceNumMax = Nothing
        Me.uiDelayTimer.DeviceNumMin = Nothing
        Me.uiDelayTimer.DeviceNumZeroAllowed = False
        Me.uiDelayTimer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiDelayTimer.IgnoreDeviceAndSettingsRead = False
        Me.uiDelayTimer.IsValidObject = False
        Me.uiDelayTimer.Location = New System.Drawing.Point(10, 12)
        Me.uiDelayTimer.Margin = New System.Windows.Forms.Padding(0)
        Me.uiDelayTimer.Name = "uiDelayTimer"
        Me.uiDelayTimer.SideDescription = Nothing
        Me.uiDelayTimer.Size = New System.Drawing.Size(120, 36)
        Me.uiDelayTimer.TabIndex = 0
        Me.uiDelayTimer.TextBoxReadOnly = False
        Me.uiDelayTimer.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiDelayTimer.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiDelayTimer.Unit = Nothing
        '
        'uiControlTimeGroup
        '
        Me.uiControlTimeGroup.AutoSize = True
        Me.uiControlTimeGroup.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.uiControlTimeGroup.Controls.Add(Me.uiControlTimer)
        Me.uiControlTimeGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiControlTimeGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiControlTimeGroup.Location = New System.Drawing.Point(78, 291)
        Me.uiControlTimeGroup.Name = "uiControlTimeGroup"
        Me.uiControlTimeGroup.Size = New System.Drawing.Size(131, 66)
        Me.uiControlTimeGroup.TabIndex = 3
        Me.uiControlTimeGroup.TabStop = False
        '
        'uiControlTimer
        '
        Me.uiControlTimer.AllowUpDownArrows = True
        Me.uiControlTimer.AltSideDescription = Nothing
        Me.uiControlTimer.Description = "<Control Timer>"
        Me.uiControlTimer.DeviceData = Nothing
        Me.uiControlTimer.DeviceFormat = Nothing
        Me.uiControlTimer.DeviceNumIncrement = Nothing
        Me.uiControlTimer.DeviceNumMax = Nothing
        Me.uiControlTimer.DeviceNumMin = Nothing
        Me.uiControlTimer.DeviceNumZeroAllowed = False
        Me.uiControlTimer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiControlTimer.IgnoreDeviceAndSettingsRead = False
        Me.uiControlTimer.IsValidObject = False
        Me.uiControlTimer.Location = New System.Drawing.Point(8, 12)
        Me.uiControlTimer.Margin = New System.Windows.Forms.Padding(0)
        Me.uiControlTimer.Name = "uiControlTimer"
        Me.uiControlTimer.SideDescription = Nothing
        Me.uiControlTimer.Size = New System.Drawing.Size(120, 36)
        Me.uiControlTimer.TabIndex = 0
        Me.uiControlTimer.TextBoxReadOnly = False
        Me.uiControlTimer.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiControlTimer.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiControlTimer.Unit = Nothing
        '
        'uiGroundPickupGroup
        '
        Me.uiGroundPickupGroup.AutoSize = True
        Me.uiGroundPickupGroup.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.uiGroundPickupGroup.Controls.Add(Me.uiGroundPickup)
        Me.uiGroundPickupGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiGroundPickupGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiGroundPickupGroup.Location = New System.Drawing.Point(21, 222)
        Me.uiGroundPickupGroup.Name = "uiGroundPickupGroup"
        Me.uiGroundPickupGroup.Size = New System.Drawing.Size(177, 63)
        Me.uiGroundPickupGroup.TabIndex = 2
        Me.uiGroundPickupGroup.TabStop = False
        '
        'uiGroundPickup
        '
        Me.uiGroundPickup.AllowUpDownArrows = True
        Me.uiGroundPickup.AltSideDescription = Nothing
        Me.uiGroundPickup.Description = "<Ground Input Fault Detector>"
        Me.uiGroundPickup.DeviceData = Nothing
        Me.uiGroundPickup.DeviceFormat = Nothing
        Me.uiGroundPickup.DeviceNumIncrement = Nothing
        Me.uiGroundPickup.DeviceNumMax = Nothing
        Me.uiGroundPickup.DeviceNumMin = Nothing
        Me.uiGroundPickup.DeviceNumZeroAllowed = False
        Me.uiGroundPickup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiGroundPickup.IgnoreDeviceAndSettingsRead = False
        Me.uiGroundPickup.IsValidObject = False
        Me.uiGroundPickup.Location = New System.Drawing.Point(3, 9)
        Me.uiGroundPickup.Margin = New System.Windows.Forms.Padding(0)
        Me.uiGroundPickup.Name = "uiGroundPickup"
        Me.uiGroundPickup.SideDescription = Nothing
        Me.uiGroundPickup.Size = New System.Drawing.Size(171, 36)
        Me.uiGroundPickup.TabIndex = 0
        Me.uiGroundPickup.TextBoxReadOnly = False
        Me.uiGroundPickup.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiGroundPickup.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiGroundPickup.Unit = Nothing
        '
        'uiPhasePickupGroup
        '
        Me.uiPhasePickupGroup.AutoSize = True
        Me.uiPhasePickupGroup.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.uiPhasePickupGroup.Controls.Add(Me.uiPhasePickup)
        Me.uiPhasePickupGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiPhasePickupGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiPhasePickupGroup.Location = New System.Drawing.Point(21, 150)
        Me.uiPhasePickupGroup.Name = "uiPhasePickupGroup"
        Me.uiPhasePickupGroup.Size = New System.Drawing.Size(150, 66)
        Me.uiPhasePickupGroup.TabIndex = 1
        Me.uiPhasePickupGroup.TabStop = False
        '
        'uiPhasePickup
        '
        Me.uiPhasePickup.AllowUpDownArrows = True
        Me.uiPhasePickup.AltSideDescription = Nothing
        Me.uiPhasePickup.Description = "<Phase Fault Detector>"
        Me.uiPhasePickup.DeviceData = Nothing
        Me.uiPhasePickup.DeviceFormat = Nothing
        Me.uiPhasePickup.DeviceNumIncrement = Nothing
        Me.uiPhasePickup.DeviceNumMax = Nothing
        Me.uiPhasePickup.DeviceNumMin = Nothing
        Me.uiPhasePickup.DeviceNumZeroAllowed = False
        Me.uiPhasePickup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiPhasePickup.IgnoreDeviceAndSettingsRead = False
        Me.uiPhasePickup.IsValidObject = False
        Me.uiPhasePickup.Location = New System.Drawing.Point(8, 12)
        Me.uiPhasePickup.Margin = New System.Windows.Forms.Padding(0)
        Me.uiPhasePickup.Name = "uiPhasePickup"
        Me.uiPhasePickup.SideDescription = Nothing
        Me.uiPhasePickup.Size = New System.Drawing.Size(139, 36)
        Me.uiPhasePickup.TabIndex = 0
        Me.uiPhasePickup.TextBoxReadOnly = False
        Me.uiPhasePickup.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiPhasePickup.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiPhasePickup.Unit = Nothing
        '
        'PictureboxGates
        '
        Me.PictureboxGates.BackColor = System.Drawing.Color.Transparent
        Me.PictureboxGates.Image = CType(resources.GetObject("PictureboxGates.Image"), System.Drawing.Image)
        Me.PictureboxGates.Location = New System.Drawing.Point(5, 80)
        Me.PictureboxGates.Margin = New System.Windows.Forms.Padding(2)
        Me.PictureboxGates.Name = "PictureboxGates"
        Me.PictureboxGates.Size = New System.Drawing.Size(703, 294)
        Me.PictureboxGates.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureboxGates.TabIndex = 1
        Me.PictureboxGates.TabStop = False
        '
        'uiModePanel
        '
        Me.uiModePanel.AutoSize = True
        Me.uiModePanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.uiModePanel.Controls.Add(Me.Mode)
        Me.uiModePanel.Controls.Add(Me.uiSource)
        Me.uiModePanel.Location = New System.Drawing.Point(7, 20)
        Me.uiModePanel.Name = "uiModePanel"
        Me.uiModePanel.Size = New System.Drawing.Size(222, 46)
        Me.uiModePanel.TabIndex = 5
        '
        'Mode
        '
        Me.Mode.AutoResize = True
        Me.Mode.ComboBackColor = System.Drawing.SystemColors.Window
        Me.Mode.ComboBoxMinWidth = 100
        Me.Mode.ComboBoxSize = New System.Drawing.Size(100, 21)
        Me.Mode.Description = "<Mode>"
        Me.Mode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Mode.Location = New System.Drawing.Point(3, 3)
        Me.Mode.Name = "Mode"
        Me.Mode.OldState = 0
        Me.Mode.SelectedIndex = -1
        Me.Mode.SelectedItem = Nothing
        Me.Mode.Size = New System.Drawing.Size(100, 40)
        Me.Mode.TabIndex = 1
        Me.Mode.Tag1 = Nothing
        '
        'uiSource
        '
        Me.uiSource.AutoResize = True
        Me.uiSource.ColumnNumber = 2
        Me.uiSource.ComboBackColor = System.Drawing.SystemColors.Window
        Me.uiSource.ComboBoxMinWidth = 100
        Me.uiSource.ComboBoxSize = New System.Drawing.Size(100, 21)
        Me.uiSource.Description = "<Source>"
        Me.uiSource.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiSource.Location = New System.Drawing.Point(109, 3)
        Me.uiSource.Name = "uiSource"
        Me.uiSource.OldState = 0
        Me.uiSource.SelectedIndex = -1
        Me.uiSource.SelectedItem = Nothing
        Me.uiSource.Size = New System.Drawing.Size(110, 40)
        Me.uiSource.TabIndex = 2
        Me.uiSource.Tag1 = Nothing
        '
        '_50BFView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(744, 555)
        Me.Controls.Add(Me.MainGroupBox)
        Me.Controls.Add(Me.uiTitle)
        Me.DisableAutoFont = True
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "_50BFView"
        Me.TabText = "<_50BFView>"
        Me.Text = "<_50BFView>"
        Me.MainGroupBox.ResumeLayout(False)
        Me.MainGroupBox.PerformLayout()
        Me.uiDelayTimerGroup.ResumeLayout(False)
        Me.uiControlTimeGroup.ResumeLayout(False)
        Me.uiGroundPickupGroup.ResumeLayout(False)
        Me.uiPhasePickupGroup.ResumeLayout(False)
        CType(Me.PictureboxGates, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uiModePanel.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uiTitle As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents MainGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents uiDelayTimer As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiControlTimer As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiGroundPickup As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiPhasePickup As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiControlTimeGroup As System.Windows.Forms.GroupBox
    Friend WithEvents uiDelayTimerGroup As System.Windows.Forms.GroupBox
    Friend WithEvents uiPhasePickupGroup As System.Windows.Forms.GroupBox
    Friend WithEvents uiGroundPickupGroup As System.Windows.Forms.GroupBox
    Friend WithEvents uiModePanel As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Mode As Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
    Friend WithEvents uiSource As Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
    Friend WithEvents PictureboxGates As System.Windows.Forms.PictureBox
End Class
