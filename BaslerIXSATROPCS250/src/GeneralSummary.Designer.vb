<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GeneralSummary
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
        Me.Label1 = New Basler.IXSATRO.CustomControls.BaslerTitle()
        Me.BaslerResizingPanel1 = New Basler.IXSATRO.CustomControls.BaslerPanel()
        Me.uiSettingGroupGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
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
        Me.uiLegend1Group = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.uiLegend4 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiLegend1 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiLegend3 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiLegend2 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.BaslerResizingPanel1.SuspendLayout()
        Me.uiSettingGroupGroup.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.uiLegend1Group.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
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
        Me.Label1.Size = New System.Drawing.Size(224, 20)
        Me.Label1.TabIndex = 41
        Me.Label1.Text = "General Settings Summary"
        '
        'BaslerResizingPanel1
        '
        Me.BaslerResizingPanel1.ContainerIgnoreInvisibleControlSize = Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType.AutoResize
        Me.BaslerResizingPanel1.Controls.Add(Me.uiSettingGroupGroup)
        Me.BaslerResizingPanel1.Controls.Add(Me.uiLegend1Group)
        Me.BaslerResizingPanel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BaslerResizingPanel1.Location = New System.Drawing.Point(12, 40)
        Me.BaslerResizingPanel1.Name = "BaslerResizingPanel1"
        Me.BaslerResizingPanel1.Size = New System.Drawing.Size(384, 300)
        Me.BaslerResizingPanel1.TabIndex = 42
        '
        'uiSettingGroupGroup
        '
        Me.uiSettingGroupGroup.ContainerNumberofColumns = 3
        Me.uiSettingGroupGroup.Controls.Add(Me.TableLayoutPanel1)
        Me.uiSettingGroupGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiSettingGroupGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiSettingGroupGroup.Location = New System.Drawing.Point(12, 0)
        Me.uiSettingGroupGroup.Name = "uiSettingGroupGroup"
        Me.uiSettingGroupGroup.Size = New System.Drawing.Size(266, 123)
        Me.uiSettingGroupGroup.TabIndex = 71
        Me.uiSettingGroupGroup.TabStop = False
        Me.uiSettingGroupGroup.Text = "Setting Group Selection"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.uiGroup1Monitor, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.uiGroup2Monitor, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.uiGroup3Monitor, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.uiSettingGroup0LED, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.uiSettingGroup1LED, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.uiSettingGroup2LED, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.uiGroup3Text, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.uiSettingGroup3LED, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.uiGroup2Text, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.uiGroup0Text, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.uiGroup1Text, 1, 1)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(16, 14)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(213, 96)
        Me.TableLayoutPanel1.TabIndex = 72
        '
        'uiGroup1Monitor
        '
        Me.uiGroup1Monitor.AutoSize = True
        Me.uiGroup1Monitor.ColumnNumber = 3
        Me.uiGroup1Monitor.Location = New System.Drawing.Point(188, 25)
        Me.uiGroup1Monitor.Margin = New System.Windows.Forms.Padding(1)
        Me.uiGroup1Monitor.Name = "uiGroup1Monitor"
        Me.uiGroup1Monitor.Padding = New System.Windows.Forms.Padding(1)
        Me.uiGroup1Monitor.Size = New System.Drawing.Size(24, 18)
        Me.uiGroup1Monitor.TabIndex = 22
        Me.uiGroup1Monitor.Text = "??"
        '
        'uiGroup2Monitor
        '
        Me.uiGroup2Monitor.AutoSize = True
        Me.uiGroup2Monitor.ColumnNumber = 3
        Me.uiGroup2Monitor.Location = New System.Drawing.Point(188, 49)
        Me.uiGroup2Monitor.Margin = New System.Windows.Forms.Padding(1)
        Me.uiGroup2Monitor.Name = "uiGroup2Monitor"
        Me.uiGroup2Monitor.Padding = New System.Windows.Forms.Padding(1)
        Me.uiGroup2Monitor.Size = New System.Drawing.Size(24, 18)
        Me.uiGroup2Monitor.TabIndex = 23
        Me.uiGroup2Monitor.Text = "??"
        '
        'uiGroup3Monitor
        '
        Me.uiGroup3Monitor.AutoSize = True
        Me.uiGroup3Monitor.ColumnNumber = 3
        Me.uiGroup3Monitor.Location = New System.Drawing.Point(188, 73)
        Me.uiGroup3Monitor.Margin = New System.Windows.Forms.Padding(1)
        Me.uiGroup3Monitor.Name = "uiGroup3Monitor"
        Me.uiGroup3Monitor.Padding = New System.Windows.Forms.Padding(1)
        Me.uiGroup3Monitor.Size = New System.Drawing.Size(24, 18)
        Me.uiGroup3Monitor.TabIndex = 24
        Me.uiGroup3Monitor.Text = "??"
        '
        'uiSettingGroup0LED
        '
        Me.uiSettingGroup0LED.Description = "Group 0"
        Me.uiSettingGroup0LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiSettingGroup0LED.Location = New System.Drawing.Point(4, 4)
        Me.uiSettingGroup0LED.Margin = New System.Windows.Forms.Padding(4)
        Me.uiSettingGroup0LED.Name = "uiSettingGroup0LED"
        Me.uiSettingGroup0LED.Size = New System.Drawing.Size(77, 16)
        Me.uiSettingGroup0LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Enabled
        Me.uiSettingGroup0LED.TabIndex = 0
        '
        'uiSettingGroup1LED
        '
        Me.uiSettingGroup1LED.Description = "Group 1"
        Me.uiSettingGroup1LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiSettingGroup1LED.Location = New System.Drawing.Point(4, 28)
        Me.uiSettingGroup1LED.Margin = New System.Windows.Forms.Padding(4)
        Me.uiSettingGroup1LED.Name = "uiSettingGroup1LED"
        Me.uiSettingGroup1LED.Size = New System.Drawing.Size(77, 16)
        Me.uiSettingGroup1LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.uiSettingGroup1LED.TabIndex = 3
        '
        'uiSettingGroup2LED
        '
        Me.uiSettingGroup2LED.Description = "Group 2"
        Me.uiSettingGroup2LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiSettingGroup2LED.Location = New System.Drawing.Point(4, 52)
        Me.uiSettingGroup2LED.Margin = New System.Windows.Forms.Padding(4)
        Me.uiSettingGroup2LED.Name = "uiSettingGroup2LED"
        Me.uiSettingGroup2LED.Size = New System.Drawing.Size(77, 16)
        Me.uiSettingGroup2LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.uiSettingGroup2LED.TabIndex = 1
        '
        'uiGroup3Text
        '
        Me.uiGroup3Text.AutoSize = True
        Me.uiGroup3Text.ColumnNumber = 2
        Me.uiGroup3Text.Location = New System.Drawing.Point(86, 73)
        Me.uiGroup3Text.Margin = New System.Windows.Forms.Padding(1)
        Me.uiGroup3Text.Name = "uiGroup3Text"
        Me.uiGroup3Text.Padding = New System.Windows.Forms.Padding(1)
        Me.uiGroup3Text.Size = New System.Drawing.Size(100, 18)
        Me.uiGroup3Text.TabIndex = 21
        Me.uiGroup3Text.Text = "<Group 3 Text>"
        '
        'uiSettingGroup3LED
        '
        Me.uiSettingGroup3LED.Description = "Group 3"
        Me.uiSettingGroup3LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiSettingGroup3LED.Location = New System.Drawing.Point(4, 76)
        Me.uiSettingGroup3LED.Margin = New System.Windows.Forms.Padding(4)
        Me.uiSettingGroup3LED.Name = "uiSettingGroup3LED"
        Me.uiSettingGroup3LED.Size = New System.Drawing.Size(77, 16)
        Me.uiSettingGroup3LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.uiSettingGroup3LED.TabIndex = 2
        '
        'uiGroup2Text
        '
        Me.uiGroup2Text.AutoSize = True
        Me.uiGroup2Text.ColumnNumber = 2
        Me.uiGroup2Text.Location = New System.Drawing.Point(86, 49)
        Me.uiGroup2Text.Margin = New System.Windows.Forms.Padding(1)
        Me.uiGroup2Text.Name = "uiGroup2Text"
        Me.uiGroup2Text.Padding = New System.Windows.Forms.Padding(1)
        Me.uiGroup2Text.Size = New System.Drawing.Size(100, 18)
        Me.uiGroup2Text.TabIndex = 19
        Me.uiGroup2Text.Text = "<Group 2 Text>"
        '
        'uiGroup0Text
        '
        Me.uiGroup0Text.AutoSize = True
        Me.uiGroup0Text.ColumnNumber = 2
        Me.uiGroup0Text.Location = New System.Drawing.Point(86, 1)
        Me.uiGroup0Text.Margin = New System.Windows.Forms.Padding(1)
        Me.uiGroup0Text.Name = "uiGroup0Text"
        Me.uiGroup0Text.Padding = New System.Windows.Forms.Padding(1)
        Me.uiGroup0Text.Size = New System.Drawing.Size(54, 18)
        Me.uiGroup0Text.TabIndex = 20
        Me.uiGroup0Text.Text = "Normal"
        '
        'uiGroup1Text
        '
        Me.uiGroup1Text.AutoSize = True
        Me.uiGroup1Text.ColumnNumber = 2
        Me.uiGroup1Text.Location = New System.Drawing.Point(86, 25)
        Me.uiGroup1Text.Margin = New System.Windows.Forms.Padding(1)
        Me.uiGroup1Text.Name = "uiGroup1Text"
        Me.uiGroup1Text.Padding = New System.Windows.Forms.Padding(1)
        Me.uiGroup1Text.Size = New System.Drawing.Size(100, 18)
        Me.uiGroup1Text.TabIndex = 18
        Me.uiGroup1Text.Text = "<Group 1 Text>"
        '
        'uiLegend1Group
        '
        Me.uiLegend1Group.Controls.Add(Me.TableLayoutPanel2)
        Me.uiLegend1Group.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiLegend1Group.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiLegend1Group.Location = New System.Drawing.Point(12, 129)
        Me.uiLegend1Group.Name = "uiLegend1Group"
        Me.uiLegend1Group.Size = New System.Drawing.Size(281, 135)
        Me.uiLegend1Group.TabIndex = 70
        Me.uiLegend1Group.TabStop = False
        Me.uiLegend1Group.Text = "Legend"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.Controls.Add(Me.uiLegend4, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.uiLegend1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.uiLegend3, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.uiLegend2, 0, 1)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(20, 21)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 4
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(250, 96)
        Me.TableLayoutPanel2.TabIndex = 72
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
        'GeneralSummary
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.ClientSize = New System.Drawing.Size(518, 384)
        Me.Controls.Add(Me.BaslerResizingPanel1)
        Me.Controls.Add(Me.Label1)
        Me.DisableAutoFont = True
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "GeneralSummary"
        Me.TabText = "<GeneralSummary>"
        Me.Text = "<GeneralSummary>"
        Me.BaslerResizingPanel1.ResumeLayout(False)
        Me.uiSettingGroupGroup.ResumeLayout(False)
        Me.uiSettingGroupGroup.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.uiLegend1Group.ResumeLayout(False)
        Me.uiLegend1Group.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BaslerResizingPanel1 As Basler.IXSATRO.CustomControls.BaslerPanel
    Friend WithEvents uiLegend1Group As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiLegend4 As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiLegend3 As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiLegend2 As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiLegend1 As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiSettingGroupGroup As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiGroup3Monitor As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents uiGroup2Monitor As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents uiGroup1Monitor As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents uiGroup3Text As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents uiGroup0Text As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents uiGroup2Text As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents uiGroup1Text As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents uiSettingGroup1LED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiSettingGroup3LED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiSettingGroup2LED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiSettingGroup0LED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As Basler.IXSATRO.CustomControls.BaslerTitle
End Class
