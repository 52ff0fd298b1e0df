Imports Basler.IXSATRO.CustomControls

Partial Public Class ProtectionSummary
    Inherits MainLibrary.BaseSettingsView

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ProtectionSummary))
        Me.ui66_1LED.ColumnNumber = 2
        Me.ui66_1LED.Name = "ui66_1LED"
        Me.ui66_1LED.SummaryLEDState = SummaryLEDState.SummaryLEDStates.Disabled
        Me.UiToolTipController.SetTitle(Me.ui66_1LED, resources.GetString("ui66_1LED.Title"))
        Me.uiToolTip.SetToolTip(Me.ui66_1LED, resources.GetString("ui66_1LED.ToolTip"))
        Me.UiToolTipController.SetToolTip(Me.ui66_1LED, resources.GetString("ui66_1LED.ToolTip1"))
        Me.UiToolTipController.SetToolTipIconType(Me.ui66_1LED, CType(resources.GetObject("ui66_1LED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.uiCurrentDifferentialGroup, "uiCurrentDifferentialGroup")
        Me.UiToolTipController.SetAllowHtmlText(Me.uiCurrentDifferentialGroup, CType(resources.GetObject("uiCurrentDifferentialGroup.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiCurrentDifferentialGroup.ColumnNumber = 2
        Me.uiCurrentDifferentialGroup.Controls.Add(Me.TableLayoutPanel6)
        Me.uiCurrentDifferentialGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiCurrentDifferentialGroup.Name = "uiCurrentDifferentialGroup"
        Me.uiCurrentDifferentialGroup.TabStop = False
        Me.UiToolTipController.SetTitle(Me.uiCurrentDifferentialGroup, resources.GetString("uiCurrentDifferentialGroup.Title"))
        Me.uiToolTip.SetToolTip(Me.uiCurrentDifferentialGroup, resources.GetString("uiCurrentDifferentialGroup.ToolTip"))
        Me.UiToolTipController.SetToolTip(Me.uiCurrentDifferentialGroup, resources.GetString("uiCurrentDifferentialGroup.ToolTip1"))
        Me.UiToolTipController.SetToolTipIconType(Me.uiCurrentDifferentialGroup, CType(resources.GetObject("uiCurrentDifferentialGroup.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.TableLayoutPanel6, "TableLayoutPanel6")
        Me.UiToolTipController.SetAllowHtmlText(Me.TableLayoutPanel6, CType(resources.GetObject("TableLayoutPanel6.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.TableLayoutPanel6.Controls.Add(Me.ui87N_2LED, 0, 3)
        Me.TableLayoutPanel6.Controls.Add(Me.ui87_1LED, 0, 1)
        Me.TableLayoutPanel6.Controls.Add(Me.ui87_1Mode, 1, 1)
        Me.TableLayoutPanel6.Controls.Add(Me.ui87N_1LED, 0, 2)
        Me.TableLayoutPanel6.Controls.Add(Me.BaslerResizingLabel1, 1, 0)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.UiToolTipController.SetTitle(Me.TableLayoutPanel6, resources.GetString("TableLayoutPanel6.Title"))
        Me.uiToolTip.SetToolTip(Me.TableLayoutPanel6, resources.GetString("TableLayoutPanel6.ToolTip"))
        Me.UiToolTipController.SetToolTip(Me.TableLayoutPanel6, resources.GetString("TableLayoutPanel6.ToolTip1"))
        Me.UiToolTipController.SetToolTipIconType(Me.TableLayoutPanel6, CType(resources.GetObject("TableLayoutPanel6.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui87N_2LED, "ui87N_2LED")
        Me.UiToolTipController.SetAllowHtmlText(Me.ui87N_2LED, CType(resources.GetObject("ui87N_2LED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui87N_2LED.Name = "ui87N_2LED"
        Me.ui87N_2LED.SummaryLEDState = SummaryLEDState.SummaryLEDStates.Disabled
        Me.UiToolTipController.SetTitle(Me.ui87N_2LED, resources.GetString("ui87N_2LED.Title"))
        Me.uiToolTip.SetToolTip(Me.ui87N_2LED, resources.GetString("ui87N_2LED.ToolTip"))
        Me.UiToolTipController.SetToolTip(Me.ui87N_2LED, resources.GetString("ui87N_2LED.ToolTip1"))
        Me.UiToolTipController.SetToolTipIconType(Me.ui87N_2LED, CType(resources.GetObject("ui87N_2LED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui87_1LED, "ui87_1LED")
        Me.UiToolTipController.SetAllowHtmlText(Me.ui87_1LED, CType(resources.GetObject("ui87_1LED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui87_1LED.Name = "ui87_1LED"
        Me.ui87_1LED.SummaryLEDState = SummaryLEDState.SummaryLEDStates.Disabled
        Me.UiToolTipController.SetTitle(Me.ui87_1LED, resources.GetString("ui87_1LED.Title"))
        Me.uiToolTip.SetToolTip(Me.ui87_1LED, resources.GetString("ui87_1LED.ToolTip"))
        Me.UiToolTipController.SetToolTip(Me.ui87_1LED, resources.GetString("ui87_1LED.ToolTip1"))
        Me.UiToolTipController.SetToolTipIconType(Me.ui87_1LED, CType(resources.GetObject("ui87_1LED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui87_1Mode, "ui87_1Mode")
        Me.UiToolTipController.SetAllowHtmlText(Me.ui87_1Mode, CType(resources.GetObject("ui87_1Mode.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui87_1Mode.ColumnNumber = 2
        Me.ui87_1Mode.Name = "ui87_1Mode"
        Me.UiToolTipController.SetTitle(Me.ui87_1Mode, resources.GetString("ui87_1Mode.Title"))
        Me.uiToolTip.SetToolTip(Me.ui87_1Mode, resources.GetString("ui87_1Mode.ToolTip"))
        Me.UiToolTipController.SetToolTip(Me.ui87_1Mode, resources.GetString("ui87_1Mode.ToolTip1"))
        Me.UiToolTipController.SetToolTipIconType(Me.ui87_1Mode, CType(resources.GetObject("ui87_1Mode.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui87N_1LED, "ui87N_1LED")
        Me.UiToolTipController.SetAllowHtmlText(Me.ui87N_1LED, CType(resources.GetObject("ui87N_1LED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui87N_1LED.Name = "ui87N_1LED"
        Me.ui87N_1LED.SummaryLEDState = SummaryLEDState.SummaryLEDStates.Disabled
        Me.UiToolTipController.SetTitle(Me.ui87N_1LED, resources.GetString("ui87N_1LED.Title"))
        Me.uiToolTip.SetToolTip(Me.ui87N_1LED, resources.GetString("ui87N_1LED.ToolTip"))
        Me.UiToolTipController.SetToolTip(Me.ui87N_1LED, resources.GetString("ui87N_1LED.ToolTip1"))
        Me.UiToolTipController.SetToolTipIconType(Me.ui87N_1LED, CType(resources.GetObject("ui87N_1LED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.BaslerResizingLabel1, "BaslerResizingLabel1")
        Me.UiToolTipController.SetAllowHtmlText(Me.BaslerResizingLabel1, CType(resources.GetObject("BaslerResizingLabel1.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.BaslerResizingLabel1.ColumnNumber = 2
        Me.BaslerResizingLabel1.Name = "BaslerResizingLabel1"
        Me.UiToolTipController.SetTitle(Me.BaslerResizingLabel1, resources.GetString("BaslerResizingLabel1.Title"))
        Me.uiToolTip.SetToolTip(Me.BaslerResizingLabel1, resources.GetString("BaslerResizingLabel1.ToolTip"))
        Me.UiToolTipController.SetToolTip(Me.BaslerResizingLabel1, resources.GetString("BaslerResizingLabel1.ToolTip1"))
        Me.UiToolTipController.SetToolTipIconType(Me.BaslerResizingLabel1, CType(resources.GetObject("BaslerResizingLabel1.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.uiPowerGroup, "uiPowerGroup")
        Me.UiToolTipController.SetAllowHtmlText(Me.uiPowerGroup, CType(resources.GetObject("uiPowerGroup.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiPowerGroup.ColumnNumber = 2
        Me.uiPowerGroup.Controls.Add(Me.TableLayoutPanel4)
        Me.uiPowerGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiPowerGroup.Name = "uiPowerGroup"
        Me.uiPowerGroup.TabStop = False
        Me.UiToolTipController.SetTitle(Me.uiPowerGroup, resources.GetString("uiPowerGroup.Title"))
        Me.uiToolTip.SetToolTip(Me.uiPowerGroup, resources.GetString("uiPowerGroup.ToolTip"))
        Me.UiToolTipController.SetToolTip(Me.uiPowerGroup, resources.GetString("uiPowerGroup.ToolTip1"))
        Me.UiToolTipController.SetToolTipIconType(Me.uiPowerGroup, CType(resources.GetObject("uiPowerGroup.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.TableLayoutPanel4, "TableLayoutPanel4")
        Me.UiToolTipController.SetAllowHtmlText(Me.TableLayoutPanel4, CType(resources.GetObject("TableLayoutPanel4.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.TableLayoutPanel4.Controls.Add(Me.ui40QLED, 2, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.ui32_2Mode, 1, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.ui55LED, 0, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.ui32_1Mode, 1, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.ui32_2LED, 0, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.ui32_1LED, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.uiPowerMode1, 1, 0)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.UiToolTipController.SetTitle(Me.TableLayoutPanel4, resources.GetString("TableLayoutPanel4.Title"))
        Me.uiToolTip.SetToolTip(Me.TableLayoutPanel4, resources.GetString("TableLayoutPanel4.ToolTip"))
        Me.UiToolTipController.SetToolTip(Me.TableLayoutPanel4, resources.GetString("TableLayoutPanel4.ToolTip1"))
        Me.UiToolTipController.SetToolTipIconType(Me.TableLayoutPanel4, CType(resources.GetObject("TableLayoutPanel4.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui40QLED, "ui40QLED")
        Me.UiToolTipController.SetAllowHtmlText(Me.ui40QLED, CType(resources.GetObject("ui40QLED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui40QLED.Name = "ui40QLED"
        Me.ui40QLED.SummaryLEDState = SummaryLEDState.SummaryLEDStates.Disabled
        Me.UiToolTipController.SetTitle(Me.ui40QLED, resources.GetString("ui40QLED.Title"))
        Me.uiToolTip.SetToolTip(Me.ui40QLED, resources.GetString("ui40QLED.ToolTip"))
        Me.UiToolTipController.SetToolTip(Me.ui40QLED, resources.GetString("ui40QLED.ToolTip1"))
        Me.UiToolTipController.SetToolTipIconType(Me.ui40QLED, CType(resources.GetObject("ui40QLED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui32_2Mode, "ui32_2Mode")
        Me.UiToolTipController.SetAllowHtmlText(Me.ui32_2Mode, CType(resources.GetObject("ui32_2Mode.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui32_2Mode.ColumnNumber = 2
        Me.ui32_2Mode.Name = "ui32_2Mode"
        Me.UiToolTipController.SetTitle(Me.ui32_2Mode, resources.GetString("ui32_2Mode.Title"))
        Me.uiToolTip.SetToolTip(Me.ui32_2Mode, resources.GetString("ui32_2Mode.ToolTip"))
        Me.UiToolTipController.SetToolTip(Me.ui32_2Mode, resources.GetString("ui32_2Mode.ToolTip1"))
        Me.UiToolTipController.SetToolTipIconType(Me.ui32_2Mode, CType(resources.GetObject("ui32_2Mode.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui55LED, "ui55LED")
        Me.UiToolTipController.SetAllowHtmlText(Me.ui55LED, CType(resources.GetObject("ui55LED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui55LED.Name = "ui55LED"
        Me.ui55LED.SummaryLEDState = SummaryLEDState.SummaryLEDStates.Disabled
        Me.UiToolTipController.SetTitle(Me.ui55LED, resources.GetString("ui55LED.Title"))
        Me.uiToolTip.SetToolTip(Me.ui55LED, resources.GetString("ui55LED.ToolTip"))
        Me.UiToolTipController.SetToolTip(Me.ui55LED, resources.GetString("ui55LED.ToolTip1"))
        Me.UiToolTipController.SetToolTipIconType(Me.ui55LED, CType(resources.GetObject("ui55LED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui32_1Mode, "ui32_1Mode")
        Me.UiToolTipController.SetAllowHtmlText(Me.ui32_1Mode, CType(resources.GetObject("ui32_1Mode.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui32_1Mode.ColumnNumber = 2
        Me.ui32_1Mode.Name = "ui32_1Mode"
        Me.UiToolTipController.SetTitle(Me.ui32_1Mode, resources.GetString("ui32_1Mode.Title"))
        Me.uiToolTip.SetToolTip(Me.ui32_1Mode, resources.GetString("ui32_1Mode.ToolTip"))
        Me.UiToolTipController.SetToolTip(Me.ui32_1Mode, resources.GetString("ui32_1Mode.ToolTip1"))
        Me.UiToolTipController.SetToolTipIconType(Me.ui32_1Mode, CType(resources.GetObject("ui32_1Mode.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui32_2LED, "ui32_2LED")
        Me.UiToolTipController.SetAllowHtmlText(Me.ui32_2LED, CType(resources.GetObject("ui32_2LED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui32_2LED.Name = "ui32_2LED"
        Me.ui32_2LED.SummaryLEDState = SummaryLEDState.SummaryLEDStates.Disabled
        Me.UiToolTipController.SetTitle(Me.ui32_2LED, resources.GetString("ui32_2LED.Title"))
        Me.uiToolTip.SetToolTip(Me.ui32_2LED, resources.GetString("ui32_2LED.ToolTip"))
        Me.UiToolTipController.SetToolTip(Me.ui32_2LED, resources.GetString("ui32_2LED.ToolTip1"))
        Me.UiToolTipController.SetToolTipIconType(Me.ui32_2LED, CType(resources.GetObject("ui32_2LED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui32_1LED, "ui32_1LED")
        Me.UiToolTipController.SetAllowHtmlText(Me.ui32_1LED, CType(resources.GetObject("ui32_1LED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui32_1LED.Name = "ui32_1LED"
        Me.ui32_1LED.SummaryLEDState = SummaryLEDState.SummaryLEDStates.Disabled
        Me.UiToolTipController.SetTitle(Me.ui32_1LED, resources.GetString("ui32_1LED.Title"))
        Me.uiToolTip.SetToolTip(Me.ui32_1LED, resources.GetString("ui32_1LED.ToolTip"))
        Me.UiToolTipController.SetToolTip(Me.ui32_1LED, resources.GetString("ui32_1LED.ToolTip1"))
        Me.UiToolTipController.SetToolTipIconType(Me.ui32_1LED, CType(resources.GetObject("ui32_1LED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.uiPowerMode1, "uiPowerMode1")
        Me.UiToolTipController.SetAllowHtmlText(Me.uiPowerMode1, CType(resources.GetObject("uiPowerMode1.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiPowerMode1.ColumnNumber = 2
        Me.uiPowerMode1.Name = "uiPowerMode1"
        Me.UiToolTipController.SetTitle(Me.uiPowerMode1, resources.GetString("uiPowerMode1.Title"))
        Me.uiToolTip.SetToolTip(Me.uiPowerMode1, resources.GetString("uiPowerMode1.ToolTip"))
        Me.UiToolTipController.SetToolTip(Me.uiPowerMode1, resources.GetString("uiPowerMode1.ToolTip1"))
        Me.UiToolTipController.SetToolTipIconType(Me.uiPowerMode1, CType(resources.GetObject("uiPowerMode1.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.uiCurrentGroup, "uiCurrentGroup")
        Me.UiToolTipController.SetAllowHtmlText(Me.uiCurrentGroup, CType(resources.GetObject("uiCurrentGroup.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiCurrentGroup.Controls.Add(Me.TableLayoutPanel19)
        Me.uiCurrentGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiCurrentGroup.Name = "uiCurrentGroup"
        Me.uiCurrentGroup.TabStop = False
        Me.UiToolTipController.SetTitle(Me.uiCurrentGroup, resources.GetString("uiCurrentGroup.Title"))
        Me.uiToolTip.SetToolTip(Me.uiCurrentGroup, resources.GetString("uiCurrentGroup.ToolTip"))
        Me.UiToolTipController.SetToolTip(Me.uiCurrentGroup, resources.GetString("uiCurrentGroup.ToolTip1"))
        Me.UiToolTipController.SetToolTipIconType(Me.uiCurrentGroup, CType(resources.GetObject("uiCurrentGroup.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.TableLayoutPanel19, "TableLayoutPanel19")
        Me.UiToolTipController.SetAllowHtmlText(Me.TableLayoutPanel19, CType(resources.GetObject("TableLayoutPanel19.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.TableLayoutPanel19.Controls.Add(Me.ui51_9Mode, 3, 9)
        Me.TableLayoutPanel19.Controls.Add(Me.ui51_9LED, 2, 9)
        Me.TableLayoutPanel19.Controls.Add(Me.uiCurrentMode1, 1, 0)
        Me.TableLayoutPanel19.Controls.Add(Me.ui37_1Mode, 1, 10)
        Me.TableLayoutPanel19.Controls.Add(Me.ui51_8Mode, 3, 8)
        Me.TableLayoutPanel19.Controls.Add(Me.ui51_8LED, 2, 8)
        Me.TableLayoutPanel19.Controls.Add(Me.ui50_1LED, 0, 1)
        Me.TableLayoutPanel19.Controls.Add(Me.ui51_7LED, 2, 7)
        Me.TableLayoutPanel19.Controls.Add(Me.ui51_7Mode, 3, 7)
        Me.TableLayoutPanel19.Controls.Add(Me.uiCurrentMode2, 3, 0)
        Me.TableLayoutPanel19.Controls.Add(Me.ui50_9Mode, 1, 9)
        Me.TableLayoutPanel19.Controls.Add(Me.ui51_6LED, 2, 6)
        Me.TableLayoutPanel19.Controls.Add(Me.ui51_6Mode, 3, 6)
        Me.TableLayoutPanel19.Controls.Add(Me.ui50_1Mode, 1, 1)
        Me.TableLayoutPanel19.Controls.Add(Me.ui51_5LED, 2, 5)
        Me.TableLayoutPanel19.Controls.Add(Me.ui51_5Mode, 3, 5)
        Me.TableLayoutPanel19.Controls.Add(Me.ui51_1Mode, 3, 1)
        Me.TableLayoutPanel19.Controls.Add(Me.ui51_4LED, 2, 4)
        Me.TableLayoutPanel19.Controls.Add(Me.ui51_4Mode, 3, 4)
        Me.TableLayoutPanel19.Controls.Add(Me.ui51_2Mode, 3, 2)
        Me.TableLayoutPanel19.Controls.Add(Me.ui51_3Mode, 3, 3)
        Me.TableLayoutPanel19.Controls.Add(Me.ui50_2LED, 0, 2)
        Me.TableLayoutPanel19.Controls.Add(Me.ui51_3LED, 2, 3)
        Me.TableLayoutPanel19.Controls.Add(Me.ui50_8Mode, 1, 8)
        Me.TableLayoutPanel19.Controls.Add(Me.ui50_3LED, 0, 3)
        Me.TableLayoutPanel19.Controls.Add(Me.ui50_7Mode, 1, 7)
        Me.TableLayoutPanel19.Controls.Add(Me.ui50_4LED, 0, 4)
        Me.TableLayoutPanel19.Controls.Add(Me.ui51_2LED, 2, 2)
        Me.TableLayoutPanel19.Controls.Add(Me.ui50_6Mode, 1, 6)
        Me.TableLayoutPanel19.Controls.Add(Me.ui50_9LED, 0, 9)
        Me.TableLayoutPanel19.Controls.Add(Me.ui50_5Mode, 1, 5)
        Me.TableLayoutPanel19.Controls.Add(Me.ui37_1LED, 0, 10)
        Me.TableLayoutPanel19.Controls.Add(Me.ui51_1LED, 2, 1)
        Me.TableLayoutPanel19.Controls.Add(Me.ui50_4Mode, 1, 4)
        Me.TableLayoutPanel19.Controls.Add(Me.ui50_5LED, 0, 5)
        Me.TableLayoutPanel19.Controls.Add(Me.ui50_3Mode, 1, 3)
        Me.TableLayoutPanel19.Controls.Add(Me.ui50_2Mode, 1, 2)
        Me.TableLayoutPanel19.Controls.Add(Me.ui50_6LED, 0, 6)
        Me.TableLayoutPanel19.Controls.Add(Me.ui50_7LED, 0, 7)
        Me.TableLayoutPanel19.Controls.Add(Me.ui50_8LED, 0, 8)
        Me.TableLayoutPanel19.Name = "TableLayoutPanel19"
        Me.UiToolTipController.SetTitle(Me.TableLayoutPanel19, resources.GetString("TableLayoutPanel19.Title"))
        Me.uiToolTip.SetToolTip(Me.TableLayoutPanel19, resources.GetString("TableLayoutPanel19.ToolTip"))
        Me.UiToolTipController.SetToolTip(Me.TableLayoutPanel19, resources.GetString("TableLayoutPanel19.ToolTip1"))
        Me.UiToolTipController.SetToolTipIconType(Me.TableLayoutPanel19, CType(resources.GetObject("TableLayoutPanel19.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui51_9Mode, "ui51_9Mode")
        Me.UiToolTipController.SetAllowHtmlText(Me.ui51_9Mode, CType(resources.GetObject("ui51_9Mode.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui51_9Mode.ColumnNumber = 2
        Me.ui51_9Mode.Name = "ui51_9Mode"
        Me.UiToolTipController.SetTitle(Me.ui51_9Mode, resources.GetString("ui51_9Mode.Title"))
        Me.uiToolTip.SetToolTip(Me.ui51_9Mode, resources.GetString("ui51_9Mode.ToolTip"))
        Me.UiToolTipController.SetToolTip(Me.ui51_9Mode, resources.GetString("ui51_9Mode.ToolTip1"))
        Me.UiToolTipController.SetToolTipIconType(Me.ui51_9Mode, CType(resources.GetObject("ui51_9Mode.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui51_9LED, "ui51_9LED")
        Me.UiToolTipController.SetAllowHtmlText(Me.ui51_9LED, CType(resources.GetObject("ui51_9LED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui51_9LED.Name = "ui51_9LED"
        Me.ui51_9LED.SummaryLEDState = SummaryLEDState.SummaryLEDStates.Disabled
        Me.UiToolTipController.SetTitle(Me.ui51_9LED, resources.GetString("ui51_9LED.Title"))
        Me.uiToolTip.SetToolTip(Me.ui51_9LED, resources.GetString("ui51_9LED.ToolTip"))
        Me.UiToolTipController.SetToolTip(Me.ui51_9LED, resources.GetString("ui51_9LED.ToolTip1"))
        Me.UiToolTipController.SetToolTipIconType(Me.ui51_9LED, CType(resources.GetObject("ui51_9LED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.uiCurrentMode1, "uiCurrentMode1")
        Me.UiToolTipController.SetAllowHtmlText(Me.uiCurrentMode1, CType(resources.GetObject("uiCurrentMode1.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiCurrentMode1.ColumnNumber = 2
        Me.uiCurrentMode1.Name = "uiCurrentMode1"
        Me.UiToolTipController.SetTitle(Me.uiCurrentMode1, resources.GetString("uiCurrentMode1.Title"))
        Me.uiToolTip.SetToolTip(Me.uiCurrentMode1, resources.GetString("uiCurrentMode1.ToolTip"))
        Me.UiToolTipController.SetToolTip(Me.uiCurrentMode1, resources.GetString("uiCurrentMode1.ToolTip1"))
        Me.UiToolTipController.SetToolTipIconType(Me.uiCurrentMode1, CType(resources.GetObject("uiCurrentMode1.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui37_1Mode, "ui37_1Mode")
        Me.UiToolTipController.SetAllowHtmlText(Me.ui37_1Mode, CType(resources.GetObject("ui37_1Mode.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui37_1Mode.ColumnNumber = 2
        Me.ui37_1Mode.Name = "ui37_1Mode"
        Me.UiToolTipController.SetTitle(Me.ui37_1Mode, resources.GetString("ui37_1Mode.Title"))
        Me.uiToolTip.SetToolTip(Me.ui37_1Mode, resources.GetString("ui37_1Mode.ToolTip"))
        Me.UiToolTipController.SetToolTip(Me.ui37_1Mode, resources.GetString("ui37_1Mode.ToolTip1"))
        Me.UiToolTipController.SetToolTipIconType(Me.ui37_1Mode, CType(resources.GetObject("ui37_1Mode.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui51_8Mode, "ui51_8Mode")
        Me.UiToolTipController.SetAllowHtmlText(Me.ui51_8Mode, CType(resources.GetObject("ui51_8Mode.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui51_8Mode.ColumnNumber = 2
        Me.ui51_8Mode.Name = "ui51_8Mode"
        Me.UiToolTipController.SetTitle(Me.ui51_8Mode, resources.GetString("ui51_8Mode.Title"))
        Me.uiToolTip.SetToolTip(Me.ui51_8Mode, resources.GetString("ui51_8Mode.ToolTip"))
        Me.UiToolTipController.SetToolTip(Me.ui51_8Mode, resources.GetString("ui51_8Mode.ToolTip1"))
        Me.UiToolTipController.SetToolTipIconType(Me.ui51_8Mode, CType(resources.GetObject("ui51_8Mode.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui51_8LED, "ui51_8LED")
        Me.UiToolTipController.SetAllowHtmlText(Me.ui51_8LED, CType(resources.GetObject("ui51_8LED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui51_8LED.Name = "ui51_8LED"
        Me.ui51_8LED.SummaryLEDState = SummaryLEDState.SummaryLEDStates.Disabled
        Me.UiToolTipController.SetTitle(Me.ui51_8LED, resources.GetString("ui51_8LED.Title"))
        Me.uiToolTip.SetToolTip(Me.ui51_8LED, resources.GetString("ui51_8LED.ToolTip"))
        Me.UiToolTipController.SetToolTip(Me.ui51_8LED, resources.GetString("ui51_8LED.ToolTip1"))
        Me.UiToolTipController.SetToolTipIconType(Me.ui51_8LED, CType(resources.GetObject("ui51_8LED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui50_1LED, "ui50_1LED")
        Me.UiToolTipController.SetAllowHtmlText(Me.ui50_1LED, CType(resources.GetObject("ui50_1LED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui50_1LED.Name = "ui50_1LED"
        Me.ui50_1LED.SummaryLEDState = SummaryLEDState.SummaryLEDStates.Disabled
        Me.UiToolTipController.SetTitle(Me.ui50_1LED, resources.GetString("ui50_1LED.Title"))
        Me.uiToolTip.SetToolTip(Me.ui50_1LED, resources.GetString("ui50_1LED.ToolTip"))
        Me.UiToolTipController.SetToolTip(Me.ui50_1LED, resources.GetString("ui50_1LED.ToolTip1"))
        Me.UiToolTipController.SetToolTipIconType(Me.ui50_1LED, CType(resources.GetObject("ui50_1LED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui51_7LED, "ui51_7LED")
        Me.UiToolTipController.SetAllowHtmlText(Me.ui51_7LED, CType(resources.GetObject("ui51_7LED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui51_7LED.Name = "ui51_7LED"
        Me.ui51_7LED.SummaryLEDState = SummaryLEDState.SummaryLEDStates.Disabled
        Me.UiToolTipController.SetTitle(Me.ui51_7LED, resources.GetString("ui51_7LED.Title"))
        Me.uiToolTip.SetToolTip(Me.ui51_7LED, resources.GetString("ui51_7LED.ToolTip"))
        Me.UiToolTipController.SetToolTip(Me.ui51_7LED, resources.GetString("ui51_7LED.ToolTip1"))
        Me.UiToolTipController.SetToolTipIconType(Me.ui51_7LED, CType(resources.GetObject("ui51_7LED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui51_7Mode, "ui51_7Mode")
        Me.UiToolTipController.SetAllowHtmlText(Me.ui51_7Mode, CType(resources.GetObject("ui51_7Mode.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui51_7Mode.ColumnNumber = 2
        Me.ui51_7Mode.Name = "ui51_7Mode"
        Me.UiToolTipController.SetTitle(Me.ui51_7Mode, resources.GetString("ui51_7Mode.Title"))
        Me.uiToolTip.SetToolTip(Me.ui51_7Mode, resources.GetString("ui51_7Mode.ToolTip"))
        Me.UiToolTipController.SetToolTip(Me.ui51_7Mode, resources.GetString("ui51_7Mode.ToolTip1"))
        Me.UiToolTipController.SetToolTipIconType(Me.ui51_7Mode, CType(resources.GetObject("ui51_7Mode.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.uiCurrentMode2, "uiCurrentMode2")
        Me.UiToolTipController.SetAllowHtmlText(Me.uiCurrentMode2, CType(resources.GetObject("uiCurrentMode2.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiCurrentMode2.ColumnNumber = 2
        Me.uiCurrentMode2.Name = "uiCurrentMode2"
        Me.UiToolTipController.SetTitle(Me.uiCurrentMode2, resources.GetString("uiCurrentMode2.Title"))
        Me.uiToolTip.SetToolTip(Me.uiCurrentMode2, resources.GetString("uiCurrentMode2.ToolTip"))
        Me.UiToolTipController.SetToolTip(Me.uiCurrentMode2, resources.GetString("uiCurrentMode2.ToolTip1"))
        Me.UiToolTipController.SetToolTipIconType(Me.uiCurrentMode2, CType(resources.GetObject("uiCurrentMode2.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui50_9Mode, "ui50_9Mode")
        Me.UiToolTipController.SetAllowHtmlText(Me.ui50_9Mode, CType(resources.GetObject("ui50_9Mode.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui50_9Mode.ColumnNumber = 2
        Me.ui50_9Mode.Name = "ui50_9Mode"
        Me.UiToolTipController.SetTitle(Me.ui50_9Mode, resources.GetString("ui50_9Mode.Title"))
        Me.uiToolTip.SetToolTip(Me.ui50_9Mode, resources.GetString("ui50_9Mode.ToolTip"))
        Me.UiToolTipController.SetToolTip(Me.ui50_9Mode, resources.GetString("ui50_9Mode.ToolTip1"))
        Me.UiToolTipController.SetToolTipIconType(Me.ui50_9Mode, CType(resources.GetObject("ui50_9Mode.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui51_6LED, "ui51_6LED")
        Me.UiToolTipController.SetAllowHtmlText(Me.ui51_6LED, CType(resources.GetObject("ui51_6LED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui51_6LED.Name = "ui51_6LED"
        Me.ui51_6LED.SummaryLEDState = SummaryLEDState.SummaryLEDStates.Disabled
        Me.UiToolTipController.SetTitle(Me.ui51_6LED, resources.GetString("ui51_6LED.Title"))
        Me.uiToolTip.SetToolTip(Me.ui51_6LED, resources.GetString("ui51_6LED.ToolTip"))
        Me.UiToolTipController.SetToolTip(Me.ui51_6LED, resources.GetString("ui51_6LED.ToolTip1"))
        Me.UiToolTipController.SetToolTipIconType(Me.ui51_6LED, CType(resources.GetObject("ui51_6LED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui51_6Mode, "ui51_6Mode")
        Me.UiToolTipController.SetAllowHtmlText(Me.ui51_6Mode, CType(resources.GetObject("ui51_6Mode.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui51_6Mode.ColumnNumber = 2
        Me.ui51_6Mode.Name = "ui51_6Mode"
        Me.UiToolTipController.SetTitle(Me.ui51_6Mode, resources.GetString("ui51_6Mode.Title"))
        Me.uiToolTip.SetToolTip(Me.ui51_6Mode, resources.GetString("ui51_6Mode.ToolTip"))
        Me.UiToolTipController.SetToolTip(Me.ui51_6Mode, resources.GetString("ui51_6Mode.ToolTip1"))
        Me.UiToolTipController.SetToolTipIconType(Me.ui51_6Mode, CType(resources.GetObject("ui51_6Mode.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui50_1Mode, "ui50_1Mode")
        Me.UiToolTipController.SetAllowHtmlText(Me.ui50_1Mode, CType(resources.GetObject("ui50_1Mode.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui50_1Mode.ColumnNumber = 2
        Me.ui50_1Mode.Name = "ui50_1Mode"
        Me.UiToolTipController.SetTitle(Me.ui50_1Mode, resources.GetString("ui50_1Mode.Title"))
        Me.uiToolTip.SetToolTip(Me.ui50_1Mode, resources.GetString("ui50_1Mode.ToolTip"))
        Me.UiToolTipController.SetToolTip(Me.ui50_1Mode, resources.GetString("ui50_1Mode.ToolTip1"))
        Me.UiToolTipController.SetToolTipIconType(Me.ui50_1Mode, CType(resources.GetObject("ui50_1Mode.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui51_5LED, "ui51_5LED")
        Me.UiToolTipController.SetAllowHtmlText(Me.ui51_5LED, CType(resources.GetObject("ui51_5LED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui51_5LED.Name = "ui51_5LED"
        Me.ui51_5LED.SummaryLEDState = SummaryLEDState.SummaryLEDStates.Disabled
        Me.UiToolTipController.SetTitle(Me.ui51_5LED, resources.GetString("ui51_5LED.Title"))
        Me.uiToolTip.SetToolTip(Me.ui51_5LED, resources.GetString("ui51_5LED.ToolTip"))
        Me.UiToolTipController.SetToolTip(Me.ui51_5LED, resources.GetString("ui51_5LED.ToolTip1"))
        Me.UiToolTipController.SetToolTipIconType(Me.ui51_5LED, CType(resources.GetObject("ui51_5LED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui51_5Mode, "ui51_5Mode")
        Me.UiToolTipController.SetAllowHtmlText(Me.ui51_5Mode, CType(resources.GetObject("ui51_5Mode.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui51_5Mode.ColumnNumber = 2
        Me.ui51_5Mode.Name = "ui51_5Mode"
        Me.UiToolTipController.SetTitle(Me.ui51_5Mode, resources.GetString("ui51_5Mode.Title"))
        Me.uiToolTip.SetToolTip(Me.ui51_5Mode, resources.GetString("ui51_5Mode.ToolTip"))
        Me.UiToolTipController.SetToolTip(Me.ui51_5Mode, resources.GetString("ui51_5Mode.ToolTip1"))
        Me.UiToolTipController.SetToolTipIconType(Me.ui51_5Mode, CType(resources.GetObject("ui51_5Mode.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui51_1Mode, "ui51_1Mode")
        Me.UiToolTipController.SetAllowHtmlText(Me.ui51_1Mode, CType(resources.GetObject("ui51_1Mode.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui51_1Mode.ColumnNumber = 2
        Me.ui51_1Mode.Name = "ui51_1Mode"
        Me.UiToolTipController.SetTitle(Me.ui51_1Mode, resources.GetString("ui51_1Mode.Title"))
        Me.uiToolTip.SetToolTip(Me.ui51_1Mode, resources.GetString("ui51_1Mode.ToolTip"))
        Me.UiToolTipController.SetToolTip(Me.ui51_1Mode, resources.GetString("ui51_1Mode.ToolTip1"))
        Me.UiToolTipController.SetToolTipIconType(Me.ui51_1Mode, CType(resources.GetObject("ui51_1Mode.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui51_4LED, "ui51_4LED")
        Me.UiToolTipController.SetAllowHtmlText(Me.ui51_4LED, CType(resources.GetObject("ui51_4LED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui51_4LED.Name = "ui51_4LED"
        Me.ui51_4LED.SummaryLEDState = SummaryLEDState.SummaryLEDStates.Disabled
        Me.UiToolTipController.SetTitle(Me.ui51_4LED, resources.GetString("ui51_4LED.Title"))
        Me.uiToolTip.SetToolTip(Me.ui51_4LED, resources.GetString("ui51_4LED.ToolTip"))
        Me.UiToolTipController.SetToolTip(Me.ui51_4LED, resources.GetString("ui51_4LED.ToolTip1"))
        Me.UiToolTipController.SetToolTipIconType(Me.ui51_4LED, CType(resources.GetObject("ui51_4LED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui51_4Mode, "ui51_4Mode")
        Me.UiToolTipController.SetAllowHtmlText(Me.ui51_4Mode, CType(resources.GetObject("ui51_4Mode.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui51_4Mode.ColumnNumber = 2
        Me.ui51_4Mode.Name = "ui51_4Mode"
        Me.UiToolTipController.SetTitle(Me.ui51_4Mode, resources.GetString("ui51_4Mode.Title"))
        Me.uiToolTip.SetToolTip(Me.ui51_4Mode, resources.GetString("ui51_4Mode.ToolTip"))
        Me.UiToolTipController.SetToolTip(Me.ui51_4Mode, resources.GetString("ui51_4Mode.ToolTip1"))
        Me.UiToolTipController.SetToolTipIconType(Me.ui51_4Mode, CType(resources.GetObject("ui51_4Mode.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui51_2Mode, "ui51_2Mode")
        Me.UiToolTipController.SetAllowHtmlText(Me.ui51_2Mode, CType(resources.GetObject("ui51_2Mode.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui51_2Mode.ColumnNumber = 2
        Me.ui51_2Mode.Name = "ui51_2Mode"
        Me.UiToolTipController.SetTitle(Me.ui51_2Mode, resources.GetString("ui51_2Mode.Title"))
        Me.uiToolTip.SetToolTip(Me.ui51_2Mode, resources.GetString("ui51_2Mode.ToolTip"))
        Me.UiToolTipController.SetToolTip(Me.ui51_2Mode, resources.GetString("ui51_2Mode.ToolTip1"))
        Me.UiToolTipController.SetToolTipIconType(Me.ui51_2Mode, CType(resources.GetObject("ui51_2Mode.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui51_3Mode, "ui51_3Mode")
        Me.UiToolTipController.SetAllowHtmlText(Me.ui51_3Mode, CType(resources.GetObject("ui51_3Mode.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui51_3Mode.ColumnNumber = 2
        Me.ui51_3Mode.Name = "ui51_3Mode"
        Me.UiToolTipController.SetTitle(Me.ui51_3Mode, resources.GetString("ui51_3Mode.Title"))
        Me.uiToolTip.SetToolTip(Me.ui51_3Mode, resources.GetString("ui51_3Mode.ToolTip"))
        Me.UiToolTipController.SetToolTip(Me.ui51_3Mode, resources.GetString("ui51_3Mode.ToolTip1"))
        Me.UiToolTipController.SetToolTipIconType(Me.ui51_3Mode, CType(resources.GetObject("ui51_3Mode.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui50_2LED, "ui50_2LED")
        Me.UiToolTipController.SetAllowHtmlText(Me.ui50_2LED, CType(resources.GetObject("ui50_2LED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui50_2LED.Name = "ui50_2LED"
        Me.ui50_2LED.SummaryLEDState = SummaryLEDState.SummaryLEDStates.Disabled
        Me.UiToolTipController.SetTitle(Me.ui50_2LED, resources.GetString("ui50_2LED.Title"))
        Me.uiToolTip.SetToolTip(Me.ui50_2LED, resources.GetString("ui50_2LED.ToolTip"))
        Me.UiToolTipController.SetToolTip(Me.ui50_2LED, resources.GetString("ui50_2LED.ToolTip1"))
        Me.UiToolTipController.SetToolTipIconType(Me.ui50_2LED, CType(resources.GetObject("ui50_2LED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui51_3LED, "ui51_3LED")
        Me.UiToolTipController.SetAllowHtmlText(Me.ui51_3LED, CType(resources.GetObject("ui51_3LED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui51_3LED.Name = "ui51_3LED"
        Me.ui51_3LED.SummaryLEDState = SummaryLEDState.SummaryLEDStates.Disabled
        Me.UiToolTipController.SetTitle(Me.ui51_3LED, resources.GetString("ui51_3LED.Title"))
        Me.uiToolTip.SetToolTip(Me.ui51_3LED, resources.GetString("ui51_3LED.ToolTip"))
        Me.UiToolTipController.SetToolTip(Me.ui51_3LED, resources.GetString("ui51_3LED.ToolTip1"))
        Me.UiToolTipController.SetToolTipIconType(Me.ui51_3LED, CType(resources.GetObject("ui51_3LED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui50_8Mode, "ui50_8Mode")
        Me.UiToolTipController.SetAllowHtmlText(Me.ui50_8Mode, CType(resources.GetObject("ui50_8Mode.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui50_8Mode.ColumnNumber = 2
        Me.ui50_8Mode.Name = "ui50_8Mode"
        Me.UiToolTipController.SetTitle(Me.ui50_8Mode, resources.GetString("ui50_8Mode.Title"))
        Me.uiToolTip.SetToolTip(Me.ui50_8Mode, resources.GetString("ui50_8Mode.ToolTip"))
        Me.UiToolTipController.SetToolTip(Me.ui50_8Mode, resources.GetString("ui50_8Mode.ToolTip1"))
        Me.UiToolTipController.SetToolTipIconType(Me.ui50_8Mode, CType(resources.GetObject("ui50_8Mode.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui50_3LED, "ui50_3LED")
        Me.UiToolTipController.SetAllowHtmlText(Me.ui50_3LED, CType(resources.GetObject("ui50_3LED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui50_3LED.Name = "ui50_3LED"
        Me.ui50_3LED.SummaryLEDState = SummaryLEDState.SummaryLEDStates.Disabled
        Me.UiToolTipController.SetTitle(Me.ui50_3LED, resources.GetString("ui50_3LED.Title"))
        Me.uiToolTip.SetToolTip(Me.ui50_3LED, resources.GetString("ui50_3LED.ToolTip"))
        Me.UiToolTipController.SetToolTip(Me.ui50_3LED, resources.GetString("ui50_3LED.ToolTip1"))
        Me.UiToolTipController.SetToolTipIconType(Me.ui50_3LED, CType(resources.GetObject("ui50_3LED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui50_7Mode, "ui50_7Mode")
        Me.UiToolTipController.SetAllowHtmlText(Me.ui50_7Mode, CType(resources.GetObject("ui50_7Mode.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui50_7Mode.ColumnNumber = 2
        Me.ui50_7Mode.Name = "ui50_7Mode"
        Me.UiToolTipController.SetTitle(Me.ui50_7Mode, resources.GetString("ui50_7Mode.Title"))
        Me.uiToolTip.SetToolTip(Me.ui50_7Mode, resources.GetString("ui50_7Mode.ToolTip"))
        Me.UiToolTipController.SetToolTip(Me.ui50_7Mode, resources.GetString("ui50_7Mode.ToolTip1"))
        Me.UiToolTipController.SetToolTipIconType(Me.ui50_7Mode, CType(resources.GetObject("ui50_7Mode.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui50_4LED, "ui50_4LED")
        Me.UiToolTipController.SetAllowHtmlText(Me.ui50_4LED, CType(resources.GetObject("ui50_4LED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui50_4LED.Name = "ui50_4LED"
        Me.ui50_4LED.SummaryLEDState = SummaryLEDState.SummaryLEDStates.Disabled
        Me.UiToolTipController.SetTitle(Me.ui50_4LED, resources.GetString("ui50_4LED.Title"))
        Me.uiToolTip.SetToolTip(Me.ui50_4LED, resources.GetString("ui50_4LED.ToolTip"))
        Me.UiToolTipController.SetToolTip(Me.ui50_4LED, resources.GetString("ui50_4LED.ToolTip1"))
        Me.UiToolTipController.SetToolTipIconType(Me.ui50_4LED, CType(resources.GetObject("ui50_4LED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui51_2LED, "ui51_2LED")
        Me.UiToolTipController.SetAllowHtmlText(Me.ui51_2LED, CType(resources.GetObject("ui51_2LED.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui51_2LED.Name = "ui51_2LED"
        Me.ui51_2LED.SummaryLEDState = SummaryLEDState.SummaryLEDStates.Disabled
        Me.UiToolTipController.SetTitle(Me.ui51_2LED, resources.GetString("ui51_2LED.Title"))
        Me.uiToolTip.SetToolTip(Me.ui51_2LED, resources.GetString("ui51_2LED.ToolTip"))
        Me.UiToolTipController.SetToolTip(Me.ui51_2LED, resources.GetString("ui51_2LED.ToolTip1"))
        Me.UiToolTipController.SetToolTipIconType(Me.ui51_2LED, CType(resources.GetObject("ui51_2LED.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        resources.ApplyResources(Me.ui50_6Mode, "ui50_6Mode")
        Me.UiToolTipController.SetAllowHtmlText(Me.ui50_6Mode, CType(resources.GetObject("ui50_6Mode.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
    End Sub

End Class
