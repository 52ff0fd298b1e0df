<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrequencyProtectionSummary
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
        Me.uiLegend1Group = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.uiLegend4 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiLegend1 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiLegend3 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiLegend2 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiMainResizingPanel = New Basler.IXSATRO.CustomControls.BaslerPanel()
        Me.uiFrequencyGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.ui81_8Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui81_4Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui81_7Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui81_5Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui81_6Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiFrequencyMode1 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui81_3Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui81_1Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui81_8LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui81_2Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui81_7LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiFrequencyMode2 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui81_6LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui81_5LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui81_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui81_2LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui81_3LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui81_4LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.uiLegend1Group.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.uiMainResizingPanel.SuspendLayout()
        Me.uiFrequencyGroup.SuspendLayout()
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
        Me.Label1.Size = New System.Drawing.Size(259, 20)
        Me.Label1.TabIndex = 62
        Me.Label1.Text = "Frequency Protection Summary"
        '
        'uiLegend1Group
        '
        Me.uiLegend1Group.Controls.Add(Me.TableLayoutPanel2)
        Me.uiLegend1Group.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiLegend1Group.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiLegend1Group.Location = New System.Drawing.Point(7, 165)
        Me.uiLegend1Group.Name = "uiLegend1Group"
        Me.uiLegend1Group.Size = New System.Drawing.Size(268, 128)
        Me.uiLegend1Group.TabIndex = 69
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
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(6, 21)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 4
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(250, 96)
        Me.TableLayoutPanel2.TabIndex = 71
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
        'uiMainResizingPanel
        '
        Me.uiMainResizingPanel.ContainerIgnoreInvisibleControlSize = Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType.VisibleAndInvisible
        Me.uiMainResizingPanel.Controls.Add(Me.uiFrequencyGroup)
        Me.uiMainResizingPanel.Controls.Add(Me.uiLegend1Group)
        Me.uiMainResizingPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiMainResizingPanel.Location = New System.Drawing.Point(12, 40)
        Me.uiMainResizingPanel.Name = "uiMainResizingPanel"
        Me.uiMainResizingPanel.Size = New System.Drawing.Size(288, 308)
        Me.uiMainResizingPanel.TabIndex = 70
        '
        'uiFrequencyGroup
        '
        Me.uiFrequencyGroup.ContainerNumberofColumns = 2
        Me.uiFrequencyGroup.Controls.Add(Me.TableLayoutPanel1)
        Me.uiFrequencyGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiFrequencyGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiFrequencyGroup.Location = New System.Drawing.Point(7, 3)
        Me.uiFrequencyGroup.Name = "uiFrequencyGroup"
        Me.uiFrequencyGroup.Size = New System.Drawing.Size(255, 148)
        Me.uiFrequencyGroup.TabIndex = 70
        Me.uiFrequencyGroup.TabStop = False
        Me.uiFrequencyGroup.Text = "Frequency"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.ui81_8Mode, 3, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.ui81_4Mode, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.ui81_7Mode, 3, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.ui81_5Mode, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.ui81_6Mode, 3, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.uiFrequencyMode1, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ui81_3Mode, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.ui81_1Mode, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.ui81_8LED, 2, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.ui81_2Mode, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.ui81_7LED, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.uiFrequencyMode2, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ui81_6LED, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.ui81_5LED, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.ui81_1LED, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.ui81_2LED, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.ui81_3LED, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.ui81_4LED, 0, 4)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(15, 21)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 5
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(208, 100)
        Me.TableLayoutPanel1.TabIndex = 71
        '
        'ui81_8Mode
        '
        Me.ui81_8Mode.AutoSize = True
        Me.ui81_8Mode.ColumnNumber = 2
        Me.ui81_8Mode.Location = New System.Drawing.Point(162, 81)
        Me.ui81_8Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui81_8Mode.Name = "ui81_8Mode"
        Me.ui81_8Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui81_8Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui81_8Mode.TabIndex = 20
        Me.ui81_8Mode.Text = "~"
        '
        'ui81_4Mode
        '
        Me.ui81_4Mode.AutoSize = True
        Me.ui81_4Mode.ColumnNumber = 2
        Me.ui81_4Mode.Location = New System.Drawing.Point(58, 81)
        Me.ui81_4Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui81_4Mode.Name = "ui81_4Mode"
        Me.ui81_4Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui81_4Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui81_4Mode.TabIndex = 16
        Me.ui81_4Mode.Text = "~"
        '
        'ui81_7Mode
        '
        Me.ui81_7Mode.AutoSize = True
        Me.ui81_7Mode.ColumnNumber = 2
        Me.ui81_7Mode.Location = New System.Drawing.Point(162, 61)
        Me.ui81_7Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui81_7Mode.Name = "ui81_7Mode"
        Me.ui81_7Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui81_7Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui81_7Mode.TabIndex = 18
        Me.ui81_7Mode.Text = "~"
        '
        'ui81_5Mode
        '
        Me.ui81_5Mode.AutoSize = True
        Me.ui81_5Mode.ColumnNumber = 2
        Me.ui81_5Mode.Location = New System.Drawing.Point(162, 21)
        Me.ui81_5Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui81_5Mode.Name = "ui81_5Mode"
        Me.ui81_5Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui81_5Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui81_5Mode.TabIndex = 19
        Me.ui81_5Mode.Text = "~"
        '
        'ui81_6Mode
        '
        Me.ui81_6Mode.AutoSize = True
        Me.ui81_6Mode.ColumnNumber = 2
        Me.ui81_6Mode.Location = New System.Drawing.Point(162, 41)
        Me.ui81_6Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui81_6Mode.Name = "ui81_6Mode"
        Me.ui81_6Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui81_6Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui81_6Mode.TabIndex = 17
        Me.ui81_6Mode.Text = "~"
        '
        'uiFrequencyMode1
        '
        Me.uiFrequencyMode1.AutoSize = True
        Me.uiFrequencyMode1.ColumnNumber = 2
        Me.uiFrequencyMode1.Location = New System.Drawing.Point(58, 1)
        Me.uiFrequencyMode1.Margin = New System.Windows.Forms.Padding(1)
        Me.uiFrequencyMode1.Name = "uiFrequencyMode1"
        Me.uiFrequencyMode1.Padding = New System.Windows.Forms.Padding(1)
        Me.uiFrequencyMode1.Size = New System.Drawing.Size(45, 18)
        Me.uiFrequencyMode1.TabIndex = 11
        Me.uiFrequencyMode1.Text = "Mode"
        '
        'ui81_3Mode
        '
        Me.ui81_3Mode.AutoSize = True
        Me.ui81_3Mode.ColumnNumber = 2
        Me.ui81_3Mode.Location = New System.Drawing.Point(58, 61)
        Me.ui81_3Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui81_3Mode.Name = "ui81_3Mode"
        Me.ui81_3Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui81_3Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui81_3Mode.TabIndex = 14
        Me.ui81_3Mode.Text = "~"
        '
        'ui81_1Mode
        '
        Me.ui81_1Mode.AutoSize = True
        Me.ui81_1Mode.ColumnNumber = 2
        Me.ui81_1Mode.Location = New System.Drawing.Point(58, 21)
        Me.ui81_1Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui81_1Mode.Name = "ui81_1Mode"
        Me.ui81_1Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui81_1Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui81_1Mode.TabIndex = 15
        Me.ui81_1Mode.Text = "~"
        '
        'ui81_8LED
        '
        Me.ui81_8LED.Description = "81-8"
        Me.ui81_8LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui81_8LED.Location = New System.Drawing.Point(105, 81)
        Me.ui81_8LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui81_8LED.Name = "ui81_8LED"
        Me.ui81_8LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui81_8LED.Size = New System.Drawing.Size(55, 16)
        Me.ui81_8LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui81_8LED.TabIndex = 7
        '
        'ui81_2Mode
        '
        Me.ui81_2Mode.AutoSize = True
        Me.ui81_2Mode.ColumnNumber = 2
        Me.ui81_2Mode.Location = New System.Drawing.Point(58, 41)
        Me.ui81_2Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui81_2Mode.Name = "ui81_2Mode"
        Me.ui81_2Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui81_2Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui81_2Mode.TabIndex = 13
        Me.ui81_2Mode.Text = "~"
        '
        'ui81_7LED
        '
        Me.ui81_7LED.Description = "81-7"
        Me.ui81_7LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui81_7LED.Location = New System.Drawing.Point(105, 61)
        Me.ui81_7LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui81_7LED.Name = "ui81_7LED"
        Me.ui81_7LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui81_7LED.Size = New System.Drawing.Size(55, 16)
        Me.ui81_7LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui81_7LED.TabIndex = 6
        '
        'uiFrequencyMode2
        '
        Me.uiFrequencyMode2.AutoSize = True
        Me.uiFrequencyMode2.ColumnNumber = 2
        Me.uiFrequencyMode2.Location = New System.Drawing.Point(162, 1)
        Me.uiFrequencyMode2.Margin = New System.Windows.Forms.Padding(1)
        Me.uiFrequencyMode2.Name = "uiFrequencyMode2"
        Me.uiFrequencyMode2.Padding = New System.Windows.Forms.Padding(1)
        Me.uiFrequencyMode2.Size = New System.Drawing.Size(45, 18)
        Me.uiFrequencyMode2.TabIndex = 11
        Me.uiFrequencyMode2.Text = "Mode"
        '
        'ui81_6LED
        '
        Me.ui81_6LED.Description = "81-6"
        Me.ui81_6LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui81_6LED.Location = New System.Drawing.Point(105, 41)
        Me.ui81_6LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui81_6LED.Name = "ui81_6LED"
        Me.ui81_6LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui81_6LED.Size = New System.Drawing.Size(55, 16)
        Me.ui81_6LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui81_6LED.TabIndex = 5
        '
        'ui81_5LED
        '
        Me.ui81_5LED.Description = "81-5"
        Me.ui81_5LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui81_5LED.Location = New System.Drawing.Point(105, 21)
        Me.ui81_5LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui81_5LED.Name = "ui81_5LED"
        Me.ui81_5LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui81_5LED.Size = New System.Drawing.Size(55, 16)
        Me.ui81_5LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui81_5LED.TabIndex = 4
        '
        'ui81_1LED
        '
        Me.ui81_1LED.Description = "81-1"
        Me.ui81_1LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui81_1LED.Location = New System.Drawing.Point(1, 21)
        Me.ui81_1LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui81_1LED.Name = "ui81_1LED"
        Me.ui81_1LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui81_1LED.Size = New System.Drawing.Size(55, 16)
        Me.ui81_1LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui81_1LED.TabIndex = 0
        '
        'ui81_2LED
        '
        Me.ui81_2LED.Description = "81-2"
        Me.ui81_2LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui81_2LED.Location = New System.Drawing.Point(1, 41)
        Me.ui81_2LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui81_2LED.Name = "ui81_2LED"
        Me.ui81_2LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui81_2LED.Size = New System.Drawing.Size(55, 16)
        Me.ui81_2LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui81_2LED.TabIndex = 1
        '
        'ui81_3LED
        '
        Me.ui81_3LED.Description = "81-3"
        Me.ui81_3LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui81_3LED.Location = New System.Drawing.Point(1, 61)
        Me.ui81_3LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui81_3LED.Name = "ui81_3LED"
        Me.ui81_3LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui81_3LED.Size = New System.Drawing.Size(55, 16)
        Me.ui81_3LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui81_3LED.TabIndex = 2
        '
        'ui81_4LED
        '
        Me.ui81_4LED.Description = "81-4"
        Me.ui81_4LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui81_4LED.Location = New System.Drawing.Point(1, 81)
        Me.ui81_4LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui81_4LED.Name = "ui81_4LED"
        Me.ui81_4LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui81_4LED.Size = New System.Drawing.Size(55, 16)
        Me.ui81_4LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui81_4LED.TabIndex = 3
        '
        'FrequencyProtectionSummary
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(482, 397)
        Me.Controls.Add(Me.uiMainResizingPanel)
        Me.Controls.Add(Me.Label1)
        Me.DisableAutoFont = True
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "FrequencyProtectionSummary"
        Me.TabText = "<FrequencyProtectionSummary>"
        Me.Text = "<FrequencyProtectionSummary>"
        Me.uiLegend1Group.ResumeLayout(False)
        Me.uiLegend1Group.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.uiMainResizingPanel.ResumeLayout(False)
        Me.uiFrequencyGroup.ResumeLayout(False)
        Me.uiFrequencyGroup.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As CustomControls.BaslerTitle
    Friend WithEvents uiLegend1Group As CustomControls.BaslerGroupBox
    Friend WithEvents uiLegend4 As CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiLegend3 As CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiLegend2 As CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiLegend1 As CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiMainResizingPanel As CustomControls.BaslerPanel
    Friend WithEvents uiFrequencyGroup As CustomControls.BaslerGroupBox
    Friend WithEvents ui81_8Mode As CustomControls.BaslerResizingLabel
    Friend WithEvents ui81_5Mode As CustomControls.BaslerResizingLabel
    Friend WithEvents ui81_7Mode As CustomControls.BaslerResizingLabel
    Friend WithEvents ui81_6Mode As CustomControls.BaslerResizingLabel
    Friend WithEvents uiFrequencyMode2 As CustomControls.BaslerResizingLabel
    Friend WithEvents ui81_8LED As CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui81_7LED As CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui81_5LED As CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui81_6LED As CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui81_4Mode As CustomControls.BaslerResizingLabel
    Friend WithEvents ui81_1Mode As CustomControls.BaslerResizingLabel
    Friend WithEvents ui81_3Mode As CustomControls.BaslerResizingLabel
    Friend WithEvents ui81_2Mode As CustomControls.BaslerResizingLabel
    Friend WithEvents uiFrequencyMode1 As CustomControls.BaslerResizingLabel
    Friend WithEvents ui81_4LED As CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui81_3LED As CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui81_1LED As CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui81_2LED As CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
End Class
