<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PowerSystemView
    Inherits MainLibrary.BaseSettingsView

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
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PowerSystemView))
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
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.uiZ1Angle = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiZ1Magnitude = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiZeroSeqImpGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.uiZ0Angle = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiZ0Magnitude = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiLineLengthGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.uiLineLength = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiPhaseRotationGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.uiPhaseRotation = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel()
        Me.uiNominalGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.uiPowerPolarity = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel()
        Me.uiNomFrequency = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel()
        Me.uiNomAuxVoltage = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiNomPhaseCurrent2 = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiNomPhaseVoltage = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiNomPhaseCurrent1 = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel()
        Me.uiMaxTorqueGroup2 = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiMTNegSeqGroup2 = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiMTZ2Angle2 = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiMTPosSeqGroup2 = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiMTZ1Angle2 = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiMTZeroSeqGroup2 = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiMTZ0Angle2 = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiMainResizingPanel.SuspendLayout()
        Me.uiMaxTorqueGroup.SuspendLayout()
        Me.uiMTNegSeqGroup.SuspendLayout()
        Me.uiMTPosSeqGroup.SuspendLayout()
        Me.uiMTZeroSeqGroup.SuspendLayout()
        Me.uiPowerLineGroup.SuspendLayout()
        Me.uiPosSeqImpGroup.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.uiZeroSeqImpGroup.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.uiLineLengthGroup.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.uiPhaseRotationGroup.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.uiNominalGroup.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.uiMaxTorqueGroup2.SuspendLayout()
        Me.uiMTNegSeqGroup2.SuspendLayout()
        Me.uiMTPosSeqGroup2.SuspendLayout()
        Me.uiMTZeroSeqGroup2.SuspendLayout()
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
        'uiTitle
        '
        resources.ApplyResources(Me.uiTitle, "uiTitle")
        Me.uiTitle.Name = "uiTitle"
        '
        'uiMainResizingPanel
        '
        Me.uiMainResizingPanel.ContainerIgnoreInvisibleControlSize = Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType.Both
        Me.uiMainResizingPanel.ContainerNumberofColumns = 3
        Me.uiMainResizingPanel.Controls.Add(Me.uiMaxTorqueGroup2)
        Me.uiMainResizingPanel.Controls.Add(Me.uiMaxTorqueGroup)
        Me.uiMainResizingPanel.Controls.Add(Me.uiPowerLineGroup)
        Me.uiMainResizingPanel.Controls.Add(Me.uiPhaseRotationGroup)
        Me.uiMainResizingPanel.Controls.Add(Me.uiNominalGroup)
        resources.ApplyResources(Me.uiMainResizingPanel, "uiMainResizingPanel")
        Me.uiMainResizingPanel.Name = "uiMainResizingPanel"
        '
        'uiMaxTorqueGroup
        '
        Me.uiMaxTorqueGroup.ColumnNumber = 3
        Me.uiMaxTorqueGroup.Controls.Add(Me.uiMTNegSeqGroup)
        Me.uiMaxTorqueGroup.Controls.Add(Me.uiMTPosSeqGroup)
        Me.uiMaxTorqueGroup.Controls.Add(Me.uiMTZeroSeqGroup)
        Me.uiMaxTorqueGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiMaxTorqueGroup, "uiMaxTorqueGroup")
        Me.uiMaxTorqueGroup.Name = "uiMaxTorqueGroup"
        Me.uiMaxTorqueGroup.TabStop = False
        '
        'uiMTNegSeqGroup
        '
        Me.uiMTNegSeqGroup.Controls.Add(Me.uiMTZ2Angle)
        Me.uiMTNegSeqGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiMTNegSeqGroup, "uiMTNegSeqGroup")
        Me.uiMTNegSeqGroup.Name = "uiMTNegSeqGroup"
        Me.uiMTNegSeqGroup.TabStop = False
        '
        'uiMTZ2Angle
        '
        Me.uiMTZ2Angle.AllowUpDownArrows = True
        Me.uiMTZ2Angle.AlternateUnitFormat = Nothing
        resources.ApplyResources(Me.uiMTZ2Angle, "uiMTZ2Angle")
        Me.uiMTZ2Angle.BackColor = System.Drawing.SystemColors.Control
        Me.uiMTZ2Angle.DeviceData = Nothing
        Me.uiMTZ2Angle.DeviceFormat = Nothing
        Me.uiMTZ2Angle.DeviceNumIncrement = Nothing
        Me.uiMTZ2Angle.DeviceNumMax = Nothing
        Me.uiMTZ2Angle.DeviceNumMin = Nothing
        Me.uiMTZ2Angle.DeviceNumZeroAllowed = False
        Me.uiMTZ2Angle.HideUnit = False
        Me.uiMTZ2Angle.IgnoreDeviceAndSettingsRead = False
        Me.uiMTZ2Angle.IsValidObject = False
        Me.uiMTZ2Angle.Name = "uiMTZ2Angle"
        Me.uiMTZ2Angle.SpecialAltDisplayUnit = Nothing
        Me.uiMTZ2Angle.SpecialDisplayUnit = Nothing
        Me.uiMTZ2Angle.TextBoxReadOnly = False
        Me.uiMTZ2Angle.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiMTZ2Angle.TextBoxSize = New System.Drawing.Size(76, 20)
        Me.uiMTZ2Angle.Unit = Nothing
        Me.uiMTZ2Angle.UnitFormat = Nothing
        Me.uiMTZ2Angle.UseSpecialDisplayUnit = False
        '
        'uiMTPosSeqGroup
        '
        Me.uiMTPosSeqGroup.Controls.Add(Me.uiMTZ1Angle)
        Me.uiMTPosSeqGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiMTPosSeqGroup, "uiMTPosSeqGroup")
        Me.uiMTPosSeqGroup.Name = "uiMTPosSeqGroup"
        Me.uiMTPosSeqGroup.TabStop = False
        '
        'uiMTZ1Angle
        '
        Me.uiMTZ1Angle.AllowUpDownArrows = True
        Me.uiMTZ1Angle.AlternateUnitFormat = Nothing
        resources.ApplyResources(Me.uiMTZ1Angle, "uiMTZ1Angle")
        Me.uiMTZ1Angle.BackColor = System.Drawing.SystemColors.Control
        Me.uiMTZ1Angle.DeviceData = Nothing
        Me.uiMTZ1Angle.DeviceFormat = Nothing
        Me.uiMTZ1Angle.DeviceNumIncrement = Nothing
        Me.uiMTZ1Angle.DeviceNumMax = Nothing
        Me.uiMTZ1Angle.DeviceNumMin = Nothing
        Me.uiMTZ1Angle.DeviceNumZeroAllowed = False
        Me.uiMTZ1Angle.HideUnit = False
        Me.uiMTZ1Angle.IgnoreDeviceAndSettingsRead = False
        Me.uiMTZ1Angle.IsValidObject = False
        Me.uiMTZ1Angle.Name = "uiMTZ1Angle"
        Me.uiMTZ1Angle.SpecialAltDisplayUnit = Nothing
        Me.uiMTZ1Angle.SpecialDisplayUnit = Nothing
        Me.uiMTZ1Angle.TextBoxReadOnly = False
        Me.uiMTZ1Angle.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiMTZ1Angle.TextBoxSize = New System.Drawing.Size(76, 20)
        Me.uiMTZ1Angle.Unit = Nothing
        Me.uiMTZ1Angle.UnitFormat = Nothing
        Me.uiMTZ1Angle.UseSpecialDisplayUnit = False
        '
        'uiMTZeroSeqGroup
        '
        Me.uiMTZeroSeqGroup.Controls.Add(Me.uiMTZ0Angle)
        Me.uiMTZeroSeqGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiMTZeroSeqGroup, "uiMTZeroSeqGroup")
        Me.uiMTZeroSeqGroup.Name = "uiMTZeroSeqGroup"
        Me.uiMTZeroSeqGroup.TabStop = False
        '
        'uiMTZ0Angle
        '
        Me.uiMTZ0Angle.AllowUpDownArrows = True
        Me.uiMTZ0Angle.AlternateUnitFormat = Nothing
        resources.ApplyResources(Me.uiMTZ0Angle, "uiMTZ0Angle")
        Me.uiMTZ0Angle.BackColor = System.Drawing.SystemColors.Control
        Me.uiMTZ0Angle.DeviceData = Nothing
        Me.uiMTZ0Angle.DeviceFormat = Nothing
        Me.uiMTZ0Angle.DeviceNumIncrement = Nothing
        Me.uiMTZ0Angle.DeviceNumMax = Nothing
        Me.uiMTZ0Angle.DeviceNumMin = Nothing
        Me.uiMTZ0Angle.DeviceNumZeroAllowed = False
        Me.uiMTZ0Angle.HideUnit = False
        Me.uiMTZ0Angle.IgnoreDeviceAndSettingsRead = False
        Me.uiMTZ0Angle.IsValidObject = False
        Me.uiMTZ0Angle.Name = "uiMTZ0Angle"
        Me.uiMTZ0Angle.SpecialAltDisplayUnit = Nothing
        Me.uiMTZ0Angle.SpecialDisplayUnit = Nothing
        Me.uiMTZ0Angle.TextBoxReadOnly = False
        Me.uiMTZ0Angle.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiMTZ0Angle.TextBoxSize = New System.Drawing.Size(76, 20)
        Me.uiMTZ0Angle.Unit = Nothing
        Me.uiMTZ0Angle.UnitFormat = Nothing
        Me.uiMTZ0Angle.UseSpecialDisplayUnit = False
        '
        'uiPowerLineGroup
        '
        Me.uiPowerLineGroup.ColumnNumber = 2
        Me.uiPowerLineGroup.Controls.Add(Me.uiPosSeqImpGroup)
        Me.uiPowerLineGroup.Controls.Add(Me.uiZeroSeqImpGroup)
        Me.uiPowerLineGroup.Controls.Add(Me.uiLineLengthGroup)
        Me.uiPowerLineGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiPowerLineGroup, "uiPowerLineGroup")
        Me.uiPowerLineGroup.Name = "uiPowerLineGroup"
        Me.uiPowerLineGroup.TabStop = False
        '
        'uiPosSeqImpGroup
        '
        Me.uiPosSeqImpGroup.Controls.Add(Me.TableLayoutPanel2)
        Me.uiPosSeqImpGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiPosSeqImpGroup, "uiPosSeqImpGroup")
        Me.uiPosSeqImpGroup.Name = "uiPosSeqImpGroup"
        Me.uiPosSeqImpGroup.TabStop = False
        '
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.Controls.Add(Me.uiZ1Angle, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.uiZ1Magnitude, 0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'uiZ1Angle
        '
        Me.uiZ1Angle.AllowUpDownArrows = True
        Me.uiZ1Angle.AlternateUnitFormat = Nothing
        resources.ApplyResources(Me.uiZ1Angle, "uiZ1Angle")
        Me.uiZ1Angle.BackColor = System.Drawing.SystemColors.Control
        Me.uiZ1Angle.DeviceData = Nothing
        Me.uiZ1Angle.DeviceFormat = Nothing
        Me.uiZ1Angle.DeviceNumIncrement = Nothing
        Me.uiZ1Angle.DeviceNumMax = Nothing
        Me.uiZ1Angle.DeviceNumMin = Nothing
        Me.uiZ1Angle.DeviceNumZeroAllowed = False
        Me.uiZ1Angle.HideUnit = False
        Me.uiZ1Angle.IgnoreDeviceAndSettingsRead = False
        Me.uiZ1Angle.IsValidObject = False
        Me.uiZ1Angle.Name = "uiZ1Angle"
        Me.uiZ1Angle.SpecialAltDisplayUnit = Nothing
        Me.uiZ1Angle.SpecialDisplayUnit = Nothing
        Me.uiZ1Angle.TextBoxReadOnly = False
        Me.uiZ1Angle.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiZ1Angle.TextBoxSize = New System.Drawing.Size(76, 20)
        Me.uiZ1Angle.Unit = Nothing
        Me.uiZ1Angle.UnitFormat = Nothing
        Me.uiZ1Angle.UseSpecialDisplayUnit = False
        '
        'uiZ1Magnitude
        '
        Me.uiZ1Magnitude.AllowUpDownArrows = True
        Me.uiZ1Magnitude.AlternateUnitFormat = Nothing
        resources.ApplyResources(Me.uiZ1Magnitude, "uiZ1Magnitude")
        Me.uiZ1Magnitude.BackColor = System.Drawing.SystemColors.Control
        Me.uiZ1Magnitude.DeviceData = Nothing
        Me.uiZ1Magnitude.DeviceFormat = Nothing
        Me.uiZ1Magnitude.DeviceNumIncrement = Nothing
        Me.uiZ1Magnitude.DeviceNumMax = Nothing
        Me.uiZ1Magnitude.DeviceNumMin = Nothing
        Me.uiZ1Magnitude.DeviceNumZeroAllowed = False
        Me.uiZ1Magnitude.HideUnit = False
        Me.uiZ1Magnitude.IgnoreDeviceAndSettingsRead = False
        Me.uiZ1Magnitude.IsValidObject = False
        Me.uiZ1Magnitude.Name = "uiZ1Magnitude"
        Me.uiZ1Magnitude.SpecialAltDisplayUnit = Nothing
        Me.uiZ1Magnitude.SpecialDisplayUnit = Nothing
        Me.uiZ1Magnitude.TextBoxReadOnly = False
        Me.uiZ1Magnitude.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiZ1Magnitude.TextBoxSize = New System.Drawing.Size(76, 20)
        Me.uiZ1Magnitude.Unit = Nothing
        Me.uiZ1Magnitude.UnitFormat = Nothing
        Me.uiZ1Magnitude.UseSpecialDisplayUnit = False
        '
        'uiZeroSeqImpGroup
        '
        Me.uiZeroSeqImpGroup.Controls.Add(Me.TableLayoutPanel3)
        Me.uiZeroSeqImpGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiZeroSeqImpGroup, "uiZeroSeqImpGroup")
        Me.uiZeroSeqImpGroup.Name = "uiZeroSeqImpGroup"
        Me.uiZeroSeqImpGroup.TabStop = False
        '
        'TableLayoutPanel3
        '
        resources.ApplyResources(Me.TableLayoutPanel3, "TableLayoutPanel3")
        Me.TableLayoutPanel3.Controls.Add(Me.uiZ0Angle, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.uiZ0Magnitude, 0, 0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        '
        'uiZ0Angle
        '
        Me.uiZ0Angle.AllowUpDownArrows = True
        Me.uiZ0Angle.AlternateUnitFormat = Nothing
        resources.ApplyResources(Me.uiZ0Angle, "uiZ0Angle")
        Me.uiZ0Angle.BackColor = System.Drawing.SystemColors.Control
        Me.uiZ0Angle.DeviceData = Nothing
        Me.uiZ0Angle.DeviceFormat = Nothing
        Me.uiZ0Angle.DeviceNumIncrement = Nothing
        Me.uiZ0Angle.DeviceNumMax = Nothing
        Me.uiZ0Angle.DeviceNumMin = Nothing
        Me.uiZ0Angle.DeviceNumZeroAllowed = False
        Me.uiZ0Angle.HideUnit = False
        Me.uiZ0Angle.IgnoreDeviceAndSettingsRead = False
        Me.uiZ0Angle.IsValidObject = False
        Me.uiZ0Angle.Name = "uiZ0Angle"
        Me.uiZ0Angle.SpecialAltDisplayUnit = Nothing
        Me.uiZ0Angle.SpecialDisplayUnit = Nothing
        Me.uiZ0Angle.TextBoxReadOnly = False
        Me.uiZ0Angle.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiZ0Angle.TextBoxSize = New System.Drawing.Size(76, 20)
        Me.uiZ0Angle.Unit = Nothing
        Me.uiZ0Angle.UnitFormat = Nothing
        Me.uiZ0Angle.UseSpecialDisplayUnit = False
        '
        'uiZ0Magnitude
        '
        Me.uiZ0Magnitude.AllowUpDownArrows = True
        Me.uiZ0Magnitude.AlternateUnitFormat = Nothing
        resources.ApplyResources(Me.uiZ0Magnitude, "uiZ0Magnitude")
        Me.uiZ0Magnitude.BackColor = System.Drawing.SystemColors.Control
        Me.uiZ0Magnitude.DeviceData = Nothing
        Me.uiZ0Magnitude.DeviceFormat = Nothing
        Me.uiZ0Magnitude.DeviceNumIncrement = Nothing
        Me.uiZ0Magnitude.DeviceNumMax = Nothing
        Me.uiZ0Magnitude.DeviceNumMin = Nothing
        Me.uiZ0Magnitude.DeviceNumZeroAllowed = False
        Me.uiZ0Magnitude.HideUnit = False
        Me.uiZ0Magnitude.IgnoreDeviceAndSettingsRead = False
        Me.uiZ0Magnitude.IsValidObject = False
        Me.uiZ0Magnitude.Name = "uiZ0Magnitude"
        Me.uiZ0Magnitude.SpecialAltDisplayUnit = Nothing
        Me.uiZ0Magnitude.SpecialDisplayUnit = Nothing
        Me.uiZ0Magnitude.TextBoxReadOnly = False
        Me.uiZ0Magnitude.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiZ0Magnitude.TextBoxSize = New System.Drawing.Size(76, 20)
        Me.uiZ0Magnitude.Unit = Nothing
        Me.uiZ0Magnitude.UnitFormat = Nothing
        Me.uiZ0Magnitude.UseSpecialDisplayUnit = False
        '
        'uiLineLengthGroup
        '
        Me.uiLineLengthGroup.Controls.Add(Me.TableLayoutPanel4)
        Me.uiLineLengthGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiLineLengthGroup, "uiLineLengthGroup")
        Me.uiLineLengthGroup.Name = "uiLineLengthGroup"
        Me.uiLineLengthGroup.TabStop = False
        '
        'TableLayoutPanel4
        '
        resources.ApplyResources(Me.TableLayoutPanel4, "TableLayoutPanel4")
        Me.TableLayoutPanel4.Controls.Add(Me.uiLineLength, 0, 0)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        '
        'uiLineLength
        '
        Me.uiLineLength.AllowUpDownArrows = True
        Me.uiLineLength.AlternateUnitFormat = Nothing
        resources.ApplyResources(Me.uiLineLength, "uiLineLength")
        Me.uiLineLength.BackColor = System.Drawing.SystemColors.Control
        Me.uiLineLength.DeviceData = Nothing
        Me.uiLineLength.DeviceFormat = Nothing
        Me.uiLineLength.DeviceNumIncrement = Nothing
        Me.uiLineLength.DeviceNumMax = Nothing
        Me.uiLineLength.DeviceNumMin = Nothing
        Me.uiLineLength.DeviceNumZeroAllowed = False
        Me.uiLineLength.HideUnit = False
        Me.uiLineLength.IgnoreDeviceAndSettingsRead = False
        Me.uiLineLength.IsValidObject = False
        Me.uiLineLength.Name = "uiLineLength"
        Me.uiLineLength.SpecialAltDisplayUnit = Nothing
        Me.uiLineLength.SpecialDisplayUnit = Nothing
        Me.uiLineLength.TextBoxReadOnly = False
        Me.uiLineLength.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiLineLength.TextBoxSize = New System.Drawing.Size(76, 20)
        Me.uiLineLength.Unit = Nothing
        Me.uiLineLength.UnitFormat = Nothing
        Me.uiLineLength.UseSpecialDisplayUnit = False
        '
        'uiPhaseRotationGroup
        '
        Me.uiPhaseRotationGroup.Controls.Add(Me.TableLayoutPanel5)
        Me.uiPhaseRotationGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiPhaseRotationGroup, "uiPhaseRotationGroup")
        Me.uiPhaseRotationGroup.Name = "uiPhaseRotationGroup"
        Me.uiPhaseRotationGroup.TabStop = False
        '
        'TableLayoutPanel5
        '
        resources.ApplyResources(Me.TableLayoutPanel5, "TableLayoutPanel5")
        Me.TableLayoutPanel5.Controls.Add(Me.uiPhaseRotation, 0, 0)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        '
        'uiPhaseRotation
        '
        Me.uiPhaseRotation.AutoResize = True
        resources.ApplyResources(Me.uiPhaseRotation, "uiPhaseRotation")
        Me.uiPhaseRotation.BackColor = System.Drawing.SystemColors.Control
        Me.uiPhaseRotation.ComboBackColor = System.Drawing.SystemColors.Window
        Me.uiPhaseRotation.ComboBoxMinWidth = 100
        Me.uiPhaseRotation.ComboBoxSize = New System.Drawing.Size(91, 21)
        Me.uiPhaseRotation.DisabledWhileUpdatingDevice = False
        Me.uiPhaseRotation.Name = "uiPhaseRotation"
        Me.uiPhaseRotation.OldState = 0
        Me.uiPhaseRotation.SelectedIndex = -1
        Me.uiPhaseRotation.SelectedItem = Nothing
        Me.uiPhaseRotation.Tag1 = Nothing
        '
        'uiNominalGroup
        '
        Me.uiNominalGroup.Controls.Add(Me.TableLayoutPanel1)
        Me.uiNominalGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiNominalGroup, "uiNominalGroup")
        Me.uiNominalGroup.Name = "uiNominalGroup"
        Me.uiNominalGroup.TabStop = False
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.uiPowerPolarity, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.uiNomFrequency, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.uiNomAuxVoltage, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.uiNomPhaseCurrent2, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.uiNomPhaseVoltage, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.uiNomPhaseCurrent1, 0, 2)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'uiPowerPolarity
        '
        Me.uiPowerPolarity.AutoResize = True
        resources.ApplyResources(Me.uiPowerPolarity, "uiPowerPolarity")
        Me.uiPowerPolarity.BackColor = System.Drawing.SystemColors.Control
        Me.uiPowerPolarity.ComboBackColor = System.Drawing.SystemColors.Window
        Me.uiPowerPolarity.ComboBoxMinWidth = 100
        Me.uiPowerPolarity.ComboBoxSize = New System.Drawing.Size(76, 21)
        Me.uiPowerPolarity.DisabledWhileUpdatingDevice = False
        Me.uiPowerPolarity.Name = "uiPowerPolarity"
        Me.uiPowerPolarity.OldState = 0
        Me.uiPowerPolarity.SelectedIndex = -1
        Me.uiPowerPolarity.SelectedItem = Nothing
        Me.uiPowerPolarity.Tag1 = Nothing
        '
        'uiNomFrequency
        '
        Me.uiNomFrequency.AutoResize = True
        resources.ApplyResources(Me.uiNomFrequency, "uiNomFrequency")
        Me.uiNomFrequency.BackColor = System.Drawing.SystemColors.Control
        Me.uiNomFrequency.ComboBackColor = System.Drawing.SystemColors.Window
        Me.uiNomFrequency.ComboBoxMinWidth = 100
        Me.uiNomFrequency.ComboBoxSize = New System.Drawing.Size(91, 21)
        Me.uiNomFrequency.DisabledWhileUpdatingDevice = False
        Me.uiNomFrequency.Name = "uiNomFrequency"
        Me.uiNomFrequency.OldState = 0
        Me.uiNomFrequency.SelectedIndex = -1
        Me.uiNomFrequency.SelectedItem = Nothing
        Me.uiNomFrequency.Tag1 = Nothing
        '
        'uiNomAuxVoltage
        '
        Me.uiNomAuxVoltage.AllowUpDownArrows = True
        Me.uiNomAuxVoltage.AlternateUnitFormat = Nothing
        resources.ApplyResources(Me.uiNomAuxVoltage, "uiNomAuxVoltage")
        Me.uiNomAuxVoltage.BackColor = System.Drawing.SystemColors.Control
        Me.uiNomAuxVoltage.DeviceData = Nothing
        Me.uiNomAuxVoltage.DeviceFormat = Nothing
        Me.uiNomAuxVoltage.DeviceNumIncrement = Nothing
        Me.uiNomAuxVoltage.DeviceNumMax = Nothing
        Me.uiNomAuxVoltage.DeviceNumMin = Nothing
        Me.uiNomAuxVoltage.DeviceNumZeroAllowed = False
        Me.uiNomAuxVoltage.HideUnit = False
        Me.uiNomAuxVoltage.IgnoreDeviceAndSettingsRead = False
        Me.uiNomAuxVoltage.IsValidObject = False
        Me.uiNomAuxVoltage.Name = "uiNomAuxVoltage"
        Me.uiNomAuxVoltage.SpecialAltDisplayUnit = Nothing
        Me.uiNomAuxVoltage.SpecialDisplayUnit = Nothing
        Me.uiNomAuxVoltage.TextBoxReadOnly = False
        Me.uiNomAuxVoltage.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiNomAuxVoltage.TextBoxSize = New System.Drawing.Size(76, 20)
        Me.uiNomAuxVoltage.Unit = Nothing
        Me.uiNomAuxVoltage.UnitFormat = Nothing
        Me.uiNomAuxVoltage.UseSpecialDisplayUnit = False
        '
        'uiNomPhaseCurrent2
        '
        Me.uiNomPhaseCurrent2.AllowUpDownArrows = True
        Me.uiNomPhaseCurrent2.AlternateUnitFormat = Nothing
        resources.ApplyResources(Me.uiNomPhaseCurrent2, "uiNomPhaseCurrent2")
        Me.uiNomPhaseCurrent2.BackColor = System.Drawing.SystemColors.Control
        Me.uiNomPhaseCurrent2.DeviceData = Nothing
        Me.uiNomPhaseCurrent2.DeviceFormat = Nothing
        Me.uiNomPhaseCurrent2.DeviceNumIncrement = Nothing
        Me.uiNomPhaseCurrent2.DeviceNumMax = Nothing
        Me.uiNomPhaseCurrent2.DeviceNumMin = Nothing
        Me.uiNomPhaseCurrent2.DeviceNumZeroAllowed = False
        Me.uiNomPhaseCurrent2.HideUnit = False
        Me.uiNomPhaseCurrent2.IgnoreDeviceAndSettingsRead = False
        Me.uiNomPhaseCurrent2.IsValidObject = False
        Me.uiNomPhaseCurrent2.Name = "uiNomPhaseCurrent2"
        Me.uiNomPhaseCurrent2.SpecialAltDisplayUnit = Nothing
        Me.uiNomPhaseCurrent2.SpecialDisplayUnit = Nothing
        Me.uiNomPhaseCurrent2.TextBoxReadOnly = False
        Me.uiNomPhaseCurrent2.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiNomPhaseCurrent2.TextBoxSize = New System.Drawing.Size(76, 20)
        Me.uiNomPhaseCurrent2.Unit = Nothing
        Me.uiNomPhaseCurrent2.UnitFormat = Nothing
        Me.uiNomPhaseCurrent2.UseSpecialDisplayUnit = False
        '
        'uiNomPhaseVoltage
        '
        Me.uiNomPhaseVoltage.AllowUpDownArrows = True
        Me.uiNomPhaseVoltage.AlternateUnitFormat = Nothing
        resources.ApplyResources(Me.uiNomPhaseVoltage, "uiNomPhaseVoltage")
        Me.uiNomPhaseVoltage.BackColor = System.Drawing.SystemColors.Control
        Me.uiNomPhaseVoltage.DeviceData = Nothing
        Me.uiNomPhaseVoltage.DeviceFormat = Nothing
        Me.uiNomPhaseVoltage.DeviceNumIncrement = Nothing
        Me.uiNomPhaseVoltage.DeviceNumMax = Nothing
        Me.uiNomPhaseVoltage.DeviceNumMin = Nothing
        Me.uiNomPhaseVoltage.DeviceNumZeroAllowed = False
        Me.uiNomPhaseVoltage.HideUnit = False
        Me.uiNomPhaseVoltage.IgnoreDeviceAndSettingsRead = False
        Me.uiNomPhaseVoltage.IsValidObject = False
        Me.uiNomPhaseVoltage.Name = "uiNomPhaseVoltage"
        Me.uiNomPhaseVoltage.SpecialAltDisplayUnit = Nothing
        Me.uiNomPhaseVoltage.SpecialDisplayUnit = Nothing
        Me.uiNomPhaseVoltage.TextBoxReadOnly = False
        Me.uiNomPhaseVoltage.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiNomPhaseVoltage.TextBoxSize = New System.Drawing.Size(76, 20)
        Me.uiNomPhaseVoltage.Unit = Nothing
        Me.uiNomPhaseVoltage.UnitFormat = Nothing
        Me.uiNomPhaseVoltage.UseSpecialDisplayUnit = False
        '
        'uiNomPhaseCurrent1
        '
        Me.uiNomPhaseCurrent1.AllowUpDownArrows = True
        Me.uiNomPhaseCurrent1.AlternateUnitFormat = Nothing
        resources.ApplyResources(Me.uiNomPhaseCurrent1, "uiNomPhaseCurrent1")
        Me.uiNomPhaseCurrent1.BackColor = System.Drawing.SystemColors.Control
        Me.uiNomPhaseCurrent1.DeviceData = Nothing
        Me.uiNomPhaseCurrent1.DeviceFormat = Nothing
        Me.uiNomPhaseCurrent1.DeviceNumIncrement = Nothing
        Me.uiNomPhaseCurrent1.DeviceNumMax = Nothing
        Me.uiNomPhaseCurrent1.DeviceNumMin = Nothing
        Me.uiNomPhaseCurrent1.DeviceNumZeroAllowed = False
        Me.uiNomPhaseCurrent1.HideUnit = False
        Me.uiNomPhaseCurrent1.IgnoreDeviceAndSettingsRead = False
        Me.uiNomPhaseCurrent1.IsValidObject = False
        Me.uiNomPhaseCurrent1.Name = "uiNomPhaseCurrent1"
        Me.uiNomPhaseCurrent1.SpecialAltDisplayUnit = Nothing
        Me.uiNomPhaseCurrent1.SpecialDisplayUnit = Nothing
        Me.uiNomPhaseCurrent1.TextBoxReadOnly = False
        Me.uiNomPhaseCurrent1.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiNomPhaseCurrent1.TextBoxSize = New System.Drawing.Size(76, 20)
        Me.uiNomPhaseCurrent1.Unit = Nothing
        Me.uiNomPhaseCurrent1.UnitFormat = Nothing
        Me.uiNomPhaseCurrent1.UseSpecialDisplayUnit = False
        '
        'FlowLayoutPanel1
        '
        resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
        Me.FlowLayoutPanel1.Controls.Add(Me.uiTitle)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiMainResizingPanel)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        '
        'TableLayoutPanel6
        '
        resources.ApplyResources(Me.TableLayoutPanel6, "TableLayoutPanel6")
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        '
        'TableLayoutPanel7
        '
        resources.ApplyResources(Me.TableLayoutPanel7, "TableLayoutPanel7")
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        '
        'TableLayoutPanel8
        '
        resources.ApplyResources(Me.TableLayoutPanel8, "TableLayoutPanel8")
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        '
        'uiMaxTorqueGroup2
        '
        Me.uiMaxTorqueGroup2.ColumnNumber = 3
        Me.uiMaxTorqueGroup2.Controls.Add(Me.uiMTNegSeqGroup2)
        Me.uiMaxTorqueGroup2.Controls.Add(Me.uiMTPosSeqGroup2)
        Me.uiMaxTorqueGroup2.Controls.Add(Me.uiMTZeroSeqGroup2)
        Me.uiMaxTorqueGroup2.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiMaxTorqueGroup2, "uiMaxTorqueGroup2")
        Me.uiMaxTorqueGroup2.Name = "uiMaxTorqueGroup2"
        Me.uiMaxTorqueGroup2.TabStop = False
        '
        'uiMTNegSeqGroup2
        '
        Me.uiMTNegSeqGroup2.Controls.Add(Me.uiMTZ2Angle2)
        Me.uiMTNegSeqGroup2.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiMTNegSeqGroup2, "uiMTNegSeqGroup2")
        Me.uiMTNegSeqGroup2.Name = "uiMTNegSeqGroup2"
        Me.uiMTNegSeqGroup2.TabStop = False
        '
        'uiMTZ2Angle2
        '
        Me.uiMTZ2Angle2.AllowUpDownArrows = True
        Me.uiMTZ2Angle2.AlternateUnitFormat = Nothing
        resources.ApplyResources(Me.uiMTZ2Angle2, "uiMTZ2Angle2")
        Me.uiMTZ2Angle2.BackColor = System.Drawing.SystemColors.Control
        Me.uiMTZ2Angle2.DeviceData = Nothing
        Me.uiMTZ2Angle2.DeviceFormat = Nothing
        Me.uiMTZ2Angle2.DeviceNumIncrement = Nothing
        Me.uiMTZ2Angle2.DeviceNumMax = Nothing
        Me.uiMTZ2Angle2.DeviceNumMin = Nothing
        Me.uiMTZ2Angle2.DeviceNumZeroAllowed = False
        Me.uiMTZ2Angle2.HideUnit = False
        Me.uiMTZ2Angle2.IgnoreDeviceAndSettingsRead = False
        Me.uiMTZ2Angle2.IsValidObject = False
        Me.uiMTZ2Angle2.Name = "uiMTZ2Angle2"
        Me.uiMTZ2Angle2.SpecialAltDisplayUnit = Nothing
        Me.uiMTZ2Angle2.SpecialDisplayUnit = Nothing
        Me.uiMTZ2Angle2.TextBoxReadOnly = False
        Me.uiMTZ2Angle2.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiMTZ2Angle2.TextBoxSize = New System.Drawing.Size(76, 20)
        Me.uiMTZ2Angle2.Unit = Nothing
        Me.uiMTZ2Angle2.UnitFormat = Nothing
        Me.uiMTZ2Angle2.UseSpecialDisplayUnit = False
        '
        'uiMTPosSeqGroup2
        '
        Me.uiMTPosSeqGroup2.Controls.Add(Me.uiMTZ1Angle2)
        Me.uiMTPosSeqGroup2.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiMTPosSeqGroup2, "uiMTPosSeqGroup2")
        Me.uiMTPosSeqGroup2.Name = "uiMTPosSeqGroup2"
        Me.uiMTPosSeqGroup2.TabStop = False
        '
        'uiMTZ1Angle2
        '
        Me.uiMTZ1Angle2.AllowUpDownArrows = True
        Me.uiMTZ1Angle2.AlternateUnitFormat = Nothing
        resources.ApplyResources(Me.uiMTZ1Angle2, "uiMTZ1Angle2")
        Me.uiMTZ1Angle2.BackColor = System.Drawing.SystemColors.Control
        Me.uiMTZ1Angle2.DeviceData = Nothing
        Me.uiMTZ1Angle2.DeviceFormat = Nothing
        Me.uiMTZ1Angle2.DeviceNumIncrement = Nothing
        Me.uiMTZ1Angle2.DeviceNumMax = Nothing
        Me.uiMTZ1Angle2.DeviceNumMin = Nothing
        Me.uiMTZ1Angle2.DeviceNumZeroAllowed = False
        Me.uiMTZ1Angle2.HideUnit = False
        Me.uiMTZ1Angle2.IgnoreDeviceAndSettingsRead = False
        Me.uiMTZ1Angle2.IsValidObject = False
        Me.uiMTZ1Angle2.Name = "uiMTZ1Angle2"
        Me.uiMTZ1Angle2.SpecialAltDisplayUnit = Nothing
        Me.uiMTZ1Angle2.SpecialDisplayUnit = Nothing
        Me.uiMTZ1Angle2.TextBoxReadOnly = False
        Me.uiMTZ1Angle2.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiMTZ1Angle2.TextBoxSize = New System.Drawing.Size(76, 20)
        Me.uiMTZ1Angle2.Unit = Nothing
        Me.uiMTZ1Angle2.UnitFormat = Nothing
        Me.uiMTZ1Angle2.UseSpecialDisplayUnit = False
        '
        'uiMTZeroSeqGroup2
        '
        Me.uiMTZeroSeqGroup2.Controls.Add(Me.uiMTZ0Angle2)
        Me.uiMTZeroSeqGroup2.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiMTZeroSeqGroup2, "uiMTZeroSeqGroup2")
        Me.uiMTZeroSeqGroup2.Name = "uiMTZeroSeqGroup2"
        Me.uiMTZeroSeqGroup2.TabStop = False
        '
        'uiMTZ0Angle2
        '
        Me.uiMTZ0Angle2.AllowUpDownArrows = True
        Me.uiMTZ0Angle2.AlternateUnitFormat = Nothing
        resources.ApplyResources(Me.uiMTZ0Angle2, "uiMTZ0Angle2")
        Me.uiMTZ0Angle2.BackColor = System.Drawing.SystemColors.Control
        Me.uiMTZ0Angle2.DeviceData = Nothing
        Me.uiMTZ0Angle2.DeviceFormat = Nothing
        Me.uiMTZ0Angle2.DeviceNumIncrement = Nothing
        Me.uiMTZ0Angle2.DeviceNumMax = Nothing
        Me.uiMTZ0Angle2.DeviceNumMin = Nothing
        Me.uiMTZ0Angle2.DeviceNumZeroAllowed = False
        Me.uiMTZ0Angle2.HideUnit = False
        Me.uiMTZ0Angle2.IgnoreDeviceAndSettingsRead = False
        Me.uiMTZ0Angle2.IsValidObject = False
        Me.uiMTZ0Angle2.Name = "uiMTZ0Angle2"
        Me.uiMTZ0Angle2.SpecialAltDisplayUnit = Nothing
        Me.uiMTZ0Angle2.SpecialDisplayUnit = Nothing
        Me.uiMTZ0Angle2.TextBoxReadOnly = False
        Me.uiMTZ0Angle2.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiMTZ0Angle2.TextBoxSize = New System.Drawing.Size(76, 20)
        Me.uiMTZ0Angle2.Unit = Nothing
        Me.uiMTZ0Angle2.UnitFormat = Nothing
        Me.uiMTZ0Angle2.UseSpecialDisplayUnit = False
        '
        'PowerSystemView
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.TableLayoutPanel8)
        Me.Controls.Add(Me.TableLayoutPanel7)
        Me.Controls.Add(Me.TableLayoutPanel6)
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Name = "PowerSystemView"
        Me.TabText = "<PowerSystemView>"
        Me.uiMainResizingPanel.ResumeLayout(False)
        Me.uiMaxTorqueGroup.ResumeLayout(False)
        Me.uiMTNegSeqGroup.ResumeLayout(False)
        Me.uiMTNegSeqGroup.PerformLayout()
        Me.uiMTPosSeqGroup.ResumeLayout(False)
        Me.uiMTPosSeqGroup.PerformLayout()
        Me.uiMTZeroSeqGroup.ResumeLayout(False)
        Me.uiMTZeroSeqGroup.PerformLayout()
        Me.uiPowerLineGroup.ResumeLayout(False)
        Me.uiPosSeqImpGroup.ResumeLayout(False)
        Me.uiPosSeqImpGroup.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.uiZeroSeqImpGroup.ResumeLayout(False)
        Me.uiZeroSeqImpGroup.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.uiLineLengthGroup.ResumeLayout(False)
        Me.uiLineLengthGroup.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.uiPhaseRotationGroup.ResumeLayout(False)
        Me.uiPhaseRotationGroup.PerformLayout()
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.uiNominalGroup.ResumeLayout(False)
        Me.uiNominalGroup.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.uiMaxTorqueGroup2.ResumeLayout(False)
        Me.uiMTNegSeqGroup2.ResumeLayout(False)
        Me.uiMTNegSeqGroup2.PerformLayout()
        Me.uiMTPosSeqGroup2.ResumeLayout(False)
        Me.uiMTPosSeqGroup2.PerformLayout()
        Me.uiMTZeroSeqGroup2.ResumeLayout(False)
        Me.uiMTZeroSeqGroup2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uiTitle As CustomControls.BaslerTitle
    Friend WithEvents uiMainResizingPanel As CustomControls.BaslerPanel
    Friend WithEvents uiPowerLineGroup As CustomControls.BaslerGroupBox
    Friend WithEvents uiPhaseRotationGroup As CustomControls.BaslerGroupBox
    Friend WithEvents uiNominalGroup As CustomControls.BaslerGroupBox
    Friend WithEvents uiPosSeqImpGroup As CustomControls.BaslerGroupBox
    Friend WithEvents uiZeroSeqImpGroup As CustomControls.BaslerGroupBox
    Friend WithEvents uiLineLengthGroup As CustomControls.BaslerGroupBox
    Friend WithEvents uiZ1Angle As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiZ1Magnitude As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiZ0Angle As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiZ0Magnitude As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiLineLength As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiMaxTorqueGroup As CustomControls.BaslerGroupBox
    Friend WithEvents uiMTPosSeqGroup As CustomControls.BaslerGroupBox
    Friend WithEvents uiMTZ1Angle As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiMTZeroSeqGroup As CustomControls.BaslerGroupBox
    Friend WithEvents uiMTZ0Angle As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiPhaseRotation As CustomControls.BaslerComboBoxAndLabel
    Friend WithEvents uiNomAuxVoltage As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiNomPhaseCurrent1 As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiNomPhaseVoltage As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiNomFrequency As CustomControls.BaslerComboBoxAndLabel
    Friend WithEvents uiMTNegSeqGroup As CustomControls.BaslerGroupBox
    Friend WithEvents uiMTZ2Angle As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiNomPhaseCurrent2 As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiPowerPolarity As CustomControls.BaslerComboBoxAndLabel
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel6 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel7 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel8 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents uiMaxTorqueGroup2 As CustomControls.BaslerGroupBox
    Friend WithEvents uiMTNegSeqGroup2 As CustomControls.BaslerGroupBox
    Friend WithEvents uiMTZ2Angle2 As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiMTPosSeqGroup2 As CustomControls.BaslerGroupBox
    Friend WithEvents uiMTZ1Angle2 As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiMTZeroSeqGroup2 As CustomControls.BaslerGroupBox
    Friend WithEvents uiMTZ0Angle2 As CustomControls.NumericTextBoxAndLabel

End Class
