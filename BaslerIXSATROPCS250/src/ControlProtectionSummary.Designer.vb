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
        Me.Label1 = New Basler.IXSATRO.CustomControls.BaslerTitle()
        Me.uiLogicFunctionGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.ui86_2LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui62_8LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui62_7LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui62_6LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui62_5LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui86_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui62_4LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui62_3LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui62_2LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui62_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiVirtualSwitchesGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.ui43_5Name = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui43_4Name = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui43_3Name = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui43_1Name = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui43_2Name = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui101Name = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui43_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui43_2LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui43_5LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui43_4LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui43_3LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui101LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiMainResizingPanel = New Basler.IXSATRO.CustomControls.BaslerPanel()
        Me.uiLegend1Group = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiLegend4 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiLegend3 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiLegend2 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiLegend1 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.uiLogicFunctionGroup.SuspendLayout()
        Me.uiVirtualSwitchesGroup.SuspendLayout()
        Me.uiMainResizingPanel.SuspendLayout()
        Me.uiLegend1Group.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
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
        Me.Label1.Size = New System.Drawing.Size(209, 20)
        Me.Label1.TabIndex = 40
        Me.Label1.Text = "Control Setting Summary"
        '
        'uiLogicFunctionGroup
        '
        Me.uiLogicFunctionGroup.ColumnNumber = 2
        Me.uiLogicFunctionGroup.Controls.Add(Me.TableLayoutPanel2)
        Me.uiLogicFunctionGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiLogicFunctionGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiLogicFunctionGroup.Location = New System.Drawing.Point(224, 16)
        Me.uiLogicFunctionGroup.Name = "uiLogicFunctionGroup"
        Me.uiLogicFunctionGroup.Size = New System.Drawing.Size(184, 144)
        Me.uiLogicFunctionGroup.TabIndex = 71
        Me.uiLogicFunctionGroup.TabStop = False
        Me.uiLogicFunctionGroup.Text = "Logic Functions"
        '
        'ui86_2LED
        '
        Me.ui86_2LED.Description = "86-2"
        Me.ui86_2LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui86_2LED.Location = New System.Drawing.Point(67, 100)
        Me.ui86_2LED.Margin = New System.Windows.Forms.Padding(4)
        Me.ui86_2LED.Name = "ui86_2LED"
        Me.ui86_2LED.Size = New System.Drawing.Size(55, 16)
        Me.ui86_2LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui86_2LED.TabIndex = 4
        '
        'ui62_8LED
        '
        Me.ui62_8LED.Description = "62-8"
        Me.ui62_8LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui62_8LED.Location = New System.Drawing.Point(67, 76)
        Me.ui62_8LED.Margin = New System.Windows.Forms.Padding(4)
        Me.ui62_8LED.Name = "ui62_8LED"
        Me.ui62_8LED.Size = New System.Drawing.Size(55, 16)
        Me.ui62_8LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui62_8LED.TabIndex = 3
        '
        'ui62_7LED
        '
        Me.ui62_7LED.Description = "62-7"
        Me.ui62_7LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui62_7LED.Location = New System.Drawing.Point(67, 52)
        Me.ui62_7LED.Margin = New System.Windows.Forms.Padding(4)
        Me.ui62_7LED.Name = "ui62_7LED"
        Me.ui62_7LED.Size = New System.Drawing.Size(55, 16)
        Me.ui62_7LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui62_7LED.TabIndex = 2
        '
        'ui62_6LED
        '
        Me.ui62_6LED.Description = "62-6"
        Me.ui62_6LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui62_6LED.Location = New System.Drawing.Point(67, 28)
        Me.ui62_6LED.Margin = New System.Windows.Forms.Padding(4)
        Me.ui62_6LED.Name = "ui62_6LED"
        Me.ui62_6LED.Size = New System.Drawing.Size(55, 16)
        Me.ui62_6LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui62_6LED.TabIndex = 1
        '
        'ui62_5LED
        '
        Me.ui62_5LED.Description = "62-5"
        Me.ui62_5LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui62_5LED.Location = New System.Drawing.Point(67, 4)
        Me.ui62_5LED.Margin = New System.Windows.Forms.Padding(4)
        Me.ui62_5LED.Name = "ui62_5LED"
        Me.ui62_5LED.Size = New System.Drawing.Size(55, 16)
        Me.ui62_5LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui62_5LED.TabIndex = 0
        '
        'ui86_1LED
        '
        Me.ui86_1LED.Description = "86-1"
        Me.ui86_1LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui86_1LED.Location = New System.Drawing.Point(4, 100)
        Me.ui86_1LED.Margin = New System.Windows.Forms.Padding(4)
        Me.ui86_1LED.Name = "ui86_1LED"
        Me.ui86_1LED.Size = New System.Drawing.Size(55, 16)
        Me.ui86_1LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui86_1LED.TabIndex = 4
        '
        'ui62_4LED
        '
        Me.ui62_4LED.Description = "62-4"
        Me.ui62_4LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui62_4LED.Location = New System.Drawing.Point(4, 76)
        Me.ui62_4LED.Margin = New System.Windows.Forms.Padding(4)
        Me.ui62_4LED.Name = "ui62_4LED"
        Me.ui62_4LED.Size = New System.Drawing.Size(55, 16)
        Me.ui62_4LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui62_4LED.TabIndex = 3
        '
        'ui62_3LED
        '
        Me.ui62_3LED.Description = "62-3"
        Me.ui62_3LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui62_3LED.Location = New System.Drawing.Point(4, 52)
        Me.ui62_3LED.Margin = New System.Windows.Forms.Padding(4)
        Me.ui62_3LED.Name = "ui62_3LED"
        Me.ui62_3LED.Size = New System.Drawing.Size(55, 16)
        Me.ui62_3LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui62_3LED.TabIndex = 2
        '
        'ui62_2LED
        '
        Me.ui62_2LED.Description = "62-2"
        Me.ui62_2LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui62_2LED.Location = New System.Drawing.Point(4, 28)
        Me.ui62_2LED.Margin = New System.Windows.Forms.Padding(4)
        Me.ui62_2LED.Name = "ui62_2LED"
        Me.ui62_2LED.Size = New System.Drawing.Size(55, 16)
        Me.ui62_2LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui62_2LED.TabIndex = 1
        '
        'ui62_1LED
        '
        Me.ui62_1LED.Description = "62-1"
        Me.ui62_1LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui62_1LED.Location = New System.Drawing.Point(4, 4)
        Me.ui62_1LED.Margin = New System.Windows.Forms.Padding(4)
        Me.ui62_1LED.Name = "ui62_1LED"
        Me.ui62_1LED.Size = New System.Drawing.Size(55, 16)
        Me.ui62_1LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui62_1LED.TabIndex = 0
        '
        'uiVirtualSwitchesGroup
        '
        Me.uiVirtualSwitchesGroup.Controls.Add(Me.TableLayoutPanel1)
        Me.uiVirtualSwitchesGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiVirtualSwitchesGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiVirtualSwitchesGroup.Location = New System.Drawing.Point(4, 0)
        Me.uiVirtualSwitchesGroup.Name = "uiVirtualSwitchesGroup"
        Me.uiVirtualSwitchesGroup.Size = New System.Drawing.Size(192, 190)
        Me.uiVirtualSwitchesGroup.TabIndex = 72
        Me.uiVirtualSwitchesGroup.TabStop = False
        Me.uiVirtualSwitchesGroup.Text = "Virtual Switches"
        '
        'ui43_5Name
        '
        Me.ui43_5Name.AutoSize = True
        Me.ui43_5Name.ColumnNumber = 2
        Me.ui43_5Name.Location = New System.Drawing.Point(64, 121)
        Me.ui43_5Name.Margin = New System.Windows.Forms.Padding(1)
        Me.ui43_5Name.Name = "ui43_5Name"
        Me.ui43_5Name.Padding = New System.Windows.Forms.Padding(1)
        Me.ui43_5Name.Size = New System.Drawing.Size(89, 18)
        Me.ui43_5Name.TabIndex = 17
        Me.ui43_5Name.Text = "<43-5 Name>"
        '
        'ui43_4Name
        '
        Me.ui43_4Name.AutoSize = True
        Me.ui43_4Name.ColumnNumber = 2
        Me.ui43_4Name.Location = New System.Drawing.Point(64, 97)
        Me.ui43_4Name.Margin = New System.Windows.Forms.Padding(1)
        Me.ui43_4Name.Name = "ui43_4Name"
        Me.ui43_4Name.Padding = New System.Windows.Forms.Padding(1)
        Me.ui43_4Name.Size = New System.Drawing.Size(89, 18)
        Me.ui43_4Name.TabIndex = 16
        Me.ui43_4Name.Text = "<43-4 Name>"
        '
        'ui43_3Name
        '
        Me.ui43_3Name.AutoSize = True
        Me.ui43_3Name.ColumnNumber = 2
        Me.ui43_3Name.Location = New System.Drawing.Point(64, 73)
        Me.ui43_3Name.Margin = New System.Windows.Forms.Padding(1)
        Me.ui43_3Name.Name = "ui43_3Name"
        Me.ui43_3Name.Padding = New System.Windows.Forms.Padding(1)
        Me.ui43_3Name.Size = New System.Drawing.Size(89, 18)
        Me.ui43_3Name.TabIndex = 15
        Me.ui43_3Name.Text = "<43-3 Name>"
        '
        'ui43_1Name
        '
        Me.ui43_1Name.AutoSize = True
        Me.ui43_1Name.ColumnNumber = 2
        Me.ui43_1Name.Location = New System.Drawing.Point(64, 25)
        Me.ui43_1Name.Margin = New System.Windows.Forms.Padding(1)
        Me.ui43_1Name.Name = "ui43_1Name"
        Me.ui43_1Name.Padding = New System.Windows.Forms.Padding(1)
        Me.ui43_1Name.Size = New System.Drawing.Size(89, 18)
        Me.ui43_1Name.TabIndex = 14
        Me.ui43_1Name.Text = "<43-1 Name>"
        '
        'ui43_2Name
        '
        Me.ui43_2Name.AutoSize = True
        Me.ui43_2Name.ColumnNumber = 2
        Me.ui43_2Name.Location = New System.Drawing.Point(64, 49)
        Me.ui43_2Name.Margin = New System.Windows.Forms.Padding(1)
        Me.ui43_2Name.Name = "ui43_2Name"
        Me.ui43_2Name.Padding = New System.Windows.Forms.Padding(1)
        Me.ui43_2Name.Size = New System.Drawing.Size(89, 18)
        Me.ui43_2Name.TabIndex = 13
        Me.ui43_2Name.Text = "<43-2 Name>"
        '
        'ui101Name
        '
        Me.ui101Name.AutoSize = True
        Me.ui101Name.ColumnAlignment = Basler.IXSATRO.CustomControls.ColumnControlAlignment.DialogRightLabel
        Me.ui101Name.ColumnNumber = 2
        Me.ui101Name.Location = New System.Drawing.Point(64, 1)
        Me.ui101Name.Margin = New System.Windows.Forms.Padding(1)
        Me.ui101Name.Name = "ui101Name"
        Me.ui101Name.Padding = New System.Windows.Forms.Padding(1)
        Me.ui101Name.Size = New System.Drawing.Size(103, 18)
        Me.ui101Name.TabIndex = 12
        Me.ui101Name.Text = "Breaker Control"
        '
        'ui43_1LED
        '
        Me.ui43_1LED.Description = "43-1"
        Me.ui43_1LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui43_1LED.Location = New System.Drawing.Point(4, 28)
        Me.ui43_1LED.Margin = New System.Windows.Forms.Padding(4)
        Me.ui43_1LED.Name = "ui43_1LED"
        Me.ui43_1LED.Size = New System.Drawing.Size(55, 16)
        Me.ui43_1LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui43_1LED.TabIndex = 5
        '
        'ui43_2LED
        '
        Me.ui43_2LED.Description = "43-2"
        Me.ui43_2LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui43_2LED.Location = New System.Drawing.Point(4, 52)
        Me.ui43_2LED.Margin = New System.Windows.Forms.Padding(4)
        Me.ui43_2LED.Name = "ui43_2LED"
        Me.ui43_2LED.Size = New System.Drawing.Size(55, 16)
        Me.ui43_2LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui43_2LED.TabIndex = 4
        '
        'ui43_5LED
        '
        Me.ui43_5LED.Description = "43-5"
        Me.ui43_5LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui43_5LED.Location = New System.Drawing.Point(4, 124)
        Me.ui43_5LED.Margin = New System.Windows.Forms.Padding(4)
        Me.ui43_5LED.Name = "ui43_5LED"
        Me.ui43_5LED.Size = New System.Drawing.Size(55, 16)
        Me.ui43_5LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui43_5LED.TabIndex = 3
        '
        'ui43_4LED
        '
        Me.ui43_4LED.Description = "43-4"
        Me.ui43_4LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui43_4LED.Location = New System.Drawing.Point(4, 100)
        Me.ui43_4LED.Margin = New System.Windows.Forms.Padding(4)
        Me.ui43_4LED.Name = "ui43_4LED"
        Me.ui43_4LED.Size = New System.Drawing.Size(55, 16)
        Me.ui43_4LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui43_4LED.TabIndex = 2
        '
        'ui43_3LED
        '
        Me.ui43_3LED.Description = "43-3"
        Me.ui43_3LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui43_3LED.Location = New System.Drawing.Point(4, 76)
        Me.ui43_3LED.Margin = New System.Windows.Forms.Padding(4)
        Me.ui43_3LED.Name = "ui43_3LED"
        Me.ui43_3LED.Size = New System.Drawing.Size(55, 16)
        Me.ui43_3LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui43_3LED.TabIndex = 1
        '
        'ui101LED
        '
        Me.ui101LED.Description = "101"
        Me.ui101LED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui101LED.Location = New System.Drawing.Point(4, 4)
        Me.ui101LED.Margin = New System.Windows.Forms.Padding(4)
        Me.ui101LED.Name = "ui101LED"
        Me.ui101LED.Size = New System.Drawing.Size(51, 16)
        Me.ui101LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        Me.ui101LED.TabIndex = 0
        '
        'uiMainResizingPanel
        '
        Me.uiMainResizingPanel.ContainerIgnoreInvisibleControlSize = Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType.Default
        Me.uiMainResizingPanel.ContainerNumberofColumns = 2
        Me.uiMainResizingPanel.Controls.Add(Me.uiLegend1Group)
        Me.uiMainResizingPanel.Controls.Add(Me.uiLogicFunctionGroup)
        Me.uiMainResizingPanel.Controls.Add(Me.uiVirtualSwitchesGroup)
        Me.uiMainResizingPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiMainResizingPanel.Location = New System.Drawing.Point(12, 41)
        Me.uiMainResizingPanel.Name = "uiMainResizingPanel"
        Me.uiMainResizingPanel.Size = New System.Drawing.Size(540, 348)
        Me.uiMainResizingPanel.TabIndex = 73
        '
        'uiLegend1Group
        '
        Me.uiLegend1Group.ColumnNumber = 2
        Me.uiLegend1Group.Controls.Add(Me.TableLayoutPanel3)
        Me.uiLegend1Group.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiLegend1Group.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiLegend1Group.Location = New System.Drawing.Point(214, 171)
        Me.uiLegend1Group.Name = "uiLegend1Group"
        Me.uiLegend1Group.Size = New System.Drawing.Size(268, 125)
        Me.uiLegend1Group.TabIndex = 73
        Me.uiLegend1Group.TabStop = False
        Me.uiLegend1Group.Text = "Legend"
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
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.ui101LED, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ui43_1Name, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.ui43_4Name, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.ui43_1LED, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.ui43_3Name, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.ui43_2LED, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.ui43_2Name, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.ui43_3LED, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.ui43_4LED, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.ui43_5LED, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.ui43_5Name, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.ui101Name, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(6, 16)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 6
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(168, 144)
        Me.TableLayoutPanel1.TabIndex = 74
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.Controls.Add(Me.ui86_2LED, 1, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.ui86_1LED, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.ui62_8LED, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.ui62_1LED, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.ui62_7LED, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.ui62_4LED, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.ui62_6LED, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.ui62_2LED, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.ui62_5LED, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.ui62_3LED, 0, 2)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(6, 18)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 5
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(126, 120)
        Me.TableLayoutPanel2.TabIndex = 74
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.AutoSize = True
        Me.TableLayoutPanel3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.Controls.Add(Me.uiLegend4, 0, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.uiLegend1, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.uiLegend3, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.uiLegend2, 0, 1)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(12, 21)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 4
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(250, 96)
        Me.TableLayoutPanel3.TabIndex = 74
        '
        'ControlProtectionSummary
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.ClientSize = New System.Drawing.Size(644, 468)
        Me.Controls.Add(Me.uiMainResizingPanel)
        Me.Controls.Add(Me.Label1)
        Me.DisableAutoFont = True
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ControlProtectionSummary"
        Me.TabText = "<ControlProtectionSummary>"
        Me.Text = "<ControlProtectionSummary>"
        Me.uiLogicFunctionGroup.ResumeLayout(False)
        Me.uiLogicFunctionGroup.PerformLayout()
        Me.uiVirtualSwitchesGroup.ResumeLayout(False)
        Me.uiVirtualSwitchesGroup.PerformLayout()
        Me.uiMainResizingPanel.ResumeLayout(False)
        Me.uiLegend1Group.ResumeLayout(False)
        Me.uiLegend1Group.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uiLogicFunctionGroup As CustomControls.BaslerGroupBox
    Friend WithEvents ui86_2LED As CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui62_8LED As CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui62_7LED As CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui62_6LED As CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui62_5LED As CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui86_1LED As CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui62_4LED As CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui62_3LED As CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui62_2LED As CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui62_1LED As CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiVirtualSwitchesGroup As CustomControls.BaslerGroupBox
    Friend WithEvents ui43_5Name As CustomControls.BaslerResizingLabel
    Friend WithEvents ui43_4Name As CustomControls.BaslerResizingLabel
    Friend WithEvents ui43_3Name As CustomControls.BaslerResizingLabel
    Friend WithEvents ui43_1Name As CustomControls.BaslerResizingLabel
    Friend WithEvents ui43_2Name As CustomControls.BaslerResizingLabel
    Friend WithEvents ui101Name As CustomControls.BaslerResizingLabel
    Friend WithEvents ui43_1LED As CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui43_2LED As CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui43_5LED As CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui43_4LED As CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui43_3LED As CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui101LED As CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiMainResizingPanel As CustomControls.BaslerPanel
    Friend WithEvents uiLegend1Group As CustomControls.BaslerGroupBox
    Friend WithEvents uiLegend4 As CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiLegend3 As CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiLegend2 As CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiLegend1 As CustomControls.SummaryLEDAndLabel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As IXSATRO.CustomControls.BaslerTitle
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
End Class
