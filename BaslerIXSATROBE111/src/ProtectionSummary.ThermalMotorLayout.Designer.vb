Partial Public Class ProtectionSummary
    Inherits IXSATRO.MainLibrary.BaseSettingsView

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ProtectionSummary))
        Me.uiToolTipController.SetToolTipIconType(Me.ui49RTD_4LED, CType(resources.GetObject("ui49RTD_4LED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui49RTD_10Mode, "ui49RTD_10Mode")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui49RTD_10Mode, CType(resources.GetObject("ui49RTD_10Mode.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui49RTD_10Mode.ColumnNumber = 2
        Me.ui49RTD_10Mode.Name = "ui49RTD_10Mode"
        Me.uiToolTipController.SetTitle(Me.ui49RTD_10Mode, resources.GetString("ui49RTD_10Mode.Title"))
        Me.uiToolTip.SetToolTip(Me.ui49RTD_10Mode, resources.GetString("ui49RTD_10Mode.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui49RTD_10Mode, resources.GetString("ui49RTD_10Mode.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui49RTD_10Mode, CType(resources.GetObject("ui49RTD_10Mode.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui49RTD_9Mode, "ui49RTD_9Mode")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui49RTD_9Mode, CType(resources.GetObject("ui49RTD_9Mode.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui49RTD_9Mode.ColumnNumber = 2
        Me.ui49RTD_9Mode.Name = "ui49RTD_9Mode"
        Me.uiToolTipController.SetTitle(Me.ui49RTD_9Mode, resources.GetString("ui49RTD_9Mode.Title"))
        Me.uiToolTip.SetToolTip(Me.ui49RTD_9Mode, resources.GetString("ui49RTD_9Mode.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui49RTD_9Mode, resources.GetString("ui49RTD_9Mode.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui49RTD_9Mode, CType(resources.GetObject("ui49RTD_9Mode.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui49RTD_8Mode, "ui49RTD_8Mode")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui49RTD_8Mode, CType(resources.GetObject("ui49RTD_8Mode.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui49RTD_8Mode.ColumnNumber = 2
        Me.ui49RTD_8Mode.Name = "ui49RTD_8Mode"
        Me.uiToolTipController.SetTitle(Me.ui49RTD_8Mode, resources.GetString("ui49RTD_8Mode.Title"))
        Me.uiToolTip.SetToolTip(Me.ui49RTD_8Mode, resources.GetString("ui49RTD_8Mode.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui49RTD_8Mode, resources.GetString("ui49RTD_8Mode.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui49RTD_8Mode, CType(resources.GetObject("ui49RTD_8Mode.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui49RTD_3Mode, "ui49RTD_3Mode")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui49RTD_3Mode, CType(resources.GetObject("ui49RTD_3Mode.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui49RTD_3Mode.ColumnNumber = 2
        Me.ui49RTD_3Mode.Name = "ui49RTD_3Mode"
        Me.uiToolTipController.SetTitle(Me.ui49RTD_3Mode, resources.GetString("ui49RTD_3Mode.Title"))
        Me.uiToolTip.SetToolTip(Me.ui49RTD_3Mode, resources.GetString("ui49RTD_3Mode.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui49RTD_3Mode, resources.GetString("ui49RTD_3Mode.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui49RTD_3Mode, CType(resources.GetObject("ui49RTD_3Mode.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui49RTD_10LED, "ui49RTD_10LED")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui49RTD_10LED, CType(resources.GetObject("ui49RTD_10LED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui49RTD_10LED.Name = "ui49RTD_10LED"
        Me.ui49RTD_10LED.SummaryLEDState = IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        Me.uiToolTipController.SetTitle(Me.ui49RTD_10LED, resources.GetString("ui49RTD_10LED.Title"))
        Me.uiToolTip.SetToolTip(Me.ui49RTD_10LED, resources.GetString("ui49RTD_10LED.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui49RTD_10LED, resources.GetString("ui49RTD_10LED.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui49RTD_10LED, CType(resources.GetObject("ui49RTD_10LED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui49RTD_9LED, "ui49RTD_9LED")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui49RTD_9LED, CType(resources.GetObject("ui49RTD_9LED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui49RTD_9LED.Name = "ui49RTD_9LED"
        Me.ui49RTD_9LED.SummaryLEDState = IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        Me.uiToolTipController.SetTitle(Me.ui49RTD_9LED, resources.GetString("ui49RTD_9LED.Title"))
        Me.uiToolTip.SetToolTip(Me.ui49RTD_9LED, resources.GetString("ui49RTD_9LED.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui49RTD_9LED, resources.GetString("ui49RTD_9LED.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui49RTD_9LED, CType(resources.GetObject("ui49RTD_9LED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui49RTD_8LED, "ui49RTD_8LED")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui49RTD_8LED, CType(resources.GetObject("ui49RTD_8LED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui49RTD_8LED.Name = "ui49RTD_8LED"
        Me.ui49RTD_8LED.SummaryLEDState = IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        Me.uiToolTipController.SetTitle(Me.ui49RTD_8LED, resources.GetString("ui49RTD_8LED.Title"))
        Me.uiToolTip.SetToolTip(Me.ui49RTD_8LED, resources.GetString("ui49RTD_8LED.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui49RTD_8LED, resources.GetString("ui49RTD_8LED.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui49RTD_8LED, CType(resources.GetObject("ui49RTD_8LED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui49RTD_3LED, "ui49RTD_3LED")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui49RTD_3LED, CType(resources.GetObject("ui49RTD_3LED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui49RTD_3LED.Name = "ui49RTD_3LED"
        Me.ui49RTD_3LED.SummaryLEDState = IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        Me.uiToolTipController.SetTitle(Me.ui49RTD_3LED, resources.GetString("ui49RTD_3LED.Title"))
        Me.uiToolTip.SetToolTip(Me.ui49RTD_3LED, resources.GetString("ui49RTD_3LED.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui49RTD_3LED, resources.GetString("ui49RTD_3LED.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui49RTD_3LED, CType(resources.GetObject("ui49RTD_3LED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui49RTD_2Mode, "ui49RTD_2Mode")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui49RTD_2Mode, CType(resources.GetObject("ui49RTD_2Mode.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui49RTD_2Mode.ColumnNumber = 2
        Me.ui49RTD_2Mode.Name = "ui49RTD_2Mode"
        Me.uiToolTipController.SetTitle(Me.ui49RTD_2Mode, resources.GetString("ui49RTD_2Mode.Title"))
        Me.uiToolTip.SetToolTip(Me.ui49RTD_2Mode, resources.GetString("ui49RTD_2Mode.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui49RTD_2Mode, resources.GetString("ui49RTD_2Mode.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui49RTD_2Mode, CType(resources.GetObject("ui49RTD_2Mode.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui49RTD_1Mode, "ui49RTD_1Mode")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui49RTD_1Mode, CType(resources.GetObject("ui49RTD_1Mode.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui49RTD_1Mode.ColumnNumber = 2
        Me.ui49RTD_1Mode.Name = "ui49RTD_1Mode"
        Me.uiToolTipController.SetTitle(Me.ui49RTD_1Mode, resources.GetString("ui49RTD_1Mode.Title"))
        Me.uiToolTip.SetToolTip(Me.ui49RTD_1Mode, resources.GetString("ui49RTD_1Mode.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui49RTD_1Mode, resources.GetString("ui49RTD_1Mode.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui49RTD_1Mode, CType(resources.GetObject("ui49RTD_1Mode.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui49RTD_1LED, "ui49RTD_1LED")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui49RTD_1LED, CType(resources.GetObject("ui49RTD_1LED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui49RTD_1LED.Name = "ui49RTD_1LED"
        Me.ui49RTD_1LED.SummaryLEDState = IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        Me.uiToolTipController.SetTitle(Me.ui49RTD_1LED, resources.GetString("ui49RTD_1LED.Title"))
        Me.uiToolTip.SetToolTip(Me.ui49RTD_1LED, resources.GetString("ui49RTD_1LED.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui49RTD_1LED, resources.GetString("ui49RTD_1LED.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui49RTD_1LED, CType(resources.GetObject("ui49RTD_1LED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui49RTD_2LED, "ui49RTD_2LED")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui49RTD_2LED, CType(resources.GetObject("ui49RTD_2LED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui49RTD_2LED.Name = "ui49RTD_2LED"
        Me.ui49RTD_2LED.SummaryLEDState = IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        Me.uiToolTipController.SetTitle(Me.ui49RTD_2LED, resources.GetString("ui49RTD_2LED.Title"))
        Me.uiToolTip.SetToolTip(Me.ui49RTD_2LED, resources.GetString("ui49RTD_2LED.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui49RTD_2LED, resources.GetString("ui49RTD_2LED.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui49RTD_2LED, CType(resources.GetObject("ui49RTD_2LED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.uiThermalModeLabel1, "uiThermalModeLabel1")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiThermalModeLabel1, CType(resources.GetObject("uiThermalModeLabel1.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiThermalModeLabel1.ColumnNumber = 2
        Me.uiThermalModeLabel1.Name = "uiThermalModeLabel1"
        Me.uiToolTipController.SetTitle(Me.uiThermalModeLabel1, resources.GetString("uiThermalModeLabel1.Title"))
        Me.uiToolTip.SetToolTip(Me.uiThermalModeLabel1, resources.GetString("uiThermalModeLabel1.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.uiThermalModeLabel1, resources.GetString("uiThermalModeLabel1.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiThermalModeLabel1, CType(resources.GetObject("uiThermalModeLabel1.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.uiThermalModeLabel2, "uiThermalModeLabel2")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiThermalModeLabel2, CType(resources.GetObject("uiThermalModeLabel2.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiThermalModeLabel2.ColumnNumber = 2
        Me.uiThermalModeLabel2.Name = "uiThermalModeLabel2"
        Me.uiToolTipController.SetTitle(Me.uiThermalModeLabel2, resources.GetString("uiThermalModeLabel2.Title"))
        Me.uiToolTip.SetToolTip(Me.uiThermalModeLabel2, resources.GetString("uiThermalModeLabel2.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.uiThermalModeLabel2, resources.GetString("uiThermalModeLabel2.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiThermalModeLabel2, CType(resources.GetObject("uiThermalModeLabel2.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui49TC_1Mode, "ui49TC_1Mode")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui49TC_1Mode, CType(resources.GetObject("ui49TC_1Mode.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui49TC_1Mode.ColumnNumber = 2
        Me.ui49TC_1Mode.Name = "ui49TC_1Mode"
        Me.uiToolTipController.SetTitle(Me.ui49TC_1Mode, resources.GetString("ui49TC_1Mode.Title"))
        Me.uiToolTip.SetToolTip(Me.ui49TC_1Mode, resources.GetString("ui49TC_1Mode.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui49TC_1Mode, resources.GetString("ui49TC_1Mode.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui49TC_1Mode, CType(resources.GetObject("ui49TC_1Mode.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui49TC_1LED, "ui49TC_1LED")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui49TC_1LED, CType(resources.GetObject("ui49TC_1LED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui49TC_1LED.Name = "ui49TC_1LED"
        Me.ui49TC_1LED.SummaryLEDState = IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        Me.uiToolTipController.SetTitle(Me.ui49TC_1LED, resources.GetString("ui49TC_1LED.Title"))
        Me.uiToolTip.SetToolTip(Me.ui49TC_1LED, resources.GetString("ui49TC_1LED.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui49TC_1LED, resources.GetString("ui49TC_1LED.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui49TC_1LED, CType(resources.GetObject("ui49TC_1LED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui49RTD_5LED, "ui49RTD_5LED")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui49RTD_5LED, CType(resources.GetObject("ui49RTD_5LED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui49RTD_5LED.Name = "ui49RTD_5LED"
        Me.ui49RTD_5LED.SummaryLEDState = IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        Me.uiToolTipController.SetTitle(Me.ui49RTD_5LED, resources.GetString("ui49RTD_5LED.Title"))
        Me.uiToolTip.SetToolTip(Me.ui49RTD_5LED, resources.GetString("ui49RTD_5LED.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui49RTD_5LED, resources.GetString("ui49RTD_5LED.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui49RTD_5LED, CType(resources.GetObject("ui49RTD_5LED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui49RTD_14LED, "ui49RTD_14LED")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui49RTD_14LED, CType(resources.GetObject("ui49RTD_14LED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui49RTD_14LED.Name = "ui49RTD_14LED"
        Me.ui49RTD_14LED.SummaryLEDState = IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        Me.uiToolTipController.SetTitle(Me.ui49RTD_14LED, resources.GetString("ui49RTD_14LED.Title"))
        Me.uiToolTip.SetToolTip(Me.ui49RTD_14LED, resources.GetString("ui49RTD_14LED.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui49RTD_14LED, resources.GetString("ui49RTD_14LED.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui49RTD_14LED, CType(resources.GetObject("ui49RTD_14LED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.uiRemAnalogInputsGroup, "uiRemAnalogInputsGroup")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiRemAnalogInputsGroup, CType(resources.GetObject("uiRemAnalogInputsGroup.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiRemAnalogInputsGroup.ColumnNumber = 3
        Me.uiRemAnalogInputsGroup.Controls.Add(Me.TableLayoutPanel8)
        Me.uiRemAnalogInputsGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiRemAnalogInputsGroup.Name = "uiRemAnalogInputsGroup"
        Me.uiRemAnalogInputsGroup.TabStop = False
        Me.uiToolTipController.SetTitle(Me.uiRemAnalogInputsGroup, resources.GetString("uiRemAnalogInputsGroup.Title"))
        Me.uiToolTip.SetToolTip(Me.uiRemAnalogInputsGroup, resources.GetString("uiRemAnalogInputsGroup.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.uiRemAnalogInputsGroup, resources.GetString("uiRemAnalogInputsGroup.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiRemAnalogInputsGroup, CType(resources.GetObject("uiRemAnalogInputsGroup.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.TableLayoutPanel8, "TableLayoutPanel8")
        Me.uiToolTipController.SetAllowHtmlText(Me.TableLayoutPanel8, CType(resources.GetObject("TableLayoutPanel8.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.TableLayoutPanel8.Controls.Add(Me.uiANALOG_8Mode, 3, 4)
        Me.TableLayoutPanel8.Controls.Add(Me.uiANALOG_8LED, 2, 4)
        Me.TableLayoutPanel8.Controls.Add(Me.uiANALOG_7Mode, 3, 3)
        Me.TableLayoutPanel8.Controls.Add(Me.uiANALOG_5Mode, 3, 1)
        Me.TableLayoutPanel8.Controls.Add(Me.uiANALOG_6Mode, 3, 2)
        Me.TableLayoutPanel8.Controls.Add(Me.uiANALOG_7LED, 2, 3)
        Me.TableLayoutPanel8.Controls.Add(Me.uiANALOG_5LED, 2, 1)
        Me.TableLayoutPanel8.Controls.Add(Me.uiANALOG_6LED, 2, 2)
        Me.TableLayoutPanel8.Controls.Add(Me.uiANALOG_4Mode, 1, 4)
        Me.TableLayoutPanel8.Controls.Add(Me.uiANALOG_4LED, 0, 4)
        Me.TableLayoutPanel8.Controls.Add(Me.uiANALOG_3Mode, 1, 3)
        Me.TableLayoutPanel8.Controls.Add(Me.BaslerResizingLabel12, 1, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.uiANALOG_2Mode, 1, 2)
        Me.TableLayoutPanel8.Controls.Add(Me.BaslerResizingLabel5, 3, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.uiANALOG_3LED, 0, 3)
        Me.TableLayoutPanel8.Controls.Add(Me.uiANALOG_1LED, 0, 1)
        Me.TableLayoutPanel8.Controls.Add(Me.uiANALOG_2LED, 0, 2)
        Me.TableLayoutPanel8.Controls.Add(Me.uiANALOG_1Mode, 1, 1)
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        Me.uiToolTipController.SetTitle(Me.TableLayoutPanel8, resources.GetString("TableLayoutPanel8.Title"))
        Me.uiToolTip.SetToolTip(Me.TableLayoutPanel8, resources.GetString("TableLayoutPanel8.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.TableLayoutPanel8, resources.GetString("TableLayoutPanel8.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.TableLayoutPanel8, CType(resources.GetObject("TableLayoutPanel8.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.uiANALOG_8Mode, "uiANALOG_8Mode")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiANALOG_8Mode, CType(resources.GetObject("uiANALOG_8Mode.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiANALOG_8Mode.ColumnNumber = 2
        Me.uiANALOG_8Mode.Name = "uiANALOG_8Mode"
        Me.uiToolTipController.SetTitle(Me.uiANALOG_8Mode, resources.GetString("uiANALOG_8Mode.Title"))
        Me.uiToolTip.SetToolTip(Me.uiANALOG_8Mode, resources.GetString("uiANALOG_8Mode.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.uiANALOG_8Mode, resources.GetString("uiANALOG_8Mode.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiANALOG_8Mode, CType(resources.GetObject("uiANALOG_8Mode.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.uiANALOG_8LED, "uiANALOG_8LED")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiANALOG_8LED, CType(resources.GetObject("uiANALOG_8LED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiANALOG_8LED.Name = "uiANALOG_8LED"
        Me.uiANALOG_8LED.SummaryLEDState = IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        Me.uiToolTipController.SetTitle(Me.uiANALOG_8LED, resources.GetString("uiANALOG_8LED.Title"))
        Me.uiToolTip.SetToolTip(Me.uiANALOG_8LED, resources.GetString("uiANALOG_8LED.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.uiANALOG_8LED, resources.GetString("uiANALOG_8LED.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiANALOG_8LED, CType(resources.GetObject("uiANALOG_8LED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.uiANALOG_7Mode, "uiANALOG_7Mode")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiANALOG_7Mode, CType(resources.GetObject("uiANALOG_7Mode.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiANALOG_7Mode.ColumnNumber = 2
        Me.uiANALOG_7Mode.Name = "uiANALOG_7Mode"
        Me.uiToolTipController.SetTitle(Me.uiANALOG_7Mode, resources.GetString("uiANALOG_7Mode.Title"))
        Me.uiToolTip.SetToolTip(Me.uiANALOG_7Mode, resources.GetString("uiANALOG_7Mode.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.uiANALOG_7Mode, resources.GetString("uiANALOG_7Mode.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiANALOG_7Mode, CType(resources.GetObject("uiANALOG_7Mode.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.uiANALOG_5Mode, "uiANALOG_5Mode")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiANALOG_5Mode, CType(resources.GetObject("uiANALOG_5Mode.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiANALOG_5Mode.ColumnNumber = 2
        Me.uiANALOG_5Mode.Name = "uiANALOG_5Mode"
        Me.uiToolTipController.SetTitle(Me.uiANALOG_5Mode, resources.GetString("uiANALOG_5Mode.Title"))
        Me.uiToolTip.SetToolTip(Me.uiANALOG_5Mode, resources.GetString("uiANALOG_5Mode.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.uiANALOG_5Mode, resources.GetString("uiANALOG_5Mode.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiANALOG_5Mode, CType(resources.GetObject("uiANALOG_5Mode.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.uiANALOG_6Mode, "uiANALOG_6Mode")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiANALOG_6Mode, CType(resources.GetObject("uiANALOG_6Mode.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiANALOG_6Mode.ColumnNumber = 2
        Me.uiANALOG_6Mode.Name = "uiANALOG_6Mode"
        Me.uiToolTipController.SetTitle(Me.uiANALOG_6Mode, resources.GetString("uiANALOG_6Mode.Title"))
        Me.uiToolTip.SetToolTip(Me.uiANALOG_6Mode, resources.GetString("uiANALOG_6Mode.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.uiANALOG_6Mode, resources.GetString("uiANALOG_6Mode.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiANALOG_6Mode, CType(resources.GetObject("uiANALOG_6Mode.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.uiANALOG_7LED, "uiANALOG_7LED")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiANALOG_7LED, CType(resources.GetObject("uiANALOG_7LED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiANALOG_7LED.Name = "uiANALOG_7LED"
        Me.uiANALOG_7LED.SummaryLEDState = IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        Me.uiToolTipController.SetTitle(Me.uiANALOG_7LED, resources.GetString("uiANALOG_7LED.Title"))
        Me.uiToolTip.SetToolTip(Me.uiANALOG_7LED, resources.GetString("uiANALOG_7LED.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.uiANALOG_7LED, resources.GetString("uiANALOG_7LED.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiANALOG_7LED, CType(resources.GetObject("uiANALOG_7LED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.uiANALOG_5LED, "uiANALOG_5LED")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiANALOG_5LED, CType(resources.GetObject("uiANALOG_5LED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiANALOG_5LED.Name = "uiANALOG_5LED"
        Me.uiANALOG_5LED.SummaryLEDState = IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        Me.uiToolTipController.SetTitle(Me.uiANALOG_5LED, resources.GetString("uiANALOG_5LED.Title"))
        Me.uiToolTip.SetToolTip(Me.uiANALOG_5LED, resources.GetString("uiANALOG_5LED.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.uiANALOG_5LED, resources.GetString("uiANALOG_5LED.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiANALOG_5LED, CType(resources.GetObject("uiANALOG_5LED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.uiANALOG_6LED, "uiANALOG_6LED")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiANALOG_6LED, CType(resources.GetObject("uiANALOG_6LED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiANALOG_6LED.Name = "uiANALOG_6LED"
        Me.uiANALOG_6LED.SummaryLEDState = IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        Me.uiToolTipController.SetTitle(Me.uiANALOG_6LED, resources.GetString("uiANALOG_6LED.Title"))
        Me.uiToolTip.SetToolTip(Me.uiANALOG_6LED, resources.GetString("uiANALOG_6LED.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.uiANALOG_6LED, resources.GetString("uiANALOG_6LED.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiANALOG_6LED, CType(resources.GetObject("uiANALOG_6LED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.uiANALOG_4Mode, "uiANALOG_4Mode")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiANALOG_4Mode, CType(resources.GetObject("uiANALOG_4Mode.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiANALOG_4Mode.ColumnNumber = 2
        Me.uiANALOG_4Mode.Name = "uiANALOG_4Mode"
        Me.uiToolTipController.SetTitle(Me.uiANALOG_4Mode, resources.GetString("uiANALOG_4Mode.Title"))
        Me.uiToolTip.SetToolTip(Me.uiANALOG_4Mode, resources.GetString("uiANALOG_4Mode.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.uiANALOG_4Mode, resources.GetString("uiANALOG_4Mode.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiANALOG_4Mode, CType(resources.GetObject("uiANALOG_4Mode.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.uiANALOG_4LED, "uiANALOG_4LED")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiANALOG_4LED, CType(resources.GetObject("uiANALOG_4LED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiANALOG_4LED.Name = "uiANALOG_4LED"
        Me.uiANALOG_4LED.SummaryLEDState = IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        Me.uiToolTipController.SetTitle(Me.uiANALOG_4LED, resources.GetString("uiANALOG_4LED.Title"))
        Me.uiToolTip.SetToolTip(Me.uiANALOG_4LED, resources.GetString("uiANALOG_4LED.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.uiANALOG_4LED, resources.GetString("uiANALOG_4LED.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiANALOG_4LED, CType(resources.GetObject("uiANALOG_4LED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.uiANALOG_3Mode, "uiANALOG_3Mode")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiANALOG_3Mode, CType(resources.GetObject("uiANALOG_3Mode.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiANALOG_3Mode.ColumnNumber = 2
        Me.uiANALOG_3Mode.Name = "uiANALOG_3Mode"
        Me.uiToolTipController.SetTitle(Me.uiANALOG_3Mode, resources.GetString("uiANALOG_3Mode.Title"))
        Me.uiToolTip.SetToolTip(Me.uiANALOG_3Mode, resources.GetString("uiANALOG_3Mode.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.uiANALOG_3Mode, resources.GetString("uiANALOG_3Mode.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiANALOG_3Mode, CType(resources.GetObject("uiANALOG_3Mode.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.BaslerResizingLabel12, "BaslerResizingLabel12")
        Me.uiToolTipController.SetAllowHtmlText(Me.BaslerResizingLabel12, CType(resources.GetObject("BaslerResizingLabel12.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.BaslerResizingLabel12.ColumnNumber = 2
        Me.BaslerResizingLabel12.Name = "BaslerResizingLabel12"
        Me.uiToolTipController.SetTitle(Me.BaslerResizingLabel12, resources.GetString("BaslerResizingLabel12.Title"))
        Me.uiToolTip.SetToolTip(Me.BaslerResizingLabel12, resources.GetString("BaslerResizingLabel12.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.BaslerResizingLabel12, resources.GetString("BaslerResizingLabel12.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.BaslerResizingLabel12, CType(resources.GetObject("BaslerResizingLabel12.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.uiANALOG_2Mode, "uiANALOG_2Mode")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiANALOG_2Mode, CType(resources.GetObject("uiANALOG_2Mode.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiANALOG_2Mode.ColumnNumber = 2
        Me.uiANALOG_2Mode.Name = "uiANALOG_2Mode"
        Me.uiToolTipController.SetTitle(Me.uiANALOG_2Mode, resources.GetString("uiANALOG_2Mode.Title"))
        Me.uiToolTip.SetToolTip(Me.uiANALOG_2Mode, resources.GetString("uiANALOG_2Mode.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.uiANALOG_2Mode, resources.GetString("uiANALOG_2Mode.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiANALOG_2Mode, CType(resources.GetObject("uiANALOG_2Mode.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.BaslerResizingLabel5, "BaslerResizingLabel5")
        Me.uiToolTipController.SetAllowHtmlText(Me.BaslerResizingLabel5, CType(resources.GetObject("BaslerResizingLabel5.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.BaslerResizingLabel5.ColumnNumber = 2
        Me.BaslerResizingLabel5.Name = "BaslerResizingLabel5"
        Me.uiToolTipController.SetTitle(Me.BaslerResizingLabel5, resources.GetString("BaslerResizingLabel5.Title"))
        Me.uiToolTip.SetToolTip(Me.BaslerResizingLabel5, resources.GetString("BaslerResizingLabel5.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.BaslerResizingLabel5, resources.GetString("BaslerResizingLabel5.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.BaslerResizingLabel5, CType(resources.GetObject("BaslerResizingLabel5.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.uiANALOG_3LED, "uiANALOG_3LED")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiANALOG_3LED, CType(resources.GetObject("uiANALOG_3LED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiANALOG_3LED.Name = "uiANALOG_3LED"
        Me.uiANALOG_3LED.SummaryLEDState = IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        Me.uiToolTipController.SetTitle(Me.uiANALOG_3LED, resources.GetString("uiANALOG_3LED.Title"))
        Me.uiToolTip.SetToolTip(Me.uiANALOG_3LED, resources.GetString("uiANALOG_3LED.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.uiANALOG_3LED, resources.GetString("uiANALOG_3LED.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiANALOG_3LED, CType(resources.GetObject("uiANALOG_3LED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.uiANALOG_1LED, "uiANALOG_1LED")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiANALOG_1LED, CType(resources.GetObject("uiANALOG_1LED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiANALOG_1LED.Name = "uiANALOG_1LED"
        Me.uiANALOG_1LED.SummaryLEDState = IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        Me.uiToolTipController.SetTitle(Me.uiANALOG_1LED, resources.GetString("uiANALOG_1LED.Title"))
        Me.uiToolTip.SetToolTip(Me.uiANALOG_1LED, resources.GetString("uiANALOG_1LED.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.uiANALOG_1LED, resources.GetString("uiANALOG_1LED.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiANALOG_1LED, CType(resources.GetObject("uiANALOG_1LED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.uiANALOG_2LED, "uiANALOG_2LED")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiANALOG_2LED, CType(resources.GetObject("uiANALOG_2LED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiANALOG_2LED.Name = "uiANALOG_2LED"
        Me.uiANALOG_2LED.SummaryLEDState = IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        Me.uiToolTipController.SetTitle(Me.uiANALOG_2LED, resources.GetString("uiANALOG_2LED.Title"))
        Me.uiToolTip.SetToolTip(Me.uiANALOG_2LED, resources.GetString("uiANALOG_2LED.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.uiANALOG_2LED, resources.GetString("uiANALOG_2LED.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiANALOG_2LED, CType(resources.GetObject("uiANALOG_2LED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.uiANALOG_1Mode, "uiANALOG_1Mode")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiANALOG_1Mode, CType(resources.GetObject("uiANALOG_1Mode.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiANALOG_1Mode.ColumnNumber = 2
        Me.uiANALOG_1Mode.Name = "uiANALOG_1Mode"
        Me.uiToolTipController.SetTitle(Me.uiANALOG_1Mode, resources.GetString("uiANALOG_1Mode.Title"))
        Me.uiToolTip.SetToolTip(Me.uiANALOG_1Mode, resources.GetString("uiANALOG_1Mode.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.uiANALOG_1Mode, resources.GetString("uiANALOG_1Mode.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiANALOG_1Mode, CType(resources.GetObject("uiANALOG_1Mode.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.uiLegend1Group, "uiLegend1Group")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiLegend1Group, CType(resources.GetObject("uiLegend1Group.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiLegend1Group.ColumnNumber = 3
        Me.uiLegend1Group.Controls.Add(Me.TableLayoutPanel3)
        Me.uiLegend1Group.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiLegend1Group.Name = "uiLegend1Group"
        Me.uiLegend1Group.TabStop = False
        Me.uiToolTipController.SetTitle(Me.uiLegend1Group, resources.GetString("uiLegend1Group.Title"))
        Me.uiToolTip.SetToolTip(Me.uiLegend1Group, resources.GetString("uiLegend1Group.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.uiLegend1Group, resources.GetString("uiLegend1Group.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiLegend1Group, CType(resources.GetObject("uiLegend1Group.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.TableLayoutPanel3, "TableLayoutPanel3")
        Me.uiToolTipController.SetAllowHtmlText(Me.TableLayoutPanel3, CType(resources.GetObject("TableLayoutPanel3.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.TableLayoutPanel3.Controls.Add(Me.uiLegend4, 0, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.uiLegend1, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.uiLegend3, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.uiLegend2, 0, 1)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.uiToolTipController.SetTitle(Me.TableLayoutPanel3, resources.GetString("TableLayoutPanel3.Title"))
        Me.uiToolTip.SetToolTip(Me.TableLayoutPanel3, resources.GetString("TableLayoutPanel3.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.TableLayoutPanel3, resources.GetString("TableLayoutPanel3.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.TableLayoutPanel3, CType(resources.GetObject("TableLayoutPanel3.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.uiLegend4, "uiLegend4")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiLegend4, CType(resources.GetObject("uiLegend4.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiLegend4.Name = "uiLegend4"
        Me.uiLegend4.SummaryLEDState = IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        Me.uiToolTipController.SetTitle(Me.uiLegend4, resources.GetString("uiLegend4.Title"))
        Me.uiToolTip.SetToolTip(Me.uiLegend4, resources.GetString("uiLegend4.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.uiLegend4, resources.GetString("uiLegend4.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiLegend4, CType(resources.GetObject("uiLegend4.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.uiLegend1, "uiLegend1")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiLegend1, CType(resources.GetObject("uiLegend1.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiLegend1.Name = "uiLegend1"
        Me.uiLegend1.SummaryLEDState = IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Red
        Me.uiToolTipController.SetTitle(Me.uiLegend1, resources.GetString("uiLegend1.Title"))
        Me.uiToolTip.SetToolTip(Me.uiLegend1, resources.GetString("uiLegend1.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.uiLegend1, resources.GetString("uiLegend1.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiLegend1, CType(resources.GetObject("uiLegend1.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.uiLegend3, "uiLegend3")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiLegend3, CType(resources.GetObject("uiLegend3.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiLegend3.Name = "uiLegend3"
        Me.uiLegend3.SummaryLEDState = IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Orange
        Me.uiToolTipController.SetTitle(Me.uiLegend3, resources.GetString("uiLegend3.Title"))
        Me.uiToolTip.SetToolTip(Me.uiLegend3, resources.GetString("uiLegend3.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.uiLegend3, resources.GetString("uiLegend3.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiLegend3, CType(resources.GetObject("uiLegend3.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.uiLegend2, "uiLegend2")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiLegend2, CType(resources.GetObject("uiLegend2.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiLegend2.Name = "uiLegend2"
        Me.uiLegend2.SummaryLEDState = IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Yellow
        Me.uiToolTipController.SetTitle(Me.uiLegend2, resources.GetString("uiLegend2.Title"))
        Me.uiToolTip.SetToolTip(Me.uiLegend2, resources.GetString("uiLegend2.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.uiLegend2, resources.GetString("uiLegend2.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiLegend2, CType(resources.GetObject("uiLegend2.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.uiMotorGroup, "uiMotorGroup")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiMotorGroup, CType(resources.GetObject("uiMotorGroup.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiMotorGroup.ColumnNumber = 2
        Me.uiMotorGroup.Controls.Add(Me.TableLayoutPanel18)
        Me.uiMotorGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiMotorGroup.Name = "uiMotorGroup"
        Me.uiMotorGroup.TabStop = False
        Me.uiToolTipController.SetTitle(Me.uiMotorGroup, resources.GetString("uiMotorGroup.Title"))
        Me.uiToolTip.SetToolTip(Me.uiMotorGroup, resources.GetString("uiMotorGroup.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.uiMotorGroup, resources.GetString("uiMotorGroup.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiMotorGroup, CType(resources.GetObject("uiMotorGroup.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.TableLayoutPanel18, "TableLayoutPanel18")
        Me.uiToolTipController.SetAllowHtmlText(Me.TableLayoutPanel18, CType(resources.GetObject("TableLayoutPanel18.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.TableLayoutPanel18.Controls.Add(Me.ui48_1LED, 0, 0)
        Me.TableLayoutPanel18.Controls.Add(Me.ui66_1LED, 1, 0)
        Me.TableLayoutPanel18.Name = "TableLayoutPanel18"
        Me.uiToolTipController.SetTitle(Me.TableLayoutPanel18, resources.GetString("TableLayoutPanel18.Title"))
        Me.uiToolTip.SetToolTip(Me.TableLayoutPanel18, resources.GetString("TableLayoutPanel18.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.TableLayoutPanel18, resources.GetString("TableLayoutPanel18.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.TableLayoutPanel18, CType(resources.GetObject("TableLayoutPanel18.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui48_1LED, "ui48_1LED")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui48_1LED, CType(resources.GetObject("ui48_1LED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui48_1LED.Name = "ui48_1LED"
        Me.ui48_1LED.SummaryLEDState = IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        Me.uiToolTipController.SetTitle(Me.ui48_1LED, resources.GetString("ui48_1LED.Title"))
        Me.uiToolTip.SetToolTip(Me.ui48_1LED, resources.GetString("ui48_1LED.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui48_1LED, resources.GetString("ui48_1LED.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui48_1LED, CType(resources.GetObject("ui48_1LED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui66_1LED, "ui66_1LED")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui66_1LED, CType(resources.GetObject("ui66_1LED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
    End Sub

End Class
