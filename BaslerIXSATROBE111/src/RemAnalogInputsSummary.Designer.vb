<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RemAnalogInputsSummary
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RemAnalogInputsSummary))
        Me.BaslerEnhancedPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.uiLegend1Group = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.uiLegend4 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiLegend1 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiLegend3 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiLegend2 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiRemAnalogInputsGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.uiANALOG_4LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiANALOG_5LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiANALOG_7LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiANALOG_2LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiANALOG_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiANALOG_6LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiANALOG_8LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiANALOG_8Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiANALOG_4Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.BaslerResizingLabel12 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiANALOG_7Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiANALOG_3Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiANALOG_6Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.BaslerResizingLabel5 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiANALOG_1Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiANALOG_2Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiANALOG_5Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiANALOG_3LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.BaslerTitle1 = New Basler.IXSATRO.CustomControls.BaslerTitle()
        Me.BaslerEnhancedPanel1.SuspendLayout()
        Me.uiLegend1Group.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.uiRemAnalogInputsGroup.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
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
        resources.ApplyResources(Me.BaslerEnhancedPanel1, "BaslerEnhancedPanel1")
        Me.BaslerEnhancedPanel1.Controls.Add(Me.uiLegend1Group)
        Me.BaslerEnhancedPanel1.Controls.Add(Me.uiRemAnalogInputsGroup)
        Me.BaslerEnhancedPanel1.Name = "BaslerEnhancedPanel1"
        '
        'uiLegend1Group
        '
        resources.ApplyResources(Me.uiLegend1Group, "uiLegend1Group")
        Me.uiLegend1Group.Controls.Add(Me.TableLayoutPanel2)
        Me.uiLegend1Group.FlatStyle = System.Windows.Forms.FlatStyle.System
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
        Me.uiLegend4.SummaryLEDState = CType(0, Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates)
        '
        'uiLegend1
        '
        resources.ApplyResources(Me.uiLegend1, "uiLegend1")
        Me.uiLegend1.Name = "uiLegend1"
        Me.uiLegend1.SummaryLEDState = CType(3, Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates)
        '
        'uiLegend3
        '
        resources.ApplyResources(Me.uiLegend3, "uiLegend3")
        Me.uiLegend3.Name = "uiLegend3"
        Me.uiLegend3.SummaryLEDState = CType(2, Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates)
        '
        'uiLegend2
        '
        resources.ApplyResources(Me.uiLegend2, "uiLegend2")
        Me.uiLegend2.Name = "uiLegend2"
        Me.uiLegend2.SummaryLEDState = CType(1, Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates)
        '
        'uiRemAnalogInputsGroup
        '
        resources.ApplyResources(Me.uiRemAnalogInputsGroup, "uiRemAnalogInputsGroup")
        Me.uiRemAnalogInputsGroup.Controls.Add(Me.TableLayoutPanel1)
        Me.uiRemAnalogInputsGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiRemAnalogInputsGroup.Name = "uiRemAnalogInputsGroup"
        Me.uiRemAnalogInputsGroup.TabStop = False
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.uiANALOG_4LED, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.uiANALOG_5LED, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.uiANALOG_7LED, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.uiANALOG_2LED, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.uiANALOG_1LED, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.uiANALOG_6LED, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.uiANALOG_8LED, 2, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.uiANALOG_8Mode, 3, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.uiANALOG_4Mode, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.BaslerResizingLabel12, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.uiANALOG_7Mode, 3, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.uiANALOG_3Mode, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.uiANALOG_6Mode, 3, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.BaslerResizingLabel5, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.uiANALOG_1Mode, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.uiANALOG_2Mode, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.uiANALOG_5Mode, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.uiANALOG_3LED, 0, 3)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'uiANALOG_4LED
        '
        resources.ApplyResources(Me.uiANALOG_4LED, "uiANALOG_4LED")
        Me.uiANALOG_4LED.Name = "uiANALOG_4LED"
        Me.uiANALOG_4LED.SummaryLEDState = CType(0, Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates)
        '
        'uiANALOG_5LED
        '
        resources.ApplyResources(Me.uiANALOG_5LED, "uiANALOG_5LED")
        Me.uiANALOG_5LED.Name = "uiANALOG_5LED"
        Me.uiANALOG_5LED.SummaryLEDState = CType(0, Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates)
        '
        'uiANALOG_7LED
        '
        resources.ApplyResources(Me.uiANALOG_7LED, "uiANALOG_7LED")
        Me.uiANALOG_7LED.Name = "uiANALOG_7LED"
        Me.uiANALOG_7LED.SummaryLEDState = CType(0, Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates)
        '
        'uiANALOG_2LED
        '
        resources.ApplyResources(Me.uiANALOG_2LED, "uiANALOG_2LED")
        Me.uiANALOG_2LED.Name = "uiANALOG_2LED"
        Me.uiANALOG_2LED.SummaryLEDState = CType(0, Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates)
        '
        'uiANALOG_1LED
        '
        resources.ApplyResources(Me.uiANALOG_1LED, "uiANALOG_1LED")
        Me.uiANALOG_1LED.Name = "uiANALOG_1LED"
        Me.uiANALOG_1LED.SummaryLEDState = CType(0, Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates)
        '
        'uiANALOG_6LED
        '
        resources.ApplyResources(Me.uiANALOG_6LED, "uiANALOG_6LED")
        Me.uiANALOG_6LED.Name = "uiANALOG_6LED"
        Me.uiANALOG_6LED.SummaryLEDState = CType(0, Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates)
        '
        'uiANALOG_8LED
        '
        resources.ApplyResources(Me.uiANALOG_8LED, "uiANALOG_8LED")
        Me.uiANALOG_8LED.Name = "uiANALOG_8LED"
        Me.uiANALOG_8LED.SummaryLEDState = CType(0, Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates)
        '
        'uiANALOG_8Mode
        '
        resources.ApplyResources(Me.uiANALOG_8Mode, "uiANALOG_8Mode")
        Me.uiANALOG_8Mode.ColumnNumber = 2
        Me.uiANALOG_8Mode.Name = "uiANALOG_8Mode"
        '
        'uiANALOG_4Mode
        '
        resources.ApplyResources(Me.uiANALOG_4Mode, "uiANALOG_4Mode")
        Me.uiANALOG_4Mode.ColumnNumber = 2
        Me.uiANALOG_4Mode.Name = "uiANALOG_4Mode"
        '
        'BaslerResizingLabel12
        '
        resources.ApplyResources(Me.BaslerResizingLabel12, "BaslerResizingLabel12")
        Me.BaslerResizingLabel12.ColumnNumber = 2
        Me.BaslerResizingLabel12.Name = "BaslerResizingLabel12"
        '
        'uiANALOG_7Mode
        '
        resources.ApplyResources(Me.uiANALOG_7Mode, "uiANALOG_7Mode")
        Me.uiANALOG_7Mode.ColumnNumber = 2
        Me.uiANALOG_7Mode.Name = "uiANALOG_7Mode"
        '
        'uiANALOG_3Mode
        '
        resources.ApplyResources(Me.uiANALOG_3Mode, "uiANALOG_3Mode")
        Me.uiANALOG_3Mode.ColumnNumber = 2
        Me.uiANALOG_3Mode.Name = "uiANALOG_3Mode"
        '
        'uiANALOG_6Mode
        '
        resources.ApplyResources(Me.uiANALOG_6Mode, "uiANALOG_6Mode")
        Me.uiANALOG_6Mode.ColumnNumber = 2
        Me.uiANALOG_6Mode.Name = "uiANALOG_6Mode"
        '
        'BaslerResizingLabel5
        '
        resources.ApplyResources(Me.BaslerResizingLabel5, "BaslerResizingLabel5")
        Me.BaslerResizingLabel5.ColumnNumber = 2
        Me.BaslerResizingLabel5.Name = "BaslerResizingLabel5"
        '
        'uiANALOG_1Mode
        '
        resources.ApplyResources(Me.uiANALOG_1Mode, "uiANALOG_1Mode")
        Me.uiANALOG_1Mode.ColumnNumber = 2
        Me.uiANALOG_1Mode.Name = "uiANALOG_1Mode"
        '
        'uiANALOG_2Mode
        '
        resources.ApplyResources(Me.uiANALOG_2Mode, "uiANALOG_2Mode")
        Me.uiANALOG_2Mode.ColumnNumber = 2
        Me.uiANALOG_2Mode.Name = "uiANALOG_2Mode"
        '
        'uiANALOG_5Mode
        '
        resources.ApplyResources(Me.uiANALOG_5Mode, "uiANALOG_5Mode")
        Me.uiANALOG_5Mode.ColumnNumber = 2
        Me.uiANALOG_5Mode.Name = "uiANALOG_5Mode"
        '
        'uiANALOG_3LED
        '
        resources.ApplyResources(Me.uiANALOG_3LED, "uiANALOG_3LED")
        Me.uiANALOG_3LED.Name = "uiANALOG_3LED"
        Me.uiANALOG_3LED.SummaryLEDState = CType(0, Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates)
        '
        'BaslerTitle1
        '
        resources.ApplyResources(Me.BaslerTitle1, "BaslerTitle1")
        Me.BaslerTitle1.Name = "BaslerTitle1"
        '
        'RemAnalogInputsSummary
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.BaslerTitle1)
        Me.Controls.Add(Me.BaslerEnhancedPanel1)
        Me.DisableAutoFont = True
        Me.Name = "RemAnalogInputsSummary"
        Me.BaslerEnhancedPanel1.ResumeLayout(False)
        Me.BaslerEnhancedPanel1.PerformLayout()
        Me.uiLegend1Group.ResumeLayout(False)
        Me.uiLegend1Group.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.uiRemAnalogInputsGroup.ResumeLayout(False)
        Me.uiRemAnalogInputsGroup.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BaslerEnhancedPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents uiRemAnalogInputsGroup As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiANALOG_8Mode As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents uiANALOG_8LED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiANALOG_5Mode As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents uiANALOG_7Mode As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents uiANALOG_6Mode As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents BaslerResizingLabel5 As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents uiANALOG_7LED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiANALOG_5LED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiANALOG_6LED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiANALOG_4Mode As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents uiANALOG_1Mode As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents uiANALOG_3Mode As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents uiANALOG_2Mode As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents BaslerResizingLabel12 As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents uiANALOG_4LED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiANALOG_3LED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiANALOG_1LED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiANALOG_2LED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents uiLegend1Group As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents uiLegend4 As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiLegend1 As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiLegend3 As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiLegend2 As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents BaslerTitle1 As Basler.IXSATRO.CustomControls.BaslerTitle

End Class
