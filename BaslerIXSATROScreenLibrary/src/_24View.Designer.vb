<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class _24View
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

    Friend WithEvents uiTitle As CustomControls.BaslerTitle
    Friend WithEvents uiTimeToTripXAxis As CustomControls.BaslerRadioControl
    Friend WithEvents uiTimeToTripYAxis As CustomControls.BaslerRadioControl
    Friend WithEvents uiGraphDisabledPanel As System.Windows.Forms.Panel
    Friend WithEvents uiGraphDisabledLabel As System.Windows.Forms.Label
    Friend WithEvents uiGraph As CustomControls.BaslerZedGraphControl
    Friend WithEvents uiITPUImage As System.Windows.Forms.PictureBox
    Friend WithEvents uiDT2PUImage As System.Windows.Forms.PictureBox
    Friend WithEvents uiDT1PUImage As System.Windows.Forms.PictureBox
    Friend WithEvents uiAlmPUImage As System.Windows.Forms.PictureBox
    Friend WithEvents uiPUImage As System.Windows.Forms.PictureBox
    Friend WithEvents ui24ModeGroup As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents ui24InverseTimeGroup As CustomControls.BaslerGroupBox
    Friend WithEvents uiMode As CustomControls.BaslerComboBoxAndLabel
    Friend WithEvents uiElementStatus As CustomControls.BaslerGroupBox
    Public WithEvents uiITPickup As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiITTimeDial As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents ui24DefiniteTimeGroup As CustomControls.BaslerGroupBox
    Friend WithEvents uiITCurve As CustomControls.BaslerComboBoxAndLabel
    Friend WithEvents uiITResetDial As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents ui24AlarmGroup As CustomControls.BaslerGroupBox
    Public WithEvents uiAlarmThreshold As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiAlarmTime As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiDTTime2 As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiDTTime1 As CustomControls.NumericTextBoxAndLabel
    Public WithEvents uiDTPickup2 As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiPickupMessageGroup As System.Windows.Forms.Panel
    Friend WithEvents uiPUMessage As CustomControls.BaslerResizingLabel
    Friend WithEvents uiGraphOptionGroup As CustomControls.BaslerPanel
    Friend WithEvents BaslerResizingLabel1 As CustomControls.BaslerResizingLabel
    Public WithEvents uiDTPickup1 As CustomControls.NumericTextBoxAndLabel

    'NOTE: The following procedure is required by the Windows Form Designer
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(_24View))
        Me.uiGraph = New CustomControls.BaslerZedGraphControl()
        Me.uiTitle = New CustomControls.BaslerTitle()
        Me.uiITPUImage = New System.Windows.Forms.PictureBox()
        Me.uiDT2PUImage = New System.Windows.Forms.PictureBox()
        Me.uiDT1PUImage = New System.Windows.Forms.PictureBox()
        Me.uiAlmPUImage = New System.Windows.Forms.PictureBox()
        Me.uiTimeToTripXAxis = New CustomControls.BaslerRadioControl()
        Me.uiTimeToTripYAxis = New CustomControls.BaslerRadioControl()
        Me.uiPUImage = New System.Windows.Forms.PictureBox()
        Me.uiGraphDisabledPanel = New System.Windows.Forms.Panel()
        Me.uiGraphDisabledLabel = New System.Windows.Forms.Label()
        Me.ui24ModeGroup = New System.Windows.Forms.FlowLayoutPanel()
        Me.uiElementStatus = New CustomControls.BaslerGroupBox()
        Me.uiMode = New CustomControls.BaslerComboBoxAndLabel()
        Me.ui24InverseTimeGroup = New CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.uiITPickup = New CustomControls.NumericTextBoxAndLabel()
        Me.uiITCurve = New CustomControls.BaslerComboBoxAndLabel()
        Me.uiITResetDial = New CustomControls.NumericTextBoxAndLabel()
        Me.uiITTimeDial = New CustomControls.NumericTextBoxAndLabel()
        Me.ui24DefiniteTimeGroup = New CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.uiDTTime1 = New CustomControls.NumericTextBoxAndLabel()
        Me.uiDTPickup1 = New CustomControls.NumericTextBoxAndLabel()
        Me.uiDTTime2 = New CustomControls.NumericTextBoxAndLabel()
        Me.uiDTPickup2 = New CustomControls.NumericTextBoxAndLabel()
        Me.ui24AlarmGroup = New CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.uiAlarmThreshold = New CustomControls.NumericTextBoxAndLabel()
        Me.uiAlarmTime = New CustomControls.NumericTextBoxAndLabel()
        Me.uiPickupMessageGroup = New System.Windows.Forms.Panel()
        Me.uiPUMessage = New CustomControls.BaslerResizingLabel()
        Me.uiGraphOptionGroup = New CustomControls.BaslerPanel()
        Me.BaslerResizingLabel1 = New CustomControls.BaslerResizingLabel()
        CType(Me.uiITPUImage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uiDT2PUImage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uiDT1PUImage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uiAlmPUImage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uiPUImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uiGraphDisabledPanel.SuspendLayout()
        Me.ui24ModeGroup.SuspendLayout()
        Me.uiElementStatus.SuspendLayout()
        Me.ui24InverseTimeGroup.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.ui24DefiniteTimeGroup.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.ui24AlarmGroup.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.uiPickupMessageGroup.SuspendLayout()
        Me.uiGraphOptionGroup.SuspendLayout()
        Me.SuspendLayout()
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
        'uiGraph
        '
        Me.uiGraph.IsEnableHPan = False
        Me.uiGraph.IsEnableHZoom = False
        Me.uiGraph.IsEnableVPan = False
        Me.uiGraph.IsEnableVZoom = False
        Me.uiGraph.IsShowContextMenu = False
        resources.ApplyResources(Me.uiGraph, "uiGraph")
        Me.uiGraph.Name = "uiGraph"
        Me.uiGraph.ScrollGrace = 0R
        Me.uiGraph.ScrollMaxX = 0R
        Me.uiGraph.ScrollMaxY = 0R
        Me.uiGraph.ScrollMaxY2 = 0R
        Me.uiGraph.ScrollMinX = 0R
        Me.uiGraph.ScrollMinY = 0R
        Me.uiGraph.ScrollMinY2 = 0R
        Me.uiGraph.TabStop = False
        '
        'uiTitle
        '
        resources.ApplyResources(Me.uiTitle, "uiTitle")
        Me.uiTitle.Name = "uiTitle"
        '
        'uiITPUImage
        '
        resources.ApplyResources(Me.uiITPUImage, "uiITPUImage")
        Me.uiITPUImage.Name = "uiITPUImage"
        Me.uiITPUImage.TabStop = False
        '
        'uiDT2PUImage
        '
        resources.ApplyResources(Me.uiDT2PUImage, "uiDT2PUImage")
        Me.uiDT2PUImage.Name = "uiDT2PUImage"
        Me.uiDT2PUImage.TabStop = False
        '
        'uiDT1PUImage
        '
        resources.ApplyResources(Me.uiDT1PUImage, "uiDT1PUImage")
        Me.uiDT1PUImage.Name = "uiDT1PUImage"
        Me.uiDT1PUImage.TabStop = False
        '
        'uiAlmPUImage
        '
        resources.ApplyResources(Me.uiAlmPUImage, "uiAlmPUImage")
        Me.uiAlmPUImage.Name = "uiAlmPUImage"
        Me.uiAlmPUImage.TabStop = False
        '
        'uiTimeToTripXAxis
        '
        resources.ApplyResources(Me.uiTimeToTripXAxis, "uiTimeToTripXAxis")
        Me.uiTimeToTripXAxis.ColumnNumber = 2
        Me.uiTimeToTripXAxis.Description = ""
        Me.uiTimeToTripXAxis.Name = "uiTimeToTripXAxis"
        Me.uiTimeToTripXAxis.TabStop = True
        '
        'uiTimeToTripYAxis
        '
        resources.ApplyResources(Me.uiTimeToTripYAxis, "uiTimeToTripYAxis")
        Me.uiTimeToTripYAxis.ColumnNumber = 2
        Me.uiTimeToTripYAxis.Description = ""
        Me.uiTimeToTripYAxis.Name = "uiTimeToTripYAxis"
        Me.uiTimeToTripYAxis.TabStop = True
        '
        'uiPUImage
        '
        resources.ApplyResources(Me.uiPUImage, "uiPUImage")
        Me.uiPUImage.Name = "uiPUImage"
        Me.uiPUImage.TabStop = False
        '
        'uiGraphDisabledPanel
        '
        resources.ApplyResources(Me.uiGraphDisabledPanel, "uiGraphDisabledPanel")
        Me.uiGraphDisabledPanel.Controls.Add(Me.uiGraphDisabledLabel)
        Me.uiGraphDisabledPanel.Name = "uiGraphDisabledPanel"
        '
        'uiGraphDisabledLabel
        '
        resources.ApplyResources(Me.uiGraphDisabledLabel, "uiGraphDisabledLabel")
        Me.uiGraphDisabledLabel.Name = "uiGraphDisabledLabel"
        '
        'ui24ModeGroup
        '
        resources.ApplyResources(Me.ui24ModeGroup, "ui24ModeGroup")
        Me.ui24ModeGroup.Controls.Add(Me.uiElementStatus)
        Me.ui24ModeGroup.Controls.Add(Me.ui24InverseTimeGroup)
        Me.ui24ModeGroup.Controls.Add(Me.ui24DefiniteTimeGroup)
        Me.ui24ModeGroup.Controls.Add(Me.ui24AlarmGroup)
        Me.ui24ModeGroup.Controls.Add(Me.uiPickupMessageGroup)
        Me.ui24ModeGroup.Controls.Add(Me.uiGraph)
        Me.ui24ModeGroup.Controls.Add(Me.uiGraphOptionGroup)
        Me.ui24ModeGroup.Name = "ui24ModeGroup"
        '
        'uiElementStatus
        '
        Me.uiElementStatus.Controls.Add(Me.uiMode)
        Me.uiElementStatus.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiElementStatus, "uiElementStatus")
        Me.uiElementStatus.Name = "uiElementStatus"
        Me.uiElementStatus.TabStop = False
        '
        'uiMode
        '
        Me.uiMode.AutoResize = True
        Me.uiMode.ComboBackColor = System.Drawing.SystemColors.Window
        Me.uiMode.ComboBoxMinWidth = 100
        Me.uiMode.ComboBoxSize = New System.Drawing.Size(120, 21)
        resources.ApplyResources(Me.uiMode, "uiMode")
        Me.uiMode.Name = "uiMode"
        Me.uiMode.OldState = 0
        Me.uiMode.SelectedIndex = -1
        Me.uiMode.SelectedItem = Nothing
        Me.uiMode.Tag1 = Nothing
        '
        'ui24InverseTimeGroup
        '
        Me.ui24InverseTimeGroup.Controls.Add(Me.TableLayoutPanel1)
        Me.ui24InverseTimeGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.ui24InverseTimeGroup, "ui24InverseTimeGroup")
        Me.ui24InverseTimeGroup.Name = "ui24InverseTimeGroup"
        Me.ui24InverseTimeGroup.TabStop = False
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.uiITPUImage, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.uiITPickup, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.uiITCurve, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.uiITResetDial, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.uiITTimeDial, 1, 1)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'uiITPickup
        '
        Me.uiITPickup.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiITPickup, "uiITPickup")
        Me.uiITPickup.BackColor = System.Drawing.SystemColors.Control
        Me.uiITPickup.DeviceData = Nothing
        Me.uiITPickup.DeviceFormat = Nothing
        Me.uiITPickup.DeviceNumIncrement = Nothing
        Me.uiITPickup.DeviceNumMax = Nothing
        Me.uiITPickup.DeviceNumMin = Nothing
        Me.uiITPickup.DeviceNumZeroAllowed = False
        Me.uiITPickup.IgnoreDeviceAndSettingsRead = False
        Me.uiITPickup.IsValidObject = False
        Me.uiITPickup.Name = "uiITPickup"
        Me.uiITPickup.Tag = "Update24Graph"
        Me.uiITPickup.TextBoxReadOnly = False
        Me.uiITPickup.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiITPickup.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiITPickup.Unit = Nothing
        Me.uiITPickup.UseSideLabel = True
        '
        'uiITCurve
        '
        Me.uiITCurve.AutoResize = True
        Me.uiITCurve.ComboBackColor = System.Drawing.SystemColors.Window
        Me.uiITCurve.ComboBoxMinWidth = 100
        Me.uiITCurve.ComboBoxSize = New System.Drawing.Size(120, 21)
        resources.ApplyResources(Me.uiITCurve, "uiITCurve")
        Me.uiITCurve.Name = "uiITCurve"
        Me.uiITCurve.OldState = 0
        Me.uiITCurve.SelectedIndex = -1
        Me.uiITCurve.SelectedItem = Nothing
        Me.uiITCurve.Tag1 = Nothing
        '
        'uiITResetDial
        '
        Me.uiITResetDial.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiITResetDial, "uiITResetDial")
        Me.uiITResetDial.BackColor = System.Drawing.SystemColors.Control
        Me.uiITResetDial.DeviceData = Nothing
        Me.uiITResetDial.DeviceFormat = Nothing
        Me.uiITResetDial.DeviceNumIncrement = Nothing
        Me.uiITResetDial.DeviceNumMax = Nothing
        Me.uiITResetDial.DeviceNumMin = Nothing
        Me.uiITResetDial.DeviceNumZeroAllowed = False
        Me.uiITResetDial.IgnoreDeviceAndSettingsRead = False
        Me.uiITResetDial.IsValidObject = False
        Me.uiITResetDial.Name = "uiITResetDial"
        Me.uiITResetDial.TextBoxReadOnly = False
        Me.uiITResetDial.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiITResetDial.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiITResetDial.Unit = Nothing
        '
        'uiITTimeDial
        '
        Me.uiITTimeDial.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiITTimeDial, "uiITTimeDial")
        Me.uiITTimeDial.BackColor = System.Drawing.SystemColors.Control
        Me.uiITTimeDial.DeviceData = Nothing
        Me.uiITTimeDial.DeviceFormat = Nothing
        Me.uiITTimeDial.DeviceNumIncrement = Nothing
        Me.uiITTimeDial.DeviceNumMax = Nothing
        Me.uiITTimeDial.DeviceNumMin = Nothing
        Me.uiITTimeDial.DeviceNumZeroAllowed = False
        Me.uiITTimeDial.IgnoreDeviceAndSettingsRead = False
        Me.uiITTimeDial.IsValidObject = False
        Me.uiITTimeDial.Name = "uiITTimeDial"
        Me.uiITTimeDial.Tag = "Update24Graph"
        Me.uiITTimeDial.TextBoxReadOnly = False
        Me.uiITTimeDial.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiITTimeDial.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiITTimeDial.Unit = Nothing
        '
        'ui24DefiniteTimeGroup
        '
        Me.ui24DefiniteTimeGroup.Controls.Add(Me.TableLayoutPanel2)
        Me.ui24DefiniteTimeGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.ui24DefiniteTimeGroup, "ui24DefiniteTimeGroup")
        Me.ui24DefiniteTimeGroup.Name = "ui24DefiniteTimeGroup"
        Me.ui24DefiniteTimeGroup.TabStop = False
        '
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.Controls.Add(Me.uiDT1PUImage, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.uiDTTime1, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.uiDTPickup1, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.uiDTTime2, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.uiDT2PUImage, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.uiDTPickup2, 1, 2)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'uiDTTime1
        '
        Me.uiDTTime1.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiDTTime1, "uiDTTime1")
        Me.uiDTTime1.BackColor = System.Drawing.SystemColors.Control
        Me.uiDTTime1.DeviceData = Nothing
        Me.uiDTTime1.DeviceFormat = Nothing
        Me.uiDTTime1.DeviceNumIncrement = Nothing
        Me.uiDTTime1.DeviceNumMax = Nothing
        Me.uiDTTime1.DeviceNumMin = Nothing
        Me.uiDTTime1.DeviceNumZeroAllowed = False
        Me.uiDTTime1.IgnoreDeviceAndSettingsRead = False
        Me.uiDTTime1.IsValidObject = False
        Me.uiDTTime1.Name = "uiDTTime1"
        Me.uiDTTime1.Tag = "Update24Graph"
        Me.uiDTTime1.TextBoxReadOnly = False
        Me.uiDTTime1.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiDTTime1.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiDTTime1.Unit = Nothing
        '
        'uiDTPickup1
        '
        Me.uiDTPickup1.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiDTPickup1, "uiDTPickup1")
        Me.uiDTPickup1.BackColor = System.Drawing.SystemColors.Control
        Me.uiDTPickup1.DeviceData = Nothing
        Me.uiDTPickup1.DeviceFormat = Nothing
        Me.uiDTPickup1.DeviceNumIncrement = Nothing
        Me.uiDTPickup1.DeviceNumMax = Nothing
        Me.uiDTPickup1.DeviceNumMin = Nothing
        Me.uiDTPickup1.DeviceNumZeroAllowed = False
        Me.uiDTPickup1.IgnoreDeviceAndSettingsRead = False
        Me.uiDTPickup1.IsValidObject = False
        Me.uiDTPickup1.Name = "uiDTPickup1"
        Me.uiDTPickup1.Tag = "Update24Graph"
        Me.uiDTPickup1.TextBoxReadOnly = False
        Me.uiDTPickup1.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiDTPickup1.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiDTPickup1.Unit = Nothing
        Me.uiDTPickup1.UseSideLabel = True
        '
        'uiDTTime2
        '
        Me.uiDTTime2.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiDTTime2, "uiDTTime2")
        Me.uiDTTime2.BackColor = System.Drawing.SystemColors.Control
        Me.uiDTTime2.DeviceData = Nothing
        Me.uiDTTime2.DeviceFormat = Nothing
        Me.uiDTTime2.DeviceNumIncrement = Nothing
        Me.uiDTTime2.DeviceNumMax = Nothing
        Me.uiDTTime2.DeviceNumMin = Nothing
        Me.uiDTTime2.DeviceNumZeroAllowed = False
        Me.uiDTTime2.IgnoreDeviceAndSettingsRead = False
        Me.uiDTTime2.IsValidObject = False
        Me.uiDTTime2.Name = "uiDTTime2"
        Me.uiDTTime2.Tag = "Update24Graph"
        Me.uiDTTime2.TextBoxReadOnly = False
        Me.uiDTTime2.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiDTTime2.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiDTTime2.Unit = Nothing
        '
        'uiDTPickup2
        '
        Me.uiDTPickup2.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiDTPickup2, "uiDTPickup2")
        Me.uiDTPickup2.BackColor = System.Drawing.SystemColors.Control
        Me.uiDTPickup2.DeviceData = Nothing
        Me.uiDTPickup2.DeviceFormat = Nothing
        Me.uiDTPickup2.DeviceNumIncrement = Nothing
        Me.uiDTPickup2.DeviceNumMax = Nothing
        Me.uiDTPickup2.DeviceNumMin = Nothing
        Me.uiDTPickup2.DeviceNumZeroAllowed = False
        Me.uiDTPickup2.IgnoreDeviceAndSettingsRead = False
        Me.uiDTPickup2.IsValidObject = False
        Me.uiDTPickup2.Name = "uiDTPickup2"
        Me.uiDTPickup2.Tag = "Update24Graph"
        Me.uiDTPickup2.TextBoxReadOnly = False
        Me.uiDTPickup2.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiDTPickup2.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiDTPickup2.Unit = Nothing
        Me.uiDTPickup2.UseSideLabel = True
        '
        'ui24AlarmGroup
        '
        Me.ui24AlarmGroup.Controls.Add(Me.TableLayoutPanel3)
        Me.ui24AlarmGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ui24ModeGroup.SetFlowBreak(Me.ui24AlarmGroup, True)
        resources.ApplyResources(Me.ui24AlarmGroup, "ui24AlarmGroup")
        Me.ui24AlarmGroup.Name = "ui24AlarmGroup"
        Me.ui24AlarmGroup.TabStop = False
        '
        'TableLayoutPanel3
        '
        resources.ApplyResources(Me.TableLayoutPanel3, "TableLayoutPanel3")
        Me.TableLayoutPanel3.Controls.Add(Me.uiAlarmThreshold, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.uiAlarmTime, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.uiAlmPUImage, 0, 0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        '
        'uiAlarmThreshold
        '
        Me.uiAlarmThreshold.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiAlarmThreshold, "uiAlarmThreshold")
        Me.uiAlarmThreshold.BackColor = System.Drawing.SystemColors.Control
        Me.uiAlarmThreshold.DeviceData = Nothing
        Me.uiAlarmThreshold.DeviceFormat = Nothing
        Me.uiAlarmThreshold.DeviceNumIncrement = Nothing
        Me.uiAlarmThreshold.DeviceNumMax = Nothing
        Me.uiAlarmThreshold.DeviceNumMin = Nothing
        Me.uiAlarmThreshold.DeviceNumZeroAllowed = False
        Me.uiAlarmThreshold.IgnoreDeviceAndSettingsRead = False
        Me.uiAlarmThreshold.IsValidObject = False
        Me.uiAlarmThreshold.Name = "uiAlarmThreshold"
        Me.uiAlarmThreshold.Tag = "Check24Pickups"
        Me.uiAlarmThreshold.TextBoxReadOnly = False
        Me.uiAlarmThreshold.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiAlarmThreshold.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiAlarmThreshold.Unit = Nothing
        Me.uiAlarmThreshold.UseSideLabel = True
        '
        'uiAlarmTime
        '
        Me.uiAlarmTime.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiAlarmTime, "uiAlarmTime")
        Me.uiAlarmTime.BackColor = System.Drawing.SystemColors.Control
        Me.uiAlarmTime.DeviceData = Nothing
        Me.uiAlarmTime.DeviceFormat = Nothing
        Me.uiAlarmTime.DeviceNumIncrement = Nothing
        Me.uiAlarmTime.DeviceNumMax = Nothing
        Me.uiAlarmTime.DeviceNumMin = Nothing
        Me.uiAlarmTime.DeviceNumZeroAllowed = False
        Me.uiAlarmTime.IgnoreDeviceAndSettingsRead = False
        Me.uiAlarmTime.IsValidObject = False
        Me.uiAlarmTime.Name = "uiAlarmTime"
        Me.uiAlarmTime.TextBoxReadOnly = False
        Me.uiAlarmTime.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiAlarmTime.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiAlarmTime.Unit = Nothing
        '
        'uiPickupMessageGroup
        '
        resources.ApplyResources(Me.uiPickupMessageGroup, "uiPickupMessageGroup")
        Me.uiPickupMessageGroup.Controls.Add(Me.uiPUMessage)
        Me.uiPickupMessageGroup.Controls.Add(Me.uiPUImage)
        Me.uiPickupMessageGroup.Name = "uiPickupMessageGroup"
        '
        'uiPUMessage
        '
        resources.ApplyResources(Me.uiPUMessage, "uiPUMessage")
        Me.uiPUMessage.ColumnNumber = 2
        Me.uiPUMessage.Name = "uiPUMessage"
        '
        'uiGraphOptionGroup
        '
        Me.uiGraphOptionGroup.ContainerIgnoreInvisibleControlSize = CustomControls.ContainerIgnoreInvisibleControlSizeType.Both
        Me.uiGraphOptionGroup.ContainerNumberofColumns = 2
        Me.uiGraphOptionGroup.Controls.Add(Me.BaslerResizingLabel1)
        Me.uiGraphOptionGroup.Controls.Add(Me.uiTimeToTripYAxis)
        Me.uiGraphOptionGroup.Controls.Add(Me.uiTimeToTripXAxis)
        resources.ApplyResources(Me.uiGraphOptionGroup, "uiGraphOptionGroup")
        Me.uiGraphOptionGroup.Name = "uiGraphOptionGroup"
        '
        'BaslerResizingLabel1
        '
        resources.ApplyResources(Me.BaslerResizingLabel1, "BaslerResizingLabel1")
        Me.BaslerResizingLabel1.Name = "BaslerResizingLabel1"
        '
        '_24View
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.ui24ModeGroup)
        Me.Controls.Add(Me.uiTitle)
        Me.Controls.Add(Me.uiGraphDisabledPanel)
        Me.Name = "_24View"
        Me.TabText = "<BaseView>"
        CType(Me.uiITPUImage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uiDT2PUImage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uiDT1PUImage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uiAlmPUImage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uiPUImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uiGraphDisabledPanel.ResumeLayout(False)
        Me.ui24ModeGroup.ResumeLayout(False)
        Me.ui24ModeGroup.PerformLayout()
        Me.uiElementStatus.ResumeLayout(False)
        Me.ui24InverseTimeGroup.ResumeLayout(False)
        Me.ui24InverseTimeGroup.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ui24DefiniteTimeGroup.ResumeLayout(False)
        Me.ui24DefiniteTimeGroup.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ui24AlarmGroup.ResumeLayout(False)
        Me.ui24AlarmGroup.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.uiPickupMessageGroup.ResumeLayout(False)
        Me.uiPickupMessageGroup.PerformLayout()
        Me.uiGraphOptionGroup.ResumeLayout(False)
        Me.uiGraphOptionGroup.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Private WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Private WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
End Class
