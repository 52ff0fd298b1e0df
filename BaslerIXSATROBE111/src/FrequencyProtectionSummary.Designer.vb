<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrequencyProtectionSummary
    Inherits Basler.IXSATRO.MainLibrary.BaseSettingsView

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso Not components Is Nothing Then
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrequencyProtectionSummary))
        Me.uiMainResizingPanel = New Basler.IXSATRO.CustomControls.BaslerPanel
        Me.BaslerEnhancedGroupBox1 = New Basler.IXSATRO.CustomControls.BaslerGroupBox
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.SummaryLEDAndLabel1 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.SummaryLEDAndLabel2 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.SummaryLEDAndLabel3 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.SummaryLEDAndLabel4 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.uiFrequencyGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.ui81_4Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.ui81_7Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.ui81Mode1Label = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.ui81_6Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.ui81_5Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.ui81_3Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.ui81_2Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.ui81_8LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.ui81_7LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.ui81_5LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.ui81Mode2Label = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.ui81_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.ui81_1Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.ui81_2LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.ui81_4LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.ui81_3LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.ui81_6LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
        Me.ui81_8Mode = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.uiToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.BaslerTitle1 = New Basler.IXSATRO.CustomControls.BaslerTitle
        Me.uiMainResizingPanel.SuspendLayout()
        Me.BaslerEnhancedGroupBox1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.uiFrequencyGroup.SuspendLayout()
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
        'uiMainResizingPanel
        '
        Me.uiMainResizingPanel.ContainerIgnoreInvisibleControlSize = Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType.None
        Me.uiMainResizingPanel.Controls.Add(Me.BaslerEnhancedGroupBox1)
        Me.uiMainResizingPanel.Controls.Add(Me.uiFrequencyGroup)
        resources.ApplyResources(Me.uiMainResizingPanel, "uiMainResizingPanel")
        Me.uiMainResizingPanel.Name = "uiMainResizingPanel"
        '
        'BaslerEnhancedGroupBox1
        '
        resources.ApplyResources(Me.BaslerEnhancedGroupBox1, "BaslerEnhancedGroupBox1")
        Me.BaslerEnhancedGroupBox1.Controls.Add(Me.TableLayoutPanel1)
        Me.BaslerEnhancedGroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BaslerEnhancedGroupBox1.Name = "BaslerEnhancedGroupBox1"
        Me.BaslerEnhancedGroupBox1.TabStop = False
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.SummaryLEDAndLabel1, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.SummaryLEDAndLabel2, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.SummaryLEDAndLabel3, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.SummaryLEDAndLabel4, 0, 1)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'SummaryLEDAndLabel1
        '
        resources.ApplyResources(Me.SummaryLEDAndLabel1, "SummaryLEDAndLabel1")
        Me.SummaryLEDAndLabel1.Name = "SummaryLEDAndLabel1"
        Me.SummaryLEDAndLabel1.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.OFF
        '
        'SummaryLEDAndLabel2
        '
        resources.ApplyResources(Me.SummaryLEDAndLabel2, "SummaryLEDAndLabel2")
        Me.SummaryLEDAndLabel2.Name = "SummaryLEDAndLabel2"
        Me.SummaryLEDAndLabel2.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.OOS
        '
        'SummaryLEDAndLabel3
        '
        resources.ApplyResources(Me.SummaryLEDAndLabel3, "SummaryLEDAndLabel3")
        Me.SummaryLEDAndLabel3.Name = "SummaryLEDAndLabel3"
        Me.SummaryLEDAndLabel3.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Nonfunctional
        '
        'SummaryLEDAndLabel4
        '
        resources.ApplyResources(Me.SummaryLEDAndLabel4, "SummaryLEDAndLabel4")
        Me.SummaryLEDAndLabel4.Name = "SummaryLEDAndLabel4"
        Me.SummaryLEDAndLabel4.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.OUT
        '
        'uiFrequencyGroup
        '
        Me.uiFrequencyGroup.Controls.Add(Me.TableLayoutPanel2)
        Me.uiFrequencyGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiFrequencyGroup, "uiFrequencyGroup")
        Me.uiFrequencyGroup.Name = "uiFrequencyGroup"
        Me.uiFrequencyGroup.TabStop = False
        '
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.Controls.Add(Me.ui81_4Mode, 1, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.ui81_7Mode, 3, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.ui81Mode1Label, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.ui81_6Mode, 3, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.ui81_5Mode, 3, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.ui81_3Mode, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.ui81_2Mode, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.ui81_8LED, 2, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.ui81_7LED, 2, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.ui81_5LED, 2, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.ui81Mode2Label, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.ui81_1LED, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.ui81_1Mode, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.ui81_2LED, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.ui81_4LED, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.ui81_3LED, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.ui81_6LED, 2, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.ui81_8Mode, 3, 4)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'ui81_4Mode
        '
        resources.ApplyResources(Me.ui81_4Mode, "ui81_4Mode")
        Me.ui81_4Mode.ColumnNumber = 2
        Me.ui81_4Mode.Name = "ui81_4Mode"
        '
        'ui81_7Mode
        '
        resources.ApplyResources(Me.ui81_7Mode, "ui81_7Mode")
        Me.ui81_7Mode.ColumnNumber = 2
        Me.ui81_7Mode.Name = "ui81_7Mode"
        '
        'ui81Mode1Label
        '
        resources.ApplyResources(Me.ui81Mode1Label, "ui81Mode1Label")
        Me.ui81Mode1Label.ColumnNumber = 2
        Me.ui81Mode1Label.Name = "ui81Mode1Label"
        '
        'ui81_6Mode
        '
        resources.ApplyResources(Me.ui81_6Mode, "ui81_6Mode")
        Me.ui81_6Mode.ColumnNumber = 2
        Me.ui81_6Mode.Name = "ui81_6Mode"
        '
        'ui81_5Mode
        '
        resources.ApplyResources(Me.ui81_5Mode, "ui81_5Mode")
        Me.ui81_5Mode.ColumnNumber = 2
        Me.ui81_5Mode.Name = "ui81_5Mode"
        '
        'ui81_3Mode
        '
        resources.ApplyResources(Me.ui81_3Mode, "ui81_3Mode")
        Me.ui81_3Mode.ColumnNumber = 2
        Me.ui81_3Mode.Name = "ui81_3Mode"
        '
        'ui81_2Mode
        '
        resources.ApplyResources(Me.ui81_2Mode, "ui81_2Mode")
        Me.ui81_2Mode.ColumnNumber = 2
        Me.ui81_2Mode.Name = "ui81_2Mode"
        '
        'ui81_8LED
        '
        resources.ApplyResources(Me.ui81_8LED, "ui81_8LED")
        Me.ui81_8LED.Name = "ui81_8LED"
        Me.ui81_8LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.OFF
        '
        'ui81_7LED
        '
        resources.ApplyResources(Me.ui81_7LED, "ui81_7LED")
        Me.ui81_7LED.Name = "ui81_7LED"
        Me.ui81_7LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.OFF
        '
        'ui81_5LED
        '
        resources.ApplyResources(Me.ui81_5LED, "ui81_5LED")
        Me.ui81_5LED.Name = "ui81_5LED"
        Me.ui81_5LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.OFF
        '
        'ui81Mode2Label
        '
        resources.ApplyResources(Me.ui81Mode2Label, "ui81Mode2Label")
        Me.ui81Mode2Label.ColumnNumber = 2
        Me.ui81Mode2Label.Name = "ui81Mode2Label"
        '
        'ui81_1LED
        '
        resources.ApplyResources(Me.ui81_1LED, "ui81_1LED")
        Me.ui81_1LED.Name = "ui81_1LED"
        Me.ui81_1LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.OFF
        '
        'ui81_1Mode
        '
        resources.ApplyResources(Me.ui81_1Mode, "ui81_1Mode")
        Me.ui81_1Mode.ColumnNumber = 2
        Me.ui81_1Mode.Name = "ui81_1Mode"
        '
        'ui81_2LED
        '
        resources.ApplyResources(Me.ui81_2LED, "ui81_2LED")
        Me.ui81_2LED.Name = "ui81_2LED"
        Me.ui81_2LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.OFF
        '
        'ui81_4LED
        '
        resources.ApplyResources(Me.ui81_4LED, "ui81_4LED")
        Me.ui81_4LED.Name = "ui81_4LED"
        Me.ui81_4LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.OFF
        '
        'ui81_3LED
        '
        resources.ApplyResources(Me.ui81_3LED, "ui81_3LED")
        Me.ui81_3LED.Name = "ui81_3LED"
        Me.ui81_3LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.OFF
        '
        'ui81_6LED
        '
        resources.ApplyResources(Me.ui81_6LED, "ui81_6LED")
        Me.ui81_6LED.Name = "ui81_6LED"
        Me.ui81_6LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.OFF
        '
        'ui81_8Mode
        '
        resources.ApplyResources(Me.ui81_8Mode, "ui81_8Mode")
        Me.ui81_8Mode.ColumnNumber = 2
        Me.ui81_8Mode.Name = "ui81_8Mode"
        '
        'BaslerTitle1
        '
        resources.ApplyResources(Me.BaslerTitle1, "BaslerTitle1")
        Me.BaslerTitle1.Name = "BaslerTitle1"
        '
        'FrequencyProtectionSummary
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.BaslerTitle1)
        Me.Controls.Add(Me.uiMainResizingPanel)
        Me.DisableAutoFont = True
        Me.Name = "FrequencyProtectionSummary"
        Me.TabText = "<FrequencyProtectionSummary>"
        Me.uiMainResizingPanel.ResumeLayout(False)
        Me.BaslerEnhancedGroupBox1.ResumeLayout(False)
        Me.BaslerEnhancedGroupBox1.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.uiFrequencyGroup.ResumeLayout(False)
        Me.uiFrequencyGroup.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uiMainResizingPanel As Basler.IXSATRO.CustomControls.BaslerPanel
    Friend WithEvents uiFrequencyGroup As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents ui81_5Mode As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents ui81_7Mode As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents ui81_6Mode As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents ui81_8LED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui81_7LED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui81_5LED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui81_6LED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents BaslerTitle1 As Basler.IXSATRO.CustomControls.BaslerTitle
    Friend WithEvents BaslerEnhancedGroupBox1 As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents SummaryLEDAndLabel1 As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents SummaryLEDAndLabel2 As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents SummaryLEDAndLabel3 As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents SummaryLEDAndLabel4 As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui81Mode2Label As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents ui81_4Mode As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents ui81Mode1Label As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents ui81_2Mode As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents ui81_3Mode As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents ui81_1Mode As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents ui81_1LED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui81_2LED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui81_4LED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui81_3LED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ui81_8Mode As Basler.IXSATRO.CustomControls.BaslerResizingLabel
End Class
