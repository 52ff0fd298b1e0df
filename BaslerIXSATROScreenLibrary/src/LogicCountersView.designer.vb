<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LogicCountersView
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

    Friend WithEvents uiTitle As Basler.IXSATRO.CustomControls.BaslerTitle
    Friend WithEvents uiMsgLabel1 As System.Windows.Forms.Label
    Friend WithEvents uiMsgLabel2 As System.Windows.Forms.Label
    Friend WithEvents uiCounter1Count As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiCounter1Name As Basler.IXSATRO.CustomControls.BaslerTextBoxAndLabel
    Friend WithEvents uiCounter1Group As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiMainPanel As Basler.IXSATRO.CustomControls.BaslerPanel
    Friend WithEvents uiCounter2Group As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiCounter2Count As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiCounter2Name As Basler.IXSATRO.CustomControls.BaslerTextBoxAndLabel
    Friend WithEvents uiCounter8Group As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiCounter8Count As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiCounter8Name As Basler.IXSATRO.CustomControls.BaslerTextBoxAndLabel
    Friend WithEvents uiCounter6Group As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiCounter6Count As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiCounter6Name As Basler.IXSATRO.CustomControls.BaslerTextBoxAndLabel
    Friend WithEvents uiCounter4Group As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiCounter4Count As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiCounter4Name As Basler.IXSATRO.CustomControls.BaslerTextBoxAndLabel
    Friend WithEvents uiCounter3Group As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiCounter3Count As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiCounter3Name As Basler.IXSATRO.CustomControls.BaslerTextBoxAndLabel
    Friend WithEvents uiCounter7Group As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiCounter7Count As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiCounter7Name As Basler.IXSATRO.CustomControls.BaslerTextBoxAndLabel
    Friend WithEvents uiCounter5Group As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiCounter5Count As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiCounter5Name As Basler.IXSATRO.CustomControls.BaslerTextBoxAndLabel
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents FlowLayoutPanel2 As System.Windows.Forms.FlowLayoutPanel

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LogicCountersView))
        Me.uiTitle = New Basler.IXSATRO.CustomControls.BaslerTitle()
        Me.uiMsgLabel1 = New System.Windows.Forms.Label()
        Me.uiMsgLabel2 = New System.Windows.Forms.Label()
        Me.uiCounter1Group = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiCounter1Count = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiCounter1Name = New Basler.IXSATRO.CustomControls.BaslerTextBoxAndLabel()
        Me.uiMainPanel = New Basler.IXSATRO.CustomControls.BaslerPanel()
        Me.uiCounter2Group = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiCounter2Count = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiCounter2Name = New Basler.IXSATRO.CustomControls.BaslerTextBoxAndLabel()
        Me.uiCounter8Group = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiCounter8Count = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiCounter8Name = New Basler.IXSATRO.CustomControls.BaslerTextBoxAndLabel()
        Me.uiCounter6Group = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiCounter6Count = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiCounter6Name = New Basler.IXSATRO.CustomControls.BaslerTextBoxAndLabel()
        Me.uiCounter4Group = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiCounter4Count = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiCounter4Name = New Basler.IXSATRO.CustomControls.BaslerTextBoxAndLabel()
        Me.uiCounter3Group = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiCounter3Count = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiCounter3Name = New Basler.IXSATRO.CustomControls.BaslerTextBoxAndLabel()
        Me.uiCounter7Group = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiCounter7Count = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiCounter7Name = New Basler.IXSATRO.CustomControls.BaslerTextBoxAndLabel()
        Me.uiCounter5Group = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiCounter5Count = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiCounter5Name = New Basler.IXSATRO.CustomControls.BaslerTextBoxAndLabel()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.uiCounter1Group.SuspendLayout()
        Me.uiMainPanel.SuspendLayout()
        Me.uiCounter2Group.SuspendLayout()
        Me.uiCounter8Group.SuspendLayout()
        Me.uiCounter6Group.SuspendLayout()
        Me.uiCounter4Group.SuspendLayout()
        Me.uiCounter3Group.SuspendLayout()
        Me.uiCounter7Group.SuspendLayout()
        Me.uiCounter5Group.SuspendLayout()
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
        'uiCounter1Group
        '
        Me.uiCounter1Group.Controls.Add(Me.uiCounter1Count)
        Me.uiCounter1Group.Controls.Add(Me.uiCounter1Name)
        Me.uiCounter1Group.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiCounter1Group, "uiCounter1Group")
        Me.uiCounter1Group.Name = "uiCounter1Group"
        Me.uiCounter1Group.TabStop = False
        '
        'uiCounter1Count
        '
        Me.uiCounter1Count.AllowUpDownArrows = True
        Me.uiCounter1Count.AlternateUnitFormat = Nothing
        resources.ApplyResources(Me.uiCounter1Count, "uiCounter1Count")
        Me.uiCounter1Count.DeviceData = Nothing
        Me.uiCounter1Count.DeviceFormat = Nothing
        Me.uiCounter1Count.DeviceNumIncrement = Nothing
        Me.uiCounter1Count.DeviceNumMax = Nothing
        Me.uiCounter1Count.DeviceNumMin = Nothing
        Me.uiCounter1Count.DeviceNumZeroAllowed = False
        Me.uiCounter1Count.HideUnit = False
        Me.uiCounter1Count.IgnoreDeviceAndSettingsRead = False
        Me.uiCounter1Count.IsValidObject = False
        Me.uiCounter1Count.Name = "uiCounter1Count"
        Me.uiCounter1Count.SpecialAltDisplayUnit = Nothing
        Me.uiCounter1Count.SpecialDisplayUnit = Nothing
        Me.uiCounter1Count.TextBoxReadOnly = False
        Me.uiCounter1Count.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiCounter1Count.TextBoxSize = New System.Drawing.Size(81, 20)
        Me.uiCounter1Count.Unit = Nothing
        Me.uiCounter1Count.UnitFormat = Nothing
        Me.uiCounter1Count.UseSpecialDisplayUnit = False
        '
        'uiCounter1Name
        '
        resources.ApplyResources(Me.uiCounter1Name, "uiCounter1Name")
        Me.uiCounter1Name.DeviceData = ""
        Me.uiCounter1Name.IsValidObject = False
        Me.uiCounter1Name.Name = "uiCounter1Name"
        Me.uiCounter1Name.TextBoxMaxLength = 32767
        Me.uiCounter1Name.TextBoxReadOnly = False
        Me.uiCounter1Name.TextBoxSize = New System.Drawing.Size(199, 20)
        Me.uiCounter1Name.UserLabelTextBox = True
        '
        'uiMainPanel
        '
        Me.uiMainPanel.ContainerIgnoreInvisibleControlSize = Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType.Both
        Me.uiMainPanel.ContainerNumberofColumns = 2
        Me.uiMainPanel.Controls.Add(Me.uiCounter2Group)
        Me.uiMainPanel.Controls.Add(Me.uiCounter8Group)
        Me.uiMainPanel.Controls.Add(Me.uiCounter6Group)
        Me.uiMainPanel.Controls.Add(Me.uiCounter4Group)
        Me.uiMainPanel.Controls.Add(Me.uiCounter3Group)
        Me.uiMainPanel.Controls.Add(Me.uiCounter7Group)
        Me.uiMainPanel.Controls.Add(Me.uiCounter5Group)
        Me.uiMainPanel.Controls.Add(Me.uiCounter1Group)
        resources.ApplyResources(Me.uiMainPanel, "uiMainPanel")
        Me.uiMainPanel.Name = "uiMainPanel"
        '
        'uiCounter2Group
        '
        Me.uiCounter2Group.ColumnNumber = 2
        Me.uiCounter2Group.Controls.Add(Me.uiCounter2Count)
        Me.uiCounter2Group.Controls.Add(Me.uiCounter2Name)
        Me.uiCounter2Group.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiCounter2Group, "uiCounter2Group")
        Me.uiCounter2Group.Name = "uiCounter2Group"
        Me.uiCounter2Group.TabStop = False
        '
        'uiCounter2Count
        '
        Me.uiCounter2Count.AllowUpDownArrows = True
        Me.uiCounter2Count.AlternateUnitFormat = Nothing
        resources.ApplyResources(Me.uiCounter2Count, "uiCounter2Count")
        Me.uiCounter2Count.DeviceData = Nothing
        Me.uiCounter2Count.DeviceFormat = Nothing
        Me.uiCounter2Count.DeviceNumIncrement = Nothing
        Me.uiCounter2Count.DeviceNumMax = Nothing
        Me.uiCounter2Count.DeviceNumMin = Nothing
        Me.uiCounter2Count.DeviceNumZeroAllowed = False
        Me.uiCounter2Count.HideUnit = False
        Me.uiCounter2Count.IgnoreDeviceAndSettingsRead = False
        Me.uiCounter2Count.IsValidObject = False
        Me.uiCounter2Count.Name = "uiCounter2Count"
        Me.uiCounter2Count.SpecialAltDisplayUnit = Nothing
        Me.uiCounter2Count.SpecialDisplayUnit = Nothing
        Me.uiCounter2Count.TextBoxReadOnly = False
        Me.uiCounter2Count.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiCounter2Count.TextBoxSize = New System.Drawing.Size(81, 20)
        Me.uiCounter2Count.Unit = Nothing
        Me.uiCounter2Count.UnitFormat = Nothing
        Me.uiCounter2Count.UseSpecialDisplayUnit = False
        '
        'uiCounter2Name
        '
        resources.ApplyResources(Me.uiCounter2Name, "uiCounter2Name")
        Me.uiCounter2Name.DeviceData = ""
        Me.uiCounter2Name.IsValidObject = False
        Me.uiCounter2Name.Name = "uiCounter2Name"
        Me.uiCounter2Name.TextBoxMaxLength = 32767
        Me.uiCounter2Name.TextBoxReadOnly = False
        Me.uiCounter2Name.TextBoxSize = New System.Drawing.Size(199, 20)
        Me.uiCounter2Name.UserLabelTextBox = True
        '
        'uiCounter8Group
        '
        Me.uiCounter8Group.ColumnNumber = 2
        Me.uiCounter8Group.Controls.Add(Me.uiCounter8Count)
        Me.uiCounter8Group.Controls.Add(Me.uiCounter8Name)
        Me.uiCounter8Group.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiCounter8Group, "uiCounter8Group")
        Me.uiCounter8Group.Name = "uiCounter8Group"
        Me.uiCounter8Group.TabStop = False
        '
        'uiCounter8Count
        '
        Me.uiCounter8Count.AllowUpDownArrows = True
        Me.uiCounter8Count.AlternateUnitFormat = Nothing
        resources.ApplyResources(Me.uiCounter8Count, "uiCounter8Count")
        Me.uiCounter8Count.DeviceData = Nothing
        Me.uiCounter8Count.DeviceFormat = Nothing
        Me.uiCounter8Count.DeviceNumIncrement = Nothing
        Me.uiCounter8Count.DeviceNumMax = Nothing
        Me.uiCounter8Count.DeviceNumMin = Nothing
        Me.uiCounter8Count.DeviceNumZeroAllowed = False
        Me.uiCounter8Count.HideUnit = False
        Me.uiCounter8Count.IgnoreDeviceAndSettingsRead = False
        Me.uiCounter8Count.IsValidObject = False
        Me.uiCounter8Count.Name = "uiCounter8Count"
        Me.uiCounter8Count.SpecialAltDisplayUnit = Nothing
        Me.uiCounter8Count.SpecialDisplayUnit = Nothing
        Me.uiCounter8Count.TextBoxReadOnly = False
        Me.uiCounter8Count.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiCounter8Count.TextBoxSize = New System.Drawing.Size(81, 20)
        Me.uiCounter8Count.Unit = Nothing
        Me.uiCounter8Count.UnitFormat = Nothing
        Me.uiCounter8Count.UseSpecialDisplayUnit = False
        '
        'uiCounter8Name
        '
        resources.ApplyResources(Me.uiCounter8Name, "uiCounter8Name")
        Me.uiCounter8Name.DeviceData = ""
        Me.uiCounter8Name.IsValidObject = False
        Me.uiCounter8Name.Name = "uiCounter8Name"
        Me.uiCounter8Name.TextBoxMaxLength = 32767
        Me.uiCounter8Name.TextBoxReadOnly = False
        Me.uiCounter8Name.TextBoxSize = New System.Drawing.Size(199, 20)
        Me.uiCounter8Name.UserLabelTextBox = True
        '
        'uiCounter6Group
        '
        Me.uiCounter6Group.ColumnNumber = 2
        Me.uiCounter6Group.Controls.Add(Me.uiCounter6Count)
        Me.uiCounter6Group.Controls.Add(Me.uiCounter6Name)
        Me.uiCounter6Group.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiCounter6Group, "uiCounter6Group")
        Me.uiCounter6Group.Name = "uiCounter6Group"
        Me.uiCounter6Group.TabStop = False
        '
        'uiCounter6Count
        '
        Me.uiCounter6Count.AllowUpDownArrows = True
        Me.uiCounter6Count.AlternateUnitFormat = Nothing
        resources.ApplyResources(Me.uiCounter6Count, "uiCounter6Count")
        Me.uiCounter6Count.DeviceData = Nothing
        Me.uiCounter6Count.DeviceFormat = Nothing
        Me.uiCounter6Count.DeviceNumIncrement = Nothing
        Me.uiCounter6Count.DeviceNumMax = Nothing
        Me.uiCounter6Count.DeviceNumMin = Nothing
        Me.uiCounter6Count.DeviceNumZeroAllowed = False
        Me.uiCounter6Count.HideUnit = False
        Me.uiCounter6Count.IgnoreDeviceAndSettingsRead = False
        Me.uiCounter6Count.IsValidObject = False
        Me.uiCounter6Count.Name = "uiCounter6Count"
        Me.uiCounter6Count.SpecialAltDisplayUnit = Nothing
        Me.uiCounter6Count.SpecialDisplayUnit = Nothing
        Me.uiCounter6Count.TextBoxReadOnly = False
        Me.uiCounter6Count.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiCounter6Count.TextBoxSize = New System.Drawing.Size(81, 20)
        Me.uiCounter6Count.Unit = Nothing
        Me.uiCounter6Count.UnitFormat = Nothing
        Me.uiCounter6Count.UseSpecialDisplayUnit = False
        '
        'uiCounter6Name
        '
        resources.ApplyResources(Me.uiCounter6Name, "uiCounter6Name")
        Me.uiCounter6Name.DeviceData = ""
        Me.uiCounter6Name.IsValidObject = False
        Me.uiCounter6Name.Name = "uiCounter6Name"
        Me.uiCounter6Name.TextBoxMaxLength = 32767
        Me.uiCounter6Name.TextBoxReadOnly = False
        Me.uiCounter6Name.TextBoxSize = New System.Drawing.Size(199, 20)
        Me.uiCounter6Name.UserLabelTextBox = True
        '
        'uiCounter4Group
        '
        Me.uiCounter4Group.ColumnNumber = 2
        Me.uiCounter4Group.Controls.Add(Me.uiCounter4Count)
        Me.uiCounter4Group.Controls.Add(Me.uiCounter4Name)
        Me.uiCounter4Group.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiCounter4Group, "uiCounter4Group")
        Me.uiCounter4Group.Name = "uiCounter4Group"
        Me.uiCounter4Group.TabStop = False
        '
        'uiCounter4Count
        '
        Me.uiCounter4Count.AllowUpDownArrows = True
        Me.uiCounter4Count.AlternateUnitFormat = Nothing
        resources.ApplyResources(Me.uiCounter4Count, "uiCounter4Count")
        Me.uiCounter4Count.DeviceData = Nothing
        Me.uiCounter4Count.DeviceFormat = Nothing
        Me.uiCounter4Count.DeviceNumIncrement = Nothing
        Me.uiCounter4Count.DeviceNumMax = Nothing
        Me.uiCounter4Count.DeviceNumMin = Nothing
        Me.uiCounter4Count.DeviceNumZeroAllowed = False
        Me.uiCounter4Count.HideUnit = False
        Me.uiCounter4Count.IgnoreDeviceAndSettingsRead = False
        Me.uiCounter4Count.IsValidObject = False
        Me.uiCounter4Count.Name = "uiCounter4Count"
        Me.uiCounter4Count.SpecialAltDisplayUnit = Nothing
        Me.uiCounter4Count.SpecialDisplayUnit = Nothing
        Me.uiCounter4Count.TextBoxReadOnly = False
        Me.uiCounter4Count.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiCounter4Count.TextBoxSize = New System.Drawing.Size(81, 20)
        Me.uiCounter4Count.Unit = Nothing
        Me.uiCounter4Count.UnitFormat = Nothing
        Me.uiCounter4Count.UseSpecialDisplayUnit = False
        '
        'uiCounter4Name
        '
        resources.ApplyResources(Me.uiCounter4Name, "uiCounter4Name")
        Me.uiCounter4Name.DeviceData = ""
        Me.uiCounter4Name.IsValidObject = False
        Me.uiCounter4Name.Name = "uiCounter4Name"
        Me.uiCounter4Name.TextBoxMaxLength = 32767
        Me.uiCounter4Name.TextBoxReadOnly = False
        Me.uiCounter4Name.TextBoxSize = New System.Drawing.Size(199, 20)
        Me.uiCounter4Name.UserLabelTextBox = True
        '
        'uiCounter3Group
        '
        Me.uiCounter3Group.Controls.Add(Me.uiCounter3Count)
        Me.uiCounter3Group.Controls.Add(Me.uiCounter3Name)
        Me.uiCounter3Group.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiCounter3Group, "uiCounter3Group")
        Me.uiCounter3Group.Name = "uiCounter3Group"
        Me.uiCounter3Group.TabStop = False
        '
        'uiCounter3Count
        '
        Me.uiCounter3Count.AllowUpDownArrows = True
        Me.uiCounter3Count.AlternateUnitFormat = Nothing
        resources.ApplyResources(Me.uiCounter3Count, "uiCounter3Count")
        Me.uiCounter3Count.DeviceData = Nothing
        Me.uiCounter3Count.DeviceFormat = Nothing
        Me.uiCounter3Count.DeviceNumIncrement = Nothing
        Me.uiCounter3Count.DeviceNumMax = Nothing
        Me.uiCounter3Count.DeviceNumMin = Nothing
        Me.uiCounter3Count.DeviceNumZeroAllowed = False
        Me.uiCounter3Count.HideUnit = False
        Me.uiCounter3Count.IgnoreDeviceAndSettingsRead = False
        Me.uiCounter3Count.IsValidObject = False
        Me.uiCounter3Count.Name = "uiCounter3Count"
        Me.uiCounter3Count.SpecialAltDisplayUnit = Nothing
        Me.uiCounter3Count.SpecialDisplayUnit = Nothing
        Me.uiCounter3Count.TextBoxReadOnly = False
        Me.uiCounter3Count.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiCounter3Count.TextBoxSize = New System.Drawing.Size(81, 20)
        Me.uiCounter3Count.Unit = Nothing
        Me.uiCounter3Count.UnitFormat = Nothing
        Me.uiCounter3Count.UseSpecialDisplayUnit = False
        '
        'uiCounter3Name
        '
        resources.ApplyResources(Me.uiCounter3Name, "uiCounter3Name")
        Me.uiCounter3Name.DeviceData = ""
        Me.uiCounter3Name.IsValidObject = False
        Me.uiCounter3Name.Name = "uiCounter3Name"
        Me.uiCounter3Name.TextBoxMaxLength = 32767
        Me.uiCounter3Name.TextBoxReadOnly = False
        Me.uiCounter3Name.TextBoxSize = New System.Drawing.Size(199, 20)
        Me.uiCounter3Name.UserLabelTextBox = True
        '
        'uiCounter7Group
        '
        Me.uiCounter7Group.Controls.Add(Me.uiCounter7Count)
        Me.uiCounter7Group.Controls.Add(Me.uiCounter7Name)
        Me.uiCounter7Group.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiCounter7Group, "uiCounter7Group")
        Me.uiCounter7Group.Name = "uiCounter7Group"
        Me.uiCounter7Group.TabStop = False
        '
        'uiCounter7Count
        '
        Me.uiCounter7Count.AllowUpDownArrows = True
        Me.uiCounter7Count.AlternateUnitFormat = Nothing
        resources.ApplyResources(Me.uiCounter7Count, "uiCounter7Count")
        Me.uiCounter7Count.DeviceData = Nothing
        Me.uiCounter7Count.DeviceFormat = Nothing
        Me.uiCounter7Count.DeviceNumIncrement = Nothing
        Me.uiCounter7Count.DeviceNumMax = Nothing
        Me.uiCounter7Count.DeviceNumMin = Nothing
        Me.uiCounter7Count.DeviceNumZeroAllowed = False
        Me.uiCounter7Count.HideUnit = False
        Me.uiCounter7Count.IgnoreDeviceAndSettingsRead = False
        Me.uiCounter7Count.IsValidObject = False
        Me.uiCounter7Count.Name = "uiCounter7Count"
        Me.uiCounter7Count.SpecialAltDisplayUnit = Nothing
        Me.uiCounter7Count.SpecialDisplayUnit = Nothing
        Me.uiCounter7Count.TextBoxReadOnly = False
        Me.uiCounter7Count.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiCounter7Count.TextBoxSize = New System.Drawing.Size(81, 20)
        Me.uiCounter7Count.Unit = Nothing
        Me.uiCounter7Count.UnitFormat = Nothing
        Me.uiCounter7Count.UseSpecialDisplayUnit = False
        '
        'uiCounter7Name
        '
        resources.ApplyResources(Me.uiCounter7Name, "uiCounter7Name")
        Me.uiCounter7Name.DeviceData = ""
        Me.uiCounter7Name.IsValidObject = False
        Me.uiCounter7Name.Name = "uiCounter7Name"
        Me.uiCounter7Name.TextBoxMaxLength = 32767
        Me.uiCounter7Name.TextBoxReadOnly = False
        Me.uiCounter7Name.TextBoxSize = New System.Drawing.Size(199, 20)
        Me.uiCounter7Name.UserLabelTextBox = True
        '
        'uiCounter5Group
        '
        Me.uiCounter5Group.Controls.Add(Me.uiCounter5Count)
        Me.uiCounter5Group.Controls.Add(Me.uiCounter5Name)
        Me.uiCounter5Group.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiCounter5Group, "uiCounter5Group")
        Me.uiCounter5Group.Name = "uiCounter5Group"
        Me.uiCounter5Group.TabStop = False
        '
        'uiCounter5Count
        '
        Me.uiCounter5Count.AllowUpDownArrows = True
        Me.uiCounter5Count.AlternateUnitFormat = Nothing
        resources.ApplyResources(Me.uiCounter5Count, "uiCounter5Count")
        Me.uiCounter5Count.DeviceData = Nothing
        Me.uiCounter5Count.DeviceFormat = Nothing
        Me.uiCounter5Count.DeviceNumIncrement = Nothing
        Me.uiCounter5Count.DeviceNumMax = Nothing
        Me.uiCounter5Count.DeviceNumMin = Nothing
        Me.uiCounter5Count.DeviceNumZeroAllowed = False
        Me.uiCounter5Count.HideUnit = False
        Me.uiCounter5Count.IgnoreDeviceAndSettingsRead = False
        Me.uiCounter5Count.IsValidObject = False
        Me.uiCounter5Count.Name = "uiCounter5Count"
        Me.uiCounter5Count.SpecialAltDisplayUnit = Nothing
        Me.uiCounter5Count.SpecialDisplayUnit = Nothing
        Me.uiCounter5Count.TextBoxReadOnly = False
        Me.uiCounter5Count.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiCounter5Count.TextBoxSize = New System.Drawing.Size(81, 20)
        Me.uiCounter5Count.Unit = Nothing
        Me.uiCounter5Count.UnitFormat = Nothing
        Me.uiCounter5Count.UseSpecialDisplayUnit = False
        '
        'uiCounter5Name
        '
        resources.ApplyResources(Me.uiCounter5Name, "uiCounter5Name")
        Me.uiCounter5Name.DeviceData = ""
        Me.uiCounter5Name.IsValidObject = False
        Me.uiCounter5Name.Name = "uiCounter5Name"
        Me.uiCounter5Name.TextBoxMaxLength = 32767
        Me.uiCounter5Name.TextBoxReadOnly = False
        Me.uiCounter5Name.TextBoxSize = New System.Drawing.Size(199, 20)
        Me.uiCounter5Name.UserLabelTextBox = True
        '
        'FlowLayoutPanel1
        '
        resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
        Me.FlowLayoutPanel1.Controls.Add(Me.uiTitle)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiMsgLabel1)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiMsgLabel2)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        '
        'FlowLayoutPanel2
        '
        resources.ApplyResources(Me.FlowLayoutPanel2, "FlowLayoutPanel2")
        Me.FlowLayoutPanel2.Controls.Add(Me.FlowLayoutPanel1)
        Me.FlowLayoutPanel2.Controls.Add(Me.uiMainPanel)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        '
        'LogicCountersView
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.FlowLayoutPanel2)
        Me.Name = "LogicCountersView"
        Me.TabText = "<Logic Counters View>"
        Me.uiCounter1Group.ResumeLayout(False)
        Me.uiCounter1Group.PerformLayout()
        Me.uiMainPanel.ResumeLayout(False)
        Me.uiCounter2Group.ResumeLayout(False)
        Me.uiCounter2Group.PerformLayout()
        Me.uiCounter8Group.ResumeLayout(False)
        Me.uiCounter8Group.PerformLayout()
        Me.uiCounter6Group.ResumeLayout(False)
        Me.uiCounter6Group.PerformLayout()
        Me.uiCounter4Group.ResumeLayout(False)
        Me.uiCounter4Group.PerformLayout()
        Me.uiCounter3Group.ResumeLayout(False)
        Me.uiCounter3Group.PerformLayout()
        Me.uiCounter7Group.ResumeLayout(False)
        Me.uiCounter7Group.PerformLayout()
        Me.uiCounter5Group.ResumeLayout(False)
        Me.uiCounter5Group.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.FlowLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
