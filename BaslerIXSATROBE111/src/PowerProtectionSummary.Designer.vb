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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PowerProtectionSummary))
        Me.BaslerEnhancedPanel1 = New Basler.IXSATRO.CustomControls.BaslerPanel()
        Me.uiLegend1Group = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.uiLegend4 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiLegend1 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiLegend3 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiLegend2 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiPowerGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiPowerPanel1 = New Basler.IXSATRO.CustomControls.BaslerPanel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.ui55LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui40QLED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui32_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui32_2LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui32_2Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiPowerMode1 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.ui32_1Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.BaslerTitle1 = New Basler.IXSATRO.CustomControls.BaslerTitle()
        Me.BaslerEnhancedPanel1.SuspendLayout()
        Me.uiLegend1Group.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.uiPowerGroup.SuspendLayout()
        Me.uiPowerPanel1.SuspendLayout()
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
        Me.BaslerEnhancedPanel1.ContainerIgnoreInvisibleControlSize = Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType.Both
        Me.BaslerEnhancedPanel1.Controls.Add(Me.uiLegend1Group)
        Me.BaslerEnhancedPanel1.Controls.Add(Me.uiPowerGroup)
        resources.ApplyResources(Me.BaslerEnhancedPanel1, "BaslerEnhancedPanel1")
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
        Me.uiLegend4.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Off
        '
        'uiLegend1
        '
        resources.ApplyResources(Me.uiLegend1, "uiLegend1")
        Me.uiLegend1.Name = "uiLegend1"
        Me.uiLegend1.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.BLANK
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
        'uiPowerGroup
        '
        Me.uiPowerGroup.Controls.Add(Me.uiPowerPanel1)
        Me.uiPowerGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiPowerGroup, "uiPowerGroup")
        Me.uiPowerGroup.Name = "uiPowerGroup"
        Me.uiPowerGroup.TabStop = False
        '
        'uiPowerPanel1
        '
        resources.ApplyResources(Me.uiPowerPanel1, "uiPowerPanel1")
        Me.uiPowerPanel1.ContainerIgnoreInvisibleControlSize = Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType.Both
        Me.uiPowerPanel1.ContainerNumberofColumns = 2
        Me.uiPowerPanel1.Controls.Add(Me.TableLayoutPanel1)
        Me.uiPowerPanel1.Name = "uiPowerPanel1"
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.ui55LED, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.ui40QLED, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.ui32_1LED, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.ui32_2LED, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.ui32_2Mode, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.uiPowerMode1, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ui32_1Mode, 1, 1)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'ui55LED
        '
        resources.ApplyResources(Me.ui55LED, "ui55LED")
        Me.ui55LED.Name = "ui55LED"
        Me.ui55LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Off
        '
        'ui40QLED
        '
        resources.ApplyResources(Me.ui40QLED, "ui40QLED")
        Me.ui40QLED.Name = "ui40QLED"
        Me.ui40QLED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Off
        '
        'ui32_1LED
        '
        resources.ApplyResources(Me.ui32_1LED, "ui32_1LED")
        Me.ui32_1LED.Name = "ui32_1LED"
        Me.ui32_1LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Off
        '
        'ui32_2LED
        '
        resources.ApplyResources(Me.ui32_2LED, "ui32_2LED")
        Me.ui32_2LED.Name = "ui32_2LED"
        Me.ui32_2LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Off
        '
        'ui32_2Mode
        '
        resources.ApplyResources(Me.ui32_2Mode, "ui32_2Mode")
        Me.ui32_2Mode.ColumnNumber = 2
        Me.ui32_2Mode.Name = "ui32_2Mode"
        '
        'uiPowerMode1
        '
        resources.ApplyResources(Me.uiPowerMode1, "uiPowerMode1")
        Me.uiPowerMode1.ColumnNumber = 2
        Me.uiPowerMode1.Name = "uiPowerMode1"
        '
        'ui32_1Mode
        '
        resources.ApplyResources(Me.ui32_1Mode, "ui32_1Mode")
        Me.ui32_1Mode.ColumnNumber = 2
        Me.ui32_1Mode.Name = "ui32_1Mode"
        '
        'BaslerTitle1
        '
        resources.ApplyResources(Me.BaslerTitle1, "BaslerTitle1")
        Me.BaslerTitle1.Name = "BaslerTitle1"
        '
        'PowerProtectionSummary
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.BaslerTitle1)
        Me.Controls.Add(Me.BaslerEnhancedPanel1)
        Me.DisableAutoFont = True
        Me.Name = "PowerProtectionSummary"
        Me.TabText = "<PowerProtectionSummary>"
        Me.BaslerEnhancedPanel1.ResumeLayout(False)
        Me.uiLegend1Group.ResumeLayout(False)
        Me.uiLegend1Group.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.uiPowerGroup.ResumeLayout(False)
        Me.uiPowerGroup.PerformLayout()
        Me.uiPowerPanel1.ResumeLayout(False)
        Me.uiPowerPanel1.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BaslerEnhancedPanel1 As CustomControls.BaslerPanel
    Friend WithEvents uiPowerGroup As CustomControls.BaslerGroupBox
    Friend WithEvents ui40QLED As CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiPowerPanel1 As CustomControls.BaslerPanel
    Friend WithEvents ui32_2Mode As CustomControls.BaslerResizingLabel
    Friend WithEvents ui32_1Mode As CustomControls.BaslerResizingLabel
    Friend WithEvents uiPowerMode1 As CustomControls.BaslerResizingLabel
    Friend WithEvents ui32_2LED As CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui32_1LED As CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents ui55LED As CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiLegend1Group As CustomControls.BaslerGroupBox
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents uiLegend4 As CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiLegend1 As CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiLegend3 As CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiLegend2 As CustomControls.SummaryLEDAndLabel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents BaslerTitle1 As CustomControls.BaslerTitle
End Class
