Imports Basler.IXSATRO.CustomControls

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
        Me.SecondaryGroupBox = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.OnlineGroupBox2 = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiSecOnResetMethod = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel()
        Me.uiSecOnResetCoeff = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiSecOnTimeDial = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiSecOnHighLevel = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiSecOnLowLevel = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.OffLineGroupBox2 = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiSecOffResetMethod = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel()
        Me.uiSecOffResetCoeff = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiSecOffTimeDial = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiSecOffHighLevel = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiSecOffLowLevel = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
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
        Me.DisplayRadioControlContainer = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.OffOnPanel = New Basler.IXSATRO.CustomControls.BaslerPanel()
        Me.BaslerLine2 = New Basler.IXSATRO.CustomControls.BaslerLine()
        Me.BaslerLine1 = New Basler.IXSATRO.CustomControls.BaslerLine()
        Me.uiShowOnline = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
        Me.uiShowOffline = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
        Me.PicResPanel = New Basler.IXSATRO.CustomControls.BaslerPanel()
        Me.uiDisplayReset = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
        Me.uiDisplayPickup = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
        Me.PriSecPanel = New Basler.IXSATRO.CustomControls.BaslerPanel()
        Me.uiDisplayPrimary = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
        Me.uiDisplaySecondary = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
        Me.ZedGraph = New Basler.IXSATRO.CustomControls.BaslerZedGraphControl()
        Me.uiTitle = New Basler.IXSATRO.CustomControls.BaslerTitle()
        Me.BaslerPanel1 = New Basler.IXSATRO.CustomControls.BaslerPanel()
        Me.SecondaryGroupBox.SuspendLayout()
        Me.OnlineGroupBox2.SuspendLayout()
        Me.OffLineGroupBox2.SuspendLayout()
        Me.PrimaryGroupBox.SuspendLayout()
        Me.Online1.SuspendLayout()
        Me.OffLineGroupBox1.SuspendLayout()
        Me.DisplayRadioControlContainer.SuspendLayout()
        Me.OffOnPanel.SuspendLayout()
        Me.PicResPanel.SuspendLayout()
        Me.PriSecPanel.SuspendLayout()
        Me.BaslerPanel1.SuspendLayout()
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
        'SecondaryGroupBox
        '
        Me.SecondaryGroupBox.ContainerNumberofColumns = 2
        Me.SecondaryGroupBox.Controls.Add(Me.OnlineGroupBox2)
        Me.SecondaryGroupBox.Controls.Add(Me.OffLineGroupBox2)
        Me.SecondaryGroupBox.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.SecondaryGroupBox, "SecondaryGroupBox")
        Me.SecondaryGroupBox.Name = "SecondaryGroupBox"
        Me.SecondaryGroupBox.TabStop = False
        '
        'OnlineGroupBox2
        '
        Me.OnlineGroupBox2.ColumnNumber = 2
        Me.OnlineGroupBox2.Controls.Add(Me.uiSecOnResetMethod)
        Me.OnlineGroupBox2.Controls.Add(Me.uiSecOnResetCoeff)
        Me.OnlineGroupBox2.Controls.Add(Me.uiSecOnTimeDial)
        Me.OnlineGroupBox2.Controls.Add(Me.uiSecOnHighLevel)
        Me.OnlineGroupBox2.Controls.Add(Me.uiSecOnLowLevel)
        Me.OnlineGroupBox2.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.OnlineGroupBox2, "OnlineGroupBox2")
        Me.OnlineGroupBox2.Name = "OnlineGroupBox2"
        Me.OnlineGroupBox2.TabStop = False
        '
        'uiSecOnResetMethod
        '
        Me.uiSecOnResetMethod.ComboBackColor = System.Drawing.SystemColors.Window
        Me.uiSecOnResetMethod.ComboBoxMinWidth = 100
        Me.uiSecOnResetMethod.ComboBoxSize = New System.Drawing.Size(120, 25)
        resources.ApplyResources(Me.uiSecOnResetMethod, "uiSecOnResetMethod")
        Me.uiSecOnResetMethod.DisabledWhileUpdatingDevice = False
        Me.uiSecOnResetMethod.Name = "uiSecOnResetMethod"
        Me.uiSecOnResetMethod.OldState = 0
        Me.uiSecOnResetMethod.SelectedIndex = -1
        Me.uiSecOnResetMethod.SelectedItem = Nothing
        Me.uiSecOnResetMethod.Tag1 = Nothing
        '
        'uiSecOnResetCoeff
        '
        Me.uiSecOnResetCoeff.AllowUpDownArrows = True
        Me.uiSecOnResetCoeff.AlternateUnitFormat = Nothing
        resources.ApplyResources(Me.uiSecOnResetCoeff, "uiSecOnResetCoeff")
        Me.uiSecOnResetCoeff.BackColor = System.Drawing.SystemColors.Control
        Me.uiSecOnResetCoeff.DeviceData = Nothing
        Me.uiSecOnResetCoeff.DeviceFormat = Nothing
        Me.uiSecOnResetCoeff.DeviceNumIncrement = Nothing
        Me.uiSecOnResetCoeff.DeviceNumMax = Nothing
        Me.uiSecOnResetCoeff.DeviceNumMin = Nothing
        Me.uiSecOnResetCoeff.DeviceNumZeroAllowed = False
        Me.uiSecOnResetCoeff.HideUnit = False
        Me.uiSecOnResetCoeff.IgnoreDeviceAndSettingsRead = False
        Me.uiSecOnResetCoeff.IsValidObject = False
        Me.uiSecOnResetCoeff.Name = "uiSecOnResetCoeff"
        Me.uiSecOnResetCoeff.SpecialAltDisplayUnit = Nothing
        Me.uiSecOnResetCoeff.SpecialDisplayUnit = Nothing
        Me.uiSecOnResetCoeff.TextBoxReadOnly = False
        Me.uiSecOnResetCoeff.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiSecOnResetCoeff.TextBoxSize = New System.Drawing.Size(100, 26)
        Me.uiSecOnResetCoeff.Unit = ""
        Me.uiSecOnResetCoeff.UnitFormat = Nothing
        Me.uiSecOnResetCoeff.UseSpecialDisplayUnit = False
        '
        'uiSecOnTimeDial
        '
        Me.uiSecOnTimeDial.AllowUpDownArrows = True
        Me.uiSecOnTimeDial.AlternateUnitFormat = Nothing
        resources.ApplyResources(Me.uiSecOnTimeDial, "uiSecOnTimeDial")
        Me.uiSecOnTimeDial.BackColor = System.Drawing.SystemColors.Control
        Me.uiSecOnTimeDial.DeviceData = Nothing
        Me.uiSecOnTimeDial.DeviceFormat = Nothing
        Me.uiSecOnTimeDial.DeviceNumIncrement = Nothing
        Me.uiSecOnTimeDial.DeviceNumMax = Nothing
        Me.uiSecOnTimeDial.DeviceNumMin = Nothing
        Me.uiSecOnTimeDial.DeviceNumZeroAllowed = False
        Me.uiSecOnTimeDial.HideUnit = False
        Me.uiSecOnTimeDial.IgnoreDeviceAndSettingsRead = False
        Me.uiSecOnTimeDial.IsValidObject = False
        Me.uiSecOnTimeDial.Name = "uiSecOnTimeDial"
        Me.uiSecOnTimeDial.SpecialAltDisplayUnit = Nothing
        Me.uiSecOnTimeDial.SpecialDisplayUnit = Nothing
        Me.uiSecOnTimeDial.TextBoxReadOnly = False
        Me.uiSecOnTimeDial.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiSecOnTimeDial.TextBoxSize = New System.Drawing.Size(100, 26)
        Me.uiSecOnTimeDial.Unit = ""
        Me.uiSecOnTimeDial.UnitFormat = Nothing
        Me.uiSecOnTimeDial.UseSpecialDisplayUnit = False
        '
        'uiSecOnHighLevel
        '
        Me.uiSecOnHighLevel.AllowUpDownArrows = True
        Me.uiSecOnHighLevel.AlternateUnitFormat = Nothing
        resources.ApplyResources(Me.uiSecOnHighLevel, "uiSecOnHighLevel")
        Me.uiSecOnHighLevel.BackColor = System.Drawing.SystemColors.Control
        Me.uiSecOnHighLevel.DeviceData = Nothing
        Me.uiSecOnHighLevel.DeviceFormat = Nothing
        Me.uiSecOnHighLevel.DeviceNumIncrement = Nothing
        Me.uiSecOnHighLevel.DeviceNumMax = Nothing
        Me.uiSecOnHighLevel.DeviceNumMin = Nothing
        Me.uiSecOnHighLevel.DeviceNumZeroAllowed = False
        Me.uiSecOnHighLevel.HideUnit = False
        Me.uiSecOnHighLevel.IgnoreDeviceAndSettingsRead = False
        Me.uiSecOnHighLevel.IsValidObject = False
        Me.uiSecOnHighLevel.Name = "uiSecOnHighLevel"
        Me.uiSecOnHighLevel.SpecialAltDisplayUnit = Nothing
        Me.uiSecOnHighLevel.SpecialDisplayUnit = Nothing
        Me.uiSecOnHighLevel.TextBoxReadOnly = False
        Me.uiSecOnHighLevel.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiSecOnHighLevel.TextBoxSize = New System.Drawing.Size(100, 26)
        Me.uiSecOnHighLevel.Unit = ""
        Me.uiSecOnHighLevel.UnitFormat = Nothing
        Me.uiSecOnHighLevel.UseSpecialDisplayUnit = False
        '
        'uiSecOnLowLevel
        '
        Me.uiSecOnLowLevel.AllowUpDownArrows = True
        Me.uiSecOnLowLevel.AlternateUnitFormat = Nothing
        resources.ApplyResources(Me.uiSecOnLowLevel, "uiSecOnLowLevel")
        Me.uiSecOnLowLevel.BackColor = System.Drawing.SystemColors.Control
        Me.uiSecOnLowLevel.DeviceData = Nothing
        Me.uiSecOnLowLevel.DeviceFormat = Nothing
        Me.uiSecOnLowLevel.DeviceNumIncrement = Nothing
        Me.uiSecOnLowLevel.DeviceNumMax = Nothing
        Me.uiSecOnLowLevel.DeviceNumMin = Nothing
        Me.uiSecOnLowLevel.DeviceNumZeroAllowed = False
        Me.uiSecOnLowLevel.HideUnit = False
        Me.uiSecOnLowLevel.IgnoreDeviceAndSettingsRead = False
        Me.uiSecOnLowLevel.IsValidObject = False
        Me.uiSecOnLowLevel.Name = "uiSecOnLowLevel"
        Me.uiSecOnLowLevel.SpecialAltDisplayUnit = Nothing
        Me.uiSecOnLowLevel.SpecialDisplayUnit = Nothing
        Me.uiSecOnLowLevel.TextBoxReadOnly = False
        Me.uiSecOnLowLevel.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiSecOnLowLevel.TextBoxSize = New System.Drawing.Size(100, 26)
        Me.uiSecOnLowLevel.Unit = ""
        Me.uiSecOnLowLevel.UnitFormat = Nothing
        Me.uiSecOnLowLevel.UseSpecialDisplayUnit = False
        '
        'OffLineGroupBox2
        '
        Me.OffLineGroupBox2.Controls.Add(Me.uiSecOffResetMethod)
        Me.OffLineGroupBox2.Controls.Add(Me.uiSecOffResetCoeff)
        Me.OffLineGroupBox2.Controls.Add(Me.uiSecOffTimeDial)
        Me.OffLineGroupBox2.Controls.Add(Me.uiSecOffHighLevel)
        Me.OffLineGroupBox2.Controls.Add(Me.uiSecOffLowLevel)
        Me.OffLineGroupBox2.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.OffLineGroupBox2, "OffLineGroupBox2")
        Me.OffLineGroupBox2.Name = "OffLineGroupBox2"
        Me.OffLineGroupBox2.TabStop = False
        '
        'uiSecOffResetMethod
        '
        Me.uiSecOffResetMethod.ComboBackColor = System.Drawing.SystemColors.Window
        Me.uiSecOffResetMethod.ComboBoxMinWidth = 100
        Me.uiSecOffResetMethod.ComboBoxSize = New System.Drawing.Size(120, 25)
        resources.ApplyResources(Me.uiSecOffResetMethod, "uiSecOffResetMethod")
        Me.uiSecOffResetMethod.DisabledWhileUpdatingDevice = False
        Me.uiSecOffResetMethod.Name = "uiSecOffResetMethod"
        Me.uiSecOffResetMethod.OldState = 0
        Me.uiSecOffResetMethod.SelectedIndex = -1
        Me.uiSecOffResetMethod.SelectedItem = Nothing
        Me.uiSecOffResetMethod.Tag1 = Nothing
        '
        'uiSecOffResetCoeff
        '
        Me.uiSecOffResetCoeff.AllowUpDownArrows = True
        Me.uiSecOffResetCoeff.AlternateUnitFormat = Nothing
        resources.ApplyResources(Me.uiSecOffResetCoeff, "uiSecOffResetCoeff")
        Me.uiSecOffResetCoeff.BackColor = System.Drawing.SystemColors.Control
        Me.uiSecOffResetCoeff.DeviceData = Nothing
        Me.uiSecOffResetCoeff.DeviceFormat = Nothing
        Me.uiSecOffResetCoeff.DeviceNumIncrement = Nothing
        Me.uiSecOffResetCoeff.DeviceNumMax = Nothing
        Me.uiSecOffResetCoeff.DeviceNumMin = Nothing
        Me.uiSecOffResetCoeff.DeviceNumZeroAllowed = False
        Me.uiSecOffResetCoeff.HideUnit = False
        Me.uiSecOffResetCoeff.IgnoreDeviceAndSettingsRead = False
        Me.uiSecOffResetCoeff.IsValidObject = False
        Me.uiSecOffResetCoeff.Name = "uiSecOffResetCoeff"
        Me.uiSecOffResetCoeff.SpecialAltDisplayUnit = Nothing
        Me.uiSecOffResetCoeff.SpecialDisplayUnit = Nothing
        Me.uiSecOffResetCoeff.TextBoxReadOnly = False
        Me.uiSecOffResetCoeff.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiSecOffResetCoeff.TextBoxSize = New System.Drawing.Size(100, 26)
        Me.uiSecOffResetCoeff.Unit = ""
        Me.uiSecOffResetCoeff.UnitFormat = Nothing
        Me.uiSecOffResetCoeff.UseSpecialDisplayUnit = False
        '
        'uiSecOffTimeDial
        '
        Me.uiSecOffTimeDial.AllowUpDownArrows = True
        Me.uiSecOffTimeDial.AlternateUnitFormat = Nothing
        resources.ApplyResources(Me.uiSecOffTimeDial, "uiSecOffTimeDial")
        Me.uiSecOffTimeDial.BackColor = System.Drawing.SystemColors.Control
        Me.uiSecOffTimeDial.DeviceData = Nothing
        Me.uiSecOffTimeDial.DeviceFormat = Nothing
        Me.uiSecOffTimeDial.DeviceNumIncrement = Nothing
        Me.uiSecOffTimeDial.DeviceNumMax = Nothing
        Me.uiSecOffTimeDial.DeviceNumMin = Nothing
        Me.uiSecOffTimeDial.DeviceNumZeroAllowed = False
        Me.uiSecOffTimeDial.HideUnit = False
        Me.uiSecOffTimeDial.IgnoreDeviceAndSettingsRead = False
        Me.uiSecOffTimeDial.IsValidObject = False
        Me.uiSecOffTimeDial.Name = "uiSecOffTimeDial"
        Me.uiSecOffTimeDial.SpecialAltDisplayUnit = Nothing
        Me.uiSecOffTimeDial.SpecialDisplayUnit = Nothing
        Me.uiSecOffTimeDial.TextBoxReadOnly = False
        Me.uiSecOffTimeDial.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiSecOffTimeDial.TextBoxSize = New System.Drawing.Size(100, 26)
        Me.uiSecOffTimeDial.Unit = ""
        Me.uiSecOffTimeDial.UnitFormat = Nothing
        Me.uiSecOffTimeDial.UseSpecialDisplayUnit = False
        '
        'uiSecOffHighLevel
        '
        Me.uiSecOffHighLevel.AllowUpDownArrows = True
        Me.uiSecOffHighLevel.AlternateUnitFormat = Nothing
        resources.ApplyResources(Me.uiSecOffHighLevel, "uiSecOffHighLevel")
        Me.uiSecOffHighLevel.BackColor = System.Drawing.SystemColors.Control
        Me.uiSecOffHighLevel.DeviceData = Nothing
        Me.uiSecOffHighLevel.DeviceFormat = Nothing
        Me.uiSecOffHighLevel.DeviceNumIncrement = Nothing
        Me.uiSecOffHighLevel.DeviceNumMax = Nothing
        Me.uiSecOffHighLevel.DeviceNumMin = Nothing
        Me.uiSecOffHighLevel.DeviceNumZeroAllowed = False
        Me.uiSecOffHighLevel.HideUnit = False
        Me.uiSecOffHighLevel.IgnoreDeviceAndSettingsRead = False
        Me.uiSecOffHighLevel.IsValidObject = False
        Me.uiSecOffHighLevel.Name = "uiSecOffHighLevel"
        Me.uiSecOffHighLevel.SpecialAltDisplayUnit = Nothing
        Me.uiSecOffHighLevel.SpecialDisplayUnit = Nothing
        Me.uiSecOffHighLevel.TextBoxReadOnly = False
        Me.uiSecOffHighLevel.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiSecOffHighLevel.TextBoxSize = New System.Drawing.Size(100, 26)
        Me.uiSecOffHighLevel.Unit = ""
        Me.uiSecOffHighLevel.UnitFormat = Nothing
        Me.uiSecOffHighLevel.UseSpecialDisplayUnit = False
        '
        'uiSecOffLowLevel
        '
        Me.uiSecOffLowLevel.AllowUpDownArrows = True
        Me.uiSecOffLowLevel.AlternateUnitFormat = Nothing
        resources.ApplyResources(Me.uiSecOffLowLevel, "uiSecOffLowLevel")
        Me.uiSecOffLowLevel.BackColor = System.Drawing.SystemColors.Control
        Me.uiSecOffLowLevel.DeviceData = Nothing
        Me.uiSecOffLowLevel.DeviceFormat = Nothing
        Me.uiSecOffLowLevel.DeviceNumIncrement = Nothing
        Me.uiSecOffLowLevel.DeviceNumMax = Nothing
        Me.uiSecOffLowLevel.DeviceNumMin = Nothing
        Me.uiSecOffLowLevel.DeviceNumZeroAllowed = False
        Me.uiSecOffLowLevel.HideUnit = False
        Me.uiSecOffLowLevel.IgnoreDeviceAndSettingsRead = False
        Me.uiSecOffLowLevel.IsValidObject = False
        Me.uiSecOffLowLevel.Name = "uiSecOffLowLevel"
        Me.uiSecOffLowLevel.SpecialAltDisplayUnit = Nothing
        Me.uiSecOffLowLevel.SpecialDisplayUnit = Nothing
        Me.uiSecOffLowLevel.TextBoxReadOnly = False
        Me.uiSecOffLowLevel.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiSecOffLowLevel.TextBoxSize = New System.Drawing.Size(100, 26)
        Me.uiSecOffLowLevel.Unit = ""
        Me.uiSecOffLowLevel.UnitFormat = Nothing
        Me.uiSecOffLowLevel.UseSpecialDisplayUnit = False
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
        Me.uiPriOnResetMethod.ComboBoxSize = New System.Drawing.Size(120, 25)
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
        Me.uiPriOnResetCoeff.TextBoxSize = New System.Drawing.Size(100, 26)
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
        Me.uiPriOnTimeDial.TextBoxSize = New System.Drawing.Size(100, 26)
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
        Me.uiPriOnHighLevel.TextBoxSize = New System.Drawing.Size(100, 26)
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
        Me.uiPriOnLowLevel.TextBoxSize = New System.Drawing.Size(100, 26)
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
        Me.uiPriOffResetMethod.ComboBoxSize = New System.Drawing.Size(120, 25)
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
        Me.uiPriOffResetCoeff.TextBoxSize = New System.Drawing.Size(100, 26)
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
        Me.uiPriOffTimeDial.TextBoxSize = New System.Drawing.Size(100, 26)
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
        Me.uiPriOffHighLevel.TextBoxSize = New System.Drawing.Size(100, 26)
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
        Me.uiPriOffLowLevel.TextBoxSize = New System.Drawing.Size(100, 26)
        Me.uiPriOffLowLevel.Unit = ""
        Me.uiPriOffLowLevel.UnitFormat = Nothing
        Me.uiPriOffLowLevel.UseSpecialDisplayUnit = False
        '
        'DisplayRadioControlContainer
        '
        resources.ApplyResources(Me.DisplayRadioControlContainer, "DisplayRadioControlContainer")
        Me.DisplayRadioControlContainer.ContainerLayoutType = Basler.IXSATRO.CustomControls.ContainerLayoutType.Vertical
        Me.DisplayRadioControlContainer.ContainerNumberofColumns = 3
        Me.DisplayRadioControlContainer.Controls.Add(Me.OffOnPanel)
        Me.DisplayRadioControlContainer.Controls.Add(Me.PicResPanel)
        Me.DisplayRadioControlContainer.Controls.Add(Me.PriSecPanel)
        Me.DisplayRadioControlContainer.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.DisplayRadioControlContainer.Name = "DisplayRadioControlContainer"
        Me.DisplayRadioControlContainer.TabStop = False
        '
        'OffOnPanel
        '
        resources.ApplyResources(Me.OffOnPanel, "OffOnPanel")
        Me.OffOnPanel.ColumnNumber = 2
        Me.OffOnPanel.ContainerIgnoreInvisibleControlSize = Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType.ColumnAndRow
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
        Me.PicResPanel.ContainerIgnoreInvisibleControlSize = Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType.ColumnAndRow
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
        'PriSecPanel
        '
        resources.ApplyResources(Me.PriSecPanel, "PriSecPanel")
        Me.PriSecPanel.ContainerIgnoreInvisibleControlSize = Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType.ColumnAndRow
        Me.PriSecPanel.Controls.Add(Me.uiDisplayPrimary)
        Me.PriSecPanel.Controls.Add(Me.uiDisplaySecondary)
        Me.PriSecPanel.Name = "PriSecPanel"
        '
        'uiDisplayPrimary
        '
        resources.ApplyResources(Me.uiDisplayPrimary, "uiDisplayPrimary")
        Me.uiDisplayPrimary.Checked = True
        Me.uiDisplayPrimary.Description = ""
        Me.uiDisplayPrimary.Name = "uiDisplayPrimary"
        Me.uiDisplayPrimary.TabStop = True
        Me.uiDisplayPrimary.UseVisualStyleBackColor = True
        '
        'uiDisplaySecondary
        '
        resources.ApplyResources(Me.uiDisplaySecondary, "uiDisplaySecondary")
        Me.uiDisplaySecondary.Description = ""
        Me.uiDisplaySecondary.Name = "uiDisplaySecondary"
        Me.uiDisplaySecondary.TabStop = True
        Me.uiDisplaySecondary.UseVisualStyleBackColor = True
        '
        'ZedGraph
        '
        resources.ApplyResources(Me.ZedGraph, "ZedGraph")
        Me.ZedGraph.IsEnableHPan = False
        Me.ZedGraph.IsEnableHZoom = False
        Me.ZedGraph.IsEnableVPan = False
        Me.ZedGraph.IsEnableVZoom = False
        Me.ZedGraph.IsShowContextMenu = False
        Me.ZedGraph.Name = "ZedGraph"
        Me.ZedGraph.ScrollGrace = 0.0R
        Me.ZedGraph.ScrollMaxX = 0.0R
        Me.ZedGraph.ScrollMaxY = 0.0R
        Me.ZedGraph.ScrollMaxY2 = 0.0R
        Me.ZedGraph.ScrollMinX = 0.0R
        Me.ZedGraph.ScrollMinY = 0.0R
        Me.ZedGraph.ScrollMinY2 = 0.0R
        '
        'uiTitle
        '
        resources.ApplyResources(Me.uiTitle, "uiTitle")
        Me.uiTitle.Name = "uiTitle"
        '
        'BaslerPanel1
        '
        resources.ApplyResources(Me.BaslerPanel1, "BaslerPanel1")
        Me.BaslerPanel1.ContainerIgnoreInvisibleControlSize = Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType.ColumnAndRow
        Me.BaslerPanel1.Controls.Add(Me.PrimaryGroupBox)
        Me.BaslerPanel1.Controls.Add(Me.SecondaryGroupBox)
        Me.BaslerPanel1.Name = "BaslerPanel1"
        '
        'TakeoverView
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.BaslerPanel1)
        Me.Controls.Add(Me.uiTitle)
        Me.Controls.Add(Me.DisplayRadioControlContainer)
        Me.Controls.Add(Me.ZedGraph)
        Me.Name = "TakeoverView"
        Me.TabText = "TakeoverView"
        Me.SecondaryGroupBox.ResumeLayout(False)
        Me.OnlineGroupBox2.ResumeLayout(False)
        Me.OffLineGroupBox2.ResumeLayout(False)
        Me.PrimaryGroupBox.ResumeLayout(False)
        Me.Online1.ResumeLayout(False)
        Me.OffLineGroupBox1.ResumeLayout(False)
        Me.DisplayRadioControlContainer.ResumeLayout(False)
        Me.DisplayRadioControlContainer.PerformLayout()
        Me.OffOnPanel.ResumeLayout(False)
        Me.OffOnPanel.PerformLayout()
        Me.PicResPanel.ResumeLayout(False)
        Me.PicResPanel.PerformLayout()
        Me.PriSecPanel.ResumeLayout(False)
        Me.PriSecPanel.PerformLayout()
        Me.BaslerPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OffLineGroupBox1 As BaslerGroupBox
    Friend WithEvents ZedGraph As BaslerZedGraphControl
    Friend WithEvents DisplayRadioControlContainer As CustomControls.BaslerGroupBox
    Friend WithEvents uiPriOffTimeDial As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiPriOffHighLevel As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiPriOffLowLevel As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiDisplaySecondary As CustomControls.BaslerRadioControl
    Friend WithEvents uiDisplayPrimary As CustomControls.BaslerRadioControl
    Friend WithEvents PrimaryGroupBox As CustomControls.BaslerGroupBox
    Friend WithEvents Online1 As CustomControls.BaslerGroupBox
    Friend WithEvents uiPriOnTimeDial As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiPriOnHighLevel As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiPriOnLowLevel As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents SecondaryGroupBox As CustomControls.BaslerGroupBox
    Friend WithEvents OnlineGroupBox2 As CustomControls.BaslerGroupBox
    Friend WithEvents uiSecOnTimeDial As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiSecOnHighLevel As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiSecOnLowLevel As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents OffLineGroupBox2 As CustomControls.BaslerGroupBox
    Friend WithEvents uiSecOffTimeDial As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiSecOffHighLevel As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiSecOffLowLevel As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiSecOnResetCoeff As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiSecOffResetCoeff As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiPriOnResetCoeff As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiPriOffResetCoeff As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiPriOffResetMethod As CustomControls.BaslerComboBoxAndLabel
    Friend WithEvents uiSecOnResetMethod As CustomControls.BaslerComboBoxAndLabel
    Friend WithEvents uiSecOffResetMethod As CustomControls.BaslerComboBoxAndLabel
    Friend WithEvents uiPriOnResetMethod As CustomControls.BaslerComboBoxAndLabel
    Friend WithEvents uiDisplayReset As CustomControls.BaslerRadioControl
    Friend WithEvents uiDisplayPickup As CustomControls.BaslerRadioControl
    Friend WithEvents PicResPanel As Basler.IXSATRO.CustomControls.BaslerPanel
    Friend WithEvents PriSecPanel As Basler.IXSATRO.CustomControls.BaslerPanel
    Friend WithEvents OffOnPanel As Basler.IXSATRO.CustomControls.BaslerPanel
    Friend WithEvents uiShowOnline As Basler.IXSATRO.CustomControls.BaslerRadioControl
    Friend WithEvents uiShowOffline As Basler.IXSATRO.CustomControls.BaslerRadioControl
    Friend WithEvents BaslerLine2 As Basler.IXSATRO.CustomControls.BaslerLine
    Friend WithEvents BaslerLine1 As Basler.IXSATRO.CustomControls.BaslerLine
    Public WithEvents uiTitle As BaslerTitle
    Friend WithEvents BaslerPanel1 As BaslerPanel
End Class
