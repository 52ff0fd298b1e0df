Partial Public Class ProtectionSummary
    Inherits Basler.IXSATRO.MainLibrary.BaseSettingsView

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ProtectionSummary))
        '
        'ui50_6Mode
        '
        Me.ui50_6Mode.ColumnNumber = 2
        Me.ui50_6Mode.Name = "ui50_6Mode"
        Me.uiToolTipController.SetTitle(Me.ui50_6Mode, resources.GetString("ui50_6Mode.Title"))
        Me.uiToolTip.SetToolTip(Me.ui50_6Mode, resources.GetString("ui50_6Mode.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui50_6Mode, resources.GetString("ui50_6Mode.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui50_6Mode, CType(resources.GetObject("ui50_6Mode.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'ui50_9LED
        '
        resources.ApplyResources(Me.ui50_9LED, "ui50_9LED")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui50_9LED, CType(resources.GetObject("ui50_9LED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui50_9LED.Name = "ui50_9LED"
        Me.ui50_9LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.UnDefined
        Me.uiToolTipController.SetTitle(Me.ui50_9LED, resources.GetString("ui50_9LED.Title"))
        Me.uiToolTip.SetToolTip(Me.ui50_9LED, resources.GetString("ui50_9LED.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui50_9LED, resources.GetString("ui50_9LED.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui50_9LED, CType(resources.GetObject("ui50_9LED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'ui50_5Mode
        '
        resources.ApplyResources(Me.ui50_5Mode, "ui50_5Mode")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui50_5Mode, CType(resources.GetObject("ui50_5Mode.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui50_5Mode.ColumnNumber = 2
        Me.ui50_5Mode.Name = "ui50_5Mode"
        Me.uiToolTipController.SetTitle(Me.ui50_5Mode, resources.GetString("ui50_5Mode.Title"))
        Me.uiToolTip.SetToolTip(Me.ui50_5Mode, resources.GetString("ui50_5Mode.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui50_5Mode, resources.GetString("ui50_5Mode.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui50_5Mode, CType(resources.GetObject("ui50_5Mode.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'ui37_1LED
        '
        resources.ApplyResources(Me.ui37_1LED, "ui37_1LED")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui37_1LED, CType(resources.GetObject("ui37_1LED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui37_1LED.Name = "ui37_1LED"
        Me.ui37_1LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.UnDefined
        Me.uiToolTipController.SetTitle(Me.ui37_1LED, resources.GetString("ui37_1LED.Title"))
        Me.uiToolTip.SetToolTip(Me.ui37_1LED, resources.GetString("ui37_1LED.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui37_1LED, resources.GetString("ui37_1LED.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui37_1LED, CType(resources.GetObject("ui37_1LED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'ui51_1LED
        '
        resources.ApplyResources(Me.ui51_1LED, "ui51_1LED")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui51_1LED, CType(resources.GetObject("ui51_1LED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui51_1LED.Name = "ui51_1LED"
        Me.ui51_1LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.UnDefined
        Me.uiToolTipController.SetTitle(Me.ui51_1LED, resources.GetString("ui51_1LED.Title"))
        Me.uiToolTip.SetToolTip(Me.ui51_1LED, resources.GetString("ui51_1LED.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui51_1LED, resources.GetString("ui51_1LED.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui51_1LED, CType(resources.GetObject("ui51_1LED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'ui50_4Mode
        '
        resources.ApplyResources(Me.ui50_4Mode, "ui50_4Mode")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui50_4Mode, CType(resources.GetObject("ui50_4Mode.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui50_4Mode.ColumnNumber = 2
        Me.ui50_4Mode.Name = "ui50_4Mode"
        Me.uiToolTipController.SetTitle(Me.ui50_4Mode, resources.GetString("ui50_4Mode.Title"))
        Me.uiToolTip.SetToolTip(Me.ui50_4Mode, resources.GetString("ui50_4Mode.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui50_4Mode, resources.GetString("ui50_4Mode.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui50_4Mode, CType(resources.GetObject("ui50_4Mode.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'ui50_5LED
        '
        resources.ApplyResources(Me.ui50_5LED, "ui50_5LED")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui50_5LED, CType(resources.GetObject("ui50_5LED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui50_5LED.Name = "ui50_5LED"
        Me.ui50_5LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.UnDefined
        Me.uiToolTipController.SetTitle(Me.ui50_5LED, resources.GetString("ui50_5LED.Title"))
        Me.uiToolTip.SetToolTip(Me.ui50_5LED, resources.GetString("ui50_5LED.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui50_5LED, resources.GetString("ui50_5LED.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui50_5LED, CType(resources.GetObject("ui50_5LED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'ui50_3Mode
        '
        resources.ApplyResources(Me.ui50_3Mode, "ui50_3Mode")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui50_3Mode, CType(resources.GetObject("ui50_3Mode.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui50_3Mode.ColumnNumber = 2
        Me.ui50_3Mode.Name = "ui50_3Mode"
        Me.uiToolTipController.SetTitle(Me.ui50_3Mode, resources.GetString("ui50_3Mode.Title"))
        Me.uiToolTip.SetToolTip(Me.ui50_3Mode, resources.GetString("ui50_3Mode.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui50_3Mode, resources.GetString("ui50_3Mode.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui50_3Mode, CType(resources.GetObject("ui50_3Mode.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'ui50_2Mode
        '
        resources.ApplyResources(Me.ui50_2Mode, "ui50_2Mode")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui50_2Mode, CType(resources.GetObject("ui50_2Mode.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui50_2Mode.ColumnNumber = 2
        Me.ui50_2Mode.Name = "ui50_2Mode"
        Me.uiToolTipController.SetTitle(Me.ui50_2Mode, resources.GetString("ui50_2Mode.Title"))
        Me.uiToolTip.SetToolTip(Me.ui50_2Mode, resources.GetString("ui50_2Mode.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui50_2Mode, resources.GetString("ui50_2Mode.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui50_2Mode, CType(resources.GetObject("ui50_2Mode.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'ui50_6LED
        '
        resources.ApplyResources(Me.ui50_6LED, "ui50_6LED")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui50_6LED, CType(resources.GetObject("ui50_6LED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui50_6LED.Name = "ui50_6LED"
        Me.ui50_6LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.UnDefined
        Me.uiToolTipController.SetTitle(Me.ui50_6LED, resources.GetString("ui50_6LED.Title"))
        Me.uiToolTip.SetToolTip(Me.ui50_6LED, resources.GetString("ui50_6LED.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui50_6LED, resources.GetString("ui50_6LED.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui50_6LED, CType(resources.GetObject("ui50_6LED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'ui50_7LED
        '
        resources.ApplyResources(Me.ui50_7LED, "ui50_7LED")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui50_7LED, CType(resources.GetObject("ui50_7LED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui50_7LED.Name = "ui50_7LED"
        Me.ui50_7LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.UnDefined
        Me.uiToolTipController.SetTitle(Me.ui50_7LED, resources.GetString("ui50_7LED.Title"))
        Me.uiToolTip.SetToolTip(Me.ui50_7LED, resources.GetString("ui50_7LED.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui50_7LED, resources.GetString("ui50_7LED.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui50_7LED, CType(resources.GetObject("ui50_7LED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'ui50_8LED
        '
        resources.ApplyResources(Me.ui50_8LED, "ui50_8LED")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui50_8LED, CType(resources.GetObject("ui50_8LED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui50_8LED.Name = "ui50_8LED"
        Me.ui50_8LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.UnDefined
        Me.uiToolTipController.SetTitle(Me.ui50_8LED, resources.GetString("ui50_8LED.Title"))
        Me.uiToolTip.SetToolTip(Me.ui50_8LED, resources.GetString("ui50_8LED.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui50_8LED, resources.GetString("ui50_8LED.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui50_8LED, CType(resources.GetObject("ui50_8LED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'uiBreakerFailureGroup
        '
        resources.ApplyResources(Me.uiBreakerFailureGroup, "uiBreakerFailureGroup")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiBreakerFailureGroup, CType(resources.GetObject("uiBreakerFailureGroup.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiBreakerFailureGroup.ColumnNumber = 2
        Me.uiBreakerFailureGroup.Controls.Add(Me.ui50BFLED)
        Me.uiBreakerFailureGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiBreakerFailureGroup.Name = "uiBreakerFailureGroup"
        Me.uiBreakerFailureGroup.TabStop = False
        Me.uiToolTipController.SetTitle(Me.uiBreakerFailureGroup, resources.GetString("uiBreakerFailureGroup.Title"))
        Me.uiToolTip.SetToolTip(Me.uiBreakerFailureGroup, resources.GetString("uiBreakerFailureGroup.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.uiBreakerFailureGroup, resources.GetString("uiBreakerFailureGroup.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiBreakerFailureGroup, CType(resources.GetObject("uiBreakerFailureGroup.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'ui50BFLED
        '
        resources.ApplyResources(Me.ui50BFLED, "ui50BFLED")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui50BFLED, CType(resources.GetObject("ui50BFLED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui50BFLED.Name = "ui50BFLED"
        Me.ui50BFLED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.UnDefined
        Me.uiToolTipController.SetTitle(Me.ui50BFLED, resources.GetString("ui50BFLED.Title"))
        Me.uiToolTip.SetToolTip(Me.ui50BFLED, resources.GetString("ui50BFLED.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui50BFLED, resources.GetString("ui50BFLED.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui50BFLED, CType(resources.GetObject("ui50BFLED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'uiReclosingGroup
        '
        resources.ApplyResources(Me.uiReclosingGroup, "uiReclosingGroup")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiReclosingGroup, CType(resources.GetObject("uiReclosingGroup.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiReclosingGroup.ColumnNumber = 2
        Me.uiReclosingGroup.Controls.Add(Me.TableLayoutPanel17)
        Me.uiReclosingGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiReclosingGroup.Name = "uiReclosingGroup"
        Me.uiReclosingGroup.TabStop = False
        Me.uiToolTipController.SetTitle(Me.uiReclosingGroup, resources.GetString("uiReclosingGroup.Title"))
        Me.uiToolTip.SetToolTip(Me.uiReclosingGroup, resources.GetString("uiReclosingGroup.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.uiReclosingGroup, resources.GetString("uiReclosingGroup.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiReclosingGroup, CType(resources.GetObject("uiReclosingGroup.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'TableLayoutPanel17
        '
        resources.ApplyResources(Me.TableLayoutPanel17, "TableLayoutPanel17")
        Me.uiToolTipController.SetAllowHtmlText(Me.TableLayoutPanel17, CType(resources.GetObject("TableLayoutPanel17.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.TableLayoutPanel17.Controls.Add(Me.uiReclose1LED, 0, 0)
        Me.TableLayoutPanel17.Controls.Add(Me.uiReclose2LED, 0, 1)
        Me.TableLayoutPanel17.Controls.Add(Me.uiReclose3LED, 1, 0)
        Me.TableLayoutPanel17.Controls.Add(Me.uiReclose4LED, 1, 1)
        Me.TableLayoutPanel17.Name = "TableLayoutPanel17"
        Me.uiToolTipController.SetTitle(Me.TableLayoutPanel17, resources.GetString("TableLayoutPanel17.Title"))
        Me.uiToolTip.SetToolTip(Me.TableLayoutPanel17, resources.GetString("TableLayoutPanel17.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.TableLayoutPanel17, resources.GetString("TableLayoutPanel17.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.TableLayoutPanel17, CType(resources.GetObject("TableLayoutPanel17.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'uiReclose1LED
        '
        resources.ApplyResources(Me.uiReclose1LED, "uiReclose1LED")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiReclose1LED, CType(resources.GetObject("uiReclose1LED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiReclose1LED.Name = "uiReclose1LED"
        Me.uiReclose1LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.UnDefined
        Me.uiToolTipController.SetTitle(Me.uiReclose1LED, resources.GetString("uiReclose1LED.Title"))
        Me.uiToolTip.SetToolTip(Me.uiReclose1LED, resources.GetString("uiReclose1LED.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.uiReclose1LED, resources.GetString("uiReclose1LED.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiReclose1LED, CType(resources.GetObject("uiReclose1LED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'uiReclose2LED
        '
        resources.ApplyResources(Me.uiReclose2LED, "uiReclose2LED")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiReclose2LED, CType(resources.GetObject("uiReclose2LED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiReclose2LED.Name = "uiReclose2LED"
        Me.uiReclose2LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.UnDefined
        Me.uiToolTipController.SetTitle(Me.uiReclose2LED, resources.GetString("uiReclose2LED.Title"))
        Me.uiToolTip.SetToolTip(Me.uiReclose2LED, resources.GetString("uiReclose2LED.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.uiReclose2LED, resources.GetString("uiReclose2LED.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiReclose2LED, CType(resources.GetObject("uiReclose2LED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'uiReclose3LED
        '
        resources.ApplyResources(Me.uiReclose3LED, "uiReclose3LED")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiReclose3LED, CType(resources.GetObject("uiReclose3LED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiReclose3LED.ColumnNumber = 2
        Me.uiReclose3LED.Name = "uiReclose3LED"
        Me.uiReclose3LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.UnDefined
        Me.uiToolTipController.SetTitle(Me.uiReclose3LED, resources.GetString("uiReclose3LED.Title"))
        Me.uiToolTip.SetToolTip(Me.uiReclose3LED, resources.GetString("uiReclose3LED.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.uiReclose3LED, resources.GetString("uiReclose3LED.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiReclose3LED, CType(resources.GetObject("uiReclose3LED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'uiReclose4LED
        '
        resources.ApplyResources(Me.uiReclose4LED, "uiReclose4LED")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiReclose4LED, CType(resources.GetObject("uiReclose4LED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiReclose4LED.ColumnNumber = 2
        Me.uiReclose4LED.Name = "uiReclose4LED"
        Me.uiReclose4LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.UnDefined
        Me.uiToolTipController.SetTitle(Me.uiReclose4LED, resources.GetString("uiReclose4LED.Title"))
        Me.uiToolTip.SetToolTip(Me.uiReclose4LED, resources.GetString("uiReclose4LED.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.uiReclose4LED, resources.GetString("uiReclose4LED.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiReclose4LED, CType(resources.GetObject("uiReclose4LED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'uiFrequencyGroup
        '
        resources.ApplyResources(Me.uiFrequencyGroup, "uiFrequencyGroup")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiFrequencyGroup, CType(resources.GetObject("uiFrequencyGroup.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiFrequencyGroup.ColumnNumber = 2
        Me.uiFrequencyGroup.Controls.Add(Me.TableLayoutPanel2)
        Me.uiFrequencyGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiFrequencyGroup.Name = "uiFrequencyGroup"
        Me.uiFrequencyGroup.TabStop = False
        Me.uiToolTipController.SetTitle(Me.uiFrequencyGroup, resources.GetString("uiFrequencyGroup.Title"))
        Me.uiToolTip.SetToolTip(Me.uiFrequencyGroup, resources.GetString("uiFrequencyGroup.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.uiFrequencyGroup, resources.GetString("uiFrequencyGroup.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiFrequencyGroup, CType(resources.GetObject("uiFrequencyGroup.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.uiToolTipController.SetAllowHtmlText(Me.TableLayoutPanel2, CType(resources.GetObject("TableLayoutPanel2.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.TableLayoutPanel2.Controls.Add(Me.ui81_8Mode, 3, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.ui81_8LED, 2, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.ui81_7Mode, 3, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.ui81_4Mode, 1, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.ui81_6Mode, 3, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.ui81_5Mode, 3, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.ui81_3LED, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.ui81_7LED, 2, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.ui81_3Mode, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.ui81_6LED, 2, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.uiFrequencyMode2, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.ui81_5LED, 2, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.ui81_1LED, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.ui81_2Mode, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.ui81_1Mode, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.ui81_2LED, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.uiFrequencyMode1, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.ui81_4LED, 0, 4)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.uiToolTipController.SetTitle(Me.TableLayoutPanel2, resources.GetString("TableLayoutPanel2.Title"))
        Me.uiToolTip.SetToolTip(Me.TableLayoutPanel2, resources.GetString("TableLayoutPanel2.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.TableLayoutPanel2, resources.GetString("TableLayoutPanel2.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.TableLayoutPanel2, CType(resources.GetObject("TableLayoutPanel2.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'ui81_8Mode
        '
        resources.ApplyResources(Me.ui81_8Mode, "ui81_8Mode")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui81_8Mode, CType(resources.GetObject("ui81_8Mode.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui81_8Mode.ColumnNumber = 2
        Me.ui81_8Mode.Name = "ui81_8Mode"
        Me.uiToolTipController.SetTitle(Me.ui81_8Mode, resources.GetString("ui81_8Mode.Title"))
        Me.uiToolTip.SetToolTip(Me.ui81_8Mode, resources.GetString("ui81_8Mode.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui81_8Mode, resources.GetString("ui81_8Mode.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui81_8Mode, CType(resources.GetObject("ui81_8Mode.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'ui81_8LED
        '
        resources.ApplyResources(Me.ui81_8LED, "ui81_8LED")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui81_8LED, CType(resources.GetObject("ui81_8LED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui81_8LED.Name = "ui81_8LED"
        Me.ui81_8LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.UnDefined
        Me.uiToolTipController.SetTitle(Me.ui81_8LED, resources.GetString("ui81_8LED.Title"))
        Me.uiToolTip.SetToolTip(Me.ui81_8LED, resources.GetString("ui81_8LED.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui81_8LED, resources.GetString("ui81_8LED.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui81_8LED, CType(resources.GetObject("ui81_8LED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'ui81_7Mode
        '
        resources.ApplyResources(Me.ui81_7Mode, "ui81_7Mode")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui81_7Mode, CType(resources.GetObject("ui81_7Mode.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui81_7Mode.ColumnNumber = 2
        Me.ui81_7Mode.Name = "ui81_7Mode"
        Me.uiToolTipController.SetTitle(Me.ui81_7Mode, resources.GetString("ui81_7Mode.Title"))
        Me.uiToolTip.SetToolTip(Me.ui81_7Mode, resources.GetString("ui81_7Mode.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui81_7Mode, resources.GetString("ui81_7Mode.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui81_7Mode, CType(resources.GetObject("ui81_7Mode.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'ui81_4Mode
        '
        resources.ApplyResources(Me.ui81_4Mode, "ui81_4Mode")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui81_4Mode, CType(resources.GetObject("ui81_4Mode.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui81_4Mode.ColumnNumber = 2
        Me.ui81_4Mode.Name = "ui81_4Mode"
        Me.uiToolTipController.SetTitle(Me.ui81_4Mode, resources.GetString("ui81_4Mode.Title"))
        Me.uiToolTip.SetToolTip(Me.ui81_4Mode, resources.GetString("ui81_4Mode.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui81_4Mode, resources.GetString("ui81_4Mode.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui81_4Mode, CType(resources.GetObject("ui81_4Mode.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'ui81_6Mode
        '
        resources.ApplyResources(Me.ui81_6Mode, "ui81_6Mode")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui81_6Mode, CType(resources.GetObject("ui81_6Mode.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui81_6Mode.ColumnNumber = 2
        Me.ui81_6Mode.Name = "ui81_6Mode"
        Me.uiToolTipController.SetTitle(Me.ui81_6Mode, resources.GetString("ui81_6Mode.Title"))
        Me.uiToolTip.SetToolTip(Me.ui81_6Mode, resources.GetString("ui81_6Mode.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui81_6Mode, resources.GetString("ui81_6Mode.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui81_6Mode, CType(resources.GetObject("ui81_6Mode.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'ui81_5Mode
        '
        resources.ApplyResources(Me.ui81_5Mode, "ui81_5Mode")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui81_5Mode, CType(resources.GetObject("ui81_5Mode.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui81_5Mode.ColumnNumber = 2
        Me.ui81_5Mode.Name = "ui81_5Mode"
        Me.uiToolTipController.SetTitle(Me.ui81_5Mode, resources.GetString("ui81_5Mode.Title"))
        Me.uiToolTip.SetToolTip(Me.ui81_5Mode, resources.GetString("ui81_5Mode.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui81_5Mode, resources.GetString("ui81_5Mode.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui81_5Mode, CType(resources.GetObject("ui81_5Mode.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'ui81_3LED
        '
        resources.ApplyResources(Me.ui81_3LED, "ui81_3LED")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui81_3LED, CType(resources.GetObject("ui81_3LED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui81_3LED.Name = "ui81_3LED"
        Me.ui81_3LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.UnDefined
        Me.uiToolTipController.SetTitle(Me.ui81_3LED, resources.GetString("ui81_3LED.Title"))
        Me.uiToolTip.SetToolTip(Me.ui81_3LED, resources.GetString("ui81_3LED.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui81_3LED, resources.GetString("ui81_3LED.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui81_3LED, CType(resources.GetObject("ui81_3LED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'ui81_7LED
        '
        resources.ApplyResources(Me.ui81_7LED, "ui81_7LED")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui81_7LED, CType(resources.GetObject("ui81_7LED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui81_7LED.Name = "ui81_7LED"
        Me.ui81_7LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.UnDefined
        Me.uiToolTipController.SetTitle(Me.ui81_7LED, resources.GetString("ui81_7LED.Title"))
        Me.uiToolTip.SetToolTip(Me.ui81_7LED, resources.GetString("ui81_7LED.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui81_7LED, resources.GetString("ui81_7LED.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui81_7LED, CType(resources.GetObject("ui81_7LED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'ui81_3Mode
        '
        resources.ApplyResources(Me.ui81_3Mode, "ui81_3Mode")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui81_3Mode, CType(resources.GetObject("ui81_3Mode.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui81_3Mode.ColumnNumber = 2
        Me.ui81_3Mode.Name = "ui81_3Mode"
        Me.uiToolTipController.SetTitle(Me.ui81_3Mode, resources.GetString("ui81_3Mode.Title"))
        Me.uiToolTip.SetToolTip(Me.ui81_3Mode, resources.GetString("ui81_3Mode.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui81_3Mode, resources.GetString("ui81_3Mode.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui81_3Mode, CType(resources.GetObject("ui81_3Mode.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'ui81_6LED
        '
        resources.ApplyResources(Me.ui81_6LED, "ui81_6LED")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui81_6LED, CType(resources.GetObject("ui81_6LED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui81_6LED.Name = "ui81_6LED"
        Me.ui81_6LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.UnDefined
        Me.uiToolTipController.SetTitle(Me.ui81_6LED, resources.GetString("ui81_6LED.Title"))
        Me.uiToolTip.SetToolTip(Me.ui81_6LED, resources.GetString("ui81_6LED.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui81_6LED, resources.GetString("ui81_6LED.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui81_6LED, CType(resources.GetObject("ui81_6LED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'uiFrequencyMode2
        '
        resources.ApplyResources(Me.uiFrequencyMode2, "uiFrequencyMode2")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiFrequencyMode2, CType(resources.GetObject("uiFrequencyMode2.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiFrequencyMode2.ColumnNumber = 2
        Me.uiFrequencyMode2.Name = "uiFrequencyMode2"
        Me.uiToolTipController.SetTitle(Me.uiFrequencyMode2, resources.GetString("uiFrequencyMode2.Title"))
        Me.uiToolTip.SetToolTip(Me.uiFrequencyMode2, resources.GetString("uiFrequencyMode2.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.uiFrequencyMode2, resources.GetString("uiFrequencyMode2.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiFrequencyMode2, CType(resources.GetObject("uiFrequencyMode2.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'ui81_5LED
        '
        resources.ApplyResources(Me.ui81_5LED, "ui81_5LED")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui81_5LED, CType(resources.GetObject("ui81_5LED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui81_5LED.Name = "ui81_5LED"
        Me.ui81_5LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.UnDefined
        Me.uiToolTipController.SetTitle(Me.ui81_5LED, resources.GetString("ui81_5LED.Title"))
        Me.uiToolTip.SetToolTip(Me.ui81_5LED, resources.GetString("ui81_5LED.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui81_5LED, resources.GetString("ui81_5LED.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui81_5LED, CType(resources.GetObject("ui81_5LED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'ui81_1LED
        '
        resources.ApplyResources(Me.ui81_1LED, "ui81_1LED")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui81_1LED, CType(resources.GetObject("ui81_1LED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui81_1LED.Name = "ui81_1LED"
        Me.ui81_1LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.UnDefined
        Me.uiToolTipController.SetTitle(Me.ui81_1LED, resources.GetString("ui81_1LED.Title"))
        Me.uiToolTip.SetToolTip(Me.ui81_1LED, resources.GetString("ui81_1LED.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui81_1LED, resources.GetString("ui81_1LED.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui81_1LED, CType(resources.GetObject("ui81_1LED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'ui81_2Mode
        '
        resources.ApplyResources(Me.ui81_2Mode, "ui81_2Mode")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui81_2Mode, CType(resources.GetObject("ui81_2Mode.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui81_2Mode.ColumnNumber = 2
        Me.ui81_2Mode.Name = "ui81_2Mode"
        Me.uiToolTipController.SetTitle(Me.ui81_2Mode, resources.GetString("ui81_2Mode.Title"))
        Me.uiToolTip.SetToolTip(Me.ui81_2Mode, resources.GetString("ui81_2Mode.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui81_2Mode, resources.GetString("ui81_2Mode.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui81_2Mode, CType(resources.GetObject("ui81_2Mode.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'ui81_1Mode
        '
        resources.ApplyResources(Me.ui81_1Mode, "ui81_1Mode")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui81_1Mode, CType(resources.GetObject("ui81_1Mode.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui81_1Mode.ColumnNumber = 2
        Me.ui81_1Mode.Name = "ui81_1Mode"
        Me.uiToolTipController.SetTitle(Me.ui81_1Mode, resources.GetString("ui81_1Mode.Title"))
        Me.uiToolTip.SetToolTip(Me.ui81_1Mode, resources.GetString("ui81_1Mode.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui81_1Mode, resources.GetString("ui81_1Mode.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui81_1Mode, CType(resources.GetObject("ui81_1Mode.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'ui81_2LED
        '
        resources.ApplyResources(Me.ui81_2LED, "ui81_2LED")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui81_2LED, CType(resources.GetObject("ui81_2LED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui81_2LED.Name = "ui81_2LED"
        Me.ui81_2LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.UnDefined
        Me.uiToolTipController.SetTitle(Me.ui81_2LED, resources.GetString("ui81_2LED.Title"))
        Me.uiToolTip.SetToolTip(Me.ui81_2LED, resources.GetString("ui81_2LED.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui81_2LED, resources.GetString("ui81_2LED.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui81_2LED, CType(resources.GetObject("ui81_2LED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'uiFrequencyMode1
        '
        resources.ApplyResources(Me.uiFrequencyMode1, "uiFrequencyMode1")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiFrequencyMode1, CType(resources.GetObject("uiFrequencyMode1.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiFrequencyMode1.ColumnNumber = 2
        Me.uiFrequencyMode1.Name = "uiFrequencyMode1"
        Me.uiToolTipController.SetTitle(Me.uiFrequencyMode1, resources.GetString("uiFrequencyMode1.Title"))
        Me.uiToolTip.SetToolTip(Me.uiFrequencyMode1, resources.GetString("uiFrequencyMode1.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.uiFrequencyMode1, resources.GetString("uiFrequencyMode1.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiFrequencyMode1, CType(resources.GetObject("uiFrequencyMode1.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'ui81_4LED
        '
        resources.ApplyResources(Me.ui81_4LED, "ui81_4LED")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui81_4LED, CType(resources.GetObject("ui81_4LED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui81_4LED.Name = "ui81_4LED"
        Me.ui81_4LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.UnDefined
        Me.uiToolTipController.SetTitle(Me.ui81_4LED, resources.GetString("ui81_4LED.Title"))
        Me.uiToolTip.SetToolTip(Me.ui81_4LED, resources.GetString("ui81_4LED.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui81_4LED, resources.GetString("ui81_4LED.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui81_4LED, CType(resources.GetObject("ui81_4LED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'uiVoltageGroup
        '
        resources.ApplyResources(Me.uiVoltageGroup, "uiVoltageGroup")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiVoltageGroup, CType(resources.GetObject("uiVoltageGroup.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiVoltageGroup.Controls.Add(Me.TableLayoutPanel1)
        Me.uiVoltageGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiVoltageGroup.Name = "uiVoltageGroup"
        Me.uiVoltageGroup.TabStop = False
        Me.uiToolTipController.SetTitle(Me.uiVoltageGroup, resources.GetString("uiVoltageGroup.Title"))
        Me.uiToolTip.SetToolTip(Me.uiVoltageGroup, resources.GetString("uiVoltageGroup.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.uiVoltageGroup, resources.GetString("uiVoltageGroup.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiVoltageGroup, CType(resources.GetObject("uiVoltageGroup.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.uiToolTipController.SetAllowHtmlText(Me.TableLayoutPanel1, CType(resources.GetObject("TableLayoutPanel1.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.TableLayoutPanel1.Controls.Add(Me.ui59X_4Mode, 3, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.ui27X_4Mode, 3, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.ui59X_3Mode, 3, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.ui78V_LED, 2, 11)
        Me.TableLayoutPanel1.Controls.Add(Me.ui59X_2Mode, 3, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.ui59P_4Mode, 1, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.ui59X_1Mode, 3, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.uiVoltageMode1, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ui59X_4LED, 2, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.ui27X_3Mode, 3, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.ui59P_3Mode, 1, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.ui24LED, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.ui27X_2Mode, 3, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.ui59X_3LED, 2, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.ui59P_2Mode, 1, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.ui27X_1LED, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.ui27X_4LED, 2, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.ui27P_1LED, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.ui59P_1Mode, 1, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.ui59X_2LED, 2, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.ui27P_5Mode, 1, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.ui27P_2LED, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.ui59X_1LED, 2, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.ui27X_1Mode, 3, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.ui27X_3LED, 2, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.ui27P_4Mode, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.ui27P_1Mode, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.ui27P_3LED, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.ui27X_2LED, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.ui27P_3Mode, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.uiVoltageMode2, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ui27P_4LED, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.ui27P_2Mode, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.ui25LED, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.ui27P_5LED, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.ui59P_4LED, 0, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.ui59P_1LED, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.ui59P_3LED, 0, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.ui59P_2LED, 0, 8)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.uiToolTipController.SetTitle(Me.TableLayoutPanel1, resources.GetString("TableLayoutPanel1.Title"))
        Me.uiToolTip.SetToolTip(Me.TableLayoutPanel1, resources.GetString("TableLayoutPanel1.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.TableLayoutPanel1, resources.GetString("TableLayoutPanel1.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.TableLayoutPanel1, CType(resources.GetObject("TableLayoutPanel1.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'ui59X_4Mode
        '
        resources.ApplyResources(Me.ui59X_4Mode, "ui59X_4Mode")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui59X_4Mode, CType(resources.GetObject("ui59X_4Mode.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui59X_4Mode.ColumnNumber = 2
        Me.ui59X_4Mode.Name = "ui59X_4Mode"
        Me.uiToolTipController.SetTitle(Me.ui59X_4Mode, resources.GetString("ui59X_4Mode.Title"))
        Me.uiToolTip.SetToolTip(Me.ui59X_4Mode, resources.GetString("ui59X_4Mode.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui59X_4Mode, resources.GetString("ui59X_4Mode.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui59X_4Mode, CType(resources.GetObject("ui59X_4Mode.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'ui27X_4Mode
        '
        resources.ApplyResources(Me.ui27X_4Mode, "ui27X_4Mode")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui27X_4Mode, CType(resources.GetObject("ui27X_4Mode.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui27X_4Mode.ColumnNumber = 2
        Me.ui27X_4Mode.Name = "ui27X_4Mode"
        Me.uiToolTipController.SetTitle(Me.ui27X_4Mode, resources.GetString("ui27X_4Mode.Title"))
        Me.uiToolTip.SetToolTip(Me.ui27X_4Mode, resources.GetString("ui27X_4Mode.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui27X_4Mode, resources.GetString("ui27X_4Mode.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui27X_4Mode, CType(resources.GetObject("ui27X_4Mode.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'ui59X_3Mode
        '
        resources.ApplyResources(Me.ui59X_3Mode, "ui59X_3Mode")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui59X_3Mode, CType(resources.GetObject("ui59X_3Mode.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui59X_3Mode.ColumnNumber = 2
        Me.ui59X_3Mode.Name = "ui59X_3Mode"
        Me.uiToolTipController.SetTitle(Me.ui59X_3Mode, resources.GetString("ui59X_3Mode.Title"))
        Me.uiToolTip.SetToolTip(Me.ui59X_3Mode, resources.GetString("ui59X_3Mode.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui59X_3Mode, resources.GetString("ui59X_3Mode.ToolTip1"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui59X_3Mode, CType(resources.GetObject("ui59X_3Mode.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'ui78V_LED
        '
        resources.ApplyResources(Me.ui78V_LED, "ui78V_LED")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui78V_LED, CType(resources.GetObject("ui78V_LED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui78V_LED.Name = "ui78V_LED"
        Me.ui78V_LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.UnDefined
        Me.uiToolTipController.SetTitle(Me.ui78V_LED, resources.GetString("ui78V_LED.Title"))
        Me.uiToolTip.SetToolTip(Me.ui78V_LED, resources.GetString("ui78V_LED.ToolTip"))
        Me.uiToolTipController.SetToolTip(Me.ui78V_LED, resources.GetString("ui78V_LED.ToolTip1"))
    End Sub

End Class
