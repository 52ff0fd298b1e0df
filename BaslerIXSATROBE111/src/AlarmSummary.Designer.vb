<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AlarmSummary
    Inherits Basler.IXSATRO.MainLibrary.BaseSettingsView

    'UserControl overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AlarmSummary))
        Me.Label1 = New Basler.IXSATRO.CustomControls.BaslerTitle()
        Me.uiMainResizingPanel = New Basler.IXSATRO.CustomControls.BaslerPanel()
        Me.uiTransformerMonitorGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.ui51TF_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiBreakerMonitoringGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.uiBreakerAlarm3Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiBreakerAlarm2Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiBreakerDutyLED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiBreakerAlarm1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiBreakerAlarm2LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiBreakerAlarm3LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiBreakerAlarm1Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiLegend1Group = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.uiLegend4 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiLegend1 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiLegend3 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiLegend2 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiDemandMeteringGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.uiNegSeqIntervalLED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiNegSeqCurrentLED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiApparentPowerLED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiNeutralCurrentLED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiReverseVarsLED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiForwardVarsLED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiReverseWattsLED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiForwardWattsLED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiIntervalLabel = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiAlarmLabel = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiPhaseIntervalLED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiPhaseCurrentLED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiNeutralIntervalLED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiMainResizingPanel.SuspendLayout()
        Me.uiTransformerMonitorGroup.SuspendLayout()
        Me.uiBreakerMonitoringGroup.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.uiLegend1Group.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.uiDemandMeteringGroup.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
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
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'uiMainResizingPanel
        '
        Me.uiMainResizingPanel.ContainerIgnoreInvisibleControlSize = Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType.Invisible_And_Disabled
        Me.uiMainResizingPanel.ContainerNumberofColumns = 2
        Me.uiMainResizingPanel.Controls.Add(Me.uiTransformerMonitorGroup)
        Me.uiMainResizingPanel.Controls.Add(Me.uiBreakerMonitoringGroup)
        Me.uiMainResizingPanel.Controls.Add(Me.uiLegend1Group)
        Me.uiMainResizingPanel.Controls.Add(Me.uiDemandMeteringGroup)
        resources.ApplyResources(Me.uiMainResizingPanel, "uiMainResizingPanel")
        Me.uiMainResizingPanel.Name = "uiMainResizingPanel"
        '
        'uiTransformerMonitorGroup
        '
        Me.uiTransformerMonitorGroup.Controls.Add(Me.ui51TF_1LED)
        Me.uiTransformerMonitorGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiTransformerMonitorGroup, "uiTransformerMonitorGroup")
        Me.uiTransformerMonitorGroup.Name = "uiTransformerMonitorGroup"
        Me.uiTransformerMonitorGroup.TabStop = False
        '
        'ui51TF_1LED
        '
        resources.ApplyResources(Me.ui51TF_1LED, "ui51TF_1LED")
        Me.ui51TF_1LED.Name = "ui51TF_1LED"
        Me.ui51TF_1LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        '
        'uiBreakerMonitoringGroup
        '
        Me.uiBreakerMonitoringGroup.Controls.Add(Me.TableLayoutPanel1)
        Me.uiBreakerMonitoringGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiBreakerMonitoringGroup, "uiBreakerMonitoringGroup")
        Me.uiBreakerMonitoringGroup.Name = "uiBreakerMonitoringGroup"
        Me.uiBreakerMonitoringGroup.TabStop = False
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.uiBreakerAlarm3Mode, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.uiBreakerAlarm2Mode, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.uiBreakerDutyLED, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.uiBreakerAlarm1LED, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.uiBreakerAlarm2LED, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.uiBreakerAlarm3LED, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.uiBreakerAlarm1Mode, 1, 1)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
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
        'uiBreakerDutyLED
        '
        resources.ApplyResources(Me.uiBreakerDutyLED, "uiBreakerDutyLED")
        Me.uiBreakerDutyLED.Name = "uiBreakerDutyLED"
        Me.uiBreakerDutyLED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        '
        'uiBreakerAlarm1LED
        '
        resources.ApplyResources(Me.uiBreakerAlarm1LED, "uiBreakerAlarm1LED")
        Me.uiBreakerAlarm1LED.Name = "uiBreakerAlarm1LED"
        Me.uiBreakerAlarm1LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        '
        'uiBreakerAlarm2LED
        '
        resources.ApplyResources(Me.uiBreakerAlarm2LED, "uiBreakerAlarm2LED")
        Me.uiBreakerAlarm2LED.Name = "uiBreakerAlarm2LED"
        Me.uiBreakerAlarm2LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        '
        'uiBreakerAlarm3LED
        '
        resources.ApplyResources(Me.uiBreakerAlarm3LED, "uiBreakerAlarm3LED")
        Me.uiBreakerAlarm3LED.Name = "uiBreakerAlarm3LED"
        Me.uiBreakerAlarm3LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        '
        'uiBreakerAlarm1Mode
        '
        resources.ApplyResources(Me.uiBreakerAlarm1Mode, "uiBreakerAlarm1Mode")
        Me.uiBreakerAlarm1Mode.ColumnNumber = 2
        Me.uiBreakerAlarm1Mode.Name = "uiBreakerAlarm1Mode"
        '
        'uiLegend1Group
        '
        Me.uiLegend1Group.ColumnNumber = 2
        Me.uiLegend1Group.Controls.Add(Me.TableLayoutPanel2)
        Me.uiLegend1Group.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiLegend1Group, "uiLegend1Group")
        Me.uiLegend1Group.Name = "uiLegend1Group"
        Me.uiLegend1Group.TabStop = False
        '
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.Controls.Add(Me.uiLegend4, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.uiLegend1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.uiLegend3, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.uiLegend2, 0, 1)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'uiLegend4
        '
        resources.ApplyResources(Me.uiLegend4, "uiLegend4")
        Me.uiLegend4.Name = "uiLegend4"
        Me.uiLegend4.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        '
        'uiLegend1
        '
        resources.ApplyResources(Me.uiLegend1, "uiLegend1")
        Me.uiLegend1.Name = "uiLegend1"
        Me.uiLegend1.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Inhibited
        '
        'uiLegend3
        '
        resources.ApplyResources(Me.uiLegend3, "uiLegend3")
        Me.uiLegend3.Name = "uiLegend3"
        Me.uiLegend3.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Output_and_report
        '
        'uiLegend2
        '
        resources.ApplyResources(Me.uiLegend2, "uiLegend2")
        Me.uiLegend2.Name = "uiLegend2"
        Me.uiLegend2.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Stage_3_Alarm
        '
        'uiDemandMeteringGroup
        '
        Me.uiDemandMeteringGroup.ColumnNumber = 2
        Me.uiDemandMeteringGroup.Controls.Add(Me.TableLayoutPanel3)
        Me.uiDemandMeteringGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiDemandMeteringGroup, "uiDemandMeteringGroup")
        Me.uiDemandMeteringGroup.Name = "uiDemandMeteringGroup"
        Me.uiDemandMeteringGroup.TabStop = False
        '
        'TableLayoutPanel3
        '
        resources.ApplyResources(Me.TableLayoutPanel3, "TableLayoutPanel3")
        Me.TableLayoutPanel3.Controls.Add(Me.uiNegSeqIntervalLED, 0, 8)
        Me.TableLayoutPanel3.Controls.Add(Me.uiNegSeqCurrentLED, 1, 8)
        Me.TableLayoutPanel3.Controls.Add(Me.uiApparentPowerLED, 1, 6)
        Me.TableLayoutPanel3.Controls.Add(Me.uiNeutralCurrentLED, 1, 7)
        Me.TableLayoutPanel3.Controls.Add(Me.uiReverseVarsLED, 1, 5)
        Me.TableLayoutPanel3.Controls.Add(Me.uiForwardVarsLED, 1, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.uiReverseWattsLED, 1, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.uiForwardWattsLED, 1, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.uiIntervalLabel, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.uiAlarmLabel, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.uiPhaseIntervalLED, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.uiPhaseCurrentLED, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.uiNeutralIntervalLED, 0, 7)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        '
        'uiNegSeqIntervalLED
        '
        resources.ApplyResources(Me.uiNegSeqIntervalLED, "uiNegSeqIntervalLED")
        Me.uiNegSeqIntervalLED.Name = "uiNegSeqIntervalLED"
        Me.uiNegSeqIntervalLED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        '
        'uiNegSeqCurrentLED
        '
        resources.ApplyResources(Me.uiNegSeqCurrentLED, "uiNegSeqCurrentLED")
        Me.uiNegSeqCurrentLED.ColumnNumber = 2
        Me.uiNegSeqCurrentLED.Name = "uiNegSeqCurrentLED"
        Me.uiNegSeqCurrentLED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        '
        'uiApparentPowerLED
        '
        resources.ApplyResources(Me.uiApparentPowerLED, "uiApparentPowerLED")
        Me.uiApparentPowerLED.ColumnNumber = 2
        Me.uiApparentPowerLED.Name = "uiApparentPowerLED"
        Me.uiApparentPowerLED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        '
        'uiNeutralCurrentLED
        '
        resources.ApplyResources(Me.uiNeutralCurrentLED, "uiNeutralCurrentLED")
        Me.uiNeutralCurrentLED.ColumnNumber = 2
        Me.uiNeutralCurrentLED.Name = "uiNeutralCurrentLED"
        Me.uiNeutralCurrentLED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        '
        'uiReverseVarsLED
        '
        resources.ApplyResources(Me.uiReverseVarsLED, "uiReverseVarsLED")
        Me.uiReverseVarsLED.ColumnNumber = 2
        Me.uiReverseVarsLED.Name = "uiReverseVarsLED"
        Me.uiReverseVarsLED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        '
        'uiForwardVarsLED
        '
        resources.ApplyResources(Me.uiForwardVarsLED, "uiForwardVarsLED")
        Me.uiForwardVarsLED.ColumnNumber = 2
        Me.uiForwardVarsLED.Name = "uiForwardVarsLED"
        Me.uiForwardVarsLED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        '
        'uiReverseWattsLED
        '
        resources.ApplyResources(Me.uiReverseWattsLED, "uiReverseWattsLED")
        Me.uiReverseWattsLED.ColumnNumber = 2
        Me.uiReverseWattsLED.Name = "uiReverseWattsLED"
        Me.uiReverseWattsLED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        '
        'uiForwardWattsLED
        '
        resources.ApplyResources(Me.uiForwardWattsLED, "uiForwardWattsLED")
        Me.uiForwardWattsLED.ColumnNumber = 2
        Me.uiForwardWattsLED.Name = "uiForwardWattsLED"
        Me.uiForwardWattsLED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        '
        'uiIntervalLabel
        '
        resources.ApplyResources(Me.uiIntervalLabel, "uiIntervalLabel")
        Me.uiIntervalLabel.Name = "uiIntervalLabel"
        '
        'uiAlarmLabel
        '
        resources.ApplyResources(Me.uiAlarmLabel, "uiAlarmLabel")
        Me.uiAlarmLabel.ColumnNumber = 2
        Me.uiAlarmLabel.Name = "uiAlarmLabel"
        '
        'uiPhaseIntervalLED
        '
        resources.ApplyResources(Me.uiPhaseIntervalLED, "uiPhaseIntervalLED")
        Me.uiPhaseIntervalLED.Name = "uiPhaseIntervalLED"
        Me.uiPhaseIntervalLED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        '
        'uiPhaseCurrentLED
        '
        resources.ApplyResources(Me.uiPhaseCurrentLED, "uiPhaseCurrentLED")
        Me.uiPhaseCurrentLED.ColumnNumber = 2
        Me.uiPhaseCurrentLED.Name = "uiPhaseCurrentLED"
        Me.uiPhaseCurrentLED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        '
        'uiNeutralIntervalLED
        '
        resources.ApplyResources(Me.uiNeutralIntervalLED, "uiNeutralIntervalLED")
        Me.uiNeutralIntervalLED.Name = "uiNeutralIntervalLED"
        Me.uiNeutralIntervalLED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        '
        'AlarmSummary
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.uiMainResizingPanel)
        Me.Controls.Add(Me.Label1)
        Me.DisableAutoFont = True
        Me.Name = "AlarmSummary"
        Me.TabText = "<AlarmSummary>"
        Me.uiMainResizingPanel.ResumeLayout(False)
        Me.uiTransformerMonitorGroup.ResumeLayout(False)
        Me.uiBreakerMonitoringGroup.ResumeLayout(False)
        Me.uiBreakerMonitoringGroup.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.uiLegend1Group.ResumeLayout(False)
        Me.uiLegend1Group.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.uiDemandMeteringGroup.ResumeLayout(False)
        Me.uiDemandMeteringGroup.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uiMainResizingPanel As Basler.IXSATRO.CustomControls.BaslerPanel
    Friend WithEvents uiDemandMeteringGroup As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiAlarmLabel As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents uiIntervalLabel As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents uiForwardWattsLED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiReverseWattsLED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiForwardVarsLED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiReverseVarsLED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiApparentPowerLED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiNegSeqCurrentLED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiNeutralCurrentLED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiNegSeqIntervalLED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiNeutralIntervalLED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiPhaseCurrentLED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiPhaseIntervalLED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiBreakerMonitoringGroup As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiBreakerAlarm1Mode As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents uiBreakerAlarm2Mode As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents uiBreakerAlarm3Mode As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents uiBreakerAlarm2LED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiBreakerAlarm3LED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiBreakerAlarm1LED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiLegend1Group As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiLegend4 As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiLegend3 As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiLegend2 As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiLegend1 As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiTransformerMonitorGroup As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents ui51TF_1LED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents uiBreakerDutyLED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As Basler.IXSATRO.CustomControls.BaslerTitle
End Class
