<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LogicTimersView
    Inherits MainLibrary.BaseSettingsView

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LogicTimersView))
        Me.BaslerLabel = New IXSATRO.CustomControls.BaslerTitle()
        Me.uiTimer1 = New IXSATRO.CustomControls.NumericTextBox()
        Me.uiTimer1Label = New IXSATRO.CustomControls.BaslerLabel()
        Me.uiTimer1NameLabel = New IXSATRO.CustomControls.BaslerLabel()
        Me.uiTimer1Name = New IXSATRO.CustomControls.BaslerTextBox()
        Me.uiTimer9 = New IXSATRO.CustomControls.NumericTextBox()
        Me.uiTimer9Label = New IXSATRO.CustomControls.BaslerLabel()
        Me.uiTimer9NameLabel = New IXSATRO.CustomControls.BaslerLabel()
        Me.uiTimer9Name = New IXSATRO.CustomControls.BaslerTextBox()
        Me.uiTimer10 = New IXSATRO.CustomControls.NumericTextBox()
        Me.uiTimer10Label = New IXSATRO.CustomControls.BaslerLabel()
        Me.uiTimer10NameLabel = New IXSATRO.CustomControls.BaslerLabel()
        Me.uiTimer10Name = New IXSATRO.CustomControls.BaslerTextBox()
        Me.uiTimer2 = New IXSATRO.CustomControls.NumericTextBox()
        Me.uiTimer2Label = New IXSATRO.CustomControls.BaslerLabel()
        Me.uiTimer2NameLabel = New IXSATRO.CustomControls.BaslerLabel()
        Me.uiTimer2Name = New IXSATRO.CustomControls.BaslerTextBox()
        Me.uiTimer3 = New IXSATRO.CustomControls.NumericTextBox()
        Me.uiTimer3Label = New IXSATRO.CustomControls.BaslerLabel()
        Me.uiTimer3NameLabel = New IXSATRO.CustomControls.BaslerLabel()
        Me.uiTimer3Name = New IXSATRO.CustomControls.BaslerTextBox()
        Me.uiTimer4 = New IXSATRO.CustomControls.NumericTextBox()
        Me.uiTimer4Label = New IXSATRO.CustomControls.BaslerLabel()
        Me.uiTimer4NameLabel = New IXSATRO.CustomControls.BaslerLabel()
        Me.uiTimer4Name = New IXSATRO.CustomControls.BaslerTextBox()
        Me.uiTimer5 = New IXSATRO.CustomControls.NumericTextBox()
        Me.uiTimer5Label = New IXSATRO.CustomControls.BaslerLabel()
        Me.uiTimer5NameLabel = New IXSATRO.CustomControls.BaslerLabel()
        Me.uiTimer5Name = New IXSATRO.CustomControls.BaslerTextBox()
        Me.uiTimer6 = New IXSATRO.CustomControls.NumericTextBox()
        Me.uiTimer6Label = New IXSATRO.CustomControls.BaslerLabel()
        Me.uiTimer6NameLabel = New IXSATRO.CustomControls.BaslerLabel()
        Me.uiTimer6Name = New IXSATRO.CustomControls.BaslerTextBox()
        Me.uiTimer7 = New IXSATRO.CustomControls.NumericTextBox()
        Me.uiTimer7Label = New IXSATRO.CustomControls.BaslerLabel()
        Me.uiTimer7NameLabel = New IXSATRO.CustomControls.BaslerLabel()
        Me.uiTimer7Name = New IXSATRO.CustomControls.BaslerTextBox()
        Me.uiTimer8 = New IXSATRO.CustomControls.NumericTextBox()
        Me.uiTimer8Label = New IXSATRO.CustomControls.BaslerLabel()
        Me.uiTimer8NameLabel = New IXSATRO.CustomControls.BaslerLabel()
        Me.uiTimer8Name = New IXSATRO.CustomControls.BaslerTextBox()
        Me.uiMsgLabel1 = New System.Windows.Forms.Label()
        Me.uiMsgLabel2 = New System.Windows.Forms.Label()
        Me.uiTimer1Group = New IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiTimer5Group = New IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiTimer3Group = New IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiTimer7Group = New IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiTimer9Group = New IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiTimer10Group = New IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiTimer8Group = New IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiTimer4Group = New IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiTimer6Group = New IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiTimer2Group = New IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiTimer1Group.SuspendLayout()
        Me.uiTimer5Group.SuspendLayout()
        Me.uiTimer3Group.SuspendLayout()
        Me.uiTimer7Group.SuspendLayout()
        Me.uiTimer9Group.SuspendLayout()
        Me.uiTimer10Group.SuspendLayout()
        Me.uiTimer8Group.SuspendLayout()
        Me.uiTimer4Group.SuspendLayout()
        Me.uiTimer6Group.SuspendLayout()
        Me.uiTimer2Group.SuspendLayout()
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
        'BaslerLabel
        '
        resources.ApplyResources(Me.BaslerLabel, "BaslerLabel")
        Me.BaslerLabel.Name = "BaslerLabel"
        '
        'uiTimer1
        '
        Me.uiTimer1.AllowUpDownArrows = True
        Me.uiTimer1.Description = ""
        Me.uiTimer1.DeviceData = Nothing
        Me.uiTimer1.DeviceFormat = Nothing
        Me.uiTimer1.DeviceNumIncrement = Nothing
        Me.uiTimer1.DeviceNumMax = Nothing
        Me.uiTimer1.DeviceNumMin = Nothing
        Me.uiTimer1.DeviceNumZeroAllowed = False
        resources.ApplyResources(Me.uiTimer1, "uiTimer1")
        Me.uiTimer1.IgnoreDeviceAndSettingsRead = False
        Me.uiTimer1.IsValidObject = False
        Me.uiTimer1.Name = "uiTimer1"
        Me.uiTimer1.Unit = Nothing
        '
        'uiTimer1Label
        '
        resources.ApplyResources(Me.uiTimer1Label, "uiTimer1Label")
        Me.uiTimer1Label.Name = "uiTimer1Label"
        '
        'uiTimer1NameLabel
        '
        resources.ApplyResources(Me.uiTimer1NameLabel, "uiTimer1NameLabel")
        Me.uiTimer1NameLabel.Name = "uiTimer1NameLabel"
        '
        'uiTimer1Name
        '
        Me.uiTimer1Name.Description = ""
        Me.uiTimer1Name.DeviceData = ""
        resources.ApplyResources(Me.uiTimer1Name, "uiTimer1Name")
        Me.uiTimer1Name.IsValidObject = False
        Me.uiTimer1Name.Name = "uiTimer1Name"
        '
        'uiTimer9
        '
        Me.uiTimer9.AllowUpDownArrows = True
        Me.uiTimer9.Description = ""
        Me.uiTimer9.DeviceData = Nothing
        Me.uiTimer9.DeviceFormat = Nothing
        Me.uiTimer9.DeviceNumIncrement = Nothing
        Me.uiTimer9.DeviceNumMax = Nothing
        Me.uiTimer9.DeviceNumMin = Nothing
        Me.uiTimer9.DeviceNumZeroAllowed = False
        resources.ApplyResources(Me.uiTimer9, "uiTimer9")
        Me.uiTimer9.IgnoreDeviceAndSettingsRead = False
        Me.uiTimer9.IsValidObject = False
        Me.uiTimer9.Name = "uiTimer9"
        Me.uiTimer9.Unit = Nothing
        '
        'uiTimer9Label
        '
        resources.ApplyResources(Me.uiTimer9Label, "uiTimer9Label")
        Me.uiTimer9Label.Name = "uiTimer9Label"
        '
        'uiTimer9NameLabel
        '
        resources.ApplyResources(Me.uiTimer9NameLabel, "uiTimer9NameLabel")
        Me.uiTimer9NameLabel.Name = "uiTimer9NameLabel"
        '
        'uiTimer9Name
        '
        Me.uiTimer9Name.Description = ""
        Me.uiTimer9Name.DeviceData = ""
        resources.ApplyResources(Me.uiTimer9Name, "uiTimer9Name")
        Me.uiTimer9Name.IsValidObject = False
        Me.uiTimer9Name.Name = "uiTimer9Name"
        '
        'uiTimer10
        '
        Me.uiTimer10.AllowUpDownArrows = True
        Me.uiTimer10.Description = ""
        Me.uiTimer10.DeviceData = Nothing
        Me.uiTimer10.DeviceFormat = Nothing
        Me.uiTimer10.DeviceNumIncrement = Nothing
        Me.uiTimer10.DeviceNumMax = Nothing
        Me.uiTimer10.DeviceNumMin = Nothing
        Me.uiTimer10.DeviceNumZeroAllowed = False
        resources.ApplyResources(Me.uiTimer10, "uiTimer10")
        Me.uiTimer10.IgnoreDeviceAndSettingsRead = False
        Me.uiTimer10.IsValidObject = False
        Me.uiTimer10.Name = "uiTimer10"
        Me.uiTimer10.Unit = Nothing
        '
        'uiTimer10Label
        '
        resources.ApplyResources(Me.uiTimer10Label, "uiTimer10Label")
        Me.uiTimer10Label.Name = "uiTimer10Label"
        '
        'uiTimer10NameLabel
        '
        resources.ApplyResources(Me.uiTimer10NameLabel, "uiTimer10NameLabel")
        Me.uiTimer10NameLabel.Name = "uiTimer10NameLabel"
        '
        'uiTimer10Name
        '
        Me.uiTimer10Name.Description = ""
        Me.uiTimer10Name.DeviceData = ""
        resources.ApplyResources(Me.uiTimer10Name, "uiTimer10Name")
        Me.uiTimer10Name.IsValidObject = False
        Me.uiTimer10Name.Name = "uiTimer10Name"
        '
        'uiTimer2
        '
        Me.uiTimer2.AllowUpDownArrows = True
        Me.uiTimer2.Description = ""
        Me.uiTimer2.DeviceData = Nothing
        Me.uiTimer2.DeviceFormat = Nothing
        Me.uiTimer2.DeviceNumIncrement = Nothing
        Me.uiTimer2.DeviceNumMax = Nothing
        Me.uiTimer2.DeviceNumMin = Nothing
        Me.uiTimer2.DeviceNumZeroAllowed = False
        resources.ApplyResources(Me.uiTimer2, "uiTimer2")
        Me.uiTimer2.IgnoreDeviceAndSettingsRead = False
        Me.uiTimer2.IsValidObject = False
        Me.uiTimer2.Name = "uiTimer2"
        Me.uiTimer2.Unit = Nothing
        '
        'uiTimer2Label
        '
        resources.ApplyResources(Me.uiTimer2Label, "uiTimer2Label")
        Me.uiTimer2Label.Name = "uiTimer2Label"
        '
        'uiTimer2NameLabel
        '
        resources.ApplyResources(Me.uiTimer2NameLabel, "uiTimer2NameLabel")
        Me.uiTimer2NameLabel.Name = "uiTimer2NameLabel"
        '
        'uiTimer2Name
        '
        Me.uiTimer2Name.Description = ""
        Me.uiTimer2Name.DeviceData = ""
        resources.ApplyResources(Me.uiTimer2Name, "uiTimer2Name")
        Me.uiTimer2Name.IsValidObject = False
        Me.uiTimer2Name.Name = "uiTimer2Name"
        '
        'uiTimer3
        '
        Me.uiTimer3.AllowUpDownArrows = True
        Me.uiTimer3.Description = ""
        Me.uiTimer3.DeviceData = Nothing
        Me.uiTimer3.DeviceFormat = Nothing
        Me.uiTimer3.DeviceNumIncrement = Nothing
        Me.uiTimer3.DeviceNumMax = Nothing
        Me.uiTimer3.DeviceNumMin = Nothing
        Me.uiTimer3.DeviceNumZeroAllowed = False
        resources.ApplyResources(Me.uiTimer3, "uiTimer3")
        Me.uiTimer3.IgnoreDeviceAndSettingsRead = False
        Me.uiTimer3.IsValidObject = False
        Me.uiTimer3.Name = "uiTimer3"
        Me.uiTimer3.Unit = Nothing
        '
        'uiTimer3Label
        '
        resources.ApplyResources(Me.uiTimer3Label, "uiTimer3Label")
        Me.uiTimer3Label.Name = "uiTimer3Label"
        '
        'uiTimer3NameLabel
        '
        resources.ApplyResources(Me.uiTimer3NameLabel, "uiTimer3NameLabel")
        Me.uiTimer3NameLabel.Name = "uiTimer3NameLabel"
        '
        'uiTimer3Name
        '
        Me.uiTimer3Name.Description = ""
        Me.uiTimer3Name.DeviceData = ""
        resources.ApplyResources(Me.uiTimer3Name, "uiTimer3Name")
        Me.uiTimer3Name.IsValidObject = False
        Me.uiTimer3Name.Name = "uiTimer3Name"
        '
        'uiTimer4
        '
        Me.uiTimer4.AllowUpDownArrows = True
        Me.uiTimer4.Description = ""
        Me.uiTimer4.DeviceData = Nothing
        Me.uiTimer4.DeviceFormat = Nothing
        Me.uiTimer4.DeviceNumIncrement = Nothing
        Me.uiTimer4.DeviceNumMax = Nothing
        Me.uiTimer4.DeviceNumMin = Nothing
        Me.uiTimer4.DeviceNumZeroAllowed = False
        resources.ApplyResources(Me.uiTimer4, "uiTimer4")
        Me.uiTimer4.IgnoreDeviceAndSettingsRead = False
        Me.uiTimer4.IsValidObject = False
        Me.uiTimer4.Name = "uiTimer4"
        Me.uiTimer4.Unit = Nothing
        '
        'uiTimer4Label
        '
        resources.ApplyResources(Me.uiTimer4Label, "uiTimer4Label")
        Me.uiTimer4Label.Name = "uiTimer4Label"
        '
        'uiTimer4NameLabel
        '
        resources.ApplyResources(Me.uiTimer4NameLabel, "uiTimer4NameLabel")
        Me.uiTimer4NameLabel.Name = "uiTimer4NameLabel"
        '
        'uiTimer4Name
        '
        Me.uiTimer4Name.Description = ""
        Me.uiTimer4Name.DeviceData = ""
        resources.ApplyResources(Me.uiTimer4Name, "uiTimer4Name")
        Me.uiTimer4Name.IsValidObject = False
        Me.uiTimer4Name.Name = "uiTimer4Name"
        '
        'uiTimer5
        '
        Me.uiTimer5.AllowUpDownArrows = True
        Me.uiTimer5.Description = ""
        Me.uiTimer5.DeviceData = Nothing
        Me.uiTimer5.DeviceFormat = Nothing
        Me.uiTimer5.DeviceNumIncrement = Nothing
        Me.uiTimer5.DeviceNumMax = Nothing
        Me.uiTimer5.DeviceNumMin = Nothing
        Me.uiTimer5.DeviceNumZeroAllowed = False
        resources.ApplyResources(Me.uiTimer5, "uiTimer5")
        Me.uiTimer5.IgnoreDeviceAndSettingsRead = False
        Me.uiTimer5.IsValidObject = False
        Me.uiTimer5.Name = "uiTimer5"
        Me.uiTimer5.Unit = Nothing
        '
        'uiTimer5Label
        '
        resources.ApplyResources(Me.uiTimer5Label, "uiTimer5Label")
        Me.uiTimer5Label.Name = "uiTimer5Label"
        '
        'uiTimer5NameLabel
        '
        resources.ApplyResources(Me.uiTimer5NameLabel, "uiTimer5NameLabel")
        Me.uiTimer5NameLabel.Name = "uiTimer5NameLabel"
        '
        'uiTimer5Name
        '
        Me.uiTimer5Name.Description = ""
        Me.uiTimer5Name.DeviceData = ""
        resources.ApplyResources(Me.uiTimer5Name, "uiTimer5Name")
        Me.uiTimer5Name.IsValidObject = False
        Me.uiTimer5Name.Name = "uiTimer5Name"
        '
        'uiTimer6
        '
        Me.uiTimer6.AllowUpDownArrows = True
        Me.uiTimer6.Description = ""
        Me.uiTimer6.DeviceData = Nothing
        Me.uiTimer6.DeviceFormat = Nothing
        Me.uiTimer6.DeviceNumIncrement = Nothing
        Me.uiTimer6.DeviceNumMax = Nothing
        Me.uiTimer6.DeviceNumMin = Nothing
        Me.uiTimer6.DeviceNumZeroAllowed = False
        resources.ApplyResources(Me.uiTimer6, "uiTimer6")
        Me.uiTimer6.IgnoreDeviceAndSettingsRead = False
        Me.uiTimer6.IsValidObject = False
        Me.uiTimer6.Name = "uiTimer6"
        Me.uiTimer6.Unit = Nothing
        '
        'uiTimer6Label
        '
        resources.ApplyResources(Me.uiTimer6Label, "uiTimer6Label")
        Me.uiTimer6Label.Name = "uiTimer6Label"
        '
        'uiTimer6NameLabel
        '
        resources.ApplyResources(Me.uiTimer6NameLabel, "uiTimer6NameLabel")
        Me.uiTimer6NameLabel.Name = "uiTimer6NameLabel"
        '
        'uiTimer6Name
        '
        Me.uiTimer6Name.Description = ""
        Me.uiTimer6Name.DeviceData = ""
        resources.ApplyResources(Me.uiTimer6Name, "uiTimer6Name")
        Me.uiTimer6Name.IsValidObject = False
        Me.uiTimer6Name.Name = "uiTimer6Name"
        '
        'uiTimer7
        '
        Me.uiTimer7.AllowUpDownArrows = True
        Me.uiTimer7.Description = ""
        Me.uiTimer7.DeviceData = Nothing
        Me.uiTimer7.DeviceFormat = Nothing
        Me.uiTimer7.DeviceNumIncrement = Nothing
        Me.uiTimer7.DeviceNumMax = Nothing
        Me.uiTimer7.DeviceNumMin = Nothing
        Me.uiTimer7.DeviceNumZeroAllowed = False
        resources.ApplyResources(Me.uiTimer7, "uiTimer7")
        Me.uiTimer7.IgnoreDeviceAndSettingsRead = False
        Me.uiTimer7.IsValidObject = False
        Me.uiTimer7.Name = "uiTimer7"
        Me.uiTimer7.Unit = Nothing
        '
        'uiTimer7Label
        '
        resources.ApplyResources(Me.uiTimer7Label, "uiTimer7Label")
        Me.uiTimer7Label.Name = "uiTimer7Label"
        '
        'uiTimer7NameLabel
        '
        resources.ApplyResources(Me.uiTimer7NameLabel, "uiTimer7NameLabel")
        Me.uiTimer7NameLabel.Name = "uiTimer7NameLabel"
        '
        'uiTimer7Name
        '
        Me.uiTimer7Name.Description = ""
        Me.uiTimer7Name.DeviceData = ""
        resources.ApplyResources(Me.uiTimer7Name, "uiTimer7Name")
        Me.uiTimer7Name.IsValidObject = False
        Me.uiTimer7Name.Name = "uiTimer7Name"
        '
        'uiTimer8
        '
        Me.uiTimer8.AllowUpDownArrows = True
        Me.uiTimer8.Description = ""
        Me.uiTimer8.DeviceData = Nothing
        Me.uiTimer8.DeviceFormat = Nothing
        Me.uiTimer8.DeviceNumIncrement = Nothing
        Me.uiTimer8.DeviceNumMax = Nothing
        Me.uiTimer8.DeviceNumMin = Nothing
        Me.uiTimer8.DeviceNumZeroAllowed = False
        resources.ApplyResources(Me.uiTimer8, "uiTimer8")
        Me.uiTimer8.IgnoreDeviceAndSettingsRead = False
        Me.uiTimer8.IsValidObject = False
        Me.uiTimer8.Name = "uiTimer8"
        Me.uiTimer8.Unit = Nothing
        '
        'uiTimer8Label
        '
        resources.ApplyResources(Me.uiTimer8Label, "uiTimer8Label")
        Me.uiTimer8Label.Name = "uiTimer8Label"
        '
        'uiTimer8NameLabel
        '
        resources.ApplyResources(Me.uiTimer8NameLabel, "uiTimer8NameLabel")
        Me.uiTimer8NameLabel.Name = "uiTimer8NameLabel"
        '
        'uiTimer8Name
        '
        Me.uiTimer8Name.Description = ""
        Me.uiTimer8Name.DeviceData = ""
        resources.ApplyResources(Me.uiTimer8Name, "uiTimer8Name")
        Me.uiTimer8Name.IsValidObject = False
        Me.uiTimer8Name.Name = "uiTimer8Name"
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
        'uiTimer1Group
        '
        Me.uiTimer1Group.Controls.Add(Me.uiTimer1Name)
        Me.uiTimer1Group.Controls.Add(Me.uiTimer1)
        Me.uiTimer1Group.Controls.Add(Me.uiTimer1Label)
        Me.uiTimer1Group.Controls.Add(Me.uiTimer1NameLabel)
        Me.uiTimer1Group.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiTimer1Group, "uiTimer1Group")
        Me.uiTimer1Group.Name = "uiTimer1Group"
        Me.uiTimer1Group.TabStop = False
        '
        'uiTimer5Group
        '
        Me.uiTimer5Group.Controls.Add(Me.uiTimer5Name)
        Me.uiTimer5Group.Controls.Add(Me.uiTimer5)
        Me.uiTimer5Group.Controls.Add(Me.uiTimer5NameLabel)
        Me.uiTimer5Group.Controls.Add(Me.uiTimer5Label)
        Me.uiTimer5Group.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiTimer5Group, "uiTimer5Group")
        Me.uiTimer5Group.Name = "uiTimer5Group"
        Me.uiTimer5Group.TabStop = False
        '
        'uiTimer3Group
        '
        Me.uiTimer3Group.Controls.Add(Me.uiTimer3Name)
        Me.uiTimer3Group.Controls.Add(Me.uiTimer3)
        Me.uiTimer3Group.Controls.Add(Me.uiTimer3Label)
        Me.uiTimer3Group.Controls.Add(Me.uiTimer3NameLabel)
        Me.uiTimer3Group.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiTimer3Group, "uiTimer3Group")
        Me.uiTimer3Group.Name = "uiTimer3Group"
        Me.uiTimer3Group.TabStop = False
        '
        'uiTimer7Group
        '
        Me.uiTimer7Group.Controls.Add(Me.uiTimer7)
        Me.uiTimer7Group.Controls.Add(Me.uiTimer7Name)
        Me.uiTimer7Group.Controls.Add(Me.uiTimer7Label)
        Me.uiTimer7Group.Controls.Add(Me.uiTimer7NameLabel)
        Me.uiTimer7Group.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiTimer7Group, "uiTimer7Group")
        Me.uiTimer7Group.Name = "uiTimer7Group"
        Me.uiTimer7Group.TabStop = False
        '
        'uiTimer9Group
        '
        Me.uiTimer9Group.Controls.Add(Me.uiTimer9)
        Me.uiTimer9Group.Controls.Add(Me.uiTimer9Name)
        Me.uiTimer9Group.Controls.Add(Me.uiTimer9Label)
        Me.uiTimer9Group.Controls.Add(Me.uiTimer9NameLabel)
        Me.uiTimer9Group.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiTimer9Group, "uiTimer9Group")
        Me.uiTimer9Group.Name = "uiTimer9Group"
        Me.uiTimer9Group.TabStop = False
        '
        'uiTimer10Group
        '
        Me.uiTimer10Group.Controls.Add(Me.uiTimer10Name)
        Me.uiTimer10Group.Controls.Add(Me.uiTimer10)
        Me.uiTimer10Group.Controls.Add(Me.uiTimer10Label)
        Me.uiTimer10Group.Controls.Add(Me.uiTimer10NameLabel)
        Me.uiTimer10Group.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiTimer10Group, "uiTimer10Group")
        Me.uiTimer10Group.Name = "uiTimer10Group"
        Me.uiTimer10Group.TabStop = False
        '
        'uiTimer8Group
        '
        Me.uiTimer8Group.Controls.Add(Me.uiTimer8)
        Me.uiTimer8Group.Controls.Add(Me.uiTimer8Name)
        Me.uiTimer8Group.Controls.Add(Me.uiTimer8Label)
        Me.uiTimer8Group.Controls.Add(Me.uiTimer8NameLabel)
        Me.uiTimer8Group.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiTimer8Group, "uiTimer8Group")
        Me.uiTimer8Group.Name = "uiTimer8Group"
        Me.uiTimer8Group.TabStop = False
        '
        'uiTimer4Group
        '
        Me.uiTimer4Group.Controls.Add(Me.uiTimer4Name)
        Me.uiTimer4Group.Controls.Add(Me.uiTimer4)
        Me.uiTimer4Group.Controls.Add(Me.uiTimer4Label)
        Me.uiTimer4Group.Controls.Add(Me.uiTimer4NameLabel)
        Me.uiTimer4Group.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiTimer4Group, "uiTimer4Group")
        Me.uiTimer4Group.Name = "uiTimer4Group"
        Me.uiTimer4Group.TabStop = False
        '
        'uiTimer6Group
        '
        Me.uiTimer6Group.Controls.Add(Me.uiTimer6)
        Me.uiTimer6Group.Controls.Add(Me.uiTimer6Name)
        Me.uiTimer6Group.Controls.Add(Me.uiTimer6Label)
        Me.uiTimer6Group.Controls.Add(Me.uiTimer6NameLabel)
        Me.uiTimer6Group.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiTimer6Group, "uiTimer6Group")
        Me.uiTimer6Group.Name = "uiTimer6Group"
        Me.uiTimer6Group.TabStop = False
        '
        'uiTimer2Group
        '
        Me.uiTimer2Group.Controls.Add(Me.uiTimer2Name)
        Me.uiTimer2Group.Controls.Add(Me.uiTimer2)
        Me.uiTimer2Group.Controls.Add(Me.uiTimer2Label)
        Me.uiTimer2Group.Controls.Add(Me.uiTimer2NameLabel)
        Me.uiTimer2Group.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiTimer2Group, "uiTimer2Group")
        Me.uiTimer2Group.Name = "uiTimer2Group"
        Me.uiTimer2Group.TabStop = False
        '
        'LogicTimersView
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.uiTimer10Group)
        Me.Controls.Add(Me.uiTimer8Group)
        Me.Controls.Add(Me.uiTimer4Group)
        Me.Controls.Add(Me.uiTimer6Group)
        Me.Controls.Add(Me.uiTimer2Group)
        Me.Controls.Add(Me.uiTimer9Group)
        Me.Controls.Add(Me.uiTimer7Group)
        Me.Controls.Add(Me.uiTimer3Group)
        Me.Controls.Add(Me.uiTimer5Group)
        Me.Controls.Add(Me.uiTimer1Group)
        Me.Controls.Add(Me.uiMsgLabel2)
        Me.Controls.Add(Me.uiMsgLabel1)
        Me.Controls.Add(Me.BaslerLabel)
        Me.Name = "LogicTimersView"
        Me.uiTimer1Group.ResumeLayout(False)
        Me.uiTimer1Group.PerformLayout()
        Me.uiTimer5Group.ResumeLayout(False)
        Me.uiTimer5Group.PerformLayout()
        Me.uiTimer3Group.ResumeLayout(False)
        Me.uiTimer3Group.PerformLayout()
        Me.uiTimer7Group.ResumeLayout(False)
        Me.uiTimer7Group.PerformLayout()
        Me.uiTimer9Group.ResumeLayout(False)
        Me.uiTimer9Group.PerformLayout()
        Me.uiTimer10Group.ResumeLayout(False)
        Me.uiTimer10Group.PerformLayout()
        Me.uiTimer8Group.ResumeLayout(False)
        Me.uiTimer8Group.PerformLayout()
        Me.uiTimer4Group.ResumeLayout(False)
        Me.uiTimer4Group.PerformLayout()
        Me.uiTimer6Group.ResumeLayout(False)
        Me.uiTimer6Group.PerformLayout()
        Me.uiTimer2Group.ResumeLayout(False)
        Me.uiTimer2Group.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BaslerLabel As IXSATRO.CustomControls.BaslerTitle
    Friend WithEvents uiTimer1Name As IXSATRO.CustomControls.BaslerTextBox
    Friend WithEvents uiTimer1NameLabel As IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiTimer1 As IXSATRO.CustomControls.NumericTextBox
    Friend WithEvents uiTimer1Label As IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiTimer9 As IXSATRO.CustomControls.NumericTextBox
    Friend WithEvents uiTimer9Label As IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiTimer9NameLabel As IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiTimer9Name As IXSATRO.CustomControls.BaslerTextBox
    Friend WithEvents uiTimer10Label As IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiTimer10NameLabel As IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiTimer10Name As IXSATRO.CustomControls.BaslerTextBox
    Friend WithEvents uiTimer2Label As IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiTimer2NameLabel As IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiTimer2Name As IXSATRO.CustomControls.BaslerTextBox
    Friend WithEvents uiTimer3Label As IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiTimer3NameLabel As IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiTimer3Name As IXSATRO.CustomControls.BaslerTextBox
    Friend WithEvents uiTimer4Label As IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiTimer4NameLabel As IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiTimer4Name As IXSATRO.CustomControls.BaslerTextBox
    Friend WithEvents uiTimer5Label As IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiTimer5NameLabel As IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiTimer5Name As IXSATRO.CustomControls.BaslerTextBox
    Friend WithEvents uiTimer6Label As IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiTimer6NameLabel As IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiTimer6Name As IXSATRO.CustomControls.BaslerTextBox
    Friend WithEvents uiTimer7NameLabel As IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiTimer7Name As IXSATRO.CustomControls.BaslerTextBox
    Friend WithEvents uiTimer8NameLabel As IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiTimer10 As IXSATRO.CustomControls.NumericTextBox
    Friend WithEvents uiTimer2 As IXSATRO.CustomControls.NumericTextBox
    Friend WithEvents uiTimer3 As IXSATRO.CustomControls.NumericTextBox
    Friend WithEvents uiTimer4 As IXSATRO.CustomControls.NumericTextBox
    Friend WithEvents uiTimer5 As IXSATRO.CustomControls.NumericTextBox
    Friend WithEvents uiTimer6 As IXSATRO.CustomControls.NumericTextBox
    Friend WithEvents uiTimer7 As IXSATRO.CustomControls.NumericTextBox
    Friend WithEvents uiTimer7Label As IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiTimer8 As IXSATRO.CustomControls.NumericTextBox
    Friend WithEvents uiTimer8Label As IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiTimer8Name As IXSATRO.CustomControls.BaslerTextBox
    Friend WithEvents uiMsgLabel1 As System.Windows.Forms.Label
    Friend WithEvents uiMsgLabel2 As System.Windows.Forms.Label
    Friend WithEvents uiTimer1Group As IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiTimer5Group As IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiTimer3Group As IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiTimer7Group As IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiTimer9Group As IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiTimer10Group As IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiTimer8Group As IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiTimer4Group As IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiTimer6Group As IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiTimer2Group As IXSATRO.CustomControls.BaslerGroupBox
End Class
