<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ClockView
    Inherits Basler.IXSATRO.MainLibrary.BaseSettingsView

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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
      Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ClockView))
      Me.uiBiasHour = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
      Me.uiTimeZoneClockDisplayPanel = New Basler.IXSATRO.CustomControls.BaslerPanel()
      Me.uiClockDisplaySetupGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
      Me.uiTimeFormat = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel()
      Me.uiDateFormat = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel()
      Me.uiTimeZoneOffsetGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
      Me.uiUtcOffsetPanel = New Basler.IXSATRO.CustomControls.BaslerPanel()
      Me.uiUtcOffsetHour = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
      Me.uiUtcOffsetMinute = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
      Me.uiUtcOffsetTotalMinute = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
      Me.uiStartMin = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
      Me.uiStartHour = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
      Me.uiFixedFinishDay = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel()
      Me.uiStartDayGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
      Me.uiStartMonth = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel()
      Me.uiFloatStartDay = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel()
      Me.uiFloatStartWeek = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel()
      Me.uiFixedStartDay = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel()
      Me.uiEndDayGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
      Me.uiFloatFinishWeek = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel()
      Me.uiFinishMonth = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel()
      Me.uiFinishMin = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
      Me.uiFloatFinishDay = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel()
      Me.uiFinishHour = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
      Me.uiTimeReferenceGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
      Me.uiLocal = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
      Me.uiUtc = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
      Me.BaslerEnhancedPanel1 = New Basler.IXSATRO.CustomControls.BaslerPanel()
      Me.uiDstConfig = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel()
      Me.uiBiasMinute = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
      Me.uiDSTSetupGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
      Me.uiBiasGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
      Me.uiTitle = New Basler.IXSATRO.CustomControls.BaslerTitle()
      Me.uiTimePrioritySetup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
      Me.Panel1 = New System.Windows.Forms.Panel()
      Me.uiPriorityListEnabled = New Basler.IXSATRO.CustomControls.BaslerListBox()
      Me.uiPriorityListDisabled = New Basler.IXSATRO.CustomControls.BaslerListBox()
      Me.Label1 = New System.Windows.Forms.Label()
      Me.Label4 = New System.Windows.Forms.Label()
      Me.Label3 = New System.Windows.Forms.Label()
      Me.uiMoveup = New System.Windows.Forms.Button()
      Me.uiMoveDown = New System.Windows.Forms.Button()
      Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
      Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
      Me.uiIRIGStandardGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
      Me.uiIRIGwithoutYear = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
      Me.uiIRIGwithYear = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
      Me.uiClockNotSetGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
      Me.uiClockNotSetDisable = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
      Me.uiClockNotSetEnable = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
      Me.FlowLayoutPanel3 = New System.Windows.Forms.FlowLayoutPanel()
      Me.uiNtpAddrGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
      Me.uiNtpAddr = New Basler.IXSATRO.CustomControls.IpAddressControl()
      Me.uiNtpSourcesGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
      Me.uiNtpAddr1 = New Basler.IXSATRO.CustomControls.BaslerTextBoxAndLabel()
      Me.uiNtpAddr2 = New Basler.IXSATRO.CustomControls.BaslerTextBoxAndLabel()
      Me.uiNtpAddr3 = New Basler.IXSATRO.CustomControls.BaslerTextBoxAndLabel()
      Me.uiTimeZoneClockDisplayPanel.SuspendLayout()
      Me.uiClockDisplaySetupGroup.SuspendLayout()
      Me.uiTimeZoneOffsetGroup.SuspendLayout()
      Me.uiUtcOffsetPanel.SuspendLayout()
      Me.uiStartDayGroup.SuspendLayout()
      Me.uiEndDayGroup.SuspendLayout()
      Me.uiTimeReferenceGroup.SuspendLayout()
      Me.BaslerEnhancedPanel1.SuspendLayout()
      Me.uiDSTSetupGroup.SuspendLayout()
      Me.uiBiasGroup.SuspendLayout()
      Me.uiTimePrioritySetup.SuspendLayout()
      Me.Panel1.SuspendLayout()
      Me.FlowLayoutPanel1.SuspendLayout()
      Me.FlowLayoutPanel2.SuspendLayout()
      Me.uiIRIGStandardGroup.SuspendLayout()
      Me.uiClockNotSetGroup.SuspendLayout()
      Me.FlowLayoutPanel3.SuspendLayout()
      Me.uiNtpAddrGroup.SuspendLayout()
      Me.uiNtpSourcesGroup.SuspendLayout()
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
      'uiBiasHour
      '
      Me.uiBiasHour.AllowUpDownArrows = True
      Me.uiBiasHour.AlternateUnitFormat = Nothing
      resources.ApplyResources(Me.uiBiasHour, "uiBiasHour")
      Me.uiBiasHour.DeviceData = Nothing
      Me.uiBiasHour.DeviceFormat = Nothing
      Me.uiBiasHour.DeviceNumIncrement = Nothing
      Me.uiBiasHour.DeviceNumMax = Nothing
      Me.uiBiasHour.DeviceNumMin = Nothing
      Me.uiBiasHour.DeviceNumZeroAllowed = False
      Me.uiBiasHour.HideUnit = False
      Me.uiBiasHour.IgnoreDeviceAndSettingsRead = False
      Me.uiBiasHour.IsValidObject = False
      Me.uiBiasHour.Name = "uiBiasHour"
      Me.uiBiasHour.SpecialAltDisplayUnit = Nothing
      Me.uiBiasHour.SpecialDisplayUnit = Nothing
      Me.uiBiasHour.TextBoxReadOnly = False
      Me.uiBiasHour.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
      Me.uiBiasHour.TextBoxSize = New System.Drawing.Size(52, 20)
      Me.uiBiasHour.Unit = Nothing
      Me.uiBiasHour.UnitFormat = Nothing
      Me.uiBiasHour.UseSpecialDisplayUnit = False
      '
      'uiTimeZoneClockDisplayPanel
      '
      Me.uiTimeZoneClockDisplayPanel.ContainerIgnoreInvisibleControlSize = Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType.BothHorizontalAndVerticalDimension
      Me.uiTimeZoneClockDisplayPanel.ContainerNumberofColumns = 2
      Me.uiTimeZoneClockDisplayPanel.Controls.Add(Me.uiClockDisplaySetupGroup)
      Me.uiTimeZoneClockDisplayPanel.Controls.Add(Me.uiTimeZoneOffsetGroup)
      resources.ApplyResources(Me.uiTimeZoneClockDisplayPanel, "uiTimeZoneClockDisplayPanel")
      Me.uiTimeZoneClockDisplayPanel.Name = "uiTimeZoneClockDisplayPanel"
      '
      'uiClockDisplaySetupGroup
      '
      Me.uiClockDisplaySetupGroup.ColumnNumber = 2
      Me.uiClockDisplaySetupGroup.ContainerNumberofColumns = 2
      Me.uiClockDisplaySetupGroup.Controls.Add(Me.uiTimeFormat)
      Me.uiClockDisplaySetupGroup.Controls.Add(Me.uiDateFormat)
      Me.uiClockDisplaySetupGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
      resources.ApplyResources(Me.uiClockDisplaySetupGroup, "uiClockDisplaySetupGroup")
      Me.uiClockDisplaySetupGroup.Name = "uiClockDisplaySetupGroup"
      Me.uiClockDisplaySetupGroup.TabStop = False
      '
      'uiTimeFormat
      '
      Me.uiTimeFormat.AutoResize = True
      Me.uiTimeFormat.ComboBackColor = System.Drawing.SystemColors.Window
      Me.uiTimeFormat.ComboBoxMinWidth = 100
      Me.uiTimeFormat.ComboBoxSize = New System.Drawing.Size(120, 21)
      resources.ApplyResources(Me.uiTimeFormat, "uiTimeFormat")
      Me.uiTimeFormat.DisabledWhileUpdatingDevice = False
      Me.uiTimeFormat.Name = "uiTimeFormat"
      Me.uiTimeFormat.OldState = 0
      Me.uiTimeFormat.SelectedIndex = -1
      Me.uiTimeFormat.SelectedItem = Nothing
      Me.uiTimeFormat.Tag1 = Nothing
      '
      'uiDateFormat
      '
      Me.uiDateFormat.AutoResize = True
      Me.uiDateFormat.ColumnNumber = 2
      Me.uiDateFormat.ComboBackColor = System.Drawing.SystemColors.Window
      Me.uiDateFormat.ComboBoxMinWidth = 100
      Me.uiDateFormat.ComboBoxSize = New System.Drawing.Size(120, 21)
      resources.ApplyResources(Me.uiDateFormat, "uiDateFormat")
      Me.uiDateFormat.DisabledWhileUpdatingDevice = False
      Me.uiDateFormat.Name = "uiDateFormat"
      Me.uiDateFormat.OldState = 0
      Me.uiDateFormat.SelectedIndex = -1
      Me.uiDateFormat.SelectedItem = Nothing
      Me.uiDateFormat.Tag1 = Nothing
      '
      'uiTimeZoneOffsetGroup
      '
      Me.uiTimeZoneOffsetGroup.Controls.Add(Me.uiUtcOffsetPanel)
      Me.uiTimeZoneOffsetGroup.Controls.Add(Me.uiUtcOffsetTotalMinute)
      Me.uiTimeZoneOffsetGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
      resources.ApplyResources(Me.uiTimeZoneOffsetGroup, "uiTimeZoneOffsetGroup")
      Me.uiTimeZoneOffsetGroup.Name = "uiTimeZoneOffsetGroup"
      Me.uiTimeZoneOffsetGroup.TabStop = False
      '
      'uiUtcOffsetPanel
      '
      Me.uiUtcOffsetPanel.BackColor = System.Drawing.SystemColors.Control
      Me.uiUtcOffsetPanel.ContainerIgnoreInvisibleControlSize = Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType.BothHorizontalAndVerticalDimension
      Me.uiUtcOffsetPanel.ContainerNumberofColumns = 2
      Me.uiUtcOffsetPanel.Controls.Add(Me.uiUtcOffsetHour)
      Me.uiUtcOffsetPanel.Controls.Add(Me.uiUtcOffsetMinute)
      resources.ApplyResources(Me.uiUtcOffsetPanel, "uiUtcOffsetPanel")
      Me.uiUtcOffsetPanel.Name = "uiUtcOffsetPanel"
      '
      'uiUtcOffsetHour
      '
      Me.uiUtcOffsetHour.AllowUpDownArrows = True
      Me.uiUtcOffsetHour.AlternateUnitFormat = Nothing
      resources.ApplyResources(Me.uiUtcOffsetHour, "uiUtcOffsetHour")
      Me.uiUtcOffsetHour.DeviceData = Nothing
      Me.uiUtcOffsetHour.DeviceFormat = Nothing
      Me.uiUtcOffsetHour.DeviceNumIncrement = Nothing
      Me.uiUtcOffsetHour.DeviceNumMax = Nothing
      Me.uiUtcOffsetHour.DeviceNumMin = Nothing
      Me.uiUtcOffsetHour.DeviceNumZeroAllowed = False
      Me.uiUtcOffsetHour.HideUnit = False
      Me.uiUtcOffsetHour.IgnoreDeviceAndSettingsRead = False
      Me.uiUtcOffsetHour.IsValidObject = False
      Me.uiUtcOffsetHour.Name = "uiUtcOffsetHour"
      Me.uiUtcOffsetHour.SpecialAltDisplayUnit = Nothing
      Me.uiUtcOffsetHour.SpecialDisplayUnit = Nothing
      Me.uiUtcOffsetHour.TextBoxReadOnly = False
      Me.uiUtcOffsetHour.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
      Me.uiUtcOffsetHour.TextBoxSize = New System.Drawing.Size(52, 20)
      Me.uiUtcOffsetHour.Unit = Nothing
      Me.uiUtcOffsetHour.UnitFormat = Nothing
      Me.uiUtcOffsetHour.UseSpecialDisplayUnit = False
      '
      'uiUtcOffsetMinute
      '
      Me.uiUtcOffsetMinute.AllowUpDownArrows = True
      Me.uiUtcOffsetMinute.AlternateUnitFormat = Nothing
      resources.ApplyResources(Me.uiUtcOffsetMinute, "uiUtcOffsetMinute")
      Me.uiUtcOffsetMinute.ColumnNumber = 2
      Me.uiUtcOffsetMinute.DeviceData = Nothing
      Me.uiUtcOffsetMinute.DeviceFormat = Nothing
      Me.uiUtcOffsetMinute.DeviceNumIncrement = Nothing
      Me.uiUtcOffsetMinute.DeviceNumMax = Nothing
      Me.uiUtcOffsetMinute.DeviceNumMin = Nothing
      Me.uiUtcOffsetMinute.DeviceNumZeroAllowed = False
      Me.uiUtcOffsetMinute.HideUnit = False
      Me.uiUtcOffsetMinute.IgnoreDeviceAndSettingsRead = False
      Me.uiUtcOffsetMinute.IsValidObject = False
      Me.uiUtcOffsetMinute.Name = "uiUtcOffsetMinute"
      Me.uiUtcOffsetMinute.SpecialAltDisplayUnit = Nothing
      Me.uiUtcOffsetMinute.SpecialDisplayUnit = Nothing
      Me.uiUtcOffsetMinute.TextBoxReadOnly = False
      Me.uiUtcOffsetMinute.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
      Me.uiUtcOffsetMinute.TextBoxSize = New System.Drawing.Size(52, 20)
      Me.uiUtcOffsetMinute.Unit = Nothing
      Me.uiUtcOffsetMinute.UnitFormat = Nothing
      Me.uiUtcOffsetMinute.UseSpecialDisplayUnit = False
      '
      'uiUtcOffsetTotalMinute
      '
      Me.uiUtcOffsetTotalMinute.AllowUpDownArrows = True
      Me.uiUtcOffsetTotalMinute.AlternateUnitFormat = Nothing
      resources.ApplyResources(Me.uiUtcOffsetTotalMinute, "uiUtcOffsetTotalMinute")
      Me.uiUtcOffsetTotalMinute.DeviceData = Nothing
      Me.uiUtcOffsetTotalMinute.DeviceFormat = Nothing
      Me.uiUtcOffsetTotalMinute.DeviceNumIncrement = Nothing
      Me.uiUtcOffsetTotalMinute.DeviceNumMax = Nothing
      Me.uiUtcOffsetTotalMinute.DeviceNumMin = Nothing
      Me.uiUtcOffsetTotalMinute.DeviceNumZeroAllowed = False
      Me.uiUtcOffsetTotalMinute.HideUnit = False
      Me.uiUtcOffsetTotalMinute.IgnoreDeviceAndSettingsRead = False
      Me.uiUtcOffsetTotalMinute.IsValidObject = False
      Me.uiUtcOffsetTotalMinute.Name = "uiUtcOffsetTotalMinute"
      Me.uiUtcOffsetTotalMinute.SpecialAltDisplayUnit = Nothing
      Me.uiUtcOffsetTotalMinute.SpecialDisplayUnit = Nothing
      Me.uiUtcOffsetTotalMinute.TextBoxReadOnly = False
      Me.uiUtcOffsetTotalMinute.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
      Me.uiUtcOffsetTotalMinute.TextBoxSize = New System.Drawing.Size(75, 20)
      Me.uiUtcOffsetTotalMinute.Unit = Nothing
      Me.uiUtcOffsetTotalMinute.UnitFormat = Nothing
      Me.uiUtcOffsetTotalMinute.UseSpecialDisplayUnit = False
      '
      'uiStartMin
      '
      Me.uiStartMin.AllowUpDownArrows = True
      Me.uiStartMin.AlternateUnitFormat = Nothing
      resources.ApplyResources(Me.uiStartMin, "uiStartMin")
      Me.uiStartMin.ColumnNumber = 5
      Me.uiStartMin.DeviceData = Nothing
      Me.uiStartMin.DeviceFormat = Nothing
      Me.uiStartMin.DeviceNumIncrement = Nothing
      Me.uiStartMin.DeviceNumMax = Nothing
      Me.uiStartMin.DeviceNumMin = Nothing
      Me.uiStartMin.DeviceNumZeroAllowed = False
      Me.uiStartMin.HideUnit = False
      Me.uiStartMin.IgnoreDeviceAndSettingsRead = False
      Me.uiStartMin.IsValidObject = False
      Me.uiStartMin.Name = "uiStartMin"
      Me.uiStartMin.SpecialAltDisplayUnit = Nothing
      Me.uiStartMin.SpecialDisplayUnit = Nothing
      Me.uiStartMin.TextBoxReadOnly = False
      Me.uiStartMin.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
      Me.uiStartMin.TextBoxSize = New System.Drawing.Size(52, 20)
      Me.uiStartMin.Unit = Nothing
      Me.uiStartMin.UnitFormat = Nothing
      Me.uiStartMin.UseSpecialDisplayUnit = False
      '
      'uiStartHour
      '
      Me.uiStartHour.AllowUpDownArrows = True
      Me.uiStartHour.AlternateUnitFormat = Nothing
      resources.ApplyResources(Me.uiStartHour, "uiStartHour")
      Me.uiStartHour.ColumnNumber = 4
      Me.uiStartHour.DeviceData = Nothing
      Me.uiStartHour.DeviceFormat = Nothing
      Me.uiStartHour.DeviceNumIncrement = Nothing
      Me.uiStartHour.DeviceNumMax = Nothing
      Me.uiStartHour.DeviceNumMin = Nothing
      Me.uiStartHour.DeviceNumZeroAllowed = False
      Me.uiStartHour.HideUnit = False
      Me.uiStartHour.IgnoreDeviceAndSettingsRead = False
      Me.uiStartHour.IsValidObject = False
      Me.uiStartHour.Name = "uiStartHour"
      Me.uiStartHour.SpecialAltDisplayUnit = Nothing
      Me.uiStartHour.SpecialDisplayUnit = Nothing
      Me.uiStartHour.TextBoxReadOnly = False
      Me.uiStartHour.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
      Me.uiStartHour.TextBoxSize = New System.Drawing.Size(52, 20)
      Me.uiStartHour.Unit = Nothing
      Me.uiStartHour.UnitFormat = Nothing
      Me.uiStartHour.UseSpecialDisplayUnit = False
      '
      'uiFixedFinishDay
      '
      Me.uiFixedFinishDay.AutoResize = True
      Me.uiFixedFinishDay.ColumnNumber = 2
      Me.uiFixedFinishDay.ComboBackColor = System.Drawing.SystemColors.Window
      Me.uiFixedFinishDay.ComboBoxMinWidth = 100
      Me.uiFixedFinishDay.ComboBoxSize = New System.Drawing.Size(120, 21)
      resources.ApplyResources(Me.uiFixedFinishDay, "uiFixedFinishDay")
      Me.uiFixedFinishDay.DisabledWhileUpdatingDevice = False
      Me.uiFixedFinishDay.Name = "uiFixedFinishDay"
      Me.uiFixedFinishDay.OldState = 0
      Me.uiFixedFinishDay.SelectedIndex = -1
      Me.uiFixedFinishDay.SelectedItem = Nothing
      Me.uiFixedFinishDay.Tag1 = Nothing
      '
      'uiStartDayGroup
      '
      Me.uiStartDayGroup.ContainerNumberofColumns = 5
      Me.uiStartDayGroup.Controls.Add(Me.uiStartMin)
      Me.uiStartDayGroup.Controls.Add(Me.uiStartHour)
      Me.uiStartDayGroup.Controls.Add(Me.uiStartMonth)
      Me.uiStartDayGroup.Controls.Add(Me.uiFloatStartDay)
      Me.uiStartDayGroup.Controls.Add(Me.uiFloatStartWeek)
      Me.uiStartDayGroup.Controls.Add(Me.uiFixedStartDay)
      Me.uiStartDayGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
      resources.ApplyResources(Me.uiStartDayGroup, "uiStartDayGroup")
      Me.uiStartDayGroup.Name = "uiStartDayGroup"
      Me.uiStartDayGroup.TabStop = False
      '
      'uiStartMonth
      '
      Me.uiStartMonth.AutoResize = True
      Me.uiStartMonth.ComboBackColor = System.Drawing.SystemColors.Window
      Me.uiStartMonth.ComboBoxMinWidth = 100
      Me.uiStartMonth.ComboBoxSize = New System.Drawing.Size(120, 21)
      resources.ApplyResources(Me.uiStartMonth, "uiStartMonth")
      Me.uiStartMonth.DisabledWhileUpdatingDevice = False
      Me.uiStartMonth.Name = "uiStartMonth"
      Me.uiStartMonth.OldState = 0
      Me.uiStartMonth.SelectedIndex = -1
      Me.uiStartMonth.SelectedItem = Nothing
      Me.uiStartMonth.Tag1 = Nothing
      '
      'uiFloatStartDay
      '
      Me.uiFloatStartDay.AutoResize = True
      Me.uiFloatStartDay.ColumnNumber = 3
      Me.uiFloatStartDay.ComboBackColor = System.Drawing.SystemColors.Window
      Me.uiFloatStartDay.ComboBoxMinWidth = 100
      Me.uiFloatStartDay.ComboBoxSize = New System.Drawing.Size(120, 21)
      resources.ApplyResources(Me.uiFloatStartDay, "uiFloatStartDay")
      Me.uiFloatStartDay.DisabledWhileUpdatingDevice = False
      Me.uiFloatStartDay.Name = "uiFloatStartDay"
      Me.uiFloatStartDay.OldState = 0
      Me.uiFloatStartDay.SelectedIndex = -1
      Me.uiFloatStartDay.SelectedItem = Nothing
      Me.uiFloatStartDay.Tag1 = Nothing
      '
      'uiFloatStartWeek
      '
      Me.uiFloatStartWeek.AutoResize = True
      Me.uiFloatStartWeek.ColumnNumber = 2
      Me.uiFloatStartWeek.ComboBackColor = System.Drawing.SystemColors.Window
      Me.uiFloatStartWeek.ComboBoxMinWidth = 100
      Me.uiFloatStartWeek.ComboBoxSize = New System.Drawing.Size(120, 21)
      resources.ApplyResources(Me.uiFloatStartWeek, "uiFloatStartWeek")
      Me.uiFloatStartWeek.DisabledWhileUpdatingDevice = False
      Me.uiFloatStartWeek.Name = "uiFloatStartWeek"
      Me.uiFloatStartWeek.OldState = 0
      Me.uiFloatStartWeek.SelectedIndex = -1
      Me.uiFloatStartWeek.SelectedItem = Nothing
      Me.uiFloatStartWeek.Tag1 = Nothing
      '
      'uiFixedStartDay
      '
      Me.uiFixedStartDay.AutoResize = True
      Me.uiFixedStartDay.ColumnNumber = 2
      Me.uiFixedStartDay.ComboBackColor = System.Drawing.SystemColors.Window
      Me.uiFixedStartDay.ComboBoxMinWidth = 100
      Me.uiFixedStartDay.ComboBoxSize = New System.Drawing.Size(120, 21)
      resources.ApplyResources(Me.uiFixedStartDay, "uiFixedStartDay")
      Me.uiFixedStartDay.DisabledWhileUpdatingDevice = False
      Me.uiFixedStartDay.Name = "uiFixedStartDay"
      Me.uiFixedStartDay.OldState = 0
      Me.uiFixedStartDay.SelectedIndex = -1
      Me.uiFixedStartDay.SelectedItem = Nothing
      Me.uiFixedStartDay.Tag1 = Nothing
      '
      'uiEndDayGroup
      '
      Me.uiEndDayGroup.ContainerNumberofColumns = 5
      Me.uiEndDayGroup.Controls.Add(Me.uiFloatFinishWeek)
      Me.uiEndDayGroup.Controls.Add(Me.uiFixedFinishDay)
      Me.uiEndDayGroup.Controls.Add(Me.uiFinishMonth)
      Me.uiEndDayGroup.Controls.Add(Me.uiFinishMin)
      Me.uiEndDayGroup.Controls.Add(Me.uiFloatFinishDay)
      Me.uiEndDayGroup.Controls.Add(Me.uiFinishHour)
      Me.uiEndDayGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
      resources.ApplyResources(Me.uiEndDayGroup, "uiEndDayGroup")
      Me.uiEndDayGroup.Name = "uiEndDayGroup"
      Me.uiEndDayGroup.TabStop = False
      '
      'uiFloatFinishWeek
      '
      Me.uiFloatFinishWeek.AutoResize = True
      Me.uiFloatFinishWeek.ColumnNumber = 2
      Me.uiFloatFinishWeek.ComboBackColor = System.Drawing.SystemColors.Window
      Me.uiFloatFinishWeek.ComboBoxMinWidth = 100
      Me.uiFloatFinishWeek.ComboBoxSize = New System.Drawing.Size(120, 21)
      resources.ApplyResources(Me.uiFloatFinishWeek, "uiFloatFinishWeek")
      Me.uiFloatFinishWeek.DisabledWhileUpdatingDevice = False
      Me.uiFloatFinishWeek.Name = "uiFloatFinishWeek"
      Me.uiFloatFinishWeek.OldState = 0
      Me.uiFloatFinishWeek.SelectedIndex = -1
      Me.uiFloatFinishWeek.SelectedItem = Nothing
      Me.uiFloatFinishWeek.Tag1 = Nothing
      '
      'uiFinishMonth
      '
      Me.uiFinishMonth.AutoResize = True
      Me.uiFinishMonth.ComboBackColor = System.Drawing.SystemColors.Window
      Me.uiFinishMonth.ComboBoxMinWidth = 100
      Me.uiFinishMonth.ComboBoxSize = New System.Drawing.Size(120, 21)
      resources.ApplyResources(Me.uiFinishMonth, "uiFinishMonth")
      Me.uiFinishMonth.DisabledWhileUpdatingDevice = False
      Me.uiFinishMonth.Name = "uiFinishMonth"
      Me.uiFinishMonth.OldState = 0
      Me.uiFinishMonth.SelectedIndex = -1
      Me.uiFinishMonth.SelectedItem = Nothing
      Me.uiFinishMonth.Tag1 = Nothing
      '
      'uiFinishMin
      '
      Me.uiFinishMin.AllowUpDownArrows = True
      Me.uiFinishMin.AlternateUnitFormat = Nothing
      resources.ApplyResources(Me.uiFinishMin, "uiFinishMin")
      Me.uiFinishMin.ColumnNumber = 5
      Me.uiFinishMin.DeviceData = Nothing
      Me.uiFinishMin.DeviceFormat = Nothing
      Me.uiFinishMin.DeviceNumIncrement = Nothing
      Me.uiFinishMin.DeviceNumMax = Nothing
      Me.uiFinishMin.DeviceNumMin = Nothing
      Me.uiFinishMin.DeviceNumZeroAllowed = False
      Me.uiFinishMin.HideUnit = False
      Me.uiFinishMin.IgnoreDeviceAndSettingsRead = False
      Me.uiFinishMin.IsValidObject = False
      Me.uiFinishMin.Name = "uiFinishMin"
      Me.uiFinishMin.SpecialAltDisplayUnit = Nothing
      Me.uiFinishMin.SpecialDisplayUnit = Nothing
      Me.uiFinishMin.TextBoxReadOnly = False
      Me.uiFinishMin.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
      Me.uiFinishMin.TextBoxSize = New System.Drawing.Size(52, 20)
      Me.uiFinishMin.Unit = Nothing
      Me.uiFinishMin.UnitFormat = Nothing
      Me.uiFinishMin.UseSpecialDisplayUnit = False
      '
      'uiFloatFinishDay
      '
      Me.uiFloatFinishDay.AutoResize = True
      Me.uiFloatFinishDay.ColumnNumber = 3
      Me.uiFloatFinishDay.ComboBackColor = System.Drawing.SystemColors.Window
      Me.uiFloatFinishDay.ComboBoxMinWidth = 100
      Me.uiFloatFinishDay.ComboBoxSize = New System.Drawing.Size(120, 21)
      resources.ApplyResources(Me.uiFloatFinishDay, "uiFloatFinishDay")
      Me.uiFloatFinishDay.DisabledWhileUpdatingDevice = False
      Me.uiFloatFinishDay.Name = "uiFloatFinishDay"
      Me.uiFloatFinishDay.OldState = 0
      Me.uiFloatFinishDay.SelectedIndex = -1
      Me.uiFloatFinishDay.SelectedItem = Nothing
      Me.uiFloatFinishDay.Tag1 = Nothing
      '
      'uiFinishHour
      '
      Me.uiFinishHour.AllowUpDownArrows = True
      Me.uiFinishHour.AlternateUnitFormat = Nothing
      resources.ApplyResources(Me.uiFinishHour, "uiFinishHour")
      Me.uiFinishHour.ColumnNumber = 4
      Me.uiFinishHour.DeviceData = Nothing
      Me.uiFinishHour.DeviceFormat = Nothing
      Me.uiFinishHour.DeviceNumIncrement = Nothing
      Me.uiFinishHour.DeviceNumMax = Nothing
      Me.uiFinishHour.DeviceNumMin = Nothing
      Me.uiFinishHour.DeviceNumZeroAllowed = False
      Me.uiFinishHour.HideUnit = False
      Me.uiFinishHour.IgnoreDeviceAndSettingsRead = False
      Me.uiFinishHour.IsValidObject = False
      Me.uiFinishHour.Name = "uiFinishHour"
      Me.uiFinishHour.SpecialAltDisplayUnit = Nothing
      Me.uiFinishHour.SpecialDisplayUnit = Nothing
      Me.uiFinishHour.TextBoxReadOnly = False
      Me.uiFinishHour.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
      Me.uiFinishHour.TextBoxSize = New System.Drawing.Size(52, 20)
      Me.uiFinishHour.Unit = Nothing
      Me.uiFinishHour.UnitFormat = Nothing
      Me.uiFinishHour.UseSpecialDisplayUnit = False
      '
      'uiTimeReferenceGroup
      '
      Me.uiTimeReferenceGroup.ColumnNumber = 2
      Me.uiTimeReferenceGroup.Controls.Add(Me.uiLocal)
      Me.uiTimeReferenceGroup.Controls.Add(Me.uiUtc)
      Me.uiTimeReferenceGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
      resources.ApplyResources(Me.uiTimeReferenceGroup, "uiTimeReferenceGroup")
      Me.uiTimeReferenceGroup.Name = "uiTimeReferenceGroup"
      Me.uiTimeReferenceGroup.TabStop = False
      '
      'uiLocal
      '
      resources.ApplyResources(Me.uiLocal, "uiLocal")
      Me.uiLocal.Description = ""
      Me.uiLocal.Name = "uiLocal"
      Me.uiLocal.TabStop = True
      '
      'uiUtc
      '
      resources.ApplyResources(Me.uiUtc, "uiUtc")
      Me.uiUtc.Description = ""
      Me.uiUtc.Name = "uiUtc"
      Me.uiUtc.TabStop = True
      '
      'BaslerEnhancedPanel1
      '
      Me.BaslerEnhancedPanel1.ContainerIgnoreInvisibleControlSize = Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType.BothHorizontalAndVerticalDimension
      Me.BaslerEnhancedPanel1.ContainerNumberofColumns = 2
      Me.BaslerEnhancedPanel1.Controls.Add(Me.uiTimeReferenceGroup)
      Me.BaslerEnhancedPanel1.Controls.Add(Me.uiDstConfig)
      resources.ApplyResources(Me.BaslerEnhancedPanel1, "BaslerEnhancedPanel1")
      Me.BaslerEnhancedPanel1.Name = "BaslerEnhancedPanel1"
      '
      'uiDstConfig
      '
      Me.uiDstConfig.AutoResize = True
      Me.uiDstConfig.ComboBackColor = System.Drawing.SystemColors.Window
      Me.uiDstConfig.ComboBoxMinWidth = 100
      Me.uiDstConfig.ComboBoxSize = New System.Drawing.Size(120, 21)
      resources.ApplyResources(Me.uiDstConfig, "uiDstConfig")
      Me.uiDstConfig.DisabledWhileUpdatingDevice = False
      Me.uiDstConfig.Name = "uiDstConfig"
      Me.uiDstConfig.OldState = 0
      Me.uiDstConfig.SelectedIndex = -1
      Me.uiDstConfig.SelectedItem = Nothing
      Me.uiDstConfig.Tag1 = Nothing
      '
      'uiBiasMinute
      '
      Me.uiBiasMinute.AllowUpDownArrows = True
      Me.uiBiasMinute.AlternateUnitFormat = Nothing
      resources.ApplyResources(Me.uiBiasMinute, "uiBiasMinute")
      Me.uiBiasMinute.ColumnNumber = 2
      Me.uiBiasMinute.DeviceData = Nothing
      Me.uiBiasMinute.DeviceFormat = Nothing
      Me.uiBiasMinute.DeviceNumIncrement = Nothing
      Me.uiBiasMinute.DeviceNumMax = Nothing
      Me.uiBiasMinute.DeviceNumMin = Nothing
      Me.uiBiasMinute.DeviceNumZeroAllowed = False
      Me.uiBiasMinute.HideUnit = False
      Me.uiBiasMinute.IgnoreDeviceAndSettingsRead = False
      Me.uiBiasMinute.IsValidObject = False
      Me.uiBiasMinute.Name = "uiBiasMinute"
      Me.uiBiasMinute.SpecialAltDisplayUnit = Nothing
      Me.uiBiasMinute.SpecialDisplayUnit = Nothing
      Me.uiBiasMinute.TextBoxReadOnly = False
      Me.uiBiasMinute.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
      Me.uiBiasMinute.TextBoxSize = New System.Drawing.Size(52, 20)
      Me.uiBiasMinute.Unit = Nothing
      Me.uiBiasMinute.UnitFormat = Nothing
      Me.uiBiasMinute.UseSpecialDisplayUnit = False
      '
      'uiDSTSetupGroup
      '
      Me.uiDSTSetupGroup.Controls.Add(Me.BaslerEnhancedPanel1)
      Me.uiDSTSetupGroup.Controls.Add(Me.uiEndDayGroup)
      Me.uiDSTSetupGroup.Controls.Add(Me.uiStartDayGroup)
      Me.uiDSTSetupGroup.Controls.Add(Me.uiBiasGroup)
      Me.uiDSTSetupGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
      resources.ApplyResources(Me.uiDSTSetupGroup, "uiDSTSetupGroup")
      Me.uiDSTSetupGroup.Name = "uiDSTSetupGroup"
      Me.uiDSTSetupGroup.TabStop = False
      '
      'uiBiasGroup
      '
      Me.uiBiasGroup.ContainerNumberofColumns = 2
      Me.uiBiasGroup.Controls.Add(Me.uiBiasMinute)
      Me.uiBiasGroup.Controls.Add(Me.uiBiasHour)
      Me.uiBiasGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
      resources.ApplyResources(Me.uiBiasGroup, "uiBiasGroup")
      Me.uiBiasGroup.Name = "uiBiasGroup"
      Me.uiBiasGroup.TabStop = False
      '
      'uiTitle
      '
      resources.ApplyResources(Me.uiTitle, "uiTitle")
      Me.uiTitle.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.uiTitle.Name = "uiTitle"
      '
      'uiTimePrioritySetup
      '
      resources.ApplyResources(Me.uiTimePrioritySetup, "uiTimePrioritySetup")
      Me.uiTimePrioritySetup.Controls.Add(Me.Panel1)
      Me.uiTimePrioritySetup.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.uiTimePrioritySetup.Name = "uiTimePrioritySetup"
      Me.uiTimePrioritySetup.TabStop = False
      '
      'Panel1
      '
      Me.Panel1.Controls.Add(Me.uiPriorityListEnabled)
      Me.Panel1.Controls.Add(Me.uiPriorityListDisabled)
      Me.Panel1.Controls.Add(Me.Label1)
      Me.Panel1.Controls.Add(Me.Label4)
      Me.Panel1.Controls.Add(Me.Label3)
      Me.Panel1.Controls.Add(Me.uiMoveup)
      Me.Panel1.Controls.Add(Me.uiMoveDown)
      resources.ApplyResources(Me.Panel1, "Panel1")
      Me.Panel1.Name = "Panel1"
      '
      'uiPriorityListEnabled
      '
      resources.ApplyResources(Me.uiPriorityListEnabled, "uiPriorityListEnabled")
      Me.uiPriorityListEnabled.Name = "uiPriorityListEnabled"
      Me.uiPriorityListEnabled.OldState = 0
      '
      'uiPriorityListDisabled
      '
      resources.ApplyResources(Me.uiPriorityListDisabled, "uiPriorityListDisabled")
      Me.uiPriorityListDisabled.Name = "uiPriorityListDisabled"
      Me.uiPriorityListDisabled.OldState = 0
      '
      'Label1
      '
      resources.ApplyResources(Me.Label1, "Label1")
      Me.Label1.Name = "Label1"
      '
      'Label4
      '
      resources.ApplyResources(Me.Label4, "Label4")
      Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
      Me.Label4.Name = "Label4"
      '
      'Label3
      '
      resources.ApplyResources(Me.Label3, "Label3")
      Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
      Me.Label3.Name = "Label3"
      '
      'uiMoveup
      '
      resources.ApplyResources(Me.uiMoveup, "uiMoveup")
      Me.uiMoveup.Name = "uiMoveup"
      '
      'uiMoveDown
      '
      resources.ApplyResources(Me.uiMoveDown, "uiMoveDown")
      Me.uiMoveDown.Name = "uiMoveDown"
      '
      'FlowLayoutPanel1
      '
      resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
      Me.FlowLayoutPanel1.Controls.Add(Me.uiTitle)
      Me.FlowLayoutPanel1.Controls.Add(Me.uiTimeZoneClockDisplayPanel)
      Me.FlowLayoutPanel1.Controls.Add(Me.uiDSTSetupGroup)
      Me.FlowLayoutPanel1.Controls.Add(Me.FlowLayoutPanel2)
      Me.FlowLayoutPanel1.Controls.Add(Me.FlowLayoutPanel3)
      Me.FlowLayoutPanel1.Controls.Add(Me.uiClockNotSetGroup)
      Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
      '
      'FlowLayoutPanel2
      '
      resources.ApplyResources(Me.FlowLayoutPanel2, "FlowLayoutPanel2")
      Me.FlowLayoutPanel2.Controls.Add(Me.uiIRIGStandardGroup)
      Me.FlowLayoutPanel2.Controls.Add(Me.uiTimePrioritySetup)
      Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
      '
      'uiIRIGStandardGroup
      '
      Me.uiIRIGStandardGroup.ColumnNumber = 2
      Me.uiIRIGStandardGroup.Controls.Add(Me.uiIRIGwithoutYear)
      Me.uiIRIGStandardGroup.Controls.Add(Me.uiIRIGwithYear)
      Me.uiIRIGStandardGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
      resources.ApplyResources(Me.uiIRIGStandardGroup, "uiIRIGStandardGroup")
      Me.uiIRIGStandardGroup.Name = "uiIRIGStandardGroup"
      Me.uiIRIGStandardGroup.TabStop = False
      '
      'uiIRIGwithoutYear
      '
      resources.ApplyResources(Me.uiIRIGwithoutYear, "uiIRIGwithoutYear")
      Me.uiIRIGwithoutYear.Description = ""
      Me.uiIRIGwithoutYear.Name = "uiIRIGwithoutYear"
      Me.uiIRIGwithoutYear.TabStop = True
      '
      'uiIRIGwithYear
      '
      resources.ApplyResources(Me.uiIRIGwithYear, "uiIRIGwithYear")
      Me.uiIRIGwithYear.Description = ""
      Me.uiIRIGwithYear.Name = "uiIRIGwithYear"
      Me.uiIRIGwithYear.TabStop = True
      '
      'uiClockNotSetGroup
      '
      Me.uiClockNotSetGroup.ColumnNumber = 2
      Me.uiClockNotSetGroup.Controls.Add(Me.uiClockNotSetDisable)
      Me.uiClockNotSetGroup.Controls.Add(Me.uiClockNotSetEnable)
      Me.uiClockNotSetGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
      resources.ApplyResources(Me.uiClockNotSetGroup, "uiClockNotSetGroup")
      Me.uiClockNotSetGroup.Name = "uiClockNotSetGroup"
      Me.uiClockNotSetGroup.TabStop = False
      '
      'uiClockNotSetDisable
      '
      resources.ApplyResources(Me.uiClockNotSetDisable, "uiClockNotSetDisable")
      Me.uiClockNotSetDisable.Description = ""
      Me.uiClockNotSetDisable.Name = "uiClockNotSetDisable"
      Me.uiClockNotSetDisable.TabStop = True
      '
      'uiClockNotSetEnable
      '
      resources.ApplyResources(Me.uiClockNotSetEnable, "uiClockNotSetEnable")
      Me.uiClockNotSetEnable.Description = ""
      Me.uiClockNotSetEnable.Name = "uiClockNotSetEnable"
      Me.uiClockNotSetEnable.TabStop = True
      '
      'FlowLayoutPanel3
      '
      resources.ApplyResources(Me.FlowLayoutPanel3, "FlowLayoutPanel3")
      Me.FlowLayoutPanel3.Controls.Add(Me.uiNtpAddrGroup)
      Me.FlowLayoutPanel3.Controls.Add(Me.uiNtpSourcesGroup)
      Me.FlowLayoutPanel3.Name = "FlowLayoutPanel3"
      '
      'uiNtpAddrGroup
      '
      Me.uiNtpAddrGroup.Controls.Add(Me.uiNtpAddr)
      Me.uiNtpAddrGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
      resources.ApplyResources(Me.uiNtpAddrGroup, "uiNtpAddrGroup")
      Me.uiNtpAddrGroup.Name = "uiNtpAddrGroup"
      Me.uiNtpAddrGroup.TabStop = False
      '
      'uiNtpAddr
      '
      resources.ApplyResources(Me.uiNtpAddr, "uiNtpAddr")
      Me.uiNtpAddr.Description = ""
      Me.uiNtpAddr.DeviceData = "0"
      Me.uiNtpAddr.IPAddressText = "0.0.0.0"
      Me.uiNtpAddr.IpPortValue = "80"
      Me.uiNtpAddr.IsValidObject = False
      Me.uiNtpAddr.Name = "uiNtpAddr"
      Me.uiNtpAddr.OutOfRangeMax = Nothing
      Me.uiNtpAddr.OutOfRangeMin = Nothing
      '
      'uiNtpSourcesGroup
      '
      Me.uiNtpSourcesGroup.Controls.Add(Me.uiNtpAddr3)
      Me.uiNtpSourcesGroup.Controls.Add(Me.uiNtpAddr2)
      Me.uiNtpSourcesGroup.Controls.Add(Me.uiNtpAddr1)
      Me.uiNtpSourcesGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
      resources.ApplyResources(Me.uiNtpSourcesGroup, "uiNtpSourcesGroup")
      Me.uiNtpSourcesGroup.Name = "uiNtpSourcesGroup"
      Me.uiNtpSourcesGroup.TabStop = False
      '
      'uiNtpAddr1
      '
      resources.ApplyResources(Me.uiNtpAddr1, "uiNtpAddr1")
      Me.uiNtpAddr1.DeviceData = ""
      Me.uiNtpAddr1.IsValidObject = False
      Me.uiNtpAddr1.Name = "uiNtpAddr1"
      Me.uiNtpAddr1.TextBoxMaxLength = 32767
      Me.uiNtpAddr1.TextBoxReadOnly = False
      Me.uiNtpAddr1.TextBoxSize = New System.Drawing.Size(400, 22)
      '
      'uiNtpAddr2
      '
      resources.ApplyResources(Me.uiNtpAddr2, "uiNtpAddr2")
      Me.uiNtpAddr2.DeviceData = ""
      Me.uiNtpAddr2.IsValidObject = False
      Me.uiNtpAddr2.Name = "uiNtpAddr2"
      Me.uiNtpAddr2.TextBoxMaxLength = 32767
      Me.uiNtpAddr2.TextBoxReadOnly = False
      Me.uiNtpAddr2.TextBoxSize = New System.Drawing.Size(400, 22)
      '
      'uiNtpAddr3
      '
      resources.ApplyResources(Me.uiNtpAddr3, "uiNtpAddr3")
      Me.uiNtpAddr3.DeviceData = ""
      Me.uiNtpAddr3.IsValidObject = False
      Me.uiNtpAddr3.Name = "uiNtpAddr3"
      Me.uiNtpAddr3.TextBoxMaxLength = 32767
      Me.uiNtpAddr3.TextBoxReadOnly = False
      Me.uiNtpAddr3.TextBoxSize = New System.Drawing.Size(400, 22)
      '
      'ClockView
      '
      resources.ApplyResources(Me, "$this")
      Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
      Me.Controls.Add(Me.FlowLayoutPanel1)
      Me.Name = "ClockView"
      Me.TabText = "ClockView"
      Me.uiTimeZoneClockDisplayPanel.ResumeLayout(False)
      Me.uiClockDisplaySetupGroup.ResumeLayout(False)
      Me.uiTimeZoneOffsetGroup.ResumeLayout(False)
      Me.uiUtcOffsetPanel.ResumeLayout(False)
      Me.uiStartDayGroup.ResumeLayout(False)
      Me.uiEndDayGroup.ResumeLayout(False)
      Me.uiTimeReferenceGroup.ResumeLayout(False)
      Me.uiTimeReferenceGroup.PerformLayout()
      Me.BaslerEnhancedPanel1.ResumeLayout(False)
      Me.uiDSTSetupGroup.ResumeLayout(False)
      Me.uiBiasGroup.ResumeLayout(False)
      Me.uiTimePrioritySetup.ResumeLayout(False)
      Me.Panel1.ResumeLayout(False)
      Me.Panel1.PerformLayout()
      Me.FlowLayoutPanel1.ResumeLayout(False)
      Me.FlowLayoutPanel1.PerformLayout()
      Me.FlowLayoutPanel2.ResumeLayout(False)
      Me.FlowLayoutPanel2.PerformLayout()
      Me.uiIRIGStandardGroup.ResumeLayout(False)
      Me.uiIRIGStandardGroup.PerformLayout()
      Me.uiClockNotSetGroup.ResumeLayout(False)
      Me.uiClockNotSetGroup.PerformLayout()
      Me.FlowLayoutPanel3.ResumeLayout(False)
      Me.uiNtpAddrGroup.ResumeLayout(False)
      Me.uiNtpAddrGroup.PerformLayout()
      Me.uiNtpSourcesGroup.ResumeLayout(False)
      Me.ResumeLayout(False)
      Me.PerformLayout()

    End Sub
    Friend WithEvents uiBiasHour As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiTimeZoneClockDisplayPanel As CustomControls.BaslerPanel
    Friend WithEvents uiClockDisplaySetupGroup As CustomControls.BaslerGroupBox
    Friend WithEvents uiTimeFormat As CustomControls.BaslerComboBoxAndLabel
    Friend WithEvents uiDateFormat As CustomControls.BaslerComboBoxAndLabel
    Friend WithEvents uiTimeZoneOffsetGroup As CustomControls.BaslerGroupBox
    Friend WithEvents uiUtcOffsetPanel As CustomControls.BaslerPanel
    Friend WithEvents uiUtcOffsetHour As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiUtcOffsetMinute As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiUtcOffsetTotalMinute As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiStartMin As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiStartHour As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiFixedFinishDay As CustomControls.BaslerComboBoxAndLabel
    Friend WithEvents uiStartDayGroup As CustomControls.BaslerGroupBox
    Friend WithEvents uiStartMonth As CustomControls.BaslerComboBoxAndLabel
    Friend WithEvents uiFloatStartDay As CustomControls.BaslerComboBoxAndLabel
    Friend WithEvents uiFloatStartWeek As CustomControls.BaslerComboBoxAndLabel
    Friend WithEvents uiFixedStartDay As CustomControls.BaslerComboBoxAndLabel
    Friend WithEvents uiEndDayGroup As CustomControls.BaslerGroupBox
    Friend WithEvents uiFloatFinishWeek As CustomControls.BaslerComboBoxAndLabel
    Friend WithEvents uiFinishMonth As CustomControls.BaslerComboBoxAndLabel
    Friend WithEvents uiFinishMin As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiFloatFinishDay As CustomControls.BaslerComboBoxAndLabel
    Friend WithEvents uiFinishHour As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiTimeReferenceGroup As CustomControls.BaslerGroupBox
    Friend WithEvents uiLocal As CustomControls.BaslerRadioControl
    Friend WithEvents uiUtc As CustomControls.BaslerRadioControl
    Friend WithEvents BaslerEnhancedPanel1 As CustomControls.BaslerPanel
    Friend WithEvents uiDstConfig As CustomControls.BaslerComboBoxAndLabel
    Friend WithEvents uiBiasMinute As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiDSTSetupGroup As CustomControls.BaslerGroupBox
    Friend WithEvents uiBiasGroup As CustomControls.BaslerGroupBox
    Friend WithEvents uiTitle As CustomControls.BaslerTitle
    Friend WithEvents uiTimePrioritySetup As CustomControls.BaslerGroupBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents uiPriorityListEnabled As CustomControls.BaslerListBox
    Friend WithEvents uiPriorityListDisabled As CustomControls.BaslerListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents uiMoveup As System.Windows.Forms.Button
    Friend WithEvents uiMoveDown As System.Windows.Forms.Button
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents FlowLayoutPanel2 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents uiClockNotSetGroup As CustomControls.BaslerGroupBox
    Friend WithEvents uiClockNotSetDisable As CustomControls.BaslerRadioControl
    Friend WithEvents uiClockNotSetEnable As CustomControls.BaslerRadioControl
    Friend WithEvents uiIRIGStandardGroup As CustomControls.BaslerGroupBox
    Friend WithEvents uiIRIGwithoutYear As CustomControls.BaslerRadioControl
    Friend WithEvents uiIRIGwithYear As CustomControls.BaslerRadioControl
    Friend WithEvents FlowLayoutPanel3 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents uiNtpAddrGroup As CustomControls.BaslerGroupBox
    Friend WithEvents uiNtpAddr As CustomControls.IpAddressControl
    Friend WithEvents uiNtpSourcesGroup As CustomControls.BaslerGroupBox
    Friend WithEvents uiNtpAddr1 As CustomControls.BaslerTextBoxAndLabel
    Friend WithEvents uiNtpAddr3 As CustomControls.BaslerTextBoxAndLabel
    Friend WithEvents uiNtpAddr2 As CustomControls.BaslerTextBoxAndLabel
End Class
