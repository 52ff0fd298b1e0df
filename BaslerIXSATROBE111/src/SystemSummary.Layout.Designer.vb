Partial Class SystemSummary
    Inherits Basler.IXSATRO.MainLibrary.BaseSettingsView

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SystemSummary))
        Me.uiVoltageGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.ui78V_LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui27X_4Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui59X_4Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui59P_4Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui59X_3Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui27X_4LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui59X_4LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui59X_2Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui59X_3LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui27X_3Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui59X_1Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui59P_3Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui59X_2LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui59P_2Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui27P_5Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui27X_3LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui59X_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiVoltageMode1 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui27X_2Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui27P_4Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui59P_1Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui27X_1Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiVoltageMode2 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui27P_3Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui27X_2LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui27P_2Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui24LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui27P_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui27X_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui27P_1Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui27P_2LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui27P_5LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui27P_3LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui59P_4LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui25LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui27P_4LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui59P_3LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui59P_2LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui59P_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.uiTab1ResizingPanel = New Basler.IXSATRO.CustomControls.BaslerPanel()
        Me.BaslerPanel1 = New Basler.IXSATRO.CustomControls.BaslerPanel()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.uiReclosingGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.uiReclose4LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiReclose3LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiReclose2LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiReclose1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiMotorGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.ui48_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui66_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiThermalGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel9 = New System.Windows.Forms.TableLayoutPanel()
        Me.ui49RTD_14Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui49RTD_13Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui49RTD_12Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui49RTD_11Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui49RTD_7Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui49RTD_6Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui49RTD_5Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui49RTD_4Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui49RTD_13LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui49RTD_12LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui49RTD_11LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui49RTD_7LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui49RTD_6LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui49RTD_4LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui49RTD_10Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui49RTD_9Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui49RTD_8Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui49RTD_3Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui49RTD_10LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui49RTD_9LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui49RTD_8LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui49RTD_3LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui49RTD_2Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui49RTD_1Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui49RTD_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui49RTD_2LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiThermalModeLabel1 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiThermalModeLabel2 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui49TC_1Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui49TC_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui49RTD_5LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui49RTD_14LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiRemAnalogInputsGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel10 = New System.Windows.Forms.TableLayoutPanel()
        Me.uiANALOG_8LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiANALOG_8Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiANALOG_7LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiANALOG_4Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiANALOG_6LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiANALOG_5LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.BaslerResizingLabel12 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiANALOG_7Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiANALOG_5Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiANALOG_6Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiANALOG_3Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiANALOG_1Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiANALOG_2Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.BaslerResizingLabel5 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiANALOG_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiANALOG_2LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiANALOG_4LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiANALOG_3LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiLegend1Group = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.uiLegend4 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiLegend1 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiLegend3 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiLegend2 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiImpedanceGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel13 = New System.Windows.Forms.TableLayoutPanel()
        Me.ui78OOS_LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui40ZLED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui21_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui21_2LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiCurrentDifferentialGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel()
        Me.ui87N_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui87N_2LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui87_1Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.BaslerResizingLabel1 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui87_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiCurrentGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.ui51_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui51_2LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui51_3LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui51_4LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui51_5LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui51_6LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui51_7LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui51_8LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui51_9LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui51_9Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui37_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui51_8Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui50_9LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui50_9Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui50_8LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui51_7Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiCurrentMode1 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui50_7LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui51_6Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui51_3Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui51_5Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui51_2Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui51_4Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui51_1Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui50_8Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui37_1Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui50_6LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiCurrentMode2 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui50_5LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui50_7Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui50_4LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui50_1Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui50_3LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui50_2Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui50_2LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui50_3Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui50_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui50_4Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui50_5Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui50_6Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiPowerGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel12 = New System.Windows.Forms.TableLayoutPanel()
        Me.ui55LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui32_2Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui40QLED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui32_2LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiPowerMode1 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui32_1Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui32_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiBreakerFailureGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
        Me.ui50BFLED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiSettingGroupGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.uiGroup1Monitor = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiGroup2Monitor = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiGroup3Monitor = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiSettingGroup0LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiSettingGroup1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiSettingGroup2LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiGroup3Text = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiSettingGroup3LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiGroup2Text = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiGroup0Text = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiGroup1Text = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiFrequencyGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel11 = New System.Windows.Forms.TableLayoutPanel()
        Me.ui81_8Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui81_4Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui81_7Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui81_5Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui81_6Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiFrequencyMode1 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui81_3Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui81_1Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui81_8LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui81_2Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui81_7LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiFrequencyMode2 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui81_6LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui81_5LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui81_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui81_2LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui81_4LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui81_3LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiMainTabControl = New System.Windows.Forms.TabControl()
        Me.uiProtectionTab = New System.Windows.Forms.TabPage()
        Me.uiReportingAlarmsControlTab = New System.Windows.Forms.TabPage()
        Me.uiTab2ResizingPanel = New Basler.IXSATRO.CustomControls.BaslerPanel()
        Me.BaslerEnhancedGroupBox1 = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel14 = New System.Windows.Forms.TableLayoutPanel()
        Me.SummaryLEDAndLabel1 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.SummaryLEDAndLabel2 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.SummaryLEDAndLabel3 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.SummaryLEDAndLabel4 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiSynchronizerGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel18 = New System.Windows.Forms.TableLayoutPanel()
        Me.ui25A_LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui25A_Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.BaslerResizingLabel2 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiLogicFunctionGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel20 = New System.Windows.Forms.TableLayoutPanel()
        Me.ui86_2LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui86_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui62_8LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui62_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui62_7LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui62_4LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui62_6LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui62_5LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui62_3LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui62_2LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiVirtualSwitchesGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel19 = New System.Windows.Forms.TableLayoutPanel()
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
        Me.uiTransformerMonitorGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel16 = New System.Windows.Forms.TableLayoutPanel()
        Me.ui51TF_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiDemandMeteringGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel17 = New System.Windows.Forms.TableLayoutPanel()
        Me.uiNeutralIntervalLED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiNegSeqIntervalLED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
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
        Me.uiPhaseCurrentLED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiBreakerMonitoringGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel15 = New System.Windows.Forms.TableLayoutPanel()
        Me.uiBreakerAlarm3Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiBreakerAlarm2Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiBreakerAlarm3LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiBreakerAlarm1Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiBreakerDutyLED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiBreakerAlarm2LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiBreakerAlarm1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.BaslerTitle1 = New Basler.IXSATRO.CustomControls.BaslerTitle()
        Me.uiVoltageGroup.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.uiTab1ResizingPanel.SuspendLayout()
        Me.BaslerPanel1.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.uiReclosingGroup.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.uiMotorGroup.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.uiThermalGroup.SuspendLayout()
        Me.TableLayoutPanel9.SuspendLayout()
        Me.uiRemAnalogInputsGroup.SuspendLayout()
        Me.TableLayoutPanel10.SuspendLayout()
        Me.uiLegend1Group.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.uiImpedanceGroup.SuspendLayout()
        Me.TableLayoutPanel13.SuspendLayout()
        Me.uiCurrentDifferentialGroup.SuspendLayout()
        Me.TableLayoutPanel8.SuspendLayout()
        Me.uiCurrentGroup.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.uiPowerGroup.SuspendLayout()
        Me.TableLayoutPanel12.SuspendLayout()
        Me.uiBreakerFailureGroup.SuspendLayout()
        Me.TableLayoutPanel7.SuspendLayout()
        Me.uiSettingGroupGroup.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.uiFrequencyGroup.SuspendLayout()
        Me.TableLayoutPanel11.SuspendLayout()
        Me.uiMainTabControl.SuspendLayout()
        Me.uiProtectionTab.SuspendLayout()
        Me.uiReportingAlarmsControlTab.SuspendLayout()
        Me.uiTab2ResizingPanel.SuspendLayout()
        Me.BaslerEnhancedGroupBox1.SuspendLayout()
        Me.TableLayoutPanel14.SuspendLayout()
        Me.uiSynchronizerGroup.SuspendLayout()
        Me.TableLayoutPanel18.SuspendLayout()
        Me.uiLogicFunctionGroup.SuspendLayout()
        Me.TableLayoutPanel20.SuspendLayout()
        Me.uiVirtualSwitchesGroup.SuspendLayout()
        Me.TableLayoutPanel19.SuspendLayout()
        Me.uiTransformerMonitorGroup.SuspendLayout()
        Me.TableLayoutPanel16.SuspendLayout()
        Me.uiDemandMeteringGroup.SuspendLayout()
        Me.TableLayoutPanel17.SuspendLayout()
        Me.uiBreakerMonitoringGroup.SuspendLayout()
        Me.TableLayoutPanel15.SuspendLayout()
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
        'uiVoltageGroup
        '
        resources.ApplyResources(Me.uiVoltageGroup, "uiVoltageGroup")
        Me.uiVoltageGroup.Controls.Add(Me.TableLayoutPanel2)
        Me.uiVoltageGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiVoltageGroup.Name = "uiVoltageGroup"
        Me.uiVoltageGroup.TabStop = False
        '
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.Controls.Add(Me.ui78V_LED, 2, 11)
        Me.TableLayoutPanel2.Controls.Add(Me.ui27X_4Mode, 3, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.ui59X_4Mode, 3, 10)
        Me.TableLayoutPanel2.Controls.Add(Me.ui59P_4Mode, 1, 10)
        Me.TableLayoutPanel2.Controls.Add(Me.ui59X_3Mode, 3, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.ui27X_4LED, 2, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.ui59X_4LED, 2, 10)
        Me.TableLayoutPanel2.Controls.Add(Me.ui59X_2Mode, 3, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.ui59X_3LED, 2, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.ui27X_3Mode, 3, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.ui59X_1Mode, 3, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.ui59P_3Mode, 1, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.ui59X_2LED, 2, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.ui59P_2Mode, 1, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.ui27P_5Mode, 1, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.ui27X_3LED, 2, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.ui59X_1LED, 2, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.uiVoltageMode1, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.ui27X_2Mode, 3, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.ui27P_4Mode, 1, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.ui59P_1Mode, 1, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.ui27X_1Mode, 3, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.uiVoltageMode2, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.ui27P_3Mode, 1, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.ui27X_2LED, 2, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.ui27P_2Mode, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.ui24LED, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.ui27P_1LED, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.ui27X_1LED, 2, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.ui27P_1Mode, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.ui27P_2LED, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.ui27P_5LED, 0, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.ui27P_3LED, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.ui59P_4LED, 0, 10)
        Me.TableLayoutPanel2.Controls.Add(Me.ui25LED, 2, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.ui27P_4LED, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.ui59P_3LED, 0, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.ui59P_2LED, 0, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.ui59P_1LED, 0, 7)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'ui78V_LED
        '
        resources.ApplyResources(Me.ui78V_LED, "ui78V_LED")
        Me.ui78V_LED.Name = "ui78V_LED"
        Me.ui78V_LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'ui27X_4Mode
        '
        resources.ApplyResources(Me.ui27X_4Mode, "ui27X_4Mode")
        Me.ui27X_4Mode.ColumnNumber = 2
        Me.ui27X_4Mode.Name = "ui27X_4Mode"
        '
        'ui59X_4Mode
        '
        resources.ApplyResources(Me.ui59X_4Mode, "ui59X_4Mode")
        Me.ui59X_4Mode.ColumnNumber = 2
        Me.ui59X_4Mode.Name = "ui59X_4Mode"
        '
        'ui59P_4Mode
        '
        resources.ApplyResources(Me.ui59P_4Mode, "ui59P_4Mode")
        Me.ui59P_4Mode.ColumnNumber = 2
        Me.ui59P_4Mode.Name = "ui59P_4Mode"
        '
        'ui59X_3Mode
        '
        resources.ApplyResources(Me.ui59X_3Mode, "ui59X_3Mode")
        Me.ui59X_3Mode.ColumnNumber = 2
        Me.ui59X_3Mode.Name = "ui59X_3Mode"
        '
        'ui27X_4LED
        '
        resources.ApplyResources(Me.ui27X_4LED, "ui27X_4LED")
        Me.ui27X_4LED.Name = "ui27X_4LED"
        Me.ui27X_4LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'ui59X_4LED
        '
        resources.ApplyResources(Me.ui59X_4LED, "ui59X_4LED")
        Me.ui59X_4LED.Name = "ui59X_4LED"
        Me.ui59X_4LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'ui59X_2Mode
        '
        resources.ApplyResources(Me.ui59X_2Mode, "ui59X_2Mode")
        Me.ui59X_2Mode.ColumnNumber = 2
        Me.ui59X_2Mode.Name = "ui59X_2Mode"
        '
        'ui59X_3LED
        '
        resources.ApplyResources(Me.ui59X_3LED, "ui59X_3LED")
        Me.ui59X_3LED.Name = "ui59X_3LED"
        Me.ui59X_3LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'ui27X_3Mode
        '
        resources.ApplyResources(Me.ui27X_3Mode, "ui27X_3Mode")
        Me.ui27X_3Mode.ColumnNumber = 2
        Me.ui27X_3Mode.Name = "ui27X_3Mode"
        '
        'ui59X_1Mode
        '
        resources.ApplyResources(Me.ui59X_1Mode, "ui59X_1Mode")
        Me.ui59X_1Mode.ColumnNumber = 2
        Me.ui59X_1Mode.Name = "ui59X_1Mode"
        '
        'ui59P_3Mode
        '
        resources.ApplyResources(Me.ui59P_3Mode, "ui59P_3Mode")
        Me.ui59P_3Mode.ColumnNumber = 2
        Me.ui59P_3Mode.Name = "ui59P_3Mode"
        '
        'ui59X_2LED
        '
        resources.ApplyResources(Me.ui59X_2LED, "ui59X_2LED")
        Me.ui59X_2LED.Name = "ui59X_2LED"
        Me.ui59X_2LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'ui59P_2Mode
        '
        resources.ApplyResources(Me.ui59P_2Mode, "ui59P_2Mode")
        Me.ui59P_2Mode.ColumnNumber = 2
        Me.ui59P_2Mode.Name = "ui59P_2Mode"
        '
        'ui27P_5Mode
        '
        resources.ApplyResources(Me.ui27P_5Mode, "ui27P_5Mode")
        Me.ui27P_5Mode.ColumnNumber = 2
        Me.ui27P_5Mode.Name = "ui27P_5Mode"
        '
        'ui27X_3LED
        '
        resources.ApplyResources(Me.ui27X_3LED, "ui27X_3LED")
        Me.ui27X_3LED.Name = "ui27X_3LED"
        Me.ui27X_3LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'ui59X_1LED
        '
        resources.ApplyResources(Me.ui59X_1LED, "ui59X_1LED")
        Me.ui59X_1LED.Name = "ui59X_1LED"
        Me.ui59X_1LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'uiVoltageMode1
        '
        resources.ApplyResources(Me.uiVoltageMode1, "uiVoltageMode1")
        Me.uiVoltageMode1.ColumnNumber = 2
        Me.uiVoltageMode1.Name = "uiVoltageMode1"
        '
        'ui27X_2Mode
        '
        resources.ApplyResources(Me.ui27X_2Mode, "ui27X_2Mode")
        Me.ui27X_2Mode.ColumnNumber = 2
        Me.ui27X_2Mode.Name = "ui27X_2Mode"
        '
        'ui27P_4Mode
        '
        resources.ApplyResources(Me.ui27P_4Mode, "ui27P_4Mode")
        Me.ui27P_4Mode.ColumnNumber = 2
        Me.ui27P_4Mode.Name = "ui27P_4Mode"
        '
        'ui59P_1Mode
        '
        resources.ApplyResources(Me.ui59P_1Mode, "ui59P_1Mode")
        Me.ui59P_1Mode.ColumnNumber = 2
        Me.ui59P_1Mode.Name = "ui59P_1Mode"
        '
        'ui27X_1Mode
        '
        resources.ApplyResources(Me.ui27X_1Mode, "ui27X_1Mode")
        Me.ui27X_1Mode.ColumnNumber = 2
        Me.ui27X_1Mode.Name = "ui27X_1Mode"
        '
        'uiVoltageMode2
        '
        resources.ApplyResources(Me.uiVoltageMode2, "uiVoltageMode2")
        Me.uiVoltageMode2.ColumnNumber = 2
        Me.uiVoltageMode2.Name = "uiVoltageMode2"
        '
        'ui27P_3Mode
        '
        resources.ApplyResources(Me.ui27P_3Mode, "ui27P_3Mode")
        Me.ui27P_3Mode.ColumnNumber = 2
        Me.ui27P_3Mode.Name = "ui27P_3Mode"
        '
        'ui27X_2LED
        '
        resources.ApplyResources(Me.ui27X_2LED, "ui27X_2LED")
        Me.ui27X_2LED.Name = "ui27X_2LED"
        Me.ui27X_2LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'ui27P_2Mode
        '
        resources.ApplyResources(Me.ui27P_2Mode, "ui27P_2Mode")
        Me.ui27P_2Mode.ColumnNumber = 2
        Me.ui27P_2Mode.Name = "ui27P_2Mode"
        '
        'ui24LED
        '
        resources.ApplyResources(Me.ui24LED, "ui24LED")
        Me.ui24LED.Name = "ui24LED"
        Me.ui24LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'ui27P_1LED
        '
        resources.ApplyResources(Me.ui27P_1LED, "ui27P_1LED")
        Me.ui27P_1LED.Name = "ui27P_1LED"
        Me.ui27P_1LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'ui27X_1LED
        '
        resources.ApplyResources(Me.ui27X_1LED, "ui27X_1LED")
        Me.ui27X_1LED.Name = "ui27X_1LED"
        Me.ui27X_1LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'ui27P_1Mode
        '
        resources.ApplyResources(Me.ui27P_1Mode, "ui27P_1Mode")
        Me.ui27P_1Mode.ColumnNumber = 2
        Me.ui27P_1Mode.Name = "ui27P_1Mode"
        '
        'ui27P_2LED
        '
        resources.ApplyResources(Me.ui27P_2LED, "ui27P_2LED")
        Me.ui27P_2LED.Name = "ui27P_2LED"
        Me.ui27P_2LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'ui27P_5LED
        '
        resources.ApplyResources(Me.ui27P_5LED, "ui27P_5LED")
        Me.ui27P_5LED.Name = "ui27P_5LED"
        Me.ui27P_5LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'ui27P_3LED
        '
        resources.ApplyResources(Me.ui27P_3LED, "ui27P_3LED")
        Me.ui27P_3LED.Name = "ui27P_3LED"
        Me.ui27P_3LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'ui59P_4LED
        '
        resources.ApplyResources(Me.ui59P_4LED, "ui59P_4LED")
        Me.ui59P_4LED.Name = "ui59P_4LED"
        Me.ui59P_4LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'ui25LED
        '
        resources.ApplyResources(Me.ui25LED, "ui25LED")
        Me.ui25LED.Name = "ui25LED"
        Me.ui25LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'ui27P_4LED
        '
        resources.ApplyResources(Me.ui27P_4LED, "ui27P_4LED")
        Me.ui27P_4LED.Name = "ui27P_4LED"
        Me.ui27P_4LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'ui59P_3LED
        '
        resources.ApplyResources(Me.ui59P_3LED, "ui59P_3LED")
        Me.ui59P_3LED.Name = "ui59P_3LED"
        Me.ui59P_3LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'ui59P_2LED
        '
        resources.ApplyResources(Me.ui59P_2LED, "ui59P_2LED")
        Me.ui59P_2LED.Name = "ui59P_2LED"
        Me.ui59P_2LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'ui59P_1LED
        '
        resources.ApplyResources(Me.ui59P_1LED, "ui59P_1LED")
        Me.ui59P_1LED.Name = "ui59P_1LED"
        Me.ui59P_1LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'uiTab1ResizingPanel
        '
        Me.uiTab1ResizingPanel.ContainerIgnoreInvisibleControlSize = Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType.All
        Me.uiTab1ResizingPanel.ContainerNumberofColumns = 3
        Me.uiTab1ResizingPanel.Controls.Add(Me.BaslerPanel1)
        Me.uiTab1ResizingPanel.Controls.Add(Me.uiImpedanceGroup)
        Me.uiTab1ResizingPanel.Controls.Add(Me.uiCurrentDifferentialGroup)
        Me.uiTab1ResizingPanel.Controls.Add(Me.uiCurrentGroup)
        Me.uiTab1ResizingPanel.Controls.Add(Me.uiPowerGroup)
        Me.uiTab1ResizingPanel.Controls.Add(Me.uiBreakerFailureGroup)
        Me.uiTab1ResizingPanel.Controls.Add(Me.uiSettingGroupGroup)
        Me.uiTab1ResizingPanel.Controls.Add(Me.uiFrequencyGroup)
        Me.uiTab1ResizingPanel.Controls.Add(Me.uiVoltageGroup)
        resources.ApplyResources(Me.uiTab1ResizingPanel, "uiTab1ResizingPanel")
        Me.uiTab1ResizingPanel.Name = "uiTab1ResizingPanel"
        '
        'BaslerPanel1
        '
        resources.ApplyResources(Me.BaslerPanel1, "BaslerPanel1")
        Me.BaslerPanel1.ColumnNumber = 3
        Me.BaslerPanel1.ContainerIgnoreInvisibleControlSize = Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType.All
        Me.BaslerPanel1.Controls.Add(Me.FlowLayoutPanel1)
        Me.BaslerPanel1.Name = "BaslerPanel1"
        '
        'FlowLayoutPanel1
        '
        resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
        Me.FlowLayoutPanel1.Controls.Add(Me.uiReclosingGroup)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiMotorGroup)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiThermalGroup)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiRemAnalogInputsGroup)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiLegend1Group)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        '
        'uiReclosingGroup
        '
        resources.ApplyResources(Me.uiReclosingGroup, "uiReclosingGroup")
        Me.uiReclosingGroup.ColumnNumber = 3
        Me.uiReclosingGroup.Controls.Add(Me.TableLayoutPanel5)
        Me.uiReclosingGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiReclosingGroup.Name = "uiReclosingGroup"
        Me.uiReclosingGroup.TabStop = False
        '
        'TableLayoutPanel5
        '
        resources.ApplyResources(Me.TableLayoutPanel5, "TableLayoutPanel5")
        Me.TableLayoutPanel5.Controls.Add(Me.uiReclose4LED, 1, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.uiReclose3LED, 1, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.uiReclose2LED, 0, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.uiReclose1LED, 0, 0)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        '
        'uiReclose4LED
        '
        resources.ApplyResources(Me.uiReclose4LED, "uiReclose4LED")
        Me.uiReclose4LED.ColumnNumber = 2
        Me.uiReclose4LED.Name = "uiReclose4LED"
        Me.uiReclose4LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'uiReclose3LED
        '
        resources.ApplyResources(Me.uiReclose3LED, "uiReclose3LED")
        Me.uiReclose3LED.ColumnNumber = 2
        Me.uiReclose3LED.Name = "uiReclose3LED"
        Me.uiReclose3LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'uiReclose2LED
        '
        resources.ApplyResources(Me.uiReclose2LED, "uiReclose2LED")
        Me.uiReclose2LED.Name = "uiReclose2LED"
        Me.uiReclose2LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'uiReclose1LED
        '
        resources.ApplyResources(Me.uiReclose1LED, "uiReclose1LED")
        Me.uiReclose1LED.Name = "uiReclose1LED"
        Me.uiReclose1LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'uiMotorGroup
        '
        resources.ApplyResources(Me.uiMotorGroup, "uiMotorGroup")
        Me.uiMotorGroup.ColumnNumber = 3
        Me.uiMotorGroup.Controls.Add(Me.TableLayoutPanel6)
        Me.uiMotorGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiMotorGroup.Name = "uiMotorGroup"
        Me.uiMotorGroup.TabStop = False
        '
        'TableLayoutPanel6
        '
        resources.ApplyResources(Me.TableLayoutPanel6, "TableLayoutPanel6")
        Me.TableLayoutPanel6.Controls.Add(Me.ui48_1LED, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.ui66_1LED, 1, 0)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        '
        'ui48_1LED
        '
        resources.ApplyResources(Me.ui48_1LED, "ui48_1LED")
        Me.ui48_1LED.Name = "ui48_1LED"
        Me.ui48_1LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'ui66_1LED
        '
        resources.ApplyResources(Me.ui66_1LED, "ui66_1LED")
        Me.ui66_1LED.ColumnNumber = 2
        Me.ui66_1LED.Name = "ui66_1LED"
        Me.ui66_1LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'uiThermalGroup
        '
        Me.uiThermalGroup.ColumnNumber = 3
        Me.uiThermalGroup.Controls.Add(Me.TableLayoutPanel9)
        Me.uiThermalGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiThermalGroup, "uiThermalGroup")
        Me.uiThermalGroup.Name = "uiThermalGroup"
        Me.uiThermalGroup.TabStop = False
        '
        'TableLayoutPanel9
        '
        resources.ApplyResources(Me.TableLayoutPanel9, "TableLayoutPanel9")
        Me.TableLayoutPanel9.Controls.Add(Me.ui49RTD_14Mode, 3, 8)
        Me.TableLayoutPanel9.Controls.Add(Me.ui49RTD_13Mode, 3, 7)
        Me.TableLayoutPanel9.Controls.Add(Me.ui49RTD_12Mode, 3, 6)
        Me.TableLayoutPanel9.Controls.Add(Me.ui49RTD_11Mode, 3, 5)
        Me.TableLayoutPanel9.Controls.Add(Me.ui49RTD_7Mode, 1, 8)
        Me.TableLayoutPanel9.Controls.Add(Me.ui49RTD_6Mode, 1, 7)
        Me.TableLayoutPanel9.Controls.Add(Me.ui49RTD_5Mode, 1, 6)
        Me.TableLayoutPanel9.Controls.Add(Me.ui49RTD_4Mode, 1, 5)
        Me.TableLayoutPanel9.Controls.Add(Me.ui49RTD_13LED, 2, 7)
        Me.TableLayoutPanel9.Controls.Add(Me.ui49RTD_12LED, 2, 6)
        Me.TableLayoutPanel9.Controls.Add(Me.ui49RTD_11LED, 2, 5)
        Me.TableLayoutPanel9.Controls.Add(Me.ui49RTD_7LED, 0, 8)
        Me.TableLayoutPanel9.Controls.Add(Me.ui49RTD_6LED, 0, 7)
        Me.TableLayoutPanel9.Controls.Add(Me.ui49RTD_4LED, 0, 5)
        Me.TableLayoutPanel9.Controls.Add(Me.ui49RTD_10Mode, 3, 3)
        Me.TableLayoutPanel9.Controls.Add(Me.ui49RTD_9Mode, 3, 2)
        Me.TableLayoutPanel9.Controls.Add(Me.ui49RTD_8Mode, 3, 1)
        Me.TableLayoutPanel9.Controls.Add(Me.ui49RTD_3Mode, 1, 3)
        Me.TableLayoutPanel9.Controls.Add(Me.ui49RTD_10LED, 2, 3)
        Me.TableLayoutPanel9.Controls.Add(Me.ui49RTD_9LED, 2, 2)
        Me.TableLayoutPanel9.Controls.Add(Me.ui49RTD_8LED, 2, 1)
        Me.TableLayoutPanel9.Controls.Add(Me.ui49RTD_3LED, 0, 3)
        Me.TableLayoutPanel9.Controls.Add(Me.ui49RTD_2Mode, 1, 2)
        Me.TableLayoutPanel9.Controls.Add(Me.ui49RTD_1Mode, 1, 1)
        Me.TableLayoutPanel9.Controls.Add(Me.ui49RTD_1LED, 0, 1)
        Me.TableLayoutPanel9.Controls.Add(Me.ui49RTD_2LED, 0, 2)
        Me.TableLayoutPanel9.Controls.Add(Me.uiThermalModeLabel1, 1, 0)
        Me.TableLayoutPanel9.Controls.Add(Me.uiThermalModeLabel2, 3, 0)
        Me.TableLayoutPanel9.Controls.Add(Me.ui49TC_1Mode, 1, 9)
        Me.TableLayoutPanel9.Controls.Add(Me.ui49TC_1LED, 0, 9)
        Me.TableLayoutPanel9.Controls.Add(Me.ui49RTD_5LED, 0, 6)
        Me.TableLayoutPanel9.Controls.Add(Me.ui49RTD_14LED, 2, 8)
        Me.TableLayoutPanel9.Name = "TableLayoutPanel9"
        '
        'ui49RTD_14Mode
        '
        resources.ApplyResources(Me.ui49RTD_14Mode, "ui49RTD_14Mode")
        Me.ui49RTD_14Mode.ColumnNumber = 2
        Me.ui49RTD_14Mode.Name = "ui49RTD_14Mode"
        '
        'ui49RTD_13Mode
        '
        resources.ApplyResources(Me.ui49RTD_13Mode, "ui49RTD_13Mode")
        Me.ui49RTD_13Mode.ColumnNumber = 2
        Me.ui49RTD_13Mode.Name = "ui49RTD_13Mode"
        '
        'ui49RTD_12Mode
        '
        resources.ApplyResources(Me.ui49RTD_12Mode, "ui49RTD_12Mode")
        Me.ui49RTD_12Mode.ColumnNumber = 2
        Me.ui49RTD_12Mode.Name = "ui49RTD_12Mode"
        '
        'ui49RTD_11Mode
        '
        resources.ApplyResources(Me.ui49RTD_11Mode, "ui49RTD_11Mode")
        Me.ui49RTD_11Mode.ColumnNumber = 2
        Me.ui49RTD_11Mode.Name = "ui49RTD_11Mode"
        '
        'ui49RTD_7Mode
        '
        resources.ApplyResources(Me.ui49RTD_7Mode, "ui49RTD_7Mode")
        Me.ui49RTD_7Mode.ColumnNumber = 2
        Me.ui49RTD_7Mode.Name = "ui49RTD_7Mode"
        '
        'ui49RTD_6Mode
        '
        resources.ApplyResources(Me.ui49RTD_6Mode, "ui49RTD_6Mode")
        Me.ui49RTD_6Mode.ColumnNumber = 2
        Me.ui49RTD_6Mode.Name = "ui49RTD_6Mode"
        '
        'ui49RTD_5Mode
        '
        resources.ApplyResources(Me.ui49RTD_5Mode, "ui49RTD_5Mode")
        Me.ui49RTD_5Mode.ColumnNumber = 2
        Me.ui49RTD_5Mode.Name = "ui49RTD_5Mode"
        '
        'ui49RTD_4Mode
        '
        resources.ApplyResources(Me.ui49RTD_4Mode, "ui49RTD_4Mode")
        Me.ui49RTD_4Mode.ColumnNumber = 2
        Me.ui49RTD_4Mode.Name = "ui49RTD_4Mode"
        '
        'ui49RTD_13LED
        '
        resources.ApplyResources(Me.ui49RTD_13LED, "ui49RTD_13LED")
        Me.ui49RTD_13LED.Name = "ui49RTD_13LED"
        Me.ui49RTD_13LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'ui49RTD_12LED
        '
        resources.ApplyResources(Me.ui49RTD_12LED, "ui49RTD_12LED")
        Me.ui49RTD_12LED.Name = "ui49RTD_12LED"
        Me.ui49RTD_12LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'ui49RTD_11LED
        '
        resources.ApplyResources(Me.ui49RTD_11LED, "ui49RTD_11LED")
        Me.ui49RTD_11LED.Name = "ui49RTD_11LED"
        Me.ui49RTD_11LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'ui49RTD_7LED
        '
        resources.ApplyResources(Me.ui49RTD_7LED, "ui49RTD_7LED")
        Me.ui49RTD_7LED.Name = "ui49RTD_7LED"
        Me.ui49RTD_7LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'ui49RTD_6LED
        '
        resources.ApplyResources(Me.ui49RTD_6LED, "ui49RTD_6LED")
        Me.ui49RTD_6LED.Name = "ui49RTD_6LED"
        Me.ui49RTD_6LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'ui49RTD_4LED
        '
        resources.ApplyResources(Me.ui49RTD_4LED, "ui49RTD_4LED")
        Me.ui49RTD_4LED.Name = "ui49RTD_4LED"
        Me.ui49RTD_4LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'ui49RTD_10Mode
        '
        resources.ApplyResources(Me.ui49RTD_10Mode, "ui49RTD_10Mode")
        Me.ui49RTD_10Mode.ColumnNumber = 2
        Me.ui49RTD_10Mode.Name = "ui49RTD_10Mode"
        '
        'ui49RTD_9Mode
        '
        resources.ApplyResources(Me.ui49RTD_9Mode, "ui49RTD_9Mode")
        Me.ui49RTD_9Mode.ColumnNumber = 2
        Me.ui49RTD_9Mode.Name = "ui49RTD_9Mode"
        '
        'ui49RTD_8Mode
        '
        resources.ApplyResources(Me.ui49RTD_8Mode, "ui49RTD_8Mode")
        Me.ui49RTD_8Mode.ColumnNumber = 2
        Me.ui49RTD_8Mode.Name = "ui49RTD_8Mode"
        '
        'ui49RTD_3Mode
        '
        resources.ApplyResources(Me.ui49RTD_3Mode, "ui49RTD_3Mode")
        Me.ui49RTD_3Mode.ColumnNumber = 2
        Me.ui49RTD_3Mode.Name = "ui49RTD_3Mode"
        '
        'ui49RTD_10LED
        '
        resources.ApplyResources(Me.ui49RTD_10LED, "ui49RTD_10LED")
        Me.ui49RTD_10LED.Name = "ui49RTD_10LED"
        Me.ui49RTD_10LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'ui49RTD_9LED
        '
        resources.ApplyResources(Me.ui49RTD_9LED, "ui49RTD_9LED")
        Me.ui49RTD_9LED.Name = "ui49RTD_9LED"
        Me.ui49RTD_9LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'ui49RTD_8LED
        '
        resources.ApplyResources(Me.ui49RTD_8LED, "ui49RTD_8LED")
        Me.ui49RTD_8LED.Name = "ui49RTD_8LED"
        Me.ui49RTD_8LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'ui49RTD_3LED
        '
        resources.ApplyResources(Me.ui49RTD_3LED, "ui49RTD_3LED")
        Me.ui49RTD_3LED.Name = "ui49RTD_3LED"
        Me.ui49RTD_3LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'ui49RTD_2Mode
        '
        resources.ApplyResources(Me.ui49RTD_2Mode, "ui49RTD_2Mode")
        Me.ui49RTD_2Mode.ColumnNumber = 2
        Me.ui49RTD_2Mode.Name = "ui49RTD_2Mode"
        '
        'ui49RTD_1Mode
        '
        resources.ApplyResources(Me.ui49RTD_1Mode, "ui49RTD_1Mode")
        Me.ui49RTD_1Mode.ColumnNumber = 2
        Me.ui49RTD_1Mode.Name = "ui49RTD_1Mode"
        '
        'ui49RTD_1LED
        '
        resources.ApplyResources(Me.ui49RTD_1LED, "ui49RTD_1LED")
        Me.ui49RTD_1LED.Name = "ui49RTD_1LED"
        Me.ui49RTD_1LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'ui49RTD_2LED
        '
        resources.ApplyResources(Me.ui49RTD_2LED, "ui49RTD_2LED")
        Me.ui49RTD_2LED.Name = "ui49RTD_2LED"
        Me.ui49RTD_2LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'uiThermalModeLabel1
        '
        resources.ApplyResources(Me.uiThermalModeLabel1, "uiThermalModeLabel1")
        Me.uiThermalModeLabel1.ColumnNumber = 2
        Me.uiThermalModeLabel1.Name = "uiThermalModeLabel1"
        '
        'uiThermalModeLabel2
        '
        resources.ApplyResources(Me.uiThermalModeLabel2, "uiThermalModeLabel2")
        Me.uiThermalModeLabel2.ColumnNumber = 2
        Me.uiThermalModeLabel2.Name = "uiThermalModeLabel2"
        '
        'ui49TC_1Mode
        '
        resources.ApplyResources(Me.ui49TC_1Mode, "ui49TC_1Mode")
        Me.ui49TC_1Mode.ColumnNumber = 2
        Me.ui49TC_1Mode.Name = "ui49TC_1Mode"
        '
        'ui49TC_1LED
        '
        resources.ApplyResources(Me.ui49TC_1LED, "ui49TC_1LED")
        Me.ui49TC_1LED.Name = "ui49TC_1LED"
        Me.ui49TC_1LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'ui49RTD_5LED
        '
        resources.ApplyResources(Me.ui49RTD_5LED, "ui49RTD_5LED")
        Me.ui49RTD_5LED.Name = "ui49RTD_5LED"
        Me.ui49RTD_5LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'ui49RTD_14LED
        '
        resources.ApplyResources(Me.ui49RTD_14LED, "ui49RTD_14LED")
        Me.ui49RTD_14LED.Name = "ui49RTD_14LED"
        Me.ui49RTD_14LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'uiRemAnalogInputsGroup
        '
        resources.ApplyResources(Me.uiRemAnalogInputsGroup, "uiRemAnalogInputsGroup")
        Me.uiRemAnalogInputsGroup.ColumnNumber = 3
        Me.uiRemAnalogInputsGroup.Controls.Add(Me.TableLayoutPanel10)
        Me.uiRemAnalogInputsGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiRemAnalogInputsGroup.Name = "uiRemAnalogInputsGroup"
        Me.uiRemAnalogInputsGroup.TabStop = False
        '
        'TableLayoutPanel10
        '
        resources.ApplyResources(Me.TableLayoutPanel10, "TableLayoutPanel10")
        Me.TableLayoutPanel10.Controls.Add(Me.uiANALOG_8LED, 2, 4)
        Me.TableLayoutPanel10.Controls.Add(Me.uiANALOG_8Mode, 3, 4)
        Me.TableLayoutPanel10.Controls.Add(Me.uiANALOG_7LED, 2, 3)
        Me.TableLayoutPanel10.Controls.Add(Me.uiANALOG_4Mode, 1, 4)
        Me.TableLayoutPanel10.Controls.Add(Me.uiANALOG_6LED, 2, 2)
        Me.TableLayoutPanel10.Controls.Add(Me.uiANALOG_5LED, 2, 1)
        Me.TableLayoutPanel10.Controls.Add(Me.BaslerResizingLabel12, 1, 0)
        Me.TableLayoutPanel10.Controls.Add(Me.uiANALOG_7Mode, 3, 3)
        Me.TableLayoutPanel10.Controls.Add(Me.uiANALOG_5Mode, 3, 1)
        Me.TableLayoutPanel10.Controls.Add(Me.uiANALOG_6Mode, 3, 2)
        Me.TableLayoutPanel10.Controls.Add(Me.uiANALOG_3Mode, 1, 3)
        Me.TableLayoutPanel10.Controls.Add(Me.uiANALOG_1Mode, 1, 1)
        Me.TableLayoutPanel10.Controls.Add(Me.uiANALOG_2Mode, 1, 2)
        Me.TableLayoutPanel10.Controls.Add(Me.BaslerResizingLabel5, 3, 0)
        Me.TableLayoutPanel10.Controls.Add(Me.uiANALOG_1LED, 0, 1)
        Me.TableLayoutPanel10.Controls.Add(Me.uiANALOG_2LED, 0, 2)
        Me.TableLayoutPanel10.Controls.Add(Me.uiANALOG_4LED, 0, 4)
        Me.TableLayoutPanel10.Controls.Add(Me.uiANALOG_3LED, 0, 3)
        Me.TableLayoutPanel10.Name = "TableLayoutPanel10"
        '
        'uiANALOG_8LED
        '
        resources.ApplyResources(Me.uiANALOG_8LED, "uiANALOG_8LED")
        Me.uiANALOG_8LED.Name = "uiANALOG_8LED"
        Me.uiANALOG_8LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'uiANALOG_8Mode
        '
        resources.ApplyResources(Me.uiANALOG_8Mode, "uiANALOG_8Mode")
        Me.uiANALOG_8Mode.ColumnNumber = 2
        Me.uiANALOG_8Mode.Name = "uiANALOG_8Mode"
        '
        'uiANALOG_7LED
        '
        resources.ApplyResources(Me.uiANALOG_7LED, "uiANALOG_7LED")
        Me.uiANALOG_7LED.Name = "uiANALOG_7LED"
        Me.uiANALOG_7LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'uiANALOG_4Mode
        '
        resources.ApplyResources(Me.uiANALOG_4Mode, "uiANALOG_4Mode")
        Me.uiANALOG_4Mode.ColumnNumber = 2
        Me.uiANALOG_4Mode.Name = "uiANALOG_4Mode"
        '
        'uiANALOG_6LED
        '
        resources.ApplyResources(Me.uiANALOG_6LED, "uiANALOG_6LED")
        Me.uiANALOG_6LED.Name = "uiANALOG_6LED"
        Me.uiANALOG_6LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'uiANALOG_5LED
        '
        resources.ApplyResources(Me.uiANALOG_5LED, "uiANALOG_5LED")
        Me.uiANALOG_5LED.Name = "uiANALOG_5LED"
        Me.uiANALOG_5LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'BaslerResizingLabel12
        '
        resources.ApplyResources(Me.BaslerResizingLabel12, "BaslerResizingLabel12")
        Me.BaslerResizingLabel12.ColumnNumber = 2
        Me.BaslerResizingLabel12.Name = "BaslerResizingLabel12"
        '
        'uiANALOG_7Mode
        '
        resources.ApplyResources(Me.uiANALOG_7Mode, "uiANALOG_7Mode")
        Me.uiANALOG_7Mode.ColumnNumber = 2
        Me.uiANALOG_7Mode.Name = "uiANALOG_7Mode"
        '
        'uiANALOG_5Mode
        '
        resources.ApplyResources(Me.uiANALOG_5Mode, "uiANALOG_5Mode")
        Me.uiANALOG_5Mode.ColumnNumber = 2
        Me.uiANALOG_5Mode.Name = "uiANALOG_5Mode"
        '
        'uiANALOG_6Mode
        '
        resources.ApplyResources(Me.uiANALOG_6Mode, "uiANALOG_6Mode")
        Me.uiANALOG_6Mode.ColumnNumber = 2
        Me.uiANALOG_6Mode.Name = "uiANALOG_6Mode"
        '
        'uiANALOG_3Mode
        '
        resources.ApplyResources(Me.uiANALOG_3Mode, "uiANALOG_3Mode")
        Me.uiANALOG_3Mode.ColumnNumber = 2
        Me.uiANALOG_3Mode.Name = "uiANALOG_3Mode"
        '
        'uiANALOG_1Mode
        '
        resources.ApplyResources(Me.uiANALOG_1Mode, "uiANALOG_1Mode")
        Me.uiANALOG_1Mode.ColumnNumber = 2
        Me.uiANALOG_1Mode.Name = "uiANALOG_1Mode"
        '
        'uiANALOG_2Mode
        '
        resources.ApplyResources(Me.uiANALOG_2Mode, "uiANALOG_2Mode")
        Me.uiANALOG_2Mode.ColumnNumber = 2
        Me.uiANALOG_2Mode.Name = "uiANALOG_2Mode"
        '
        'BaslerResizingLabel5
        '
        resources.ApplyResources(Me.BaslerResizingLabel5, "BaslerResizingLabel5")
        Me.BaslerResizingLabel5.ColumnNumber = 2
        Me.BaslerResizingLabel5.Name = "BaslerResizingLabel5"
        '
        'uiANALOG_1LED
        '
        resources.ApplyResources(Me.uiANALOG_1LED, "uiANALOG_1LED")
        Me.uiANALOG_1LED.Name = "uiANALOG_1LED"
        Me.uiANALOG_1LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'uiANALOG_2LED
        '
        resources.ApplyResources(Me.uiANALOG_2LED, "uiANALOG_2LED")
        Me.uiANALOG_2LED.Name = "uiANALOG_2LED"
        Me.uiANALOG_2LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'uiANALOG_4LED
        '
        resources.ApplyResources(Me.uiANALOG_4LED, "uiANALOG_4LED")
        Me.uiANALOG_4LED.Name = "uiANALOG_4LED"
        Me.uiANALOG_4LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'uiANALOG_3LED
        '
        resources.ApplyResources(Me.uiANALOG_3LED, "uiANALOG_3LED")
        Me.uiANALOG_3LED.Name = "uiANALOG_3LED"
        Me.uiANALOG_3LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'uiLegend1Group
        '
        resources.ApplyResources(Me.uiLegend1Group, "uiLegend1Group")
        Me.uiLegend1Group.ColumnNumber = 3
        Me.uiLegend1Group.Controls.Add(Me.TableLayoutPanel3)
        Me.uiLegend1Group.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiLegend1Group.Name = "uiLegend1Group"
        Me.uiLegend1Group.TabStop = False
        '
        'TableLayoutPanel3
        '
        resources.ApplyResources(Me.TableLayoutPanel3, "TableLayoutPanel3")
        Me.TableLayoutPanel3.Controls.Add(Me.uiLegend4, 0, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.uiLegend1, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.uiLegend3, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.uiLegend2, 0, 1)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        '
        'uiLegend4
        '
        resources.ApplyResources(Me.uiLegend4, "uiLegend4")
        Me.uiLegend4.Name = "uiLegend4"
        Me.uiLegend4.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'uiLegend1
        '
        resources.ApplyResources(Me.uiLegend1, "uiLegend1")
        Me.uiLegend1.Name = "uiLegend1"
        Me.uiLegend1.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        '
        'uiLegend3
        '
        resources.ApplyResources(Me.uiLegend3, "uiLegend3")
        Me.uiLegend3.Name = "uiLegend3"
        Me.uiLegend3.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Yellow
        '
        'uiLegend2
        '
        resources.ApplyResources(Me.uiLegend2, "uiLegend2")
        Me.uiLegend2.Name = "uiLegend2"
        Me.uiLegend2.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Red
        '
        'uiImpedanceGroup
        '
        resources.ApplyResources(Me.uiImpedanceGroup, "uiImpedanceGroup")
        Me.uiImpedanceGroup.ColumnNumber = 2
        Me.uiImpedanceGroup.Controls.Add(Me.TableLayoutPanel13)
        Me.uiImpedanceGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiImpedanceGroup.Name = "uiImpedanceGroup"
        Me.uiImpedanceGroup.TabStop = False
        '
        'TableLayoutPanel13
        '
        resources.ApplyResources(Me.TableLayoutPanel13, "TableLayoutPanel13")
        Me.TableLayoutPanel13.Controls.Add(Me.ui78OOS_LED, 1, 1)
        Me.TableLayoutPanel13.Controls.Add(Me.ui40ZLED, 1, 0)
        Me.TableLayoutPanel13.Controls.Add(Me.ui21_1LED, 0, 0)
        Me.TableLayoutPanel13.Controls.Add(Me.ui21_2LED, 0, 1)
        Me.TableLayoutPanel13.Name = "TableLayoutPanel13"
        '
        'ui78OOS_LED
        '
        resources.ApplyResources(Me.ui78OOS_LED, "ui78OOS_LED")
        Me.ui78OOS_LED.ColumnNumber = 2
        Me.ui78OOS_LED.Name = "ui78OOS_LED"
        Me.ui78OOS_LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'ui40ZLED
        '
        resources.ApplyResources(Me.ui40ZLED, "ui40ZLED")
        Me.ui40ZLED.ColumnNumber = 2
        Me.ui40ZLED.Name = "ui40ZLED"
        Me.ui40ZLED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'ui21_1LED
        '
        resources.ApplyResources(Me.ui21_1LED, "ui21_1LED")
        Me.ui21_1LED.Name = "ui21_1LED"
        Me.ui21_1LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'ui21_2LED
        '
        resources.ApplyResources(Me.ui21_2LED, "ui21_2LED")
        Me.ui21_2LED.Name = "ui21_2LED"
        Me.ui21_2LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'uiCurrentDifferentialGroup
        '
        resources.ApplyResources(Me.uiCurrentDifferentialGroup, "uiCurrentDifferentialGroup")
        Me.uiCurrentDifferentialGroup.ColumnNumber = 2
        Me.uiCurrentDifferentialGroup.Controls.Add(Me.TableLayoutPanel8)
        Me.uiCurrentDifferentialGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiCurrentDifferentialGroup.Name = "uiCurrentDifferentialGroup"
        Me.uiCurrentDifferentialGroup.TabStop = False
        '
        'TableLayoutPanel8
        '
        resources.ApplyResources(Me.TableLayoutPanel8, "TableLayoutPanel8")
        Me.TableLayoutPanel8.Controls.Add(Me.ui87N_1LED, 2, 1)
        Me.TableLayoutPanel8.Controls.Add(Me.ui87N_2LED, 3, 1)
        Me.TableLayoutPanel8.Controls.Add(Me.ui87_1Mode, 1, 1)
        Me.TableLayoutPanel8.Controls.Add(Me.BaslerResizingLabel1, 1, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.ui87_1LED, 0, 1)
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        '
        'ui87N_1LED
        '
        resources.ApplyResources(Me.ui87N_1LED, "ui87N_1LED")
        Me.ui87N_1LED.Name = "ui87N_1LED"
        Me.ui87N_1LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'ui87N_2LED
        '
        resources.ApplyResources(Me.ui87N_2LED, "ui87N_2LED")
        Me.ui87N_2LED.Name = "ui87N_2LED"
        Me.ui87N_2LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'ui87_1Mode
        '
        resources.ApplyResources(Me.ui87_1Mode, "ui87_1Mode")
        Me.ui87_1Mode.ColumnNumber = 2
        Me.ui87_1Mode.Name = "ui87_1Mode"
        '
        'BaslerResizingLabel1
        '
        resources.ApplyResources(Me.BaslerResizingLabel1, "BaslerResizingLabel1")
        Me.BaslerResizingLabel1.ColumnNumber = 2
        Me.BaslerResizingLabel1.Name = "BaslerResizingLabel1"
        '
        'ui87_1LED
        '
        resources.ApplyResources(Me.ui87_1LED, "ui87_1LED")
        Me.ui87_1LED.Name = "ui87_1LED"
        Me.ui87_1LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'uiCurrentGroup
        '
        resources.ApplyResources(Me.uiCurrentGroup, "uiCurrentGroup")
        Me.uiCurrentGroup.Controls.Add(Me.TableLayoutPanel1)
        Me.uiCurrentGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiCurrentGroup.Name = "uiCurrentGroup"
        Me.uiCurrentGroup.TabStop = False
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.ui51_1LED, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.ui51_2LED, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.ui51_3LED, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.ui51_4LED, 2, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.ui51_5LED, 2, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.ui51_6LED, 2, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.ui51_7LED, 2, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.ui51_8LED, 2, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.ui51_9LED, 2, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.ui51_9Mode, 3, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.ui37_1LED, 0, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.ui51_8Mode, 3, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.ui50_9LED, 0, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.ui50_9Mode, 1, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.ui50_8LED, 0, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.ui51_7Mode, 3, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.uiCurrentMode1, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ui50_7LED, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.ui51_6Mode, 3, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.ui51_3Mode, 3, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.ui51_5Mode, 3, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.ui51_2Mode, 3, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.ui51_4Mode, 3, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.ui51_1Mode, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.ui50_8Mode, 1, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.ui37_1Mode, 1, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.ui50_6LED, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.uiCurrentMode2, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ui50_5LED, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.ui50_7Mode, 1, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.ui50_4LED, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.ui50_1Mode, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.ui50_3LED, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.ui50_2Mode, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.ui50_2LED, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.ui50_3Mode, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.ui50_1LED, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.ui50_4Mode, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.ui50_5Mode, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.ui50_6Mode, 1, 6)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'ui51_1LED
        '
        resources.ApplyResources(Me.ui51_1LED, "ui51_1LED")
        Me.ui51_1LED.Name = "ui51_1LED"
        Me.ui51_1LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'ui51_2LED
        '
        resources.ApplyResources(Me.ui51_2LED, "ui51_2LED")
        Me.ui51_2LED.Name = "ui51_2LED"
        Me.ui51_2LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'ui51_3LED
        '
        resources.ApplyResources(Me.ui51_3LED, "ui51_3LED")
        Me.ui51_3LED.Name = "ui51_3LED"
        Me.ui51_3LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'ui51_4LED
        '
        resources.ApplyResources(Me.ui51_4LED, "ui51_4LED")
        Me.ui51_4LED.Name = "ui51_4LED"
        Me.ui51_4LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'ui51_5LED
        '
        resources.ApplyResources(Me.ui51_5LED, "ui51_5LED")
        Me.ui51_5LED.Name = "ui51_5LED"
        Me.ui51_5LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'ui51_6LED
        '
        resources.ApplyResources(Me.ui51_6LED, "ui51_6LED")
        Me.ui51_6LED.Name = "ui51_6LED"
        Me.ui51_6LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'ui51_7LED
        '
        resources.ApplyResources(Me.ui51_7LED, "ui51_7LED")
        Me.ui51_7LED.Name = "ui51_7LED"
        Me.ui51_7LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'ui51_8LED
        '
        resources.ApplyResources(Me.ui51_8LED, "ui51_8LED")
        Me.ui51_8LED.Name = "ui51_8LED"
        Me.ui51_8LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'ui51_9LED
        '
        resources.ApplyResources(Me.ui51_9LED, "ui51_9LED")
        Me.ui51_9LED.Name = "ui51_9LED"
        Me.ui51_9LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'ui51_9Mode
        '
        resources.ApplyResources(Me.ui51_9Mode, "ui51_9Mode")
        Me.ui51_9Mode.ColumnNumber = 2
        Me.ui51_9Mode.Name = "ui51_9Mode"
        '
        'ui37_1LED
        '
        resources.ApplyResources(Me.ui37_1LED, "ui37_1LED")
        Me.ui37_1LED.Name = "ui37_1LED"
        Me.ui37_1LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'ui51_8Mode
        '
        resources.ApplyResources(Me.ui51_8Mode, "ui51_8Mode")
        Me.ui51_8Mode.ColumnNumber = 2
        Me.ui51_8Mode.Name = "ui51_8Mode"
        '
        'ui50_9LED
        '
        resources.ApplyResources(Me.ui50_9LED, "ui50_9LED")
        Me.ui50_9LED.Name = "ui50_9LED"
        Me.ui50_9LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'ui50_9Mode
        '
        resources.ApplyResources(Me.ui50_9Mode, "ui50_9Mode")
        Me.ui50_9Mode.ColumnNumber = 2
        Me.ui50_9Mode.Name = "ui50_9Mode"
        '
        'ui50_8LED
        '
        resources.ApplyResources(Me.ui50_8LED, "ui50_8LED")
        Me.ui50_8LED.Name = "ui50_8LED"
        Me.ui50_8LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'ui51_7Mode
        '
        resources.ApplyResources(Me.ui51_7Mode, "ui51_7Mode")
        Me.ui51_7Mode.ColumnNumber = 2
        Me.ui51_7Mode.Name = "ui51_7Mode"
        '
        'uiCurrentMode1
        '
        resources.ApplyResources(Me.uiCurrentMode1, "uiCurrentMode1")
        Me.uiCurrentMode1.ColumnNumber = 2
        Me.uiCurrentMode1.Name = "uiCurrentMode1"
        '
        'ui50_7LED
        '
        resources.ApplyResources(Me.ui50_7LED, "ui50_7LED")
        Me.ui50_7LED.Name = "ui50_7LED"
        Me.ui50_7LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'ui51_6Mode
        '
        resources.ApplyResources(Me.ui51_6Mode, "ui51_6Mode")
        Me.ui51_6Mode.ColumnNumber = 2
        Me.ui51_6Mode.Name = "ui51_6Mode"
        '
        'ui51_3Mode
        '
        resources.ApplyResources(Me.ui51_3Mode, "ui51_3Mode")
        Me.ui51_3Mode.ColumnNumber = 2
        Me.ui51_3Mode.Name = "ui51_3Mode"
        '
        'ui51_5Mode
        '
        resources.ApplyResources(Me.ui51_5Mode, "ui51_5Mode")
        Me.ui51_5Mode.ColumnNumber = 2
        Me.ui51_5Mode.Name = "ui51_5Mode"
        '
        'ui51_2Mode
        '
        resources.ApplyResources(Me.ui51_2Mode, "ui51_2Mode")
        Me.ui51_2Mode.ColumnNumber = 2
        Me.ui51_2Mode.Name = "ui51_2Mode"
        '
        'ui51_4Mode
        '
        resources.ApplyResources(Me.ui51_4Mode, "ui51_4Mode")
        Me.ui51_4Mode.ColumnNumber = 2
        Me.ui51_4Mode.Name = "ui51_4Mode"
        '
        'ui51_1Mode
        '
        resources.ApplyResources(Me.ui51_1Mode, "ui51_1Mode")
        Me.ui51_1Mode.ColumnNumber = 2
        Me.ui51_1Mode.Name = "ui51_1Mode"
        '
        'ui50_8Mode
        '
        resources.ApplyResources(Me.ui50_8Mode, "ui50_8Mode")
        Me.ui50_8Mode.ColumnNumber = 2
        Me.ui50_8Mode.Name = "ui50_8Mode"
        '
        'ui37_1Mode
        '
        resources.ApplyResources(Me.ui37_1Mode, "ui37_1Mode")
        Me.ui37_1Mode.ColumnNumber = 2
        Me.ui37_1Mode.Name = "ui37_1Mode"
        '
        'ui50_6LED
        '
        resources.ApplyResources(Me.ui50_6LED, "ui50_6LED")
        Me.ui50_6LED.Name = "ui50_6LED"
        Me.ui50_6LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'uiCurrentMode2
        '
        resources.ApplyResources(Me.uiCurrentMode2, "uiCurrentMode2")
        Me.uiCurrentMode2.ColumnNumber = 2
        Me.uiCurrentMode2.Name = "uiCurrentMode2"
        '
        'ui50_5LED
        '
        resources.ApplyResources(Me.ui50_5LED, "ui50_5LED")
        Me.ui50_5LED.Name = "ui50_5LED"
        Me.ui50_5LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'ui50_7Mode
        '
        resources.ApplyResources(Me.ui50_7Mode, "ui50_7Mode")
        Me.ui50_7Mode.ColumnNumber = 2
        Me.ui50_7Mode.Name = "ui50_7Mode"
        '
        'ui50_4LED
        '
        resources.ApplyResources(Me.ui50_4LED, "ui50_4LED")
        Me.ui50_4LED.Name = "ui50_4LED"
        Me.ui50_4LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'ui50_1Mode
        '
        resources.ApplyResources(Me.ui50_1Mode, "ui50_1Mode")
        Me.ui50_1Mode.ColumnNumber = 2
        Me.ui50_1Mode.Name = "ui50_1Mode"
        '
        'ui50_3LED
        '
        resources.ApplyResources(Me.ui50_3LED, "ui50_3LED")
        Me.ui50_3LED.Name = "ui50_3LED"
        Me.ui50_3LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'ui50_2Mode
        '
        resources.ApplyResources(Me.ui50_2Mode, "ui50_2Mode")
        Me.ui50_2Mode.ColumnNumber = 2
        Me.ui50_2Mode.Name = "ui50_2Mode"
        '
        'ui50_2LED
        '
        resources.ApplyResources(Me.ui50_2LED, "ui50_2LED")
        Me.ui50_2LED.Name = "ui50_2LED"
        Me.ui50_2LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'ui50_3Mode
        '
        resources.ApplyResources(Me.ui50_3Mode, "ui50_3Mode")
        Me.ui50_3Mode.ColumnNumber = 2
        Me.ui50_3Mode.Name = "ui50_3Mode"
        '
        'ui50_1LED
        '
        resources.ApplyResources(Me.ui50_1LED, "ui50_1LED")
        Me.ui50_1LED.Name = "ui50_1LED"
        Me.ui50_1LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'ui50_4Mode
        '
        resources.ApplyResources(Me.ui50_4Mode, "ui50_4Mode")
        Me.ui50_4Mode.ColumnNumber = 2
        Me.ui50_4Mode.Name = "ui50_4Mode"
        '
        'ui50_5Mode
        '
        resources.ApplyResources(Me.ui50_5Mode, "ui50_5Mode")
        Me.ui50_5Mode.ColumnNumber = 2
        Me.ui50_5Mode.Name = "ui50_5Mode"
        '
        'ui50_6Mode
        '
        resources.ApplyResources(Me.ui50_6Mode, "ui50_6Mode")
        Me.ui50_6Mode.ColumnNumber = 2
        Me.ui50_6Mode.Name = "ui50_6Mode"
        '
        'uiPowerGroup
        '
        resources.ApplyResources(Me.uiPowerGroup, "uiPowerGroup")
        Me.uiPowerGroup.ColumnNumber = 2
        Me.uiPowerGroup.Controls.Add(Me.TableLayoutPanel12)
        Me.uiPowerGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiPowerGroup.Name = "uiPowerGroup"
        Me.uiPowerGroup.TabStop = False
        '
        'TableLayoutPanel12
        '
        resources.ApplyResources(Me.TableLayoutPanel12, "TableLayoutPanel12")
        Me.TableLayoutPanel12.Controls.Add(Me.ui55LED, 0, 3)
        Me.TableLayoutPanel12.Controls.Add(Me.ui32_2Mode, 1, 2)
        Me.TableLayoutPanel12.Controls.Add(Me.ui40QLED, 2, 1)
        Me.TableLayoutPanel12.Controls.Add(Me.ui32_2LED, 0, 2)
        Me.TableLayoutPanel12.Controls.Add(Me.uiPowerMode1, 1, 0)
        Me.TableLayoutPanel12.Controls.Add(Me.ui32_1Mode, 1, 1)
        Me.TableLayoutPanel12.Controls.Add(Me.ui32_1LED, 0, 1)
        Me.TableLayoutPanel12.Name = "TableLayoutPanel12"
        '
        'ui55LED
        '
        resources.ApplyResources(Me.ui55LED, "ui55LED")
        Me.ui55LED.Name = "ui55LED"
        Me.ui55LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'ui32_2Mode
        '
        resources.ApplyResources(Me.ui32_2Mode, "ui32_2Mode")
        Me.ui32_2Mode.ColumnNumber = 2
        Me.ui32_2Mode.Name = "ui32_2Mode"
        '
        'ui40QLED
        '
        resources.ApplyResources(Me.ui40QLED, "ui40QLED")
        Me.ui40QLED.Name = "ui40QLED"
        Me.ui40QLED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'ui32_2LED
        '
        resources.ApplyResources(Me.ui32_2LED, "ui32_2LED")
        Me.ui32_2LED.Name = "ui32_2LED"
        Me.ui32_2LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'uiPowerMode1
        '
        resources.ApplyResources(Me.uiPowerMode1, "uiPowerMode1")
        Me.uiPowerMode1.ColumnNumber = 2
        Me.uiPowerMode1.Name = "uiPowerMode1"
        '
        'ui32_1Mode
        '
        resources.ApplyResources(Me.ui32_1Mode, "ui32_1Mode")
        Me.ui32_1Mode.ColumnNumber = 2
        Me.ui32_1Mode.Name = "ui32_1Mode"
        '
        'ui32_1LED
        '
        resources.ApplyResources(Me.ui32_1LED, "ui32_1LED")
        Me.ui32_1LED.Name = "ui32_1LED"
        Me.ui32_1LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'uiBreakerFailureGroup
        '
        Me.uiBreakerFailureGroup.ColumnNumber = 2
        Me.uiBreakerFailureGroup.Controls.Add(Me.TableLayoutPanel7)
        Me.uiBreakerFailureGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiBreakerFailureGroup, "uiBreakerFailureGroup")
        Me.uiBreakerFailureGroup.Name = "uiBreakerFailureGroup"
        Me.uiBreakerFailureGroup.TabStop = False
        '
        'TableLayoutPanel7
        '
        resources.ApplyResources(Me.TableLayoutPanel7, "TableLayoutPanel7")
        Me.TableLayoutPanel7.Controls.Add(Me.ui50BFLED, 0, 0)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        '
        'ui50BFLED
        '
        resources.ApplyResources(Me.ui50BFLED, "ui50BFLED")
        Me.ui50BFLED.Name = "ui50BFLED"
        Me.ui50BFLED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'uiSettingGroupGroup
        '
        resources.ApplyResources(Me.uiSettingGroupGroup, "uiSettingGroupGroup")
        Me.uiSettingGroupGroup.ColumnNumber = 2
        Me.uiSettingGroupGroup.Controls.Add(Me.TableLayoutPanel4)
        Me.uiSettingGroupGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiSettingGroupGroup.Name = "uiSettingGroupGroup"
        Me.uiSettingGroupGroup.TabStop = False
        '
        'TableLayoutPanel4
        '
        resources.ApplyResources(Me.TableLayoutPanel4, "TableLayoutPanel4")
        Me.TableLayoutPanel4.Controls.Add(Me.uiGroup1Monitor, 2, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.uiGroup2Monitor, 2, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.uiGroup3Monitor, 2, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.uiSettingGroup0LED, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.uiSettingGroup1LED, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.uiSettingGroup2LED, 0, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.uiGroup3Text, 1, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.uiSettingGroup3LED, 0, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.uiGroup2Text, 1, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.uiGroup0Text, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.uiGroup1Text, 1, 1)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        '
        'uiGroup1Monitor
        '
        resources.ApplyResources(Me.uiGroup1Monitor, "uiGroup1Monitor")
        Me.uiGroup1Monitor.ColumnNumber = 3
        Me.uiGroup1Monitor.Name = "uiGroup1Monitor"
        '
        'uiGroup2Monitor
        '
        resources.ApplyResources(Me.uiGroup2Monitor, "uiGroup2Monitor")
        Me.uiGroup2Monitor.ColumnNumber = 3
        Me.uiGroup2Monitor.Name = "uiGroup2Monitor"
        '
        'uiGroup3Monitor
        '
        resources.ApplyResources(Me.uiGroup3Monitor, "uiGroup3Monitor")
        Me.uiGroup3Monitor.ColumnNumber = 3
        Me.uiGroup3Monitor.Name = "uiGroup3Monitor"
        '
        'uiSettingGroup0LED
        '
        resources.ApplyResources(Me.uiSettingGroup0LED, "uiSettingGroup0LED")
        Me.uiSettingGroup0LED.Name = "uiSettingGroup0LED"
        Me.uiSettingGroup0LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        '
        'uiSettingGroup1LED
        '
        resources.ApplyResources(Me.uiSettingGroup1LED, "uiSettingGroup1LED")
        Me.uiSettingGroup1LED.Name = "uiSettingGroup1LED"
        Me.uiSettingGroup1LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'uiSettingGroup2LED
        '
        resources.ApplyResources(Me.uiSettingGroup2LED, "uiSettingGroup2LED")
        Me.uiSettingGroup2LED.Name = "uiSettingGroup2LED"
        Me.uiSettingGroup2LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'uiGroup3Text
        '
        resources.ApplyResources(Me.uiGroup3Text, "uiGroup3Text")
        Me.uiGroup3Text.ColumnNumber = 2
        Me.uiGroup3Text.Name = "uiGroup3Text"
        '
        'uiSettingGroup3LED
        '
        resources.ApplyResources(Me.uiSettingGroup3LED, "uiSettingGroup3LED")
        Me.uiSettingGroup3LED.Name = "uiSettingGroup3LED"
        Me.uiSettingGroup3LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'uiGroup2Text
        '
        resources.ApplyResources(Me.uiGroup2Text, "uiGroup2Text")
        Me.uiGroup2Text.ColumnNumber = 2
        Me.uiGroup2Text.Name = "uiGroup2Text"
        '
        'uiGroup0Text
        '
        resources.ApplyResources(Me.uiGroup0Text, "uiGroup0Text")
        Me.uiGroup0Text.ColumnNumber = 2
        Me.uiGroup0Text.Name = "uiGroup0Text"
        '
        'uiGroup1Text
        '
        resources.ApplyResources(Me.uiGroup1Text, "uiGroup1Text")
        Me.uiGroup1Text.ColumnNumber = 2
        Me.uiGroup1Text.Name = "uiGroup1Text"
        '
        'uiFrequencyGroup
        '
        resources.ApplyResources(Me.uiFrequencyGroup, "uiFrequencyGroup")
        Me.uiFrequencyGroup.ColumnNumber = 2
        Me.uiFrequencyGroup.Controls.Add(Me.TableLayoutPanel11)
        Me.uiFrequencyGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiFrequencyGroup.Name = "uiFrequencyGroup"
        Me.uiFrequencyGroup.TabStop = False
        '
        'TableLayoutPanel11
        '
        resources.ApplyResources(Me.TableLayoutPanel11, "TableLayoutPanel11")
        Me.TableLayoutPanel11.Controls.Add(Me.ui81_8Mode, 3, 4)
        Me.TableLayoutPanel11.Controls.Add(Me.ui81_4Mode, 1, 4)
        Me.TableLayoutPanel11.Controls.Add(Me.ui81_7Mode, 3, 3)
        Me.TableLayoutPanel11.Controls.Add(Me.ui81_5Mode, 3, 1)
        Me.TableLayoutPanel11.Controls.Add(Me.ui81_6Mode, 3, 2)
        Me.TableLayoutPanel11.Controls.Add(Me.uiFrequencyMode1, 1, 0)
        Me.TableLayoutPanel11.Controls.Add(Me.ui81_3Mode, 1, 3)
        Me.TableLayoutPanel11.Controls.Add(Me.ui81_1Mode, 1, 1)
        Me.TableLayoutPanel11.Controls.Add(Me.ui81_8LED, 2, 4)
        Me.TableLayoutPanel11.Controls.Add(Me.ui81_2Mode, 1, 2)
        Me.TableLayoutPanel11.Controls.Add(Me.ui81_7LED, 2, 3)
        Me.TableLayoutPanel11.Controls.Add(Me.uiFrequencyMode2, 3, 0)
        Me.TableLayoutPanel11.Controls.Add(Me.ui81_6LED, 2, 2)
        Me.TableLayoutPanel11.Controls.Add(Me.ui81_5LED, 2, 1)
        Me.TableLayoutPanel11.Controls.Add(Me.ui81_1LED, 0, 1)
        Me.TableLayoutPanel11.Controls.Add(Me.ui81_2LED, 0, 2)
        Me.TableLayoutPanel11.Controls.Add(Me.ui81_4LED, 0, 4)
        Me.TableLayoutPanel11.Controls.Add(Me.ui81_3LED, 0, 3)
        Me.TableLayoutPanel11.Name = "TableLayoutPanel11"
        '
        'ui81_8Mode
        '
        resources.ApplyResources(Me.ui81_8Mode, "ui81_8Mode")
        Me.ui81_8Mode.ColumnNumber = 2
        Me.ui81_8Mode.Name = "ui81_8Mode"
        '
        'ui81_4Mode
        '
        resources.ApplyResources(Me.ui81_4Mode, "ui81_4Mode")
        Me.ui81_4Mode.ColumnNumber = 2
        Me.ui81_4Mode.Name = "ui81_4Mode"
        '
        'ui81_7Mode
        '
        resources.ApplyResources(Me.ui81_7Mode, "ui81_7Mode")
        Me.ui81_7Mode.ColumnNumber = 2
        Me.ui81_7Mode.Name = "ui81_7Mode"
        '
        'ui81_5Mode
        '
        resources.ApplyResources(Me.ui81_5Mode, "ui81_5Mode")
        Me.ui81_5Mode.ColumnNumber = 2
        Me.ui81_5Mode.Name = "ui81_5Mode"
        '
        'ui81_6Mode
        '
        resources.ApplyResources(Me.ui81_6Mode, "ui81_6Mode")
        Me.ui81_6Mode.ColumnNumber = 2
        Me.ui81_6Mode.Name = "ui81_6Mode"
        '
        'uiFrequencyMode1
        '
        resources.ApplyResources(Me.uiFrequencyMode1, "uiFrequencyMode1")
        Me.uiFrequencyMode1.ColumnNumber = 2
        Me.uiFrequencyMode1.Name = "uiFrequencyMode1"
        '
        'ui81_3Mode
        '
        resources.ApplyResources(Me.ui81_3Mode, "ui81_3Mode")
        Me.ui81_3Mode.ColumnNumber = 2
        Me.ui81_3Mode.Name = "ui81_3Mode"
        '
        'ui81_1Mode
        '
        resources.ApplyResources(Me.ui81_1Mode, "ui81_1Mode")
        Me.ui81_1Mode.ColumnNumber = 2
        Me.ui81_1Mode.Name = "ui81_1Mode"
        '
        'ui81_8LED
        '
        resources.ApplyResources(Me.ui81_8LED, "ui81_8LED")
        Me.ui81_8LED.Name = "ui81_8LED"
        Me.ui81_8LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'ui81_2Mode
        '
        resources.ApplyResources(Me.ui81_2Mode, "ui81_2Mode")
        Me.ui81_2Mode.ColumnNumber = 2
        Me.ui81_2Mode.Name = "ui81_2Mode"
        '
        'ui81_7LED
        '
        resources.ApplyResources(Me.ui81_7LED, "ui81_7LED")
        Me.ui81_7LED.Name = "ui81_7LED"
        Me.ui81_7LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'uiFrequencyMode2
        '
        resources.ApplyResources(Me.uiFrequencyMode2, "uiFrequencyMode2")
        Me.uiFrequencyMode2.ColumnNumber = 2
        Me.uiFrequencyMode2.Name = "uiFrequencyMode2"
        '
        'ui81_6LED
        '
        resources.ApplyResources(Me.ui81_6LED, "ui81_6LED")
        Me.ui81_6LED.Name = "ui81_6LED"
        Me.ui81_6LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'ui81_5LED
        '
        resources.ApplyResources(Me.ui81_5LED, "ui81_5LED")
        Me.ui81_5LED.Name = "ui81_5LED"
        Me.ui81_5LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'ui81_1LED
        '
        resources.ApplyResources(Me.ui81_1LED, "ui81_1LED")
        Me.ui81_1LED.Name = "ui81_1LED"
        Me.ui81_1LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'ui81_2LED
        '
        resources.ApplyResources(Me.ui81_2LED, "ui81_2LED")
        Me.ui81_2LED.Name = "ui81_2LED"
        Me.ui81_2LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'ui81_4LED
        '
        resources.ApplyResources(Me.ui81_4LED, "ui81_4LED")
        Me.ui81_4LED.Name = "ui81_4LED"
        Me.ui81_4LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'ui81_3LED
        '
        resources.ApplyResources(Me.ui81_3LED, "ui81_3LED")
        Me.ui81_3LED.Name = "ui81_3LED"
        Me.ui81_3LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'uiMainTabControl
        '
        Me.uiMainTabControl.Controls.Add(Me.uiProtectionTab)
        Me.uiMainTabControl.Controls.Add(Me.uiReportingAlarmsControlTab)
        resources.ApplyResources(Me.uiMainTabControl, "uiMainTabControl")
        Me.uiMainTabControl.Name = "uiMainTabControl"
        Me.uiMainTabControl.SelectedIndex = 0
        '
        'uiProtectionTab
        '
        Me.uiProtectionTab.BackColor = System.Drawing.Color.Transparent
        Me.uiProtectionTab.Controls.Add(Me.uiTab1ResizingPanel)
        resources.ApplyResources(Me.uiProtectionTab, "uiProtectionTab")
        Me.uiProtectionTab.Name = "uiProtectionTab"
        Me.uiProtectionTab.UseVisualStyleBackColor = True
        '
        'uiReportingAlarmsControlTab
        '
        Me.uiReportingAlarmsControlTab.BackColor = System.Drawing.Color.Transparent
        Me.uiReportingAlarmsControlTab.Controls.Add(Me.uiTab2ResizingPanel)
        resources.ApplyResources(Me.uiReportingAlarmsControlTab, "uiReportingAlarmsControlTab")
        Me.uiReportingAlarmsControlTab.Name = "uiReportingAlarmsControlTab"
        Me.uiReportingAlarmsControlTab.UseVisualStyleBackColor = True
        '
        'uiTab2ResizingPanel
        '
        Me.uiTab2ResizingPanel.ContainerIgnoreInvisibleControlSize = Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType.All
        Me.uiTab2ResizingPanel.ContainerNumberofColumns = 3
        Me.uiTab2ResizingPanel.Controls.Add(Me.BaslerEnhancedGroupBox1)
        Me.uiTab2ResizingPanel.Controls.Add(Me.uiSynchronizerGroup)
        Me.uiTab2ResizingPanel.Controls.Add(Me.uiLogicFunctionGroup)
        Me.uiTab2ResizingPanel.Controls.Add(Me.uiVirtualSwitchesGroup)
        Me.uiTab2ResizingPanel.Controls.Add(Me.uiTransformerMonitorGroup)
        Me.uiTab2ResizingPanel.Controls.Add(Me.uiDemandMeteringGroup)
        Me.uiTab2ResizingPanel.Controls.Add(Me.uiBreakerMonitoringGroup)
        resources.ApplyResources(Me.uiTab2ResizingPanel, "uiTab2ResizingPanel")
        Me.uiTab2ResizingPanel.Name = "uiTab2ResizingPanel"
        '
        'BaslerEnhancedGroupBox1
        '
        resources.ApplyResources(Me.BaslerEnhancedGroupBox1, "BaslerEnhancedGroupBox1")
        Me.BaslerEnhancedGroupBox1.Controls.Add(Me.TableLayoutPanel14)
        Me.BaslerEnhancedGroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BaslerEnhancedGroupBox1.Name = "BaslerEnhancedGroupBox1"
        Me.BaslerEnhancedGroupBox1.TabStop = False
        '
        'TableLayoutPanel14
        '
        resources.ApplyResources(Me.TableLayoutPanel14, "TableLayoutPanel14")
        Me.TableLayoutPanel14.Controls.Add(Me.SummaryLEDAndLabel1, 0, 3)
        Me.TableLayoutPanel14.Controls.Add(Me.SummaryLEDAndLabel2, 0, 0)
        Me.TableLayoutPanel14.Controls.Add(Me.SummaryLEDAndLabel3, 0, 2)
        Me.TableLayoutPanel14.Controls.Add(Me.SummaryLEDAndLabel4, 0, 1)
        Me.TableLayoutPanel14.Name = "TableLayoutPanel14"
        '
        'SummaryLEDAndLabel1
        '
        resources.ApplyResources(Me.SummaryLEDAndLabel1, "SummaryLEDAndLabel1")
        Me.SummaryLEDAndLabel1.Name = "SummaryLEDAndLabel1"
        Me.SummaryLEDAndLabel1.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'SummaryLEDAndLabel2
        '
        resources.ApplyResources(Me.SummaryLEDAndLabel2, "SummaryLEDAndLabel2")
        Me.SummaryLEDAndLabel2.Name = "SummaryLEDAndLabel2"
        Me.SummaryLEDAndLabel2.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        '
        'SummaryLEDAndLabel3
        '
        resources.ApplyResources(Me.SummaryLEDAndLabel3, "SummaryLEDAndLabel3")
        Me.SummaryLEDAndLabel3.Name = "SummaryLEDAndLabel3"
        Me.SummaryLEDAndLabel3.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Yellow
        '
        'SummaryLEDAndLabel4
        '
        resources.ApplyResources(Me.SummaryLEDAndLabel4, "SummaryLEDAndLabel4")
        Me.SummaryLEDAndLabel4.Name = "SummaryLEDAndLabel4"
        Me.SummaryLEDAndLabel4.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Red
        '
        'uiSynchronizerGroup
        '
        Me.uiSynchronizerGroup.ColumnNumber = 2
        Me.uiSynchronizerGroup.Controls.Add(Me.TableLayoutPanel18)
        Me.uiSynchronizerGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiSynchronizerGroup, "uiSynchronizerGroup")
        Me.uiSynchronizerGroup.Name = "uiSynchronizerGroup"
        Me.uiSynchronizerGroup.TabStop = False
        '
        'TableLayoutPanel18
        '
        resources.ApplyResources(Me.TableLayoutPanel18, "TableLayoutPanel18")
        Me.TableLayoutPanel18.Controls.Add(Me.ui25A_LED, 0, 1)
        Me.TableLayoutPanel18.Controls.Add(Me.ui25A_Mode, 1, 1)
        Me.TableLayoutPanel18.Controls.Add(Me.BaslerResizingLabel2, 1, 0)
        Me.TableLayoutPanel18.Name = "TableLayoutPanel18"
        '
        'ui25A_LED
        '
        resources.ApplyResources(Me.ui25A_LED, "ui25A_LED")
        Me.ui25A_LED.Name = "ui25A_LED"
        Me.ui25A_LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'ui25A_Mode
        '
        resources.ApplyResources(Me.ui25A_Mode, "ui25A_Mode")
        Me.ui25A_Mode.ColumnNumber = 2
        Me.ui25A_Mode.Name = "ui25A_Mode"
        '
        'BaslerResizingLabel2
        '
        resources.ApplyResources(Me.BaslerResizingLabel2, "BaslerResizingLabel2")
        Me.BaslerResizingLabel2.ColumnNumber = 2
        Me.BaslerResizingLabel2.Name = "BaslerResizingLabel2"
        '
        'uiLogicFunctionGroup
        '
        Me.uiLogicFunctionGroup.ColumnNumber = 3
        Me.uiLogicFunctionGroup.Controls.Add(Me.TableLayoutPanel20)
        Me.uiLogicFunctionGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiLogicFunctionGroup, "uiLogicFunctionGroup")
        Me.uiLogicFunctionGroup.Name = "uiLogicFunctionGroup"
        Me.uiLogicFunctionGroup.TabStop = False
        '
        'TableLayoutPanel20
        '
        resources.ApplyResources(Me.TableLayoutPanel20, "TableLayoutPanel20")
        Me.TableLayoutPanel20.Controls.Add(Me.ui86_2LED, 1, 4)
        Me.TableLayoutPanel20.Controls.Add(Me.ui86_1LED, 0, 4)
        Me.TableLayoutPanel20.Controls.Add(Me.ui62_8LED, 1, 3)
        Me.TableLayoutPanel20.Controls.Add(Me.ui62_1LED, 0, 0)
        Me.TableLayoutPanel20.Controls.Add(Me.ui62_7LED, 1, 2)
        Me.TableLayoutPanel20.Controls.Add(Me.ui62_4LED, 0, 3)
        Me.TableLayoutPanel20.Controls.Add(Me.ui62_6LED, 1, 1)
        Me.TableLayoutPanel20.Controls.Add(Me.ui62_5LED, 1, 0)
        Me.TableLayoutPanel20.Controls.Add(Me.ui62_3LED, 0, 2)
        Me.TableLayoutPanel20.Controls.Add(Me.ui62_2LED, 0, 1)
        Me.TableLayoutPanel20.Name = "TableLayoutPanel20"
        '
        'ui86_2LED
        '
        resources.ApplyResources(Me.ui86_2LED, "ui86_2LED")
        Me.ui86_2LED.Name = "ui86_2LED"
        Me.ui86_2LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'ui86_1LED
        '
        resources.ApplyResources(Me.ui86_1LED, "ui86_1LED")
        Me.ui86_1LED.Name = "ui86_1LED"
        Me.ui86_1LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'ui62_8LED
        '
        resources.ApplyResources(Me.ui62_8LED, "ui62_8LED")
        Me.ui62_8LED.Name = "ui62_8LED"
        Me.ui62_8LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'ui62_1LED
        '
        resources.ApplyResources(Me.ui62_1LED, "ui62_1LED")
        Me.ui62_1LED.Name = "ui62_1LED"
        Me.ui62_1LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'ui62_7LED
        '
        resources.ApplyResources(Me.ui62_7LED, "ui62_7LED")
        Me.ui62_7LED.Name = "ui62_7LED"
        Me.ui62_7LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'ui62_4LED
        '
        resources.ApplyResources(Me.ui62_4LED, "ui62_4LED")
        Me.ui62_4LED.Name = "ui62_4LED"
        Me.ui62_4LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'ui62_6LED
        '
        resources.ApplyResources(Me.ui62_6LED, "ui62_6LED")
        Me.ui62_6LED.Name = "ui62_6LED"
        Me.ui62_6LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'ui62_5LED
        '
        resources.ApplyResources(Me.ui62_5LED, "ui62_5LED")
        Me.ui62_5LED.Name = "ui62_5LED"
        Me.ui62_5LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'ui62_3LED
        '
        resources.ApplyResources(Me.ui62_3LED, "ui62_3LED")
        Me.ui62_3LED.Name = "ui62_3LED"
        Me.ui62_3LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'ui62_2LED
        '
        resources.ApplyResources(Me.ui62_2LED, "ui62_2LED")
        Me.ui62_2LED.Name = "ui62_2LED"
        Me.ui62_2LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'uiVirtualSwitchesGroup
        '
        Me.uiVirtualSwitchesGroup.ColumnNumber = 3
        Me.uiVirtualSwitchesGroup.Controls.Add(Me.TableLayoutPanel19)
        Me.uiVirtualSwitchesGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiVirtualSwitchesGroup, "uiVirtualSwitchesGroup")
        Me.uiVirtualSwitchesGroup.Name = "uiVirtualSwitchesGroup"
        Me.uiVirtualSwitchesGroup.TabStop = False
        '
        'TableLayoutPanel19
        '
        resources.ApplyResources(Me.TableLayoutPanel19, "TableLayoutPanel19")
        Me.TableLayoutPanel19.Controls.Add(Me.ui43_5Name, 1, 5)
        Me.TableLayoutPanel19.Controls.Add(Me.ui101LED, 0, 0)
        Me.TableLayoutPanel19.Controls.Add(Me.ui43_4Name, 1, 4)
        Me.TableLayoutPanel19.Controls.Add(Me.ui43_1LED, 0, 1)
        Me.TableLayoutPanel19.Controls.Add(Me.ui43_3Name, 1, 3)
        Me.TableLayoutPanel19.Controls.Add(Me.ui43_2LED, 0, 2)
        Me.TableLayoutPanel19.Controls.Add(Me.ui43_2Name, 1, 2)
        Me.TableLayoutPanel19.Controls.Add(Me.ui43_1Name, 1, 1)
        Me.TableLayoutPanel19.Controls.Add(Me.ui43_3LED, 0, 3)
        Me.TableLayoutPanel19.Controls.Add(Me.ui43_4LED, 0, 4)
        Me.TableLayoutPanel19.Controls.Add(Me.ui101Name, 1, 0)
        Me.TableLayoutPanel19.Controls.Add(Me.ui43_5LED, 0, 5)
        Me.TableLayoutPanel19.Name = "TableLayoutPanel19"
        '
        'ui43_5Name
        '
        resources.ApplyResources(Me.ui43_5Name, "ui43_5Name")
        Me.ui43_5Name.ColumnNumber = 2
        Me.ui43_5Name.Name = "ui43_5Name"
        '
        'ui101LED
        '
        resources.ApplyResources(Me.ui101LED, "ui101LED")
        Me.ui101LED.Name = "ui101LED"
        Me.ui101LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'ui43_4Name
        '
        resources.ApplyResources(Me.ui43_4Name, "ui43_4Name")
        Me.ui43_4Name.ColumnNumber = 2
        Me.ui43_4Name.Name = "ui43_4Name"
        '
        'ui43_1LED
        '
        resources.ApplyResources(Me.ui43_1LED, "ui43_1LED")
        Me.ui43_1LED.Name = "ui43_1LED"
        Me.ui43_1LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'ui43_3Name
        '
        resources.ApplyResources(Me.ui43_3Name, "ui43_3Name")
        Me.ui43_3Name.ColumnNumber = 2
        Me.ui43_3Name.Name = "ui43_3Name"
        '
        'ui43_2LED
        '
        resources.ApplyResources(Me.ui43_2LED, "ui43_2LED")
        Me.ui43_2LED.Name = "ui43_2LED"
        Me.ui43_2LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'ui43_2Name
        '
        resources.ApplyResources(Me.ui43_2Name, "ui43_2Name")
        Me.ui43_2Name.ColumnNumber = 2
        Me.ui43_2Name.Name = "ui43_2Name"
        '
        'ui43_1Name
        '
        resources.ApplyResources(Me.ui43_1Name, "ui43_1Name")
        Me.ui43_1Name.ColumnNumber = 2
        Me.ui43_1Name.Name = "ui43_1Name"
        '
        'ui43_3LED
        '
        resources.ApplyResources(Me.ui43_3LED, "ui43_3LED")
        Me.ui43_3LED.Name = "ui43_3LED"
        Me.ui43_3LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'ui43_4LED
        '
        resources.ApplyResources(Me.ui43_4LED, "ui43_4LED")
        Me.ui43_4LED.Name = "ui43_4LED"
        Me.ui43_4LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'ui101Name
        '
        resources.ApplyResources(Me.ui101Name, "ui101Name")
        Me.ui101Name.ColumnNumber = 2
        Me.ui101Name.Name = "ui101Name"
        '
        'ui43_5LED
        '
        resources.ApplyResources(Me.ui43_5LED, "ui43_5LED")
        Me.ui43_5LED.Name = "ui43_5LED"
        Me.ui43_5LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'uiTransformerMonitorGroup
        '
        Me.uiTransformerMonitorGroup.Controls.Add(Me.TableLayoutPanel16)
        Me.uiTransformerMonitorGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiTransformerMonitorGroup, "uiTransformerMonitorGroup")
        Me.uiTransformerMonitorGroup.Name = "uiTransformerMonitorGroup"
        Me.uiTransformerMonitorGroup.TabStop = False
        '
        'TableLayoutPanel16
        '
        resources.ApplyResources(Me.TableLayoutPanel16, "TableLayoutPanel16")
        Me.TableLayoutPanel16.Controls.Add(Me.ui51TF_1LED, 0, 0)
        Me.TableLayoutPanel16.Name = "TableLayoutPanel16"
        '
        'ui51TF_1LED
        '
        resources.ApplyResources(Me.ui51TF_1LED, "ui51TF_1LED")
        Me.ui51TF_1LED.Name = "ui51TF_1LED"
        Me.ui51TF_1LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'uiDemandMeteringGroup
        '
        Me.uiDemandMeteringGroup.ColumnNumber = 2
        Me.uiDemandMeteringGroup.Controls.Add(Me.TableLayoutPanel17)
        Me.uiDemandMeteringGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiDemandMeteringGroup, "uiDemandMeteringGroup")
        Me.uiDemandMeteringGroup.Name = "uiDemandMeteringGroup"
        Me.uiDemandMeteringGroup.TabStop = False
        '
        'TableLayoutPanel17
        '
        resources.ApplyResources(Me.TableLayoutPanel17, "TableLayoutPanel17")
        Me.TableLayoutPanel17.Controls.Add(Me.uiNeutralIntervalLED, 0, 7)
        Me.TableLayoutPanel17.Controls.Add(Me.uiNegSeqIntervalLED, 0, 8)
        Me.TableLayoutPanel17.Controls.Add(Me.uiNegSeqCurrentLED, 1, 8)
        Me.TableLayoutPanel17.Controls.Add(Me.uiApparentPowerLED, 1, 6)
        Me.TableLayoutPanel17.Controls.Add(Me.uiNeutralCurrentLED, 1, 7)
        Me.TableLayoutPanel17.Controls.Add(Me.uiReverseVarsLED, 1, 5)
        Me.TableLayoutPanel17.Controls.Add(Me.uiForwardVarsLED, 1, 4)
        Me.TableLayoutPanel17.Controls.Add(Me.uiReverseWattsLED, 1, 3)
        Me.TableLayoutPanel17.Controls.Add(Me.uiForwardWattsLED, 1, 2)
        Me.TableLayoutPanel17.Controls.Add(Me.uiAlarmLabel, 1, 0)
        Me.TableLayoutPanel17.Controls.Add(Me.uiIntervalLabel, 0, 0)
        Me.TableLayoutPanel17.Controls.Add(Me.uiPhaseIntervalLED, 0, 1)
        Me.TableLayoutPanel17.Controls.Add(Me.uiPhaseCurrentLED, 1, 1)
        Me.TableLayoutPanel17.Name = "TableLayoutPanel17"
        '
        'uiNeutralIntervalLED
        '
        resources.ApplyResources(Me.uiNeutralIntervalLED, "uiNeutralIntervalLED")
        Me.uiNeutralIntervalLED.Name = "uiNeutralIntervalLED"
        Me.uiNeutralIntervalLED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'uiNegSeqIntervalLED
        '
        resources.ApplyResources(Me.uiNegSeqIntervalLED, "uiNegSeqIntervalLED")
        Me.uiNegSeqIntervalLED.Name = "uiNegSeqIntervalLED"
        Me.uiNegSeqIntervalLED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'uiNegSeqCurrentLED
        '
        resources.ApplyResources(Me.uiNegSeqCurrentLED, "uiNegSeqCurrentLED")
        Me.uiNegSeqCurrentLED.ColumnNumber = 2
        Me.uiNegSeqCurrentLED.Name = "uiNegSeqCurrentLED"
        Me.uiNegSeqCurrentLED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'uiApparentPowerLED
        '
        resources.ApplyResources(Me.uiApparentPowerLED, "uiApparentPowerLED")
        Me.uiApparentPowerLED.ColumnNumber = 2
        Me.uiApparentPowerLED.Name = "uiApparentPowerLED"
        Me.uiApparentPowerLED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'uiNeutralCurrentLED
        '
        resources.ApplyResources(Me.uiNeutralCurrentLED, "uiNeutralCurrentLED")
        Me.uiNeutralCurrentLED.ColumnNumber = 2
        Me.uiNeutralCurrentLED.Name = "uiNeutralCurrentLED"
        Me.uiNeutralCurrentLED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'uiReverseVarsLED
        '
        resources.ApplyResources(Me.uiReverseVarsLED, "uiReverseVarsLED")
        Me.uiReverseVarsLED.ColumnNumber = 2
        Me.uiReverseVarsLED.Name = "uiReverseVarsLED"
        Me.uiReverseVarsLED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'uiForwardVarsLED
        '
        resources.ApplyResources(Me.uiForwardVarsLED, "uiForwardVarsLED")
        Me.uiForwardVarsLED.ColumnNumber = 2
        Me.uiForwardVarsLED.Name = "uiForwardVarsLED"
        Me.uiForwardVarsLED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'uiReverseWattsLED
        '
        resources.ApplyResources(Me.uiReverseWattsLED, "uiReverseWattsLED")
        Me.uiReverseWattsLED.ColumnNumber = 2
        Me.uiReverseWattsLED.Name = "uiReverseWattsLED"
        Me.uiReverseWattsLED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'uiForwardWattsLED
        '
        resources.ApplyResources(Me.uiForwardWattsLED, "uiForwardWattsLED")
        Me.uiForwardWattsLED.ColumnNumber = 2
        Me.uiForwardWattsLED.Name = "uiForwardWattsLED"
        Me.uiForwardWattsLED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'uiAlarmLabel
        '
        resources.ApplyResources(Me.uiAlarmLabel, "uiAlarmLabel")
        Me.uiAlarmLabel.ColumnNumber = 2
        Me.uiAlarmLabel.Name = "uiAlarmLabel"
        '
        'uiIntervalLabel
        '
        resources.ApplyResources(Me.uiIntervalLabel, "uiIntervalLabel")
        Me.uiIntervalLabel.Name = "uiIntervalLabel"
        '
        'uiPhaseIntervalLED
        '
        resources.ApplyResources(Me.uiPhaseIntervalLED, "uiPhaseIntervalLED")
        Me.uiPhaseIntervalLED.Name = "uiPhaseIntervalLED"
        Me.uiPhaseIntervalLED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'uiPhaseCurrentLED
        '
        resources.ApplyResources(Me.uiPhaseCurrentLED, "uiPhaseCurrentLED")
        Me.uiPhaseCurrentLED.ColumnNumber = 2
        Me.uiPhaseCurrentLED.Name = "uiPhaseCurrentLED"
        Me.uiPhaseCurrentLED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'uiBreakerMonitoringGroup
        '
        Me.uiBreakerMonitoringGroup.Controls.Add(Me.TableLayoutPanel15)
        Me.uiBreakerMonitoringGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiBreakerMonitoringGroup, "uiBreakerMonitoringGroup")
        Me.uiBreakerMonitoringGroup.Name = "uiBreakerMonitoringGroup"
        Me.uiBreakerMonitoringGroup.TabStop = False
        '
        'TableLayoutPanel15
        '
        resources.ApplyResources(Me.TableLayoutPanel15, "TableLayoutPanel15")
        Me.TableLayoutPanel15.Controls.Add(Me.uiBreakerAlarm3Mode, 1, 3)
        Me.TableLayoutPanel15.Controls.Add(Me.uiBreakerAlarm2Mode, 1, 2)
        Me.TableLayoutPanel15.Controls.Add(Me.uiBreakerAlarm3LED, 0, 3)
        Me.TableLayoutPanel15.Controls.Add(Me.uiBreakerAlarm1Mode, 1, 1)
        Me.TableLayoutPanel15.Controls.Add(Me.uiBreakerDutyLED, 0, 0)
        Me.TableLayoutPanel15.Controls.Add(Me.uiBreakerAlarm2LED, 0, 2)
        Me.TableLayoutPanel15.Controls.Add(Me.uiBreakerAlarm1LED, 0, 1)
        Me.TableLayoutPanel15.Name = "TableLayoutPanel15"
        '
        'uiBreakerAlarm3Mode
        '
        resources.ApplyResources(Me.uiBreakerAlarm3Mode, "uiBreakerAlarm3Mode")
        Me.uiBreakerAlarm3Mode.ColumnNumber = 2
        Me.uiBreakerAlarm3Mode.Name = "uiBreakerAlarm3Mode"
        '
        'uiBreakerAlarm2Mode
        '
        resources.ApplyResources(Me.uiBreakerAlarm2Mode, "uiBreakerAlarm2Mode")
        Me.uiBreakerAlarm2Mode.ColumnNumber = 2
        Me.uiBreakerAlarm2Mode.Name = "uiBreakerAlarm2Mode"
        '
        'uiBreakerAlarm3LED
        '
        resources.ApplyResources(Me.uiBreakerAlarm3LED, "uiBreakerAlarm3LED")
        Me.uiBreakerAlarm3LED.Name = "uiBreakerAlarm3LED"
        Me.uiBreakerAlarm3LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'uiBreakerAlarm1Mode
        '
        resources.ApplyResources(Me.uiBreakerAlarm1Mode, "uiBreakerAlarm1Mode")
        Me.uiBreakerAlarm1Mode.ColumnNumber = 2
        Me.uiBreakerAlarm1Mode.Name = "uiBreakerAlarm1Mode"
        '
        'uiBreakerDutyLED
        '
        resources.ApplyResources(Me.uiBreakerDutyLED, "uiBreakerDutyLED")
        Me.uiBreakerDutyLED.Name = "uiBreakerDutyLED"
        Me.uiBreakerDutyLED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'uiBreakerAlarm2LED
        '
        resources.ApplyResources(Me.uiBreakerAlarm2LED, "uiBreakerAlarm2LED")
        Me.uiBreakerAlarm2LED.Name = "uiBreakerAlarm2LED"
        Me.uiBreakerAlarm2LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'uiBreakerAlarm1LED
        '
        resources.ApplyResources(Me.uiBreakerAlarm1LED, "uiBreakerAlarm1LED")
        Me.uiBreakerAlarm1LED.Name = "uiBreakerAlarm1LED"
        Me.uiBreakerAlarm1LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'BaslerTitle1
        '
        resources.ApplyResources(Me.BaslerTitle1, "BaslerTitle1")
        Me.BaslerTitle1.Name = "BaslerTitle1"
        '
        'SystemSummary
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.BaslerTitle1)
        Me.Controls.Add(Me.uiMainTabControl)
        Me.DisableAutoFont = True
        Me.Name = "SystemSummary"
        Me.TabText = "<SystemSummary>"
        Me.uiVoltageGroup.ResumeLayout(False)
        Me.uiVoltageGroup.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.uiTab1ResizingPanel.ResumeLayout(False)
        Me.uiTab1ResizingPanel.PerformLayout()
        Me.BaslerPanel1.ResumeLayout(False)
        Me.BaslerPanel1.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.uiReclosingGroup.ResumeLayout(False)
        Me.uiReclosingGroup.PerformLayout()
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.uiMotorGroup.ResumeLayout(False)
        Me.uiMotorGroup.PerformLayout()
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel6.PerformLayout()
        Me.uiThermalGroup.ResumeLayout(False)
        Me.uiThermalGroup.PerformLayout()
        Me.TableLayoutPanel9.ResumeLayout(False)
        Me.TableLayoutPanel9.PerformLayout()
        Me.uiRemAnalogInputsGroup.ResumeLayout(False)
        Me.uiRemAnalogInputsGroup.PerformLayout()
        Me.TableLayoutPanel10.ResumeLayout(False)
        Me.TableLayoutPanel10.PerformLayout()
        Me.uiLegend1Group.ResumeLayout(False)
        Me.uiLegend1Group.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.uiImpedanceGroup.ResumeLayout(False)
        Me.uiImpedanceGroup.PerformLayout()
        Me.TableLayoutPanel13.ResumeLayout(False)
        Me.TableLayoutPanel13.PerformLayout()
        Me.uiCurrentDifferentialGroup.ResumeLayout(False)
        Me.uiCurrentDifferentialGroup.PerformLayout()
        Me.TableLayoutPanel8.ResumeLayout(False)
        Me.TableLayoutPanel8.PerformLayout()
        Me.uiCurrentGroup.ResumeLayout(False)
        Me.uiCurrentGroup.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.uiPowerGroup.ResumeLayout(False)
        Me.uiPowerGroup.PerformLayout()
        Me.TableLayoutPanel12.ResumeLayout(False)
        Me.TableLayoutPanel12.PerformLayout()
        Me.uiBreakerFailureGroup.ResumeLayout(False)
        Me.uiBreakerFailureGroup.PerformLayout()
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.TableLayoutPanel7.PerformLayout()
        Me.uiSettingGroupGroup.ResumeLayout(False)
        Me.uiSettingGroupGroup.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.uiFrequencyGroup.ResumeLayout(False)
        Me.uiFrequencyGroup.PerformLayout()
        Me.TableLayoutPanel11.ResumeLayout(False)
        Me.TableLayoutPanel11.PerformLayout()
        Me.uiMainTabControl.ResumeLayout(False)
        Me.uiProtectionTab.ResumeLayout(False)
        Me.uiReportingAlarmsControlTab.ResumeLayout(False)
        Me.uiTab2ResizingPanel.ResumeLayout(False)
        Me.BaslerEnhancedGroupBox1.ResumeLayout(False)
        Me.BaslerEnhancedGroupBox1.PerformLayout()
        Me.TableLayoutPanel14.ResumeLayout(False)
        Me.TableLayoutPanel14.PerformLayout()
        Me.uiSynchronizerGroup.ResumeLayout(False)
        Me.uiSynchronizerGroup.PerformLayout()
        Me.TableLayoutPanel18.ResumeLayout(False)
        Me.TableLayoutPanel18.PerformLayout()
        Me.uiLogicFunctionGroup.ResumeLayout(False)
        Me.uiLogicFunctionGroup.PerformLayout()
        Me.TableLayoutPanel20.ResumeLayout(False)
        Me.TableLayoutPanel20.PerformLayout()
        Me.uiVirtualSwitchesGroup.ResumeLayout(False)
        Me.uiVirtualSwitchesGroup.PerformLayout()
        Me.TableLayoutPanel19.ResumeLayout(False)
        Me.TableLayoutPanel19.PerformLayout()
        Me.uiTransformerMonitorGroup.ResumeLayout(False)
        Me.uiTransformerMonitorGroup.PerformLayout()
        Me.TableLayoutPanel16.ResumeLayout(False)
        Me.TableLayoutPanel16.PerformLayout()
        Me.uiDemandMeteringGroup.ResumeLayout(False)
        Me.uiDemandMeteringGroup.PerformLayout()
        Me.TableLayoutPanel17.ResumeLayout(False)
        Me.TableLayoutPanel17.PerformLayout()
        Me.uiBreakerMonitoringGroup.ResumeLayout(False)
        Me.uiBreakerMonitoringGroup.PerformLayout()
        Me.TableLayoutPanel15.ResumeLayout(False)
        Me.TableLayoutPanel15.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
