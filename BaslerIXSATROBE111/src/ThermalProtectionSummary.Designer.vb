<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ThermalProtectionSummary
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ThermalProtectionSummary))
        Me.BaslerEnhancedPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.uiThermalGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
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
        Me.uiLegend1Group = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.uiLegend4 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiLegend1 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiLegend3 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiLegend2 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.BaslerTitle1 = New Basler.IXSATRO.CustomControls.BaslerTitle()
        Me.BaslerEnhancedPanel1.SuspendLayout()
        Me.uiThermalGroup.SuspendLayout()
        Me.TableLayoutPanel7.SuspendLayout()
        Me.uiLegend1Group.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'uiToolTipController
        '
        Me.uiToolTipController.Appearance.BackColor = CType(resources.GetObject("uiToolTipController.Appearance.BackColor"),System.Drawing.Color)
        Me.uiToolTipController.Appearance.BackColor2 = CType(resources.GetObject("uiToolTipController.Appearance.BackColor2"),System.Drawing.Color)
        Me.uiToolTipController.Appearance.BorderColor = CType(resources.GetObject("uiToolTipController.Appearance.BorderColor"),System.Drawing.Color)
        Me.uiToolTipController.Appearance.Font = CType(resources.GetObject("uiToolTipController.Appearance.Font"),System.Drawing.Font)
        Me.uiToolTipController.Appearance.ForeColor = CType(resources.GetObject("uiToolTipController.Appearance.ForeColor"),System.Drawing.Color)
        Me.uiToolTipController.Appearance.GradientMode = CType(resources.GetObject("uiToolTipController.Appearance.GradientMode"),System.Drawing.Drawing2D.LinearGradientMode)
        Me.uiToolTipController.Appearance.Options.UseBackColor = true
        Me.uiToolTipController.Appearance.Options.UseBorderColor = true
        Me.uiToolTipController.Appearance.Options.UseFont = true
        Me.uiToolTipController.Appearance.Options.UseForeColor = true
        Me.uiToolTipController.AppearanceTitle.Font = CType(resources.GetObject("uiToolTipController.AppearanceTitle.Font"),System.Drawing.Font)
        Me.uiToolTipController.AppearanceTitle.ForeColor = CType(resources.GetObject("uiToolTipController.AppearanceTitle.ForeColor"),System.Drawing.Color)
        Me.uiToolTipController.AppearanceTitle.Options.UseFont = true
        Me.uiToolTipController.AppearanceTitle.Options.UseForeColor = true
        '
        'BaslerEnhancedPanel1
        '
        resources.ApplyResources(Me.BaslerEnhancedPanel1, "BaslerEnhancedPanel1")
        Me.BaslerEnhancedPanel1.Controls.Add(Me.uiThermalGroup)
        Me.BaslerEnhancedPanel1.Controls.Add(Me.uiLegend1Group)
        Me.BaslerEnhancedPanel1.Name = "BaslerEnhancedPanel1"
        '
        'uiThermalGroup
        '
        Me.uiThermalGroup.Controls.Add(Me.TableLayoutPanel7)
        Me.uiThermalGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiThermalGroup, "uiThermalGroup")
        Me.uiThermalGroup.Name = "uiThermalGroup"
        Me.uiThermalGroup.TabStop = false
        '
        'TableLayoutPanel7
        '
        resources.ApplyResources(Me.TableLayoutPanel7, "TableLayoutPanel7")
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
        Me.ui49RTD_13LED.SummaryLEDState = IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        '
        'ui49RTD_12LED
        '
        resources.ApplyResources(Me.ui49RTD_12LED, "ui49RTD_12LED")
        Me.ui49RTD_12LED.Name = "ui49RTD_12LED"
        Me.ui49RTD_12LED.SummaryLEDState = IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        '
        'ui49RTD_11LED
        '
        resources.ApplyResources(Me.ui49RTD_11LED, "ui49RTD_11LED")
        Me.ui49RTD_11LED.Name = "ui49RTD_11LED"
        Me.ui49RTD_11LED.SummaryLEDState = IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        '
        'ui49RTD_7LED
        '
        resources.ApplyResources(Me.ui49RTD_7LED, "ui49RTD_7LED")
        Me.ui49RTD_7LED.Name = "ui49RTD_7LED"
        Me.ui49RTD_7LED.SummaryLEDState = IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        '
        'ui49RTD_6LED
        '
        resources.ApplyResources(Me.ui49RTD_6LED, "ui49RTD_6LED")
        Me.ui49RTD_6LED.Name = "ui49RTD_6LED"
        Me.ui49RTD_6LED.SummaryLEDState = IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        '
        'ui49RTD_4LED
        '
        resources.ApplyResources(Me.ui49RTD_4LED, "ui49RTD_4LED")
        Me.ui49RTD_4LED.Name = "ui49RTD_4LED"
        Me.ui49RTD_4LED.SummaryLEDState = IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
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
        Me.ui49RTD_10LED.SummaryLEDState = IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        '
        'ui49RTD_9LED
        '
        resources.ApplyResources(Me.ui49RTD_9LED, "ui49RTD_9LED")
        Me.ui49RTD_9LED.Name = "ui49RTD_9LED"
        Me.ui49RTD_9LED.SummaryLEDState = IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        '
        'ui49RTD_8LED
        '
        resources.ApplyResources(Me.ui49RTD_8LED, "ui49RTD_8LED")
        Me.ui49RTD_8LED.Name = "ui49RTD_8LED"
        Me.ui49RTD_8LED.SummaryLEDState = IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        '
        'ui49RTD_3LED
        '
        resources.ApplyResources(Me.ui49RTD_3LED, "ui49RTD_3LED")
        Me.ui49RTD_3LED.Name = "ui49RTD_3LED"
        Me.ui49RTD_3LED.SummaryLEDState = IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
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
        Me.ui49RTD_1LED.SummaryLEDState = IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        '
        'ui49RTD_2LED
        '
        resources.ApplyResources(Me.ui49RTD_2LED, "ui49RTD_2LED")
        Me.ui49RTD_2LED.Name = "ui49RTD_2LED"
        Me.ui49RTD_2LED.SummaryLEDState = IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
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
        Me.ui49TC_1LED.SummaryLEDState = IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        '
        'ui49RTD_5LED
        '
        resources.ApplyResources(Me.ui49RTD_5LED, "ui49RTD_5LED")
        Me.ui49RTD_5LED.Name = "ui49RTD_5LED"
        Me.ui49RTD_5LED.SummaryLEDState = IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        '
        'ui49RTD_14LED
        '
        resources.ApplyResources(Me.ui49RTD_14LED, "ui49RTD_14LED")
        Me.ui49RTD_14LED.Name = "ui49RTD_14LED"
        Me.ui49RTD_14LED.SummaryLEDState = IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        '
        'uiLegend1Group
        '
        resources.ApplyResources(Me.uiLegend1Group, "uiLegend1Group")
        Me.uiLegend1Group.Controls.Add(Me.TableLayoutPanel3)
        Me.uiLegend1Group.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiLegend1Group.Name = "uiLegend1Group"
        Me.uiLegend1Group.TabStop = false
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
        Me.uiLegend4.SummaryLEDState = IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        '
        'uiLegend1
        '
        resources.ApplyResources(Me.uiLegend1, "uiLegend1")
        Me.uiLegend1.Name = "uiLegend1"
        Me.uiLegend1.SummaryLEDState = IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Trip
        '
        'uiLegend3
        '
        resources.ApplyResources(Me.uiLegend3, "uiLegend3")
        Me.uiLegend3.Name = "uiLegend3"
        Me.uiLegend3.SummaryLEDState = IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Alarm
        '
        'uiLegend2
        '
        resources.ApplyResources(Me.uiLegend2, "uiLegend2")
        Me.uiLegend2.Name = "uiLegend2"
        Me.uiLegend2.SummaryLEDState = IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Enabled
        '
        'BaslerTitle1
        '
        resources.ApplyResources(Me.BaslerTitle1, "BaslerTitle1")
        Me.BaslerTitle1.Name = "BaslerTitle1"
        '
        'ThermalProtectionSummary
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.BaslerTitle1)
        Me.Controls.Add(Me.BaslerEnhancedPanel1)
        Me.DisableAutoFont = true
        Me.Name = "ThermalProtectionSummary"
        Me.BaslerEnhancedPanel1.ResumeLayout(false)
        Me.uiThermalGroup.ResumeLayout(false)
        Me.uiThermalGroup.PerformLayout
        Me.TableLayoutPanel7.ResumeLayout(false)
        Me.TableLayoutPanel7.PerformLayout
        Me.uiLegend1Group.ResumeLayout(false)
        Me.uiLegend1Group.PerformLayout
        Me.TableLayoutPanel3.ResumeLayout(false)
        Me.TableLayoutPanel3.PerformLayout
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
    Friend WithEvents BaslerEnhancedPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents uiToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents uiLegend1Group As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents uiLegend4 As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiLegend1 As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiLegend3 As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiLegend2 As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents BaslerTitle1 As Basler.IXSATRO.CustomControls.BaslerTitle
    Friend WithEvents uiThermalGroup As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents TableLayoutPanel7 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ui49RTD_14Mode As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents ui49RTD_13Mode As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents ui49RTD_12Mode As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents ui49RTD_11Mode As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents ui49RTD_7Mode As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents ui49RTD_6Mode As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents ui49RTD_5Mode As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents ui49RTD_4Mode As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents ui49RTD_13LED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui49RTD_12LED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui49RTD_11LED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui49RTD_7LED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui49RTD_6LED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui49RTD_4LED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui49RTD_10Mode As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents ui49RTD_9Mode As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents ui49RTD_8Mode As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents ui49RTD_3Mode As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents ui49RTD_10LED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui49RTD_9LED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui49RTD_8LED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui49RTD_3LED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui49RTD_2Mode As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents ui49RTD_1Mode As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents ui49RTD_1LED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui49RTD_2LED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiThermalModeLabel1 As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents uiThermalModeLabel2 As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents ui49TC_1Mode As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents ui49TC_1LED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui49RTD_5LED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui49RTD_14LED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
End Class
