<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PowerProtectionSummary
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
    Friend WithEvents BaslerResizingPanel1 As Basler.IXSATRO.CustomControls.BaslerPanel
    Friend WithEvents uiPowerGroup As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents ui40ZLED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui40QLED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui32_2Mode As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents ui32_1Mode As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents uiPowerMode1 As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents ui32_2LED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui32_1LED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiLegend1Group As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiLegend4 As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiLegend3 As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiLegend2 As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiLegend1 As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As Basler.IXSATRO.CustomControls.BaslerTitle
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Label1 = New Basler.IXSATRO.CustomControls.BaslerTitle()
        Me.BaslerResizingPanel1 = New Basler.IXSATRO.CustomControls.BaslerPanel()
        Me.uiLegend1Group = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.uiLegend3 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiLegend4 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiLegend1 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiLegend2 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiPowerGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.ui40ZLED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui32_2Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui40QLED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiPowerMode1 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui32_1Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui32_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui32_2LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.BaslerResizingPanel1.SuspendLayout()
        Me.uiLegend1Group.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.uiPowerGroup.SuspendLayout()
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
        Me.Label1.Size = New System.Drawing.Size(224, 20)
        Me.Label1.TabIndex = 40
        Me.Label1.Text = "Power Protection Summary"
        '
        'BaslerResizingPanel1
        '
        Me.BaslerResizingPanel1.ContainerIgnoreInvisibleControlSize = Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType.Both
        Me.BaslerResizingPanel1.Controls.Add(Me.uiLegend1Group)
        Me.BaslerResizingPanel1.Controls.Add(Me.uiPowerGroup)
        Me.BaslerResizingPanel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BaslerResizingPanel1.Location = New System.Drawing.Point(12, 40)
        Me.BaslerResizingPanel1.Name = "BaslerResizingPanel1"
        Me.BaslerResizingPanel1.Size = New System.Drawing.Size(419, 240)
        Me.BaslerResizingPanel1.TabIndex = 41
        '
        'uiLegend1Group
        '
        Me.uiLegend1Group.Controls.Add(Me.TableLayoutPanel2)
        Me.uiLegend1Group.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiLegend1Group.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiLegend1Group.Location = New System.Drawing.Point(12, 110)
        Me.uiLegend1Group.Name = "uiLegend1Group"
        Me.uiLegend1Group.Size = New System.Drawing.Size(287, 127)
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
        Me.TableLayoutPanel2.Controls.Add(Me.uiLegend3, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.uiLegend4, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.uiLegend1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.uiLegend2, 0, 1)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(20, 21)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 4
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(250, 96)
        Me.TableLayoutPanel2.TabIndex = 71
        '
        'uiLegend3
        '
        Me.uiLegend3.Description = "Disabled by Mode, Setting Enabled"
        Me.uiLegend3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiLegend3.Location = New System.Drawing.Point(4, 52)
        Me.uiLegend3.Margin = New System.Windows.Forms.Padding(4)
        Me.uiLegend3.Name = "uiLegend3"
        Me.uiLegend3.Size = New System.Drawing.Size(242, 16)
        Me.uiLegend3.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.uiLegend3.TabIndex = 2
        '
        'uiLegend4
        '
        Me.uiLegend4.Description = "Disabled"
        Me.uiLegend4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiLegend4.Location = New System.Drawing.Point(4, 76)
        Me.uiLegend4.Margin = New System.Windows.Forms.Padding(4)
        Me.uiLegend4.Name = "uiLegend4"
        Me.uiLegend4.Size = New System.Drawing.Size(85, 16)
        Me.uiLegend4.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Hidden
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
        'uiLegend2
        '
        Me.uiLegend2.Description = "Disabled by Setting, Mode Enabled"
        Me.uiLegend2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiLegend2.Location = New System.Drawing.Point(4, 28)
        Me.uiLegend2.Margin = New System.Windows.Forms.Padding(4)
        Me.uiLegend2.Name = "uiLegend2"
        Me.uiLegend2.Size = New System.Drawing.Size(242, 16)
        Me.uiLegend2.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.UserDisabled
        Me.uiLegend2.TabIndex = 1
        '
        'uiPowerGroup
        '
        Me.uiPowerGroup.Controls.Add(Me.TableLayoutPanel1)
        Me.uiPowerGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiPowerGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiPowerGroup.Location = New System.Drawing.Point(12, 12)
        Me.uiPowerGroup.Name = "uiPowerGroup"
        Me.uiPowerGroup.Size = New System.Drawing.Size(236, 92)
        Me.uiPowerGroup.TabIndex = 69
        Me.uiPowerGroup.TabStop = False
        Me.uiPowerGroup.Text = "Power"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.ui40ZLED, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.ui32_2Mode, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.ui40QLED, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.uiPowerMode1, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ui32_1Mode, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.ui32_1LED, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.ui32_2LED, 0, 2)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(16, 18)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(160, 58)
        Me.TableLayoutPanel1.TabIndex = 71
        '
        'ui40ZLED
        '
        Me.ui40ZLED.Description = "40Z"
        Me.ui40ZLED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui40ZLED.Location = New System.Drawing.Point(105, 39)
        Me.ui40ZLED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui40ZLED.Name = "ui40ZLED"
        Me.ui40ZLED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui40ZLED.Size = New System.Drawing.Size(52, 16)
        Me.ui40ZLED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Hidden
        Me.ui40ZLED.TabIndex = 1
        '
        'ui32_2Mode
        '
        Me.ui32_2Mode.AutoSize = True
        Me.ui32_2Mode.ColumnNumber = 2
        Me.ui32_2Mode.Location = New System.Drawing.Point(58, 39)
        Me.ui32_2Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui32_2Mode.Name = "ui32_2Mode"
        Me.ui32_2Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui32_2Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui32_2Mode.TabIndex = 23
        Me.ui32_2Mode.Text = "~"
        '
        'ui40QLED
        '
        Me.ui40QLED.Description = "40Q"
        Me.ui40QLED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui40QLED.Location = New System.Drawing.Point(105, 21)
        Me.ui40QLED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui40QLED.Name = "ui40QLED"
        Me.ui40QLED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui40QLED.Size = New System.Drawing.Size(54, 16)
        Me.ui40QLED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Hidden
        Me.ui40QLED.TabIndex = 0
        '
        'uiPowerMode1
        '
        Me.uiPowerMode1.AutoSize = True
        Me.uiPowerMode1.ColumnNumber = 2
        Me.uiPowerMode1.Location = New System.Drawing.Point(58, 1)
        Me.uiPowerMode1.Margin = New System.Windows.Forms.Padding(1)
        Me.uiPowerMode1.Name = "uiPowerMode1"
        Me.uiPowerMode1.Padding = New System.Windows.Forms.Padding(1)
        Me.uiPowerMode1.Size = New System.Drawing.Size(45, 18)
        Me.uiPowerMode1.TabIndex = 21
        Me.uiPowerMode1.Text = "Mode"
        '
        'ui32_1Mode
        '
        Me.ui32_1Mode.AutoSize = True
        Me.ui32_1Mode.ColumnNumber = 2
        Me.ui32_1Mode.Location = New System.Drawing.Point(58, 21)
        Me.ui32_1Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui32_1Mode.Name = "ui32_1Mode"
        Me.ui32_1Mode.Size = New System.Drawing.Size(17, 16)
        Me.ui32_1Mode.TabIndex = 22
        Me.ui32_1Mode.Text = "~"
        '
        'ui32_1LED
        '
        Me.ui32_1LED.Description = "32-1"
        Me.ui32_1LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui32_1LED.Location = New System.Drawing.Point(1, 21)
        Me.ui32_1LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui32_1LED.Name = "ui32_1LED"
        Me.ui32_1LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui32_1LED.Size = New System.Drawing.Size(55, 16)
        Me.ui32_1LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Hidden
        Me.ui32_1LED.TabIndex = 0
        '
        'ui32_2LED
        '
        Me.ui32_2LED.Description = "32-2"
        Me.ui32_2LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui32_2LED.Location = New System.Drawing.Point(1, 39)
        Me.ui32_2LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui32_2LED.Name = "ui32_2LED"
        Me.ui32_2LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui32_2LED.Size = New System.Drawing.Size(55, 16)
        Me.ui32_2LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Hidden
        Me.ui32_2LED.TabIndex = 1
        '
        'PowerProtectionSummary
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.ClientSize = New System.Drawing.Size(508, 363)
        Me.Controls.Add(Me.BaslerResizingPanel1)
        Me.Controls.Add(Me.Label1)
        Me.DisableAutoFont = True
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "PowerProtectionSummary"
        Me.TabText = "<PowerProtectionSummary>"
        Me.Text = "<PowerProtectionSummary>"
        Me.BaslerResizingPanel1.ResumeLayout(False)
        Me.uiLegend1Group.ResumeLayout(False)
        Me.uiLegend1Group.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.uiPowerGroup.ResumeLayout(False)
        Me.uiPowerGroup.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
