Imports Basler.IXSATRO.CustomControls

Partial Class SystemSummary
    Inherits Basler.IXSATRO.MainLibrary.BaseSettingsView

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Label1 = New Basler.IXSATRO.CustomControls.BaslerTitle()
        Me.uiVoltageGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.ui59X_4Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui27X_4Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui59X_3Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui59P_4Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui59X_2Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui27X_3Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui59X_1Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui59P_3Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui27X_2Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui27X_4LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui59P_2Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui27X_1Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui27X_3LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui27P_5Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiVoltageMode1 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui27P_4Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui59X_4LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui59P_1Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui59X_3LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui24LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui59X_2LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui27P_3Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui59X_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui27P_2Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui27X_2LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui27P_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui27X_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui27P_2LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui27P_3LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui27P_4LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui27P_5LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui27P_1Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui25LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiVoltageMode2 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui59P_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui59P_2LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui59P_4LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui59P_3LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiLegend1Group = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
        Me.uiLegend4 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiLegend1 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiLegend3 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiLegend2 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.uiTab1ResizingPanel = New Basler.IXSATRO.CustomControls.BaslerPanel()
        Me.uiCurrentGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.ui51_7Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui50_6Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui51_6Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui51_3Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui51_5Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui51_2Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui51_4Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui51_1Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiCurrentMode2 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui51_7LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui50_3Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui50_5Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui50_2Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui50_4Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui50_1Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiCurrentMode1 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui50_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui50_2LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui51_6LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui50_3LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui51_5LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui50_4LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui51_4LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui50_5LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui51_3LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui50_6LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui51_2LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui51_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiPowerGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.ui32_2LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui32_2Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui32_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiPowerMode1 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui32_1Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiBreakerFailureGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.ui50BFLED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiReclosingGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.uiReclose4LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiReclose3LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiReclose2LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiReclose1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiSettingGroupGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.uiGroup3Monitor = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiSettingGroup0LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiGroup2Monitor = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiGroup0Text = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiGroup1Monitor = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiSettingGroup1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiGroup3Text = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiSettingGroup2LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiGroup2Text = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiSettingGroup3LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiGroup1Text = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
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
        Me.ui81_2Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiFrequencyMode2 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui81_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui81_2LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui81_8LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui81_4LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui81_7LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui81_3LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui81_6LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui81_5LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiMainTabControl = New System.Windows.Forms.TabControl()
        Me.uiProtectionTab = New System.Windows.Forms.TabPage()
        Me.uiReportingAlarmsControlTab = New System.Windows.Forms.TabPage()
        Me.uiTab2ResizingPanel = New Basler.IXSATRO.CustomControls.BaslerPanel()
        Me.uiLogicFunctionGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel11 = New System.Windows.Forms.TableLayoutPanel()
        Me.ui86_2LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui86_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui62_8LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui62_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui62_7LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui62_4LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui62_6LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui62_2LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui62_5LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui62_3LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiVirtualSwitchesGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel10 = New System.Windows.Forms.TableLayoutPanel()
        Me.ui43_5Name = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui101LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui43_4Name = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui43_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui43_3Name = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui43_2LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui43_2Name = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui43_1Name = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui43_3LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui43_4LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui101Name = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui43_5LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiLegend2Group = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel12 = New System.Windows.Forms.TableLayoutPanel()
        Me.uiLegend8 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiLegend5 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiLegend7 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiLegend6 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiDemandMeteringGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel9 = New System.Windows.Forms.TableLayoutPanel()
        Me.uiNegSeqCurrentLED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiApparentPowerLED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiNeutralCurrentLED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiReverseVarsLED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiForwardVarsLED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiReverseWattsLED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiForwardWattsLED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiAlarmLabel = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiIntervalLabel = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiPhaseIntervalLED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiNeutralIntervalLED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiNegSeqIntervalLED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiPhaseCurrentLED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiBreakerMonitoringGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel()
        Me.uiBreakerAlarm3Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiBreakerAlarm2Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiBreakerDutyLED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiBreakerAlarm1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiBreakerAlarm2LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiBreakerAlarm3LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiBreakerAlarm1Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiVoltageGroup.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.uiLegend1Group.SuspendLayout()
        Me.TableLayoutPanel7.SuspendLayout()
        Me.uiTab1ResizingPanel.SuspendLayout()
        Me.uiCurrentGroup.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.uiPowerGroup.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.uiBreakerFailureGroup.SuspendLayout()
        Me.uiReclosingGroup.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.uiSettingGroupGroup.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.uiFrequencyGroup.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.uiMainTabControl.SuspendLayout()
        Me.uiProtectionTab.SuspendLayout()
        Me.uiReportingAlarmsControlTab.SuspendLayout()
        Me.uiTab2ResizingPanel.SuspendLayout()
        Me.uiLogicFunctionGroup.SuspendLayout()
        Me.TableLayoutPanel11.SuspendLayout()
        Me.uiVirtualSwitchesGroup.SuspendLayout()
        Me.TableLayoutPanel10.SuspendLayout()
        Me.uiLegend2Group.SuspendLayout()
        Me.TableLayoutPanel12.SuspendLayout()
        Me.uiDemandMeteringGroup.SuspendLayout()
        Me.TableLayoutPanel9.SuspendLayout()
        Me.uiBreakerMonitoringGroup.SuspendLayout()
        Me.TableLayoutPanel8.SuspendLayout()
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
        Me.Label1.Size = New System.Drawing.Size(147, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "System Summary"
        '
        'uiVoltageGroup
        '
        Me.uiVoltageGroup.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.uiVoltageGroup.ContainerNumberofColumns = 2
        Me.uiVoltageGroup.Controls.Add(Me.TableLayoutPanel2)
        Me.uiVoltageGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiVoltageGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiVoltageGroup.Location = New System.Drawing.Point(12, 221)
        Me.uiVoltageGroup.Name = "uiVoltageGroup"
        Me.uiVoltageGroup.Size = New System.Drawing.Size(256, 308)
        Me.uiVoltageGroup.TabIndex = 65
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
        Me.TableLayoutPanel2.Controls.Add(Me.ui59P_4Mode, 1, 10)
        Me.TableLayoutPanel2.Controls.Add(Me.ui59X_2Mode, 3, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.ui27X_3Mode, 3, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.ui59X_1Mode, 3, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.ui59P_3Mode, 1, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.ui27X_2Mode, 3, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.ui27X_4LED, 2, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.ui59P_2Mode, 1, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.ui27X_1Mode, 3, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.ui27X_3LED, 2, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.ui27P_5Mode, 1, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.uiVoltageMode1, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.ui27P_4Mode, 1, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.ui59X_4LED, 2, 10)
        Me.TableLayoutPanel2.Controls.Add(Me.ui59P_1Mode, 1, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.ui59X_3LED, 2, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.ui24LED, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.ui59X_2LED, 2, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.ui27P_3Mode, 1, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.ui59X_1LED, 2, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.ui27P_2Mode, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.ui27X_2LED, 2, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.ui27P_1LED, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.ui27X_1LED, 2, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.ui27P_2LED, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.ui27P_3LED, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.ui27P_4LED, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.ui27P_5LED, 0, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.ui27P_1Mode, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.ui25LED, 2, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.uiVoltageMode2, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.ui59P_1LED, 0, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.ui59P_2LED, 0, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.ui59P_4LED, 0, 10)
        Me.TableLayoutPanel2.Controls.Add(Me.ui59P_3LED, 0, 9)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(9, 20)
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
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(242, 220)
        Me.TableLayoutPanel2.TabIndex = 72
        '
        'ui59X_4Mode
        '
        Me.ui59X_4Mode.AutoSize = True
        Me.ui59X_4Mode.ColumnNumber = 2
        Me.ui59X_4Mode.Location = New System.Drawing.Point(196, 201)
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
        Me.ui27X_4Mode.Location = New System.Drawing.Point(196, 101)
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
        Me.ui59X_3Mode.Location = New System.Drawing.Point(196, 181)
        Me.ui59X_3Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui59X_3Mode.Name = "ui59X_3Mode"
        Me.ui59X_3Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui59X_3Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui59X_3Mode.TabIndex = 23
        Me.ui59X_3Mode.Text = "~"
        '
        'ui59P_4Mode
        '
        Me.ui59P_4Mode.AutoSize = True
        Me.ui59P_4Mode.ColumnNumber = 2
        Me.ui59P_4Mode.Location = New System.Drawing.Point(66, 201)
        Me.ui59P_4Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui59P_4Mode.Name = "ui59P_4Mode"
        Me.ui59P_4Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui59P_4Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui59P_4Mode.TabIndex = 20
        Me.ui59P_4Mode.Text = "~"
        '
        'ui59X_2Mode
        '
        Me.ui59X_2Mode.AutoSize = True
        Me.ui59X_2Mode.ColumnNumber = 2
        Me.ui59X_2Mode.Location = New System.Drawing.Point(196, 161)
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
        Me.ui27X_3Mode.Location = New System.Drawing.Point(196, 81)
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
        Me.ui59X_1Mode.Location = New System.Drawing.Point(196, 141)
        Me.ui59X_1Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui59X_1Mode.Name = "ui59X_1Mode"
        Me.ui59X_1Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui59X_1Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui59X_1Mode.TabIndex = 18
        Me.ui59X_1Mode.Text = "~"
        '
        'ui59P_3Mode
        '
        Me.ui59P_3Mode.AutoSize = True
        Me.ui59P_3Mode.ColumnNumber = 2
        Me.ui59P_3Mode.Location = New System.Drawing.Point(66, 181)
        Me.ui59P_3Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui59P_3Mode.Name = "ui59P_3Mode"
        Me.ui59P_3Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui59P_3Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui59P_3Mode.TabIndex = 21
        Me.ui59P_3Mode.Text = "~"
        '
        'ui27X_2Mode
        '
        Me.ui27X_2Mode.AutoSize = True
        Me.ui27X_2Mode.ColumnNumber = 2
        Me.ui27X_2Mode.Location = New System.Drawing.Point(196, 61)
        Me.ui27X_2Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui27X_2Mode.Name = "ui27X_2Mode"
        Me.ui27X_2Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui27X_2Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui27X_2Mode.TabIndex = 24
        Me.ui27X_2Mode.Text = "~"
        '
        'ui27X_4LED
        '
        Me.ui27X_4LED.AutoSize = True
        Me.ui27X_4LED.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ui27X_4LED.Description = "27X-4"
        Me.ui27X_4LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui27X_4LED.Location = New System.Drawing.Point(132, 101)
        Me.ui27X_4LED.Margin = New System.Windows.Forms.Padding(20, 1, 1, 1)
        Me.ui27X_4LED.Name = "ui27X_4LED"
        Me.ui27X_4LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui27X_4LED.Size = New System.Drawing.Size(62, 18)
        Me.ui27X_4LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui27X_4LED.TabIndex = 26
        '
        'ui59P_2Mode
        '
        Me.ui59P_2Mode.AutoSize = True
        Me.ui59P_2Mode.ColumnNumber = 2
        Me.ui59P_2Mode.Location = New System.Drawing.Point(66, 161)
        Me.ui59P_2Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui59P_2Mode.Name = "ui59P_2Mode"
        Me.ui59P_2Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui59P_2Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui59P_2Mode.TabIndex = 22
        Me.ui59P_2Mode.Text = "~"
        '
        'ui27X_1Mode
        '
        Me.ui27X_1Mode.AutoSize = True
        Me.ui27X_1Mode.ColumnNumber = 2
        Me.ui27X_1Mode.Location = New System.Drawing.Point(196, 41)
        Me.ui27X_1Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui27X_1Mode.Name = "ui27X_1Mode"
        Me.ui27X_1Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui27X_1Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui27X_1Mode.TabIndex = 23
        Me.ui27X_1Mode.Text = "~"
        '
        'ui27X_3LED
        '
        Me.ui27X_3LED.AutoSize = True
        Me.ui27X_3LED.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ui27X_3LED.Description = "27X-3"
        Me.ui27X_3LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui27X_3LED.Location = New System.Drawing.Point(132, 81)
        Me.ui27X_3LED.Margin = New System.Windows.Forms.Padding(20, 1, 1, 1)
        Me.ui27X_3LED.Name = "ui27X_3LED"
        Me.ui27X_3LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui27X_3LED.Size = New System.Drawing.Size(62, 18)
        Me.ui27X_3LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui27X_3LED.TabIndex = 25
        '
        'ui27P_5Mode
        '
        Me.ui27P_5Mode.AutoSize = True
        Me.ui27P_5Mode.ColumnNumber = 2
        Me.ui27P_5Mode.Location = New System.Drawing.Point(66, 121)
        Me.ui27P_5Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui27P_5Mode.Name = "ui27P_5Mode"
        Me.ui27P_5Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui27P_5Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui27P_5Mode.TabIndex = 22
        Me.ui27P_5Mode.Text = "~"
        '
        'uiVoltageMode1
        '
        Me.uiVoltageMode1.AutoSize = True
        Me.uiVoltageMode1.ColumnNumber = 2
        Me.uiVoltageMode1.Location = New System.Drawing.Point(66, 1)
        Me.uiVoltageMode1.Margin = New System.Windows.Forms.Padding(1)
        Me.uiVoltageMode1.Name = "uiVoltageMode1"
        Me.uiVoltageMode1.Padding = New System.Windows.Forms.Padding(1)
        Me.uiVoltageMode1.Size = New System.Drawing.Size(45, 18)
        Me.uiVoltageMode1.TabIndex = 10
        Me.uiVoltageMode1.Text = "Mode"
        '
        'ui27P_4Mode
        '
        Me.ui27P_4Mode.AutoSize = True
        Me.ui27P_4Mode.ColumnNumber = 2
        Me.ui27P_4Mode.Location = New System.Drawing.Point(66, 101)
        Me.ui27P_4Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui27P_4Mode.Name = "ui27P_4Mode"
        Me.ui27P_4Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui27P_4Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui27P_4Mode.TabIndex = 21
        Me.ui27P_4Mode.Text = "~"
        '
        'ui59X_4LED
        '
        Me.ui59X_4LED.AutoSize = True
        Me.ui59X_4LED.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ui59X_4LED.Description = "59X-4"
        Me.ui59X_4LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui59X_4LED.Location = New System.Drawing.Point(132, 201)
        Me.ui59X_4LED.Margin = New System.Windows.Forms.Padding(20, 1, 1, 1)
        Me.ui59X_4LED.Name = "ui59X_4LED"
        Me.ui59X_4LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui59X_4LED.Size = New System.Drawing.Size(62, 18)
        Me.ui59X_4LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui59X_4LED.TabIndex = 15
        '
        'ui59P_1Mode
        '
        Me.ui59P_1Mode.AutoSize = True
        Me.ui59P_1Mode.ColumnNumber = 2
        Me.ui59P_1Mode.Location = New System.Drawing.Point(66, 141)
        Me.ui59P_1Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui59P_1Mode.Name = "ui59P_1Mode"
        Me.ui59P_1Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui59P_1Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui59P_1Mode.TabIndex = 17
        Me.ui59P_1Mode.Text = "~"
        '
        'ui59X_3LED
        '
        Me.ui59X_3LED.AutoSize = True
        Me.ui59X_3LED.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ui59X_3LED.Description = "59X-3"
        Me.ui59X_3LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui59X_3LED.Location = New System.Drawing.Point(132, 181)
        Me.ui59X_3LED.Margin = New System.Windows.Forms.Padding(20, 1, 1, 1)
        Me.ui59X_3LED.Name = "ui59X_3LED"
        Me.ui59X_3LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui59X_3LED.Size = New System.Drawing.Size(62, 18)
        Me.ui59X_3LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui59X_3LED.TabIndex = 14
        '
        'ui24LED
        '
        Me.ui24LED.AutoSize = True
        Me.ui24LED.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ui24LED.Description = "24"
        Me.ui24LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui24LED.Location = New System.Drawing.Point(1, 21)
        Me.ui24LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui24LED.Name = "ui24LED"
        Me.ui24LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui24LED.Size = New System.Drawing.Size(43, 18)
        Me.ui24LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui24LED.TabIndex = 7
        '
        'ui59X_2LED
        '
        Me.ui59X_2LED.AutoSize = True
        Me.ui59X_2LED.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ui59X_2LED.Description = "59X-2"
        Me.ui59X_2LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui59X_2LED.Location = New System.Drawing.Point(132, 161)
        Me.ui59X_2LED.Margin = New System.Windows.Forms.Padding(20, 1, 1, 1)
        Me.ui59X_2LED.Name = "ui59X_2LED"
        Me.ui59X_2LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui59X_2LED.Size = New System.Drawing.Size(62, 18)
        Me.ui59X_2LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui59X_2LED.TabIndex = 13
        '
        'ui27P_3Mode
        '
        Me.ui27P_3Mode.AutoSize = True
        Me.ui27P_3Mode.ColumnNumber = 2
        Me.ui27P_3Mode.Location = New System.Drawing.Point(66, 81)
        Me.ui27P_3Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui27P_3Mode.Name = "ui27P_3Mode"
        Me.ui27P_3Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui27P_3Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui27P_3Mode.TabIndex = 19
        Me.ui27P_3Mode.Text = "~"
        '
        'ui59X_1LED
        '
        Me.ui59X_1LED.AutoSize = True
        Me.ui59X_1LED.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ui59X_1LED.Description = "59X-1"
        Me.ui59X_1LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui59X_1LED.Location = New System.Drawing.Point(132, 141)
        Me.ui59X_1LED.Margin = New System.Windows.Forms.Padding(20, 1, 1, 1)
        Me.ui59X_1LED.Name = "ui59X_1LED"
        Me.ui59X_1LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui59X_1LED.Size = New System.Drawing.Size(62, 18)
        Me.ui59X_1LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui59X_1LED.TabIndex = 12
        '
        'ui27P_2Mode
        '
        Me.ui27P_2Mode.AutoSize = True
        Me.ui27P_2Mode.ColumnNumber = 2
        Me.ui27P_2Mode.Location = New System.Drawing.Point(66, 61)
        Me.ui27P_2Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui27P_2Mode.Name = "ui27P_2Mode"
        Me.ui27P_2Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui27P_2Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui27P_2Mode.TabIndex = 20
        Me.ui27P_2Mode.Text = "~"
        '
        'ui27X_2LED
        '
        Me.ui27X_2LED.AutoSize = True
        Me.ui27X_2LED.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ui27X_2LED.Description = "27X-2"
        Me.ui27X_2LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui27X_2LED.Location = New System.Drawing.Point(132, 61)
        Me.ui27X_2LED.Margin = New System.Windows.Forms.Padding(20, 1, 1, 1)
        Me.ui27X_2LED.Name = "ui27X_2LED"
        Me.ui27X_2LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui27X_2LED.Size = New System.Drawing.Size(62, 18)
        Me.ui27X_2LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui27X_2LED.TabIndex = 17
        '
        'ui27P_1LED
        '
        Me.ui27P_1LED.AutoSize = True
        Me.ui27P_1LED.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ui27P_1LED.Description = "27P-1"
        Me.ui27P_1LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui27P_1LED.Location = New System.Drawing.Point(1, 41)
        Me.ui27P_1LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui27P_1LED.Name = "ui27P_1LED"
        Me.ui27P_1LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui27P_1LED.Size = New System.Drawing.Size(63, 18)
        Me.ui27P_1LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui27P_1LED.TabIndex = 9
        '
        'ui27X_1LED
        '
        Me.ui27X_1LED.AutoSize = True
        Me.ui27X_1LED.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ui27X_1LED.Description = "27X-1"
        Me.ui27X_1LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui27X_1LED.Location = New System.Drawing.Point(132, 41)
        Me.ui27X_1LED.Margin = New System.Windows.Forms.Padding(20, 1, 1, 1)
        Me.ui27X_1LED.Name = "ui27X_1LED"
        Me.ui27X_1LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui27X_1LED.Size = New System.Drawing.Size(62, 18)
        Me.ui27X_1LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui27X_1LED.TabIndex = 16
        '
        'ui27P_2LED
        '
        Me.ui27P_2LED.AutoSize = True
        Me.ui27P_2LED.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ui27P_2LED.Description = "27P-2"
        Me.ui27P_2LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui27P_2LED.Location = New System.Drawing.Point(1, 61)
        Me.ui27P_2LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui27P_2LED.Name = "ui27P_2LED"
        Me.ui27P_2LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui27P_2LED.Size = New System.Drawing.Size(63, 18)
        Me.ui27P_2LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui27P_2LED.TabIndex = 18
        '
        'ui27P_3LED
        '
        Me.ui27P_3LED.AutoSize = True
        Me.ui27P_3LED.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ui27P_3LED.Description = "27P-3"
        Me.ui27P_3LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui27P_3LED.Location = New System.Drawing.Point(1, 81)
        Me.ui27P_3LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui27P_3LED.Name = "ui27P_3LED"
        Me.ui27P_3LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui27P_3LED.Size = New System.Drawing.Size(63, 18)
        Me.ui27P_3LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui27P_3LED.TabIndex = 13
        '
        'ui27P_4LED
        '
        Me.ui27P_4LED.AutoSize = True
        Me.ui27P_4LED.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ui27P_4LED.Description = "27P-4"
        Me.ui27P_4LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui27P_4LED.Location = New System.Drawing.Point(1, 101)
        Me.ui27P_4LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui27P_4LED.Name = "ui27P_4LED"
        Me.ui27P_4LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui27P_4LED.Size = New System.Drawing.Size(63, 18)
        Me.ui27P_4LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui27P_4LED.TabIndex = 14
        '
        'ui27P_5LED
        '
        Me.ui27P_5LED.AutoSize = True
        Me.ui27P_5LED.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ui27P_5LED.Description = "27P-5"
        Me.ui27P_5LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui27P_5LED.Location = New System.Drawing.Point(1, 121)
        Me.ui27P_5LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui27P_5LED.Name = "ui27P_5LED"
        Me.ui27P_5LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui27P_5LED.Size = New System.Drawing.Size(63, 18)
        Me.ui27P_5LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui27P_5LED.TabIndex = 15
        '
        'ui27P_1Mode
        '
        Me.ui27P_1Mode.AutoSize = True
        Me.ui27P_1Mode.ColumnNumber = 2
        Me.ui27P_1Mode.Location = New System.Drawing.Point(66, 41)
        Me.ui27P_1Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui27P_1Mode.Name = "ui27P_1Mode"
        Me.ui27P_1Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui27P_1Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui27P_1Mode.TabIndex = 12
        Me.ui27P_1Mode.Text = "~"
        '
        'ui25LED
        '
        Me.ui25LED.AutoSize = True
        Me.ui25LED.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ui25LED.Description = "25"
        Me.ui25LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui25LED.Location = New System.Drawing.Point(132, 21)
        Me.ui25LED.Margin = New System.Windows.Forms.Padding(20, 1, 1, 1)
        Me.ui25LED.Name = "ui25LED"
        Me.ui25LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui25LED.Size = New System.Drawing.Size(43, 18)
        Me.ui25LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui25LED.TabIndex = 8
        '
        'uiVoltageMode2
        '
        Me.uiVoltageMode2.AutoSize = True
        Me.uiVoltageMode2.ColumnNumber = 2
        Me.uiVoltageMode2.Location = New System.Drawing.Point(196, 1)
        Me.uiVoltageMode2.Margin = New System.Windows.Forms.Padding(1)
        Me.uiVoltageMode2.Name = "uiVoltageMode2"
        Me.uiVoltageMode2.Padding = New System.Windows.Forms.Padding(1)
        Me.uiVoltageMode2.Size = New System.Drawing.Size(45, 18)
        Me.uiVoltageMode2.TabIndex = 11
        Me.uiVoltageMode2.Text = "Mode"
        '
        'ui59P_1LED
        '
        Me.ui59P_1LED.AutoSize = True
        Me.ui59P_1LED.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ui59P_1LED.Description = "59P-1"
        Me.ui59P_1LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui59P_1LED.Location = New System.Drawing.Point(1, 141)
        Me.ui59P_1LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui59P_1LED.Name = "ui59P_1LED"
        Me.ui59P_1LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui59P_1LED.Size = New System.Drawing.Size(63, 18)
        Me.ui59P_1LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui59P_1LED.TabIndex = 9
        '
        'ui59P_2LED
        '
        Me.ui59P_2LED.AutoSize = True
        Me.ui59P_2LED.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ui59P_2LED.Description = "59P-2"
        Me.ui59P_2LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui59P_2LED.Location = New System.Drawing.Point(1, 161)
        Me.ui59P_2LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui59P_2LED.Name = "ui59P_2LED"
        Me.ui59P_2LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui59P_2LED.Size = New System.Drawing.Size(63, 18)
        Me.ui59P_2LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui59P_2LED.TabIndex = 8
        '
        'ui59P_4LED
        '
        Me.ui59P_4LED.AutoSize = True
        Me.ui59P_4LED.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ui59P_4LED.Description = "59P-4"
        Me.ui59P_4LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui59P_4LED.Location = New System.Drawing.Point(1, 201)
        Me.ui59P_4LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui59P_4LED.Name = "ui59P_4LED"
        Me.ui59P_4LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui59P_4LED.Size = New System.Drawing.Size(63, 18)
        Me.ui59P_4LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui59P_4LED.TabIndex = 16
        '
        'ui59P_3LED
        '
        Me.ui59P_3LED.AutoSize = True
        Me.ui59P_3LED.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ui59P_3LED.Description = "59P-3"
        Me.ui59P_3LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui59P_3LED.Location = New System.Drawing.Point(1, 181)
        Me.ui59P_3LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui59P_3LED.Name = "ui59P_3LED"
        Me.ui59P_3LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui59P_3LED.Size = New System.Drawing.Size(63, 18)
        Me.ui59P_3LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui59P_3LED.TabIndex = 10
        '
        'uiLegend1Group
        '
        Me.uiLegend1Group.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.uiLegend1Group.ColumnNumber = 3
        Me.uiLegend1Group.Controls.Add(Me.TableLayoutPanel7)
        Me.uiLegend1Group.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiLegend1Group.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiLegend1Group.Location = New System.Drawing.Point(561, 166)
        Me.uiLegend1Group.Name = "uiLegend1Group"
        Me.uiLegend1Group.Size = New System.Drawing.Size(268, 139)
        Me.uiLegend1Group.TabIndex = 66
        Me.uiLegend1Group.TabStop = False
        Me.uiLegend1Group.Text = "Legend"
        '
        'TableLayoutPanel7
        '
        Me.TableLayoutPanel7.AutoSize = True
        Me.TableLayoutPanel7.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel7.ColumnCount = 1
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.Controls.Add(Me.uiLegend4, 0, 3)
        Me.TableLayoutPanel7.Controls.Add(Me.uiLegend1, 0, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.uiLegend3, 0, 2)
        Me.TableLayoutPanel7.Controls.Add(Me.uiLegend2, 0, 1)
        Me.TableLayoutPanel7.Location = New System.Drawing.Point(10, 17)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.RowCount = 4
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(250, 96)
        Me.TableLayoutPanel7.TabIndex = 72
        '
        'uiLegend4
        '
        Me.uiLegend4.Description = "Disabled"
        Me.uiLegend4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiLegend4.Location = New System.Drawing.Point(4, 76)
        Me.uiLegend4.Margin = New System.Windows.Forms.Padding(4)
        Me.uiLegend4.Name = "uiLegend4"
        Me.uiLegend4.Size = New System.Drawing.Size(85, 16)
        Me.uiLegend4.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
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
        Me.uiLegend1.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Enabled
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
        Me.uiLegend3.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.DisabledByMode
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
        Me.uiLegend2.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.DisabledBySetting
        Me.uiLegend2.TabIndex = 1
        '
        'uiTab1ResizingPanel
        '
        Me.uiTab1ResizingPanel.ContainerIgnoreInvisibleControlSize = Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType.Both
        Me.uiTab1ResizingPanel.ContainerNumberofColumns = 3
        Me.uiTab1ResizingPanel.Controls.Add(Me.uiCurrentGroup)
        Me.uiTab1ResizingPanel.Controls.Add(Me.uiPowerGroup)
        Me.uiTab1ResizingPanel.Controls.Add(Me.uiBreakerFailureGroup)
        Me.uiTab1ResizingPanel.Controls.Add(Me.uiReclosingGroup)
        Me.uiTab1ResizingPanel.Controls.Add(Me.uiSettingGroupGroup)
        Me.uiTab1ResizingPanel.Controls.Add(Me.uiFrequencyGroup)
        Me.uiTab1ResizingPanel.Controls.Add(Me.uiVoltageGroup)
        Me.uiTab1ResizingPanel.Controls.Add(Me.uiLegend1Group)
        Me.uiTab1ResizingPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiTab1ResizingPanel.Location = New System.Drawing.Point(8, 8)
        Me.uiTab1ResizingPanel.Name = "uiTab1ResizingPanel"
        Me.uiTab1ResizingPanel.Size = New System.Drawing.Size(863, 532)
        Me.uiTab1ResizingPanel.TabIndex = 0
        '
        'uiCurrentGroup
        '
        Me.uiCurrentGroup.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.uiCurrentGroup.ContainerNumberofColumns = 2
        Me.uiCurrentGroup.Controls.Add(Me.TableLayoutPanel1)
        Me.uiCurrentGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiCurrentGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiCurrentGroup.Location = New System.Drawing.Point(12, 0)
        Me.uiCurrentGroup.Name = "uiCurrentGroup"
        Me.uiCurrentGroup.Size = New System.Drawing.Size(240, 209)
        Me.uiCurrentGroup.TabIndex = 0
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
        Me.TableLayoutPanel1.Controls.Add(Me.ui50_6Mode, 1, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.ui51_6Mode, 3, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.ui51_3Mode, 3, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.ui51_5Mode, 3, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.ui51_2Mode, 3, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.ui51_4Mode, 3, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.ui51_1Mode, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.uiCurrentMode2, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ui51_7LED, 2, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.ui50_3Mode, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.ui50_5Mode, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.ui50_2Mode, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.ui50_4Mode, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.ui50_1Mode, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.uiCurrentMode1, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ui50_1LED, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.ui50_2LED, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.ui51_6LED, 2, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.ui50_3LED, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.ui51_5LED, 2, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.ui50_4LED, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.ui51_4LED, 2, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.ui50_5LED, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.ui51_3LED, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.ui50_6LED, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.ui51_2LED, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.ui51_1LED, 2, 1)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(6, 15)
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
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(233, 184)
        Me.TableLayoutPanel1.TabIndex = 72
        '
        'ui51_7Mode
        '
        Me.ui51_7Mode.AutoSize = True
        Me.ui51_7Mode.ColumnNumber = 2
        Me.ui51_7Mode.Location = New System.Drawing.Point(187, 165)
        Me.ui51_7Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui51_7Mode.Name = "ui51_7Mode"
        Me.ui51_7Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui51_7Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui51_7Mode.TabIndex = 36
        Me.ui51_7Mode.Text = "~"
        '
        'ui50_6Mode
        '
        Me.ui50_6Mode.AutoSize = True
        Me.ui50_6Mode.ColumnNumber = 2
        Me.ui50_6Mode.Location = New System.Drawing.Point(64, 141)
        Me.ui50_6Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui50_6Mode.Name = "ui50_6Mode"
        Me.ui50_6Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui50_6Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui50_6Mode.TabIndex = 18
        Me.ui50_6Mode.Text = "~"
        '
        'ui51_6Mode
        '
        Me.ui51_6Mode.AutoSize = True
        Me.ui51_6Mode.ColumnNumber = 2
        Me.ui51_6Mode.Location = New System.Drawing.Point(187, 141)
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
        Me.ui51_3Mode.Location = New System.Drawing.Point(187, 69)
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
        Me.ui51_5Mode.Location = New System.Drawing.Point(187, 117)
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
        Me.ui51_2Mode.Location = New System.Drawing.Point(187, 45)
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
        Me.ui51_4Mode.Location = New System.Drawing.Point(187, 93)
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
        Me.ui51_1Mode.Location = New System.Drawing.Point(187, 21)
        Me.ui51_1Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui51_1Mode.Name = "ui51_1Mode"
        Me.ui51_1Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui51_1Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui51_1Mode.TabIndex = 33
        Me.ui51_1Mode.Text = "~"
        '
        'uiCurrentMode2
        '
        Me.uiCurrentMode2.AutoSize = True
        Me.uiCurrentMode2.ColumnNumber = 2
        Me.uiCurrentMode2.Location = New System.Drawing.Point(187, 1)
        Me.uiCurrentMode2.Margin = New System.Windows.Forms.Padding(1)
        Me.uiCurrentMode2.Name = "uiCurrentMode2"
        Me.uiCurrentMode2.Padding = New System.Windows.Forms.Padding(1)
        Me.uiCurrentMode2.Size = New System.Drawing.Size(45, 18)
        Me.uiCurrentMode2.TabIndex = 34
        Me.uiCurrentMode2.Text = "Mode"
        '
        'ui51_7LED
        '
        Me.ui51_7LED.Description = "51-7"
        Me.ui51_7LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui51_7LED.Location = New System.Drawing.Point(130, 165)
        Me.ui51_7LED.Margin = New System.Windows.Forms.Padding(20, 1, 1, 1)
        Me.ui51_7LED.Name = "ui51_7LED"
        Me.ui51_7LED.Size = New System.Drawing.Size(55, 16)
        Me.ui51_7LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui51_7LED.TabIndex = 35
        '
        'ui50_3Mode
        '
        Me.ui50_3Mode.AutoSize = True
        Me.ui50_3Mode.ColumnNumber = 2
        Me.ui50_3Mode.Location = New System.Drawing.Point(64, 69)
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
        Me.ui50_5Mode.Location = New System.Drawing.Point(64, 117)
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
        Me.ui50_2Mode.Location = New System.Drawing.Point(64, 45)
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
        Me.ui50_4Mode.Location = New System.Drawing.Point(64, 93)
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
        Me.ui50_1Mode.Location = New System.Drawing.Point(64, 21)
        Me.ui50_1Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui50_1Mode.Name = "ui50_1Mode"
        Me.ui50_1Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui50_1Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui50_1Mode.TabIndex = 21
        Me.ui50_1Mode.Text = "~"
        '
        'uiCurrentMode1
        '
        Me.uiCurrentMode1.AutoSize = True
        Me.uiCurrentMode1.ColumnNumber = 2
        Me.uiCurrentMode1.Location = New System.Drawing.Point(64, 1)
        Me.uiCurrentMode1.Margin = New System.Windows.Forms.Padding(1)
        Me.uiCurrentMode1.Name = "uiCurrentMode1"
        Me.uiCurrentMode1.Padding = New System.Windows.Forms.Padding(1)
        Me.uiCurrentMode1.Size = New System.Drawing.Size(45, 18)
        Me.uiCurrentMode1.TabIndex = 0
        Me.uiCurrentMode1.Text = "Mode"
        '
        'ui50_1LED
        '
        Me.ui50_1LED.Description = "50-1"
        Me.ui50_1LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui50_1LED.Location = New System.Drawing.Point(4, 24)
        Me.ui50_1LED.Margin = New System.Windows.Forms.Padding(4)
        Me.ui50_1LED.Name = "ui50_1LED"
        Me.ui50_1LED.Size = New System.Drawing.Size(55, 16)
        Me.ui50_1LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui50_1LED.TabIndex = 0
        '
        'ui50_2LED
        '
        Me.ui50_2LED.Description = "50-2"
        Me.ui50_2LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui50_2LED.Location = New System.Drawing.Point(4, 48)
        Me.ui50_2LED.Margin = New System.Windows.Forms.Padding(4)
        Me.ui50_2LED.Name = "ui50_2LED"
        Me.ui50_2LED.Size = New System.Drawing.Size(55, 16)
        Me.ui50_2LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui50_2LED.TabIndex = 1
        '
        'ui51_6LED
        '
        Me.ui51_6LED.Description = "51-6"
        Me.ui51_6LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui51_6LED.Location = New System.Drawing.Point(130, 141)
        Me.ui51_6LED.Margin = New System.Windows.Forms.Padding(20, 1, 1, 1)
        Me.ui51_6LED.Name = "ui51_6LED"
        Me.ui51_6LED.Size = New System.Drawing.Size(55, 16)
        Me.ui51_6LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui51_6LED.TabIndex = 27
        '
        'ui50_3LED
        '
        Me.ui50_3LED.Description = "50-3"
        Me.ui50_3LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui50_3LED.Location = New System.Drawing.Point(4, 72)
        Me.ui50_3LED.Margin = New System.Windows.Forms.Padding(4)
        Me.ui50_3LED.Name = "ui50_3LED"
        Me.ui50_3LED.Size = New System.Drawing.Size(55, 16)
        Me.ui50_3LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui50_3LED.TabIndex = 2
        '
        'ui51_5LED
        '
        Me.ui51_5LED.Description = "51-5"
        Me.ui51_5LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui51_5LED.Location = New System.Drawing.Point(130, 117)
        Me.ui51_5LED.Margin = New System.Windows.Forms.Padding(20, 1, 1, 1)
        Me.ui51_5LED.Name = "ui51_5LED"
        Me.ui51_5LED.Size = New System.Drawing.Size(55, 16)
        Me.ui51_5LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui51_5LED.TabIndex = 26
        '
        'ui50_4LED
        '
        Me.ui50_4LED.Description = "50-4"
        Me.ui50_4LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui50_4LED.Location = New System.Drawing.Point(4, 96)
        Me.ui50_4LED.Margin = New System.Windows.Forms.Padding(4)
        Me.ui50_4LED.Name = "ui50_4LED"
        Me.ui50_4LED.Size = New System.Drawing.Size(55, 16)
        Me.ui50_4LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui50_4LED.TabIndex = 3
        '
        'ui51_4LED
        '
        Me.ui51_4LED.Description = "51-4"
        Me.ui51_4LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui51_4LED.Location = New System.Drawing.Point(130, 93)
        Me.ui51_4LED.Margin = New System.Windows.Forms.Padding(20, 1, 1, 1)
        Me.ui51_4LED.Name = "ui51_4LED"
        Me.ui51_4LED.Size = New System.Drawing.Size(55, 16)
        Me.ui51_4LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui51_4LED.TabIndex = 25
        '
        'ui50_5LED
        '
        Me.ui50_5LED.Description = "50-5"
        Me.ui50_5LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui50_5LED.Location = New System.Drawing.Point(4, 120)
        Me.ui50_5LED.Margin = New System.Windows.Forms.Padding(4)
        Me.ui50_5LED.Name = "ui50_5LED"
        Me.ui50_5LED.Size = New System.Drawing.Size(55, 16)
        Me.ui50_5LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui50_5LED.TabIndex = 4
        '
        'ui51_3LED
        '
        Me.ui51_3LED.Description = "51-3"
        Me.ui51_3LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui51_3LED.Location = New System.Drawing.Point(130, 69)
        Me.ui51_3LED.Margin = New System.Windows.Forms.Padding(20, 1, 1, 1)
        Me.ui51_3LED.Name = "ui51_3LED"
        Me.ui51_3LED.Size = New System.Drawing.Size(55, 16)
        Me.ui51_3LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui51_3LED.TabIndex = 24
        '
        'ui50_6LED
        '
        Me.ui50_6LED.Description = "50-6"
        Me.ui50_6LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui50_6LED.Location = New System.Drawing.Point(4, 144)
        Me.ui50_6LED.Margin = New System.Windows.Forms.Padding(4)
        Me.ui50_6LED.Name = "ui50_6LED"
        Me.ui50_6LED.Size = New System.Drawing.Size(55, 16)
        Me.ui50_6LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui50_6LED.TabIndex = 5
        '
        'ui51_2LED
        '
        Me.ui51_2LED.Description = "51-2"
        Me.ui51_2LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui51_2LED.Location = New System.Drawing.Point(130, 45)
        Me.ui51_2LED.Margin = New System.Windows.Forms.Padding(20, 1, 1, 1)
        Me.ui51_2LED.Name = "ui51_2LED"
        Me.ui51_2LED.Size = New System.Drawing.Size(55, 16)
        Me.ui51_2LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui51_2LED.TabIndex = 23
        '
        'ui51_1LED
        '
        Me.ui51_1LED.Description = "51-1"
        Me.ui51_1LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui51_1LED.Location = New System.Drawing.Point(130, 21)
        Me.ui51_1LED.Margin = New System.Windows.Forms.Padding(20, 1, 1, 1)
        Me.ui51_1LED.Name = "ui51_1LED"
        Me.ui51_1LED.Size = New System.Drawing.Size(55, 16)
        Me.ui51_1LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui51_1LED.TabIndex = 22
        '
        'uiPowerGroup
        '
        Me.uiPowerGroup.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.uiPowerGroup.ColumnNumber = 2
        Me.uiPowerGroup.ContainerNumberofColumns = 2
        Me.uiPowerGroup.Controls.Add(Me.TableLayoutPanel5)
        Me.uiPowerGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiPowerGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiPowerGroup.Location = New System.Drawing.Point(302, 409)
        Me.uiPowerGroup.Name = "uiPowerGroup"
        Me.uiPowerGroup.Size = New System.Drawing.Size(228, 92)
        Me.uiPowerGroup.TabIndex = 68
        Me.uiPowerGroup.TabStop = False
        Me.uiPowerGroup.Text = "Power"
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.AutoSize = True
        Me.TableLayoutPanel5.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel5.ColumnCount = 2
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.Controls.Add(Me.ui32_2LED, 0, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.ui32_2Mode, 1, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.ui32_1LED, 0, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.uiPowerMode1, 1, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.ui32_1Mode, 1, 1)
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(16, 18)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 3
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(110, 68)
        Me.TableLayoutPanel5.TabIndex = 72
        '
        'ui32_2LED
        '
        Me.ui32_2LED.Description = "32-2"
        Me.ui32_2LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui32_2LED.Location = New System.Drawing.Point(4, 48)
        Me.ui32_2LED.Margin = New System.Windows.Forms.Padding(4)
        Me.ui32_2LED.Name = "ui32_2LED"
        Me.ui32_2LED.Size = New System.Drawing.Size(55, 16)
        Me.ui32_2LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui32_2LED.TabIndex = 1
        '
        'ui32_2Mode
        '
        Me.ui32_2Mode.AutoSize = True
        Me.ui32_2Mode.ColumnNumber = 2
        Me.ui32_2Mode.Location = New System.Drawing.Point(64, 45)
        Me.ui32_2Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui32_2Mode.Name = "ui32_2Mode"
        Me.ui32_2Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui32_2Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui32_2Mode.TabIndex = 23
        Me.ui32_2Mode.Text = "~"
        '
        'ui32_1LED
        '
        Me.ui32_1LED.Description = "32-1"
        Me.ui32_1LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui32_1LED.Location = New System.Drawing.Point(4, 24)
        Me.ui32_1LED.Margin = New System.Windows.Forms.Padding(4)
        Me.ui32_1LED.Name = "ui32_1LED"
        Me.ui32_1LED.Size = New System.Drawing.Size(55, 16)
        Me.ui32_1LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui32_1LED.TabIndex = 0
        '
        'uiPowerMode1
        '
        Me.uiPowerMode1.AutoSize = True
        Me.uiPowerMode1.ColumnNumber = 2
        Me.uiPowerMode1.Location = New System.Drawing.Point(64, 1)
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
        Me.ui32_1Mode.Location = New System.Drawing.Point(64, 21)
        Me.ui32_1Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui32_1Mode.Name = "ui32_1Mode"
        Me.ui32_1Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui32_1Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui32_1Mode.TabIndex = 22
        Me.ui32_1Mode.Text = "~"
        '
        'uiBreakerFailureGroup
        '
        Me.uiBreakerFailureGroup.ColumnNumber = 2
        Me.uiBreakerFailureGroup.Controls.Add(Me.ui50BFLED)
        Me.uiBreakerFailureGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiBreakerFailureGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiBreakerFailureGroup.Location = New System.Drawing.Point(299, 161)
        Me.uiBreakerFailureGroup.Name = "uiBreakerFailureGroup"
        Me.uiBreakerFailureGroup.Size = New System.Drawing.Size(124, 48)
        Me.uiBreakerFailureGroup.TabIndex = 68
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
        Me.ui50BFLED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui50BFLED.TabIndex = 0
        '
        'uiReclosingGroup
        '
        Me.uiReclosingGroup.AllowDrop = True
        Me.uiReclosingGroup.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.uiReclosingGroup.ColumnNumber = 3
        Me.uiReclosingGroup.ContainerNumberofColumns = 2
        Me.uiReclosingGroup.Controls.Add(Me.TableLayoutPanel6)
        Me.uiReclosingGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiReclosingGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiReclosingGroup.Location = New System.Drawing.Point(535, 16)
        Me.uiReclosingGroup.Name = "uiReclosingGroup"
        Me.uiReclosingGroup.Size = New System.Drawing.Size(248, 74)
        Me.uiReclosingGroup.TabIndex = 71
        Me.uiReclosingGroup.TabStop = False
        Me.uiReclosingGroup.Text = "Reclosing"
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.AutoSize = True
        Me.TableLayoutPanel6.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel6.ColumnCount = 2
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel6.Controls.Add(Me.uiReclose4LED, 1, 1)
        Me.TableLayoutPanel6.Controls.Add(Me.uiReclose3LED, 1, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.uiReclose2LED, 0, 1)
        Me.TableLayoutPanel6.Controls.Add(Me.uiReclose1LED, 0, 0)
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(26, 19)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 2
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(198, 48)
        Me.TableLayoutPanel6.TabIndex = 72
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
        Me.uiReclose4LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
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
        Me.uiReclose3LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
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
        Me.uiReclose2LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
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
        Me.uiReclose1LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.uiReclose1LED.TabIndex = 0
        '
        'uiSettingGroupGroup
        '
        Me.uiSettingGroupGroup.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.uiSettingGroupGroup.ColumnNumber = 2
        Me.uiSettingGroupGroup.ContainerNumberofColumns = 3
        Me.uiSettingGroupGroup.Controls.Add(Me.TableLayoutPanel3)
        Me.uiSettingGroupGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiSettingGroupGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiSettingGroupGroup.Location = New System.Drawing.Point(272, 15)
        Me.uiSettingGroupGroup.Name = "uiSettingGroupGroup"
        Me.uiSettingGroupGroup.Size = New System.Drawing.Size(248, 136)
        Me.uiSettingGroupGroup.TabIndex = 68
        Me.uiSettingGroupGroup.TabStop = False
        Me.uiSettingGroupGroup.Text = "Setting Group Selection"
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.AutoSize = True
        Me.TableLayoutPanel3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel3.ColumnCount = 3
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.Controls.Add(Me.uiGroup3Monitor, 2, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.uiSettingGroup0LED, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.uiGroup2Monitor, 2, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.uiGroup0Text, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.uiGroup1Monitor, 2, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.uiSettingGroup1LED, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.uiGroup3Text, 1, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.uiSettingGroup2LED, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.uiGroup2Text, 1, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.uiSettingGroup3LED, 0, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.uiGroup1Text, 1, 1)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(11, 24)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 4
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(213, 96)
        Me.TableLayoutPanel3.TabIndex = 72
        '
        'uiGroup3Monitor
        '
        Me.uiGroup3Monitor.AutoSize = True
        Me.uiGroup3Monitor.ColumnNumber = 3
        Me.uiGroup3Monitor.Location = New System.Drawing.Point(188, 73)
        Me.uiGroup3Monitor.Margin = New System.Windows.Forms.Padding(1)
        Me.uiGroup3Monitor.Name = "uiGroup3Monitor"
        Me.uiGroup3Monitor.Padding = New System.Windows.Forms.Padding(1)
        Me.uiGroup3Monitor.Size = New System.Drawing.Size(24, 18)
        Me.uiGroup3Monitor.TabIndex = 24
        Me.uiGroup3Monitor.Text = "??"
        '
        'uiSettingGroup0LED
        '
        Me.uiSettingGroup0LED.Description = "Group 0"
        Me.uiSettingGroup0LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiSettingGroup0LED.Location = New System.Drawing.Point(4, 4)
        Me.uiSettingGroup0LED.Margin = New System.Windows.Forms.Padding(4)
        Me.uiSettingGroup0LED.Name = "uiSettingGroup0LED"
        Me.uiSettingGroup0LED.Size = New System.Drawing.Size(77, 16)
        Me.uiSettingGroup0LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Enabled
        Me.uiSettingGroup0LED.TabIndex = 0
        '
        'uiGroup2Monitor
        '
        Me.uiGroup2Monitor.AutoSize = True
        Me.uiGroup2Monitor.ColumnNumber = 3
        Me.uiGroup2Monitor.Location = New System.Drawing.Point(188, 49)
        Me.uiGroup2Monitor.Margin = New System.Windows.Forms.Padding(1)
        Me.uiGroup2Monitor.Name = "uiGroup2Monitor"
        Me.uiGroup2Monitor.Padding = New System.Windows.Forms.Padding(1)
        Me.uiGroup2Monitor.Size = New System.Drawing.Size(24, 18)
        Me.uiGroup2Monitor.TabIndex = 23
        Me.uiGroup2Monitor.Text = "??"
        '
        'uiGroup0Text
        '
        Me.uiGroup0Text.AutoSize = True
        Me.uiGroup0Text.ColumnNumber = 2
        Me.uiGroup0Text.Location = New System.Drawing.Point(86, 1)
        Me.uiGroup0Text.Margin = New System.Windows.Forms.Padding(1)
        Me.uiGroup0Text.Name = "uiGroup0Text"
        Me.uiGroup0Text.Padding = New System.Windows.Forms.Padding(1)
        Me.uiGroup0Text.Size = New System.Drawing.Size(54, 18)
        Me.uiGroup0Text.TabIndex = 20
        Me.uiGroup0Text.Text = "Normal"
        '
        'uiGroup1Monitor
        '
        Me.uiGroup1Monitor.AutoSize = True
        Me.uiGroup1Monitor.ColumnNumber = 3
        Me.uiGroup1Monitor.Location = New System.Drawing.Point(188, 25)
        Me.uiGroup1Monitor.Margin = New System.Windows.Forms.Padding(1)
        Me.uiGroup1Monitor.Name = "uiGroup1Monitor"
        Me.uiGroup1Monitor.Padding = New System.Windows.Forms.Padding(1)
        Me.uiGroup1Monitor.Size = New System.Drawing.Size(24, 18)
        Me.uiGroup1Monitor.TabIndex = 22
        Me.uiGroup1Monitor.Text = "??"
        '
        'uiSettingGroup1LED
        '
        Me.uiSettingGroup1LED.Description = "Group 1"
        Me.uiSettingGroup1LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiSettingGroup1LED.Location = New System.Drawing.Point(4, 28)
        Me.uiSettingGroup1LED.Margin = New System.Windows.Forms.Padding(4)
        Me.uiSettingGroup1LED.Name = "uiSettingGroup1LED"
        Me.uiSettingGroup1LED.Size = New System.Drawing.Size(77, 16)
        Me.uiSettingGroup1LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.uiSettingGroup1LED.TabIndex = 3
        '
        'uiGroup3Text
        '
        Me.uiGroup3Text.AutoSize = True
        Me.uiGroup3Text.ColumnNumber = 2
        Me.uiGroup3Text.Location = New System.Drawing.Point(86, 73)
        Me.uiGroup3Text.Margin = New System.Windows.Forms.Padding(1)
        Me.uiGroup3Text.Name = "uiGroup3Text"
        Me.uiGroup3Text.Padding = New System.Windows.Forms.Padding(1)
        Me.uiGroup3Text.Size = New System.Drawing.Size(100, 18)
        Me.uiGroup3Text.TabIndex = 21
        Me.uiGroup3Text.Text = "<Group 3 Text>"
        '
        'uiSettingGroup2LED
        '
        Me.uiSettingGroup2LED.Description = "Group 2"
        Me.uiSettingGroup2LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiSettingGroup2LED.Location = New System.Drawing.Point(4, 52)
        Me.uiSettingGroup2LED.Margin = New System.Windows.Forms.Padding(4)
        Me.uiSettingGroup2LED.Name = "uiSettingGroup2LED"
        Me.uiSettingGroup2LED.Size = New System.Drawing.Size(77, 16)
        Me.uiSettingGroup2LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.uiSettingGroup2LED.TabIndex = 1
        '
        'uiGroup2Text
        '
        Me.uiGroup2Text.AutoSize = True
        Me.uiGroup2Text.ColumnNumber = 2
        Me.uiGroup2Text.Location = New System.Drawing.Point(86, 49)
        Me.uiGroup2Text.Margin = New System.Windows.Forms.Padding(1)
        Me.uiGroup2Text.Name = "uiGroup2Text"
        Me.uiGroup2Text.Padding = New System.Windows.Forms.Padding(1)
        Me.uiGroup2Text.Size = New System.Drawing.Size(100, 18)
        Me.uiGroup2Text.TabIndex = 19
        Me.uiGroup2Text.Text = "<Group 2 Text>"
        '
        'uiSettingGroup3LED
        '
        Me.uiSettingGroup3LED.Description = "Group 3"
        Me.uiSettingGroup3LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiSettingGroup3LED.Location = New System.Drawing.Point(4, 76)
        Me.uiSettingGroup3LED.Margin = New System.Windows.Forms.Padding(4)
        Me.uiSettingGroup3LED.Name = "uiSettingGroup3LED"
        Me.uiSettingGroup3LED.Size = New System.Drawing.Size(77, 16)
        Me.uiSettingGroup3LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.uiSettingGroup3LED.TabIndex = 2
        '
        'uiGroup1Text
        '
        Me.uiGroup1Text.AutoSize = True
        Me.uiGroup1Text.ColumnNumber = 2
        Me.uiGroup1Text.Location = New System.Drawing.Point(86, 25)
        Me.uiGroup1Text.Margin = New System.Windows.Forms.Padding(1)
        Me.uiGroup1Text.Name = "uiGroup1Text"
        Me.uiGroup1Text.Padding = New System.Windows.Forms.Padding(1)
        Me.uiGroup1Text.Size = New System.Drawing.Size(100, 18)
        Me.uiGroup1Text.TabIndex = 18
        Me.uiGroup1Text.Text = "<Group 1 Text>"
        '
        'uiFrequencyGroup
        '
        Me.uiFrequencyGroup.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.uiFrequencyGroup.ColumnNumber = 2
        Me.uiFrequencyGroup.ContainerNumberofColumns = 2
        Me.uiFrequencyGroup.Controls.Add(Me.TableLayoutPanel4)
        Me.uiFrequencyGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiFrequencyGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiFrequencyGroup.Location = New System.Drawing.Point(287, 228)
        Me.uiFrequencyGroup.Name = "uiFrequencyGroup"
        Me.uiFrequencyGroup.Size = New System.Drawing.Size(248, 172)
        Me.uiFrequencyGroup.TabIndex = 67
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
        Me.TableLayoutPanel4.Controls.Add(Me.ui81_2Mode, 1, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.uiFrequencyMode2, 3, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.ui81_1LED, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.ui81_2LED, 0, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.ui81_8LED, 2, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.ui81_4LED, 0, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.ui81_7LED, 2, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.ui81_3LED, 0, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.ui81_6LED, 2, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.ui81_5LED, 2, 1)
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(11, 39)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 5
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(233, 116)
        Me.TableLayoutPanel4.TabIndex = 72
        '
        'ui81_8Mode
        '
        Me.ui81_8Mode.AutoSize = True
        Me.ui81_8Mode.ColumnNumber = 2
        Me.ui81_8Mode.Location = New System.Drawing.Point(187, 93)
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
        Me.ui81_4Mode.Location = New System.Drawing.Point(64, 93)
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
        Me.ui81_7Mode.Location = New System.Drawing.Point(187, 69)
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
        Me.ui81_5Mode.Location = New System.Drawing.Point(187, 21)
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
        Me.ui81_6Mode.Location = New System.Drawing.Point(187, 45)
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
        Me.uiFrequencyMode1.Location = New System.Drawing.Point(64, 1)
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
        Me.ui81_3Mode.Location = New System.Drawing.Point(64, 69)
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
        Me.ui81_1Mode.Location = New System.Drawing.Point(64, 21)
        Me.ui81_1Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui81_1Mode.Name = "ui81_1Mode"
        Me.ui81_1Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui81_1Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui81_1Mode.TabIndex = 15
        Me.ui81_1Mode.Text = "~"
        '
        'ui81_2Mode
        '
        Me.ui81_2Mode.AutoSize = True
        Me.ui81_2Mode.ColumnNumber = 2
        Me.ui81_2Mode.Location = New System.Drawing.Point(64, 45)
        Me.ui81_2Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui81_2Mode.Name = "ui81_2Mode"
        Me.ui81_2Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui81_2Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui81_2Mode.TabIndex = 13
        Me.ui81_2Mode.Text = "~"
        '
        'uiFrequencyMode2
        '
        Me.uiFrequencyMode2.AutoSize = True
        Me.uiFrequencyMode2.ColumnNumber = 2
        Me.uiFrequencyMode2.Location = New System.Drawing.Point(187, 1)
        Me.uiFrequencyMode2.Margin = New System.Windows.Forms.Padding(1)
        Me.uiFrequencyMode2.Name = "uiFrequencyMode2"
        Me.uiFrequencyMode2.Padding = New System.Windows.Forms.Padding(1)
        Me.uiFrequencyMode2.Size = New System.Drawing.Size(45, 18)
        Me.uiFrequencyMode2.TabIndex = 11
        Me.uiFrequencyMode2.Text = "Mode"
        '
        'ui81_1LED
        '
        Me.ui81_1LED.Description = "81-1"
        Me.ui81_1LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui81_1LED.Location = New System.Drawing.Point(4, 24)
        Me.ui81_1LED.Margin = New System.Windows.Forms.Padding(4)
        Me.ui81_1LED.Name = "ui81_1LED"
        Me.ui81_1LED.Size = New System.Drawing.Size(55, 16)
        Me.ui81_1LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui81_1LED.TabIndex = 0
        '
        'ui81_2LED
        '
        Me.ui81_2LED.Description = "81-2"
        Me.ui81_2LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui81_2LED.Location = New System.Drawing.Point(4, 48)
        Me.ui81_2LED.Margin = New System.Windows.Forms.Padding(4)
        Me.ui81_2LED.Name = "ui81_2LED"
        Me.ui81_2LED.Size = New System.Drawing.Size(55, 16)
        Me.ui81_2LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui81_2LED.TabIndex = 1
        '
        'ui81_8LED
        '
        Me.ui81_8LED.Description = "81-8"
        Me.ui81_8LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui81_8LED.Location = New System.Drawing.Point(130, 93)
        Me.ui81_8LED.Margin = New System.Windows.Forms.Padding(20, 1, 1, 1)
        Me.ui81_8LED.Name = "ui81_8LED"
        Me.ui81_8LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui81_8LED.Size = New System.Drawing.Size(55, 16)
        Me.ui81_8LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui81_8LED.TabIndex = 7
        '
        'ui81_4LED
        '
        Me.ui81_4LED.Description = "81-4"
        Me.ui81_4LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui81_4LED.Location = New System.Drawing.Point(4, 96)
        Me.ui81_4LED.Margin = New System.Windows.Forms.Padding(4)
        Me.ui81_4LED.Name = "ui81_4LED"
        Me.ui81_4LED.Size = New System.Drawing.Size(55, 16)
        Me.ui81_4LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui81_4LED.TabIndex = 3
        '
        'ui81_7LED
        '
        Me.ui81_7LED.Description = "81-7"
        Me.ui81_7LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui81_7LED.Location = New System.Drawing.Point(130, 69)
        Me.ui81_7LED.Margin = New System.Windows.Forms.Padding(20, 1, 1, 1)
        Me.ui81_7LED.Name = "ui81_7LED"
        Me.ui81_7LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui81_7LED.Size = New System.Drawing.Size(55, 16)
        Me.ui81_7LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui81_7LED.TabIndex = 6
        '
        'ui81_3LED
        '
        Me.ui81_3LED.Description = "81-3"
        Me.ui81_3LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui81_3LED.Location = New System.Drawing.Point(4, 72)
        Me.ui81_3LED.Margin = New System.Windows.Forms.Padding(4)
        Me.ui81_3LED.Name = "ui81_3LED"
        Me.ui81_3LED.Size = New System.Drawing.Size(55, 16)
        Me.ui81_3LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui81_3LED.TabIndex = 2
        '
        'ui81_6LED
        '
        Me.ui81_6LED.Description = "81-6"
        Me.ui81_6LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui81_6LED.Location = New System.Drawing.Point(130, 45)
        Me.ui81_6LED.Margin = New System.Windows.Forms.Padding(20, 1, 1, 1)
        Me.ui81_6LED.Name = "ui81_6LED"
        Me.ui81_6LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui81_6LED.Size = New System.Drawing.Size(55, 16)
        Me.ui81_6LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui81_6LED.TabIndex = 5
        '
        'ui81_5LED
        '
        Me.ui81_5LED.Description = "81-5"
        Me.ui81_5LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui81_5LED.Location = New System.Drawing.Point(130, 21)
        Me.ui81_5LED.Margin = New System.Windows.Forms.Padding(20, 1, 1, 1)
        Me.ui81_5LED.Name = "ui81_5LED"
        Me.ui81_5LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui81_5LED.Size = New System.Drawing.Size(55, 16)
        Me.ui81_5LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui81_5LED.TabIndex = 4
        '
        'uiMainTabControl
        '
        Me.uiMainTabControl.Controls.Add(Me.uiProtectionTab)
        Me.uiMainTabControl.Controls.Add(Me.uiReportingAlarmsControlTab)
        Me.uiMainTabControl.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiMainTabControl.Location = New System.Drawing.Point(12, 40)
        Me.uiMainTabControl.Name = "uiMainTabControl"
        Me.uiMainTabControl.SelectedIndex = 0
        Me.uiMainTabControl.Size = New System.Drawing.Size(904, 575)
        Me.uiMainTabControl.TabIndex = 1
        '
        'uiProtectionTab
        '
        Me.uiProtectionTab.BackColor = System.Drawing.Color.Transparent
        Me.uiProtectionTab.Controls.Add(Me.uiTab1ResizingPanel)
        Me.uiProtectionTab.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiProtectionTab.Location = New System.Drawing.Point(4, 25)
        Me.uiProtectionTab.Name = "uiProtectionTab"
        Me.uiProtectionTab.Padding = New System.Windows.Forms.Padding(3)
        Me.uiProtectionTab.Size = New System.Drawing.Size(896, 546)
        Me.uiProtectionTab.TabIndex = 0
        Me.uiProtectionTab.Text = "Protection"
        Me.uiProtectionTab.UseVisualStyleBackColor = True
        '
        'uiReportingAlarmsControlTab
        '
        Me.uiReportingAlarmsControlTab.BackColor = System.Drawing.Color.Transparent
        Me.uiReportingAlarmsControlTab.Controls.Add(Me.uiTab2ResizingPanel)
        Me.uiReportingAlarmsControlTab.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiReportingAlarmsControlTab.Location = New System.Drawing.Point(4, 25)
        Me.uiReportingAlarmsControlTab.Name = "uiReportingAlarmsControlTab"
        Me.uiReportingAlarmsControlTab.Padding = New System.Windows.Forms.Padding(3)
        Me.uiReportingAlarmsControlTab.Size = New System.Drawing.Size(896, 546)
        Me.uiReportingAlarmsControlTab.TabIndex = 1
        Me.uiReportingAlarmsControlTab.Text = "Reporting, Alarms and Control"
        Me.uiReportingAlarmsControlTab.UseVisualStyleBackColor = True
        '
        'uiTab2ResizingPanel
        '
        Me.uiTab2ResizingPanel.ContainerIgnoreInvisibleControlSize = Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType.Both
        Me.uiTab2ResizingPanel.ContainerNumberofColumns = 3
        Me.uiTab2ResizingPanel.Controls.Add(Me.uiLogicFunctionGroup)
        Me.uiTab2ResizingPanel.Controls.Add(Me.uiVirtualSwitchesGroup)
        Me.uiTab2ResizingPanel.Controls.Add(Me.uiLegend2Group)
        Me.uiTab2ResizingPanel.Controls.Add(Me.uiDemandMeteringGroup)
        Me.uiTab2ResizingPanel.Controls.Add(Me.uiBreakerMonitoringGroup)
        Me.uiTab2ResizingPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiTab2ResizingPanel.Location = New System.Drawing.Point(8, 8)
        Me.uiTab2ResizingPanel.Name = "uiTab2ResizingPanel"
        Me.uiTab2ResizingPanel.Size = New System.Drawing.Size(866, 532)
        Me.uiTab2ResizingPanel.TabIndex = 1
        '
        'uiLogicFunctionGroup
        '
        Me.uiLogicFunctionGroup.ColumnNumber = 3
        Me.uiLogicFunctionGroup.ContainerNumberofColumns = 2
        Me.uiLogicFunctionGroup.Controls.Add(Me.TableLayoutPanel11)
        Me.uiLogicFunctionGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiLogicFunctionGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiLogicFunctionGroup.Location = New System.Drawing.Point(560, 214)
        Me.uiLogicFunctionGroup.Name = "uiLogicFunctionGroup"
        Me.uiLogicFunctionGroup.Size = New System.Drawing.Size(184, 161)
        Me.uiLogicFunctionGroup.TabIndex = 71
        Me.uiLogicFunctionGroup.TabStop = False
        Me.uiLogicFunctionGroup.Text = "Logic Functions"
        '
        'TableLayoutPanel11
        '
        Me.TableLayoutPanel11.AutoSize = True
        Me.TableLayoutPanel11.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel11.ColumnCount = 2
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel11.Controls.Add(Me.ui86_2LED, 1, 4)
        Me.TableLayoutPanel11.Controls.Add(Me.ui86_1LED, 0, 4)
        Me.TableLayoutPanel11.Controls.Add(Me.ui62_8LED, 1, 3)
        Me.TableLayoutPanel11.Controls.Add(Me.ui62_1LED, 0, 0)
        Me.TableLayoutPanel11.Controls.Add(Me.ui62_7LED, 1, 2)
        Me.TableLayoutPanel11.Controls.Add(Me.ui62_4LED, 0, 3)
        Me.TableLayoutPanel11.Controls.Add(Me.ui62_6LED, 1, 1)
        Me.TableLayoutPanel11.Controls.Add(Me.ui62_2LED, 0, 1)
        Me.TableLayoutPanel11.Controls.Add(Me.ui62_5LED, 1, 0)
        Me.TableLayoutPanel11.Controls.Add(Me.ui62_3LED, 0, 2)
        Me.TableLayoutPanel11.Location = New System.Drawing.Point(20, 21)
        Me.TableLayoutPanel11.Name = "TableLayoutPanel11"
        Me.TableLayoutPanel11.RowCount = 5
        Me.TableLayoutPanel11.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel11.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel11.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel11.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel11.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel11.Size = New System.Drawing.Size(126, 120)
        Me.TableLayoutPanel11.TabIndex = 72
        '
        'ui86_2LED
        '
        Me.ui86_2LED.Description = "86-2"
        Me.ui86_2LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui86_2LED.Location = New System.Drawing.Point(67, 100)
        Me.ui86_2LED.Margin = New System.Windows.Forms.Padding(4)
        Me.ui86_2LED.Name = "ui86_2LED"
        Me.ui86_2LED.Size = New System.Drawing.Size(55, 16)
        Me.ui86_2LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui86_2LED.TabIndex = 5
        '
        'ui86_1LED
        '
        Me.ui86_1LED.Description = "86-1"
        Me.ui86_1LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui86_1LED.Location = New System.Drawing.Point(4, 100)
        Me.ui86_1LED.Margin = New System.Windows.Forms.Padding(4)
        Me.ui86_1LED.Name = "ui86_1LED"
        Me.ui86_1LED.Size = New System.Drawing.Size(55, 16)
        Me.ui86_1LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui86_1LED.TabIndex = 5
        '
        'ui62_8LED
        '
        Me.ui62_8LED.Description = "62-8"
        Me.ui62_8LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui62_8LED.Location = New System.Drawing.Point(67, 76)
        Me.ui62_8LED.Margin = New System.Windows.Forms.Padding(4)
        Me.ui62_8LED.Name = "ui62_8LED"
        Me.ui62_8LED.Size = New System.Drawing.Size(55, 16)
        Me.ui62_8LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui62_8LED.TabIndex = 3
        '
        'ui62_1LED
        '
        Me.ui62_1LED.Description = "62-1"
        Me.ui62_1LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui62_1LED.Location = New System.Drawing.Point(4, 4)
        Me.ui62_1LED.Margin = New System.Windows.Forms.Padding(4)
        Me.ui62_1LED.Name = "ui62_1LED"
        Me.ui62_1LED.Size = New System.Drawing.Size(55, 16)
        Me.ui62_1LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui62_1LED.TabIndex = 0
        '
        'ui62_7LED
        '
        Me.ui62_7LED.Description = "62-7"
        Me.ui62_7LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui62_7LED.Location = New System.Drawing.Point(67, 52)
        Me.ui62_7LED.Margin = New System.Windows.Forms.Padding(4)
        Me.ui62_7LED.Name = "ui62_7LED"
        Me.ui62_7LED.Size = New System.Drawing.Size(55, 16)
        Me.ui62_7LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui62_7LED.TabIndex = 2
        '
        'ui62_4LED
        '
        Me.ui62_4LED.Description = "62-4"
        Me.ui62_4LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui62_4LED.Location = New System.Drawing.Point(4, 76)
        Me.ui62_4LED.Margin = New System.Windows.Forms.Padding(4)
        Me.ui62_4LED.Name = "ui62_4LED"
        Me.ui62_4LED.Size = New System.Drawing.Size(55, 16)
        Me.ui62_4LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui62_4LED.TabIndex = 3
        '
        'ui62_6LED
        '
        Me.ui62_6LED.Description = "62-6"
        Me.ui62_6LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui62_6LED.Location = New System.Drawing.Point(67, 28)
        Me.ui62_6LED.Margin = New System.Windows.Forms.Padding(4)
        Me.ui62_6LED.Name = "ui62_6LED"
        Me.ui62_6LED.Size = New System.Drawing.Size(55, 16)
        Me.ui62_6LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui62_6LED.TabIndex = 1
        '
        'ui62_2LED
        '
        Me.ui62_2LED.Description = "62-2"
        Me.ui62_2LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui62_2LED.Location = New System.Drawing.Point(4, 28)
        Me.ui62_2LED.Margin = New System.Windows.Forms.Padding(4)
        Me.ui62_2LED.Name = "ui62_2LED"
        Me.ui62_2LED.Size = New System.Drawing.Size(55, 16)
        Me.ui62_2LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui62_2LED.TabIndex = 1
        '
        'ui62_5LED
        '
        Me.ui62_5LED.Description = "62-5"
        Me.ui62_5LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui62_5LED.Location = New System.Drawing.Point(67, 4)
        Me.ui62_5LED.Margin = New System.Windows.Forms.Padding(4)
        Me.ui62_5LED.Name = "ui62_5LED"
        Me.ui62_5LED.Size = New System.Drawing.Size(55, 16)
        Me.ui62_5LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui62_5LED.TabIndex = 0
        '
        'ui62_3LED
        '
        Me.ui62_3LED.Description = "62-3"
        Me.ui62_3LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui62_3LED.Location = New System.Drawing.Point(4, 52)
        Me.ui62_3LED.Margin = New System.Windows.Forms.Padding(4)
        Me.ui62_3LED.Name = "ui62_3LED"
        Me.ui62_3LED.Size = New System.Drawing.Size(55, 16)
        Me.ui62_3LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui62_3LED.TabIndex = 2
        '
        'uiVirtualSwitchesGroup
        '
        Me.uiVirtualSwitchesGroup.ColumnNumber = 3
        Me.uiVirtualSwitchesGroup.ContainerNumberofColumns = 3
        Me.uiVirtualSwitchesGroup.Controls.Add(Me.TableLayoutPanel10)
        Me.uiVirtualSwitchesGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiVirtualSwitchesGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiVirtualSwitchesGroup.Location = New System.Drawing.Point(543, 3)
        Me.uiVirtualSwitchesGroup.Name = "uiVirtualSwitchesGroup"
        Me.uiVirtualSwitchesGroup.Size = New System.Drawing.Size(230, 202)
        Me.uiVirtualSwitchesGroup.TabIndex = 70
        Me.uiVirtualSwitchesGroup.TabStop = False
        Me.uiVirtualSwitchesGroup.Text = "Virtual Switches"
        '
        'TableLayoutPanel10
        '
        Me.TableLayoutPanel10.AutoSize = True
        Me.TableLayoutPanel10.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel10.ColumnCount = 2
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel10.Controls.Add(Me.ui43_5Name, 1, 5)
        Me.TableLayoutPanel10.Controls.Add(Me.ui101LED, 0, 0)
        Me.TableLayoutPanel10.Controls.Add(Me.ui43_4Name, 1, 4)
        Me.TableLayoutPanel10.Controls.Add(Me.ui43_1LED, 0, 1)
        Me.TableLayoutPanel10.Controls.Add(Me.ui43_3Name, 1, 3)
        Me.TableLayoutPanel10.Controls.Add(Me.ui43_2LED, 0, 2)
        Me.TableLayoutPanel10.Controls.Add(Me.ui43_2Name, 1, 2)
        Me.TableLayoutPanel10.Controls.Add(Me.ui43_1Name, 1, 1)
        Me.TableLayoutPanel10.Controls.Add(Me.ui43_3LED, 0, 3)
        Me.TableLayoutPanel10.Controls.Add(Me.ui43_4LED, 0, 4)
        Me.TableLayoutPanel10.Controls.Add(Me.ui101Name, 1, 0)
        Me.TableLayoutPanel10.Controls.Add(Me.ui43_5LED, 0, 5)
        Me.TableLayoutPanel10.Location = New System.Drawing.Point(6, 16)
        Me.TableLayoutPanel10.Name = "TableLayoutPanel10"
        Me.TableLayoutPanel10.RowCount = 6
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel10.Size = New System.Drawing.Size(168, 144)
        Me.TableLayoutPanel10.TabIndex = 72
        '
        'ui43_5Name
        '
        Me.ui43_5Name.AutoSize = True
        Me.ui43_5Name.ColumnNumber = 2
        Me.ui43_5Name.Location = New System.Drawing.Point(64, 121)
        Me.ui43_5Name.Margin = New System.Windows.Forms.Padding(1)
        Me.ui43_5Name.Name = "ui43_5Name"
        Me.ui43_5Name.Padding = New System.Windows.Forms.Padding(1)
        Me.ui43_5Name.Size = New System.Drawing.Size(89, 18)
        Me.ui43_5Name.TabIndex = 17
        Me.ui43_5Name.Text = "<43-5 Name>"
        '
        'ui101LED
        '
        Me.ui101LED.Description = "101"
        Me.ui101LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui101LED.Location = New System.Drawing.Point(4, 4)
        Me.ui101LED.Margin = New System.Windows.Forms.Padding(4)
        Me.ui101LED.Name = "ui101LED"
        Me.ui101LED.Size = New System.Drawing.Size(51, 16)
        Me.ui101LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui101LED.TabIndex = 0
        '
        'ui43_4Name
        '
        Me.ui43_4Name.AutoSize = True
        Me.ui43_4Name.ColumnNumber = 2
        Me.ui43_4Name.Location = New System.Drawing.Point(64, 97)
        Me.ui43_4Name.Margin = New System.Windows.Forms.Padding(1)
        Me.ui43_4Name.Name = "ui43_4Name"
        Me.ui43_4Name.Padding = New System.Windows.Forms.Padding(1)
        Me.ui43_4Name.Size = New System.Drawing.Size(89, 18)
        Me.ui43_4Name.TabIndex = 16
        Me.ui43_4Name.Text = "<43-4 Name>"
        '
        'ui43_1LED
        '
        Me.ui43_1LED.Description = "43-1"
        Me.ui43_1LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui43_1LED.Location = New System.Drawing.Point(4, 28)
        Me.ui43_1LED.Margin = New System.Windows.Forms.Padding(4)
        Me.ui43_1LED.Name = "ui43_1LED"
        Me.ui43_1LED.Size = New System.Drawing.Size(55, 16)
        Me.ui43_1LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui43_1LED.TabIndex = 5
        '
        'ui43_3Name
        '
        Me.ui43_3Name.AutoSize = True
        Me.ui43_3Name.ColumnNumber = 2
        Me.ui43_3Name.Location = New System.Drawing.Point(64, 73)
        Me.ui43_3Name.Margin = New System.Windows.Forms.Padding(1)
        Me.ui43_3Name.Name = "ui43_3Name"
        Me.ui43_3Name.Padding = New System.Windows.Forms.Padding(1)
        Me.ui43_3Name.Size = New System.Drawing.Size(89, 18)
        Me.ui43_3Name.TabIndex = 15
        Me.ui43_3Name.Text = "<43-3 Name>"
        '
        'ui43_2LED
        '
        Me.ui43_2LED.AutoSize = True
        Me.ui43_2LED.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ui43_2LED.Description = "43-2"
        Me.ui43_2LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui43_2LED.Location = New System.Drawing.Point(4, 52)
        Me.ui43_2LED.Margin = New System.Windows.Forms.Padding(4)
        Me.ui43_2LED.Name = "ui43_2LED"
        Me.ui43_2LED.Size = New System.Drawing.Size(52, 16)
        Me.ui43_2LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui43_2LED.TabIndex = 4
        '
        'ui43_2Name
        '
        Me.ui43_2Name.AutoSize = True
        Me.ui43_2Name.ColumnNumber = 2
        Me.ui43_2Name.Location = New System.Drawing.Point(64, 49)
        Me.ui43_2Name.Margin = New System.Windows.Forms.Padding(1)
        Me.ui43_2Name.Name = "ui43_2Name"
        Me.ui43_2Name.Padding = New System.Windows.Forms.Padding(1)
        Me.ui43_2Name.Size = New System.Drawing.Size(89, 18)
        Me.ui43_2Name.TabIndex = 13
        Me.ui43_2Name.Text = "<43-2 Name>"
        '
        'ui43_1Name
        '
        Me.ui43_1Name.AutoSize = True
        Me.ui43_1Name.ColumnNumber = 2
        Me.ui43_1Name.Location = New System.Drawing.Point(64, 25)
        Me.ui43_1Name.Margin = New System.Windows.Forms.Padding(1)
        Me.ui43_1Name.Name = "ui43_1Name"
        Me.ui43_1Name.Padding = New System.Windows.Forms.Padding(1)
        Me.ui43_1Name.Size = New System.Drawing.Size(89, 18)
        Me.ui43_1Name.TabIndex = 14
        Me.ui43_1Name.Text = "<43-1 Name>"
        '
        'ui43_3LED
        '
        Me.ui43_3LED.AutoSize = True
        Me.ui43_3LED.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ui43_3LED.Description = "43-3"
        Me.ui43_3LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui43_3LED.Location = New System.Drawing.Point(4, 76)
        Me.ui43_3LED.Margin = New System.Windows.Forms.Padding(4)
        Me.ui43_3LED.Name = "ui43_3LED"
        Me.ui43_3LED.Size = New System.Drawing.Size(52, 16)
        Me.ui43_3LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui43_3LED.TabIndex = 1
        '
        'ui43_4LED
        '
        Me.ui43_4LED.AutoSize = True
        Me.ui43_4LED.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ui43_4LED.Description = "43-4"
        Me.ui43_4LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui43_4LED.Location = New System.Drawing.Point(4, 100)
        Me.ui43_4LED.Margin = New System.Windows.Forms.Padding(4)
        Me.ui43_4LED.Name = "ui43_4LED"
        Me.ui43_4LED.Size = New System.Drawing.Size(52, 16)
        Me.ui43_4LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui43_4LED.TabIndex = 2
        '
        'ui101Name
        '
        Me.ui101Name.AutoSize = True
        Me.ui101Name.ColumnNumber = 2
        Me.ui101Name.Location = New System.Drawing.Point(64, 1)
        Me.ui101Name.Margin = New System.Windows.Forms.Padding(1)
        Me.ui101Name.Name = "ui101Name"
        Me.ui101Name.Padding = New System.Windows.Forms.Padding(1)
        Me.ui101Name.Size = New System.Drawing.Size(103, 18)
        Me.ui101Name.TabIndex = 12
        Me.ui101Name.Text = "Breaker Control"
        '
        'ui43_5LED
        '
        Me.ui43_5LED.AutoSize = True
        Me.ui43_5LED.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ui43_5LED.Description = "43-5"
        Me.ui43_5LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui43_5LED.Location = New System.Drawing.Point(4, 124)
        Me.ui43_5LED.Margin = New System.Windows.Forms.Padding(4)
        Me.ui43_5LED.Name = "ui43_5LED"
        Me.ui43_5LED.Size = New System.Drawing.Size(52, 16)
        Me.ui43_5LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui43_5LED.TabIndex = 3
        '
        'uiLegend2Group
        '
        Me.uiLegend2Group.ColumnNumber = 3
        Me.uiLegend2Group.Controls.Add(Me.TableLayoutPanel12)
        Me.uiLegend2Group.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiLegend2Group.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiLegend2Group.Location = New System.Drawing.Point(470, 381)
        Me.uiLegend2Group.Name = "uiLegend2Group"
        Me.uiLegend2Group.Size = New System.Drawing.Size(288, 119)
        Me.uiLegend2Group.TabIndex = 67
        Me.uiLegend2Group.TabStop = False
        Me.uiLegend2Group.Text = "Legend"
        '
        'TableLayoutPanel12
        '
        Me.TableLayoutPanel12.AutoSize = True
        Me.TableLayoutPanel12.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel12.ColumnCount = 1
        Me.TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel12.Controls.Add(Me.uiLegend8, 0, 3)
        Me.TableLayoutPanel12.Controls.Add(Me.uiLegend5, 0, 0)
        Me.TableLayoutPanel12.Controls.Add(Me.uiLegend7, 0, 2)
        Me.TableLayoutPanel12.Controls.Add(Me.uiLegend6, 0, 1)
        Me.TableLayoutPanel12.Location = New System.Drawing.Point(18, 17)
        Me.TableLayoutPanel12.Name = "TableLayoutPanel12"
        Me.TableLayoutPanel12.RowCount = 4
        Me.TableLayoutPanel12.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel12.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel12.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel12.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel12.Size = New System.Drawing.Size(250, 96)
        Me.TableLayoutPanel12.TabIndex = 73
        '
        'uiLegend8
        '
        Me.uiLegend8.Description = "Disabled"
        Me.uiLegend8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiLegend8.Location = New System.Drawing.Point(4, 76)
        Me.uiLegend8.Margin = New System.Windows.Forms.Padding(4)
        Me.uiLegend8.Name = "uiLegend8"
        Me.uiLegend8.Size = New System.Drawing.Size(85, 16)
        Me.uiLegend8.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.uiLegend8.TabIndex = 3
        '
        'uiLegend5
        '
        Me.uiLegend5.Description = "Enabled"
        Me.uiLegend5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiLegend5.Location = New System.Drawing.Point(4, 4)
        Me.uiLegend5.Margin = New System.Windows.Forms.Padding(4)
        Me.uiLegend5.Name = "uiLegend5"
        Me.uiLegend5.Size = New System.Drawing.Size(81, 16)
        Me.uiLegend5.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Enabled
        Me.uiLegend5.TabIndex = 0
        '
        'uiLegend7
        '
        Me.uiLegend7.Description = "Disabled by Mode, Setting Enabled"
        Me.uiLegend7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiLegend7.Location = New System.Drawing.Point(4, 52)
        Me.uiLegend7.Margin = New System.Windows.Forms.Padding(4)
        Me.uiLegend7.Name = "uiLegend7"
        Me.uiLegend7.Size = New System.Drawing.Size(242, 16)
        Me.uiLegend7.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.DisabledByMode
        Me.uiLegend7.TabIndex = 2
        '
        'uiLegend6
        '
        Me.uiLegend6.Description = "Disabled by Setting, Mode Enabled"
        Me.uiLegend6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiLegend6.Location = New System.Drawing.Point(4, 28)
        Me.uiLegend6.Margin = New System.Windows.Forms.Padding(4)
        Me.uiLegend6.Name = "uiLegend6"
        Me.uiLegend6.Size = New System.Drawing.Size(242, 16)
        Me.uiLegend6.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.DisabledBySetting
        Me.uiLegend6.TabIndex = 1
        '
        'uiDemandMeteringGroup
        '
        Me.uiDemandMeteringGroup.ColumnNumber = 2
        Me.uiDemandMeteringGroup.ContainerNumberofColumns = 2
        Me.uiDemandMeteringGroup.Controls.Add(Me.TableLayoutPanel9)
        Me.uiDemandMeteringGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiDemandMeteringGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiDemandMeteringGroup.Location = New System.Drawing.Point(242, 3)
        Me.uiDemandMeteringGroup.Name = "uiDemandMeteringGroup"
        Me.uiDemandMeteringGroup.Size = New System.Drawing.Size(295, 252)
        Me.uiDemandMeteringGroup.TabIndex = 1
        Me.uiDemandMeteringGroup.TabStop = False
        Me.uiDemandMeteringGroup.Text = "Demand Metering"
        '
        'TableLayoutPanel9
        '
        Me.TableLayoutPanel9.AutoSize = True
        Me.TableLayoutPanel9.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel9.ColumnCount = 2
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel9.Controls.Add(Me.uiNegSeqCurrentLED, 1, 8)
        Me.TableLayoutPanel9.Controls.Add(Me.uiApparentPowerLED, 1, 6)
        Me.TableLayoutPanel9.Controls.Add(Me.uiNeutralCurrentLED, 1, 7)
        Me.TableLayoutPanel9.Controls.Add(Me.uiReverseVarsLED, 1, 5)
        Me.TableLayoutPanel9.Controls.Add(Me.uiForwardVarsLED, 1, 4)
        Me.TableLayoutPanel9.Controls.Add(Me.uiReverseWattsLED, 1, 3)
        Me.TableLayoutPanel9.Controls.Add(Me.uiForwardWattsLED, 1, 2)
        Me.TableLayoutPanel9.Controls.Add(Me.uiAlarmLabel, 1, 0)
        Me.TableLayoutPanel9.Controls.Add(Me.uiIntervalLabel, 0, 0)
        Me.TableLayoutPanel9.Controls.Add(Me.uiPhaseIntervalLED, 0, 1)
        Me.TableLayoutPanel9.Controls.Add(Me.uiNeutralIntervalLED, 0, 7)
        Me.TableLayoutPanel9.Controls.Add(Me.uiNegSeqIntervalLED, 0, 8)
        Me.TableLayoutPanel9.Controls.Add(Me.uiPhaseCurrentLED, 1, 1)
        Me.TableLayoutPanel9.Location = New System.Drawing.Point(17, 23)
        Me.TableLayoutPanel9.Name = "TableLayoutPanel9"
        Me.TableLayoutPanel9.RowCount = 9
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel9.Size = New System.Drawing.Size(261, 182)
        Me.TableLayoutPanel9.TabIndex = 72
        '
        'uiNegSeqCurrentLED
        '
        Me.uiNegSeqCurrentLED.ColumnNumber = 2
        Me.uiNegSeqCurrentLED.Description = "Negative Sequence Current"
        Me.uiNegSeqCurrentLED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiNegSeqCurrentLED.Location = New System.Drawing.Point(65, 159)
        Me.uiNegSeqCurrentLED.Margin = New System.Windows.Forms.Padding(10, 1, 1, 1)
        Me.uiNegSeqCurrentLED.Name = "uiNegSeqCurrentLED"
        Me.uiNegSeqCurrentLED.Padding = New System.Windows.Forms.Padding(1)
        Me.uiNegSeqCurrentLED.Size = New System.Drawing.Size(195, 16)
        Me.uiNegSeqCurrentLED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.uiNegSeqCurrentLED.TabIndex = 5
        '
        'uiApparentPowerLED
        '
        Me.uiApparentPowerLED.ColumnNumber = 2
        Me.uiApparentPowerLED.Description = "Apparent Power"
        Me.uiApparentPowerLED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiApparentPowerLED.Location = New System.Drawing.Point(65, 117)
        Me.uiApparentPowerLED.Margin = New System.Windows.Forms.Padding(10, 1, 1, 1)
        Me.uiApparentPowerLED.Name = "uiApparentPowerLED"
        Me.uiApparentPowerLED.Padding = New System.Windows.Forms.Padding(1)
        Me.uiApparentPowerLED.Size = New System.Drawing.Size(122, 16)
        Me.uiApparentPowerLED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.uiApparentPowerLED.TabIndex = 6
        '
        'uiNeutralCurrentLED
        '
        Me.uiNeutralCurrentLED.ColumnNumber = 2
        Me.uiNeutralCurrentLED.Description = "Neutral Current"
        Me.uiNeutralCurrentLED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiNeutralCurrentLED.Location = New System.Drawing.Point(65, 135)
        Me.uiNeutralCurrentLED.Margin = New System.Windows.Forms.Padding(10, 1, 1, 1)
        Me.uiNeutralCurrentLED.Name = "uiNeutralCurrentLED"
        Me.uiNeutralCurrentLED.Padding = New System.Windows.Forms.Padding(1)
        Me.uiNeutralCurrentLED.Size = New System.Drawing.Size(118, 16)
        Me.uiNeutralCurrentLED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.uiNeutralCurrentLED.TabIndex = 4
        '
        'uiReverseVarsLED
        '
        Me.uiReverseVarsLED.ColumnNumber = 2
        Me.uiReverseVarsLED.Description = "Reverse Vars"
        Me.uiReverseVarsLED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiReverseVarsLED.Location = New System.Drawing.Point(65, 99)
        Me.uiReverseVarsLED.Margin = New System.Windows.Forms.Padding(10, 1, 1, 1)
        Me.uiReverseVarsLED.Name = "uiReverseVarsLED"
        Me.uiReverseVarsLED.Padding = New System.Windows.Forms.Padding(1)
        Me.uiReverseVarsLED.Size = New System.Drawing.Size(113, 16)
        Me.uiReverseVarsLED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.uiReverseVarsLED.TabIndex = 7
        '
        'uiForwardVarsLED
        '
        Me.uiForwardVarsLED.ColumnNumber = 2
        Me.uiForwardVarsLED.Description = "Forward Vars"
        Me.uiForwardVarsLED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiForwardVarsLED.Location = New System.Drawing.Point(65, 81)
        Me.uiForwardVarsLED.Margin = New System.Windows.Forms.Padding(10, 1, 1, 1)
        Me.uiForwardVarsLED.Name = "uiForwardVarsLED"
        Me.uiForwardVarsLED.Padding = New System.Windows.Forms.Padding(1)
        Me.uiForwardVarsLED.Size = New System.Drawing.Size(110, 16)
        Me.uiForwardVarsLED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.uiForwardVarsLED.TabIndex = 8
        '
        'uiReverseWattsLED
        '
        Me.uiReverseWattsLED.ColumnNumber = 2
        Me.uiReverseWattsLED.Description = "Reverse Watts"
        Me.uiReverseWattsLED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiReverseWattsLED.Location = New System.Drawing.Point(65, 63)
        Me.uiReverseWattsLED.Margin = New System.Windows.Forms.Padding(10, 1, 1, 1)
        Me.uiReverseWattsLED.Name = "uiReverseWattsLED"
        Me.uiReverseWattsLED.Padding = New System.Windows.Forms.Padding(1)
        Me.uiReverseWattsLED.Size = New System.Drawing.Size(119, 16)
        Me.uiReverseWattsLED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.uiReverseWattsLED.TabIndex = 9
        '
        'uiForwardWattsLED
        '
        Me.uiForwardWattsLED.ColumnNumber = 2
        Me.uiForwardWattsLED.Description = "Forward Watts"
        Me.uiForwardWattsLED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiForwardWattsLED.Location = New System.Drawing.Point(65, 45)
        Me.uiForwardWattsLED.Margin = New System.Windows.Forms.Padding(10, 1, 1, 1)
        Me.uiForwardWattsLED.Name = "uiForwardWattsLED"
        Me.uiForwardWattsLED.Padding = New System.Windows.Forms.Padding(1)
        Me.uiForwardWattsLED.Size = New System.Drawing.Size(116, 16)
        Me.uiForwardWattsLED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.uiForwardWattsLED.TabIndex = 10
        '
        'uiAlarmLabel
        '
        Me.uiAlarmLabel.AutoSize = True
        Me.uiAlarmLabel.ColumnNumber = 2
        Me.uiAlarmLabel.Location = New System.Drawing.Point(65, 1)
        Me.uiAlarmLabel.Margin = New System.Windows.Forms.Padding(10, 1, 1, 1)
        Me.uiAlarmLabel.Name = "uiAlarmLabel"
        Me.uiAlarmLabel.Padding = New System.Windows.Forms.Padding(1)
        Me.uiAlarmLabel.Size = New System.Drawing.Size(45, 18)
        Me.uiAlarmLabel.TabIndex = 36
        Me.uiAlarmLabel.Text = "Alarm"
        '
        'uiIntervalLabel
        '
        Me.uiIntervalLabel.AutoSize = True
        Me.uiIntervalLabel.Location = New System.Drawing.Point(1, 1)
        Me.uiIntervalLabel.Margin = New System.Windows.Forms.Padding(1)
        Me.uiIntervalLabel.Name = "uiIntervalLabel"
        Me.uiIntervalLabel.Padding = New System.Windows.Forms.Padding(1)
        Me.uiIntervalLabel.Size = New System.Drawing.Size(53, 18)
        Me.uiIntervalLabel.TabIndex = 35
        Me.uiIntervalLabel.Text = "Interval"
        '
        'uiPhaseIntervalLED
        '
        Me.uiPhaseIntervalLED.Description = ""
        Me.uiPhaseIntervalLED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiPhaseIntervalLED.Location = New System.Drawing.Point(4, 24)
        Me.uiPhaseIntervalLED.Margin = New System.Windows.Forms.Padding(4)
        Me.uiPhaseIntervalLED.Name = "uiPhaseIntervalLED"
        Me.uiPhaseIntervalLED.Size = New System.Drawing.Size(22, 16)
        Me.uiPhaseIntervalLED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.uiPhaseIntervalLED.TabIndex = 0
        '
        'uiNeutralIntervalLED
        '
        Me.uiNeutralIntervalLED.Description = ""
        Me.uiNeutralIntervalLED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiNeutralIntervalLED.Location = New System.Drawing.Point(4, 138)
        Me.uiNeutralIntervalLED.Margin = New System.Windows.Forms.Padding(4)
        Me.uiNeutralIntervalLED.Name = "uiNeutralIntervalLED"
        Me.uiNeutralIntervalLED.Size = New System.Drawing.Size(22, 16)
        Me.uiNeutralIntervalLED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.uiNeutralIntervalLED.TabIndex = 2
        '
        'uiNegSeqIntervalLED
        '
        Me.uiNegSeqIntervalLED.Description = ""
        Me.uiNegSeqIntervalLED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiNegSeqIntervalLED.Location = New System.Drawing.Point(4, 162)
        Me.uiNegSeqIntervalLED.Margin = New System.Windows.Forms.Padding(4)
        Me.uiNegSeqIntervalLED.Name = "uiNegSeqIntervalLED"
        Me.uiNegSeqIntervalLED.Size = New System.Drawing.Size(22, 16)
        Me.uiNegSeqIntervalLED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.uiNegSeqIntervalLED.TabIndex = 3
        '
        'uiPhaseCurrentLED
        '
        Me.uiPhaseCurrentLED.ColumnNumber = 2
        Me.uiPhaseCurrentLED.Description = "Phase Current"
        Me.uiPhaseCurrentLED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiPhaseCurrentLED.Location = New System.Drawing.Point(65, 21)
        Me.uiPhaseCurrentLED.Margin = New System.Windows.Forms.Padding(10, 1, 1, 1)
        Me.uiPhaseCurrentLED.Name = "uiPhaseCurrentLED"
        Me.uiPhaseCurrentLED.Padding = New System.Windows.Forms.Padding(1)
        Me.uiPhaseCurrentLED.Size = New System.Drawing.Size(114, 16)
        Me.uiPhaseCurrentLED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.uiPhaseCurrentLED.TabIndex = 1
        '
        'uiBreakerMonitoringGroup
        '
        Me.uiBreakerMonitoringGroup.ContainerNumberofColumns = 2
        Me.uiBreakerMonitoringGroup.Controls.Add(Me.TableLayoutPanel8)
        Me.uiBreakerMonitoringGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiBreakerMonitoringGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiBreakerMonitoringGroup.Location = New System.Drawing.Point(12, 0)
        Me.uiBreakerMonitoringGroup.Name = "uiBreakerMonitoringGroup"
        Me.uiBreakerMonitoringGroup.Size = New System.Drawing.Size(208, 120)
        Me.uiBreakerMonitoringGroup.TabIndex = 0
        Me.uiBreakerMonitoringGroup.TabStop = False
        Me.uiBreakerMonitoringGroup.Text = "Breaker Monitoring"
        '
        'TableLayoutPanel8
        '
        Me.TableLayoutPanel8.AutoSize = True
        Me.TableLayoutPanel8.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel8.ColumnCount = 2
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel8.Controls.Add(Me.uiBreakerAlarm3Mode, 1, 3)
        Me.TableLayoutPanel8.Controls.Add(Me.uiBreakerAlarm2Mode, 1, 2)
        Me.TableLayoutPanel8.Controls.Add(Me.uiBreakerDutyLED, 0, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.uiBreakerAlarm1LED, 0, 1)
        Me.TableLayoutPanel8.Controls.Add(Me.uiBreakerAlarm2LED, 0, 2)
        Me.TableLayoutPanel8.Controls.Add(Me.uiBreakerAlarm3LED, 0, 3)
        Me.TableLayoutPanel8.Controls.Add(Me.uiBreakerAlarm1Mode, 1, 1)
        Me.TableLayoutPanel8.Location = New System.Drawing.Point(10, 16)
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        Me.TableLayoutPanel8.RowCount = 4
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel8.Size = New System.Drawing.Size(192, 96)
        Me.TableLayoutPanel8.TabIndex = 72
        '
        'uiBreakerAlarm3Mode
        '
        Me.uiBreakerAlarm3Mode.AutoSize = True
        Me.uiBreakerAlarm3Mode.ColumnNumber = 2
        Me.uiBreakerAlarm3Mode.Location = New System.Drawing.Point(84, 73)
        Me.uiBreakerAlarm3Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.uiBreakerAlarm3Mode.Name = "uiBreakerAlarm3Mode"
        Me.uiBreakerAlarm3Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.uiBreakerAlarm3Mode.Size = New System.Drawing.Size(107, 18)
        Me.uiBreakerAlarm3Mode.TabIndex = 15
        Me.uiBreakerAlarm3Mode.Text = "<Alarm 3 Mode>"
        '
        'uiBreakerAlarm2Mode
        '
        Me.uiBreakerAlarm2Mode.AutoSize = True
        Me.uiBreakerAlarm2Mode.ColumnNumber = 2
        Me.uiBreakerAlarm2Mode.Location = New System.Drawing.Point(84, 49)
        Me.uiBreakerAlarm2Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.uiBreakerAlarm2Mode.Name = "uiBreakerAlarm2Mode"
        Me.uiBreakerAlarm2Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.uiBreakerAlarm2Mode.Size = New System.Drawing.Size(107, 18)
        Me.uiBreakerAlarm2Mode.TabIndex = 16
        Me.uiBreakerAlarm2Mode.Text = "<Alarm 2 Mode>"
        '
        'uiBreakerDutyLED
        '
        Me.uiBreakerDutyLED.Description = "Duty"
        Me.uiBreakerDutyLED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiBreakerDutyLED.Location = New System.Drawing.Point(4, 4)
        Me.uiBreakerDutyLED.Margin = New System.Windows.Forms.Padding(4)
        Me.uiBreakerDutyLED.Name = "uiBreakerDutyLED"
        Me.uiBreakerDutyLED.Size = New System.Drawing.Size(57, 16)
        Me.uiBreakerDutyLED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.uiBreakerDutyLED.TabIndex = 0
        '
        'uiBreakerAlarm1LED
        '
        Me.uiBreakerAlarm1LED.Description = "Alarm 1"
        Me.uiBreakerAlarm1LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiBreakerAlarm1LED.Location = New System.Drawing.Point(4, 28)
        Me.uiBreakerAlarm1LED.Margin = New System.Windows.Forms.Padding(4)
        Me.uiBreakerAlarm1LED.Name = "uiBreakerAlarm1LED"
        Me.uiBreakerAlarm1LED.Size = New System.Drawing.Size(75, 16)
        Me.uiBreakerAlarm1LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.uiBreakerAlarm1LED.TabIndex = 3
        '
        'uiBreakerAlarm2LED
        '
        Me.uiBreakerAlarm2LED.Description = "Alarm 2"
        Me.uiBreakerAlarm2LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiBreakerAlarm2LED.Location = New System.Drawing.Point(4, 52)
        Me.uiBreakerAlarm2LED.Margin = New System.Windows.Forms.Padding(4)
        Me.uiBreakerAlarm2LED.Name = "uiBreakerAlarm2LED"
        Me.uiBreakerAlarm2LED.Size = New System.Drawing.Size(75, 16)
        Me.uiBreakerAlarm2LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.uiBreakerAlarm2LED.TabIndex = 1
        '
        'uiBreakerAlarm3LED
        '
        Me.uiBreakerAlarm3LED.Description = "Alarm 3"
        Me.uiBreakerAlarm3LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiBreakerAlarm3LED.Location = New System.Drawing.Point(4, 76)
        Me.uiBreakerAlarm3LED.Margin = New System.Windows.Forms.Padding(4)
        Me.uiBreakerAlarm3LED.Name = "uiBreakerAlarm3LED"
        Me.uiBreakerAlarm3LED.Size = New System.Drawing.Size(75, 16)
        Me.uiBreakerAlarm3LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.uiBreakerAlarm3LED.TabIndex = 2
        '
        'uiBreakerAlarm1Mode
        '
        Me.uiBreakerAlarm1Mode.AutoSize = True
        Me.uiBreakerAlarm1Mode.ColumnNumber = 2
        Me.uiBreakerAlarm1Mode.Location = New System.Drawing.Point(84, 25)
        Me.uiBreakerAlarm1Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.uiBreakerAlarm1Mode.Name = "uiBreakerAlarm1Mode"
        Me.uiBreakerAlarm1Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.uiBreakerAlarm1Mode.Size = New System.Drawing.Size(107, 18)
        Me.uiBreakerAlarm1Mode.TabIndex = 17
        Me.uiBreakerAlarm1Mode.Text = "<Alarm 1 Mode>"
        '
        'SystemSummary
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.ClientSize = New System.Drawing.Size(1014, 617)
        Me.Controls.Add(Me.uiMainTabControl)
        Me.Controls.Add(Me.Label1)
        Me.DisableAutoFont = True
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "SystemSummary"
        Me.TabText = "<SystemSummary>"
        Me.Text = "<SystemSummary>"
        Me.uiVoltageGroup.ResumeLayout(False)
        Me.uiVoltageGroup.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.uiLegend1Group.ResumeLayout(False)
        Me.uiLegend1Group.PerformLayout()
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.uiTab1ResizingPanel.ResumeLayout(False)
        Me.uiCurrentGroup.ResumeLayout(False)
        Me.uiCurrentGroup.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.uiPowerGroup.ResumeLayout(False)
        Me.uiPowerGroup.PerformLayout()
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.uiBreakerFailureGroup.ResumeLayout(False)
        Me.uiReclosingGroup.ResumeLayout(False)
        Me.uiReclosingGroup.PerformLayout()
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.uiSettingGroupGroup.ResumeLayout(False)
        Me.uiSettingGroupGroup.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.uiFrequencyGroup.ResumeLayout(False)
        Me.uiFrequencyGroup.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.uiMainTabControl.ResumeLayout(False)
        Me.uiProtectionTab.ResumeLayout(False)
        Me.uiReportingAlarmsControlTab.ResumeLayout(False)
        Me.uiTab2ResizingPanel.ResumeLayout(False)
        Me.uiLogicFunctionGroup.ResumeLayout(False)
        Me.uiLogicFunctionGroup.PerformLayout()
        Me.TableLayoutPanel11.ResumeLayout(False)
        Me.uiVirtualSwitchesGroup.ResumeLayout(False)
        Me.uiVirtualSwitchesGroup.PerformLayout()
        Me.TableLayoutPanel10.ResumeLayout(False)
        Me.TableLayoutPanel10.PerformLayout()
        Me.uiLegend2Group.ResumeLayout(False)
        Me.uiLegend2Group.PerformLayout()
        Me.TableLayoutPanel12.ResumeLayout(False)
        Me.uiDemandMeteringGroup.ResumeLayout(False)
        Me.uiDemandMeteringGroup.PerformLayout()
        Me.TableLayoutPanel9.ResumeLayout(False)
        Me.TableLayoutPanel9.PerformLayout()
        Me.uiBreakerMonitoringGroup.ResumeLayout(False)
        Me.uiBreakerMonitoringGroup.PerformLayout()
        Me.TableLayoutPanel8.ResumeLayout(False)
        Me.TableLayoutPanel8.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
