<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MotorProtectionSummary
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MotorProtectionSummary))
        Me.BaslerTitle1 = New Basler.IXSATRO.CustomControls.BaslerTitle()
        Me.BaslerEnhancedPanel1 = New Basler.IXSATRO.CustomControls.BaslerPanel()
        Me.uiMotorGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel18 = New System.Windows.Forms.TableLayoutPanel()
        Me.ui48_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui66_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiLegend1Group = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.uiLegend4 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiLegend1 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiLegend3 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiLegend2 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.BaslerEnhancedPanel1.SuspendLayout()
        Me.uiMotorGroup.SuspendLayout()
        Me.TableLayoutPanel18.SuspendLayout()
        Me.uiLegend1Group.SuspendLayout()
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
        'BaslerTitle1
        '
        resources.ApplyResources(Me.BaslerTitle1, "BaslerTitle1")
        Me.BaslerTitle1.Name = "BaslerTitle1"
        '
        'BaslerEnhancedPanel1
        '
        Me.BaslerEnhancedPanel1.ContainerIgnoreInvisibleControlSize = CType(3, Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType)
        Me.BaslerEnhancedPanel1.Controls.Add(Me.uiMotorGroup)
        Me.BaslerEnhancedPanel1.Controls.Add(Me.uiLegend1Group)
        resources.ApplyResources(Me.BaslerEnhancedPanel1, "BaslerEnhancedPanel1")
        Me.BaslerEnhancedPanel1.Name = "BaslerEnhancedPanel1"
        '
        'uiMotorGroup
        '
        Me.uiMotorGroup.Controls.Add(Me.TableLayoutPanel18)
        Me.uiMotorGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiMotorGroup, "uiMotorGroup")
        Me.uiMotorGroup.Name = "uiMotorGroup"
        Me.uiMotorGroup.TabStop = False
        '
        'TableLayoutPanel18
        '
        resources.ApplyResources(Me.TableLayoutPanel18, "TableLayoutPanel18")
        Me.TableLayoutPanel18.Controls.Add(Me.ui48_1LED, 0, 0)
        Me.TableLayoutPanel18.Controls.Add(Me.ui66_1LED, 1, 0)
        Me.TableLayoutPanel18.Name = "TableLayoutPanel18"
        '
        'ui48_1LED
        '
        resources.ApplyResources(Me.ui48_1LED, "ui48_1LED")
        Me.ui48_1LED.Name = "ui48_1LED"
        Me.ui48_1LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        '
        'ui66_1LED
        '
        resources.ApplyResources(Me.ui66_1LED, "ui66_1LED")
        Me.ui66_1LED.ColumnNumber = 2
        Me.ui66_1LED.Name = "ui66_1LED"
        Me.ui66_1LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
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
        Me.uiLegend4.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        '
        'uiLegend1
        '
        resources.ApplyResources(Me.uiLegend1, "uiLegend1")
        Me.uiLegend1.Name = "uiLegend1"
        Me.uiLegend1.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.SummaryLEDNotUsed
        '
        'uiLegend3
        '
        resources.ApplyResources(Me.uiLegend3, "uiLegend3")
        Me.uiLegend3.Name = "uiLegend3"
        Me.uiLegend3.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Disabled
        '
        'uiLegend2
        '
        resources.ApplyResources(Me.uiLegend2, "uiLegend2")
        Me.uiLegend2.Name = "uiLegend2"
        Me.uiLegend2.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Enabled
        '
        'MotorProtectionSummary
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.BaslerTitle1)
        Me.Controls.Add(Me.BaslerEnhancedPanel1)
        Me.DisableAutoFont = True
        Me.Name = "MotorProtectionSummary"
        Me.TabText = "<MotorProtectionSummary>"
        Me.BaslerEnhancedPanel1.ResumeLayout(False)
        Me.uiMotorGroup.ResumeLayout(False)
        Me.uiMotorGroup.PerformLayout()
        Me.TableLayoutPanel18.ResumeLayout(False)
        Me.TableLayoutPanel18.PerformLayout()
        Me.uiLegend1Group.ResumeLayout(False)
        Me.uiLegend1Group.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BaslerTitle1 As CustomControls.BaslerTitle
    Friend WithEvents BaslerEnhancedPanel1 As Basler.IXSATRO.CustomControls.BaslerPanel
    Friend WithEvents uiLegend1Group As CustomControls.BaslerGroupBox
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents uiLegend4 As CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiLegend1 As CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiLegend3 As CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiLegend2 As CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiMotorGroup As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents TableLayoutPanel18 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ui48_1LED As CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui66_1LED As CustomControls.SummaryLEDAndLabel
End Class
