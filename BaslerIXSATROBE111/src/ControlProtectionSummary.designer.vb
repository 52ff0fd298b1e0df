<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ControlProtectionSummary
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ControlProtectionSummary))
        Me.uiLogicFunctionGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.ui62_4LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui86_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui86_2LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui62_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui62_8LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui62_5LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui62_7LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui62_3LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui62_2LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui62_6LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiVirtualSwitchesGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.ui43_5Name = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui43_4Name = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui43_3Name = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui43_2Name = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui101Name = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui43_5LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui43_4LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui43_3LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui43_2LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui43_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui101LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui43_1Name = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiMainResizingPanel = New Basler.IXSATRO.CustomControls.BaslerPanel()
        Me.uiLegend1Group = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.uiLegend4 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiLegend1 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiLegend3 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiLegend2 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiSynchronizerGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.ui25A_LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui25A_Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiPowerMode1 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.BaslerTitle1 = New Basler.IXSATRO.CustomControls.BaslerTitle()
        Me.uiLogicFunctionGroup.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.uiVirtualSwitchesGroup.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.uiMainResizingPanel.SuspendLayout()
        Me.uiLegend1Group.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.uiSynchronizerGroup.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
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
        'uiLogicFunctionGroup
        '
        resources.ApplyResources(Me.uiLogicFunctionGroup, "uiLogicFunctionGroup")
        Me.uiLogicFunctionGroup.ColumnNumber = 2
        Me.uiLogicFunctionGroup.Controls.Add(Me.TableLayoutPanel4)
        Me.uiLogicFunctionGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiLogicFunctionGroup.Name = "uiLogicFunctionGroup"
        Me.uiLogicFunctionGroup.TabStop = False
        '
        'TableLayoutPanel4
        '
        resources.ApplyResources(Me.TableLayoutPanel4, "TableLayoutPanel4")
        Me.TableLayoutPanel4.Controls.Add(Me.ui62_4LED, 0, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.ui86_1LED, 0, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.ui86_2LED, 1, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.ui62_1LED, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.ui62_8LED, 1, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.ui62_5LED, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.ui62_7LED, 1, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.ui62_3LED, 0, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.ui62_2LED, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.ui62_6LED, 1, 1)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        '
        'ui62_4LED
        '
        resources.ApplyResources(Me.ui62_4LED, "ui62_4LED")
        Me.ui62_4LED.Name = "ui62_4LED"
        Me.ui62_4LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.NoConfig
        '
        'ui86_1LED
        '
        resources.ApplyResources(Me.ui86_1LED, "ui86_1LED")
        Me.ui86_1LED.Name = "ui86_1LED"
        Me.ui86_1LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.NoConfig
        '
        'ui86_2LED
        '
        resources.ApplyResources(Me.ui86_2LED, "ui86_2LED")
        Me.ui86_2LED.Name = "ui86_2LED"
        Me.ui86_2LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.NoConfig
        '
        'ui62_1LED
        '
        resources.ApplyResources(Me.ui62_1LED, "ui62_1LED")
        Me.ui62_1LED.Name = "ui62_1LED"
        Me.ui62_1LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.NoConfig
        '
        'ui62_8LED
        '
        resources.ApplyResources(Me.ui62_8LED, "ui62_8LED")
        Me.ui62_8LED.Name = "ui62_8LED"
        Me.ui62_8LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.NoConfig
        '
        'ui62_5LED
        '
        resources.ApplyResources(Me.ui62_5LED, "ui62_5LED")
        Me.ui62_5LED.Name = "ui62_5LED"
        Me.ui62_5LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.NoConfig
        '
        'ui62_7LED
        '
        resources.ApplyResources(Me.ui62_7LED, "ui62_7LED")
        Me.ui62_7LED.Name = "ui62_7LED"
        Me.ui62_7LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.NoConfig
        '
        'ui62_3LED
        '
        resources.ApplyResources(Me.ui62_3LED, "ui62_3LED")
        Me.ui62_3LED.Name = "ui62_3LED"
        Me.ui62_3LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.NoConfig
        '
        'ui62_2LED
        '
        resources.ApplyResources(Me.ui62_2LED, "ui62_2LED")
        Me.ui62_2LED.Name = "ui62_2LED"
        Me.ui62_2LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.NoConfig
        '
        'ui62_6LED
        '
        resources.ApplyResources(Me.ui62_6LED, "ui62_6LED")
        Me.ui62_6LED.Name = "ui62_6LED"
        Me.ui62_6LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.NoConfig
        '
        'uiVirtualSwitchesGroup
        '
        resources.ApplyResources(Me.uiVirtualSwitchesGroup, "uiVirtualSwitchesGroup")
        Me.uiVirtualSwitchesGroup.Controls.Add(Me.TableLayoutPanel1)
        Me.uiVirtualSwitchesGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiVirtualSwitchesGroup.Name = "uiVirtualSwitchesGroup"
        Me.uiVirtualSwitchesGroup.TabStop = False
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.ui43_5Name, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.ui43_4Name, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.ui43_3Name, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.ui43_2Name, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.ui101Name, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ui43_5LED, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.ui43_4LED, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.ui43_3LED, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.ui43_2LED, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.ui43_1LED, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.ui101LED, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ui43_1Name, 1, 1)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'ui43_5Name
        '
        resources.ApplyResources(Me.ui43_5Name, "ui43_5Name")
        Me.ui43_5Name.ColumnNumber = 2
        Me.ui43_5Name.Name = "ui43_5Name"
        '
        'ui43_4Name
        '
        resources.ApplyResources(Me.ui43_4Name, "ui43_4Name")
        Me.ui43_4Name.ColumnNumber = 2
        Me.ui43_4Name.Name = "ui43_4Name"
        '
        'ui43_3Name
        '
        resources.ApplyResources(Me.ui43_3Name, "ui43_3Name")
        Me.ui43_3Name.ColumnNumber = 2
        Me.ui43_3Name.Name = "ui43_3Name"
        '
        'ui43_2Name
        '
        resources.ApplyResources(Me.ui43_2Name, "ui43_2Name")
        Me.ui43_2Name.ColumnNumber = 2
        Me.ui43_2Name.Name = "ui43_2Name"
        '
        'ui101Name
        '
        resources.ApplyResources(Me.ui101Name, "ui101Name")
        Me.ui101Name.ColumnAlignment = Basler.IXSATRO.CustomControls.ColumnControlAlignment.far
        Me.ui101Name.ColumnNumber = 2
        Me.ui101Name.Name = "ui101Name"
        '
        'ui43_5LED
        '
        resources.ApplyResources(Me.ui43_5LED, "ui43_5LED")
        Me.ui43_5LED.Name = "ui43_5LED"
        Me.ui43_5LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.NoConfig
        '
        'ui43_4LED
        '
        resources.ApplyResources(Me.ui43_4LED, "ui43_4LED")
        Me.ui43_4LED.Name = "ui43_4LED"
        Me.ui43_4LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.NoConfig
        '
        'ui43_3LED
        '
        resources.ApplyResources(Me.ui43_3LED, "ui43_3LED")
        Me.ui43_3LED.Name = "ui43_3LED"
        Me.ui43_3LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.NoConfig
        '
        'ui43_2LED
        '
        resources.ApplyResources(Me.ui43_2LED, "ui43_2LED")
        Me.ui43_2LED.Name = "ui43_2LED"
        Me.ui43_2LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.NoConfig
        '
        'ui43_1LED
        '
        resources.ApplyResources(Me.ui43_1LED, "ui43_1LED")
        Me.ui43_1LED.Name = "ui43_1LED"
        Me.ui43_1LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.NoConfig
        '
        'ui101LED
        '
        resources.ApplyResources(Me.ui101LED, "ui101LED")
        Me.ui101LED.Name = "ui101LED"
        Me.ui101LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.NoConfig
        '
        'ui43_1Name
        '
        resources.ApplyResources(Me.ui43_1Name, "ui43_1Name")
        Me.ui43_1Name.ColumnNumber = 2
        Me.ui43_1Name.Name = "ui43_1Name"
        '
        'uiMainResizingPanel
        '
        Me.uiMainResizingPanel.ContainerIgnoreInvisibleControlSize = Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType.Both
        Me.uiMainResizingPanel.ContainerNumberofColumns = 2
        Me.uiMainResizingPanel.Controls.Add(Me.uiLegend1Group)
        Me.uiMainResizingPanel.Controls.Add(Me.uiLogicFunctionGroup)
        Me.uiMainResizingPanel.Controls.Add(Me.uiSynchronizerGroup)
        Me.uiMainResizingPanel.Controls.Add(Me.uiVirtualSwitchesGroup)
        resources.ApplyResources(Me.uiMainResizingPanel, "uiMainResizingPanel")
        Me.uiMainResizingPanel.Name = "uiMainResizingPanel"
        '
        'uiLegend1Group
        '
        Me.uiLegend1Group.ColumnNumber = 2
        Me.uiLegend1Group.Controls.Add(Me.TableLayoutPanel3)
        Me.uiLegend1Group.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiLegend1Group, "uiLegend1Group")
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
        Me.uiLegend4.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.NoConfig
        '
        'uiLegend1
        '
        resources.ApplyResources(Me.uiLegend1, "uiLegend1")
        Me.uiLegend1.Name = "uiLegend1"
        Me.uiLegend1.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Alarm
        '
        'uiLegend3
        '
        resources.ApplyResources(Me.uiLegend3, "uiLegend3")
        Me.uiLegend3.Name = "uiLegend3"
        Me.uiLegend3.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Connect
        '
        'uiLegend2
        '
        resources.ApplyResources(Me.uiLegend2, "uiLegend2")
        Me.uiLegend2.Name = "uiLegend2"
        Me.uiLegend2.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Trip
        '
        'uiSynchronizerGroup
        '
        resources.ApplyResources(Me.uiSynchronizerGroup, "uiSynchronizerGroup")
        Me.uiSynchronizerGroup.Controls.Add(Me.TableLayoutPanel2)
        Me.uiSynchronizerGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiSynchronizerGroup.Name = "uiSynchronizerGroup"
        Me.uiSynchronizerGroup.TabStop = False
        '
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.Controls.Add(Me.ui25A_LED, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.ui25A_Mode, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.uiPowerMode1, 1, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'ui25A_LED
        '
        resources.ApplyResources(Me.ui25A_LED, "ui25A_LED")
        Me.ui25A_LED.Name = "ui25A_LED"
        Me.ui25A_LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.NoConfig
        '
        'ui25A_Mode
        '
        resources.ApplyResources(Me.ui25A_Mode, "ui25A_Mode")
        Me.ui25A_Mode.ColumnNumber = 2
        Me.ui25A_Mode.Name = "ui25A_Mode"
        '
        'uiPowerMode1
        '
        resources.ApplyResources(Me.uiPowerMode1, "uiPowerMode1")
        Me.uiPowerMode1.ColumnNumber = 2
        Me.uiPowerMode1.Name = "uiPowerMode1"
        '
        'BaslerTitle1
        '
        resources.ApplyResources(Me.BaslerTitle1, "BaslerTitle1")
        Me.BaslerTitle1.Name = "BaslerTitle1"
        '
        'ControlProtectionSummary
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.BaslerTitle1)
        Me.Controls.Add(Me.uiMainResizingPanel)
        Me.DisableAutoFont = True
        Me.Name = "ControlProtectionSummary"
        Me.TabText = "<ControlProtectionSummary>"
        Me.uiLogicFunctionGroup.ResumeLayout(False)
        Me.uiLogicFunctionGroup.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.uiVirtualSwitchesGroup.ResumeLayout(False)
        Me.uiVirtualSwitchesGroup.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.uiMainResizingPanel.ResumeLayout(False)
        Me.uiLegend1Group.ResumeLayout(False)
        Me.uiLegend1Group.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.uiSynchronizerGroup.ResumeLayout(False)
        Me.uiSynchronizerGroup.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uiLogicFunctionGroup As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents ui86_2LED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui62_8LED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui62_7LED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui62_6LED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui62_5LED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui86_1LED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui62_4LED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui62_3LED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui62_2LED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui62_1LED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiVirtualSwitchesGroup As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents ui43_5Name As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents ui43_4Name As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents ui43_3Name As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents ui43_1Name As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents ui43_2Name As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents ui101Name As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents uiMainResizingPanel As Basler.IXSATRO.CustomControls.BaslerPanel
    Friend WithEvents uiSynchronizerGroup As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents ui25A_LED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui25A_Mode As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents uiPowerMode1 As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents uiToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents uiLegend1Group As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents uiLegend4 As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiLegend1 As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiLegend3 As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiLegend2 As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ui43_5LED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui43_4LED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui43_3LED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui43_2LED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui43_1LED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui101LED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents BaslerTitle1 As Basler.IXSATRO.CustomControls.BaslerTitle

End Class
