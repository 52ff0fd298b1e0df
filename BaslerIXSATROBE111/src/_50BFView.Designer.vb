<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class _50BFView
    Inherits Basler.IXSATRO.MainLibrary.BaseSettingsView

    'Control overrides dispose to clean up the component list.  
    'This needs to be here for the form designer.  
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
    Friend WithEvents uiTitle As Basler.IXSATRO.CustomControls.BaslerLabel

    'Required by the Windows Form Designer  
    Private components As System.ComponentModel.IContainer
    Friend WithEvents MainGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents uiDelayTimer As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    'NOTE: The following procedure is required by the Windows Form Designer  
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.  
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(_50BFView))
        Me.uiTitle = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.MainGroupBox = New System.Windows.Forms.GroupBox()
        Me.ui50bfiLabel = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.ui52bfiLabel = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.ui52StatusLabel = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiIlabel = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiBLKlabel1 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiBLKlabel2 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiINIlabel = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiBFTlabel = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiBFRTlabel = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiBreakerFailAlarmLabel = New Basler.IXSATRO.CustomControls.BaslerLabel()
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
        Me.uiToolTipController.Appearance.BackColor = CType(resources.GetObject("uiToolTipController.Appearance.BackColor"), System.Drawing.Color)
        Me.uiToolTipController.Appearance.BackColor2 = CType(resources.GetObject("uiToolTipController.Appearance.BackColor2"), System.Drawing.Color)
        Me.uiToolTipController.Appearance.BorderColor = CType(resources.GetObject("uiToolTipController.Appearance.BorderColor"), System.Drawing.Color)
        Me.uiToolTipController.Appearance.Font = CType(resources.GetObject("uiToolTipController.Appearance.Font"), System.Drawing.Font)
        Me.uiToolTipController.Appearance.ForeColor = CType(resources.GetObject("uiToolTipController.Appearance.ForeColor"), System.Drawing.Color)
        Me.uiToolTipController.Appearance.GradientMode = CType(resources.GetObject("uiToolTipController.Appearance.GradientMode"), System.Drawing.Drawing2D.LinearGradientMode)
        Me.uiToolTipController.Appearance.Image = CType(resources.GetObject("uiToolTipController.Appearance.Image"), System.Drawing.Image)
        Me.uiToolTipController.Appearance.Options.UseBackColor = True
        Me.uiToolTipController.Appearance.Options.UseBorderColor = True
        Me.uiToolTipController.Appearance.Options.UseFont = True
        Me.uiToolTipController.Appearance.Options.UseForeColor = True
        Me.uiToolTipController.AppearanceTitle.Font = CType(resources.GetObject("uiToolTipController.AppearanceTitle.Font"), System.Drawing.Font)
        Me.uiToolTipController.AppearanceTitle.ForeColor = CType(resources.GetObject("uiToolTipController.AppearanceTitle.ForeColor"), System.Drawing.Color)
        Me.uiToolTipController.AppearanceTitle.GradientMode = CType(resources.GetObject("uiToolTipController.AppearanceTitle.GradientMode"), System.Drawing.Drawing2D.LinearGradientMode)
        Me.uiToolTipController.AppearanceTitle.Image = CType(resources.GetObject("uiToolTipController.AppearanceTitle.Image"), System.Drawing.Image)
        Me.uiToolTipController.AppearanceTitle.Options.UseFont = True
        Me.uiToolTipController.AppearanceTitle.Options.UseForeColor = True
        '
        'uiTitle
        '
        resources.ApplyResources(Me.uiTitle, "uiTitle")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiTitle, CType(resources.GetObject("uiTitle.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiTitle.Name = "uiTitle"
        Me.uiToolTipController.SetTitle(Me.uiTitle, resources.GetString("uiTitle.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiTitle, resources.GetString("uiTitle.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiTitle, CType(resources.GetObject("uiTitle.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'MainGroupBox
        '
        resources.ApplyResources(Me.MainGroupBox, "MainGroupBox")
        Me.uiToolTipController.SetAllowHtmlText(Me.MainGroupBox, CType(resources.GetObject("MainGroupBox.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.MainGroupBox.Controls.Add(Me.ui50bfiLabel)
        Me.MainGroupBox.Controls.Add(Me.ui52bfiLabel)
        Me.MainGroupBox.Controls.Add(Me.ui52StatusLabel)
        Me.MainGroupBox.Controls.Add(Me.uiIlabel)
        Me.MainGroupBox.Controls.Add(Me.uiBLKlabel1)
        Me.MainGroupBox.Controls.Add(Me.uiBLKlabel2)
        Me.MainGroupBox.Controls.Add(Me.uiINIlabel)
        Me.MainGroupBox.Controls.Add(Me.uiBFTlabel)
        Me.MainGroupBox.Controls.Add(Me.uiBFRTlabel)
        Me.MainGroupBox.Controls.Add(Me.uiBreakerFailAlarmLabel)
        Me.MainGroupBox.Controls.Add(Me.uiDelayTimerGroup)
        Me.MainGroupBox.Controls.Add(Me.uiControlTimeGroup)
        Me.MainGroupBox.Controls.Add(Me.uiGroundPickupGroup)
        Me.MainGroupBox.Controls.Add(Me.uiPhasePickupGroup)
        Me.MainGroupBox.Controls.Add(Me.PictureboxGates)
        Me.MainGroupBox.Controls.Add(Me.uiModePanel)
        Me.MainGroupBox.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.MainGroupBox.Name = "MainGroupBox"
        Me.MainGroupBox.TabStop = False
        Me.uiToolTipController.SetTitle(Me.MainGroupBox, resources.GetString("MainGroupBox.Title"))
        Me.uiToolTipController.SetToolTip(Me.MainGroupBox, resources.GetString("MainGroupBox.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.MainGroupBox, CType(resources.GetObject("MainGroupBox.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'ui50bfiLabel
        '
        resources.ApplyResources(Me.ui50bfiLabel, "ui50bfiLabel")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui50bfiLabel, CType(resources.GetObject("ui50bfiLabel.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui50bfiLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ui50bfiLabel.Name = "ui50bfiLabel"
        Me.uiToolTipController.SetTitle(Me.ui50bfiLabel, resources.GetString("ui50bfiLabel.Title"))
        Me.uiToolTipController.SetToolTip(Me.ui50bfiLabel, resources.GetString("ui50bfiLabel.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui50bfiLabel, CType(resources.GetObject("ui50bfiLabel.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'ui52bfiLabel
        '
        resources.ApplyResources(Me.ui52bfiLabel, "ui52bfiLabel")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui52bfiLabel, CType(resources.GetObject("ui52bfiLabel.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui52bfiLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ui52bfiLabel.Name = "ui52bfiLabel"
        Me.uiToolTipController.SetTitle(Me.ui52bfiLabel, resources.GetString("ui52bfiLabel.Title"))
        Me.uiToolTipController.SetToolTip(Me.ui52bfiLabel, resources.GetString("ui52bfiLabel.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui52bfiLabel, CType(resources.GetObject("ui52bfiLabel.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'ui52StatusLabel
        '
        resources.ApplyResources(Me.ui52StatusLabel, "ui52StatusLabel")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui52StatusLabel, CType(resources.GetObject("ui52StatusLabel.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui52StatusLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ui52StatusLabel.Name = "ui52StatusLabel"
        Me.uiToolTipController.SetTitle(Me.ui52StatusLabel, resources.GetString("ui52StatusLabel.Title"))
        Me.uiToolTipController.SetToolTip(Me.ui52StatusLabel, resources.GetString("ui52StatusLabel.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui52StatusLabel, CType(resources.GetObject("ui52StatusLabel.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'uiIlabel
        '
        resources.ApplyResources(Me.uiIlabel, "uiIlabel")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiIlabel, CType(resources.GetObject("uiIlabel.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiIlabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.uiIlabel.Name = "uiIlabel"
        Me.uiToolTipController.SetTitle(Me.uiIlabel, resources.GetString("uiIlabel.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiIlabel, resources.GetString("uiIlabel.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiIlabel, CType(resources.GetObject("uiIlabel.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'uiBLKlabel1
        '
        resources.ApplyResources(Me.uiBLKlabel1, "uiBLKlabel1")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiBLKlabel1, CType(resources.GetObject("uiBLKlabel1.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiBLKlabel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.uiBLKlabel1.Name = "uiBLKlabel1"
        Me.uiToolTipController.SetTitle(Me.uiBLKlabel1, resources.GetString("uiBLKlabel1.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiBLKlabel1, resources.GetString("uiBLKlabel1.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiBLKlabel1, CType(resources.GetObject("uiBLKlabel1.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'uiBLKlabel2
        '
        resources.ApplyResources(Me.uiBLKlabel2, "uiBLKlabel2")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiBLKlabel2, CType(resources.GetObject("uiBLKlabel2.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiBLKlabel2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.uiBLKlabel2.Name = "uiBLKlabel2"
        Me.uiToolTipController.SetTitle(Me.uiBLKlabel2, resources.GetString("uiBLKlabel2.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiBLKlabel2, resources.GetString("uiBLKlabel2.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiBLKlabel2, CType(resources.GetObject("uiBLKlabel2.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'uiINIlabel
        '
        resources.ApplyResources(Me.uiINIlabel, "uiINIlabel")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiINIlabel, CType(resources.GetObject("uiINIlabel.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiINIlabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.uiINIlabel.Name = "uiINIlabel"
        Me.uiToolTipController.SetTitle(Me.uiINIlabel, resources.GetString("uiINIlabel.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiINIlabel, resources.GetString("uiINIlabel.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiINIlabel, CType(resources.GetObject("uiINIlabel.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'uiBFTlabel
        '
        resources.ApplyResources(Me.uiBFTlabel, "uiBFTlabel")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiBFTlabel, CType(resources.GetObject("uiBFTlabel.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiBFTlabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.uiBFTlabel.Name = "uiBFTlabel"
        Me.uiToolTipController.SetTitle(Me.uiBFTlabel, resources.GetString("uiBFTlabel.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiBFTlabel, resources.GetString("uiBFTlabel.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiBFTlabel, CType(resources.GetObject("uiBFTlabel.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'uiBFRTlabel
        '
        resources.ApplyResources(Me.uiBFRTlabel, "uiBFRTlabel")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiBFRTlabel, CType(resources.GetObject("uiBFRTlabel.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiBFRTlabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.uiBFRTlabel.Name = "uiBFRTlabel"
        Me.uiToolTipController.SetTitle(Me.uiBFRTlabel, resources.GetString("uiBFRTlabel.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiBFRTlabel, resources.GetString("uiBFRTlabel.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiBFRTlabel, CType(resources.GetObject("uiBFRTlabel.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'uiBreakerFailAlarmLabel
        '
        resources.ApplyResources(Me.uiBreakerFailAlarmLabel, "uiBreakerFailAlarmLabel")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiBreakerFailAlarmLabel, CType(resources.GetObject("uiBreakerFailAlarmLabel.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiBreakerFailAlarmLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.uiBreakerFailAlarmLabel.Name = "uiBreakerFailAlarmLabel"
        Me.uiToolTipController.SetTitle(Me.uiBreakerFailAlarmLabel, resources.GetString("uiBreakerFailAlarmLabel.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiBreakerFailAlarmLabel, resources.GetString("uiBreakerFailAlarmLabel.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiBreakerFailAlarmLabel, CType(resources.GetObject("uiBreakerFailAlarmLabel.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'uiDelayTimerGroup
        '
        resources.ApplyResources(Me.uiDelayTimerGroup, "uiDelayTimerGroup")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiDelayTimerGroup, CType(resources.GetObject("uiDelayTimerGroup.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiDelayTimerGroup.Controls.Add(Me.uiDelayTimer)
        Me.uiDelayTimerGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiDelayTimerGroup.Name = "uiDelayTimerGroup"
        Me.uiDelayTimerGroup.TabStop = False
        Me.uiToolTipController.SetTitle(Me.uiDelayTimerGroup, resources.GetString("uiDelayTimerGroup.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiDelayTimerGroup, resources.GetString("uiDelayTimerGroup.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiDelayTimerGroup, CType(resources.GetObject("uiDelayTimerGroup.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'uiDelayTimer
        '
        resources.ApplyResources(Me.uiDelayTimer, "uiDelayTimer")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiDelayTimer, CType(resources.GetObject("uiDelayTimer.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiDelayTimer.AllowUpDownArrows = True
        Me.uiDelayTimer.AlternateUnitFormat = Nothing
        Me.uiDelayTimer.DeviceData = Nothing
        Me.uiDelayTimer.DeviceFormat = Nothing
        Me.uiDelayTimer.DeviceNumIncrement = Nothing
        Me.uiDelayTimer.DeviceNumMax = Nothing
        Me.uiDelayTimer.DeviceNumMin = Nothing
        Me.uiDelayTimer.DeviceNumZeroAllowed = False
        Me.uiDelayTimer.HideUnit = False
        Me.uiDelayTimer.IgnoreDeviceAndSettingsRead = False
        Me.uiDelayTimer.IsValidObject = False
        Me.uiDelayTimer.Name = "uiDelayTimer"
        Me.uiDelayTimer.SpecialAltDisplayUnit = Nothing
        Me.uiDelayTimer.SpecialDisplayUnit = Nothing
        Me.uiDelayTimer.TextBoxReadOnly = False
        Me.uiDelayTimer.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiDelayTimer.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiToolTipController.SetTitle(Me.uiDelayTimer, resources.GetString("uiDelayTimer.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiDelayTimer, resources.GetString("uiDelayTimer.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiDelayTimer, CType(resources.GetObject("uiDelayTimer.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        Me.uiDelayTimer.Unit = Nothing
        Me.uiDelayTimer.UnitFormat = Nothing
        Me.uiDelayTimer.UseSpecialDisplayUnit = False
        '
        'uiControlTimeGroup
        '
        resources.ApplyResources(Me.uiControlTimeGroup, "uiControlTimeGroup")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiControlTimeGroup, CType(resources.GetObject("uiControlTimeGroup.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiControlTimeGroup.Controls.Add(Me.uiControlTimer)
        Me.uiControlTimeGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiControlTimeGroup.Name = "uiControlTimeGroup"
        Me.uiControlTimeGroup.TabStop = False
        Me.uiToolTipController.SetTitle(Me.uiControlTimeGroup, resources.GetString("uiControlTimeGroup.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiControlTimeGroup, resources.GetString("uiControlTimeGroup.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiControlTimeGroup, CType(resources.GetObject("uiControlTimeGroup.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'uiControlTimer
        '
        resources.ApplyResources(Me.uiControlTimer, "uiControlTimer")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiControlTimer, CType(resources.GetObject("uiControlTimer.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiControlTimer.AllowUpDownArrows = True
        Me.uiControlTimer.AlternateUnitFormat = Nothing
        Me.uiControlTimer.DeviceData = Nothing
        Me.uiControlTimer.DeviceFormat = Nothing
        Me.uiControlTimer.DeviceNumIncrement = Nothing
        Me.uiControlTimer.DeviceNumMax = Nothing
        Me.uiControlTimer.DeviceNumMin = Nothing
        Me.uiControlTimer.DeviceNumZeroAllowed = False
        Me.uiControlTimer.HideUnit = False
        Me.uiControlTimer.IgnoreDeviceAndSettingsRead = False
        Me.uiControlTimer.IsValidObject = False
        Me.uiControlTimer.Name = "uiControlTimer"
        Me.uiControlTimer.SpecialAltDisplayUnit = Nothing
        Me.uiControlTimer.SpecialDisplayUnit = Nothing
        Me.uiControlTimer.TextBoxReadOnly = False
        Me.uiControlTimer.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiControlTimer.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiToolTipController.SetTitle(Me.uiControlTimer, resources.GetString("uiControlTimer.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiControlTimer, resources.GetString("uiControlTimer.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiControlTimer, CType(resources.GetObject("uiControlTimer.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        Me.uiControlTimer.Unit = Nothing
        Me.uiControlTimer.UnitFormat = Nothing
        Me.uiControlTimer.UseSpecialDisplayUnit = False
        '
        'uiGroundPickupGroup
        '
        resources.ApplyResources(Me.uiGroundPickupGroup, "uiGroundPickupGroup")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiGroundPickupGroup, CType(resources.GetObject("uiGroundPickupGroup.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiGroundPickupGroup.Controls.Add(Me.uiGroundPickup)
        Me.uiGroundPickupGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiGroundPickupGroup.Name = "uiGroundPickupGroup"
        Me.uiGroundPickupGroup.TabStop = False
        Me.uiToolTipController.SetTitle(Me.uiGroundPickupGroup, resources.GetString("uiGroundPickupGroup.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiGroundPickupGroup, resources.GetString("uiGroundPickupGroup.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiGroundPickupGroup, CType(resources.GetObject("uiGroundPickupGroup.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'uiGroundPickup
        '
        resources.ApplyResources(Me.uiGroundPickup, "uiGroundPickup")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiGroundPickup, CType(resources.GetObject("uiGroundPickup.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiGroundPickup.AllowUpDownArrows = True
        Me.uiGroundPickup.AlternateUnitFormat = Nothing
        Me.uiGroundPickup.DeviceData = Nothing
        Me.uiGroundPickup.DeviceFormat = Nothing
        Me.uiGroundPickup.DeviceNumIncrement = Nothing
        Me.uiGroundPickup.DeviceNumMax = Nothing
        Me.uiGroundPickup.DeviceNumMin = Nothing
        Me.uiGroundPickup.DeviceNumZeroAllowed = False
        Me.uiGroundPickup.HideUnit = False
        Me.uiGroundPickup.IgnoreDeviceAndSettingsRead = False
        Me.uiGroundPickup.IsValidObject = False
        Me.uiGroundPickup.Name = "uiGroundPickup"
        Me.uiGroundPickup.ShowAltUnitTextBox = True
        Me.uiGroundPickup.SpecialAltDisplayUnit = Nothing
        Me.uiGroundPickup.SpecialDisplayUnit = Nothing
        Me.uiGroundPickup.TextBoxReadOnly = False
        Me.uiGroundPickup.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiGroundPickup.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiToolTipController.SetTitle(Me.uiGroundPickup, resources.GetString("uiGroundPickup.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiGroundPickup, resources.GetString("uiGroundPickup.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiGroundPickup, CType(resources.GetObject("uiGroundPickup.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        Me.uiGroundPickup.Unit = Nothing
        Me.uiGroundPickup.UnitFormat = Nothing
        Me.uiGroundPickup.UseSideLabel = True
        Me.uiGroundPickup.UseSpecialDisplayUnit = False
        '
        'uiPhasePickupGroup
        '
        resources.ApplyResources(Me.uiPhasePickupGroup, "uiPhasePickupGroup")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiPhasePickupGroup, CType(resources.GetObject("uiPhasePickupGroup.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiPhasePickupGroup.Controls.Add(Me.uiPhasePickup)
        Me.uiPhasePickupGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiPhasePickupGroup.Name = "uiPhasePickupGroup"
        Me.uiPhasePickupGroup.TabStop = False
        Me.uiToolTipController.SetTitle(Me.uiPhasePickupGroup, resources.GetString("uiPhasePickupGroup.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiPhasePickupGroup, resources.GetString("uiPhasePickupGroup.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiPhasePickupGroup, CType(resources.GetObject("uiPhasePickupGroup.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'uiPhasePickup
        '
        resources.ApplyResources(Me.uiPhasePickup, "uiPhasePickup")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiPhasePickup, CType(resources.GetObject("uiPhasePickup.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiPhasePickup.AllowUpDownArrows = True
        Me.uiPhasePickup.AlternateUnitFormat = Nothing
        Me.uiPhasePickup.DeviceData = Nothing
        Me.uiPhasePickup.DeviceFormat = Nothing
        Me.uiPhasePickup.DeviceNumIncrement = Nothing
        Me.uiPhasePickup.DeviceNumMax = Nothing
        Me.uiPhasePickup.DeviceNumMin = Nothing
        Me.uiPhasePickup.DeviceNumZeroAllowed = False
        Me.uiPhasePickup.HideUnit = False
        Me.uiPhasePickup.IgnoreDeviceAndSettingsRead = False
        Me.uiPhasePickup.IsValidObject = False
        Me.uiPhasePickup.Name = "uiPhasePickup"
        Me.uiPhasePickup.ShowAltUnitTextBox = True
        Me.uiPhasePickup.SpecialAltDisplayUnit = Nothing
        Me.uiPhasePickup.SpecialDisplayUnit = Nothing
        Me.uiPhasePickup.TextBoxReadOnly = False
        Me.uiPhasePickup.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiPhasePickup.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiToolTipController.SetTitle(Me.uiPhasePickup, resources.GetString("uiPhasePickup.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiPhasePickup, resources.GetString("uiPhasePickup.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiPhasePickup, CType(resources.GetObject("uiPhasePickup.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        Me.uiPhasePickup.Unit = Nothing
        Me.uiPhasePickup.UnitFormat = Nothing
        Me.uiPhasePickup.UseSideLabel = True
        Me.uiPhasePickup.UseSpecialDisplayUnit = False
        '
        'PictureboxGates
        '
        resources.ApplyResources(Me.PictureboxGates, "PictureboxGates")
        Me.uiToolTipController.SetAllowHtmlText(Me.PictureboxGates, CType(resources.GetObject("PictureboxGates.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.PictureboxGates.BackColor = System.Drawing.Color.Transparent
        Me.PictureboxGates.InitialImage = My.Resources.Resources.Disabled
        Me.PictureboxGates.Name = "PictureboxGates"
        Me.PictureboxGates.TabStop = False
        Me.uiToolTipController.SetTitle(Me.PictureboxGates, resources.GetString("PictureboxGates.Title"))
        Me.uiToolTipController.SetToolTip(Me.PictureboxGates, resources.GetString("PictureboxGates.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.PictureboxGates, CType(resources.GetObject("PictureboxGates.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'uiModePanel
        '
        resources.ApplyResources(Me.uiModePanel, "uiModePanel")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiModePanel, CType(resources.GetObject("uiModePanel.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiModePanel.Controls.Add(Me.Mode)
        Me.uiModePanel.Controls.Add(Me.uiSource)
        Me.uiModePanel.Name = "uiModePanel"
        Me.uiToolTipController.SetTitle(Me.uiModePanel, resources.GetString("uiModePanel.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiModePanel, resources.GetString("uiModePanel.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiModePanel, CType(resources.GetObject("uiModePanel.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'Mode
        '
        resources.ApplyResources(Me.Mode, "Mode")
        Me.uiToolTipController.SetAllowHtmlText(Me.Mode, CType(resources.GetObject("Mode.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.Mode.AutoResize = True
        Me.Mode.ComboBackColor = System.Drawing.SystemColors.Window
        Me.Mode.ComboBoxMinWidth = 100
        Me.Mode.ComboBoxSize = New System.Drawing.Size(100, 21)
        Me.Mode.DisabledWhileUpdatingDevice = False
        Me.Mode.Name = "Mode"
        Me.Mode.OldState = 0
        Me.Mode.SelectedIndex = -1
        Me.Mode.SelectedItem = Nothing
        Me.Mode.Tag1 = Nothing
        Me.uiToolTipController.SetTitle(Me.Mode, resources.GetString("Mode.Title"))
        Me.uiToolTipController.SetToolTip(Me.Mode, resources.GetString("Mode.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.Mode, CType(resources.GetObject("Mode.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'uiSource
        '
        resources.ApplyResources(Me.uiSource, "uiSource")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiSource, CType(resources.GetObject("uiSource.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiSource.AutoResize = True
        Me.uiSource.ColumnNumber = 2
        Me.uiSource.ComboBackColor = System.Drawing.SystemColors.Window
        Me.uiSource.ComboBoxMinWidth = 100
        Me.uiSource.ComboBoxSize = New System.Drawing.Size(100, 21)
        Me.uiSource.DisabledWhileUpdatingDevice = False
        Me.uiSource.Name = "uiSource"
        Me.uiSource.OldState = 0
        Me.uiSource.SelectedIndex = -1
        Me.uiSource.SelectedItem = Nothing
        Me.uiSource.Tag1 = Nothing
        Me.uiToolTipController.SetTitle(Me.uiSource, resources.GetString("uiSource.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiSource, resources.GetString("uiSource.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiSource, CType(resources.GetObject("uiSource.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        '_50BFView
        '
        resources.ApplyResources(Me, "$this")
        Me.uiToolTipController.SetAllowHtmlText(Me, CType(resources.GetObject("$this.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.MainGroupBox)
        Me.Controls.Add(Me.uiTitle)
        Me.DisableAutoFont = True
        Me.Name = "_50BFView"
        Me.TabText = "<_50BFView>"
        Me.uiToolTipController.SetTitle(Me, resources.GetString("$this.Title"))
        Me.uiToolTipController.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me, CType(resources.GetObject("$this.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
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
    Friend WithEvents ui52bfiLabel As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents ui52StatusLabel As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiBreakerFailAlarmLabel As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiBFRTlabel As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiBFTlabel As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents ui50bfiLabel As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiBLKlabel1 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiBLKlabel2 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiINIlabel As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiIlabel As Basler.IXSATRO.CustomControls.BaslerLabel
End Class
