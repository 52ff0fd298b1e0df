<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CurrentProtectionSummary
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
        Me.uiCurrentGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.ui51_7Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui37_1Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui51_6Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui51_3Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui51_5Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui51_2Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui51_4Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui51_1Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui51_7LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiCurrentMode1 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui50_6Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui50_3Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui50_5Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui50_2Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui50_4Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui50_1Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui51_6LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui37_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui51_5LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiCurrentMode2 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui51_4LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui50_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui51_3LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui50_2LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui51_2LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui50_3LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui51_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui50_4LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui50_5LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui50_6LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiBreakerFailureGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.ui50BFLED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiLegend1Group = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.uiLegend4 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiLegend1 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiLegend3 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiLegend2 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiMainResizingPanel = New Basler.IXSATRO.CustomControls.BaslerPanel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.ui87N_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui87_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui87_1Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.BaslerResizingLabel1 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiCurrentDifferentialGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.uiCurrentGroup.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.uiBreakerFailureGroup.SuspendLayout()
        Me.uiLegend1Group.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.uiMainResizingPanel.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.uiCurrentDifferentialGroup.SuspendLayout()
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
        Me.Label1.Size = New System.Drawing.Size(235, 20)
        Me.Label1.TabIndex = 37
        Me.Label1.Text = "Current Protection Summary"
        '
        'uiCurrentGroup
        '
        Me.uiCurrentGroup.Controls.Add(Me.TableLayoutPanel1)
        Me.uiCurrentGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiCurrentGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiCurrentGroup.Location = New System.Drawing.Point(12, 7)
        Me.uiCurrentGroup.Name = "uiCurrentGroup"
        Me.uiCurrentGroup.Size = New System.Drawing.Size(264, 214)
        Me.uiCurrentGroup.TabIndex = 38
        Me.uiCurrentGroup.TabStop = False
        Me.uiCurrentGroup.Text = "Current"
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
        Me.TableLayoutPanel1.Controls.Add(Me.ui51_7Mode, 3, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.ui37_1Mode, 1, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.ui51_6Mode, 3, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.ui51_3Mode, 3, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.ui51_5Mode, 3, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.ui51_2Mode, 3, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.ui51_4Mode, 3, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.ui51_1Mode, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.ui51_7LED, 2, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.uiCurrentMode1, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ui50_6Mode, 1, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.ui50_3Mode, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.ui50_5Mode, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.ui50_2Mode, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.ui50_4Mode, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.ui50_1Mode, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.ui51_6LED, 2, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.ui37_1LED, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.ui51_5LED, 2, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.uiCurrentMode2, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ui51_4LED, 2, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.ui50_1LED, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.ui51_3LED, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.ui50_2LED, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.ui51_2LED, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.ui50_3LED, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.ui51_1LED, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.ui50_4LED, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.ui50_5LED, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.ui50_6LED, 0, 6)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(10, 14)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 8
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(208, 160)
        Me.TableLayoutPanel1.TabIndex = 72
        '
        'ui51_7Mode
        '
        Me.ui51_7Mode.AutoSize = True
        Me.ui51_7Mode.ColumnNumber = 2
        Me.ui51_7Mode.Location = New System.Drawing.Point(162, 141)
        Me.ui51_7Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui51_7Mode.Name = "ui51_7Mode"
        Me.ui51_7Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui51_7Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui51_7Mode.TabIndex = 36
        Me.ui51_7Mode.Text = "~"
        '
        'ui37_1Mode
        '
        Me.ui37_1Mode.AutoSize = True
        Me.ui37_1Mode.ColumnNumber = 2
        Me.ui37_1Mode.Location = New System.Drawing.Point(58, 141)
        Me.ui37_1Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui37_1Mode.Name = "ui37_1Mode"
        Me.ui37_1Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui37_1Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui37_1Mode.TabIndex = 23
        Me.ui37_1Mode.Text = "~"
        '
        'ui51_6Mode
        '
        Me.ui51_6Mode.AutoSize = True
        Me.ui51_6Mode.ColumnNumber = 2
        Me.ui51_6Mode.Location = New System.Drawing.Point(162, 121)
        Me.ui51_6Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui51_6Mode.Name = "ui51_6Mode"
        Me.ui51_6Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui51_6Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui51_6Mode.TabIndex = 30
        Me.ui51_6Mode.Text = "~"
        '
        'ui51_3Mode
        '
        Me.ui51_3Mode.AutoSize = True
        Me.ui51_3Mode.ColumnNumber = 2
        Me.ui51_3Mode.Location = New System.Drawing.Point(162, 61)
        Me.ui51_3Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui51_3Mode.Name = "ui51_3Mode"
        Me.ui51_3Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui51_3Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui51_3Mode.TabIndex = 31
        Me.ui51_3Mode.Text = "~"
        '
        'ui51_5Mode
        '
        Me.ui51_5Mode.AutoSize = True
        Me.ui51_5Mode.ColumnNumber = 2
        Me.ui51_5Mode.Location = New System.Drawing.Point(162, 101)
        Me.ui51_5Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui51_5Mode.Name = "ui51_5Mode"
        Me.ui51_5Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui51_5Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui51_5Mode.TabIndex = 29
        Me.ui51_5Mode.Text = "~"
        '
        'ui51_2Mode
        '
        Me.ui51_2Mode.AutoSize = True
        Me.ui51_2Mode.ColumnNumber = 2
        Me.ui51_2Mode.Location = New System.Drawing.Point(162, 41)
        Me.ui51_2Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui51_2Mode.Name = "ui51_2Mode"
        Me.ui51_2Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui51_2Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui51_2Mode.TabIndex = 32
        Me.ui51_2Mode.Text = "~"
        '
        'ui51_4Mode
        '
        Me.ui51_4Mode.AutoSize = True
        Me.ui51_4Mode.ColumnNumber = 2
        Me.ui51_4Mode.Location = New System.Drawing.Point(162, 81)
        Me.ui51_4Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui51_4Mode.Name = "ui51_4Mode"
        Me.ui51_4Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui51_4Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui51_4Mode.TabIndex = 28
        Me.ui51_4Mode.Text = "~"
        '
        'ui51_1Mode
        '
        Me.ui51_1Mode.AutoSize = True
        Me.ui51_1Mode.ColumnNumber = 2
        Me.ui51_1Mode.Location = New System.Drawing.Point(162, 21)
        Me.ui51_1Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui51_1Mode.Name = "ui51_1Mode"
        Me.ui51_1Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui51_1Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui51_1Mode.TabIndex = 33
        Me.ui51_1Mode.Text = "~"
        '
        'ui51_7LED
        '
        Me.ui51_7LED.Description = "51-7"
        Me.ui51_7LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui51_7LED.Location = New System.Drawing.Point(105, 141)
        Me.ui51_7LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui51_7LED.Name = "ui51_7LED"
        Me.ui51_7LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui51_7LED.Size = New System.Drawing.Size(55, 16)
        Me.ui51_7LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.White
        Me.ui51_7LED.TabIndex = 35
        '
        'uiCurrentMode1
        '
        Me.uiCurrentMode1.AutoSize = True
        Me.uiCurrentMode1.ColumnNumber = 2
        Me.uiCurrentMode1.Location = New System.Drawing.Point(58, 1)
        Me.uiCurrentMode1.Margin = New System.Windows.Forms.Padding(1)
        Me.uiCurrentMode1.Name = "uiCurrentMode1"
        Me.uiCurrentMode1.Padding = New System.Windows.Forms.Padding(1)
        Me.uiCurrentMode1.Size = New System.Drawing.Size(45, 18)
        Me.uiCurrentMode1.TabIndex = 0
        Me.uiCurrentMode1.Text = "Mode"
        '
        'ui50_6Mode
        '
        Me.ui50_6Mode.AutoSize = True
        Me.ui50_6Mode.ColumnNumber = 2
        Me.ui50_6Mode.Location = New System.Drawing.Point(58, 121)
        Me.ui50_6Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui50_6Mode.Name = "ui50_6Mode"
        Me.ui50_6Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui50_6Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui50_6Mode.TabIndex = 18
        Me.ui50_6Mode.Text = "~"
        '
        'ui50_3Mode
        '
        Me.ui50_3Mode.AutoSize = True
        Me.ui50_3Mode.ColumnNumber = 2
        Me.ui50_3Mode.Location = New System.Drawing.Point(58, 61)
        Me.ui50_3Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui50_3Mode.Name = "ui50_3Mode"
        Me.ui50_3Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui50_3Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui50_3Mode.TabIndex = 19
        Me.ui50_3Mode.Text = "~"
        '
        'ui50_5Mode
        '
        Me.ui50_5Mode.AutoSize = True
        Me.ui50_5Mode.ColumnNumber = 2
        Me.ui50_5Mode.Location = New System.Drawing.Point(58, 101)
        Me.ui50_5Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui50_5Mode.Name = "ui50_5Mode"
        Me.ui50_5Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui50_5Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui50_5Mode.TabIndex = 17
        Me.ui50_5Mode.Text = "~"
        '
        'ui50_2Mode
        '
        Me.ui50_2Mode.AutoSize = True
        Me.ui50_2Mode.ColumnNumber = 2
        Me.ui50_2Mode.Location = New System.Drawing.Point(58, 41)
        Me.ui50_2Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui50_2Mode.Name = "ui50_2Mode"
        Me.ui50_2Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui50_2Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui50_2Mode.TabIndex = 20
        Me.ui50_2Mode.Text = "~"
        '
        'ui50_4Mode
        '
        Me.ui50_4Mode.AutoSize = True
        Me.ui50_4Mode.ColumnNumber = 2
        Me.ui50_4Mode.Location = New System.Drawing.Point(58, 81)
        Me.ui50_4Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui50_4Mode.Name = "ui50_4Mode"
        Me.ui50_4Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui50_4Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui50_4Mode.TabIndex = 16
        Me.ui50_4Mode.Text = "~"
        '
        'ui50_1Mode
        '
        Me.ui50_1Mode.AutoSize = True
        Me.ui50_1Mode.ColumnNumber = 2
        Me.ui50_1Mode.Location = New System.Drawing.Point(58, 21)
        Me.ui50_1Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui50_1Mode.Name = "ui50_1Mode"
        Me.ui50_1Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui50_1Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui50_1Mode.TabIndex = 21
        Me.ui50_1Mode.Text = "~"
        '
        'ui51_6LED
        '
        Me.ui51_6LED.Description = "51-6"
        Me.ui51_6LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui51_6LED.Location = New System.Drawing.Point(105, 121)
        Me.ui51_6LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui51_6LED.Name = "ui51_6LED"
        Me.ui51_6LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui51_6LED.Size = New System.Drawing.Size(55, 16)
        Me.ui51_6LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.White
        Me.ui51_6LED.TabIndex = 27
        '
        'ui37_1LED
        '
        Me.ui37_1LED.Description = "37"
        Me.ui37_1LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui37_1LED.Location = New System.Drawing.Point(1, 141)
        Me.ui37_1LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui37_1LED.Name = "ui37_1LED"
        Me.ui37_1LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui37_1LED.Size = New System.Drawing.Size(44, 16)
        Me.ui37_1LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.White
        Me.ui37_1LED.TabIndex = 22
        '
        'ui51_5LED
        '
        Me.ui51_5LED.Description = "51-5"
        Me.ui51_5LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui51_5LED.Location = New System.Drawing.Point(105, 101)
        Me.ui51_5LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui51_5LED.Name = "ui51_5LED"
        Me.ui51_5LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui51_5LED.Size = New System.Drawing.Size(55, 16)
        Me.ui51_5LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.White
        Me.ui51_5LED.TabIndex = 26
        '
        'uiCurrentMode2
        '
        Me.uiCurrentMode2.AutoSize = True
        Me.uiCurrentMode2.ColumnNumber = 2
        Me.uiCurrentMode2.Location = New System.Drawing.Point(162, 1)
        Me.uiCurrentMode2.Margin = New System.Windows.Forms.Padding(1)
        Me.uiCurrentMode2.Name = "uiCurrentMode2"
        Me.uiCurrentMode2.Padding = New System.Windows.Forms.Padding(1)
        Me.uiCurrentMode2.Size = New System.Drawing.Size(45, 18)
        Me.uiCurrentMode2.TabIndex = 34
        Me.uiCurrentMode2.Text = "Mode"
        '
        'ui51_4LED
        '
        Me.ui51_4LED.Description = "51-4"
        Me.ui51_4LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui51_4LED.Location = New System.Drawing.Point(105, 81)
        Me.ui51_4LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui51_4LED.Name = "ui51_4LED"
        Me.ui51_4LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui51_4LED.Size = New System.Drawing.Size(55, 16)
        Me.ui51_4LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.White
        Me.ui51_4LED.TabIndex = 25
        '
        'ui50_1LED
        '
        Me.ui50_1LED.Description = "50-1"
        Me.ui50_1LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui50_1LED.Location = New System.Drawing.Point(1, 21)
        Me.ui50_1LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui50_1LED.Name = "ui50_1LED"
        Me.ui50_1LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui50_1LED.Size = New System.Drawing.Size(55, 16)
        Me.ui50_1LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.White
        Me.ui50_1LED.TabIndex = 0
        '
        'ui51_3LED
        '
        Me.ui51_3LED.Description = "51-3"
        Me.ui51_3LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui51_3LED.Location = New System.Drawing.Point(105, 61)
        Me.ui51_3LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui51_3LED.Name = "ui51_3LED"
        Me.ui51_3LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui51_3LED.Size = New System.Drawing.Size(55, 16)
        Me.ui51_3LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.White
        Me.ui51_3LED.TabIndex = 24
        '
        'ui50_2LED
        '
        Me.ui50_2LED.Description = "50-2"
        Me.ui50_2LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui50_2LED.Location = New System.Drawing.Point(1, 41)
        Me.ui50_2LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui50_2LED.Name = "ui50_2LED"
        Me.ui50_2LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui50_2LED.Size = New System.Drawing.Size(55, 16)
        Me.ui50_2LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.White
        Me.ui50_2LED.TabIndex = 1
        '
        'ui51_2LED
        '
        Me.ui51_2LED.Description = "51-2"
        Me.ui51_2LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui51_2LED.Location = New System.Drawing.Point(105, 41)
        Me.ui51_2LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui51_2LED.Name = "ui51_2LED"
        Me.ui51_2LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui51_2LED.Size = New System.Drawing.Size(55, 16)
        Me.ui51_2LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.White
        Me.ui51_2LED.TabIndex = 23
        '
        'ui50_3LED
        '
        Me.ui50_3LED.Description = "50-3"
        Me.ui50_3LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui50_3LED.Location = New System.Drawing.Point(1, 61)
        Me.ui50_3LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui50_3LED.Name = "ui50_3LED"
        Me.ui50_3LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui50_3LED.Size = New System.Drawing.Size(55, 16)
        Me.ui50_3LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.White
        Me.ui50_3LED.TabIndex = 2
        '
        'ui51_1LED
        '
        Me.ui51_1LED.Description = "51-1"
        Me.ui51_1LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui51_1LED.Location = New System.Drawing.Point(105, 21)
        Me.ui51_1LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui51_1LED.Name = "ui51_1LED"
        Me.ui51_1LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui51_1LED.Size = New System.Drawing.Size(55, 16)
        Me.ui51_1LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.White
        Me.ui51_1LED.TabIndex = 22
        '
        'ui50_4LED
        '
        Me.ui50_4LED.Description = "50-4"
        Me.ui50_4LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui50_4LED.Location = New System.Drawing.Point(1, 81)
        Me.ui50_4LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui50_4LED.Name = "ui50_4LED"
        Me.ui50_4LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui50_4LED.Size = New System.Drawing.Size(55, 16)
        Me.ui50_4LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.White
        Me.ui50_4LED.TabIndex = 3
        '
        'ui50_5LED
        '
        Me.ui50_5LED.Description = "50-5"
        Me.ui50_5LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui50_5LED.Location = New System.Drawing.Point(1, 101)
        Me.ui50_5LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui50_5LED.Name = "ui50_5LED"
        Me.ui50_5LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui50_5LED.Size = New System.Drawing.Size(55, 16)
        Me.ui50_5LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.White
        Me.ui50_5LED.TabIndex = 4
        '
        'ui50_6LED
        '
        Me.ui50_6LED.Description = "50-6"
        Me.ui50_6LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui50_6LED.Location = New System.Drawing.Point(1, 121)
        Me.ui50_6LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui50_6LED.Name = "ui50_6LED"
        Me.ui50_6LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui50_6LED.Size = New System.Drawing.Size(55, 16)
        Me.ui50_6LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.White
        Me.ui50_6LED.TabIndex = 5
        '
        'uiBreakerFailureGroup
        '
        Me.uiBreakerFailureGroup.Controls.Add(Me.ui50BFLED)
        Me.uiBreakerFailureGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiBreakerFailureGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiBreakerFailureGroup.Location = New System.Drawing.Point(22, 227)
        Me.uiBreakerFailureGroup.Name = "uiBreakerFailureGroup"
        Me.uiBreakerFailureGroup.Size = New System.Drawing.Size(124, 48)
        Me.uiBreakerFailureGroup.TabIndex = 69
        Me.uiBreakerFailureGroup.TabStop = False
        Me.uiBreakerFailureGroup.Text = "Breaker Failure"
        '
        'ui50BFLED
        '
        Me.ui50BFLED.Description = "50BF"
        Me.ui50BFLED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui50BFLED.Location = New System.Drawing.Point(16, 24)
        Me.ui50BFLED.Margin = New System.Windows.Forms.Padding(4)
        Me.ui50BFLED.Name = "ui50BFLED"
        Me.ui50BFLED.Size = New System.Drawing.Size(61, 16)
        Me.ui50BFLED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.White
        Me.ui50BFLED.TabIndex = 0
        '
        'uiLegend1Group
        '
        Me.uiLegend1Group.Controls.Add(Me.TableLayoutPanel2)
        Me.uiLegend1Group.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiLegend1Group.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiLegend1Group.Location = New System.Drawing.Point(185, 237)
        Me.uiLegend1Group.Name = "uiLegend1Group"
        Me.uiLegend1Group.Size = New System.Drawing.Size(333, 126)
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
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(15, 21)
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
        Me.uiLegend4.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.White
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
        Me.uiLegend1.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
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
        Me.uiLegend3.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Red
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
        Me.uiLegend2.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Yellow
        Me.uiLegend2.TabIndex = 1
        '
        'uiMainResizingPanel
        '
        Me.uiMainResizingPanel.ContainerIgnoreInvisibleControlSize = Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType.All
        Me.uiMainResizingPanel.ContainerNumberofColumns = 2
        Me.uiMainResizingPanel.Controls.Add(Me.uiCurrentDifferentialGroup)
        Me.uiMainResizingPanel.Controls.Add(Me.uiCurrentGroup)
        Me.uiMainResizingPanel.Controls.Add(Me.uiLegend1Group)
        Me.uiMainResizingPanel.Controls.Add(Me.uiBreakerFailureGroup)
        Me.uiMainResizingPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiMainResizingPanel.Location = New System.Drawing.Point(12, 40)
        Me.uiMainResizingPanel.Name = "uiMainResizingPanel"
        Me.uiMainResizingPanel.Size = New System.Drawing.Size(559, 380)
        Me.uiMainResizingPanel.TabIndex = 71
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.AutoSize = True
        Me.TableLayoutPanel3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.Controls.Add(Me.ui87N_1LED, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.ui87_1LED, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.ui87_1Mode, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.BaslerResizingLabel1, 1, 0)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(27, 15)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 3
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(103, 58)
        Me.TableLayoutPanel3.TabIndex = 72
        '
        'ui87N_1LED
        '
        Me.ui87N_1LED.Description = "87N"
        Me.ui87N_1LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui87N_1LED.Location = New System.Drawing.Point(1, 41)
        Me.ui87N_1LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui87N_1LED.Name = "ui87N_1LED"
        Me.ui87N_1LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui87N_1LED.Size = New System.Drawing.Size(54, 16)
        Me.ui87N_1LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.White
        Me.ui87N_1LED.TabIndex = 0
        '
        'ui87_1LED
        '
        Me.ui87_1LED.Description = "87"
        Me.ui87_1LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui87_1LED.Location = New System.Drawing.Point(1, 21)
        Me.ui87_1LED.Margin = New System.Windows.Forms.Padding(1)
        Me.ui87_1LED.Name = "ui87_1LED"
        Me.ui87_1LED.Padding = New System.Windows.Forms.Padding(1)
        Me.ui87_1LED.Size = New System.Drawing.Size(44, 16)
        Me.ui87_1LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.White
        Me.ui87_1LED.TabIndex = 2
        '
        'ui87_1Mode
        '
        Me.ui87_1Mode.AutoSize = True
        Me.ui87_1Mode.ColumnNumber = 2
        Me.ui87_1Mode.Location = New System.Drawing.Point(57, 21)
        Me.ui87_1Mode.Margin = New System.Windows.Forms.Padding(1)
        Me.ui87_1Mode.Name = "ui87_1Mode"
        Me.ui87_1Mode.Padding = New System.Windows.Forms.Padding(1)
        Me.ui87_1Mode.Size = New System.Drawing.Size(19, 18)
        Me.ui87_1Mode.TabIndex = 22
        Me.ui87_1Mode.Text = "~"
        '
        'BaslerResizingLabel1
        '
        Me.BaslerResizingLabel1.AutoSize = True
        Me.BaslerResizingLabel1.ColumnNumber = 2
        Me.BaslerResizingLabel1.Location = New System.Drawing.Point(57, 1)
        Me.BaslerResizingLabel1.Margin = New System.Windows.Forms.Padding(1)
        Me.BaslerResizingLabel1.Name = "BaslerResizingLabel1"
        Me.BaslerResizingLabel1.Padding = New System.Windows.Forms.Padding(1)
        Me.BaslerResizingLabel1.Size = New System.Drawing.Size(45, 18)
        Me.BaslerResizingLabel1.TabIndex = 1
        Me.BaslerResizingLabel1.Text = "Mode"
        '
        'uiCurrentDifferentialGroup
        '
        Me.uiCurrentDifferentialGroup.ColumnNumber = 2
        Me.uiCurrentDifferentialGroup.Controls.Add(Me.TableLayoutPanel3)
        Me.uiCurrentDifferentialGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiCurrentDifferentialGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiCurrentDifferentialGroup.Location = New System.Drawing.Point(356, 0)
        Me.uiCurrentDifferentialGroup.Name = "uiCurrentDifferentialGroup"
        Me.uiCurrentDifferentialGroup.Size = New System.Drawing.Size(187, 79)
        Me.uiCurrentDifferentialGroup.TabIndex = 71
        Me.uiCurrentDifferentialGroup.TabStop = False
        Me.uiCurrentDifferentialGroup.Text = "Current Differential"
        '
        'CurrentProtectionSummary
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(608, 490)
        Me.Controls.Add(Me.uiMainResizingPanel)
        Me.Controls.Add(Me.Label1)
        Me.DisableAutoFont = True
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "CurrentProtectionSummary"
        Me.TabText = "<CurrentProtectionSummary>"
        Me.Text = "<CurrentProtectionSummary>"
        Me.uiCurrentGroup.ResumeLayout(False)
        Me.uiCurrentGroup.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.uiBreakerFailureGroup.ResumeLayout(False)
        Me.uiLegend1Group.ResumeLayout(False)
        Me.uiLegend1Group.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.uiMainResizingPanel.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.uiCurrentDifferentialGroup.ResumeLayout(False)
        Me.uiCurrentDifferentialGroup.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uiCurrentGroup As CustomControls.BaslerGroupBox
    Friend WithEvents ui51_7Mode As CustomControls.BaslerResizingLabel
    Friend WithEvents ui51_7LED As CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiCurrentMode2 As CustomControls.BaslerResizingLabel
    Friend WithEvents ui51_1Mode As CustomControls.BaslerResizingLabel
    Friend WithEvents ui51_2Mode As CustomControls.BaslerResizingLabel
    Friend WithEvents ui51_3Mode As CustomControls.BaslerResizingLabel
    Friend WithEvents ui51_6Mode As CustomControls.BaslerResizingLabel
    Friend WithEvents ui51_5Mode As CustomControls.BaslerResizingLabel
    Friend WithEvents ui51_4Mode As CustomControls.BaslerResizingLabel
    Friend WithEvents ui51_6LED As CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui51_5LED As CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui51_4LED As CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui51_3LED As CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui51_2LED As CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui51_1LED As CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui50_1Mode As CustomControls.BaslerResizingLabel
    Friend WithEvents ui50_2Mode As CustomControls.BaslerResizingLabel
    Friend WithEvents ui50_3Mode As CustomControls.BaslerResizingLabel
    Friend WithEvents ui50_6Mode As CustomControls.BaslerResizingLabel
    Friend WithEvents ui50_5Mode As CustomControls.BaslerResizingLabel
    Friend WithEvents ui50_4Mode As CustomControls.BaslerResizingLabel
    Friend WithEvents uiCurrentMode1 As CustomControls.BaslerResizingLabel
    Friend WithEvents ui50_6LED As CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui50_5LED As CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui50_4LED As CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui50_3LED As CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui50_2LED As CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui50_1LED As CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiBreakerFailureGroup As CustomControls.BaslerGroupBox
    Friend WithEvents ui50BFLED As CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiLegend1Group As CustomControls.BaslerGroupBox
    Friend WithEvents uiLegend4 As CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiLegend3 As CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiLegend2 As CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiLegend1 As CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiMainResizingPanel As CustomControls.BaslerPanel
    Friend WithEvents uiToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents uiCurrentDifferentialGroup As CustomControls.BaslerGroupBox
    Friend WithEvents ui87N_1LED As CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui87_1Mode As CustomControls.BaslerResizingLabel
    Friend WithEvents ui87_1LED As CustomControls.SummaryLEDAndLabel
    Friend WithEvents BaslerResizingLabel1 As CustomControls.BaslerResizingLabel
    Friend WithEvents ui37_1Mode As CustomControls.BaslerResizingLabel
    Friend WithEvents ui37_1LED As CustomControls.SummaryLEDAndLabel
    Friend WithEvents Label1 As CustomControls.BaslerTitle
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
End Class
