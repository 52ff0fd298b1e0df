<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GeneralSummary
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GeneralSummary))
        Me.BaslerEnhancedPanel1 = New Basler.IXSATRO.CustomControls.BaslerPanel()
        Me.BaslerEnhancedGroupBox1 = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.SummaryLEDAndLabel1 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.SummaryLEDAndLabel2 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.SummaryLEDAndLabel3 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.SummaryLEDAndLabel4 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiSettingGroupGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.uiGroup1Monitor = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiGroup2Monitor = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiGroup3Monitor = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiGroup3Text = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiGroup2Text = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiGroup0Text = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiGroup1Text = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiSettingGroup3LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiSettingGroup0LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiSettingGroup1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiSettingGroup2LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.BaslerTitle1 = New Basler.IXSATRO.CustomControls.BaslerTitle()
        Me.uiFrequencyPanel1 = New Basler.IXSATRO.CustomControls.BaslerPanel()
        Me.BaslerEnhancedPanel1.SuspendLayout()
        Me.BaslerEnhancedGroupBox1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.uiSettingGroupGroup.SuspendLayout()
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
        Me.BaslerEnhancedPanel1.ContainerIgnoreInvisibleControlSize = Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType.Prespective
        Me.BaslerEnhancedPanel1.Controls.Add(Me.BaslerEnhancedGroupBox1)
        Me.BaslerEnhancedPanel1.Controls.Add(Me.uiSettingGroupGroup)
        resources.ApplyResources(Me.BaslerEnhancedPanel1, "BaslerEnhancedPanel1")
        Me.BaslerEnhancedPanel1.Name = "BaslerEnhancedPanel1"
        '
        'BaslerEnhancedGroupBox1
        '
        resources.ApplyResources(Me.BaslerEnhancedGroupBox1, "BaslerEnhancedGroupBox1")
        Me.BaslerEnhancedGroupBox1.Controls.Add(Me.TableLayoutPanel2)
        Me.BaslerEnhancedGroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BaslerEnhancedGroupBox1.Name = "BaslerEnhancedGroupBox1"
        Me.BaslerEnhancedGroupBox1.TabStop = False
        '
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.Controls.Add(Me.SummaryLEDAndLabel1, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.SummaryLEDAndLabel2, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.SummaryLEDAndLabel3, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.SummaryLEDAndLabel4, 0, 1)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'SummaryLEDAndLabel1
        '
        resources.ApplyResources(Me.SummaryLEDAndLabel1, "SummaryLEDAndLabel1")
        Me.SummaryLEDAndLabel1.Name = "SummaryLEDAndLabel1"
        Me.SummaryLEDAndLabel1.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'SummaryLEDAndLabel2
        '
        resources.ApplyResources(Me.SummaryLEDAndLabel2, "SummaryLEDAndLabel2")
        Me.SummaryLEDAndLabel2.Name = "SummaryLEDAndLabel2"
        Me.SummaryLEDAndLabel2.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.No_Color
        '
        'SummaryLEDAndLabel3
        '
        resources.ApplyResources(Me.SummaryLEDAndLabel3, "SummaryLEDAndLabel3")
        Me.SummaryLEDAndLabel3.Name = "SummaryLEDAndLabel3"
        Me.SummaryLEDAndLabel3.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.None
        '
        'SummaryLEDAndLabel4
        '
        resources.ApplyResources(Me.SummaryLEDAndLabel4, "SummaryLEDAndLabel4")
        Me.SummaryLEDAndLabel4.Name = "SummaryLEDAndLabel4"
        Me.SummaryLEDAndLabel4.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Dark_Green
        '
        'uiSettingGroupGroup
        '
        Me.uiSettingGroupGroup.Controls.Add(Me.TableLayoutPanel1)
        Me.uiSettingGroupGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiSettingGroupGroup, "uiSettingGroupGroup")
        Me.uiSettingGroupGroup.Name = "uiSettingGroupGroup"
        Me.uiSettingGroupGroup.TabStop = False
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.uiGroup1Monitor, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.uiGroup2Monitor, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.uiGroup3Monitor, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.uiGroup3Text, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.uiGroup2Text, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.uiGroup0Text, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.uiGroup1Text, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.uiSettingGroup3LED, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.uiSettingGroup0LED, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.uiSettingGroup1LED, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.uiSettingGroup2LED, 0, 2)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'uiGroup1Monitor
        '
        resources.ApplyResources(Me.uiGroup1Monitor, "uiGroup1Monitor")
        Me.uiGroup1Monitor.ColumnNumber = 3
        Me.uiGroup1Monitor.Name = "uiGroup1Monitor"
        '
        'uiGroup2Monitor
        '
        resources.ApplyResources(Me.uiGroup2Monitor, "uiGroup2Monitor")
        Me.uiGroup2Monitor.ColumnNumber = 3
        Me.uiGroup2Monitor.Name = "uiGroup2Monitor"
        '
        'uiGroup3Monitor
        '
        resources.ApplyResources(Me.uiGroup3Monitor, "uiGroup3Monitor")
        Me.uiGroup3Monitor.ColumnNumber = 3
        Me.uiGroup3Monitor.Name = "uiGroup3Monitor"
        '
        'uiGroup3Text
        '
        resources.ApplyResources(Me.uiGroup3Text, "uiGroup3Text")
        Me.uiGroup3Text.ColumnNumber = 2
        Me.uiGroup3Text.Name = "uiGroup3Text"
        '
        'uiGroup2Text
        '
        resources.ApplyResources(Me.uiGroup2Text, "uiGroup2Text")
        Me.uiGroup2Text.ColumnNumber = 2
        Me.uiGroup2Text.Name = "uiGroup2Text"
        '
        'uiGroup0Text
        '
        resources.ApplyResources(Me.uiGroup0Text, "uiGroup0Text")
        Me.uiGroup0Text.ColumnNumber = 2
        Me.uiGroup0Text.Name = "uiGroup0Text"
        '
        'uiGroup1Text
        '
        resources.ApplyResources(Me.uiGroup1Text, "uiGroup1Text")
        Me.uiGroup1Text.ColumnNumber = 2
        Me.uiGroup1Text.Name = "uiGroup1Text"
        '
        'uiSettingGroup3LED
        '
        resources.ApplyResources(Me.uiSettingGroup3LED, "uiSettingGroup3LED")
        Me.uiSettingGroup3LED.Name = "uiSettingGroup3LED"
        Me.uiSettingGroup3LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'uiSettingGroup0LED
        '
        resources.ApplyResources(Me.uiSettingGroup0LED, "uiSettingGroup0LED")
        Me.uiSettingGroup0LED.Name = "uiSettingGroup0LED"
        Me.uiSettingGroup0LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.No_Color
        '
        'uiSettingGroup1LED
        '
        resources.ApplyResources(Me.uiSettingGroup1LED, "uiSettingGroup1LED")
        Me.uiSettingGroup1LED.Name = "uiSettingGroup1LED"
        Me.uiSettingGroup1LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'uiSettingGroup2LED
        '
        resources.ApplyResources(Me.uiSettingGroup2LED, "uiSettingGroup2LED")
        Me.uiSettingGroup2LED.Name = "uiSettingGroup2LED"
        Me.uiSettingGroup2LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Green
        '
        'BaslerTitle1
        '
        resources.ApplyResources(Me.BaslerTitle1, "BaslerTitle1")
        Me.BaslerTitle1.Name = "BaslerTitle1"
        '
        'uiFrequencyPanel1
        '
        resources.ApplyResources(Me.uiFrequencyPanel1, "uiFrequencyPanel1")
        Me.uiFrequencyPanel1.ContainerIgnoreInvisibleControlSize = Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType.Prespective
        Me.uiFrequencyPanel1.ContainerNumberofColumns = 2
        Me.uiFrequencyPanel1.Name = "uiFrequencyPanel1"
        '
        'GeneralSummary
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.uiFrequencyPanel1)
        Me.Controls.Add(Me.BaslerTitle1)
        Me.Controls.Add(Me.BaslerEnhancedPanel1)
        Me.DisableAutoFont = True
        Me.Name = "GeneralSummary"
        Me.TabText = "<GeneralSummary>"
        Me.BaslerEnhancedPanel1.ResumeLayout(False)
        Me.BaslerEnhancedGroupBox1.ResumeLayout(False)
        Me.BaslerEnhancedGroupBox1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.uiSettingGroupGroup.ResumeLayout(False)
        Me.uiSettingGroupGroup.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BaslerEnhancedPanel1 As Basler.IXSATRO.CustomControls.BaslerPanel
    Friend WithEvents uiSettingGroupGroup As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiGroup3Monitor As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents uiGroup2Monitor As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents uiGroup1Monitor As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents uiGroup3Text As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents uiGroup0Text As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents uiGroup2Text As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents uiGroup1Text As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents uiSettingGroup1LED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiSettingGroup3LED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiSettingGroup2LED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiSettingGroup0LED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents BaslerTitle1 As Basler.IXSATRO.CustomControls.BaslerTitle
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents uiFrequencyPanel1 As Basler.IXSATRO.CustomControls.BaslerPanel
    Friend WithEvents BaslerEnhancedGroupBox1 As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents SummaryLEDAndLabel1 As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents SummaryLEDAndLabel2 As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents SummaryLEDAndLabel3 As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents SummaryLEDAndLabel4 As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel

End Class
