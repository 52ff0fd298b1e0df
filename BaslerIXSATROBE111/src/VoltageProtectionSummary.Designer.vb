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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(VoltageProtectionSummary))
        Me.BaslerEnhancedPanel1 = New Basler.IXSATRO.CustomControls.BaslerPanel()
        Me.uiVoltageGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.ui78V_LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui27P_2Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui59X_4LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui59X_4Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui59X_3LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui27X_4Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui59X_2LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui59X_3Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui27P_4Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui59X_2Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui27X_3Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui59X_1Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui27P_3Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui27X_2Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui27X_4LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui27P_5Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui59X_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui27X_3LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiVoltageMode1 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiVoltageMode2 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui25LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui27X_1Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui24LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui59P_2Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui27X_2LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui59P_1Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui27P_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui59P_3Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui27X_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui27P_2LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui59P_4Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui27P_5LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui27P_3LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui27P_4LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui59P_4LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui59P_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui59P_3LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui59P_2LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui27P_1Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiLegend1Group = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.uiLegend4 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiLegend1 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiLegend3 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiLegend2 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.BaslerTitle1 = New Basler.IXSATRO.CustomControls.BaslerTitle()
        Me.BaslerEnhancedPanel1.SuspendLayout()
        Me.uiVoltageGroup.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.uiLegend1Group.SuspendLayout()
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
        'BaslerEnhancedPanel1
        '
        Me.BaslerEnhancedPanel1.ContainerIgnoreInvisibleControlSize = Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType.IgnoreHeightAndWidth
        Me.BaslerEnhancedPanel1.Controls.Add(Me.uiVoltageGroup)
        Me.BaslerEnhancedPanel1.Controls.Add(Me.uiLegend1Group)
        resources.ApplyResources(Me.BaslerEnhancedPanel1, "BaslerEnhancedPanel1")
        Me.BaslerEnhancedPanel1.Name = "BaslerEnhancedPanel1"
        '
        'uiVoltageGroup
        '
        Me.uiVoltageGroup.Controls.Add(Me.TableLayoutPanel1)
        Me.uiVoltageGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiVoltageGroup, "uiVoltageGroup")
        Me.uiVoltageGroup.Name = "uiVoltageGroup"
        Me.uiVoltageGroup.TabStop = False
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.ui78V_LED, 2, 11)
        Me.TableLayoutPanel1.Controls.Add(Me.ui27P_2Mode, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.ui59X_4LED, 2, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.ui59X_4Mode, 3, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.ui59X_3LED, 2, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.ui27X_4Mode, 3, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.ui59X_2LED, 2, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.ui59X_3Mode, 3, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.ui27P_4Mode, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.ui59X_2Mode, 3, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.ui27X_3Mode, 3, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.ui59X_1Mode, 3, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.ui27P_3Mode, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.ui27X_2Mode, 3, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.ui27X_4LED, 2, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.ui27P_5Mode, 1, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.ui59X_1LED, 2, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.ui27X_3LED, 2, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.uiVoltageMode1, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.uiVoltageMode2, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ui25LED, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.ui27X_1Mode, 3, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.ui24LED, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.ui59P_2Mode, 1, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.ui27X_2LED, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.ui59P_1Mode, 1, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.ui27P_1LED, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.ui59P_3Mode, 1, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.ui27X_1LED, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.ui27P_2LED, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.ui59P_4Mode, 1, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.ui27P_5LED, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.ui27P_3LED, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.ui27P_4LED, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.ui59P_4LED, 0, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.ui59P_1LED, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.ui59P_3LED, 0, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.ui59P_2LED, 0, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.ui27P_1Mode, 1, 2)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'ui78V_LED
        '
        resources.ApplyResources(Me.ui78V_LED, "ui78V_LED")
        Me.ui78V_LED.Name = "ui78V_LED"
        Me.ui78V_LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        '
        'ui27P_2Mode
        '
        resources.ApplyResources(Me.ui27P_2Mode, "ui27P_2Mode")
        Me.ui27P_2Mode.ColumnNumber = 2
        Me.ui27P_2Mode.Name = "ui27P_2Mode"
        '
        'ui59X_4LED
        '
        resources.ApplyResources(Me.ui59X_4LED, "ui59X_4LED")
        Me.ui59X_4LED.Name = "ui59X_4LED"
        Me.ui59X_4LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        '
        'ui59X_4Mode
        '
        resources.ApplyResources(Me.ui59X_4Mode, "ui59X_4Mode")
        Me.ui59X_4Mode.ColumnNumber = 2
        Me.ui59X_4Mode.Name = "ui59X_4Mode"
        '
        'ui59X_3LED
        '
        resources.ApplyResources(Me.ui59X_3LED, "ui59X_3LED")
        Me.ui59X_3LED.Name = "ui59X_3LED"
        Me.ui59X_3LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        '
        'ui27X_4Mode
        '
        resources.ApplyResources(Me.ui27X_4Mode, "ui27X_4Mode")
        Me.ui27X_4Mode.ColumnNumber = 2
        Me.ui27X_4Mode.Name = "ui27X_4Mode"
        '
        'ui59X_2LED
        '
        resources.ApplyResources(Me.ui59X_2LED, "ui59X_2LED")
        Me.ui59X_2LED.Name = "ui59X_2LED"
        Me.ui59X_2LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        '
        'ui59X_3Mode
        '
        resources.ApplyResources(Me.ui59X_3Mode, "ui59X_3Mode")
        Me.ui59X_3Mode.ColumnNumber = 2
        Me.ui59X_3Mode.Name = "ui59X_3Mode"
        '
        'ui27P_4Mode
        '
        resources.ApplyResources(Me.ui27P_4Mode, "ui27P_4Mode")
        Me.ui27P_4Mode.ColumnNumber = 2
        Me.ui27P_4Mode.Name = "ui27P_4Mode"
        '
        'ui59X_2Mode
        '
        resources.ApplyResources(Me.ui59X_2Mode, "ui59X_2Mode")
        Me.ui59X_2Mode.ColumnNumber = 2
        Me.ui59X_2Mode.Name = "ui59X_2Mode"
        '
        'ui27X_3Mode
        '
        resources.ApplyResources(Me.ui27X_3Mode, "ui27X_3Mode")
        Me.ui27X_3Mode.ColumnNumber = 2
        Me.ui27X_3Mode.Name = "ui27X_3Mode"
        '
        'ui59X_1Mode
        '
        resources.ApplyResources(Me.ui59X_1Mode, "ui59X_1Mode")
        Me.ui59X_1Mode.ColumnNumber = 2
        Me.ui59X_1Mode.Name = "ui59X_1Mode"
        '
        'ui27P_3Mode
        '
        resources.ApplyResources(Me.ui27P_3Mode, "ui27P_3Mode")
        Me.ui27P_3Mode.ColumnNumber = 2
        Me.ui27P_3Mode.Name = "ui27P_3Mode"
        '
        'ui27X_2Mode
        '
        resources.ApplyResources(Me.ui27X_2Mode, "ui27X_2Mode")
        Me.ui27X_2Mode.ColumnNumber = 2
        Me.ui27X_2Mode.Name = "ui27X_2Mode"
        '
        'ui27X_4LED
        '
        resources.ApplyResources(Me.ui27X_4LED, "ui27X_4LED")
        Me.ui27X_4LED.Name = "ui27X_4LED"
        Me.ui27X_4LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        '
        'ui27P_5Mode
        '
        resources.ApplyResources(Me.ui27P_5Mode, "ui27P_5Mode")
        Me.ui27P_5Mode.ColumnNumber = 2
        Me.ui27P_5Mode.Name = "ui27P_5Mode"
        '
        'ui59X_1LED
        '
        resources.ApplyResources(Me.ui59X_1LED, "ui59X_1LED")
        Me.ui59X_1LED.Name = "ui59X_1LED"
        Me.ui59X_1LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        '
        'ui27X_3LED
        '
        resources.ApplyResources(Me.ui27X_3LED, "ui27X_3LED")
        Me.ui27X_3LED.Name = "ui27X_3LED"
        Me.ui27X_3LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        '
        'uiVoltageMode1
        '
        resources.ApplyResources(Me.uiVoltageMode1, "uiVoltageMode1")
        Me.uiVoltageMode1.ColumnNumber = 2
        Me.uiVoltageMode1.Name = "uiVoltageMode1"
        '
        'uiVoltageMode2
        '
        resources.ApplyResources(Me.uiVoltageMode2, "uiVoltageMode2")
        Me.uiVoltageMode2.ColumnNumber = 2
        Me.uiVoltageMode2.Name = "uiVoltageMode2"
        '
        'ui25LED
        '
        resources.ApplyResources(Me.ui25LED, "ui25LED")
        Me.ui25LED.Name = "ui25LED"
        Me.ui25LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        '
        'ui27X_1Mode
        '
        resources.ApplyResources(Me.ui27X_1Mode, "ui27X_1Mode")
        Me.ui27X_1Mode.ColumnNumber = 2
        Me.ui27X_1Mode.Name = "ui27X_1Mode"
        '
        'ui24LED
        '
        resources.ApplyResources(Me.ui24LED, "ui24LED")
        Me.ui24LED.Name = "ui24LED"
        Me.ui24LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        '
        'ui59P_2Mode
        '
        resources.ApplyResources(Me.ui59P_2Mode, "ui59P_2Mode")
        Me.ui59P_2Mode.ColumnNumber = 2
        Me.ui59P_2Mode.Name = "ui59P_2Mode"
        '
        'ui27X_2LED
        '
        resources.ApplyResources(Me.ui27X_2LED, "ui27X_2LED")
        Me.ui27X_2LED.Name = "ui27X_2LED"
        Me.ui27X_2LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        '
        'ui59P_1Mode
        '
        resources.ApplyResources(Me.ui59P_1Mode, "ui59P_1Mode")
        Me.ui59P_1Mode.ColumnNumber = 2
        Me.ui59P_1Mode.Name = "ui59P_1Mode"
        '
        'ui27P_1LED
        '
        resources.ApplyResources(Me.ui27P_1LED, "ui27P_1LED")
        Me.ui27P_1LED.Name = "ui27P_1LED"
        Me.ui27P_1LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        '
        'ui59P_3Mode
        '
        resources.ApplyResources(Me.ui59P_3Mode, "ui59P_3Mode")
        Me.ui59P_3Mode.ColumnNumber = 2
        Me.ui59P_3Mode.Name = "ui59P_3Mode"
        '
        'ui27X_1LED
        '
        resources.ApplyResources(Me.ui27X_1LED, "ui27X_1LED")
        Me.ui27X_1LED.Name = "ui27X_1LED"
        Me.ui27X_1LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        '
        'ui27P_2LED
        '
        resources.ApplyResources(Me.ui27P_2LED, "ui27P_2LED")
        Me.ui27P_2LED.Name = "ui27P_2LED"
        Me.ui27P_2LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        '
        'ui59P_4Mode
        '
        resources.ApplyResources(Me.ui59P_4Mode, "ui59P_4Mode")
        Me.ui59P_4Mode.ColumnNumber = 2
        Me.ui59P_4Mode.Name = "ui59P_4Mode"
        '
        'ui27P_5LED
        '
        resources.ApplyResources(Me.ui27P_5LED, "ui27P_5LED")
        Me.ui27P_5LED.Name = "ui27P_5LED"
        Me.ui27P_5LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        '
        'ui27P_3LED
        '
        resources.ApplyResources(Me.ui27P_3LED, "ui27P_3LED")
        Me.ui27P_3LED.Name = "ui27P_3LED"
        Me.ui27P_3LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        '
        'ui27P_4LED
        '
        resources.ApplyResources(Me.ui27P_4LED, "ui27P_4LED")
        Me.ui27P_4LED.Name = "ui27P_4LED"
        Me.ui27P_4LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        '
        'ui59P_4LED
        '
        resources.ApplyResources(Me.ui59P_4LED, "ui59P_4LED")
        Me.ui59P_4LED.Name = "ui59P_4LED"
        Me.ui59P_4LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        '
        'ui59P_1LED
        '
        resources.ApplyResources(Me.ui59P_1LED, "ui59P_1LED")
        Me.ui59P_1LED.Name = "ui59P_1LED"
        Me.ui59P_1LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        '
        'ui59P_3LED
        '
        resources.ApplyResources(Me.ui59P_3LED, "ui59P_3LED")
        Me.ui59P_3LED.Name = "ui59P_3LED"
        Me.ui59P_3LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        '
        'ui59P_2LED
        '
        resources.ApplyResources(Me.ui59P_2LED, "ui59P_2LED")
        Me.ui59P_2LED.Name = "ui59P_2LED"
        Me.ui59P_2LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        '
        'ui27P_1Mode
        '
        resources.ApplyResources(Me.ui27P_1Mode, "ui27P_1Mode")
        Me.ui27P_1Mode.ColumnNumber = 2
        Me.ui27P_1Mode.Name = "ui27P_1Mode"
        '
        'uiLegend1Group
        '
        resources.ApplyResources(Me.uiLegend1Group, "uiLegend1Group")
        Me.uiLegend1Group.Controls.Add(Me.TableLayoutPanel3)
        Me.uiLegend1Group.FlatStyle = System.Windows.Forms.FlatStyle.System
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
        Me.uiLegend4.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        '
        'uiLegend1
        '
        resources.ApplyResources(Me.uiLegend1, "uiLegend1")
        Me.uiLegend1.Name = "uiLegend1"
        Me.uiLegend1.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.TripAlarm
        '
        'uiLegend3
        '
        resources.ApplyResources(Me.uiLegend3, "uiLegend3")
        Me.uiLegend3.Name = "uiLegend3"
        Me.uiLegend3.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Alarm
        '
        'uiLegend2
        '
        resources.ApplyResources(Me.uiLegend2, "uiLegend2")
        Me.uiLegend2.Name = "uiLegend2"
        Me.uiLegend2.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Trip
        '
        'BaslerTitle1
        '
        resources.ApplyResources(Me.BaslerTitle1, "BaslerTitle1")
        Me.BaslerTitle1.Name = "BaslerTitle1"
        '
        'VoltageProtectionSummary
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.BaslerTitle1)
        Me.Controls.Add(Me.BaslerEnhancedPanel1)
        Me.DisableAutoFont = True
        Me.Name = "VoltageProtectionSummary"
        Me.TabText = "<VoltageProtectionSummary>"
        Me.BaslerEnhancedPanel1.ResumeLayout(False)
        Me.uiVoltageGroup.ResumeLayout(False)
        Me.uiVoltageGroup.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.uiLegend1Group.ResumeLayout(False)
        Me.uiLegend1Group.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BaslerEnhancedPanel1 As Basler.IXSATRO.CustomControls.BaslerPanel
    Friend WithEvents uiVoltageGroup As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents ui27X_4Mode As IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents ui27X_3Mode As IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents ui27X_4LED As IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui27X_3LED As IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui27X_2Mode As IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents ui59X_4Mode As IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents ui27X_1Mode As IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents ui59X_3Mode As IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents ui59X_2Mode As IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents ui59X_1Mode As IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents ui27X_2LED As IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui27X_1LED As IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui59X_4LED As IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui59X_3LED As IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui59X_2LED As IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui59X_1LED As IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiVoltageMode2 As IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents ui25LED As IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui27P_5Mode As IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents ui27P_4Mode As IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents ui27P_2Mode As IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents ui27P_3Mode As IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents ui59P_2Mode As IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents ui27P_2LED As IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui59P_3Mode As IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents ui27P_5LED As IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui59P_4Mode As IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents ui27P_4LED As IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui27P_3LED As IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui27P_1Mode As IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents uiVoltageMode1 As IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents ui59P_1Mode As IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents ui27P_1LED As IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui59P_4LED As IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui24LED As IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui59P_1LED As IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui59P_2LED As IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui59P_3LED As IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents ui78V_LED As IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiLegend1Group As IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents uiLegend4 As IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiLegend1 As IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiLegend3 As IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiLegend2 As IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents BaslerTitle1 As Basler.IXSATRO.CustomControls.BaslerTitle

End Class
