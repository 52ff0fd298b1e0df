<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AlarmSummary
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
        Me.Label1 = New Basler.IXSATRO.CustomControls.BaslerTitle()
        Me.uiMainResizingPanel = New Basler.IXSATRO.CustomControls.BaslerPanel()
        Me.uiTransformerMonitorGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.ui51TF_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiLegend1Group = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.uiLegend1 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiLegend4 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiLegend3 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiLegend2 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiDemandMeteringGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.uiNeutralCurrentLED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiNegSeqCurrentLED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiApparentPowerLED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiNegSeqIntervalLED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiReverseVarsLED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiAlarmLabel = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiPhaseCurrentLED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiForwardWattsLED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiReverseWattsLED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiForwardVarsLED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiIntervalLabel = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiPhaseIntervalLED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiNeutralIntervalLED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiBreakerMonitoringGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.uiBreakerAlarm3Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiBreakerAlarm2Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiBreakerAlarm1Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiBreakerAlarm3LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiBreakerAlarm1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiBreakerAlarm2LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiBreakerDutyLED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiMainResizingPanel.SuspendLayout()
        Me.uiTransformerMonitorGroup.SuspendLayout()
        Me.uiLegend1Group.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.uiDemandMeteringGroup.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.uiBreakerMonitoringGroup.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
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
        Me.Label1.Size = New System.Drawing.Size(206, 20)
        Me.Label1.TabIndex = 41
        Me.Label1.Text = "Alarm Settings Summary"
        '
        'uiMainResizingPanel
        '
        Me.uiMainResizingPanel.ContainerIgnoreInvisibleControlSize = Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType.IgnoreBoth
        Me.uiMainResizingPanel.ContainerNumberofColumns = 2
        Me.uiMainResizingPanel.Controls.Add(Me.uiTransformerMonitorGroup)
        Me.uiMainResizingPanel.Controls.Add(Me.uiLegend1Group)
        Me.uiMainResizingPanel.Controls.Add(Me.uiDemandMeteringGroup)
        Me.uiMainResizingPanel.Controls.Add(Me.uiBreakerMonitoringGroup)
        Me.uiMainResizingPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiMainResizingPanel.Location = New System.Drawing.Point(12, 40)
        Me.uiMainResizingPanel.Name = "uiMainResizingPanel"
        Me.uiMainResizingPanel.Size = New System.Drawing.Size(620, 408)
        Me.uiMainResizingPanel.TabIndex = 42
        '
        'uiTransformerMonitorGroup
        '
        Me.uiTransformerMonitorGroup.Controls.Add(Me.ui51TF_1LED)
        Me.uiTransformerMonitorGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiTransformerMonitorGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiTransformerMonitorGroup.Location = New System.Drawing.Point(0, 124)
        Me.uiTransformerMonitorGroup.Name = "uiTransformerMonitorGroup"
        Me.uiTransformerMonitorGroup.Size = New System.Drawing.Size(200, 47)
        Me.uiTransformerMonitorGroup.TabIndex = 68
        Me.uiTransformerMonitorGroup.TabStop = False
        Me.uiTransformerMonitorGroup.Text = "Transformer Monitor"
        '
        'ui51TF_1LED
        '
        Me.ui51TF_1LED.Description = "51TF"
        Me.ui51TF_1LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui51TF_1LED.Location = New System.Drawing.Point(12, 22)
        Me.ui51TF_1LED.Margin = New System.Windows.Forms.Padding(4)
        Me.ui51TF_1LED.Name = "ui51TF_1LED"
        Me.ui51TF_1LED.Size = New System.Drawing.Size(61, 16)
        Me.ui51TF_1LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui51TF_1LED.TabIndex = 2
        '
        'uiLegend1Group
        '
        Me.uiLegend1Group.ColumnNumber = 2
        Me.uiLegend1Group.Controls.Add(Me.TableLayoutPanel3)
        Me.uiLegend1Group.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiLegend1Group.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiLegend1Group.Location = New System.Drawing.Point(240, 248)
        Me.uiLegend1Group.Name = "uiLegend1Group"
        Me.uiLegend1Group.Size = New System.Drawing.Size(312, 121)
        Me.uiLegend1Group.TabIndex = 67
        Me.uiLegend1Group.TabStop = False
        Me.uiLegend1Group.Text = "Legend"
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.AutoSize = True
        Me.TableLayoutPanel3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.Controls.Add(Me.uiLegend1, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.uiLegend4, 0, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.uiLegend3, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.uiLegend2, 0, 1)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(46, 19)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 4
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(250, 96)
        Me.TableLayoutPanel3.TabIndex = 69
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
        'uiDemandMeteringGroup
        '
        Me.uiDemandMeteringGroup.ColumnNumber = 2
        Me.uiDemandMeteringGroup.Controls.Add(Me.TableLayoutPanel2)
        Me.uiDemandMeteringGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiDemandMeteringGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiDemandMeteringGroup.Location = New System.Drawing.Point(232, 3)
        Me.uiDemandMeteringGroup.Name = "uiDemandMeteringGroup"
        Me.uiDemandMeteringGroup.Size = New System.Drawing.Size(320, 239)
        Me.uiDemandMeteringGroup.TabIndex = 3
        Me.uiDemandMeteringGroup.TabStop = False
        Me.uiDemandMeteringGroup.Text = "Demand Metering"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel2.BackColor = System.Drawing.SystemColors.Control
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.Controls.Add(Me.uiNeutralCurrentLED, 1, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.uiNegSeqCurrentLED, 1, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.uiApparentPowerLED, 1, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.uiNegSeqIntervalLED, 0, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.uiReverseVarsLED, 1, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.uiAlarmLabel, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.uiPhaseCurrentLED, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.uiForwardWattsLED, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.uiReverseWattsLED, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.uiForwardVarsLED, 1, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.uiIntervalLabel, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.uiPhaseIntervalLED, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.uiNeutralIntervalLED, 0, 7)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(24, 21)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 9
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(256, 212)
        Me.TableLayoutPanel2.TabIndex = 43
        '
        'uiNeutralCurrentLED
        '
        Me.uiNeutralCurrentLED.ColumnNumber = 2
        Me.uiNeutralCurrentLED.Description = "Neutral Current"
        Me.uiNeutralCurrentLED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiNeutralCurrentLED.Location = New System.Drawing.Point(57, 168)
        Me.uiNeutralCurrentLED.Margin = New System.Windows.Forms.Padding(4)
        Me.uiNeutralCurrentLED.Name = "uiNeutralCurrentLED"
        Me.uiNeutralCurrentLED.Size = New System.Drawing.Size(118, 16)
        Me.uiNeutralCurrentLED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.uiNeutralCurrentLED.TabIndex = 4
        '
        'uiNegSeqCurrentLED
        '
        Me.uiNegSeqCurrentLED.ColumnNumber = 2
        Me.uiNegSeqCurrentLED.Description = "Negative Sequence Current"
        Me.uiNegSeqCurrentLED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiNegSeqCurrentLED.Location = New System.Drawing.Point(57, 192)
        Me.uiNegSeqCurrentLED.Margin = New System.Windows.Forms.Padding(4)
        Me.uiNegSeqCurrentLED.Name = "uiNegSeqCurrentLED"
        Me.uiNegSeqCurrentLED.Size = New System.Drawing.Size(195, 16)
        Me.uiNegSeqCurrentLED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.uiNegSeqCurrentLED.TabIndex = 5
        '
        'uiApparentPowerLED
        '
        Me.uiApparentPowerLED.ColumnNumber = 2
        Me.uiApparentPowerLED.Description = "Apparent Power"
        Me.uiApparentPowerLED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiApparentPowerLED.Location = New System.Drawing.Point(57, 144)
        Me.uiApparentPowerLED.Margin = New System.Windows.Forms.Padding(4)
        Me.uiApparentPowerLED.Name = "uiApparentPowerLED"
        Me.uiApparentPowerLED.Size = New System.Drawing.Size(126, 16)
        Me.uiApparentPowerLED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.uiApparentPowerLED.TabIndex = 6
        '
        'uiNegSeqIntervalLED
        '
        Me.uiNegSeqIntervalLED.Description = ""
        Me.uiNegSeqIntervalLED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiNegSeqIntervalLED.Location = New System.Drawing.Point(4, 192)
        Me.uiNegSeqIntervalLED.Margin = New System.Windows.Forms.Padding(4)
        Me.uiNegSeqIntervalLED.Name = "uiNegSeqIntervalLED"
        Me.uiNegSeqIntervalLED.Size = New System.Drawing.Size(22, 16)
        Me.uiNegSeqIntervalLED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.uiNegSeqIntervalLED.TabIndex = 3
        '
        'uiReverseVarsLED
        '
        Me.uiReverseVarsLED.ColumnNumber = 2
        Me.uiReverseVarsLED.Description = "Reverse Vars"
        Me.uiReverseVarsLED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiReverseVarsLED.Location = New System.Drawing.Point(57, 120)
        Me.uiReverseVarsLED.Margin = New System.Windows.Forms.Padding(4)
        Me.uiReverseVarsLED.Name = "uiReverseVarsLED"
        Me.uiReverseVarsLED.Size = New System.Drawing.Size(113, 16)
        Me.uiReverseVarsLED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.uiReverseVarsLED.TabIndex = 7
        '
        'uiAlarmLabel
        '
        Me.uiAlarmLabel.AutoSize = True
        Me.uiAlarmLabel.ColumnNumber = 2
        Me.uiAlarmLabel.Location = New System.Drawing.Point(54, 1)
        Me.uiAlarmLabel.Margin = New System.Windows.Forms.Padding(1)
        Me.uiAlarmLabel.Name = "uiAlarmLabel"
        Me.uiAlarmLabel.Padding = New System.Windows.Forms.Padding(1)
        Me.uiAlarmLabel.Size = New System.Drawing.Size(45, 18)
        Me.uiAlarmLabel.TabIndex = 36
        Me.uiAlarmLabel.Text = "Alarm"
        '
        'uiPhaseCurrentLED
        '
        Me.uiPhaseCurrentLED.ColumnNumber = 2
        Me.uiPhaseCurrentLED.Description = "Phase Current"
        Me.uiPhaseCurrentLED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiPhaseCurrentLED.Location = New System.Drawing.Point(57, 24)
        Me.uiPhaseCurrentLED.Margin = New System.Windows.Forms.Padding(4)
        Me.uiPhaseCurrentLED.Name = "uiPhaseCurrentLED"
        Me.uiPhaseCurrentLED.Size = New System.Drawing.Size(114, 16)
        Me.uiPhaseCurrentLED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.uiPhaseCurrentLED.TabIndex = 1
        '
        'uiForwardWattsLED
        '
        Me.uiForwardWattsLED.ColumnNumber = 2
        Me.uiForwardWattsLED.Description = "Forward Watts"
        Me.uiForwardWattsLED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiForwardWattsLED.Location = New System.Drawing.Point(57, 48)
        Me.uiForwardWattsLED.Margin = New System.Windows.Forms.Padding(4)
        Me.uiForwardWattsLED.Name = "uiForwardWattsLED"
        Me.uiForwardWattsLED.Size = New System.Drawing.Size(116, 16)
        Me.uiForwardWattsLED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.uiForwardWattsLED.TabIndex = 10
        '
        'uiReverseWattsLED
        '
        Me.uiReverseWattsLED.ColumnNumber = 2
        Me.uiReverseWattsLED.Description = "Reverse Watts"
        Me.uiReverseWattsLED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiReverseWattsLED.Location = New System.Drawing.Point(57, 72)
        Me.uiReverseWattsLED.Margin = New System.Windows.Forms.Padding(4)
        Me.uiReverseWattsLED.Name = "uiReverseWattsLED"
        Me.uiReverseWattsLED.Size = New System.Drawing.Size(119, 16)
        Me.uiReverseWattsLED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.uiReverseWattsLED.TabIndex = 9
        '
        'uiForwardVarsLED
        '
        Me.uiForwardVarsLED.ColumnNumber = 2
        Me.uiForwardVarsLED.Description = "Forward Vars"
        Me.uiForwardVarsLED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiForwardVarsLED.Location = New System.Drawing.Point(57, 96)
        Me.uiForwardVarsLED.Margin = New System.Windows.Forms.Padding(4)
        Me.uiForwardVarsLED.Name = "uiForwardVarsLED"
        Me.uiForwardVarsLED.Size = New System.Drawing.Size(110, 16)
        Me.uiForwardVarsLED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.uiForwardVarsLED.TabIndex = 8
        '
        'uiIntervalLabel
        '
        Me.uiIntervalLabel.AutoSize = True
        Me.uiIntervalLabel.Location = New System.Drawing.Point(1, 1)
        Me.uiIntervalLabel.Margin = New System.Windows.Forms.Padding(1)
        Me.uiIntervalLabel.Name = "uiIntervalLabel"
        Me.uiIntervalLabel.Size = New System.Drawing.Size(51, 16)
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
        Me.uiNeutralIntervalLED.Location = New System.Drawing.Point(4, 168)
        Me.uiNeutralIntervalLED.Margin = New System.Windows.Forms.Padding(4)
        Me.uiNeutralIntervalLED.Name = "uiNeutralIntervalLED"
        Me.uiNeutralIntervalLED.Size = New System.Drawing.Size(22, 16)
        Me.uiNeutralIntervalLED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.uiNeutralIntervalLED.TabIndex = 2
        '
        'uiBreakerMonitoringGroup
        '
        Me.uiBreakerMonitoringGroup.Controls.Add(Me.TableLayoutPanel1)
        Me.uiBreakerMonitoringGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiBreakerMonitoringGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiBreakerMonitoringGroup.Location = New System.Drawing.Point(0, 0)
        Me.uiBreakerMonitoringGroup.Name = "uiBreakerMonitoringGroup"
        Me.uiBreakerMonitoringGroup.Size = New System.Drawing.Size(214, 121)
        Me.uiBreakerMonitoringGroup.TabIndex = 2
        Me.uiBreakerMonitoringGroup.TabStop = False
        Me.uiBreakerMonitoringGroup.Text = "Breaker Monitoring"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel1.BackColor = System.Drawing.SystemColors.Control
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.uiBreakerAlarm3Mode, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.uiBreakerAlarm2Mode, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.uiBreakerAlarm1Mode, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.uiBreakerAlarm3LED, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.uiBreakerAlarm1LED, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.uiBreakerAlarm2LED, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.uiBreakerDutyLED, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(14, 21)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(190, 96)
        Me.TableLayoutPanel1.TabIndex = 43
        '
        'uiBreakerAlarm3Mode
        '
        Me.uiBreakerAlarm3Mode.AutoSize = True
        Me.uiBreakerAlarm3Mode.ColumnNumber = 2
        Me.uiBreakerAlarm3Mode.Location = New System.Drawing.Point(84, 73)
        Me.uiBreakerAlarm3Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.uiBreakerAlarm3Mode.Name = "uiBreakerAlarm3Mode"
        Me.uiBreakerAlarm3Mode.Size = New System.Drawing.Size(105, 16)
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
        Me.uiBreakerAlarm2Mode.Size = New System.Drawing.Size(105, 16)
        Me.uiBreakerAlarm2Mode.TabIndex = 16
        Me.uiBreakerAlarm2Mode.Text = "<Alarm 2 Mode>"
        '
        'uiBreakerAlarm1Mode
        '
        Me.uiBreakerAlarm1Mode.AutoSize = True
        Me.uiBreakerAlarm1Mode.ColumnNumber = 2
        Me.uiBreakerAlarm1Mode.Location = New System.Drawing.Point(84, 25)
        Me.uiBreakerAlarm1Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.uiBreakerAlarm1Mode.Name = "uiBreakerAlarm1Mode"
        Me.uiBreakerAlarm1Mode.Size = New System.Drawing.Size(105, 16)
        Me.uiBreakerAlarm1Mode.TabIndex = 17
        Me.uiBreakerAlarm1Mode.Text = "<Alarm 1 Mode>"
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
        'uiBreakerAlarm1LED
        '
        Me.uiBreakerAlarm1LED.Description = "Alarm 1"
        Me.uiBreakerAlarm1LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiBreakerAlarm1LED.Location = New System.Drawing.Point(4, 52)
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
        Me.uiBreakerAlarm2LED.Location = New System.Drawing.Point(4, 28)
        Me.uiBreakerAlarm2LED.Margin = New System.Windows.Forms.Padding(4)
        Me.uiBreakerAlarm2LED.Name = "uiBreakerAlarm2LED"
        Me.uiBreakerAlarm2LED.Size = New System.Drawing.Size(75, 16)
        Me.uiBreakerAlarm2LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.uiBreakerAlarm2LED.TabIndex = 1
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
        'AlarmSummary
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.ClientSize = New System.Drawing.Size(896, 569)
        Me.Controls.Add(Me.uiMainResizingPanel)
        Me.Controls.Add(Me.Label1)
        Me.DisableAutoFont = True
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "AlarmSummary"
        Me.TabText = "<AlarmSummary>"
        Me.Text = "<AlarmSummary>"
        Me.uiMainResizingPanel.ResumeLayout(False)
        Me.uiTransformerMonitorGroup.ResumeLayout(False)
        Me.uiLegend1Group.ResumeLayout(False)
        Me.uiLegend1Group.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.uiDemandMeteringGroup.ResumeLayout(False)
        Me.uiDemandMeteringGroup.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.uiBreakerMonitoringGroup.ResumeLayout(False)
        Me.uiBreakerMonitoringGroup.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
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
    Friend WithEvents uiBreakerDutyLED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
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
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As Basler.IXSATRO.CustomControls.BaslerTitle

End Class
