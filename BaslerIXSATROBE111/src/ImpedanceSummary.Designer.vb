Imports Basler.IXSATRO.CustomControls

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ImpedanceSummary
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ImpedanceSummary))
        Me.BaslerEnhancedPanel1 = New Basler.IXSATRO.CustomControls.BaslerPanel()
        Me.BaslerEnhancedGroupBox1 = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.SummaryLEDAndLabel1 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.SummaryLEDAndLabel2 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.SummaryLEDAndLabel3 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.SummaryLEDAndLabel4 = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiImpedanceGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.ui78OOS_LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui40ZLED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui21_1LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.ui21_2LED = New Basler.IXSATRO.CustomControls.SummaryLEDAndLabel()
        Me.uiToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.BaslerTitle1 = New Basler.IXSATRO.CustomControls.BaslerTitle()
        Me.BaslerEnhancedPanel1.SuspendLayout()
        Me.BaslerEnhancedGroupBox1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.uiImpedanceGroup.SuspendLayout()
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
        Me.BaslerEnhancedPanel1.ContainerIgnoreInvisibleControlSize = Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType.Both_Vertical_And_Horizontal
        Me.BaslerEnhancedPanel1.Controls.Add(Me.BaslerEnhancedGroupBox1)
        Me.BaslerEnhancedPanel1.Controls.Add(Me.uiImpedanceGroup)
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
        Me.SummaryLEDAndLabel1.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Off
        '
        'SummaryLEDAndLabel2
        '
        resources.ApplyResources(Me.SummaryLEDAndLabel2, "SummaryLEDAndLabel2")
        Me.SummaryLEDAndLabel2.Name = "SummaryLEDAndLabel2"
        Me.SummaryLEDAndLabel2.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Alarm
        '
        'SummaryLEDAndLabel3
        '
        resources.ApplyResources(Me.SummaryLEDAndLabel3, "SummaryLEDAndLabel3")
        Me.SummaryLEDAndLabel3.Name = "SummaryLEDAndLabel3"
        Me.SummaryLEDAndLabel3.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Blocked
        '
        'SummaryLEDAndLabel4
        '
        resources.ApplyResources(Me.SummaryLEDAndLabel4, "SummaryLEDAndLabel4")
        Me.SummaryLEDAndLabel4.Name = "SummaryLEDAndLabel4"
        Me.SummaryLEDAndLabel4.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Trip
        '
        'uiImpedanceGroup
        '
        Me.uiImpedanceGroup.Controls.Add(Me.TableLayoutPanel1)
        Me.uiImpedanceGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiImpedanceGroup, "uiImpedanceGroup")
        Me.uiImpedanceGroup.Name = "uiImpedanceGroup"
        Me.uiImpedanceGroup.TabStop = False
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.ui78OOS_LED, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.ui40ZLED, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ui21_1LED, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ui21_2LED, 0, 1)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'ui78OOS_LED
        '
        resources.ApplyResources(Me.ui78OOS_LED, "ui78OOS_LED")
        Me.ui78OOS_LED.ColumnNumber = 2
        Me.ui78OOS_LED.Name = "ui78OOS_LED"
        Me.ui78OOS_LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Off
        '
        'ui40ZLED
        '
        resources.ApplyResources(Me.ui40ZLED, "ui40ZLED")
        Me.ui40ZLED.ColumnNumber = 2
        Me.ui40ZLED.Name = "ui40ZLED"
        Me.ui40ZLED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Off
        '
        'ui21_1LED
        '
        resources.ApplyResources(Me.ui21_1LED, "ui21_1LED")
        Me.ui21_1LED.Name = "ui21_1LED"
        Me.ui21_1LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Off
        '
        'ui21_2LED
        '
        resources.ApplyResources(Me.ui21_2LED, "ui21_2LED")
        Me.ui21_2LED.Name = "ui21_2LED"
        Me.ui21_2LED.SummaryLEDState = Basler.IXSATRO.CustomControls.SummaryLEDState.SummaryLEDStates.Off
        '
        'BaslerTitle1
        '
        resources.ApplyResources(Me.BaslerTitle1, "BaslerTitle1")
        Me.BaslerTitle1.Name = "BaslerTitle1"
        '
        'ImpedanceSummary
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.BaslerTitle1)
        Me.Controls.Add(Me.BaslerEnhancedPanel1)
        Me.DisableAutoFont = True
        Me.Name = "ImpedanceSummary"
        Me.BaslerEnhancedPanel1.ResumeLayout(False)
        Me.BaslerEnhancedGroupBox1.ResumeLayout(False)
        Me.BaslerEnhancedGroupBox1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.uiImpedanceGroup.ResumeLayout(False)
        Me.uiImpedanceGroup.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    friend WithEvents BaslerEnhancedPanel1 As Basler.IXSATRO.CustomControls.BaslerPanel
    friend WithEvents uiImpedanceGroup As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents ui78OOS_LED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents uiToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents ui21_2LED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui21_1LED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents ui40ZLED As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents BaslerEnhancedGroupBox1 As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents SummaryLEDAndLabel1 As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents SummaryLEDAndLabel2 As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents SummaryLEDAndLabel3 As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents SummaryLEDAndLabel4 As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel
    Friend WithEvents BaslerTitle1 As Basler.IXSATRO.CustomControls.BaslerTitle
End Class
