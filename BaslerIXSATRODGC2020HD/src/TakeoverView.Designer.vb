<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TakeoverView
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TakeoverView))
        Me.DisplayRadioControlContainer = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.OffOnPanel = New Basler.IXSATRO.CustomControls.BaslerPanel()
        Me.BaslerLine2 = New Basler.IXSATRO.CustomControls.BaslerLine()
        Me.BaslerLine1 = New Basler.IXSATRO.CustomControls.BaslerLine()
        Me.uiShowOnline = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
        Me.uiShowOffline = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
        Me.PicResPanel = New Basler.IXSATRO.CustomControls.BaslerPanel()
        Me.uiDisplayReset = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
        Me.uiDisplayPickup = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
        Me.ZedGraph = New Basler.IXSATRO.CustomControls.BaslerZedGraphControl()
        Me.uiTitle = New Basler.IXSATRO.CustomControls.BaslerTitle()
        Me.PrimaryGroupBox = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.Online1 = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiPriOnResetMethod = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel()
        Me.uiPriOnResetCoeff = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiPriOnTimeDial = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiPriOnHighLevel = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiPriOnLowLevel = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.OffLineGroupBox1 = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiPriOffResetMethod = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel()
        Me.uiPriOffResetCoeff = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiPriOffTimeDial = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiPriOffHighLevel = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiPriOffLowLevel = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiConfigurationGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiHysteresis = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiActivationDelay = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiTimeConstant = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiKg = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiKi = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.DisplayRadioControlContainer.SuspendLayout()
        Me.OffOnPanel.SuspendLayout()
        Me.PicResPanel.SuspendLayout()
        Me.PrimaryGroupBox.SuspendLayout()
        Me.Online1.SuspendLayout()
        Me.OffLineGroupBox1.SuspendLayout()
        Me.uiConfigurationGroup.SuspendLayout()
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
        'DisplayRadioControlContainer
        '
        resources.ApplyResources(Me.DisplayRadioControlContainer, "DisplayRadioControlContainer")
        Me.DisplayRadioControlContainer.ContainerLayoutType = Basler.IXSATRO.CustomControls.ContainerLayoutType.OneCol
        Me.DisplayRadioControlContainer.ContainerNumberofColumns = 3
        Me.DisplayRadioControlContainer.Controls.Add(Me.OffOnPanel)
        Me.DisplayRadioControlContainer.Controls.Add(Me.PicResPanel)
        Me.DisplayRadioControlContainer.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.DisplayRadioControlContainer.Name = "DisplayRadioControlContainer"
        Me.DisplayRadioControlContainer.TabStop = False
        '
        'OffOnPanel
        '
        resources.ApplyResources(Me.OffOnPanel, "OffOnPanel")
        Me.OffOnPanel.ColumnNumber = 2
        Me.OffOnPanel.ContainerIgnoreInvisibleControlSize = Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType.Both
        Me.OffOnPanel.Controls.Add(Me.BaslerLine2)
        Me.OffOnPanel.Controls.Add(Me.BaslerLine1)
        Me.OffOnPanel.Controls.Add(Me.uiShowOnline)
        Me.OffOnPanel.Controls.Add(Me.uiShowOffline)
        Me.OffOnPanel.Name = "OffOnPanel"
        '
        'BaslerLine2
        '
        resources.ApplyResources(Me.BaslerLine2, "BaslerLine2")
        Me.BaslerLine2.ForeColor = System.Drawing.Color.LimeGreen
        Me.BaslerLine2.IsHorizontal = True
        Me.BaslerLine2.Length = 39
        Me.BaslerLine2.Name = "BaslerLine2"
        Me.BaslerLine2.PenWidth = 2.0!
        '
        'BaslerLine1
        '
        Me.BaslerLine1.ForeColor = System.Drawing.Color.Blue
        Me.BaslerLine1.IsHorizontal = True
        Me.BaslerLine1.Length = 39
        resources.ApplyResources(Me.BaslerLine1, "BaslerLine1")
        Me.BaslerLine1.Name = "BaslerLine1"
        Me.BaslerLine1.PenWidth = 2.0!
        '
        'uiShowOnline
        '
        resources.ApplyResources(Me.uiShowOnline, "uiShowOnline")
        Me.uiShowOnline.Description = ""
        Me.uiShowOnline.Name = "uiShowOnline"
        Me.uiShowOnline.TabStop = True
        Me.uiShowOnline.UseVisualStyleBackColor = True
        '
        'uiShowOffline
        '
        resources.ApplyResources(Me.uiShowOffline, "uiShowOffline")
        Me.uiShowOffline.Checked = True
        Me.uiShowOffline.Description = ""
        Me.uiShowOffline.Name = "uiShowOffline"
        Me.uiShowOffline.TabStop = True
        Me.uiShowOffline.UseVisualStyleBackColor = True
        '
        'PicResPanel
        '
        resources.ApplyResources(Me.PicResPanel, "PicResPanel")
        Me.PicResPanel.ColumnNumber = 3
        Me.PicResPanel.ContainerIgnoreInvisibleControlSize = Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType.Both
        Me.PicResPanel.Controls.Add(Me.uiDisplayReset)
        Me.PicResPanel.Controls.Add(Me.uiDisplayPickup)
        Me.PicResPanel.Name = "PicResPanel"
        '
        'uiDisplayReset
        '
        resources.ApplyResources(Me.uiDisplayReset, "uiDisplayReset")
        Me.uiDisplayReset.Description = ""
        Me.uiDisplayReset.Name = "uiDisplayReset"
        Me.uiDisplayReset.TabStop = True
        Me.uiDisplayReset.UseVisualStyleBackColor = True
        '
        'uiDisplayPickup
        '
        resources.ApplyResources(Me.uiDisplayPickup, "uiDisplayPickup")
        Me.uiDisplayPickup.Checked = True
        Me.uiDisplayPickup.Description = ""
        Me.uiDisplayPickup.Name = "uiDisplayPickup"
        Me.uiDisplayPickup.TabStop = True
        Me.uiDisplayPickup.UseVisualStyleBackColor = True
        '
        'ZedGraph
        '
        Me.ZedGraph.IsEnableHPan = False
        Me.ZedGraph.IsEnableHZoom = False
        Me.ZedGraph.IsEnableVPan = False
        Me.ZedGraph.IsEnableVZoom = False
        Me.ZedGraph.IsShowContextMenu = False
        resources.ApplyResources(Me.ZedGraph, "ZedGraph")
        Me.ZedGraph.Name = "ZedGraph"
        Me.ZedGraph.ScrollGrace = 0R
        Me.ZedGraph.ScrollMaxX = 0R
        Me.ZedGraph.ScrollMaxY = 0R
        Me.ZedGraph.ScrollMaxY2 = 0R
        Me.ZedGraph.ScrollMinX = 0R
        Me.ZedGraph.ScrollMinY = 0R
        Me.ZedGraph.ScrollMinY2 = 0R
        '
        'uiTitle
        '
        resources.ApplyResources(Me.uiTitle, "uiTitle")
        Me.uiTitle.Name = "uiTitle"
        '
        'PrimaryGroupBox
        '
        Me.PrimaryGroupBox.ContainerNumberofColumns = 2
        Me.PrimaryGroupBox.Controls.Add(Me.Online1)
        Me.PrimaryGroupBox.Controls.Add(Me.OffLineGroupBox1)
        Me.PrimaryGroupBox.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.PrimaryGroupBox, "PrimaryGroupBox")
        Me.PrimaryGroupBox.Name = "PrimaryGroupBox"
        Me.PrimaryGroupBox.TabStop = False
        '
        'Online1
        '
        Me.Online1.ColumnNumber = 2
        Me.Online1.Controls.Add(Me.uiPriOnResetMethod)
        Me.Online1.Controls.Add(Me.uiPriOnResetCoeff)
        Me.Online1.Controls.Add(Me.uiPriOnTimeDial)
        Me.Online1.Controls.Add(Me.uiPriOnHighLevel)
        Me.Online1.Controls.Add(Me.uiPriOnLowLevel)
        Me.Online1.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.Online1, "Online1")
        Me.Online1.Name = "Online1"
        Me.Online1.TabStop = False
        '
        'uiPriOnResetMethod
        '
        Me.uiPriOnResetMethod.ComboBackColor = System.Drawing.SystemColors.Window
        Me.uiPriOnResetMethod.ComboBoxMinWidth = 100
        Me.uiPriOnResetMethod.ComboBoxSize = New System.Drawing.Size(120, 21)
        resources.ApplyResources(Me.uiPriOnResetMethod, "uiPriOnResetMethod")
        Me.uiPriOnResetMethod.DisabledWhileUpdatingDevice = False
        Me.uiPriOnResetMethod.Name = "uiPriOnResetMethod"
        Me.uiPriOnResetMethod.OldState = 0
        Me.uiPriOnResetMethod.SelectedIndex = -1
        Me.uiPriOnResetMethod.SelectedItem = Nothing
        Me.uiPriOnResetMethod.Tag1 = Nothing
        '
        'uiPriOnResetCoeff
        '
        Me.uiPriOnResetCoeff.AllowUpDownArrows = True
        Me.uiPriOnResetCoeff.AlternateUnitFormat = Nothing
        resources.ApplyResources(Me.uiPriOnResetCoeff, "uiPriOnResetCoeff")
        Me.uiPriOnResetCoeff.BackColor = System.Drawing.SystemColors.Control
        Me.uiPriOnResetCoeff.DeviceData = Nothing
        Me.uiPriOnResetCoeff.DeviceFormat = Nothing
        Me.uiPriOnResetCoeff.DeviceNumIncrement = Nothing
        Me.uiPriOnResetCoeff.DeviceNumMax = Nothing
        Me.uiPriOnResetCoeff.DeviceNumMin = Nothing
        Me.uiPriOnResetCoeff.DeviceNumZeroAllowed = False
        Me.uiPriOnResetCoeff.HideUnit = False
        Me.uiPriOnResetCoeff.IgnoreDeviceAndSettingsRead = False
        Me.uiPriOnResetCoeff.IsValidObject = False
        Me.uiPriOnResetCoeff.Name = "uiPriOnResetCoeff"
        Me.uiPriOnResetCoeff.SpecialAltDisplayUnit = Nothing
        Me.uiPriOnResetCoeff.SpecialDisplayUnit = Nothing
        Me.uiPriOnResetCoeff.TextBoxReadOnly = False
        Me.uiPriOnResetCoeff.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiPriOnResetCoeff.TextBoxSize = New System.Drawing.Size(100, 22)
        Me.uiPriOnResetCoeff.Unit = ""
        Me.uiPriOnResetCoeff.UnitFormat = Nothing
        Me.uiPriOnResetCoeff.UseSpecialDisplayUnit = False
        '
        'uiPriOnTimeDial
        '
        Me.uiPriOnTimeDial.AllowUpDownArrows = True
        Me.uiPriOnTimeDial.AlternateUnitFormat = Nothing
        resources.ApplyResources(Me.uiPriOnTimeDial, "uiPriOnTimeDial")
        Me.uiPriOnTimeDial.BackColor = System.Drawing.SystemColors.Control
        Me.uiPriOnTimeDial.DeviceData = Nothing
        Me.uiPriOnTimeDial.DeviceFormat = Nothing
        Me.uiPriOnTimeDial.DeviceNumIncrement = Nothing
        Me.uiPriOnTimeDial.DeviceNumMax = Nothing
        Me.uiPriOnTimeDial.DeviceNumMin = Nothing
        Me.uiPriOnTimeDial.DeviceNumZeroAllowed = False
        Me.uiPriOnTimeDial.HideUnit = False
        Me.uiPriOnTimeDial.IgnoreDeviceAndSettingsRead = False
        Me.uiPriOnTimeDial.IsValidObject = False
        Me.uiPriOnTimeDial.Name = "uiPriOnTimeDial"
        Me.uiPriOnTimeDial.SpecialAltDisplayUnit = Nothing
        Me.uiPriOnTimeDial.SpecialDisplayUnit = Nothing
        Me.uiPriOnTimeDial.TextBoxReadOnly = False
        Me.uiPriOnTimeDial.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiPriOnTimeDial.TextBoxSize = New System.Drawing.Size(100, 22)
        Me.uiPriOnTimeDial.Unit = ""
        Me.uiPriOnTimeDial.UnitFormat = Nothing
        Me.uiPriOnTimeDial.UseSpecialDisplayUnit = False
        '
        'uiPriOnHighLevel
        '
        Me.uiPriOnHighLevel.AllowUpDownArrows = True
        Me.uiPriOnHighLevel.AlternateUnitFormat = Nothing
        resources.ApplyResources(Me.uiPriOnHighLevel, "uiPriOnHighLevel")
        Me.uiPriOnHighLevel.BackColor = System.Drawing.SystemColors.Control
        Me.uiPriOnHighLevel.DeviceData = Nothing
        Me.uiPriOnHighLevel.DeviceFormat = Nothing
        Me.uiPriOnHighLevel.DeviceNumIncrement = Nothing
        Me.uiPriOnHighLevel.DeviceNumMax = Nothing
        Me.uiPriOnHighLevel.DeviceNumMin = Nothing
        Me.uiPriOnHighLevel.DeviceNumZeroAllowed = False
        Me.uiPriOnHighLevel.HideUnit = False
        Me.uiPriOnHighLevel.IgnoreDeviceAndSettingsRead = False
        Me.uiPriOnHighLevel.IsValidObject = False
        Me.uiPriOnHighLevel.Name = "uiPriOnHighLevel"
        Me.uiPriOnHighLevel.SpecialAltDisplayUnit = Nothing
        Me.uiPriOnHighLevel.SpecialDisplayUnit = Nothing
        Me.uiPriOnHighLevel.TextBoxReadOnly = False
        Me.uiPriOnHighLevel.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiPriOnHighLevel.TextBoxSize = New System.Drawing.Size(100, 22)
        Me.uiPriOnHighLevel.Unit = ""
        Me.uiPriOnHighLevel.UnitFormat = Nothing
        Me.uiPriOnHighLevel.UseSpecialDisplayUnit = False
        '
        'uiPriOnLowLevel
        '
        Me.uiPriOnLowLevel.AllowUpDownArrows = True
        Me.uiPriOnLowLevel.AlternateUnitFormat = Nothing
        resources.ApplyResources(Me.uiPriOnLowLevel, "uiPriOnLowLevel")
        Me.uiPriOnLowLevel.BackColor = System.Drawing.SystemColors.Control
        Me.uiPriOnLowLevel.DeviceData = Nothing
        Me.uiPriOnLowLevel.DeviceFormat = Nothing
        Me.uiPriOnLowLevel.DeviceNumIncrement = Nothing
        Me.uiPriOnLowLevel.DeviceNumMax = Nothing
        Me.uiPriOnLowLevel.DeviceNumMin = Nothing
        Me.uiPriOnLowLevel.DeviceNumZeroAllowed = False
        Me.uiPriOnLowLevel.HideUnit = False
        Me.uiPriOnLowLevel.IgnoreDeviceAndSettingsRead = False
        Me.uiPriOnLowLevel.IsValidObject = False
        Me.uiPriOnLowLevel.Name = "uiPriOnLowLevel"
        Me.uiPriOnLowLevel.SpecialAltDisplayUnit = Nothing
        Me.uiPriOnLowLevel.SpecialDisplayUnit = Nothing
        Me.uiPriOnLowLevel.TextBoxReadOnly = False
        Me.uiPriOnLowLevel.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiPriOnLowLevel.TextBoxSize = New System.Drawing.Size(100, 22)
        Me.uiPriOnLowLevel.Unit = ""
        Me.uiPriOnLowLevel.UnitFormat = Nothing
        Me.uiPriOnLowLevel.UseSpecialDisplayUnit = False
        '
        'OffLineGroupBox1
        '
        Me.OffLineGroupBox1.Controls.Add(Me.uiPriOffResetMethod)
        Me.OffLineGroupBox1.Controls.Add(Me.uiPriOffResetCoeff)
        Me.OffLineGroupBox1.Controls.Add(Me.uiPriOffTimeDial)
        Me.OffLineGroupBox1.Controls.Add(Me.uiPriOffHighLevel)
        Me.OffLineGroupBox1.Controls.Add(Me.uiPriOffLowLevel)
        Me.OffLineGroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.OffLineGroupBox1, "OffLineGroupBox1")
        Me.OffLineGroupBox1.Name = "OffLineGroupBox1"
        Me.OffLineGroupBox1.TabStop = False
        '
        'uiPriOffResetMethod
        '
        Me.uiPriOffResetMethod.ComboBackColor = System.Drawing.SystemColors.Window
        Me.uiPriOffResetMethod.ComboBoxMinWidth = 100
        Me.uiPriOffResetMethod.ComboBoxSize = New System.Drawing.Size(120, 21)
        resources.ApplyResources(Me.uiPriOffResetMethod, "uiPriOffResetMethod")
        Me.uiPriOffResetMethod.DisabledWhileUpdatingDevice = False
        Me.uiPriOffResetMethod.Name = "uiPriOffResetMethod"
        Me.uiPriOffResetMethod.OldState = 0
        Me.uiPriOffResetMethod.SelectedIndex = -1
        Me.uiPriOffResetMethod.SelectedItem = Nothing
        Me.uiPriOffResetMethod.Tag1 = Nothing
        '
        'uiPriOffResetCoeff
        '
        Me.uiPriOffResetCoeff.AllowUpDownArrows = True
        Me.uiPriOffResetCoeff.AlternateUnitFormat = Nothing
        resources.ApplyResources(Me.uiPriOffResetCoeff, "uiPriOffResetCoeff")
        Me.uiPriOffResetCoeff.BackColor = System.Drawing.SystemColors.Control
        Me.uiPriOffResetCoeff.DeviceData = Nothing
        Me.uiPriOffResetCoeff.DeviceFormat = Nothing
        Me.uiPriOffResetCoeff.DeviceNumIncrement = Nothing
        Me.uiPriOffResetCoeff.DeviceNumMax = Nothing
        Me.uiPriOffResetCoeff.DeviceNumMin = Nothing
        Me.uiPriOffResetCoeff.DeviceNumZeroAllowed = False
        Me.uiPriOffResetCoeff.HideUnit = False
        Me.uiPriOffResetCoeff.IgnoreDeviceAndSettingsRead = False
        Me.uiPriOffResetCoeff.IsValidObject = False
        Me.uiPriOffResetCoeff.Name = "uiPriOffResetCoeff"
        Me.uiPriOffResetCoeff.SpecialAltDisplayUnit = Nothing
        Me.uiPriOffResetCoeff.SpecialDisplayUnit = Nothing
        Me.uiPriOffResetCoeff.TextBoxReadOnly = False
        Me.uiPriOffResetCoeff.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiPriOffResetCoeff.TextBoxSize = New System.Drawing.Size(100, 22)
        Me.uiPriOffResetCoeff.Unit = ""
        Me.uiPriOffResetCoeff.UnitFormat = Nothing
        Me.uiPriOffResetCoeff.UseSpecialDisplayUnit = False
        '
        'uiPriOffTimeDial
        '
        Me.uiPriOffTimeDial.AllowUpDownArrows = True
        Me.uiPriOffTimeDial.AlternateUnitFormat = Nothing
        resources.ApplyResources(Me.uiPriOffTimeDial, "uiPriOffTimeDial")
        Me.uiPriOffTimeDial.BackColor = System.Drawing.SystemColors.Control
        Me.uiPriOffTimeDial.DeviceData = Nothing
        Me.uiPriOffTimeDial.DeviceFormat = Nothing
        Me.uiPriOffTimeDial.DeviceNumIncrement = Nothing
        Me.uiPriOffTimeDial.DeviceNumMax = Nothing
        Me.uiPriOffTimeDial.DeviceNumMin = Nothing
        Me.uiPriOffTimeDial.DeviceNumZeroAllowed = False
        Me.uiPriOffTimeDial.HideUnit = False
        Me.uiPriOffTimeDial.IgnoreDeviceAndSettingsRead = False
        Me.uiPriOffTimeDial.IsValidObject = False
        Me.uiPriOffTimeDial.Name = "uiPriOffTimeDial"
        Me.uiPriOffTimeDial.SpecialAltDisplayUnit = Nothing
        Me.uiPriOffTimeDial.SpecialDisplayUnit = Nothing
        Me.uiPriOffTimeDial.TextBoxReadOnly = False
        Me.uiPriOffTimeDial.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiPriOffTimeDial.TextBoxSize = New System.Drawing.Size(100, 22)
        Me.uiPriOffTimeDial.Unit = ""
        Me.uiPriOffTimeDial.UnitFormat = Nothing
        Me.uiPriOffTimeDial.UseSpecialDisplayUnit = False
        '
        'uiPriOffHighLevel
        '
        Me.uiPriOffHighLevel.AllowUpDownArrows = True
        Me.uiPriOffHighLevel.AlternateUnitFormat = Nothing
        resources.ApplyResources(Me.uiPriOffHighLevel, "uiPriOffHighLevel")
        Me.uiPriOffHighLevel.BackColor = System.Drawing.SystemColors.Control
        Me.uiPriOffHighLevel.DeviceData = Nothing
        Me.uiPriOffHighLevel.DeviceFormat = Nothing
        Me.uiPriOffHighLevel.DeviceNumIncrement = Nothing
        Me.uiPriOffHighLevel.DeviceNumMax = Nothing
        Me.uiPriOffHighLevel.DeviceNumMin = Nothing
        Me.uiPriOffHighLevel.DeviceNumZeroAllowed = False
        Me.uiPriOffHighLevel.HideUnit = False
        Me.uiPriOffHighLevel.IgnoreDeviceAndSettingsRead = False
        Me.uiPriOffHighLevel.IsValidObject = False
        Me.uiPriOffHighLevel.Name = "uiPriOffHighLevel"
        Me.uiPriOffHighLevel.SpecialAltDisplayUnit = Nothing
        Me.uiPriOffHighLevel.SpecialDisplayUnit = Nothing
        Me.uiPriOffHighLevel.TextBoxReadOnly = False
        Me.uiPriOffHighLevel.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiPriOffHighLevel.TextBoxSize = New System.Drawing.Size(100, 22)
        Me.uiPriOffHighLevel.Unit = ""
        Me.uiPriOffHighLevel.UnitFormat = Nothing
        Me.uiPriOffHighLevel.UseSpecialDisplayUnit = False
        '
        'uiPriOffLowLevel
        '
        Me.uiPriOffLowLevel.AllowUpDownArrows = True
        Me.uiPriOffLowLevel.AlternateUnitFormat = Nothing
        resources.ApplyResources(Me.uiPriOffLowLevel, "uiPriOffLowLevel")
        Me.uiPriOffLowLevel.BackColor = System.Drawing.SystemColors.Control
        Me.uiPriOffLowLevel.DeviceData = Nothing
        Me.uiPriOffLowLevel.DeviceFormat = Nothing
        Me.uiPriOffLowLevel.DeviceNumIncrement = Nothing
        Me.uiPriOffLowLevel.DeviceNumMax = Nothing
        Me.uiPriOffLowLevel.DeviceNumMin = Nothing
        Me.uiPriOffLowLevel.DeviceNumZeroAllowed = False
        Me.uiPriOffLowLevel.HideUnit = False
        Me.uiPriOffLowLevel.IgnoreDeviceAndSettingsRead = False
        Me.uiPriOffLowLevel.IsValidObject = False
        Me.uiPriOffLowLevel.Name = "uiPriOffLowLevel"
        Me.uiPriOffLowLevel.SpecialAltDisplayUnit = Nothing
        Me.uiPriOffLowLevel.SpecialDisplayUnit = Nothing
        Me.uiPriOffLowLevel.TextBoxReadOnly = False
        Me.uiPriOffLowLevel.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiPriOffLowLevel.TextBoxSize = New System.Drawing.Size(100, 22)
        Me.uiPriOffLowLevel.Unit = ""
        Me.uiPriOffLowLevel.UnitFormat = Nothing
        Me.uiPriOffLowLevel.UseSpecialDisplayUnit = False
        '
        'uiConfigurationGroup
        '
        Me.uiConfigurationGroup.ContainerNumberofColumns = 2
        Me.uiConfigurationGroup.Controls.Add(Me.uiHysteresis)
        Me.uiConfigurationGroup.Controls.Add(Me.uiActivationDelay)
        Me.uiConfigurationGroup.Controls.Add(Me.uiTimeConstant)
        Me.uiConfigurationGroup.Controls.Add(Me.uiKg)
        Me.uiConfigurationGroup.Controls.Add(Me.uiKi)
        Me.uiConfigurationGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiConfigurationGroup, "uiConfigurationGroup")
        Me.uiConfigurationGroup.Name = "uiConfigurationGroup"
        Me.uiConfigurationGroup.TabStop = False
        '
        'uiHysteresis
        '
        Me.uiHysteresis.AlternateUnitFormat = Nothing
        resources.ApplyResources(Me.uiHysteresis, "uiHysteresis")
        Me.uiHysteresis.ColumnNumber = 2
        Me.uiHysteresis.DeviceData = Nothing
        Me.uiHysteresis.DeviceFormat = Nothing
        Me.uiHysteresis.DeviceNumIncrement = Nothing
        Me.uiHysteresis.DeviceNumMax = Nothing
        Me.uiHysteresis.DeviceNumMin = Nothing
        Me.uiHysteresis.DeviceNumZeroAllowed = False
        Me.uiHysteresis.HideUnit = False
        Me.uiHysteresis.IgnoreDeviceAndSettingsRead = False
        Me.uiHysteresis.IsValidObject = False
        Me.uiHysteresis.Name = "uiHysteresis"
        Me.uiHysteresis.SpecialAltDisplayUnit = Nothing
        Me.uiHysteresis.SpecialDisplayUnit = Nothing
        Me.uiHysteresis.TextBoxReadOnly = False
        Me.uiHysteresis.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiHysteresis.TextBoxSize = New System.Drawing.Size(100, 22)
        Me.uiHysteresis.Unit = ""
        Me.uiHysteresis.UnitFormat = Nothing
        Me.uiHysteresis.UseSpecialDisplayUnit = False
        '
        'uiActivationDelay
        '
        Me.uiActivationDelay.AlternateUnitFormat = Nothing
        resources.ApplyResources(Me.uiActivationDelay, "uiActivationDelay")
        Me.uiActivationDelay.ColumnNumber = 2
        Me.uiActivationDelay.DeviceData = Nothing
        Me.uiActivationDelay.DeviceFormat = Nothing
        Me.uiActivationDelay.DeviceNumIncrement = Nothing
        Me.uiActivationDelay.DeviceNumMax = Nothing
        Me.uiActivationDelay.DeviceNumMin = Nothing
        Me.uiActivationDelay.DeviceNumZeroAllowed = False
        Me.uiActivationDelay.HideUnit = False
        Me.uiActivationDelay.IgnoreDeviceAndSettingsRead = False
        Me.uiActivationDelay.IsValidObject = False
        Me.uiActivationDelay.Name = "uiActivationDelay"
        Me.uiActivationDelay.SpecialAltDisplayUnit = Nothing
        Me.uiActivationDelay.SpecialDisplayUnit = Nothing
        Me.uiActivationDelay.TextBoxReadOnly = False
        Me.uiActivationDelay.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiActivationDelay.TextBoxSize = New System.Drawing.Size(100, 22)
        Me.uiActivationDelay.Unit = ""
        Me.uiActivationDelay.UnitFormat = Nothing
        Me.uiActivationDelay.UseSpecialDisplayUnit = False
        '
        'uiTimeConstant
        '
        Me.uiTimeConstant.AlternateUnitFormat = Nothing
        resources.ApplyResources(Me.uiTimeConstant, "uiTimeConstant")
        Me.uiTimeConstant.DeviceData = Nothing
        Me.uiTimeConstant.DeviceFormat = Nothing
        Me.uiTimeConstant.DeviceNumIncrement = Nothing
        Me.uiTimeConstant.DeviceNumMax = Nothing
        Me.uiTimeConstant.DeviceNumMin = Nothing
        Me.uiTimeConstant.DeviceNumZeroAllowed = False
        Me.uiTimeConstant.HideUnit = False
        Me.uiTimeConstant.IgnoreDeviceAndSettingsRead = False
        Me.uiTimeConstant.IsValidObject = False
        Me.uiTimeConstant.Name = "uiTimeConstant"
        Me.uiTimeConstant.SpecialAltDisplayUnit = Nothing
        Me.uiTimeConstant.SpecialDisplayUnit = Nothing
        Me.uiTimeConstant.TextBoxReadOnly = False
        Me.uiTimeConstant.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiTimeConstant.TextBoxSize = New System.Drawing.Size(100, 22)
        Me.uiTimeConstant.Unit = ""
        Me.uiTimeConstant.UnitFormat = Nothing
        Me.uiTimeConstant.UseSpecialDisplayUnit = False
        '
        'uiKg
        '
        Me.uiKg.AlternateUnitFormat = Nothing
        resources.ApplyResources(Me.uiKg, "uiKg")
        Me.uiKg.DeviceData = Nothing
        Me.uiKg.DeviceFormat = Nothing
        Me.uiKg.DeviceNumIncrement = Nothing
        Me.uiKg.DeviceNumMax = Nothing
        Me.uiKg.DeviceNumMin = Nothing
        Me.uiKg.DeviceNumZeroAllowed = False
        Me.uiKg.HideUnit = False
        Me.uiKg.IgnoreDeviceAndSettingsRead = False
        Me.uiKg.IsValidObject = False
        Me.uiKg.Name = "uiKg"
        Me.uiKg.SpecialAltDisplayUnit = Nothing
        Me.uiKg.SpecialDisplayUnit = Nothing
        Me.uiKg.TextBoxReadOnly = False
        Me.uiKg.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiKg.TextBoxSize = New System.Drawing.Size(100, 22)
        Me.uiKg.Unit = ""
        Me.uiKg.UnitFormat = Nothing
        Me.uiKg.UseSpecialDisplayUnit = False
        '
        'uiKi
        '
        Me.uiKi.AlternateUnitFormat = Nothing
        resources.ApplyResources(Me.uiKi, "uiKi")
        Me.uiKi.DeviceData = Nothing
        Me.uiKi.DeviceFormat = Nothing
        Me.uiKi.DeviceNumIncrement = Nothing
        Me.uiKi.DeviceNumMax = Nothing
        Me.uiKi.DeviceNumMin = Nothing
        Me.uiKi.DeviceNumZeroAllowed = False
        Me.uiKi.HideUnit = False
        Me.uiKi.IgnoreDeviceAndSettingsRead = False
        Me.uiKi.IsValidObject = False
        Me.uiKi.Name = "uiKi"
        Me.uiKi.SpecialAltDisplayUnit = Nothing
        Me.uiKi.SpecialDisplayUnit = Nothing
        Me.uiKi.TextBoxReadOnly = False
        Me.uiKi.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiKi.TextBoxSize = New System.Drawing.Size(100, 22)
        Me.uiKi.Unit = ""
        Me.uiKi.UnitFormat = Nothing
        Me.uiKi.UseSpecialDisplayUnit = False
        '
        'TakeoverView
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.PrimaryGroupBox)
        Me.Controls.Add(Me.uiConfigurationGroup)
        Me.Controls.Add(Me.uiTitle)
        Me.Controls.Add(Me.DisplayRadioControlContainer)
        Me.Controls.Add(Me.ZedGraph)
        Me.Name = "TakeoverView"
        Me.TabText = "TakeoverView"
        Me.DisplayRadioControlContainer.ResumeLayout(False)
        Me.DisplayRadioControlContainer.PerformLayout()
        Me.OffOnPanel.ResumeLayout(False)
        Me.OffOnPanel.PerformLayout()
        Me.PicResPanel.ResumeLayout(False)
        Me.PicResPanel.PerformLayout()
        Me.PrimaryGroupBox.ResumeLayout(False)
        Me.Online1.ResumeLayout(False)
        Me.OffLineGroupBox1.ResumeLayout(False)
        Me.uiConfigurationGroup.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ZedGraph As Basler.IXSATRO.CustomControls.BaslerZedGraphControl
    Friend WithEvents DisplayRadioControlContainer As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiDisplayReset As Basler.IXSATRO.CustomControls.BaslerRadioControl
    Friend WithEvents uiDisplayPickup As Basler.IXSATRO.CustomControls.BaslerRadioControl
    Friend WithEvents PicResPanel As Basler.IXSATRO.CustomControls.BaslerPanel
    Friend WithEvents OffOnPanel As Basler.IXSATRO.CustomControls.BaslerPanel
    Friend WithEvents uiShowOnline As Basler.IXSATRO.CustomControls.BaslerRadioControl
    Friend WithEvents uiShowOffline As Basler.IXSATRO.CustomControls.BaslerRadioControl
    Friend WithEvents BaslerLine2 As Basler.IXSATRO.CustomControls.BaslerLine
    Friend WithEvents BaslerLine1 As Basler.IXSATRO.CustomControls.BaslerLine
    Public WithEvents uiTitle As Basler.IXSATRO.CustomControls.BaslerTitle
    Friend WithEvents PrimaryGroupBox As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents Online1 As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiPriOnResetMethod As Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
    Friend WithEvents uiPriOnResetCoeff As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiPriOnTimeDial As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiPriOnHighLevel As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiPriOnLowLevel As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents OffLineGroupBox1 As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiPriOffResetMethod As Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
    Friend WithEvents uiPriOffResetCoeff As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiPriOffTimeDial As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiPriOffHighLevel As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiPriOffLowLevel As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Private WithEvents uiHysteresis As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Private WithEvents uiActivationDelay As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Private WithEvents uiTimeConstant As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Private WithEvents uiKg As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Private WithEvents uiKi As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiConfigurationGroup As Basler.IXSATRO.CustomControls.BaslerGroupBox
End Class
