Imports Basler.IXSATRO.CustomControls

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class _51View
    Inherits AppView

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(_51View))
        Me.uiTimeDial3P = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
        Me.uiResetType3P = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
        Me.uiPickup3P = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
        Me.uiMainPanel = New System.Windows.Forms.TableLayoutPanel
        Me.ui51Group = New Basler.IXSATRO.CustomControls.BaslerGroupBox
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel
        Me.ui3PhaseGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox
        Me.FlowLayoutPanel8 = New System.Windows.Forms.FlowLayoutPanel
        Me.uiMode3P = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
        Me.uiSource3P = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
        Me.uiCurveIndex3P = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
        Me.uiVoltRestraintGroup3P = New Basler.IXSATRO.CustomControls.BaslerGroupBox
        Me.FlowLayoutPanel9 = New System.Windows.Forms.FlowLayoutPanel
        Me.uiVoltRestraintMode3P = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
        Me.uiVoltRestraintSource3P = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
        Me.uiVoltRestraintSetpoint3P = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
        Me.uiAlmConfig3P = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
        Me.uiScaleFactor3P = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
        Me.uiCurveConstants3P = New Basler.IXSATRO.CustomControls.BaslerGroupBox
        Me.FlowLayoutPanel12 = New System.Windows.Forms.FlowLayoutPanel
        Me.uiAConstant3P = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
        Me.uiBConstant3P = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
        Me.uiCConstant3P = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
        Me.uiNConstant3P = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
        Me.uiRConstant3P = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
        Me.uiQConstant3P = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
        Me.ui1PhaseGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox
        Me.FlowLayoutPanel10 = New System.Windows.Forms.FlowLayoutPanel
        Me.uiMode1P = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
        Me.uiSource1P = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
        Me.uiPickup1P = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
        Me.uiTimeDial1P = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
        Me.uiCurveIndex1P = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
        Me.uiResetType1P = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
        Me.uiVoltRestraintGroup1P = New Basler.IXSATRO.CustomControls.BaslerGroupBox
        Me.FlowLayoutPanel11 = New System.Windows.Forms.FlowLayoutPanel
        Me.uiVoltRestraintMode1P = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
        Me.uiVoltRestraintSource1P = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
        Me.uiVoltRestraintSetpoint1P = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
        Me.uiAlmConfig1P = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
        Me.uiScaleFactor1P = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
        Me.uiCurveConstants1P = New Basler.IXSATRO.CustomControls.BaslerGroupBox
        Me.FlowLayoutPanel13 = New System.Windows.Forms.FlowLayoutPanel
        Me.uiAConstant1P = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
        Me.uiBConstant1P = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
        Me.uiCConstant1P = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
        Me.uiNConstant1P = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
        Me.uiRConstant1P = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
        Me.uiQConstant1P = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
        Me.uiGraphPanel = New System.Windows.Forms.FlowLayoutPanel
        Me.uiCurveDisplayGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox
        Me.FlowLayoutPanel5 = New System.Windows.Forms.FlowLayoutPanel
        Me.uiDisplayPickup3P = New Basler.IXSATRO.CustomControls.BaslerRadioControl
        Me.uiDisplayReset3P = New Basler.IXSATRO.CustomControls.BaslerRadioControl
        Me.uiDisplayPickup1P = New Basler.IXSATRO.CustomControls.BaslerRadioControl
        Me.uiDisplayReset1P = New Basler.IXSATRO.CustomControls.BaslerRadioControl
        Me.uiZedGraphControl = New Basler.IXSATRO.CustomControls.BaslerZedGraphControl
        Me.uiTitle = New Basler.IXSATRO.CustomControls.BaslerTitle
        Me.uiMainPanel.SuspendLayout()
        Me.ui51Group.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.ui3PhaseGroup.SuspendLayout()
        Me.FlowLayoutPanel8.SuspendLayout()
        Me.uiVoltRestraintGroup3P.SuspendLayout()
        Me.FlowLayoutPanel9.SuspendLayout()
        Me.uiCurveConstants3P.SuspendLayout()
        Me.FlowLayoutPanel12.SuspendLayout()
        Me.ui1PhaseGroup.SuspendLayout()
        Me.FlowLayoutPanel10.SuspendLayout()
        Me.uiVoltRestraintGroup1P.SuspendLayout()
        Me.FlowLayoutPanel11.SuspendLayout()
        Me.uiCurveConstants1P.SuspendLayout()
        Me.FlowLayoutPanel13.SuspendLayout()
        Me.uiGraphPanel.SuspendLayout()
        Me.uiCurveDisplayGroup.SuspendLayout()
        Me.FlowLayoutPanel5.SuspendLayout()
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
        'uiTimeDial3P
        '
        Me.uiTimeDial3P.AllowDecimalPoint = True
        Me.uiTimeDial3P.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiTimeDial3P, "uiTimeDial3P")
        Me.uiTimeDial3P.DeviceData = Nothing
        Me.uiTimeDial3P.DeviceFormat = Nothing
        Me.uiTimeDial3P.DeviceNumIncrement = Nothing
        Me.uiTimeDial3P.DeviceNumMax = Nothing
        Me.uiTimeDial3P.DeviceNumMin = Nothing
        Me.uiTimeDial3P.DeviceNumZeroAllowed = False
        Me.uiTimeDial3P.IgnoreDeviceAndSettingsRead = False
        Me.uiTimeDial3P.IsValidObject = False
        Me.uiTimeDial3P.Name = "uiTimeDial3P"
        Me.uiTimeDial3P.TextBoxReadOnly = False
        Me.uiTimeDial3P.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiTimeDial3P.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiTimeDial3P.Unit = Nothing
        '
        'uiResetType3P
        '
        Me.uiResetType3P.AutoResize = True
        Me.uiResetType3P.ComboBackColor = System.Drawing.SystemColors.Window
        Me.uiResetType3P.ComboBoxMinWidth = 100
        Me.uiResetType3P.ComboBoxSize = New System.Drawing.Size(100, 21)
        resources.ApplyResources(Me.uiResetType3P, "uiResetType3P")
        Me.uiResetType3P.Name = "uiResetType3P"
        Me.uiResetType3P.OldState = 0
        Me.uiResetType3P.SelectedIndex = -1
        Me.uiResetType3P.SelectedItem = Nothing
        Me.uiResetType3P.Tag1 = Nothing
        '
        'uiPickup3P
        '
        Me.uiPickup3P.AllowDecimalPoint = True
        Me.uiPickup3P.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiPickup3P, "uiPickup3P")
        Me.uiPickup3P.DeviceData = Nothing
        Me.uiPickup3P.DeviceFormat = Nothing
        Me.uiPickup3P.DeviceNumIncrement = Nothing
        Me.uiPickup3P.DeviceNumMax = Nothing
        Me.uiPickup3P.DeviceNumMin = Nothing
        Me.uiPickup3P.DeviceNumZeroAllowed = False
        Me.uiPickup3P.IgnoreDeviceAndSettingsRead = False
        Me.uiPickup3P.IsValidObject = False
        Me.uiPickup3P.Name = "uiPickup3P"
        Me.uiPickup3P.ShowAltUnitTextBox = True
        Me.uiPickup3P.TextBoxReadOnly = False
        Me.uiPickup3P.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiPickup3P.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiPickup3P.Unit = Nothing
        Me.uiPickup3P.UseSideLabel = True
        '
        'uiMainPanel
        '
        resources.ApplyResources(Me.uiMainPanel, "uiMainPanel")
        Me.uiMainPanel.Controls.Add(Me.ui51Group, 0, 0)
        Me.uiMainPanel.Controls.Add(Me.uiGraphPanel, 1, 0)
        Me.uiMainPanel.Name = "uiMainPanel"
        '
        'ui51Group
        '
        resources.ApplyResources(Me.ui51Group, "ui51Group")
        Me.ui51Group.Controls.Add(Me.FlowLayoutPanel2)
        Me.ui51Group.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ui51Group.Name = "ui51Group"
        Me.ui51Group.TabStop = False
        '
        'FlowLayoutPanel2
        '
        resources.ApplyResources(Me.FlowLayoutPanel2, "FlowLayoutPanel2")
        Me.FlowLayoutPanel2.Controls.Add(Me.FlowLayoutPanel1)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        '
        'FlowLayoutPanel1
        '
        resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
        Me.FlowLayoutPanel1.Controls.Add(Me.ui3PhaseGroup)
        Me.FlowLayoutPanel1.Controls.Add(Me.ui1PhaseGroup)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        '
        'ui3PhaseGroup
        '
        resources.ApplyResources(Me.ui3PhaseGroup, "ui3PhaseGroup")
        Me.ui3PhaseGroup.Controls.Add(Me.FlowLayoutPanel8)
        Me.ui3PhaseGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ui3PhaseGroup.Name = "ui3PhaseGroup"
        Me.ui3PhaseGroup.TabStop = False
        '
        'FlowLayoutPanel8
        '
        resources.ApplyResources(Me.FlowLayoutPanel8, "FlowLayoutPanel8")
        Me.FlowLayoutPanel8.Controls.Add(Me.uiMode3P)
        Me.FlowLayoutPanel8.Controls.Add(Me.uiSource3P)
        Me.FlowLayoutPanel8.Controls.Add(Me.uiPickup3P)
        Me.FlowLayoutPanel8.Controls.Add(Me.uiTimeDial3P)
        Me.FlowLayoutPanel8.Controls.Add(Me.uiCurveIndex3P)
        Me.FlowLayoutPanel8.Controls.Add(Me.uiResetType3P)
        Me.FlowLayoutPanel8.Controls.Add(Me.uiVoltRestraintGroup3P)
        Me.FlowLayoutPanel8.Controls.Add(Me.uiAlmConfig3P)
        Me.FlowLayoutPanel8.Controls.Add(Me.uiScaleFactor3P)
        Me.FlowLayoutPanel8.Controls.Add(Me.uiCurveConstants3P)
        Me.FlowLayoutPanel8.Name = "FlowLayoutPanel8"
        '
        'uiMode3P
        '
        Me.uiMode3P.AutoResize = True
        Me.uiMode3P.ComboBackColor = System.Drawing.SystemColors.Window
        Me.uiMode3P.ComboBoxMinWidth = 100
        Me.uiMode3P.ComboBoxSize = New System.Drawing.Size(100, 21)
        resources.ApplyResources(Me.uiMode3P, "uiMode3P")
        Me.uiMode3P.Name = "uiMode3P"
        Me.uiMode3P.OldState = 0
        Me.uiMode3P.SelectedIndex = -1
        Me.uiMode3P.SelectedItem = Nothing
        Me.uiMode3P.Tag1 = Nothing
        '
        'uiSource3P
        '
        Me.uiSource3P.AutoResize = True
        Me.uiSource3P.ComboBackColor = System.Drawing.SystemColors.Window
        Me.uiSource3P.ComboBoxMinWidth = 100
        Me.uiSource3P.ComboBoxSize = New System.Drawing.Size(100, 21)
        resources.ApplyResources(Me.uiSource3P, "uiSource3P")
        Me.uiSource3P.Name = "uiSource3P"
        Me.uiSource3P.OldState = 0
        Me.uiSource3P.SelectedIndex = -1
        Me.uiSource3P.SelectedItem = Nothing
        Me.uiSource3P.Tag1 = Nothing
        '
        'uiCurveIndex3P
        '
        Me.uiCurveIndex3P.AutoResize = True
        Me.uiCurveIndex3P.ComboBackColor = System.Drawing.SystemColors.Window
        Me.uiCurveIndex3P.ComboBoxMinWidth = 100
        Me.uiCurveIndex3P.ComboBoxSize = New System.Drawing.Size(100, 21)
        resources.ApplyResources(Me.uiCurveIndex3P, "uiCurveIndex3P")
        Me.uiCurveIndex3P.Name = "uiCurveIndex3P"
        Me.uiCurveIndex3P.OldState = 0
        Me.uiCurveIndex3P.SelectedIndex = -1
        Me.uiCurveIndex3P.SelectedItem = Nothing
        Me.uiCurveIndex3P.Tag1 = Nothing
        '
        'uiVoltRestraintGroup3P
        '
        resources.ApplyResources(Me.uiVoltRestraintGroup3P, "uiVoltRestraintGroup3P")
        Me.uiVoltRestraintGroup3P.Controls.Add(Me.FlowLayoutPanel9)
        Me.uiVoltRestraintGroup3P.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiVoltRestraintGroup3P.Name = "uiVoltRestraintGroup3P"
        Me.uiVoltRestraintGroup3P.TabStop = False
        '
        'FlowLayoutPanel9
        '
        resources.ApplyResources(Me.FlowLayoutPanel9, "FlowLayoutPanel9")
        Me.FlowLayoutPanel9.Controls.Add(Me.uiVoltRestraintMode3P)
        Me.FlowLayoutPanel9.Controls.Add(Me.uiVoltRestraintSource3P)
        Me.FlowLayoutPanel9.Controls.Add(Me.uiVoltRestraintSetpoint3P)
        Me.FlowLayoutPanel9.Name = "FlowLayoutPanel9"
        '
        'uiVoltRestraintMode3P
        '
        Me.uiVoltRestraintMode3P.AutoResize = True
        Me.uiVoltRestraintMode3P.ComboBackColor = System.Drawing.SystemColors.Window
        Me.uiVoltRestraintMode3P.ComboBoxMinWidth = 100
        Me.uiVoltRestraintMode3P.ComboBoxSize = New System.Drawing.Size(100, 21)
        resources.ApplyResources(Me.uiVoltRestraintMode3P, "uiVoltRestraintMode3P")
        Me.uiVoltRestraintMode3P.Name = "uiVoltRestraintMode3P"
        Me.uiVoltRestraintMode3P.OldState = 0
        Me.uiVoltRestraintMode3P.SelectedIndex = -1
        Me.uiVoltRestraintMode3P.SelectedItem = Nothing
        Me.uiVoltRestraintMode3P.Tag1 = Nothing
        '
        'uiVoltRestraintSource3P
        '
        Me.uiVoltRestraintSource3P.AutoResize = True
        Me.uiVoltRestraintSource3P.ComboBackColor = System.Drawing.SystemColors.Window
        Me.uiVoltRestraintSource3P.ComboBoxMinWidth = 100
        Me.uiVoltRestraintSource3P.ComboBoxSize = New System.Drawing.Size(100, 21)
        resources.ApplyResources(Me.uiVoltRestraintSource3P, "uiVoltRestraintSource3P")
        Me.uiVoltRestraintSource3P.Name = "uiVoltRestraintSource3P"
        Me.uiVoltRestraintSource3P.OldState = 0
        Me.uiVoltRestraintSource3P.SelectedIndex = -1
        Me.uiVoltRestraintSource3P.SelectedItem = Nothing
        Me.uiVoltRestraintSource3P.Tag1 = Nothing
        '
        'uiVoltRestraintSetpoint3P
        '
        Me.uiVoltRestraintSetpoint3P.AllowDecimalPoint = True
        Me.uiVoltRestraintSetpoint3P.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiVoltRestraintSetpoint3P, "uiVoltRestraintSetpoint3P")
        Me.uiVoltRestraintSetpoint3P.DeviceData = Nothing
        Me.uiVoltRestraintSetpoint3P.DeviceFormat = Nothing
        Me.uiVoltRestraintSetpoint3P.DeviceNumIncrement = Nothing
        Me.uiVoltRestraintSetpoint3P.DeviceNumMax = Nothing
        Me.uiVoltRestraintSetpoint3P.DeviceNumMin = Nothing
        Me.uiVoltRestraintSetpoint3P.DeviceNumZeroAllowed = False
        Me.uiVoltRestraintSetpoint3P.IgnoreDeviceAndSettingsRead = False
        Me.uiVoltRestraintSetpoint3P.IsValidObject = False
        Me.uiVoltRestraintSetpoint3P.Name = "uiVoltRestraintSetpoint3P"
        Me.uiVoltRestraintSetpoint3P.TextBoxReadOnly = False
        Me.uiVoltRestraintSetpoint3P.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiVoltRestraintSetpoint3P.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiVoltRestraintSetpoint3P.Unit = Nothing
        Me.uiVoltRestraintSetpoint3P.UseSideLabel = True
        '
        'uiAlmConfig3P
        '
        Me.uiAlmConfig3P.AutoResize = True
        Me.uiAlmConfig3P.ComboBackColor = System.Drawing.SystemColors.Window
        Me.uiAlmConfig3P.ComboBoxMinWidth = 100
        Me.uiAlmConfig3P.ComboBoxSize = New System.Drawing.Size(100, 21)
        resources.ApplyResources(Me.uiAlmConfig3P, "uiAlmConfig3P")
        Me.uiAlmConfig3P.Name = "uiAlmConfig3P"
        Me.uiAlmConfig3P.OldState = 0
        Me.uiAlmConfig3P.SelectedIndex = -1
        Me.uiAlmConfig3P.SelectedItem = Nothing
        Me.uiAlmConfig3P.Tag1 = Nothing
        '
        'uiScaleFactor3P
        '
        Me.uiScaleFactor3P.AllowDecimalPoint = True
        Me.uiScaleFactor3P.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiScaleFactor3P, "uiScaleFactor3P")
        Me.uiScaleFactor3P.DeviceData = Nothing
        Me.uiScaleFactor3P.DeviceFormat = Nothing
        Me.uiScaleFactor3P.DeviceNumIncrement = Nothing
        Me.uiScaleFactor3P.DeviceNumMax = Nothing
        Me.uiScaleFactor3P.DeviceNumMin = Nothing
        Me.uiScaleFactor3P.DeviceNumZeroAllowed = False
        Me.uiScaleFactor3P.IgnoreDeviceAndSettingsRead = False
        Me.uiScaleFactor3P.IsValidObject = False
        Me.uiScaleFactor3P.Name = "uiScaleFactor3P"
        Me.uiScaleFactor3P.TextBoxReadOnly = False
        Me.uiScaleFactor3P.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiScaleFactor3P.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiScaleFactor3P.Unit = Nothing
        '
        'uiCurveConstants3P
        '
        resources.ApplyResources(Me.uiCurveConstants3P, "uiCurveConstants3P")
        Me.uiCurveConstants3P.ColumnNumber = 2
        Me.uiCurveConstants3P.Controls.Add(Me.FlowLayoutPanel12)
        Me.uiCurveConstants3P.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiCurveConstants3P.Name = "uiCurveConstants3P"
        Me.uiCurveConstants3P.TabStop = False
        '
        'FlowLayoutPanel12
        '
        resources.ApplyResources(Me.FlowLayoutPanel12, "FlowLayoutPanel12")
        Me.FlowLayoutPanel12.Controls.Add(Me.uiAConstant3P)
        Me.FlowLayoutPanel12.Controls.Add(Me.uiBConstant3P)
        Me.FlowLayoutPanel12.Controls.Add(Me.uiCConstant3P)
        Me.FlowLayoutPanel12.Controls.Add(Me.uiNConstant3P)
        Me.FlowLayoutPanel12.Controls.Add(Me.uiRConstant3P)
        Me.FlowLayoutPanel12.Controls.Add(Me.uiQConstant3P)
        Me.FlowLayoutPanel12.Name = "FlowLayoutPanel12"
        '
        'uiAConstant3P
        '
        Me.uiAConstant3P.AllowDecimalPoint = True
        Me.uiAConstant3P.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiAConstant3P, "uiAConstant3P")
        Me.uiAConstant3P.DeviceData = Nothing
        Me.uiAConstant3P.DeviceFormat = Nothing
        Me.uiAConstant3P.DeviceNumIncrement = Nothing
        Me.uiAConstant3P.DeviceNumMax = Nothing
        Me.uiAConstant3P.DeviceNumMin = Nothing
        Me.uiAConstant3P.DeviceNumZeroAllowed = False
        Me.uiAConstant3P.IgnoreDeviceAndSettingsRead = False
        Me.uiAConstant3P.IsValidObject = False
        Me.uiAConstant3P.Name = "uiAConstant3P"
        Me.uiAConstant3P.TextBoxReadOnly = False
        Me.uiAConstant3P.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiAConstant3P.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiAConstant3P.Unit = Nothing
        '
        'uiBConstant3P
        '
        Me.uiBConstant3P.AllowDecimalPoint = True
        Me.uiBConstant3P.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiBConstant3P, "uiBConstant3P")
        Me.uiBConstant3P.DeviceData = Nothing
        Me.uiBConstant3P.DeviceFormat = Nothing
        Me.uiBConstant3P.DeviceNumIncrement = Nothing
        Me.uiBConstant3P.DeviceNumMax = Nothing
        Me.uiBConstant3P.DeviceNumMin = Nothing
        Me.uiBConstant3P.DeviceNumZeroAllowed = False
        Me.uiBConstant3P.IgnoreDeviceAndSettingsRead = False
        Me.uiBConstant3P.IsValidObject = False
        Me.uiBConstant3P.Name = "uiBConstant3P"
        Me.uiBConstant3P.TextBoxReadOnly = False
        Me.uiBConstant3P.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiBConstant3P.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiBConstant3P.Unit = Nothing
        '
        'uiCConstant3P
        '
        Me.uiCConstant3P.AllowDecimalPoint = True
        Me.uiCConstant3P.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiCConstant3P, "uiCConstant3P")
        Me.uiCConstant3P.ColumnNumber = 2
        Me.uiCConstant3P.DeviceData = Nothing
        Me.uiCConstant3P.DeviceFormat = Nothing
        Me.uiCConstant3P.DeviceNumIncrement = Nothing
        Me.uiCConstant3P.DeviceNumMax = Nothing
        Me.uiCConstant3P.DeviceNumMin = Nothing
        Me.uiCConstant3P.DeviceNumZeroAllowed = False
        Me.FlowLayoutPanel12.SetFlowBreak(Me.uiCConstant3P, True)
        Me.uiCConstant3P.IgnoreDeviceAndSettingsRead = False
        Me.uiCConstant3P.IsValidObject = False
        Me.uiCConstant3P.Name = "uiCConstant3P"
        Me.uiCConstant3P.TextBoxReadOnly = False
        Me.uiCConstant3P.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiCConstant3P.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiCConstant3P.Unit = Nothing
        '
        'uiNConstant3P
        '
        Me.uiNConstant3P.AllowDecimalPoint = True
        Me.uiNConstant3P.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiNConstant3P, "uiNConstant3P")
        Me.uiNConstant3P.ColumnNumber = 2
        Me.uiNConstant3P.DeviceData = Nothing
        Me.uiNConstant3P.DeviceFormat = Nothing
        Me.uiNConstant3P.DeviceNumIncrement = Nothing
        Me.uiNConstant3P.DeviceNumMax = Nothing
        Me.uiNConstant3P.DeviceNumMin = Nothing
        Me.uiNConstant3P.DeviceNumZeroAllowed = False
        Me.uiNConstant3P.IgnoreDeviceAndSettingsRead = False
        Me.uiNConstant3P.IsValidObject = False
        Me.uiNConstant3P.Name = "uiNConstant3P"
        Me.uiNConstant3P.TextBoxReadOnly = False
        Me.uiNConstant3P.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiNConstant3P.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiNConstant3P.Unit = Nothing
        '
        'uiRConstant3P
        '
        Me.uiRConstant3P.AllowDecimalPoint = True
        Me.uiRConstant3P.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiRConstant3P, "uiRConstant3P")
        Me.uiRConstant3P.ColumnNumber = 3
        Me.uiRConstant3P.DeviceData = Nothing
        Me.uiRConstant3P.DeviceFormat = Nothing
        Me.uiRConstant3P.DeviceNumIncrement = Nothing
        Me.uiRConstant3P.DeviceNumMax = Nothing
        Me.uiRConstant3P.DeviceNumMin = Nothing
        Me.uiRConstant3P.DeviceNumZeroAllowed = False
        Me.uiRConstant3P.IgnoreDeviceAndSettingsRead = False
        Me.uiRConstant3P.IsValidObject = False
        Me.uiRConstant3P.Name = "uiRConstant3P"
        Me.uiRConstant3P.TextBoxReadOnly = False
        Me.uiRConstant3P.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiRConstant3P.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiRConstant3P.Unit = Nothing
        '
        'uiQConstant3P
        '
        Me.uiQConstant3P.AllowDecimalPoint = True
        Me.uiQConstant3P.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiQConstant3P, "uiQConstant3P")
        Me.uiQConstant3P.ColumnNumber = 3
        Me.uiQConstant3P.DeviceData = Nothing
        Me.uiQConstant3P.DeviceFormat = Nothing
        Me.uiQConstant3P.DeviceNumIncrement = Nothing
        Me.uiQConstant3P.DeviceNumMax = Nothing
        Me.uiQConstant3P.DeviceNumMin = Nothing
        Me.uiQConstant3P.DeviceNumZeroAllowed = False
        Me.uiQConstant3P.IgnoreDeviceAndSettingsRead = False
        Me.uiQConstant3P.IsValidObject = False
        Me.uiQConstant3P.Name = "uiQConstant3P"
        Me.uiQConstant3P.TextBoxReadOnly = False
        Me.uiQConstant3P.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiQConstant3P.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiQConstant3P.Unit = Nothing
        '
        'ui1PhaseGroup
        '
        resources.ApplyResources(Me.ui1PhaseGroup, "ui1PhaseGroup")
        Me.ui1PhaseGroup.Controls.Add(Me.FlowLayoutPanel10)
        Me.ui1PhaseGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ui1PhaseGroup.Name = "ui1PhaseGroup"
        Me.ui1PhaseGroup.TabStop = False
        '
        'FlowLayoutPanel10
        '
        resources.ApplyResources(Me.FlowLayoutPanel10, "FlowLayoutPanel10")
        Me.FlowLayoutPanel10.Controls.Add(Me.uiMode1P)
        Me.FlowLayoutPanel10.Controls.Add(Me.uiSource1P)
        Me.FlowLayoutPanel10.Controls.Add(Me.uiPickup1P)
        Me.FlowLayoutPanel10.Controls.Add(Me.uiTimeDial1P)
        Me.FlowLayoutPanel10.Controls.Add(Me.uiCurveIndex1P)
        Me.FlowLayoutPanel10.Controls.Add(Me.uiResetType1P)
        Me.FlowLayoutPanel10.Controls.Add(Me.uiVoltRestraintGroup1P)
        Me.FlowLayoutPanel10.Controls.Add(Me.uiAlmConfig1P)
        Me.FlowLayoutPanel10.Controls.Add(Me.uiScaleFactor1P)
        Me.FlowLayoutPanel10.Controls.Add(Me.uiCurveConstants1P)
        Me.FlowLayoutPanel10.Name = "FlowLayoutPanel10"
        '
        'uiMode1P
        '
        Me.uiMode1P.AutoResize = True
        Me.uiMode1P.ComboBackColor = System.Drawing.SystemColors.Window
        Me.uiMode1P.ComboBoxMinWidth = 100
        Me.uiMode1P.ComboBoxSize = New System.Drawing.Size(100, 21)
        resources.ApplyResources(Me.uiMode1P, "uiMode1P")
        Me.uiMode1P.Name = "uiMode1P"
        Me.uiMode1P.OldState = 0
        Me.uiMode1P.SelectedIndex = -1
        Me.uiMode1P.SelectedItem = Nothing
        Me.uiMode1P.Tag1 = Nothing
        '
        'uiSource1P
        '
        Me.uiSource1P.AutoResize = True
        Me.uiSource1P.ComboBackColor = System.Drawing.SystemColors.Window
        Me.uiSource1P.ComboBoxMinWidth = 100
        Me.uiSource1P.ComboBoxSize = New System.Drawing.Size(100, 21)
        resources.ApplyResources(Me.uiSource1P, "uiSource1P")
        Me.uiSource1P.Name = "uiSource1P"
        Me.uiSource1P.OldState = 0
        Me.uiSource1P.SelectedIndex = -1
        Me.uiSource1P.SelectedItem = Nothing
        Me.uiSource1P.Tag1 = Nothing
        '
        'uiPickup1P
        '
        Me.uiPickup1P.AllowDecimalPoint = True
        Me.uiPickup1P.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiPickup1P, "uiPickup1P")
        Me.uiPickup1P.DeviceData = Nothing
        Me.uiPickup1P.DeviceFormat = Nothing
        Me.uiPickup1P.DeviceNumIncrement = Nothing
        Me.uiPickup1P.DeviceNumMax = Nothing
        Me.uiPickup1P.DeviceNumMin = Nothing
        Me.uiPickup1P.DeviceNumZeroAllowed = False
        Me.uiPickup1P.IgnoreDeviceAndSettingsRead = False
        Me.uiPickup1P.IsValidObject = False
        Me.uiPickup1P.Name = "uiPickup1P"
        Me.uiPickup1P.ShowAltUnitTextBox = True
        Me.uiPickup1P.TextBoxReadOnly = False
        Me.uiPickup1P.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiPickup1P.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiPickup1P.Unit = Nothing
        Me.uiPickup1P.UseSideLabel = True
        '
        'uiTimeDial1P
        '
        Me.uiTimeDial1P.AllowDecimalPoint = True
        Me.uiTimeDial1P.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiTimeDial1P, "uiTimeDial1P")
        Me.uiTimeDial1P.DeviceData = Nothing
        Me.uiTimeDial1P.DeviceFormat = Nothing
        Me.uiTimeDial1P.DeviceNumIncrement = Nothing
        Me.uiTimeDial1P.DeviceNumMax = Nothing
        Me.uiTimeDial1P.DeviceNumMin = Nothing
        Me.uiTimeDial1P.DeviceNumZeroAllowed = False
        Me.uiTimeDial1P.IgnoreDeviceAndSettingsRead = False
        Me.uiTimeDial1P.IsValidObject = False
        Me.uiTimeDial1P.Name = "uiTimeDial1P"
        Me.uiTimeDial1P.TextBoxReadOnly = False
        Me.uiTimeDial1P.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiTimeDial1P.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiTimeDial1P.Unit = Nothing
        '
        'uiCurveIndex1P
        '
        Me.uiCurveIndex1P.AutoResize = True
        Me.uiCurveIndex1P.ComboBackColor = System.Drawing.SystemColors.Window
        Me.uiCurveIndex1P.ComboBoxMinWidth = 100
        Me.uiCurveIndex1P.ComboBoxSize = New System.Drawing.Size(100, 21)
        resources.ApplyResources(Me.uiCurveIndex1P, "uiCurveIndex1P")
        Me.uiCurveIndex1P.Name = "uiCurveIndex1P"
        Me.uiCurveIndex1P.OldState = 0
        Me.uiCurveIndex1P.SelectedIndex = -1
        Me.uiCurveIndex1P.SelectedItem = Nothing
        Me.uiCurveIndex1P.Tag1 = Nothing
        '
        'uiResetType1P
        '
        Me.uiResetType1P.AutoResize = True
        Me.uiResetType1P.ComboBackColor = System.Drawing.SystemColors.Window
        Me.uiResetType1P.ComboBoxMinWidth = 100
        Me.uiResetType1P.ComboBoxSize = New System.Drawing.Size(100, 21)
        resources.ApplyResources(Me.uiResetType1P, "uiResetType1P")
        Me.uiResetType1P.Name = "uiResetType1P"
        Me.uiResetType1P.OldState = 0
        Me.uiResetType1P.SelectedIndex = -1
        Me.uiResetType1P.SelectedItem = Nothing
        Me.uiResetType1P.Tag1 = Nothing
        '
        'uiVoltRestraintGroup1P
        '
        resources.ApplyResources(Me.uiVoltRestraintGroup1P, "uiVoltRestraintGroup1P")
        Me.uiVoltRestraintGroup1P.Controls.Add(Me.FlowLayoutPanel11)
        Me.uiVoltRestraintGroup1P.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiVoltRestraintGroup1P.Name = "uiVoltRestraintGroup1P"
        Me.uiVoltRestraintGroup1P.TabStop = False
        '
        'FlowLayoutPanel11
        '
        resources.ApplyResources(Me.FlowLayoutPanel11, "FlowLayoutPanel11")
        Me.FlowLayoutPanel11.Controls.Add(Me.uiVoltRestraintMode1P)
        Me.FlowLayoutPanel11.Controls.Add(Me.uiVoltRestraintSource1P)
        Me.FlowLayoutPanel11.Controls.Add(Me.uiVoltRestraintSetpoint1P)
        Me.FlowLayoutPanel11.Name = "FlowLayoutPanel11"
        '
        'uiVoltRestraintMode1P
        '
        Me.uiVoltRestraintMode1P.AutoResize = True
        Me.uiVoltRestraintMode1P.ComboBackColor = System.Drawing.SystemColors.Window
        Me.uiVoltRestraintMode1P.ComboBoxMinWidth = 100
        Me.uiVoltRestraintMode1P.ComboBoxSize = New System.Drawing.Size(100, 21)
        resources.ApplyResources(Me.uiVoltRestraintMode1P, "uiVoltRestraintMode1P")
        Me.uiVoltRestraintMode1P.Name = "uiVoltRestraintMode1P"
        Me.uiVoltRestraintMode1P.OldState = 0
        Me.uiVoltRestraintMode1P.SelectedIndex = -1
        Me.uiVoltRestraintMode1P.SelectedItem = Nothing
        Me.uiVoltRestraintMode1P.Tag1 = Nothing
        '
        'uiVoltRestraintSource1P
        '
        Me.uiVoltRestraintSource1P.AutoResize = True
        Me.uiVoltRestraintSource1P.ComboBackColor = System.Drawing.SystemColors.Window
        Me.uiVoltRestraintSource1P.ComboBoxMinWidth = 100
        Me.uiVoltRestraintSource1P.ComboBoxSize = New System.Drawing.Size(100, 21)
        resources.ApplyResources(Me.uiVoltRestraintSource1P, "uiVoltRestraintSource1P")
        Me.uiVoltRestraintSource1P.Name = "uiVoltRestraintSource1P"
        Me.uiVoltRestraintSource1P.OldState = 0
        Me.uiVoltRestraintSource1P.SelectedIndex = -1
        Me.uiVoltRestraintSource1P.SelectedItem = Nothing
        Me.uiVoltRestraintSource1P.Tag1 = Nothing
        '
        'uiVoltRestraintSetpoint1P
        '
        Me.uiVoltRestraintSetpoint1P.AllowDecimalPoint = True
        Me.uiVoltRestraintSetpoint1P.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiVoltRestraintSetpoint1P, "uiVoltRestraintSetpoint1P")
        Me.uiVoltRestraintSetpoint1P.DeviceData = Nothing
        Me.uiVoltRestraintSetpoint1P.DeviceFormat = Nothing
        Me.uiVoltRestraintSetpoint1P.DeviceNumIncrement = Nothing
        Me.uiVoltRestraintSetpoint1P.DeviceNumMax = Nothing
        Me.uiVoltRestraintSetpoint1P.DeviceNumMin = Nothing
        Me.uiVoltRestraintSetpoint1P.DeviceNumZeroAllowed = False
        Me.uiVoltRestraintSetpoint1P.IgnoreDeviceAndSettingsRead = False
        Me.uiVoltRestraintSetpoint1P.IsValidObject = False
        Me.uiVoltRestraintSetpoint1P.Name = "uiVoltRestraintSetpoint1P"
        Me.uiVoltRestraintSetpoint1P.TextBoxReadOnly = False
        Me.uiVoltRestraintSetpoint1P.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiVoltRestraintSetpoint1P.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiVoltRestraintSetpoint1P.Unit = Nothing
        Me.uiVoltRestraintSetpoint1P.UseSideLabel = True
        '
        'uiAlmConfig1P
        '
        Me.uiAlmConfig1P.AutoResize = True
        Me.uiAlmConfig1P.ComboBackColor = System.Drawing.SystemColors.Window
        Me.uiAlmConfig1P.ComboBoxMinWidth = 100
        Me.uiAlmConfig1P.ComboBoxSize = New System.Drawing.Size(100, 21)
        resources.ApplyResources(Me.uiAlmConfig1P, "uiAlmConfig1P")
        Me.uiAlmConfig1P.Name = "uiAlmConfig1P"
        Me.uiAlmConfig1P.OldState = 0
        Me.uiAlmConfig1P.SelectedIndex = -1
        Me.uiAlmConfig1P.SelectedItem = Nothing
        Me.uiAlmConfig1P.Tag1 = Nothing
        '
        'uiScaleFactor1P
        '
        Me.uiScaleFactor1P.AllowDecimalPoint = True
        Me.uiScaleFactor1P.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiScaleFactor1P, "uiScaleFactor1P")
        Me.uiScaleFactor1P.DeviceData = Nothing
        Me.uiScaleFactor1P.DeviceFormat = Nothing
        Me.uiScaleFactor1P.DeviceNumIncrement = Nothing
        Me.uiScaleFactor1P.DeviceNumMax = Nothing
        Me.uiScaleFactor1P.DeviceNumMin = Nothing
        Me.uiScaleFactor1P.DeviceNumZeroAllowed = False
        Me.uiScaleFactor1P.IgnoreDeviceAndSettingsRead = False
        Me.uiScaleFactor1P.IsValidObject = False
        Me.uiScaleFactor1P.Name = "uiScaleFactor1P"
        Me.uiScaleFactor1P.TextBoxReadOnly = False
        Me.uiScaleFactor1P.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiScaleFactor1P.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiScaleFactor1P.Unit = Nothing
        '
        'uiCurveConstants1P
        '
        resources.ApplyResources(Me.uiCurveConstants1P, "uiCurveConstants1P")
        Me.uiCurveConstants1P.ColumnNumber = 2
        Me.uiCurveConstants1P.Controls.Add(Me.FlowLayoutPanel13)
        Me.uiCurveConstants1P.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiCurveConstants1P.Name = "uiCurveConstants1P"
        Me.uiCurveConstants1P.TabStop = False
        '
        'FlowLayoutPanel13
        '
        resources.ApplyResources(Me.FlowLayoutPanel13, "FlowLayoutPanel13")
        Me.FlowLayoutPanel13.Controls.Add(Me.uiAConstant1P)
        Me.FlowLayoutPanel13.Controls.Add(Me.uiBConstant1P)
        Me.FlowLayoutPanel13.Controls.Add(Me.uiCConstant1P)
        Me.FlowLayoutPanel13.Controls.Add(Me.uiNConstant1P)
        Me.FlowLayoutPanel13.Controls.Add(Me.uiRConstant1P)
        Me.FlowLayoutPanel13.Controls.Add(Me.uiQConstant1P)
        Me.FlowLayoutPanel13.Name = "FlowLayoutPanel13"
        '
        'uiAConstant1P
        '
        Me.uiAConstant1P.AllowDecimalPoint = True
        Me.uiAConstant1P.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiAConstant1P, "uiAConstant1P")
        Me.uiAConstant1P.DeviceData = Nothing
        Me.uiAConstant1P.DeviceFormat = Nothing
        Me.uiAConstant1P.DeviceNumIncrement = Nothing
        Me.uiAConstant1P.DeviceNumMax = Nothing
        Me.uiAConstant1P.DeviceNumMin = Nothing
        Me.uiAConstant1P.DeviceNumZeroAllowed = False
        Me.uiAConstant1P.IgnoreDeviceAndSettingsRead = False
        Me.uiAConstant1P.IsValidObject = False
        Me.uiAConstant1P.Name = "uiAConstant1P"
        Me.uiAConstant1P.TextBoxReadOnly = False
        Me.uiAConstant1P.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiAConstant1P.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiAConstant1P.Unit = Nothing
        '
        'uiBConstant1P
        '
        Me.uiBConstant1P.AllowDecimalPoint = True
        Me.uiBConstant1P.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiBConstant1P, "uiBConstant1P")
        Me.uiBConstant1P.DeviceData = Nothing
        Me.uiBConstant1P.DeviceFormat = Nothing
        Me.uiBConstant1P.DeviceNumIncrement = Nothing
        Me.uiBConstant1P.DeviceNumMax = Nothing
        Me.uiBConstant1P.DeviceNumMin = Nothing
        Me.uiBConstant1P.DeviceNumZeroAllowed = False
        Me.uiBConstant1P.IgnoreDeviceAndSettingsRead = False
        Me.uiBConstant1P.IsValidObject = False
        Me.uiBConstant1P.Name = "uiBConstant1P"
        Me.uiBConstant1P.TextBoxReadOnly = False
        Me.uiBConstant1P.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiBConstant1P.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiBConstant1P.Unit = Nothing
        '
        'uiCConstant1P
        '
        Me.uiCConstant1P.AllowDecimalPoint = True
        Me.uiCConstant1P.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiCConstant1P, "uiCConstant1P")
        Me.uiCConstant1P.ColumnNumber = 2
        Me.uiCConstant1P.DeviceData = Nothing
        Me.uiCConstant1P.DeviceFormat = Nothing
        Me.uiCConstant1P.DeviceNumIncrement = Nothing
        Me.uiCConstant1P.DeviceNumMax = Nothing
        Me.uiCConstant1P.DeviceNumMin = Nothing
        Me.uiCConstant1P.DeviceNumZeroAllowed = False
        Me.FlowLayoutPanel13.SetFlowBreak(Me.uiCConstant1P, True)
        Me.uiCConstant1P.IgnoreDeviceAndSettingsRead = False
        Me.uiCConstant1P.IsValidObject = False
        Me.uiCConstant1P.Name = "uiCConstant1P"
        Me.uiCConstant1P.TextBoxReadOnly = False
        Me.uiCConstant1P.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiCConstant1P.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiCConstant1P.Unit = Nothing
        '
        'uiNConstant1P
        '
        Me.uiNConstant1P.AllowDecimalPoint = True
        Me.uiNConstant1P.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiNConstant1P, "uiNConstant1P")
        Me.uiNConstant1P.ColumnNumber = 2
        Me.uiNConstant1P.DeviceData = Nothing
        Me.uiNConstant1P.DeviceFormat = Nothing
        Me.uiNConstant1P.DeviceNumIncrement = Nothing
        Me.uiNConstant1P.DeviceNumMax = Nothing
        Me.uiNConstant1P.DeviceNumMin = Nothing
        Me.uiNConstant1P.DeviceNumZeroAllowed = False
        Me.uiNConstant1P.IgnoreDeviceAndSettingsRead = False
        Me.uiNConstant1P.IsValidObject = False
        Me.uiNConstant1P.Name = "uiNConstant1P"
        Me.uiNConstant1P.TextBoxReadOnly = False
        Me.uiNConstant1P.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiNConstant1P.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiNConstant1P.Unit = Nothing
        '
        'uiRConstant1P
        '
        Me.uiRConstant1P.AllowDecimalPoint = True
        Me.uiRConstant1P.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiRConstant1P, "uiRConstant1P")
        Me.uiRConstant1P.ColumnNumber = 3
        Me.uiRConstant1P.DeviceData = Nothing
        Me.uiRConstant1P.DeviceFormat = Nothing
        Me.uiRConstant1P.DeviceNumIncrement = Nothing
        Me.uiRConstant1P.DeviceNumMax = Nothing
        Me.uiRConstant1P.DeviceNumMin = Nothing
        Me.uiRConstant1P.DeviceNumZeroAllowed = False
        Me.uiRConstant1P.IgnoreDeviceAndSettingsRead = False
        Me.uiRConstant1P.IsValidObject = False
        Me.uiRConstant1P.Name = "uiRConstant1P"
        Me.uiRConstant1P.TextBoxReadOnly = False
        Me.uiRConstant1P.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiRConstant1P.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiRConstant1P.Unit = Nothing
        '
        'uiQConstant1P
        '
        Me.uiQConstant1P.AllowDecimalPoint = True
        Me.uiQConstant1P.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiQConstant1P, "uiQConstant1P")
        Me.uiQConstant1P.ColumnNumber = 3
        Me.uiQConstant1P.DeviceData = Nothing
        Me.uiQConstant1P.DeviceFormat = Nothing
        Me.uiQConstant1P.DeviceNumIncrement = Nothing
        Me.uiQConstant1P.DeviceNumMax = Nothing
        Me.uiQConstant1P.DeviceNumMin = Nothing
        Me.uiQConstant1P.DeviceNumZeroAllowed = False
        Me.uiQConstant1P.IgnoreDeviceAndSettingsRead = False
        Me.uiQConstant1P.IsValidObject = False
        Me.uiQConstant1P.Name = "uiQConstant1P"
        Me.uiQConstant1P.TextBoxReadOnly = False
        Me.uiQConstant1P.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiQConstant1P.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiQConstant1P.Unit = Nothing
        '
        'uiGraphPanel
        '
        resources.ApplyResources(Me.uiGraphPanel, "uiGraphPanel")
        Me.uiGraphPanel.Controls.Add(Me.uiCurveDisplayGroup)
        Me.uiGraphPanel.Controls.Add(Me.uiZedGraphControl)
        Me.uiGraphPanel.Name = "uiGraphPanel"
        '
        'uiCurveDisplayGroup
        '
        resources.ApplyResources(Me.uiCurveDisplayGroup, "uiCurveDisplayGroup")
        Me.uiCurveDisplayGroup.Controls.Add(Me.FlowLayoutPanel5)
        Me.uiCurveDisplayGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiCurveDisplayGroup.Name = "uiCurveDisplayGroup"
        Me.uiCurveDisplayGroup.TabStop = False
        '
        'FlowLayoutPanel5
        '
        resources.ApplyResources(Me.FlowLayoutPanel5, "FlowLayoutPanel5")
        Me.FlowLayoutPanel5.Controls.Add(Me.uiDisplayPickup3P)
        Me.FlowLayoutPanel5.Controls.Add(Me.uiDisplayReset3P)
        Me.FlowLayoutPanel5.Controls.Add(Me.uiDisplayPickup1P)
        Me.FlowLayoutPanel5.Controls.Add(Me.uiDisplayReset1P)
        Me.FlowLayoutPanel5.Name = "FlowLayoutPanel5"
        '
        'uiDisplayPickup3P
        '
        resources.ApplyResources(Me.uiDisplayPickup3P, "uiDisplayPickup3P")
        Me.uiDisplayPickup3P.ColumnNumber = 2
        Me.uiDisplayPickup3P.Description = ""
        Me.uiDisplayPickup3P.Name = "uiDisplayPickup3P"
        Me.uiDisplayPickup3P.TabStop = True
        '
        'uiDisplayReset3P
        '
        resources.ApplyResources(Me.uiDisplayReset3P, "uiDisplayReset3P")
        Me.uiDisplayReset3P.ColumnNumber = 2
        Me.uiDisplayReset3P.Description = ""
        Me.FlowLayoutPanel5.SetFlowBreak(Me.uiDisplayReset3P, True)
        Me.uiDisplayReset3P.Name = "uiDisplayReset3P"
        Me.uiDisplayReset3P.TabStop = True
        '
        'uiDisplayPickup1P
        '
        resources.ApplyResources(Me.uiDisplayPickup1P, "uiDisplayPickup1P")
        Me.uiDisplayPickup1P.Description = ""
        Me.uiDisplayPickup1P.Name = "uiDisplayPickup1P"
        Me.uiDisplayPickup1P.TabStop = True
        '
        'uiDisplayReset1P
        '
        resources.ApplyResources(Me.uiDisplayReset1P, "uiDisplayReset1P")
        Me.uiDisplayReset1P.Description = ""
        Me.uiDisplayReset1P.Name = "uiDisplayReset1P"
        Me.uiDisplayReset1P.TabStop = True
        '
        'uiZedGraphControl
        '
        Me.uiZedGraphControl.IsEnableHPan = False
        Me.uiZedGraphControl.IsEnableHZoom = False
        Me.uiZedGraphControl.IsEnableVPan = False
        Me.uiZedGraphControl.IsEnableVZoom = False
        Me.uiZedGraphControl.IsShowContextMenu = False
        resources.ApplyResources(Me.uiZedGraphControl, "uiZedGraphControl")
        Me.uiZedGraphControl.Name = "uiZedGraphControl"
        Me.uiZedGraphControl.ScrollGrace = 0
        Me.uiZedGraphControl.ScrollMaxX = 0
        Me.uiZedGraphControl.ScrollMaxY = 0
        Me.uiZedGraphControl.ScrollMaxY2 = 0
        Me.uiZedGraphControl.ScrollMinX = 0
        Me.uiZedGraphControl.ScrollMinY = 0
        Me.uiZedGraphControl.ScrollMinY2 = 0
        Me.uiZedGraphControl.TabStop = False
        '
        'uiTitle
        '
        resources.ApplyResources(Me.uiTitle, "uiTitle")
        Me.uiTitle.Name = "uiTitle"
        '
        '_51View
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.uiMainPanel)
        Me.Controls.Add(Me.uiTitle)
        Me.Name = "_51View"
        Me.TabText = "<BaseView>"
        Me.uiMainPanel.ResumeLayout(False)
        Me.uiMainPanel.PerformLayout()
        Me.ui51Group.ResumeLayout(False)
        Me.ui51Group.PerformLayout()
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.FlowLayoutPanel2.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.ui3PhaseGroup.ResumeLayout(False)
        Me.ui3PhaseGroup.PerformLayout()
        Me.FlowLayoutPanel8.ResumeLayout(False)
        Me.FlowLayoutPanel8.PerformLayout()
        Me.uiVoltRestraintGroup3P.ResumeLayout(False)
        Me.uiVoltRestraintGroup3P.PerformLayout()
        Me.FlowLayoutPanel9.ResumeLayout(False)
        Me.uiCurveConstants3P.ResumeLayout(False)
        Me.uiCurveConstants3P.PerformLayout()
        Me.FlowLayoutPanel12.ResumeLayout(False)
        Me.ui1PhaseGroup.ResumeLayout(False)
        Me.ui1PhaseGroup.PerformLayout()
        Me.FlowLayoutPanel10.ResumeLayout(False)
        Me.FlowLayoutPanel10.PerformLayout()
        Me.uiVoltRestraintGroup1P.ResumeLayout(False)
        Me.uiVoltRestraintGroup1P.PerformLayout()
        Me.FlowLayoutPanel11.ResumeLayout(False)
        Me.uiCurveConstants1P.ResumeLayout(False)
        Me.uiCurveConstants1P.PerformLayout()
        Me.FlowLayoutPanel13.ResumeLayout(False)
        Me.uiGraphPanel.ResumeLayout(False)
        Me.uiGraphPanel.PerformLayout()
        Me.uiCurveDisplayGroup.ResumeLayout(False)
        Me.uiCurveDisplayGroup.PerformLayout()
        Me.FlowLayoutPanel5.ResumeLayout(False)
        Me.FlowLayoutPanel5.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uiTimeDial3P As NumericTextBoxAndLabel
    Friend WithEvents uiResetType3P As BaslerComboBoxAndLabel
    Friend WithEvents uiPickup3P As NumericTextBoxAndLabel
    Friend WithEvents ui3PhaseGroup As BaslerGroupBox
    Friend WithEvents uiCurveIndex3P As BaslerComboBoxAndLabel
    Friend WithEvents uiAlmConfig3P As BaslerComboBoxAndLabel
    Friend WithEvents uiScaleFactor1P As NumericTextBoxAndLabel
    Friend WithEvents uiTitle As BaslerTitle
    Friend WithEvents uiCurveConstants3P As BaslerGroupBox
    Friend WithEvents uiAConstant3P As NumericTextBoxAndLabel
    Friend WithEvents uiBConstant3P As NumericTextBoxAndLabel
    Friend WithEvents uiRConstant3P As NumericTextBoxAndLabel
    Friend WithEvents uiNConstant3P As NumericTextBoxAndLabel
    Friend WithEvents uiCConstant3P As NumericTextBoxAndLabel
    Friend WithEvents uiDisplayPickup1P As BaslerRadioControl
    Friend WithEvents uiDisplayPickup3P As BaslerRadioControl
    Public WithEvents uiZedGraphControl As BaslerZedGraphControl
    Friend WithEvents uiMode3P As BaslerComboBoxAndLabel
    Friend WithEvents uiSource3P As BaslerComboBoxAndLabel
    Friend WithEvents uiVoltRestraintMode3P As BaslerComboBoxAndLabel
    Friend WithEvents uiVoltRestraintSetpoint3P As NumericTextBoxAndLabel
    Friend WithEvents ui1PhaseGroup As BaslerGroupBox
    Friend WithEvents uiMode1P As BaslerComboBoxAndLabel
    Friend WithEvents uiPickup1P As NumericTextBoxAndLabel
    Friend WithEvents uiSource1P As BaslerComboBoxAndLabel
    Friend WithEvents uiAlmConfig1P As BaslerComboBoxAndLabel
    Friend WithEvents uiVoltRestraintMode1P As BaslerComboBoxAndLabel
    Friend WithEvents uiVoltRestraintSetpoint1P As NumericTextBoxAndLabel
    Friend WithEvents uiTimeDial1P As NumericTextBoxAndLabel
    Friend WithEvents uiResetType1P As BaslerComboBoxAndLabel
    Friend WithEvents uiCurveIndex1P As BaslerComboBoxAndLabel
    Friend WithEvents uiScaleFactor3P As NumericTextBoxAndLabel
    Friend WithEvents uiCurveConstants1P As BaslerGroupBox
    Friend WithEvents uiAConstant1P As NumericTextBoxAndLabel
    Friend WithEvents uiBConstant1P As NumericTextBoxAndLabel
    Friend WithEvents uiNConstant1P As NumericTextBoxAndLabel
    Friend WithEvents uiCConstant1P As NumericTextBoxAndLabel
    Friend WithEvents uiRConstant1P As NumericTextBoxAndLabel
    Friend WithEvents uiVoltRestraintSource3P As BaslerComboBoxAndLabel
    Friend WithEvents uiVoltRestraintSource1P As BaslerComboBoxAndLabel
    Private WithEvents FlowLayoutPanel2 As System.Windows.Forms.FlowLayoutPanel
    Private WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Private WithEvents uiGraphPanel As System.Windows.Forms.FlowLayoutPanel
    Private WithEvents FlowLayoutPanel5 As System.Windows.Forms.FlowLayoutPanel
    Private WithEvents FlowLayoutPanel8 As System.Windows.Forms.FlowLayoutPanel
    Private WithEvents FlowLayoutPanel9 As System.Windows.Forms.FlowLayoutPanel
    Private WithEvents FlowLayoutPanel10 As System.Windows.Forms.FlowLayoutPanel
    Private WithEvents FlowLayoutPanel11 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents ui51Group As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiMainPanel As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents uiVoltRestraintGroup3P As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiVoltRestraintGroup1P As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiCurveDisplayGroup As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Private WithEvents FlowLayoutPanel12 As System.Windows.Forms.FlowLayoutPanel
    Private WithEvents FlowLayoutPanel13 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents uiQConstant3P As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiQConstant1P As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiDisplayReset3P As Basler.IXSATRO.CustomControls.BaslerRadioControl
    Friend WithEvents uiDisplayReset1P As Basler.IXSATRO.CustomControls.BaslerRadioControl
End Class
