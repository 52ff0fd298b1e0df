<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LogicTimersView_8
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

    Private components As System.ComponentModel.IContainer

    Friend WithEvents uiTitle As CustomControls.BaslerTitle
    Friend WithEvents uiMsgLabel1 As Label
    Friend WithEvents uiMsgLabel2 As Label
    Friend WithEvents uiTimerATimeDelay As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiTimerAName As CustomControls.BaslerTextBoxAndLabel
    Friend WithEvents uiTimerAGroup As CustomControls.BaslerGroupBox
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LogicTimersView_8))
        Me.uiTitle = New Basler.IXSATRO.CustomControls.BaslerTitle()
        Me.uiMsgLabel1 = New System.Windows.Forms.Label()
        Me.uiMsgLabel2 = New System.Windows.Forms.Label()
        Me.uiTimerAGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiTimerATimeDelay = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiTimerAName = New Basler.IXSATRO.CustomControls.BaslerTextBoxAndLabel()
        Me.uiMainPanel = New Basler.IXSATRO.CustomControls.BaslerPanel()
        Me.uiTimerGGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiTimerGTimeDelay = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiTimerGName = New Basler.IXSATRO.CustomControls.BaslerTextBoxAndLabel()
        Me.uiTimerHGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiTimerHTimeDelay = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiTimerHName = New Basler.IXSATRO.CustomControls.BaslerTextBoxAndLabel()
        Me.uiTimerFGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiTimerFTimeDelay = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiTimerFName = New Basler.IXSATRO.CustomControls.BaslerTextBoxAndLabel()
        Me.uiTimerEGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiTimerETimeDelay = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiTimerEName = New Basler.IXSATRO.CustomControls.BaslerTextBoxAndLabel()
        Me.uiTimerBGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiTimerBTimeDelay = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiTimerBName = New Basler.IXSATRO.CustomControls.BaslerTextBoxAndLabel()
        Me.uiTimerCGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiTimerCTimeDelay = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiTimerCName = New Basler.IXSATRO.CustomControls.BaslerTextBoxAndLabel()
        Me.uiTimerDGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiTimerDTimeDelay = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiTimerDName = New Basler.IXSATRO.CustomControls.BaslerTextBoxAndLabel()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.uiTimerAGroup.SuspendLayout()
        Me.uiMainPanel.SuspendLayout()
        Me.uiTimerGGroup.SuspendLayout()
        Me.uiTimerHGroup.SuspendLayout()
        Me.uiTimerFGroup.SuspendLayout()
        Me.uiTimerEGroup.SuspendLayout()
        Me.uiTimerBGroup.SuspendLayout()
        Me.uiTimerCGroup.SuspendLayout()
        Me.uiTimerDGroup.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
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
        'uiMsgLabel1
        '
        resources.ApplyResources(Me.uiMsgLabel1, "uiMsgLabel1")
        Me.uiMsgLabel1.BackColor = System.Drawing.SystemColors.Control
        Me.uiMsgLabel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.uiMsgLabel1.Name = "uiMsgLabel1"
        '
        'uiMsgLabel2
        '
        resources.ApplyResources(Me.uiMsgLabel2, "uiMsgLabel2")
        Me.uiMsgLabel2.BackColor = System.Drawing.SystemColors.Control
        Me.uiMsgLabel2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.uiMsgLabel2.Name = "uiMsgLabel2"
        '
        'uiTimerAGroup
        '
        Me.uiTimerAGroup.Controls.Add(Me.uiTimerATimeDelay)
        Me.uiTimerAGroup.Controls.Add(Me.uiTimerAName)
        Me.uiTimerAGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiTimerAGroup, "uiTimerAGroup")
        Me.uiTimerAGroup.Name = "uiTimerAGroup"
        Me.uiTimerAGroup.TabStop = False
        '
        'uiTimerATimeDelay
        '
        Me.uiTimerATimeDelay.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiTimerATimeDelay, "uiTimerATimeDelay")
        Me.uiTimerATimeDelay.BackColor = System.Drawing.SystemColors.Control
        Me.uiTimerATimeDelay.DeviceData = Nothing
        Me.uiTimerATimeDelay.DeviceFormat = Nothing
        Me.uiTimerATimeDelay.DeviceNumIncrement = Nothing
        Me.uiTimerATimeDelay.DeviceNumMax = Nothing
        Me.uiTimerATimeDelay.DeviceNumMin = Nothing
        Me.uiTimerATimeDelay.DeviceNumZeroAllowed = False
        Me.uiTimerATimeDelay.IgnoreDeviceAndSettingsRead = False
        Me.uiTimerATimeDelay.IsValidObject = False
        Me.uiTimerATimeDelay.Name = "uiTimerATimeDelay"
        Me.uiTimerATimeDelay.TextBoxReadOnly = False
        Me.uiTimerATimeDelay.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiTimerATimeDelay.TextBoxSize = New System.Drawing.Size(81, 20)
        Me.uiTimerATimeDelay.Unit = Nothing
        '
        'uiTimerAName
        '
        Me.uiTimerAName.AutoResize = True
        resources.ApplyResources(Me.uiTimerAName, "uiTimerAName")
        Me.uiTimerAName.DeviceData = ""
        Me.uiTimerAName.IsValidObject = False
        Me.uiTimerAName.Name = "uiTimerAName"
        Me.uiTimerAName.TextBoxMaxLength = 32767
        Me.uiTimerAName.TextBoxReadOnly = False
        Me.uiTimerAName.TextBoxSize = New System.Drawing.Size(199, 20)
        '
        'uiMainPanel
        '
        Me.uiMainPanel.ContainerIgnoreInvisibleControlSize = Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType.IgnoreTopAndLeftMostInvisibleControls
        Me.uiMainPanel.ContainerNumberofColumns = 2
        Me.uiMainPanel.Controls.Add(Me.uiTimerGGroup)
        Me.uiMainPanel.Controls.Add(Me.uiTimerHGroup)
        Me.uiMainPanel.Controls.Add(Me.uiTimerFGroup)
        Me.uiMainPanel.Controls.Add(Me.uiTimerEGroup)
        Me.uiMainPanel.Controls.Add(Me.uiTimerBGroup)
        Me.uiMainPanel.Controls.Add(Me.uiTimerCGroup)
        Me.uiMainPanel.Controls.Add(Me.uiTimerDGroup)
        Me.uiMainPanel.Controls.Add(Me.uiTimerAGroup)
        resources.ApplyResources(Me.uiMainPanel, "uiMainPanel")
        Me.uiMainPanel.Name = "uiMainPanel"
        '
        'uiTimerGGroup
        '
        Me.uiTimerGGroup.Controls.Add(Me.uiTimerGTimeDelay)
        Me.uiTimerGGroup.Controls.Add(Me.uiTimerGName)
        Me.uiTimerGGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiTimerGGroup, "uiTimerGGroup")
        Me.uiTimerGGroup.Name = "uiTimerGGroup"
        Me.uiTimerGGroup.TabStop = False
        '
        'uiTimerGTimeDelay
        '
        Me.uiTimerGTimeDelay.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiTimerGTimeDelay, "uiTimerGTimeDelay")
        Me.uiTimerGTimeDelay.BackColor = System.Drawing.SystemColors.Control
        Me.uiTimerGTimeDelay.DeviceData = Nothing
        Me.uiTimerGTimeDelay.DeviceFormat = Nothing
        Me.uiTimerGTimeDelay.DeviceNumIncrement = Nothing
        Me.uiTimerGTimeDelay.DeviceNumMax = Nothing
        Me.uiTimerGTimeDelay.DeviceNumMin = Nothing
        Me.uiTimerGTimeDelay.DeviceNumZeroAllowed = False
        Me.uiTimerGTimeDelay.IgnoreDeviceAndSettingsRead = False
        Me.uiTimerGTimeDelay.IsValidObject = False
        Me.uiTimerGTimeDelay.Name = "uiTimerGTimeDelay"
        Me.uiTimerGTimeDelay.TextBoxReadOnly = False
        Me.uiTimerGTimeDelay.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiTimerGTimeDelay.TextBoxSize = New System.Drawing.Size(81, 20)
        Me.uiTimerGTimeDelay.Unit = Nothing
        '
        'uiTimerGName
        '
        Me.uiTimerGName.AutoResize = True
        resources.ApplyResources(Me.uiTimerGName, "uiTimerGName")
        Me.uiTimerGName.DeviceData = ""
        Me.uiTimerGName.IsValidObject = False
        Me.uiTimerGName.Name = "uiTimerGName"
        Me.uiTimerGName.TextBoxMaxLength = 32767
        Me.uiTimerGName.TextBoxReadOnly = False
        Me.uiTimerGName.TextBoxSize = New System.Drawing.Size(199, 20)
        '
        'uiTimerHGroup
        '
        Me.uiTimerHGroup.ColumnNumber = 2
        Me.uiTimerHGroup.Controls.Add(Me.uiTimerHTimeDelay)
        Me.uiTimerHGroup.Controls.Add(Me.uiTimerHName)
        Me.uiTimerHGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiTimerHGroup, "uiTimerHGroup")
        Me.uiTimerHGroup.Name = "uiTimerHGroup"
        Me.uiTimerHGroup.TabStop = False
        '
        'uiTimerHTimeDelay
        '
        Me.uiTimerHTimeDelay.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiTimerHTimeDelay, "uiTimerHTimeDelay")
        Me.uiTimerHTimeDelay.BackColor = System.Drawing.SystemColors.Control
        Me.uiTimerHTimeDelay.DeviceData = Nothing
        Me.uiTimerHTimeDelay.DeviceFormat = Nothing
        Me.uiTimerHTimeDelay.DeviceNumIncrement = Nothing
        Me.uiTimerHTimeDelay.DeviceNumMax = Nothing
        Me.uiTimerHTimeDelay.DeviceNumMin = Nothing
        Me.uiTimerHTimeDelay.DeviceNumZeroAllowed = False
        Me.uiTimerHTimeDelay.IgnoreDeviceAndSettingsRead = False
        Me.uiTimerHTimeDelay.IsValidObject = False
        Me.uiTimerHTimeDelay.Name = "uiTimerHTimeDelay"
        Me.uiTimerHTimeDelay.TextBoxReadOnly = False
        Me.uiTimerHTimeDelay.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiTimerHTimeDelay.TextBoxSize = New System.Drawing.Size(81, 20)
        Me.uiTimerHTimeDelay.Unit = Nothing
        '
        'uiTimerHName
        '
        Me.uiTimerHName.AutoResize = True
        resources.ApplyResources(Me.uiTimerHName, "uiTimerHName")
        Me.uiTimerHName.DeviceData = ""
        Me.uiTimerHName.IsValidObject = False
        Me.uiTimerHName.Name = "uiTimerHName"
        Me.uiTimerHName.TextBoxMaxLength = 32767
        Me.uiTimerHName.TextBoxReadOnly = False
        Me.uiTimerHName.TextBoxSize = New System.Drawing.Size(199, 20)
        '
        'uiTimerFGroup
        '
        Me.uiTimerFGroup.ColumnNumber = 2
        Me.uiTimerFGroup.Controls.Add(Me.uiTimerFTimeDelay)
        Me.uiTimerFGroup.Controls.Add(Me.uiTimerFName)
        Me.uiTimerFGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiTimerFGroup, "uiTimerFGroup")
        Me.uiTimerFGroup.Name = "uiTimerFGroup"
        Me.uiTimerFGroup.TabStop = False
        '
        'uiTimerFTimeDelay
        '
        Me.uiTimerFTimeDelay.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiTimerFTimeDelay, "uiTimerFTimeDelay")
        Me.uiTimerFTimeDelay.BackColor = System.Drawing.SystemColors.Control
        Me.uiTimerFTimeDelay.DeviceData = Nothing
        Me.uiTimerFTimeDelay.DeviceFormat = Nothing
        Me.uiTimerFTimeDelay.DeviceNumIncrement = Nothing
        Me.uiTimerFTimeDelay.DeviceNumMax = Nothing
        Me.uiTimerFTimeDelay.DeviceNumMin = Nothing
        Me.uiTimerFTimeDelay.DeviceNumZeroAllowed = False
        Me.uiTimerFTimeDelay.IgnoreDeviceAndSettingsRead = False
        Me.uiTimerFTimeDelay.IsValidObject = False
        Me.uiTimerFTimeDelay.Name = "uiTimerFTimeDelay"
        Me.uiTimerFTimeDelay.TextBoxReadOnly = False
        Me.uiTimerFTimeDelay.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiTimerFTimeDelay.TextBoxSize = New System.Drawing.Size(81, 20)
        Me.uiTimerFTimeDelay.Unit = Nothing
        '
        'uiTimerFName
        '
        Me.uiTimerFName.AutoResize = True
        resources.ApplyResources(Me.uiTimerFName, "uiTimerFName")
        Me.uiTimerFName.DeviceData = ""
        Me.uiTimerFName.IsValidObject = False
        Me.uiTimerFName.Name = "uiTimerFName"
        Me.uiTimerFName.TextBoxMaxLength = 32767
        Me.uiTimerFName.TextBoxReadOnly = False
        Me.uiTimerFName.TextBoxSize = New System.Drawing.Size(199, 20)
        '
        'uiTimerEGroup
        '
        Me.uiTimerEGroup.Controls.Add(Me.uiTimerETimeDelay)
        Me.uiTimerEGroup.Controls.Add(Me.uiTimerEName)
        Me.uiTimerEGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiTimerEGroup, "uiTimerEGroup")
        Me.uiTimerEGroup.Name = "uiTimerEGroup"
        Me.uiTimerEGroup.TabStop = False
        '
        'uiTimerETimeDelay
        '
        Me.uiTimerETimeDelay.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiTimerETimeDelay, "uiTimerETimeDelay")
        Me.uiTimerETimeDelay.BackColor = System.Drawing.SystemColors.Control
        Me.uiTimerETimeDelay.DeviceData = Nothing
        Me.uiTimerETimeDelay.DeviceFormat = Nothing
        Me.uiTimerETimeDelay.DeviceNumIncrement = Nothing
        Me.uiTimerETimeDelay.DeviceNumMax = Nothing
        Me.uiTimerETimeDelay.DeviceNumMin = Nothing
        Me.uiTimerETimeDelay.DeviceNumZeroAllowed = False
        Me.uiTimerETimeDelay.IgnoreDeviceAndSettingsRead = False
        Me.uiTimerETimeDelay.IsValidObject = False
        Me.uiTimerETimeDelay.Name = "uiTimerETimeDelay"
        Me.uiTimerETimeDelay.TextBoxReadOnly = False
        Me.uiTimerETimeDelay.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiTimerETimeDelay.TextBoxSize = New System.Drawing.Size(81, 20)
        Me.uiTimerETimeDelay.Unit = Nothing
        '
        'uiTimerEName
        '
        Me.uiTimerEName.AutoResize = True
        resources.ApplyResources(Me.uiTimerEName, "uiTimerEName")
        Me.uiTimerEName.DeviceData = ""
        Me.uiTimerEName.IsValidObject = False
        Me.uiTimerEName.Name = "uiTimerEName"
        Me.uiTimerEName.TextBoxMaxLength = 32767
        Me.uiTimerEName.TextBoxReadOnly = False
        Me.uiTimerEName.TextBoxSize = New System.Drawing.Size(199, 20)
        '
        'uiTimerBGroup
        '
        Me.uiTimerBGroup.ColumnNumber = 2
        Me.uiTimerBGroup.Controls.Add(Me.uiTimerBTimeDelay)
        Me.uiTimerBGroup.Controls.Add(Me.uiTimerBName)
        Me.uiTimerBGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiTimerBGroup, "uiTimerBGroup")
        Me.uiTimerBGroup.Name = "uiTimerBGroup"
        Me.uiTimerBGroup.TabStop = False
        '
        'uiTimerBTimeDelay
        '
        Me.uiTimerBTimeDelay.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiTimerBTimeDelay, "uiTimerBTimeDelay")
        Me.uiTimerBTimeDelay.BackColor = System.Drawing.SystemColors.Control
        Me.uiTimerBTimeDelay.DeviceData = Nothing
        Me.uiTimerBTimeDelay.DeviceFormat = Nothing
        Me.uiTimerBTimeDelay.DeviceNumIncrement = Nothing
        Me.uiTimerBTimeDelay.DeviceNumMax = Nothing
        Me.uiTimerBTimeDelay.DeviceNumMin = Nothing
        Me.uiTimerBTimeDelay.DeviceNumZeroAllowed = False
        Me.uiTimerBTimeDelay.IgnoreDeviceAndSettingsRead = False
        Me.uiTimerBTimeDelay.IsValidObject = False
        Me.uiTimerBTimeDelay.Name = "uiTimerBTimeDelay"
        Me.uiTimerBTimeDelay.TextBoxReadOnly = False
        Me.uiTimerBTimeDelay.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiTimerBTimeDelay.TextBoxSize = New System.Drawing.Size(81, 20)
        Me.uiTimerBTimeDelay.Unit = Nothing
        '
        'uiTimerBName
        '
        Me.uiTimerBName.AutoResize = True
        resources.ApplyResources(Me.uiTimerBName, "uiTimerBName")
        Me.uiTimerBName.DeviceData = ""
        Me.uiTimerBName.IsValidObject = False
        Me.uiTimerBName.Name = "uiTimerBName"
        Me.uiTimerBName.TextBoxMaxLength = 32767
        Me.uiTimerBName.TextBoxReadOnly = False
        Me.uiTimerBName.TextBoxSize = New System.Drawing.Size(199, 20)
        '
        'uiTimerCGroup
        '
        Me.uiTimerCGroup.Controls.Add(Me.uiTimerCTimeDelay)
        Me.uiTimerCGroup.Controls.Add(Me.uiTimerCName)
        Me.uiTimerCGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiTimerCGroup, "uiTimerCGroup")
        Me.uiTimerCGroup.Name = "uiTimerCGroup"
        Me.uiTimerCGroup.TabStop = False
        '
        'uiTimerCTimeDelay
        '
        Me.uiTimerCTimeDelay.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiTimerCTimeDelay, "uiTimerCTimeDelay")
        Me.uiTimerCTimeDelay.BackColor = System.Drawing.SystemColors.Control
        Me.uiTimerCTimeDelay.DeviceData = Nothing
        Me.uiTimerCTimeDelay.DeviceFormat = Nothing
        Me.uiTimerCTimeDelay.DeviceNumIncrement = Nothing
        Me.uiTimerCTimeDelay.DeviceNumMax = Nothing
        Me.uiTimerCTimeDelay.DeviceNumMin = Nothing
        Me.uiTimerCTimeDelay.DeviceNumZeroAllowed = False
        Me.uiTimerCTimeDelay.IgnoreDeviceAndSettingsRead = False
        Me.uiTimerCTimeDelay.IsValidObject = False
        Me.uiTimerCTimeDelay.Name = "uiTimerCTimeDelay"
        Me.uiTimerCTimeDelay.TextBoxReadOnly = False
        Me.uiTimerCTimeDelay.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiTimerCTimeDelay.TextBoxSize = New System.Drawing.Size(81, 20)
        Me.uiTimerCTimeDelay.Unit = Nothing
        '
        'uiTimerCName
        '
        Me.uiTimerCName.AutoResize = True
        resources.ApplyResources(Me.uiTimerCName, "uiTimerCName")
        Me.uiTimerCName.DeviceData = ""
        Me.uiTimerCName.IsValidObject = False
        Me.uiTimerCName.Name = "uiTimerCName"
        Me.uiTimerCName.TextBoxMaxLength = 32767
        Me.uiTimerCName.TextBoxReadOnly = False
        Me.uiTimerCName.TextBoxSize = New System.Drawing.Size(199, 20)
        '
        'uiTimerDGroup
        '
        Me.uiTimerDGroup.ColumnNumber = 2
        Me.uiTimerDGroup.Controls.Add(Me.uiTimerDTimeDelay)
        Me.uiTimerDGroup.Controls.Add(Me.uiTimerDName)
        Me.uiTimerDGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiTimerDGroup, "uiTimerDGroup")
        Me.uiTimerDGroup.Name = "uiTimerDGroup"
        Me.uiTimerDGroup.TabStop = False
        '
        'uiTimerDTimeDelay
        '
        Me.uiTimerDTimeDelay.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiTimerDTimeDelay, "uiTimerDTimeDelay")
        Me.uiTimerDTimeDelay.BackColor = System.Drawing.SystemColors.Control
        Me.uiTimerDTimeDelay.DeviceData = Nothing
        Me.uiTimerDTimeDelay.DeviceFormat = Nothing
        Me.uiTimerDTimeDelay.DeviceNumIncrement = Nothing
        Me.uiTimerDTimeDelay.DeviceNumMax = Nothing
        Me.uiTimerDTimeDelay.DeviceNumMin = Nothing
        Me.uiTimerDTimeDelay.DeviceNumZeroAllowed = False
        Me.uiTimerDTimeDelay.IgnoreDeviceAndSettingsRead = False
        Me.uiTimerDTimeDelay.IsValidObject = False
        Me.uiTimerDTimeDelay.Name = "uiTimerDTimeDelay"
        Me.uiTimerDTimeDelay.TextBoxReadOnly = False
        Me.uiTimerDTimeDelay.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiTimerDTimeDelay.TextBoxSize = New System.Drawing.Size(81, 20)
        Me.uiTimerDTimeDelay.Unit = Nothing
        '
        'uiTimerDName
        '
        Me.uiTimerDName.AutoResize = True
        resources.ApplyResources(Me.uiTimerDName, "uiTimerDName")
        Me.uiTimerDName.DeviceData = ""
        Me.uiTimerDName.IsValidObject = False
        Me.uiTimerDName.Name = "uiTimerDName"
        Me.uiTimerDName.TextBoxMaxLength = 32767
        Me.uiTimerDName.TextBoxReadOnly = False
        Me.uiTimerDName.TextBoxSize = New System.Drawing.Size(199, 20)
        '
        'FlowLayoutPanel1
        '
        resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
        Me.FlowLayoutPanel1.Controls.Add(Me.uiTitle)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiMsgLabel1)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiMsgLabel2)
        Me.FlowLayoutPanel1.MinimumSize = New System.Drawing.Size(464, 0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        '
        'FlowLayoutPanel2
        '
        resources.ApplyResources(Me.FlowLayoutPanel2, "FlowLayoutPanel2")
        Me.FlowLayoutPanel2.Controls.Add(Me.FlowLayoutPanel1)
        Me.FlowLayoutPanel2.Controls.Add(Me.uiMainPanel)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        '
        'LogicTimersView_8
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.FlowLayoutPanel2)
        Me.Name = "LogicTimersView_8"
        Me.TabText = "<Logic Timers View>"
        Me.uiTimerAGroup.ResumeLayout(False)
        Me.uiTimerAGroup.PerformLayout()
        Me.uiMainPanel.ResumeLayout(False)
        Me.uiTimerGGroup.ResumeLayout(False)
        Me.uiTimerGGroup.PerformLayout()
        Me.uiTimerHGroup.ResumeLayout(False)
        Me.uiTimerHGroup.PerformLayout()
        Me.uiTimerFGroup.ResumeLayout(False)
        Me.uiTimerFGroup.PerformLayout()
        Me.uiTimerEGroup.ResumeLayout(False)
        Me.uiTimerEGroup.PerformLayout()
        Me.uiTimerBGroup.ResumeLayout(False)
        Me.uiTimerBGroup.PerformLayout()
        Me.uiTimerCGroup.ResumeLayout(False)
        Me.uiTimerCGroup.PerformLayout()
        Me.uiTimerDGroup.ResumeLayout(False)
        Me.uiTimerDGroup.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.FlowLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uiMainPanel As CustomControls.BaslerPanel
    Friend WithEvents uiTimerGGroup As CustomControls.BaslerGroupBox
    Friend WithEvents uiTimerGTimeDelay As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiTimerGName As CustomControls.BaslerTextBoxAndLabel
    Friend WithEvents uiTimerHGroup As CustomControls.BaslerGroupBox
    Friend WithEvents uiTimerHTimeDelay As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiTimerHName As CustomControls.BaslerTextBoxAndLabel
    Friend WithEvents uiTimerFGroup As CustomControls.BaslerGroupBox
    Friend WithEvents uiTimerFTimeDelay As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiTimerFName As CustomControls.BaslerTextBoxAndLabel
    Friend WithEvents uiTimerEGroup As CustomControls.BaslerGroupBox
    Friend WithEvents uiTimerETimeDelay As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiTimerEName As CustomControls.BaslerTextBoxAndLabel
    Friend WithEvents uiTimerBGroup As CustomControls.BaslerGroupBox
    Friend WithEvents uiTimerBTimeDelay As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiTimerBName As CustomControls.BaslerTextBoxAndLabel
    Friend WithEvents uiTimerCGroup As CustomControls.BaslerGroupBox
    Friend WithEvents uiTimerCTimeDelay As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiTimerCName As CustomControls.BaslerTextBoxAndLabel
    Friend WithEvents uiTimerDGroup As CustomControls.BaslerGroupBox
    Friend WithEvents uiTimerDTimeDelay As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiTimerDName As CustomControls.BaslerTextBoxAndLabel
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents FlowLayoutPanel2 As System.Windows.Forms.FlowLayoutPanel

End Class
