<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PowerSystemView
    Inherits Basler.IXSATRO.MainLibrary.BaseSettingsView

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
        Me.uiMainResizingPanel = New Basler.IXSATRO.CustomControls.BaslerPanel()
        Me.uiMaxTorqueGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiMTNegSeqGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiMTZ2Angle = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiMTPosSeqGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiMTZ1Angle = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiMTZeroSeqGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiMTZ0Angle = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiPowerLineGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiPosSeqImpGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiZ1Angle = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiZ1Magnitude = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiZeroSeqImpGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiLineLengthGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiLineLength = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiPhaseRotationGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiPhaseRotation = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel()
        Me.uiNominalGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiNomAuxVoltage = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiNomPhaseCurrent1 = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiNomPhaseVoltage = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiNomFrequency = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.uiZ0Angle = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiZ0Magnitude = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiMainResizingPanel.SuspendLayout()
        Me.uiMaxTorqueGroup.SuspendLayout()
        Me.uiMTNegSeqGroup.SuspendLayout()
        Me.uiMTPosSeqGroup.SuspendLayout()
        Me.uiMTZeroSeqGroup.SuspendLayout()
        Me.uiPowerLineGroup.SuspendLayout()
        Me.uiPosSeqImpGroup.SuspendLayout()
        Me.uiZeroSeqImpGroup.SuspendLayout()
        Me.uiLineLengthGroup.SuspendLayout()
        Me.uiPhaseRotationGroup.SuspendLayout()
        Me.uiNominalGroup.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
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
        Me.uiTitle.Size = New System.Drawing.Size(142, 20)
        Me.uiTitle.TabIndex = 0
        Me.uiTitle.Text = "<Power System>"
        '
        'uiMainResizingPanel
        '
        Me.uiMainResizingPanel.ContainerIgnoreInvisibleControlSize = Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType.All
        Me.uiMainResizingPanel.ContainerNumberofColumns = 3
        Me.uiMainResizingPanel.Controls.Add(Me.uiMaxTorqueGroup)
        Me.uiMainResizingPanel.Controls.Add(Me.uiPowerLineGroup)
        Me.uiMainResizingPanel.Controls.Add(Me.uiPhaseRotationGroup)
        Me.uiMainResizingPanel.Controls.Add(Me.uiNominalGroup)
        Me.uiMainResizingPanel.Location = New System.Drawing.Point(12, 40)
        Me.uiMainResizingPanel.Name = "uiMainResizingPanel"
        Me.uiMainResizingPanel.Size = New System.Drawing.Size(828, 392)
        Me.uiMainResizingPanel.TabIndex = 1
        '
        'uiMaxTorqueGroup
        '
        Me.uiMaxTorqueGroup.ColumnNumber = 3
        Me.uiMaxTorqueGroup.Controls.Add(Me.uiMTNegSeqGroup)
        Me.uiMaxTorqueGroup.Controls.Add(Me.uiMTPosSeqGroup)
        Me.uiMaxTorqueGroup.Controls.Add(Me.uiMTZeroSeqGroup)
        Me.uiMaxTorqueGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiMaxTorqueGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiMaxTorqueGroup.Location = New System.Drawing.Point(516, 0)
        Me.uiMaxTorqueGroup.Name = "uiMaxTorqueGroup"
        Me.uiMaxTorqueGroup.Size = New System.Drawing.Size(272, 264)
        Me.uiMaxTorqueGroup.TabIndex = 3
        Me.uiMaxTorqueGroup.TabStop = False
        Me.uiMaxTorqueGroup.Text = "Maximum Torque Angle"
        '
        'uiMTNegSeqGroup
        '
        Me.uiMTNegSeqGroup.Controls.Add(Me.uiMTZ2Angle)
        Me.uiMTNegSeqGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiMTNegSeqGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiMTNegSeqGroup.Location = New System.Drawing.Point(16, 180)
        Me.uiMTNegSeqGroup.Name = "uiMTNegSeqGroup"
        Me.uiMTNegSeqGroup.Size = New System.Drawing.Size(240, 72)
        Me.uiMTNegSeqGroup.TabIndex = 2
        Me.uiMTNegSeqGroup.TabStop = False
        Me.uiMTNegSeqGroup.Text = "Negative Sequence"
        '
        'uiMTZ2Angle
        '
        Me.uiMTZ2Angle.AllowUpDownArrows = True
        Me.uiMTZ2Angle.AltSideDescription = Nothing
        Me.uiMTZ2Angle.Description = "<Z2 Angle (Degrees)>"
        Me.uiMTZ2Angle.DeviceData = Nothing
        Me.uiMTZ2Angle.DeviceFormat = Nothing
        Me.uiMTZ2Angle.DeviceNumIncrement = Nothing
        Me.uiMTZ2Angle.DeviceNumMax = Nothing
        Me.uiMTZ2Angle.DeviceNumMin = Nothing
        Me.uiMTZ2Angle.DeviceNumZeroAllowed = False
        Me.uiMTZ2Angle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiMTZ2Angle.IgnoreDeviceAndSettingsRead = False
        Me.uiMTZ2Angle.IsValidObject = False
        Me.uiMTZ2Angle.Location = New System.Drawing.Point(20, 24)
        Me.uiMTZ2Angle.Name = "uiMTZ2Angle"
        Me.uiMTZ2Angle.SideDescription = ""
        Me.uiMTZ2Angle.Size = New System.Drawing.Size(131, 36)
        Me.uiMTZ2Angle.TabIndex = 0
        Me.uiMTZ2Angle.TextBoxReadOnly = False
        Me.uiMTZ2Angle.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiMTZ2Angle.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiMTZ2Angle.Unit = Nothing
        '
        'uiMTPosSeqGroup
        '
        Me.uiMTPosSeqGroup.Controls.Add(Me.uiMTZ1Angle)
        Me.uiMTPosSeqGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiMTPosSeqGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiMTPosSeqGroup.Location = New System.Drawing.Point(16, 20)
        Me.uiMTPosSeqGroup.Name = "uiMTPosSeqGroup"
        Me.uiMTPosSeqGroup.Size = New System.Drawing.Size(240, 72)
        Me.uiMTPosSeqGroup.TabIndex = 0
        Me.uiMTPosSeqGroup.TabStop = False
        Me.uiMTPosSeqGroup.Text = "Positive Sequence"
        '
        'uiMTZ1Angle
        '
        Me.uiMTZ1Angle.AllowUpDownArrows = True
        Me.uiMTZ1Angle.AltSideDescription = Nothing
        Me.uiMTZ1Angle.Description = "<Z1 Angle (Degrees)>"
        Me.uiMTZ1Angle.DeviceData = Nothing
        Me.uiMTZ1Angle.DeviceFormat = Nothing
        Me.uiMTZ1Angle.DeviceNumIncrement = Nothing
        Me.uiMTZ1Angle.DeviceNumMax = Nothing
        Me.uiMTZ1Angle.DeviceNumMin = Nothing
        Me.uiMTZ1Angle.DeviceNumZeroAllowed = False
        Me.uiMTZ1Angle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiMTZ1Angle.IgnoreDeviceAndSettingsRead = False
        Me.uiMTZ1Angle.IsValidObject = False
        Me.uiMTZ1Angle.Location = New System.Drawing.Point(24, 24)
        Me.uiMTZ1Angle.Name = "uiMTZ1Angle"
        Me.uiMTZ1Angle.SideDescription = ""
        Me.uiMTZ1Angle.Size = New System.Drawing.Size(131, 36)
        Me.uiMTZ1Angle.TabIndex = 0
        Me.uiMTZ1Angle.TextBoxReadOnly = False
        Me.uiMTZ1Angle.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiMTZ1Angle.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiMTZ1Angle.Unit = Nothing
        '
        'uiMTZeroSeqGroup
        '
        Me.uiMTZeroSeqGroup.Controls.Add(Me.uiMTZ0Angle)
        Me.uiMTZeroSeqGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiMTZeroSeqGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiMTZeroSeqGroup.Location = New System.Drawing.Point(20, 100)
        Me.uiMTZeroSeqGroup.Name = "uiMTZeroSeqGroup"
        Me.uiMTZeroSeqGroup.Size = New System.Drawing.Size(240, 72)
        Me.uiMTZeroSeqGroup.TabIndex = 1
        Me.uiMTZeroSeqGroup.TabStop = False
        Me.uiMTZeroSeqGroup.Text = "Zero Sequence"
        '
        'uiMTZ0Angle
        '
        Me.uiMTZ0Angle.AllowUpDownArrows = True
        Me.uiMTZ0Angle.AltSideDescription = Nothing
        Me.uiMTZ0Angle.Description = "<Z0 Angle (Degrees)>"
        Me.uiMTZ0Angle.DeviceData = Nothing
        Me.uiMTZ0Angle.DeviceFormat = Nothing
        Me.uiMTZ0Angle.DeviceNumIncrement = Nothing
        Me.uiMTZ0Angle.DeviceNumMax = Nothing
        Me.uiMTZ0Angle.DeviceNumMin = Nothing
        Me.uiMTZ0Angle.DeviceNumZeroAllowed = False
        Me.uiMTZ0Angle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiMTZ0Angle.IgnoreDeviceAndSettingsRead = False
        Me.uiMTZ0Angle.IsValidObject = False
        Me.uiMTZ0Angle.Location = New System.Drawing.Point(20, 24)
        Me.uiMTZ0Angle.Name = "uiMTZ0Angle"
        Me.uiMTZ0Angle.SideDescription = ""
        Me.uiMTZ0Angle.Size = New System.Drawing.Size(131, 36)
        Me.uiMTZ0Angle.TabIndex = 0
        Me.uiMTZ0Angle.TextBoxReadOnly = False
        Me.uiMTZ0Angle.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiMTZ0Angle.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiMTZ0Angle.Unit = Nothing
        '
        'uiPowerLineGroup
        '
        Me.uiPowerLineGroup.ColumnNumber = 2
        Me.uiPowerLineGroup.Controls.Add(Me.uiPosSeqImpGroup)
        Me.uiPowerLineGroup.Controls.Add(Me.uiZeroSeqImpGroup)
        Me.uiPowerLineGroup.Controls.Add(Me.uiLineLengthGroup)
        Me.uiPowerLineGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiPowerLineGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiPowerLineGroup.Location = New System.Drawing.Point(224, 0)
        Me.uiPowerLineGroup.Name = "uiPowerLineGroup"
        Me.uiPowerLineGroup.Size = New System.Drawing.Size(272, 352)
        Me.uiPowerLineGroup.TabIndex = 2
        Me.uiPowerLineGroup.TabStop = False
        Me.uiPowerLineGroup.Text = "Power Line Parameters"
        '
        'uiPosSeqImpGroup
        '
        Me.uiPosSeqImpGroup.Controls.Add(Me.TableLayoutPanel2)
        Me.uiPosSeqImpGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiPosSeqImpGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiPosSeqImpGroup.Location = New System.Drawing.Point(16, 20)
        Me.uiPosSeqImpGroup.Name = "uiPosSeqImpGroup"
        Me.uiPosSeqImpGroup.Size = New System.Drawing.Size(240, 120)
        Me.uiPosSeqImpGroup.TabIndex = 0
        Me.uiPosSeqImpGroup.TabStop = False
        Me.uiPosSeqImpGroup.Text = "Positive Sequence Impedance"
        '
        'uiZ1Angle
        '
        Me.uiZ1Angle.AllowUpDownArrows = True
        Me.uiZ1Angle.AltSideDescription = Nothing
        Me.uiZ1Angle.Description = "<Z1 Angle (Degrees)>"
        Me.uiZ1Angle.DeviceData = Nothing
        Me.uiZ1Angle.DeviceFormat = Nothing
        Me.uiZ1Angle.DeviceNumIncrement = Nothing
        Me.uiZ1Angle.DeviceNumMax = Nothing
        Me.uiZ1Angle.DeviceNumMin = Nothing
        Me.uiZ1Angle.DeviceNumZeroAllowed = False
        Me.uiZ1Angle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiZ1Angle.IgnoreDeviceAndSettingsRead = False
        Me.uiZ1Angle.IsValidObject = False
        Me.uiZ1Angle.Location = New System.Drawing.Point(3, 45)
        Me.uiZ1Angle.Name = "uiZ1Angle"
        Me.uiZ1Angle.SideDescription = ""
        Me.uiZ1Angle.Size = New System.Drawing.Size(131, 36)
        Me.uiZ1Angle.TabIndex = 1
        Me.uiZ1Angle.TextBoxReadOnly = False
        Me.uiZ1Angle.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiZ1Angle.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiZ1Angle.Unit = Nothing
        '
        'uiZ1Magnitude
        '
        Me.uiZ1Magnitude.AllowUpDownArrows = True
        Me.uiZ1Magnitude.AltSideDescription = Nothing
        Me.uiZ1Magnitude.Description = "<Z1 Magnitude (Ohms)>"
        Me.uiZ1Magnitude.DeviceData = Nothing
        Me.uiZ1Magnitude.DeviceFormat = Nothing
        Me.uiZ1Magnitude.DeviceNumIncrement = Nothing
        Me.uiZ1Magnitude.DeviceNumMax = Nothing
        Me.uiZ1Magnitude.DeviceNumMin = Nothing
        Me.uiZ1Magnitude.DeviceNumZeroAllowed = False
        Me.uiZ1Magnitude.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiZ1Magnitude.IgnoreDeviceAndSettingsRead = False
        Me.uiZ1Magnitude.IsValidObject = False
        Me.uiZ1Magnitude.Location = New System.Drawing.Point(3, 3)
        Me.uiZ1Magnitude.Name = "uiZ1Magnitude"
        Me.uiZ1Magnitude.SideDescription = ""
        Me.uiZ1Magnitude.Size = New System.Drawing.Size(141, 36)
        Me.uiZ1Magnitude.TabIndex = 0
        Me.uiZ1Magnitude.TextBoxReadOnly = False
        Me.uiZ1Magnitude.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiZ1Magnitude.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiZ1Magnitude.Unit = Nothing
        '
        'uiZeroSeqImpGroup
        '
        Me.uiZeroSeqImpGroup.Controls.Add(Me.TableLayoutPanel3)
        Me.uiZeroSeqImpGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiZeroSeqImpGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiZeroSeqImpGroup.Location = New System.Drawing.Point(20, 148)
        Me.uiZeroSeqImpGroup.Name = "uiZeroSeqImpGroup"
        Me.uiZeroSeqImpGroup.Size = New System.Drawing.Size(240, 116)
        Me.uiZeroSeqImpGroup.TabIndex = 1
        Me.uiZeroSeqImpGroup.TabStop = False
        Me.uiZeroSeqImpGroup.Text = "Zero Sequence Impedance"
        '
        'uiLineLengthGroup
        '
        Me.uiLineLengthGroup.Controls.Add(Me.uiLineLength)
        Me.uiLineLengthGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiLineLengthGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiLineLengthGroup.Location = New System.Drawing.Point(16, 272)
        Me.uiLineLengthGroup.Name = "uiLineLengthGroup"
        Me.uiLineLengthGroup.Size = New System.Drawing.Size(240, 72)
        Me.uiLineLengthGroup.TabIndex = 2
        Me.uiLineLengthGroup.TabStop = False
        Me.uiLineLengthGroup.Text = "Line Length"
        '
        'uiLineLength
        '
        Me.uiLineLength.AllowUpDownArrows = True
        Me.uiLineLength.AltSideDescription = Nothing
        Me.uiLineLength.Description = "<Units (Miles, KiloMeters, Etc)>>"
        Me.uiLineLength.DeviceData = Nothing
        Me.uiLineLength.DeviceFormat = Nothing
        Me.uiLineLength.DeviceNumIncrement = Nothing
        Me.uiLineLength.DeviceNumMax = Nothing
        Me.uiLineLength.DeviceNumMin = Nothing
        Me.uiLineLength.DeviceNumZeroAllowed = False
        Me.uiLineLength.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiLineLength.IgnoreDeviceAndSettingsRead = False
        Me.uiLineLength.IsValidObject = False
        Me.uiLineLength.Location = New System.Drawing.Point(12, 24)
        Me.uiLineLength.Name = "uiLineLength"
        Me.uiLineLength.SideDescription = ""
        Me.uiLineLength.Size = New System.Drawing.Size(179, 36)
        Me.uiLineLength.TabIndex = 0
        Me.uiLineLength.TextBoxReadOnly = False
        Me.uiLineLength.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiLineLength.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiLineLength.Unit = Nothing
        '
        'uiPhaseRotationGroup
        '
        Me.uiPhaseRotationGroup.Controls.Add(Me.uiPhaseRotation)
        Me.uiPhaseRotationGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiPhaseRotationGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiPhaseRotationGroup.Location = New System.Drawing.Point(16, 227)
        Me.uiPhaseRotationGroup.Name = "uiPhaseRotationGroup"
        Me.uiPhaseRotationGroup.Size = New System.Drawing.Size(172, 72)
        Me.uiPhaseRotationGroup.TabIndex = 1
        Me.uiPhaseRotationGroup.TabStop = False
        Me.uiPhaseRotationGroup.Text = "Phase Rotation Setup"
        '
        'uiPhaseRotation
        '
        Me.uiPhaseRotation.AutoResize = True
        Me.uiPhaseRotation.ComboBackColor = System.Drawing.SystemColors.Window
        Me.uiPhaseRotation.ComboBoxMinWidth = 100
        Me.uiPhaseRotation.ComboBoxSize = New System.Drawing.Size(120, 21)
        Me.uiPhaseRotation.Description = "<Phase Rotation>"
        Me.uiPhaseRotation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiPhaseRotation.Location = New System.Drawing.Point(12, 24)
        Me.uiPhaseRotation.Name = "uiPhaseRotation"
        Me.uiPhaseRotation.OldState = 0
        Me.uiPhaseRotation.SelectedIndex = -1
        Me.uiPhaseRotation.SelectedItem = Nothing
        Me.uiPhaseRotation.Size = New System.Drawing.Size(130, 40)
        Me.uiPhaseRotation.TabIndex = 0
        Me.uiPhaseRotation.Tag1 = Nothing
        '
        'uiNominalGroup
        '
        Me.uiNominalGroup.Controls.Add(Me.TableLayoutPanel1)
        Me.uiNominalGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiNominalGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiNominalGroup.Location = New System.Drawing.Point(16, 0)
        Me.uiNominalGroup.Name = "uiNominalGroup"
        Me.uiNominalGroup.Size = New System.Drawing.Size(190, 221)
        Me.uiNominalGroup.TabIndex = 0
        Me.uiNominalGroup.TabStop = False
        Me.uiNominalGroup.Text = "Nominal Settings"
        '
        'uiNomAuxVoltage
        '
        Me.uiNomAuxVoltage.AllowUpDownArrows = True
        Me.uiNomAuxVoltage.AltSideDescription = Nothing
        Me.uiNomAuxVoltage.Description = "<Secondary Aux Voltage>"
        Me.uiNomAuxVoltage.DeviceData = Nothing
        Me.uiNomAuxVoltage.DeviceFormat = Nothing
        Me.uiNomAuxVoltage.DeviceNumIncrement = Nothing
        Me.uiNomAuxVoltage.DeviceNumMax = Nothing
        Me.uiNomAuxVoltage.DeviceNumMin = Nothing
        Me.uiNomAuxVoltage.DeviceNumZeroAllowed = False
        Me.uiNomAuxVoltage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiNomAuxVoltage.IgnoreDeviceAndSettingsRead = False
        Me.uiNomAuxVoltage.IsValidObject = False
        Me.uiNomAuxVoltage.Location = New System.Drawing.Point(3, 133)
        Me.uiNomAuxVoltage.Name = "uiNomAuxVoltage"
        Me.uiNomAuxVoltage.SideDescription = ""
        Me.uiNomAuxVoltage.Size = New System.Drawing.Size(150, 36)
        Me.uiNomAuxVoltage.TabIndex = 4
        Me.uiNomAuxVoltage.TextBoxReadOnly = False
        Me.uiNomAuxVoltage.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiNomAuxVoltage.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiNomAuxVoltage.Unit = Nothing
        '
        'uiNomPhaseCurrent1
        '
        Me.uiNomPhaseCurrent1.AllowUpDownArrows = True
        Me.uiNomPhaseCurrent1.AltSideDescription = Nothing
        Me.uiNomPhaseCurrent1.Description = "<Secondary Phase Current 1>"
        Me.uiNomPhaseCurrent1.DeviceData = Nothing
        Me.uiNomPhaseCurrent1.DeviceFormat = Nothing
        Me.uiNomPhaseCurrent1.DeviceNumIncrement = Nothing
        Me.uiNomPhaseCurrent1.DeviceNumMax = Nothing
        Me.uiNomPhaseCurrent1.DeviceNumMin = Nothing
        Me.uiNomPhaseCurrent1.DeviceNumZeroAllowed = False
        Me.uiNomPhaseCurrent1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiNomPhaseCurrent1.IgnoreDeviceAndSettingsRead = False
        Me.uiNomPhaseCurrent1.IsValidObject = False
        Me.uiNomPhaseCurrent1.Location = New System.Drawing.Point(3, 91)
        Me.uiNomPhaseCurrent1.Name = "uiNomPhaseCurrent1"
        Me.uiNomPhaseCurrent1.SideDescription = ""
        Me.uiNomPhaseCurrent1.Size = New System.Drawing.Size(169, 36)
        Me.uiNomPhaseCurrent1.TabIndex = 2
        Me.uiNomPhaseCurrent1.TextBoxReadOnly = False
        Me.uiNomPhaseCurrent1.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiNomPhaseCurrent1.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiNomPhaseCurrent1.Unit = Nothing
        '
        'uiNomPhaseVoltage
        '
        Me.uiNomPhaseVoltage.AllowUpDownArrows = True
        Me.uiNomPhaseVoltage.AltSideDescription = Nothing
        Me.uiNomPhaseVoltage.Description = "<Secondary Phase Voltage>"
        Me.uiNomPhaseVoltage.DeviceData = Nothing
        Me.uiNomPhaseVoltage.DeviceFormat = Nothing
        Me.uiNomPhaseVoltage.DeviceNumIncrement = Nothing
        Me.uiNomPhaseVoltage.DeviceNumMax = Nothing
        Me.uiNomPhaseVoltage.DeviceNumMin = Nothing
        Me.uiNomPhaseVoltage.DeviceNumZeroAllowed = False
        Me.uiNomPhaseVoltage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiNomPhaseVoltage.IgnoreDeviceAndSettingsRead = False
        Me.uiNomPhaseVoltage.IsValidObject = False
        Me.uiNomPhaseVoltage.Location = New System.Drawing.Point(3, 49)
        Me.uiNomPhaseVoltage.Name = "uiNomPhaseVoltage"
        Me.uiNomPhaseVoltage.SideDescription = ""
        Me.uiNomPhaseVoltage.Size = New System.Drawing.Size(162, 36)
        Me.uiNomPhaseVoltage.TabIndex = 1
        Me.uiNomPhaseVoltage.TextBoxReadOnly = False
        Me.uiNomPhaseVoltage.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiNomPhaseVoltage.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiNomPhaseVoltage.Unit = Nothing
        '
        'uiNomFrequency
        '
        Me.uiNomFrequency.AutoResize = True
        Me.uiNomFrequency.ComboBackColor = System.Drawing.SystemColors.Window
        Me.uiNomFrequency.ComboBoxMinWidth = 100
        Me.uiNomFrequency.ComboBoxSize = New System.Drawing.Size(120, 21)
        Me.uiNomFrequency.Description = "<Frequency>"
        Me.uiNomFrequency.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiNomFrequency.Location = New System.Drawing.Point(3, 3)
        Me.uiNomFrequency.Name = "uiNomFrequency"
        Me.uiNomFrequency.OldState = 0
        Me.uiNomFrequency.SelectedIndex = -1
        Me.uiNomFrequency.SelectedItem = Nothing
        Me.uiNomFrequency.Size = New System.Drawing.Size(130, 40)
        Me.uiNomFrequency.TabIndex = 0
        Me.uiNomFrequency.Tag1 = Nothing
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.uiNomAuxVoltage, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.uiNomFrequency, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.uiNomPhaseCurrent1, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.uiNomPhaseVoltage, 0, 1)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(6, 21)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(175, 172)
        Me.TableLayoutPanel1.TabIndex = 2
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.Controls.Add(Me.uiZ1Magnitude, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.uiZ1Angle, 0, 1)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(24, 21)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(147, 84)
        Me.TableLayoutPanel2.TabIndex = 2
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.AutoSize = True
        Me.TableLayoutPanel3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.Controls.Add(Me.uiZ0Magnitude, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.uiZ0Angle, 0, 1)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(20, 18)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 2
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(147, 84)
        Me.TableLayoutPanel3.TabIndex = 2
        '
        'uiZ0Angle
        '
        Me.uiZ0Angle.AllowUpDownArrows = True
        Me.uiZ0Angle.AltSideDescription = Nothing
        Me.uiZ0Angle.Description = "<Z0 Angle (Degrees)>"
        Me.uiZ0Angle.DeviceData = Nothing
        Me.uiZ0Angle.DeviceFormat = Nothing
        Me.uiZ0Angle.DeviceNumIncrement = Nothing
        Me.uiZ0Angle.DeviceNumMax = Nothing
        Me.uiZ0Angle.DeviceNumMin = Nothing
        Me.uiZ0Angle.DeviceNumZeroAllowed = False
        Me.uiZ0Angle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiZ0Angle.IgnoreDeviceAndSettingsRead = False
        Me.uiZ0Angle.IsValidObject = False
        Me.uiZ0Angle.Location = New System.Drawing.Point(3, 45)
        Me.uiZ0Angle.Name = "uiZ0Angle"
        Me.uiZ0Angle.SideDescription = ""
        Me.uiZ0Angle.Size = New System.Drawing.Size(131, 36)
        Me.uiZ0Angle.TabIndex = 1
        Me.uiZ0Angle.TextBoxReadOnly = False
        Me.uiZ0Angle.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiZ0Angle.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiZ0Angle.Unit = Nothing
        '
        'uiZ0Magnitude
        '
        Me.uiZ0Magnitude.AllowUpDownArrows = True
        Me.uiZ0Magnitude.AltSideDescription = Nothing
        Me.uiZ0Magnitude.Description = "<Z0 Magnitude (Ohms)>"
        Me.uiZ0Magnitude.DeviceData = Nothing
        Me.uiZ0Magnitude.DeviceFormat = Nothing
        Me.uiZ0Magnitude.DeviceNumIncrement = Nothing
        Me.uiZ0Magnitude.DeviceNumMax = Nothing
        Me.uiZ0Magnitude.DeviceNumMin = Nothing
        Me.uiZ0Magnitude.DeviceNumZeroAllowed = False
        Me.uiZ0Magnitude.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiZ0Magnitude.IgnoreDeviceAndSettingsRead = False
        Me.uiZ0Magnitude.IsValidObject = False
        Me.uiZ0Magnitude.Location = New System.Drawing.Point(3, 3)
        Me.uiZ0Magnitude.Name = "uiZ0Magnitude"
        Me.uiZ0Magnitude.SideDescription = ""
        Me.uiZ0Magnitude.Size = New System.Drawing.Size(141, 36)
        Me.uiZ0Magnitude.TabIndex = 0
        Me.uiZ0Magnitude.TextBoxReadOnly = False
        Me.uiZ0Magnitude.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiZ0Magnitude.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiZ0Magnitude.Unit = Nothing
        '
        'PowerSystemView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(969, 481)
        Me.Controls.Add(Me.uiMainResizingPanel)
        Me.Controls.Add(Me.uiTitle)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "PowerSystemView"
        Me.TabText = "<PowerSystemView>"
        Me.Text = "<PowerSystemView>"
        Me.uiMainResizingPanel.ResumeLayout(False)
        Me.uiMaxTorqueGroup.ResumeLayout(False)
        Me.uiMTNegSeqGroup.ResumeLayout(False)
        Me.uiMTPosSeqGroup.ResumeLayout(False)
        Me.uiMTZeroSeqGroup.ResumeLayout(False)
        Me.uiPowerLineGroup.ResumeLayout(False)
        Me.uiPosSeqImpGroup.ResumeLayout(False)
        Me.uiPosSeqImpGroup.PerformLayout()
        Me.uiZeroSeqImpGroup.ResumeLayout(False)
        Me.uiZeroSeqImpGroup.PerformLayout()
        Me.uiLineLengthGroup.ResumeLayout(False)
        Me.uiPhaseRotationGroup.ResumeLayout(False)
        Me.uiNominalGroup.ResumeLayout(False)
        Me.uiNominalGroup.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uiTitle As Basler.IXSATRO.CustomControls.BaslerTitle
    Friend WithEvents uiMainResizingPanel As Basler.IXSATRO.CustomControls.BaslerPanel
    Friend WithEvents uiPowerLineGroup As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiPhaseRotationGroup As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiNominalGroup As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiPosSeqImpGroup As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiZeroSeqImpGroup As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiLineLengthGroup As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiZ1Angle As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiZ1Magnitude As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiLineLength As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiMaxTorqueGroup As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiMTPosSeqGroup As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiMTZ1Angle As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiMTZeroSeqGroup As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiMTZ0Angle As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiPhaseRotation As Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
    Friend WithEvents uiNomAuxVoltage As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiNomPhaseCurrent1 As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiNomPhaseVoltage As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiNomFrequency As Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
    Friend WithEvents uiMTNegSeqGroup As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiMTZ2Angle As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents uiZ0Magnitude As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiZ0Angle As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
End Class
