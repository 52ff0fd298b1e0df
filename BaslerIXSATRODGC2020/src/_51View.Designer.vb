<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class _51View
    Inherits AppView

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(_51View))
        Me.uiTimeDial3P = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
        Me.uiResetType3P = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
        Me.uiPickup3P = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
        Me.ui24ModeGroup = New Basler.IXSATRO.CustomControls.BaslerResizingPanel
        Me.BaslerResizingPanel1 = New Basler.IXSATRO.CustomControls.BaslerResizingPanel
        Me.uiZedGraphControl = New Basler.IXSATRO.CustomControls.BaslerZedGraphControl
        Me.uiCurveConstants = New Basler.IXSATRO.CustomControls.BaslerResizingGroupBox
        Me.uiQConstant = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
        Me.uiAConstant = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
        Me.uiBConstant = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
        Me.uiRConstant = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
        Me.uiNConstant = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
        Me.uiCConstant = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
        Me.uiDisplayGroup = New Basler.IXSATRO.CustomControls.BaslerResizingGroupBox
        Me.uiDisplay1P = New Basler.IXSATRO.CustomControls.BaslerRadioControl
        Me.uiDisplay3P = New Basler.IXSATRO.CustomControls.BaslerRadioControl
        Me.ui51Group = New Basler.IXSATRO.CustomControls.BaslerResizingGroupBox
        Me.ui1PhaseGroup = New Basler.IXSATRO.CustomControls.BaslerResizingGroupBox
        Me.uiCurveIndex1P = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
        Me.uiTimeDial1P = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
        Me.uiResetType1P = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
        Me.uiPickup1P = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
        Me.uiAlmConfig1P = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
        Me.ui3PhaseGroup = New Basler.IXSATRO.CustomControls.BaslerResizingGroupBox
        Me.uiCurveIndex3P = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
        Me.uiAlmConfig3P = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
        Me.uiScaleFactor = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
        Me.uiTitle = New System.Windows.Forms.Label
        Me.ui24ModeGroup.SuspendLayout()
        Me.BaslerResizingPanel1.SuspendLayout()
        Me.uiCurveConstants.SuspendLayout()
        Me.uiDisplayGroup.SuspendLayout()
        Me.ui51Group.SuspendLayout()
        Me.ui1PhaseGroup.SuspendLayout()
        Me.ui3PhaseGroup.SuspendLayout()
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
        Me.uiTimeDial3P.DeviceScalingFactor = CType(0, Short)
        Me.uiTimeDial3P.DisplayUnitCollection = Nothing
        Me.uiTimeDial3P.IgnoreDeviceAndSettingsRead = False
        Me.uiTimeDial3P.IsValidObject = False
        Me.uiTimeDial3P.Name = "uiTimeDial3P"
        Me.uiTimeDial3P.RangeAttributeCollection = Nothing
        Me.uiTimeDial3P.SelectedAltDisplayUnitIndex = -1
        Me.uiTimeDial3P.SelectedDisplayUnitIndex = 0
        Me.uiTimeDial3P.SelectedRangeAttributesIndex = 0
        Me.uiTimeDial3P.TextBoxReadOnly = False
        Me.uiTimeDial3P.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiTimeDial3P.Unit = Nothing
        '
        'uiResetType3P
        '
        Me.uiResetType3P.AutoResize = True
        Me.uiResetType3P.ComboBackColor = System.Drawing.SystemColors.Window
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
        Me.uiPickup3P.DeviceScalingFactor = CType(0, Short)
        Me.uiPickup3P.DisplayUnitCollection = Nothing
        Me.uiPickup3P.IgnoreDeviceAndSettingsRead = False
        Me.uiPickup3P.IsValidObject = False
        Me.uiPickup3P.Name = "uiPickup3P"
        Me.uiPickup3P.RangeAttributeCollection = Nothing
        Me.uiPickup3P.SelectedAltDisplayUnitIndex = -1
        Me.uiPickup3P.SelectedDisplayUnitIndex = 0
        Me.uiPickup3P.SelectedRangeAttributesIndex = 0
        Me.uiPickup3P.ShowAltUnitTextBox = True
        Me.uiPickup3P.TextBoxReadOnly = False
        Me.uiPickup3P.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiPickup3P.Unit = Nothing
        Me.uiPickup3P.UseSideLabel = True
        '
        'ui24ModeGroup
        '
        Me.ui24ModeGroup.ColumnGapSize = 24
        Me.ui24ModeGroup.Controls.Add(Me.BaslerResizingPanel1)
        Me.ui24ModeGroup.Controls.Add(Me.uiCurveConstants)
        Me.ui24ModeGroup.Controls.Add(Me.uiDisplayGroup)
        Me.ui24ModeGroup.Controls.Add(Me.ui51Group)
        Me.ui24ModeGroup.LeftMarginSize = 0
        resources.ApplyResources(Me.ui24ModeGroup, "ui24ModeGroup")
        Me.ui24ModeGroup.Name = "ui24ModeGroup"
        Me.ui24ModeGroup.NumberofColumns = 2
        '
        'BaslerResizingPanel1
        '
        Me.BaslerResizingPanel1.ColumnNumber = 2
        Me.BaslerResizingPanel1.Controls.Add(Me.uiZedGraphControl)
        resources.ApplyResources(Me.BaslerResizingPanel1, "BaslerResizingPanel1")
        Me.BaslerResizingPanel1.Name = "BaslerResizingPanel1"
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
        'uiCurveConstants
        '
        Me.uiCurveConstants.ColumnNumber = 2
        Me.uiCurveConstants.Controls.Add(Me.uiQConstant)
        Me.uiCurveConstants.Controls.Add(Me.uiAConstant)
        Me.uiCurveConstants.Controls.Add(Me.uiBConstant)
        Me.uiCurveConstants.Controls.Add(Me.uiRConstant)
        Me.uiCurveConstants.Controls.Add(Me.uiNConstant)
        Me.uiCurveConstants.Controls.Add(Me.uiCConstant)
        Me.uiCurveConstants.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiCurveConstants, "uiCurveConstants")
        Me.uiCurveConstants.Name = "uiCurveConstants"
        Me.uiCurveConstants.NumberofColumns = 3
        Me.uiCurveConstants.TabStop = False
        '
        'uiQConstant
        '
        Me.uiQConstant.AllowDecimalPoint = True
        Me.uiQConstant.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiQConstant, "uiQConstant")
        Me.uiQConstant.ColumnNumber = 3
        Me.uiQConstant.DeviceData = Nothing
        Me.uiQConstant.DeviceFormat = Nothing
        Me.uiQConstant.DeviceNumIncrement = Nothing
        Me.uiQConstant.DeviceNumMax = Nothing
        Me.uiQConstant.DeviceNumMin = Nothing
        Me.uiQConstant.DeviceNumZeroAllowed = False
        Me.uiQConstant.DeviceScalingFactor = CType(0, Short)
        Me.uiQConstant.DisplayUnitCollection = Nothing
        Me.uiQConstant.IgnoreDeviceAndSettingsRead = False
        Me.uiQConstant.IsValidObject = False
        Me.uiQConstant.Name = "uiQConstant"
        Me.uiQConstant.RangeAttributeCollection = Nothing
        Me.uiQConstant.SelectedAltDisplayUnitIndex = -1
        Me.uiQConstant.SelectedDisplayUnitIndex = 0
        Me.uiQConstant.SelectedRangeAttributesIndex = 0
        Me.uiQConstant.TextBoxReadOnly = False
        Me.uiQConstant.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiQConstant.Unit = Nothing
        '
        'uiAConstant
        '
        Me.uiAConstant.AllowDecimalPoint = True
        Me.uiAConstant.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiAConstant, "uiAConstant")
        Me.uiAConstant.DeviceData = Nothing
        Me.uiAConstant.DeviceFormat = Nothing
        Me.uiAConstant.DeviceNumIncrement = Nothing
        Me.uiAConstant.DeviceNumMax = Nothing
        Me.uiAConstant.DeviceNumMin = Nothing
        Me.uiAConstant.DeviceNumZeroAllowed = False
        Me.uiAConstant.DeviceScalingFactor = CType(0, Short)
        Me.uiAConstant.DisplayUnitCollection = Nothing
        Me.uiAConstant.IgnoreDeviceAndSettingsRead = False
        Me.uiAConstant.IsValidObject = False
        Me.uiAConstant.Name = "uiAConstant"
        Me.uiAConstant.RangeAttributeCollection = Nothing
        Me.uiAConstant.SelectedAltDisplayUnitIndex = -1
        Me.uiAConstant.SelectedDisplayUnitIndex = 0
        Me.uiAConstant.SelectedRangeAttributesIndex = 0
        Me.uiAConstant.TextBoxReadOnly = False
        Me.uiAConstant.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiAConstant.Unit = Nothing
        '
        'uiBConstant
        '
        Me.uiBConstant.AllowDecimalPoint = True
        Me.uiBConstant.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiBConstant, "uiBConstant")
        Me.uiBConstant.DeviceData = Nothing
        Me.uiBConstant.DeviceFormat = Nothing
        Me.uiBConstant.DeviceNumIncrement = Nothing
        Me.uiBConstant.DeviceNumMax = Nothing
        Me.uiBConstant.DeviceNumMin = Nothing
        Me.uiBConstant.DeviceNumZeroAllowed = False
        Me.uiBConstant.DeviceScalingFactor = CType(0, Short)
        Me.uiBConstant.DisplayUnitCollection = Nothing
        Me.uiBConstant.IgnoreDeviceAndSettingsRead = False
        Me.uiBConstant.IsValidObject = False
        Me.uiBConstant.Name = "uiBConstant"
        Me.uiBConstant.RangeAttributeCollection = Nothing
        Me.uiBConstant.SelectedAltDisplayUnitIndex = -1
        Me.uiBConstant.SelectedDisplayUnitIndex = 0
        Me.uiBConstant.SelectedRangeAttributesIndex = 0
        Me.uiBConstant.TextBoxReadOnly = False
        Me.uiBConstant.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiBConstant.Unit = Nothing
        '
        'uiRConstant
        '
        Me.uiRConstant.AllowDecimalPoint = True
        Me.uiRConstant.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiRConstant, "uiRConstant")
        Me.uiRConstant.ColumnNumber = 3
        Me.uiRConstant.DeviceData = Nothing
        Me.uiRConstant.DeviceFormat = Nothing
        Me.uiRConstant.DeviceNumIncrement = Nothing
        Me.uiRConstant.DeviceNumMax = Nothing
        Me.uiRConstant.DeviceNumMin = Nothing
        Me.uiRConstant.DeviceNumZeroAllowed = False
        Me.uiRConstant.DeviceScalingFactor = CType(0, Short)
        Me.uiRConstant.DisplayUnitCollection = Nothing
        Me.uiRConstant.IgnoreDeviceAndSettingsRead = False
        Me.uiRConstant.IsValidObject = False
        Me.uiRConstant.Name = "uiRConstant"
        Me.uiRConstant.RangeAttributeCollection = Nothing
        Me.uiRConstant.SelectedAltDisplayUnitIndex = -1
        Me.uiRConstant.SelectedDisplayUnitIndex = 0
        Me.uiRConstant.SelectedRangeAttributesIndex = 0
        Me.uiRConstant.TextBoxReadOnly = False
        Me.uiRConstant.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiRConstant.Unit = Nothing
        '
        'uiNConstant
        '
        Me.uiNConstant.AllowDecimalPoint = True
        Me.uiNConstant.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiNConstant, "uiNConstant")
        Me.uiNConstant.ColumnNumber = 2
        Me.uiNConstant.DeviceData = Nothing
        Me.uiNConstant.DeviceFormat = Nothing
        Me.uiNConstant.DeviceNumIncrement = Nothing
        Me.uiNConstant.DeviceNumMax = Nothing
        Me.uiNConstant.DeviceNumMin = Nothing
        Me.uiNConstant.DeviceNumZeroAllowed = False
        Me.uiNConstant.DeviceScalingFactor = CType(0, Short)
        Me.uiNConstant.DisplayUnitCollection = Nothing
        Me.uiNConstant.IgnoreDeviceAndSettingsRead = False
        Me.uiNConstant.IsValidObject = False
        Me.uiNConstant.Name = "uiNConstant"
        Me.uiNConstant.RangeAttributeCollection = Nothing
        Me.uiNConstant.SelectedAltDisplayUnitIndex = -1
        Me.uiNConstant.SelectedDisplayUnitIndex = 0
        Me.uiNConstant.SelectedRangeAttributesIndex = 0
        Me.uiNConstant.TextBoxReadOnly = False
        Me.uiNConstant.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiNConstant.Unit = Nothing
        '
        'uiCConstant
        '
        Me.uiCConstant.AllowDecimalPoint = True
        Me.uiCConstant.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiCConstant, "uiCConstant")
        Me.uiCConstant.ColumnNumber = 2
        Me.uiCConstant.DeviceData = Nothing
        Me.uiCConstant.DeviceFormat = Nothing
        Me.uiCConstant.DeviceNumIncrement = Nothing
        Me.uiCConstant.DeviceNumMax = Nothing
        Me.uiCConstant.DeviceNumMin = Nothing
        Me.uiCConstant.DeviceNumZeroAllowed = False
        Me.uiCConstant.DeviceScalingFactor = CType(0, Short)
        Me.uiCConstant.DisplayUnitCollection = Nothing
        Me.uiCConstant.IgnoreDeviceAndSettingsRead = False
        Me.uiCConstant.IsValidObject = False
        Me.uiCConstant.Name = "uiCConstant"
        Me.uiCConstant.RangeAttributeCollection = Nothing
        Me.uiCConstant.SelectedAltDisplayUnitIndex = -1
        Me.uiCConstant.SelectedDisplayUnitIndex = 0
        Me.uiCConstant.SelectedRangeAttributesIndex = 0
        Me.uiCConstant.TextBoxReadOnly = False
        Me.uiCConstant.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiCConstant.Unit = Nothing
        '
        'uiDisplayGroup
        '
        Me.uiDisplayGroup.ColumnNumber = 2
        Me.uiDisplayGroup.Controls.Add(Me.uiDisplay1P)
        Me.uiDisplayGroup.Controls.Add(Me.uiDisplay3P)
        Me.uiDisplayGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiDisplayGroup, "uiDisplayGroup")
        Me.uiDisplayGroup.Name = "uiDisplayGroup"
        Me.uiDisplayGroup.NumberofColumns = 2
        Me.uiDisplayGroup.TabStop = False
        '
        'uiDisplay1P
        '
        Me.uiDisplay1P.BinaryBitState = Basler.IXSATRO.CustomControls.BaslerRadioControl.BinaryBitStateType.Zero
        resources.ApplyResources(Me.uiDisplay1P, "uiDisplay1P")
        Me.uiDisplay1P.Name = "uiDisplay1P"
        Me.uiDisplay1P.RadioButtonMode = Basler.IXSATRO.CustomControls.BaslerRadioControl.RadioButtonModeType.Horizontal
        Me.uiDisplay1P.TabStop = True
        '
        'uiDisplay3P
        '
        Me.uiDisplay3P.BinaryBitState = Basler.IXSATRO.CustomControls.BaslerRadioControl.BinaryBitStateType.Zero
        Me.uiDisplay3P.ColumnNumber = 2
        resources.ApplyResources(Me.uiDisplay3P, "uiDisplay3P")
        Me.uiDisplay3P.Name = "uiDisplay3P"
        Me.uiDisplay3P.RadioButtonMode = Basler.IXSATRO.CustomControls.BaslerRadioControl.RadioButtonModeType.Horizontal
        Me.uiDisplay3P.TabStop = True
        '
        'ui51Group
        '
        Me.ui51Group.Controls.Add(Me.ui1PhaseGroup)
        Me.ui51Group.Controls.Add(Me.ui3PhaseGroup)
        Me.ui51Group.Controls.Add(Me.uiScaleFactor)
        Me.ui51Group.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.ui51Group, "ui51Group")
        Me.ui51Group.MinimumSize = New System.Drawing.Size(214, 0)
        Me.ui51Group.Name = "ui51Group"
        Me.ui51Group.TabStop = False
        '
        'ui1PhaseGroup
        '
        Me.ui1PhaseGroup.Controls.Add(Me.uiCurveIndex1P)
        Me.ui1PhaseGroup.Controls.Add(Me.uiTimeDial1P)
        Me.ui1PhaseGroup.Controls.Add(Me.uiResetType1P)
        Me.ui1PhaseGroup.Controls.Add(Me.uiPickup1P)
        Me.ui1PhaseGroup.Controls.Add(Me.uiAlmConfig1P)
        Me.ui1PhaseGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.ui1PhaseGroup, "ui1PhaseGroup")
        Me.ui1PhaseGroup.MinimumSize = New System.Drawing.Size(190, 0)
        Me.ui1PhaseGroup.Name = "ui1PhaseGroup"
        Me.ui1PhaseGroup.TabStop = False
        '
        'uiCurveIndex1P
        '
        Me.uiCurveIndex1P.AutoResize = True
        Me.uiCurveIndex1P.ComboBackColor = System.Drawing.SystemColors.Window
        Me.uiCurveIndex1P.ComboBoxSize = New System.Drawing.Size(100, 21)
        resources.ApplyResources(Me.uiCurveIndex1P, "uiCurveIndex1P")
        Me.uiCurveIndex1P.Name = "uiCurveIndex1P"
        Me.uiCurveIndex1P.OldState = 0
        Me.uiCurveIndex1P.SelectedIndex = -1
        Me.uiCurveIndex1P.SelectedItem = Nothing
        Me.uiCurveIndex1P.Tag1 = Nothing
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
        Me.uiTimeDial1P.DeviceScalingFactor = CType(0, Short)
        Me.uiTimeDial1P.DisplayUnitCollection = Nothing
        Me.uiTimeDial1P.IgnoreDeviceAndSettingsRead = False
        Me.uiTimeDial1P.IsValidObject = False
        Me.uiTimeDial1P.Name = "uiTimeDial1P"
        Me.uiTimeDial1P.RangeAttributeCollection = Nothing
        Me.uiTimeDial1P.SelectedAltDisplayUnitIndex = -1
        Me.uiTimeDial1P.SelectedDisplayUnitIndex = 0
        Me.uiTimeDial1P.SelectedRangeAttributesIndex = 0
        Me.uiTimeDial1P.TextBoxReadOnly = False
        Me.uiTimeDial1P.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiTimeDial1P.Unit = Nothing
        '
        'uiResetType1P
        '
        Me.uiResetType1P.AutoResize = True
        Me.uiResetType1P.ComboBackColor = System.Drawing.SystemColors.Window
        Me.uiResetType1P.ComboBoxSize = New System.Drawing.Size(100, 21)
        resources.ApplyResources(Me.uiResetType1P, "uiResetType1P")
        Me.uiResetType1P.Name = "uiResetType1P"
        Me.uiResetType1P.OldState = 0
        Me.uiResetType1P.SelectedIndex = -1
        Me.uiResetType1P.SelectedItem = Nothing
        Me.uiResetType1P.Tag1 = Nothing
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
        Me.uiPickup1P.DeviceScalingFactor = CType(0, Short)
        Me.uiPickup1P.DisplayUnitCollection = Nothing
        Me.uiPickup1P.IgnoreDeviceAndSettingsRead = False
        Me.uiPickup1P.IsValidObject = False
        Me.uiPickup1P.Name = "uiPickup1P"
        Me.uiPickup1P.RangeAttributeCollection = Nothing
        Me.uiPickup1P.SelectedAltDisplayUnitIndex = -1
        Me.uiPickup1P.SelectedDisplayUnitIndex = 0
        Me.uiPickup1P.SelectedRangeAttributesIndex = 0
        Me.uiPickup1P.ShowAltUnitTextBox = True
        Me.uiPickup1P.TextBoxReadOnly = False
        Me.uiPickup1P.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiPickup1P.Unit = Nothing
        Me.uiPickup1P.UseSideLabel = True
        '
        'uiAlmConfig1P
        '
        Me.uiAlmConfig1P.AutoResize = True
        Me.uiAlmConfig1P.ComboBackColor = System.Drawing.SystemColors.Window
        Me.uiAlmConfig1P.ComboBoxSize = New System.Drawing.Size(100, 21)
        resources.ApplyResources(Me.uiAlmConfig1P, "uiAlmConfig1P")
        Me.uiAlmConfig1P.Name = "uiAlmConfig1P"
        Me.uiAlmConfig1P.OldState = 0
        Me.uiAlmConfig1P.SelectedIndex = -1
        Me.uiAlmConfig1P.SelectedItem = Nothing
        Me.uiAlmConfig1P.Tag1 = Nothing
        '
        'ui3PhaseGroup
        '
        Me.ui3PhaseGroup.Controls.Add(Me.uiCurveIndex3P)
        Me.ui3PhaseGroup.Controls.Add(Me.uiTimeDial3P)
        Me.ui3PhaseGroup.Controls.Add(Me.uiResetType3P)
        Me.ui3PhaseGroup.Controls.Add(Me.uiPickup3P)
        Me.ui3PhaseGroup.Controls.Add(Me.uiAlmConfig3P)
        Me.ui3PhaseGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.ui3PhaseGroup, "ui3PhaseGroup")
        Me.ui3PhaseGroup.MinimumSize = New System.Drawing.Size(190, 0)
        Me.ui3PhaseGroup.Name = "ui3PhaseGroup"
        Me.ui3PhaseGroup.TabStop = False
        '
        'uiCurveIndex3P
        '
        Me.uiCurveIndex3P.AutoResize = True
        Me.uiCurveIndex3P.ComboBackColor = System.Drawing.SystemColors.Window
        Me.uiCurveIndex3P.ComboBoxSize = New System.Drawing.Size(100, 21)
        resources.ApplyResources(Me.uiCurveIndex3P, "uiCurveIndex3P")
        Me.uiCurveIndex3P.Name = "uiCurveIndex3P"
        Me.uiCurveIndex3P.OldState = 0
        Me.uiCurveIndex3P.SelectedIndex = -1
        Me.uiCurveIndex3P.SelectedItem = Nothing
        Me.uiCurveIndex3P.Tag1 = Nothing
        '
        'uiAlmConfig3P
        '
        Me.uiAlmConfig3P.AutoResize = True
        Me.uiAlmConfig3P.ComboBackColor = System.Drawing.SystemColors.Window
        Me.uiAlmConfig3P.ComboBoxSize = New System.Drawing.Size(100, 21)
        resources.ApplyResources(Me.uiAlmConfig3P, "uiAlmConfig3P")
        Me.uiAlmConfig3P.Name = "uiAlmConfig3P"
        Me.uiAlmConfig3P.OldState = 0
        Me.uiAlmConfig3P.SelectedIndex = -1
        Me.uiAlmConfig3P.SelectedItem = Nothing
        Me.uiAlmConfig3P.Tag1 = Nothing
        '
        'uiScaleFactor
        '
        Me.uiScaleFactor.AllowDecimalPoint = True
        Me.uiScaleFactor.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiScaleFactor, "uiScaleFactor")
        Me.uiScaleFactor.DeviceData = Nothing
        Me.uiScaleFactor.DeviceFormat = Nothing
        Me.uiScaleFactor.DeviceNumIncrement = Nothing
        Me.uiScaleFactor.DeviceNumMax = Nothing
        Me.uiScaleFactor.DeviceNumMin = Nothing
        Me.uiScaleFactor.DeviceNumZeroAllowed = False
        Me.uiScaleFactor.DeviceScalingFactor = CType(0, Short)
        Me.uiScaleFactor.DisplayUnitCollection = Nothing
        Me.uiScaleFactor.IgnoreDeviceAndSettingsRead = False
        Me.uiScaleFactor.IsValidObject = False
        Me.uiScaleFactor.Name = "uiScaleFactor"
        Me.uiScaleFactor.RangeAttributeCollection = Nothing
        Me.uiScaleFactor.SelectedAltDisplayUnitIndex = -1
        Me.uiScaleFactor.SelectedDisplayUnitIndex = 0
        Me.uiScaleFactor.SelectedRangeAttributesIndex = 0
        Me.uiScaleFactor.TextBoxReadOnly = False
        Me.uiScaleFactor.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiScaleFactor.Unit = Nothing
        '
        'uiTitle
        '
        resources.ApplyResources(Me.uiTitle, "uiTitle")
        Me.uiTitle.Name = "uiTitle"
        '
        '_51View
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.ui24ModeGroup)
        Me.Controls.Add(Me.uiTitle)
        Me.Name = "_51View"
        Me.TabText = "<BaseView>"
        Me.ui24ModeGroup.ResumeLayout(False)
        Me.BaslerResizingPanel1.ResumeLayout(False)
        Me.uiCurveConstants.ResumeLayout(False)
        Me.uiDisplayGroup.ResumeLayout(False)
        Me.ui51Group.ResumeLayout(False)
        Me.ui1PhaseGroup.ResumeLayout(False)
        Me.ui3PhaseGroup.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents uiTimeDial3P As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiResetType3P As Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
    Friend WithEvents uiPickup3P As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents ui24ModeGroup As Basler.IXSATRO.CustomControls.BaslerResizingPanel
    Friend WithEvents ui51Group As Basler.IXSATRO.CustomControls.BaslerResizingGroupBox
    Friend WithEvents ui1PhaseGroup As Basler.IXSATRO.CustomControls.BaslerResizingGroupBox
    Friend WithEvents uiCurveIndex1P As Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
    Friend WithEvents uiTimeDial1P As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiResetType1P As Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
    Friend WithEvents uiPickup1P As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiAlmConfig1P As Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
    Friend WithEvents ui3PhaseGroup As Basler.IXSATRO.CustomControls.BaslerResizingGroupBox
    Friend WithEvents uiCurveIndex3P As Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
    Friend WithEvents uiAlmConfig3P As Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
    Friend WithEvents uiScaleFactor As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiTitle As System.Windows.Forms.Label
    Friend WithEvents uiCurveConstants As Basler.IXSATRO.CustomControls.BaslerResizingGroupBox
    Friend WithEvents uiQConstant As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiAConstant As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiBConstant As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiRConstant As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiNConstant As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiCConstant As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiDisplayGroup As Basler.IXSATRO.CustomControls.BaslerResizingGroupBox
    Friend WithEvents uiDisplay1P As Basler.IXSATRO.CustomControls.BaslerRadioControl
    Friend WithEvents uiDisplay3P As Basler.IXSATRO.CustomControls.BaslerRadioControl
    Friend WithEvents BaslerResizingPanel1 As Basler.IXSATRO.CustomControls.BaslerResizingPanel
    Public WithEvents uiZedGraphControl As Basler.IXSATRO.CustomControls.BaslerZedGraphControl
End Class
