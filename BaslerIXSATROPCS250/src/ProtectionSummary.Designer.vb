Partial Class ProtectionSummary
    Inherits Basler.IXSATRO.MainLibrary.BaseSettingsView

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Label1 = New Basler.IXSATRO.CustomControls.BaslerTitle()
        Me.BaslerResizingPanel1 = New Basler.IXSATRO.CustomControls.BaslerPanel()
        Me.uiCurrentDifferentialGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.ui87_1Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.BaslerResizingLabel1 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui87N_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui87_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiPowerGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.ui40ZLED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui32_2Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui40QLED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiPowerMode1 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui32_1Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui32_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui32_2LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiCurrentGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.ui51_7Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui37_1Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui51_6Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui51_3Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui51_5Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui51_2Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui51_4Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui51_1Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui51_7LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiCurrentMode1 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui50_6Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui50_3Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui50_5Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui50_2Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui50_4Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui50_1Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui51_6LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui37_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui51_5LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiCurrentMode2 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui51_4LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui50_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui51_3LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui50_2LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui51_2LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui50_3LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui51_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui50_4LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui50_5LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui50_6LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiBreakerFailureGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.ui50BFLED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiReclosingGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.uiReclose4LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiReclose3LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiReclose2LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiReclose1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiFrequencyGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.ui81_8Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui81_4Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui81_7Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui81_5Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui81_6Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiFrequencyMode1 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui81_3Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui81_1Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui81_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui81_8LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui81_2Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui81_7LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiFrequencyMode2 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui81_6LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui81_5LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui81_2LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui81_4LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui81_3LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiVoltageGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.ui59X_4Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui27X_4Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui59X_3Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiVoltageMode1 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui59X_2Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui27X_3Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui59X_1Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiVoltageMode2 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui27X_2Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui27X_4LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui24LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui27X_1Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui27X_3LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui27P_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui27P_2LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui27P_3LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui59X_4LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui27P_5LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui59X_3LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui27P_4LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui59X_2LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui59P_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui59X_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui59P_4LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui59P_2LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui27X_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui59P_3LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui59P_4Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui59P_3Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui59P_2Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui59P_1Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui25LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui27P_5Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui27P_4Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui27P_3Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui27P_2Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui27X_2LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui27P_1Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiLegend1Group = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
        Me.uiLegend4 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiLegend1 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiLegend3 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiLegend2 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.BaslerResizingPanel1.SuspendLayout()
        Me.uiCurrentDifferentialGroup.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.uiPowerGroup.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.uiCurrentGroup.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.uiBreakerFailureGroup.SuspendLayout()
        Me.uiReclosingGroup.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.uiFrequencyGroup.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.uiVoltageGroup.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.uiLegend1Group.SuspendLayout()
        Me.TableLayoutPanel7.SuspendLayout()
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
        Me.uiToolTipController.AppearanceTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.uiToolTipController.AppearanceTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.uiToolTipController.AppearanceTitle.Options.UseFont = True
        Me.uiToolTipController.AppearanceTitle.Options.UseForeColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.Location = New System.Drawing.Point(12, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(170, 20)
        Me.Label1.TabIndex = 37
        Me.Label1.Text = "Protection Summary"
        '
        'BaslerResizingPanel1
        '
        Me.BaslerResizingPanel1.ContainerIgnoreInvisibleControlSize = CType(3, Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType)
        Me.BaslerResizingPanel1.ContainerNumberofColumns = 3
        Me.BaslerResizingPanel1.Controls.Add(Me.uiCurrentDifferentialGroup)
        Me.BaslerResizingPanel1.Controls.Add(Me.uiPowerGroup)
        Me.BaslerResizingPanel1.Controls.Add(Me.uiCurrentGroup)
        Me.BaslerResizingPanel1.Controls.Add(Me.uiBreakerFailureGroup)
        Me.BaslerResizingPanel1.Controls.Add(Me.uiReclosingGroup)
        Me.BaslerResizingPanel1.Controls.Add(Me.uiFrequencyGroup)
        Me.BaslerResizingPanel1.Controls.Add(Me.uiVoltageGroup)
        Me.BaslerResizingPanel1.Controls.Add(Me.uiLegend1Group)
        Me.BaslerResizingPanel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BaslerResizingPanel1.Location = New System.Drawing.Point(12, 40)
        Me.BaslerResizingPanel1.Name = "BaslerResizingPanel1"
        Me.BaslerResizingPanel1.Size = New System.Drawing.Size(850, 538)
        Me.BaslerResizingPanel1.TabIndex = 38
        '
        'uiCurrentDifferentialGroup
        '
        Me.uiCurrentDifferentialGroup.ColumnNumber = 2
        Me.uiCurrentDifferentialGroup.Controls.Add(Me.TableLayoutPanel3)
        Me.uiCurrentDifferentialGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiCurrentDifferentialGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiCurrentDifferentialGroup.Location = New System.Drawing.Point(292, 55)
        Me.uiCurrentDifferentialGroup.Name = "uiCurrentDifferentialGroup"
        Me.uiCurrentDifferentialGroup.Size = New System.Drawing.Size(189, 88)
        Me.uiCurrentDifferentialGroup.TabIndex = 79
        Me.uiCurrentDifferentialGroup.TabStop = False
        Me.uiCurrentDifferentialGroup.Text = "Current Differential"
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.AutoSize = True
        Me.TableLayoutPanel3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.Controls.Add(Me.ui87_1Mode, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.BaslerResizingLabel1, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.ui87N_1LED, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.ui87_1LED, 0, 1)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(16, 14)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 3
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(103, 58)
        Me.TableLayoutPanel3.TabIndex = 80
        '
        'ui87_1Mode
        '
        Me.ui87_1Mode.AutoSize = True
        Me.ui87_1Mode.ColumnNumber = 2
        Me.ui87_1Mode.Location = New System.Drawing.Point(57, 21)
        Me.ui87_1Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui87_1Mode.Name = "ui87_1Mode"
        Me.ui87_1Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui87_1Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui87_1Mode.TabIndex = 22
        Me.ui87_1Mode.Text = "~"
        '
        'BaslerResizingLabel1
        '
        Me.BaslerResizingLabel1.AutoSize = True
        Me.BaslerResizingLabel1.ColumnNumber = 2
        Me.BaslerResizingLabel1.Location = New System.Drawing.Point(57, 1)
        Me.BaslerResizingLabel1.Margin = New System.Windows.Forms.Padding(1)
        Me.BaslerResizingLabel1.Name = "BaslerResizingLabel1"
        Me.BaslerResizingLabel1.Padding = New System.Windows.Forms.Padding(1)
        Me.BaslerResizingLabel1.Size = New System.Drawing.Size(45, 18)
        Me.BaslerResizingLabel1.TabIndex = 1
        Me.BaslerResizingLabel1.Text = "Mode"
        '
        'ui87N_1LED
        '
        Me.ui87N_1LED.Description = "87N"
        Me.ui87N_1LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui87N_1LED.Location = New System.Drawing.Point(1, 41)
        Me.ui87N_1LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui87N_1LED.Name = "ui87N_1LED"
        Me.ui87N_1LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui87N_1LED.Size = New System.Drawing.Size(54, 16)
        Me.ui87N_1LED.SummaryLEDState = CType(0, Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates)
        Me.ui87N_1LED.TabIndex = 0
        '
        'ui87_1LED
        '
        Me.ui87_1LED.Description = "87"
        Me.ui87_1LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui87_1LED.Location = New System.Drawing.Point(1, 21)
        Me.ui87_1LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui87_1LED.Name = "ui87_1LED"
        Me.ui87_1LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui87_1LED.Size = New System.Drawing.Size(44, 16)
        Me.ui87_1LED.SummaryLEDState = CType(0, Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates)
        Me.ui87_1LED.TabIndex = 2
        '
        'uiPowerGroup
        '
        Me.uiPowerGroup.ColumnNumber = 2
        Me.uiPowerGroup.Controls.Add(Me.TableLayoutPanel6)
        Me.uiPowerGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiPowerGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiPowerGroup.Location = New System.Drawing.Point(274, 406)
        Me.uiPowerGroup.Name = "uiPowerGroup"
        Me.uiPowerGroup.Size = New System.Drawing.Size(228, 93)
        Me.uiPowerGroup.TabIndex = 78
        Me.uiPowerGroup.TabStop = False
        Me.uiPowerGroup.Text = "Power"
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.AutoSize = True
        Me.TableLayoutPanel6.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel6.ColumnCount = 3
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel6.Controls.Add(Me.ui40ZLED, 2, 2)
        Me.TableLayoutPanel6.Controls.Add(Me.ui32_2Mode, 1, 2)
        Me.TableLayoutPanel6.Controls.Add(Me.ui40QLED, 2, 1)
        Me.TableLayoutPanel6.Controls.Add(Me.uiPowerMode1, 1, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.ui32_1Mode, 1, 1)
        Me.TableLayoutPanel6.Controls.Add(Me.ui32_1LED, 0, 1)
        Me.TableLayoutPanel6.Controls.Add(Me.ui32_2LED, 0, 2)
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(18, 16)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 3
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(160, 60)
        Me.TableLayoutPanel6.TabIndex = 80
        '
        'ui40ZLED
        '
        Me.ui40ZLED.Description = "40Z"
        Me.ui40ZLED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui40ZLED.Location = New System.Drawing.Point(105, 41)
        Me.ui40ZLED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui40ZLED.Name = "ui40ZLED"
        Me.ui40ZLED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui40ZLED.Size = New System.Drawing.Size(52, 16)
        Me.ui40ZLED.SummaryLEDState = CType(0, Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates)
        Me.ui40ZLED.TabIndex = 1
        '
        'ui32_2Mode
        '
        Me.ui32_2Mode.AutoSize = True
        Me.ui32_2Mode.ColumnNumber = 2
        Me.ui32_2Mode.Location = New System.Drawing.Point(58, 41)
        Me.ui32_2Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui32_2Mode.Name = "ui32_2Mode"
        Me.ui32_2Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui32_2Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui32_2Mode.TabIndex = 23
        Me.ui32_2Mode.Text = "~"
        '
        'ui40QLED
        '
        Me.ui40QLED.Description = "40Q"
        Me.ui40QLED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui40QLED.Location = New System.Drawing.Point(105, 21)
        Me.ui40QLED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui40QLED.Name = "ui40QLED"
        Me.ui40QLED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui40QLED.Size = New System.Drawing.Size(54, 16)
        Me.ui40QLED.SummaryLEDState = CType(0, Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates)
        Me.ui40QLED.TabIndex = 0
        '
        'uiPowerMode1
        '
        Me.uiPowerMode1.AutoSize = True
        Me.uiPowerMode1.ColumnNumber = 2
        Me.uiPowerMode1.Location = New System.Drawing.Point(58, 1)
        Me.uiPowerMode1.Margin = New System.Windows.Forms.Padding(1)
        Me.uiPowerMode1.Name = "uiPowerMode1"
        Me.uiPowerMode1.Padding = New System.Windows.Forms.Padding(1)
        Me.uiPowerMode1.Size = New System.Drawing.Size(45, 18)
        Me.uiPowerMode1.TabIndex = 21
        Me.uiPowerMode1.Text = "Mode"
        '
        'ui32_1Mode
        '
        Me.ui32_1Mode.AutoSize = True
        Me.ui32_1Mode.ColumnNumber = 2
        Me.ui32_1Mode.Location = New System.Drawing.Point(58, 21)
        Me.ui32_1Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui32_1Mode.Name = "ui32_1Mode"
        Me.ui32_1Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui32_1Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui32_1Mode.TabIndex = 22
        Me.ui32_1Mode.Text = "~"
        '
        'ui32_1LED
        '
        Me.ui32_1LED.Description = "32-1"
        Me.ui32_1LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui32_1LED.Location = New System.Drawing.Point(1, 21)
        Me.ui32_1LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui32_1LED.Name = "ui32_1LED"
        Me.ui32_1LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui32_1LED.Size = New System.Drawing.Size(55, 16)
        Me.ui32_1LED.SummaryLEDState = CType(0, Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates)
        Me.ui32_1LED.TabIndex = 0
        '
        'ui32_2LED
        '
        Me.ui32_2LED.Description = "32-2"
        Me.ui32_2LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui32_2LED.Location = New System.Drawing.Point(1, 41)
        Me.ui32_2LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui32_2LED.Name = "ui32_2LED"
        Me.ui32_2LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui32_2LED.Size = New System.Drawing.Size(55, 16)
        Me.ui32_2LED.SummaryLEDState = CType(0, Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates)
        Me.ui32_2LED.TabIndex = 1
        '
        'uiCurrentGroup
        '
        Me.uiCurrentGroup.Controls.Add(Me.TableLayoutPanel1)
        Me.uiCurrentGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiCurrentGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiCurrentGroup.Location = New System.Drawing.Point(20, 10)
        Me.uiCurrentGroup.Name = "uiCurrentGroup"
        Me.uiCurrentGroup.Size = New System.Drawing.Size(240, 226)
        Me.uiCurrentGroup.TabIndex = 72
        Me.uiCurrentGroup.TabStop = False
        Me.uiCurrentGroup.Text = "Current"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.ui51_7Mode, 3, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.ui37_1Mode, 1, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.ui51_6Mode, 3, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.ui51_3Mode, 3, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.ui51_5Mode, 3, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.ui51_2Mode, 3, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.ui51_4Mode, 3, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.ui51_1Mode, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.ui51_7LED, 2, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.uiCurrentMode1, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ui50_6Mode, 1, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.ui50_3Mode, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.ui50_5Mode, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.ui50_2Mode, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.ui50_4Mode, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.ui50_1Mode, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.ui51_6LED, 2, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.ui37_1LED, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.ui51_5LED, 2, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.uiCurrentMode2, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ui51_4LED, 2, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.ui50_1LED, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.ui51_3LED, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.ui50_2LED, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.ui51_2LED, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.ui50_3LED, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.ui51_1LED, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.ui50_4LED, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.ui50_5LED, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.ui50_6LED, 0, 6)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(14, 21)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 8
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(208, 160)
        Me.TableLayoutPanel1.TabIndex = 80
        '
        'ui51_7Mode
        '
        Me.ui51_7Mode.AutoSize = True
        Me.ui51_7Mode.ColumnNumber = 2
        Me.ui51_7Mode.Location = New System.Drawing.Point(162, 141)
        Me.ui51_7Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui51_7Mode.Name = "ui51_7Mode"
        Me.ui51_7Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui51_7Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui51_7Mode.TabIndex = 36
        Me.ui51_7Mode.Text = "~"
        '
        'ui37_1Mode
        '
        Me.ui37_1Mode.AutoSize = True
        Me.ui37_1Mode.ColumnNumber = 2
        Me.ui37_1Mode.Location = New System.Drawing.Point(58, 141)
        Me.ui37_1Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui37_1Mode.Name = "ui37_1Mode"
        Me.ui37_1Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui37_1Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui37_1Mode.TabIndex = 23
        Me.ui37_1Mode.Text = "~"
        '
        'ui51_6Mode
        '
        Me.ui51_6Mode.AutoSize = True
        Me.ui51_6Mode.ColumnNumber = 2
        Me.ui51_6Mode.Location = New System.Drawing.Point(162, 121)
        Me.ui51_6Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui51_6Mode.Name = "ui51_6Mode"
        Me.ui51_6Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui51_6Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui51_6Mode.TabIndex = 30
        Me.ui51_6Mode.Text = "~"
        '
        'ui51_3Mode
        '
        Me.ui51_3Mode.AutoSize = True
        Me.ui51_3Mode.ColumnNumber = 2
        Me.ui51_3Mode.Location = New System.Drawing.Point(162, 61)
        Me.ui51_3Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui51_3Mode.Name = "ui51_3Mode"
        Me.ui51_3Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui51_3Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui51_3Mode.TabIndex = 31
        Me.ui51_3Mode.Text = "~"
        '
        'ui51_5Mode
        '
        Me.ui51_5Mode.AutoSize = True
        Me.ui51_5Mode.ColumnNumber = 2
        Me.ui51_5Mode.Location = New System.Drawing.Point(162, 101)
        Me.ui51_5Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui51_5Mode.Name = "ui51_5Mode"
        Me.ui51_5Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui51_5Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui51_5Mode.TabIndex = 29
        Me.ui51_5Mode.Text = "~"
        '
        'ui51_2Mode
        '
        Me.ui51_2Mode.AutoSize = True
        Me.ui51_2Mode.ColumnNumber = 2
        Me.ui51_2Mode.Location = New System.Drawing.Point(162, 41)
        Me.ui51_2Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui51_2Mode.Name = "ui51_2Mode"
        Me.ui51_2Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui51_2Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui51_2Mode.TabIndex = 32
        Me.ui51_2Mode.Text = "~"
        '
        'ui51_4Mode
        '
        Me.ui51_4Mode.AutoSize = True
        Me.ui51_4Mode.ColumnNumber = 2
        Me.ui51_4Mode.Location = New System.Drawing.Point(162, 81)
        Me.ui51_4Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui51_4Mode.Name = "ui51_4Mode"
        Me.ui51_4Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui51_4Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui51_4Mode.TabIndex = 28
        Me.ui51_4Mode.Text = "~"
        '
        'ui51_1Mode
        '
        Me.ui51_1Mode.AutoSize = True
        Me.ui51_1Mode.ColumnNumber = 2
        Me.ui51_1Mode.Location = New System.Drawing.Point(162, 21)
        Me.ui51_1Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui51_1Mode.Name = "ui51_1Mode"
        Me.ui51_1Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui51_1Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui51_1Mode.TabIndex = 33
        Me.ui51_1Mode.Text = "~"
        '
        'ui51_7LED
        '
        Me.ui51_7LED.Description = "51-7"
        Me.ui51_7LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui51_7LED.Location = New System.Drawing.Point(105, 141)
        Me.ui51_7LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui51_7LED.Name = "ui51_7LED"
        Me.ui51_7LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui51_7LED.Size = New System.Drawing.Size(55, 16)
        Me.ui51_7LED.SummaryLEDState = CType(0, Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates)
        Me.ui51_7LED.TabIndex = 35
        '
        'uiCurrentMode1
        '
        Me.uiCurrentMode1.AutoSize = True
        Me.uiCurrentMode1.ColumnNumber = 2
        Me.uiCurrentMode1.Location = New System.Drawing.Point(58, 1)
        Me.uiCurrentMode1.Margin = New System.Windows.Forms.Padding(1)
        Me.uiCurrentMode1.Name = "uiCurrentMode1"
        Me.uiCurrentMode1.Padding = New System.Windows.Forms.Padding(1)
        Me.uiCurrentMode1.Size = New System.Drawing.Size(45, 18)
        Me.uiCurrentMode1.TabIndex = 0
        Me.uiCurrentMode1.Text = "Mode"
        '
        'ui50_6Mode
        '
        Me.ui50_6Mode.AutoSize = True
        Me.ui50_6Mode.ColumnNumber = 2
        Me.ui50_6Mode.Location = New System.Drawing.Point(58, 121)
        Me.ui50_6Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui50_6Mode.Name = "ui50_6Mode"
        Me.ui50_6Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui50_6Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui50_6Mode.TabIndex = 18
        Me.ui50_6Mode.Text = "~"
        '
        'ui50_3Mode
        '
        Me.ui50_3Mode.AutoSize = True
        Me.ui50_3Mode.ColumnNumber = 2
        Me.ui50_3Mode.Location = New System.Drawing.Point(58, 61)
        Me.ui50_3Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui50_3Mode.Name = "ui50_3Mode"
        Me.ui50_3Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui50_3Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui50_3Mode.TabIndex = 19
        Me.ui50_3Mode.Text = "~"
        '
        'ui50_5Mode
        '
        Me.ui50_5Mode.AutoSize = True
        Me.ui50_5Mode.ColumnNumber = 2
        Me.ui50_5Mode.Location = New System.Drawing.Point(58, 101)
        Me.ui50_5Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui50_5Mode.Name = "ui50_5Mode"
        Me.ui50_5Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui50_5Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui50_5Mode.TabIndex = 17
        Me.ui50_5Mode.Text = "~"
        '
        'ui50_2Mode
        '
        Me.ui50_2Mode.AutoSize = True
        Me.ui50_2Mode.ColumnNumber = 2
        Me.ui50_2Mode.Location = New System.Drawing.Point(58, 41)
        Me.ui50_2Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui50_2Mode.Name = "ui50_2Mode"
        Me.ui50_2Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui50_2Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui50_2Mode.TabIndex = 20
        Me.ui50_2Mode.Text = "~"
        '
        'ui50_4Mode
        '
        Me.ui50_4Mode.AutoSize = True
        Me.ui50_4Mode.ColumnNumber = 2
        Me.ui50_4Mode.Location = New System.Drawing.Point(58, 81)
        Me.ui50_4Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui50_4Mode.Name = "ui50_4Mode"
        Me.ui50_4Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui50_4Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui50_4Mode.TabIndex = 16
        Me.ui50_4Mode.Text = "~"
        '
        'ui50_1Mode
        '
        Me.ui50_1Mode.AutoSize = True
        Me.ui50_1Mode.ColumnNumber = 2
        Me.ui50_1Mode.Location = New System.Drawing.Point(58, 21)
        Me.ui50_1Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui50_1Mode.Name = "ui50_1Mode"
        Me.ui50_1Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui50_1Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui50_1Mode.TabIndex = 21
        Me.ui50_1Mode.Text = "~"
        '
        'ui51_6LED
        '
        Me.ui51_6LED.Description = "51-6"
        Me.ui51_6LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui51_6LED.Location = New System.Drawing.Point(105, 121)
        Me.ui51_6LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui51_6LED.Name = "ui51_6LED"
        Me.ui51_6LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui51_6LED.Size = New System.Drawing.Size(55, 16)
        Me.ui51_6LED.SummaryLEDState = CType(0, Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates)
        Me.ui51_6LED.TabIndex = 27
        '
        'ui37_1LED
        '
        Me.ui37_1LED.Description = "37"
        Me.ui37_1LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui37_1LED.Location = New System.Drawing.Point(1, 141)
        Me.ui37_1LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui37_1LED.Name = "ui37_1LED"
        Me.ui37_1LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui37_1LED.Size = New System.Drawing.Size(44, 16)
        Me.ui37_1LED.SummaryLEDState = CType(0, Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates)
        Me.ui37_1LED.TabIndex = 22
        '
        'ui51_5LED
        '
        Me.ui51_5LED.Description = "51-5"
        Me.ui51_5LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui51_5LED.Location = New System.Drawing.Point(105, 101)
        Me.ui51_5LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui51_5LED.Name = "ui51_5LED"
        Me.ui51_5LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui51_5LED.Size = New System.Drawing.Size(55, 16)
        Me.ui51_5LED.SummaryLEDState = CType(0, Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates)
        Me.ui51_5LED.TabIndex = 26
        '
        'uiCurrentMode2
        '
        Me.uiCurrentMode2.AutoSize = True
        Me.uiCurrentMode2.ColumnNumber = 2
        Me.uiCurrentMode2.Location = New System.Drawing.Point(162, 1)
        Me.uiCurrentMode2.Margin = New System.Windows.Forms.Padding(1)
        Me.uiCurrentMode2.Name = "uiCurrentMode2"
        Me.uiCurrentMode2.Padding = New System.Windows.Forms.Padding(1)
        Me.uiCurrentMode2.Size = New System.Drawing.Size(45, 18)
        Me.uiCurrentMode2.TabIndex = 34
        Me.uiCurrentMode2.Text = "Mode"
        '
        'ui51_4LED
        '
        Me.ui51_4LED.Description = "51-4"
        Me.ui51_4LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui51_4LED.Location = New System.Drawing.Point(105, 81)
        Me.ui51_4LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui51_4LED.Name = "ui51_4LED"
        Me.ui51_4LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui51_4LED.Size = New System.Drawing.Size(55, 16)
        Me.ui51_4LED.SummaryLEDState = CType(0, Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates)
        Me.ui51_4LED.TabIndex = 25
        '
        'ui50_1LED
        '
        Me.ui50_1LED.Description = "50-1"
        Me.ui50_1LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui50_1LED.Location = New System.Drawing.Point(1, 21)
        Me.ui50_1LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui50_1LED.Name = "ui50_1LED"
        Me.ui50_1LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui50_1LED.Size = New System.Drawing.Size(55, 16)
        Me.ui50_1LED.SummaryLEDState = CType(0, Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates)
        Me.ui50_1LED.TabIndex = 0
        '
        'ui51_3LED
        '
        Me.ui51_3LED.Description = "51-3"
        Me.ui51_3LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui51_3LED.Location = New System.Drawing.Point(105, 61)
        Me.ui51_3LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui51_3LED.Name = "ui51_3LED"
        Me.ui51_3LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui51_3LED.Size = New System.Drawing.Size(55, 16)
        Me.ui51_3LED.SummaryLEDState = CType(0, Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates)
        Me.ui51_3LED.TabIndex = 24
        '
        'ui50_2LED
        '
        Me.ui50_2LED.Description = "50-2"
        Me.ui50_2LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui50_2LED.Location = New System.Drawing.Point(1, 41)
        Me.ui50_2LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui50_2LED.Name = "ui50_2LED"
        Me.ui50_2LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui50_2LED.Size = New System.Drawing.Size(55, 16)
        Me.ui50_2LED.SummaryLEDState = CType(0, Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates)
        Me.ui50_2LED.TabIndex = 1
        '
        'ui51_2LED
        '
        Me.ui51_2LED.Description = "51-2"
        Me.ui51_2LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui51_2LED.Location = New System.Drawing.Point(105, 41)
        Me.ui51_2LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui51_2LED.Name = "ui51_2LED"
        Me.ui51_2LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui51_2LED.Size = New System.Drawing.Size(55, 16)
        Me.ui51_2LED.SummaryLEDState = CType(0, Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates)
        Me.ui51_2LED.TabIndex = 23
        '
        'ui50_3LED
        '
        Me.ui50_3LED.Description = "50-3"
        Me.ui50_3LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui50_3LED.Location = New System.Drawing.Point(1, 61)
        Me.ui50_3LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui50_3LED.Name = "ui50_3LED"
        Me.ui50_3LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui50_3LED.Size = New System.Drawing.Size(55, 16)
        Me.ui50_3LED.SummaryLEDState = CType(0, Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates)
        Me.ui50_3LED.TabIndex = 2
        '
        'ui51_1LED
        '
        Me.ui51_1LED.Description = "51-1"
        Me.ui51_1LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui51_1LED.Location = New System.Drawing.Point(105, 21)
        Me.ui51_1LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui51_1LED.Name = "ui51_1LED"
        Me.ui51_1LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui51_1LED.Size = New System.Drawing.Size(55, 16)
        Me.ui51_1LED.SummaryLEDState = CType(0, Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates)
        Me.ui51_1LED.TabIndex = 22
        '
        'ui50_4LED
        '
        Me.ui50_4LED.Description = "50-4"
        Me.ui50_4LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui50_4LED.Location = New System.Drawing.Point(1, 81)
        Me.ui50_4LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui50_4LED.Name = "ui50_4LED"
        Me.ui50_4LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui50_4LED.Size = New System.Drawing.Size(55, 16)
        Me.ui50_4LED.SummaryLEDState = CType(0, Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates)
        Me.ui50_4LED.TabIndex = 3
        '
        'ui50_5LED
        '
        Me.ui50_5LED.Description = "50-5"
        Me.ui50_5LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui50_5LED.Location = New System.Drawing.Point(1, 101)
        Me.ui50_5LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui50_5LED.Name = "ui50_5LED"
        Me.ui50_5LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui50_5LED.Size = New System.Drawing.Size(55, 16)
        Me.ui50_5LED.SummaryLEDState = CType(0, Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates)
        Me.ui50_5LED.TabIndex = 4
        '
        'ui50_6LED
        '
        Me.ui50_6LED.Description = "50-6"
        Me.ui50_6LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui50_6LED.Location = New System.Drawing.Point(1, 121)
        Me.ui50_6LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui50_6LED.Name = "ui50_6LED"
        Me.ui50_6LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui50_6LED.Size = New System.Drawing.Size(55, 16)
        Me.ui50_6LED.SummaryLEDState = CType(0, Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates)
        Me.ui50_6LED.TabIndex = 5
        '
        'uiBreakerFailureGroup
        '
        Me.uiBreakerFailureGroup.ColumnNumber = 2
        Me.uiBreakerFailureGroup.Controls.Add(Me.ui50BFLED)
        Me.uiBreakerFailureGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiBreakerFailureGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiBreakerFailureGroup.Location = New System.Drawing.Point(292, 0)
        Me.uiBreakerFailureGroup.Name = "uiBreakerFailureGroup"
        Me.uiBreakerFailureGroup.Size = New System.Drawing.Size(124, 48)
        Me.uiBreakerFailureGroup.TabIndex = 76
        Me.uiBreakerFailureGroup.TabStop = False
        Me.uiBreakerFailureGroup.Text = "Breaker Failure"
        '
        'ui50BFLED
        '
        Me.ui50BFLED.Description = "50BF"
        Me.ui50BFLED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui50BFLED.Location = New System.Drawing.Point(16, 24)
        Me.ui50BFLED.Margin = New System.Windows.Forms.Padding(4)
        Me.ui50BFLED.Name = "ui50BFLED"
        Me.ui50BFLED.Size = New System.Drawing.Size(61, 16)
        Me.ui50BFLED.SummaryLEDState = CType(0, Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates)
        Me.ui50BFLED.TabIndex = 0
        '
        'uiReclosingGroup
        '
        Me.uiReclosingGroup.ColumnNumber = 2
        Me.uiReclosingGroup.Controls.Add(Me.TableLayoutPanel5)
        Me.uiReclosingGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiReclosingGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiReclosingGroup.Location = New System.Drawing.Point(274, 322)
        Me.uiReclosingGroup.Name = "uiReclosingGroup"
        Me.uiReclosingGroup.Size = New System.Drawing.Size(248, 68)
        Me.uiReclosingGroup.TabIndex = 77
        Me.uiReclosingGroup.TabStop = False
        Me.uiReclosingGroup.Text = "Reclosing"
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.AutoSize = True
        Me.TableLayoutPanel5.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel5.ColumnCount = 2
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.Controls.Add(Me.uiReclose4LED, 1, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.uiReclose3LED, 1, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.uiReclose2LED, 0, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.uiReclose1LED, 0, 0)
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(10, 14)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 2
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(198, 48)
        Me.TableLayoutPanel5.TabIndex = 80
        '
        'uiReclose4LED
        '
        Me.uiReclose4LED.ColumnNumber = 2
        Me.uiReclose4LED.Description = "Reclose 4"
        Me.uiReclose4LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiReclose4LED.Location = New System.Drawing.Point(103, 28)
        Me.uiReclose4LED.Margin = New System.Windows.Forms.Padding(4)
        Me.uiReclose4LED.Name = "uiReclose4LED"
        Me.uiReclose4LED.Size = New System.Drawing.Size(91, 16)
        Me.uiReclose4LED.SummaryLEDState = CType(0, Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates)
        Me.uiReclose4LED.TabIndex = 1
        '
        'uiReclose3LED
        '
        Me.uiReclose3LED.ColumnNumber = 2
        Me.uiReclose3LED.Description = "Reclose 3"
        Me.uiReclose3LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiReclose3LED.Location = New System.Drawing.Point(103, 4)
        Me.uiReclose3LED.Margin = New System.Windows.Forms.Padding(4)
        Me.uiReclose3LED.Name = "uiReclose3LED"
        Me.uiReclose3LED.Size = New System.Drawing.Size(91, 16)
        Me.uiReclose3LED.SummaryLEDState = CType(0, Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates)
        Me.uiReclose3LED.TabIndex = 2
        '
        'uiReclose2LED
        '
        Me.uiReclose2LED.Description = "Reclose 2"
        Me.uiReclose2LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiReclose2LED.Location = New System.Drawing.Point(4, 28)
        Me.uiReclose2LED.Margin = New System.Windows.Forms.Padding(4)
        Me.uiReclose2LED.Name = "uiReclose2LED"
        Me.uiReclose2LED.Size = New System.Drawing.Size(91, 16)
        Me.uiReclose2LED.SummaryLEDState = CType(0, Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates)
        Me.uiReclose2LED.TabIndex = 3
        '
        'uiReclose1LED
        '
        Me.uiReclose1LED.Description = "Reclose 1"
        Me.uiReclose1LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiReclose1LED.Location = New System.Drawing.Point(4, 4)
        Me.uiReclose1LED.Margin = New System.Windows.Forms.Padding(4)
        Me.uiReclose1LED.Name = "uiReclose1LED"
        Me.uiReclose1LED.Size = New System.Drawing.Size(91, 16)
        Me.uiReclose1LED.SummaryLEDState = CType(0, Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates)
        Me.uiReclose1LED.TabIndex = 0
        '
        'uiFrequencyGroup
        '
        Me.uiFrequencyGroup.ColumnNumber = 2
        Me.uiFrequencyGroup.Controls.Add(Me.TableLayoutPanel4)
        Me.uiFrequencyGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiFrequencyGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiFrequencyGroup.Location = New System.Drawing.Point(266, 140)
        Me.uiFrequencyGroup.Name = "uiFrequencyGroup"
        Me.uiFrequencyGroup.Size = New System.Drawing.Size(256, 151)
        Me.uiFrequencyGroup.TabIndex = 75
        Me.uiFrequencyGroup.TabStop = False
        Me.uiFrequencyGroup.Text = "Frequency"
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.AutoSize = True
        Me.TableLayoutPanel4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel4.ColumnCount = 4
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.Controls.Add(Me.ui81_8Mode, 3, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.ui81_4Mode, 1, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.ui81_7Mode, 3, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.ui81_5Mode, 3, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.ui81_6Mode, 3, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.uiFrequencyMode1, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.ui81_3Mode, 1, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.ui81_1Mode, 1, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.ui81_1LED, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.ui81_8LED, 2, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.ui81_2Mode, 1, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.ui81_7LED, 2, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.uiFrequencyMode2, 3, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.ui81_6LED, 2, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.ui81_5LED, 2, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.ui81_2LED, 0, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.ui81_4LED, 0, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.ui81_3LED, 0, 3)
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(14, 17)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 5
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(215, 100)
        Me.TableLayoutPanel4.TabIndex = 80
        '
        'ui81_8Mode
        '
        Me.ui81_8Mode.AutoSize = True
        Me.ui81_8Mode.ColumnNumber = 2
        Me.ui81_8Mode.Location = New System.Drawing.Point(169, 81)
        Me.ui81_8Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui81_8Mode.Name = "ui81_8Mode"
        Me.ui81_8Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui81_8Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui81_8Mode.TabIndex = 20
        Me.ui81_8Mode.Text = "~"
        '
        'ui81_4Mode
        '
        Me.ui81_4Mode.AutoSize = True
        Me.ui81_4Mode.ColumnNumber = 2
        Me.ui81_4Mode.Location = New System.Drawing.Point(65, 81)
        Me.ui81_4Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui81_4Mode.Name = "ui81_4Mode"
        Me.ui81_4Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui81_4Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui81_4Mode.TabIndex = 16
        Me.ui81_4Mode.Text = "~"
        '
        'ui81_7Mode
        '
        Me.ui81_7Mode.AutoSize = True
        Me.ui81_7Mode.ColumnNumber = 2
        Me.ui81_7Mode.Location = New System.Drawing.Point(169, 61)
        Me.ui81_7Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui81_7Mode.Name = "ui81_7Mode"
        Me.ui81_7Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui81_7Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui81_7Mode.TabIndex = 18
        Me.ui81_7Mode.Text = "~"
        '
        'ui81_5Mode
        '
        Me.ui81_5Mode.AutoSize = True
        Me.ui81_5Mode.ColumnNumber = 2
        Me.ui81_5Mode.Location = New System.Drawing.Point(169, 21)
        Me.ui81_5Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui81_5Mode.Name = "ui81_5Mode"
        Me.ui81_5Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui81_5Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui81_5Mode.TabIndex = 19
        Me.ui81_5Mode.Text = "~"
        '
        'ui81_6Mode
        '
        Me.ui81_6Mode.AutoSize = True
        Me.ui81_6Mode.ColumnNumber = 2
        Me.ui81_6Mode.Location = New System.Drawing.Point(169, 41)
        Me.ui81_6Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui81_6Mode.Name = "ui81_6Mode"
        Me.ui81_6Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui81_6Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui81_6Mode.TabIndex = 17
        Me.ui81_6Mode.Text = "~"
        '
        'uiFrequencyMode1
        '
        Me.uiFrequencyMode1.AutoSize = True
        Me.uiFrequencyMode1.ColumnNumber = 2
        Me.uiFrequencyMode1.Location = New System.Drawing.Point(65, 1)
        Me.uiFrequencyMode1.Margin = New System.Windows.Forms.Padding(1)
        Me.uiFrequencyMode1.Name = "uiFrequencyMode1"
        Me.uiFrequencyMode1.Padding = New System.Windows.Forms.Padding(1)
        Me.uiFrequencyMode1.Size = New System.Drawing.Size(45, 18)
        Me.uiFrequencyMode1.TabIndex = 11
        Me.uiFrequencyMode1.Text = "Mode"
        '
        'ui81_3Mode
        '
        Me.ui81_3Mode.AutoSize = True
        Me.ui81_3Mode.ColumnNumber = 2
        Me.ui81_3Mode.Location = New System.Drawing.Point(65, 61)
        Me.ui81_3Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui81_3Mode.Name = "ui81_3Mode"
        Me.ui81_3Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui81_3Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui81_3Mode.TabIndex = 14
        Me.ui81_3Mode.Text = "~"
        '
        'ui81_1Mode
        '
        Me.ui81_1Mode.AutoSize = True
        Me.ui81_1Mode.ColumnNumber = 2
        Me.ui81_1Mode.Location = New System.Drawing.Point(65, 21)
        Me.ui81_1Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui81_1Mode.Name = "ui81_1Mode"
        Me.ui81_1Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui81_1Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui81_1Mode.TabIndex = 15
        Me.ui81_1Mode.Text = "~"
        '
        'ui81_1LED
        '
        Me.ui81_1LED.Description = "81-1"
        Me.ui81_1LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui81_1LED.Location = New System.Drawing.Point(1, 21)
        Me.ui81_1LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui81_1LED.Name = "ui81_1LED"
        Me.ui81_1LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui81_1LED.Size = New System.Drawing.Size(62, 16)
        Me.ui81_1LED.SummaryLEDState = CType(0, Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates)
        Me.ui81_1LED.TabIndex = 0
        '
        'ui81_8LED
        '
        Me.ui81_8LED.Description = "81-8"
        Me.ui81_8LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui81_8LED.Location = New System.Drawing.Point(112, 81)
        Me.ui81_8LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui81_8LED.Name = "ui81_8LED"
        Me.ui81_8LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui81_8LED.Size = New System.Drawing.Size(55, 16)
        Me.ui81_8LED.SummaryLEDState = CType(0, Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates)
        Me.ui81_8LED.TabIndex = 7
        '
        'ui81_2Mode
        '
        Me.ui81_2Mode.AutoSize = True
        Me.ui81_2Mode.ColumnNumber = 2
        Me.ui81_2Mode.Location = New System.Drawing.Point(65, 41)
        Me.ui81_2Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui81_2Mode.Name = "ui81_2Mode"
        Me.ui81_2Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui81_2Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui81_2Mode.TabIndex = 13
        Me.ui81_2Mode.Text = "~"
        '
        'ui81_7LED
        '
        Me.ui81_7LED.Description = "81-7"
        Me.ui81_7LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui81_7LED.Location = New System.Drawing.Point(112, 61)
        Me.ui81_7LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui81_7LED.Name = "ui81_7LED"
        Me.ui81_7LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui81_7LED.Size = New System.Drawing.Size(55, 16)
        Me.ui81_7LED.SummaryLEDState = CType(0, Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates)
        Me.ui81_7LED.TabIndex = 6
        '
        'uiFrequencyMode2
        '
        Me.uiFrequencyMode2.AutoSize = True
        Me.uiFrequencyMode2.ColumnNumber = 2
        Me.uiFrequencyMode2.Location = New System.Drawing.Point(169, 1)
        Me.uiFrequencyMode2.Margin = New System.Windows.Forms.Padding(1)
        Me.uiFrequencyMode2.Name = "uiFrequencyMode2"
        Me.uiFrequencyMode2.Padding = New System.Windows.Forms.Padding(1)
        Me.uiFrequencyMode2.Size = New System.Drawing.Size(45, 18)
        Me.uiFrequencyMode2.TabIndex = 11
        Me.uiFrequencyMode2.Text = "Mode"
        '
        'ui81_6LED
        '
        Me.ui81_6LED.Description = "81-6"
        Me.ui81_6LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui81_6LED.Location = New System.Drawing.Point(112, 41)
        Me.ui81_6LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui81_6LED.Name = "ui81_6LED"
        Me.ui81_6LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui81_6LED.Size = New System.Drawing.Size(55, 16)
        Me.ui81_6LED.SummaryLEDState = CType(0, Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates)
        Me.ui81_6LED.TabIndex = 5
        '
        'ui81_5LED
        '
        Me.ui81_5LED.Description = "81-5"
        Me.ui81_5LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui81_5LED.Location = New System.Drawing.Point(112, 21)
        Me.ui81_5LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui81_5LED.Name = "ui81_5LED"
        Me.ui81_5LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui81_5LED.Size = New System.Drawing.Size(55, 16)
        Me.ui81_5LED.SummaryLEDState = CType(0, Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates)
        Me.ui81_5LED.TabIndex = 4
        '
        'ui81_2LED
        '
        Me.ui81_2LED.Description = "81-2"
        Me.ui81_2LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui81_2LED.Location = New System.Drawing.Point(1, 41)
        Me.ui81_2LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui81_2LED.Name = "ui81_2LED"
        Me.ui81_2LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui81_2LED.Size = New System.Drawing.Size(62, 16)
        Me.ui81_2LED.SummaryLEDState = CType(0, Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates)
        Me.ui81_2LED.TabIndex = 1
        '
        'ui81_4LED
        '
        Me.ui81_4LED.Description = "81-4"
        Me.ui81_4LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui81_4LED.Location = New System.Drawing.Point(1, 81)
        Me.ui81_4LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui81_4LED.Name = "ui81_4LED"
        Me.ui81_4LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui81_4LED.Size = New System.Drawing.Size(62, 15)
        Me.ui81_4LED.SummaryLEDState = CType(0, Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates)
        Me.ui81_4LED.TabIndex = 3
        '
        'ui81_3LED
        '
        Me.ui81_3LED.Description = "81-3"
        Me.ui81_3LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui81_3LED.Location = New System.Drawing.Point(1, 61)
        Me.ui81_3LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui81_3LED.Name = "ui81_3LED"
        Me.ui81_3LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui81_3LED.Size = New System.Drawing.Size(62, 16)
        Me.ui81_3LED.SummaryLEDState = CType(0, Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates)
        Me.ui81_3LED.TabIndex = 2
        '
        'uiVoltageGroup
        '
        Me.uiVoltageGroup.Controls.Add(Me.TableLayoutPanel2)
        Me.uiVoltageGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiVoltageGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiVoltageGroup.Location = New System.Drawing.Point(4, 232)
        Me.uiVoltageGroup.Name = "uiVoltageGroup"
        Me.uiVoltageGroup.Size = New System.Drawing.Size(263, 294)
        Me.uiVoltageGroup.TabIndex = 73
        Me.uiVoltageGroup.TabStop = False
        Me.uiVoltageGroup.Text = "Voltage"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel2.ColumnCount = 4
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.Controls.Add(Me.ui59X_4Mode, 3, 10)
        Me.TableLayoutPanel2.Controls.Add(Me.ui27X_4Mode, 3, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.ui59X_3Mode, 3, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.uiVoltageMode1, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.ui59X_2Mode, 3, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.ui27X_3Mode, 3, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.ui59X_1Mode, 3, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.uiVoltageMode2, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.ui27X_2Mode, 3, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.ui27X_4LED, 2, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.ui24LED, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.ui27X_1Mode, 3, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.ui27X_3LED, 2, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.ui27P_1LED, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.ui27P_2LED, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.ui27P_3LED, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.ui59X_4LED, 2, 10)
        Me.TableLayoutPanel2.Controls.Add(Me.ui27P_5LED, 0, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.ui59X_3LED, 2, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.ui27P_4LED, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.ui59X_2LED, 2, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.ui59P_1LED, 0, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.ui59X_1LED, 2, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.ui59P_4LED, 0, 10)
        Me.TableLayoutPanel2.Controls.Add(Me.ui59P_2LED, 0, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.ui27X_1LED, 2, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.ui59P_3LED, 0, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.ui59P_4Mode, 1, 10)
        Me.TableLayoutPanel2.Controls.Add(Me.ui59P_3Mode, 1, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.ui59P_2Mode, 1, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.ui59P_1Mode, 1, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.ui25LED, 2, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.ui27P_5Mode, 1, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.ui27P_4Mode, 1, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.ui27P_3Mode, 1, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.ui27P_2Mode, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.ui27X_2LED, 2, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.ui27P_1Mode, 1, 2)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(13, 22)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 11
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(225, 218)
        Me.TableLayoutPanel2.TabIndex = 80
        '
        'ui59X_4Mode
        '
        Me.ui59X_4Mode.AutoSize = True
        Me.ui59X_4Mode.ColumnNumber = 2
        Me.ui59X_4Mode.Location = New System.Drawing.Point(179, 199)
        Me.ui59X_4Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui59X_4Mode.Name = "ui59X_4Mode"
        Me.ui59X_4Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui59X_4Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui59X_4Mode.TabIndex = 24
        Me.ui59X_4Mode.Text = "~"
        '
        'ui27X_4Mode
        '
        Me.ui27X_4Mode.AutoSize = True
        Me.ui27X_4Mode.ColumnNumber = 2
        Me.ui27X_4Mode.Location = New System.Drawing.Point(179, 99)
        Me.ui27X_4Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui27X_4Mode.Name = "ui27X_4Mode"
        Me.ui27X_4Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui27X_4Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui27X_4Mode.TabIndex = 28
        Me.ui27X_4Mode.Text = "~"
        '
        'ui59X_3Mode
        '
        Me.ui59X_3Mode.AutoSize = True
        Me.ui59X_3Mode.ColumnNumber = 2
        Me.ui59X_3Mode.Location = New System.Drawing.Point(179, 179)
        Me.ui59X_3Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui59X_3Mode.Name = "ui59X_3Mode"
        Me.ui59X_3Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui59X_3Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui59X_3Mode.TabIndex = 23
        Me.ui59X_3Mode.Text = "~"
        '
        'uiVoltageMode1
        '
        Me.uiVoltageMode1.AutoSize = True
        Me.uiVoltageMode1.ColumnNumber = 2
        Me.uiVoltageMode1.Location = New System.Drawing.Point(67, 1)
        Me.uiVoltageMode1.Margin = New System.Windows.Forms.Padding(1)
        Me.uiVoltageMode1.Name = "uiVoltageMode1"
        Me.uiVoltageMode1.Padding = New System.Windows.Forms.Padding(1)
        Me.uiVoltageMode1.Size = New System.Drawing.Size(45, 18)
        Me.uiVoltageMode1.TabIndex = 10
        Me.uiVoltageMode1.Text = "Mode"
        '
        'ui59X_2Mode
        '
        Me.ui59X_2Mode.AutoSize = True
        Me.ui59X_2Mode.ColumnNumber = 2
        Me.ui59X_2Mode.Location = New System.Drawing.Point(179, 159)
        Me.ui59X_2Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui59X_2Mode.Name = "ui59X_2Mode"
        Me.ui59X_2Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui59X_2Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui59X_2Mode.TabIndex = 19
        Me.ui59X_2Mode.Text = "~"
        '
        'ui27X_3Mode
        '
        Me.ui27X_3Mode.AutoSize = True
        Me.ui27X_3Mode.ColumnNumber = 2
        Me.ui27X_3Mode.Location = New System.Drawing.Point(179, 79)
        Me.ui27X_3Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui27X_3Mode.Name = "ui27X_3Mode"
        Me.ui27X_3Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui27X_3Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui27X_3Mode.TabIndex = 27
        Me.ui27X_3Mode.Text = "~"
        '
        'ui59X_1Mode
        '
        Me.ui59X_1Mode.AutoSize = True
        Me.ui59X_1Mode.ColumnNumber = 2
        Me.ui59X_1Mode.Location = New System.Drawing.Point(179, 139)
        Me.ui59X_1Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui59X_1Mode.Name = "ui59X_1Mode"
        Me.ui59X_1Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui59X_1Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui59X_1Mode.TabIndex = 18
        Me.ui59X_1Mode.Text = "~"
        '
        'uiVoltageMode2
        '
        Me.uiVoltageMode2.AutoSize = True
        Me.uiVoltageMode2.ColumnNumber = 2
        Me.uiVoltageMode2.Location = New System.Drawing.Point(179, 1)
        Me.uiVoltageMode2.Margin = New System.Windows.Forms.Padding(1)
        Me.uiVoltageMode2.Name = "uiVoltageMode2"
        Me.uiVoltageMode2.Padding = New System.Windows.Forms.Padding(1)
        Me.uiVoltageMode2.Size = New System.Drawing.Size(45, 18)
        Me.uiVoltageMode2.TabIndex = 11
        Me.uiVoltageMode2.Text = "Mode"
        '
        'ui27X_2Mode
        '
        Me.ui27X_2Mode.AutoSize = True
        Me.ui27X_2Mode.ColumnNumber = 2
        Me.ui27X_2Mode.Location = New System.Drawing.Point(179, 59)
        Me.ui27X_2Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui27X_2Mode.Name = "ui27X_2Mode"
        Me.ui27X_2Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui27X_2Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui27X_2Mode.TabIndex = 24
        Me.ui27X_2Mode.Text = "~"
        '
        'ui27X_4LED
        '
        Me.ui27X_4LED.Description = "27X-4"
        Me.ui27X_4LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui27X_4LED.Location = New System.Drawing.Point(114, 99)
        Me.ui27X_4LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui27X_4LED.Name = "ui27X_4LED"
        Me.ui27X_4LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui27X_4LED.Size = New System.Drawing.Size(63, 16)
        Me.ui27X_4LED.SummaryLEDState = CType(0, Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates)
        Me.ui27X_4LED.TabIndex = 26
        '
        'ui24LED
        '
        Me.ui24LED.Description = "24"
        Me.ui24LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui24LED.Location = New System.Drawing.Point(1, 21)
        Me.ui24LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui24LED.Name = "ui24LED"
        Me.ui24LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui24LED.Size = New System.Drawing.Size(44, 16)
        Me.ui24LED.SummaryLEDState = CType(0, Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates)
        Me.ui24LED.TabIndex = 7
        '
        'ui27X_1Mode
        '
        Me.ui27X_1Mode.AutoSize = True
        Me.ui27X_1Mode.ColumnNumber = 2
        Me.ui27X_1Mode.Location = New System.Drawing.Point(179, 39)
        Me.ui27X_1Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui27X_1Mode.Name = "ui27X_1Mode"
        Me.ui27X_1Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui27X_1Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui27X_1Mode.TabIndex = 23
        Me.ui27X_1Mode.Text = "~"
        '
        'ui27X_3LED
        '
        Me.ui27X_3LED.Description = "27X-3"
        Me.ui27X_3LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui27X_3LED.Location = New System.Drawing.Point(114, 79)
        Me.ui27X_3LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui27X_3LED.Name = "ui27X_3LED"
        Me.ui27X_3LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui27X_3LED.Size = New System.Drawing.Size(63, 16)
        Me.ui27X_3LED.SummaryLEDState = CType(0, Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates)
        Me.ui27X_3LED.TabIndex = 25
        '
        'ui27P_1LED
        '
        Me.ui27P_1LED.Description = "27P-1"
        Me.ui27P_1LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui27P_1LED.Location = New System.Drawing.Point(1, 39)
        Me.ui27P_1LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui27P_1LED.Name = "ui27P_1LED"
        Me.ui27P_1LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui27P_1LED.Size = New System.Drawing.Size(64, 16)
        Me.ui27P_1LED.SummaryLEDState = CType(0, Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates)
        Me.ui27P_1LED.TabIndex = 9
        '
        'ui27P_2LED
        '
        Me.ui27P_2LED.Description = "27P-2"
        Me.ui27P_2LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui27P_2LED.Location = New System.Drawing.Point(1, 59)
        Me.ui27P_2LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui27P_2LED.Name = "ui27P_2LED"
        Me.ui27P_2LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui27P_2LED.Size = New System.Drawing.Size(64, 16)
        Me.ui27P_2LED.SummaryLEDState = CType(0, Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates)
        Me.ui27P_2LED.TabIndex = 18
        '
        'ui27P_3LED
        '
        Me.ui27P_3LED.Description = "27P-3"
        Me.ui27P_3LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui27P_3LED.Location = New System.Drawing.Point(1, 79)
        Me.ui27P_3LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui27P_3LED.Name = "ui27P_3LED"
        Me.ui27P_3LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui27P_3LED.Size = New System.Drawing.Size(64, 16)
        Me.ui27P_3LED.SummaryLEDState = CType(0, Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates)
        Me.ui27P_3LED.TabIndex = 13
        '
        'ui59X_4LED
        '
        Me.ui59X_4LED.Description = "59X-4"
        Me.ui59X_4LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui59X_4LED.Location = New System.Drawing.Point(114, 199)
        Me.ui59X_4LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui59X_4LED.Name = "ui59X_4LED"
        Me.ui59X_4LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui59X_4LED.Size = New System.Drawing.Size(63, 16)
        Me.ui59X_4LED.SummaryLEDState = CType(0, Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates)
        Me.ui59X_4LED.TabIndex = 15
        '
        'ui27P_5LED
        '
        Me.ui27P_5LED.Description = "27P-5"
        Me.ui27P_5LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui27P_5LED.Location = New System.Drawing.Point(1, 119)
        Me.ui27P_5LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui27P_5LED.Name = "ui27P_5LED"
        Me.ui27P_5LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui27P_5LED.Size = New System.Drawing.Size(64, 16)
        Me.ui27P_5LED.SummaryLEDState = CType(0, Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates)
        Me.ui27P_5LED.TabIndex = 15
        '
        'ui59X_3LED
        '
        Me.ui59X_3LED.Description = "59X-3"
        Me.ui59X_3LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui59X_3LED.Location = New System.Drawing.Point(114, 179)
        Me.ui59X_3LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui59X_3LED.Name = "ui59X_3LED"
        Me.ui59X_3LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui59X_3LED.Size = New System.Drawing.Size(63, 16)
        Me.ui59X_3LED.SummaryLEDState = CType(0, Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates)
        Me.ui59X_3LED.TabIndex = 14
        '
        'ui27P_4LED
        '
        Me.ui27P_4LED.Description = "27P-4"
        Me.ui27P_4LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui27P_4LED.Location = New System.Drawing.Point(1, 99)
        Me.ui27P_4LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui27P_4LED.Name = "ui27P_4LED"
        Me.ui27P_4LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui27P_4LED.Size = New System.Drawing.Size(64, 16)
        Me.ui27P_4LED.SummaryLEDState = CType(0, Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates)
        Me.ui27P_4LED.TabIndex = 14
        '
        'ui59X_2LED
        '
        Me.ui59X_2LED.Description = "59X-2"
        Me.ui59X_2LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui59X_2LED.Location = New System.Drawing.Point(114, 159)
        Me.ui59X_2LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui59X_2LED.Name = "ui59X_2LED"
        Me.ui59X_2LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui59X_2LED.Size = New System.Drawing.Size(63, 16)
        Me.ui59X_2LED.SummaryLEDState = CType(0, Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates)
        Me.ui59X_2LED.TabIndex = 13
        '
        'ui59P_1LED
        '
        Me.ui59P_1LED.Description = "59P-1"
        Me.ui59P_1LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui59P_1LED.Location = New System.Drawing.Point(1, 139)
        Me.ui59P_1LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui59P_1LED.Name = "ui59P_1LED"
        Me.ui59P_1LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui59P_1LED.Size = New System.Drawing.Size(64, 16)
        Me.ui59P_1LED.SummaryLEDState = CType(0, Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates)
        Me.ui59P_1LED.TabIndex = 9
        '
        'ui59X_1LED
        '
        Me.ui59X_1LED.Description = "59X-1"
        Me.ui59X_1LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui59X_1LED.Location = New System.Drawing.Point(114, 139)
        Me.ui59X_1LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui59X_1LED.Name = "ui59X_1LED"
        Me.ui59X_1LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui59X_1LED.Size = New System.Drawing.Size(63, 16)
        Me.ui59X_1LED.SummaryLEDState = CType(0, Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates)
        Me.ui59X_1LED.TabIndex = 12
        '
        'ui59P_4LED
        '
        Me.ui59P_4LED.Description = "59P-4"
        Me.ui59P_4LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui59P_4LED.Location = New System.Drawing.Point(1, 199)
        Me.ui59P_4LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui59P_4LED.Name = "ui59P_4LED"
        Me.ui59P_4LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui59P_4LED.Size = New System.Drawing.Size(64, 16)
        Me.ui59P_4LED.SummaryLEDState = CType(0, Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates)
        Me.ui59P_4LED.TabIndex = 16
        '
        'ui59P_2LED
        '
        Me.ui59P_2LED.Description = "59P-2"
        Me.ui59P_2LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui59P_2LED.Location = New System.Drawing.Point(1, 159)
        Me.ui59P_2LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui59P_2LED.Name = "ui59P_2LED"
        Me.ui59P_2LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui59P_2LED.Size = New System.Drawing.Size(64, 16)
        Me.ui59P_2LED.SummaryLEDState = CType(0, Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates)
        Me.ui59P_2LED.TabIndex = 8
        '
        'ui27X_1LED
        '
        Me.ui27X_1LED.Description = "27X-1"
        Me.ui27X_1LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui27X_1LED.Location = New System.Drawing.Point(114, 39)
        Me.ui27X_1LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui27X_1LED.Name = "ui27X_1LED"
        Me.ui27X_1LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui27X_1LED.Size = New System.Drawing.Size(63, 16)
        Me.ui27X_1LED.SummaryLEDState = CType(0, Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates)
        Me.ui27X_1LED.TabIndex = 16
        '
        'ui59P_3LED
        '
        Me.ui59P_3LED.Description = "59P-3"
        Me.ui59P_3LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui59P_3LED.Location = New System.Drawing.Point(1, 179)
        Me.ui59P_3LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui59P_3LED.Name = "ui59P_3LED"
        Me.ui59P_3LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui59P_3LED.Size = New System.Drawing.Size(64, 16)
        Me.ui59P_3LED.SummaryLEDState = CType(0, Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates)
        Me.ui59P_3LED.TabIndex = 10
        '
        'ui59P_4Mode
        '
        Me.ui59P_4Mode.AutoSize = True
        Me.ui59P_4Mode.ColumnNumber = 2
        Me.ui59P_4Mode.Location = New System.Drawing.Point(67, 199)
        Me.ui59P_4Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui59P_4Mode.Name = "ui59P_4Mode"
        Me.ui59P_4Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui59P_4Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui59P_4Mode.TabIndex = 20
        Me.ui59P_4Mode.Text = "~"
        '
        'ui59P_3Mode
        '
        Me.ui59P_3Mode.AutoSize = True
        Me.ui59P_3Mode.ColumnNumber = 2
        Me.ui59P_3Mode.Location = New System.Drawing.Point(67, 179)
        Me.ui59P_3Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui59P_3Mode.Name = "ui59P_3Mode"
        Me.ui59P_3Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui59P_3Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui59P_3Mode.TabIndex = 21
        Me.ui59P_3Mode.Text = "~"
        '
        'ui59P_2Mode
        '
        Me.ui59P_2Mode.AutoSize = True
        Me.ui59P_2Mode.ColumnNumber = 2
        Me.ui59P_2Mode.Location = New System.Drawing.Point(67, 159)
        Me.ui59P_2Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui59P_2Mode.Name = "ui59P_2Mode"
        Me.ui59P_2Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui59P_2Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui59P_2Mode.TabIndex = 22
        Me.ui59P_2Mode.Text = "~"
        '
        'ui59P_1Mode
        '
        Me.ui59P_1Mode.AutoSize = True
        Me.ui59P_1Mode.ColumnNumber = 2
        Me.ui59P_1Mode.Location = New System.Drawing.Point(67, 139)
        Me.ui59P_1Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui59P_1Mode.Name = "ui59P_1Mode"
        Me.ui59P_1Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui59P_1Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui59P_1Mode.TabIndex = 17
        Me.ui59P_1Mode.Text = "~"
        '
        'ui25LED
        '
        Me.ui25LED.Description = "25"
        Me.ui25LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui25LED.Location = New System.Drawing.Point(114, 21)
        Me.ui25LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui25LED.Name = "ui25LED"
        Me.ui25LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui25LED.Size = New System.Drawing.Size(44, 16)
        Me.ui25LED.SummaryLEDState = CType(0, Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates)
        Me.ui25LED.TabIndex = 8
        '
        'ui27P_5Mode
        '
        Me.ui27P_5Mode.AutoSize = True
        Me.ui27P_5Mode.ColumnNumber = 2
        Me.ui27P_5Mode.Location = New System.Drawing.Point(67, 119)
        Me.ui27P_5Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui27P_5Mode.Name = "ui27P_5Mode"
        Me.ui27P_5Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui27P_5Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui27P_5Mode.TabIndex = 22
        Me.ui27P_5Mode.Text = "~"
        '
        'ui27P_4Mode
        '
        Me.ui27P_4Mode.AutoSize = True
        Me.ui27P_4Mode.ColumnNumber = 2
        Me.ui27P_4Mode.Location = New System.Drawing.Point(67, 99)
        Me.ui27P_4Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui27P_4Mode.Name = "ui27P_4Mode"
        Me.ui27P_4Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui27P_4Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui27P_4Mode.TabIndex = 21
        Me.ui27P_4Mode.Text = "~"
        '
        'ui27P_3Mode
        '
        Me.ui27P_3Mode.AutoSize = True
        Me.ui27P_3Mode.ColumnNumber = 2
        Me.ui27P_3Mode.Location = New System.Drawing.Point(67, 79)
        Me.ui27P_3Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui27P_3Mode.Name = "ui27P_3Mode"
        Me.ui27P_3Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui27P_3Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui27P_3Mode.TabIndex = 19
        Me.ui27P_3Mode.Text = "~"
        '
        'ui27P_2Mode
        '
        Me.ui27P_2Mode.AutoSize = True
        Me.ui27P_2Mode.ColumnNumber = 2
        Me.ui27P_2Mode.Location = New System.Drawing.Point(67, 59)
        Me.ui27P_2Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui27P_2Mode.Name = "ui27P_2Mode"
        Me.ui27P_2Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui27P_2Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui27P_2Mode.TabIndex = 20
        Me.ui27P_2Mode.Text = "~"
        '
        'ui27X_2LED
        '
        Me.ui27X_2LED.Description = "27X-2"
        Me.ui27X_2LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui27X_2LED.Location = New System.Drawing.Point(114, 59)
        Me.ui27X_2LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui27X_2LED.Name = "ui27X_2LED"
        Me.ui27X_2LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui27X_2LED.Size = New System.Drawing.Size(63, 16)
        Me.ui27X_2LED.SummaryLEDState = CType(0, Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates)
        Me.ui27X_2LED.TabIndex = 17
        '
        'ui27P_1Mode
        '
        Me.ui27P_1Mode.AutoSize = True
        Me.ui27P_1Mode.ColumnNumber = 2
        Me.ui27P_1Mode.Location = New System.Drawing.Point(67, 39)
        Me.ui27P_1Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui27P_1Mode.Name = "ui27P_1Mode"
        Me.ui27P_1Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui27P_1Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui27P_1Mode.TabIndex = 12
        Me.ui27P_1Mode.Text = "~"
        '
        'uiLegend1Group
        '
        Me.uiLegend1Group.ColumnNumber = 3
        Me.uiLegend1Group.Controls.Add(Me.TableLayoutPanel7)
        Me.uiLegend1Group.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiLegend1Group.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiLegend1Group.Location = New System.Drawing.Point(528, 326)
        Me.uiLegend1Group.Name = "uiLegend1Group"
        Me.uiLegend1Group.Size = New System.Drawing.Size(268, 135)
        Me.uiLegend1Group.TabIndex = 74
        Me.uiLegend1Group.TabStop = False
        Me.uiLegend1Group.Text = "Legend"
        '
        'TableLayoutPanel7
        '
        Me.TableLayoutPanel7.AutoSize = True
        Me.TableLayoutPanel7.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel7.ColumnCount = 1
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel7.Controls.Add(Me.uiLegend4, 0, 3)
        Me.TableLayoutPanel7.Controls.Add(Me.uiLegend1, 0, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.uiLegend3, 0, 2)
        Me.TableLayoutPanel7.Controls.Add(Me.uiLegend2, 0, 1)
        Me.TableLayoutPanel7.Location = New System.Drawing.Point(12, 15)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.RowCount = 4
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(250, 96)
        Me.TableLayoutPanel7.TabIndex = 80
        '
        'uiLegend4
        '
        Me.uiLegend4.Description = "Disabled"
        Me.uiLegend4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiLegend4.Location = New System.Drawing.Point(4, 76)
        Me.uiLegend4.Margin = New System.Windows.Forms.Padding(4)
        Me.uiLegend4.Name = "uiLegend4"
        Me.uiLegend4.Size = New System.Drawing.Size(85, 16)
        Me.uiLegend4.SummaryLEDState = CType(0, Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates)
        Me.uiLegend4.TabIndex = 3
        '
        'uiLegend1
        '
        Me.uiLegend1.Description = "Enabled"
        Me.uiLegend1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiLegend1.Location = New System.Drawing.Point(4, 4)
        Me.uiLegend1.Margin = New System.Windows.Forms.Padding(4)
        Me.uiLegend1.Name = "uiLegend1"
        Me.uiLegend1.Size = New System.Drawing.Size(81, 16)
        Me.uiLegend1.SummaryLEDState = CType(3, Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates)
        Me.uiLegend1.TabIndex = 0
        '
        'uiLegend3
        '
        Me.uiLegend3.Description = "Disabled by Mode, Setting Enabled"
        Me.uiLegend3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiLegend3.Location = New System.Drawing.Point(4, 52)
        Me.uiLegend3.Margin = New System.Windows.Forms.Padding(4)
        Me.uiLegend3.Name = "uiLegend3"
        Me.uiLegend3.Size = New System.Drawing.Size(242, 16)
        Me.uiLegend3.SummaryLEDState = CType(2, Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates)
        Me.uiLegend3.TabIndex = 2
        '
        'uiLegend2
        '
        Me.uiLegend2.Description = "Disabled by Setting, Mode Enabled"
        Me.uiLegend2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiLegend2.Location = New System.Drawing.Point(4, 28)
        Me.uiLegend2.Margin = New System.Windows.Forms.Padding(4)
        Me.uiLegend2.Name = "uiLegend2"
        Me.uiLegend2.Size = New System.Drawing.Size(242, 16)
        Me.uiLegend2.SummaryLEDState = CType(1, Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates)
        Me.uiLegend2.TabIndex = 1
        '
        'ProtectionSummary
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.ClientSize = New System.Drawing.Size(892, 602)
        Me.Controls.Add(Me.BaslerResizingPanel1)
        Me.Controls.Add(Me.Label1)
        Me.DisableAutoFont = True
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ProtectionSummary"
        Me.TabText = "<ProtectionSummary>"
        Me.Text = "<ProtectionSummary>"
        Me.BaslerResizingPanel1.ResumeLayout(False)
        Me.uiCurrentDifferentialGroup.ResumeLayout(False)
        Me.uiCurrentDifferentialGroup.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.uiPowerGroup.ResumeLayout(False)
        Me.uiPowerGroup.PerformLayout()
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel6.PerformLayout()
        Me.uiCurrentGroup.ResumeLayout(False)
        Me.uiCurrentGroup.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.uiBreakerFailureGroup.ResumeLayout(False)
        Me.uiReclosingGroup.ResumeLayout(False)
        Me.uiReclosingGroup.PerformLayout()
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.uiFrequencyGroup.ResumeLayout(False)
        Me.uiFrequencyGroup.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.uiVoltageGroup.ResumeLayout(False)
        Me.uiVoltageGroup.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.uiLegend1Group.ResumeLayout(False)
        Me.uiLegend1Group.PerformLayout()
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
