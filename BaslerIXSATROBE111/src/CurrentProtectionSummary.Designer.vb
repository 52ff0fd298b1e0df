<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CurrentProtectionSummary
    Inherits Basler.IXSATRO.MainLibrary.BaseSettingsView

    'Required by the Control Designer
    Private components As System.ComponentModel.IContainer

    ' NOTE: The following procedure is required by the Component Designer
    ' It can be modified using the Component Designer.  Do not modify it
    ' using the code editor.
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CurrentProtectionSummary))
        Me.uiCurrentGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.ui51_2Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui51_3Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui51_1Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui51_4Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui51_5Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui51_6Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui51_7Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui51_8Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui51_9Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui51_9LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui37_1Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui51_8LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui37_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui51_7LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui50_9Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui51_6LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui50_9LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui51_5LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui50_8Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui51_4LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiCurrentMode2 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui51_3LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui50_7Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui51_2LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiCurrentMode1 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui51_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui50_6Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui50_8LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui50_5Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui50_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui50_4Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui50_7LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui50_3Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui50_1Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui50_2Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui50_6LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui50_2LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui50_5LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui50_3LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui50_4LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiBreakerFailureGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.ui50BFLED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiMainResizingPanel = New Basler.IXSATRO.CustomControls.BaslerPanel()
        Me.uiLegend1Group = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.uiLegend4 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiLegend1 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiLegend3 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiLegend2 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiCurrentDifferentialGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.ui87N_2LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui87_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui87N_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.BaslerResizingLabel1 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui87_1Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.BaslerTitle1 = New Basler.IXSATRO.CustomControls.BaslerTitle()
        Me.uiCurrentGroup.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.uiBreakerFailureGroup.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.uiMainResizingPanel.SuspendLayout()
        Me.uiLegend1Group.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.uiCurrentDifferentialGroup.SuspendLayout()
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
        'uiCurrentGroup
        '
        resources.ApplyResources(Me.uiCurrentGroup, "uiCurrentGroup")
        Me.uiCurrentGroup.Controls.Add(Me.TableLayoutPanel3)
        Me.uiCurrentGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiCurrentGroup.Name = "uiCurrentGroup"
        Me.uiCurrentGroup.TabStop = False
        '
        'TableLayoutPanel3
        '
        resources.ApplyResources(Me.TableLayoutPanel3, "TableLayoutPanel3")
        Me.TableLayoutPanel3.Controls.Add(Me.ui51_2Mode, 3, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.ui51_3Mode, 3, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.ui51_1Mode, 3, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.ui51_4Mode, 3, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.ui51_5Mode, 3, 5)
        Me.TableLayoutPanel3.Controls.Add(Me.ui51_6Mode, 3, 6)
        Me.TableLayoutPanel3.Controls.Add(Me.ui51_7Mode, 3, 7)
        Me.TableLayoutPanel3.Controls.Add(Me.ui51_8Mode, 3, 8)
        Me.TableLayoutPanel3.Controls.Add(Me.ui51_9Mode, 3, 9)
        Me.TableLayoutPanel3.Controls.Add(Me.ui51_9LED, 2, 9)
        Me.TableLayoutPanel3.Controls.Add(Me.ui37_1Mode, 1, 10)
        Me.TableLayoutPanel3.Controls.Add(Me.ui51_8LED, 2, 8)
        Me.TableLayoutPanel3.Controls.Add(Me.ui37_1LED, 0, 10)
        Me.TableLayoutPanel3.Controls.Add(Me.ui51_7LED, 2, 7)
        Me.TableLayoutPanel3.Controls.Add(Me.ui50_9Mode, 1, 9)
        Me.TableLayoutPanel3.Controls.Add(Me.ui51_6LED, 2, 6)
        Me.TableLayoutPanel3.Controls.Add(Me.ui50_9LED, 0, 9)
        Me.TableLayoutPanel3.Controls.Add(Me.ui51_5LED, 2, 5)
        Me.TableLayoutPanel3.Controls.Add(Me.ui50_8Mode, 1, 8)
        Me.TableLayoutPanel3.Controls.Add(Me.ui51_4LED, 2, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.uiCurrentMode2, 3, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.ui51_3LED, 2, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.ui50_7Mode, 1, 7)
        Me.TableLayoutPanel3.Controls.Add(Me.ui51_2LED, 2, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.uiCurrentMode1, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.ui51_1LED, 2, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.ui50_6Mode, 1, 6)
        Me.TableLayoutPanel3.Controls.Add(Me.ui50_8LED, 0, 8)
        Me.TableLayoutPanel3.Controls.Add(Me.ui50_5Mode, 1, 5)
        Me.TableLayoutPanel3.Controls.Add(Me.ui50_1LED, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.ui50_4Mode, 1, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.ui50_7LED, 0, 7)
        Me.TableLayoutPanel3.Controls.Add(Me.ui50_3Mode, 1, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.ui50_1Mode, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.ui50_2Mode, 1, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.ui50_6LED, 0, 6)
        Me.TableLayoutPanel3.Controls.Add(Me.ui50_2LED, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.ui50_5LED, 0, 5)
        Me.TableLayoutPanel3.Controls.Add(Me.ui50_3LED, 0, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.ui50_4LED, 0, 4)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        '
        'ui51_2Mode
        '
        resources.ApplyResources(Me.ui51_2Mode, "ui51_2Mode")
        Me.ui51_2Mode.ColumnNumber = 2
        Me.ui51_2Mode.Name = "ui51_2Mode"
        '
        'ui51_3Mode
        '
        resources.ApplyResources(Me.ui51_3Mode, "ui51_3Mode")
        Me.ui51_3Mode.ColumnNumber = 2
        Me.ui51_3Mode.Name = "ui51_3Mode"
        '
        'ui51_1Mode
        '
        resources.ApplyResources(Me.ui51_1Mode, "ui51_1Mode")
        Me.ui51_1Mode.ColumnNumber = 2
        Me.ui51_1Mode.Name = "ui51_1Mode"
        '
        'ui51_4Mode
        '
        resources.ApplyResources(Me.ui51_4Mode, "ui51_4Mode")
        Me.ui51_4Mode.ColumnNumber = 2
        Me.ui51_4Mode.Name = "ui51_4Mode"
        '
        'ui51_5Mode
        '
        resources.ApplyResources(Me.ui51_5Mode, "ui51_5Mode")
        Me.ui51_5Mode.ColumnNumber = 2
        Me.ui51_5Mode.Name = "ui51_5Mode"
        '
        'ui51_6Mode
        '
        resources.ApplyResources(Me.ui51_6Mode, "ui51_6Mode")
        Me.ui51_6Mode.ColumnNumber = 2
        Me.ui51_6Mode.Name = "ui51_6Mode"
        '
        'ui51_7Mode
        '
        resources.ApplyResources(Me.ui51_7Mode, "ui51_7Mode")
        Me.ui51_7Mode.ColumnNumber = 2
        Me.ui51_7Mode.Name = "ui51_7Mode"
        '
        'ui51_8Mode
        '
        resources.ApplyResources(Me.ui51_8Mode, "ui51_8Mode")
        Me.ui51_8Mode.ColumnNumber = 2
        Me.ui51_8Mode.Name = "ui51_8Mode"
        '
        'ui51_9Mode
        '
        resources.ApplyResources(Me.ui51_9Mode, "ui51_9Mode")
        Me.ui51_9Mode.ColumnNumber = 2
        Me.ui51_9Mode.Name = "ui51_9Mode"
        '
        'ui51_9LED
        '
        resources.ApplyResources(Me.ui51_9LED, "ui51_9LED")
        Me.ui51_9LED.Name = "ui51_9LED"
        Me.ui51_9LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Off_Green
        '
        'ui37_1Mode
        '
        resources.ApplyResources(Me.ui37_1Mode, "ui37_1Mode")
        Me.ui37_1Mode.ColumnNumber = 2
        Me.ui37_1Mode.Name = "ui37_1Mode"
        '
        'ui51_8LED
        '
        resources.ApplyResources(Me.ui51_8LED, "ui51_8LED")
        Me.ui51_8LED.Name = "ui51_8LED"
        Me.ui51_8LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Off_Green
        '
        'ui37_1LED
        '
        resources.ApplyResources(Me.ui37_1LED, "ui37_1LED")
        Me.ui37_1LED.Name = "ui37_1LED"
        Me.ui37_1LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Off_Green
        '
        'ui51_7LED
        '
        resources.ApplyResources(Me.ui51_7LED, "ui51_7LED")
        Me.ui51_7LED.Name = "ui51_7LED"
        Me.ui51_7LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Off_Green
        '
        'ui50_9Mode
        '
        resources.ApplyResources(Me.ui50_9Mode, "ui50_9Mode")
        Me.ui50_9Mode.ColumnNumber = 2
        Me.ui50_9Mode.Name = "ui50_9Mode"
        '
        'ui51_6LED
        '
        resources.ApplyResources(Me.ui51_6LED, "ui51_6LED")
        Me.ui51_6LED.Name = "ui51_6LED"
        Me.ui51_6LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Off_Green
        '
        'ui50_9LED
        '
        resources.ApplyResources(Me.ui50_9LED, "ui50_9LED")
        Me.ui50_9LED.Name = "ui50_9LED"
        Me.ui50_9LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Off_Green
        '
        'ui51_5LED
        '
        resources.ApplyResources(Me.ui51_5LED, "ui51_5LED")
        Me.ui51_5LED.Name = "ui51_5LED"
        Me.ui51_5LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Off_Green
        '
        'ui50_8Mode
        '
        resources.ApplyResources(Me.ui50_8Mode, "ui50_8Mode")
        Me.ui50_8Mode.ColumnNumber = 2
        Me.ui50_8Mode.Name = "ui50_8Mode"
        '
        'ui51_4LED
        '
        resources.ApplyResources(Me.ui51_4LED, "ui51_4LED")
        Me.ui51_4LED.Name = "ui51_4LED"
        Me.ui51_4LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Off_Green
        '
        'uiCurrentMode2
        '
        resources.ApplyResources(Me.uiCurrentMode2, "uiCurrentMode2")
        Me.uiCurrentMode2.ColumnNumber = 2
        Me.uiCurrentMode2.Name = "uiCurrentMode2"
        '
        'ui51_3LED
        '
        resources.ApplyResources(Me.ui51_3LED, "ui51_3LED")
        Me.ui51_3LED.Name = "ui51_3LED"
        Me.ui51_3LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Off_Green
        '
        'ui50_7Mode
        '
        resources.ApplyResources(Me.ui50_7Mode, "ui50_7Mode")
        Me.ui50_7Mode.ColumnNumber = 2
        Me.ui50_7Mode.Name = "ui50_7Mode"
        '
        'ui51_2LED
        '
        resources.ApplyResources(Me.ui51_2LED, "ui51_2LED")
        Me.ui51_2LED.Name = "ui51_2LED"
        Me.ui51_2LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Off_Green
        '
        'uiCurrentMode1
        '
        resources.ApplyResources(Me.uiCurrentMode1, "uiCurrentMode1")
        Me.uiCurrentMode1.ColumnNumber = 2
        Me.uiCurrentMode1.Name = "uiCurrentMode1"
        '
        'ui51_1LED
        '
        resources.ApplyResources(Me.ui51_1LED, "ui51_1LED")
        Me.ui51_1LED.Name = "ui51_1LED"
        Me.ui51_1LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Off_Green
        '
        'ui50_6Mode
        '
        resources.ApplyResources(Me.ui50_6Mode, "ui50_6Mode")
        Me.ui50_6Mode.ColumnNumber = 2
        Me.ui50_6Mode.Name = "ui50_6Mode"
        '
        'ui50_8LED
        '
        resources.ApplyResources(Me.ui50_8LED, "ui50_8LED")
        Me.ui50_8LED.Name = "ui50_8LED"
        Me.ui50_8LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Off_Green
        '
        'ui50_5Mode
        '
        resources.ApplyResources(Me.ui50_5Mode, "ui50_5Mode")
        Me.ui50_5Mode.ColumnNumber = 2
        Me.ui50_5Mode.Name = "ui50_5Mode"
        '
        'ui50_1LED
        '
        resources.ApplyResources(Me.ui50_1LED, "ui50_1LED")
        Me.ui50_1LED.Name = "ui50_1LED"
        Me.ui50_1LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Off_Green
        '
        'ui50_4Mode
        '
        resources.ApplyResources(Me.ui50_4Mode, "ui50_4Mode")
        Me.ui50_4Mode.ColumnNumber = 2
        Me.ui50_4Mode.Name = "ui50_4Mode"
        '
        'ui50_7LED
        '
        resources.ApplyResources(Me.ui50_7LED, "ui50_7LED")
        Me.ui50_7LED.Name = "ui50_7LED"
        Me.ui50_7LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Off_Green
        '
        'ui50_3Mode
        '
        resources.ApplyResources(Me.ui50_3Mode, "ui50_3Mode")
        Me.ui50_3Mode.ColumnNumber = 2
        Me.ui50_3Mode.Name = "ui50_3Mode"
        '
        'ui50_1Mode
        '
        resources.ApplyResources(Me.ui50_1Mode, "ui50_1Mode")
        Me.ui50_1Mode.ColumnNumber = 2
        Me.ui50_1Mode.Name = "ui50_1Mode"
        '
        'ui50_2Mode
        '
        resources.ApplyResources(Me.ui50_2Mode, "ui50_2Mode")
        Me.ui50_2Mode.ColumnNumber = 2
        Me.ui50_2Mode.Name = "ui50_2Mode"
        '
        'ui50_6LED
        '
        resources.ApplyResources(Me.ui50_6LED, "ui50_6LED")
        Me.ui50_6LED.Name = "ui50_6LED"
        Me.ui50_6LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Off_Green
        '
        'ui50_2LED
        '
        resources.ApplyResources(Me.ui50_2LED, "ui50_2LED")
        Me.ui50_2LED.Name = "ui50_2LED"
        Me.ui50_2LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Off_Green
        '
        'ui50_5LED
        '
        resources.ApplyResources(Me.ui50_5LED, "ui50_5LED")
        Me.ui50_5LED.Name = "ui50_5LED"
        Me.ui50_5LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Off_Green
        '
        'ui50_3LED
        '
        resources.ApplyResources(Me.ui50_3LED, "ui50_3LED")
        Me.ui50_3LED.Name = "ui50_3LED"
        Me.ui50_3LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Off_Green
        '
        'ui50_4LED
        '
        resources.ApplyResources(Me.ui50_4LED, "ui50_4LED")
        Me.ui50_4LED.Name = "ui50_4LED"
        Me.ui50_4LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Off_Green
        '
        'uiBreakerFailureGroup
        '
        resources.ApplyResources(Me.uiBreakerFailureGroup, "uiBreakerFailureGroup")
        Me.uiBreakerFailureGroup.ColumnNumber = 2
        Me.uiBreakerFailureGroup.Controls.Add(Me.TableLayoutPanel4)
        Me.uiBreakerFailureGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiBreakerFailureGroup.Name = "uiBreakerFailureGroup"
        Me.uiBreakerFailureGroup.TabStop = False
        '
        'TableLayoutPanel4
        '
        resources.ApplyResources(Me.TableLayoutPanel4, "TableLayoutPanel4")
        Me.TableLayoutPanel4.BackColor = System.Drawing.SystemColors.Control
        Me.TableLayoutPanel4.Controls.Add(Me.ui50BFLED, 0, 0)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        '
        'ui50BFLED
        '
        resources.ApplyResources(Me.ui50BFLED, "ui50BFLED")
        Me.ui50BFLED.Name = "ui50BFLED"
        Me.ui50BFLED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Off_Green
        '
        'uiMainResizingPanel
        '
        Me.uiMainResizingPanel.ContainerIgnoreInvisibleControlSize = Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType.BothTopAndLeft
        Me.uiMainResizingPanel.ContainerNumberofColumns = 2
        Me.uiMainResizingPanel.Controls.Add(Me.uiLegend1Group)
        Me.uiMainResizingPanel.Controls.Add(Me.uiCurrentDifferentialGroup)
        Me.uiMainResizingPanel.Controls.Add(Me.uiCurrentGroup)
        Me.uiMainResizingPanel.Controls.Add(Me.uiBreakerFailureGroup)
        resources.ApplyResources(Me.uiMainResizingPanel, "uiMainResizingPanel")
        Me.uiMainResizingPanel.Name = "uiMainResizingPanel"
        '
        'uiLegend1Group
        '
        resources.ApplyResources(Me.uiLegend1Group, "uiLegend1Group")
        Me.uiLegend1Group.Controls.Add(Me.TableLayoutPanel1)
        Me.uiLegend1Group.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiLegend1Group.Name = "uiLegend1Group"
        Me.uiLegend1Group.TabStop = False
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.uiLegend4, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.uiLegend1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.uiLegend3, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.uiLegend2, 0, 1)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'uiLegend4
        '
        resources.ApplyResources(Me.uiLegend4, "uiLegend4")
        Me.uiLegend4.Name = "uiLegend4"
        Me.uiLegend4.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Off_Green
        '
        'uiLegend1
        '
        resources.ApplyResources(Me.uiLegend1, "uiLegend1")
        Me.uiLegend1.Name = "uiLegend1"
        Me.uiLegend1.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Set_Red
        '
        'uiLegend3
        '
        resources.ApplyResources(Me.uiLegend3, "uiLegend3")
        Me.uiLegend3.Name = "uiLegend3"
        Me.uiLegend3.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Pickup_Flash_Blue
        '
        'uiLegend2
        '
        resources.ApplyResources(Me.uiLegend2, "uiLegend2")
        Me.uiLegend2.Name = "uiLegend2"
        Me.uiLegend2.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Assert_Blue
        '
        'uiCurrentDifferentialGroup
        '
        resources.ApplyResources(Me.uiCurrentDifferentialGroup, "uiCurrentDifferentialGroup")
        Me.uiCurrentDifferentialGroup.ColumnNumber = 2
        Me.uiCurrentDifferentialGroup.Controls.Add(Me.TableLayoutPanel2)
        Me.uiCurrentDifferentialGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiCurrentDifferentialGroup.Name = "uiCurrentDifferentialGroup"
        Me.uiCurrentDifferentialGroup.TabStop = False
        '
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.Controls.Add(Me.ui87N_2LED, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.ui87_1LED, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.ui87N_1LED, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.BaslerResizingLabel1, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.ui87_1Mode, 1, 1)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'ui87N_2LED
        '
        resources.ApplyResources(Me.ui87N_2LED, "ui87N_2LED")
        Me.ui87N_2LED.Name = "ui87N_2LED"
        Me.ui87N_2LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Off_Green
        '
        'ui87_1LED
        '
        resources.ApplyResources(Me.ui87_1LED, "ui87_1LED")
        Me.ui87_1LED.Name = "ui87_1LED"
        Me.ui87_1LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Off_Green
        '
        'ui87N_1LED
        '
        resources.ApplyResources(Me.ui87N_1LED, "ui87N_1LED")
        Me.ui87N_1LED.Name = "ui87N_1LED"
        Me.ui87N_1LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Off_Green
        '
        'BaslerResizingLabel1
        '
        resources.ApplyResources(Me.BaslerResizingLabel1, "BaslerResizingLabel1")
        Me.BaslerResizingLabel1.ColumnNumber = 2
        Me.BaslerResizingLabel1.Name = "BaslerResizingLabel1"
        '
        'ui87_1Mode
        '
        resources.ApplyResources(Me.ui87_1Mode, "ui87_1Mode")
        Me.ui87_1Mode.ColumnNumber = 2
        Me.ui87_1Mode.Name = "ui87_1Mode"
        '
        'BaslerTitle1
        '
        resources.ApplyResources(Me.BaslerTitle1, "BaslerTitle1")
        Me.BaslerTitle1.Name = "BaslerTitle1"
        '
        'CurrentProtectionSummary
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.BaslerTitle1)
        Me.Controls.Add(Me.uiMainResizingPanel)
        Me.DisableAutoFont = True
        Me.Name = "CurrentProtectionSummary"
        Me.TabText = "<CurrentProtectionSummary>"
        Me.uiCurrentGroup.ResumeLayout(False)
        Me.uiCurrentGroup.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.uiBreakerFailureGroup.ResumeLayout(False)
        Me.uiBreakerFailureGroup.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.uiMainResizingPanel.ResumeLayout(False)
        Me.uiLegend1Group.ResumeLayout(False)
        Me.uiLegend1Group.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.uiCurrentDifferentialGroup.ResumeLayout(False)
        Me.uiCurrentDifferentialGroup.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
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
    Friend WithEvents uiMainResizingPanel As CustomControls.BaslerPanel
    Friend WithEvents uiToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents uiCurrentDifferentialGroup As CustomControls.BaslerGroupBox
    Friend WithEvents ui87N_1LED As CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui87_1LED As CustomControls.SummaryLEDAndLabel
    Friend WithEvents BaslerResizingLabel1 As CustomControls.BaslerResizingLabel
    Friend WithEvents ui37_1Mode As CustomControls.BaslerResizingLabel
    Friend WithEvents ui37_1LED As CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui51_9Mode As CustomControls.BaslerResizingLabel
    Friend WithEvents ui51_8Mode As CustomControls.BaslerResizingLabel
    Friend WithEvents ui51_9LED As CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui51_8LED As CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui50_9Mode As CustomControls.BaslerResizingLabel
    Friend WithEvents ui50_8Mode As CustomControls.BaslerResizingLabel
    Friend WithEvents ui50_7Mode As CustomControls.BaslerResizingLabel
    Friend WithEvents ui50_9LED As CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui50_8LED As CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui50_7LED As CustomControls.SummaryLEDAndLabel
    Friend WithEvents BaslerTitle1 As CustomControls.BaslerTitle
    Friend WithEvents uiLegend1Group As CustomControls.BaslerGroupBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents uiLegend4 As CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiLegend1 As CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiLegend3 As CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiLegend2 As CustomControls.SummaryLEDAndLabel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ui87_1Mode As CustomControls.BaslerResizingLabel
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ui87N_2LED As CustomControls.SummaryLEDAndLabel

End Class
