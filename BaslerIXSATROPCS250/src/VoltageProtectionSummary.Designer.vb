<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class VoltageProtectionSummary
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
        Me.uiVoltageGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.ui59X_4Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui27X_4Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui59X_3Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui59P_4Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui59X_2Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui27X_3Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui59X_1Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui59P_3Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui27X_2Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui27X_4LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui59P_2Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui27X_1Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui27X_3LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiVoltageMode1 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui24LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui27P_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui59X_4LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui27P_2LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui59X_3LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui27P_3LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui59X_2LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui27P_4LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui59X_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui27P_5LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui27X_2LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui59P_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui59P_2LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui59P_4LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui59P_3LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui59P_1Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui27P_5Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui25LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiVoltageMode2 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui27P_4Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui27P_3Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui27P_2Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui27P_1Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui27X_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiLegend1Group = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.uiLegend4 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiLegend1 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiLegend3 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiLegend2 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.BaslerResizingPanel1.SuspendLayout()
        Me.uiVoltageGroup.SuspendLayout()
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
        Me.Label1.Size = New System.Drawing.Size(237, 20)
        Me.Label1.TabIndex = 34
        Me.Label1.Text = "Voltage Protection Summary"
        '
        'BaslerResizingPanel1
        '
        Me.BaslerResizingPanel1.ContainerIgnoreInvisibleControlSize = Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType.Width
        Me.BaslerResizingPanel1.Controls.Add(Me.uiVoltageGroup)
        Me.BaslerResizingPanel1.Controls.Add(Me.uiLegend1Group)
        Me.BaslerResizingPanel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BaslerResizingPanel1.Location = New System.Drawing.Point(12, 40)
        Me.BaslerResizingPanel1.Name = "BaslerResizingPanel1"
        Me.BaslerResizingPanel1.Size = New System.Drawing.Size(456, 409)
        Me.BaslerResizingPanel1.TabIndex = 35
        '
        'uiVoltageGroup
        '
        Me.uiVoltageGroup.ContainerNumberofColumns = 2
        Me.uiVoltageGroup.Controls.Add(Me.TableLayoutPanel1)
        Me.uiVoltageGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiVoltageGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiVoltageGroup.Location = New System.Drawing.Point(32, 3)
        Me.uiVoltageGroup.Name = "uiVoltageGroup"
        Me.uiVoltageGroup.Size = New System.Drawing.Size(271, 282)
        Me.uiVoltageGroup.TabIndex = 67
        Me.uiVoltageGroup.TabStop = False
        Me.uiVoltageGroup.Text = "Voltage"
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
        Me.TableLayoutPanel1.Controls.Add(Me.ui59X_4Mode, 3, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.ui27X_4Mode, 3, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.ui59X_3Mode, 3, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.ui59P_4Mode, 1, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.ui59X_2Mode, 3, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.ui27X_3Mode, 3, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.ui59X_1Mode, 3, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.ui59P_3Mode, 1, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.ui27X_2Mode, 3, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.ui27X_4LED, 2, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.ui59P_2Mode, 1, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.ui27X_1Mode, 3, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.ui27X_3LED, 2, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.uiVoltageMode1, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ui24LED, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.ui27P_1LED, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.ui59X_4LED, 2, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.ui27P_2LED, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.ui59X_3LED, 2, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.ui27P_3LED, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.ui59X_2LED, 2, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.ui27P_4LED, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.ui59X_1LED, 2, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.ui27P_5LED, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.ui27X_2LED, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.ui59P_1LED, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.ui59P_2LED, 0, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.ui59P_4LED, 0, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.ui59P_3LED, 0, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.ui59P_1Mode, 1, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.ui27P_5Mode, 1, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.ui25LED, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.uiVoltageMode2, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ui27P_4Mode, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.ui27P_3Mode, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.ui27P_2Mode, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.ui27P_1Mode, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.ui27X_1LED, 2, 2)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(11, 21)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 11
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(244, 218)
        Me.TableLayoutPanel1.TabIndex = 69
        '
        'ui59X_4Mode
        '
        Me.ui59X_4Mode.AutoSize = True
        Me.ui59X_4Mode.ColumnNumber = 2
        Me.ui59X_4Mode.Location = New System.Drawing.Point(198, 199)
        Me.ui59X_4Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui59X_4Mode.Name = "ui59X_4Mode"
        Me.ui59X_4Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui59X_4Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui59X_4Mode.TabIndex = 24
        Me.ui59X_4Mode.Text = "~"
        '
        'ui27X_4Mode
        '
        Me.ui27X_4Mode.AutoSize = True
        Me.ui27X_4Mode.ColumnNumber = 2
        Me.ui27X_4Mode.Location = New System.Drawing.Point(198, 99)
        Me.ui27X_4Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui27X_4Mode.Name = "ui27X_4Mode"
        Me.ui27X_4Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui27X_4Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui27X_4Mode.TabIndex = 28
        Me.ui27X_4Mode.Text = "~"
        '
        'ui59X_3Mode
        '
        Me.ui59X_3Mode.AutoSize = True
        Me.ui59X_3Mode.ColumnNumber = 2
        Me.ui59X_3Mode.Location = New System.Drawing.Point(198, 179)
        Me.ui59X_3Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui59X_3Mode.Name = "ui59X_3Mode"
        Me.ui59X_3Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui59X_3Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui59X_3Mode.TabIndex = 23
        Me.ui59X_3Mode.Text = "~"
        '
        'ui59P_4Mode
        '
        Me.ui59P_4Mode.AutoSize = True
        Me.ui59P_4Mode.ColumnNumber = 2
        Me.ui59P_4Mode.Location = New System.Drawing.Point(67, 199)
        Me.ui59P_4Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui59P_4Mode.Name = "ui59P_4Mode"
        Me.ui59P_4Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui59P_4Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui59P_4Mode.TabIndex = 20
        Me.ui59P_4Mode.Text = "~"
        '
        'ui59X_2Mode
        '
        Me.ui59X_2Mode.AutoSize = True
        Me.ui59X_2Mode.ColumnNumber = 2
        Me.ui59X_2Mode.Location = New System.Drawing.Point(198, 159)
        Me.ui59X_2Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui59X_2Mode.Name = "ui59X_2Mode"
        Me.ui59X_2Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui59X_2Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui59X_2Mode.TabIndex = 19
        Me.ui59X_2Mode.Text = "~"
        '
        'ui27X_3Mode
        '
        Me.ui27X_3Mode.AutoSize = True
        Me.ui27X_3Mode.ColumnNumber = 2
        Me.ui27X_3Mode.Location = New System.Drawing.Point(198, 79)
        Me.ui27X_3Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui27X_3Mode.Name = "ui27X_3Mode"
        Me.ui27X_3Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui27X_3Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui27X_3Mode.TabIndex = 27
        Me.ui27X_3Mode.Text = "~"
        '
        'ui59X_1Mode
        '
        Me.ui59X_1Mode.AutoSize = True
        Me.ui59X_1Mode.ColumnNumber = 2
        Me.ui59X_1Mode.Location = New System.Drawing.Point(198, 139)
        Me.ui59X_1Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui59X_1Mode.Name = "ui59X_1Mode"
        Me.ui59X_1Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui59X_1Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui59X_1Mode.TabIndex = 18
        Me.ui59X_1Mode.Text = "~"
        '
        'ui59P_3Mode
        '
        Me.ui59P_3Mode.AutoSize = True
        Me.ui59P_3Mode.ColumnNumber = 2
        Me.ui59P_3Mode.Location = New System.Drawing.Point(67, 179)
        Me.ui59P_3Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui59P_3Mode.Name = "ui59P_3Mode"
        Me.ui59P_3Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui59P_3Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui59P_3Mode.TabIndex = 21
        Me.ui59P_3Mode.Text = "~"
        '
        'ui27X_2Mode
        '
        Me.ui27X_2Mode.AutoSize = True
        Me.ui27X_2Mode.ColumnNumber = 2
        Me.ui27X_2Mode.Location = New System.Drawing.Point(198, 59)
        Me.ui27X_2Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui27X_2Mode.Name = "ui27X_2Mode"
        Me.ui27X_2Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui27X_2Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui27X_2Mode.TabIndex = 24
        Me.ui27X_2Mode.Text = "~"
        '
        'ui27X_4LED
        '
        Me.ui27X_4LED.Description = "27X-4"
        Me.ui27X_4LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui27X_4LED.Location = New System.Drawing.Point(133, 99)
        Me.ui27X_4LED.Margin = New System.Windows.Forms.Padding(20, 1, 1, 1)
        Me.ui27X_4LED.Name = "ui27X_4LED"
        Me.ui27X_4LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui27X_4LED.Size = New System.Drawing.Size(63, 16)
        Me.ui27X_4LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui27X_4LED.TabIndex = 26
        '
        'ui59P_2Mode
        '
        Me.ui59P_2Mode.AutoSize = True
        Me.ui59P_2Mode.ColumnNumber = 2
        Me.ui59P_2Mode.Location = New System.Drawing.Point(67, 159)
        Me.ui59P_2Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui59P_2Mode.Name = "ui59P_2Mode"
        Me.ui59P_2Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui59P_2Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui59P_2Mode.TabIndex = 22
        Me.ui59P_2Mode.Text = "~"
        '
        'ui27X_1Mode
        '
        Me.ui27X_1Mode.AutoSize = True
        Me.ui27X_1Mode.ColumnNumber = 2
        Me.ui27X_1Mode.Location = New System.Drawing.Point(198, 39)
        Me.ui27X_1Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui27X_1Mode.Name = "ui27X_1Mode"
        Me.ui27X_1Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui27X_1Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui27X_1Mode.TabIndex = 23
        Me.ui27X_1Mode.Text = "~"
        '
        'ui27X_3LED
        '
        Me.ui27X_3LED.Description = "27X-3"
        Me.ui27X_3LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui27X_3LED.Location = New System.Drawing.Point(133, 79)
        Me.ui27X_3LED.Margin = New System.Windows.Forms.Padding(20, 1, 1, 1)
        Me.ui27X_3LED.Name = "ui27X_3LED"
        Me.ui27X_3LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui27X_3LED.Size = New System.Drawing.Size(63, 16)
        Me.ui27X_3LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui27X_3LED.TabIndex = 25
        '
        'uiVoltageMode1
        '
        Me.uiVoltageMode1.AutoSize = True
        Me.uiVoltageMode1.ColumnNumber = 2
        Me.uiVoltageMode1.Location = New System.Drawing.Point(67, 1)
        Me.uiVoltageMode1.Margin = New System.Windows.Forms.Padding(1)
        Me.uiVoltageMode1.Name = "uiVoltageMode1"
        Me.uiVoltageMode1.Padding = New System.Windows.Forms.Padding(1)
        Me.uiVoltageMode1.Size = New System.Drawing.Size(45, 18)
        Me.uiVoltageMode1.TabIndex = 10
        Me.uiVoltageMode1.Text = "Mode"
        '
        'ui24LED
        '
        Me.ui24LED.Description = "24"
        Me.ui24LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui24LED.Location = New System.Drawing.Point(1, 21)
        Me.ui24LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui24LED.Name = "ui24LED"
        Me.ui24LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui24LED.Size = New System.Drawing.Size(44, 16)
        Me.ui24LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui24LED.TabIndex = 7
        '
        'ui27P_1LED
        '
        Me.ui27P_1LED.Description = "27P-1"
        Me.ui27P_1LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui27P_1LED.Location = New System.Drawing.Point(1, 39)
        Me.ui27P_1LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui27P_1LED.Name = "ui27P_1LED"
        Me.ui27P_1LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui27P_1LED.Size = New System.Drawing.Size(64, 16)
        Me.ui27P_1LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui27P_1LED.TabIndex = 9
        '
        'ui59X_4LED
        '
        Me.ui59X_4LED.Description = "59X-4"
        Me.ui59X_4LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui59X_4LED.Location = New System.Drawing.Point(133, 199)
        Me.ui59X_4LED.Margin = New System.Windows.Forms.Padding(20, 1, 1, 1)
        Me.ui59X_4LED.Name = "ui59X_4LED"
        Me.ui59X_4LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui59X_4LED.Size = New System.Drawing.Size(63, 16)
        Me.ui59X_4LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui59X_4LED.TabIndex = 15
        '
        'ui27P_2LED
        '
        Me.ui27P_2LED.Description = "27P-2"
        Me.ui27P_2LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui27P_2LED.Location = New System.Drawing.Point(1, 59)
        Me.ui27P_2LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui27P_2LED.Name = "ui27P_2LED"
        Me.ui27P_2LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui27P_2LED.Size = New System.Drawing.Size(64, 16)
        Me.ui27P_2LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui27P_2LED.TabIndex = 18
        '
        'ui59X_3LED
        '
        Me.ui59X_3LED.Description = "59X-3"
        Me.ui59X_3LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui59X_3LED.Location = New System.Drawing.Point(133, 179)
        Me.ui59X_3LED.Margin = New System.Windows.Forms.Padding(20, 1, 1, 1)
        Me.ui59X_3LED.Name = "ui59X_3LED"
        Me.ui59X_3LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui59X_3LED.Size = New System.Drawing.Size(63, 16)
        Me.ui59X_3LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui59X_3LED.TabIndex = 14
        '
        'ui27P_3LED
        '
        Me.ui27P_3LED.Description = "27P-3"
        Me.ui27P_3LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui27P_3LED.Location = New System.Drawing.Point(1, 79)
        Me.ui27P_3LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui27P_3LED.Name = "ui27P_3LED"
        Me.ui27P_3LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui27P_3LED.Size = New System.Drawing.Size(64, 16)
        Me.ui27P_3LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui27P_3LED.TabIndex = 13
        '
        'ui59X_2LED
        '
        Me.ui59X_2LED.Description = "59X-2"
        Me.ui59X_2LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui59X_2LED.Location = New System.Drawing.Point(133, 159)
        Me.ui59X_2LED.Margin = New System.Windows.Forms.Padding(20, 1, 1, 1)
        Me.ui59X_2LED.Name = "ui59X_2LED"
        Me.ui59X_2LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui59X_2LED.Size = New System.Drawing.Size(63, 16)
        Me.ui59X_2LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui59X_2LED.TabIndex = 13
        '
        'ui27P_4LED
        '
        Me.ui27P_4LED.Description = "27P-4"
        Me.ui27P_4LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui27P_4LED.Location = New System.Drawing.Point(1, 99)
        Me.ui27P_4LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui27P_4LED.Name = "ui27P_4LED"
        Me.ui27P_4LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui27P_4LED.Size = New System.Drawing.Size(64, 16)
        Me.ui27P_4LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui27P_4LED.TabIndex = 14
        '
        'ui59X_1LED
        '
        Me.ui59X_1LED.Description = "59X-1"
        Me.ui59X_1LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui59X_1LED.Location = New System.Drawing.Point(133, 139)
        Me.ui59X_1LED.Margin = New System.Windows.Forms.Padding(20, 1, 1, 1)
        Me.ui59X_1LED.Name = "ui59X_1LED"
        Me.ui59X_1LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui59X_1LED.Size = New System.Drawing.Size(63, 16)
        Me.ui59X_1LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui59X_1LED.TabIndex = 12
        '
        'ui27P_5LED
        '
        Me.ui27P_5LED.Description = "27P-5"
        Me.ui27P_5LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui27P_5LED.Location = New System.Drawing.Point(1, 119)
        Me.ui27P_5LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui27P_5LED.Name = "ui27P_5LED"
        Me.ui27P_5LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui27P_5LED.Size = New System.Drawing.Size(64, 16)
        Me.ui27P_5LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui27P_5LED.TabIndex = 15
        '
        'ui27X_2LED
        '
        Me.ui27X_2LED.Description = "27X-2"
        Me.ui27X_2LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui27X_2LED.Location = New System.Drawing.Point(133, 59)
        Me.ui27X_2LED.Margin = New System.Windows.Forms.Padding(20, 1, 1, 1)
        Me.ui27X_2LED.Name = "ui27X_2LED"
        Me.ui27X_2LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui27X_2LED.Size = New System.Drawing.Size(63, 16)
        Me.ui27X_2LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui27X_2LED.TabIndex = 17
        '
        'ui59P_1LED
        '
        Me.ui59P_1LED.Description = "59P-1"
        Me.ui59P_1LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui59P_1LED.Location = New System.Drawing.Point(1, 139)
        Me.ui59P_1LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui59P_1LED.Name = "ui59P_1LED"
        Me.ui59P_1LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui59P_1LED.Size = New System.Drawing.Size(64, 16)
        Me.ui59P_1LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui59P_1LED.TabIndex = 9
        '
        'ui59P_2LED
        '
        Me.ui59P_2LED.Description = "59P-2"
        Me.ui59P_2LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui59P_2LED.Location = New System.Drawing.Point(1, 159)
        Me.ui59P_2LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui59P_2LED.Name = "ui59P_2LED"
        Me.ui59P_2LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui59P_2LED.Size = New System.Drawing.Size(64, 16)
        Me.ui59P_2LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui59P_2LED.TabIndex = 8
        '
        'ui59P_4LED
        '
        Me.ui59P_4LED.Description = "59P-4"
        Me.ui59P_4LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui59P_4LED.Location = New System.Drawing.Point(1, 199)
        Me.ui59P_4LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui59P_4LED.Name = "ui59P_4LED"
        Me.ui59P_4LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui59P_4LED.Size = New System.Drawing.Size(64, 16)
        Me.ui59P_4LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui59P_4LED.TabIndex = 16
        '
        'ui59P_3LED
        '
        Me.ui59P_3LED.Description = "59P-3"
        Me.ui59P_3LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui59P_3LED.Location = New System.Drawing.Point(1, 179)
        Me.ui59P_3LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui59P_3LED.Name = "ui59P_3LED"
        Me.ui59P_3LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui59P_3LED.Size = New System.Drawing.Size(64, 16)
        Me.ui59P_3LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui59P_3LED.TabIndex = 10
        '
        'ui59P_1Mode
        '
        Me.ui59P_1Mode.AutoSize = True
        Me.ui59P_1Mode.ColumnNumber = 2
        Me.ui59P_1Mode.Location = New System.Drawing.Point(67, 139)
        Me.ui59P_1Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui59P_1Mode.Name = "ui59P_1Mode"
        Me.ui59P_1Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui59P_1Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui59P_1Mode.TabIndex = 17
        Me.ui59P_1Mode.Text = "~"
        '
        'ui27P_5Mode
        '
        Me.ui27P_5Mode.AutoSize = True
        Me.ui27P_5Mode.ColumnNumber = 2
        Me.ui27P_5Mode.Location = New System.Drawing.Point(67, 119)
        Me.ui27P_5Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui27P_5Mode.Name = "ui27P_5Mode"
        Me.ui27P_5Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui27P_5Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui27P_5Mode.TabIndex = 22
        Me.ui27P_5Mode.Text = "~"
        '
        'ui25LED
        '
        Me.ui25LED.Description = "25"
        Me.ui25LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui25LED.Location = New System.Drawing.Point(133, 21)
        Me.ui25LED.Margin = New System.Windows.Forms.Padding(20, 1, 1, 1)
        Me.ui25LED.Name = "ui25LED"
        Me.ui25LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui25LED.Size = New System.Drawing.Size(44, 16)
        Me.ui25LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui25LED.TabIndex = 8
        '
        'uiVoltageMode2
        '
        Me.uiVoltageMode2.AutoSize = True
        Me.uiVoltageMode2.ColumnNumber = 2
        Me.uiVoltageMode2.Location = New System.Drawing.Point(198, 1)
        Me.uiVoltageMode2.Margin = New System.Windows.Forms.Padding(1)
        Me.uiVoltageMode2.Name = "uiVoltageMode2"
        Me.uiVoltageMode2.Padding = New System.Windows.Forms.Padding(1)
        Me.uiVoltageMode2.Size = New System.Drawing.Size(45, 18)
        Me.uiVoltageMode2.TabIndex = 11
        Me.uiVoltageMode2.Text = "Mode"
        '
        'ui27P_4Mode
        '
        Me.ui27P_4Mode.AutoSize = True
        Me.ui27P_4Mode.ColumnNumber = 2
        Me.ui27P_4Mode.Location = New System.Drawing.Point(67, 99)
        Me.ui27P_4Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui27P_4Mode.Name = "ui27P_4Mode"
        Me.ui27P_4Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui27P_4Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui27P_4Mode.TabIndex = 21
        Me.ui27P_4Mode.Text = "~"
        '
        'ui27P_3Mode
        '
        Me.ui27P_3Mode.AutoSize = True
        Me.ui27P_3Mode.ColumnNumber = 2
        Me.ui27P_3Mode.Location = New System.Drawing.Point(67, 79)
        Me.ui27P_3Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui27P_3Mode.Name = "ui27P_3Mode"
        Me.ui27P_3Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui27P_3Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui27P_3Mode.TabIndex = 19
        Me.ui27P_3Mode.Text = "~"
        '
        'ui27P_2Mode
        '
        Me.ui27P_2Mode.AutoSize = True
        Me.ui27P_2Mode.ColumnNumber = 2
        Me.ui27P_2Mode.Location = New System.Drawing.Point(67, 59)
        Me.ui27P_2Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui27P_2Mode.Name = "ui27P_2Mode"
        Me.ui27P_2Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui27P_2Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui27P_2Mode.TabIndex = 20
        Me.ui27P_2Mode.Text = "~"
        '
        'ui27P_1Mode
        '
        Me.ui27P_1Mode.AutoSize = True
        Me.ui27P_1Mode.ColumnNumber = 2
        Me.ui27P_1Mode.Location = New System.Drawing.Point(67, 39)
        Me.ui27P_1Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui27P_1Mode.Name = "ui27P_1Mode"
        Me.ui27P_1Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui27P_1Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui27P_1Mode.TabIndex = 12
        Me.ui27P_1Mode.Text = "~"
        '
        'ui27X_1LED
        '
        Me.ui27X_1LED.Description = "27X-1"
        Me.ui27X_1LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui27X_1LED.Location = New System.Drawing.Point(133, 39)
        Me.ui27X_1LED.Margin = New System.Windows.Forms.Padding(20, 1, 1, 1)
        Me.ui27X_1LED.Name = "ui27X_1LED"
        Me.ui27X_1LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui27X_1LED.Size = New System.Drawing.Size(63, 16)
        Me.ui27X_1LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui27X_1LED.TabIndex = 16
        '
        'uiLegend1Group
        '
        Me.uiLegend1Group.Controls.Add(Me.TableLayoutPanel2)
        Me.uiLegend1Group.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiLegend1Group.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiLegend1Group.Location = New System.Drawing.Point(26, 270)
        Me.uiLegend1Group.Name = "uiLegend1Group"
        Me.uiLegend1Group.Size = New System.Drawing.Size(306, 126)
        Me.uiLegend1Group.TabIndex = 68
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
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(25, 21)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 4
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(250, 96)
        Me.TableLayoutPanel2.TabIndex = 69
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
        'VoltageProtectionSummary
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.ClientSize = New System.Drawing.Size(562, 461)
        Me.Controls.Add(Me.BaslerResizingPanel1)
        Me.Controls.Add(Me.Label1)
        Me.DisableAutoFont = True
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "VoltageProtectionSummary"
        Me.TabText = "<VoltageProtectionSummary>"
        Me.Text = "<VoltageProtectionSummary>"
        Me.BaslerResizingPanel1.ResumeLayout(False)
        Me.uiVoltageGroup.ResumeLayout(False)
        Me.uiVoltageGroup.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.uiLegend1Group.ResumeLayout(False)
        Me.uiLegend1Group.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BaslerResizingPanel1 As Basler.IXSATRO.CustomControls.BaslerPanel
    Friend WithEvents uiVoltageGroup As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents ui27X_4Mode As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents ui27X_3Mode As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents ui27X_4LED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui27X_3LED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui27X_2Mode As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents ui59X_4Mode As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents ui27X_1Mode As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents ui59X_3Mode As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents ui59X_2Mode As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents ui59X_1Mode As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents ui27X_2LED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui27X_1LED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui59X_4LED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui59X_3LED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui59X_2LED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui59X_1LED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiVoltageMode2 As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents ui25LED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui27P_5Mode As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents ui27P_4Mode As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents ui27P_2Mode As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents ui27P_3Mode As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents ui59P_2Mode As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents ui27P_2LED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui59P_3Mode As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents ui27P_5LED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui59P_4Mode As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents ui27P_4LED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui27P_3LED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui27P_1Mode As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents uiVoltageMode1 As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents ui59P_1Mode As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents ui27P_1LED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui59P_4LED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui24LED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui59P_1LED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui59P_2LED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui59P_3LED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiLegend1Group As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiLegend4 As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiLegend3 As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiLegend2 As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiLegend1 As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As Basler.IXSATRO.CustomControls.BaslerTitle

End Class
