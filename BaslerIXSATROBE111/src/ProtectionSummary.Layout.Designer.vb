Partial Class ProtectionSummary
    Inherits IXSATRO.MainLibrary.BaseSettingsView

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ProtectionSummary))
        Me.BaslerEnhancedPanel1 = New Basler.IXSATRO.CustomControls.BaslerPanel
        Me.BaslerPanel1 = New Basler.IXSATRO.CustomControls.BaslerPanel
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel
        Me.uiImpedanceGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox
        Me.TableLayoutPanel9 = New System.Windows.Forms.TableLayoutPanel
        Me.ui78OOS_LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.ui21_2LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.ui40ZLED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.ui21_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.uiThermalGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel
        Me.ui49RTD_14Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.ui49RTD_13Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.ui49RTD_12Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.ui49RTD_11Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.ui49RTD_7Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.ui49RTD_6Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.ui49RTD_5Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.ui49RTD_4Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.ui49RTD_13LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.ui49RTD_12LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.ui49RTD_11LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.ui49RTD_7LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.ui49RTD_6LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.ui49RTD_4LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.ui49RTD_10Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.ui49RTD_9Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.ui49RTD_8Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.ui49RTD_3Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.ui49RTD_10LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.ui49RTD_9LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.ui49RTD_8LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.ui49RTD_3LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.ui49RTD_2Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.ui49RTD_1Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.ui49RTD_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.ui49RTD_2LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.uiThermalModeLabel1 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.uiThermalModeLabel2 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.ui49TC_1Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.ui49TC_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.ui49RTD_5LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.ui49RTD_14LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.uiRemAnalogInputsGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel
        Me.uiANALOG_8Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.uiANALOG_8LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.uiANALOG_7Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.uiANALOG_5Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.uiANALOG_6Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.uiANALOG_7LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.uiANALOG_5LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.uiANALOG_6LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.uiANALOG_4Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.uiANALOG_4LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.uiANALOG_3Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.BaslerResizingLabel12 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.uiANALOG_2Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.BaslerResizingLabel5 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.uiANALOG_3LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.uiANALOG_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.uiANALOG_2LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.uiANALOG_1Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.uiLegend1Group = New Basler.IXSATRO.CustomControls.BaslerGroupBox
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel
        Me.uiLegend4 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.uiLegend1 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.uiLegend3 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.uiLegend2 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.uiMotorGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox
        Me.TableLayoutPanel18 = New System.Windows.Forms.TableLayoutPanel
        Me.ui48_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.ui66_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.uiCurrentDifferentialGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel
        Me.ui87N_2LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.ui87_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.ui87_1Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.ui87N_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.BaslerResizingLabel1 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.uiPowerGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel
        Me.ui40QLED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.ui32_2Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.ui55LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.ui32_1Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.ui32_2LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.ui32_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.uiPowerMode1 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.uiCurrentGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox
        Me.TableLayoutPanel19 = New System.Windows.Forms.TableLayoutPanel
        Me.ui51_9Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.ui51_9LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.uiCurrentMode1 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.ui37_1Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.ui51_8Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.ui51_8LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.ui50_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.ui51_7LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.ui51_7Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.uiCurrentMode2 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.ui50_9Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.ui51_6LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.ui51_6Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.ui50_1Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.ui51_5LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.ui51_5Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.ui51_1Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.ui51_4LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.ui51_4Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.ui51_2Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.ui51_3Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.ui50_2LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.ui51_3LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.ui50_8Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.ui50_3LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.ui50_7Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.ui50_4LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.ui51_2LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.ui50_6Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.ui50_9LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.ui50_5Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.ui37_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.ui51_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.ui50_4Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.ui50_5LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.ui50_3Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.ui50_2Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.ui50_6LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.ui50_7LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.ui50_8LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.uiBreakerFailureGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox
        Me.ui50BFLED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.uiReclosingGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox
        Me.TableLayoutPanel17 = New System.Windows.Forms.TableLayoutPanel
        Me.uiReclose1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.uiReclose2LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.uiReclose3LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.uiReclose4LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.uiFrequencyGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.ui81_8Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.ui81_8LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.ui81_7Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.ui81_4Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.ui81_6Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.ui81_5Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.ui81_3LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.ui81_7LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.ui81_3Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.ui81_6LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.uiFrequencyMode2 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.ui81_5LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.ui81_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.ui81_2Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.ui81_1Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.ui81_2LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.uiFrequencyMode1 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.ui81_4LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.uiVoltageGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.ui59X_4Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.ui27X_4Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.ui59X_3Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.ui78V_LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.ui59X_2Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.ui59P_4Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.ui59X_1Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.uiVoltageMode1 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.ui59X_4LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.ui27X_3Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.ui59P_3Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.ui24LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.ui27X_2Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.ui59X_3LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.ui59P_2Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.ui27X_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.ui27X_4LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.ui27P_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.ui59P_1Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.ui59X_2LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.ui27P_5Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.ui27P_2LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.ui59X_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.ui27X_1Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.ui27X_3LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.ui27P_4Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.ui27P_1Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.ui27P_3LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.ui27X_2LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.ui27P_3Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.uiVoltageMode2 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.ui27P_4LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.ui27P_2Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.ui25LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.ui27P_5LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.ui59P_4LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.ui59P_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.ui59P_3LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.ui59P_2LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.uiToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.BaslerTitle1 = New Basler.IXSATRO.CustomControls.BaslerTitle
        Me.BaslerEnhancedPanel1.SuspendLayout()
        Me.BaslerPanel1.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.uiImpedanceGroup.SuspendLayout()
        Me.TableLayoutPanel9.SuspendLayout()
        Me.uiThermalGroup.SuspendLayout()
        Me.TableLayoutPanel7.SuspendLayout()
        Me.uiRemAnalogInputsGroup.SuspendLayout()
        Me.TableLayoutPanel8.SuspendLayout()
        Me.uiLegend1Group.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.uiMotorGroup.SuspendLayout()
        Me.TableLayoutPanel18.SuspendLayout()
        Me.uiCurrentDifferentialGroup.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.uiPowerGroup.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.uiCurrentGroup.SuspendLayout()
        Me.TableLayoutPanel19.SuspendLayout()
        Me.uiBreakerFailureGroup.SuspendLayout()
        Me.uiReclosingGroup.SuspendLayout()
        Me.TableLayoutPanel17.SuspendLayout()
        Me.uiFrequencyGroup.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.uiVoltageGroup.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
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
        'BaslerEnhancedPanel1
        '
        resources.ApplyResources(Me.BaslerEnhancedPanel1, "BaslerEnhancedPanel1")
        Me.uiToolTipController.SetAllowHtmlText(Me.BaslerEnhancedPanel1, CType(resources.GetObject("BaslerEnhancedPanel1.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.BaslerEnhancedPanel1.ContainerIgnoreInvisibleControlSize = Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType.CONTAINER_IGNORE_WIDTH_AND_HEIGHT
        Me.BaslerEnhancedPanel1.ContainerNumberofColumns = 3
        Me.BaslerEnhancedPanel1.Controls.Add(Me.BaslerPanel1)
        Me.BaslerEnhancedPanel1.Controls.Add(Me.uiMotorGroup)
        Me.BaslerEnhancedPanel1.Controls.Add(Me.uiCurrentDifferentialGroup)
        Me.BaslerEnhancedPanel1.Controls.Add(Me.uiPowerGroup)
        Me.BaslerEnhancedPanel1.Controls.Add(Me.uiCurrentGroup)
        Me.BaslerEnhancedPanel1.Controls.Add(Me.uiBreakerFailureGroup)
        Me.BaslerEnhancedPanel1.Controls.Add(Me.uiReclosingGroup)
        Me.BaslerEnhancedPanel1.Controls.Add(Me.uiFrequencyGroup)
        Me.BaslerEnhancedPanel1.Controls.Add(Me.uiVoltageGroup)
        Me.BaslerEnhancedPanel1.Name = "BaslerEnhancedPanel1"
        Me.uiToolTipController.SetTitle(Me.BaslerEnhancedPanel1, resources.GetString("BaslerEnhancedPanel1.Title"))
        Me.uiToolTip.SetToolTip(Me.BaslerEnhancedPanel1, resources.GetString("BaslerEnhancedPanel1.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.BaslerEnhancedPanel1, resources.GetString("BaslerEnhancedPanel1.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.BaslerEnhancedPanel1, CType(resources.GetObject("BaslerEnhancedPanel1.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'BaslerPanel1
        '
        resources.ApplyResources(Me.BaslerPanel1, "BaslerPanel1")
        Me.uiToolTipController.SetAllowHtmlText(Me.BaslerPanel1, CType(resources.GetObject("BaslerPanel1.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.BaslerPanel1.ColumnNumber = 3
        Me.BaslerPanel1.ContainerIgnoreInvisibleControlSize = Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType.CONTAINER_IGNORE_WIDTH_AND_HEIGHT
        Me.BaslerPanel1.Controls.Add(Me.FlowLayoutPanel1)
        Me.BaslerPanel1.Name = "BaslerPanel1"
        Me.uiToolTipController.SetTitle(Me.BaslerPanel1, resources.GetString("BaslerPanel1.Title"))
        Me.uiToolTip.SetToolTip(Me.BaslerPanel1, resources.GetString("BaslerPanel1.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.BaslerPanel1, resources.GetString("BaslerPanel1.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.BaslerPanel1, CType(resources.GetObject("BaslerPanel1.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'FlowLayoutPanel1
        '
        resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
        Me.uiToolTipController.SetAllowHtmlText(Me.FlowLayoutPanel1, CType(resources.GetObject("FlowLayoutPanel1.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.FlowLayoutPanel1.Controls.Add(Me.uiImpedanceGroup)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiThermalGroup)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiRemAnalogInputsGroup)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiLegend1Group)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.uiToolTipController.SetTitle(Me.FlowLayoutPanel1, resources.GetString("FlowLayoutPanel1.Title"))
        Me.uiToolTip.SetToolTip(Me.FlowLayoutPanel1, resources.GetString("FlowLayoutPanel1.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.FlowLayoutPanel1, resources.GetString("FlowLayoutPanel1.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.FlowLayoutPanel1, CType(resources.GetObject("FlowLayoutPanel1.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'uiImpedanceGroup
        '
        resources.ApplyResources(Me.uiImpedanceGroup, "uiImpedanceGroup")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiImpedanceGroup, CType(resources.GetObject("uiImpedanceGroup.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiImpedanceGroup.ColumnNumber = 3
        Me.uiImpedanceGroup.Controls.Add(Me.TableLayoutPanel9)
        Me.uiImpedanceGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiImpedanceGroup.Name = "uiImpedanceGroup"
        Me.uiImpedanceGroup.TabStop = False
        Me.uiToolTipController.SetTitle(Me.uiImpedanceGroup, resources.GetString("uiImpedanceGroup.Title"))
        Me.uiToolTip.SetToolTip(Me.uiImpedanceGroup, resources.GetString("uiImpedanceGroup.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.uiImpedanceGroup, resources.GetString("uiImpedanceGroup.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiImpedanceGroup, CType(resources.GetObject("uiImpedanceGroup.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'TableLayoutPanel9
        '
        resources.ApplyResources(Me.TableLayoutPanel9, "TableLayoutPanel9")
        Me.uiToolTipController.SetAllowHtmlText(Me.TableLayoutPanel9, CType(resources.GetObject("TableLayoutPanel9.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.TableLayoutPanel9.Controls.Add(Me.ui78OOS_LED, 1, 1)
        Me.TableLayoutPanel9.Controls.Add(Me.ui21_2LED, 0, 1)
        Me.TableLayoutPanel9.Controls.Add(Me.ui40ZLED, 1, 0)
        Me.TableLayoutPanel9.Controls.Add(Me.ui21_1LED, 0, 0)
        Me.TableLayoutPanel9.Name = "TableLayoutPanel9"
        Me.uiToolTipController.SetTitle(Me.TableLayoutPanel9, resources.GetString("TableLayoutPanel9.Title"))
        Me.uiToolTip.SetToolTip(Me.TableLayoutPanel9, resources.GetString("TableLayoutPanel9.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.TableLayoutPanel9, resources.GetString("TableLayoutPanel9.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.TableLayoutPanel9, CType(resources.GetObject("TableLayoutPanel9.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'ui78OOS_LED
        '
        resources.ApplyResources(Me.ui78OOS_LED, "ui78OOS_LED")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui78OOS_LED, CType(resources.GetObject("ui78OOS_LED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui78OOS_LED.ColumnNumber = 2
        Me.ui78OOS_LED.Name = "ui78OOS_LED"
        Me.ui78OOS_LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.RedLed
        Me.uiToolTipController.SetTitle(Me.ui78OOS_LED, resources.GetString("ui78OOS_LED.Title"))
        Me.uiToolTip.SetToolTip(Me.ui78OOS_LED, resources.GetString("ui78OOS_LED.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui78OOS_LED, resources.GetString("ui78OOS_LED.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui78OOS_LED, CType(resources.GetObject("ui78OOS_LED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'ui21_2LED
        '
        resources.ApplyResources(Me.ui21_2LED, "ui21_2LED")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui21_2LED, CType(resources.GetObject("ui21_2LED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui21_2LED.Name = "ui21_2LED"
        Me.ui21_2LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.RedLed
        Me.uiToolTipController.SetTitle(Me.ui21_2LED, resources.GetString("ui21_2LED.Title"))
        Me.uiToolTip.SetToolTip(Me.ui21_2LED, resources.GetString("ui21_2LED.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui21_2LED, resources.GetString("ui21_2LED.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui21_2LED, CType(resources.GetObject("ui21_2LED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'ui40ZLED
        '
        resources.ApplyResources(Me.ui40ZLED, "ui40ZLED")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui40ZLED, CType(resources.GetObject("ui40ZLED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui40ZLED.ColumnNumber = 2
        Me.ui40ZLED.Name = "ui40ZLED"
        Me.ui40ZLED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.RedLed
        Me.uiToolTipController.SetTitle(Me.ui40ZLED, resources.GetString("ui40ZLED.Title"))
        Me.uiToolTip.SetToolTip(Me.ui40ZLED, resources.GetString("ui40ZLED.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui40ZLED, resources.GetString("ui40ZLED.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui40ZLED, CType(resources.GetObject("ui40ZLED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'ui21_1LED
        '
        resources.ApplyResources(Me.ui21_1LED, "ui21_1LED")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui21_1LED, CType(resources.GetObject("ui21_1LED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui21_1LED.Name = "ui21_1LED"
        Me.ui21_1LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.RedLed
        Me.uiToolTipController.SetTitle(Me.ui21_1LED, resources.GetString("ui21_1LED.Title"))
        Me.uiToolTip.SetToolTip(Me.ui21_1LED, resources.GetString("ui21_1LED.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui21_1LED, resources.GetString("ui21_1LED.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui21_1LED, CType(resources.GetObject("ui21_1LED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'uiThermalGroup
        '
        resources.ApplyResources(Me.uiThermalGroup, "uiThermalGroup")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiThermalGroup, CType(resources.GetObject("uiThermalGroup.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiThermalGroup.ColumnNumber = 3
        Me.uiThermalGroup.Controls.Add(Me.TableLayoutPanel7)
        Me.uiThermalGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiThermalGroup.Name = "uiThermalGroup"
        Me.uiThermalGroup.TabStop = False
        Me.uiToolTipController.SetTitle(Me.uiThermalGroup, resources.GetString("uiThermalGroup.Title"))
        Me.uiToolTip.SetToolTip(Me.uiThermalGroup, resources.GetString("uiThermalGroup.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.uiThermalGroup, resources.GetString("uiThermalGroup.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiThermalGroup, CType(resources.GetObject("uiThermalGroup.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'TableLayoutPanel7
        '
        resources.ApplyResources(Me.TableLayoutPanel7, "TableLayoutPanel7")
        Me.uiToolTipController.SetAllowHtmlText(Me.TableLayoutPanel7, CType(resources.GetObject("TableLayoutPanel7.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.TableLayoutPanel7.Controls.Add(Me.ui49RTD_14Mode, 3, 8)
        Me.TableLayoutPanel7.Controls.Add(Me.ui49RTD_13Mode, 3, 7)
        Me.TableLayoutPanel7.Controls.Add(Me.ui49RTD_12Mode, 3, 6)
        Me.TableLayoutPanel7.Controls.Add(Me.ui49RTD_11Mode, 3, 5)
        Me.TableLayoutPanel7.Controls.Add(Me.ui49RTD_7Mode, 1, 8)
        Me.TableLayoutPanel7.Controls.Add(Me.ui49RTD_6Mode, 1, 7)
        Me.TableLayoutPanel7.Controls.Add(Me.ui49RTD_5Mode, 1, 6)
        Me.TableLayoutPanel7.Controls.Add(Me.ui49RTD_4Mode, 1, 5)
        Me.TableLayoutPanel7.Controls.Add(Me.ui49RTD_13LED, 2, 7)
        Me.TableLayoutPanel7.Controls.Add(Me.ui49RTD_12LED, 2, 6)
        Me.TableLayoutPanel7.Controls.Add(Me.ui49RTD_11LED, 2, 5)
        Me.TableLayoutPanel7.Controls.Add(Me.ui49RTD_7LED, 0, 8)
        Me.TableLayoutPanel7.Controls.Add(Me.ui49RTD_6LED, 0, 7)
        Me.TableLayoutPanel7.Controls.Add(Me.ui49RTD_4LED, 0, 5)
        Me.TableLayoutPanel7.Controls.Add(Me.ui49RTD_10Mode, 3, 3)
        Me.TableLayoutPanel7.Controls.Add(Me.ui49RTD_9Mode, 3, 2)
        Me.TableLayoutPanel7.Controls.Add(Me.ui49RTD_8Mode, 3, 1)
        Me.TableLayoutPanel7.Controls.Add(Me.ui49RTD_3Mode, 1, 3)
        Me.TableLayoutPanel7.Controls.Add(Me.ui49RTD_10LED, 2, 3)
        Me.TableLayoutPanel7.Controls.Add(Me.ui49RTD_9LED, 2, 2)
        Me.TableLayoutPanel7.Controls.Add(Me.ui49RTD_8LED, 2, 1)
        Me.TableLayoutPanel7.Controls.Add(Me.ui49RTD_3LED, 0, 3)
        Me.TableLayoutPanel7.Controls.Add(Me.ui49RTD_2Mode, 1, 2)
        Me.TableLayoutPanel7.Controls.Add(Me.ui49RTD_1Mode, 1, 1)
        Me.TableLayoutPanel7.Controls.Add(Me.ui49RTD_1LED, 0, 1)
        Me.TableLayoutPanel7.Controls.Add(Me.ui49RTD_2LED, 0, 2)
        Me.TableLayoutPanel7.Controls.Add(Me.uiThermalModeLabel1, 1, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.uiThermalModeLabel2, 3, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.ui49TC_1Mode, 1, 9)
        Me.TableLayoutPanel7.Controls.Add(Me.ui49TC_1LED, 0, 9)
        Me.TableLayoutPanel7.Controls.Add(Me.ui49RTD_5LED, 0, 6)
        Me.TableLayoutPanel7.Controls.Add(Me.ui49RTD_14LED, 2, 8)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.uiToolTipController.SetTitle(Me.TableLayoutPanel7, resources.GetString("TableLayoutPanel7.Title"))
        Me.uiToolTip.SetToolTip(Me.TableLayoutPanel7, resources.GetString("TableLayoutPanel7.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.TableLayoutPanel7, resources.GetString("TableLayoutPanel7.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.TableLayoutPanel7, CType(resources.GetObject("TableLayoutPanel7.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'ui49RTD_14Mode
        '
        resources.ApplyResources(Me.ui49RTD_14Mode, "ui49RTD_14Mode")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui49RTD_14Mode, CType(resources.GetObject("ui49RTD_14Mode.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui49RTD_14Mode.ColumnNumber = 2
        Me.ui49RTD_14Mode.Name = "ui49RTD_14Mode"
        Me.uiToolTipController.SetTitle(Me.ui49RTD_14Mode, resources.GetString("ui49RTD_14Mode.Title"))
        Me.uiToolTip.SetToolTip(Me.ui49RTD_14Mode, resources.GetString("ui49RTD_14Mode.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui49RTD_14Mode, resources.GetString("ui49RTD_14Mode.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui49RTD_14Mode, CType(resources.GetObject("ui49RTD_14Mode.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'ui49RTD_13Mode
        '
        resources.ApplyResources(Me.ui49RTD_13Mode, "ui49RTD_13Mode")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui49RTD_13Mode, CType(resources.GetObject("ui49RTD_13Mode.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui49RTD_13Mode.ColumnNumber = 2
        Me.ui49RTD_13Mode.Name = "ui49RTD_13Mode"
        Me.uiToolTipController.SetTitle(Me.ui49RTD_13Mode, resources.GetString("ui49RTD_13Mode.Title"))
        Me.uiToolTip.SetToolTip(Me.ui49RTD_13Mode, resources.GetString("ui49RTD_13Mode.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui49RTD_13Mode, resources.GetString("ui49RTD_13Mode.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui49RTD_13Mode, CType(resources.GetObject("ui49RTD_13Mode.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'ui49RTD_12Mode
        '
        resources.ApplyResources(Me.ui49RTD_12Mode, "ui49RTD_12Mode")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui49RTD_12Mode, CType(resources.GetObject("ui49RTD_12Mode.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui49RTD_12Mode.ColumnNumber = 2
        Me.ui49RTD_12Mode.Name = "ui49RTD_12Mode"
        Me.uiToolTipController.SetTitle(Me.ui49RTD_12Mode, resources.GetString("ui49RTD_12Mode.Title"))
        Me.uiToolTip.SetToolTip(Me.ui49RTD_12Mode, resources.GetString("ui49RTD_12Mode.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui49RTD_12Mode, resources.GetString("ui49RTD_12Mode.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui49RTD_12Mode, CType(resources.GetObject("ui49RTD_12Mode.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'ui49RTD_11Mode
        '
        resources.ApplyResources(Me.ui49RTD_11Mode, "ui49RTD_11Mode")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui49RTD_11Mode, CType(resources.GetObject("ui49RTD_11Mode.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui49RTD_11Mode.ColumnNumber = 2
        Me.ui49RTD_11Mode.Name = "ui49RTD_11Mode"
        Me.uiToolTipController.SetTitle(Me.ui49RTD_11Mode, resources.GetString("ui49RTD_11Mode.Title"))
        Me.uiToolTip.SetToolTip(Me.ui49RTD_11Mode, resources.GetString("ui49RTD_11Mode.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui49RTD_11Mode, resources.GetString("ui49RTD_11Mode.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui49RTD_11Mode, CType(resources.GetObject("ui49RTD_11Mode.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'ui49RTD_7Mode
        '
        resources.ApplyResources(Me.ui49RTD_7Mode, "ui49RTD_7Mode")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui49RTD_7Mode, CType(resources.GetObject("ui49RTD_7Mode.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui49RTD_7Mode.ColumnNumber = 2
        Me.ui49RTD_7Mode.Name = "ui49RTD_7Mode"
        Me.uiToolTipController.SetTitle(Me.ui49RTD_7Mode, resources.GetString("ui49RTD_7Mode.Title"))
        Me.uiToolTip.SetToolTip(Me.ui49RTD_7Mode, resources.GetString("ui49RTD_7Mode.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui49RTD_7Mode, resources.GetString("ui49RTD_7Mode.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui49RTD_7Mode, CType(resources.GetObject("ui49RTD_7Mode.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'ui49RTD_6Mode
        '
        resources.ApplyResources(Me.ui49RTD_6Mode, "ui49RTD_6Mode")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui49RTD_6Mode, CType(resources.GetObject("ui49RTD_6Mode.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui49RTD_6Mode.ColumnNumber = 2
        Me.ui49RTD_6Mode.Name = "ui49RTD_6Mode"
        Me.uiToolTipController.SetTitle(Me.ui49RTD_6Mode, resources.GetString("ui49RTD_6Mode.Title"))
        Me.uiToolTip.SetToolTip(Me.ui49RTD_6Mode, resources.GetString("ui49RTD_6Mode.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui49RTD_6Mode, resources.GetString("ui49RTD_6Mode.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui49RTD_6Mode, CType(resources.GetObject("ui49RTD_6Mode.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'ui49RTD_5Mode
        '
        resources.ApplyResources(Me.ui49RTD_5Mode, "ui49RTD_5Mode")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui49RTD_5Mode, CType(resources.GetObject("ui49RTD_5Mode.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui49RTD_5Mode.ColumnNumber = 2
        Me.ui49RTD_5Mode.Name = "ui49RTD_5Mode"
        Me.uiToolTipController.SetTitle(Me.ui49RTD_5Mode, resources.GetString("ui49RTD_5Mode.Title"))
        Me.uiToolTip.SetToolTip(Me.ui49RTD_5Mode, resources.GetString("ui49RTD_5Mode.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui49RTD_5Mode, resources.GetString("ui49RTD_5Mode.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui49RTD_5Mode, CType(resources.GetObject("ui49RTD_5Mode.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'ui49RTD_4Mode
        '
        resources.ApplyResources(Me.ui49RTD_4Mode, "ui49RTD_4Mode")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui49RTD_4Mode, CType(resources.GetObject("ui49RTD_4Mode.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui49RTD_4Mode.ColumnNumber = 2
        Me.ui49RTD_4Mode.Name = "ui49RTD_4Mode"
        Me.uiToolTipController.SetTitle(Me.ui49RTD_4Mode, resources.GetString("ui49RTD_4Mode.Title"))
        Me.uiToolTip.SetToolTip(Me.ui49RTD_4Mode, resources.GetString("ui49RTD_4Mode.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui49RTD_4Mode, resources.GetString("ui49RTD_4Mode.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui49RTD_4Mode, CType(resources.GetObject("ui49RTD_4Mode.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'ui49RTD_13LED
        '
        resources.ApplyResources(Me.ui49RTD_13LED, "ui49RTD_13LED")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui49RTD_13LED, CType(resources.GetObject("ui49RTD_13LED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui49RTD_13LED.Name = "ui49RTD_13LED"
        Me.ui49RTD_13LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.RedLed
        Me.uiToolTipController.SetTitle(Me.ui49RTD_13LED, resources.GetString("ui49RTD_13LED.Title"))
        Me.uiToolTip.SetToolTip(Me.ui49RTD_13LED, resources.GetString("ui49RTD_13LED.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui49RTD_13LED, resources.GetString("ui49RTD_13LED.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui49RTD_13LED, CType(resources.GetObject("ui49RTD_13LED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'ui49RTD_12LED
        '
        resources.ApplyResources(Me.ui49RTD_12LED, "ui49RTD_12LED")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui49RTD_12LED, CType(resources.GetObject("ui49RTD_12LED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui49RTD_12LED.Name = "ui49RTD_12LED"
        Me.ui49RTD_12LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.RedLed
        Me.uiToolTipController.SetTitle(Me.ui49RTD_12LED, resources.GetString("ui49RTD_12LED.Title"))
        Me.uiToolTip.SetToolTip(Me.ui49RTD_12LED, resources.GetString("ui49RTD_12LED.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui49RTD_12LED, resources.GetString("ui49RTD_12LED.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui49RTD_12LED, CType(resources.GetObject("ui49RTD_12LED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'ui49RTD_11LED
        '
        resources.ApplyResources(Me.ui49RTD_11LED, "ui49RTD_11LED")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui49RTD_11LED, CType(resources.GetObject("ui49RTD_11LED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui49RTD_11LED.Name = "ui49RTD_11LED"
        Me.ui49RTD_11LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.RedLed
        Me.uiToolTipController.SetTitle(Me.ui49RTD_11LED, resources.GetString("ui49RTD_11LED.Title"))
        Me.uiToolTip.SetToolTip(Me.ui49RTD_11LED, resources.GetString("ui49RTD_11LED.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui49RTD_11LED, resources.GetString("ui49RTD_11LED.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui49RTD_11LED, CType(resources.GetObject("ui49RTD_11LED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'ui49RTD_7LED
        '
        resources.ApplyResources(Me.ui49RTD_7LED, "ui49RTD_7LED")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui49RTD_7LED, CType(resources.GetObject("ui49RTD_7LED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui49RTD_7LED.Name = "ui49RTD_7LED"
        Me.ui49RTD_7LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.RedLed
        Me.uiToolTipController.SetTitle(Me.ui49RTD_7LED, resources.GetString("ui49RTD_7LED.Title"))
        Me.uiToolTip.SetToolTip(Me.ui49RTD_7LED, resources.GetString("ui49RTD_7LED.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui49RTD_7LED, resources.GetString("ui49RTD_7LED.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui49RTD_7LED, CType(resources.GetObject("ui49RTD_7LED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'ui49RTD_6LED
        '
        resources.ApplyResources(Me.ui49RTD_6LED, "ui49RTD_6LED")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui49RTD_6LED, CType(resources.GetObject("ui49RTD_6LED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui49RTD_6LED.Name = "ui49RTD_6LED"
        Me.ui49RTD_6LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.RedLed
        Me.uiToolTipController.SetTitle(Me.ui49RTD_6LED, resources.GetString("ui49RTD_6LED.Title"))
        Me.uiToolTip.SetToolTip(Me.ui49RTD_6LED, resources.GetString("ui49RTD_6LED.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui49RTD_6LED, resources.GetString("ui49RTD_6LED.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui49RTD_6LED, CType(resources.GetObject("ui49RTD_6LED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'ui49RTD_4LED
        '
        resources.ApplyResources(Me.ui49RTD_4LED, "ui49RTD_4LED")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui49RTD_4LED, CType(resources.GetObject("ui49RTD_4LED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui49RTD_4LED.Name = "ui49RTD_4LED"
        Me.ui49RTD_4LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.RedLed
        Me.uiToolTipController.SetTitle(Me.ui49RTD_4LED, resources.GetString("ui49RTD_4LED.Title"))
        Me.uiToolTip.SetToolTip(Me.ui49RTD_4LED, resources.GetString("ui49RTD_4LED.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui49RTD_4LED, resources.GetString("ui49RTD_4LED.ToolTip1"))
        Me.InitializeComponentPart2()
        Me.InitializeComponentPart3()
        Me.InitializeComponentPart4()
        Me.InitializeComponentPart5()
    End Sub

End Class
