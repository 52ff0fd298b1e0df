Imports Basler.IXSATRO.CustomControls

Partial Class ProtectionSummary
    Inherits Basler.IXSATRO.MainLibrary.BaseSettingsView

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ProtectionSummary))
        Me.uiToolTipController.SetToolTipIconType(Me.ui78V_LED, CType(resources.GetObject("ui78V_LED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui59X_2Mode, "ui59X_2Mode")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui59X_2Mode, CType(resources.GetObject("ui59X_2Mode.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui59X_2Mode.ColumnNumber = 2
        Me.ui59X_2Mode.Name = "ui59X_2Mode"
        Me.uiToolTipController.SetTitle(Me.ui59X_2Mode, resources.GetString("ui59X_2Mode.Title"))
        Me.uiToolTip.SetToolTip(Me.ui59X_2Mode, resources.GetString("ui59X_2Mode.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui59X_2Mode, resources.GetString("ui59X_2Mode.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui59X_2Mode, CType(resources.GetObject("ui59X_2Mode.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui59P_4Mode, "ui59P_4Mode")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui59P_4Mode, CType(resources.GetObject("ui59P_4Mode.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui59P_4Mode.ColumnNumber = 2
        Me.ui59P_4Mode.Name = "ui59P_4Mode"
        Me.uiToolTipController.SetTitle(Me.ui59P_4Mode, resources.GetString("ui59P_4Mode.Title"))
        Me.uiToolTip.SetToolTip(Me.ui59P_4Mode, resources.GetString("ui59P_4Mode.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui59P_4Mode, resources.GetString("ui59P_4Mode.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui59P_4Mode, CType(resources.GetObject("ui59P_4Mode.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui59X_1Mode, "ui59X_1Mode")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui59X_1Mode, CType(resources.GetObject("ui59X_1Mode.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui59X_1Mode.ColumnNumber = 2
        Me.ui59X_1Mode.Name = "ui59X_1Mode"
        Me.uiToolTipController.SetTitle(Me.ui59X_1Mode, resources.GetString("ui59X_1Mode.Title"))
        Me.uiToolTip.SetToolTip(Me.ui59X_1Mode, resources.GetString("ui59X_1Mode.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui59X_1Mode, resources.GetString("ui59X_1Mode.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui59X_1Mode, CType(resources.GetObject("ui59X_1Mode.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.uiVoltageMode1, "uiVoltageMode1")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiVoltageMode1, CType(resources.GetObject("uiVoltageMode1.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiVoltageMode1.ColumnNumber = 2
        Me.uiVoltageMode1.Name = "uiVoltageMode1"
        Me.uiToolTipController.SetTitle(Me.uiVoltageMode1, resources.GetString("uiVoltageMode1.Title"))
        Me.uiToolTip.SetToolTip(Me.uiVoltageMode1, resources.GetString("uiVoltageMode1.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.uiVoltageMode1, resources.GetString("uiVoltageMode1.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiVoltageMode1, CType(resources.GetObject("uiVoltageMode1.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui59X_4LED, "ui59X_4LED")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui59X_4LED, CType(resources.GetObject("ui59X_4LED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui59X_4LED.Name = "ui59X_4LED"
        Me.ui59X_4LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.SUMMARY_STATE_GRAY
        Me.uiToolTipController.SetTitle(Me.ui59X_4LED, resources.GetString("ui59X_4LED.Title"))
        Me.uiToolTip.SetToolTip(Me.ui59X_4LED, resources.GetString("ui59X_4LED.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui59X_4LED, resources.GetString("ui59X_4LED.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui59X_4LED, CType(resources.GetObject("ui59X_4LED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui27X_3Mode, "ui27X_3Mode")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui27X_3Mode, CType(resources.GetObject("ui27X_3Mode.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui27X_3Mode.ColumnNumber = 2
        Me.ui27X_3Mode.Name = "ui27X_3Mode"
        Me.uiToolTipController.SetTitle(Me.ui27X_3Mode, resources.GetString("ui27X_3Mode.Title"))
        Me.uiToolTip.SetToolTip(Me.ui27X_3Mode, resources.GetString("ui27X_3Mode.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui27X_3Mode, resources.GetString("ui27X_3Mode.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui27X_3Mode, CType(resources.GetObject("ui27X_3Mode.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui59P_3Mode, "ui59P_3Mode")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui59P_3Mode, CType(resources.GetObject("ui59P_3Mode.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui59P_3Mode.ColumnNumber = 2
        Me.ui59P_3Mode.Name = "ui59P_3Mode"
        Me.uiToolTipController.SetTitle(Me.ui59P_3Mode, resources.GetString("ui59P_3Mode.Title"))
        Me.uiToolTip.SetToolTip(Me.ui59P_3Mode, resources.GetString("ui59P_3Mode.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui59P_3Mode, resources.GetString("ui59P_3Mode.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui59P_3Mode, CType(resources.GetObject("ui59P_3Mode.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui24LED, "ui24LED")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui24LED, CType(resources.GetObject("ui24LED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui24LED.Name = "ui24LED"
        Me.ui24LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.SUMMARY_STATE_GRAY
        Me.uiToolTipController.SetTitle(Me.ui24LED, resources.GetString("ui24LED.Title"))
        Me.uiToolTip.SetToolTip(Me.ui24LED, resources.GetString("ui24LED.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui24LED, resources.GetString("ui24LED.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui24LED, CType(resources.GetObject("ui24LED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui27X_2Mode, "ui27X_2Mode")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui27X_2Mode, CType(resources.GetObject("ui27X_2Mode.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui27X_2Mode.ColumnNumber = 2
        Me.ui27X_2Mode.Name = "ui27X_2Mode"
        Me.uiToolTipController.SetTitle(Me.ui27X_2Mode, resources.GetString("ui27X_2Mode.Title"))
        Me.uiToolTip.SetToolTip(Me.ui27X_2Mode, resources.GetString("ui27X_2Mode.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui27X_2Mode, resources.GetString("ui27X_2Mode.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui27X_2Mode, CType(resources.GetObject("ui27X_2Mode.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui59X_3LED, "ui59X_3LED")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui59X_3LED, CType(resources.GetObject("ui59X_3LED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui59X_3LED.Name = "ui59X_3LED"
        Me.ui59X_3LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.SUMMARY_STATE_GRAY
        Me.uiToolTipController.SetTitle(Me.ui59X_3LED, resources.GetString("ui59X_3LED.Title"))
        Me.uiToolTip.SetToolTip(Me.ui59X_3LED, resources.GetString("ui59X_3LED.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui59X_3LED, resources.GetString("ui59X_3LED.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui59X_3LED, CType(resources.GetObject("ui59X_3LED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui59P_2Mode, "ui59P_2Mode")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui59P_2Mode, CType(resources.GetObject("ui59P_2Mode.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui59P_2Mode.ColumnNumber = 2
        Me.ui59P_2Mode.Name = "ui59P_2Mode"
        Me.uiToolTipController.SetTitle(Me.ui59P_2Mode, resources.GetString("ui59P_2Mode.Title"))
        Me.uiToolTip.SetToolTip(Me.ui59P_2Mode, resources.GetString("ui59P_2Mode.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui59P_2Mode, resources.GetString("ui59P_2Mode.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui59P_2Mode, CType(resources.GetObject("ui59P_2Mode.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui27X_1LED, "ui27X_1LED")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui27X_1LED, CType(resources.GetObject("ui27X_1LED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui27X_1LED.Name = "ui27X_1LED"
        Me.ui27X_1LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.SUMMARY_STATE_GRAY
        Me.uiToolTipController.SetTitle(Me.ui27X_1LED, resources.GetString("ui27X_1LED.Title"))
        Me.uiToolTip.SetToolTip(Me.ui27X_1LED, resources.GetString("ui27X_1LED.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui27X_1LED, resources.GetString("ui27X_1LED.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui27X_1LED, CType(resources.GetObject("ui27X_1LED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui27X_4LED, "ui27X_4LED")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui27X_4LED, CType(resources.GetObject("ui27X_4LED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui27X_4LED.Name = "ui27X_4LED"
        Me.ui27X_4LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.SUMMARY_STATE_GRAY
        Me.uiToolTipController.SetTitle(Me.ui27X_4LED, resources.GetString("ui27X_4LED.Title"))
        Me.uiToolTip.SetToolTip(Me.ui27X_4LED, resources.GetString("ui27X_4LED.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui27X_4LED, resources.GetString("ui27X_4LED.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui27X_4LED, CType(resources.GetObject("ui27X_4LED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui27P_1LED, "ui27P_1LED")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui27P_1LED, CType(resources.GetObject("ui27P_1LED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui27P_1LED.Name = "ui27P_1LED"
        Me.ui27P_1LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.SUMMARY_STATE_GRAY
        Me.uiToolTipController.SetTitle(Me.ui27P_1LED, resources.GetString("ui27P_1LED.Title"))
        Me.uiToolTip.SetToolTip(Me.ui27P_1LED, resources.GetString("ui27P_1LED.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui27P_1LED, resources.GetString("ui27P_1LED.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui27P_1LED, CType(resources.GetObject("ui27P_1LED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui59P_1Mode, "ui59P_1Mode")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui59P_1Mode, CType(resources.GetObject("ui59P_1Mode.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui59P_1Mode.ColumnNumber = 2
        Me.ui59P_1Mode.Name = "ui59P_1Mode"
        Me.uiToolTipController.SetTitle(Me.ui59P_1Mode, resources.GetString("ui59P_1Mode.Title"))
        Me.uiToolTip.SetToolTip(Me.ui59P_1Mode, resources.GetString("ui59P_1Mode.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui59P_1Mode, resources.GetString("ui59P_1Mode.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui59P_1Mode, CType(resources.GetObject("ui59P_1Mode.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui59X_2LED, "ui59X_2LED")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui59X_2LED, CType(resources.GetObject("ui59X_2LED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui59X_2LED.Name = "ui59X_2LED"
        Me.ui59X_2LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.SUMMARY_STATE_GRAY
        Me.uiToolTipController.SetTitle(Me.ui59X_2LED, resources.GetString("ui59X_2LED.Title"))
        Me.uiToolTip.SetToolTip(Me.ui59X_2LED, resources.GetString("ui59X_2LED.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui59X_2LED, resources.GetString("ui59X_2LED.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui59X_2LED, CType(resources.GetObject("ui59X_2LED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui27P_5Mode, "ui27P_5Mode")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui27P_5Mode, CType(resources.GetObject("ui27P_5Mode.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui27P_5Mode.ColumnNumber = 2
        Me.ui27P_5Mode.Name = "ui27P_5Mode"
        Me.uiToolTipController.SetTitle(Me.ui27P_5Mode, resources.GetString("ui27P_5Mode.Title"))
        Me.uiToolTip.SetToolTip(Me.ui27P_5Mode, resources.GetString("ui27P_5Mode.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui27P_5Mode, resources.GetString("ui27P_5Mode.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui27P_5Mode, CType(resources.GetObject("ui27P_5Mode.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui27P_2LED, "ui27P_2LED")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui27P_2LED, CType(resources.GetObject("ui27P_2LED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui27P_2LED.Name = "ui27P_2LED"
        Me.ui27P_2LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.SUMMARY_STATE_GRAY
        Me.uiToolTipController.SetTitle(Me.ui27P_2LED, resources.GetString("ui27P_2LED.Title"))
        Me.uiToolTip.SetToolTip(Me.ui27P_2LED, resources.GetString("ui27P_2LED.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui27P_2LED, resources.GetString("ui27P_2LED.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui27P_2LED, CType(resources.GetObject("ui27P_2LED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui59X_1LED, "ui59X_1LED")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui59X_1LED, CType(resources.GetObject("ui59X_1LED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui59X_1LED.Name = "ui59X_1LED"
        Me.ui59X_1LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.SUMMARY_STATE_GRAY
        Me.uiToolTipController.SetTitle(Me.ui59X_1LED, resources.GetString("ui59X_1LED.Title"))
        Me.uiToolTip.SetToolTip(Me.ui59X_1LED, resources.GetString("ui59X_1LED.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui59X_1LED, resources.GetString("ui59X_1LED.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui59X_1LED, CType(resources.GetObject("ui59X_1LED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui27X_1Mode, "ui27X_1Mode")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui27X_1Mode, CType(resources.GetObject("ui27X_1Mode.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui27X_1Mode.ColumnNumber = 2
        Me.ui27X_1Mode.Name = "ui27X_1Mode"
        Me.uiToolTipController.SetTitle(Me.ui27X_1Mode, resources.GetString("ui27X_1Mode.Title"))
        Me.uiToolTip.SetToolTip(Me.ui27X_1Mode, resources.GetString("ui27X_1Mode.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui27X_1Mode, resources.GetString("ui27X_1Mode.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui27X_1Mode, CType(resources.GetObject("ui27X_1Mode.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui27X_3LED, "ui27X_3LED")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui27X_3LED, CType(resources.GetObject("ui27X_3LED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui27X_3LED.Name = "ui27X_3LED"
        Me.ui27X_3LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.SUMMARY_STATE_GRAY
        Me.uiToolTipController.SetTitle(Me.ui27X_3LED, resources.GetString("ui27X_3LED.Title"))
        Me.uiToolTip.SetToolTip(Me.ui27X_3LED, resources.GetString("ui27X_3LED.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui27X_3LED, resources.GetString("ui27X_3LED.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui27X_3LED, CType(resources.GetObject("ui27X_3LED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui27P_4Mode, "ui27P_4Mode")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui27P_4Mode, CType(resources.GetObject("ui27P_4Mode.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui27P_4Mode.ColumnNumber = 2
        Me.ui27P_4Mode.Name = "ui27P_4Mode"
        Me.uiToolTipController.SetTitle(Me.ui27P_4Mode, resources.GetString("ui27P_4Mode.Title"))
        Me.uiToolTip.SetToolTip(Me.ui27P_4Mode, resources.GetString("ui27P_4Mode.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui27P_4Mode, resources.GetString("ui27P_4Mode.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui27P_4Mode, CType(resources.GetObject("ui27P_4Mode.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui27P_1Mode, "ui27P_1Mode")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui27P_1Mode, CType(resources.GetObject("ui27P_1Mode.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui27P_1Mode.ColumnNumber = 2
        Me.ui27P_1Mode.Name = "ui27P_1Mode"
        Me.uiToolTipController.SetTitle(Me.ui27P_1Mode, resources.GetString("ui27P_1Mode.Title"))
        Me.uiToolTip.SetToolTip(Me.ui27P_1Mode, resources.GetString("ui27P_1Mode.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui27P_1Mode, resources.GetString("ui27P_1Mode.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui27P_1Mode, CType(resources.GetObject("ui27P_1Mode.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui27P_3LED, "ui27P_3LED")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui27P_3LED, CType(resources.GetObject("ui27P_3LED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui27P_3LED.Name = "ui27P_3LED"
        Me.ui27P_3LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.SUMMARY_STATE_GRAY
        Me.uiToolTipController.SetTitle(Me.ui27P_3LED, resources.GetString("ui27P_3LED.Title"))
        Me.uiToolTip.SetToolTip(Me.ui27P_3LED, resources.GetString("ui27P_3LED.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui27P_3LED, resources.GetString("ui27P_3LED.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui27P_3LED, CType(resources.GetObject("ui27P_3LED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui27X_2LED, "ui27X_2LED")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui27X_2LED, CType(resources.GetObject("ui27X_2LED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui27X_2LED.Name = "ui27X_2LED"
        Me.ui27X_2LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.SUMMARY_STATE_GRAY
        Me.uiToolTipController.SetTitle(Me.ui27X_2LED, resources.GetString("ui27X_2LED.Title"))
        Me.uiToolTip.SetToolTip(Me.ui27X_2LED, resources.GetString("ui27X_2LED.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui27X_2LED, resources.GetString("ui27X_2LED.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui27X_2LED, CType(resources.GetObject("ui27X_2LED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui27P_3Mode, "ui27P_3Mode")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui27P_3Mode, CType(resources.GetObject("ui27P_3Mode.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui27P_3Mode.ColumnNumber = 2
        Me.ui27P_3Mode.Name = "ui27P_3Mode"
        Me.uiToolTipController.SetTitle(Me.ui27P_3Mode, resources.GetString("ui27P_3Mode.Title"))
        Me.uiToolTip.SetToolTip(Me.ui27P_3Mode, resources.GetString("ui27P_3Mode.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui27P_3Mode, resources.GetString("ui27P_3Mode.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui27P_3Mode, CType(resources.GetObject("ui27P_3Mode.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.uiVoltageMode2, "uiVoltageMode2")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiVoltageMode2, CType(resources.GetObject("uiVoltageMode2.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiVoltageMode2.ColumnNumber = 2
        Me.uiVoltageMode2.Name = "uiVoltageMode2"
        Me.uiToolTipController.SetTitle(Me.uiVoltageMode2, resources.GetString("uiVoltageMode2.Title"))
        Me.uiToolTip.SetToolTip(Me.uiVoltageMode2, resources.GetString("uiVoltageMode2.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.uiVoltageMode2, resources.GetString("uiVoltageMode2.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiVoltageMode2, CType(resources.GetObject("uiVoltageMode2.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui27P_4LED, "ui27P_4LED")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui27P_4LED, CType(resources.GetObject("ui27P_4LED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui27P_4LED.Name = "ui27P_4LED"
        Me.ui27P_4LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.SUMMARY_STATE_GRAY
        Me.uiToolTipController.SetTitle(Me.ui27P_4LED, resources.GetString("ui27P_4LED.Title"))
        Me.uiToolTip.SetToolTip(Me.ui27P_4LED, resources.GetString("ui27P_4LED.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui27P_4LED, resources.GetString("ui27P_4LED.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui27P_4LED, CType(resources.GetObject("ui27P_4LED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui27P_2Mode, "ui27P_2Mode")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui27P_2Mode, CType(resources.GetObject("ui27P_2Mode.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui27P_2Mode.ColumnNumber = 2
        Me.ui27P_2Mode.Name = "ui27P_2Mode"
        Me.uiToolTipController.SetTitle(Me.ui27P_2Mode, resources.GetString("ui27P_2Mode.Title"))
        Me.uiToolTip.SetToolTip(Me.ui27P_2Mode, resources.GetString("ui27P_2Mode.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui27P_2Mode, resources.GetString("ui27P_2Mode.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui27P_2Mode, CType(resources.GetObject("ui27P_2Mode.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui25LED, "ui25LED")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui25LED, CType(resources.GetObject("ui25LED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui25LED.Name = "ui25LED"
        Me.ui25LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.SUMMARY_STATE_GRAY
        Me.uiToolTipController.SetTitle(Me.ui25LED, resources.GetString("ui25LED.Title"))
        Me.uiToolTip.SetToolTip(Me.ui25LED, resources.GetString("ui25LED.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui25LED, resources.GetString("ui25LED.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui25LED, CType(resources.GetObject("ui25LED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui27P_5LED, "ui27P_5LED")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui27P_5LED, CType(resources.GetObject("ui27P_5LED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui27P_5LED.Name = "ui27P_5LED"
        Me.ui27P_5LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.SUMMARY_STATE_GRAY
        Me.uiToolTipController.SetTitle(Me.ui27P_5LED, resources.GetString("ui27P_5LED.Title"))
        Me.uiToolTip.SetToolTip(Me.ui27P_5LED, resources.GetString("ui27P_5LED.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui27P_5LED, resources.GetString("ui27P_5LED.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui27P_5LED, CType(resources.GetObject("ui27P_5LED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui59P_4LED, "ui59P_4LED")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui59P_4LED, CType(resources.GetObject("ui59P_4LED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui59P_4LED.Name = "ui59P_4LED"
        Me.ui59P_4LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.SUMMARY_STATE_GRAY
        Me.uiToolTipController.SetTitle(Me.ui59P_4LED, resources.GetString("ui59P_4LED.Title"))
        Me.uiToolTip.SetToolTip(Me.ui59P_4LED, resources.GetString("ui59P_4LED.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui59P_4LED, resources.GetString("ui59P_4LED.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui59P_4LED, CType(resources.GetObject("ui59P_4LED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui59P_1LED, "ui59P_1LED")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui59P_1LED, CType(resources.GetObject("ui59P_1LED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui59P_1LED.Name = "ui59P_1LED"
        Me.ui59P_1LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.SUMMARY_STATE_GRAY
        Me.uiToolTipController.SetTitle(Me.ui59P_1LED, resources.GetString("ui59P_1LED.Title"))
        Me.uiToolTip.SetToolTip(Me.ui59P_1LED, resources.GetString("ui59P_1LED.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui59P_1LED, resources.GetString("ui59P_1LED.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui59P_1LED, CType(resources.GetObject("ui59P_1LED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui59P_3LED, "ui59P_3LED")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui59P_3LED, CType(resources.GetObject("ui59P_3LED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui59P_3LED.Name = "ui59P_3LED"
        Me.ui59P_3LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.SUMMARY_STATE_GRAY
        Me.uiToolTipController.SetTitle(Me.ui59P_3LED, resources.GetString("ui59P_3LED.Title"))
        Me.uiToolTip.SetToolTip(Me.ui59P_3LED, resources.GetString("ui59P_3LED.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui59P_3LED, resources.GetString("ui59P_3LED.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui59P_3LED, CType(resources.GetObject("ui59P_3LED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui59P_2LED, "ui59P_2LED")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui59P_2LED, CType(resources.GetObject("ui59P_2LED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui59P_2LED.Name = "ui59P_2LED"
        Me.ui59P_2LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.SUMMARY_STATE_GRAY
        Me.uiToolTipController.SetTitle(Me.ui59P_2LED, resources.GetString("ui59P_2LED.Title"))
        Me.uiToolTip.SetToolTip(Me.ui59P_2LED, resources.GetString("ui59P_2LED.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui59P_2LED, resources.GetString("ui59P_2LED.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui59P_2LED, CType(resources.GetObject("ui59P_2LED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.BaslerTitle1, "BaslerTitle1")
        Me.uiToolTipController.SetAllowHtmlText(Me.BaslerTitle1, CType(resources.GetObject("BaslerTitle1.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.BaslerTitle1.Name = "BaslerTitle1"
        Me.uiToolTipController.SetTitle(Me.BaslerTitle1, resources.GetString("BaslerTitle1.Title"))
        Me.uiToolTipController.SetToolTip(Me.BaslerTitle1, resources.GetString("BaslerTitle1.ToolTip"))
        Me.uiToolTip.SetToolTip(Me.BaslerTitle1, resources.GetString("BaslerTitle1.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.BaslerTitle1, CType(resources.GetObject("BaslerTitle1.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me, "$this")
        Me.uiToolTipController.SetAllowHtmlText(Me, CType(resources.GetObject("$this.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.Controls.Add(Me.BaslerTitle1)
        Me.Controls.Add(Me.BaslerEnhancedPanel1)
        Me.DisableAutoFont = True
        Me.Name = "ProtectionSummary"
        Me.TabText = "<ProtectionSummary>"
        Me.uiToolTipController.SetTitle(Me, resources.GetString("$this.Title"))
        Me.uiToolTipController.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.uiToolTip.SetToolTip(Me, resources.GetString("$this.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me, CType(resources.GetObject("$this.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        Me.BaslerEnhancedPanel1.ResumeLayout(False)
        Me.BaslerEnhancedPanel1.PerformLayout()
        Me.BaslerPanel1.ResumeLayout(False)
        Me.BaslerPanel1.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.uiImpedanceGroup.ResumeLayout(False)
        Me.uiImpedanceGroup.PerformLayout()
        Me.TableLayoutPanel9.ResumeLayout(False)
        Me.TableLayoutPanel9.PerformLayout()
        Me.uiThermalGroup.ResumeLayout(False)
        Me.uiThermalGroup.PerformLayout()
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.TableLayoutPanel7.PerformLayout()
        Me.uiRemAnalogInputsGroup.ResumeLayout(False)
        Me.uiRemAnalogInputsGroup.PerformLayout()
        Me.TableLayoutPanel8.ResumeLayout(False)
        Me.TableLayoutPanel8.PerformLayout()
        Me.uiLegend1Group.ResumeLayout(False)
        Me.uiLegend1Group.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.uiMotorGroup.ResumeLayout(False)
        Me.uiMotorGroup.PerformLayout()
        Me.TableLayoutPanel18.ResumeLayout(False)
        Me.TableLayoutPanel18.PerformLayout()
        Me.uiCurrentDifferentialGroup.ResumeLayout(False)
        Me.uiCurrentDifferentialGroup.PerformLayout()
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel6.PerformLayout()
        Me.uiPowerGroup.ResumeLayout(False)
        Me.uiPowerGroup.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.uiCurrentGroup.ResumeLayout(False)
        Me.uiCurrentGroup.PerformLayout()
        Me.TableLayoutPanel19.ResumeLayout(False)
        Me.TableLayoutPanel19.PerformLayout()
        Me.uiBreakerFailureGroup.ResumeLayout(False)
        Me.uiBreakerFailureGroup.PerformLayout()
        Me.uiReclosingGroup.ResumeLayout(False)
        Me.uiReclosingGroup.PerformLayout()
        Me.TableLayoutPanel17.ResumeLayout(False)
        Me.TableLayoutPanel17.PerformLayout()
        Me.uiFrequencyGroup.ResumeLayout(False)
        Me.uiFrequencyGroup.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.uiVoltageGroup.ResumeLayout(False)
        Me.uiVoltageGroup.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
